''' <summary>
''' Feeds PARAM.SFO files to the main window and checks the title ID box. Files arrive by drag-drop,
''' through the DragDrop handler run by Raise, and through the Open button's dialog, answered by
''' ChooseFile. BinarySfo builds a minimal binary file in the layout SfoLoader reads. TextFile
''' writes XML or other text under any extension.
''' </summary>
Public Class SfoTests

    ''' <summary>A binary PARAM.SFO holding PARENTAL_LEVEL (uint32) and then TITLE_ID (text).</summary>
    Private Shared Function BinarySfo(ByVal titleId As String) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString & ".sfo")
        Using writer As New IO.BinaryWriter(IO.File.Create(path))
            ' The magic, then a 4-byte version.
            writer.Write(New Byte() {0, &H50, &H53, &H46, 1, 1, 0, 0})
            ' Key table at 52 = the 20-byte header + 2 entries of 16 bytes. Data table at 76 = 52
            ' + 24 key bytes (15 for PARENTAL_LEVEL and its NUL, 9 for TITLE_ID and its NUL). Two
            ' entries.
            writer.Write(52UI) : writer.Write(76UI) : writer.Write(2UI)
            ' Entry 1: key offset 0, format 0x0404 (uint32), 4 bytes used of 4, data offset 0.
            writer.Write(0US) : writer.Write(&H404US) : writer.Write(4UI) : writer.Write(4UI) : writer.Write(0UI)
            ' Entry 2: key offset 15, format text, 10 bytes used of 16, data at 4, right after the
            ' uint32. The NULs within the used length are trimmed on read.
            writer.Write(15US) : writer.Write(&H204US) : writer.Write(10UI) : writer.Write(16UI) : writer.Write(4UI)
            writer.Write(Text.Encoding.ASCII.GetBytes("PARENTAL_LEVEL" & ChrW(0) & "TITLE_ID" & ChrW(0)))
            writer.Write(1UI)
            ' Padded to the 16-byte max length, so the file ends where the last entry's data ends.
            writer.Write(Text.Encoding.ASCII.GetBytes(titleId.PadRight(16, ChrW(0))))
        End Using
        Return path
    End Function

    Private Shared Function TextFile(ByVal extension As String, ByVal content As String) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString & extension)
        IO.File.WriteAllText(path, content)
        Return path
    End Function

    Private Shared Sub Drop(ByVal form As FormMain, ByVal path As String)
        Drop(form, New DataObject(DataFormats.FileDrop, New String() {path}))
    End Sub

    Private Shared Sub Drop(ByVal form As FormMain, ByVal data As DataObject)
        Raise(form, "TextBoxTitleID_DragDrop", form.TextBoxTitleID, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    <Fact>
    Public Sub DroppedSfoOrXmlFillsTheTitleIdAndOtherFilesChangeNothing()
        Dim form = OpenForm()
        Drop(form, BinarySfo("PCSE00000"))
        Assert.Equal("PCSE00000", form.TextBoxTitleID.Text)

        ' TITLE_ID is read by its key, not by its position after APP_VER.
        Drop(form, TextFile(".xml", "<paramsfo><param key=""APP_VER"">01.00</param><param key=""TITLE_ID"">PCSB00123</param></paramsfo>"))
        Assert.Equal("PCSB00123", form.TextBoxTitleID.Text)

        ' None of these three drops is expected to change the box: an XML without TITLE_ID, a .sfo
        ' that is neither form, and dropped text that is not a file.
        Drop(form, TextFile(".sfx", "<paramsfo><param key=""APP_VER"">01.00</param></paramsfo>"))
        Drop(form, TextFile(".sfo", "not a param file"))
        Drop(form, New DataObject(DataFormats.StringFormat, "PCSE00000"))
        Assert.Equal("PCSB00123", form.TextBoxTitleID.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub OpenButtonReadsTheChosenSfo()
        Dim form = OpenForm()
        Dim sfo = BinarySfo("PCSB00123")
        ' Armed before the click, because the Open dialog runs inside it.
        Answer("Open", Sub(dialog) ChooseFile(dialog, sfo))
        form.ButtonOpenFile.PerformClick()

        Assert.Equal("PCSB00123", form.TextBoxTitleID.Text)

        Dim other = TextFile(".sfo", "<paramsfo><param key=""APP_VER"">01.00</param></paramsfo>")
        Answer("Open", Sub(dialog) ChooseFile(dialog, other))
        form.ButtonOpenFile.PerformClick()
        ' Through the Open button, a file without TITLE_ID empties the box rather than keeping the
        ' last ID.
        Assert.Equal("", form.TextBoxTitleID.Text)
        form.Close()
    End Sub

End Class
