''' <summary>
''' The columns menu is the list's ContextMenuStrip, so it would also open over a row, where
''' FormMain shows the copy menu instead. Opening is cancelled over a row; elsewhere each
''' column's item is ticked when that column is visible (width above zero). The items are in
''' the order of the columns.
''' </summary>
Public Class ColumnsClick

    Private ReadOnly listView As ListView
    Private ReadOnly contextMenuColumns As ContextMenuStrip

    Public Sub New(ByVal listView As ListView, ByVal contextMenuColumns As ContextMenuStrip)
        Me.listView = listView
        Me.contextMenuColumns = contextMenuColumns
    End Sub

    Public Sub ContextMenuColumns_Opening(ByVal sender As Object, ByVal e As ComponentModel.CancelEventArgs)
        Dim pointer = listView.PointToClient(Control.MousePosition)
        If listView.GetItemAt(pointer.X, pointer.Y) IsNot Nothing Then
            e.Cancel = True
            Return
        End If

        For i As Integer = 0 To listView.Columns.Count - 1
            DirectCast(contextMenuColumns.Items(i), ToolStripMenuItem).Checked = listView.Columns(i).Width > 0
        Next
    End Sub

End Class
