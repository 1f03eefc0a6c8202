' Main window of a Homegear client: it opens an RPC connection, wraps it in a Homegear object and
' shows that object's devices and system variables in two ListViews. Startup runs InitApp and
' InitForm, then the Shown event opens the connect dialog, whose input goes to Connect; the wait
' panel stays up until the library raises Reloaded (lists filled) or ConnectError (dialog shown
' again). Each list item's Name is clvItemKey plus the device ID or variable name, and GetDBID and
' GetIDString turn it back into the key. Right-click and double-click store that key in
' mSelectedDeviceID or mSelectedSysVarID, and the context menu handlers pass it to
' mod_HomeGearCommands together with mHG. Closing is refused while the wait panel is visible.
Imports HomegearLib

Public Class frmMain

#Region "Konstanten & Deklarationen"
    'Der clvlItemKey dient als Prefix für ListViewItems, deren Name gleich der Device-ID 
    'in der Datenbank ist. Auch bei anderen Zuweisungen von Eigenschaften zu ListViewItems
    'kann dieser verwendet werden.
    Private Const clvItemKey As String = "itm"

    'Das Homegear Server-Objekt
    Private WithEvents mHGServer As HomegearLib.RPC.RPCController
    'Das Homegear Core-Objekt
    Private WithEvents mHG As HomegearLib.Homegear


    'Flag, falls Einstellungen des UIs programmatisch vorgenommen werden
    Private bSettingsbyApp As Boolean

    'Der ColumnSorter, der bei Klick auf den Kopf einer ListView verwendet wird.
    Dim clvColumnSorter As cls_ListViewColumnSorter
    ''' <summary>
    ''' Draws the sort arrow in the device list's column headers; it is created in InitListView for
    ''' lvDevices and used in lvDevices_ColumnClick.
    ''' </summary>
    Dim clvColumnImage As cls_ListViewColumnImage

    'Die ID des aktuell selektierten Eintrags in der ListView "lvDevices"
    Private mSelectedDeviceID As Integer

    'Die ID des aktuell selektierten Eintrags in der ListView "lvSysVar"
    Private mSelectedSysVarID As String

    Private mLastConnectionStatus As Boolean = False
#End Region

#Region "Restaurierung der Verbindung"
    ''' <summary>
    ''' Reconnects with the stored settings, but only when an IP is stored and the port is positive;
    ''' it passes False so the unchanged values are not saved again.
    ''' </summary>
    Private Sub Reconnect()
        'Test ob Reconnect erforderlich ist
        If Not (My.Settings.HomegearIP = "") And My.Settings.HomgearPort > 0 Then
                'Wieder-Verbindungsaufbau
            Connect(My.Settings.HomegearIP, My.Settings.HomgearPort, My.Settings.CallbackHostname, My.Settings.CallbackIP, My.Settings.CallbackPort, False)
        End If
    End Sub
#End Region

