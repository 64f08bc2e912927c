' Button handlers on the main form that drive site generation and a batch copy of numbered sample
' files. Generate can first build version files, then builds news summaries for each "CC" set,
' then passes each listed template to cGen.ParseTemplateFile while collecting html and htm pages
' into Includes\autositemap.inc. The shared StopCompiling flag is checked after each stage and
' after every list row. FinishedTask clears both stop flags, re-enables the controls and restores
' the cursor. Preview regenerates the selected rows before opening the focused row's web filename.
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports LibSpacejock
Imports LibSpacejockControls
Imports LibSpacejockWin
Imports LibSpacejockWin.Globals

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private WithEvents Updater As LibSpacejockWin.frmUpdater

    Public WithEvents cmdPreviewOnline As Button
    Public WithEvents Label10 As Label
    Public WithEvents cmdSaveAndNext As Button

    ''' <summary>
    ''' Deletes the "Ext_" setting for each selected row, keyed by the row's displayed text, then
    ''' saves the project once after the loop rather than once per row.
    ''' </summary>
    Private Sub cmdClearExt_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdClearExt.Click

        For i = 0 To ListFiles.Items.Count() - 1

            If ListFiles.Items(i).Selected Then
                cProject.DeleteSettingByName("Ext_" & ListFiles.Items(i).Text)
            End If
        Next i

        SaveCurrentProject()

    End Sub


    ''' <summary>
    ''' For i = 5, "@@@" becomes "05", "@@-1" becomes "04" and "@@+1" becomes "06", written to
    ''' Hal1Sample_05.template. The ends give "00" for the previous number at i = 1 and "54" for the
    ''' next number at i = 53.
    ''' </summary>
    Private Sub cmdCopyRenum_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdCopyRenum.Click, Button1.Click

        'Copies a file from "File_@@@" to "File_01" up to "File_53"
        '"File" = the name of the Template and any other files
        '@@@ the number. @@-1 the previous, @@+1 the next

        Dim SourceText As String = ""
        Dim Copy As String = ""
        Dim i As Short = 0
        Dim SourceFilename As String
        Const NumFiles As Short = 53


        SourceFilename = Path.Combine(cPaths.ProjectPath, "Hal1Sample_@@@.template")
        If cFile.FileExists(SourceFilename) = False Then
            MsgBox("You need to create a file called " & SourceFilename, MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Exit Sub
        End If

        If MsgBox("Copies " & cFile.FileOnly(SourceFilename) & " to files from '" & 1 & ".template' up to '" & NumFiles & ".template', and replaces any '@@@' in the files with the same number. Go ahead?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub


        'first process the .template files
        cFile.LoadTextFile(SourceFilename, SourceText, False)
        For i = 1 To NumFiles
            ' "@@@" is replaced first. Neither "@@-1" nor "@@+1" contains "@@@", so both survive
            ' this pass for the next two replaces.
            Copy = Replace(SourceText, "@@@", Format$(i, "00"))
            Copy = Replace(Copy, "@@-1", Format$(i - 1, "00"))
            Copy = Replace(Copy, "@@+1", Format$(i + 1, "00"))

            cFile.WriteTextFile(Replace(SourceFilename, "@@@", Format$(i, "00")), Copy, False)
        Next
        'And the content .inc files
        SourceFilename = Path.Combine(cPaths.ProjectPath, "content_Hal1Sample_@@@.inc")
        ' Each stage checks only its own source. If this one is missing, the 53 template copies
        ' are already written and the header stage is skipped.
        If cFile.FileExists(SourceFilename) = False Then
            MsgBox("I can't see " & SourceFilename)
            Exit Sub
        End If
        cFile.LoadTextFile(SourceFilename, SourceText, False)
        For i = 1 To NumFiles
            Copy = Replace(SourceText, "@@@", Format$(i, "00"))
            Copy = Replace(Copy, "@@-1", Format$(i - 1, "00"))
            Copy = Replace(Copy, "@@+1", Format$(i + 1, "00"))
            cFile.WriteTextFile(Replace(SourceFilename, "@@@", Format$(i, "00")), Copy, False)
        Next

        'Header files
        SourceFilename = Path.Combine(cPaths.ProjectPath, "header_Hal1Sample_@@@.inc")
        If cFile.FileExists(SourceFilename) = False Then
            MsgBox("I can't see " & SourceFilename)
            Exit Sub
        End If
        cFile.LoadTextFile(SourceFilename, SourceText, False)
        For i = 1 To NumFiles
            Copy = Replace(SourceText, "@@@", Format$(i, "00"))
            Copy = Replace(Copy, "@@-1", Format$(i - 1, "00"))
            Copy = Replace(Copy, "@@+1", Format$(i + 1, "00"))
            cFile.WriteTextFile(Replace(SourceFilename, "@@@", Format$(i, "00")), Copy, False)
        Next


        MsgBox("New files created")

    End Sub

    Private Sub cmdExit_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdExit.Click, Button2.Click

        ExitProgram()

    End Sub

    Private Sub Generate(SelectedOnly As Boolean)


        ' Clears any earlier cancel so a new run doesn't stop at its first check.
        StopCompiling = False
        colUnusedVars.Clear()

        ListFiles.StoreFocused()

        Try

            Dim i As Short

            Dim vItem As LibSpacejockControls.CustomControls.clsRow
            Dim WebFilename As String = ""
            Dim Filepath As String = ""
            Dim RunList As String = ""
            Dim TotalProgress As Long = 0


            Dim AutoSitemap As New StringBuilder

            TimerUpdate.Enabled = False

            cVars.Clear()

            WebSiteUrl = cProject.sGet("WEBSITEURL", "")

            Dim TemplatePath = cPaths.GetTemplatePath


            If cProject.sGet("DoVersionsFirst", False) Then
                tsbStatus.Text = "Generating Version Files"
                cDelay.RegularDoEvents()
                GenerateVersionFiles()
            End If

            If StopCompiling Then
                FinishedTask()
                Exit Sub
            End If


            tsbStatus.Text = "Generating News Summaries"
            cDelay.RegularDoEvents()
            ' Builds one news summary per "CC" set, with the index starting at 1.
            For i = 1 To cProject.SetCount("CC")
                GenerateNewsSummaries(i)
            Next
            If StopCompiling Then
                FinishedTask()
                Exit Sub
            End If


            tsbStatus.Text = ""

            ' A full run refreshes the list with DisplayProject and sizes the progress bar to
            ' every row. A selected run counts only the selected rows.
            If Not SelectedOnly Then
                DisplayProject()
                TotalProgress = ListFiles.Items.Count()
            Else
                TotalProgress = ListFiles.SelectedItems.Count()
            End If

            tspProgress.Maximum = TotalProgress
            DisableControls()
            cmdStopCompile.Enabled = True
            cSubs.BusyMouse()

            Dim RunCount As Integer = 0


            ' The site root is always the first sitemap line.
            AutoSitemap.AppendLine(cFile.AddForwardSlashIfMissing(WebSiteUrl))

            ' Every row is visited even in a selected-only run, so the sitemap always lists all
            ' html and htm pages while only the chosen rows are compiled. For example, with 10
            ' rows of which 2 are selected, RunCount ends at 2 but every html row is still listed.
            For Each vItem In ListFiles.Items

                Filepath = Path.Combine(TemplatePath, vItem.Tag)

                WebFilename = cGen.BuildWebFilename(cFile.FileOnly(Filepath))

                'add to Autositemap
                If cFile.ExtOnly(WebFilename).ToLower = "html" Or cFile.ExtOnly(WebFilename).ToLower = "htm" Then
                    AutoSitemap.AppendLine(cFile.AddForwardSlashIfMissing(WebSiteUrl) & cFile.FileOnly(WebFilename))
                End If

                If SelectedOnly = False Or vItem.Selected = True Then
                    RunCount += 1
                    tsbStatus.Text = "Compiling file " & RunCount & " of " & TotalProgress & " (" & cFile.FileOnly(Filepath) & ")"

                    ' Messages are pumped between files only when the run has more than five
                    ' files. Runs of five or fewer don't yield between files, so Stop is only seen
                    ' after each file returns.
                    If TotalProgress > 5 Then
                        cDelay.RegularDoEvents()
                    End If


                    cGen.ParseTemplateFile(Filepath, False)

                    tspProgress.Value = RunCount

                End If

                ' Cancelling is checked after every row, so it takes effect between files. An
                ' early exit skips writing the sitemap and running RunAfterCompile.
                If StopCompiling Then
                    FinishedTask()
                    Exit Sub
                End If
            Next

            ' After a selected-only run the unused-variable collection is emptied, so only a full
            ' run leaves it filled.
            If SelectedOnly Then
                colUnusedVars.Clear()
            End If


            If AutoSitemap.ToString.Trim.Length > 0 Then
                cFile.WriteTextFile(Path.Combine(cPaths.ProjectPath, "Includes", "autositemap.inc"), AutoSitemap.ToString, False)
            End If


            tspProgress.Value = TotalProgress
            tsbStatus.Text = "Compilation successful"
            Application.DoEvents()


            ' RunAfterCompile is started only when the loop finishes without a cancel or an
            ' exception.
            RunList = cProject.sGet("RunAfterCompile", "")
            If RunList.Length > 0 Then
                cFile.RunFile(RunList)
            End If


        Catch ex As Exception
            ' Exceptions are logged and not rethrown. Finally restores list focus even after an
            ' early Exit Sub, and FinishedTask then runs after the Try block.
            cLog.AddAction(ex, MethodBase.GetCurrentMethod())
        Finally
            ListFiles.RestoreFocused()
            cDelay.RegularDoEvents()
        End Try

        FinishedTask()

    End Sub

    ''' <summary>
    ''' Shared ending for both the finished and the cancelled paths. It resets StopUploading as well
    ''' as StopCompiling, so a pending upload cancel is also cleared.
    ''' </summary>
    Private Sub FinishedTask()

        ShowDesc()
        EnableControls()
        cmdStopCompile.Enabled = False
        cmdStopUpload.Enabled = False

        StopUploading = False
        StopCompiling = False

        cSubs.NormalMouse()


    End Sub

    Private Sub cmdGenAll_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdGenAll.Click
        Generate(False)
    End Sub
    Private Sub cmdGenSelected_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdGenSelected.Click
        Generate(True)
    End Sub

    Private Sub cmdPreview_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdPreview.Click

        PreviewSelected()

    End Sub

    Private Sub PreviewSelected()

        ' Without a focused row there is nothing to open, so the handler only shows a status
        ' message.
        If ListFiles.FocusedItem Is Nothing Then
            tsbStatus.Text = "Please select a file"
            cDelay.DoEvents()
            Exit Sub
        End If

        tsbStatus.Text = "Opening in browser"
        cDelay.DoEvents()

        Dim FileToPreview As String

        ' The web filename is taken from the focused row's Tag before Generate runs.
        ' Generate(True) compiles the selected rows, not the focused row as such.
        FileToPreview = cGen.BuildWebFilename(cFile.FileOnly(ListFiles.FocusedItem.Tag))
        Generate(True)

        cFile.RunFile(FileToPreview)
        tsbStatus.Text = ""

        cDelay.DoEvents()

    End Sub

    Private Sub cmdSetExt_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdSetExt.Click

        SetInfo()

    End Sub

End Class
