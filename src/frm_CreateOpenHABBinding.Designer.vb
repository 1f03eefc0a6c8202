<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CreateOpenHABBinding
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
        Me.tbTemplateText = New System.Windows.Forms.TextBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdCopyToClipboard = New System.Windows.Forms.Button()
        Me.chkCompleteDefinition = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'tbTemplateText
        '
        Me.tbTemplateText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbTemplateText.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbTemplateText.Location = New System.Drawing.Point(12, 35)
        Me.tbTemplateText.Multiline = True
        Me.tbTemplateText.Name = "tbTemplateText"
        Me.tbTemplateText.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.tbTemplateText.Size = New System.Drawing.Size(716, 207)
        Me.tbTemplateText.TabIndex = 22
        Me.tbTemplateText.WordWrap = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(638, 248)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 25)
        Me.cmdCancel.TabIndex = 21
        Me.cmdCancel.Text = "Abbre&chen"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdCopyToClipboard
        '
        Me.cmdCopyToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCopyToClipboard.Enabled = False
        Me.cmdCopyToClipboard.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCopyToClipboard.Location = New System.Drawing.Point(457, 248)
        Me.cmdCopyToClipboard.Name = "cmdCopyToClipboard"
        Me.cmdCopyToClipboard.Size = New System.Drawing.Size(175, 25)
        Me.cmdCopyToClipboard.TabIndex = 20
        Me.cmdCopyToClipboard.Text = "In &Zwischenablage kopieren"
        Me.cmdCopyToClipboard.UseVisualStyleBackColor = True
        '
        'chkCompleteDefinition
        '
        Me.chkCompleteDefinition.AutoSize = True
        Me.chkCompleteDefinition.Location = New System.Drawing.Point(521, 12)
        Me.chkCompleteDefinition.Name = "chkCompleteDefinition"
        Me.chkCompleteDefinition.Size = New System.Drawing.Size(208, 17)
        Me.chkCompleteDefinition.TabIndex = 23
        Me.chkCompleteDefinition.Text = "vollständiges openHAB Item definieren"
        Me.chkCompleteDefinition.UseVisualStyleBackColor = True
        '
        'frm_CreateOpenHABBinding
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 284)
        Me.Controls.Add(Me.chkCompleteDefinition)
        Me.Controls.Add(Me.tbTemplateText)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdCopyToClipboard)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(340, 265)
        Me.Name = "frm_CreateOpenHABBinding"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "openHAB Binding erzeugen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbTemplateText As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdCopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents chkCompleteDefinition As System.Windows.Forms.CheckBox
End Class
