' Part of a stand-in for the HomegearLib client library (not the real one): devices and their
' channels, as listed by the server's listDevices.
Public Class Devices
    Inherits Dictionary(Of Integer, Device)
End Class

Public Class Device
    Private ReadOnly mHomegear As Homegear
    Private mName As String
    Private mInterface As [Interface]

    ''' <summary>Built from a device struct of listDevices; the channels are added by Homegear.Reload.</summary>
    Friend Sub New(ByVal homegear As Homegear, ByVal s As Dictionary(Of String, Object), ByVal interfaces As Interfaces)
        mHomegear = homegear
        ID = CInt(s("ID"))
        mName = CStr(Homegear.Member(s, "NAME"))
        SerialNumber = CStr(Homegear.Member(s, "ADDRESS"))
        TypeID = CInt(Homegear.Member(s, "TYPE_ID"))
        TypeString = CStr(Homegear.Member(s, "TYPE"))
        Family = CStr(Homegear.Member(s, "FAMILY"))
        AESActive = CBool(Homegear.Member(s, "AES_ACTIVE"))
        Firmware = CStr(Homegear.Member(s, "FIRMWARE"))
        AvailableFirmware = CStr(Homegear.Member(s, "AVAILABLE_FIRMWARE"))
        Dim interfaceId As String = CStr(Homegear.Member(s, "INTERFACE"))
        If Not interfaces.TryGetValue(If(interfaceId, ""), mInterface) Then mInterface = New [Interface](interfaceId)
    End Sub

    Public ReadOnly Property ID As Integer

    Public Property Name As String
        Get
            Return mName
        End Get
        Set(ByVal value As String)
            mHomegear.Rpc.Invoke("setName", ID, value)
            mName = value
        End Set
    End Property

    Public ReadOnly Property SerialNumber As String
    Public ReadOnly Property TypeID As Integer
    Public ReadOnly Property TypeString As String
    Public ReadOnly Property Family As String

    Public Property [Interface] As [Interface]
        Get
            Return mInterface
        End Get
        Set(ByVal value As [Interface])
            mHomegear.Rpc.Invoke("setInterface", ID, value.ID)
            mInterface = value
        End Set
    End Property

    Public ReadOnly Property AESActive As Boolean
    Public ReadOnly Property Firmware As String
    Public ReadOnly Property AvailableFirmware As String
    Public ReadOnly Property Channels As New Channels

    ''' <summary>Resets the device to factory settings, then removes it.</summary>
    Public Sub Reset()
        mHomegear.Rpc.Invoke("deleteDevice", ID, 1)
        mHomegear.Devices.Remove(ID)
    End Sub

    Public Sub Unpair()
        mHomegear.Rpc.Invoke("deleteDevice", ID, 0)
        mHomegear.Devices.Remove(ID)
    End Sub
End Class

Public Class Channels
    Inherits Dictionary(Of Integer, Channel)
End Class

Public Class Channel
    Friend Sub New(ByVal typeString As String, ByVal direction As ChannelDirection, ByVal config As Variables, ByVal variables As Variables)
        Me.TypeString = typeString
        Me.Direction = direction
        Me.Config = config
        Me.Variables = variables
    End Sub
    Public ReadOnly Property TypeString As String
    Public ReadOnly Property Direction As ChannelDirection
    Public ReadOnly Property Config As Variables
    Public ReadOnly Property Variables As Variables
End Class
