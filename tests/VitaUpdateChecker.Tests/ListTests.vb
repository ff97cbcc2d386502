''' <summary>
''' Exercises the result list after a check of PCSE00000 against the local server, which gives three
''' rows: the copy menus, clearing, header sorting, the columns menu, and size formatting. Cells are
''' read by SubItems index. Handlers that are not public run through Raise, as their events would
''' run them. Answer is armed before any click that opens a box, because that box opens inside the
''' click.
''' </summary>
Public Class ListTests

    ''' <summary>
    ''' Returns the texts of one column in the list's current row order, so the sort checks see the
    ''' order the list shows.
    ''' </summary>
    Private Shared Function Column(ByVal rows As ListView.ListViewItemCollection, ByVal index As Integer) As String()
        Return rows.Cast(Of ListViewItem).Select(Function(row) row.SubItems(index).Text).ToArray
    End Function

    Private Shared Sub ClickHeader(ByVal form As FormMain, ByVal index As Integer)
        ' Runs the list's own OnColumnClick, so every handler attached to ColumnClick runs,
        ' including the ColumnsSorter one.
        Raise(form.ListViewUpdateList, "OnColumnClick", New ColumnClickEventArgs(index))
    End Sub

    <Fact>
    Public Sub CopyMenusCopyTheSelectedRows()
        Dim form = OpenForm()
        Dim rows = CheckTitle(form, "PCSE00000")
        Dim nl = Environment.NewLine
        ' Ctrl+A through the key-up handler should select all three rows.
        Raise(form, "ListViewUpdateList_KeyUp", form.ListViewUpdateList, New KeyEventArgs(Keys.A Or Keys.Control))
        Assert.Equal(3, form.ListViewUpdateList.SelectedItems.Count)

        form.CopySizeToolStripMenuItem.PerformClick()
        ' Each selected row's size is followed by a newline, the last one too.
        Assert.Equal("716.80 KB" & nl & "251.00 MB" & nl & "5.00 GB" & nl, Clipboard.GetText())

        ' Leaves only the first row selected, so each copy below holds one row.
        rows(0).Selected = True
        rows(1).Selected = False
        rows(2).Selected = False
        form.CopyChangelogToolStripMenuItem.PerformClick()
        Assert.Equal(form.TextBoxChangelog.Text & nl, Clipboard.GetText())
        form.XMLLinkToolStripMenuItem.PerformClick()
        Assert.Equal(form.TextBoxURLOutput.Text & nl, Clipboard.GetText())

        ' Size moved to the front, after Title: "By Displayed Columns" follows the display order.
        form.Col_Size.DisplayIndex = 1
        form.CopyAllToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(item) item.Text = "By Displayed Columns").PerformClick()
        Assert.StartsWith(String.Join(nl, "Sample Game", "716.80 KB", "PCSE00000", "01.01", "v3.41", rows(0).SubItems(5).Text), Clipboard.GetText())
        form.CopyAllToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(item) item.Text = "By Default Columns").PerformClick()
        ' Default columns follow column index order, whatever DisplayIndex says.
        Assert.StartsWith(String.Join(nl, "Sample Game", "PCSE00000", "01.01", "v3.41", "716.80 KB"), Clipboard.GetText())
        ' After the row's values come the changelog and then an empty line.
        Assert.EndsWith(nl & "N/A" & nl & form.TextBoxChangelog.Text & nl & nl, Clipboard.GetText())
        form.Close()
    End Sub

    <Fact>
    Public Sub ClearAsksWhenConfiguredAndEmptiesListAndBoxes()
        Dim form = OpenForm("DisplayConfirmation=True" & vbCrLf)
        CheckTitle(form, "PCSE00000")
        ' No leaves all three rows in place.
        Answer("Confirmation", Sub(box) box.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "No").PerformClick())
        form.ButtonClear.PerformClick()
        Assert.Equal(3, form.ListViewUpdateList.Items.Count)

        Answer("Confirmation", Sub(box) box.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick())
        form.ButtonClear.PerformClick()

        Assert.Equal(0, form.ListViewUpdateList.Items.Count)
        ' The concatenation is empty only if all three boxes are empty.
        Assert.Equal("", form.TextBoxTitleID.Text & form.TextBoxURLOutput.Text & form.TextBoxChangelog.Text)
        Assert.False(form.ButtonExport.Enabled OrElse form.ButtonViewChangelog.Enabled)
        form.Close()
    End Sub

    <Fact>
    Public Sub HeaderClickSortsByRawValueAndAgainReverses()
        Dim form = OpenForm()
        Dim rows = CheckTitle(form, "PCSE00000")
        ' Column 8 compares as text, case-insensitively: "hybrid" sorts before "N/A" because h
        ' comes before n.
        ClickHeader(form, 8)
        Assert.Equal({"hybrid", "N/A", "N/A"}, Column(rows, 8))

        ClickHeader(form, 4)
        ' Size cells keep the byte count in their Tag and compare as numbers. Compared as text,
        ' "251.00 MB" would come first.
        Assert.Equal({"716.80 KB", "251.00 MB", "5.00 GB"}, Column(rows, 4))
        ' A second click on the same column reverses the order.
        ClickHeader(form, 4)
        Assert.Equal({"5.00 GB", "251.00 MB", "716.80 KB"}, Column(rows, 4))
        form.Close()
    End Sub

    <Fact>
    Public Sub ColumnsMenuTicksVisibleColumnsAndStaysClosedOverARow()
        Dim form = OpenForm()
        Dim rows = CheckTitle(form, "PCSE00000")
        ' A width of 0 counts as hidden, so the SHA1 item should be unticked.
        form.Col_SHA1.Width = 0
        ' The cursor is at the form's corner, not over a row, so the menu may open.
        Cursor.Position = form.PointToScreen(New Point(0, 0))
        form.ContextMenuColumns.Show(form, New Point(0, 0))
        Assert.True(form.ContextMenuColumns.Visible)
        Assert.False(form.SHA1ToolStripMenuItem.Checked)
        Assert.True(form.TypeToolStripMenuItem.Checked)
        form.ContextMenuColumns.Close()

        Dim row = rows(0).Bounds
        ' Inside row 0's bounds ColumnsClick cancels Opening, and the menu stays hidden.
        Cursor.Position = form.ListViewUpdateList.PointToScreen(New Point(row.X + 5, row.Y + 5))
        form.ContextMenuColumns.Show(form, New Point(0, 0))
        Assert.False(form.ContextMenuColumns.Visible)
        form.Close()
    End Sub

    <Fact>
    Public Sub SizeTextForEachUnit()
        Assert.Equal("512.00 B", Functions.GetSizeByFormat("512"))
        ' 1536 / 1024 = 1.5, so it shows as "1.50 KB".
        Assert.Equal("1.50 KB", Functions.GetSizeByFormat("1536"))
        Assert.Equal("1.00 MB", Functions.GetSizeByFormat("1048576"))
        ' 5368709120 is divided by 1024 three times to give 5, so GB.
        Assert.Equal("5.00 GB", Functions.GetSizeByFormat("5368709120"))
        ' Text that is not a number comes back unchanged.
        Assert.Equal("N/A", Functions.GetSizeByFormat("N/A"))
    End Sub

End Class
