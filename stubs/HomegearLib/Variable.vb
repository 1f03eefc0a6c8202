' Part of a stand-in for the HomegearLib client library (not the real one): a channel's config
' (paramset MASTER) or value (paramset VALUES) variables, from getParamsetDescription and getParamset.
Public Class Variables
    Private ReadOnly mItems As New Dictionary(Of String, Variable)

    Default Public ReadOnly Property Item(ByVal name As String) As Variable
        Get
            Return mItems(name)
        End Get
    End Property

    Public Function ContainsKey(ByVal name As String) As Boolean
        Return mItems.ContainsKey(name)
    End Function

    ''' <summary>In the server's order.</summary>
    Public ReadOnly Property Values As New List(Of Variable)

    ''' <summary>True when no variable of this paramset is writeable.</summary>
    Public ReadOnly Property IsReadOnly As Boolean
        Get
            Return Not Values.Any(Function(v) v.Writeable)
        End Get
    End Property

    Friend Sub Add(ByVal variable As Variable)
        mItems(variable.Name) = variable
        Values.Add(variable)
    End Sub
End Class

Public Class Variable
    Private ReadOnly mRpc As RPC.RPCController
    Private ReadOnly mPeerId As Integer
    Private ReadOnly mChannel As Integer
    Private ReadOnly mParamset As String
    ''' <summary>The value as the server sent it; events from the server change it too.</summary>
    Friend Cached As Object

    Friend Sub New(ByVal rpc As RPC.RPCController, ByVal peerId As Integer, ByVal channel As Integer, ByVal paramset As String, ByVal name As String, ByVal description As Dictionary(Of String, Object), ByVal value As Object)
        mRpc = rpc
        mPeerId = peerId
        mChannel = channel
        mParamset = paramset
        Me.Name = name
        Cached = value
        Unit = CStr(Homegear.Member(description, "UNIT"))
        Select Case CStr(Homegear.Member(description, "TYPE"))
            Case "BOOL" : Type = VariableType.typeBoolean
            Case "INTEGER" : Type = VariableType.typeInteger
            Case "FLOAT" : Type = VariableType.typeFloat
            Case "ENUM" : Type = VariableType.typeSelectionList
            Case "STRING" : Type = VariableType.typeString
            Case Else : Type = VariableType.typeAction
        End Select
        Writeable = (CInt(Homegear.Member(description, "OPERATIONS")) And 2) = 2
        MinDouble = Number(Homegear.Member(description, "MIN")) : MaxDouble = Number(Homegear.Member(description, "MAX"))
        MinInteger = CInt(MinDouble) : MaxInteger = CInt(MaxDouble)
        Dim list = TryCast(Homegear.Member(description, "VALUE_LIST"), Object())
        ValueList = If(list Is Nothing, New String() {}, list.Select(Function(o) CStr(o)).ToArray())
    End Sub

    ''' <summary>MIN and MAX as a number; 0 when absent.</summary>
    Private Shared Function Number(ByVal value As Object) As Double
        If value Is Nothing Then Return 0
        Return CDbl(value)
    End Function

    Public ReadOnly Property Name As String
    Public ReadOnly Property Unit As String
    Public ReadOnly Property Type As VariableType
    Public ReadOnly Property Writeable As Boolean
    Public ReadOnly Property ValueList As String()

    ''' <summary>Config variables go to the server by putParamset, value variables by setValue.</summary>
    Private Sub Send(ByVal value As Object)
        If mParamset = "MASTER" Then
            mRpc.Invoke("putParamset", mPeerId, mChannel, "MASTER", New Dictionary(Of String, Object) From {{Name, value}})
        Else
            mRpc.Invoke("setValue", mPeerId, mChannel, Name, value)
        End If
        Cached = value
    End Sub

    Public Property BooleanValue As Boolean
        Get
            Return CBool(If(Cached, False))
        End Get
        Set(ByVal value As Boolean)
            Send(value)
        End Set
    End Property

    Public Property IntegerValue As Integer
        Get
            Return CInt(If(Cached, 0))
        End Get
        Set(ByVal value As Integer)
            Send(value)
        End Set
    End Property

    Public Property DoubleValue As Double
        Get
            Return CDbl(If(Cached, 0.0))
        End Get
        Set(ByVal value As Double)
            Send(value)
        End Set
    End Property

    Public Property StringValue As String
        Get
            Return CStr(If(Cached, ""))
        End Get
        Set(ByVal value As String)
            Send(value)
        End Set
    End Property

    Public ReadOnly Property MinInteger As Integer
    Public ReadOnly Property MaxInteger As Integer
    Public ReadOnly Property MinDouble As Double
    Public ReadOnly Property MaxDouble As Double
End Class
