Imports HomegearLib

''' <summary>
''' Befehle des Hauptfensters an den Homegear Server: Geräte, Anlernen, Skripte und Systemvariablen.
''' Jeder Befehl öffnet den passenden Dialog und überträgt das Ergebnis an den Server.
''' </summary>
Module mod_HomeGearCommands

#Region "Hilfsfunktionen"
    'Ohne Verbindung zum Server ist kein Befehl möglich
    Private Function NichtVerbunden(ByVal HG As Homegear) As Boolean
        ' Every public command in this module starts with this check, either directly or through
        ' GetDevice. True means "stop", and the warning has already been shown, so callers just
        ' exit.
        If HG Is Nothing Then
            MsgBox("Es besteht keine Verbindung zum Homegear Server.", MsgBoxStyle.Exclamation, "Hinweis")
            Return True
        End If
        Return False
    End Function

    'Gerät ermitteln, Nothing falls nicht verbunden oder ID unbekannt
    Private Function GetDevice(ByVal HG As Homegear, ByVal ID As Integer) As Device
        If NichtVerbunden(HG) Then Return Nothing
        ' An ID missing from HG.Devices gives Nothing without any message, so a command for a
        ' device that is no longer in the collection silently does nothing.
        If Not HG.Devices.ContainsKey(ID) Then Return Nothing
        Return HG.Devices(ID)
    End Function

    'Seriennummer und, falls vergeben, Name eines Gerätes für Rückfragen
    Private Function GeraeteText(ByVal dev As Device) As String
        ' Example: serial "ABC0001" with name "Kitchen" gives "ABC0001 (Kitchen)", and an empty
        ' name gives just "ABC0001". A Nothing name also counts as empty, because the VB =
        ' operator treats Nothing and "" as equal.
        If dev.Name = "" Then Return dev.SerialNumber
        Return dev.SerialNumber & " (" & dev.Name & ")"
    End Function

    ''' <summary>
    ''' Aktion follows "Fehler beim ", so callers pass a German noun phrase such as "Umbenennen des
    ''' Gerätes". The exception message is appended after a colon.
    ''' </summary>
    Private Sub ShowError(ByVal Aktion As String, ByVal ex As Exception)
        MsgBox("Fehler beim " & Aktion & ": " & ex.Message, MsgBoxStyle.Critical, "Fehler")
    End Sub
#End Region

