Imports System.Threading
Imports HomegearLib

''' <summary>Stand-in-Server und eine damit verbundene Homegear-Instanz (wie frmMain.Connect) für einen Test.</summary>
Friend Class Verbindung
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run before the constructor body, so the server is already listening when
    ''' Rpc is built from its Port.
    ''' </summary>
    Public ReadOnly Server As StandInServer = StandInServer.Start()
    Public ReadOnly Rpc As RPC.RPCController
    Public ReadOnly HG As Homegear

    Public Sub New()
        Rpc = New RPC.RPCController("127.0.0.1", Server.Port, "127.0.0.1", "127.0.0.1", StandInServer.FreierPort(), Nothing, Nothing)
        HG = New Homegear(Rpc)
        Dim geladen As New ManualResetEvent(False)
        ' Reloaded signals that the first load is complete, so HG.Devices can be used once the
        ' constructor returns.
        AddHandler HG.Reloaded, Sub(s) geladen.Set()
        If Not geladen.WaitOne(15000) Then
            ' Using never disposes an object whose constructor throws, so everything created so
            ' far is released here first.
            Dispose()
            Throw New Exception("Keine Verbindung zum Stand-in-Server")
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Released in reverse order of creation: the client objects go before the server they talk
        ' to.
        HG.Dispose()
        Rpc.Dispose()
        Server.Dispose()
    End Sub
End Class

''' <summary>
''' Beantwortet modale Dialoge: jede Antwort bekommt den nächsten Dialog (MsgBox, InputBox, Formular), der oben
''' erscheint; ein Dialog ohne Antwort wird abgebrochen. Gesehen: je Dialog "Titel: Meldung".
''' </summary>
Friend Class Dialoge
    Implements IDisposable

    ''' <summary>
    ''' One answer per dialog, used in the order the dialogs appear.
    ''' </summary>
    Private ReadOnly mAntworten As Queue(Of Action(Of Form))
    ''' <summary>
    ''' This timer ticks on the UI thread only while messages are pumped, that is, inside a dialog's
    ''' modal loop or during Warten's DoEvents.
    ''' </summary>
    Private ReadOnly mTimer As New System.Windows.Forms.Timer With {.Interval = 100}
    ''' <summary>
    ''' Remembering the last handled form keeps a dialog that stays open over several ticks from
    ''' being answered twice.
    ''' </summary>
    Private mLetzter As Form
    ''' <summary>
    ''' Only the first exception from an answer is kept, and Dispose rethrows it.
    ''' </summary>
    Private mFehler As Exception
    Public ReadOnly Gesehen As New List(Of String)

    Public Sub New(ParamArray antworten() As Action(Of Form))
        mAntworten = New Queue(Of Action(Of Form))(antworten)
        AddHandler mTimer.Tick, AddressOf Tick
        mTimer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' The last form in OpenForms is taken as the one on top.
        Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault()
        ' Nothing happens until a new, visible form is on top.
        If f Is Nothing OrElse f Is mLetzter OrElse Not f.Visible Then Exit Sub
        mLetzter = f
        'Meldungstext der Mono-MessageBox (privates Feld), sonst leer
        Dim fi = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Gesehen.Add(f.Text & ": " & If(fi Is Nothing, "", CStr(fi.GetValue(f))))
        ' Once the answers run out, every further dialog is cancelled, so an unexpected dialog
        ' cannot block the test.
        Dim a As Action(Of Form) = If(mAntworten.Count > 0, mAntworten.Dequeue(), Sub(x) x.DialogResult = DialogResult.Cancel)
        'Außerhalb des Tick, damit verschachtelte Dialoge auch beantwortet werden; Fehler meldet Dispose
        f.BeginInvoke(New Action(Of Form, Action(Of Form))(AddressOf Antworte), f, a)
    End Sub

    Private Sub Antworte(ByVal f As Form, ByVal a As Action(Of Form))
        Try
            ' If the answer throws, the error is stored and the dialog cancelled, so the modal
            ' call still returns and the test reaches Dispose.
            a(f)
        Catch ex As Exception
            If mFehler Is Nothing Then mFehler = ex
            f.DialogResult = DialogResult.Cancel
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the timer ends answering, so a dialog opened after this point is no longer
        ' handled.
        mTimer.Dispose()
        ' The stored error is rethrown with the original as inner exception, which fails the test
        ' at the end of its Using block.
        If mFehler IsNot Nothing Then Throw New Exception("Antwort auf Dialog: " & mFehler.Message, mFehler)
    End Sub
End Class

Friend Module Antworten

    ''' <summary>Klickt den Knopf mit dieser Beschriftung (ohne "&amp;"), z.B. "OK", "Yes", "Cancel".</summary>
    Public Function Klick(ByVal text As String) As Action(Of Form)
        ' Searches all nested controls. "&" is stripped because it marks mnemonics, so "&OK"
        ' matches "OK". First throws when no caption matches, and Antworte records that as the
        ' error.
        Return Sub(f) Alle(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Function

    ''' <summary>Füllt ein Formular des Programms (Aktion) und klickt dann den Knopf mit DialogResult OK.</summary>
    Public Function Ausfuellen(Of T As Form)(ByVal aktion As Action(Of T)) As Action(Of Form)
        Return Sub(f)
                   aktion(CType(f, T))
                   ' The button is found by its DialogResult rather than its caption, so the
                   ' caption's wording does not matter.
                   Alle(f).OfType(Of Button).First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
               End Sub
    End Function

    ''' <summary>InputBox: Text eintragen, OK klicken.</summary>
    Public Function Eingabe(ByVal text As String) As Action(Of Form)
        Return Sub(f)
                   ' Takes the first text box in depth-first control order.
                   Alle(f).OfType(Of TextBox).First().Text = text
                   Klick("OK")(f)
               End Sub
    End Function

    Private Function Alle(ByVal c As Control) As IEnumerable(Of Control)
        ' Depth-first: each control is followed by all of its descendants, recursively.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Alle(x)))
    End Function

End Module

''' <summary>Gerätebefehle aus mod_HomeGearCommands gegen den Stand-in-Server; Prüfung in der Geräteliste von frmMain oder nach HG.Reload.</summary>
Public Class DeviceCommandsTests

    'frmMain, verbunden mit einem eigenen Stand-in-Server, mit geladener Geräteliste (Hilfen in ConnectionTests.vb)
    Private Shared Sub MitHauptfenster(ByVal test As Action(Of frmMain))
        Using srv = StandInServer.Start()
            Dim f As frmMain = ConnectionTests.Verbinden(srv.Port)
            Try
                ' Every test here starts from the same loaded list of three devices.
                Check.IsTrue(ConnectionTests.Warten(Function() f.lvDevices.Items.Count = 3), "Geräteliste nicht geladen")
                test(f)
            Finally
                ConnectionTests.Schliessen(f)
            End Try
        End Using
    End Sub

    'Wie der Benutzer: Gerät in der Liste anklicken, dann Doppelklick oder Rechtsklick (Kontextmenü) darauf
    Private Shared Sub Klicken(ByVal f As frmMain, ByVal sKey As String, ByVal bRechts As Boolean)
        Dim itm As ListViewItem = f.lvDevices.Items(sKey)
        itm.Selected = True
        ' The right click lands 2 pixels inside the item's bounds, so the list finds this item
        ' under the pointer. A double click needs no position.
        Dim e As EventArgs = If(bRechts, New MouseEventArgs(MouseButtons.Right, 1, itm.Bounds.X + 2, itm.Bounds.Y + 2, 0), EventArgs.Empty)
        ' These handlers are protected members of Control, so they are invoked by reflection on
        ' the list view.
        GetType(Control).GetMethod(If(bRechts, "OnMouseDown", "OnDoubleClick"), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.lvDevices, New Object() {e})
    End Sub

    Public Sub TestRenameKeepsNameOnCancelAndEmpty()
        MitHauptfenster(Sub(f)
                            ' Three double clicks get three answers in turn: Cancel, a blank name,
                            ' then a new name. The first two must leave "Licht Flur" unchanged.
                            Using New Dialoge(Klick("Cancel"), Eingabe("  "), Eingabe("Licht Diele"))
                                Klicken(f, "itm1", False)
                                Klicken(f, "itm1", False)
                                Check.Equal("Licht Flur", ConnectionTests.Zelle(f.lvDevices, "itm1", 1))
                                Klicken(f, "itm1", False)
                            End Using
                            Check.Equal("Licht Diele", ConnectionTests.Zelle(f.lvDevices, "itm1", 1), "Liste nach dem Umbenennen")
                        End Sub)
    End Sub

    Public Sub TestSetInterface()
        MitHauptfenster(Sub(f)
                            Using New Dialoge(Ausfuellen(Of frm_DeviceChangeInterface)(Sub(d) d.combNewInterface.SelectedItem = "HM-MOD-RPI-PCB-1"))
                                Klicken(f, "itm1", True)
                                ' The right click selects the device, and the menu item is then
                                ' clicked directly instead of opening the menu.
                                f.conMnuDeviceChangeInterface.PerformClick()
                            End Using
                            ' Column 4 holds the interface, updated from the server after the
                            ' change.
                            Check.Equal("HM-MOD-RPI-PCB-1", ConnectionTests.Zelle(f.lvDevices, "itm1", 4), "Liste nach dem Ändern")
                        End Sub)
    End Sub

    Public Sub TestToggleRoamingAndAES()
        MitHauptfenster(Sub(f)
                            Klicken(f, "itm3", True)
                            f.conMnuDeviceRoaming.PerformClick()
                            ' itm3 loads with the roaming mark "x", so one toggle must clear it.
                            Check.Equal("", ConnectionTests.Zelle(f.lvDevices, "itm3", 6), "Roaming Haustür")
                            Klicken(f, "itm1", True)
                            f.conMnuDeviceToggleAESChannel1.PerformClick()
                            ' Column 7 is the AES mark. It is empty after loading and set after
                            ' the toggle.
                            Check.Equal("x", ConnectionTests.Zelle(f.lvDevices, "itm1", 7), "AES Licht Flur (Kanal 1)")
                        End Sub)
    End Sub

    Public Sub TestFactoryResetAndUnpairAfterConfirmation()
        Using v As New Verbindung
            ' Three confirmations: No for the first reset, Yes for the second reset and Yes for
            ' unpairing.
            Using New Dialoge(Klick("No"), Klick("Yes"), Klick("Yes"))
                mod_HomeGearCommands.DeviceFactoryReset(v.HG, 1)
                ' HG.Devices only reflects the server state after a reload.
                v.HG.Reload()
                Check.IsTrue(v.HG.Devices.ContainsKey(1), "Nein entfernt nichts")
                mod_HomeGearCommands.DeviceFactoryReset(v.HG, 1)
                mod_HomeGearCommands.DeviceUnpair(v.HG, 3)
            End Using
            v.HG.Reload()
            ' Devices 1 and 3 are removed, so only key 2 remains.
            Check.Equal("2", String.Join(",", v.HG.Devices.Keys))
        End Using
    End Sub

    Public Sub TestCopySerialsToClipboard()
        Using v As New Verbindung
            ' The serials are joined with CRLF in the order of the list passed in, here device 3
            ' before device 1.
            mod_HomeGearCommands.DeviceCopySerialToClipboard(v.HG, New List(Of Integer) From {3, 1})
            Check.Equal("NEQ1092273" & vbCrLf & "LEQ0531814", Clipboard.GetText())
        End Using
    End Sub

    Public Sub TestShowChannelsAndDatapointsOfThermostat()
        Dim sKanaele As String = "", sDatenpunkte As String = ""
        Using v As New Verbindung
            Dim kanaele = Sub(f As Form)
                              ' The contents are read before Close, so they survive after the form
                              ' is gone.
                              sKanaele = Texte(CType(f, frm_DeviceEditChannels).lvParam)
                              f.Close()
                          End Sub
            Dim datenpunkte = Sub(f As Form)
                                  sDatenpunkte = Texte(CType(f, frm_DeviceShowDatapoints).lvDP)
                                  f.Close()
                              End Sub
            Using New Dialoge(kanaele, datenpunkte)
                mod_HomeGearCommands.ShowDeviceChannels(Nothing, v.HG, 2)
                mod_HomeGearCommands.ShowDeviceDatapoints(Nothing, v.HG, 2)
            End Using
        End Using
        ' Texte joins every cell with "|", so a whole row such as name|value|type|access can be
        ' checked with Contains.
        Check.IsTrue(sKanaele.Contains("TEMPERATURE_OFFSET") And sKanaele.Contains("BOOST_TIME_PERIOD|5 min|Ganzzahl|r/w|"), sKanaele)
        For Each sText In {"SET_TEMPERATURE", " °C", (30.5).ToString(), "0: AUTO-MODE, 1: MANU-MODE", "CONTROL_MODE|0: AUTO-MODE|Liste|r/w|"}
            Check.IsTrue(sDatenpunkte.Contains(sText), sText & " fehlt in " & sDatenpunkte)
        Next
    End Sub

    Private Shared Function Texte(ByVal lv As ListView) As String
        ' Flattens the sub-items of all rows, in order, into one string with "|" between every
        ' cell.
        Return String.Join("|", lv.Items.Cast(Of ListViewItem).SelectMany(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)).Select(Function(x) x.Text))
    End Function

    Public Sub TestLearnByAddressRemembersSerialAndShowsServerError()
        Using v As New Verbindung
            Dim sVorbelegt As String = ""
            Dim zweiter = Sub(x As frm_LearnByAddress)
                              sVorbelegt = x.tbAddress.Text
                              x.tbAddress.Text = "MEQ0123456"
                          End Sub
            ' First call: enter an unknown serial, then OK on the server's error. Second call:
            ' zweiter records the prefilled serial and enters a new one.
            Dim d As New Dialoge(Ausfuellen(Of frm_LearnByAddress)(Sub(x) x.tbAddress.Text = "XYZ9999999"), Klick("OK"), Ausfuellen(zweiter))
            Using d
                mod_HomeGearCommands.DevicesLearnByAddress(Nothing, v.HG)
                mod_HomeGearCommands.DevicesLearnByAddress(Nothing, v.HG)
            End Using
            ' Gesehen(1) is the message shown after the first call's failed pairing.
            Check.IsTrue(d.Gesehen(1).Contains("Device not found"), d.Gesehen(1))
            Check.Equal("XYZ9999999", sVorbelegt, "letzte Seriennummer")
            ' The last serial entered is stored in the settings, which is why the second dialog
            ' opens prefilled with the first serial.
            Check.Equal("MEQ0123456", Global.HomegearKickstart.My.MySettings.Default.LastLearnBySerialNumber)
            v.HG.Reload()
            Check.IsTrue(v.HG.Devices.Values.Any(Function(x) x.SerialNumber = "MEQ0123456"), "Gerät angelernt")
        End Using
    End Sub

    Public Sub TestLearnPairsWaitingDeviceAndStops()
        Using v As New Verbindung
            Dim bGepaart As Boolean = False, sRest As String = ""
            ' ReloadRequired is taken as the sign that the server has paired a device.
            AddHandler v.HG.ReloadRequired, Sub(s, t) bGepaart = True
            'Warten, bis der Server ein Gerät anlernt (newDevices), dann anhalten und schließen
            Dim antwort = Sub(f As Form)
                              ' This answer runs inside the learn dialog's modal loop, so it pumps
                              ' messages itself while waiting up to 10 s for the pairing.
                              Dim sw As Stopwatch = Stopwatch.StartNew()
                              Do Until bGepaart Or sw.ElapsedMilliseconds > 10000
                                  Application.DoEvents()
                                  Thread.Sleep(50)
                              Loop
                              ' The remaining time is read before stopping, while the countdown
                              ' text is still live.
                              sRest = CType(f, frm_Learn).lblRemaining.Text
                              CType(f, frm_Learn).cmdOK.PerformClick()
                              f.Close()
                          End Sub
            Using New Dialoge(antwort)
                mod_HomeGearCommands.DevicesLearn(Nothing, v.HG)
            End Using
            'Der Designer zeigt "60 Sekunden"; weniger kann nur der Timer aus TimeLeftInPairingMode gesetzt haben
            Check.IsTrue(sRest.EndsWith(" Sekunden") And Val(sRest) > 0 And Val(sRest) < 60, "Restzeit: " & sRest)
            ' After cmdOK, the server must report no time left in pairing mode.
            Check.Equal(0, v.HG.TimeLeftInPairingMode(), "Anlernmodus angehalten")
            v.HG.Reload()
            Check.IsTrue(v.HG.Devices.Values.Any(Function(x) x.SerialNumber = "MEQ0123456"), "Gerät angelernt")
        End Using
    End Sub

    Public Sub TestRunScriptShowsExitCodeOrError()
        Using v As New Verbindung
            ' Each RunScript call shows an input box, then a result message, so names and OK
            ' alternate.
            Dim d As New Dialoge(Eingabe("hallo.sh"), Klick("OK"), Eingabe("gibtsnicht.sh"), Klick("OK"))
            Using d
                mod_HomeGearCommands.RunScript(Nothing, v.HG)
                mod_HomeGearCommands.RunScript(Nothing, v.HG)
            End Using
            ' Entries 1 and 3 are the result messages of the first and second call.
            Check.IsTrue(d.Gesehen(1).Contains("Exit-Code 0"), d.Gesehen(1))
            Check.IsTrue(d.Gesehen(3).StartsWith("Fehler:"), d.Gesehen(3))
        End Using
    End Sub

End Class
