''' <summary>
''' Dialog for choosing a new interface for one device. The constructor stores the device details
''' and interfaces, then InitForm fills the label and the combo box with every interface ID. The
''' current interface is preselected. The caller reads SelectedInterface after the dialog closes.
''' </summary>
Public Class frm_DeviceChangeInterface

    Dim mDeviceID As Integer
    Dim mDeviceName As String
    Dim mDeviceSerialNumber As String
    Dim mDeviceCurrentInterface As String
    Dim mInterfaces As HomegearLib.Interfaces

    Public ReadOnly Property SelectedInterface As String
        Get
            ' Returns the chosen interface ID as text. It starts as the current interface when
            ' that ID is in the list.
            Return combNewInterface.SelectedItem.ToString

        End Get

    End Property

    Private Sub InitForm()
        lblDeviceName.Text = mDeviceName & " (ID: " & mDeviceID & ", " & mDeviceSerialNumber & ")"
        lblCurrentInterface.Text = mDeviceCurrentInterface

        Dim intf As HomegearLib.Interface
        For Each intf In mInterfaces.Values
            combNewInterface.Items.Add(intf.ID)
        Next

        ' If the current interface is not among the listed IDs, the combo box is left without a
        ' selection.
        combNewInterface.SelectedItem = mDeviceCurrentInterface
    End Sub

    Public Sub New(DeviceID As Integer, DeviceName As String, SerialNumber As String, DeviceCurrentInterface As String, Interfaces As HomegearLib.Interfaces)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mDeviceID = DeviceID
        mDeviceName = DeviceName
        mDeviceSerialNumber = SerialNumber
        mDeviceCurrentInterface = DeviceCurrentInterface
        mInterfaces = Interfaces

        InitForm()

    End Sub

End Class