#Region "Verbindungssteuerung & Event-Handling"
    ''' <summary>
    ''' Builds a new connection. The wait panel shown here is not hidden on success;
    ''' EventHomeGearReloaded or EventHandler_ConnectError hides it later.
    ''' </summary>
    Private Sub Connect(ByVal HomeGearIP As String, ByVal HomeGearPort As Integer, ByVal CallbackHostname As String, ByVal CallbackIP As String, ByVal CallbackPort As Integer, ByVal SaveAfterSuccessfulConnection As Boolean)
        PanelWaitShow("Verbinde mit Homegear Server", "Einen Augenblick bitte...")

        'Verbindung zum Server falls eine besteht trennen
        If Not (mHGServer Is Nothing) Then
            ' Errors while tearing down the old connection are ignored so that they cannot block
            ' the new one.
            Try
                HomeGearDisconnect()
            Catch ex As Exception

            End Try
        End If

        'Verbindung zu Homegear automatisiert wieder herstellen

        Try
            ' The controller must exist before the Homegear object, which is built on top of it;
            ' the library's ConnectError, Reloaded and ReloadRequired events drive everything
            ' after this point.
            mHGServer = New HomegearLib.RPC.RPCController(HomeGearIP, HomeGearPort, CallbackHostname, CallbackIP, CallbackPort, Nothing, Nothing)
            mHG = New HomegearLib.Homegear(mHGServer)
        Catch ex As Exception
            ' The wait panel must be hidden before the connect dialog opens. While it is visible,
            ' frmMain_FormClosing cancels every close, so cancelling the dialog would not end the
            ' program.
            PanelWaitHide()

            ' After a construction error the connect dialog opens again, so Connect and
            ' ShowDlgConnect repeat until a connection object is created or the user cancels,
            ' which closes the form.
            MsgBox("Fehler beim Verbindungsaufbau: " & ex.Message, MsgBoxStyle.Critical, "Verbindungsfehler")

            ShowDlgConnect()
            Exit Sub
        End Try

        ' Values are stored only once both objects were created without an exception; a later
        ' ConnectError event does not undo them.
        If SaveAfterSuccessfulConnection = True Then
            My.Settings.HomegearIP = HomeGearIP
            My.Settings.HomgearPort = HomeGearPort
            My.Settings.CallbackHostname = CallbackHostname
            My.Settings.CallbackIP = CallbackIP
            My.Settings.CallbackPort = CallbackPort

            My.Settings.Save()
        End If


    End Sub

    ''' <summary>
    ''' The connect and disconnect events only refresh the status bar labels through
    ''' UpdateConnectionAndVersion.
    ''' </summary>
    Private Sub EventHandler_ClientConnected() Handles mHGServer.ClientConnected
        'Status-Label updaten
        UpdateConnectionAndVersion()
    End Sub

    Private Sub EventHandler_ClientDisconnected() Handles mHGServer.ClientDisconnected
        'Status-Label updaten
        UpdateConnectionAndVersion()
    End Sub

    ''' <summary>
    ''' Hides the wait panel before the dialog opens, so that cancelling the dialog can close the
    ''' form; ShowDlgConnect switches to the UI thread if this event arrives on another thread.
    ''' </summary>
    Private Sub EventHandler_ConnectError(ByVal sender As Homegear, ByVal Message As String, ByVal StackTrace As String) Handles mHG.ConnectError

        PanelWaitHide()
        MsgBox("Fehler beim Verbinden mit Homegear: " & Message & "." & vbCrLf & vbCrLf & StackTrace, MsgBoxStyle.Critical, "Fehler")
        ShowDlgConnect()
    End Sub

    Private Sub EventHomeGearDeviceReloadRequired(ByVal sender As Homegear, ByVal Device As Device, ByVal Channel As Channel, ByVal ReloadType As DeviceReloadType) Handles mHG.DeviceReloadRequired
        'Wird derzeit nicht implementiert. Darum wird auch stets das Gesamtupdate durchgeführt
    End Sub

    ''' <summary>
    ''' Reloads only the part of the model named by ReloadType: a device reload refreshes the whole
    ''' Homegear object and then rebuilds both lists, a system variable reload rebuilds only
    ''' lvSysVar, and timed events are reloaded without any list update.
    ''' </summary>
    Private Sub EventHomeGearReloadRequired(ByVal sender As Homegear, ByVal ReloadType As ReloadType) Handles mHG.ReloadRequired
        If ReloadType = ReloadType.Devices Then
            Try
                ' Errors during the reload are swallowed, which leaves the lists in their previous
                ' state.
                mHG.Reload()
                UpdateDeviceList()
                UpdateSysVarList()
            Catch ex As Exception

            End Try
        ElseIf ReloadType = ReloadType.TimedEvents Then
            mHG.TimedEvents.Reload()
        ElseIf ReloadType = ReloadType.SystemVariables Then
            Try
                mHG.SystemVariables.Reload()
                UpdateSysVarList()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the centred wait panel and locks the menu and the tabs until PanelWaitHide runs.
    ''' Example: a form 800 wide with a panel 300 wide gives Left = 400 - 150 = 250; Top also
    ''' subtracts the menu height so the panel sits a little higher.
    ''' </summary>
    Private Sub PanelWaitShow(ByVal ActionText As String, ByVal WaitText As String)
        lblAction.Text = ActionText
        lblPleaseWait.Text = WaitText

        ' Making the form the parent keeps the panel on the form's surface above the tab control,
        ' so BringToFront can put it on top.
        PanelWait.Parent = Me
        PanelWait.BringToFront()
        PanelWait.Show()
        PanelWait.Left = CInt(Me.Width / 2) - CInt(PanelWait.Width / 2)
        PanelWait.Top = CInt(Me.Height / 2) - CInt(PanelWait.Height / 2) - TSMenu.Height

        'Elemente deaktivieren
        TSMenu.Enabled = False
        TControl.Enabled = False

        'Cursor ändern
        Me.Cursor = Cursors.WaitCursor

        ' Refresh and DoEvents paint the panel at once, because the caller goes on with blocking
        ' work on the UI thread.
        Me.Refresh()
        Application.DoEvents()
    End Sub

    Public Delegate Sub PanelWaitHideCallback()
    ''' <summary>
    ''' Can be called from library event threads; Invoke moves the call to the UI thread and waits
    ''' for it to finish.
    ''' </summary>
    Private Sub PanelWaitHide()
        If Me.PanelWait.InvokeRequired Then
            Dim d As New PanelWaitHideCallback(AddressOf PanelWaitHide)
            Me.Invoke(d, New Object() {})
        Else
            PanelWait.Hide()

            'Elemente aktivieren
            TSMenu.Enabled = True
            TControl.Enabled = True

            'Cursor zurücksetzen
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Last step of a successful connect or reload: both lists are filled and the UI is unlocked.
    ''' </summary>
    Private Sub EventHomeGearReloaded(ByVal sender As Homegear) Handles mHG.Reloaded
        UpdateDeviceList()
        UpdateSysVarList()
        PanelWaitHide()
    End Sub

#End Region

#Region "Control Binding ListView"

    '-----------------------------------------------------------------
    'Geräteliste updaten
    '-----------------------------------------------------------------
    Public Delegate Sub UpdateDeviceListCallback()
    ''' <summary>
    ''' Rebuilds the device list from mHG.Devices on the UI thread. The list is cleared before the
    ''' mHG check, so after a disconnect it stays empty.
    ''' </summary>
    Private Sub UpdateDeviceList()
        If Me.lvDevices.InvokeRequired Then
            Dim d As New UpdateDeviceListCallback(AddressOf UpdateDeviceList)
            Me.Invoke(d, New Object() {})
        Else
            lvDevices.Items.Clear()

            If mHG Is Nothing Then Exit Sub


            Dim HGDeviceID As Integer
            Dim RSSI As Integer
            Dim Roaming As Boolean

            For Each HGDeviceID In mHG.Devices.Keys
                'HMLib.Device ermitteln
                Dim dev As HomegearLib.Device = mHG.Devices(HGDeviceID)

                ' Reset for each device so that a device without RSSI data does not show the
                ' previous device's values.
                RSSI = 0
                Roaming = False

                'Variable RSSI auswerten (Channel 0)
                Try
                    ' Both values come from channel 0. They share one Try, so a missing
                    ' RSSI_DEVICE entry also skips the roaming read and leaves Roaming False.
                    RSSI = dev.Channels(0).Variables.Item("RSSI_DEVICE").IntegerValue
                    Roaming = dev.Channels(0).Config.Item("ROAMING").BooleanValue
                Catch ex As Exception

                End Try


                'Datenmodell an den eigentlichen Listview anhängen
                Try
                    ' The type ID becomes four hex digits, for example 57 gives "0039". Unreach is
                    ' always "n/a" here, and a device whose properties throw is left out of the
                    ' list.
                    AddlvItem(dev.ID, dev.Name, dev.SerialNumber, dev.TypeID.ToString("X4"), dev.TypeString, dev.Interface.ID, RSSI, Roaming, dev.AESActive, dev.Firmware, dev.AvailableFirmware, "n/a")
                Catch ex As Exception

                End Try

                dev = Nothing
            Next HGDeviceID


            'Spaltenbreite ermitteln
            If lvDevices.Items.Count > 0 Then
                ' Columns are sized only when items exist; roaming and firmware are sized to their
                ' header because their content is short.
                lvDevices.Columns.Item("colName").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvDevices.Columns.Item("colAddress").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvDevices.Columns.Item("colTypeString").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvDevices.Columns.Item("colInterface").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvDevices.Columns.Item("colRSSI").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvDevices.Columns.Item("colRoaming").AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
                lvDevices.Columns.Item("colFirmware").AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Adds one device row. The key "itm" plus the ID (for example "itm12") is what GetDBID
    ''' decodes, and the subitems must follow the column order set in InitListView: name, serial,
    ''' type string, interface, signal, roaming, AES, firmware, unreach. HMType appears only in the
    ''' tooltip.
    ''' </summary>
    Private Sub AddlvItem(ByVal ID As Integer, ByVal Name As String, ByVal Serial As String, ByVal HMType As String, ByVal TypeString As String, ByVal HMInterface As String, ByVal RSSI As Integer, ByVal Roaming As Boolean, ByVal AESActive As Boolean, ByVal Firmware As String, ByVal AvailableFirmware As String, ByVal Unreach As String)
        'lvItem und Subitems festlegen
        Dim lvitm As ListViewItem = lvDevices.Items.Add(clvItemKey & ID, ID.ToString, 0)
        lvitm.SubItems.Add(Name)
        lvitm.SubItems.Add(Serial)
        lvitm.SubItems.Add(TypeString)
        lvitm.SubItems.Add(HMInterface)
        '(2013) "Instanz" in Homegear-ID geändert
        lvitm.ToolTipText = "Homegear-ID: " & vbTab & Format(ID, "#,##0") &
                        vbNewLine & "HM-Type: " & vbTab & TypeString &
                        vbNewLine & "HM-TypeID: " & vbTab & HMType

        ' An RSSI of 0 counts as no reading and leaves the cell empty; -65 is shown as "-65.0 dB".
        If Not RSSI = 0 Then lvitm.SubItems.Add(Format(RSSI, "0.0") & " dB") Else lvitm.SubItems.Add("")
        If Roaming = True Then lvitm.SubItems.Add("x") Else lvitm.SubItems.Add("")
        If AESActive = True Then lvitm.SubItems.Add("x") Else lvitm.SubItems.Add("")


        ' An asterisk marks a differing available firmware, for example "1.4" with "1.5" available
        ' shows "1.4*".
        lvitm.SubItems.Add(Firmware & IIf(Firmware <> AvailableFirmware, "*", ""))
        lvitm.SubItems.Add(Unreach)

    End Sub

    ''' <summary>
    ''' Double-click takes the first selected row, so with several selected rows only that one is
    ''' renamed.
    ''' </summary>
    Private Sub lvDevices_DoubleClick(sender As Object, e As System.EventArgs) Handles lvDevices.DoubleClick
        If Me.lvDevices.SelectedItems.Count = 0 Then Exit Sub
        'Editieren an aktuell selektiertem ListView-Eintrag
        mSelectedDeviceID = GetDBID(lvDevices.SelectedItems(0))
        mod_HomeGearCommands.DeviceRename(mHG, mSelectedDeviceID)
    End Sub

    ''' <summary>
    ''' Uses the ID stored by the last right-click in ListView_MouseDown.
    ''' </summary>
    Private Sub conMnuDeviceRename_Click(sender As System.Object, e As System.EventArgs) Handles conMnuDeviceRename.Click
        mod_HomeGearCommands.DeviceRename(mHG, mSelectedDeviceID)
    End Sub

    Private Sub conMnuDeviceRefresh_Click(sender As System.Object, e As System.EventArgs) Handles conMnuDeviceRefresh.Click
        UpdateDeviceList()
    End Sub

    Private Sub conMnuDevice_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles conMnuDevice.Opening
        ' A right-click on empty space stores -1, which disables every entry. Only openHAB items
        ' and copy work with a multi-selection; the other actions need exactly one selected row.
        Me.conMnuDeviceRename.Enabled = (mSelectedDeviceID >= 0) And (lvDevices.SelectedItems.Count = 1)
        Me.conMnuDeviceChangeInterface.Enabled = (mSelectedDeviceID >= 0) And (lvDevices.SelectedItems.Count = 1)
        Me.conMnuDeviceCreateOHItem.Enabled = (mSelectedDeviceID >= 0)
        Me.conMnuDeviceRoaming.Enabled = (mSelectedDeviceID >= 0) And (lvDevices.SelectedItems.Count = 1)
        Me.conMnuDeviceRemove.Enabled = (mSelectedDeviceID >= 0) And (lvDevices.SelectedItems.Count = 1)
        Me.conMnuDeviceCopy.Enabled = (mSelectedDeviceID >= 0)
        Me.conMnuDeviceToggleAES.Enabled = (mSelectedDeviceID >= 0) And (lvDevices.SelectedItems.Count = 1)

        ' The check uses > 0, so a device with ID 0 keeps the previous check state. If reading
        ' ROAMING fails, bSettingsbyApp marks the uncheck as made by code, which
        ' conMnuDeviceRoaming_Click tests for.
        If mSelectedDeviceID > 0 Then
            Try
                Me.conMnuDeviceRoaming.Checked = mHG.Devices(mSelectedDeviceID).Channels(0).Config.Item("ROAMING").BooleanValue

            Catch ex As Exception
                bSettingsbyApp = True
                Me.conMnuDeviceRoaming.Checked = False
                bSettingsbyApp = False
            End Try
        End If

    End Sub

    Private Sub conMnuDeviceChangeInterface_Click(sender As System.Object, e As System.EventArgs) Handles conMnuDeviceChangeInterface.Click
        mod_HomeGearCommands.DeviceSetInterface(Me, mHG, mSelectedDeviceID)
    End Sub

    ''' <summary>
    ''' After toggling, a full reload is started; when the library raises Reloaded,
    ''' EventHomeGearReloaded rebuilds the lists with the new roaming state.
    ''' </summary>
    Private Sub conMnuDeviceRoaming_Click(sender As System.Object, e As System.EventArgs) Handles conMnuDeviceRoaming.Click
        'Abbruch wenn im Code eingestellt
        If bSettingsbyApp Then Exit Sub
        'Roaming toggeln
        mod_HomeGearCommands.DevicesToggleRoaming(Me, mHG, mSelectedDeviceID)
        mHG.Reload()
    End Sub

    ''' <summary>
    ''' Decodes every selected row of lvDevices; a row whose key cannot be decoded adds -1 to the
    ''' list.
    ''' </summary>
    Private Function GetSelectedDeviceDBIDs(ByVal theListView As ListView) As List(Of Integer)
        GetSelectedDeviceDBIDs = New List(Of Integer)

        For Each li As ListViewItem In lvDevices.SelectedItems
            GetSelectedDeviceDBIDs.Add(GetDBID(li))
        Next
    End Function

    Private Sub conMnuDeviceCreateOHItem_Click(sender As System.Object, e As System.EventArgs) Handles conMnuDeviceCreateOHItem.Click
        ' Several selected rows pass a list of IDs and a single row passes one ID; with nothing
        ' selected nothing happens.
        If lvDevices.SelectedItems.Count > 1 Then
            mod_openHABTemplateFiles.ShowopenHABItemDefinition(Me, mHG, GetSelectedDeviceDBIDs(Me.lvDevices))
        ElseIf lvDevices.SelectedItems.Count = 1 Then
            mod_openHABTemplateFiles.ShowopenHABItemDefinition(Me, mHG, GetDBID(lvDevices.SelectedItems(0)))
        End If
    End Sub

    Private Sub conMnuDeviceCopyAddress_Click(sender As System.Object, e As System.EventArgs) Handles conMnuDeviceCopyAddress.Click
        mod_HomeGearCommands.DeviceCopySerialToClipboard(mHG, GetSelectedDeviceDBIDs(lvDevices))
    End Sub

    ''' <summary>
    ''' Factory reset and unpair run only with exactly one selected row, and they use the ID stored
    ''' by the right-click.
    ''' </summary>
    Private Sub conMnuDeviceReset_Click(sender As Object, e As System.EventArgs) Handles conMnuDeviceReset.Click
        If Not Me.lvDevices.SelectedItems.Count = 1 Then Exit Sub
        mod_HomeGearCommands.DeviceFactoryReset(mHG, mSelectedDeviceID)
    End Sub

    Private Sub conMnuDeviceUnpair_Click(sender As Object, e As System.EventArgs) Handles conMnuDeviceUnpair.Click
        If Not Me.lvDevices.SelectedItems.Count = 1 Then Exit Sub
        mod_HomeGearCommands.DeviceUnpair(mHG, mSelectedDeviceID)
    End Sub

    '-----------------------------------------------------------------
    'Systemvariablen updaten
    '-----------------------------------------------------------------
    Public Delegate Sub UpdateSysVarListCallback()
    ''' <summary>
    ''' Rebuilds the system variable list in the same way as UpdateDeviceList: it switches to the UI
    ''' thread, clears the list and leaves it empty when there is no connection.
    ''' </summary>
    Private Sub UpdateSysVarList()
        If Me.lvDevices.InvokeRequired Then
            Dim d As New UpdateSysVarListCallback(AddressOf UpdateSysVarList)
            Me.Invoke(d, New Object() {})
        Else
            'ListView löschen
            lvSysVar.Items.Clear()

            If mHG Is Nothing Then Exit Sub


            Dim sValue As String = ""
            Dim sTypeDescription As String = ""
            Dim hgVarType As RPC.RPCVariableType
            Dim strKey As String

            ' Each variable's value is turned into text according to its RPC type so that it fits
            ' the single value column.
            For Each strKey In mHG.SystemVariables.Keys

                Dim hgSysVar As SystemVariable = mHG.SystemVariables(strKey)
                hgVarType = hgSysVar.Type
                sTypeDescription = ""

                'Ausprogrammieren
                Select Case hgVarType
                    Case RPC.RPCVariableType.rpcString
                        sValue = hgSysVar.StringValue
                        sTypeDescription = "String"

                    Case RPC.RPCVariableType.rpcBoolean
                        sValue = hgSysVar.BooleanValue.ToString
                        sTypeDescription = "Boolean"
                    Case RPC.RPCVariableType.rpcInteger
                        sValue = hgSysVar.IntegerValue.ToString
                        sTypeDescription = "Integer"

                    Case RPC.RPCVariableType.rpcFloat
                        sValue = hgSysVar.FloatValue.ToString
                        sTypeDescription = "Float"

                    ' Other RPC types show an empty value and the type "unknown".
                    Case Else
                        sValue = ""
                        sTypeDescription = "unknown"

                End Select

                'lvItem und Subitems festlegen
                AddlvItem(hgSysVar.Name, sTypeDescription, sValue)
                hgSysVar = Nothing

            Next

            'Spaltenbreite ermitteln
            If lvSysVar.Items.Count > 0 Then
                lvSysVar.Columns.Item("colName").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvSysVar.Columns.Item("colType").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvSysVar.Columns.Item("colValue").AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Overload for system variables: the key is "itm" plus the variable name, which GetIDString
    ''' strips again. If the image list has no "Speedometer" entry, IndexOfKey gives -1 and the row
    ''' has no icon.
    ''' </summary>
    Private Sub AddlvItem(ByVal Name As String, ByVal TypeDescription As String, ByVal Value As String)
        Dim idxImg As Integer

        idxImg = imgListSmall.Images.IndexOfKey("Speedometer")
        Dim lvitm As ListViewItem = lvSysVar.Items.Add(clvItemKey & Name, Name, idxImg)
        lvitm.SubItems.Add(TypeDescription)
        lvitm.SubItems.Add(Value)

    End Sub

    ''' <summary>
    ''' Double-click edits the first selected variable and stores its name for the context menu as
    ''' well.
    ''' </summary>
    Private Sub lvSysVar_DoubleClick(sender As Object, e As System.EventArgs) Handles lvSysVar.DoubleClick
        If Me.lvSysVar.SelectedItems.Count = 0 Then Exit Sub
        'Editieren an aktuell selektiertem ListView-Eintrag
        mSelectedSysVarID = GetIDString(lvSysVar.SelectedItems(0))
        mod_HomeGearCommands.SysVarEdit(Me, mHG, mSelectedSysVarID)
    End Sub
#End Region

#Region "Kontextmenü Systemvariable"
    ''' <summary>
    ''' Adding needs a connection; editing and deleting need a name decoded at right-click, and an
    ''' empty string means no variable was under the cursor.
    ''' </summary>
    Private Sub conMnuSysVar_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles conMnuSysVar.Opening
        Me.conMnuSysVarAddNew.Enabled = Not IsNothing(mHG)
        Me.conMnuSysVarValueEdit.Enabled = Not (mSelectedSysVarID = "")
        Me.conMnuSysVarDelete.Enabled = Not (mSelectedSysVarID = "")
    End Sub

    Private Sub conMnuSysVarRefresh_Click(sender As System.Object, e As System.EventArgs) Handles conMnuSysVarRefresh.Click
        UpdateSysVarList()
    End Sub

    ''' <summary>
    ''' The list is rebuilt right after the add dialog returns so the new variable appears.
    ''' </summary>
    Private Sub conMnuSysVarAddNew_Click(sender As System.Object, e As System.EventArgs) Handles conMnuSysVarAddNew.Click
        mod_HomeGearCommands.SysVarAdd(Me, mHG)
        UpdateSysVarList()
    End Sub


    Private Sub conMnuSysVarDelete_Click(sender As System.Object, e As System.EventArgs) Handles conMnuSysVarDelete.Click
        mod_HomeGearCommands.SysVarDelete(mHG, mSelectedSysVarID)
    End Sub

    Private Sub conMnuSysVarValueEdit_Click(sender As System.Object, e As System.EventArgs) Handles conMnuSysVarValueEdit.Click
        mod_HomeGearCommands.SysVarEdit(Me, mHG, mSelectedSysVarID)
    End Sub


