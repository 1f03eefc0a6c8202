''' <summary>
''' Sortiert die Einträge eines ListView nach dem Text der Spalte SortColumn (ohne Groß-/Kleinschreibung).
''' Sind beide Texte Zahlen (z.B. die ID-Spalte), wird numerisch verglichen.
''' </summary>
Public Class cls_ListViewColumnSorter
    Implements IComparer

    Public Property SortColumn As Integer = 0
    Public Property Order As SortOrder = SortOrder.None

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        If Order = SortOrder.None Then Return 0

        Dim sX As String = SubItemText(CType(x, ListViewItem))
        Dim sY As String = SubItemText(CType(y, ListViewItem))
        Dim dX, dY As Double
        Dim iResult As Integer

        If Double.TryParse(sX, dX) And Double.TryParse(sY, dY) Then
            iResult = dX.CompareTo(dY)
        Else
            iResult = String.Compare(sX, sY, StringComparison.CurrentCultureIgnoreCase)
        End If

        If Order = SortOrder.Descending Then Return -iResult
        Return iResult
    End Function

    Private Function SubItemText(ByVal itm As ListViewItem) As String
        If SortColumn < itm.SubItems.Count Then Return itm.SubItems(SortColumn).Text
        Return ""
    End Function

End Class
