' Part of a stand-in for the HomegearLib client library (not the real one): the Homegear object
' that connects in the background, loads devices, interfaces and system variables, and turns the
' server's callbacks into events.
Public Enum VariableType
    typeAction = 0
    typeBoolean = 1
    typeInteger = 2
    typeFloat = 3
    typeString = 4
    typeSelectionList = 5
    Action = 0
    [Boolean] = 1
    [Integer] = 2
    Float = 3
    [String] = 4
    [Enum] = 5
    tBoolean = 1
    tInteger = 2
    tDouble = 3
    tString = 4
End Enum

Public Enum ChannelDirection
    None = 0
    Sender = 1
    Receiver = 2
End Enum

Public Enum ReloadType
    Full = 0
    Devices = 1
    SystemVariables = 2
    TimedEvents = 3
End Enum

Public Enum DeviceReloadType
    Full = 0
    Metadata = 1
    Channel = 2
    Variables = 3
End Enum

Public Class Homegear
    Implements IDisposable
    Public Event ConnectError(ByVal sender As Homegear, ByVal Message As String, ByVal StackTrace As String)
    Public Event Reloaded(ByVal sender As Homegear)
    Public Event ReloadRequired(ByVal sender As Homegear, ByVal ReloadType As ReloadType)
    Public Event DeviceReloadRequired(ByVal sender As Homegear, ByVal Device As Device, ByVal Channel As Channel, ByVal ReloadType As DeviceReloadType)

    Friend ReadOnly Rpc As RPC.RPCController
    Private mDevices As New Devices
    Private mSystemVariables As New SystemVariables With {.Homegear = Me}
    Private mInterfaces As New Interfaces
    Private ReadOnly mTimedEvents As New TimedEvents
    Private mDisposed As Boolean

    ''' <summary>Returns at once; the connection is made on a background thread, which raises Reloaded or ConnectError.</summary>
    Public Sub New(ByVal rpc As RPC.RPCController)
        Me.Rpc = rpc
        AddHandler rpc.CallbackReceived, AddressOf OnCallback
        Dim t As New Threading.Thread(AddressOf Connect)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Connect()
        ' The caller attaches its WithEvents handlers only after the constructor has returned.
        Threading.Thread.Sleep(300)
        Try
            Rpc.StartListener()
            Rpc.Invoke("init", Rpc.CallbackUrl, "HomegearKickstart")
            Load()
        Catch ex As Exception
            If Not mDisposed Then RaiseEvent ConnectError(Me, ex.Message, ex.StackTrace)
            Return
        End Try
        If Not mDisposed Then RaiseEvent Reloaded(Me)
    End Sub

    Public ReadOnly Property Devices As Devices
        Get
            Return mDevices
        End Get
    End Property

    Public ReadOnly Property SystemVariables As SystemVariables
        Get
            Return mSystemVariables
        End Get
    End Property

    Public ReadOnly Property Interfaces As Interfaces
        Get
            Return mInterfaces
        End Get
    End Property

    Public ReadOnly Property TimedEvents As TimedEvents
        Get
            Return mTimedEvents
        End Get
    End Property

    ''' <summary>Loads everything again and raises Reloaded.</summary>
    Public Sub Reload()
        Load()
        If Not mDisposed Then RaiseEvent Reloaded(Me)
    End Sub

    ''' <summary>Loads everything into new collections, then swaps them in.</summary>
    Private Sub Load()
        Dim interfaces As New Interfaces
        For Each s As Dictionary(Of String, Object) In CType(Rpc.Invoke("listInterfaces"), Object())
            interfaces.Add(CStr(s("ID")), New [Interface](CStr(s("ID"))))
        Next
        Dim devices As New Devices
        Dim list As Object() = CType(Rpc.Invoke("listDevices", True), Object())
        For Each s As Dictionary(Of String, Object) In list
            If Not s.ContainsKey("CHANNEL") Then devices.Add(CInt(s("ID")), New Device(Me, s, interfaces))
        Next
        For Each s As Dictionary(Of String, Object) In list
            If s.ContainsKey("CHANNEL") AndAlso devices.ContainsKey(CInt(s("ID"))) Then
                Dim id As Integer = CInt(s("ID")), index As Integer = CInt(s("CHANNEL"))
                devices(id).Channels.Add(index, New Channel(CStr(Member(s, "TYPE")), CType(CInt(Member(s, "DIRECTION")), ChannelDirection),
                                                            LoadParamset(id, index, "MASTER"), LoadParamset(id, index, "VALUES")))
            End If
        Next
        Dim sysVars As SystemVariables = LoadSystemVariables()
        mInterfaces = interfaces
        mDevices = devices
        mSystemVariables = sysVars
    End Sub

    Private Function LoadParamset(ByVal id As Integer, ByVal channel As Integer, ByVal paramset As String) As Variables
        Dim descriptions = CType(Rpc.Invoke("getParamsetDescription", id, channel, paramset), Dictionary(Of String, Object))
        Dim values = CType(Rpc.Invoke("getParamset", id, channel, paramset), Dictionary(Of String, Object))
        Dim result As New Variables
        For Each kv In descriptions
            result.Add(New Variable(Rpc, id, channel, paramset, kv.Key, CType(kv.Value, Dictionary(Of String, Object)), Member(values, kv.Key)))
        Next
        Return result
    End Function

    Friend Function LoadSystemVariables() As SystemVariables
        Dim result As New SystemVariables With {.Homegear = Me}
        For Each kv In CType(Rpc.Invoke("getAllSystemVariables"), Dictionary(Of String, Object))
            result.Add(kv.Key, New SystemVariable(kv.Key, kv.Value) With {.Owner = result})
        Next
        Return result
    End Function

    Friend Sub SwapSystemVariables(ByVal variables As SystemVariables)
        mSystemVariables = variables
    End Sub

    ''' <summary>A struct member, or Nothing when the struct lacks it.</summary>
    Friend Shared Function Member(ByVal struct As Dictionary(Of String, Object), ByVal name As String) As Object
        Dim value As Object = Nothing
        If struct IsNot Nothing Then struct.TryGetValue(name, value)
        Return value
    End Function

    ''' <summary>Runs on the listener's answering thread: cached values change at once, events are raised from threads of their own.</summary>
    Private Sub OnCallback(ByVal method As String, ByVal params As Object())
        Select Case method
            Case "newDevices", "deleteDevices"
                Later(Sub() RaiseEvent ReloadRequired(Me, ReloadType.Devices))
            Case "event"
                Dim peerId As Integer = CInt(params(1)), channel As Integer = CInt(params(2)), name As String = CStr(params(3))
                Dim device As Device = Nothing
                If peerId = 0 Then
                    Later(Sub() RaiseEvent ReloadRequired(Me, ReloadType.SystemVariables))
                ElseIf mDevices.TryGetValue(peerId, device) AndAlso device.Channels.ContainsKey(channel) AndAlso device.Channels(channel).Variables.ContainsKey(name) Then
                    device.Channels(channel).Variables(name).Cached = params(4)
                End If
            Case "updateDevice"
                Dim address As String() = CStr(params(1)).Split(":"c)
                Dim device As Device = mDevices.Values.FirstOrDefault(Function(d) d.SerialNumber = address(0))
                If device Is Nothing Then Return
                Dim channel As Channel = Nothing
                If address.Length > 1 Then device.Channels.TryGetValue(CInt(address(1)), channel)
                Dim type As DeviceReloadType = If(CInt(params(2)) = 0, DeviceReloadType.Metadata, DeviceReloadType.Channel)
                Later(Sub() RaiseEvent DeviceReloadRequired(Me, device, channel, type))
        End Select
    End Sub

    ''' <summary>A thread of its own, not the thread pool: the handlers block (server calls, Invoke) while the listener answers on pool threads.</summary>
    Private Sub Later(ByVal raise As Action)
        Dim t As New Threading.Thread(Sub() If Not mDisposed Then raise())
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub EnablePairingMode(ByVal value As Boolean, Optional ByVal duration As Integer = 60)
        If value Then Rpc.Invoke("setInstallMode", True, duration) Else Rpc.Invoke("setInstallMode", False)
    End Sub

    Public Function TimeLeftInPairingMode() As Integer
        Return CInt(Rpc.Invoke("getInstallMode"))
    End Function

    Public Sub AddDevice(ByVal serialNumber As String)
        Rpc.Invoke("addDevice", serialNumber)
    End Sub

    Public Function RunScript(ByVal filename As String) As Integer
        Return CInt(Rpc.Invoke("runScript", filename, True))
    End Function

    ''' <summary>Stops the events; the controller (listener, unregistering) is disposed by the caller.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mDisposed = True
        RemoveHandler Rpc.CallbackReceived, AddressOf OnCallback
    End Sub
End Class

Public Class Interfaces
    Inherits Dictionary(Of String, [Interface])
End Class

Public Class [Interface]
    Friend Sub New(ByVal id As String)
        Me.ID = id
    End Sub
    Public ReadOnly Property ID As String
End Class

''' <summary>The stand-in server keeps no timed events, so there is nothing to hold or to reload.</summary>
Public Class TimedEvents
    Public Sub Reload()
    End Sub
End Class
