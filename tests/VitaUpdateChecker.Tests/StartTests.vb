''' <summary>
''' Checks start-up and shutdown of the main window. Settings are read from the cfg file beside the
''' exe, a Readme is written, and settings saved on close come back on the next start. Values that
''' are unreadable or missing fall back to their defaults without an error box.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartReadsSettingsAndWritesReadme()
        Dim readme = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "Readme.txt")
        ' Deleted first, so the check below shows that this start wrote it.
        IO.File.Delete(readme)
        Dim form = OpenForm("EditUrl=True" & vbCrLf & "EditUrlLink=http://127.0.0.1:1/np/" & vbCrLf)

        Assert.True(form.Visible)
        Assert.True(form.CheckBoxEdit.Checked)
        Assert.Equal("http://127.0.0.1:1/np/", form.TextBoxURLInput.Text)
        Assert.Contains("Title ID", IO.File.ReadAllText(readme))
        form.Close()
    End Sub

    <Fact>
    Public Sub SettingsSavedOnCloseAreRestoredOnNextStart()
        Dim form = OpenForm()
        form.Size = New Size(700, 420)
        form.Location = New Point(30, 40)
        ' Clicking the Size item hides that column; after the restart it has width 0 and is
        ' unticked.
        form.SizeToolStripMenuItem.PerformClick()
        form.Col_SHA1.DisplayIndex = 1
        form.TextBoxURLInput.Text = "http://127.0.0.1:1/np/"
        form.CheckBoxEdit.Checked = True
        form.Close()

        ' The file saved on close is written back unchanged, as the next start would find it.
        form = OpenForm(IO.File.ReadAllText(CfgPath))
        Assert.Equal(New Size(700, 420), form.Size)
        Assert.Equal(New Point(30, 40), form.Location)
        Assert.Equal(0, form.Col_Size.Width)
        Assert.False(form.SizeToolStripMenuItem.Checked)
        Assert.Equal(1, form.Col_SHA1.DisplayIndex)
        Assert.True(form.CheckBoxEdit.Checked)
        Assert.Equal("http://127.0.0.1:1/np/", form.TextBoxURLInput.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub MissingOrUnreadableSettingsTakeTheirDefaults()
        Dim failed = False
        ' Armed before the form opens, so an error box raised during loading would be caught and
        ' closed.
        Answer("Error!", Sub(box) failed = True)
        ' Boolean.TryParse rejects "yes" and the empty value, so EditUrl and ColumnsAutoResize
        ' take their defaults of False. The settings file has no EditUrlLink, so that setting
        ' keeps its default base.
        Dim form = OpenForm("EditUrl=yes" & vbCrLf & "ColumnsAutoResize=" & vbCrLf & "SimpleInterface=True" & vbCrLf)

        Assert.False(failed)
        Assert.False(form.CheckBoxEdit.Checked)
        Assert.False(FormMain.Configurations.ColumnsAutoResize)
        Assert.Equal("https://gs-sec.ww.np.dl.playstation.net/pl/np/", FormMain.Configurations.EditUrlLink)
        Assert.Equal(200, form.Col_Title.Width)
        Assert.Equal(38, form.ListViewUpdateList.Top)
        form.Close()
    End Sub

    <Fact>
    Public Sub AboutShowsItsMessage()
        Dim form = OpenForm()
        Dim answered = False
        ' PerformClick returns only after Answer has closed the About box.
        Answer("About", Sub(box) answered = True)
        form.ButtonAbout.PerformClick()

        Assert.True(answered)
        form.Close()
    End Sub

End Class
