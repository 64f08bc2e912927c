<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReplace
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
	Public WithEvents cmdFindOnly As System.Windows.Forms.Button
	Public WithEvents cmdList As System.Windows.Forms.Button
	Public WithEvents chkWildCard As System.Windows.Forms.CheckBox
	Public WithEvents cmdPickPath As System.Windows.Forms.Button
	Public WithEvents txtSourcePath As System.Windows.Forms.TextBox
	Public WithEvents cmdQuit As System.Windows.Forms.Button
	Public WithEvents cmdGo As System.Windows.Forms.Button
	Public WithEvents txtNew As System.Windows.Forms.TextBox
	Public WithEvents txtOld As System.Windows.Forms.TextBox
	Public WithEvents lblStatus As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReplace))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdFindOnly = New System.Windows.Forms.Button()
		Me.txtNew = New System.Windows.Forms.TextBox()
		Me.txtOld = New System.Windows.Forms.TextBox()
		Me.cmdList = New System.Windows.Forms.Button()
		Me.chkWildCard = New System.Windows.Forms.CheckBox()
		Me.cmdPickPath = New System.Windows.Forms.Button()
		Me.txtSourcePath = New System.Windows.Forms.TextBox()
		Me.cmdQuit = New System.Windows.Forms.Button()
		Me.cmdGo = New System.Windows.Forms.Button()
		Me.lblStatus = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cmdTemplates = New System.Windows.Forms.Button()
		Me.cmdIncludes = New System.Windows.Forms.Button()
		Me.chkRecursive = New System.Windows.Forms.CheckBox()
		Me.SuspendLayout()
		'
		'cmdFindOnly
		'
		Me.cmdFindOnly.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFindOnly.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFindOnly.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.cmdFindOnly.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFindOnly.Location = New System.Drawing.Point(473, 577)
		Me.cmdFindOnly.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdFindOnly.Name = "cmdFindOnly"
		Me.cmdFindOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFindOnly.Size = New System.Drawing.Size(98, 45)
		Me.cmdFindOnly.TabIndex = 12
		Me.cmdFindOnly.Text = "Test"
		Me.ToolTip1.SetToolTip(Me.cmdFindOnly, "Fakes the replace so you can see which files would be changed")
		Me.cmdFindOnly.UseVisualStyleBackColor = True
		'
		'txtNew
		'
		Me.txtNew.AcceptsReturn = True
		Me.txtNew.BackColor = System.Drawing.SystemColors.Window
		Me.txtNew.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNew.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.txtNew.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNew.Location = New System.Drawing.Point(172, 290)
		Me.txtNew.Margin = New System.Windows.Forms.Padding(4)
		Me.txtNew.MaxLength = 0
		Me.txtNew.Multiline = True
		Me.txtNew.Name = "txtNew"
		Me.txtNew.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNew.Size = New System.Drawing.Size(547, 139)
		Me.txtNew.TabIndex = 3
		Me.ToolTip1.SetToolTip(Me.txtNew, "Paste replace-with text here")
		'
		'txtOld
		'
		Me.txtOld.AcceptsReturn = True
		Me.txtOld.BackColor = System.Drawing.SystemColors.Window
		Me.txtOld.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOld.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.txtOld.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOld.Location = New System.Drawing.Point(172, 140)
		Me.txtOld.Margin = New System.Windows.Forms.Padding(4)
		Me.txtOld.MaxLength = 0
		Me.txtOld.Multiline = True
		Me.txtOld.Name = "txtOld"
		Me.txtOld.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOld.Size = New System.Drawing.Size(547, 139)
		Me.txtOld.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.txtOld, "Paste search text here.")
		'
		'cmdList
		'
		Me.cmdList.BackColor = System.Drawing.SystemColors.Control
		Me.cmdList.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdList.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.cmdList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdList.Location = New System.Drawing.Point(172, 577)
		Me.cmdList.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdList.Name = "cmdList"
		Me.cmdList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdList.Size = New System.Drawing.Size(222, 46)
		Me.cmdList.TabIndex = 11
		Me.cmdList.Text = "List Changed Files"
		Me.ToolTip1.SetToolTip(Me.cmdList, "(After a Test, lists files that would have been changed)")
		Me.cmdList.UseVisualStyleBackColor = True
		'
		'chkWildCard
		'
		Me.chkWildCard.BackColor = System.Drawing.SystemColors.Control
		Me.chkWildCard.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkWildCard.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.chkWildCard.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkWildCard.Location = New System.Drawing.Point(172, 440)
		Me.chkWildCard.Margin = New System.Windows.Forms.Padding(4)
		Me.chkWildCard.Name = "chkWildCard"
		Me.chkWildCard.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkWildCard.Size = New System.Drawing.Size(584, 40)
		Me.chkWildCard.TabIndex = 10
		Me.chkWildCard.Text = "Use '*' as wildcard (One per text box, either or both)"
		Me.ToolTip1.SetToolTip(Me.chkWildCard, "E.g. replace a*b with b*a")
		Me.chkWildCard.UseVisualStyleBackColor = True
		'
		'cmdPickPath
		'
		Me.cmdPickPath.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPickPath.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPickPath.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.cmdPickPath.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPickPath.Location = New System.Drawing.Point(735, 27)
		Me.cmdPickPath.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdPickPath.Name = "cmdPickPath"
		Me.cmdPickPath.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPickPath.Size = New System.Drawing.Size(46, 44)
		Me.cmdPickPath.TabIndex = 9
		Me.cmdPickPath.Text = "..."
		Me.cmdPickPath.UseVisualStyleBackColor = True
		'
		'txtSourcePath
		'
		Me.txtSourcePath.AcceptsReturn = True
		Me.txtSourcePath.BackColor = System.Drawing.SystemColors.Window
		Me.txtSourcePath.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSourcePath.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.txtSourcePath.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSourcePath.Location = New System.Drawing.Point(172, 27)
		Me.txtSourcePath.Margin = New System.Windows.Forms.Padding(4)
		Me.txtSourcePath.MaxLength = 0
		Me.txtSourcePath.Name = "txtSourcePath"
		Me.txtSourcePath.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSourcePath.Size = New System.Drawing.Size(547, 29)
		Me.txtSourcePath.TabIndex = 8
		'
		'cmdQuit
		'
		Me.cmdQuit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdQuit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdQuit.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.cmdQuit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdQuit.Location = New System.Drawing.Point(19, 579)
		Me.cmdQuit.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdQuit.Name = "cmdQuit"
		Me.cmdQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdQuit.Size = New System.Drawing.Size(98, 45)
		Me.cmdQuit.TabIndex = 7
		Me.cmdQuit.Text = "Exit"
		Me.cmdQuit.UseVisualStyleBackColor = True
		'
		'cmdGo
		'
		Me.cmdGo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGo.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.cmdGo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGo.Location = New System.Drawing.Point(637, 578)
		Me.cmdGo.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdGo.Name = "cmdGo"
		Me.cmdGo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGo.Size = New System.Drawing.Size(140, 45)
		Me.cmdGo.TabIndex = 5
		Me.cmdGo.Text = "Replace"
		Me.cmdGo.UseVisualStyleBackColor = True
		'
		'lblStatus
		'
		Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
		Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatus.Location = New System.Drawing.Point(168, 440)
		Me.lblStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStatus.Name = "lblStatus"
		Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatus.Size = New System.Drawing.Size(266, 26)
		Me.lblStatus.TabIndex = 6
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(10, 291)
		Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(153, 30)
		Me.Label3.TabIndex = 4
		Me.Label3.Text = "Replace With:"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(21, 141)
		Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(142, 30)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Search For:"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(15, 26)
		Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(148, 38)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Source Path:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'cmdTemplates
		'
		Me.cmdTemplates.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.cmdTemplates.Location = New System.Drawing.Point(558, 70)
		Me.cmdTemplates.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdTemplates.Name = "cmdTemplates"
		Me.cmdTemplates.Size = New System.Drawing.Size(164, 40)
		Me.cmdTemplates.TabIndex = 13
		Me.cmdTemplates.Text = "Templates"
		Me.cmdTemplates.UseVisualStyleBackColor = True
		'
		'cmdIncludes
		'
		Me.cmdIncludes.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.cmdIncludes.Location = New System.Drawing.Point(393, 70)
		Me.cmdIncludes.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdIncludes.Name = "cmdIncludes"
		Me.cmdIncludes.Size = New System.Drawing.Size(156, 40)
		Me.cmdIncludes.TabIndex = 13
		Me.cmdIncludes.Text = "Includes"
		Me.cmdIncludes.UseVisualStyleBackColor = True
		'
		'chkRecursive
		'
		Me.chkRecursive.BackColor = System.Drawing.SystemColors.Control
		Me.chkRecursive.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRecursive.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.chkRecursive.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRecursive.Location = New System.Drawing.Point(172, 489)
		Me.chkRecursive.Margin = New System.Windows.Forms.Padding(4)
		Me.chkRecursive.Name = "chkRecursive"
		Me.chkRecursive.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRecursive.Size = New System.Drawing.Size(333, 40)
		Me.chkRecursive.TabIndex = 10
		Me.chkRecursive.Text = "Recursive folder search"
		Me.chkRecursive.UseVisualStyleBackColor = True
		'
		'frmReplace
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 21.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(790, 640)
		Me.Controls.Add(Me.cmdIncludes)
		Me.Controls.Add(Me.cmdTemplates)
		Me.Controls.Add(Me.cmdFindOnly)
		Me.Controls.Add(Me.cmdList)
		Me.Controls.Add(Me.chkRecursive)
		Me.Controls.Add(Me.chkWildCard)
		Me.Controls.Add(Me.cmdPickPath)
		Me.Controls.Add(Me.txtSourcePath)
		Me.Controls.Add(Me.cmdQuit)
		Me.Controls.Add(Me.cmdGo)
		Me.Controls.Add(Me.txtNew)
		Me.Controls.Add(Me.txtOld)
		Me.Controls.Add(Me.lblStatus)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Segoe UI", 12.0!)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 23)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmReplace"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Search and Replace"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
	Friend WithEvents cmdTemplates As Button
	Friend WithEvents cmdIncludes As Button
    Public WithEvents chkRecursive As CheckBox
End Class
