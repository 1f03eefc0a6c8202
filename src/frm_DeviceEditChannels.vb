' Lists the configuration parameters of one HomegearLib device in a list view, one group per
' channel. The constructor keeps the server and device ID and sets up the list columns. When the
' form is shown, Refreshparams fills the header labels and walks every channel and every config
' value of the device. For each value it builds the value, type, access and range texts and hands
' them to AddItem. AddItem adds one row to a channel group, which AssignlvGroup creates through
' GroupExists the first time it is needed. Column widths are fitted only after all rows are in.
Imports HomegearLib
Public Class frm_DeviceEditChannels
    ''' <summary>
    ''' Prefix of every row key; AddItem builds keys such as "itm_2_5" for channel 2, parameter 5,
    ''' so each channel and parameter index pair gets its own key.
    ''' </summary>
    Const clvItemKey As String = "itm"

    Private mDeviceID As Integer
    Private mHGServer As Homegear

    ''' <summary>
    ''' The six columns are added in a fixed order that AddItem's subitems and the column indexes 0
    ''' to 5 in Refreshparams rely on; reordering here would misplace values.
    ''' </summary>
    Private Sub InitListView(ByRef theListview As ListView)
        With theListview
            .Clear()
            .FullRowSelect = True
            .GridLines = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .ShowGroups = True
            .HideSelection = False
            .MultiSelect = False
            .View = View.Details
            .SmallImageList = imgListSmall
        End With


        ' These widths are provisional, because Refreshparams resizes every column once the rows
        ' are filled.
        With theListview.Columns
            .Add("colValueName", "Bezeichnung", 40)
            .Add("colValue", "Wert", 80, HorizontalAlignment.Right, -1)
            .Add("colWertTyp", "Typ", 80, HorizontalAlignment.Left, -1)
            .Add("colReadWrite", "Zugriff", 20, HorizontalAlignment.Center, -1)
            .Add("colMinValue", "Min", 20, HorizontalAlignment.Right, -1)
            .Add("colMaxValue", "Max", 20, HorizontalAlignment.Right, -1)
        End With

    End Sub

    ''' <summary>
    ''' InitializeComponent must run before InitForm, since InitListView uses lvParam and
    ''' imgListSmall, which only exist after it.
    ''' </summary>
    Public Sub New(ByRef HomeGServer As Homegear, ByVal DeviceID As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mHGServer = HomeGServer
        mDeviceID = DeviceID
        InitForm()

    End Sub
    Private Sub InitForm()
        InitListView(lvParam)

    End Sub

    ''' <summary>
    ''' WinForms raises Shown once, on first display, so the rows are built a single time per form
    ''' instance.
    ''' </summary>
    Private Sub frm_DeviceEditChannels_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Refreshparams()
    End Sub

    Private Sub Refreshparams()
        Dim tCurrentDevice As Device = mHGServer.Devices(mDeviceID)
        lblDeviceName.Text = tCurrentDevice.Name()
        lblHMDeviceType.Text = tCurrentDevice.TypeString
        ' When the installed and available firmware differ, for example "1.4" and "1.5", the label
        ' reads "1.4 (verfügbar: 1.5)".
        If tCurrentDevice.Firmware <> tCurrentDevice.AvailableFirmware Then
            lblFirmwareVersion.Text = tCurrentDevice.Firmware & " (verfügbar: " & tCurrentDevice.AvailableFirmware & ")"
        Else
            lblFirmwareVersion.Text = tCurrentDevice.Firmware
        End If

        Dim tCurrentChannel As Channel

        Dim ChannelID As Integer
        Dim ConfigParameterID As Integer

        Dim GroupName As String
        Dim GroupID As String

        ' Channel indexes run from 0 to Count - 1, so a device with no channels adds no rows; the
        ' same index names the group and goes into the row keys.
        For ChannelID = 0 To mHGServer.Devices(mDeviceID).Channels.Count - 1
            GroupName = "Kanal " & ChannelID
            ' GroupID is the stable lookup key for the group, while GroupName is only the header
            ' text assembled below.
            GroupID = "Chan" & ChannelID
            tCurrentChannel = mHGServer.Devices(mDeviceID).Channels(ChannelID)

            Dim ValueReadOnly As Boolean
            Dim ValueWriteable As Boolean

            ' This read-only flag from the channel's Variables only marks the group header; the
            ' access column of each row comes from that config value's own Writeable.
            ValueReadOnly = tCurrentChannel.Variables.IsReadOnly

            Dim channelTypeString As String = tCurrentChannel.TypeString
            'Aktuellen Wert lesen
            'Parameter in die einzelnen Kanäle aufteilen
            Dim ValueName As String
            Dim WertTyp As String
            Dim Wert As String

            Dim ValueMin As String
            Dim ValueMax As String

            Dim Unit As String
            Dim channelDirection As String = ""


            ' A direction outside these three cases leaves channelDirection empty, so the header
            ' then ends in ", ".
            Select Case tCurrentChannel.Direction
                Case HomegearLib.ChannelDirection.Sender
                    channelDirection = "Sender"
                Case HomegearLib.ChannelDirection.Receiver
                    channelDirection = "Empfänger"
                Case HomegearLib.ChannelDirection.None
                    channelDirection = "keine"
            End Select

            If ValueReadOnly = True Then GroupName = GroupName & " (schreibgeschützt)"

            ' For example, a read-only channel 1 of type "SWITCH" acting as receiver gets the
            ' header "Kanal 1 (schreibgeschützt), SWITCH, Empfänger".
            GroupName = GroupName & ", " & channelTypeString & ", " & channelDirection

            For ConfigParameterID = 0 To tCurrentChannel.Config.Values.Count - 1
                ValueName = tCurrentChannel.Config.Values(ConfigParameterID).Name 'Bezeichnung
                Unit = tCurrentChannel.Config.Values(ConfigParameterID).Unit
                ' Resetting per parameter stops texts carrying over from the previous row; a type
                ' not matched below keeps all four empty.
                Wert = ""
                ValueMin = ""
                ValueMax = ""
                WertTyp = ""

                Select Case tCurrentChannel.Config.Values(ConfigParameterID).Type
                    Case VariableType.typeAction

                        WertTyp = "Action"
                        Wert = ""
                    Case VariableType.typeBoolean

                        WertTyp = "Wahr/Falsch"
                        Wert = tCurrentChannel.Config.Values(ConfigParameterID).BooleanValue.ToString 'Wert
                    Case VariableType.typeFloat

                        WertTyp = "Dezimalzahl"
                        ' The "#,##0.0" format adds group separators and one decimal in the
                        ' current culture, so 1234.56 shows as 1,234.6 under en-US.
                        Wert = Format(tCurrentChannel.Config.Values(ConfigParameterID).DoubleValue, "#,##0.0") 'Wert
                        ValueMax = Format(tCurrentChannel.Config.Values(ConfigParameterID).MaxDouble, "#,##0.0")
                        ValueMin = Format(tCurrentChannel.Config.Values(ConfigParameterID).MinDouble, "#,##0.0")

                    Case VariableType.typeInteger

                        WertTyp = "Ganzzahl"
                        Wert = Format(tCurrentChannel.Config.Values(ConfigParameterID).IntegerValue, "#,##0") 'Wert
                        ValueMax = Format(tCurrentChannel.Config.Values(ConfigParameterID).MaxInteger, "#,##0")
                        ValueMin = Format(tCurrentChannel.Config.Values(ConfigParameterID).MinInteger, "#,##0")

                    Case VariableType.typeString

                        WertTyp = "Text"
                        Wert = tCurrentChannel.Config.Values(ConfigParameterID).StringValue 'Wert
                    Case VariableType.typeSelectionList
                        WertTyp = "Liste"
                        ' Shows the current index with its label, such as "2: Auto"; IntegerValue
                        ' indexes ValueList directly, so it must lie within the list.
                        Wert = tCurrentChannel.Config.Values(ConfigParameterID).IntegerValue & ": " & tCurrentChannel.Config.Values(ConfigParameterID).ValueList(tCurrentChannel.Config.Values(ConfigParameterID).IntegerValue)
                        'hier sind die verfügbaren Werte zu finden
                        Dim ListItemNr As Integer = 0
                        ' For selection lists the Min column holds every non-empty choice;
                        ' ListItemNr still counts empty entries, so "Off", "", "On" gives "0: Off,
                        ' 2: On".
                        ValueMin = ""
                        For Each element As String In tCurrentChannel.Config.Values(ConfigParameterID).ValueList
                            If element <> "" Then
                                If ValueMin <> "" Then ValueMin = ValueMin & ", "
                                ValueMin = ValueMin & ListItemNr.ToString & ": " & tCurrentChannel.Config.Values(ConfigParameterID).ValueList(ListItemNr)
                            End If
                            ListItemNr += 1
                        Next
                End Select
                ValueWriteable = tCurrentChannel.Config.Values(ConfigParameterID).Writeable

                ' The unit is appended after formatting, even to rows whose value text is empty.
                If Unit <> "" Then Wert = Wert & " " & Unit

                ' isReadable is always passed as True, so the access column here only ever shows
                ' "r/w" or "r/-".
                AddItem(ChannelID, ConfigParameterID, GroupID, GroupName, True, ValueWriteable, ValueName, WertTyp, Wert, ValueMin, ValueMax)

            Next
        Next


        ' The name column gets a fixed width, the access column is sized to its header, and the
        ' other columns are sized to their content.
        lvParam.Columns(0).Width = 200

        lvParam.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvParam.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvParam.Columns(3).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        lvParam.Columns(4).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lvParam.Columns(5).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub
    Private Sub AddItem(ChannelID As Integer, KeyID As Integer, GroupID As String, GroupName As String, isReadable As Boolean, isWriteable As Boolean, ValueName As String, WertTyp As String, Wert As String, MinValue As String, MaxValue As String)
        ' Each row starts with image 0 of the small image list, and its subitems follow the column
        ' order set in InitListView.
        With lvParam.Items.Add(clvItemKey & "_" & ChannelID.ToString & "_" & KeyID.ToString, ValueName, 0)
            .Group = AssignlvGroup(lvParam, GroupID, GroupName)
            .SubItems.Add(Wert)
            .SubItems.Add(WertTyp)

            If isReadable And isWriteable Then
                .SubItems.Add("r/w")
            ElseIf isReadable And Not isWriteable Then
                .SubItems.Add("r/-")
            ElseIf Not isReadable And isWriteable Then
                .SubItems.Add("-/w")
            Else
                .SubItems.Add("-/-")
            End If
            .SubItems.Add(MinValue)
            .SubItems.Add(MaxValue)
        End With

    End Sub

    ''' <summary>
    ''' Groups are stored under "grp" plus GroupID, so the lookup must use the same prefix; only the
    ''' first row of a channel sets the header text, and later GroupName values are ignored.
    ''' </summary>
    Private Function AssignlvGroup(ByRef theListView As ListView, GroupID As String, Groupname As String) As ListViewGroup
        If GroupExists(theListView, "grp" & GroupID) = False Then
            Return theListView.Groups.Add("grp" & GroupID, Groupname)
        Else
            Return theListView.Groups("grp" & GroupID)
        End If
    End Function
    ''' <summary>
    ''' Linear search of the groups by Name; with no groups it returns False.
    ''' </summary>
    Private Function GroupExists(theListView As ListView, GroupID As String) As Boolean

        For Each tGroup As ListViewGroup In theListView.Groups
            If tGroup.Name = GroupID Then Return True
        Next
        Return False
    End Function

End Class
