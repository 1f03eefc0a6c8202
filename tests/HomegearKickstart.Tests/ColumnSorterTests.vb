Imports System.Reflection
Imports HomegearKickstart

''' <summary>
''' Sortierung der Geräteliste in frmMain per Klick auf den Spaltenkopf (lvDevices_ColumnClick).
''' </summary>
Public Class ColumnSorterTests

    'Geräte über frmMain.AddlvItem eintragen (ID, Name, ...), wie UpdateDeviceList es tut
    Private Shared Function NewMainForm() As frmMain
        Dim f As New frmMain()
        'Ohne Fensterhandle sortiert Mono den ListView nicht
        Dim h As IntPtr = f.lvDevices.Handle
        ' AddlvItem is not public, so it is picked by name and by its twelve parameters. The
        ' argument array below follows that parameter order, with ID first and name second.
        Dim add As MethodInfo = GetType(frmMain).GetMethods(BindingFlags.NonPublic Or BindingFlags.Instance).First(Function(m) m.Name = "AddlvItem" AndAlso m.GetParameters().Length = 12)
        ' A text sort of these IDs would give "1,10,2,33", and a case-sensitive sort of the names
        ' would give "Alpha,Delta,beta,gamma". The expected orders therefore prove a numeric sort
        ' and a case-insensitive sort.
        For Each d In {New Object() {10, "gamma"}, New Object() {2, "Alpha"}, New Object() {33, "beta"}, New Object() {1, "Delta"}}
            add.Invoke(f, New Object() {d(0), d(1), "SER" & d(0), "0001", "HM-LC-Sw1-FM", "Default", 0, False, False, "1.0", "1.0", "n/a"})
        Next
        Return f
    End Function

    Private Shared Sub ClickColumn(ByVal f As frmMain, ByVal column As Integer)
        ' The handler is private, so it is invoked with the list view as sender, as a click on the
        ' header would do.
        GetType(frmMain).GetMethod("lvDevices_ColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {f.lvDevices, New ColumnClickEventArgs(column)})
    End Sub

    Private Shared Function Column(ByVal f As frmMain, ByVal col As Integer) As String
        ' Joins one column's cell texts in their current display order, e.g. "1,2,10,33" after an
        ' ascending ID sort.
        Return String.Join(",", f.lvDevices.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(col).Text))
    End Function

    Public Sub TestIDColumnSortsNumericallyWithMarker()
        Using f As frmMain = NewMainForm()
            ClickColumn(f, 0)
            Check.Equal("1,2,10,33", Column(f, 0), "aufsteigend")
            Check.Equal("ID ▲", f.lvDevices.Columns(0).Text)
            Check.Equal("Name", f.lvDevices.Columns(1).Text)
            ' A second click on the same column reverses the order and turns the arrow.
            ClickColumn(f, 0)
            Check.Equal("33,10,2,1", Column(f, 0), "absteigend")
            Check.Equal("ID ▼", f.lvDevices.Columns(0).Text)
        End Using
    End Sub

    Public Sub TestOtherColumnSortsTextIgnoringCaseAndMovesMarker()
        Using f As frmMain = NewMainForm()
            ClickColumn(f, 0)
            ' Moving to another column starts it ascending and removes the arrow from the previous
            ' header.
            ClickColumn(f, 1)
            Check.Equal("Alpha,beta,Delta,gamma", Column(f, 1))
            Check.Equal("ID", f.lvDevices.Columns(0).Text)
            Check.Equal("Name ▲", f.lvDevices.Columns(1).Text)
        End Using
    End Sub

End Class
