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
        'Die Version des Projekts (<Version> in HomegearKickstart.vbproj)
        Check.Equal(sProdukt & "|Version 1.0.0 QAD (Quick and Dirty)-Edition", sGesehen)
        Check.Equal(sProdukt & " 1.0.0", f.Text, "Titelleiste")
    End Sub

End Class