#End Region

#Region "Forms, Apps & Verbindungen"
    ''' <summary>
    ''' The context menus are opened here by hand so that the item under the cursor is decoded
    ''' first. Clicking empty space gives Nothing, which GetDBID turns into -1 and GetIDString into
    ''' "", and the Opening handlers then disable the item actions.
    ''' </summary>
    Private Sub ListView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvDevices.MouseDown, lvSysVar.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim theItem As ListViewItem
            If sender Is lvDevices Then
                theItem = lvDevices.GetItemAt(e.X, e.Y)
                mSelectedDeviceID = GetDBID(theItem)

                conMnuDevice.Show(lvDevices, e.X, e.Y)

            ElseIf sender Is lvSysVar Then
                theItem = lvSysVar.GetItemAt(e.X, e.Y)
                mSelectedSysVarID = GetIDString(theItem)

                conMnuSysVar.Show(lvSysVar, e.X, e.Y)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disposes the Homegear object before the controller it is built on, and clears both fields so
    ''' that Connect, UpdateConnectionAndVersion and the list updates see a disconnected state.
    ''' </summary>
    Private Sub HomeGearDisconnect()
        'Verbindung zum Server falls eine besteht trennen
        If Not IsNothing(mHG) Then
            mHG.Dispose()
            mHG = Nothing
        End If
        If Not IsNothing(mHGServer) Then
            mHGServer.Dispose()
            mHGServer = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Unlocks the UI after the close has finished, since FormClosing leaves the wait panel up.
    ''' </summary>
    Private Sub frmMain_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        PanelWaitHide()


    End Sub

    ''' <summary>
    ''' A close that arrives while the wait panel is visible is cancelled, which covers connecting
    ''' as well as disconnecting. Otherwise the panel is shown and the connection is torn down
    ''' before the form closes.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Formular-Schliessen abbrechen, falls noch Wait-Panel angezeigt wird (um diesen Text anzuzeigen)
        If PanelWait.Visible Then
            e.Cancel = True
            Exit Sub
        End If
        PanelWaitShow("Trenne Verbindung zum Homegear Server", "Einen Augenblick bitte...")
        HomeGearDisconnect()
    End Sub

    ''' <summary>
    ''' Returns the version text for the title bar from mod_HGKickstartVersion.
    ''' </summary>
    Private Function ErmittleVersionsnummer() As String
        ErmittleVersionsnummer = mod_HGKickstartVersion.GetKickstartVersionID
    End Function
#End Region

#Region "ListView-Initialisierungen"
    ''' <summary>
    ''' Sets the title to the product name and version, with a marker added when a debugger is
    ''' attached.
    ''' </summary>
    Private Sub InitApp()
        'Versioninformationen aktualisieren
        Me.Text = Application.ProductName & " " & ErmittleVersionsnummer()
        If System.Diagnostics.Debugger.IsAttached = True Then Me.Text = Me.Text & " | Dev-Environment"
    End Sub

    ''' <summary>
    ''' Applies the shared settings first and then the settings for one list. The column keys added
    ''' here are the same ones UpdateDeviceList and UpdateSysVarList use for AutoResize, so they
    ''' must not be renamed on one side only.
    ''' </summary>
    Private Sub InitListView(ByRef theListview As ListView)
        'Initialisierung des eigentlichen ListView
        With theListview
            .Clear()
            .FullRowSelect = True
            .GridLines = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .HideSelection = False
            .MultiSelect = False
            .View = View.Details
            .SmallImageList = imgListSmall
        End With

        If theListview Is lvDevices Then
            'Initialisierung Gerätelistview
            theListview.HeaderStyle = ColumnHeaderStyle.Clickable

            'Columnsorter binden
            clvColumnSorter = New cls_ListViewColumnSorter()
            theListview.ListViewItemSorter = clvColumnSorter
            theListview.ShowItemToolTips = True

            'ColumnImage binden
            clvColumnImage = New cls_ListViewColumnImage()



            'Spaltenköpfe einrichten
            theListview.MultiSelect = True
            With theListview.Columns
                .Add("colID", "ID", 40)
                .Add("colName", "Name", 150)
                .Add("colAddress", "Address", 100)
                .Add("colTypeString", "Type", 50)
                .Add("colInterface", "Interface", 50)
                ' The last argument is the image index; -1 means no image in the header.
                .Add("colRSSI", "Signal", 50, HorizontalAlignment.Right, -1)
                .Add("colRoaming", "Roaming", 50, HorizontalAlignment.Center, -1)
                .Add("colAESActive", "AES", 50, HorizontalAlignment.Center, -1)
                .Add("colFirmware", "Firmware", 50, HorizontalAlignment.Right, -1)
                .Add("colUnreach", "Unreach", 50, HorizontalAlignment.Center, -1)
            End With
        ElseIf theListview Is lvSysVar Then
            'Initialisierung Variablenlistview
            With theListview.Columns
                ' These widths hold only until the first filled list, when AutoResize replaces
                ' them.
                .Add("colName", "Name", 40)
                .Add("colType", "Type", 150)
                .Add("colValue", "Value", 50, HorizontalAlignment.Right, -1)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Clears the stored last serial number used for learning at every start.
    ''' </summary>
    Private Sub InitSettings()
        My.Settings.LastLearnBySerialNumber = ""
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Runs before any connection exists, so the status bar shows "nicht verbunden" and the wait
    ''' panel is hidden.
    ''' </summary>
    Private Sub InitForm()
        InitListView(lvDevices)
        InitListView(lvSysVar)
        UpdateConnectionAndVersion()
        PanelWaitHide()

        InitSettings()

    End Sub
#End Region

#Region "Anmeldung"

    ''' <summary>
    ''' The designer controls must exist before InitApp and InitForm use them; the connection starts
    ''' later, in frmMain_Shown.
    ''' </summary>
    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        InitApp()
        InitForm()
    End Sub

    ''' <summary>
    ''' Turns an item key back into a device ID, for example "itm12" becomes "12" and then 12. Keys
    ''' shorter than four characters hold nothing after the three-character prefix, and a missing
    ''' item, a short key or a non-numeric rest all give -1. The string is returned through implicit
    ''' conversion to Integer.
    ''' </summary>
    Private Function GetDBID(ByVal Eintrag As ListViewItem) As Integer

        If Eintrag Is Nothing Then Return -1
        Dim sID As String = Eintrag.Name
        If sID.Length < 4 Then Return -1
        sID = Mid(sID, Len(clvItemKey) + 1)
        If IsNumeric(sID) Then Return sID Else Return -1

    End Function

    ''' <summary>
    ''' Same decoding for system variables, returning the rest of the key as text, for example
    ''' "itmTemp" gives "Temp"; a missing item or a short key gives "".
    ''' </summary>
    Private Function GetIDString(ByVal Eintrag As ListViewItem) As String

        If Eintrag Is Nothing Then Return ""
        Dim sID As String = Eintrag.Name
        If sID.Length < 4 Then Return ""
        sID = Mid(sID, Len(clvItemKey) + 1)
        Return sID

    End Function

    ''' <summary>
    ''' The version comes from a live RPC call and stays blank if that call fails; the address shown
    ''' is the stored setting, not a value read from the controller.
    ''' </summary>
    Private Sub UpdateConnectionAndVersion()
        'Version und Verbindungsinformationen aktualisieren
        If mHGServer Is Nothing Then
            TSlblHomegearVersion.Text = ""
            TSLabelHomegearIP.Text = "nicht verbunden"
        Else
            Try
                TSlblHomegearVersion.Text = mHGServer.GetVersion
            Catch ex As Exception
                TSlblHomegearVersion.Text = ""
            End Try
            TSLabelHomegearIP.Text = "verbunden mit " & My.Settings.HomegearIP & ":" & My.Settings.HomgearPort
        End If

    End Sub

    ''' <summary>
    ''' Runs the connect dialog on the UI thread. Cancelling closes the form; this only works while
    ''' the wait panel is hidden, because FormClosing refuses to close otherwise.
    ''' </summary>
    Private Delegate Sub ShowDlgConnectCallback()
    Private Sub ShowDlgConnect()
        If Me.InvokeRequired Then
            Dim d As New ShowDlgConnectCallback(AddressOf ShowDlgConnect)
            Me.Invoke(d, New Object() {})
        Else
            Dim f As New frm_Connect()

            'Dialog anzeigen
            f.ShowDialog(Me)
            If Not f.DialogResult = DialogResult.OK Then
                f.Dispose()
                Me.Close()
                Exit Sub
            End If

            'Eingaben sichern
            Dim HomegearPort As Integer
            Dim CallbackPort As Integer
            Dim sHomegearIP As String
            Dim strCallbackHostname, strCallbackIP As String

            sHomegearIP = f.tbHomgearIP.Text
            ' Both port text fields are turned into Integer through implicit conversion.
            HomegearPort = f.tbHomgearPort.Text
            strCallbackHostname = f.tbCallbackHostname.Text
            strCallbackIP = f.tbCallbackIP.Text
            CallbackPort = f.tbCallbackPort.Text
            f.Dispose()

            ' True stores the entered values in the settings once the connection objects were
            ' created.
            Connect(sHomegearIP, HomegearPort, strCallbackHostname, strCallbackIP, CallbackPort, True)
        End If
    End Sub

    ''' <summary>
    ''' The dialog is shown only after the form is visible, so the form can be its owner.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ShowDlgConnect()

    End Sub

    Private Event HGConnectionStatusChanged()

    ''' <summary>
    ''' Handler for the form's private connection status event; it refreshes the status bar labels.
    ''' </summary>
    Private Sub EventConnectionStatusChanged() Handles Me.HGConnectionStatusChanged
        UpdateConnectionAndVersion()
    End Sub
