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
        Dim cnt As Integer = 0
        Dim clr As clsRow
        Dim fc As String = ""
        Dim TemplatePath As String = cPaths.GetTemplatePath
        Dim fn As String
        Dim ContentPart As String
        Dim tc As clsCollection(Of String) = New clsCollection(Of String)
        Dim ndx As Integer = 0
        'get keyword from user
        Dim keyword As String = InputBox("Enter the keyword you want to delete:", "Delete Keyword", "KW").Trim
        ' An empty or all-blank entry, or pressing Cancel, leaves every file untouched.
        If keyword.Length = 0 Then Exit Sub
        tspProgress.Maximum = ListFiles.SelectedItems.Count
        'step through all selected templates
        For Each clr In ListFiles.SelectedItems
            cnt = cnt + 1
            tspProgress.Value = cnt
            fn = System.IO.Path.Combine(TemplatePath, clr.Tag)
            tsbStatus.Text = "Removing keywords from " & cFile.FileOnly(fn)
            cFile.LoadTextFile(fn, fc, False)
            ContentPart = ExtractVariableFromTemplateContent(fc, "pagekeywords")
            'remove all keywords
            ndx = fc.IndexOf(MakeVarDec("pagekeywords"), StringComparison.OrdinalIgnoreCase)
            ' Templates without the declaration are skipped, as when adding keywords.
            If ndx < 0 Then Continue For
            fc = cHtml.StripBetweenTagsF(fc, MakeVarDec("pagekeywords"), "]")
            'add existing keywords to collection
            tc = New clsCollection(Of String)
            For Each kw As String In ContentPart.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                ' Matching against the keyword ignores case, and repeated entries are kept once,
                ' so "a,KW,b,a" with keyword "kw" leaves a and b.
                If Not tc.Contains(kw) AndAlso kw.ToLower <> keyword.ToLower Then
                    tc.Add(kw, kw, Nothing, Nothing)
                End If
            Next
            ContentPart = cText.CollectionToCommaDelimitedString(tc)
            'insert new keywords without the selected one
            fc = fc.Substring(0, ndx) & MakeVarDec("pagekeywords", ContentPart) & vbLf & vbLf & fc.Substring(ndx)
            ' The whole template file is rewritten for each selected item.
            cFile.WriteAsciiForced(fn, fc)
        Next
        ShowDesc()

    End Sub
#End Region ' extended menu

#Region "modGen2 additions"
    Private Sub ListFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListFiles.SelectedIndexChanged
        ' SuppressChange lets code change the selection without reloading the description.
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
        ' Save the current template before focus moves off it.
        SetInfo()
        Dim FocusedIndex As Integer = ListFiles.FocusedIndex
        Dim NextItem As clsRow = Nothing
        ' Any failure, such as having no row after the focused one, leaves NextItem as Nothing so
        ' the selection stays where it is.
        Try
            NextItem = ListFiles.Items(FocusedIndex + 1)
        Catch ex As Exception

        End Try
        If NextItem IsNot Nothing Then
            ' Clear the old selection first so only the next row ends up selected.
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
