<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.ButtonCheck = New System.Windows.Forms.Button()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.ButtonAbout = New System.Windows.Forms.Button()
        Me.ButtonDonate = New System.Windows.Forms.Button()
        Me.ButtonCopyLink = New System.Windows.Forms.Button()
        Me.ButtonExport = New System.Windows.Forms.Button()
        Me.ButtonUrlDefault = New System.Windows.Forms.Button()
        Me.ButtonOpenFile = New System.Windows.Forms.Button()
        Me.ButtonViewChangelog = New System.Windows.Forms.Button()
        Me.TextBoxTitleID = New System.Windows.Forms.TextBox()
        Me.TextBoxURLOutput = New System.Windows.Forms.TextBox()
        Me.TextBoxURLInput = New System.Windows.Forms.TextBox()
        Me.CheckBoxEdit = New System.Windows.Forms.CheckBox()
        Me.ButtonHomepage = New System.Windows.Forms.Button()
        Me.BackgroundWorkerUpdateChecker = New System.ComponentModel.BackgroundWorker()
        Me.ListViewUpdateList = New System.Windows.Forms.ListView()
        Me.Col_Title = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Col_TitleID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Col_Version = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Col_Firmware = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Col_Size = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Col_SHA1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Col_PSNLink = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Col_ContentID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Col_Type = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuColumns = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TitleIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirmwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SHA1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PSNLinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageListSize = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBoxChangelog = New System.Windows.Forms.TextBox()
        Me.ContextMenuStripCopy = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyTitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyTitleIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyFirmwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopySizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopySHA1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyPSNLinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyContentIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.XMLLinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyChangelogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UseColumnsOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IgnoreColumnsOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewChangelogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTipInfos = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusStripItem = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelWrittenInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ContextMenuColumns.SuspendLayout()
        Me.ContextMenuStripCopy.SuspendLayout()
        Me.StatusStripItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCheck
        '
        Me.ButtonCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCheck.Enabled = False
        Me.ButtonCheck.ForeColor = System.Drawing.Color.Black
        Me.ButtonCheck.Image = CType(resources.GetObject("ButtonCheck.Image"), System.Drawing.Image)
        Me.ButtonCheck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCheck.Location = New System.Drawing.Point(861, 473)
        Me.ButtonCheck.Name = "ButtonCheck"
        Me.ButtonCheck.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCheck.TabIndex = 2
        Me.ButtonCheck.Text = "Check"
        Me.ButtonCheck.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonCheck.UseVisualStyleBackColor = True
        '
        'ButtonClear
        '
        Me.ButtonClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClear.ForeColor = System.Drawing.Color.Black
        Me.ButtonClear.Image = CType(resources.GetObject("ButtonClear.Image"), System.Drawing.Image)
        Me.ButtonClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClear.Location = New System.Drawing.Point(693, 473)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClear.TabIndex = 3
        Me.ButtonClear.Text = "Clear"
        Me.ButtonClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonClear.UseVisualStyleBackColor = True
        '
        'ButtonAbout
        '
        Me.ButtonAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonAbout.ForeColor = System.Drawing.Color.Black
        Me.ButtonAbout.Image = CType(resources.GetObject("ButtonAbout.Image"), System.Drawing.Image)
        Me.ButtonAbout.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAbout.Location = New System.Drawing.Point(12, 473)
        Me.ButtonAbout.Name = "ButtonAbout"
        Me.ButtonAbout.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAbout.TabIndex = 0
        Me.ButtonAbout.Text = "About"
        Me.ButtonAbout.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonAbout.UseVisualStyleBackColor = True
        '
        'ButtonDonate
        '
        Me.ButtonDonate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonDonate.ForeColor = System.Drawing.Color.Black
        Me.ButtonDonate.Image = CType(resources.GetObject("ButtonDonate.Image"), System.Drawing.Image)
        Me.ButtonDonate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonDonate.Location = New System.Drawing.Point(93, 473)
        Me.ButtonDonate.Name = "ButtonDonate"
        Me.ButtonDonate.Size = New System.Drawing.Size(75, 23)
        Me.ButtonDonate.TabIndex = 0
        Me.ButtonDonate.Text = "Donate"
        Me.ButtonDonate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDonate.UseVisualStyleBackColor = True
        '
        'ButtonCopyLink
        '
        Me.ButtonCopyLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCopyLink.Enabled = False
        Me.ButtonCopyLink.Location = New System.Drawing.Point(920, 66)
        Me.ButtonCopyLink.Name = "ButtonCopyLink"
        Me.ButtonCopyLink.Size = New System.Drawing.Size(16, 15)
        Me.ButtonCopyLink.TabIndex = 13
        Me.ToolTipInfos.SetToolTip(Me.ButtonCopyLink, "Copy Link")
        Me.ButtonCopyLink.UseVisualStyleBackColor = True
        '
        'ButtonExport
        '
        Me.ButtonExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExport.Enabled = False
        Me.ButtonExport.ForeColor = System.Drawing.Color.Black
        Me.ButtonExport.Image = CType(resources.GetObject("ButtonExport.Image"), System.Drawing.Image)
        Me.ButtonExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonExport.Location = New System.Drawing.Point(774, 473)
        Me.ButtonExport.Name = "ButtonExport"
        Me.ButtonExport.Size = New System.Drawing.Size(81, 23)
        Me.ButtonExport.TabIndex = 0
        Me.ButtonExport.Text = "Save As"
        Me.ButtonExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonExport.UseVisualStyleBackColor = True
        '
        'ButtonUrlDefault
        '
        Me.ButtonUrlDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonUrlDefault.Location = New System.Drawing.Point(920, 40)
        Me.ButtonUrlDefault.Name = "ButtonUrlDefault"
        Me.ButtonUrlDefault.Size = New System.Drawing.Size(16, 15)
        Me.ButtonUrlDefault.TabIndex = 11
        Me.ToolTipInfos.SetToolTip(Me.ButtonUrlDefault, "Use Default")
        Me.ButtonUrlDefault.UseVisualStyleBackColor = True
        '
        'ButtonOpenFile
        '
        Me.ButtonOpenFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOpenFile.Location = New System.Drawing.Point(920, 14)
        Me.ButtonOpenFile.Name = "ButtonOpenFile"
        Me.ButtonOpenFile.Size = New System.Drawing.Size(16, 15)
        Me.ButtonOpenFile.TabIndex = 11
        Me.ToolTipInfos.SetToolTip(Me.ButtonOpenFile, "Open Sfo")
        Me.ButtonOpenFile.UseVisualStyleBackColor = True
        '
        'ButtonViewChangelog
        '
        Me.ButtonViewChangelog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonViewChangelog.Enabled = False
        Me.ButtonViewChangelog.Location = New System.Drawing.Point(920, 92)
        Me.ButtonViewChangelog.Name = "ButtonViewChangelog"
        Me.ButtonViewChangelog.Size = New System.Drawing.Size(16, 15)
        Me.ButtonViewChangelog.TabIndex = 10
        Me.ToolTipInfos.SetToolTip(Me.ButtonViewChangelog, "View Changelog")
        Me.ButtonViewChangelog.UseVisualStyleBackColor = True
        '
        'TextBoxTitleID
        '
        Me.TextBoxTitleID.AllowDrop = True
        Me.TextBoxTitleID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxTitleID.BackColor = System.Drawing.Color.White
        Me.TextBoxTitleID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBoxTitleID.ForeColor = System.Drawing.Color.Black
        Me.TextBoxTitleID.Location = New System.Drawing.Point(12, 12)
        Me.TextBoxTitleID.Name = "TextBoxTitleID"
        Me.TextBoxTitleID.Size = New System.Drawing.Size(903, 20)
        Me.TextBoxTitleID.TabIndex = 6
        Me.TextBoxTitleID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxURLOutput
        '
        Me.TextBoxURLOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxURLOutput.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TextBoxURLOutput.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.TextBoxURLOutput.ForeColor = System.Drawing.Color.Black
        Me.TextBoxURLOutput.Location = New System.Drawing.Point(12, 64)
        Me.TextBoxURLOutput.Name = "TextBoxURLOutput"
        Me.TextBoxURLOutput.ReadOnly = True
        Me.TextBoxURLOutput.Size = New System.Drawing.Size(903, 20)
        Me.TextBoxURLOutput.TabIndex = 7
        Me.TextBoxURLOutput.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxURLInput
        '
        Me.TextBoxURLInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxURLInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TextBoxURLInput.Enabled = False
        Me.TextBoxURLInput.ForeColor = System.Drawing.Color.Black
        Me.TextBoxURLInput.Location = New System.Drawing.Point(12, 38)
        Me.TextBoxURLInput.Name = "TextBoxURLInput"
        Me.TextBoxURLInput.Size = New System.Drawing.Size(882, 20)
        Me.TextBoxURLInput.TabIndex = 4
        Me.TextBoxURLInput.Text = "https://gs-sec.ww.np.dl.playstation.net/pl/np/"
        Me.TextBoxURLInput.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxEdit
        '
        Me.CheckBoxEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxEdit.AutoSize = True
        Me.CheckBoxEdit.BackColor = System.Drawing.Color.White
        Me.CheckBoxEdit.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxEdit.Location = New System.Drawing.Point(900, 41)
        Me.CheckBoxEdit.Name = "CheckBoxEdit"
        Me.CheckBoxEdit.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxEdit.TabIndex = 5
        Me.ToolTipInfos.SetToolTip(Me.CheckBoxEdit, "Use Manual Url")
        Me.CheckBoxEdit.UseVisualStyleBackColor = False
        '
        'ButtonHomepage
        '
        Me.ButtonHomepage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonHomepage.ForeColor = System.Drawing.Color.Black
        Me.ButtonHomepage.Image = CType(resources.GetObject("ButtonHomepage.Image"), System.Drawing.Image)
        Me.ButtonHomepage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHomepage.Location = New System.Drawing.Point(174, 473)
        Me.ButtonHomepage.Name = "ButtonHomepage"
        Me.ButtonHomepage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonHomepage.Size = New System.Drawing.Size(89, 23)
        Me.ButtonHomepage.TabIndex = 1
        Me.ButtonHomepage.Text = "Homepage"
        Me.ButtonHomepage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonHomepage.UseVisualStyleBackColor = True
        '
        'BackgroundWorkerUpdateChecker
        '
        Me.BackgroundWorkerUpdateChecker.WorkerReportsProgress = True
        Me.BackgroundWorkerUpdateChecker.WorkerSupportsCancellation = True
        '
        'ListViewUpdateList
        '
        Me.ListViewUpdateList.AllowColumnReorder = True
        Me.ListViewUpdateList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewUpdateList.BackColor = System.Drawing.Color.White
        Me.ListViewUpdateList.BackgroundImage = CType(resources.GetObject("ListViewUpdateList.BackgroundImage"), System.Drawing.Image)
        Me.ListViewUpdateList.BackgroundImageTiled = True
        Me.ListViewUpdateList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Col_Title, Me.Col_TitleID, Me.Col_Version, Me.Col_Firmware, Me.Col_Size, Me.Col_SHA1, Me.Col_PSNLink, Me.Col_ContentID, Me.Col_Type})
        Me.ListViewUpdateList.ContextMenuStrip = Me.ContextMenuColumns
        Me.ListViewUpdateList.ForeColor = System.Drawing.Color.Black
        Me.ListViewUpdateList.FullRowSelect = True
        Me.ListViewUpdateList.HideSelection = False
        Me.ListViewUpdateList.LabelWrap = False
        Me.ListViewUpdateList.LargeImageList = Me.ImageListSize
        Me.ListViewUpdateList.Location = New System.Drawing.Point(12, 116)
        Me.ListViewUpdateList.Name = "ListViewUpdateList"
        Me.ListViewUpdateList.ShowGroups = False
        Me.ListViewUpdateList.Size = New System.Drawing.Size(924, 348)
        Me.ListViewUpdateList.SmallImageList = Me.ImageListSize
        Me.ListViewUpdateList.TabIndex = 9
        Me.ListViewUpdateList.UseCompatibleStateImageBehavior = False
        Me.ListViewUpdateList.View = System.Windows.Forms.View.Details
        '
        'Col_Title
        '
        Me.Col_Title.Text = "Title"
        Me.Col_Title.Width = 177
        '
        'Col_TitleID
        '
        Me.Col_TitleID.Text = "Title ID"
        Me.Col_TitleID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Col_TitleID.Width = 100
        '
        'Col_Version
        '
        Me.Col_Version.Text = "Version"
        Me.Col_Version.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Col_Version.Width = 89
        '
        'Col_Firmware
        '
        Me.Col_Firmware.Text = "Firmware"
        Me.Col_Firmware.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Col_Firmware.Width = 93
        '
        'Col_Size
        '
        Me.Col_Size.Text = "Size"
        Me.Col_Size.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Col_Size.Width = 85
        '
        'Col_SHA1
        '
        Me.Col_SHA1.Text = "SHA1"
        Me.Col_SHA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Col_SHA1.Width = 68
        '
        'Col_PSNLink
        '
        Me.Col_PSNLink.Text = "PSN Link"
        Me.Col_PSNLink.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Col_PSNLink.Width = 75
        '
        'Col_ContentID
        '
        Me.Col_ContentID.Text = "Content ID"
        Me.Col_ContentID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Col_ContentID.Width = 85
        '
        'Col_Type
        '
        Me.Col_Type.Text = "Type"
        Me.Col_Type.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Col_Type.Width = 71
        '
        'ContextMenuColumns
        '
        Me.ContextMenuColumns.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TitleToolStripMenuItem, Me.TitleIDToolStripMenuItem, Me.VersionToolStripMenuItem, Me.FirmwareToolStripMenuItem, Me.SizeToolStripMenuItem, Me.SHA1ToolStripMenuItem, Me.PSNLinkToolStripMenuItem, Me.ContentIDToolStripMenuItem, Me.TypeToolStripMenuItem})
        Me.ContextMenuColumns.Name = "contextMenuColumns"
        Me.ContextMenuColumns.Size = New System.Drawing.Size(129, 202)
        '
        'TitleToolStripMenuItem
        '
        Me.TitleToolStripMenuItem.Checked = True
        Me.TitleToolStripMenuItem.CheckOnClick = True
        Me.TitleToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TitleToolStripMenuItem.Enabled = False
        Me.TitleToolStripMenuItem.Name = "TitleToolStripMenuItem"
        Me.TitleToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.TitleToolStripMenuItem.Text = "Title"
        '
        'TitleIDToolStripMenuItem
        '
        Me.TitleIDToolStripMenuItem.CheckOnClick = True
        Me.TitleIDToolStripMenuItem.Name = "TitleIDToolStripMenuItem"
        Me.TitleIDToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.TitleIDToolStripMenuItem.Text = "Title ID"
        '
        'VersionToolStripMenuItem
        '
        Me.VersionToolStripMenuItem.CheckOnClick = True
        Me.VersionToolStripMenuItem.Name = "VersionToolStripMenuItem"
        Me.VersionToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.VersionToolStripMenuItem.Text = "Version"
        '
        'FirmwareToolStripMenuItem
        '
        Me.FirmwareToolStripMenuItem.CheckOnClick = True
        Me.FirmwareToolStripMenuItem.Name = "FirmwareToolStripMenuItem"
        Me.FirmwareToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.FirmwareToolStripMenuItem.Text = "Firmware"
        '
        'SizeToolStripMenuItem
        '
        Me.SizeToolStripMenuItem.CheckOnClick = True
        Me.SizeToolStripMenuItem.Name = "SizeToolStripMenuItem"
        Me.SizeToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.SizeToolStripMenuItem.Text = "Size"
        '
        'SHA1ToolStripMenuItem
        '
        Me.SHA1ToolStripMenuItem.CheckOnClick = True
        Me.SHA1ToolStripMenuItem.Name = "SHA1ToolStripMenuItem"
        Me.SHA1ToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.SHA1ToolStripMenuItem.Text = "SHA1"
        '
        'PSNLinkToolStripMenuItem
        '
        Me.PSNLinkToolStripMenuItem.CheckOnClick = True
        Me.PSNLinkToolStripMenuItem.Name = "PSNLinkToolStripMenuItem"
        Me.PSNLinkToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.PSNLinkToolStripMenuItem.Text = "PSN Link"
        '
        'ContentIDToolStripMenuItem
        '
        Me.ContentIDToolStripMenuItem.CheckOnClick = True
        Me.ContentIDToolStripMenuItem.Name = "ContentIDToolStripMenuItem"
        Me.ContentIDToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.ContentIDToolStripMenuItem.Text = "ContentID"
        '
        'TypeToolStripMenuItem
        '
        Me.TypeToolStripMenuItem.CheckOnClick = True
        Me.TypeToolStripMenuItem.Name = "TypeToolStripMenuItem"
        Me.TypeToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.TypeToolStripMenuItem.Text = "Type"
        '
        'ImageListSize
        '
        Me.ImageListSize.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListSize.ImageSize = New System.Drawing.Size(1, 20)
        Me.ImageListSize.TransparentColor = System.Drawing.Color.Transparent
        '
        'TextBoxChangelog
        '
        Me.TextBoxChangelog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxChangelog.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TextBoxChangelog.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.TextBoxChangelog.ForeColor = System.Drawing.Color.Black
        Me.TextBoxChangelog.Location = New System.Drawing.Point(12, 90)
        Me.TextBoxChangelog.Name = "TextBoxChangelog"
        Me.TextBoxChangelog.ReadOnly = True
        Me.TextBoxChangelog.Size = New System.Drawing.Size(903, 20)
        Me.TextBoxChangelog.TabIndex = 8
        Me.TextBoxChangelog.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStripCopy
        '
        Me.ContextMenuStripCopy.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.CopyAllToolStripMenuItem, Me.ViewChangelogToolStripMenuItem})
        Me.ContextMenuStripCopy.Name = "ContextMenuStripCopy"
        Me.ContextMenuStripCopy.Size = New System.Drawing.Size(161, 70)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyTitleToolStripMenuItem, Me.CopyTitleIDToolStripMenuItem, Me.CopyVersionToolStripMenuItem, Me.CopyFirmwareToolStripMenuItem, Me.CopySizeToolStripMenuItem, Me.CopySHA1ToolStripMenuItem, Me.CopyPSNLinkToolStripMenuItem, Me.CopyContentIDToolStripMenuItem, Me.CopyTypeToolStripMenuItem, Me.ToolStripSeparator1, Me.XMLLinkToolStripMenuItem, Me.CopyChangelogToolStripMenuItem})
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'CopyTitleToolStripMenuItem
        '
        Me.CopyTitleToolStripMenuItem.Name = "CopyTitleToolStripMenuItem"
        Me.CopyTitleToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CopyTitleToolStripMenuItem.Text = "Title"
        '
        'CopyTitleIDToolStripMenuItem
        '
        Me.CopyTitleIDToolStripMenuItem.Name = "CopyTitleIDToolStripMenuItem"
        Me.CopyTitleIDToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CopyTitleIDToolStripMenuItem.Text = "Title ID"
        '
        'CopyVersionToolStripMenuItem
        '
        Me.CopyVersionToolStripMenuItem.Name = "CopyVersionToolStripMenuItem"
        Me.CopyVersionToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CopyVersionToolStripMenuItem.Text = "Version"
        '
        'CopyFirmwareToolStripMenuItem
        '
        Me.CopyFirmwareToolStripMenuItem.Name = "CopyFirmwareToolStripMenuItem"
        Me.CopyFirmwareToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CopyFirmwareToolStripMenuItem.Text = "Firmware"
        '
        'CopySizeToolStripMenuItem
        '
        Me.CopySizeToolStripMenuItem.Name = "CopySizeToolStripMenuItem"
        Me.CopySizeToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CopySizeToolStripMenuItem.Text = "Size"
        '
        'CopySHA1ToolStripMenuItem
        '
        Me.CopySHA1ToolStripMenuItem.Name = "CopySHA1ToolStripMenuItem"
        Me.CopySHA1ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CopySHA1ToolStripMenuItem.Text = "SHA1"
        '
        'CopyPSNLinkToolStripMenuItem
        '
        Me.CopyPSNLinkToolStripMenuItem.Name = "CopyPSNLinkToolStripMenuItem"
        Me.CopyPSNLinkToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CopyPSNLinkToolStripMenuItem.Text = "PSN Link"
        '
        'CopyContentIDToolStripMenuItem
        '
        Me.CopyContentIDToolStripMenuItem.Name = "CopyContentIDToolStripMenuItem"
        Me.CopyContentIDToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CopyContentIDToolStripMenuItem.Text = "Content ID"
        '
        'CopyTypeToolStripMenuItem
        '
        Me.CopyTypeToolStripMenuItem.Name = "CopyTypeToolStripMenuItem"
        Me.CopyTypeToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CopyTypeToolStripMenuItem.Text = "Type"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        'XMLLinkToolStripMenuItem
        '
        Me.XMLLinkToolStripMenuItem.Name = "XMLLinkToolStripMenuItem"
        Me.XMLLinkToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.XMLLinkToolStripMenuItem.Text = "XML Link"
        '
        'CopyChangelogToolStripMenuItem
        '
        Me.CopyChangelogToolStripMenuItem.Name = "CopyChangelogToolStripMenuItem"
        Me.CopyChangelogToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CopyChangelogToolStripMenuItem.Text = "Changelog"
        '
        'CopyAllToolStripMenuItem
        '
        Me.CopyAllToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UseColumnsOrderToolStripMenuItem, Me.IgnoreColumnsOrderToolStripMenuItem})
        Me.CopyAllToolStripMenuItem.Image = CType(resources.GetObject("CopyAllToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyAllToolStripMenuItem.Name = "CopyAllToolStripMenuItem"
        Me.CopyAllToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.CopyAllToolStripMenuItem.Text = "Copy All"
        '
        'UseColumnsOrderToolStripMenuItem
        '
        Me.UseColumnsOrderToolStripMenuItem.Name = "UseColumnsOrderToolStripMenuItem"
        Me.UseColumnsOrderToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.UseColumnsOrderToolStripMenuItem.Text = "By Displayed Columns"
        '
        'IgnoreColumnsOrderToolStripMenuItem
        '
        Me.IgnoreColumnsOrderToolStripMenuItem.Name = "IgnoreColumnsOrderToolStripMenuItem"
        Me.IgnoreColumnsOrderToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.IgnoreColumnsOrderToolStripMenuItem.Text = "By Default Columns"
        '
        'ViewChangelogToolStripMenuItem
        '
        Me.ViewChangelogToolStripMenuItem.Image = CType(resources.GetObject("ViewChangelogToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ViewChangelogToolStripMenuItem.Name = "ViewChangelogToolStripMenuItem"
        Me.ViewChangelogToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ViewChangelogToolStripMenuItem.Text = "View Changelog"
        '
        'StatusStripItem
        '
        Me.StatusStripItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.StatusStripItem.GripMargin = New System.Windows.Forms.Padding(0)
        Me.StatusStripItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelWrittenInfo})
        Me.StatusStripItem.Location = New System.Drawing.Point(0, 507)
        Me.StatusStripItem.Name = "StatusStripItem"
        Me.StatusStripItem.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.StatusStripItem.Size = New System.Drawing.Size(948, 22)
        Me.StatusStripItem.SizingGrip = False
        Me.StatusStripItem.TabIndex = 12
        '
        'ToolStripStatusLabelWrittenInfo
        '
        Me.ToolStripStatusLabelWrittenInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabelWrittenInfo.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabelWrittenInfo.IsLink = True
        Me.ToolStripStatusLabelWrittenInfo.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ToolStripStatusLabelWrittenInfo.Name = "ToolStripStatusLabelWrittenInfo"
        Me.ToolStripStatusLabelWrittenInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripStatusLabelWrittenInfo.Size = New System.Drawing.Size(148, 17)
        Me.ToolStripStatusLabelWrittenInfo.Text = "Written by QUABETOR (c) 2015 "
        Me.ToolStripStatusLabelWrittenInfo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(948, 529)
        Me.Controls.Add(Me.StatusStripItem)
        Me.Controls.Add(Me.ListViewUpdateList)
        Me.Controls.Add(Me.TextBoxChangelog)
        Me.Controls.Add(Me.ButtonHomepage)
        Me.Controls.Add(Me.CheckBoxEdit)
        Me.Controls.Add(Me.TextBoxURLInput)
        Me.Controls.Add(Me.TextBoxURLOutput)
        Me.Controls.Add(Me.TextBoxTitleID)
        Me.Controls.Add(Me.ButtonAbout)
        Me.Controls.Add(Me.ButtonDonate)
        Me.Controls.Add(Me.ButtonUrlDefault)
        Me.Controls.Add(Me.ButtonCheck)
        Me.Controls.Add(Me.ButtonClear)
        Me.Controls.Add(Me.ButtonExport)
        Me.Controls.Add(Me.ButtonOpenFile)
        Me.Controls.Add(Me.ButtonCopyLink)
        Me.Controls.Add(Me.ButtonViewChangelog)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(500, 340)
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vita Game Update Checker"
        Me.ContextMenuColumns.ResumeLayout(False)
        Me.ContextMenuStripCopy.ResumeLayout(False)
        Me.StatusStripItem.ResumeLayout(False)
        Me.StatusStripItem.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonCheck As System.Windows.Forms.Button
    Friend WithEvents ButtonClear As System.Windows.Forms.Button
    Friend WithEvents ButtonAbout As System.Windows.Forms.Button
    Friend WithEvents ButtonDonate As System.Windows.Forms.Button
    Friend WithEvents ButtonUrlDefault As System.Windows.Forms.Button
    Friend WithEvents ButtonOpenFile As System.Windows.Forms.Button
    Friend WithEvents ButtonCopyLink As System.Windows.Forms.Button
    Friend WithEvents ButtonExport As System.Windows.Forms.Button
    Friend WithEvents ButtonViewChangelog As System.Windows.Forms.Button
    Friend WithEvents TextBoxTitleID As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxURLOutput As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxURLInput As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxEdit As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonHomepage As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorkerUpdateChecker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ListViewUpdateList As System.Windows.Forms.ListView
    Friend WithEvents Col_Title As System.Windows.Forms.ColumnHeader
    Friend WithEvents Col_Version As System.Windows.Forms.ColumnHeader
    Friend WithEvents Col_Size As System.Windows.Forms.ColumnHeader
    Friend WithEvents Col_Firmware As System.Windows.Forms.ColumnHeader
    Friend WithEvents Col_SHA1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Col_PSNLink As System.Windows.Forms.ColumnHeader
    Friend WithEvents Col_ContentID As System.Windows.Forms.ColumnHeader
    Friend WithEvents Col_Type As System.Windows.Forms.ColumnHeader
    Friend WithEvents Col_TitleID As System.Windows.Forms.ColumnHeader
    Friend WithEvents TextBoxChangelog As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuColumns As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TitleIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirmwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SHA1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PSNLinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageListSize As System.Windows.Forms.ImageList
    Friend WithEvents TitleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripCopy As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UseColumnsOrderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IgnoreColumnsOrderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyTitleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyTitleIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyFirmwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopySizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopySHA1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyPSNLinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyContentIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyChangelogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewChangelogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTipInfos As System.Windows.Forms.ToolTip
    Friend WithEvents StatusStripItem As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelWrittenInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents XMLLinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
