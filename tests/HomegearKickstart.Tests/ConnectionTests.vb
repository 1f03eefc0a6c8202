Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports HomegearKickstart

''' <summary>
''' Verbindung über frmMain selbst (private Connect per Reflection, wie Reconnect sie aufruft) gegen den
''' Stand-in-Server: Laden beider Listen, Neuladen nach einer Meldung des Servers, Verbindungsfehler.
''' Das Hauptfenster wird nicht angezeigt (sonst öffnet Shown den Verbindungsdialog), nur sein Handle erzeugt.
''' </summary>
Public Class ConnectionTests

    'Wie Reconnect: die Werte stehen in My.Settings (nur im Speicher, nicht gespeichert) und Connect speichert nicht;
    'sName: wie Server und Rückruf angesprochen werden (Callback-IP bleibt 127.0.0.1)
    Friend Shared Function Verbinden(ByVal nPort As Integer, Optional ByVal sName As String = "127.0.0.1") As frmMain
        Dim f As New frmMain()
        'Die Listen brauchen eigene Handles, damit InvokeRequired die Aktualisierung auf diesen Thread holt
        Dim h As IntPtr = f.Handle, h1 As IntPtr = f.lvDevices.Handle, h2 As IntPtr = f.lvSysVar.Handle
        With Global.HomegearKickstart.My.MySettings.Default
            .HomegearIP = sName
            .HomgearPort = nPort
            .CallbackHostname = sName
            .CallbackIP = "127.0.0.1"
            ' Each connection gets a currently free callback port, so tests do not collide on a
            ' fixed one.
            .CallbackPort = StandInServer.FreierPort()
            ' Connect is private. Its arguments are read back from the settings just written, in
            ' the order Connect takes them.
            GetType(frmMain).GetMethod("Connect", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {.HomegearIP, .HomgearPort, .CallbackHostname, .CallbackIP, .CallbackPort, False})
        End With
        Return f
    End Function

    'Lässt die Nachrichten laufen, bis die Bedingung gilt (höchstens 15 s)
    Friend Shared Function Warten(ByVal bedingung As Func(Of Boolean)) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        ' The condition is checked before any wait, so an already true condition returns at once.
        Do Until bedingung()
            ' After 15 s this gives up and returns False instead of throwing, and the caller's
            ' check reports the failure.
            If sw.ElapsedMilliseconds > 15000 Then Return False
            ' DoEvents runs the list updates marshalled to this thread, and any timers, which
            ' would otherwise never run while the test loops.
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    Friend Shared Function Zelle(ByVal lv As ListView, ByVal sKey As String, ByVal nSpalte As Integer) As String
        ' Returns a readable marker instead of throwing, so a Warten condition can keep polling
        ' and a failed check names the missing key.
        If Not lv.Items.ContainsKey(sKey) Then Return "(fehlt: " & sKey & ")"
        ' Keys are "itm" plus the device ID or variable name, e.g. "itm1" or "itmNachtabsenkung".
        Return lv.Items(sKey).SubItems(nSpalte).Text
    End Function

    'Schließen wie der Benutzer: FormClosing trennt die Verbindung
    Friend Shared Sub Schliessen(ByVal f As frmMain)
        f.Close()
        f.Dispose()
    End Sub

    Public Sub TestConnectLoadsDevicesAndVariables()
        Using srv = StandInServer.Start()
            Dim f As frmMain = Verbinden(srv.Port)
            Try
                ' And evaluates all three parts on every poll. An enabled TControl is taken as the
                ' sign that the wait panel is hidden.
                Check.IsTrue(Warten(Function() f.lvDevices.Items.Count = 3 And f.lvSysVar.Items.Count = 4 And f.TControl.Enabled),
                             "Listen nicht geladen oder Warte-Panel nicht verborgen: " & f.lvDevices.Items.Count & " Geräte, " & f.lvSysVar.Items.Count & " Variablen")
                Dim lv As ListView = f.lvDevices
                ' Format(-65, "0.0") makes the expected signal text use the current culture's
                ' decimal separator. The two empty fields are columns 6 and 7, the roaming and AES
                ' marks, unset for this device.
                Check.Equal("Licht Flur|LEQ0531814|HM-LC-Sw1-FM|HM-CFG-LAN-1|" & Format(-65, "0.0") & " dB|||2.8",
                            String.Join("|", Enumerable.Range(1, 8).Select(Function(i) Zelle(lv, "itm1", i))), "Gerät 1")
                ' A trailing asterisk on the firmware column marks an available firmware update.
                Check.Equal("1.4*", Zelle(lv, "itm2", 8), "Firmware-Update markiert")
                Check.Equal("x", Zelle(lv, "itm3", 6), "Roaming Haustür")
                ' Tooltip lines separate the label from its value with a tab.
                Check.IsTrue(lv.Items("itm1").ToolTipText.Contains("HM-TypeID: " & vbTab & "0069"), "Tooltip: " & lv.Items("itm1").ToolTipText)
                ' (17.5).ToString() also uses the current culture, matching how the list shows the
                ' float value.
                Check.Equal("Float|" & (17.5).ToString(), Zelle(f.lvSysVar, "itmNachtabsenkung", 1) & "|" & Zelle(f.lvSysVar, "itmNachtabsenkung", 2))
                Check.Equal("Boolean|False", Zelle(f.lvSysVar, "itmUrlaubsmodus", 1) & "|" & Zelle(f.lvSysVar, "itmUrlaubsmodus", 2))
                ' The status bar is filled independently of the lists, so it is polled rather than
                ' read once.
                Check.IsTrue(Warten(Function() f.TSLabelHomegearIP.Text = "verbunden mit 127.0.0.1:" & srv.Port And f.TSlblHomegearVersion.Text <> ""),
                             "Statusleiste: " & f.TSLabelHomegearIP.Text)
                Check.Equal("Homegear stand-in 0.1", f.TSlblHomegearVersion.Text)
            Finally
                Schliessen(f)
            End Try
        End Using
    End Sub

    'Ein XML-RPC-Aufruf von außen, wie ihn ein anderer Client an den Server schickt; werte sind XML-RPC-Werte
    Private Shared Sub Aufruf(ByVal nPort As Integer, ByVal methode As String, ParamArray werte() As String)
        ' Values are inserted without escaping, so callers pass finished XML-RPC value markup such
        ' as "<i4>7</i4>".
        Dim sBody As String = "<?xml version=""1.0""?><methodCall><methodName>" & methode & "</methodName><params>" &
                              String.Concat(werte.Select(Function(w) "<param><value>" & w & "</value></param>")) & "</params></methodCall>"
        Using wc As New WebClient()
            ' With no proxy, a system proxy setting cannot redirect this loopback request.
            wc.Proxy = Nothing
            wc.Headers(HttpRequestHeader.ContentType) = "text/xml"
            Dim sAntwort As String = wc.UploadString("http://127.0.0.1:" & nPort & "/", sBody)
            ' A reply that contains a fault element fails the test, and the reply itself becomes
            ' the message.
            Check.IsTrue(Not sAntwort.Contains("<fault>"), methode & ": " & sAntwort)
        End Using
    End Sub

    'Server und Rückruf unter dem Namen localhost, der Rückruf-Listener auf der IP 127.0.0.1
    Public Sub TestListsFollowServerNotifications()
        Using srv = StandInServer.Start()
            Dim f As frmMain = Verbinden(srv.Port, "localhost")
            Try
                Check.IsTrue(Warten(Function() f.lvDevices.Items.Count = 3 And f.lvSysVar.Items.Count = 4), "Listen nicht geladen")
                Check.IsTrue(Warten(Function() f.TSLabelHomegearIP.Text = "verbunden mit localhost:" & srv.Port), "Statusleiste: " & f.TSLabelHomegearIP.Text)
                ' These calls go to the server, not to the form. The form only learns of them
                ' through the server's notification to its callback listener.
                Aufruf(srv.Port, "setSystemVariable", "<string>Begruessung</string>", "<string>Gute Nacht</string>")
                Aufruf(srv.Port, "setSystemVariable", "<string>Zaehler</string>", "<i4>7</i4>")
                Check.IsTrue(Warten(Function() Zelle(f.lvSysVar, "itmBegruessung", 2) = "Gute Nacht" And Zelle(f.lvSysVar, "itmZaehler", 2) = "7"),
                             "Variablenliste folgt nicht: " & Zelle(f.lvSysVar, "itmBegruessung", 2) & ", " & Zelle(f.lvSysVar, "itmZaehler", 2))
                ' Deleting device 3 on the server must remove itm3 from the list, leaving two
                ' items.
                Aufruf(srv.Port, "deleteDevice", "<i4>3</i4>", "<i4>0</i4>")
                Check.IsTrue(Warten(Function() f.lvDevices.Items.Count = 2 And Not f.lvDevices.Items.ContainsKey("itm3")), "Geräteliste folgt nicht")
            Finally
                Schliessen(f)
            End Try
        End Using
    End Sub

    Public Sub TestConnectErrorShowsMessageAndDialogAgain()
        Dim bGeschlossen As Boolean = False
        Dim f As New frmMain()
        ' The flag lets the wait below end as soon as cancelling closes the main form.
        AddHandler f.FormClosed, Sub(s, e) bGeschlossen = True
        'Im erneut gezeigten Dialog zuerst einen Port außerhalb des Bereichs bestätigen (Fehlermeldung), dann abbrechen
        Dim portZuGross = Ausfuellen(Of frm_Connect)(Sub(c)
                                                         c.tbHomgearIP.Text = "127.0.0.1"
                                                         ' 1e10 is not a port between 1 and 65535, so
                                                         ' confirming it produces the input error checked
                                                         ' below.
                                                         c.tbHomgearPort.Text = "1e10"
                                                     End Sub)
        ' The answers come in order: OK on the connection error, the refilled connection dialog,
        ' OK on the input error, then Abbrechen in the dialog shown again.
        Dim d As New Dialoge(Klick("OK"), portZuGross, Klick("OK"), Klick("Abbrechen"))
        Using d
            Dim h As IntPtr = f.Handle
            'Auf diesem Port hört niemand
            GetType(frmMain).GetMethod("Connect", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {"127.0.0.1", StandInServer.FreierPort(), "127.0.0.1", "127.0.0.1", StandInServer.FreierPort(), False})
            ' And binds tighter than Or. Waiting ends when the form has closed, or when four
            ' dialogs were seen and no form is open.
            Warten(Function() bGeschlossen Or d.Gesehen.Count >= 4 And Application.OpenForms.Count = 0)
        End Using
        Check.IsTrue(d.Gesehen.Count >= 4, "Dialoge: " & String.Join(" / ", d.Gesehen))
        Check.IsTrue(d.Gesehen(0).StartsWith("Fehler: Fehler beim Verbinden mit Homegear:"), d.Gesehen(0))
        ' Forms that are not message boxes are recorded with an empty message part, so only the
        ' connection dialog's title is checked.
        Check.IsTrue(d.Gesehen(1).StartsWith("Homegear Verbindung:"), "Verbindungsdialog: " & d.Gesehen(1))
        Check.Equal("Eingabefehler: Bitte geben Sie eine Portnummer zwischen 1 und 65535 ein", d.Gesehen(2))
        Check.IsTrue(bGeschlossen Or f.IsDisposed, "Abbrechen schließt das Hauptfenster")
    End Sub

    Public Sub TestCloseShowsWaitPanelAndReleasesCallbackPort()
        Using srv = StandInServer.Start()
            Dim f As frmMain = Verbinden(srv.Port)
            Dim nCallbackPort As Integer = Global.HomegearKickstart.My.MySettings.Default.CallbackPort
            Check.IsTrue(Warten(Function() f.lvDevices.Items.Count = 3), "Liste nicht geladen")
            Schliessen(f)
            ' The label still holds the text set while closing, which proves the wait panel was
            ' used during disconnect.
            Check.Equal("Trenne Verbindung zum Homegear Server", f.lblAction.Text, "Warte-Panel beim Schließen")
            Dim bFrei As Boolean = False
            Using c As New TcpClient()
                Try
                    ' A refused connection throws a SocketException, meaning the callback listener
                    ' has stopped. A successful connect leaves bFrei False.
                    c.Connect(IPAddress.Loopback, nCallbackPort)
                Catch ex As SocketException
                    bFrei = True
                End Try
            End Using
            Check.IsTrue(bFrei, "Callback-Port nach dem Schließen noch belegt")
        End Using
    End Sub

End Class
