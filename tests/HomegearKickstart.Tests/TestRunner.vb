Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Startet per Reflection jede öffentliche Klasse "...Tests" und darin jede öffentliche Sub "Test..." ohne
''' Parameter, jede auf einem eigenen STA-Thread. Ausgabe: "PASS Klasse.Name" / "FAIL Klasse.Name: Meldung",
''' zum Schluss "N passed, N failed"; Exitcode 1, falls ein Test fehlschlägt oder länger als 2 Minuten läuft.
''' </summary>
Public Module TestRunner

    Public Function Main() As Integer
        Dim nPassed, nFailed As Integer
        For Each t As Type In Assembly.GetExecutingAssembly().GetTypes().Where(Function(x) x.IsPublic AndAlso x.IsClass AndAlso x.Name.EndsWith("Tests")).OrderBy(Function(x) x.Name)
            For Each m As MethodInfo In t.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.DeclaredOnly).Where(Function(x) x.Name.StartsWith("Test") AndAlso x.GetParameters().Length = 0).OrderBy(Function(x) x.MetadataToken)
                Dim err As Exception = Nothing
                Dim th As New Thread(Sub()
                                         Try
                                             m.Invoke(If(m.IsStatic, Nothing, Activator.CreateInstance(t)), Nothing)
                                         Catch ex As TargetInvocationException
                                             err = ex.InnerException
                                         Catch ex As Exception
                                             err = ex
                                         End Try
                                     End Sub)
                th.SetApartmentState(ApartmentState.STA)
                th.IsBackground = True
                th.Start()
                'Ein hängender Test (z.B. offener Dialog) zählt nach 2 Minuten als Fehlschlag
                If Not th.Join(120000) Then err = New TimeoutException("Zeitüberschreitung (120 s)")
                If err Is Nothing Then
                    nPassed += 1
                    Console.WriteLine("PASS " & t.Name & "." & m.Name)
                Else
                    nFailed += 1
                    Console.WriteLine("FAIL " & t.Name & "." & m.Name & ": " & err.Message)
                End If
            Next
        Next
        Console.WriteLine(nPassed & " passed, " & nFailed & " failed")
        Return If(nFailed > 0, 1, 0)
    End Function

End Module

''' <summary>
''' Kleine Prüfungen für die Tests; ein Fehlschlag wirft eine Exception mit Meldung.
''' </summary>
Public Module Check

    Public Sub Equal(ByVal expected As Object, ByVal actual As Object, Optional ByVal message As String = "")
        If Not Object.Equals(expected, actual) Then Throw New Exception(message & " erwartet <" & If(expected, "Nothing").ToString & ">, erhalten <" & If(actual, "Nothing").ToString & ">")
    End Sub

    Public Sub IsTrue(ByVal condition As Boolean, Optional ByVal message As String = "Bedingung nicht erfüllt")
        If Not condition Then Throw New Exception(message)
    End Sub

End Module

''' <summary>
''' Startet den Stand-in-Server (stubs/HomegearServer) mit Mono auf einem freien Port von 127.0.0.1
''' und beendet ihn bei Dispose. Verwendung: Using srv = StandInServer.Start() ... srv.Port ... End Using
''' </summary>
Public Class StandInServer
    Implements IDisposable

    Public ReadOnly Property Port As Integer
    Private ReadOnly mProcess As Process

    Private Sub New(ByVal port As Integer, ByVal p As Process)
        Me.Port = port
        mProcess = p
    End Sub

    ''' <summary>Ein Port von 127.0.0.1, der gerade frei ist.</summary>
    Public Shared Function FreierPort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreierPort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    ''' <summary>dataFile: andere Datendatei statt devices.xml neben der exe (optional).</summary>
    Public Shared Function Start(Optional ByVal dataFile As String = Nothing) As StandInServer
        Dim nPort As Integer = FreierPort()

        Dim psi As New ProcessStartInfo("mono", """" & ServerExe() & """ " & nPort & If(dataFile Is Nothing, "", " """ & dataFile & """"))
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Dim p As Process = Process.Start(psi)
        p.BeginOutputReadLine()

        'Warten, bis der Port Verbindungen annimmt
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < 20000 And Not p.HasExited
            Try
                Using c As New TcpClient()
                    c.Connect(IPAddress.Loopback, nPort)
                End Using
                Return New StandInServer(nPort, p)
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Loop
        If Not p.HasExited Then p.Kill()
        Throw New Exception("Stand-in-Server startet nicht auf Port " & nPort)
    End Function

    Public Shared Function ServerExe() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(dir, "stubs"))
            dir = IO.Path.GetDirectoryName(dir.TrimEnd(IO.Path.DirectorySeparatorChar))
        Loop
        Return IO.Path.Combine(dir, "stubs", "HomegearServer", "bin", "Debug", "net48", "HomegearServer.exe")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not mProcess.HasExited Then mProcess.Kill()
        mProcess.WaitForExit(5000)
        mProcess.Dispose()
    End Sub

End Class