#Region "Geräte"
    ''' <summary>
    ''' Asks for a new name with the current one prefilled, writes it to the device and reloads.
    ''' Every failure after the input is reported through ShowError.
    ''' </summary>
    Public Sub DeviceRename(ByVal HG As Homegear, ByVal ID As Integer)
        Dim dev As Device = GetDevice(HG, ID)
        If dev Is Nothing Then Exit Sub

        'Leere Eingabe oder Abbrechen ändert nichts
        Dim sNewName As String = InputBox("Neuer Name für " & dev.SerialNumber & ":", "Gerät umbenennen", dev.Name).Trim
        ' A trimmed name equal to the current one also exits, so no server call is made when
        ' nothing would change.
        If sNewName = "" Or sNewName = dev.Name Then Exit Sub

        'Danach alles neu laden, damit die Geräteliste den neuen Namen zeigt
        Try
            ' If setting the name throws, Reload is skipped. A failing Reload after a successful
            ' rename ends in the same error message.
            dev.Name = sNewName
            HG.Reload()
        Catch ex As Exception
            ShowError("Umbenennen des Gerätes", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Offers the server's interfaces in a dialog, moves the device to the chosen one and reloads
    ''' afterwards.
    ''' </summary>
    Public Sub DeviceSetInterface(ByVal owner As Form, ByVal HG As Homegear, ByVal ID As Integer)
        Dim dev As Device = GetDevice(HG, ID)
        If dev Is Nothing Then Exit Sub

        Dim sCurrentInterface As String = ""
        ' A device without an interface is compared as "", so then any chosen interface counts as
        ' a change.
        If Not dev.Interface Is Nothing Then sCurrentInterface = dev.Interface.ID

        ' The form is created outside the Try, but every exception inside the Try is caught, so
        ' Dispose below still runs after a failed change.
        Dim f As New frm_DeviceChangeInterface(dev.ID, dev.Name, dev.SerialNumber, sCurrentInterface, HG.Interfaces)
        Try
            'Nur bei OK mit gewählter, geänderter Schnittstelle übertragen
            If f.ShowDialog(owner) = DialogResult.OK AndAlso Not f.combNewInterface.SelectedItem Is Nothing Then
                If f.SelectedInterface <> sCurrentInterface Then
                    ' The dialog returns only the interface ID, and the Interface object is looked
                    ' up in HG.Interfaces by it. A failed lookup or assignment skips Reload.
                    dev.Interface = HG.Interfaces(f.SelectedInterface)
                    HG.Reload()
                End If
            End If
        Catch ex As Exception
            ShowError("Ändern der Schnittstelle", ex)
        End Try
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Flips the ROAMING setting; unlike DeviceToggleAES, no Reload follows.
    ''' </summary>
    Public Sub DevicesToggleRoaming(ByVal owner As Form, ByVal HG As Homegear, ByVal ID As Integer)
        Dim dev As Device = GetDevice(HG, ID)
        If dev Is Nothing Then Exit Sub

        'ROAMING liegt in der Konfiguration von Kanal 0
        Try
            ' Both lookups sit inside the Try, so a device without channel 0 or without a ROAMING
            ' parameter ends in the error message. Reading and then writing the same Variable
            ' flips False to True and True to False.
            Dim varRoaming As Variable = dev.Channels(0).Config("ROAMING")
            varRoaming.BooleanValue = Not varRoaming.BooleanValue
        Catch ex As Exception
            ShowError("Umschalten von Roaming", ex)
        End Try
    End Sub

    Public Sub DeviceToggleAES(ByVal HG As Homegear, ByVal ID As Integer, ByVal Channel As Integer)
        Dim dev As Device = GetDevice(HG, ID)
        If dev Is Nothing Then Exit Sub

        Try
            ' The channel comes from the caller, so the same command serves any channel that has
            ' AES_ACTIVE. A missing channel or parameter is caught below.
            Dim varAES As Variable = dev.Channels(Channel).Config("AES_ACTIVE")
            varAES.BooleanValue = Not varAES.BooleanValue
            'Die AES-Spalte der Geräteliste kommt aus den neu geladenen Geräten
            HG.Reload()
        Catch ex As Exception
            ShowError("Umschalten von AES (Kanal " & Channel & ")", ex)
        End Try
    End Sub

    Public Sub DeviceFactoryReset(ByVal HG As Homegear, ByVal ID As Integer)
        Dim dev As Device = GetDevice(HG, ID)
        If dev Is Nothing Then Exit Sub

        ' Any answer but Yes, including closing the box, cancels. GeraeteText puts the name next
        ' to the serial so the user can tell devices apart.
        If MsgBox("Soll das Gerät " & GeraeteText(dev) & " auf Werkseinstellungen zurückgesetzt und entfernt werden?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Gerät zurücksetzen") <> MsgBoxResult.Yes Then Exit Sub
        'Die Geräteliste lädt sich über die Benachrichtigung des Servers neu
        Try
            dev.Reset()
        Catch ex As Exception
            ShowError("Zurücksetzen des Gerätes", ex)
        End Try
    End Sub

    Public Sub DeviceUnpair(ByVal HG As Homegear, ByVal ID As Integer)
        Dim dev As Device = GetDevice(HG, ID)
        If dev Is Nothing Then Exit Sub

        ' Same confirmation as the factory reset; only the call on the device differs, and neither
        ' command reloads here.
        If MsgBox("Soll das Gerät " & GeraeteText(dev) & " abgemeldet und entfernt werden?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Gerät abmelden") <> MsgBoxResult.Yes Then Exit Sub
        Try
            dev.Unpair()
        Catch ex As Exception
            ShowError("Abmelden des Gerätes", ex)
        End Try
    End Sub

    Public Sub DeviceCopySerialToClipboard(ByVal HG As Homegear, ByVal IDs As List(Of Integer))
        If NichtVerbunden(HG) Then Exit Sub

        'Eine Seriennummer je Zeile
        Dim lstSerials As New List(Of String)
        ' IDs not in HG.Devices are skipped, and duplicates in IDs give duplicate lines. Example:
        ' IDs {3, 99, 5} with 99 unknown give the serials of 3 and 5, in that order.
        For Each ID As Integer In IDs
            If HG.Devices.ContainsKey(ID) Then lstSerials.Add(HG.Devices(ID).SerialNumber)
        Next
        ' Clipboard.SetText throws on an empty string, so an empty result exits here and the
        ' clipboard keeps its previous content.
        If lstSerials.Count = 0 Then Exit Sub

        ' String.Join puts vbCrLf only between entries, so the text has no trailing line break.
        Clipboard.SetText(String.Join(vbCrLf, lstSerials))
    End Sub

    Public Sub ShowDeviceChannels(ByVal owner As Form, ByVal HG As Homegear, ByVal ID As Integer)
        ' GetDevice serves only for the connection and ID checks; the dialog gets HG and the ID,
        ' not the Device.
        If GetDevice(HG, ID) Is Nothing Then Exit Sub

        Dim f As New frm_DeviceEditChannels(HG, ID)
        ' Unlike the commands above, no Try wraps these dialogs, so an exception from them reaches
        ' the caller.
        f.ShowDialog(owner)
        f.Dispose()
    End Sub

    Public Sub ShowDeviceDatapoints(ByVal owner As Form, ByVal HG As Homegear, ByVal ID As Integer)
        If GetDevice(HG, ID) Is Nothing Then Exit Sub

        Dim f As New frm_DeviceShowDatapoints(HG, ID)
        f.ShowDialog(owner)
        f.Dispose()
    End Sub
#End Region

#Region "Anlernen & Skripte"
    Public Sub DevicesLearn(ByVal owner As Form, ByVal HG As Homegear)
        If NichtVerbunden(HG) Then Exit Sub

        'Der Dialog startet und beendet den Anlernmodus selbst
        Dim f As New frm_Learn(HG)
        f.ShowDialog(owner)
        f.Dispose()
    End Sub

    Public Sub DevicesLearnByAddress(ByVal owner As Form, ByVal HG As Homegear)
        If NichtVerbunden(HG) Then Exit Sub

        Dim f As New frm_LearnByAddress()
        ' Only OK goes on, and the serial from the dialog is passed to the server unchanged.
        If f.ShowDialog(owner) = DialogResult.OK Then
            Dim sSerial As String = f.DeviceAddress

            'Seriennummer für den nächsten Aufruf merken
            My.Settings.LastLearnBySerialNumber = sSerial
            ' The serial is saved before AddDevice, so a serial the server rejects is still
            ' remembered.
            My.Settings.Save()

            'Das neue Gerät erscheint über die Benachrichtigung des Servers in der Liste
            Try
                HG.AddDevice(sSerial)
            Catch ex As Exception
                ShowError("Anlernen des Gerätes " & sSerial, ex)
            End Try
        End If
        f.Dispose()
    End Sub

    Public Sub RunScript(ByVal owner As Form, ByVal HG As Homegear)
        If NichtVerbunden(HG) Then Exit Sub

        ' InputBox returns "" on Cancel, so Cancel and blank input both exit at the next check.
        Dim sScript As String = InputBox("Dateiname des Skripts:", "Skript ausführen").Trim
        If sScript = "" Then Exit Sub

        Try
            ' The script name is passed as typed. The exit code is shown with an information icon
            ' whatever its value, so a non-zero code is not treated as an error.
            Dim iExitCode As Integer = HG.RunScript(sScript)
            MsgBox("Das Skript """ & sScript & """ wurde mit dem Exit-Code " & iExitCode & " beendet.", MsgBoxStyle.Information, "Skript ausführen")
        Catch ex As Exception
            ShowError("Ausführen des Skripts """ & sScript & """", ex)
        End Try
    End Sub
#End Region

#Region "Systemvariablen"
    Public Sub SysVarAdd(ByVal owner As Form, ByVal HG As Homegear)
        If NichtVerbunden(HG) Then Exit Sub

        Dim f As New frm_SysVarAdd()
        ' Nothing is sent unless the dialog closes with OK. A failed Add shows the error, and the
        ' entered values are lost with the disposed form.
        If f.ShowDialog(owner) = DialogResult.OK Then
            'Der Typ der Variable ergibt sich aus dem Typ des Startwertes
            Try
                HG.SystemVariables.Add(New SystemVariable(f.SysVarName, f.SysVarInitValue))
            Catch ex As Exception
                ShowError("Anlegen der Systemvariable", ex)
            End Try
        End If
        f.Dispose()
    End Sub

    Public Sub SysVarEdit(ByVal owner As Form, ByVal HG As Homegear, ByVal Name As String)
        If NichtVerbunden(HG) Then Exit Sub
        ' A name not in HG.SystemVariables exits without a message.
        If Not HG.SystemVariables.ContainsKey(Name) Then Exit Sub

        Dim sv As SystemVariable = HG.SystemVariables(Name)
        Dim CurrentValue As Object = Nothing
        ' Only these four types get a current value. For any other type the dialog receives
        ' Nothing, and the second Select below assigns nothing, so OK leaves such a variable
        ' unchanged.
        Select Case sv.Type
            Case RPC.RPCVariableType.rpcString : CurrentValue = sv.StringValue
            Case RPC.RPCVariableType.rpcBoolean : CurrentValue = sv.BooleanValue
            Case RPC.RPCVariableType.rpcInteger : CurrentValue = sv.IntegerValue
            Case RPC.RPCVariableType.rpcFloat : CurrentValue = sv.FloatValue
        End Select

        ' sv stays the object looked up before the dialog, and both Selects switch on the same
        ' sv.Type. The new value is therefore written through the property matching the type the
        ' dialog was opened with.
        Dim f As New frm_SysVarEdit(Name, sv.Type, CurrentValue)
        If f.ShowDialog(owner) = DialogResult.OK Then
            'Die Zuweisung sendet den neuen Wert an den Server
            Try
                Select Case sv.Type
                    Case RPC.RPCVariableType.rpcString : sv.StringValue = f.NewValue
                    Case RPC.RPCVariableType.rpcBoolean : sv.BooleanValue = f.NewValue
                    Case RPC.RPCVariableType.rpcInteger : sv.IntegerValue = f.NewValue
                    Case RPC.RPCVariableType.rpcFloat : sv.FloatValue = f.NewValue
                End Select
            Catch ex As Exception
                ShowError("Ändern der Systemvariable", ex)
            End Try
        End If
        f.Dispose()
    End Sub

    Public Sub SysVarDelete(ByVal HG As Homegear, ByVal Name As String)
        If NichtVerbunden(HG) Then Exit Sub
        If Not HG.SystemVariables.ContainsKey(Name) Then Exit Sub

        ' Any answer but Yes cancels.
        If MsgBox("Soll die Systemvariable """ & Name & """ gelöscht werden?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Systemvariable löschen") <> MsgBoxResult.Yes Then Exit Sub
        Try
            ' The variable is looked up again by Name inside the Try, so a failed lookup is
            ' reported like a failed delete.
            HG.SystemVariables(Name).Remove()
        Catch ex As Exception
            ShowError("Löschen der Systemvariable", ex)
        End Try
    End Sub
#End Region

End Module
