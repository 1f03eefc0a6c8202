' Shows every variable of one Homegear device's channels in a grouped details list and can pass
' selected rows to the OpenHAB binding dialog. The constructor stores the server and device ID and
' builds the six list columns. Refreshparams fills the list when the form is shown and again on
' the update button or the context-menu refresh. Each row's Name encodes channel and variable
' index as "itm_<channel>_<variable>", and GetChannelAndParam parses that back so the binding form
' learns which channel and variable were picked.
Imports System.ComponentModel

Public Class frm_DeviceShowDatapoints
    ''' <summary>
    ''' Prefix of every row's Name key; GetChannelAndParam splits on "_" and reads parts 1 and 2, so
    ''' the prefix itself must not contain an underscore.
    ''' </summary>
    Private Const clvItemKey As String = "itm"

    Private mDeviceID As Integer
    Private mHGServer As HomegearLib.Homegear

    ''' <summary>
    ''' Clear also removes existing columns, so the six columns are rebuilt exactly once; their
    ''' order is the order in which AddItem fills subitems and the indexes Refreshparams resizes.
    ''' </summary>
    Private Sub InitListView(ByRef theListview As ListView)
        With theListview
            .Clear()
            .FullRowSelect = True
            .GridLines = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .ShowGroups = True
            .HideSelection = False
            .MultiSelect = True
            .View = View.Details
            ' AddItem gives every row image index 0 from this list.
            .SmallImageList = Me.imgListSmall
        End With
        With theListview.Columns
            .Add("colValueName", "Bezeichnung", 40)
            .Add("colValue", "Wert", 80, HorizontalAlignment.Right, -1)
            .Add("colWertTyp", "Typ", 80, HorizontalAlignment.Left, -1)
            .Add("colReadWrite", "Zugriff", 20, HorizontalAlignment.Center, -1)
            .Add("colMinValue", "Min", 20, HorizontalAlignment.Left, -1)
            .Add("colMaxValue", "Max", 20, HorizontalAlignment.Left, -1)
        End With
    End Sub


    ''' <summary>
    ''' Konstruktor
    ''' </summary>
    Public Sub New(ByRef HomeGServer As HomegearLib.Homegear, DeviceID As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.mHGServer = HomeGServer
        Me.mDeviceID = DeviceID

        ' Only the layout is set up here; data is loaded later, when the form is shown.
        Call Me.InitForm()

    End Sub

    Private Sub InitForm()
        Call InitListView(Me.lvDP)
    End Sub


    ''' <summary>
    ''' Wenn das Formular geöffnet wurde
    ''' </summary>
    Private Sub frm_DeviceShowDatapoints_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Call Refreshparams()
    End Sub


    ''' <summary>
    ''' Parameterliste aktualisieren
    ''' </summary>
    Private Sub Refreshparams()
        ' Daten ermitteln
        Dim ChanIsReadonly As Boolean
        Dim KeyIsWriteable As Boolean

        Dim ChanInfo As String
        Dim ChanKey As String
        Dim ChanTyp As String
        Dim ChanRichtung As String
        Dim ValName As String
        Dim ValTyp As String
        Dim ValWert As String
        Dim ChanMinValue As String
        Dim ChanMaxValue As String
        Dim ChanUnit As String
        Dim ChanI As Integer
        Dim ChanK As Integer
        Dim strEnumIDX As Integer
        Dim strEnumValues() As String
        Dim strEnum As String

        ' Groups are cleared as well, otherwise AssignlvGroup would reuse last refresh's groups
        ' and keep their old header texts.
        lvDP.Items.Clear()
        lvDP.Groups.Clear()

        With mHGServer.Devices.Item(mDeviceID)
            ' Typ und Name eintragen
            lblDeviceName.Text = .Name
            lblHMDeviceType.Text = .TypeString
            ' When the versions differ the available one is appended, e.g. Firmware "1.4" and
            ' AvailableFirmware "1.5" give "Firmware: 1.4 (verfügbar: 1.5)".
            If .Firmware = .AvailableFirmware Then
                lblFirmwareVersion.Text = "Firmware: " & .Firmware
            Else
                lblFirmwareVersion.Text = "Firmware: " & .Firmware & " (verfügbar: " & .AvailableFirmware & ")"
            End If
        End With

        With mHGServer.Devices.Item(mDeviceID)
            ' Neu anfügen
            For ChanI = 1 To .Channels.Count - 1
                ' Alle Einstellungen in ein Set
                ChanInfo = "Kanal " & ChanI
                ChanKey = "Chan" & ChanI
                ' This read-only flag only changes the header text, not the per-row access column.
                ChanIsReadonly = .Channels.Item(ChanI).Variables.IsReadOnly
                ChanTyp = .Channels.Item(ChanI).TypeString
                Select Case .Channels.Item(ChanI).Direction
                    Case HomegearLib.ChannelDirection.Sender
                        ChanRichtung = "Sender"
                    Case HomegearLib.ChannelDirection.Receiver
                        ChanRichtung = "Empfänger"
                    Case HomegearLib.ChannelDirection.none
                        ChanRichtung = "keine"
                    Case Else
                        ChanRichtung = ""
                End Select

                ' Infos zu diesem Kanal sammeln und einfügen
                If ChanIsReadonly = True Then
                    ChanInfo = ChanInfo & " (schreibgeschützt)"
                End If
                ChanInfo = ChanInfo & ", " & ChanTyp & ", " & ChanRichtung


                ' One row per variable; ChanK is the position in Values and becomes the last part
                ' of the row key.
                For ChanK = 0 To .Channels.Item(ChanI).Variables.Values.Count - 1
                    ValName = .Channels.Item(ChanI).Variables.Values(ChanK).Name
                    ChanUnit = .Channels.Item(ChanI).Variables.Values(ChanK).Unit

                    ' Reset per variable because only Float, Integer and Enum set min/max, so
                    ' values from the previous variable would otherwise carry over.
                    ValTyp = ""
                    ValWert = ""
                    ChanMinValue = ""
                    ChanMaxValue = ""

                    ' Types not handled below leave type and value empty, but the row is still
                    ' added.
                    Select Case mHGServer.Devices.Item(mDeviceID).Channels.Item(ChanI).Variables.Values(ChanK).Type
                        Case HomegearLib.VariableType.Action

                            ValTyp = "Action"
                            ValWert = ""

                        Case HomegearLib.VariableType.Boolean

                            ValTyp = "Wahr/Falsch"
                            ValWert = .Channels.Item(ChanI).Variables.Values(ChanK).BooleanValue.ToString

                        Case HomegearLib.VariableType.Float

                            ValTyp = "Dezimalzahl"
                            ' Format follows the current culture's separators, e.g. 1234.56 shows
                            ' as "1.234,6" under German settings and "1,234.6" under English.
                            ValWert = Format(.Channels.Item(ChanI).Variables.Values(ChanK).DoubleValue, "#,##0.0")
                            ChanMaxValue = Format(.Channels.Item(ChanI).Variables.Values(ChanK).MaxDouble, "#,##0.0")
                            ChanMinValue = Format(.Channels.Item(ChanI).Variables.Values(ChanK).MinDouble, "#,##0.0")

                        Case HomegearLib.VariableType.Integer

                            ValTyp = "Ganzzahl"
                            ValWert = Format(.Channels.Item(ChanI).Variables.Values(ChanK).IntegerValue, "#,##0")
                            ChanMaxValue = Format(.Channels.Item(ChanI).Variables.Values(ChanK).MaxInteger, "#,##0")
                            ChanMinValue = Format(.Channels.Item(ChanI).Variables.Values(ChanK).MinInteger, "#,##0")

                        Case HomegearLib.VariableType.String

                            ValTyp = "Text"
                            ValWert = .Channels.Item(ChanI).Variables.Values(ChanK).StringValue

                        Case HomegearLib.VariableType.Enum

                            ValTyp = "Liste"
                            ' IntegerValue is used directly as the index into ValueList, e.g.
                            ' value 2 with ValueList(2) = "ON" shows "2: ON".
                            ValWert = .Channels.Item(ChanI).Variables.Values(ChanK).IntegerValue & ": " & .Channels.Item(ChanI).Variables.Values(ChanK).ValueList(.Channels.Item(ChanI).Variables.Values(ChanK).IntegerValue)
                            strEnumIDX = 0
                            ChanMinValue = ""
                            strEnumValues = .Channels.Item(ChanI).Variables.Values(ChanK).ValueList
                            ' The enum's entries go into the Min column and Max stays empty; empty
                            ' texts are skipped but still advance the index, so ["OFF", "", "ON"]
                            ' gives "0: OFF, 2: ON".
                            For Each strEnum In strEnumValues
                                If strEnum <> "" Then
                                    If ChanMinValue <> "" Then ChanMinValue = ChanMinValue & ", "
                                    ChanMinValue = ChanMinValue & strEnumIDX.ToString & ": " & .Channels.Item(ChanI).Variables.Values(ChanK).ValueList(strEnumIDX)
                                End If
                                strEnumIDX = strEnumIDX + 1
                            Next

                    End Select

                    ' The access column uses the variable's own Writeable flag.
                    KeyIsWriteable = .Channels.Item(ChanI).Variables.Values(ChanK).Writeable
                    ' Unit is appended after formatting, e.g. "12" with unit "%" becomes "12 %".
                    If ChanUnit <> "" Then ValWert = ValWert & " " & ChanUnit

                    ' isReadable is always passed as True, so the access column only ever shows
                    ' "r/w" or "r/-".
                    AddItem(ChanI, ChanK, ChanKey, ChanInfo, True, KeyIsWriteable, ValName, ValTyp, ValWert, ChanMinValue, ChanMaxValue)

                Next
            Next
        End With

        ' Column indexes follow InitListView's order; the name column is fixed at 200 pixels, and
        ' the access column is sized to its header because its values are only three characters.
        lvDP.Columns.Item(0).Width = 200
        Call lvDP.Columns.Item(1).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        Call lvDP.Columns.Item(2).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        Call lvDP.Columns.Item(3).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        Call lvDP.Columns.Item(4).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        Call lvDP.Columns.Item(5).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub

    ''' <summary>
    ''' Einen Eintrag in das Datenpunkt-Listview einfügen
    ''' </summary>
    Private Sub AddItem(ChannelID As Integer, KeyID As Integer, GroupID As String, GroupName As String, isReadable As Boolean, isWriteable As Boolean,
                        ValueName As String, WertTyp As String, Wert As String, MinValue As String, MaxValue As String)
        Dim tmpItem As ListViewItem

        ' Key example: channel 3, variable 5 gives "itm_3_5", which GetChannelAndParam decodes
        ' later.
        tmpItem = lvDP.Items.Add(clvItemKey & "_" & ChannelID & "_" & KeyID, ValueName, 0)
        ' The group is looked up or created per row, so rows of one channel share a group.
        tmpItem.Group = AssignlvGroup(Me.lvDP, GroupID, GroupName)
        ' Werteliste ergänzen
        tmpItem.SubItems.Add(Wert)
        tmpItem.SubItems.Add(WertTyp)
        If isReadable And isWriteable Then
            tmpItem.SubItems.Add("r/w")
        ElseIf isReadable And Not isWriteable Then
            tmpItem.SubItems.Add("r/-")
        ElseIf Not isReadable And isWriteable Then
            tmpItem.SubItems.Add("-/w")
        Else
            tmpItem.SubItems.Add("-/-")
        End If
        tmpItem.SubItems.Add(MinValue)
        tmpItem.SubItems.Add(MaxValue)
    End Sub


    ''' <summary>
    ''' Den Listview Gruppennamen zuweisen
    ''' </summary>
    Private Function AssignlvGroup(ByRef theListView As ListView, GroupID As String, Groupname As String) As ListViewGroup
        ' Group names carry the "grp" prefix; only the first call for a channel sets the header
        ' text, and later calls return the existing group unchanged.
        If GroupExists(theListView, "grp" & GroupID) = False Then
            Return theListView.Groups.Add("grp" & GroupID, Groupname)
        End If

        Return theListView.Groups.Item("grp" & GroupID)

    End Function

    ''' <summary>
    ''' Testet ob die Listview Gruppe bereits existiert
    ''' </summary>
    Private Function GroupExists(ByVal theListView As ListView, ByVal GroupID As String) As Boolean
        Dim grp As ListViewGroup

        ' Linear search over the group names; the lists hold one group per channel, so it stays
        ' short.
        For Each grp In theListView.Groups
            If grp.Name = GroupID Then
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Rebuilds the whole list from the server, so the current selection is lost.
    ''' </summary>
    Private Sub cmdUpdateItemDefinition_Click(sender As Object, e As EventArgs) Handles cmdUpdateItemDefinition.Click
        Call Refreshparams()
    End Sub

    ''' <summary>
    ''' Same full rebuild as the update button.
    ''' </summary>
    Private Sub conMnulvDPRefresh_Click(sender As Object, e As EventArgs) Handles conMnulvDPRefresh.Click
        Call Refreshparams()
    End Sub

    Private Sub conMnulvDPOpenHABBinding_Click(sender As Object, e As EventArgs) Handles conMnulvDPOpenHABBinding.Click
        Call ShowOpenHABBinding()
    End Sub



    ''' <summary>
    ''' Die Items so aufbereiten, als könnte man sie im OH Item_Mapping verwenden
    ''' </summary>
    Private Sub ShowOpenHABBinding()
        Dim defVar As Integer
        Dim defChn As Integer

        ' Without a selection nothing happens; the context menu also disables this entry in that
        ' case.
        If lvDP.SelectedItems.Count = 0 Then Exit Sub

        ' Liste der angeklickten Geräte
        Dim lstDev As New List(Of frm_CreateOpenHABBinding.typeDeviceInfo)
        Dim fOHBinding As frm_CreateOpenHABBinding

        ' OpenHAB Binding Item_Mapping Form erzeugen
        fOHBinding = New frm_CreateOpenHABBinding(mHGServer)
        ' Each selected row is decoded back to channel and variable index and passed on as a
        ' separate entry.
        For Each tmpEintrag As ListViewItem In lvDP.SelectedItems
            Call Me.GetChannelAndParam(tmpEintrag, defChn, defVar)

            fOHBinding.AddDevice(Me.mHGServer, mDeviceID, defChn, defVar)
        Next

        ' Shown modally; Dispose is called explicitly because a form shown with ShowDialog is not
        ' disposed when it closes.
        fOHBinding.ShowDialog(Me)
        fOHBinding.Dispose()

    End Sub


    ''' <summary>
    ''' Aus einem ListViewItem heraus die Datenbank-Infos (Kanal und Parameter) als Integer zurückgegeben
    ''' </summary>
    Private Sub GetChannelAndParam(Eintrag As System.Windows.Forms.ListViewItem, ByRef retChannel As Integer, ByRef retParameter As Integer)
        ' -1 in both outputs means the row could not be decoded.
        If Eintrag Is Nothing Then
            retChannel = -1
            retParameter = -1
            Exit Sub
        End If
        ' "itm_3_5" splits into ["itm", "3", "5"]; a Name with too few parts or non-numeric parts
        ' throws in the Try blocks below and yields -1.
        Dim defInt() As String = Eintrag.Name.Split("_"c)
        ' Kanal
        Try
            retChannel = CInt(defInt(1))
        Catch ex As Exception
            retChannel = -1
            retParameter = -1
            Exit Sub
        End Try
        ' Variable
        Try
            ' A failed variable parse also resets the channel, so the caller gets either both
            ' values or neither.
            retParameter = CInt(defInt(2))
        Catch ex As Exception
            retChannel = -1
            retParameter = -1
        End Try
    End Sub


    Private Sub conMnulvDP_Opening(sender As Object, e As CancelEventArgs) Handles conMnulvDP.Opening
        ' Enables the binding entry only while at least one row is selected.
        conMnulvDPOpenHABBinding.Enabled = lvDP.SelectedItems.Count > 0
    End Sub
End Class
