''' <summary>Info-Dialog über die Schaltfläche des Hauptfensters: Produktname (der des startenden Programms, hier der Tests) und Version.</summary>
Public Class AboutTests

    ''' <summary>
    ''' The About dialog is modal, so the Dialoge helper must exist before the click. Its only
    ''' answer reads both labels and closes the dialog, which is what lets PerformClick return.
    ''' </summary>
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
        ' The title bar shows the same product name followed by the three-part version, without
        ' the edition suffix that the dialog's version label carries.
        Check.Equal(sProdukt & " 1.0.0", f.Text, "Titelleiste")
    End Sub

    ''' <summary>Ein Klick auf einen Link übergibt genau dessen Adresse an den Browser des Systems (BROWSER: ein Rekorder-Skript, nur für diesen Test).</summary>
    Public Sub TestLinkHandsAddressToBrowser()
        ' A GUID in the base name keeps repeated runs from sharing the recorder script or its
        ' output file.
        Dim strBasis As String = IO.Path.Combine(IO.Path.GetTempPath(), "browser_" & Guid.NewGuid.ToString("N"))
        ' The script appends its first argument and a line feed to the .txt file, so one click
        ' yields exactly one line.
        IO.File.WriteAllText(strBasis & ".sh", "echo ""$1"" >> " & strBasis & ".txt" & vbLf)
        Dim strVorher As String = Environment.GetEnvironmentVariable("BROWSER")
        ' The previous value is kept in strVorher and restored in Finally, so later tests see the
        ' original variable even when a check fails.
        Environment.SetEnvironmentVariable("BROWSER", "sh " & strBasis & ".sh")
        Dim f As New frmMain()
        Try
            Using New Dialoge(Sub(d)
                                  Dim lbl As LinkLabel = CType(d, frm_About).LinkLabelHomegear
                                  ' OnLinkClicked is not public, so it is called by reflection
                                  ' with the first link. This runs the dialog's LinkClicked
                                  ' handling as a real click would.
                                  GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lbl, {New LinkLabelLinkClickedEventArgs(lbl.Links(0))})
                                  Check.IsTrue(d.Visible, "Info-Dialog nach dem Klick geschlossen")
                                  ' Only this explicit Close ends the modal loop. The check above
                                  ' requires that the link handler leaves the dialog open.
                                  d.Close()
                              End Sub)
                f.TSBtnAbout.PerformClick()
            End Using
            ' The browser is started asynchronously. Warten pumps messages for up to 15 s until
            ' the output file appears.
            ConnectionTests.Warten(Function() IO.File.Exists(strBasis & ".txt"))
            ' The file can exist before the script has finished writing to it, so reading waits a
            ' little longer.
            Threading.Thread.Sleep(500)
            ' A missing file is compared as an empty string, so the check fails with its message
            ' instead of throwing.
            Check.Equal("http://homegear.eu" & vbLf, If(IO.File.Exists(strBasis & ".txt"), IO.File.ReadAllText(strBasis & ".txt"), ""), "an BROWSER übergeben")
        Finally
            Environment.SetEnvironmentVariable("BROWSER", strVorher)
            f.Dispose()
            IO.File.Delete(strBasis & ".sh")
            IO.File.Delete(strBasis & ".txt")
        End Try
    End Sub

End Class
