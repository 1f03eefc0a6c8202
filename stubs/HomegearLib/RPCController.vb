' Part of a stand-in for the HomegearLib client library (not the real one): the connection to the
' server (XML-RPC calls to http://host:port/) and the listener for the server's callbacks.
Namespace RPC
    Public Enum RPCVariableType
        rpcVoid = 0
        rpcInteger = 1
        rpcBoolean = 2
        rpcString = 3
        rpcFloat = 4
    End Enum

    Public Class RPCController
        Implements IDisposable
        Public Event ClientConnected(ByVal sender As RPCController)
        Public Event ClientDisconnected(ByVal sender As RPCController)
        ''' <summary>Every incoming callback except system.listMethods, raised on the listener's answering thread.</summary>
        Friend Event CallbackReceived(ByVal method As String, ByVal params As Object())

        Private ReadOnly mUrl As String
        Private ReadOnly mCallbackIP As String
        Private ReadOnly mCallbackPort As Integer
        Private mListener As XmlRpcListener
        Private mConnected As Integer
        Friend ReadOnly CallbackUrl As String

        ''' <summary>The SSL arguments are ignored: the stand-in speaks plain HTTP.</summary>
        Public Sub New(ByVal homegearHostname As String, ByVal homegearPort As Integer, ByVal callbackHostname As String, ByVal callbackListenIP As String, ByVal callbackListenPort As Integer, ByVal sslClientInfo As Object, ByVal sslServerInfo As Object)
            mUrl = "http://" & homegearHostname & ":" & homegearPort & "/"
            mCallbackIP = callbackListenIP
            mCallbackPort = callbackListenPort
            CallbackUrl = "http://" & callbackHostname & ":" & callbackListenPort
        End Sub

        Friend Function Invoke(ByVal method As String, ParamArray params() As Object) As Object
            Return XmlRpc.Invoke(mUrl, method, params)
        End Function

        Public Function GetVersion() As String
            Return CStr(Invoke("getVersion"))
        End Function

        Friend Sub StartListener()
            mListener = New XmlRpcListener(mCallbackIP, mCallbackPort, AddressOf OnCall)
        End Sub

        Private Function OnCall(ByVal method As String, ByVal params As Object()) As Object
            If Threading.Interlocked.Exchange(mConnected, 1) = 0 Then
                Dim t As New Threading.Thread(Sub() RaiseEvent ClientConnected(Me))
                t.IsBackground = True
                t.Start()
            End If
            If method = "system.listMethods" Then
                Return New Object() {"system.listMethods", "newDevices", "deleteDevices", "updateDevice", "event"}
            End If
            RaiseEvent CallbackReceived(method, params)
            Return Nothing
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If mListener IsNot Nothing Then
                Try
                    Invoke("init", CallbackUrl, "")
                Catch ex As Exception
                End Try
                mListener.Stop()
                mListener = Nothing
            End If
            RaiseEvent ClientDisconnected(Me)
        End Sub
    End Class
End Namespace
