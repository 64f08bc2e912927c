<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditor
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		' Mono sizes an auto-sized tool strip panel to one row, which hides the second top tool strip.
		If Type.GetType("Mono.Runtime") IsNot Nothing Then ToolStripContainer1.TopToolStripPanel.AutoSize = False
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents cmdUpdateMarkup As System.Windows.Forms.Button
	Public WithEvents Frame2 As System.Windows.Forms.Panel
	Public WithEvents txtMain As LibSpacejockControls.RichTextBoxUndo
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditor))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Timer1 = New System.Windows.Forms.Timer(components)
		Me.Frame2 = New System.Windows.Forms.Panel()
		Me.cmdTemp = New System.Windows.Forms.Button()
		Me.cmdGenerate = New System.Windows.Forms.Button()
		Me.cmdPreview = New System.Windows.Forms.Button()
		Me.cmdSave = New System.Windows.Forms.Button()
		Me.cmdExit = New System.Windows.Forms.Button()
		Me.cmdUpdateMarkup = New System.Windows.Forms.Button()
		Me.txtMain = New LibSpacejockControls.RichTextBoxUndo(components)
		Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
		Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
		Me.tsbBold = New System.Windows.Forms.ToolStripButton()
		Me.tsbItalic = New System.Windows.Forms.ToolStripButton()
		Me.tsbUnderline = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.tsbAHref = New System.Windows.Forms.ToolStripButton()
		Me.tsbBR = New System.Windows.Forms.ToolStripButton()
		Me.tsbImg = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.tsbH1 = New System.Windows.Forms.ToolStripButton()
		Me.tsbH2 = New System.Windows.Forms.ToolStripButton()
		Me.tsbH3 = New System.Windows.Forms.ToolStripButton()
		Me.tsbH4 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
		Me.tsbHR = New System.Windows.Forms.ToolStripButton()
		Me.tssVars = New System.Windows.Forms.ToolStripDropDownButton()
		Me.tssNBSP = New System.Windows.Forms.ToolStripButton()
		Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
		Me.tsbCenter = New System.Windows.Forms.ToolStripButton()
		Me.tsbNBSP = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
		Me.tsbP = New System.Windows.Forms.ToolStripButton()
		Me.tsbPR = New System.Windows.Forms.ToolStripButton()
		Me.tsbPL = New System.Windows.Forms.ToolStripButton()
		Me.tsbPC = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
		Me.tsbTable = New System.Windows.Forms.ToolStripButton()
		Me.tsbTR = New System.Windows.Forms.ToolStripButton()
		Me.tsbTD = New System.Windows.Forms.ToolStripButton()
		Me.tsbTRTD = New System.Windows.Forms.ToolStripButton()
		Me.tsbTDTR = New System.Windows.Forms.ToolStripButton()
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
		Me.tsbPickInc = New System.Windows.Forms.ToolStripButton()
		Me.tsbInc = New System.Windows.Forms.ToolStripButton()
		Me.tsbIncIf = New System.Windows.Forms.ToolStripButton()
		Me.tsbIncNot = New System.Windows.Forms.ToolStripButton()
		Me.tsbRand = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
		Me.tsbDiv = New System.Windows.Forms.ToolStripButton()
		Me.tsbUL = New System.Windows.Forms.ToolStripButton()
		Me.tsbIL = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
		Me.tsbColour = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
		Me.tsbMetaKey = New System.Windows.Forms.ToolStripButton()
		Me.tsbMetaDesc = New System.Windows.Forms.ToolStripButton()
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
		Me.lblSelLen = New System.Windows.Forms.ToolStripStatusLabel()
		Me.lblLine = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
		Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.TableWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.OpenProjectFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ValidateMarkupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.EditGlobalVariablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.UsageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ConstantsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.FindF3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.FindNextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.FindPreviousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.Frame2.SuspendLayout()
		Me.ToolStrip2.SuspendLayout()
		Me.ToolStrip3.SuspendLayout()
		Me.ToolStrip1.SuspendLayout()
		Me.StatusStrip1.SuspendLayout()
		Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
		Me.ToolStripContainer1.ContentPanel.SuspendLayout()
		Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
		Me.ToolStripContainer1.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.MenuStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.cmdTemp)
		Me.Frame2.Controls.Add(Me.cmdGenerate)
		Me.Frame2.Controls.Add(Me.cmdPreview)
		Me.Frame2.Controls.Add(Me.cmdSave)
		Me.Frame2.Controls.Add(Me.cmdExit)
		Me.Frame2.Controls.Add(Me.cmdUpdateMarkup)
		Me.Frame2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame2.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(0, 612)
		Me.Frame2.Margin = New System.Windows.Forms.Padding(4)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(1072, 74)
		Me.Frame2.TabIndex = 28
		'
		'cmdTemp
		'
		Me.cmdTemp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdTemp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdTemp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdTemp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdTemp.Location = New System.Drawing.Point(485, 4)
		Me.cmdTemp.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdTemp.Name = "cmdTemp"
		Me.cmdTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdTemp.Size = New System.Drawing.Size(138, 63)
		Me.cmdTemp.TabIndex = 34
		Me.cmdTemp.TabStop = False
		Me.cmdTemp.Text = "Save and Upload"
		Me.cmdTemp.UseVisualStyleBackColor = True
		'
		'cmdGenerate
		'
		Me.cmdGenerate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdGenerate.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGenerate.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGenerate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGenerate.Location = New System.Drawing.Point(642, 4)
		Me.cmdGenerate.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdGenerate.Name = "cmdGenerate"
		Me.cmdGenerate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGenerate.Size = New System.Drawing.Size(128, 63)
		Me.cmdGenerate.TabIndex = 34
		Me.cmdGenerate.TabStop = False
		Me.cmdGenerate.Text = "Save and Generate"
		Me.cmdGenerate.UseVisualStyleBackColor = True
		'
		'cmdPreview
		'
		Me.cmdPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdPreview.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPreview.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPreview.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPreview.Location = New System.Drawing.Point(788, 6)
		Me.cmdPreview.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdPreview.Name = "cmdPreview"
		Me.cmdPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPreview.Size = New System.Drawing.Size(132, 63)
		Me.cmdPreview.TabIndex = 34
		Me.cmdPreview.TabStop = False
		Me.cmdPreview.Text = "Save and Preview"
		Me.cmdPreview.UseVisualStyleBackColor = True
		'
		'cmdSave
		'
		Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.Location = New System.Drawing.Point(939, 6)
		Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSave.Size = New System.Drawing.Size(130, 63)
		Me.cmdSave.TabIndex = 33
		Me.cmdSave.TabStop = False
		Me.cmdSave.Text = "Save and Exit"
		Me.cmdSave.UseVisualStyleBackColor = True
		'
		'cmdExit
		'
		Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExit.Location = New System.Drawing.Point(6, 6)
		Me.cmdExit.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdExit.Name = "cmdExit"
		Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExit.Size = New System.Drawing.Size(96, 63)
		Me.cmdExit.TabIndex = 32
		Me.cmdExit.TabStop = False
		Me.cmdExit.Text = "Exit"
		Me.cmdExit.UseVisualStyleBackColor = True
		'
		'cmdUpdateMarkup
		'
		Me.cmdUpdateMarkup.BackColor = System.Drawing.SystemColors.Control
		Me.cmdUpdateMarkup.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdUpdateMarkup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdUpdateMarkup.Location = New System.Drawing.Point(123, 6)
		Me.cmdUpdateMarkup.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdUpdateMarkup.Name = "cmdUpdateMarkup"
		Me.cmdUpdateMarkup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdUpdateMarkup.Size = New System.Drawing.Size(123, 63)
		Me.cmdUpdateMarkup.TabIndex = 31
		Me.cmdUpdateMarkup.TabStop = False
		Me.cmdUpdateMarkup.Text = "Update Markup"
		Me.cmdUpdateMarkup.UseVisualStyleBackColor = True
		'
		'txtMain
		'
		Me.txtMain.AcceptsTab = True
		Me.txtMain.DetectUrls = False
		Me.txtMain.Dock = System.Windows.Forms.DockStyle.Fill
		Me.txtMain.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.txtMain.HideSelection = False
		Me.txtMain.Location = New System.Drawing.Point(4, 4)
		Me.txtMain.Margin = New System.Windows.Forms.Padding(9)
		Me.txtMain.Name = "txtMain"
		Me.txtMain.Size = New System.Drawing.Size(1064, 495)
		Me.txtMain.TabIndex = 0
		Me.txtMain.Text = ""
		'
		'ToolStrip2
		'
		Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbBold, Me.tsbItalic, Me.tsbUnderline, Me.ToolStripSeparator1, Me.tsbAHref, Me.tsbBR, Me.tsbImg, Me.ToolStripSeparator2, Me.tsbH1, Me.tsbH2, Me.tsbH3, Me.tsbH4, Me.ToolStripSeparator3, Me.tsbHR, Me.tssVars, Me.tssNBSP})
		Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
		Me.ToolStrip2.Name = "ToolStrip2"
		Me.ToolStrip2.Size = New System.Drawing.Size(1072, 27)
		Me.ToolStrip2.Stretch = True
		Me.ToolStrip2.TabIndex = 37
		Me.ToolStrip2.Text = "ToolStrip2"
		'
		'tsbBold
		'
		Me.tsbBold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbBold.Image = CType(resources.GetObject("tsbBold.Image"), System.Drawing.Image)
		Me.tsbBold.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbBold.Name = "tsbBold"
		Me.tsbBold.Size = New System.Drawing.Size(23, 24)
		Me.tsbBold.Text = "B"
		Me.tsbBold.ToolTipText = "Bold"
		'
		'tsbItalic
		'
		Me.tsbItalic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbItalic.Image = CType(resources.GetObject("tsbItalic.Image"), System.Drawing.Image)
		Me.tsbItalic.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbItalic.Name = "tsbItalic"
		Me.tsbItalic.Size = New System.Drawing.Size(23, 24)
		Me.tsbItalic.Text = "I"
		Me.tsbItalic.ToolTipText = "Italic"
		'
		'tsbUnderline
		'
		Me.tsbUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbUnderline.Image = CType(resources.GetObject("tsbUnderline.Image"), System.Drawing.Image)
		Me.tsbUnderline.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbUnderline.Name = "tsbUnderline"
		Me.tsbUnderline.Size = New System.Drawing.Size(23, 24)
		Me.tsbUnderline.Text = "U"
		Me.tsbUnderline.ToolTipText = "Underline"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
		'
		'tsbAHref
		'
		Me.tsbAHref.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbAHref.Image = CType(resources.GetObject("tsbAHref.Image"), System.Drawing.Image)
		Me.tsbAHref.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbAHref.Name = "tsbAHref"
		Me.tsbAHref.Size = New System.Drawing.Size(41, 24)
		Me.tsbAHref.Text = "<a>"
		Me.tsbAHref.ToolTipText = "<a href></a> tag"
		'
		'tsbBR
		'
		Me.tsbBR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbBR.Image = CType(resources.GetObject("tsbBR.Image"), System.Drawing.Image)
		Me.tsbBR.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbBR.Name = "tsbBR"
		Me.tsbBR.Size = New System.Drawing.Size(47, 24)
		Me.tsbBR.Text = "<br>"
		Me.tsbBR.ToolTipText = "<BR> tag"
		'
		'tsbImg
		'
		Me.tsbImg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbImg.Image = CType(resources.GetObject("tsbImg.Image"), System.Drawing.Image)
		Me.tsbImg.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbImg.Name = "tsbImg"
		Me.tsbImg.Size = New System.Drawing.Size(59, 24)
		Me.tsbImg.Text = "<img>"
		Me.tsbImg.ToolTipText = "<img>"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
		'
		'tsbH1
		'
		Me.tsbH1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbH1.Image = CType(resources.GetObject("tsbH1.Image"), System.Drawing.Image)
		Me.tsbH1.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbH1.Name = "tsbH1"
		Me.tsbH1.Size = New System.Drawing.Size(32, 24)
		Me.tsbH1.Text = "H1"
		Me.tsbH1.ToolTipText = "<H1>"
		'
		'tsbH2
		'
		Me.tsbH2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbH2.Image = CType(resources.GetObject("tsbH2.Image"), System.Drawing.Image)
		Me.tsbH2.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbH2.Name = "tsbH2"
		Me.tsbH2.Size = New System.Drawing.Size(32, 24)
		Me.tsbH2.Text = "H2"
		Me.tsbH2.ToolTipText = "<H2>"
		'
		'tsbH3
		'
		Me.tsbH3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbH3.Image = CType(resources.GetObject("tsbH3.Image"), System.Drawing.Image)
		Me.tsbH3.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbH3.Name = "tsbH3"
		Me.tsbH3.Size = New System.Drawing.Size(32, 24)
		Me.tsbH3.Text = "H3"
		Me.tsbH3.ToolTipText = "<H3>"
		'
		'tsbH4
		'
		Me.tsbH4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbH4.Image = CType(resources.GetObject("tsbH4.Image"), System.Drawing.Image)
		Me.tsbH4.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbH4.Name = "tsbH4"
		Me.tsbH4.Size = New System.Drawing.Size(32, 24)
		Me.tsbH4.Text = "H4"
		Me.tsbH4.ToolTipText = "<H4>"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
		'
		'tsbHR
		'
		Me.tsbHR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbHR.Image = CType(resources.GetObject("tsbHR.Image"), System.Drawing.Image)
		Me.tsbHR.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbHR.Name = "tsbHR"
		Me.tsbHR.Size = New System.Drawing.Size(53, 24)
		Me.tsbHR.Text = "<HR>"
		Me.tsbHR.ToolTipText = "<HR>"
		'
		'tssVars
		'
		Me.tssVars.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tssVars.Image = CType(resources.GetObject("tssVars.Image"), System.Drawing.Image)
		Me.tssVars.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tssVars.Name = "tssVars"
		Me.tssVars.Size = New System.Drawing.Size(49, 24)
		Me.tssVars.Text = "Vars"
		'
		'tssNBSP
		'
		Me.tssNBSP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tssNBSP.Image = CType(resources.GetObject("tssNBSP.Image"), System.Drawing.Image)
		Me.tssNBSP.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tssNBSP.Name = "tssNBSP"
		Me.tssNBSP.Size = New System.Drawing.Size(60, 24)
		Me.tssNBSP.Text = "&&nbsp;"
		Me.tssNBSP.ToolTipText = "&nbsp;"
		'
		'ToolStrip3
		'
		Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbCenter, Me.tsbNBSP, Me.ToolStripSeparator4, Me.tsbP, Me.tsbPR, Me.tsbPL, Me.tsbPC, Me.ToolStripSeparator5, Me.tsbTable, Me.tsbTR, Me.tsbTD, Me.tsbTRTD, Me.tsbTDTR})
		Me.ToolStrip3.Location = New System.Drawing.Point(0, 27)
		Me.ToolStrip3.Name = "ToolStrip3"
		Me.ToolStrip3.Padding = New System.Windows.Forms.Padding(0)
		Me.ToolStrip3.Size = New System.Drawing.Size(1072, 27)
		Me.ToolStrip3.Stretch = True
		Me.ToolStrip3.TabIndex = 38
		Me.ToolStrip3.Text = "ToolStrip3"
		'
		'tsbCenter
		'
		Me.tsbCenter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbCenter.Image = CType(resources.GetObject("tsbCenter.Image"), System.Drawing.Image)
		Me.tsbCenter.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbCenter.Name = "tsbCenter"
		Me.tsbCenter.Size = New System.Drawing.Size(74, 24)
		Me.tsbCenter.Text = "<center>"
		'
		'tsbNBSP
		'
		Me.tsbNBSP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbNBSP.Image = CType(resources.GetObject("tsbNBSP.Image"), System.Drawing.Image)
		Me.tsbNBSP.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbNBSP.Name = "tsbNBSP"
		Me.tsbNBSP.Size = New System.Drawing.Size(23, 24)
		Me.tsbNBSP.Text = "V"
		Me.tsbNBSP.ToolTipText = "&nbsp;"
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
		'
		'tsbP
		'
		Me.tsbP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbP.Image = CType(resources.GetObject("tsbP.Image"), System.Drawing.Image)
		Me.tsbP.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbP.Name = "tsbP"
		Me.tsbP.Size = New System.Drawing.Size(42, 24)
		Me.tsbP.Text = "<p>"
		'
		'tsbPR
		'
		Me.tsbPR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbPR.Image = CType(resources.GetObject("tsbPR.Image"), System.Drawing.Image)
		Me.tsbPR.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbPR.Name = "tsbPR"
		Me.tsbPR.Size = New System.Drawing.Size(23, 24)
		Me.tsbPR.Text = "R"
		'
		'tsbPL
		'
		Me.tsbPL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbPL.Image = CType(resources.GetObject("tsbPL.Image"), System.Drawing.Image)
		Me.tsbPL.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbPL.Name = "tsbPL"
		Me.tsbPL.Size = New System.Drawing.Size(23, 24)
		Me.tsbPL.Text = "L"
		'
		'tsbPC
		'
		Me.tsbPC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbPC.Image = CType(resources.GetObject("tsbPC.Image"), System.Drawing.Image)
		Me.tsbPC.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbPC.Name = "tsbPC"
		Me.tsbPC.Size = New System.Drawing.Size(23, 24)
		Me.tsbPC.Text = "C"
		'
		'ToolStripSeparator5
		'
		Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
		Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
		'
		'tsbTable
		'
		Me.tsbTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbTable.Image = CType(resources.GetObject("tsbTable.Image"), System.Drawing.Image)
		Me.tsbTable.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbTable.Name = "tsbTable"
		Me.tsbTable.Size = New System.Drawing.Size(67, 24)
		Me.tsbTable.Text = "<table>"
		Me.tsbTable.ToolTipText = "<table></table>"
		'
		'tsbTR
		'
		Me.tsbTR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbTR.Image = CType(resources.GetObject("tsbTR.Image"), System.Drawing.Image)
		Me.tsbTR.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbTR.Name = "tsbTR"
		Me.tsbTR.Size = New System.Drawing.Size(43, 24)
		Me.tsbTR.Text = "<tr>"
		Me.tsbTR.ToolTipText = "<tr></tr>"
		'
		'tsbTD
		'
		Me.tsbTD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbTD.Image = CType(resources.GetObject("tsbTD.Image"), System.Drawing.Image)
		Me.tsbTD.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbTD.Name = "tsbTD"
		Me.tsbTD.Size = New System.Drawing.Size(47, 24)
		Me.tsbTD.Text = "<td>"
		Me.tsbTD.ToolTipText = "<td></td>"
		'
		'tsbTRTD
		'
		Me.tsbTRTD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbTRTD.Image = CType(resources.GetObject("tsbTRTD.Image"), System.Drawing.Image)
		Me.tsbTRTD.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbTRTD.Name = "tsbTRTD"
		Me.tsbTRTD.Size = New System.Drawing.Size(77, 24)
		Me.tsbTRTD.Text = "<tr><td>"
		'
		'tsbTDTR
		'
		Me.tsbTDTR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbTDTR.Image = CType(resources.GetObject("tsbTDTR.Image"), System.Drawing.Image)
		Me.tsbTDTR.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbTDTR.Name = "tsbTDTR"
		Me.tsbTDTR.Size = New System.Drawing.Size(89, 24)
		Me.tsbTDTR.Text = "</td></tr>"
		'
		'ToolStrip1
		'
		Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPickInc, Me.tsbInc, Me.tsbIncIf, Me.tsbIncNot, Me.tsbRand, Me.ToolStripButton1, Me.ToolStripSeparator6, Me.tsbDiv, Me.tsbUL, Me.tsbIL, Me.ToolStripSeparator8, Me.tsbColour, Me.ToolStripSeparator7, Me.tsbMetaKey, Me.tsbMetaDesc})
		Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0)
		Me.ToolStrip1.Size = New System.Drawing.Size(1072, 27)
		Me.ToolStrip1.Stretch = True
		Me.ToolStrip1.TabIndex = 39
		Me.ToolStrip1.Text = "ToolStrip1"
		'
		'tsbPickInc
		'
		Me.tsbPickInc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbPickInc.Image = CType(resources.GetObject("tsbPickInc.Image"), System.Drawing.Image)
		Me.tsbPickInc.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbPickInc.Name = "tsbPickInc"
		Me.tsbPickInc.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
		Me.tsbPickInc.Size = New System.Drawing.Size(90, 24)
		Me.tsbPickInc.Text = "[inc] (Pick)"
		Me.tsbPickInc.ToolTipText = "Pick an include file"
		'
		'tsbInc
		'
		Me.tsbInc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbInc.Image = CType(resources.GetObject("tsbInc.Image"), System.Drawing.Image)
		Me.tsbInc.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbInc.Name = "tsbInc"
		Me.tsbInc.Size = New System.Drawing.Size(42, 24)
		Me.tsbInc.Text = "[inc]"
		Me.tsbInc.ToolTipText = "[inc]"
		'
		'tsbIncIf
		'
		Me.tsbIncIf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbIncIf.Image = CType(resources.GetObject("tsbIncIf.Image"), System.Drawing.Image)
		Me.tsbIncIf.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbIncIf.Name = "tsbIncIf"
		Me.tsbIncIf.Size = New System.Drawing.Size(55, 24)
		Me.tsbIncIf.Text = "[inc if]"
		Me.tsbIncIf.ToolTipText = "If VARNAME is used before this point" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(in this file), then th" & "e include will be used." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Otherwise, the include will b" & "e ignored. Do not use filenames with more than one period (""."")"
		'
		'tsbIncNot
		'
		Me.tsbIncNot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbIncNot.Image = CType(resources.GetObject("tsbIncNot.Image"), System.Drawing.Image)
		Me.tsbIncNot.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbIncNot.Name = "tsbIncNot"
		Me.tsbIncNot.Size = New System.Drawing.Size(68, 24)
		Me.tsbIncNot.Text = "[inc not]"
		'
		'tsbRand
		'
		Me.tsbRand.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbRand.Image = CType(resources.GetObject("tsbRand.Image"), System.Drawing.Image)
		Me.tsbRand.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbRand.Name = "tsbRand"
		Me.tsbRand.Size = New System.Drawing.Size(75, 24)
		Me.tsbRand.Text = "[random]"
		Me.tsbRand.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
		'
		'ToolStripButton1
		'
		Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
		Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton1.Name = "ToolStripButton1"
		Me.ToolStripButton1.Size = New System.Drawing.Size(43, 24)
		Me.ToolStripButton1.Text = "[var]"
		Me.ToolStripButton1.ToolTipText = "Inserts a variable declaration. Enclose a nested variable in the value using {va" & "rname}."
		'
		'ToolStripSeparator6
		'
		Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
		Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
		'
		'tsbDiv
		'
		Me.tsbDiv.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbDiv.Image = CType(resources.GetObject("tsbDiv.Image"), System.Drawing.Image)
		Me.tsbDiv.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbDiv.Name = "tsbDiv"
		Me.tsbDiv.Size = New System.Drawing.Size(53, 24)
		Me.tsbDiv.Text = "<div>"
		Me.tsbDiv.ToolTipText = "<div></div>"
		'
		'tsbUL
		'
		Me.tsbUL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbUL.Image = CType(resources.GetObject("tsbUL.Image"), System.Drawing.Image)
		Me.tsbUL.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbUL.Name = "tsbUL"
		Me.tsbUL.Size = New System.Drawing.Size(45, 24)
		Me.tsbUL.Text = "<ul>"
		Me.tsbUL.ToolTipText = "<ul></ul>"
		'
		'tsbIL
		'
		Me.tsbIL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbIL.Image = CType(resources.GetObject("tsbIL.Image"), System.Drawing.Image)
		Me.tsbIL.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbIL.Name = "tsbIL"
		Me.tsbIL.Size = New System.Drawing.Size(41, 24)
		Me.tsbIL.Text = "<il>"
		Me.tsbIL.ToolTipText = "<il></il>"
		'
		'ToolStripSeparator8
		'
		Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
		Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 27)
		'
		'tsbColour
		'
		Me.tsbColour.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbColour.Image = CType(resources.GetObject("tsbColour.Image"), System.Drawing.Image)
		Me.tsbColour.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbColour.Name = "tsbColour"
		Me.tsbColour.Size = New System.Drawing.Size(57, 24)
		Me.tsbColour.Text = "Colour"
		Me.tsbColour.ToolTipText = "Set the colour of the selected text"
		'
		'ToolStripSeparator7
		'
		Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
		Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 27)
		'
		'tsbMetaKey
		'
		Me.tsbMetaKey.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbMetaKey.Image = CType(resources.GetObject("tsbMetaKey.Image"), System.Drawing.Image)
		Me.tsbMetaKey.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbMetaKey.Name = "tsbMetaKey"
		Me.tsbMetaKey.Size = New System.Drawing.Size(133, 24)
		Me.tsbMetaKey.Text = "<meta keywords>"
		'
		'tsbMetaDesc
		'
		Me.tsbMetaDesc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tsbMetaDesc.Image = CType(resources.GetObject("tsbMetaDesc.Image"), System.Drawing.Image)
		Me.tsbMetaDesc.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbMetaDesc.Name = "tsbMetaDesc"
		Me.tsbMetaDesc.Size = New System.Drawing.Size(101, 24)
		Me.tsbMetaDesc.Text = "<meta desc>"
		'
		'StatusStrip1
		'
		Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblSelLen, Me.lblLine})
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 686)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(3, 0, 21, 0)
		Me.StatusStrip1.Size = New System.Drawing.Size(1072, 29)
		Me.StatusStrip1.TabIndex = 40
		Me.StatusStrip1.Text = "StatusStrip1"
		'
		'lblSelLen
		'
		Me.lblSelLen.Name = "lblSelLen"
		Me.lblSelLen.Size = New System.Drawing.Size(524, 24)
		Me.lblSelLen.Spring = True
		Me.lblSelLen.Text = " "
		'
		'lblLine
		'
		Me.lblLine.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
		Me.lblLine.Name = "lblLine"
		Me.lblLine.Size = New System.Drawing.Size(524, 24)
		Me.lblLine.Spring = True
		Me.lblLine.Text = " "
		'
		'ToolStripContainer1
		'
		'
		'ToolStripContainer1.BottomToolStripPanel
		'
		Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.ToolStrip1)
		'
		'ToolStripContainer1.ContentPanel
		'
		Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Panel1)
		Me.ToolStripContainer1.ContentPanel.Margin = New System.Windows.Forms.Padding(4)
		Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1072, 503)
		Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ToolStripContainer1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 28)
		Me.ToolStripContainer1.Margin = New System.Windows.Forms.Padding(4)
		Me.ToolStripContainer1.Name = "ToolStripContainer1"
		Me.ToolStripContainer1.Size = New System.Drawing.Size(1072, 584)
		Me.ToolStripContainer1.TabIndex = 41
		Me.ToolStripContainer1.Text = "ToolStripContainer1"
		'
		'ToolStripContainer1.TopToolStripPanel
		'
		Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip2)
		Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip3)
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.txtMain)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Padding = New System.Windows.Forms.Padding(4)
		Me.Panel1.Size = New System.Drawing.Size(1072, 503)
		Me.Panel1.TabIndex = 1
		'
		'MenuStrip1
		'
		Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem, Me.EditToolStripMenuItem})
		Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
		Me.MenuStrip1.Name = "MenuStrip1"
		Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(9, 2, 0, 2)
		Me.MenuStrip1.Size = New System.Drawing.Size(1072, 28)
		Me.MenuStrip1.TabIndex = 42
		Me.MenuStrip1.Text = "MenuStrip1"
		'
		'ToolsToolStripMenuItem
		'
		Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TableWizardToolStripMenuItem, Me.OpenProjectFolderToolStripMenuItem, Me.ValidateMarkupToolStripMenuItem, Me.EditGlobalVariablesToolStripMenuItem})
		Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
		Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(56, 24)
		Me.ToolsToolStripMenuItem.Text = "Tools"
		'
		'TableWizardToolStripMenuItem
		'
		Me.TableWizardToolStripMenuItem.Name = "TableWizardToolStripMenuItem"
		Me.TableWizardToolStripMenuItem.Size = New System.Drawing.Size(216, 24)
		Me.TableWizardToolStripMenuItem.Text = "Table Wizard"
		'
		'OpenProjectFolderToolStripMenuItem
		'
		Me.OpenProjectFolderToolStripMenuItem.Name = "OpenProjectFolderToolStripMenuItem"
		Me.OpenProjectFolderToolStripMenuItem.Size = New System.Drawing.Size(216, 24)
		Me.OpenProjectFolderToolStripMenuItem.Text = "Open Project Folder"
		'
		'ValidateMarkupToolStripMenuItem
		'
		Me.ValidateMarkupToolStripMenuItem.Name = "ValidateMarkupToolStripMenuItem"
		Me.ValidateMarkupToolStripMenuItem.Size = New System.Drawing.Size(216, 24)
		Me.ValidateMarkupToolStripMenuItem.Text = "Validate Markup"
		'
		'EditGlobalVariablesToolStripMenuItem
		'
		Me.EditGlobalVariablesToolStripMenuItem.Name = "EditGlobalVariablesToolStripMenuItem"
		Me.EditGlobalVariablesToolStripMenuItem.Size = New System.Drawing.Size(216, 24)
		Me.EditGlobalVariablesToolStripMenuItem.Text = "Edit Global Variables"
		'
		'HelpToolStripMenuItem
		'
		Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UsageToolStripMenuItem, Me.ConstantsToolStripMenuItem})
		Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
		Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(53, 24)
		Me.HelpToolStripMenuItem.Text = "Help"
		'
		'UsageToolStripMenuItem
		'
		Me.UsageToolStripMenuItem.Name = "UsageToolStripMenuItem"
		Me.UsageToolStripMenuItem.Size = New System.Drawing.Size(142, 24)
		Me.UsageToolStripMenuItem.Text = "Usage"
		'
		'ConstantsToolStripMenuItem
		'
		Me.ConstantsToolStripMenuItem.Name = "ConstantsToolStripMenuItem"
		Me.ConstantsToolStripMenuItem.Size = New System.Drawing.Size(142, 24)
		Me.ConstantsToolStripMenuItem.Text = "Constants"
		'
		'EditToolStripMenuItem
		'
		Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FindF3ToolStripMenuItem, Me.FindNextToolStripMenuItem, Me.FindPreviousToolStripMenuItem})
		Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
		Me.EditToolStripMenuItem.Size = New System.Drawing.Size(47, 24)
		Me.EditToolStripMenuItem.Text = "Edit"
		'
		'FindF3ToolStripMenuItem
		'
		Me.FindF3ToolStripMenuItem.Name = "FindF3ToolStripMenuItem"
		Me.FindF3ToolStripMenuItem.Size = New System.Drawing.Size(192, 24)
		Me.FindF3ToolStripMenuItem.Text = "Find and Replace"
		'
		'FindNextToolStripMenuItem
		'
		Me.FindNextToolStripMenuItem.Name = "FindNextToolStripMenuItem"
		Me.FindNextToolStripMenuItem.Size = New System.Drawing.Size(192, 24)
		Me.FindNextToolStripMenuItem.Text = "Find Next"
		'
		'FindPreviousToolStripMenuItem
		'
		Me.FindPreviousToolStripMenuItem.Name = "FindPreviousToolStripMenuItem"
		Me.FindPreviousToolStripMenuItem.Size = New System.Drawing.Size(192, 24)
		Me.FindPreviousToolStripMenuItem.Text = "Find Previous"
		'
		'frmEditor
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 21.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(1072, 715)
		Me.Controls.Add(Me.ToolStripContainer1)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.StatusStrip1)
		Me.Controls.Add(Me.MenuStrip1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.DoubleBuffered = True
		Me.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MinimumSize = New System.Drawing.Size(764, 652)
		Me.Name = "frmEditor"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "HTML Editor"
		Me.Frame2.ResumeLayout(False)
		Me.ToolStrip2.ResumeLayout(False)
		Me.ToolStrip2.PerformLayout()
		Me.ToolStrip3.ResumeLayout(False)
		Me.ToolStrip3.PerformLayout()
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
		Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
		Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
		Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
		Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
		Me.ToolStripContainer1.ResumeLayout(False)
		Me.ToolStripContainer1.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.MenuStrip1.ResumeLayout(False)
		Me.MenuStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
	Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
	Public WithEvents cmdPreview As System.Windows.Forms.Button
	Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
	Friend WithEvents tsbBold As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
	Friend WithEvents tsbItalic As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbUnderline As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents tsbAHref As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbBR As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbImg As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents tsbH1 As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbH2 As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbH3 As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbH4 As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbHR As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents tsbCenter As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbNBSP As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Friend WithEvents tsbPickInc As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbInc As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
	Friend WithEvents lblSelLen As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents lblLine As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
	Friend WithEvents tsbP As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbPL As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbPR As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbPC As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbTable As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbTR As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbTD As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbTRTD As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbTDTR As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbDiv As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbUL As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbIL As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbColour As System.Windows.Forms.ToolStripButton
	Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
	Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents TableWizardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents OpenProjectFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ValidateMarkupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents tsbMetaKey As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsbMetaDesc As System.Windows.Forms.ToolStripButton
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents tsbIncIf As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
	Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FindF3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FindNextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FindPreviousToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cmdGenerate As System.Windows.Forms.Button
    Friend WithEvents UsageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConstantsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents tssVars As ToolStripDropDownButton
	Friend WithEvents tsbRand As ToolStripButton
	Friend WithEvents tssNBSP As ToolStripButton
    Public WithEvents cmdTemp As Button
    Friend WithEvents tsbIncNot As ToolStripButton
    Friend WithEvents EditGlobalVariablesToolStripMenuItem As ToolStripMenuItem
End Class
