''' <summary>
''' Checks the update address the main window builds from the title ID box. A typed ID has its
''' separators dropped, a short ID clears the address and turns off Check and Copy Link, and a
''' manual base replaces the default one until the default is restored.
''' </summary>
Public Class AddressTests

    Private Const Hash As String = "44c395d414ea74f0eda46921329961218ece3da155f7d65246bb4f6e38775dda"

    <Fact>
    Public Sub TitleIdBuildsTheAddressAndInvalidIdClearsIt()
        Dim form = OpenForm()
        ' The dash, underscore and space are expected to drop out, leaving PCSE00000 in the
        ' address.
        form.TextBoxTitleID.Text = "PCSE-000_0 0"

        Assert.Equal("https://gs-sec.ww.np.dl.playstation.net/pl/np/PCSE00000/" & Hash & "/PCSE00000-ver.xml", form.TextBoxURLOutput.Text)
        Assert.True(form.ButtonCheck.Enabled AndAlso form.ButtonCopyLink.Enabled)

        ' Eight characters, one short of the nine above, so the address empties.
        form.TextBoxTitleID.Text = "PCSE0000"
        Assert.Equal("", form.TextBoxURLOutput.Text)
        Assert.False(form.ButtonCheck.Enabled OrElse form.ButtonCopyLink.Enabled)
        form.Close()
    End Sub

    <Fact>
    Public Sub ManualBaseUrlBuildsOnTheTypedBaseUntilDefaultIsRestored()
        Dim form = OpenForm()
        form.TextBoxTitleID.Text = "PCSE00000"
        form.CheckBoxEdit.Checked = True
        ' The base has no trailing slash, yet the expected address has one before the title ID.
        form.TextBoxURLInput.Text = "http://127.0.0.1:1/base"

        Assert.Equal("http://127.0.0.1:1/base/PCSE00000/" & Hash & "/PCSE00000-ver.xml", form.TextBoxURLOutput.Text)

        ' Restoring the default also unticks the manual box, and the address is rebuilt from the
        ' default base.
        form.ButtonUrlDefault.PerformClick()
        Assert.False(form.CheckBoxEdit.Checked)
        Assert.Equal("https://gs-sec.ww.np.dl.playstation.net/pl/np/", form.TextBoxURLInput.Text)
        Assert.StartsWith("https://gs-sec.ww.np.dl.playstation.net/pl/np/PCSE00000/", form.TextBoxURLOutput.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub CopyLinkCopiesTheAddress()
        Dim form = OpenForm()
        form.TextBoxTitleID.Text = "PCSE00000"
        form.ButtonCopyLink.PerformClick()

        ' FormDriver's assembly attribute turns off parallel tests, so no other test can overwrite
        ' the shared clipboard here.
        Assert.Equal(form.TextBoxURLOutput.Text, Clipboard.GetText())
        form.Close()
    End Sub

End Class
