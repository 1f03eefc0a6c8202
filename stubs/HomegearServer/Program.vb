' Stand-in Homegear server for trying and testing HomegearKickstart; not the real Homegear.
' Usage: mono HomegearServer.exe <port> [datafile] [bind address]
' Answers Homegear's XML-RPC calls on http://<bind address>:<port>/ (default 127.0.0.1) from the data
' file (default devices.xml next to the exe) and runs until it is killed.
Module Program

    Sub Main(ByVal args As String())
        Dim port As Integer
        If args.Length < 1 OrElse Not Integer.TryParse(args(0), port) OrElse port < 1 OrElse port > 65535 Then
            Console.Error.WriteLine("Aufruf: mono HomegearServer.exe <Port> [Datendatei] [IP-Adresse]")
            Environment.Exit(1)
        End If
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Dim dataFile As String = If(args.Length > 1, args(1), Path.Combine(folder, "devices.xml"))
        Dim ip As String = If(args.Length > 2, args(2), "127.0.0.1")

        Dim server As New Server(dataFile, Path.Combine(folder, "scripts"))
        Dim listener As New XmlRpcListener(ip, port, AddressOf server.Answer)
        Console.WriteLine("Homegear-Stand-in lauscht auf " & ip & ":" & port.ToString())

        ' The listener and the callback sender run on background threads; this one only waits.
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module
