''' <summary>Info-Dialog über die Schaltfläche des Hauptfensters: Produktname (der des startenden Programms, hier der Tests) und Version.</summary>
Public Class AboutTests

    Public Sub TestAboutShowsProductNameAndVersion()
        Dim sProdukt As String = Reflection.Assembly.GetEntryAssembly().GetName().Name
        Dim f As New frmMain()
        Dim sGesehen As String = ""
        Using New Dialoge(Sub(d)
                              Dim a As frm_About = CType(d, frm_About)
                              sGesehen = a.LabelProductName.Text & "|" & a.LabelVersion.Text
                              a.Close()
                          End Sub)
            f.TSBtnAbout.PerformClick()
        End Using
        f.Dispose()
        Check.Equal(sProdukt & "|Version " & mod_HGKickstartVersion.GetKickstartVersionID() & " QAD (Quick and Dirty)-Edition", sGesehen)
        Check.Equal(sProdukt & " " & mod_HGKickstartVersion.GetKickstartVersionID(), f.Text, "Titelleiste")
    End Sub

End Class
