''' <summary>
''' Zeigt im Spaltenkopf eines ListView einen Sortierpfeil an. Ohne Windows-DLL wird der Pfeil
''' als Zeichen (" ▲" / " ▼") an den Text des Spaltenkopfs angehängt.
''' </summary>
Public Class cls_ListViewColumnImage

    Public Enum HorizontalImageAlignment
        Left
        Right
    End Enum

    Public Enum WindowsArrow
        WIN_ARROW_NONE
        WIN_ARROW_UP
        WIN_ARROW_DOWN
    End Enum

    Private Const cArrowUp As String = " ▲"
    Private Const cArrowDown As String = " ▼"

    ''' <summary>
    ''' alignment, imageIndex, showArrow und imageList werden nicht ausgewertet; nur arrow bestimmt das Zeichen.
    ''' </summary>
    Public Sub SetColumnHeaderImage(ByVal listView As ListView, ByVal columnIndex As Integer, ByVal alignment As HorizontalImageAlignment, ByVal imageIndex As Integer, ByVal showArrow As Boolean, ByVal imageList As ImageList, ByVal arrow As WindowsArrow)
        Dim col As ColumnHeader = listView.Columns(columnIndex)
        Dim sText As String = col.Text

        'Vorherigen Pfeil entfernen
        If sText.EndsWith(cArrowUp) Or sText.EndsWith(cArrowDown) Then sText = sText.Substring(0, sText.Length - cArrowUp.Length)

        If arrow = WindowsArrow.WIN_ARROW_UP Then
            sText &= cArrowUp
        ElseIf arrow = WindowsArrow.WIN_ARROW_DOWN Then
            sText &= cArrowDown
        End If

        If col.Text <> sText Then col.Text = sText
    End Sub

End Class
