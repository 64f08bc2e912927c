Imports LibSpacejockWin.Globals

''' <summary>
''' Edits the list of version files that GenerateVersionFiles reads: one line per entry of output
''' include, template, current-version file and breaks flag.
''' </summary>
Friend Class frmExternalIncludes

    ''' <summary>
    ''' The list lives in the project folder under the name set by IniListFilename, or IniFiles.txt.
    ''' </summary>
    Private Function ListFilename() As String
        Return System.IO.Path.Combine(cPaths.ProjectPath(), cProject.sGet("IniListFilename", "IniFiles.txt"))
    End Function

    Private Sub frmExternalIncludes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.yGen_16
        Dim Content As String = ""
        cFile.LoadTextFile(ListFilename(), Content, False)
        ' Dropping carriage returns lets CRLF and LF files split the same way.
        For Each Line As String In Split(Replace(Content, vbCr, ""), vbLf)
            Dim Fields() As String = Split(Line, ",")
            ' Lines with fewer than four fields, blank ones included, are skipped; the flag is
            ' ticked only for "true" in any case.
            If Fields.Length > 3 Then
                grdFiles.Rows.Add(Trim(Fields(0)), Trim(Fields(1)), Trim(Fields(2)), Trim(Fields(3)).ToLower = "true")
            End If
        Next
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim sb As New System.Text.StringBuilder
        For Each Row As DataGridViewRow In grdFiles.Rows
            If Not Row.IsNewRow Then
                ' An empty flag cell saves as False, and each row is written back with CRLF line
                ' ends.
                sb.Append(Row.Cells(0).Value & "," & Row.Cells(1).Value & "," & Row.Cells(2).Value & "," & CBool(If(Row.Cells(3).Value, False)) & vbCrLf)
            End If
        Next
        cFile.WriteTextFile(ListFilename(), sb.ToString, False)
        ' OK tells the caller that the list was saved.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
