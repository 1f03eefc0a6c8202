Imports HomegearKickstart

''' <summary>
''' openHAB: Vorlagenordner (mod_openHABTemplateFiles), Item-Definitionen aus Vorlagen (frm_CreateopenHABTemplate)
''' und Binding-Text für Datenpunkte (frm_DeviceShowDatapoints -> frm_CreateOpenHABBinding), gegen den Stand-in-Server.
''' </summary>
Public Class OpenHABTests

    ''' <summary>
    ''' Tests the openHAB export: choosing the template folder, turning per-device-type template
    ''' files into item definitions, and turning selected datapoints into binding text, each checked
    ''' against exact expected strings. Each test gets its own empty folder from NeuerOrdner, so it
    ''' reads only the template files it writes itself. ItemDefinition opens the item definition
    ''' form for a list of device IDs, captures its text and copies it. This template uses the
    ''' placeholders ITEMNAME, DISPLAYNAME, GROUP and HMADDRESS; the expected lines show them filled
    ''' in, e.g. itmLicht_Flur, Licht Flur, gFlur and LEQ0531814.
    ''' </summary>
    Private Const cVorlage As String = "Switch <*ITEMNAME*> ""<*DISPLAYNAME*>"" (<*GROUP*>) {homematic=""address=<*HMADDRESS*>""}"

    ''' <summary>Neuer leerer Vorlagenordner, in den Einstellungen eingetragen.</summary>
    Private Function NeuerOrdner() As String
        ' A GUID in "N" format gives a unique folder name of 32 hex digits, so repeated runs never
        ' pick up each other's templates.
        Dim strOrdner As String = IO.Path.Combine(IO.Path.GetTempPath(), "ohtest_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(strOrdner)
        Global.HomegearKickstart.My.Settings.openHABTemplateFolder = strOrdner
        ' The expected lines contain "(gFlur)", which comes from this stored last group.
        Global.HomegearKickstart.My.Settings.openHABItemLastGrp = "gFlur"
        Return strOrdner
    End Function

    ''' <summary>Zeigt die Item-Definitionen der Geräte; liefert den angezeigten Text, kopiert ihn und prüft die Zwischenablage.</summary>
    Private Function ItemDefinition(v As Verbindung, ParamArray IDs() As Integer) As String
        Dim strText As String = Nothing
        Using New Dialoge(Sub(f)
                              ' The text is read before the copy button is clicked, so the later
                              ' clipboard check proves that copying transfers exactly the
                              ' displayed text.
                              strText = CType(f, frm_CreateopenHABTemplate).tbTemplateText.Text
                              CType(f, frm_CreateopenHABTemplate).cmdCopyToClipboard.PerformClick()
                          End Sub)
            mod_openHABTemplateFiles.ShowopenHABItemDefinition(Nothing, v.HG, IDs.ToList)
        End Using
        Check.Equal(strText, Clipboard.GetText(), "Zwischenablage")
        Return strText
    End Function

    Public Sub TestTemplateFolderDialog()
        ' Abbrechen lässt den alten Ordner stehen; OK übernimmt den im Dialog gewählten Ordner (Knoten "Personal", das Benutzerverzeichnis)
        Dim strOrdner As String = NeuerOrdner()
        Dim waehlen = Sub(f As Form)
                          ' The first child of the first root node is selected; the check after OK
                          ' expects that node to map to the Personal folder path.
                          Dim tv As TreeView = f.Controls.OfType(Of TreeView).First()
                          tv.SelectedNode = tv.Nodes(0).Nodes(0)
                          Klick("OK")(f)
                      End Sub
        ' The Cancel handler answers the first SetopenHABTemplateFolder call and waehlen answers
        ' the second, so the order of the two calls matters.
        Using New Dialoge(Klick("Cancel"), waehlen)
            mod_openHABTemplateFiles.SetopenHABTemplateFolder(Nothing)
            Check.Equal(strOrdner, Global.HomegearKickstart.My.Settings.openHABTemplateFolder, "nach Abbrechen")
            mod_openHABTemplateFiles.SetopenHABTemplateFolder(Nothing)
        End Using
        Check.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), Global.HomegearKickstart.My.Settings.openHABTemplateFolder, "nach OK")
        ' Delete without the recursive flag needs an empty folder; this test writes no files into
        ' it.
        IO.Directory.Delete(strOrdner)
    End Sub

    Public Sub TestItemDefinitionFromTemplates()
        Dim strOrdner As String = NeuerOrdner()
        Using v As New Verbindung
            ' Vorlage nur für den Typ von Gerät 1 (Licht Flur); Gerät 2 bekommt seine eigene erst später
            IO.File.WriteAllText(IO.Path.Combine(strOrdner, mod_openHABTemplateFiles.GetDeviceTypeString(v.HG, 1) & ".txt"), cVorlage)
            Check.Equal("HomeMaticBidCoS_HM-LC-Sw1-FM", mod_openHABTemplateFiles.GetDeviceTypeString(v.HG, 1))
            Dim strZeile1 As String = "Switch itmLicht_Flur ""Licht Flur"" (gFlur) {homematic=""address=LEQ0531814""}"
            Check.Equal(strZeile1, ItemDefinition(v, 1), "ein Gerät")

            ' Replace turns the item type Switch into Number, so device 2's line differs from
            ' device 1's only in item type, name and address.
            IO.File.WriteAllText(IO.Path.Combine(strOrdner, "HomeMaticBidCoS_HM-CC-RT-DN.txt"), cVorlage.Replace("Switch", "Number"))
            Dim strZeile2 As String = "Number itmHeizung_Wohnzimmer ""Heizung Wohnzimmer"" (gFlur) {homematic=""address=MEQ0814402""}"
            ' Several devices give one line each, joined by vbNewLine in the order of the IDs
            ' passed.
            Check.Equal(strZeile1 & vbNewLine & strZeile2, ItemDefinition(v, 1, 2), "zwei Geräte")
            ' Gerät 99 gibt es (nicht mehr) auf dem Server: es fehlt, ohne dass Gerät 1 doppelt erscheint
            Check.Equal(strZeile1, ItemDefinition(v, 1, 99), "Gerät fehlt")
        End Using
        ' The recursive delete is needed here because two template files were written into the
        ' folder.
        IO.Directory.Delete(strOrdner, True)
    End Sub

    Public Sub TestItemDefinitionWithoutTemplateWarns()
        Dim strOrdner As String = NeuerOrdner()
        Using v As New Verbindung
            ' The dialog recorder is created without handlers and disposed right after the call,
            ' so Gesehen then holds the warning for device 3, whose type has no template in the
            ' empty folder.
            Dim d As New Dialoge()
            mod_openHABTemplateFiles.ShowopenHABItemDefinition(Nothing, v.HG, 3)
            d.Dispose()
            Check.IsTrue(d.Gesehen.Contains("Gerätevorlage nicht gefunden: Eine Vorlage konnte nicht gefunden werden."), String.Join(" | ", d.Gesehen))
            ' Ein Gerät, das es nicht mehr gibt, ergibt keinen Text: nichts zu kopieren
            Dim bKopierbar As Boolean = True
            Using New Dialoge(Sub(f)
                                  bKopierbar = CType(f, frm_CreateopenHABTemplate).cmdCopyToClipboard.Enabled
                                  f.Close()
                              End Sub)
                mod_openHABTemplateFiles.ShowopenHABItemDefinition(Nothing, v.HG, 99)
            End Using
            Check.IsTrue(Not bKopierbar, "Kopieren ohne Text möglich")
        End Using
        IO.Directory.Delete(strOrdner)
    End Sub

    Public Sub TestBindingForTwoDatapoints()
        Dim lstTexte As New List(Of String)
        Using v As New Verbindung
            Using fLeer As New frm_CreateOpenHABBinding(v.HG)
                fLeer.Show()
                ' A form created directly with no datapoints has no text, so the copy button must
                ' be disabled.
                Check.IsTrue(Not fLeer.cmdCopyToClipboard.Enabled, "Kopieren ohne Text möglich")
            End Using
            Using New Dialoge(Sub(f)
                                  ' Datenpunkte von Gerät 1: STATE (schreibbar) und WORKING (nur lesbar) auswählen
                                  Dim fDP As frm_DeviceShowDatapoints = CType(f, frm_DeviceShowDatapoints)
                                  For Each li As ListViewItem In fDP.lvDP.Items
                                      ' Assigning the comparison result both selects STATE and
                                      ' WORKING and deselects every other row; Or evaluates both
                                      ' comparisons, which is harmless here.
                                      li.Selected = (li.Text = "STATE" Or li.Text = "WORKING")
                                  Next
                                  fDP.conMnulvDPOpenHABBinding.PerformClick()
                              End Sub,
                              Sub(f)
                                  Dim fB As frm_CreateOpenHABBinding = CType(f, frm_CreateOpenHABBinding)
                                  lstTexte.Add(fB.tbTemplateText.Text)
                                  ' Ticking the complete-definition box regenerates the text, so
                                  ' it is captured once before and once after.
                                  fB.chkCompleteDefinition.Checked = True
                                  lstTexte.Add(fB.tbTemplateText.Text)
                                  fB.Close()
                              End Sub)
                mod_HomeGearCommands.ShowDeviceDatapoints(Nothing, v.HG, 1)
            End Using
        End Using
        Dim strState As String = "{homematic=""address=LEQ0531814, channel=1, parameter=STATE""}"
        Dim strWorking As String = "{homematic=""address=LEQ0531814, channel=1, parameter=WORKING""}"
        Check.Equal(2, lstTexte.Count, "Binding-Dialog")
        Check.Equal(strState & vbCrLf & strWorking, lstTexte(0), "nur Binding")
        ' In the complete form the item type follows the datapoint: writable STATE gives Switch
        ' with the switch icon, read-only WORKING gives Contact with the contact icon. The fields
        ' are separated by tabs, and the item name keeps its space ("itmLicht Flur"), unlike the
        ' item definitions from templates.
        Check.Equal("Switch" & vbTab & "itmLicht Flur ""Licht Flur [MAP(replaceme.map):%s]""" & vbTab & "<switch>" & vbTab & strState & vbCrLf &
                    "Contact" & vbTab & "itmLicht Flur ""Licht Flur [MAP(replaceme.map):%s]""" & vbTab & "<contact>" & vbTab & strWorking, lstTexte(1), "vollständig")
    End Sub

End Class
