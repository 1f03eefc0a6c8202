<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_About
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
    Friend WithEvents LabelProductName As System.Windows.Forms.Label
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents LabelCopyright As System.Windows.Forms.Label

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_About))
        Me.LabelProductName = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.LabelCopyright = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LinkLabelURLGPL = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LinkLabelIcon8 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelHomegear = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelOpenHAB = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelProductName
        '
        Me.LabelProductName.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProductName.Location = New System.Drawing.Point(167, 10)
        Me.LabelProductName.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.LabelProductName.Name = "LabelProductName"
        Me.LabelProductName.Size = New System.Drawing.Size(392, 29)
        Me.LabelProductName.TabIndex = 0
        Me.LabelProductName.Text = "Produktname"
        Me.LabelProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelVersion
        '
        Me.LabelVersion.Location = New System.Drawing.Point(168, 43)
        Me.LabelVersion.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(391, 20)
        Me.LabelVersion.TabIndex = 0
        Me.LabelVersion.Text = "Version"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelCopyright
        '
        Me.LabelCopyright.Location = New System.Drawing.Point(168, 85)
        Me.LabelCopyright.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.LabelCopyright.Name = "LabelCopyright"
        Me.LabelCopyright.Size = New System.Drawing.Size(391, 40)
        Me.LabelCopyright.TabIndex = 0
        Me.LabelCopyright.Text = "Copyright ©  2015 Max Mustermann (max.mustermann@mail.example)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "So" &
    "ftware lizenziert unter GPL3 (http://fsf.org/)."
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.Location = New System.Drawing.Point(563, 292)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(87, 22)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "&Schließen"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(14, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(118, 121)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'LinkLabelURLGPL
        '
        Me.LinkLabelURLGPL.AutoSize = True
        Me.LinkLabelURLGPL.Location = New System.Drawing.Point(168, 120)
        Me.LinkLabelURLGPL.Name = "LinkLabelURLGPL"
        Me.LinkLabelURLGPL.Size = New System.Drawing.Size(218, 15)
        Me.LinkLabelURLGPL.TabIndex = 2
        Me.LinkLabelURLGPL.TabStop = True
        Me.LinkLabelURLGPL.Text = "http://www.gnu.org/licenses/gpl-3.0.txt"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(168, 153)
        Me.Label1.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(391, 54)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Die Bereitstellung erfolgt ohne Übernahme einer Gewährleistung." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Jegliche Ha" &
    "ftung für Schäden, die durch den Einsatz der Software direkt oder indirekt verurs" &
    "acht werden ist ausgeschlossen."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(168, 207)
        Me.Label2.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(298, 23)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Homegear und das Homgegear Logo sind Marken von "
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(168, 230)
        Me.Label3.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(363, 23)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "openHAB und das openHAB Logo sind Marken der openHAB UG."
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(168, 253)
        Me.Label4.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(391, 23)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "HomegearKickstart verwendet Logos von Icon8."
        '
        'LinkLabelIcon8
        '
        Me.LinkLabelIcon8.AutoSize = True
        Me.LinkLabelIcon8.Location = New System.Drawing.Point(433, 253)
        Me.LinkLabelIcon8.Name = "LinkLabelIcon8"
        Me.LinkLabelIcon8.Size = New System.Drawing.Size(98, 15)
        Me.LinkLabelIcon8.TabIndex = 7
        Me.LinkLabelIcon8.TabStop = True
        Me.LinkLabelIcon8.Text = "http://icon8.com"
        '
        'LinkLabelHomegear
        '
        Me.LinkLabelHomegear.AutoSize = True
        Me.LinkLabelHomegear.Location = New System.Drawing.Point(465, 207)
        Me.LinkLabelHomegear.Name = "LinkLabelHomegear"
        Me.LinkLabelHomegear.Size = New System.Drawing.Size(112, 15)
        Me.LinkLabelHomegear.TabIndex = 8
        Me.LinkLabelHomegear.TabStop = True
        Me.LinkLabelHomegear.Text = "http://homegear.eu"
        '
        'LinkLabelOpenHAB
        '
        Me.LinkLabelOpenHAB.AutoSize = True
        Me.LinkLabelOpenHAB.Location = New System.Drawing.Point(523, 230)
        Me.LinkLabelOpenHAB.Name = "LinkLabelOpenHAB"
        Me.LinkLabelOpenHAB.Size = New System.Drawing.Size(120, 15)
        Me.LinkLabelOpenHAB.TabIndex = 9
        Me.LinkLabelOpenHAB.TabStop = True
        Me.LinkLabelOpenHAB.Text = "http://openHAB.com"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(168, 276)
        Me.Label5.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(363, 23)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Keine Haftung für Inhalte der weiterführenen Links."
        '
        'frm_About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(665, 328)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LinkLabelOpenHAB)
        Me.Controls.Add(Me.LinkLabelHomegear)
        Me.Controls.Add(Me.LinkLabelIcon8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LinkLabelURLGPL)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LabelCopyright)
        Me.Controls.Add(Me.LabelProductName)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.LabelVersion)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_About"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frm_About"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabelURLGPL As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelIcon8 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelHomegear As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelOpenHAB As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
