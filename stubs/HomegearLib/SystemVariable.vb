' Part of a stand-in for the HomegearLib client library (not the real one): the server's system
' variables (getAllSystemVariables, setSystemVariable, deleteSystemVariable).
Public Class SystemVariables
    Inherits Dictionary(Of String, SystemVariable)
    Friend Homegear As Homegear

    ''' <summary>Creates the variable on the server and attaches it to this collection.</summary>
    Public Overloads Sub Add(ByVal variable As SystemVariable)
        Homegear.Rpc.Invoke("setSystemVariable", variable.Name, variable.CurrentValue)
        variable.Owner = Me
        Me(variable.Name) = variable
    End Sub

    ''' <summary>Loads the system variables into a new collection that Homegear.SystemVariables then returns.</summary>
    Public Sub Reload()
        Homegear.SwapSystemVariables(Homegear.LoadSystemVariables())
    End Sub
End Class

Public Class SystemVariable
    ''' <summary>Nothing until SystemVariables.Add (or a reload) attaches the variable.</summary>
    Friend Owner As SystemVariables
    Friend CurrentValue As Object

    ''' <summary>The type follows the value's type: String, Boolean, Integer or Double.</summary>
    Public Sub New(ByVal name As String, ByVal value As Object)
        Me.Name = name
        CurrentValue = value
        If TypeOf value Is Boolean Then
            Type = RPC.RPCVariableType.rpcBoolean
        ElseIf TypeOf value Is Integer Then
            Type = RPC.RPCVariableType.rpcInteger
        ElseIf TypeOf value Is Double Then
            Type = RPC.RPCVariableType.rpcFloat
        Else
            Type = RPC.RPCVariableType.rpcString
        End If
    End Sub

    Public ReadOnly Property Name As String
    Public ReadOnly Property Type As RPC.RPCVariableType

    Private Sub Send(ByVal newValue As Object)
        If Owner IsNot Nothing Then Owner.Homegear.Rpc.Invoke("setSystemVariable", Name, newValue)
        CurrentValue = newValue
    End Sub

    Public Property StringValue As String
        Get
            Return CStr(If(CurrentValue, ""))
        End Get
        Set(ByVal value As String)
            Send(value)
        End Set
    End Property

    Public Property BooleanValue As Boolean
        Get
            Return CBool(If(CurrentValue, False))
        End Get
        Set(ByVal value As Boolean)
            Send(value)
        End Set
    End Property

    Public Property IntegerValue As Integer
        Get
            Return CInt(If(CurrentValue, 0))
        End Get
        Set(ByVal value As Integer)
            Send(value)
        End Set
    End Property

    Public Property FloatValue As Double
        Get
            Return CDbl(If(CurrentValue, 0.0))
        End Get
        Set(ByVal value As Double)
            Send(value)
        End Set
    End Property

    ''' <summary>Deletes the variable on the server and drops it from its collection.</summary>
    Public Sub Remove()
        If Owner Is Nothing Then Return
        Owner.Homegear.Rpc.Invoke("deleteSystemVariable", Name)
        Owner.Remove(Name)
        Owner = Nothing
    End Sub
End Class
