<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DeviceShowDatapoints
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_DeviceShowDatapoints))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblFirmwareVersion = New System.Windows.Forms.Label()
        Me.lblHMDeviceType = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDeviceName = New System.Windows.Forms.Label()
        Me.lvDP = New System.Windows.Forms.ListView()
        Me.conMnulvDP = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conMnulvDPOpenHABBinding = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnulvDPRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.imgListSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdUpdateItemDefinition = New System.Windows.Forms.Button()
        Me.conMnulvDP.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(633, 275)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 25)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "S&chließen"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblFirmwareVersion
        '
        Me.lblFirmwareVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFirmwareVersion.Location = New System.Drawing.Point(467, 22)
        Me.lblFirmwareVersion.Name = "lblFirmwareVersion"
        Me.lblFirmwareVersion.Size = New System.Drawing.Size(213, 13)
        Me.lblFirmwareVersion.TabIndex = 17
        Me.lblFirmwareVersion.Text = "Label1"
        Me.lblFirmwareVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHMDeviceType
        '
        Me.lblHMDeviceType.AutoSize = True
        Me.lblHMDeviceType.Location = New System.Drawing.Point(119, 22)
        Me.lblHMDeviceType.Name = "lblHMDeviceType"
        Me.lblHMDeviceType.Size = New System.Drawing.Size(39, 13)
        Me.lblHMDeviceType.TabIndex = 16
        Me.lblHMDeviceType.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Typ"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Einstellungen von"
        '
        'lblDeviceName
        '
        Me.lblDeviceName.AutoSize = True
        Me.lblDeviceName.Location = New System.Drawing.Point(119, 9)
        Me.lblDeviceName.Name = "lblDeviceName"
        Me.lblDeviceName.Size = New System.Drawing.Size(39, 13)
        Me.lblDeviceName.TabIndex = 13
        Me.lblDeviceName.Text = "Label1"
        '
        'lvDP
        '
        Me.lvDP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvDP.ContextMenuStrip = Me.conMnulvDP
        Me.lvDP.Location = New System.Drawing.Point(12, 43)
        Me.lvDP.Name = "lvDP"
        Me.lvDP.Size = New System.Drawing.Size(709, 226)
        Me.lvDP.TabIndex = 12
        Me.lvDP.UseCompatibleStateImageBehavior = False
        '
        'conMnulvDP
        '
        Me.conMnulvDP.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conMnulvDPOpenHABBinding, Me.conMnulvDPRefresh})
        Me.conMnulvDP.Name = "conMnulvDP"
        Me.conMnulvDP.Size = New System.Drawing.Size(285, 48)
        '
        'conMnulvDPOpenHABBinding
        '
        Me.conMnulvDPOpenHABBinding.Image = CType(resources.GetObject("conMnulvDPOpenHABBinding.Image"), System.Drawing.Image)
        Me.conMnulvDPOpenHABBinding.Name = "conMnulvDPOpenHABBinding"
        Me.conMnulvDPOpenHABBinding.Size = New System.Drawing.Size(284, 22)
        Me.conMnulvDPOpenHABBinding.Text = "&openHAB Binding Definition erzeugen..."
        '
        'conMnulvDPRefresh
        '
        Me.conMnulvDPRefresh.Image = CType(resources.GetObject("conMnulvDPRefresh.Image"), System.Drawing.Image)
        Me.conMnulvDPRefresh.Name = "conMnulvDPRefresh"
        Me.conMnulvDPRefresh.Size = New System.Drawing.Size(284, 22)
        Me.conMnulvDPRefresh.Text = "&Aktualisieren"
        '
        'imgListSmall
        '
        Me.imgListSmall.ImageStream = CType(resources.GetObject("imgListSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListSmall.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListSmall.Images.SetKeyName(0, "Bulp")
        Me.imgListSmall.Images.SetKeyName(1, "House")
        Me.imgListSmall.Images.SetKeyName(2, "Speedometer")
        '
        'cmdUpdateItemDefinition
        '
        Me.cmdUpdateItemDefinition.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUpdateItemDefinition.Image = CType(resources.GetObject("cmdUpdateItemDefinition.Image"), System.Drawing.Image)
        Me.cmdUpdateItemDefinition.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdUpdateItemDefinition.Location = New System.Drawing.Point(686, 12)
        Me.cmdUpdateItemDefinition.Name = "cmdUpdateItemDefinition"
        Me.cmdUpdateItemDefinition.Size = New System.Drawing.Size(35, 25)
        Me.cmdUpdateItemDefinition.TabIndex = 20
        Me.cmdUpdateItemDefinition.UseVisualStyleBackColor = True
        '
        'frm_DeviceShowDatapoints
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(733, 312)
        Me.Controls.Add(Me.cmdUpdateItemDefinition)
        Me.Controls.Add(Me.lblFirmwareVersion)
        Me.Controls.Add(Me.lblHMDeviceType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDeviceName)
        Me.Controls.Add(Me.lvDP)
        Me.Controls.Add(Me.cmdCancel)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(418, 240)
        Me.Name = "frm_DeviceShowDatapoints"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Datenpunkte anzeigen"
        Me.conMnulvDP.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblFirmwareVersion As System.Windows.Forms.Label
    Friend WithEvents lblHMDeviceType As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDeviceName As System.Windows.Forms.Label
    Friend WithEvents lvDP As System.Windows.Forms.ListView
    Friend WithEvents imgListSmall As System.Windows.Forms.ImageList
    Friend WithEvents cmdUpdateItemDefinition As System.Windows.Forms.Button
    Friend WithEvents conMnulvDP As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents conMnulvDPOpenHABBinding As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conMnulvDPRefresh As System.Windows.Forms.ToolStripMenuItem
End Class
