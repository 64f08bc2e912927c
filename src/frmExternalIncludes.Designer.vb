<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExternalIncludes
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grdFiles = New System.Windows.Forms.DataGridView()
        Me.colOutput = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTemplate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCurrent = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBreaks = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        CType(Me.grdFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdFiles
        '
        Me.grdFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFiles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colOutput, Me.colTemplate, Me.colCurrent, Me.colBreaks})
        Me.grdFiles.Location = New System.Drawing.Point(12, 44)
        Me.grdFiles.Name = "grdFiles"
        Me.grdFiles.Size = New System.Drawing.Size(616, 240)
        Me.grdFiles.TabIndex = 0
        '
        'colOutput
        '
        Me.colOutput.HeaderText = "Output include"
        Me.colOutput.Name = "colOutput"
        Me.colOutput.Width = 150
        '
        'colTemplate
        '
        Me.colTemplate.HeaderText = "Template"
        Me.colTemplate.Name = "colTemplate"
        Me.colTemplate.Width = 150
        '
        'colCurrent
        '
        Me.colCurrent.HeaderText = "Current-version file"
        Me.colCurrent.Name = "colCurrent"
        Me.colCurrent.Width = 180
        '
        'colBreaks
        '
        Me.colBreaks.HeaderText = "Breaks"
        Me.colBreaks.Name = "colBreaks"
        Me.colBreaks.Width = 60
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(12, 9)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(616, 32)
        Me.lblHelp.TabIndex = 1
        Me.lblHelp.Text = "Each row writes its output include (in Includes) from its template, using the version, date and details of its current-version file. Paths are relative to the project folder."
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Location = New System.Drawing.Point(472, 294)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 26)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "Save"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(553, 294)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 26)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        '
        'frmExternalIncludes
        '
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(640, 330)
        Me.Controls.Add(Me.grdFiles)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.Name = "frmExternalIncludes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Version files"
        CType(Me.grdFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdFiles As System.Windows.Forms.DataGridView
    Friend WithEvents colOutput As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTemplate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCurrent As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBreaks As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
