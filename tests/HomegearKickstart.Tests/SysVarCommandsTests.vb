Imports HomegearLib

''' <summary>
''' Systemvariablen-Befehle aus mod_HomeGearCommands gegen den Stand-in-Server (Hilfen in DeviceCommandsTests.vb).
''' </summary>
Public Class SysVarCommandsTests

    'Füllt frm_SysVarAdd: Name, Typ (Radio-Knopf) und Startwert, dann OK
    Private Shared Function Neu(ByVal name As String, ByVal typ As String, ByVal wert As String) As Action(Of Form)
        ' Tests adding, editing and deleting system variables by filling the dialogs of
        ' mod_HomeGearCommands and then reloading the server's variables to see what was stored.
        ' Neu builds a handler for the add dialog, and Werte turns all variables into one sorted
        ' "name=type:value" string. An invalid integer must bring up an "Ungültige Ganzzahl"
        ' message, which is dismissed with OK before the same dialog is filled in again.
        Dim fuellen = Sub(d As frm_SysVarAdd)
                          d.tbVariableName.Text = name
                          Select Case typ
                              Case "String" : d.RadioSysVarString.Checked = True : d.tbValString.Text = wert
                              ' Only the exact lowercase "true" selects index 0; "false" or any
                              ' other text selects index 1, which b1 expects to read back as
                              ' False.
                              Case "Boolean" : d.RadioSysVarBoolean.Checked = True : d.combBoolean.SelectedIndex = If(wert = "true", 0, 1)
                              Case "Integer" : d.RadioSysVarInteger.Checked = True : d.tbValInteger.Text = wert
                              Case "Float" : d.RadioSysVarFloat.Checked = True : d.tbValFloat.Text = wert
                          End Select
                      End Sub
        Return Ausfuellen(fuellen)
    End Function

    Private Shared Function Werte(ByVal HG As Homegear) As String
        ' Sorting by name keeps the string stable across reloads; the type appears as its enum
        ' name, e.g. "i1=rpcInteger:12".
        Return String.Join(";", HG.SystemVariables.Values.OrderBy(Function(x) x.Name).Select(Function(x) x.Name & "=" & x.Type.ToString & ":" & x.StringValue))
    End Function

    Public Sub TestAddEachTypeAndRefuseWrongInteger()
        Using v As New Verbindung
            ' Eight handlers serve four SysVarAdd calls, because the i1 call uses five of them:
            ' "zwölf", OK, "3000000000" (above the Integer maximum 2147483647), OK, and finally
            ' "12". That places the two error messages at Gesehen indices 3 and 5.
            Dim d As New Dialoge(Neu("s1", "String", "Hallo"), Neu("b1", "Boolean", "false"),
                                 Neu("i1", "Integer", "zwölf"), Klick("OK"), Neu("i1", "Integer", "3000000000"), Klick("OK"), Neu("i1", "Integer", "12"),
                                 Neu("f1", "Float", (2.5).ToString()))
            Using d
                For i As Integer = 1 To 4
                    mod_HomeGearCommands.SysVarAdd(Nothing, v.HG)
                Next
            End Using
            Check.IsTrue(d.Gesehen(3).Contains("Ungültige Ganzzahl"), d.Gesehen(3))
            Check.IsTrue(d.Gesehen(5).Contains("Ungültige Ganzzahl"), "zu groß: " & d.Gesehen(5))
            ' Reload reads the server's current state instead of values held before the dialogs
            ' ran.
            v.HG.SystemVariables.Reload()
            Dim s As String = Werte(v.HG)
            For Each erwartet In {"s1=rpcString:Hallo", "b1=rpcBoolean:False", "i1=rpcInteger:12", "f1=rpcFloat:" & (2.5).ToString()}
                Check.IsTrue(s.Contains(erwartet), erwartet & " fehlt in " & s)
            Next
        End Using
    End Sub

    Public Sub TestEditValuesAndRefuseWrongInteger()
        Using v As New Verbindung
            ' Five handlers serve three edits: Urlaubsmodus gets index 0, which the check expects
            ' as True. Anzahl_Personen is first given 3000000000, which is refused (Gesehen index
            ' 3) and confirmed with OK, and then 8.
            Dim d As New Dialoge(Ausfuellen(Of frm_SysVarEdit)(Sub(x) x.combBoolean.SelectedIndex = 0),
                                 Ausfuellen(Of frm_SysVarEdit)(Sub(x) x.tbNewValue.Text = (19.25).ToString()),
                                 Ausfuellen(Of frm_SysVarEdit)(Sub(x) x.tbNewValue.Text = "3000000000"), Klick("OK"),
                                 Ausfuellen(Of frm_SysVarEdit)(Sub(x) x.tbNewValue.Text = "8"))
            Using d
                mod_HomeGearCommands.SysVarEdit(Nothing, v.HG, "Urlaubsmodus")
                mod_HomeGearCommands.SysVarEdit(Nothing, v.HG, "Nachtabsenkung")
                mod_HomeGearCommands.SysVarEdit(Nothing, v.HG, "Anzahl_Personen")
            End Using
            Check.IsTrue(d.Gesehen(3).Contains("Ungültige Ganzzahl"), "zu groß: " & d.Gesehen(3))
            v.HG.SystemVariables.Reload()
            Check.Equal(True, v.HG.SystemVariables("Urlaubsmodus").BooleanValue)
            Check.Equal(19.25, v.HG.SystemVariables("Nachtabsenkung").FloatValue)
            Check.Equal(8, v.HG.SystemVariables("Anzahl_Personen").IntegerValue)
        End Using
    End Sub

    Public Sub TestDeleteAfterConfirmation()
        Using v As New Verbindung
            ' The first confirmation is answered No and the second Yes, so only the second
            ' SysVarDelete call removes the variable.
            Using New Dialoge(Klick("No"), Klick("Yes"))
                mod_HomeGearCommands.SysVarDelete(v.HG, "Begruessung")
                v.HG.SystemVariables.Reload()
                Check.IsTrue(v.HG.SystemVariables.ContainsKey("Begruessung"), "Nein löscht nichts")
                mod_HomeGearCommands.SysVarDelete(v.HG, "Begruessung")
            End Using
            v.HG.SystemVariables.Reload()
            Check.IsTrue(Not v.HG.SystemVariables.ContainsKey("Begruessung"), "gelöscht")
        End Using
    End Sub

End Class
