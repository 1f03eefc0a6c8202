''' <summary>
''' Builds openHAB item definition text for a list of Homegear device IDs and lets the user copy it
''' to the clipboard. UpdateTemplateData runs when the form is first shown, when the form is clicked
''' and when the update button is pressed. Each run fetches a template per device and fills its
''' placeholders with the device's serial, name and the group from tbGroup. Devices with an empty
''' template are collected in unknownTemplates and reported afterwards. The group is saved in
''' My.Settings and restored when the form is constructed.
''' </summary>
Public Class frm_CreateopenHABTemplate

    Dim mHGServer As HomegearLib.Homegear
    Dim mDeviceID As List(Of Integer)

    Private Structure strucUnknownItemTemplates
        Dim DeviceTypeString As String
        Dim Name As String
        Dim SerialNumber As String
        Dim FamilyAndType As String
    End Structure

    ''' <summary>
    ''' Cleared at the start of each UpdateTemplateData run, then filled with one entry per device
    ''' whose template came back empty.
    ''' </summary>
    Dim unknownTemplates As New List(Of strucUnknownItemTemplates)

    Public Sub New(ByRef HGServer As HomegearLib.Homegear, DeviceID As List(Of Integer))

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mHGServer = HGServer
        mDeviceID = DeviceID

        InitForm()

    End Sub

    Private Sub InitForm()
        ' Restores the group that was last saved by the update button, so a new form starts with
        ' that group.
        tbGroup.Text = My.Settings.openHABItemLastGrp
    End Sub

    Private Sub UpdateTemplateData()

        tbTemplateText.Text = ""
        unknownTemplates.Clear()

        Dim templOH2x As String = ""

        For Each DeviceID As Integer In mDeviceID
            ' Reset for each device so that the text of the previous device is not appended a
            ' second time.
            templOH2x = ""
            Try
                templOH2x = GetopenHABItemTemplatetext(mHGServer, DeviceID)
                Dim deviceSerial As String = mHGServer.Devices.Item(DeviceID).SerialNumber
                Dim deviceName As String = mHGServer.Devices.Item(DeviceID).Name
                Dim deviceFamTypeString As String = GetDeviceTypeString(mHGServer, DeviceID)
                Dim deviceTypeString As String = mHGServer.Devices.Item(DeviceID).TypeString


                ' An empty template marks the device type as unknown, and no placeholders are
                ' replaced for it.
                If Not templOH2x = "" Then
                    templOH2x = ReplaceDefinitionPlaceholders(templOH2x, FormatDeviceName(deviceName), deviceName, tbGroup.Text, deviceSerial)
                Else
                    Dim template As New strucUnknownItemTemplates
                    template.DeviceTypeString = deviceTypeString
                    template.Name = deviceName
                    template.SerialNumber = deviceSerial
                    template.FamilyAndType = deviceFamTypeString
                    unknownTemplates.Add(template)

                End If

            Catch ex As Exception
                ' Hier wird bei falscher Interface-ID der Fehler unterdrückt, um auch die restlichen Geräte anzeigen zu können.
            End Try

            If Not templOH2x = "" Then
                ' A line break is added only between blocks, so the text never begins with a blank
                ' line.
                If tbTemplateText.Text.Length > 0 Then
                    tbTemplateText.AppendText(vbNewLine)
                End If
                tbTemplateText.AppendText(templOH2x)
            End If
        Next

        ' Moves the caret back to the start so that the box shows the first definition.
        tbTemplateText.Select(0, 0)
        tbTemplateText.ScrollToCaret()

        If unknownTemplates.Count > 0 Then
            ' With 3 devices and 1 unknown, the form stays open with two definitions. When every
            ' device is unknown, the form closes first. The message is shown in both cases.
            If Not unknownTemplates.Count = mDeviceID.Count Then
                ' Nur wenn nicht alle Gerät eine unbekannte Vorlage liefern, anzeigen
            Else
                ' Ansonsten Dialog schließen, da keine brauchbaren Vorlagen vorhanden
                Me.Hide()
                Me.Close()

            End If

            ShowUnknowDeviceTypes(unknownTemplates)
        End If

    End Sub

    Private Sub ShowUnknowDeviceTypes(UnknownDevices As List(Of strucUnknownItemTemplates))
        If UnknownDevices.Count = 1 Then
            MsgBox("Eine Vorlage konnte nicht gefunden werden.", vbExclamation, "Gerätevorlage nicht gefunden")
        Else
            ' Groups the count with thousands separators, for example 1234 becomes "1,234" in the
            ' current culture.
            MsgBox(Format(UnknownDevices.Count, "#,##0") & " Vorlagen konnten nicht gefunden werden.", vbExclamation, "Gerätevorlage nicht gefunden")

        End If

    End Sub

    ''' <summary>
    ''' Trims the name, then turns spaces and pipes into underscores, so " Living Room|Lamp "
    ''' becomes "Living_Room_Lamp". All other characters stay as they are.
    ''' </summary>
    Private Function FormatDeviceName(DeviceName As String) As String

        DeviceName = DeviceName.Trim
        DeviceName = Replace(DeviceName, " ", "_")
        DeviceName = Replace(DeviceName, "|", "_")

        Return DeviceName

    End Function

    Private Function ReplaceDefinitionPlaceholders(openHABTemplateString As String, DeviceName As String, DisplayName As String, GroupID As String, DeviceSerial As String) As String
        Dim strTemp As String = Replace(openHABTemplateString, "<*HMADDRESS*>", DeviceSerial)
        strTemp = Replace(strTemp, "<*GROUP*>", GroupID)
        ' The item name is the formatted name with "itm" in front, e.g. "itmLiving_Room_Lamp". The
        ' display name keeps the raw device name.
        strTemp = Replace(strTemp, "<*ITEMNAME*>", "itm" & DeviceName)
        strTemp = Replace(strTemp, "<*DISPLAYNAME*>", DisplayName)

        Return strTemp

    End Function

    Private Sub frm_CreateopenHABTemplate_Click(sender As Object, e As EventArgs) Handles Me.Click
        UpdateTemplateData()
    End Sub

    Private Sub cmdUpdateItemDefinition_Click(sender As Object, e As EventArgs) Handles cmdUpdateItemDefinition.Click
        ' The trimmed group must not be empty. It is saved before the text is rebuilt, so the next
        ' form also opens with it.
        tbGroup.Text = tbGroup.Text.Trim

        If tbGroup.Text.Length = 0 Then
            MsgBox("Bitte geben Sie einen gültigen Gruppennamen an.", vbOKOnly + vbCritical, "Fehler")
            Exit Sub
        End If

        My.Settings.openHABItemLastGrp = tbGroup.Text

        My.Settings.Save()

        UpdateTemplateData()

    End Sub

    Private Sub frm_CreateopenHABTemplate_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        UpdateTemplateData()

    End Sub

    Private Sub tbTemplateText_TextChanged(sender As Object, e As EventArgs) Handles tbTemplateText.TextChanged
        ' The copy button is enabled only while there is text to copy.
        cmdCopyToClipboard.Enabled = Not (tbTemplateText.Text = "")
    End Sub

    Private Sub cmdCopyToClipboard_Click(sender As Object, e As EventArgs) Handles cmdCopyToClipboard.Click
        Clipboard.SetText(tbTemplateText.Text)
        Me.Close()
    End Sub
End Class
