' Dialog for editing a content line, whose two template buttons hand template file paths to
' cFile.RunFile.
Imports LibSpacejockWin.Globals

Public Class frmContentLineEdit

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Hiding instead of closing keeps the form and its fields available to the caller, which
        ' reads DialogResult to tell Save from Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Sub txtIncludeFile_TextChanged(sender As Object, e As EventArgs) Handles txtIncludeFile.TextChanged

    End Sub

    Private Sub cmdEditOuter_Click(sender As Object, e As EventArgs) Handles cmdEditOuter.Click
        ' The template name is resolved under the ContentCreator folder of the project path.
        cFile.RunFile(IO.Path.Combine(cPaths.ProjectPath(), "ContentCreator", Me.txtOuterTemplate.Text))
    End Sub

    Private Sub cmdEditInner_Click(sender As Object, e As EventArgs) Handles cmdEditInner.Click
        cFile.RunFile(IO.Path.Combine(cPaths.ProjectPath(), "ContentCreator", Me.txtInnerTemplate.Text))
    End Sub
End Class
