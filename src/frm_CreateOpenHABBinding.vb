' Builds openHAB item/binding text for a list of Homegear device variables, shows it in a text box
' and copies it to the clipboard. Entries are added through the constructor or AddDevice, each
' recording a device, channel and variable index with its writability and value type. When the
' form is shown, and whenever the complete-definition checkbox changes, RefreshBindingText
' rebuilds the text. CreateBindingText looks up names and serial numbers on the Homegear instance
' at that point, so every stored index must still be valid then.
Imports HomegearLib

Public Class frm_CreateOpenHABBinding

    ''' <summary>
    ''' Order of this list is the order of the lines in the generated text.
    ''' </summary>
    Private mDevices As List(Of typeDeviceInfo) ' devices to be monitored
    Private mHGServer As Homegear ' The homegear lib instance to access variable type infos

	Private Enum enumBindingType
		onlyBinding
		Complete
		asTemplate
	End Enum

    ''' <summary>
    ''' The caller's list is stored, not copied, so later AddDevice calls also add to it.
    ''' </summary>
    Public Sub New(ByRef HGServer As Homegear, ByVal Devices As List(Of typeDeviceInfo))
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mDevices = Devices
        mHGServer = HGServer
    End Sub

    Public Sub New(ByRef HGServer As Homegear)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mDevices = New List(Of typeDeviceInfo)
        mHGServer = HGServer
    End Sub

	Public Structure typeDeviceInfo
		Public DeviceID As Integer
		Public ChannelID As Integer
		Public ParameterID As Integer
		Public isReadonly As Boolean
		Public ValueType As VariableType
	End Structure

	''' <summary>
	''' The mHGServer parameter hides the field of the same name. ParameterID is used as a position
	''' in Variables.Values, not as a key.
	''' </summary>
	Public Sub AddDevice(ByRef mHGServer As Homegear, ByVal DeviceID As Integer, ByVal ChannelID As Integer, ByVal ParameterID As Integer)
		Dim DeviceInfo As typeDeviceInfo

		DeviceInfo.DeviceID = DeviceID
		DeviceInfo.ChannelID = ChannelID
		DeviceInfo.ParameterID = ParameterID

		' Writability and type are read once here. The generated text uses these stored values
		' even if the device changes later.
		DeviceInfo.isReadonly = Not mHGServer.Devices(DeviceID).Channels(ChannelID).Variables.Values(ParameterID).Writeable
		DeviceInfo.ValueType = mHGServer.Devices(DeviceID).Channels(ChannelID).Variables.Values(ParameterID).Type

		mDevices.Add(DeviceInfo)
	End Sub

    Private Sub tbTemplateText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTemplateText.TextChanged
        ' Copying is only allowed when there is text to copy.
        cmdCopyToClipboard.Enabled = Not (tbTemplateText.Text = "")
    End Sub

    Private Sub cmdCopyToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyToClipboard.Click
        Clipboard.SetText(tbTemplateText.Text)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The checkbox picks the binding type, so both callers get the same text for the same checkbox
    ''' state.
    ''' </summary>
    Private Sub RefreshBindingText()
        If chkCompleteDefinition.Checked Then
			tbTemplateText.Text = CreateBindingText(enumBindingType.Complete)
		Else
			tbTemplateText.Text = CreateBindingText(enumBindingType.onlyBinding)
		End If
    End Sub

    Private Function CreateBindingText(ByVal BindingType As enumBindingType) As String
		Dim mBindingText As String = ""

		' auf ungültige Items prüfen:
		Dim DeviceName As String = ""
		Dim Decimals As Integer = 0

		Dim ParameterName As String
		Dim SerialNumber As String

		For Each Device As typeDeviceInfo In mDevices
			' Entries with a negative channel or parameter index are skipped and produce no line.
			If Device.ChannelID >= 0 And Device.ParameterID >= 0 Then
				ParameterName = mHGServer.Devices(Device.DeviceID).Channels(Device.ChannelID).Variables.Values(Device.ParameterID).Name
				SerialNumber = mHGServer.Devices(Device.DeviceID).SerialNumber
				DeviceName = mHGServer.Devices(Device.DeviceID).Name

				' Entries are joined with CRLF, with no separator before the first one.
				If mBindingText <> "" Then mBindingText = mBindingText & vbCrLf

				' Whether the item prefix is written depends on the checkbox state at this point.
				If chkCompleteDefinition.Checked Then

					If Device.ValueType = VariableType.tDouble Then
						Decimals = GetDecimals(mHGServer.Devices(Device.DeviceID).Channels(Device.ChannelID).Variables.Values(Device.ParameterID).DoubleValue)
					Else
						Decimals = 0
					End If

					mBindingText = mBindingText & GetPreBindingText(Device.ValueType, Device.isReadonly, DeviceName, Decimals)
				End If
				' For example, serial "ABC", channel 1 and parameter STATE give
				' {homematic="address=ABC, channel=1, parameter=STATE"}.
				mBindingText = mBindingText & "{homematic=""address=" & SerialNumber & ", channel=" & Device.ChannelID.ToString & ", parameter=" & ParameterName & """}"
			End If
		Next

		Return mBindingText

	End Function

	''' <summary>
	''' Counts the digits after the point in the invariant-culture text. For example, 21.5 gives
	''' "21.5", a dot at index 2, and a result of 1. Both 20 and exponent forms such as "1E-05"
	''' contain no dot, so they give 0.
	''' </summary>
	Private Function GetDecimals(ByVal Number As Double) As Integer
		Dim mStr As String = Number.ToString(Globalization.CultureInfo.InvariantCulture)
		Dim mDot As Integer = mStr.IndexOf(".")
		If mDot <= 0 Then Return 0

		Return mStr.Substring(mDot + 1).Length
	End Function

	''' <summary>
	''' For a double named Temp with 1 decimal, this gives Number, a tab, then itmTemp "Temp [%.1f]"
	''' and a trailing tab. Boolean values become Contact when read-only and Switch otherwise.
	''' Strings and all other types give an empty prefix.
	''' </summary>
	Private Function GetPreBindingText(ByVal ValueType As VariableType, ByVal isReadOnly As Boolean, ByVal ItemName As String, ByVal Decimals As Integer) As String
		Dim mBindingText As String = ""

		Select Case ValueType
			Case VariableType.tDouble
				mBindingText = mBindingText & "Number" & vbTab & "itm" & ItemName & " """ & ItemName & " [%." & Decimals & "f]""" & vbTab
			Case VariableType.tInteger
				mBindingText = mBindingText & "Number" & vbTab & "itm" & ItemName & " """ & ItemName & " [%d]""" & vbTab
			Case VariableType.tBoolean
				If isReadOnly Then
					mBindingText = mBindingText & "Contact" & vbTab & "itm" & ItemName & " """ & ItemName & " [MAP(replaceme.map):%s]""" & vbTab & "<contact>" & vbTab
				Else
					mBindingText = mBindingText & "Switch" & vbTab & "itm" & ItemName & " """ & ItemName & " [MAP(replaceme.map):%s]""" & vbTab & "<switch>" & vbTab
				End If
			Case VariableType.tString

			Case Else

		End Select

		Return mBindingText

    End Function

    ''' <summary>
    ''' Builds the initial text once the form is visible.
    ''' </summary>
    Private Sub frm_CreateOpenHABBinding_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        RefreshBindingText()
    End Sub

    Private Sub chkCompleteDefinition_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompleteDefinition.CheckedChanged
        RefreshBindingText()
    End Sub


End Class
