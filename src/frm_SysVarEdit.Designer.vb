<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SysVarEdit
  Inherits System.Windows.Forms.Form

  'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Wird vom Windows Form-Designer benötigt.
  Private components As System.ComponentModel.IContainer

  'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
  'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
  'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.cmdCancel = New System.Windows.Forms.Button()
    Me.cmdOK = New System.Windows.Forms.Button()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.lblSysvarName = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.lblSysVarType = New System.Windows.Forms.Label()
    Me.lblCurrentValue = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.tbNewValue = New System.Windows.Forms.TextBox()
    Me.combBoolean = New System.Windows.Forms.ComboBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'cmdCancel
    '
    Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.Location = New System.Drawing.Point(260, 114)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(88, 25)
    Me.cmdCancel.TabIndex = 3
    Me.cmdCancel.Text = "Abbre&chen"
    Me.cmdCancel.UseVisualStyleBackColor = True
    '
    'cmdOK
    '
    Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.cmdOK.Location = New System.Drawing.Point(166, 114)
    Me.cmdOK.Name = "cmdOK"
    Me.cmdOK.Size = New System.Drawing.Size(88, 25)
    Me.cmdOK.TabIndex = 2
    Me.cmdOK.Text = "&Anwenden"
    Me.cmdOK.UseVisualStyleBackColor = True
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(12, 18)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(109, 13)
    Me.Label3.TabIndex = 10
    Me.Label3.Text = "Systemvariable Name"
    '
    'lblSysvarName
    '
    Me.lblSysvarName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblSysvarName.AutoEllipsis = True
    Me.lblSysvarName.Location = New System.Drawing.Point(190, 18)
    Me.lblSysvarName.Name = "lblSysvarName"
    Me.lblSysvarName.Size = New System.Drawing.Size(158, 13)
    Me.lblSysvarName.TabIndex = 11
    Me.lblSysvarName.Text = "Thisismyname"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(12, 48)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(31, 13)
    Me.Label1.TabIndex = 12
    Me.Label1.Text = "Type"
    '
    'lblSysVarType
    '
    Me.lblSysVarType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblSysVarType.AutoEllipsis = True
    Me.lblSysVarType.Location = New System.Drawing.Point(190, 48)
    Me.lblSysVarType.Name = "lblSysVarType"
    Me.lblSysVarType.Size = New System.Drawing.Size(158, 13)
    Me.lblSysVarType.TabIndex = 13
    Me.lblSysVarType.Text = "Thisisthetype"
    '
    'lblCurrentValue
    '
    Me.lblCurrentValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblCurrentValue.AutoEllipsis = True
    Me.lblCurrentValue.Location = New System.Drawing.Point(190, 65)
    Me.lblCurrentValue.Name = "lblCurrentValue"
    Me.lblCurrentValue.Size = New System.Drawing.Size(149, 13)
    Me.lblCurrentValue.TabIndex = 15
    Me.lblCurrentValue.Text = "ThisistheCurrentValue"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(12, 65)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(149, 13)
    Me.Label5.TabIndex = 14
    Me.Label5.Text = "Aktueller Wert / Current Value"
    '
    'tbNewValue
    '
    Me.tbNewValue.Location = New System.Drawing.Point(193, 79)
    Me.tbNewValue.Name = "tbNewValue"
    Me.tbNewValue.Size = New System.Drawing.Size(155, 20)
    Me.tbNewValue.TabIndex = 1
    '
    'combBoolean
    '
    Me.combBoolean.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.combBoolean.FormattingEnabled = True
    Me.combBoolean.Items.AddRange(New Object() {"true", "false"})
    Me.combBoolean.Location = New System.Drawing.Point(193, 79)
    Me.combBoolean.Name = "combBoolean"
    Me.combBoolean.Size = New System.Drawing.Size(72, 21)
    Me.combBoolean.TabIndex = 0
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(12, 82)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(125, 13)
    Me.Label2.TabIndex = 18
    Me.Label2.Text = "Neuer Wert / New Value"
    '
    'frm_SysVarEdit
    '
    Me.AcceptButton = Me.cmdOK
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.cmdCancel
    Me.ClientSize = New System.Drawing.Size(360, 151)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.combBoolean)
    Me.Controls.Add(Me.lblCurrentValue)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.lblSysVarType)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.lblSysvarName)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdOK)
    Me.Controls.Add(Me.tbNewValue)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frm_SysVarEdit"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Variablenwert ändern / Edit value"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents cmdCancel As System.Windows.Forms.Button
  Friend WithEvents cmdOK As System.Windows.Forms.Button
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents lblSysvarName As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents lblSysVarType As System.Windows.Forms.Label
  Friend WithEvents lblCurrentValue As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents tbNewValue As System.Windows.Forms.TextBox
  Friend WithEvents combBoolean As System.Windows.Forms.ComboBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
