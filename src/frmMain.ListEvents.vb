' Handles events from the main form's template list and its extended menu. The keyword command
' rewrites the keyword declaration inside each selected template file on disk and then refreshes
' the description pane through ShowDesc. Selection changes also call ShowDesc unless
' SuppressChange is set. A double-click calls EditSelected. Save-and-next stores the current entry
' with SetInfo before moving the selection down one row. Several list handlers are empty.
Imports LibSpacejock
Imports LibSpacejockControls
Imports LibSpacejockWin.Globals
Imports LibSpacejock.Globals
Imports LibSpacejock.SJFile
Imports yGen2.modGlobals
Imports yGen2.modRender
Imports LibSpacejockControls.CustomControls
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "extended menu"
    Private Sub RemoveKeywordFromSelectedTemplatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveKeywordFromSelectedTemplatesToolStripMenuItem.Click
        'remove keyword
        Dim Count As Integer = 0
        Dim Row As clsRow
        Dim FileContent As String = ""
        Dim TemplatePath As String = cPaths.GetTemplatePath
        Dim TemplateFilename As String
        Dim strKeywords As String
        Dim colKeywords As clsCollection(Of String) = New clsCollection(Of String)
        Dim PositionVarStart As Integer = 0
        'get keyword from user
        Dim strKeywordToRemove As String = InputBox("Enter the keyword you want to delete:", "Delete Keyword", "KW").Trim
        If strKeywordToRemove.Length = 0 Then Exit Sub
        ' The progress bar counts one step per selected template.
        tspProgress.Maximum = ListFiles.SelectedItems.Count
        'step through all selected templates
        For Each Row In ListFiles.SelectedItems
            Count = Count + 1
            tspProgress.Value = Count
            ' Each row's Tag holds the template's file name relative to the template folder.
            TemplateFilename = System.IO.Path.Combine(TemplatePath, Row.Tag)
            tsbStatus.Text = "Removing keywords from " & cFile.FileOnly(TemplateFilename)
            cFile.LoadTextFile(TemplateFilename, FileContent, False)
            ' The current keyword list is read before the declaration is stripped, because
            ' stripping removes it from FileContent.
            strKeywords = ExtractVariableFromTemplateContent(FileContent, PAGE_KEYWORDS)
            'remove all keywords
            PositionVarStart = FileContent.IndexOf(MakeVarDec(PAGE_KEYWORDS), StringComparison.OrdinalIgnoreCase)
            ' Templates without the declaration are skipped, as when adding keywords.
            If PositionVarStart < 0 Then Continue For
            ' This removes the declaration through its closing bracket. PositionVarStart still
            ' marks where it began, so the rebuilt declaration goes back in the same place.
            FileContent = cHtml.StripBetweenTagsF(FileContent, MakeVarDec(PAGE_KEYWORDS), "]")
            'add existing keywords to collection
            colKeywords = New clsCollection(Of String)
            For Each kw As String In strKeywords.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                ' The match ignores case, and keywords already collected are not added twice. For
                ' example, removing "kw" from "a,KW,a,b" leaves a, b.
                If Not colKeywords.Contains(kw) AndAlso kw.ToLower <> strKeywordToRemove.ToLower Then
                    colKeywords.Add(kw, kw, Nothing, Nothing)
                End If
            Next
            strKeywords = cText.CollectionToCommaDelimitedString(colKeywords)
            'insert new keywords without the selected one
            FileContent = FileContent.Substring(0, PositionVarStart) & MakeVarDec(PAGE_KEYWORDS, strKeywords) & vbLf & vbLf & FileContent.Substring(PositionVarStart)
            cFile.WriteAsciiForced(TemplateFilename, FileContent)
        Next
        ShowDesc()

    End Sub
#End Region ' extended menu

#Region "modGen2 additions"
    Private Sub ListFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListFiles.SelectedIndexChanged
        ' SuppressChange lets code change the selection without redrawing the description each
        ' time.
        If SuppressChange Then Exit Sub
        ShowDesc()

    End Sub

    Private Sub ListFiles_EnabledChanged(sender As Object, e As EventArgs) Handles ListFiles.EnabledChanged

    End Sub

    Private Sub ListFiles_MouseDoubleclick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListFiles.MouseDoubleclick
        EditSelected()

    End Sub

    Private Sub ListFiles_Load(sender As Object, e As EventArgs) Handles ListFiles.Load
    End Sub

    Private Sub ListFiles_MouseClick(sender As Object, e As MouseEventArgs) Handles ListFiles.MouseClick

    End Sub

    Private Sub ListFiles_LostFocus(sender As Object, e As EventArgs) Handles ListFiles.LostFocus

    End Sub

    Private Sub txtExt_TextChanged(sender As Object, e As EventArgs) Handles txtExt.TextChanged


    End Sub


#End Region ' modGen2 additions

    Private Sub cmdSaveAndNext_Click(sender As Object, e As EventArgs) Handles cmdSaveAndNext.Click
        ' The current entry is saved before the focus moves, so edits are kept even when there is
        ' no next row.
        SetInfo()
        Dim FocusedIndex As Integer = ListFiles.FocusedIndex
        Dim NextItem As clsRow = Nothing
        Try
            ' Past the last row the index is out of range. The exception is swallowed and NextItem
            ' stays Nothing, so nothing moves.
            NextItem = ListFiles.Items(FocusedIndex + 1)
        Catch ex As Exception

        End Try
        If NextItem IsNot Nothing Then
            ' The old row is deselected first so that only the next row ends up selected.
            ListFiles.FocusedItem.Selected = False
            ListFiles.FocusRow(NextItem, True)
            NextItem.Selected = True
            ListFiles.RedrawBody()
            ShowDesc()
        End If

    End Sub

    Private Sub ListFiles_SizeChanged(sender As Object, e As EventArgs) Handles ListFiles.SizeChanged

    End Sub
End Class
