''' <summary>
''' openHAB-Vorlagen: Vorlagenordner festlegen, Vorlagen der Geräte lesen und Item-Definitionen anzeigen
''' </summary>
''' <remarks>
''' Eine Vorlage ist eine Textdatei im Vorlagenordner mit dem Namen "Familie_Gerätetyp.txt",
''' z.B. "HomeMaticBidCoS_HM-LC-Sw1-FM.txt".
''' </remarks>
Module mod_openHABTemplateFiles

    Private Const cTemplateExtension As String = ".txt"

    ''' <summary>
    ''' Ordner mit den openHAB-Vorlagen auswählen und speichern
    ''' </summary>
    Public Sub SetopenHABTemplateFolder(ByRef Owner As Form)
        Using dlgFolder As New FolderBrowserDialog
            dlgFolder.Description = "Ordner mit den openHAB-Vorlagen auswählen"
            dlgFolder.SelectedPath = My.Settings.openHABTemplateFolder

            If dlgFolder.ShowDialog(Owner) = DialogResult.OK Then
                My.Settings.openHABTemplateFolder = dlgFolder.SelectedPath
                My.Settings.Save()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Item-Definitionen für mehrere Geräte anzeigen
    ''' </summary>
    Public Sub ShowopenHABItemDefinition(ByRef Owner As Form, ByRef HGServer As HomegearLib.Homegear, DeviceIDs As List(Of Integer))
        Dim fTemplate As New frm_CreateopenHABTemplate(HGServer, DeviceIDs)
        fTemplate.ShowDialog(Owner)
        ' Mit ShowDialog angezeigte Formulare werden beim Schließen nicht freigegeben
        fTemplate.Dispose()
    End Sub

    ''' <summary>
    ''' Item-Definition für ein einzelnes Gerät anzeigen
    ''' </summary>
    Public Sub ShowopenHABItemDefinition(ByRef Owner As Form, ByRef HGServer As HomegearLib.Homegear, DeviceID As Integer)
        Dim lstIDs As New List(Of Integer)
        lstIDs.Add(DeviceID)
        ShowopenHABItemDefinition(Owner, HGServer, lstIDs)
    End Sub

    ''' <summary>
    ''' Familie und Gerätetyp, z.B. "HomeMaticBidCoS_HM-LC-Sw1-FM"; danach ist die Vorlage benannt
    ''' </summary>
    Public Function GetDeviceTypeString(ByRef HGServer As HomegearLib.Homegear, DeviceID As Integer) As String
        Dim Device As HomegearLib.Device = HGServer.Devices.Item(DeviceID)
        Return Device.Family & "_" & Device.TypeString
    End Function

    ''' <summary>
    ''' Text der Vorlage des Geräts; leer, wenn kein Ordner festgelegt ist oder die Datei fehlt
    ''' </summary>
    Public Function GetopenHABItemTemplatetext(ByRef HGServer As HomegearLib.Homegear, DeviceID As Integer) As String
        If My.Settings.openHABTemplateFolder = "" Then Return ""

        Dim strFile As String = IO.Path.Combine(My.Settings.openHABTemplateFolder, GetDeviceTypeString(HGServer, DeviceID) & cTemplateExtension)
        If Not IO.File.Exists(strFile) Then Return ""

        Return IO.File.ReadAllText(strFile)
    End Function

End Module