#End Region

#Region "Toolbar"
    ''' <summary>
    ''' Runs a script through mod_HomeGearCommands on the current connection.
    ''' </summary>
    Private Sub TSButtonRunScript_Click(sender As Object, e As EventArgs) Handles TSButtonRunScript.Click
        mod_HomeGearCommands.RunScript(Me, mHG)
    End Sub
#End Region

#Region "Lernen"
    ''' <summary>
    ''' Starts learning mode through mod_HomeGearCommands on the current connection.
    ''' </summary>
    Private Sub TSMenuItmAnlernmodus_Click(sender As System.Object, e As System.EventArgs) Handles TSMenuItmAnlernmodus.Click
        'Anlernmodus einleiten.
        mod_HomeGearCommands.DevicesLearn(Me, mHG)
    End Sub


    ''' <summary>
    ''' Learns a device by the address entered in the dialog that mod_HomeGearCommands shows.
    ''' </summary>
    Private Sub TSMenuItmAnlernmodusSeriennr_Click(sender As System.Object, e As System.EventArgs) Handles TSMenuItmAnlernmodusSeriennr.Click
        'Gerät über seine Adresse anlernen
        mod_HomeGearCommands.DevicesLearnByAddress(Me, mHG)
    End Sub
#End Region

#Region "openHAB"
    ''' <summary>
    ''' Lets the user choose the folder for openHAB template files.
    ''' </summary>
    Private Sub TSBtnOHTFolder_Click(sender As Object, e As System.EventArgs) Handles TSBtnOHTFolder.Click
        mod_openHABTemplateFiles.SetopenHABTemplateFolder(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Klickt auf einen Spaltenkopf im Listview / ListView sortieren
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lvDevices_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvDevices.ColumnClick
        'Spaltenkopf anzeigen
        If e.Column = clvColumnSorter.SortColumn Then
            'Spaltenkopf toggeln
            If clvColumnSorter.Order = SortOrder.Ascending Then
                ' Clicking the current sort column again reverses the order, and clicking another
                ' column sorts it ascending; for example, two clicks on Name sort ascending and
                ' then descending.
                clvColumnSorter.Order = SortOrder.Descending
            Else
                clvColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            'Neuer SortColumn-Index
            clvColumnSorter.SortColumn = e.Column
            clvColumnSorter.Order = SortOrder.Ascending
        End If
        'SortIndicator ausblenden
        For intcolumn As Integer = 0 To CType(sender, ListView).Columns.Count - 1
            ' Only the clicked column gets an up or down arrow; every other column is set to no
            ' arrow so an old indicator disappears.
            If intcolumn = e.Column Then
                If clvColumnSorter.Order = SortOrder.Ascending Then
                    clvColumnImage.SetColumnHeaderImage(sender, intcolumn, cls_ListViewColumnImage.HorizontalImageAlignment.Right, 1024, True, Nothing, cls_ListViewColumnImage.WindowsArrow.WIN_ARROW_UP)
                ElseIf clvColumnSorter.Order = SortOrder.Descending Then
                    clvColumnImage.SetColumnHeaderImage(sender, intcolumn, cls_ListViewColumnImage.HorizontalImageAlignment.Right, 512, True, Nothing, cls_ListViewColumnImage.WindowsArrow.WIN_ARROW_DOWN)
                End If
            Else
                clvColumnImage.SetColumnHeaderImage(sender, intcolumn, cls_ListViewColumnImage.HorizontalImageAlignment.Right, -1, True, Nothing, cls_ListViewColumnImage.WindowsArrow.WIN_ARROW_NONE)
            End If
        Next

        'Sortierung anstossen
        CType(sender, ListView).Sort()
    End Sub

    ''' <summary>
    ''' Shows the About dialog as a modal window owned by this form.
    ''' </summary>
    Private Sub TSBtnAbout_Click(sender As Object, e As System.EventArgs) Handles TSBtnAbout.Click
        Dim f As frm_About = New frm_About
        f.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Channel count minus one is the highest channel number after channel 0. For example, channels
    ''' 0 to 2 give 2, so only the entries for channels 1 and 2 are visible. If the device cannot be
    ''' found, the submenu keeps its previous state.
    ''' </summary>
    Private Sub conMnuDeviceToggleAES_DropDownOpening(sender As Object, e As System.EventArgs) Handles conMnuDeviceToggleAES.DropDownOpening
        'Channel-Count ermitteln
        Dim iChannelCount As Integer
        Try
            iChannelCount = mHG.Devices(mSelectedDeviceID).Channels.Count - 1
        Catch ex As Exception
            Exit Sub
        End Try

        'Channel-Spezifische Menüelemente aktivieren
        Me.conMnuDeviceToggleAESChannel1.Visible = iChannelCount >= 1
        Me.conMnuDeviceToggleAESChannel2.Visible = iChannelCount >= 2
        Me.conMnuDeviceToggleAESChannel3.Visible = iChannelCount >= 3
        Me.conMnuDeviceToggleAESChannel4.Visible = iChannelCount >= 4

        'Status der AES-Toggles ermitteln
        Dim blnFlag As Boolean = False
        Dim blnPrevChecked As Boolean = False
        Try
            ' Each channel has its own Try, so a missing channel or a missing AES_ACTIVE entry
            ' leaves only that entry disabled and unchecked.
            blnFlag = mHG.Devices(mSelectedDeviceID).Channels(1).Config.ContainsKey("AES_ACTIVE")
            If blnFlag = True Then blnPrevChecked = mHG.Devices(mSelectedDeviceID).Channels(1).Config.Item("AES_ACTIVE").BooleanValue()
        Catch ex As Exception

        End Try
        Me.conMnuDeviceToggleAESChannel1.Enabled = blnFlag
        Me.conMnuDeviceToggleAESChannel1.Checked = blnPrevChecked

        blnFlag = False
        blnPrevChecked = False
        Try
            blnFlag = mHG.Devices(mSelectedDeviceID).Channels(2).Config.ContainsKey("AES_ACTIVE")
            If blnFlag = True Then blnPrevChecked = mHG.Devices(mSelectedDeviceID).Channels(2).Config.Item("AES_ACTIVE").BooleanValue()
        Catch ex As Exception

        End Try
        Me.conMnuDeviceToggleAESChannel2.Enabled = blnFlag
        Me.conMnuDeviceToggleAESChannel2.Checked = blnPrevChecked

        blnFlag = False
        blnPrevChecked = False
        Try
            blnFlag = mHG.Devices(mSelectedDeviceID).Channels(3).Config.ContainsKey("AES_ACTIVE")
            If blnFlag = True Then blnPrevChecked = mHG.Devices(mSelectedDeviceID).Channels(3).Config.Item("AES_ACTIVE").BooleanValue()
        Catch ex As Exception

        End Try
        Me.conMnuDeviceToggleAESChannel3.Enabled = blnFlag
        Me.conMnuDeviceToggleAESChannel3.Checked = blnPrevChecked

        blnFlag = False
        blnPrevChecked = False
        Try
            blnFlag = mHG.Devices(mSelectedDeviceID).Channels(4).Config.ContainsKey("AES_ACTIVE")
            If blnFlag = True Then blnPrevChecked = mHG.Devices(mSelectedDeviceID).Channels(4).Config.Item("AES_ACTIVE").BooleanValue()
        Catch ex As Exception

        End Try
        Me.conMnuDeviceToggleAESChannel4.Enabled = blnFlag
        Me.conMnuDeviceToggleAESChannel4.Checked = blnPrevChecked


    End Sub

    ''' <summary>
    ''' The channel entries 1 to 4 toggle AES for that channel of the device stored by the last
    ''' right-click.
    ''' </summary>
    Private Sub conMnuDeviceToggleAESChannel1_Click(sender As Object, e As System.EventArgs) Handles conMnuDeviceToggleAESChannel1.Click
        mod_HomeGearCommands.DeviceToggleAES(mHG, mSelectedDeviceID, 1)
    End Sub

    Private Sub conMnuDeviceToggleAESChannel2_Click(sender As Object, e As System.EventArgs) Handles conMnuDeviceToggleAESChannel2.Click
        mod_HomeGearCommands.DeviceToggleAES(mHG, mSelectedDeviceID, 2)
    End Sub

    Private Sub conMnuDeviceToggleAESChannel3_Click(sender As Object, e As System.EventArgs) Handles conMnuDeviceToggleAESChannel3.Click
        mod_HomeGearCommands.DeviceToggleAES(mHG, mSelectedDeviceID, 3)
    End Sub

    Private Sub conMnuDeviceToggleAESChannel4_Click(sender As Object, e As System.EventArgs) Handles conMnuDeviceToggleAESChannel4.Click
        mod_HomeGearCommands.DeviceToggleAES(mHG, mSelectedDeviceID, 4)
    End Sub

    ''' <summary>
    ''' Shows the channels of the device stored by the last right-click.
    ''' </summary>
    Private Sub conMnuChannelsShow_Click(sender As System.Object, e As System.EventArgs) Handles conMnuChannelsShow.Click
        mod_HomeGearCommands.ShowDeviceChannels(Me, mHG, mSelectedDeviceID)
    End Sub

    ''' <summary>
    ''' Shows the datapoints of the device stored by the last right-click.
    ''' </summary>
    Private Sub conMnuDatapointsShow_Click(sender As System.Object, e As System.EventArgs) Handles conMnuDatapointsShow.Click
        mod_HomeGearCommands.ShowDeviceDatapoints(Me, mHG, mSelectedDeviceID)
    End Sub

End Class
