''' <summary>
''' Runs update checks against the local server from ServerBase. It checks the listed rows, the
''' not-found message, the changelog window, and the Save As export. CheckTitle returns once
''' ButtonCheck is enabled again, so the rows and boxes are final when the asserts run.
''' </summary>
Public Class UpdateTests

    <Fact>
    Public Sub CheckListsEveryPackageWithFormattedSizes()
        Dim form = OpenForm()
        Dim changedOn = -1
        ' Records the thread that sets the changelog text. The check below expects the test's own
        ' UI thread.
        AddHandler form.TextBoxChangelog.TextChanged, Sub() changedOn = Threading.Thread.CurrentThread.ManagedThreadId
        Dim rows = CheckTitle(form, "PCSE00000")

        Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, changedOn)
        Assert.Equal(3, rows.Count)
        ' The first five columns of the middle row, with the byte count shown as "251.00 MB".
        Assert.Equal({"Sample Game", "PCSE00000", "01.05", "v3.60", "251.00 MB"}, rows(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(5).Select(Function(s) s.Text).ToArray)
        ' The third row's version column is expected to carry a "(!)" suffix.
        Assert.Equal("v3.60 (!)", rows(2).SubItems(3).Text)
        Assert.Equal("hybrid", rows(2).SubItems(8).Text)
        ' The changelog box holds the address of changeinfo.xml under the title's folder on the
        ' server.
        Assert.Equal(ServerBase() & "PCSE00000/changeinfo.xml", form.TextBoxChangelog.Text)
        Assert.True(form.ButtonExport.Enabled)
        form.Close()
    End Sub

    <Fact>
    Public Sub UnknownTitleShowsNotFound()
        Dim form = OpenForm()
        Dim answered = False
        ' The not-found message is a box titled "Game Updater", and the list stays empty.
        Answer("Game Updater", Sub(box) answered = True)
        Dim rows = CheckTitle(form, "PCSE99999")

        Assert.True(answered)
        Assert.Equal(0, rows.Count)
        form.Close()
    End Sub

    <Fact>
    Public Sub ViewChangelogShowsEveryVersionCleaned()
        Dim form = OpenForm()
        CheckTitle(form, "PCSE00000")
        Dim shown As String = Nothing
        Answer("Changelog", Sub(dialog) shown = DirectCast(dialog, Changelog).TextBoxChangelog.Text)
        form.ButtonViewChangelog.PerformClick()

        Dim nl = Environment.NewLine
        ' Versions come newest first, each introduced by "v" and its number. The expected text
        ' keeps the spacing the window shows, including " . ".
        Assert.Equal("PCSE00000:" & nl & vbCrLf & "v01.05" & vbCrLf & "Fixed a crash in chapter 3. Improved loading times . " & nl &
                     vbCrLf & "v01.01" & vbCrLf & "First update. " & nl, shown)

        Dim expected = shown
        shown = Nothing
        ' The row menu should show the same text as the button, even with a single row selected.
        form.ListViewUpdateList.Items(2).Selected = True
        Answer("Changelog", Sub(dialog) shown = DirectCast(dialog, Changelog).TextBoxChangelog.Text)
        form.ViewChangelogToolStripMenuItem.PerformClick()
        Assert.Equal(expected, shown)
        form.Close()
    End Sub

    <Fact>
    Public Sub SaveAsWritesEveryRowWithItsChangelog()
        Dim form = OpenForm()
        CheckTitle(form, "PCSB00123")
        Dim target = IO.Path.Combine(IO.Path.GetTempPath(), "updates-" & Guid.NewGuid.ToString & ".txt")
        Answer("Save As", Sub(dialog) ChooseFile(dialog, target))
        form.ButtonExport.PerformClick()

        Dim nl = Environment.NewLine
        ' One row, one value per line, with no trailing newline. The package address uses the
        ' server's /pkg/ folder, and the last two values are empty, so the file ends in two
        ' newlines after N/A.
        Assert.Equal(String.Join(nl, "Second Sample", "PCSB00123", "01.02", "v3.21", "1.50 KB",
                                 "0a1b2c3d4e5f60718293a4b5c6d7e8f901234567", ServerBase().Replace("/np/", "/pkg/") & "EP0000-PCSB00123_00-SECONDSAMPLE0000-A0102-V0100.pkg",
                                 "EP0000-PCSB00123_00-SECONDSAMPLE0000", "N/A", "", ""), IO.File.ReadAllText(target))
        form.Close()
    End Sub

End Class
