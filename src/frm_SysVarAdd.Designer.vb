<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_SysVarAdd
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.RadioSysVarString = New System.Windows.Forms.RadioButton()
        Me.tbValString = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioSysVarInteger = New System.Windows.Forms.RadioButton()
        Me.RadioSysVarBoolean = New System.Windows.Forms.RadioButton()
        Me.RadioSysVarFloat = New System.Windows.Forms.RadioButton()
        Me.tbValInteger = New System.Windows.Forms.TextBox()
        Me.tbValFloat = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.combBoolean = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbVariableName = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'RadioSysVarString
        '
        Me.RadioSysVarString.AutoSize = True
        Me.RadioSysVarString.Location = New System.Drawing.Point(26, 38)
        Me.RadioSysVarString.Name = "RadioSysVarString"
        Me.RadioSysVarString.Size = New System.Drawing.Size(52, 17)
        Me.RadioSysVarString.TabIndex = 0
        Me.RadioSysVarString.TabStop = True
        Me.RadioSysVarString.Text = "String"
        Me.RadioSysVarString.UseVisualStyleBackColor = True
        '
        'tbValString
        '
        Me.tbValString.Location = New System.Drawing.Point(135, 37)
        Me.tbValString.Name = "tbValString"
        Me.tbValString.Size = New System.Drawing.Size(155, 20)
        Me.tbValString.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Typ / Type"
        '
        'RadioSysVarInteger
        '
        Me.RadioSysVarInteger.AutoSize = True
        Me.RadioSysVarInteger.Location = New System.Drawing.Point(26, 84)
        Me.RadioSysVarInteger.Name = "RadioSysVarInteger"
        Me.RadioSysVarInteger.Size = New System.Drawing.Size(58, 17)
        Me.RadioSysVarInteger.TabIndex = 3
        Me.RadioSysVarInteger.TabStop = True
        Me.RadioSysVarInteger.Text = "Integer"
        Me.RadioSysVarInteger.UseVisualStyleBackColor = True
        '
        'RadioSysVarBoolean
        '
        Me.RadioSysVarBoolean.AutoSize = True
        Me.RadioSysVarBoolean.Location = New System.Drawing.Point(26, 61)
        Me.RadioSysVarBoolean.Name = "RadioSysVarBoolean"
        Me.RadioSysVarBoolean.Size = New System.Drawing.Size(64, 17)
        Me.RadioSysVarBoolean.TabIndex = 2
        Me.RadioSysVarBoolean.TabStop = True
        Me.RadioSysVarBoolean.Text = "Boolean"
        Me.RadioSysVarBoolean.UseVisualStyleBackColor = True
        '
        'RadioSysVarFloat
        '
        Me.RadioSysVarFloat.AutoSize = True
        Me.RadioSysVarFloat.Location = New System.Drawing.Point(26, 107)
        Me.RadioSysVarFloat.Name = "RadioSysVarFloat"
        Me.RadioSysVarFloat.Size = New System.Drawing.Size(48, 17)
        Me.RadioSysVarFloat.TabIndex = 5
        Me.RadioSysVarFloat.TabStop = True
        Me.RadioSysVarFloat.Text = "Float"
        Me.RadioSysVarFloat.UseVisualStyleBackColor = True
        '
        'tbValInteger
        '
        Me.tbValInteger.Location = New System.Drawing.Point(135, 83)
        Me.tbValInteger.Name = "tbValInteger"
        Me.tbValInteger.Size = New System.Drawing.Size(72, 20)
        Me.tbValInteger.TabIndex = 4
        Me.tbValInteger.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbValFloat
        '
        Me.tbValFloat.Location = New System.Drawing.Point(135, 106)
        Me.tbValFloat.Name = "tbValFloat"
        Me.tbValFloat.Size = New System.Drawing.Size(72, 20)
        Me.tbValFloat.TabIndex = 6
        Me.tbValFloat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(132, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Startwert / Initial value"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(149, 219)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 25)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "Hin&zufügen"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(243, 219)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 25)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Abbre&chen"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'combBoolean
        '
        Me.combBoolean.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combBoolean.FormattingEnabled = True
        Me.combBoolean.Items.AddRange(New Object() {"true", "false"})
        Me.combBoolean.Location = New System.Drawing.Point(135, 60)
        Me.combBoolean.Name = "combBoolean"
        Me.combBoolean.Size = New System.Drawing.Size(72, 21)
        Me.combBoolean.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tbValString)
        Me.GroupBox1.Controls.Add(Me.combBoolean)
        Me.GroupBox1.Controls.Add(Me.RadioSysVarString)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.RadioSysVarInteger)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.RadioSysVarBoolean)
        Me.GroupBox1.Controls.Add(Me.tbValFloat)
        Me.GroupBox1.Controls.Add(Me.RadioSysVarFloat)
        Me.GroupBox1.Controls.Add(Me.tbValInteger)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 65)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(316, 140)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Typ / Type"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.tbVariableName)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(317, 47)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Systemvariable Name"
        '
        'tbVariableName
        '
        Me.tbVariableName.Location = New System.Drawing.Point(135, 13)
        Me.tbVariableName.Name = "tbVariableName"
        Me.tbVariableName.Size = New System.Drawing.Size(155, 20)
        Me.tbVariableName.TabIndex = 0
        '
        'frm_SysVarAdd
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(343, 256)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_SysVarAdd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Systemvariable hinzufügen / Add Systemvariable"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RadioSysVarString As System.Windows.Forms.RadioButton
    Friend WithEvents tbValString As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioSysVarInteger As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSysVarBoolean As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSysVarFloat As System.Windows.Forms.RadioButton
    Friend WithEvents tbValInteger As System.Windows.Forms.TextBox
    Friend WithEvents tbValFloat As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents combBoolean As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents tbVariableName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
