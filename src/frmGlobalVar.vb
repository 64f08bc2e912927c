Public Class frmGlobalVar

    Private Sub StripvarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StripvarToolStripMenuItem.Click
        'Strips out [var= syntax.
        Dim Lines() As String
        Lines = Me.TextBox1.Text.Split({vbCrLf, vbLf}, StringSplitOptions.None)
        Dim s As New System.Text.StringBuilder
        For Each l As String In Lines
            If l.StartsWith("[") Then
                ' Only the first "=" becomes a comma: "[var a=b=c]" gives "a,b=c".
                If InStr(l, "=") > 0 Then l = Replace(l, "=", ",", 1, 1, CompareMethod.Binary)
                ' Text compare, so "[VAR " is removed too.
                l = Replace(l, "[var ", "", , , CompareMethod.Text)
                If l.EndsWith("]") Then l = Strings.Left(l, l.Length - 1)
            End If
            s.AppendLine(l)
        Next
        Me.TextBox1.Text = s.ToString()

    End Sub

    Private Sub frmGlobalVar_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Mono measures the form's font smaller than the designer's 8 x 20 and shrinks the form to
        ' three quarters of its height, squashing its buttons; its scaling is undone. (Mono has
        ' overwritten AutoScaleDimensions with its own by now.)
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Scale(New SizeF(8 / CurrentAutoScaleDimensions.Width, 20 / CurrentAutoScaleDimensions.Height))
        Me.TextBox1.Text = modGlobals.cGen.GlobalsToString()
        ' Caret at start, nothing selected.
        Me.TextBox1.Select(0, 0)

    End Sub

    Private Sub cmdSaveExit_Click(sender As Object, e As EventArgs) Handles cmdSaveExit.Click
        Me.Save()
        ' Hidden, not closed, so Load will not reload the text if shown again.
        Me.Hide()

    End Sub

    Private Sub cmdApply_Click(sender As Object, e As EventArgs) Handles cmdApply.Click
        Me.Save()

    End Sub

    Private Sub Save()
        ' Parse before saving, or old values get written.
        modGlobals.cGen.StringToGlobals(Me.TextBox1.Text)
        modGlobals.cGen.SaveGlobals()

    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        MsgBox("Variables defined here are global to the project. Local declarations override globals.")

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
