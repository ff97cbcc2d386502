' Looks up game update listings for a title ID. The ID can be typed, dropped or read from a
' parameter file; it is normalised, hashed with HMAC-SHA256 and placed into a request URL, and a
' BackgroundWorker downloads and parses that URL into ListView rows plus a list of changelog URLs.
' RefreshUrl is the single point that rebuilds url_final and decides whether ButtonCheck may be
' used; DoWork reads url_final once, and RunWorkerCompleted re-enables the inputs that
' ButtonCheck_Click disabled. listOfChangelogs is shared by the worker and by the copy, export and
' view handlers, which match its entries to rows by testing whether a URL contains the row's title
' ID. Window geometry, column visibility, widths and order, and a few flags round-trip through a
' .cfg file beside the executable: it is loaded in FormMain_Load and written on FormClosing.
Imports System.ComponentModel
Imports VitaUpdateChecker.CFGFile
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions

''' <summary>
''' DO NOT TOUCH...All functions in this form...I repeat...DO NOT TOUCH ANYTHING in this form...!!!
''' </summary>
Public Class FormMain

#Region "Working thread"

    ''' <summary>
    ''' True while CheckBoxEdit is ticked; RefreshUrl then builds url_final from url_input instead
    ''' of the fixed template in url.
    ''' </summary>
    Private url_manual As Boolean
    ''' <summary>
    ''' Title ID with underscores, hyphens and spaces removed, set on every edit of TextBoxTitleID
    ''' and copied into each row's subitem 1, which every changelog lookup matches on.
    ''' </summary>
    Private tid As String
    ''' <summary>
    ''' Raw text of TextBoxURLInput, used as the base of the request URL only while url_manual is
    ''' set.
    ''' </summary>
    Private url_input As String
    ''' <summary>
    ''' Lower-case hex HMAC of the current tid, refreshed by RefreshUrl before the ID pattern is
    ''' checked.
    ''' </summary>
    Private tidHash As String
    ''' <summary>
    ''' Request URL that RefreshUrl last built and shows in TextBoxURLOutput; DoWork reads it at the
    ''' start of each check.
    ''' </summary>
    Private url_final As String
    ''' <summary>
    ''' Template whose two %tid% placeholders and one %hash% placeholder RefreshUrl fills when
    ''' manual editing is off; manual mode rebuilds the same path shape after url_input.
    ''' </summary>
    Private ReadOnly url As String = "https://gs-sec.ww.np.dl.playstation.net/pl/np/%tid%/%hash%/%tid%-ver.xml"
    ''' <summary>
    ''' HMAC key for HMACHash256; the %hash% segment of every request URL is derived from these
    ''' bytes, so changing any of them changes every URL built.
    ''' </summary>
    Private ReadOnly pkey() As Byte = New Byte() {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, _
                                                    &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
    ''' <summary>
    ''' Changelog URLs gathered by every check since the last clear, in the order found. Only
    ''' ButtonClear removes entries, so repeated checks can add the same URL again, and each
    ''' consumer deduplicates on its own.
    ''' </summary>
    Private listOfChangelogs As New ArrayList

    ''' <summary>
    ''' Computes HMAC-SHA256 over the ASCII bytes of np_ followed by the ID and renders the 32-byte
    ''' digest as 64 lower-case hex digits. The prefix is part of the signed message, so hashing the
    ''' bare ID gives a different result. Case is not folded: an ID typed in lower case hashes
    ''' differently from its upper-case form, even though both pass the pattern in RefreshUrl.
    ''' </summary>
    Private Function HMACHash256(ByVal tid As String) As String

        Dim message = "np_" & tid
        Dim strBuilder = New StringBuilder
        Dim encoder = New ASCIIEncoding

        Using hmac As New HMACSHA256(pkey)
            Dim value() As Byte = encoder.GetBytes(message)
            Dim digested() As Byte = hmac.ComputeHash(value)
            For offset As Integer = 0 To digested.Length - 1
                ' X2 pads each byte to two digits, so 10 becomes 0A and the string stays 64
                ' characters long before ToLower turns it into 0a.
                strBuilder.Append(digested(offset).ToString("X2"))
            Next
        End Using

        Return strBuilder.ToString.ToLower

    End Function

    ''' <summary>
    ''' Locks the inputs that feed url_final and the list while a check runs; RunWorkerCompleted
    ''' turns the same six back on. The IsBusy test matters because RefreshUrl can re-enable
    ''' ButtonCheck mid-run, for example when TextBoxURLInput, which stays enabled, is edited.
    ''' </summary>
    Private Sub ButtonCheck_Click(sender As Object, e As EventArgs) Handles ButtonCheck.Click
        If BackgroundWorkerUpdateChecker.IsBusy = False Then
            ButtonUrlDefault.Enabled = False
            ButtonOpenFile.Enabled = False
            ButtonCheck.Enabled = False
            ButtonClear.Enabled = False
            TextBoxTitleID.Enabled = False
            CheckBoxEdit.Enabled = False

            ButtonAbout.Focus()

            BackgroundWorkerUpdateChecker.RunWorkerAsync()
        End If
    End Sub

    Private Sub ButtonAbout_Click(sender As Object, e As EventArgs) Handles ButtonAbout.Click

        Dim msg = New StringBuilder

        msg.AppendLine("Vita Game Update Checker by QUABETOR (c) 2015")
        msg.AppendLine("Special Thanks to Kestrel :)")

        MessageBox.Show(msg.ToString, "About", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Opens the homepage through the shell's default handler; a launch failure is shown as a
    ''' warning instead of propagating.
    ''' </summary>
    Private Sub ButtonHomepage_Click(sender As Object, e As EventArgs) Handles ButtonHomepage.Click
        Try
            Process.Start("https://sites.google.com/site/garvanix/")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Openning URL...!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It downloads the XML at url_final and scans it five times, each
    ''' time with a fresh XmlReader over the same string because a reader only moves forward: the
    ''' first title, every package element, every hybrid_package element, every changeinfo element,
    ''' and the numbered changeinfo_00 to changeinfo_20 elements. Rows reach the ListView through
    ''' Invoke, while changelog URLs go straight into listOfChangelogs. An exception anywhere, from
    ''' the download to a malformed attribute, ends the scan with one message box, and rows already
    ''' added stay in the list.
    ''' </summary>
    Private Sub BackgroundWorkerUpdateChecker_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorkerUpdateChecker.DoWork

        ' DoWork changes the ListView, the changelog box and the export button through Invoke,
        ' on the window's thread. This shared setting turns off the cross-thread check for every
        ' control in the process, and nothing turns it back on.
        Control.CheckForIllegalCrossThreadCalls = False

        Try

            Dim fcontent As String = ""

            ' Copied once so that RefreshUrl changing url_final during the run cannot split the
            ' rows between two URLs; this value also fills each row's last subitem.
            Dim urlUsed As String = url_final

            ' A new WebClient is created on each run. DownloadString blocks this worker thread,
            ' not the window, and throws on network or HTTP errors, which land in the Catch below.
            Dim client As WebClient = New WebClient()
            client.Encoding = Encoding.UTF8

            fcontent = client.DownloadString(urlUsed)

            Dim Title As String = ""
            Dim changelogUrl As String = ""
            Dim psHash As String = "N/A"

            ' Only the first title element is read, and it labels every row, package and hybrid
            ' alike. Without a title element, ReadElementContentAsString throws and the whole
            ' check reports nothing found.
            Using reader = XmlReader.Create(New StringReader(fcontent))
                reader.ReadToFollowing("title")

                Title = reader.ReadElementContentAsString
            End Using

            Using reader = XmlReader.Create(New StringReader(fcontent))
                reader.ReadToFollowing("package")

                ' Attributes are taken by position, not by name: id, size, sha1, link and version,
                ' then the values kept as buildver and firmware. A document that reorders or drops
                ' attributes therefore shifts every field. The loop runs while the reader sits on
                ' an element with attributes; when no further package exists, ReadToFollowing
                ' leaves the reader at end of file, where HasAttributes is false.
                Do While reader.HasAttributes
                    reader.MoveToFirstAttribute()
                    Dim id = reader.Value
                    reader.MoveToNextAttribute()
                    Dim sizeRaw = reader.Value
                    Dim sizeFinal = Functions.GetSizeByFormat(sizeRaw)
                    reader.MoveToNextAttribute()
                    Dim sha1Value = reader.Value
                    reader.MoveToNextAttribute()
                    Dim pslink = reader.Value
                    reader.MoveToNextAttribute()
                    ' Hex reads the attribute as a number, and its first three hex digits become a
                    ' dotted version: 16842752 is 1010000 in hex, which gives 101 and then v1.01.
                    ' A value shorter than three hex digits makes Substring throw and ends the
                    ' check.
                    Dim ver = "v" & Hex(reader.Value).Substring(0, 3).Insert(1, ".")
                    ' Overwritten on each package, so hybrid rows later show the last package's
                    ' version marked (!), or N/A when there was no package.
                    psHash = ver & " (!)" 'The file hash ID...smthing like 0155

                    reader.MoveToNextAttribute()
                    Dim buildver = reader.Value
                    ' Equal neighbouring values are blanked to N/A: the build value when it
                    ' matches the version text, and the firmware value when it matches the build
                    ' value after that substitution.
                    buildver = If(buildver = ver, "N/A", buildver)

                    reader.MoveToNextAttribute()
                    Dim firmware = reader.Value
                    firmware = If(firmware = buildver, "N/A", firmware)

                    ' Subitem order defines the columns: 0 title, 1 title ID, 2 id, 3 version, 4
                    ' size, 5 sha1, 6 link, 7 build, 8 firmware, 9 request URL. The copy menu
                    ' handlers address these indices, and every changelog lookup uses subitem 1.
                    ' Each Tag holds the raw value, so the size Tag keeps sizeRaw while the text
                    ' shows the formatted size.
                    Dim item As New ListViewItem(Title)
                    item.SubItems.Add(tid).Tag = tid
                    item.SubItems.Add(id).Tag = id
                    item.SubItems.Add(ver).Tag = ver
                    item.SubItems.Add(sizeFinal).Tag = sizeRaw
                    item.SubItems.Add(sha1Value).Tag = sha1Value
                    item.SubItems.Add(pslink).Tag = pslink
                    item.SubItems.Add(buildver).Tag = buildver
                    item.SubItems.Add(firmware).Tag = firmware
                    item.SubItems.Add(urlUsed).Tag = urlUsed
                    item.Tag = Title 'tag we use for the changelog...

                    ' The blocking Invoke runs the add on the window's thread, so rows appear one
                    ' by one in document order.
                    Invoke(New MethodInvoker(Sub() ListViewUpdateList.Items.Add(item)))

                    ' With auto-resize on, every column is refitted to its content after each
                    ' added row.
                    If Configurations.ColumnsAutoResize Then _
                        Invoke(New MethodInvoker(Sub() ListViewUpdateList.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)))

                    reader.ReadToFollowing("package")
                Loop
            End Using

            'Here we read the SFO...(some games are saved as hybrid_packages and have the same version as the eboot's except the CID one
            'whoever got games with the same version for eboot as for CID... will not be a problem :)

            Using reader = XmlReader.Create(New StringReader(fcontent))
                ' Hybrid entries fill the same ten subitems in a different order: 2 gets the
                ' version parsed from the id, 3 the last package version, 5 firmware, 6 id, 7 sha1
                ' and 8 the word hybrid. A column's meaning therefore depends on the kind of row.
                reader.ReadToFollowing("hybrid_package")

                Do While reader.HasAttributes
                    ' On an element, MoveToNextAttribute lands on the first attribute, so this
                    ' matches MoveToFirstAttribute in the package loop; the positions here are
                    ' size, firmware, id and sha1.
                    reader.MoveToNextAttribute()
                    Dim sizeRaw = reader.Value
                    Dim sizeFinal = Functions.GetSizeByFormat(sizeRaw)
                    reader.MoveToNextAttribute()
                    Dim firmware = reader.Value
                    reader.MoveToNextAttribute()
                    Dim id = reader.Value
                    reader.MoveToNextAttribute()
                    Dim sha1Value = reader.Value

                    Dim verCid As String = "N/A"
                    ' Takes the four digits after -A in the id and puts a dot after the first two:
                    ' an id containing -A0102 gives 01.02. Without that pattern the row shows N/A.
                    Dim reg As New Regex("(?<cid>-A)(?<ver>\d\d\d\d)")
                    Dim regMatch = reg.Match(id)
                    If regMatch.Success Then
                        verCid = regMatch.Groups("ver").Value.Insert(2, ".")
                    End If

                    Dim item As New ListViewItem(Title)
                    item.SubItems.Add(tid).Tag = tid
                    item.SubItems.Add(verCid).Tag = verCid
                    item.SubItems.Add(psHash).Tag = psHash
                    item.SubItems.Add(sizeFinal).Tag = sizeRaw
                    item.SubItems.Add(firmware).Tag = firmware
                    item.SubItems.Add(id).Tag = id
                    item.SubItems.Add(sha1Value).Tag = sha1Value
                    item.SubItems.Add("hybrid").Tag = "hybrid"
                    item.SubItems.Add(urlUsed).Tag = urlUsed
                    item.Tag = Title
                    Invoke(New MethodInvoker(Sub() ListViewUpdateList.Items.Add(item)))

                    If Configurations.ColumnsAutoResize Then _
                        Invoke(New MethodInvoker(Sub() ListViewUpdateList.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)))

                    reader.ReadToFollowing("hybrid_package")
                Loop

            End Using

            ' The first attribute of each changeinfo element is taken as a changelog URL. Every
            ' non-empty one is listed, and the text box, whose TextChanged enables
            ' ButtonViewChangelog, ends up holding the last one found.
            Using reader = XmlReader.Create(New StringReader(fcontent))
                reader.ReadToFollowing("changeinfo")
                Do While reader.HasAttributes
                    reader.MoveToFirstAttribute()
                    changelogUrl = reader.Value
                    reader.ReadToFollowing("changeinfo")

                    If changelogUrl <> "" Then
                        listOfChangelogs.Add(changelogUrl)

                        Invoke(New MethodInvoker(Sub() TextBoxChangelog.Text = If(changelogUrl <> "", changelogUrl, "No changelog available!")))

                    End If
                Loop
            End Using
            'This is the sum from all indexed changelogs...

            For x = 0 To 20
                Dim changeX As String = ""
                ' Runs once per name from changeinfo_00 to changeinfo_20 (x is formatted to two
                ' digits, so 7 becomes 07), which is 21 names, each scanned from the start of the
                ' document. Numbered URLs are listed but never shown in the text box.
                Using reader = XmlReader.Create(New StringReader(fcontent))
                    reader.ReadToFollowing("changeinfo_" & x.ToString("00"))
                    Do While reader.HasAttributes
                        reader.MoveToFirstAttribute()
                        changeX = reader.Value
                        reader.ReadToFollowing("changeinfo_" & x.ToString("00"))

                        If changeX <> "" Then
                            listOfChangelogs.Add(changeX)
                        End If
                    Loop
                End Using
            Next

            ' Export is enabled only when the whole scan finished. A failed run does not disable
            ' it, so the button stays on after an earlier successful check until ButtonClear.
            Invoke(New MethodInvoker(Sub() ButtonExport.Enabled = True))

        Catch ex As Exception
            ' Every failure, including a missing title or an unparsable version, reports the same
            ' not-found message. This MessageBox.Show is called from the worker thread, not
            ' through Invoke.
            MessageBox.Show("No Game/Update were found!", "Game Updater", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End Try

    End Sub


    ''' <summary>
    ''' Serialises the window state for the cfg file. Size.ToString gives {Width=800, Height=600},
    ''' which is stored with colons as {Width:800, Height:600}. A maximised window stores only the
    ''' word Maximized, and a minimised one falls through to its current Size. Location becomes, for
    ''' example, {X:10,Y:20}.
    ''' </summary>
    Private Function GetMyAppSizeLocation(ByVal appWin As MyApp) As String
        Select Case appWin
            Case MyApp.Size
                Dim pre = Me.Size.ToString.Replace("=", ":")

                If Me.WindowState = FormWindowState.Normal Then
                    Return pre
                ElseIf Me.WindowState = FormWindowState.Maximized Then
                    Return "Maximized"
                End If

                Return pre
            Case MyApp.Location
                Return Me.Location.ToString.Replace("=", ":")
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Inverse of GetMyAppSizeLocation. The string is split on the comma and stripped of labels and
    ''' braces, and Val reads the leading number, skipping spaces and stopping at a stray brace: '
    ''' Height:600}' becomes ' 600}' and then 600. A part containing a minus sign is ignored, so
    ''' negative positions are not restored. An empty value splits into one part and changes
    ''' nothing.
    ''' </summary>
    Private Sub SetMyAppSizeLocation(ByVal value As String, ByVal appWin As MyApp)
        Dim sizeParts(), locationParts() As String
        Dim x1, y1, x2, y2 As Integer
        Select Case appWin
            Case MyApp.Size
                If value <> "Maximized" Then
                    sizeParts = value.Split(",")
                    If sizeParts.Length >= 2 Then
                        If Not sizeParts(0).Contains("-") AndAlso Not sizeParts(1).Contains("-") Then
                            x1 = Val(sizeParts(0).Replace("Width:", "").Replace("{", "").Replace("}", ""))
                            y1 = Val(sizeParts(1).Replace("Height:", ""))
                            Me.Size = New Size(x1, y1)
                        End If
                    End If
                Else
                    Me.WindowState = FormWindowState.Maximized
                End If
            Case MyApp.Location
                locationParts = value.Split(",")
                If locationParts.Length >= 2 Then
                    If Not locationParts(0).Contains("-") AndAlso Not locationParts(1).Contains("-") Then
                        x2 = Val(locationParts(0).Replace("X:", "").Replace("{", "").Replace("}", ""))
                        y2 = Val(locationParts(1).Replace("Y:", "").Replace("{", "").Replace("}", ""))
                        ' StartPosition has to be Manual, or the form's own start placement takes
                        ' over from the restored Location when the window is shown.
                        Me.StartPosition = FormStartPosition.Manual
                        Me.Location = New Point(x2, y2)
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Selects which half of the window geometry the two helpers read or write.
    ''' </summary>
    Enum MyApp
        Size
        Location
    End Enum

    ''' <summary>
    ''' Process-wide settings held in Shared fields and used without an instance. LoadCFG fills
    ''' them, FormMain_Load, DoWork and ColumnsResize read them, and SaveCFG writes some back from
    ''' here and others from live controls.
    ''' </summary>
    Public Structure Configurations
        Public Shared WindowsSize As String
        Public Shared WindowsLocation As String
        ''' <summary>
        ''' The three column strings hold one pipe-separated entry per ListView column index.
        ''' LoadColumns indexes them up to the column count, so each needs at least that many
        ''' entries.
        ''' </summary>
        Public Shared ColumnsVisible As String
        Public Shared ColumnsSize As String
        Public Shared ColumnsOrder As String
        Public Shared ColumnsAutoResize As Boolean
        Public Shared EditUrl As Boolean
        Public Shared EditUrlLink As String
        Public Shared SimpleInterface As Boolean
        Public Shared DisplayConfirmation As Boolean
    End Structure

    ''' <summary>
    ''' Path of the settings file; FormMain_Load sets it before LoadCFG runs, and LoadCFG and
    ''' SaveCFG both read it.
    ''' </summary>
    Private CFGFilePath As String

    ''' <summary>
    ''' Reads the settings file into Configurations, giving each key a value to start from and a
    ''' type. The column strings given here describe nine columns, all visible, in natural order. An
    ''' exception is shown in a message box, and the keys after the failing one are not read.
    ''' </summary>
    Public Sub LoadCFG()
        Try
            Dim CFG As New CFGFile(CFGFilePath, Encoding.UTF8)
            CFG.Load()

            Configurations.WindowsSize = CFG.GetKeyValue("WindowsSize", "", Types.Strings)
            Configurations.WindowsLocation = CFG.GetKeyValue("WindowsLocation", "", Types.Strings)
            Configurations.ColumnsVisible = CFG.GetKeyValue("ColumnsVisible", "True|True|True|True|True|True|True|True|True", Types.Strings)
            Configurations.ColumnsSize = CFG.GetKeyValue("ColumnsSize", "200|100|90|95|85|65|75|85|60", Types.Strings)
            Configurations.ColumnsOrder = CFG.GetKeyValue("ColumnsOrder", "0|1|2|3|4|5|6|7|8", Types.Strings)
            Configurations.ColumnsAutoResize = CFG.GetKeyValue("ColumnsAutoResize", False, Types.Booleans)
            Configurations.EditUrl = CFG.GetKeyValue("EditUrl", False, Types.Booleans)
            Configurations.EditUrlLink = CFG.GetKeyValue("EditUrlLink", "https://gs-sec.ww.np.dl.playstation.net/pl/np/", Types.Strings)
            Configurations.SimpleInterface = CFG.GetKeyValue("SimpleInterface", False, Types.Booleans)
            Configurations.DisplayConfirmation = CFG.GetKeyValue("DisplayConfirmation", False, Types.Booleans)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the current state, not only Configurations: geometry from the window, visibility from
    ''' the column menu's check marks, widths and display order from the ListView, and EditUrl and
    ''' the base URL from their controls. Each list is joined with pipes and the trailing pipe is
    ''' cut off, so widths 200 and 100 build 200|100| and are saved as 200|100; an empty list stays
    ''' empty.
    ''' </summary>
    Private Sub SaveCFG()
        Try

            Dim CFG As New CFGFile(CFGFilePath, Encoding.UTF8)
            CFG.AddKey("WindowsSize", GetMyAppSizeLocation(MyApp.Size))
            CFG.AddKey("WindowsLocation", GetMyAppSizeLocation(MyApp.Location))
            Dim sb As New StringBuilder
            ' The menu item at index i stands for column i, the same pairing LoadColumns relies
            ' on; DirectCast throws if an item is not a ToolStripMenuItem.
            For i As Integer = 0 To contextMenuColumns.Items.Count - 1
                sb.Append(DirectCast(contextMenuColumns.Items(i), ToolStripMenuItem).Checked).Append("|")
            Next
            CFG.AddKey("ColumnsVisible", If(sb.ToString.Trim.Length > 0, sb.ToString.Substring(0, sb.ToString.Length - 1), ""))
            sb = New StringBuilder
            For i As Integer = 0 To ListViewUpdateList.Columns.Count - 1
                sb.Append(ListViewUpdateList.Columns.Item(i).Width).Append("|")
            Next
            CFG.AddKey("ColumnsSize", If(sb.ToString.Trim.Length > 0, sb.ToString.Substring(0, sb.ToString.Length - 1), ""))
            sb = New StringBuilder
            For i As Integer = 0 To ListViewUpdateList.Columns.Count - 1
                sb.Append(ListViewUpdateList.Columns.Item(i).DisplayIndex).Append("|")
            Next
            CFG.AddKey("ColumnsOrder", If(sb.ToString.Trim.Length > 0, sb.ToString.Substring(0, sb.ToString.Length - 1), ""))

            CFG.AddKey("ColumnsAutoResize", Configurations.ColumnsAutoResize)
            CFG.AddKey("EditUrl", CheckBoxEdit.Checked)
            CFG.AddKey("EditUrlLink", TextBoxURLInput.Text)
            CFG.AddKey("SimpleInterface", Configurations.SimpleInterface)
            CFG.AddKey("DisplayConfirmation", Configurations.DisplayConfirmation)

            CFG.Save()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the window's thread after DoWork returns or fails, and turns back on the six inputs
    ''' ButtonCheck_Click disabled.
    ''' </summary>
    Private Sub BackgroundWorkerUpdateChecker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerUpdateChecker.RunWorkerCompleted

        ButtonOpenFile.Enabled = True
        ButtonUrlDefault.Enabled = True
        ButtonCheck.Enabled = True
        ButtonClear.Enabled = True
        TextBoxTitleID.Enabled = True
        CheckBoxEdit.Enabled = True

    End Sub

    ''' <summary>
    ''' The cfg path and settings come first because every later step reads Configurations. Setting
    ''' TextBoxURLInput.Text and CheckBoxEdit.Checked fires their change handlers, so url_input and
    ''' url_manual are in place before any title ID is typed.
    ''' </summary>
    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Swaps the executable's extension for .cfg, so C:\Tools\Checker.exe gives
        ' C:\Tools\Checker.cfg.
        CFGFilePath = Application.ExecutablePath.Replace(Path.GetExtension(Application.ExecutablePath), ".cfg")

        LoadCFG()

        SetMyAppSizeLocation(Configurations.WindowsSize, MyApp.Size)
        SetMyAppSizeLocation(Configurations.WindowsLocation, MyApp.Location)
        'ListView Theme
        ListViewTheme.SetTheme(ListViewUpdateList)
        'TextBox Text
        SetCueText.SetCue(TextBoxTitleID, "Type Title ID or Drop PARAM.SFO here...")

        ' The simple layout moves the list to (12, 38) and adds 78 pixels to its height.
        If Configurations.SimpleInterface Then
            ListViewUpdateList.Location = New Point(12, 38)
            ListViewUpdateList.Size = New Size(ListViewUpdateList.Width, ListViewUpdateList.Height + 78)
        End If

        If Configurations.EditUrl Then
            TextBoxURLInput.Text = Configurations.EditUrlLink
        End If

        ' Raises CheckedChanged when the value differs, which sets url_manual, enables or greys
        ' the URL box and rebuilds the URL.
        CheckBoxEdit.Checked = Configurations.EditUrl

        ' ColumnsResize acts only when rows exist, so at startup it leaves the widths LoadColumns
        ' set.
        LoadColumns()

        ColumnsResize()

        Try
            ' Rewrites Readme.txt beside the executable from an embedded resource on every start;
            ' a write error is swallowed and startup continues.
            File.WriteAllText(Path.GetDirectoryName(Application.ExecutablePath) & Path.DirectorySeparatorChar & "Readme.txt", My.Resources.readme)
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Header-click sorting and the column menu's Opening logic live in ColumnsSorter and
    ''' ColumnsClick. They are attached here, after the form is first shown, and the handlers keep
    ''' their instances alive.
    ''' </summary>
    Private Sub FormMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'ListView Sorter
        Dim sorter = New ColumnsSorter(ListViewUpdateList)
        AddHandler Me.ListViewUpdateList.ColumnClick, AddressOf sorter.ListView_ColumnClick
        Dim columnClick = New ColumnsClick(ListViewUpdateList, Me.ContextMenuColumns)
        AddHandler Me.ContextMenuColumns.Opening, AddressOf columnClick.ContextMenuColumns_Opening
        Me.ResizeRedraw = True  'refresh bg when resizing

    End Sub

    ''' <summary>
    ''' Settings are saved before the confirmation, so they are written even when the user then
    ''' cancels the close. The prompt appears only when the list has rows and DisplayConfirmation is
    ''' on, with No as the default button.
    ''' </summary>
    Private Sub FormMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveCFG()
        If ListViewUpdateList.Items.Count > 0 Then
            If Configurations.DisplayConfirmation Then
                ' VB string literals have no escape sequences, so the \n markers are replaced with
                ' vbCrLf to produce the blank line.
                Dim result As DialogResult = MessageBox.Show("The Application will be Closed...\n\nDo you want to continue?".Replace("\n", vbCrLf), "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If result = DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the saved column strings by index: menu check mark, width, Tag and DisplayIndex.
    ''' Column 0 is forced visible, and a saved width of 0 or less falls back to 200. Hidden columns
    ''' get width 0 and Tag 0, but their DisplayIndex is still applied so the order survives. Val
    ''' turns a non-numeric entry into 0. BeginUpdate and EndUpdate bracket the changes so the list
    ''' repaints once.
    ''' </summary>
    Private Sub LoadColumns()

        ListViewUpdateList.BeginUpdate()
        Dim colsVisibles() As String = Configurations.ColumnsVisible.Split("|")
        Dim colsSize() As String = Configurations.ColumnsSize.Split("|")
        Dim colsOrder() As String = Configurations.ColumnsOrder.Split("|")

        For w As Integer = 0 To ListViewUpdateList.Columns.Count - 1
            If w = 0 Then
                DirectCast(contextMenuColumns.Items(w), ToolStripMenuItem).Checked = True 'always visible
                ListViewUpdateList.Columns.Item(w).Width = If(Val(colsSize(w)) > 0, Val(colsSize(w)), 200)
                ListViewUpdateList.Columns.Item(w).Tag = If(Val(colsSize(w)) > 0, Val(colsSize(w)), 200)
                ' Only a positive saved index is used for column 0, so both 0 and unreadable
                ' values give 0.
                ListViewUpdateList.Columns.Item(w).DisplayIndex = If(Val(colsOrder(w)) > 0, Val(colsOrder(w)), 0)
            Else
                If colsVisibles(w).ToUpper = "TRUE" Then
                    DirectCast(contextMenuColumns.Items(w), ToolStripMenuItem).Checked = True
                    ListViewUpdateList.Columns.Item(w).Width = Val(colsSize(w))
                    ListViewUpdateList.Columns.Item(w).Tag = Val(colsSize(w))
                    ListViewUpdateList.Columns.Item(w).DisplayIndex = Val(colsOrder(w))
                Else
                    DirectCast(contextMenuColumns.Items(w), ToolStripMenuItem).Checked = False
                    ListViewUpdateList.Columns.Item(w).Width = 0
                    ListViewUpdateList.Columns.Item(w).Tag = 0
                    ListViewUpdateList.Columns.Item(w).DisplayIndex = Val(colsOrder(w))
                End If
            End If
        Next

        ListViewUpdateList.EndUpdate()
    End Sub

    ''' <summary>
    ''' With auto-resize on and rows present, fits each column the menu shows to its content and
    ''' sets unchecked ones to 0. The loop starts at 1, so column 0 keeps its width.
    ''' </summary>
    Private Sub ColumnsResize()
        ListViewUpdateList.BeginUpdate()
        If Configurations.ColumnsAutoResize Then
            If ListViewUpdateList.Items.Count > 0 Then
                For z As Integer = 1 To contextMenuColumns.Items.Count - 1
                    If DirectCast(contextMenuColumns.Items(z), ToolStripMenuItem).Checked Then
                        ListViewUpdateList.Columns.Item(z).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                    Else
                        ListViewUpdateList.Columns.Item(z).Width = 0
                    End If

                Next
            End If
        End If

        ListViewUpdateList.EndUpdate()
    End Sub

    ''' <summary>
    ''' While column 0 is narrower than 100 pixels, any column width drag is cancelled.
    ''' </summary>
    Private Sub ListViewUpdateList_ColumnWidthChanging(sender As Object, e As ColumnWidthChangingEventArgs) Handles ListViewUpdateList.ColumnWidthChanging
        If ListViewUpdateList.Columns.Item(0).Width < 100 Then
            e.Cancel = True
            e.NewWidth = 200
        Else
            e.NewWidth = ListViewUpdateList.Columns.Item(e.ColumnIndex).Width
        End If
    End Sub

    ''' <summary>
    ''' Whenever a width change leaves column 0 under 100 pixels, it is set back to 200, so the
    ''' title column cannot be dragged out of sight. Setting the width raises this event again, but
    ''' the second pass finds 200 and stops.
    ''' </summary>
    Private Sub ListViewUpdateList_ColumnWidthChanged(sender As Object, e As ColumnWidthChangedEventArgs) Handles ListViewUpdateList.ColumnWidthChanged
        If ListViewUpdateList.Columns.Item(0).Width < 100 Then
            ListViewUpdateList.Columns.Item(0).Width = 200
        End If
    End Sub

    ''' <summary>
    ''' Ticking a column in the menu fits it to its header text, and unticking sets its width to 0,
    ''' which is how columns are hidden throughout this form; the eight handlers below repeat the
    ''' same rule for their own columns. Nothing happens until the window handle exists.
    ''' </summary>
    Private Sub TitleToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles TitleToolStripMenuItem.CheckedChanged
        If Me.IsHandleCreated Then
            If TitleToolStripMenuItem.Checked Then
                Col_Title.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            Else
                Col_Title.Width = 0
                ' AutoResize with None leaves the width at the 0 just set.
                Col_Title.AutoResize(ColumnHeaderAutoResizeStyle.None)
            End If
        End If
    End Sub

    Private Sub TitleIDToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles TitleIDToolStripMenuItem.CheckedChanged
        If Me.IsHandleCreated Then
            If TitleIDToolStripMenuItem.Checked Then
                Col_TitleID.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            Else
                Col_TitleID.Width = 0
                Col_TitleID.AutoResize(ColumnHeaderAutoResizeStyle.None)
            End If
        End If
    End Sub

    Private Sub VersionToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles VersionToolStripMenuItem.CheckedChanged
        If Me.IsHandleCreated Then
            If VersionToolStripMenuItem.Checked Then
                Col_Version.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            Else
                Col_Version.Width = 0
                Col_Version.AutoResize(ColumnHeaderAutoResizeStyle.None)
            End If
        End If
    End Sub

    Private Sub FirmwareToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles FirmwareToolStripMenuItem.CheckedChanged
        If Me.IsHandleCreated Then
            If FirmwareToolStripMenuItem.Checked Then
                Col_Firmware.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            Else
                Col_Firmware.Width = 0
                Col_Firmware.AutoResize(ColumnHeaderAutoResizeStyle.None)
            End If
        End If
    End Sub

    Private Sub SizeToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles SizeToolStripMenuItem.CheckedChanged
        If Me.IsHandleCreated Then
            If SizeToolStripMenuItem.Checked Then
                Col_Size.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            Else
                Col_Size.Width = 0
                Col_Size.AutoResize(ColumnHeaderAutoResizeStyle.None)
            End If
        End If
    End Sub

    Private Sub SHA1ToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles SHA1ToolStripMenuItem.CheckedChanged
        If Me.IsHandleCreated Then
            If SHA1ToolStripMenuItem.Checked Then
                Col_SHA1.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            Else
                Col_SHA1.Width = 0
                Col_SHA1.AutoResize(ColumnHeaderAutoResizeStyle.None)
            End If
        End If
    End Sub

    Private Sub PSNLinkToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles PSNLinkToolStripMenuItem.CheckedChanged
        If Me.IsHandleCreated Then
            If PSNLinkToolStripMenuItem.Checked Then
                Col_PSNLink.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            Else
                Col_PSNLink.Width = 0
                Col_PSNLink.AutoResize(ColumnHeaderAutoResizeStyle.None)
            End If
        End If
    End Sub

    Private Sub ContentIDToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles ContentIDToolStripMenuItem.CheckedChanged
        If Me.IsHandleCreated Then
            If ContentIDToolStripMenuItem.Checked Then
                Col_ContentID.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            Else
                Col_ContentID.Width = 0
                Col_ContentID.AutoResize(ColumnHeaderAutoResizeStyle.None)
            End If
        End If
    End Sub

    Private Sub TypeToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles TypeToolStripMenuItem.CheckedChanged
        If Me.IsHandleCreated Then
            If TypeToolStripMenuItem.Checked Then
                Col_Type.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            Else
                Col_Type.Width = 0
                Col_Type.AutoResize(ColumnHeaderAutoResizeStyle.None)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Every change to the base URL, including the ones set in code by FormMain_Load and
    ''' ButtonUrlDefault, rebuilds the request URL.
    ''' </summary>
    Private Sub TextBoxURLInput_TextChanged(sender As Object, e As EventArgs) Handles TextBoxURLInput.TextChanged
        url_input = TextBoxURLInput.Text
        RefreshUrl()
    End Sub

    ''' <summary>
    ''' Separators are stripped before validation and hashing, so ABCD_12345 and ABCD-12345 both
    ''' become ABCD12345. Case is kept and still affects the hash.
    ''' </summary>
    Private Sub TextBoxTitleID_TextChanged(sender As Object, e As EventArgs) Handles TextBoxTitleID.TextChanged
        tid = TextBoxTitleID.Text.Replace("_", "").Replace("-", "").Replace(" ", "")
        RefreshUrl()
    End Sub

    ''' <summary>
    ''' The URL box is editable only in manual mode, and its background colour follows the same
    ''' flag.
    ''' </summary>
    Private Sub CheckBoxEdit_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxEdit.CheckedChanged
        TextBoxURLInput.Enabled = CheckBoxEdit.Checked
        url_manual = CheckBoxEdit.Checked
        If url_manual Then
            TextBoxURLInput.BackColor = Color.White
        Else
            ' The same grey the designer gives the read-only boxes.
            TextBoxURLInput.BackColor = Color.FromArgb(244, 244, 244)
        End If
        RefreshUrl()
    End Sub

    ''' <summary>
    ''' Recomputes url_final from tid, tidHash and the manual flag, and decides whether ButtonCheck
    ''' and ButtonCopyLink may be used. Both buttons are switched off and the previous check's
    ''' changelog box is cleared first, so every return path leaves them off unless the ID is valid.
    ''' </summary>
    Private Sub RefreshUrl()
        ButtonCopyLink.Enabled = False
        ButtonCheck.Enabled = False
        TextBoxChangelog.Clear()

        ButtonViewChangelog.Enabled = False

        If TextBoxTitleID.Text <> "" Then
            ' The hash is computed before validation, so it is also computed for partial IDs that
            ' the pattern then rejects.
            tidHash = HMACHash256(tid)

            ' Accepts nine characters, ignoring case: four letters then five digits, or five
            ' letters then four digits. ABCD12345 and ABCDE1234 pass, ABCD1234 does not. An ID
            ' that fails leaves the output box empty and both buttons off.
            Dim reg1 As New Regex("^[A-Z]{4}\d{5}$|^[A-Z]{4}[A-Z]\d{4}$", RegexOptions.IgnoreCase)
            Dim regMatch = reg1.Match(tid)

            If Not regMatch.Success Then
                TextBoxURLOutput.Clear()
                ButtonCopyLink.Enabled = False
                ButtonCheck.Enabled = False
                Return
            End If

            ButtonCopyLink.Enabled = True
            ButtonCheck.Enabled = True

            ' In manual mode the fixed path is appended to the user's base, with a slash added
            ' only if the base lacks one, so a base with and without a trailing slash give the
            ' same URL. The Replace calls apply only to the literal path, not to url_input.
            If url_manual Then
                If url_input.EndsWith("/") Then
                    url_final = url_input & "%tid%/%hash%/%tid%-ver.xml".Replace("%tid%", tid).Replace("%hash%", tidHash)
                Else
                    url_final = url_input & "/%tid%/%hash%/%tid%-ver.xml".Replace("%tid%", tid).Replace("%hash%", tidHash)
                End If
            Else
                url_final = url.Replace("%tid%", tid).Replace("%hash%", tidHash)
            End If

            TextBoxURLOutput.Text = url_final
        Else
            TextBoxChangelog.Clear()
            TextBoxURLOutput.Clear()
            ButtonCopyLink.Enabled = False
            ButtonCheck.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Clears only when rows exist, after an optional confirmation. Clearing TextBoxTitleID runs
    ''' RefreshUrl through TextChanged. listOfChangelogs is emptied together with the rows, so later
    ''' matching cannot pick up URLs from earlier checks.
    ''' </summary>
    Private Sub ButtonClear_Click(sender As Object, e As EventArgs) Handles ButtonClear.Click
        If ListViewUpdateList.Items.Count > 0 Then
            If Configurations.DisplayConfirmation Then
                Dim result As DialogResult = MessageBox.Show("The list will be Cleared...\n\nDo you want to continue?".Replace("\n", vbCrLf), "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If result = DialogResult.No Then
                    Return
                End If
            End If
            TextBoxTitleID.Clear()
            TextBoxURLOutput.Clear()
            TextBoxChangelog.Clear()
            ListViewUpdateList.Items.Clear()
            listOfChangelogs.Clear()

            ButtonCheck.Enabled = False
            ButtonExport.Enabled = False

            ButtonViewChangelog.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The copy menu opens only on a right-click that lands on an item.
    ''' </summary>
    Private Sub ListViewUpdateList_MouseUp(sender As Object, e As MouseEventArgs) Handles ListViewUpdateList.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If ListViewUpdateList.GetItemAt(e.X, e.Y) IsNot Nothing Then
                ContextMenuStripCopy.Show(ListViewUpdateList, e.Location.X, e.Location.Y)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 0 is the item's own Text, so it has its own helper; the other copy items pass the
    ''' subitem index of columns 1 to 9 as DoWork filled them.
    ''' </summary>
    Private Sub CopyTitleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyTitleToolStripMenuItem.Click
        CopySelectedToClipboard()
    End Sub

    Private Sub CopyTitleIDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyTitleIDToolStripMenuItem.Click
        CopySelectedSubitemToClipboard(1)
    End Sub

    Private Sub CopyVersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyVersionToolStripMenuItem.Click
        CopySelectedSubitemToClipboard(2)
    End Sub

    Private Sub CopyFirmwareToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyFirmwareToolStripMenuItem.Click
        CopySelectedSubitemToClipboard(3)
    End Sub

    Private Sub CopySizeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopySizeToolStripMenuItem.Click
        CopySelectedSubitemToClipboard(4)
    End Sub

    Private Sub CopySHA1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopySHA1ToolStripMenuItem.Click
        CopySelectedSubitemToClipboard(5)
    End Sub

    Private Sub CopyPSNLinkToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyPSNLinkToolStripMenuItem.Click
        CopySelectedSubitemToClipboard(6)
    End Sub

    Private Sub CopyContentIDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyContentIDToolStripMenuItem.Click
        CopySelectedSubitemToClipboard(7)
    End Sub

    Private Sub CopyTypeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyTypeToolStripMenuItem.Click
        CopySelectedSubitemToClipboard(8)
    End Sub

    Private Sub XMLLinkToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles XMLLinkToolStripMenuItem.Click
        ' Subitem 9 holds the request URL in both package and hybrid rows.
        CopySelectedSubitemToClipboard(9)
    End Sub

    ''' <summary>
    ''' For each selected row, takes the first listed changelog URL that contains the row's title ID
    ''' and is not already taken, so two selected rows with the same ID pick up two different URLs
    ''' in list order. URLs containing changeinfo_ are then left out, and the rest go to the
    ''' clipboard one per line.
    ''' </summary>
    Private Sub CopyChangelogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyChangelogToolStripMenuItem.Click
        Dim matchingChangelogs As New ArrayList
        For j As Integer = 0 To ListViewUpdateList.SelectedItems.Count - 1
            For k As Integer = 0 To listOfChangelogs.Count - 1
                If listOfChangelogs.Item(k).ToString.Contains(ListViewUpdateList.SelectedItems(j).SubItems(1).Text) Then
                    If Not matchingChangelogs.Contains(listOfChangelogs.Item(k).ToString) Then
                        matchingChangelogs.Add(listOfChangelogs.Item(k).ToString)
                        Exit For
                    End If
                End If
            Next
        Next
        Dim sbuilder = New StringBuilder
        For i As Integer = 0 To matchingChangelogs.Count - 1
            If Not matchingChangelogs(i).ToString.Contains("changeinfo_") Then
                sbuilder.Append(matchingChangelogs(i).ToString).AppendLine()
            End If
        Next
        ' Clipboard.SetText rejects an empty string, so this throws when no plain changelog
        ' matched.
        My.Computer.Clipboard.SetText(sbuilder.ToString)
    End Sub

    Private Sub UseColumnsOrderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UseColumnsOrderToolStripMenuItem.Click
        CopyAllToClipboardInOrder()
    End Sub

    Private Sub IgnoreColumnsOrderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IgnoreColumnsOrderToolStripMenuItem.Click
        CopyAllToClipboardIgnoreOrder()
    End Sub


    ''' <summary>
    ''' Writes each selected row as one line per column in index order, regardless of how the
    ''' headers were rearranged, then every distinct changelog URL containing that row's title ID,
    ''' then a blank line. The matching list is rebuilt from all selected rows on each pass and then
    ''' filtered back to the current row, which gives the same URLs as matching the current row
    ''' alone.
    ''' </summary>
    Private Sub CopyAllToClipboardIgnoreOrder()

        Dim theList As New StringBuilder

        For i As Integer = 0 To ListViewUpdateList.SelectedItems.Count - 1
            For w As Integer = 0 To ListViewUpdateList.Columns.Count - 1
                theList.Append(ListViewUpdateList.SelectedItems(i).SubItems(w).Text).AppendLine()
            Next

            Dim matchingChangelogs As New ArrayList
            For j As Integer = 0 To ListViewUpdateList.SelectedItems.Count - 1
                For k As Integer = 0 To listOfChangelogs.Count - 1
                    If listOfChangelogs.Item(k).ToString.Contains(ListViewUpdateList.SelectedItems(j).SubItems(1).Text) Then
                        If Not matchingChangelogs.Contains(listOfChangelogs.Item(k).ToString) Then
                            matchingChangelogs.Add(listOfChangelogs.Item(k).ToString)
                        End If
                    End If
                Next
            Next

            For l As Integer = 0 To matchingChangelogs.Count - 1
                If matchingChangelogs(l).ToString.Contains(ListViewUpdateList.SelectedItems(i).SubItems(1).Text) Then
                    theList.Append(matchingChangelogs(l).ToString).AppendLine()
                End If
            Next

            theList.AppendLine()

        Next
        My.Computer.Clipboard.SetText(theList.ToString)
    End Sub

    ''' <summary>
    ''' Copies the title text of each selected row, one per line.
    ''' </summary>
    Private Sub CopySelectedToClipboard()

        Dim theList As New StringBuilder

        For i As Integer = 0 To ListViewUpdateList.SelectedItems.Count - 1
            theList.Append(ListViewUpdateList.SelectedItems(i).Text).AppendLine()
        Next

        My.Computer.Clipboard.SetText(theList.ToString)
    End Sub

    ''' <summary>
    ''' Copies one subitem from each selected row, one per line, using the fixed subitem order
    ''' DoWork writes.
    ''' </summary>
    Private Sub CopySelectedSubitemToClipboard(subitem As Integer)

        Dim theList As New StringBuilder

        For i As Integer = 0 To ListViewUpdateList.SelectedItems.Count - 1
            theList.Append(ListViewUpdateList.SelectedItems(i).SubItems(subitem).Text).AppendLine()
        Next

        My.Computer.Clipboard.SetText(theList.ToString)
    End Sub

    ''' <summary>
    ''' Works like CopyAllToClipboardIgnoreOrder, but the column lines follow the on-screen header
    ''' order.
    ''' </summary>
    Private Sub CopyAllToClipboardInOrder()

        Dim theList As New StringBuilder

        Dim orderBuilder As New StringBuilder

        For w As Integer = 0 To ListViewUpdateList.Columns.Count - 1
            If w = ListViewUpdateList.Columns.Count Then
                orderBuilder.Append(ListViewUpdateList.Columns.Item(w).DisplayIndex)
            Else
                orderBuilder.Append(ListViewUpdateList.Columns.Item(w).DisplayIndex).Append("|")
            End If
        Next

        ' Every index gets a trailing pipe, leaving an empty last element after Split, which
        ' matches no display position.
        Dim arrOrder = orderBuilder.ToString.Split("|")

        ' arrOrder(c) holds column c's display position, so IndexOf finds the column shown at
        ' position w. With display indexes 0, 2, 1 the string is 0|2|1| and arrOrder is {0, 2, 1,
        ' empty}; position 1 maps to column 2 and position 2 to column 1.
        For i As Integer = 0 To ListViewUpdateList.SelectedItems.Count - 1
            For w As Integer = 0 To ListViewUpdateList.Columns.Count - 1
                ' Output slot w takes the subitem of the column displayed at position w.
                theList.Append(ListViewUpdateList.SelectedItems(i).SubItems(Array.IndexOf(arrOrder, w.ToString)).Text).AppendLine()
            Next

            Dim matchingChangelogs As New ArrayList
            For j As Integer = 0 To ListViewUpdateList.SelectedItems.Count - 1
                For k As Integer = 0 To listOfChangelogs.Count - 1
                    If listOfChangelogs.Item(k).ToString.Contains(ListViewUpdateList.SelectedItems(j).SubItems(1).Text) Then
                        If Not matchingChangelogs.Contains(listOfChangelogs.Item(k).ToString) Then
                            matchingChangelogs.Add(listOfChangelogs.Item(k).ToString)
                        End If
                    End If
                Next
            Next

            For l As Integer = 0 To matchingChangelogs.Count - 1
                If matchingChangelogs(l).ToString.Contains(ListViewUpdateList.SelectedItems(i).SubItems(1).Text) Then
                    theList.Append(matchingChangelogs(l).ToString).AppendLine()
                End If
            Next

            theList.AppendLine()

        Next
        My.Computer.Clipboard.SetText(theList.ToString)
    End Sub

    ''' <summary>
    ''' Opens the first listed changelog URL whose text contains the single selected row's title ID.
    ''' The list and the button are disabled around the read, because ReadChangelog processes window
    ''' messages while it waits, and clicks handled during that wait would otherwise start another
    ''' read.
    ''' </summary>
    Private Sub ViewChangelogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewChangelogToolStripMenuItem.Click
        If ListViewUpdateList.SelectedItems.Count = 1 Then
            For i As Integer = 0 To listOfChangelogs.Count - 1
                If listOfChangelogs(i).ToString.Contains(ListViewUpdateList.SelectedItems(0).SubItems(1).Text) Then
                    ListViewUpdateList.Enabled = False
                    ButtonViewChangelog.Enabled = False
                    ' Changelog is the default form instance; its text box is filled before
                    ' ShowDialog, which blocks until the dialog closes.
                    Changelog.TextBoxChangelog.Text = ReadChangelog(listOfChangelogs.Item(i).ToString)
                    Changelog.ShowDialog()
                    ButtonViewChangelog.Enabled = True
                    ListViewUpdateList.Enabled = True
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the URL currently in TextBoxChangelog, which after a check is the last changeinfo URL
    ''' found.
    ''' </summary>
    Private Sub ButtonViewChangelog_Click(sender As Object, e As EventArgs) Handles ButtonViewChangelog.Click
        If TextBoxChangelog.Text <> "" Then
            ListViewUpdateList.Enabled = False
            ButtonViewChangelog.Enabled = False
            Changelog.TextBoxChangelog.Text = ReadChangelog(TextBoxChangelog.Text)
            Changelog.ShowDialog()
            ButtonViewChangelog.Enabled = True
            ListViewUpdateList.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps the button in step with the box, whether DoWork fills it or RefreshUrl or ButtonClear
    ''' clears it.
    ''' </summary>
    Private Sub TextBoxChangelog_TextChanged(sender As Object, e As EventArgs) Handles TextBoxChangelog.TextChanged
        If TextBoxChangelog.Text = "" Then
            ButtonViewChangelog.Enabled = False
        Else
            ButtonViewChangelog.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The view item needs exactly one selected row; with none selected it keeps its last state.
    ''' </summary>
    Private Sub ContextMenuStripCopy_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStripCopy.Opening
        If ListViewUpdateList.SelectedItems.Count > 1 Then
            ViewChangelogToolStripMenuItem.Enabled = False
        ElseIf ListViewUpdateList.SelectedItems.Count = 1 Then
            ViewChangelogToolStripMenuItem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+A selects every row inside one update, so the list redraws once.
    ''' </summary>
    Private Sub ListViewUpdateList_KeyUp(sender As Object, e As KeyEventArgs) Handles ListViewUpdateList.KeyUp
        If e.KeyData = (Keys.A Or Keys.Control) Then
            ListViewUpdateList.BeginUpdate()

            For j As Integer = 0 To ListViewUpdateList.Items.Count - 1
                ListViewUpdateList.Items(j).Selected = True
            Next

            ListViewUpdateList.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Fetches a changelog on a second thread while the window thread keeps processing messages. It
    ''' polls every millisecond with DoEvents until the thread ends, then returns the text the
    ''' lambda stored. The caller sees a blocking call, yet its own event handlers can run during
    ''' it. Errors come back as the exception message inside the returned text, not as an exception.
    ''' </summary>
    Private Function ReadChangelog(ByVal changelogUrl As String) As String
        Dim changelogText As String = ""
        Dim readerThread = New Threading.Thread(Sub() changelogText = ReadChangelogThread(changelogUrl))
        ' As a background thread it does not keep the process alive if the app exits while it
        ' runs.
        readerThread.IsBackground = True
        readerThread.Start()

        Me.Focus()

        Do Until readerThread.IsAlive = False
            Threading.Thread.Sleep(1)
            Application.DoEvents()
        Loop

        Return changelogText
    End Function

    ''' <summary>
    ''' Downloads the changelog XML and turns each changes element into a version heading and one
    ''' line of plain text. The first attribute is the version. In the element's text, tag-like runs
    ''' are replaced by spaces, whitespace is collapsed and a leading space is dropped, so
    ''' '&lt;p&gt;Fixed  a bug&lt;/p&gt;' ends as 'Fixed a bug ' with the trailing space kept. Any
    ''' error, including a repeated version that Dictionary.Add refuses, returns the exception's
    ''' message as the text.
    ''' </summary>
    Private Function ReadChangelogThread(ByVal changelogUrl As String) As String
        Try

            Dim sbuilder = New StringBuilder
            Dim changesByVersion = New Dictionary(Of String, String)

            Dim fcontent As String = ""

            Dim client As WebClient = New WebClient()
            client.Encoding = Encoding.UTF8

            fcontent = client.DownloadString(changelogUrl)

            Dim xrSettings As New XmlReaderSettings
            ' DTDs are parsed, but with no resolver external DTDs and entities are not fetched;
            ' whitespace-only nodes are skipped.
            xrSettings.DtdProcessing = DtdProcessing.Parse
            xrSettings.XmlResolver = Nothing
            xrSettings.IgnoreWhitespace = True

            Using xr As XmlReader = XmlReader.Create(New StringReader(fcontent), xrSettings)

                xr.ReadToFollowing("changes")
                Do While xr.HasAttributes
                    xr.MoveToFirstAttribute()

                    Dim appVer = xr.Value
                    Dim appChanges = xr.ReadString

                    appChanges = Regex.Replace(appChanges, "\<[^\>]*\>", " ", RegexOptions.IgnoreCase)
                    appChanges = Regex.Replace(appChanges, "\s+", " ", RegexOptions.IgnoreCase)
                    appChanges = Regex.Replace(appChanges, "^\s", "", RegexOptions.None)

                    ' The key carries its own leading line break and v prefix, so each version
                    ' heading starts on a fresh line of the output.
                    changesByVersion.Add(vbCrLf & "v" & appVer, appChanges)

                    xr.ReadToFollowing("changes")

                Loop

            End Using

            ' Takes the nine characters after an np path segment, with either slash kind, as the
            ' heading: a URL containing /np/ABCD12345 yields ABCD12345:. Without a match, the text
            ' starts directly with the versions.
            Dim reg As New Regex("(?<np>[/\\\\]np[/\\\\])(?<tid>[A-Z-0-9]{9})")
            Dim regMatch = reg.Match(changelogUrl)

            If regMatch.Success Then
                sbuilder.Append(regMatch.Groups("tid").Value).Append(":").AppendLine()
            End If

            For Each kvp In changesByVersion
                sbuilder.Append(kvp.Key & vbCrLf & kvp.Value).AppendLine()
            Next

            Return sbuilder.ToString

        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Enter starts a check as if ButtonCheck were clicked. PerformClick does nothing while the
    ''' button is disabled, so an ID that RefreshUrl rejected starts nothing.
    ''' </summary>
    Private Sub TextBoxTitleID_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBoxTitleID.KeyUp
        If e.KeyData = Keys.Enter Then
            ButtonCheck.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Exports every row, not just the selection, in column index order, each followed by the
    ''' distinct changelog URLs containing its title ID and a blank line. The result goes to a UTF-8
    ''' text file the user chooses. The whole text is built before the dialog opens, and cancelling
    ''' discards it.
    ''' </summary>
    Private Sub ButtonExport_Click(sender As Object, e As EventArgs) Handles ButtonExport.Click
        If ListViewUpdateList.Items.Count > 0 Then
            Dim exportText = New StringBuilder
            For i As Integer = 0 To ListViewUpdateList.Items.Count - 1
                For j As Integer = 0 To ListViewUpdateList.Columns.Count - 1
                    exportText.Append(ListViewUpdateList.Items(i).SubItems(j).Text).AppendLine()
                Next

                Dim matchingChangelogs As New ArrayList
                For k As Integer = 0 To ListViewUpdateList.Items.Count - 1
                    For w As Integer = 0 To listOfChangelogs.Count - 1
                        If listOfChangelogs.Item(w).ToString.Contains(ListViewUpdateList.Items(k).SubItems(1).Text) Then
                            If Not matchingChangelogs.Contains(listOfChangelogs.Item(w).ToString) Then
                                matchingChangelogs.Add(listOfChangelogs.Item(w).ToString)
                            End If
                        End If
                    Next
                Next

                For z As Integer = 0 To matchingChangelogs.Count - 1
                    If matchingChangelogs(z).ToString.Contains(ListViewUpdateList.Items(i).SubItems(1).Text) Then
                        exportText.Append(matchingChangelogs(z).ToString).AppendLine()
                    End If
                Next

                exportText.AppendLine()

            Next

            Dim sfd As New SaveFileDialog
            With sfd
                .CheckPathExists = True
                .Filter = "Text File (*.txt)|*.txt|All Files (*.*)|*.*"
                .DefaultExt = ".txt"
                .FileName = "VitaGameUpdates"
                .OverwritePrompt = True
                .RestoreDirectory = True
                .ShowHelp = False
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    File.WriteAllText(.FileName, exportText.ToString, Encoding.UTF8)
                End If
            End With

        End If
    End Sub

    ''' <summary>
    ''' Restores the default base and leaves manual mode; the text change, and the checkbox change
    ''' when it was ticked, each run RefreshUrl.
    ''' </summary>
    Private Sub ButtonUrlDefault_Click(sender As Object, e As EventArgs) Handles ButtonUrlDefault.Click
        TextBoxURLInput.Text = "https://gs-sec.ww.np.dl.playstation.net/pl/np/"
        CheckBoxEdit.Checked = False
    End Sub

    ''' <summary>
    ''' Double-clicking selects the whole box so a long URL can be copied in one go; the two
    ''' handlers below do the same for their boxes.
    ''' </summary>
    Private Sub TextBoxURLOutput_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TextBoxURLOutput.MouseDoubleClick
        TextBoxURLOutput.SelectAll()
    End Sub

    Private Sub TextBoxChangelog_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TextBoxChangelog.MouseDoubleClick
        TextBoxChangelog.SelectAll()
    End Sub

    Private Sub TextBoxURLInput_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxURLInput.MouseDoubleClick
        TextBoxURLInput.SelectAll()
    End Sub

    ''' <summary>
    ''' Reads the title ID from a chosen parameter file; setting TextBoxTitleID fires its
    ''' TextChanged, which normalises the ID and rebuilds the URL.
    ''' </summary>
    Private Sub ButtonOpenFile_Click(sender As Object, e As EventArgs) Handles ButtonOpenFile.Click
        Dim ofd As New OpenFileDialog
        With ofd
            .CheckFileExists = True
            .Filter = "PARAM.SFO (*.SFO)|*.SFO|All Files (*.*)|*.*"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                If File.Exists(.FileName) Then
                    Dim sfo_loader = New SfoLoader
                    sfo_loader.Loadsfo(.FileName)
                    TextBoxTitleID.Text = sfo_loader.GetParam("TITLE_ID").data
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows the copy effect for a drag carrying files or text; other data keeps the default
    ''' effect, which refuses the drop.
    ''' </summary>
    Private Sub TextBoxTitleID_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBoxTitleID.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        ElseIf e.Data.GetDataPresent(DataFormats.StringFormat) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Takes the first dropped file whose name ends in .sfo, .sfx or .xml in any case and whose
    ''' loader finds TITLE_ID. Files without that parameter are passed over and the next one is
    ''' tried.
    ''' </summary>
    Private Sub TextBoxTitleID_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBoxTitleID.DragDrop
        ' Dropped text carries no file list, so it gives an empty one and changes nothing.
        For Each strFileName As String In If(e.Data.GetData(DataFormats.FileDrop), New String() {})
            If File.Exists(strFileName) Then
                If ((strFileName.ToLower.EndsWith(".sfo") Or strFileName.ToLower.EndsWith(".sfx")) Or strFileName.ToLower.EndsWith(".xml")) Then
                    Dim sfo_loader = New SfoLoader
                    sfo_loader.Loadsfo(strFileName)
                    If sfo_loader.ContainsParam("TITLE_ID") Then
                        TextBoxTitleID.Text = sfo_loader.GetParam("TITLE_ID").data
                        ButtonCheck.Focus()
                        Exit For
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same homepage launch as ButtonHomepage_Click, started from the status bar label.
    ''' </summary>
    Private Sub ToolStripStatusLabelWrittenInfo_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabelWrittenInfo.Click
        Try
            Process.Start("https://sites.google.com/site/garvanix/")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Open URL Error!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' The button is enabled only after RefreshUrl has built a URL, so the output box is not empty
    ''' here.
    ''' </summary>
    Private Sub ButtonCopyLink_Click(sender As Object, e As EventArgs) Handles ButtonCopyLink.Click
        My.Computer.Clipboard.SetText(TextBoxURLOutput.Text)
    End Sub

    ''' <summary>
    ''' Opens the donation page in the default browser; on failure the message asks the user to
    ''' visit the site instead.
    ''' </summary>
    Private Sub ButtonDonate_Click(sender As Object, e As EventArgs) Handles ButtonDonate.Click
        Try
            Process.Start("https://www.paypal.com/cgi-bin/webscr?cmd=_s-xclick&hosted_button_id=YOUR_BUTTON_ID")
        Catch ex As Exception
            MessageBox.Show("Please visit the site to donate!" & vbNewLine & ex.Message, "Open URL Error!")
        End Try
    End Sub

#End Region

End Class
