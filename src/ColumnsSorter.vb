''' <summary>
''' Sorts the list by the clicked column. Each cell's Tag holds the raw value (the Size cell
''' keeps the byte count), so numbers compare as numbers and other text as text; the title
''' column has no Tag and sorts by its text. Clicking the same column again reverses the order.
''' </summary>
Public Class ColumnsSorter
    Implements IComparer

    Private ReadOnly listView As ListView
    Private sortColumn As Integer = -1
    Private sortOrder As SortOrder = SortOrder.Ascending

    Public Sub New(ByVal listView As ListView)
        Me.listView = listView
    End Sub

    Public Sub ListView_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)
        If e.Column = sortColumn Then
            sortOrder = If(sortOrder = SortOrder.Ascending, SortOrder.Descending, SortOrder.Ascending)
        Else
            sortColumn = e.Column
            sortOrder = SortOrder.Ascending
        End If

        listView.ListViewItemSorter = Me
        listView.Sort()
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim first = CellValue(DirectCast(x, ListViewItem))
        Dim second = CellValue(DirectCast(y, ListViewItem))
        Dim firstNumber, secondNumber As Double
        Dim result As Integer

        If Double.TryParse(first, firstNumber) AndAlso Double.TryParse(second, secondNumber) Then
            result = firstNumber.CompareTo(secondNumber)
        Else
            result = String.Compare(first, second, StringComparison.CurrentCultureIgnoreCase)
        End If

        Return If(sortOrder = SortOrder.Descending, -result, result)
    End Function

    Private Function CellValue(ByVal item As ListViewItem) As String
        Dim cell = item.SubItems(sortColumn)
        Return If(cell.Tag Is Nothing, cell.Text, cell.Tag.ToString)
    End Function

End Class
