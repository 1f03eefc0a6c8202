Module mod_HGKickstartVersion

    ''' <summary>
    ''' Liefert die Programmversion aus der Assembly, z.B. "1.0.0".
    ''' </summary>
    Public Function GetKickstartVersionID() As String
        Dim v As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        GetKickstartVersionID = v.Major & "." & v.Minor & "." & v.Build
    End Function

End Module
