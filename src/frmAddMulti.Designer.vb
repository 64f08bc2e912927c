<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddMulti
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
        Me.txtContent = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFirstNum = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLast = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdGo = New System.Windows.Forms.Button()
        Me.chkOverwrite = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'txtContent
        '
        Me.txtContent.Location = New System.Drawing.Point(12, 148)
        Me.txtContent.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtContent.Multiline = True
        Me.txtContent.Name = "txtContent"
        Me.txtContent.Size = New System.Drawing.Size(598, 326)
        Me.txtContent.TabIndex = 0
        Me.txtContent.Text = "[Tags=hidden,SW,Chapter]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[var chapter=*N*]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[var next=*N+1*]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[include=MIM2V" &
    "ariables.inc]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[include=MIMChapter_PAGE.inc]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(14, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "First number:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtFirstNum
        '
        Me.txtFirstNum.Location = New System.Drawing.Point(110, 9)
        Me.txtFirstNum.Name = "txtFirstNum"
        Me.txtFirstNum.Size = New System.Drawing.Size(100, 25)
        Me.txtFirstNum.TabIndex = 2
        Me.txtFirstNum.Text = "1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(14, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 19)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Last:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtLast
        '
        Me.txtLast.Location = New System.Drawing.Point(110, 40)
        Me.txtLast.Name = "txtLast"
        Me.txtLast.Size = New System.Drawing.Size(100, 25)
        Me.txtLast.TabIndex = 2
        Me.txtLast.Text = "5"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(14, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 19)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Filename:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(110, 71)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(155, 25)
        Me.txtFile.TabIndex = 2
        Me.txtFile.Text = "New_File_*"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(271, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(312, 19)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "(Use * for the number. No need to add extension)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 125)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(309, 19)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "(Use *N* for the number. *N+1* for number + 1)"
        '
        'cmdGo
        '
        Me.cmdGo.Location = New System.Drawing.Point(459, 494)
        Me.cmdGo.Name = "cmdGo"
        Me.cmdGo.Size = New System.Drawing.Size(151, 35)
        Me.cmdGo.TabIndex = 3
        Me.cmdGo.Text = "Create Templates"
        Me.cmdGo.UseVisualStyleBackColor = True
        '
        'chkOverwrite
        '
        Me.chkOverwrite.AutoSize = True
        Me.chkOverwrite.Location = New System.Drawing.Point(18, 501)
        Me.chkOverwrite.Name = "chkOverwrite"
        Me.chkOverwrite.Size = New System.Drawing.Size(122, 23)
        Me.chkOverwrite.TabIndex = 4
        Me.chkOverwrite.Text = "Allow overwrite"
        Me.chkOverwrite.UseVisualStyleBackColor = True
        '
        'frmAddMulti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(623, 545)
        Me.Controls.Add(Me.chkOverwrite)
        Me.Controls.Add(Me.cmdGo)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtLast)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtFirstNum)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtContent)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmAddMulti"
        Me.Text = "Add Multiple Templates"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtContent As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFirstNum As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLast As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdGo As System.Windows.Forms.Button
    Friend WithEvents chkOverwrite As System.Windows.Forms.CheckBox
End Class
