<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSettings
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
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
	Public WithEvents cmdProxy As System.Windows.Forms.Button
	Public WithEvents cmdCheckUpdate As System.Windows.Forms.Button
	Public WithEvents txtWebUrl As System.Windows.Forms.TextBox
	Public WithEvents txtRemoteFolder As System.Windows.Forms.TextBox
	Public WithEvents txtFTPPassword As System.Windows.Forms.TextBox
    Public WithEvents txtFTPLoginName As System.Windows.Forms.TextBox
    Public WithEvents txtURL As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents optHTML As System.Windows.Forms.RadioButton
    Public WithEvents optHTM As System.Windows.Forms.RadioButton
    Public WithEvents optOther As System.Windows.Forms.RadioButton
    Public WithEvents txtOtherExt As System.Windows.Forms.TextBox
    Public WithEvents chkDoVersionFiles As System.Windows.Forms.CheckBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdSetupVersions As System.Windows.Forms.Button
    Public WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtWebUrl = New System.Windows.Forms.TextBox
		Me.txtImagesFolder = New System.Windows.Forms.TextBox
		Me.cmdProxy = New System.Windows.Forms.Button
		Me.cmdCheckUpdate = New System.Windows.Forms.Button
		Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.chkFTPS = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRunAfterCompile = New System.Windows.Forms.TextBox()
        Me.txtRemoteFolder = New System.Windows.Forms.TextBox()
        Me.txtFTPPassword = New System.Windows.Forms.TextBox()
        Me.txtFTPLoginName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtFTPPort = New System.Windows.Forms.TextBox()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.optHTML = New System.Windows.Forms.RadioButton()
        Me.optHTM = New System.Windows.Forms.RadioButton()
        Me.optOther = New System.Windows.Forms.RadioButton()
        Me.txtOtherExt = New System.Windows.Forms.TextBox()
        Me.chkDoVersionFiles = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdSetupVersions = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtWebUrl
        '
        Me.txtWebUrl.AcceptsReturn = True
        Me.txtWebUrl.BackColor = System.Drawing.SystemColors.Window
        Me.txtWebUrl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWebUrl.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtWebUrl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWebUrl.Location = New System.Drawing.Point(188, 254)
        Me.txtWebUrl.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWebUrl.MaxLength = 0
        Me.txtWebUrl.Name = "txtWebUrl"
        Me.txtWebUrl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWebUrl.Size = New System.Drawing.Size(492, 29)
        Me.txtWebUrl.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.txtWebUrl, "This is the root URL of your uploaded website.")
        '
        'txtImagesFolder
        '
        Me.txtImagesFolder.AcceptsReturn = True
        Me.txtImagesFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtImagesFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtImagesFolder.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtImagesFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtImagesFolder.Location = New System.Drawing.Point(188, 306)
        Me.txtImagesFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.txtImagesFolder.MaxLength = 0
        Me.txtImagesFolder.Name = "txtImagesFolder"
        Me.txtImagesFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtImagesFolder.Size = New System.Drawing.Size(492, 29)
        Me.txtImagesFolder.TabIndex = 24
        Me.txtImagesFolder.Text = "images/"
        Me.ToolTip1.SetToolTip(Me.txtImagesFolder, "The images folder on your webserver. Ends in /. Case-sensitive.")
        '
        'cmdProxy
        '
        Me.cmdProxy.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdProxy.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProxy.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProxy.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdProxy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProxy.Location = New System.Drawing.Point(159, 595)
        Me.cmdProxy.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdProxy.Name = "cmdProxy"
        Me.cmdProxy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProxy.Size = New System.Drawing.Size(116, 55)
        Me.cmdProxy.TabIndex = 23
        Me.cmdProxy.Text = "Proxy Setup"
        Me.cmdProxy.UseVisualStyleBackColor = True
        '
        'cmdCheckUpdate
        '
        Me.cmdCheckUpdate.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCheckUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCheckUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCheckUpdate.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdCheckUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCheckUpdate.Location = New System.Drawing.Point(447, 595)
        Me.cmdCheckUpdate.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCheckUpdate.Name = "cmdCheckUpdate"
        Me.cmdCheckUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCheckUpdate.Size = New System.Drawing.Size(130, 55)
        Me.cmdCheckUpdate.TabIndex = 22
        Me.cmdCheckUpdate.Text = "Check for Update"
        Me.cmdCheckUpdate.UseVisualStyleBackColor = True
        '
        'Frame2
        '
        Me.Frame2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.chkFTPS)
        Me.Frame2.Controls.Add(Me.Label11)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Controls.Add(Me.txtRunAfterCompile)
        Me.Frame2.Controls.Add(Me.txtImagesFolder)
        Me.Frame2.Controls.Add(Me.txtWebUrl)
        Me.Frame2.Controls.Add(Me.txtRemoteFolder)
        Me.Frame2.Controls.Add(Me.txtFTPPassword)
        Me.Frame2.Controls.Add(Me.txtFTPLoginName)
        Me.Frame2.Controls.Add(Me.Label6)
        Me.Frame2.Controls.Add(Me.Label3)
        Me.Frame2.Controls.Add(Me.txtFTPPort)
        Me.Frame2.Controls.Add(Me.txtURL)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Controls.Add(Me.Label9)
        Me.Frame2.Controls.Add(Me.Label8)
        Me.Frame2.Controls.Add(Me.Label10)
        Me.Frame2.Controls.Add(Me.Label7)
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(15, 179)
        Me.Frame2.Margin = New System.Windows.Forms.Padding(4)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(732, 401)
        Me.Frame2.TabIndex = 10
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Web and FTP options"
        '
        'chkFTPS
        '
        Me.chkFTPS.AutoSize = True
        Me.chkFTPS.Location = New System.Drawing.Point(520, 96)
        Me.chkFTPS.Name = "chkFTPS"
        Me.chkFTPS.Size = New System.Drawing.Size(63, 25)
        Me.chkFTPS.TabIndex = 27
        Me.chkFTPS.Text = "FTPS"
        Me.chkFTPS.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label11.Location = New System.Drawing.Point(320, 100)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(131, 21)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "(21 is the default)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label2.Location = New System.Drawing.Point(494, 48)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(143, 21)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "(e.g. ftp.myftp.com)"
        '
        'txtRunAfterCompile
        '
        Me.txtRunAfterCompile.AcceptsReturn = True
        Me.txtRunAfterCompile.BackColor = System.Drawing.SystemColors.Window
        Me.txtRunAfterCompile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRunAfterCompile.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtRunAfterCompile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRunAfterCompile.Location = New System.Drawing.Point(188, 354)
        Me.txtRunAfterCompile.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRunAfterCompile.MaxLength = 0
        Me.txtRunAfterCompile.Name = "txtRunAfterCompile"
        Me.txtRunAfterCompile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRunAfterCompile.Size = New System.Drawing.Size(492, 29)
        Me.txtRunAfterCompile.TabIndex = 24
        '
        'txtRemoteFolder
        '
        Me.txtRemoteFolder.AcceptsReturn = True
        Me.txtRemoteFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtRemoteFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemoteFolder.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtRemoteFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRemoteFolder.Location = New System.Drawing.Point(188, 201)
        Me.txtRemoteFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRemoteFolder.MaxLength = 0
        Me.txtRemoteFolder.Name = "txtRemoteFolder"
        Me.txtRemoteFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemoteFolder.Size = New System.Drawing.Size(492, 29)
        Me.txtRemoteFolder.TabIndex = 17
        '
        'txtFTPPassword
        '
        Me.txtFTPPassword.AcceptsReturn = True
        Me.txtFTPPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtFTPPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFTPPassword.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtFTPPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFTPPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtFTPPassword.Location = New System.Drawing.Point(520, 148)
        Me.txtFTPPassword.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFTPPassword.MaxLength = 0
        Me.txtFTPPassword.Name = "txtFTPPassword"
        Me.txtFTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtFTPPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFTPPassword.Size = New System.Drawing.Size(158, 29)
        Me.txtFTPPassword.TabIndex = 15
        '
        'txtFTPLoginName
        '
        Me.txtFTPLoginName.AcceptsReturn = True
        Me.txtFTPLoginName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFTPLoginName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFTPLoginName.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtFTPLoginName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFTPLoginName.Location = New System.Drawing.Point(188, 148)
        Me.txtFTPLoginName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFTPLoginName.MaxLength = 0
        Me.txtFTPLoginName.Name = "txtFTPLoginName"
        Me.txtFTPLoginName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFTPLoginName.Size = New System.Drawing.Size(144, 29)
        Me.txtFTPLoginName.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(6, 357)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(160, 26)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Run after compile:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(10, 310)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(160, 30)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Images folder:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtFTPPort
        '
        Me.txtFTPPort.AcceptsReturn = True
        Me.txtFTPPort.BackColor = System.Drawing.SystemColors.Window
        Me.txtFTPPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFTPPort.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtFTPPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFTPPort.Location = New System.Drawing.Point(188, 96)
        Me.txtFTPPort.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFTPPort.MaxLength = 0
        Me.txtFTPPort.Name = "txtFTPPort"
        Me.txtFTPPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFTPPort.Size = New System.Drawing.Size(108, 29)
        Me.txtFTPPort.TabIndex = 11
        '
        'txtURL
        '
        Me.txtURL.AcceptsReturn = True
        Me.txtURL.BackColor = System.Drawing.SystemColors.Window
        Me.txtURL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtURL.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtURL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtURL.Location = New System.Drawing.Point(188, 44)
        Me.txtURL.Margin = New System.Windows.Forms.Padding(4)
        Me.txtURL.MaxLength = 0
        Me.txtURL.Name = "txtURL"
        Me.txtURL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtURL.Size = New System.Drawing.Size(295, 29)
        Me.txtURL.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(39, 258)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(132, 26)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Web URL:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(6, 206)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(172, 30)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Remote Folder:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(381, 153)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(130, 30)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Password:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(22, 100)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(156, 34)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "FTP port:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(27, 153)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(152, 30)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Login name:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(22, 48)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(156, 34)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "FTP address:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.optHTML)
        Me.Frame1.Controls.Add(Me.optHTM)
        Me.Frame1.Controls.Add(Me.optOther)
        Me.Frame1.Controls.Add(Me.txtOtherExt)
        Me.Frame1.Controls.Add(Me.chkDoVersionFiles)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(15, 13)
        Me.Frame1.Margin = New System.Windows.Forms.Padding(4)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(732, 142)
        Me.Frame1.TabIndex = 3
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Compiler Options"
        '
        'optHTML
        '
        Me.optHTML.BackColor = System.Drawing.SystemColors.Control
        Me.optHTML.Checked = True
        Me.optHTML.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHTML.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.optHTML.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHTML.Location = New System.Drawing.Point(188, 38)
        Me.optHTML.Margin = New System.Windows.Forms.Padding(4)
        Me.optHTML.Name = "optHTML"
        Me.optHTML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHTML.Size = New System.Drawing.Size(110, 38)
        Me.optHTML.TabIndex = 8
        Me.optHTML.TabStop = True
        Me.optHTML.Text = "HTML"
        Me.optHTML.UseVisualStyleBackColor = True
        '
        'optHTM
        '
        Me.optHTM.BackColor = System.Drawing.SystemColors.Control
        Me.optHTM.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHTM.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.optHTM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHTM.Location = New System.Drawing.Point(306, 38)
        Me.optHTM.Margin = New System.Windows.Forms.Padding(4)
        Me.optHTM.Name = "optHTM"
        Me.optHTM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHTM.Size = New System.Drawing.Size(94, 38)
        Me.optHTM.TabIndex = 7
        Me.optHTM.TabStop = True
        Me.optHTM.Text = "HTM"
        Me.optHTM.UseVisualStyleBackColor = True
        '
        'optOther
        '
        Me.optOther.BackColor = System.Drawing.SystemColors.Control
        Me.optOther.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOther.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.optOther.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOther.Location = New System.Drawing.Point(410, 38)
        Me.optOther.Margin = New System.Windows.Forms.Padding(4)
        Me.optOther.Name = "optOther"
        Me.optOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOther.Size = New System.Drawing.Size(120, 38)
        Me.optOther.TabIndex = 6
        Me.optOther.TabStop = True
        Me.optOther.Text = "Other:"
        Me.optOther.UseVisualStyleBackColor = True
        '
        'txtOtherExt
        '
        Me.txtOtherExt.AcceptsReturn = True
        Me.txtOtherExt.BackColor = System.Drawing.SystemColors.Window
        Me.txtOtherExt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOtherExt.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtOtherExt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOtherExt.Location = New System.Drawing.Point(538, 39)
        Me.txtOtherExt.Margin = New System.Windows.Forms.Padding(4)
        Me.txtOtherExt.MaxLength = 0
        Me.txtOtherExt.Name = "txtOtherExt"
        Me.txtOtherExt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtherExt.Size = New System.Drawing.Size(90, 29)
        Me.txtOtherExt.TabIndex = 5
        Me.txtOtherExt.Text = ".php"
        '
        'chkDoVersionFiles
        '
        Me.chkDoVersionFiles.BackColor = System.Drawing.SystemColors.Control
        Me.chkDoVersionFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDoVersionFiles.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.chkDoVersionFiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDoVersionFiles.Location = New System.Drawing.Point(158, 84)
        Me.chkDoVersionFiles.Margin = New System.Windows.Forms.Padding(4)
        Me.chkDoVersionFiles.Name = "chkDoVersionFiles"
        Me.chkDoVersionFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDoVersionFiles.Size = New System.Drawing.Size(420, 54)
        Me.chkDoVersionFiles.TabIndex = 4
        Me.chkDoVersionFiles.Text = "Generate program version files first"
        Me.chkDoVersionFiles.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(4, 42)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(166, 33)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "File extension:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdSetupVersions
        '
        Me.cmdSetupVersions.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSetupVersions.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetupVersions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetupVersions.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdSetupVersions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetupVersions.Location = New System.Drawing.Point(284, 595)
        Me.cmdSetupVersions.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSetupVersions.Name = "cmdSetupVersions"
        Me.cmdSetupVersions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetupVersions.Size = New System.Drawing.Size(154, 55)
        Me.cmdSetupVersions.TabIndex = 2
        Me.cmdSetupVersions.Text = "Set up version files"
        Me.cmdSetupVersions.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(18, 595)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(114, 55)
        Me.cmdExit.TabIndex = 1
        Me.cmdExit.Text = "Cancel"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(616, 595)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(114, 55)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(760, 661)
        Me.Controls.Add(Me.cmdProxy)
        Me.Controls.Add(Me.cmdCheckUpdate)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdSetupVersions)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(727, 573)
        Me.Name = "frmSettings"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Project Settings"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtImagesFolder As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtRunAfterCompile As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents txtFTPPort As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkFTPS As System.Windows.Forms.CheckBox
#End Region
End Class
