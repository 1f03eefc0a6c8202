' Stand-in Homegear server for trying and testing HomegearKickstart; not the real Homegear.
' Answers the RPC calls HomegearKickstart's HomegearLib stand-in makes, from the data file (devices.xml),
' keeps changes in memory and sends the changes to the registered callback urls afterwards.
Imports System.Collections.Concurrent

Friend Class Server

    ''' <summary>A callback to send: to one url (Url) or to every registered url (Url Nothing).</summary>
    Private Class Notification
        Public Url As String
        Public Method As String
        Public Args As Object()
        Public Due As DateTime
    End Class

    ' Time between answering a call and sending the callbacks it caused, so the answer comes first.
    Private Const CallbackDelayMs As Integer = 300
    ''' <summary>
    ''' Pairing is simulated here: three seconds after setInstallMode turns the mode on, the first
    ''' device under waiting in the data file is paired, unless by then the mode is off or has been
    ''' switched on again. In Homegear a device pairs only when it answers over its interface.
    ''' </summary>
    Private Const PairingDelayMs As Integer = 3000

    Private ReadOnly mLock As New Object()
    Private ReadOnly mData As XElement
    Private ReadOnly mScriptFolder As String
    Private ReadOnly mClients As New Dictionary(Of String, String)   ' callback url -> interface id
    Private ReadOnly mQueue As New BlockingCollection(Of Notification)
    Private mInstallModeEnd As DateTime = DateTime.MinValue
    Private mInstallModeRun As Integer = 0

    Public Sub New(ByVal dataFile As String, ByVal scriptFolder As String)
        mData = XDocument.Load(dataFile).Root
        mScriptFolder = scriptFolder
        Console.WriteLine("Daten geladen aus " & dataFile & ": " & Devices.Count().ToString() & " Geräte, " &
                          mData.Element("waiting").Elements("device").Count().ToString() & " warten aufs Anlernen")
        Dim sender As New Thread(AddressOf SendCallbacks)
        sender.IsBackground = True
        sender.Start()
    End Sub

    ''' <summary>Handler for XmlRpcListener: answers one call.</summary>
    Public Function Answer(ByVal method As String, ByVal p As Object()) As Object
        ' runScript may take a while, so it runs outside the lock.
        If method = "runScript" Then Return RunScript(CStr(p(0)), p.Length < 2 OrElse CBool(p(1)))
        SyncLock mLock
            Select Case method
                Case "getVersion"
                    Return mData.@version
                Case "init"
                    Init(CStr(p(0)), If(p.Length > 1, CStr(p(1)), ""))
                Case "listDevices"
                    Return Devices.SelectMany(Function(d) DeviceStructs(d)).ToArray()
                Case "getParamsetDescription"
                    Dim desc As New Dictionary(Of String, Object)
                    For Each param As XElement In FindParamset(p(0), p(1), p(2)).Elements("param")
                        desc(param.@id) = Description(param)
                    Next
                    Return desc
                Case "getParamset"
                    Dim values As New Dictionary(Of String, Object)
                    For Each param As XElement In FindParamset(p(0), p(1), p(2)).Elements("param")
                        values(param.@id) = Typed(param.@type, param.@value)
                    Next
                    Return values
                Case "putParamset"
                    Dim ps As XElement = FindParamset(p(0), p(1), p(2))
                    Dim changes = CType(p(3), Dictionary(Of String, Object))
                    For Each kv In changes
                        CheckWriteable(FindParam(ps, kv.Key))
                    Next
                    For Each kv In changes
                        FindParam(ps, kv.Key).@value = AsText(FindParam(ps, kv.Key).@type, kv.Value)
                    Next
                    Dim device As XElement = FindDevice(p(0))
                    Console.WriteLine("putParamset " & device.@serial & ":" & CInt(p(1)).ToString() & " " & CStr(p(2)) & ": " &
                                      String.Join(", ", changes.Select(Function(kv) kv.Key & "=" & CStr(kv.Value))))
                    Notify(Nothing, "updateDevice", New Object() {device.@serial & ":" & CInt(p(1)).ToString(), 1})
                Case "setValue"
                    SetValue(p(0), p(1), CStr(p(2)), p(3))
                Case "setName"
                    Dim device As XElement = FindDevice(p(0))
                    device.@name = CStr(p(1))
                    Console.WriteLine("Gerät " & device.@id & " heißt jetzt """ & device.@name & """")
                    Notify(Nothing, "updateDevice", New Object() {device.@serial, 0})
                Case "setInterface"
                    Dim device As XElement = FindDevice(p(0))
                    If Not mData.Element("interfaces").Elements("interface").Any(Function(i) i.@id = CStr(p(1))) Then
                        Throw New XmlRpcFault(-2, "Unknown interface.")
                    End If
                    device.@interface = CStr(p(1))
                    Console.WriteLine("Gerät " & device.@id & " nutzt jetzt die Schnittstelle " & device.@interface)
                    Notify(Nothing, "updateDevice", New Object() {device.@serial, 0})
                Case "listInterfaces"
                    Return mData.Element("interfaces").Elements("interface").Select(Function(i) CObj(New Dictionary(Of String, Object) From {{"ID", i.@id}})).ToArray()
                Case "deleteDevice"
                    DeleteDevice(p(0), If(p.Length > 1, CInt(p(1)), 0))
                Case "setInstallMode"
                    SetInstallMode(CBool(p(0)), If(p.Length > 1, CInt(p(1)), 60))
                Case "getInstallMode"
                    Return InstallModeSecondsLeft()
                Case "addDevice"
                    Dim waiting As XElement = mData.Element("waiting").Elements("device").FirstOrDefault(
                        Function(d) String.Equals(d.@serial, CStr(p(0)), StringComparison.OrdinalIgnoreCase))
                    If waiting Is Nothing Then Throw New XmlRpcFault(-2, "Device not found")
                    Return DeviceStruct(Pair(waiting))
                Case "getAllSystemVariables"
                    Dim vars As New Dictionary(Of String, Object)
                    For Each v As XElement In mData.Element("systemVariables").Elements("variable")
                        vars(v.@name) = Typed(v.@type, v.@value)
                    Next
                    Return vars
                Case "setSystemVariable"
                    SetSystemVariable(CStr(p(0)), p(1))
                Case "deleteSystemVariable"
                    Dim v As XElement = FindSystemVariable(CStr(p(0)))
                    If v Is Nothing Then Throw New XmlRpcFault(-5, "Unknown system variable.")
                    v.Remove()
                    Console.WriteLine("Systemvariable " & CStr(p(0)) & " gelöscht")
                    Notify(Nothing, "event", New Object() {0, -1, CStr(p(0)), Nothing})
                Case Else
                    Throw New XmlRpcFault(-32601, "Requested method not found: " & method)
            End Select
        End SyncLock
        Return Nothing
    End Function

    ' ---- Callbacks ----

    Private Sub Init(ByVal url As String, ByVal interfaceId As String)
        If interfaceId = "" Then
            mClients.Remove(url)
            Console.WriteLine("Rückruf-Adresse abgemeldet: " & url)
        Else
            mClients(url) = interfaceId
            Console.WriteLine("Rückruf-Adresse angemeldet: " & url & " (" & interfaceId & ")")
            Notify(url, "system.listMethods", New Object() {})
        End If
    End Sub

    ''' <summary>Queues a callback; the interface id of each client is put in front of args.</summary>
    Private Sub Notify(ByVal url As String, ByVal method As String, ByVal args As Object())
        mQueue.Add(New Notification With {.Url = url, .Method = method, .Args = args,
                                          .Due = DateTime.Now.AddMilliseconds(CallbackDelayMs)})
    End Sub

    Private Sub SendCallbacks()
        For Each n As Notification In mQueue.GetConsumingEnumerable()
            Dim wait As TimeSpan = n.Due - DateTime.Now
            If wait > TimeSpan.Zero Then Thread.Sleep(wait)
            Dim targets As List(Of KeyValuePair(Of String, String))
            SyncLock mLock
                targets = mClients.Where(Function(c) n.Url Is Nothing OrElse c.Key = n.Url).ToList()
            End SyncLock
            For Each client In targets
                Try
                    Dim args As New List(Of Object) From {client.Value}
                    args.AddRange(n.Args)
                    ' Callbacks always go out as XML-RPC over HTTP. A callback url that names
                    ' Homegear's binary RPC scheme makes WebRequest.Create throw, and that is only
                    ' logged, whereas Homegear can answer such clients in its binary protocol.
                    XmlRpc.Invoke(client.Key, n.Method, args.ToArray())
                Catch ex As Exception
                    Console.WriteLine("Rückruf " & n.Method & " an " & client.Key & " fehlgeschlagen: " & ex.Message)
                End Try
            Next
        Next
    End Sub

    ' ---- Devices ----

    Private Function Devices() As IEnumerable(Of XElement)
        Return mData.Element("devices").Elements("device")
    End Function

    Private Function FindDevice(ByVal id As Object) As XElement
        Dim device As XElement = Devices().FirstOrDefault(Function(d) d.@id = CInt(id).ToString())
        If device Is Nothing Then Throw New XmlRpcFault(-2, "Unknown device.")
        Return device
    End Function

    Private Function FindParamset(ByVal id As Object, ByVal channel As Object, ByVal type As Object) As XElement
        Dim ch As XElement = FindDevice(id).Elements("channel").FirstOrDefault(Function(c) c.@index = CInt(channel).ToString())
        If ch Is Nothing Then Throw New XmlRpcFault(-2, "Unknown channel.")
        Dim ps As XElement = ch.Elements().FirstOrDefault(Function(e) e.Name.LocalName = CStr(type))
        If ps Is Nothing Then Throw New XmlRpcFault(-3, "Unknown parameter set.")
        Return ps
    End Function

    Private Function FindParam(ByVal paramset As XElement, ByVal name As String) As XElement
        Dim param As XElement = paramset.Elements("param").FirstOrDefault(Function(e) e.@id = name)
        If param Is Nothing Then Throw New XmlRpcFault(-5, "Unknown parameter: " & name)
        Return param
    End Function

    Private Sub CheckWriteable(ByVal param As XElement)
        If (CInt(param.@ops) And 2) = 0 Then Throw New XmlRpcFault(-6, "Parameter is read-only: " & param.@id)
    End Sub

    ''' <summary>The device struct and one struct per channel, as listDevices and newDevices send them.</summary>
    Private Function DeviceStructs(ByVal device As XElement) As List(Of Object)
        Dim list As New List(Of Object) From {DeviceStruct(device)}
        For Each ch As XElement In device.Elements("channel")
            ' Channel structs hold only ID, CHANNEL, TYPE and DIRECTION, and the device struct has
            ' no PARAMSETS or CHILDREN. The device descriptions of the Homematic interface that
            ' Homegear serves carry these and more, such as each channel's ADDRESS and PARENT.
            list.Add(New Dictionary(Of String, Object) From {
                {"ID", CInt(device.@id)}, {"CHANNEL", CInt(ch.@index)}, {"TYPE", ch.@type}, {"DIRECTION", CInt(ch.@direction)}})
        Next
        Return list
    End Function

    Private Function DeviceStruct(ByVal device As XElement) As Dictionary(Of String, Object)
        Return New Dictionary(Of String, Object) From {
            {"ID", CInt(device.@id)}, {"ADDRESS", device.@serial}, {"TYPE", device.@type},
            {"TYPE_ID", Convert.ToInt32(device.@typeId, 16)}, {"FAMILY", device.@family}, {"NAME", device.@name},
            {"FIRMWARE", device.@firmware}, {"AVAILABLE_FIRMWARE", device.@availableFirmware},
            {"INTERFACE", device.@interface},
            {"AES_ACTIVE", device.Elements("channel").Elements("MASTER").Elements("param").Any(Function(e) e.@id = "AES_ACTIVE" AndAlso e.@value = "true")}}
    End Function

    Private Function Description(ByVal param As XElement) As Dictionary(Of String, Object)
        Dim desc As New Dictionary(Of String, Object) From {{"TYPE", param.@type}}
        ' MIN, MAX and DEFAULT are sent only where the data file has them, and FLAGS, ID and
        ' TAB_ORDER are never sent. Homematic parameter descriptions, which Homegear sends,
        ' include them.
        For Each key As String In {"min", "max", "default"}
            If param.Attribute(key) IsNot Nothing Then desc(key.ToUpperInvariant()) = Typed(param.@type, param.Attribute(key).Value)
        Next
        desc("UNIT") = If(param.@unit, "")
        If param.@type = "ENUM" Then desc("VALUE_LIST") = param.@values.Split(","c).Cast(Of Object)().ToArray()
        desc("OPERATIONS") = CInt(param.@ops)
        Return desc
    End Function

    Private Sub SetValue(ByVal id As Object, ByVal channel As Object, ByVal name As String, ByVal value As Object)
        Dim param As XElement = FindParam(FindParamset(id, channel, "VALUES"), name)
        CheckWriteable(param)
        Dim text As String = AsText(param.@type, value)
        If param.@type <> "ACTION" Then param.@value = text
        Console.WriteLine("setValue " & FindDevice(id).@serial & ":" & CInt(channel).ToString() & " " & name & " = " & text)
        Notify(Nothing, "event", New Object() {CInt(id), CInt(channel), name, Typed(param.@type, text)})
    End Sub

    ''' <summary>
    ''' Of the flags, only bit 1 (reset) is looked at, and only for the log; the device is removed
    ''' at once in every case. In Homegear, following the Homematic interface, bit 2 forces removal
    ''' of a device that does not answer, and bit 4 defers removal until the device can be reached.
    ''' </summary>
    Private Sub DeleteDevice(ByVal id As Object, ByVal flags As Integer)
        Dim device As XElement = FindDevice(id)
        If (flags And 1) <> 0 Then Console.WriteLine("Gerät " & device.@serial & " wird auf Werkseinstellungen zurückgesetzt")
        Dim addresses As New List(Of Object) From {device.@serial}
        addresses.AddRange(device.Elements("channel").Select(Function(c) CObj(device.@serial & ":" & c.@index)))
        device.Remove()
        Console.WriteLine("Gerät " & device.@id & " (" & device.@serial & ") abgelernt")
        Notify(Nothing, "deleteDevices", New Object() {addresses.ToArray()})
    End Sub

    ''' <summary>Moves a waiting device to the paired ones with a new id and sends newDevices.</summary>
    Private Function Pair(ByVal waiting As XElement) As XElement
        Dim newId As Integer = If(Devices().Any(), Devices().Max(Function(d) CInt(d.@id)), 0) + 1
        waiting.Remove()
        waiting.@id = newId.ToString()
        If waiting.@interface Is Nothing Then
            waiting.@interface = mData.Element("interfaces").Elements("interface").First(Function(i) i.@default = "true").@id
        End If
        mData.Element("devices").Add(waiting)
        Console.WriteLine("Gerät " & waiting.@serial & " (" & waiting.@type & ") angelernt mit ID " & waiting.@id)
        Notify(Nothing, "newDevices", New Object() {DeviceStructs(waiting).ToArray()})
        Return waiting
    End Function

    ' ---- Install mode ----

    Private Sub SetInstallMode(ByVal turnOn As Boolean, ByVal duration As Integer)
        If Not turnOn Then
            mInstallModeEnd = DateTime.MinValue
            Console.WriteLine("Anlernmodus aus")
            Return
        End If
        If duration <= 0 Then duration = 60
        mInstallModeEnd = DateTime.Now.AddSeconds(duration)
        mInstallModeRun += 1
        Dim run As Integer = mInstallModeRun
        Console.WriteLine("Anlernmodus an für " & duration.ToString() & " s")
        ' After a few seconds the first waiting device "answers" and is paired, if the mode is still on.
        Dim t As New Thread(Sub()
                                Thread.Sleep(PairingDelayMs)
                                SyncLock mLock
                                    If run <> mInstallModeRun OrElse InstallModeSecondsLeft() = 0 Then Return
                                    Dim waiting As XElement = mData.Element("waiting").Elements("device").FirstOrDefault()
                                    If waiting IsNot Nothing Then Pair(waiting)
                                End SyncLock
                            End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Function InstallModeSecondsLeft() As Integer
        If DateTime.Now >= mInstallModeEnd Then Return 0
        Return CInt(Math.Ceiling((mInstallModeEnd - DateTime.Now).TotalSeconds))
    End Function

    ' ---- System variables ----

    Private Function FindSystemVariable(ByVal name As String) As XElement
        Return mData.Element("systemVariables").Elements("variable").FirstOrDefault(Function(v) v.@name = name)
    End Function

    Private Sub SetSystemVariable(ByVal name As String, ByVal value As Object)
        Dim type As String
        If TypeOf value Is Boolean Then
            type = "BOOL"
        ElseIf TypeOf value Is Integer Then
            type = "INTEGER"
        ElseIf TypeOf value Is Double Then
            type = "FLOAT"
        Else
            type = "STRING"
        End If
        Dim v As XElement = FindSystemVariable(name)
        If v Is Nothing Then
            v = New XElement("variable", New XAttribute("name", name))
            mData.Element("systemVariables").Add(v)
        End If
        v.@type = type
        v.@value = AsText(type, value)
        Console.WriteLine("Systemvariable " & name & " (" & type & ") = " & v.@value)
        Notify(Nothing, "event", New Object() {0, -1, name, Typed(type, v.@value)})
    End Sub

    ' ---- Values: kept as invariant text in the XML, sent typed ----

    Private Function Typed(ByVal type As String, ByVal text As String) As Object
        Select Case type
            Case "BOOL", "ACTION"
                Return text = "true"
            Case "INTEGER", "ENUM"
                Return Integer.Parse(text, CultureInfo.InvariantCulture)
            Case "FLOAT"
                Return Double.Parse(text, CultureInfo.InvariantCulture)
            Case Else
                Return If(text, "")
        End Select
    End Function

    Private Function AsText(ByVal type As String, ByVal value As Object) As String
        Select Case type
            Case "BOOL", "ACTION"
                Return If(CBool(value), "true", "false")
            Case "INTEGER", "ENUM"
                Return CInt(value).ToString(CultureInfo.InvariantCulture)
            Case "FLOAT"
                Return CDbl(value).ToString(CultureInfo.InvariantCulture)
            Case Else
                Return If(value Is Nothing, "", value.ToString())
        End Select
    End Function

    ' ---- Scripts ----

    Private Function RunScript(ByVal fileName As String, ByVal wait As Boolean) As Integer
        Dim scriptPath As String = Path.Combine(mScriptFolder, fileName)
        If Not File.Exists(scriptPath) Then
            Throw New XmlRpcFault(-2, "Script not found: " & fileName)
        End If
        Console.WriteLine("Starte Skript " & fileName)
        Using proc As Process = Process.Start(New ProcessStartInfo("/bin/sh", """" & scriptPath & """") With {.UseShellExecute = False})
            If Not wait Then Return 0
            proc.WaitForExit()
            Console.WriteLine("Skript " & fileName & " beendet mit " & proc.ExitCode.ToString())
            Return proc.ExitCode
        End Using
    End Function

End Class
