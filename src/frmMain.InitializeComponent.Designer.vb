Partial Class frmMain
    Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSetKwd = New System.Windows.Forms.Button()
        Me.cmdClearExt = New System.Windows.Forms.Button()
        Me.cmdSetExt = New System.Windows.Forms.Button()
        Me.cmdSuggest = New System.Windows.Forms.Button()
        Me.cmdPreview = New System.Windows.Forms.Button()
        Me.cmdUploadAll = New System.Windows.Forms.Button()
        Me.cmdUploadSel = New System.Windows.Forms.Button()
        Me.cmdCopyRenum = New System.Windows.Forms.Button()
        Me._Label3_1 = New System.Windows.Forms.Label()
        Me.txtKeywords = New System.Windows.Forms.TextBox()
        Me.txtExt = New System.Windows.Forms.TextBox()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.pbarproj = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveProjectAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.pbarfile = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuQuit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTemplateMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRescan = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopyTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateMultipleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddTextToSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddTagsToSelectedTemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveTagsFromSelectedTemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddKeywordsToSelectedTemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveKeywordFromSelectedTemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddTitlesToLinks = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddAltToImages = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbar = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTidyMeta = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListOutboundLinksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditGlobalVariablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCSSFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.pbarset = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContentCreator = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchiveUnusedIncludeFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckForUpdateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewLogFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForBetaVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewUnusedVariablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyTitleDescKWToTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FixupAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadAsciiFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadBinaryFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickstartGuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pbarHelp = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuYgenSite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpacejockSite = New System.Windows.Forms.ToolStripMenuItem()
        Me.WhyFreeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtPageTitle = New System.Windows.Forms.TextBox()
        Me.txtSuggested = New System.Windows.Forms.TextBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.txtProjTitle = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdGenAll = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me._Label3_0 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdGenSelected = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsbStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tspProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsbFTPProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.cmdStopUpload = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.cmdStopCompile = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ListFiles = New LibSpacejockControls.CustomControls.SJList()
        Me.cmdClearFilter = New System.Windows.Forms.Button()
        Me.cmbFilter = New System.Windows.Forms.ComboBox()
        Me.cmdApplyFilters = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdSaveAndNext = New System.Windows.Forms.Button()
        Me.txtTags = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.cmdPreviewOnline = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.cmdMobFriendly = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.MainMenu1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSetKwd
        '
        Me.cmdSetKwd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetKwd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetKwd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetKwd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSetKwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetKwd.Location = New System.Drawing.Point(393, 191)
        Me.cmdSetKwd.Name = "cmdSetKwd"
        Me.cmdSetKwd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetKwd.Size = New System.Drawing.Size(84, 26)
        Me.cmdSetKwd.TabIndex = 25
        Me.cmdSetKwd.Text = "Set"
        Me.ToolTip1.SetToolTip(Me.cmdSetKwd, "Copies the suggested keywords to the META tag.")
        Me.cmdSetKwd.UseVisualStyleBackColor = True
        '
        'cmdClearExt
        '
        Me.cmdClearExt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearExt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearExt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClearExt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearExt.Location = New System.Drawing.Point(218, 18)
        Me.cmdClearExt.Name = "cmdClearExt"
        Me.cmdClearExt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearExt.Size = New System.Drawing.Size(24, 25)
        Me.cmdClearExt.TabIndex = 24
        Me.cmdClearExt.Text = "X"
        Me.ToolTip1.SetToolTip(Me.cmdClearExt, "Reset selected templates to default file extension")
        Me.cmdClearExt.UseVisualStyleBackColor = True
        '
        'cmdSetExt
        '
        Me.cmdSetExt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetExt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetExt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetExt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSetExt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetExt.Location = New System.Drawing.Point(330, 309)
        Me.cmdSetExt.Name = "cmdSetExt"
        Me.cmdSetExt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetExt.Size = New System.Drawing.Size(62, 37)
        Me.cmdSetExt.TabIndex = 23
        Me.cmdSetExt.Text = "Save"
        Me.ToolTip1.SetToolTip(Me.cmdSetExt, "Update the settings for this template")
        Me.cmdSetExt.UseVisualStyleBackColor = True
        '
        'cmdSuggest
        '
        Me.cmdSuggest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSuggest.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSuggest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSuggest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSuggest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSuggest.Location = New System.Drawing.Point(14, 191)
        Me.cmdSuggest.Name = "cmdSuggest"
        Me.cmdSuggest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSuggest.Size = New System.Drawing.Size(65, 26)
        Me.cmdSuggest.TabIndex = 20
        Me.cmdSuggest.Text = "Suggest"
        Me.ToolTip1.SetToolTip(Me.cmdSuggest, "Generate a suggested list of keywords for the selected html file")
        Me.cmdSuggest.UseVisualStyleBackColor = True
        '
        'cmdPreview
        '
        Me.cmdPreview.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdPreview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPreview.Location = New System.Drawing.Point(4, 5)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPreview.Size = New System.Drawing.Size(84, 47)
        Me.cmdPreview.TabIndex = 7
        Me.cmdPreview.Text = "Local"
        Me.ToolTip1.SetToolTip(Me.cmdPreview, "Note - use Generate first to show the most recent version")
        Me.cmdPreview.UseVisualStyleBackColor = True
        '
        'cmdUploadAll
        '
        Me.cmdUploadAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUploadAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUploadAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdUploadAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUploadAll.Location = New System.Drawing.Point(4, 5)
        Me.cmdUploadAll.Name = "cmdUploadAll"
        Me.cmdUploadAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUploadAll.Size = New System.Drawing.Size(143, 35)
        Me.cmdUploadAll.TabIndex = 6
        Me.cmdUploadAll.Text = "All"
        Me.ToolTip1.SetToolTip(Me.cmdUploadAll, "Disable 'Passive FTP' in your Internet Explorer settings first.")
        Me.cmdUploadAll.UseVisualStyleBackColor = True
        '
        'cmdUploadSel
        '
        Me.cmdUploadSel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUploadSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUploadSel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdUploadSel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUploadSel.Location = New System.Drawing.Point(4, 5)
        Me.cmdUploadSel.Name = "cmdUploadSel"
        Me.cmdUploadSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUploadSel.Size = New System.Drawing.Size(84, 35)
        Me.cmdUploadSel.TabIndex = 5
        Me.cmdUploadSel.Text = "Selected"
        Me.ToolTip1.SetToolTip(Me.cmdUploadSel, "Disable 'Passive FTP' in your Internet Explorer settings first.")
        Me.cmdUploadSel.UseVisualStyleBackColor = True
        '
        'cmdCopyRenum
        '
        Me.cmdCopyRenum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCopyRenum.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCopyRenum.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCopyRenum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCopyRenum.Location = New System.Drawing.Point(106, 534)
        Me.cmdCopyRenum.Name = "cmdCopyRenum"
        Me.cmdCopyRenum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCopyRenum.Size = New System.Drawing.Size(180, 33)
        Me.cmdCopyRenum.TabIndex = 4
        Me.cmdCopyRenum.Text = "Copy and Renumber"
        Me.ToolTip1.SetToolTip(Me.cmdCopyRenum, "Copies the file @@@.template 'n' times, generating 1.template to n.template. Als" &
                "o swaps the characters '@@@' in each file for 'n'.")
        Me.cmdCopyRenum.UseVisualStyleBackColor = True
        '
        '_Label3_1
        '
        Me._Label3_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_1.Location = New System.Drawing.Point(55, 475)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(116, 35)
        Me._Label3_1.TabIndex = 16
        Me._Label3_1.Text = "Preview"
        Me._Label3_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me._Label3_1, "(Focussed item only)")
        '
        'txtKeywords
        '
        Me.txtKeywords.AcceptsReturn = True
        Me.txtKeywords.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtKeywords.BackColor = System.Drawing.SystemColors.Window
        Me.txtKeywords.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKeywords.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKeywords.Location = New System.Drawing.Point(124, 150)
        Me.txtKeywords.MaxLength = 0
        Me.txtKeywords.Multiline = True
        Me.txtKeywords.Name = "txtKeywords"
        Me.txtKeywords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKeywords.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtKeywords.Size = New System.Drawing.Size(382, 117)
        Me.txtKeywords.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtKeywords, "Separate with ;")
        '
        'txtExt
        '
        Me.txtExt.AcceptsReturn = True
        Me.txtExt.BackColor = System.Drawing.SystemColors.Window
        Me.txtExt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExt.Location = New System.Drawing.Point(125, 16)
        Me.txtExt.MaxLength = 0
        Me.txtExt.Name = "txtExt"
        Me.txtExt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExt.Size = New System.Drawing.Size(62, 25)
        Me.txtExt.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.txtExt, "Compiled file will have this extension")
        '
        'MainMenu1
        '
        Me.MainMenu1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTemplateMain, Me.mnuTools, Me.UploadToolStripMenuItem, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(828, 28)
        Me.MainMenu1.TabIndex = 31
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewProject, Me.mnuOpenProject, Me.pbarproj, Me.mnuSaveProject, Me.mnuSaveProjectAs, Me.pbarfile, Me.mnuQuit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "File"
        '
        'mnuNewProject
        '
        Me.mnuNewProject.Name = "mnuNewProject"
        Me.mnuNewProject.Size = New System.Drawing.Size(192, 24)
        Me.mnuNewProject.Text = "New Project"
        '
        'mnuOpenProject
        '
        Me.mnuOpenProject.Name = "mnuOpenProject"
        Me.mnuOpenProject.Size = New System.Drawing.Size(192, 24)
        Me.mnuOpenProject.Text = "Open Project"
        '
        'pbarproj
        '
        Me.pbarproj.Name = "pbarproj"
        Me.pbarproj.Size = New System.Drawing.Size(189, 6)
        '
        'mnuSaveProject
        '
        Me.mnuSaveProject.Name = "mnuSaveProject"
        Me.mnuSaveProject.Size = New System.Drawing.Size(192, 24)
        Me.mnuSaveProject.Text = "Save Project"
        '
        'mnuSaveProjectAs
        '
        Me.mnuSaveProjectAs.Name = "mnuSaveProjectAs"
        Me.mnuSaveProjectAs.Size = New System.Drawing.Size(192, 24)
        Me.mnuSaveProjectAs.Text = "Save Project As ..."
        '
        'pbarfile
        '
        Me.pbarfile.Name = "pbarfile"
        Me.pbarfile.Size = New System.Drawing.Size(189, 6)
        '
        'mnuQuit
        '
        Me.mnuQuit.Name = "mnuQuit"
        Me.mnuQuit.Size = New System.Drawing.Size(192, 24)
        Me.mnuQuit.Text = "Quit"
        '
        'mnuTemplateMain
        '
        Me.mnuTemplateMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRescan, Me.mnuNewTemplate, Me.mnuCopyTemplate, Me.CreateMultipleToolStripMenuItem, Me.ToolStripSeparator1, Me.AddTextToSelectedToolStripMenuItem, Me.ToolStripSeparator4, Me.AddTagsToSelectedTemplatesToolStripMenuItem, Me.RemoveTagsFromSelectedTemplatesToolStripMenuItem, Me.ToolStripSeparator3, Me.AddKeywordsToSelectedTemplatesToolStripMenuItem, Me.RemoveKeywordFromSelectedTemplatesToolStripMenuItem})
        Me.mnuTemplateMain.Name = "mnuTemplateMain"
        Me.mnuTemplateMain.Size = New System.Drawing.Size(83, 24)
        Me.mnuTemplateMain.Text = "Template"
        '
        'mnuRescan
        '
        Me.mnuRescan.Name = "mnuRescan"
        Me.mnuRescan.Size = New System.Drawing.Size(359, 24)
        Me.mnuRescan.Text = "Rescan"
        '
        'mnuNewTemplate
        '
        Me.mnuNewTemplate.Name = "mnuNewTemplate"
        Me.mnuNewTemplate.Size = New System.Drawing.Size(359, 24)
        Me.mnuNewTemplate.Text = "Add New"
        '
        'mnuCopyTemplate
        '
        Me.mnuCopyTemplate.Name = "mnuCopyTemplate"
        Me.mnuCopyTemplate.Size = New System.Drawing.Size(359, 24)
        Me.mnuCopyTemplate.Text = "Copy Selected"
        '
        'CreateMultipleToolStripMenuItem
        '
        Me.CreateMultipleToolStripMenuItem.Name = "CreateMultipleToolStripMenuItem"
        Me.CreateMultipleToolStripMenuItem.Size = New System.Drawing.Size(359, 24)
        Me.CreateMultipleToolStripMenuItem.Text = "Create Multiple"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(356, 6)
        '
        'AddTextToSelectedToolStripMenuItem
        '
        Me.AddTextToSelectedToolStripMenuItem.Name = "AddTextToSelectedToolStripMenuItem"
        Me.AddTextToSelectedToolStripMenuItem.Size = New System.Drawing.Size(359, 24)
        Me.AddTextToSelectedToolStripMenuItem.Text = "Add any text to selected templates"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(356, 6)
        '
        'AddTagsToSelectedTemplatesToolStripMenuItem
        '
        Me.AddTagsToSelectedTemplatesToolStripMenuItem.Name = "AddTagsToSelectedTemplatesToolStripMenuItem"
        Me.AddTagsToSelectedTemplatesToolStripMenuItem.Size = New System.Drawing.Size(359, 24)
        Me.AddTagsToSelectedTemplatesToolStripMenuItem.Text = "Add tags to selected templates"
        '
        'RemoveTagsFromSelectedTemplatesToolStripMenuItem
        '
        Me.RemoveTagsFromSelectedTemplatesToolStripMenuItem.Name = "RemoveTagsFromSelectedTemplatesToolStripMenuItem"
        Me.RemoveTagsFromSelectedTemplatesToolStripMenuItem.Size = New System.Drawing.Size(359, 24)
        Me.RemoveTagsFromSelectedTemplatesToolStripMenuItem.Text = "Remove tag from selected templates"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(356, 6)
        '
        'AddKeywordsToSelectedTemplatesToolStripMenuItem
        '
        Me.AddKeywordsToSelectedTemplatesToolStripMenuItem.Name = "AddKeywordsToSelectedTemplatesToolStripMenuItem"
        Me.AddKeywordsToSelectedTemplatesToolStripMenuItem.Size = New System.Drawing.Size(359, 24)
        Me.AddKeywordsToSelectedTemplatesToolStripMenuItem.Text = "Add Keywords to selected templates"
        '
        'RemoveKeywordFromSelectedTemplatesToolStripMenuItem
        '
        Me.RemoveKeywordFromSelectedTemplatesToolStripMenuItem.Name = "RemoveKeywordFromSelectedTemplatesToolStripMenuItem"
        Me.RemoveKeywordFromSelectedTemplatesToolStripMenuItem.Size = New System.Drawing.Size(359, 24)
        Me.RemoveKeywordFromSelectedTemplatesToolStripMenuItem.Text = "Remove Keyword from selected templates"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddTitlesToLinks, Me.mnuAddAltToImages, Me.tbar, Me.mnuReplace, Me.mnuTidyMeta, Me.ListOutboundLinksToolStripMenuItem, Me.EditGlobalVariablesToolStripMenuItem, Me.mnuCSSFiles, Me.pbarset, Me.mnuContentCreator, Me.mnuSettings, Me.ArchiveUnusedIncludeFilesToolStripMenuItem, Me.ToolStripSeparator2, Me.CheckForUpdateToolStripMenuItem1, Me.DebugToolStripMenuItem, Me.ViewUnusedVariablesToolStripMenuItem, Me.CopyTitleDescKWToTemplateToolStripMenuItem, Me.FixupAllToolStripMenuItem})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(56, 24)
        Me.mnuTools.Text = "Tools"
        '
        'mnuAddTitlesToLinks
        '
        Me.mnuAddTitlesToLinks.Name = "mnuAddTitlesToLinks"
        Me.mnuAddTitlesToLinks.Size = New System.Drawing.Size(294, 24)
        Me.mnuAddTitlesToLinks.Text = "Add 'Title=' to all links"
        '
        'mnuAddAltToImages
        '
        Me.mnuAddAltToImages.Name = "mnuAddAltToImages"
        Me.mnuAddAltToImages.Size = New System.Drawing.Size(294, 24)
        Me.mnuAddAltToImages.Text = "Add 'Alt=' tags to all images"
        '
        'tbar
        '
        Me.tbar.Name = "tbar"
        Me.tbar.Size = New System.Drawing.Size(291, 6)
        '
        'mnuReplace
        '
        Me.mnuReplace.Name = "mnuReplace"
        Me.mnuReplace.Size = New System.Drawing.Size(294, 24)
        Me.mnuReplace.Text = "Search and Replace"
        '
        'mnuTidyMeta
        '
        Me.mnuTidyMeta.Name = "mnuTidyMeta"
        Me.mnuTidyMeta.Size = New System.Drawing.Size(294, 24)
        Me.mnuTidyMeta.Text = "Tidy Meta Keywords"
        '
        'ListOutboundLinksToolStripMenuItem
        '
        Me.ListOutboundLinksToolStripMenuItem.Name = "ListOutboundLinksToolStripMenuItem"
        Me.ListOutboundLinksToolStripMenuItem.Size = New System.Drawing.Size(294, 24)
        Me.ListOutboundLinksToolStripMenuItem.Text = "List Outbound Links"
        '
        'EditGlobalVariablesToolStripMenuItem
        '
        Me.EditGlobalVariablesToolStripMenuItem.Name = "EditGlobalVariablesToolStripMenuItem"
        Me.EditGlobalVariablesToolStripMenuItem.Size = New System.Drawing.Size(294, 24)
        Me.EditGlobalVariablesToolStripMenuItem.Text = "Edit Global Variables"
        '
        'mnuCSSFiles
        '
        Me.mnuCSSFiles.Name = "mnuCSSFiles"
        Me.mnuCSSFiles.Size = New System.Drawing.Size(294, 24)
        Me.mnuCSSFiles.Text = "CSS Files"
        '
        'pbarset
        '
        Me.pbarset.Name = "pbarset"
        Me.pbarset.Size = New System.Drawing.Size(291, 6)
        '
        'mnuContentCreator
        '
        Me.mnuContentCreator.Name = "mnuContentCreator"
        Me.mnuContentCreator.Size = New System.Drawing.Size(294, 24)
        Me.mnuContentCreator.Text = "Content Creator"
        '
        'mnuSettings
        '
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(294, 24)
        Me.mnuSettings.Text = "Settings"
        '
        'ArchiveUnusedIncludeFilesToolStripMenuItem
        '
        Me.ArchiveUnusedIncludeFilesToolStripMenuItem.Name = "ArchiveUnusedIncludeFilesToolStripMenuItem"
        Me.ArchiveUnusedIncludeFilesToolStripMenuItem.Size = New System.Drawing.Size(294, 24)
        Me.ArchiveUnusedIncludeFilesToolStripMenuItem.Text = "Archive unused Include files"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(291, 6)
        '
        'CheckForUpdateToolStripMenuItem1
        '
        Me.CheckForUpdateToolStripMenuItem1.Name = "CheckForUpdateToolStripMenuItem1"
        Me.CheckForUpdateToolStripMenuItem1.Size = New System.Drawing.Size(294, 24)
        Me.CheckForUpdateToolStripMenuItem1.Text = "Check for Update"
        '
        'DebugToolStripMenuItem
        '
        Me.DebugToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewLogFileToolStripMenuItem, Me.CheckForBetaVersionToolStripMenuItem})
        Me.DebugToolStripMenuItem.Name = "DebugToolStripMenuItem"
        Me.DebugToolStripMenuItem.Size = New System.Drawing.Size(294, 24)
        Me.DebugToolStripMenuItem.Text = "Debug"
        '
        'ViewLogFileToolStripMenuItem
        '
        Me.ViewLogFileToolStripMenuItem.Name = "ViewLogFileToolStripMenuItem"
        Me.ViewLogFileToolStripMenuItem.Size = New System.Drawing.Size(226, 24)
        Me.ViewLogFileToolStripMenuItem.Text = "View Log File"
        '
        'CheckForBetaVersionToolStripMenuItem
        '
        Me.CheckForBetaVersionToolStripMenuItem.Name = "CheckForBetaVersionToolStripMenuItem"
        Me.CheckForBetaVersionToolStripMenuItem.Size = New System.Drawing.Size(226, 24)
        Me.CheckForBetaVersionToolStripMenuItem.Text = "Check for Beta Version"
        '
        'ViewUnusedVariablesToolStripMenuItem
        '
        Me.ViewUnusedVariablesToolStripMenuItem.Name = "ViewUnusedVariablesToolStripMenuItem"
        Me.ViewUnusedVariablesToolStripMenuItem.Size = New System.Drawing.Size(294, 24)
        Me.ViewUnusedVariablesToolStripMenuItem.Text = "View unused variables"
        '
        'CopyTitleDescKWToTemplateToolStripMenuItem
        '
        Me.CopyTitleDescKWToTemplateToolStripMenuItem.Name = "CopyTitleDescKWToTemplateToolStripMenuItem"
        Me.CopyTitleDescKWToTemplateToolStripMenuItem.Size = New System.Drawing.Size(294, 24)
        Me.CopyTitleDescKWToTemplateToolStripMenuItem.Text = "Copy Title/Desc/KW to template"
        '
        'FixupAllToolStripMenuItem
        '
        Me.FixupAllToolStripMenuItem.Name = "FixupAllToolStripMenuItem"
        Me.FixupAllToolStripMenuItem.Size = New System.Drawing.Size(294, 24)
        Me.FixupAllToolStripMenuItem.Text = "Fixup All"
        '
        'UploadToolStripMenuItem
        '
        Me.UploadToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UploadAsciiFileToolStripMenuItem, Me.UploadBinaryFileToolStripMenuItem, Me.UploadImageToolStripMenuItem})
        Me.UploadToolStripMenuItem.Name = "UploadToolStripMenuItem"
        Me.UploadToolStripMenuItem.Size = New System.Drawing.Size(70, 24)
        Me.UploadToolStripMenuItem.Text = "Upload"
        '
        'UploadAsciiFileToolStripMenuItem
        '
        Me.UploadAsciiFileToolStripMenuItem.Name = "UploadAsciiFileToolStripMenuItem"
        Me.UploadAsciiFileToolStripMenuItem.Size = New System.Drawing.Size(199, 24)
        Me.UploadAsciiFileToolStripMenuItem.Text = "Upload Ascii File"
        '
        'UploadBinaryFileToolStripMenuItem
        '
        Me.UploadBinaryFileToolStripMenuItem.Name = "UploadBinaryFileToolStripMenuItem"
        Me.UploadBinaryFileToolStripMenuItem.Size = New System.Drawing.Size(199, 24)
        Me.UploadBinaryFileToolStripMenuItem.Text = "Upload Binary File"
        '
        'UploadImageToolStripMenuItem
        '
        Me.UploadImageToolStripMenuItem.Name = "UploadImageToolStripMenuItem"
        Me.UploadImageToolStripMenuItem.Size = New System.Drawing.Size(199, 24)
        Me.UploadImageToolStripMenuItem.Text = "Upload Image(s)"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.mnuHelpFile, Me.QuickstartGuideToolStripMenuItem, Me.pbarHelp, Me.mnuYgenSite, Me.mnuSpacejockSite, Me.WhyFreeToolStripMenuItem})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(53, 24)
        Me.mnuHelp.Text = "Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(208, 24)
        Me.mnuAbout.Text = "About"
        '
        'mnuHelpFile
        '
        Me.mnuHelpFile.Name = "mnuHelpFile"
        Me.mnuHelpFile.Size = New System.Drawing.Size(208, 24)
        Me.mnuHelpFile.Text = "Command Line"
        '
        'QuickstartGuideToolStripMenuItem
        '
        Me.QuickstartGuideToolStripMenuItem.Name = "QuickstartGuideToolStripMenuItem"
        Me.QuickstartGuideToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.QuickstartGuideToolStripMenuItem.Text = "Quickstart Guide"
        '
        'pbarHelp
        '
        Me.pbarHelp.Name = "pbarHelp"
        Me.pbarHelp.Size = New System.Drawing.Size(205, 6)
        '
        'mnuYgenSite
        '
        Me.mnuYgenSite.Name = "mnuYgenSite"
        Me.mnuYgenSite.Size = New System.Drawing.Size(208, 24)
        Me.mnuYgenSite.Text = "yGen home page"
        '
        'mnuSpacejockSite
        '
        Me.mnuSpacejockSite.Name = "mnuSpacejockSite"
        Me.mnuSpacejockSite.Size = New System.Drawing.Size(208, 24)
        Me.mnuSpacejockSite.Text = "Contoso Labs"
        '
        'WhyFreeToolStripMenuItem
        '
        Me.WhyFreeToolStripMenuItem.Name = "WhyFreeToolStripMenuItem"
        Me.WhyFreeToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.WhyFreeToolStripMenuItem.Text = "Why free?"
        '
        'txtPageTitle
        '
        Me.txtPageTitle.AcceptsReturn = True
        Me.txtPageTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPageTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtPageTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPageTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPageTitle.Location = New System.Drawing.Point(124, 53)
        Me.txtPageTitle.MaxLength = 0
        Me.txtPageTitle.Name = "txtPageTitle"
        Me.txtPageTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPageTitle.Size = New System.Drawing.Size(382, 25)
        Me.txtPageTitle.TabIndex = 28
        '
        'txtSuggested
        '
        Me.txtSuggested.AcceptsReturn = True
        Me.txtSuggested.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSuggested.BackColor = System.Drawing.SystemColors.Window
        Me.txtSuggested.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSuggested.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSuggested.Location = New System.Drawing.Point(14, 20)
        Me.txtSuggested.MaxLength = 0
        Me.txtSuggested.Multiline = True
        Me.txtSuggested.Name = "txtSuggested"
        Me.txtSuggested.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSuggested.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSuggested.Size = New System.Drawing.Size(465, 165)
        Me.txtSuggested.TabIndex = 19
        '
        'txtDesc
        '
        Me.txtDesc.AcceptsReturn = True
        Me.txtDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.BackColor = System.Drawing.SystemColors.Window
        Me.txtDesc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDesc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDesc.Location = New System.Drawing.Point(125, 91)
        Me.txtDesc.MaxLength = 0
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDesc.Size = New System.Drawing.Size(382, 52)
        Me.txtDesc.TabIndex = 12
        '
        'TimerUpdate
        '
        Me.TimerUpdate.Interval = 5000
        '
        'txtProjTitle
        '
        Me.txtProjTitle.AcceptsReturn = True
        Me.txtProjTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtProjTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProjTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProjTitle.Location = New System.Drawing.Point(70, 11)
        Me.txtProjTitle.MaxLength = 0
        Me.txtProjTitle.Name = "txtProjTitle"
        Me.txtProjTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProjTitle.Size = New System.Drawing.Size(199, 25)
        Me.txtProjTitle.TabIndex = 8
        Me.txtProjTitle.Text = "Project Title"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'cmdGenAll
        '
        Me.cmdGenAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGenAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGenAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdGenAll.Enabled = False
        Me.cmdGenAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGenAll.Location = New System.Drawing.Point(4, 5)
        Me.cmdGenAll.Name = "cmdGenAll"
        Me.cmdGenAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGenAll.Size = New System.Drawing.Size(143, 35)
        Me.cmdGenAll.TabIndex = 3
        Me.cmdGenAll.Text = "All"
        Me.cmdGenAll.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(15, 537)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(85, 33)
        Me.cmdExit.TabIndex = 1
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(26, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(88, 25)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Page Title:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(0, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(114, 26)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "File Extension:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(16, 153)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(96, 26)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Keywords:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(14, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(98, 31)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Description:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label3_0
        '
        Me._Label3_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_0.Location = New System.Drawing.Point(55, 538)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(118, 26)
        Me._Label3_0.TabIndex = 15
        Me._Label3_0.Text = "Upload"
        Me._Label3_0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(68, 420)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(106, 26)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Generate"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(11, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(53, 18)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Title:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdGenSelected
        '
        Me.cmdGenSelected.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGenSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGenSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdGenSelected.Enabled = False
        Me.cmdGenSelected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGenSelected.Location = New System.Drawing.Point(4, 5)
        Me.cmdGenSelected.Name = "cmdGenSelected"
        Me.cmdGenSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGenSelected.Size = New System.Drawing.Size(84, 35)
        Me.cmdGenSelected.TabIndex = 0
        Me.cmdGenSelected.Text = "Selected"
        Me.cmdGenSelected.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Panel2.Controls.Add(Me.cmdGenSelected)
        Me.Panel2.Location = New System.Drawing.Point(183, 410)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel2.Size = New System.Drawing.Size(92, 45)
        Me.Panel2.TabIndex = 46
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.SystemColors.Desktop
        Me.Panel3.Controls.Add(Me.cmdGenAll)
        Me.Panel3.Location = New System.Drawing.Point(281, 410)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel3.Size = New System.Drawing.Size(151, 45)
        Me.Panel3.TabIndex = 47
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.SystemColors.Desktop
        Me.Panel4.Controls.Add(Me.cmdUploadAll)
        Me.Panel4.Location = New System.Drawing.Point(281, 529)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel4.Size = New System.Drawing.Size(151, 45)
        Me.Panel4.TabIndex = 48
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Panel5.Controls.Add(Me.cmdPreview)
        Me.Panel5.Location = New System.Drawing.Point(183, 465)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel5.Size = New System.Drawing.Size(92, 57)
        Me.Panel5.TabIndex = 49
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Panel6.Controls.Add(Me.cmdUploadSel)
        Me.Panel6.Location = New System.Drawing.Point(183, 529)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel6.Size = New System.Drawing.Size(92, 45)
        Me.Panel6.TabIndex = 50
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbStatus, Me.tspProgress, Me.ToolStripStatusLabel1, Me.tsbFTPProgress})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 612)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 13, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(828, 29)
        Me.StatusStrip1.TabIndex = 51
        '
        'tsbStatus
        '
        Me.tsbStatus.Name = "tsbStatus"
        Me.tsbStatus.Size = New System.Drawing.Size(623, 24)
        Me.tsbStatus.Spring = True
        Me.tsbStatus.Text = "   "
        Me.tsbStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tspProgress
        '
        Me.tspProgress.Name = "tspProgress"
        Me.tspProgress.Size = New System.Drawing.Size(168, 23)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(21, 24)
        Me.ToolStripStatusLabel1.Text = "   "
        '
        'tsbFTPProgress
        '
        Me.tsbFTPProgress.Name = "tsbFTPProgress"
        Me.tsbFTPProgress.Size = New System.Drawing.Size(73, 23)
        Me.tsbFTPProgress.Visible = False
        '
        'cmdStopUpload
        '
        Me.cmdStopUpload.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStopUpload.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStopUpload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdStopUpload.Enabled = False
        Me.cmdStopUpload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStopUpload.Location = New System.Drawing.Point(4, 5)
        Me.cmdStopUpload.Name = "cmdStopUpload"
        Me.cmdStopUpload.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStopUpload.Size = New System.Drawing.Size(68, 35)
        Me.cmdStopUpload.TabIndex = 53
        Me.cmdStopUpload.Text = "Stop"
        Me.cmdStopUpload.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.LightCoral
        Me.Panel1.Controls.Add(Me.cmdStopUpload)
        Me.Panel1.Location = New System.Drawing.Point(438, 529)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Size = New System.Drawing.Size(76, 45)
        Me.Panel1.TabIndex = 54
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.BackColor = System.Drawing.Color.LightCoral
        Me.Panel7.Controls.Add(Me.cmdStopCompile)
        Me.Panel7.Location = New System.Drawing.Point(438, 410)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel7.Size = New System.Drawing.Size(76, 45)
        Me.Panel7.TabIndex = 54
        '
        'cmdStopCompile
        '
        Me.cmdStopCompile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStopCompile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStopCompile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdStopCompile.Enabled = False
        Me.cmdStopCompile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStopCompile.Location = New System.Drawing.Point(4, 5)
        Me.cmdStopCompile.Name = "cmdStopCompile"
        Me.cmdStopCompile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStopCompile.Size = New System.Drawing.Size(68, 35)
        Me.cmdStopCompile.TabIndex = 53
        Me.cmdStopCompile.Text = "Stop"
        Me.cmdStopCompile.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 28)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListFiles)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdClearFilter)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmbFilter)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdApplyFilters)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdExit)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdCopyRenum)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtProjTitle)
        Me.SplitContainer1.Panel1MinSize = 100
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel9)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel2.Controls.Add(Me._Label3_1)
        Me.SplitContainer1.Panel2.Controls.Add(Me._Label3_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel2MinSize = 100
        Me.SplitContainer1.Size = New System.Drawing.Size(828, 584)
        Me.SplitContainer1.SplitterDistance = 296
        Me.SplitContainer1.TabIndex = 55
        '
        'ListFiles
        '
        Me.ListFiles.AccessibleRole = System.Windows.Forms.AccessibleRole.List
        Me.ListFiles.AllowDrop = True
        Me.ListFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListFiles.FocusedItem = Nothing
        Me.ListFiles.FocusedRow = Nothing
        Me.ListFiles.FocusFrameColor = System.Drawing.SystemColors.GrayText
        Me.ListFiles.HighlightBG = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.ListFiles.HighlightFG = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.ListFiles.IconResource = Nothing
        Me.ListFiles.Location = New System.Drawing.Point(15, 95)
        Me.ListFiles.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ListFiles.Name = "ListFiles"
        Me.ListFiles.RowPadding = 0!
        Me.ListFiles.Size = New System.Drawing.Size(271, 422)
        Me.ListFiles.TabIndex = 15
        Me.ListFiles.UnfocusedRowBG = System.Drawing.SystemColors.InactiveCaption
        Me.ListFiles.UnfocusedRowFG = System.Drawing.SystemColors.InactiveCaptionText
        '
        'cmdClearFilter
        '
        Me.cmdClearFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClearFilter.Location = New System.Drawing.Point(189, 51)
        Me.cmdClearFilter.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdClearFilter.Name = "cmdClearFilter"
        Me.cmdClearFilter.Size = New System.Drawing.Size(31, 29)
        Me.cmdClearFilter.TabIndex = 14
        Me.cmdClearFilter.Text = "X"
        Me.cmdClearFilter.UseVisualStyleBackColor = True
        '
        'cmbFilter
        '
        Me.cmbFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFilter.DropDownHeight = 400
        Me.cmbFilter.FormattingEnabled = True
        Me.cmbFilter.IntegralHeight = False
        Me.cmbFilter.Location = New System.Drawing.Point(70, 53)
        Me.cmbFilter.Name = "cmbFilter"
        Me.cmbFilter.Size = New System.Drawing.Size(114, 25)
        Me.cmbFilter.Sorted = True
        Me.cmbFilter.TabIndex = 13
        '
        'cmdApplyFilters
        '
        Me.cmdApplyFilters.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdApplyFilters.Location = New System.Drawing.Point(225, 47)
        Me.cmdApplyFilters.Name = "cmdApplyFilters"
        Me.cmdApplyFilters.Size = New System.Drawing.Size(62, 35)
        Me.cmdApplyFilters.TabIndex = 12
        Me.cmdApplyFilters.Text = "Apply"
        Me.cmdApplyFilters.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(11, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(53, 18)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Filter:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(5, 9)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(517, 385)
        Me.TabControl1.TabIndex = 55
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtExt)
        Me.TabPage1.Controls.Add(Me.cmdSaveAndNext)
        Me.TabPage1.Controls.Add(Me.cmdSetExt)
        Me.TabPage1.Controls.Add(Me.cmdClearExt)
        Me.TabPage1.Controls.Add(Me.txtKeywords)
        Me.TabPage1.Controls.Add(Me.txtDesc)
        Me.TabPage1.Controls.Add(Me.txtPageTitle)
        Me.TabPage1.Controls.Add(Me.txtTags)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Size = New System.Drawing.Size(509, 355)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Meta information"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label10.Location = New System.Drawing.Point(5, 309)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(248, 38)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Keywords, tags and file extension will apply to multiple selections"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdSaveAndNext
        '
        Me.cmdSaveAndNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveAndNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveAndNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveAndNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSaveAndNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveAndNext.Location = New System.Drawing.Point(398, 310)
        Me.cmdSaveAndNext.Name = "cmdSaveAndNext"
        Me.cmdSaveAndNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSaveAndNext.Size = New System.Drawing.Size(103, 37)
        Me.cmdSaveAndNext.TabIndex = 23
        Me.cmdSaveAndNext.Text = "Save and Next"
        Me.cmdSaveAndNext.UseVisualStyleBackColor = True
        '
        'txtTags
        '
        Me.txtTags.AcceptsReturn = True
        Me.txtTags.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTags.BackColor = System.Drawing.SystemColors.Window
        Me.txtTags.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTags.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTags.Location = New System.Drawing.Point(124, 272)
        Me.txtTags.MaxLength = 0
        Me.txtTags.Name = "txtTags"
        Me.txtTags.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTags.Size = New System.Drawing.Size(382, 25)
        Me.txtTags.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(26, 275)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(84, 23)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "yGen Tags:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtSuggested)
        Me.TabPage2.Controls.Add(Me.cmdSuggest)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.cmdSetKwd)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Size = New System.Drawing.Size(509, 359)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Keyword Generator"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button3.Location = New System.Drawing.Point(106, 191)
        Me.Button3.Name = "Button3"
        Me.Button3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button3.Size = New System.Drawing.Size(65, 26)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "More"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel9.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Panel9.Controls.Add(Me.cmdPreviewOnline)
        Me.Panel9.Location = New System.Drawing.Point(438, 465)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel9.Size = New System.Drawing.Size(78, 57)
        Me.Panel9.TabIndex = 49
        '
        'cmdPreviewOnline
        '
        Me.cmdPreviewOnline.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPreviewOnline.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPreviewOnline.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdPreviewOnline.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPreviewOnline.Location = New System.Drawing.Point(4, 5)
        Me.cmdPreviewOnline.Name = "cmdPreviewOnline"
        Me.cmdPreviewOnline.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPreviewOnline.Size = New System.Drawing.Size(70, 47)
        Me.cmdPreviewOnline.TabIndex = 7
        Me.cmdPreviewOnline.Text = "Online"
        Me.cmdPreviewOnline.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Panel8.Controls.Add(Me.cmdMobFriendly)
        Me.Panel8.Location = New System.Drawing.Point(281, 465)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel8.Size = New System.Drawing.Size(151, 57)
        Me.Panel8.TabIndex = 49
        '
        'cmdMobFriendly
        '
        Me.cmdMobFriendly.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMobFriendly.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMobFriendly.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdMobFriendly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMobFriendly.Location = New System.Drawing.Point(4, 5)
        Me.cmdMobFriendly.Name = "cmdMobFriendly"
        Me.cmdMobFriendly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMobFriendly.Size = New System.Drawing.Size(143, 47)
        Me.cmdMobFriendly.TabIndex = 7
        Me.cmdMobFriendly.Text = "Mobile Friendly?"
        Me.cmdMobFriendly.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1.Location = New System.Drawing.Point(75, 9)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(176, 20)
        Me.TextBox1.TabIndex = 8
        Me.TextBox1.Text = "Project Title"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Width = 353
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(141, 384)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(110, 43)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Copy and Renumber"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button2.Location = New System.Drawing.Point(6, 384)
        Me.Button2.Name = "Button2"
        Me.Button2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button2.Size = New System.Drawing.Size(72, 43)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Exit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox3, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'PictureBox3
        '
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(194, 14)
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox4.Location = New System.Drawing.Point(3, 29)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(194, 68)
        Me.PictureBox4.TabIndex = 1
        Me.PictureBox4.TabStop = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(828, 641)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 41)
        Me.MinimumSize = New System.Drawing.Size(564, 573)
        Me.Name = Modulename
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "yGen2 by Contoso Labs"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
