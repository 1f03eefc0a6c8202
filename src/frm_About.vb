''' <summary>
''' About dialog that fills its title and labels when loaded, closes on OK, and opens whatever any
''' of its four link labels shows using the system's handler.
''' </summary>
Public NotInheritable Class frm_About

    Private Sub frm_About_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Legen Sie die Titelleiste des Formulars fest.
        Dim ApplicationTitle As String
        ' An empty product title falls back to the assembly name without extension.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("Info über {0}", ApplicationTitle)
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", mod_HGKickstartVersion.GetKickstartVersionID()) & " QAD (Quick and Dirty)-Edition"
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub LinkLabelURLGPL_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelURLGPL.LinkClicked, LinkLabelHomegear.LinkClicked, LinkLabelIcon8.LinkClicked, LinkLabelOpenHAB.LinkClicked
        Dim target As String
        ' The label's visible text is the launch target, so each label must display a complete
        ' URL.
        target = CType(sender, LinkLabel).Text

        Dim myPi As New ProcessStartInfo()
        myPi.FileName = target
        myPi.UseShellExecute = True
        ' Mono on Linux no longer hands a URL to the desktop by shell execution; xdg-open opens it there.
        If Environment.OSVersion.Platform = PlatformID.Unix Then myPi = New ProcessStartInfo("xdg-open", target) With {.UseShellExecute = False}
        Process.Start(myPi)
    End Sub

End Class
