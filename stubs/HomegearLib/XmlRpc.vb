' Part of the HomegearLib stand-in (also compiled into the stand-in server): XML-RPC over HTTP,
' the wire format Homegear speaks. Values: Integer, Boolean, String, Double, Nothing (nil),
' Object() (array) and Dictionary(Of String, Object) (struct, members kept in order).
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Xml.Linq

Friend Class XmlRpcFault
    Inherits Exception
    Public ReadOnly Code As Integer
    Public Sub New(ByVal code As Integer, ByVal message As String)
        MyBase.New(message)
        Me.Code = code
    End Sub
End Class

Friend Module XmlRpc

    Public Function EncodeValue(ByVal value As Object) As XElement
        Dim inner As Object
        If value Is Nothing Then
            inner = New XElement("nil")
        ElseIf TypeOf value Is Boolean Then
            inner = New XElement("boolean", If(CBool(value), "1", "0"))
        ElseIf TypeOf value Is Integer Then
            inner = New XElement("i4", CInt(value).ToString(CultureInfo.InvariantCulture))
        ElseIf TypeOf value Is Double Then
            ' The R format can write a very large or very small double in exponent form, such as
            ' 1E+20, whereas the XML-RPC specification allows only plain decimal notation for a
            ' double.
            inner = New XElement("double", CDbl(value).ToString("R", CultureInfo.InvariantCulture))
        ElseIf TypeOf value Is String Then
            inner = New XElement("string", CStr(value))
        ElseIf TypeOf value Is IDictionary(Of String, Object) Then
            Dim s As New XElement("struct")
            For Each kv In CType(value, IDictionary(Of String, Object))
                s.Add(New XElement("member", New XElement("name", kv.Key), EncodeValue(kv.Value)))
            Next
            inner = s
        ElseIf TypeOf value Is IEnumerable Then
            Dim d As New XElement("data")
            For Each item As Object In CType(value, IEnumerable)
                d.Add(EncodeValue(item))
            Next
            inner = New XElement("array", d)
        Else
            inner = New XElement("string", value.ToString())
        End If
        Return New XElement("value", inner)
    End Function

    Public Function DecodeValue(ByVal value As XElement) As Object
        Dim inner As XElement = value.Elements().FirstOrDefault()
        If inner Is Nothing Then Return value.Value
        Select Case inner.Name.LocalName
            Case "nil"
                Return Nothing
            Case "boolean"
                Return inner.Value.Trim() = "1" OrElse inner.Value.Trim().ToLowerInvariant() = "true"
            ' An i8 is read into a 32-bit Integer here, so a value outside the Integer range makes
            ' Integer.Parse throw, even though i8 carries 64-bit integers.
            Case "i4", "int", "i8"
                Return Integer.Parse(inner.Value.Trim(), CultureInfo.InvariantCulture)
            Case "double"
                Return Double.Parse(inner.Value.Trim(), CultureInfo.InvariantCulture)
            Case "struct"
                Dim d As New Dictionary(Of String, Object)
                For Each m As XElement In inner.Elements("member")
                    d(m.Element("name").Value) = DecodeValue(m.Element("value"))
                Next
                Return d
            Case "array"
                Return inner.Element("data").Elements("value").Select(Function(v) DecodeValue(v)).ToArray()
            ' Types this stub does not know, base64 and dateTime.iso8601 among them, come back as
            ' their raw text, not as the bytes or date that XML-RPC defines for them.
            Case Else
                Return inner.Value
        End Select
    End Function

    Public Function EncodeCall(ByVal method As String, ByVal params As Object()) As String
        Dim p As New XElement("params")
        For Each v As Object In params
            p.Add(New XElement("param", EncodeValue(v)))
        Next
        Return New XDocument(New XElement("methodCall", New XElement("methodName", method), p)).ToString()
    End Function

    Public Function DecodeCall(ByVal xml As String, ByRef method As String) As Object()
        Dim root As XElement = XDocument.Parse(xml).Root
        method = root.Element("methodName").Value.Trim()
        If root.Element("params") Is Nothing Then Return New Object() {}
        Return root.Element("params").Elements("param").Select(Function(p) DecodeValue(p.Element("value"))).ToArray()
    End Function

    Public Function EncodeResponse(ByVal value As Object) As String
        Return New XDocument(New XElement("methodResponse", New XElement("params", New XElement("param", EncodeValue(value))))).ToString()
    End Function

    Public Function EncodeFault(ByVal code As Integer, ByVal message As String) As String
        Dim s As New Dictionary(Of String, Object) From {{"faultCode", code}, {"faultString", message}}
        Return New XDocument(New XElement("methodResponse", New XElement("fault", EncodeValue(s)))).ToString()
    End Function

    ''' <summary>Returns the result, or throws XmlRpcFault when the answer is a fault.</summary>
    Public Function DecodeResponse(ByVal xml As String) As Object
        Dim root As XElement = XDocument.Parse(xml).Root
        If root.Element("fault") IsNot Nothing Then
            Dim f = CType(DecodeValue(root.Element("fault").Element("value")), Dictionary(Of String, Object))
            Throw New XmlRpcFault(CInt(f("faultCode")), CStr(f("faultString")))
        End If
        Return DecodeValue(root.Element("params").Element("param").Element("value"))
    End Function

    ''' <summary>Sends one call to url (http://host:port/) and returns its result.</summary>
    Public Function Invoke(ByVal url As String, ByVal method As String, ParamArray params() As Object) As Object
        Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "text/xml"
        request.Timeout = 15000
        request.KeepAlive = False
        request.Proxy = Nothing
        Dim body As Byte() = Encoding.UTF8.GetBytes(EncodeCall(method, params))
        request.ContentLength = body.Length
        Using s As Stream = request.GetRequestStream()
            s.Write(body, 0, body.Length)
        End Using
        Using response As WebResponse = request.GetResponse(), r As New StreamReader(response.GetResponseStream(), Encoding.UTF8)
            Return DecodeResponse(r.ReadToEnd())
        End Using
    End Function
End Module

''' <summary>
''' Answers XML-RPC calls on http://ip:port/, each request on a thread of its own. The handler gets
''' the method name and the parameters; an exception it throws goes back as a fault.
''' A TcpListener, not HttpListener: Mono's HttpListener refuses (400) a request whose Host header
''' names the machine otherwise than its prefix, and a call may come by any name (host name, localhost).
''' </summary>
Friend Class XmlRpcListener
    Private ReadOnly mListener As Sockets.TcpListener
    Private ReadOnly mHandler As Func(Of String, Object(), Object)

    Public Sub New(ByVal ip As String, ByVal port As Integer, ByVal handler As Func(Of String, Object(), Object))
        mHandler = handler
        mListener = New Sockets.TcpListener(If(ip = "", IPAddress.Any, Dns.GetHostAddresses(ip)(0)), port)
        mListener.Start()
        Dim t As New Thread(AddressOf Listen)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Listen()
        While True
            Try
                Dim client As Sockets.TcpClient = mListener.AcceptTcpClient()
                ThreadPool.QueueUserWorkItem(Sub() Answer(client))
            Catch ex As Exception
                Exit While
            End Try
        End While
    End Sub

    Private Sub Answer(ByVal client As Sockets.TcpClient)
        Dim stream As Sockets.NetworkStream = client.GetStream()
        Dim reply As String
        Try
            Dim method As String = Nothing
            Dim params As Object() = XmlRpc.DecodeCall(ReadRequest(stream), method)
            reply = XmlRpc.EncodeResponse(mHandler(method, params))
        Catch fault As XmlRpcFault
            reply = XmlRpc.EncodeFault(fault.Code, fault.Message)
        Catch ex As Exception
            reply = XmlRpc.EncodeFault(-1, ex.Message)
        End Try
        Try
            Dim body As Byte() = Encoding.UTF8.GetBytes(reply)
            Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/xml" & vbCrLf &
                                                          "Content-Length: " & body.Length.ToString() & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(head, 0, head.Length)
            stream.Write(body, 0, body.Length)
            client.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Reads the header up to the blank line, answers "100 Continue" where the caller waits for it, and returns the body (Content-Length bytes of UTF-8).</summary>
    Private Shared Function ReadRequest(ByVal stream As Stream) As String
        Dim head As New StringBuilder()
        Do Until head.ToString().EndsWith(vbCrLf & vbCrLf)
            Dim b As Integer = stream.ReadByte()
            If b < 0 Then Throw New IOException("Connection closed.")
            head.Append(ChrW(b))
        Loop
        ' Only Content-Length sets the body size. A request sent with chunked transfer encoding,
        ' which HTTP/1.1 allows, leaves length at 0, so the body read is empty, parsing it fails
        ' and the caller gets a fault.
        Dim length As Integer = 0
        For Each line As String In head.ToString().Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim field As String() = line.Split(New Char() {":"c}, 2)
            If field.Length < 2 Then Continue For
            Dim name As String = field(0).Trim()
            If name.Equals("Content-Length", StringComparison.OrdinalIgnoreCase) Then length = Integer.Parse(field(1).Trim())
            If name.Equals("Expect", StringComparison.OrdinalIgnoreCase) Then
                Dim go As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
                stream.Write(go, 0, go.Length)
            End If
        Next
        Dim body(length - 1) As Byte
        Dim read As Integer = 0
        Do While read < length
            Dim n As Integer = stream.Read(body, read, length - read)
            If n = 0 Then Throw New IOException("Connection closed.")
            read += n
        Loop
        Return Encoding.UTF8.GetString(body)
    End Function

    Public Sub [Stop]()
        mListener.Stop()
    End Sub
End Class
