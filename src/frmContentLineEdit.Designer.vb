<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContentLineEdit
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
        Me.txtIncludeFile = New System.Windows.Forms.TextBox()
        Me.txtOuterTemplate = New System.Windows.Forms.TextBox()
        Me.txtInnerTemplate = New System.Windows.Forms.TextBox()
        Me.txtTags = New System.Windows.Forms.TextBox()
        Me.txtCount = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdEditOuter = New System.Windows.Forms.Button()
        Me.cmdEditInner = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtIncludeFile
        '
        Me.txtIncludeFile.Location = New System.Drawing.Point(270, 23)
        Me.txtIncludeFile.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtIncludeFile.Name = "txtIncludeFile"
        Me.txtIncludeFile.Size = New System.Drawing.Size(421, 29)
        Me.txtIncludeFile.TabIndex = 0
        '
        'txtOuterTemplate
        '
        Me.txtOuterTemplate.Location = New System.Drawing.Point(270, 77)
        Me.txtOuterTemplate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtOuterTemplate.Name = "txtOuterTemplate"
        Me.txtOuterTemplate.Size = New System.Drawing.Size(421, 29)
        Me.txtOuterTemplate.TabIndex = 1
        '
        'txtInnerTemplate
        '
        Me.txtInnerTemplate.Location = New System.Drawing.Point(270, 126)
        Me.txtInnerTemplate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtInnerTemplate.Name = "txtInnerTemplate"
        Me.txtInnerTemplate.Size = New System.Drawing.Size(421, 29)
        Me.txtInnerTemplate.TabIndex = 1
        '
        'txtTags
        '
        Me.txtTags.Location = New System.Drawing.Point(270, 177)
        Me.txtTags.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtTags.Name = "txtTags"
        Me.txtTags.Size = New System.Drawing.Size(421, 29)
        Me.txtTags.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtTags, "Separate with commas")
        '
        'txtCount
        '
        Me.txtCount.Location = New System.Drawing.Point(270, 231)
        Me.txtCount.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.Size = New System.Drawing.Size(174, 29)
        Me.txtCount.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(100, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Include to generate:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(105, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(143, 21)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Outer template file:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(111, 131)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(139, 21)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Inner template file:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(201, 182)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 21)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Tags:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(26, 233)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(220, 21)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "No. of inner items to generate:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(642, 292)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(111, 61)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(68, 292)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(111, 61)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdEditOuter
        '
        Me.cmdEditOuter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdEditOuter.Location = New System.Drawing.Point(696, 77)
        Me.cmdEditOuter.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdEditOuter.Name = "cmdEditOuter"
        Me.cmdEditOuter.Size = New System.Drawing.Size(84, 31)
        Me.cmdEditOuter.TabIndex = 6
        Me.cmdEditOuter.Text = "Edit"
        Me.cmdEditOuter.UseVisualStyleBackColor = True
        '
        'cmdEditInner
        '
        Me.cmdEditInner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdEditInner.Location = New System.Drawing.Point(696, 126)
        Me.cmdEditInner.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmdEditInner.Name = "cmdEditInner"
        Me.cmdEditInner.Size = New System.Drawing.Size(84, 31)
        Me.cmdEditInner.TabIndex = 6
        Me.cmdEditInner.Text = "Edit"
        Me.cmdEditInner.UseVisualStyleBackColor = True
        '
        'frmContentLineEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(797, 371)
        Me.Controls.Add(Me.cmdEditInner)
        Me.Controls.Add(Me.cmdEditOuter)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCount)
        Me.Controls.Add(Me.txtTags)
        Me.Controls.Add(Me.txtInnerTemplate)
        Me.Controls.Add(Me.txtOuterTemplate)
        Me.Controls.Add(Me.txtIncludeFile)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmContentLineEdit"
        Me.Text = "Content line editor"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtIncludeFile As TextBox
    Friend WithEvents txtOuterTemplate As TextBox
    Friend WithEvents txtInnerTemplate As TextBox
    Friend WithEvents txtTags As TextBox
    Friend WithEvents txtCount As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents cmdEditOuter As Button
    Friend WithEvents cmdEditInner As Button
End Class
