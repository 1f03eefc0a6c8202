<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lvDevices = New System.Windows.Forms.ListView()
        Me.conMnuDevice = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conMnuDeviceRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuDeviceChangeInterface = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuDeviceRoaming = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuDeviceToggleAES = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuDeviceToggleAESChannel1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuDeviceToggleAESChannel2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuDeviceToggleAESChannel3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuDeviceToggleAESChannel4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuDeviceRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuDeviceReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuDeviceUnpair = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.conMnuDeviceCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuDeviceCopyAddress = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.conMnuDeviceCreateOHItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.conMnuDeviceRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.TControl = New System.Windows.Forms.TabControl()
        Me.TCDevices = New System.Windows.Forms.TabPage()
        Me.PanelWait = New System.Windows.Forms.Panel()
        Me.lblPleaseWait = New System.Windows.Forms.Label()
        Me.lblAction = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TCVariables = New System.Windows.Forms.TabPage()
        Me.lvSysVar = New System.Windows.Forms.ListView()
        Me.conMnuSysVar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conMnuSysVarAddNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuSysVarValueEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuSysVarDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.conMnuSysVarRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TSLabelHomegearIP = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSlblHomegearVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.imgListSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.TSMenu = New System.Windows.Forms.ToolStrip()
        Me.TSButtonLearn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TSMenuItmAnlernmodus = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMenuItmAnlernmodusSeriennr = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSButtonRunScript = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnOHTFolder = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnAbout = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.conMnuChannelsShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuDatapointsShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMnuDevice.SuspendLayout()
        Me.TControl.SuspendLayout()
        Me.TCDevices.SuspendLayout()
        Me.PanelWait.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TCVariables.SuspendLayout()
        Me.conMnuSysVar.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TSMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvDevices
        '
        resources.ApplyResources(Me.lvDevices, "lvDevices")
        Me.lvDevices.Name = "lvDevices"
        Me.lvDevices.UseCompatibleStateImageBehavior = False
        '
        'conMnuDevice
        '
        Me.conMnuDevice.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conMnuDeviceRename, Me.conMnuDeviceChangeInterface, Me.conMnuDeviceRoaming, Me.conMnuDeviceToggleAES, Me.conMnuDeviceRemove, Me.ToolStripSeparator5, Me.conMnuChannelsShow, Me.conMnuDatapointsShow, Me.ToolStripSeparator4, Me.conMnuDeviceCopy, Me.ToolStripSeparator2, Me.conMnuDeviceCreateOHItem, Me.ToolStripSeparator3, Me.conMnuDeviceRefresh})
        Me.conMnuDevice.Name = "conMnuDevice"
        resources.ApplyResources(Me.conMnuDevice, "conMnuDevice")
        '
        'conMnuDeviceRename
        '
        resources.ApplyResources(Me.conMnuDeviceRename, "conMnuDeviceRename")
        Me.conMnuDeviceRename.Name = "conMnuDeviceRename"
        '
        'conMnuDeviceChangeInterface
        '
        resources.ApplyResources(Me.conMnuDeviceChangeInterface, "conMnuDeviceChangeInterface")
        Me.conMnuDeviceChangeInterface.Name = "conMnuDeviceChangeInterface"
        '
        'conMnuDeviceRoaming
        '
        resources.ApplyResources(Me.conMnuDeviceRoaming, "conMnuDeviceRoaming")
        Me.conMnuDeviceRoaming.Name = "conMnuDeviceRoaming"
        '
        'conMnuDeviceToggleAES
        '
        Me.conMnuDeviceToggleAES.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conMnuDeviceToggleAESChannel1, Me.conMnuDeviceToggleAESChannel2, Me.conMnuDeviceToggleAESChannel3, Me.conMnuDeviceToggleAESChannel4})
        resources.ApplyResources(Me.conMnuDeviceToggleAES, "conMnuDeviceToggleAES")
        Me.conMnuDeviceToggleAES.Name = "conMnuDeviceToggleAES"
        '
        'conMnuDeviceToggleAESChannel1
        '
        resources.ApplyResources(Me.conMnuDeviceToggleAESChannel1, "conMnuDeviceToggleAESChannel1")
        Me.conMnuDeviceToggleAESChannel1.Name = "conMnuDeviceToggleAESChannel1"
        '
        'conMnuDeviceToggleAESChannel2
        '
        resources.ApplyResources(Me.conMnuDeviceToggleAESChannel2, "conMnuDeviceToggleAESChannel2")
        Me.conMnuDeviceToggleAESChannel2.Name = "conMnuDeviceToggleAESChannel2"
        '
        'conMnuDeviceToggleAESChannel3
        '
        resources.ApplyResources(Me.conMnuDeviceToggleAESChannel3, "conMnuDeviceToggleAESChannel3")
        Me.conMnuDeviceToggleAESChannel3.Name = "conMnuDeviceToggleAESChannel3"
        '
        'conMnuDeviceToggleAESChannel4
        '
        resources.ApplyResources(Me.conMnuDeviceToggleAESChannel4, "conMnuDeviceToggleAESChannel4")
        Me.conMnuDeviceToggleAESChannel4.Name = "conMnuDeviceToggleAESChannel4"
        '
        'conMnuDeviceRemove
        '
        Me.conMnuDeviceRemove.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conMnuDeviceReset, Me.conMnuDeviceUnpair})
        resources.ApplyResources(Me.conMnuDeviceRemove, "conMnuDeviceRemove")
        Me.conMnuDeviceRemove.Name = "conMnuDeviceRemove"
        '
        'conMnuDeviceReset
        '
        resources.ApplyResources(Me.conMnuDeviceReset, "conMnuDeviceReset")
        Me.conMnuDeviceReset.Name = "conMnuDeviceReset"
        '
        'conMnuDeviceUnpair
        '
        resources.ApplyResources(Me.conMnuDeviceUnpair, "conMnuDeviceUnpair")
        Me.conMnuDeviceUnpair.Name = "conMnuDeviceUnpair"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'conMnuDeviceCopy
        '
        Me.conMnuDeviceCopy.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conMnuDeviceCopyAddress})
        resources.ApplyResources(Me.conMnuDeviceCopy, "conMnuDeviceCopy")
        Me.conMnuDeviceCopy.Name = "conMnuDeviceCopy"
        '
        'conMnuDeviceCopyAddress
        '
        resources.ApplyResources(Me.conMnuDeviceCopyAddress, "conMnuDeviceCopyAddress")
        Me.conMnuDeviceCopyAddress.Name = "conMnuDeviceCopyAddress"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'conMnuDeviceCreateOHItem
        '
        resources.ApplyResources(Me.conMnuDeviceCreateOHItem, "conMnuDeviceCreateOHItem")
        Me.conMnuDeviceCreateOHItem.Name = "conMnuDeviceCreateOHItem"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'conMnuDeviceRefresh
        '
        resources.ApplyResources(Me.conMnuDeviceRefresh, "conMnuDeviceRefresh")
        Me.conMnuDeviceRefresh.Name = "conMnuDeviceRefresh"
        '
        'TControl
        '
        resources.ApplyResources(Me.TControl, "TControl")
        Me.TControl.Controls.Add(Me.TCDevices)
        Me.TControl.Controls.Add(Me.TCVariables)
        Me.TControl.Name = "TControl"
        Me.TControl.SelectedIndex = 0
        '
        'TCDevices
        '
        Me.TCDevices.Controls.Add(Me.PanelWait)
        Me.TCDevices.Controls.Add(Me.lvDevices)
        resources.ApplyResources(Me.TCDevices, "TCDevices")
        Me.TCDevices.Name = "TCDevices"
        Me.TCDevices.UseVisualStyleBackColor = True
        '
        'PanelWait
        '
        Me.PanelWait.BackColor = System.Drawing.Color.White
        Me.PanelWait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelWait.Controls.Add(Me.lblPleaseWait)
        Me.PanelWait.Controls.Add(Me.lblAction)
        Me.PanelWait.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.PanelWait, "PanelWait")
        Me.PanelWait.Name = "PanelWait"
        '
        'lblPleaseWait
        '
        resources.ApplyResources(Me.lblPleaseWait, "lblPleaseWait")
        Me.lblPleaseWait.ForeColor = System.Drawing.Color.Black
        Me.lblPleaseWait.Name = "lblPleaseWait"
        '
        'lblAction
        '
        resources.ApplyResources(Me.lblAction, "lblAction")
        Me.lblAction.ForeColor = System.Drawing.Color.Black
        Me.lblAction.Name = "lblAction"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'TCVariables
        '
        Me.TCVariables.Controls.Add(Me.lvSysVar)
        resources.ApplyResources(Me.TCVariables, "TCVariables")
        Me.TCVariables.Name = "TCVariables"
        Me.TCVariables.UseVisualStyleBackColor = True
        '
        'lvSysVar
        '
        resources.ApplyResources(Me.lvSysVar, "lvSysVar")
        Me.lvSysVar.Name = "lvSysVar"
        Me.lvSysVar.UseCompatibleStateImageBehavior = False
        '
        'conMnuSysVar
        '
        Me.conMnuSysVar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conMnuSysVarAddNew, Me.conMnuSysVarValueEdit, Me.conMnuSysVarDelete, Me.ToolStripSeparator1, Me.conMnuSysVarRefresh})
        Me.conMnuSysVar.Name = "conMnuSysVar"
        resources.ApplyResources(Me.conMnuSysVar, "conMnuSysVar")
        '
        'conMnuSysVarAddNew
        '
        Me.conMnuSysVarAddNew.Name = "conMnuSysVarAddNew"
        resources.ApplyResources(Me.conMnuSysVarAddNew, "conMnuSysVarAddNew")
        '
        'conMnuSysVarValueEdit
        '
        resources.ApplyResources(Me.conMnuSysVarValueEdit, "conMnuSysVarValueEdit")
        Me.conMnuSysVarValueEdit.Name = "conMnuSysVarValueEdit"
        '
        'conMnuSysVarDelete
        '
        resources.ApplyResources(Me.conMnuSysVarDelete, "conMnuSysVarDelete")
        Me.conMnuSysVarDelete.Name = "conMnuSysVarDelete"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'conMnuSysVarRefresh
        '
        resources.ApplyResources(Me.conMnuSysVarRefresh, "conMnuSysVarRefresh")
        Me.conMnuSysVarRefresh.Name = "conMnuSysVarRefresh"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSLabelHomegearIP, Me.TSlblHomegearVersion})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'TSLabelHomegearIP
        '
        Me.TSLabelHomegearIP.Name = "TSLabelHomegearIP"
        resources.ApplyResources(Me.TSLabelHomegearIP, "TSLabelHomegearIP")
        '
        'TSlblHomegearVersion
        '
        Me.TSlblHomegearVersion.Name = "TSlblHomegearVersion"
        resources.ApplyResources(Me.TSlblHomegearVersion, "TSlblHomegearVersion")
        '
        'imgListSmall
        '
        Me.imgListSmall.ImageStream = CType(resources.GetObject("imgListSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListSmall.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListSmall.Images.SetKeyName(0, "Bulp")
        Me.imgListSmall.Images.SetKeyName(1, "House")
        Me.imgListSmall.Images.SetKeyName(2, "Speedometer")
        '
        'TSMenu
        '
        Me.TSMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSButtonLearn, Me.TSButtonRunScript, Me.TSBtnOHTFolder, Me.TSBtnAbout})
        resources.ApplyResources(Me.TSMenu, "TSMenu")
        Me.TSMenu.Name = "TSMenu"
        '
        'TSButtonLearn
        '
        Me.TSButtonLearn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMenuItmAnlernmodus, Me.TSMenuItmAnlernmodusSeriennr})
        resources.ApplyResources(Me.TSButtonLearn, "TSButtonLearn")
        Me.TSButtonLearn.Name = "TSButtonLearn"
        '
        'TSMenuItmAnlernmodus
        '
        Me.TSMenuItmAnlernmodus.Name = "TSMenuItmAnlernmodus"
        resources.ApplyResources(Me.TSMenuItmAnlernmodus, "TSMenuItmAnlernmodus")
        '
        'TSMenuItmAnlernmodusSeriennr
        '
        Me.TSMenuItmAnlernmodusSeriennr.Name = "TSMenuItmAnlernmodusSeriennr"
        resources.ApplyResources(Me.TSMenuItmAnlernmodusSeriennr, "TSMenuItmAnlernmodusSeriennr")
        '
        'TSButtonRunScript
        '
        resources.ApplyResources(Me.TSButtonRunScript, "TSButtonRunScript")
        Me.TSButtonRunScript.Name = "TSButtonRunScript"
        '
        'TSBtnOHTFolder
        '
        resources.ApplyResources(Me.TSBtnOHTFolder, "TSBtnOHTFolder")
        Me.TSBtnOHTFolder.Name = "TSBtnOHTFolder"
        '
        'TSBtnAbout
        '
        resources.ApplyResources(Me.TSBtnAbout, "TSBtnAbout")
        Me.TSBtnAbout.Name = "TSBtnAbout"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'conMnuChannelsShow
        '
        Me.conMnuChannelsShow.Name = "conMnuChannelsShow"
        resources.ApplyResources(Me.conMnuChannelsShow, "conMnuChannelsShow")
        '
        'conMnuDatapointsShow
        '
        Me.conMnuDatapointsShow.Name = "conMnuDatapointsShow"
        resources.ApplyResources(Me.conMnuDatapointsShow, "conMnuDatapointsShow")
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TSMenu)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TControl)
        Me.Name = "frmMain"
        Me.conMnuDevice.ResumeLayout(False)
        Me.TControl.ResumeLayout(False)
        Me.TCDevices.ResumeLayout(False)
        Me.PanelWait.ResumeLayout(False)
        Me.PanelWait.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TCVariables.ResumeLayout(False)
        Me.conMnuSysVar.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TSMenu.ResumeLayout(False)
        Me.TSMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvDevices As ListView
    Friend WithEvents conMnuDevice As ContextMenuStrip
    Friend WithEvents conMnuDeviceRename As ToolStripMenuItem
    Friend WithEvents conMnuDeviceRefresh As ToolStripMenuItem
    Friend WithEvents TControl As TabControl
    Friend WithEvents TCDevices As TabPage
    Friend WithEvents TCVariables As TabPage
    Friend WithEvents lvSysVar As ListView
    Friend WithEvents conMnuSysVar As ContextMenuStrip
    Friend WithEvents conMnuSysVarRefresh As ToolStripMenuItem
    Friend WithEvents conMnuSysVarAddNew As ToolStripMenuItem
    Friend WithEvents conMnuSysVarDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents conMnuSysVarValueEdit As ToolStripMenuItem
    Friend WithEvents conMnuDeviceChangeInterface As ToolStripMenuItem
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents TSlblHomegearVersion As ToolStripStatusLabel
    Friend WithEvents imgListSmall As ImageList
    Friend WithEvents TSMenu As ToolStrip
    Friend WithEvents TSLabelHomegearIP As ToolStripStatusLabel
    Friend WithEvents TSButtonRunScript As ToolStripButton
    Friend WithEvents conMnuDeviceCreateOHItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents TSButtonLearn As ToolStripDropDownButton
    Friend WithEvents TSMenuItmAnlernmodus As ToolStripMenuItem
    Friend WithEvents TSMenuItmAnlernmodusSeriennr As ToolStripMenuItem
    Friend WithEvents conMnuDeviceRoaming As ToolStripMenuItem
    Friend WithEvents conMnuDeviceRemove As ToolStripMenuItem
    Friend WithEvents conMnuDeviceReset As ToolStripMenuItem
    Friend WithEvents conMnuDeviceUnpair As ToolStripMenuItem
    Friend WithEvents TSBtnOHTFolder As ToolStripButton
    Friend WithEvents PanelWait As Panel
    Friend WithEvents lblPleaseWait As Label
    Friend WithEvents lblAction As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents conMnuDeviceCopy As ToolStripMenuItem
    Friend WithEvents conMnuDeviceCopyAddress As ToolStripMenuItem
    Friend WithEvents TSBtnAbout As ToolStripButton
    Friend WithEvents conMnuDeviceToggleAES As ToolStripMenuItem
    Friend WithEvents conMnuDeviceToggleAESChannel1 As ToolStripMenuItem
    Friend WithEvents conMnuDeviceToggleAESChannel2 As ToolStripMenuItem
    Friend WithEvents conMnuDeviceToggleAESChannel3 As ToolStripMenuItem
    Friend WithEvents conMnuDeviceToggleAESChannel4 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents conMnuChannelsShow As ToolStripMenuItem
    Friend WithEvents conMnuDatapointsShow As ToolStripMenuItem
End Class
