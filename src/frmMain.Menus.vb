' Holds the main form's menu handlers and the project lifecycle around them: creating, opening,
' saving and closing a project, adding and copying templates, batch edits over the Templates and
' Includes folders, and building version include files from a list file. The handlers share the
' form state ProjectFile, ProjectLoaded and colEditing. colEditing holds the open editor windows
' keyed by template path, and several actions refuse to run while it is non-empty. After any
' change to files or project state, DisplayProject is called to rebuild the file list first and
' then the menu enable states that depend on ProjectLoaded.
Option Strict Off
Option Explicit On

Imports LibSpacejock
Imports LibSpacejockWin
Imports LibSpacejockWin.Globals

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds include files from templates by replacing $ placeholders with version data read from
    ''' a "current" file, driven by a list file in the project folder. An exception anywhere, such
    ''' as a malformed line, is logged and ends the whole loop, so later entries are not processed.
    ''' </summary>
    Private Sub GenerateVersionFiles()
        Try
            Dim strDest As String
            Dim strTemplate As String = ""
            Dim strText As String = ""
            Dim strCurrent As String = ""
            Dim CurrentModDate As Date
            Dim blnBreaks As Boolean
            Dim strSource As String
            Dim strCurrentFilename As String
            Dim IncludeDir As String = cPaths.GetIncludePath()
            Dim X As Short
            Dim strLines() As String
            Dim strInfo() As String
            Dim strEntries() As String
            Dim strAppVersion As String
            Dim strURL As String
            Dim MajorVer As String = ""
            Dim MinorVer As String = ""
            Dim RevisionVer As String = ""
            Dim BuildVer As String = ""

            ' The list file name comes from the project setting IniListFilename, defaulting to
            ' IniFiles.txt. CRs are removed before splitting on LF, so CRLF and LF list files both
            ' give one entry per line.
            cFile.LoadTextFile(IO.Path.Combine(cPaths.ProjectPath(), cProject.sGet("IniListFilename", "IniFiles.txt")), strText, False)
            strText = Replace(strText, vbCr, "")
            strEntries = Split(strText, vbLf)

            ' The progress bar counts every line, including blank or short lines that are skipped
            ' below.
            tspProgress.Maximum = strEntries.Length

            For X = 0 To strEntries.Length - 1

                tspProgress.Value = X + 1

                ' Each entry is "dest, source template, current file, breaks flag". Dest is
                ' relative to the include path, and the other two are relative to the project
                ' path.
                strInfo = Split(strEntries(X), ",")

                ' Lines with fewer than four fields, such as a trailing blank line, are skipped
                ' silently.
                If strInfo.Length > 3 Then

                    strDest = IO.Path.Combine(IncludeDir, Trim(strInfo(0)))
                    strSource = IO.Path.Combine(cPaths.ProjectPath(), Trim(strInfo(1)))
                    strCurrentFilename = IO.Path.Combine(cPaths.ProjectPath(), Trim(strInfo(2)))
                    ' CBool accepts values such as True/False or numbers; any other text throws
                    ' and is caught by the outer handler.
                    blnBreaks = CBool(Trim(strInfo(3)))

                    cFile.LoadTextFile(strSource, strTemplate, False)

                    ' A template with no $ has nothing to substitute and is skipped. Otherwise the
                    ' output is rewritten only when the current file exists and was modified after
                    ' the destination file.
                    If InStr(strTemplate, "$") > 0 Then

                        ' See if current file exists
                        If cFile.FileExists(strCurrentFilename) Then
                            'Get modification date
                            CurrentModDate = cFile.FileModifiedDate(strCurrentFilename)

                            'Do we need to update?
                            If CurrentModDate > cFile.FileModifiedDate(strDest) Then

                                cFile.LoadTextFile(strCurrentFilename, strCurrent, False)

                                ' A current file that is empty or only whitespace leaves the
                                ' destination untouched.
                                If Trim(strCurrent) <> "" Then

                                    ' CRs are stripped as for the list file, so CRLF and LF
                                    ' files both work.
                                    If InStr(strCurrent, vbLf) > 0 Then
                                        strLines = Split(Replace(strCurrent, vbCr, ""), vbLf)
                                        strAppVersion = Trim(strLines(0))

                                        strURL = Trim(strLines(1))
                                        strURL = Replace(strURL, "@@@", Replace(strAppVersion, ".", ""))
                                    Else
                                        ' Without a line break, the whole text is the version and
                                        ' there is no link.
                                        strAppVersion = strCurrent
                                        strURL = ""
                                    End If
                                    ' A version of one line without a line break has its parts
                                    ' too, and a missing part is 0.
                                    strInfo = Split(strAppVersion, ".")
                                    ' Worked example: "2.1" splits into two parts, giving Major 2,
                                    ' Minor 1, Revision 0 and Build 0.
                                    MajorVer = strInfo(0)
                                    If UBound(strInfo) > 0 Then
                                        MinorVer = strInfo(1)
                                    Else
                                        MinorVer = "0"
                                    End If
                                    If UBound(strInfo) > 1 Then
                                        RevisionVer = strInfo(2)
                                    Else
                                        RevisionVer = "0"
                                    End If
                                    If UBound(strInfo) > 2 Then
                                        BuildVer = strInfo(3)
                                    Else
                                        BuildVer = "0"
                                    End If

                                    'replace day, month, year
                                    strText = strTemplate
                                    ' All replacements ignore case (CompareMethod.Text). The date
                                    ' fields come from the current file's modification date, not
                                    ' from today's date.
                                    strText = Replace(strText, "$DATE", Format(CurrentModDate, "MMM dd, yyyy"), , , CompareMethod.Text)
                                    strText = Replace(strText, "$FILE", Trim(strAppVersion), , , CompareMethod.Text)
                                    strText = Replace(strText, "$DAY", Format(CurrentModDate, "dd"), , , CompareMethod.Text)
                                    strText = Replace(strText, "$MONTH", Format(CurrentModDate, "MM"), , , CompareMethod.Text)
                                    strText = Replace(strText, "$YEAR", Format(CurrentModDate, "yyyy"), , , CompareMethod.Text)

                                    strText = Replace(strText, "$APPMAJOR", MajorVer, , , CompareMethod.Text)
                                    strText = Replace(strText, "$APPMINOR", MinorVer, , , CompareMethod.Text)
                                    strText = Replace(strText, "$APPREVISION", RevisionVer, , , CompareMethod.Text)
                                    strText = Replace(strText, "$APPBUILD", BuildVer, , , CompareMethod.Text)

                                    'replace link
                                    If strURL <> "" Then
                                        ' With no link, any $URL placeholder stays in the output
                                        ' as written.
                                        strText = Replace(strText, "$URL", Trim(strURL), , , CompareMethod.Text)
                                    End If
                                    'replace comments
                                    cFile.LoadTextFile(Replace(strCurrentFilename, "current.txt", "details.txt", , , CompareMethod.Text), strCurrent, False)
                                    ' The details file path is the current file path with
                                    ' "current.txt" replaced by "details.txt", ignoring case. If
                                    ' the path does not contain that name, the current file itself
                                    ' is loaded again. strCurrent is reused here and now holds the
                                    ' details text.
                                    strText = Replace(strText, "$DETAILS", Trim(strCurrent), , , CompareMethod.Text)

                                    'Do we need doing breaks?
                                    If blnBreaks Then
                                        ' Only CRLF pairs become <BR>, so any lone LF line endings
                                        ' from the template or details text stay as they are.
                                        strText = Replace(strText, vbCrLf, "<BR>")
                                    End If

                                    'Save the text
                                    cFile.WriteTextFile(strDest, strText, False)
                                    ' RegularDoEvents lets the status text and progress bar
                                    ' repaint during the loop.
                                    tsbStatus.Text = "Wrote " & cFile.FileOnly(strDest)
                                    cDelay.RegularDoEvents()
                                End If
                            End If
                        Else
                            ' This is reached only when the current file is absent, not when the
                            ' destination is already up to date.
                            tsbStatus.Text = "File missing"
                            cDelay.RegularDoEvents()
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    Public Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
        Dim frmAboutObj As New frmAbout
        frmAboutObj.ShowDialog()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then runs cGen.AddLinkTitles on each matching file in Templates and
    ''' then in Includes.
    ''' </summary>
    Public Sub mnuAddTitlesToLinks_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddTitlesToLinks.Click
        Dim colFiles As New clsCollection(Of String)
        Dim x As Short

        If MsgBox("This will add 'title=' tags to all links without them. Are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        ' FillFiles returns names relative to the folder, so each one is joined back to the
        ' folder. colFiles is 1-based, and it is cleared before reuse so the Includes pass does
        ' not revisit template names.
        cFile.FillFiles(IO.Path.Combine(cPaths.ProjectPath(), "Templates"), ".template .asp .php .html .htm", colFiles)
        For x = 1 To colFiles.Count()
            cGen.AddLinkTitles(IO.Path.Combine(IO.Path.Combine(cPaths.ProjectPath(), "Templates"), colFiles(x)))
        Next
        colFiles.Clear()

        cFile.FillFiles(IO.Path.Combine(cPaths.ProjectPath(), "Includes"), ".inc", colFiles)
        For x = 1 To colFiles.Count()
            cGen.AddLinkTitles(IO.Path.Combine(IO.Path.Combine(cPaths.ProjectPath(), "Includes"), colFiles(x)))
        Next
        colFiles.Clear()
    End Sub


    ''' <summary>
    ''' Same two-folder pass as the link-title handler, applying cGen.AddImageAlt to each file
    ''' instead.
    ''' </summary>
    Public Sub mnuAddAltToImages_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddAltToImages.Click
        Dim colFiles As New clsCollection(Of String)
        Dim x As Short

        If MsgBox("This will add 'alt=' tags to all images without them. Are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        cFile.FillFiles(IO.Path.Combine(cPaths.ProjectPath(), "Templates"), ".template .asp .php .html .htm", colFiles)
        For x = 1 To colFiles.Count()
            cGen.AddImageAlt(IO.Path.Combine(IO.Path.Combine(cPaths.ProjectPath(), "Templates"), colFiles(x)))
        Next
        colFiles.Clear()

        cFile.FillFiles(IO.Path.Combine(cPaths.ProjectPath(), "Includes"), ".inc", colFiles)
        For x = 1 To colFiles.Count()
            cGen.AddImageAlt(IO.Path.Combine(IO.Path.Combine(cPaths.ProjectPath(), "Includes"), colFiles(x)))
        Next
        colFiles.Clear()
    End Sub


    Public Sub mnuContentCreator_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuContentCreator.Click
        Dim f As New frmContentCreator
        Dim x As Integer

        f.ShowDialog()

        ' After the modal Content Creator closes, news summaries are regenerated for every CC set
        ' (sets numbered from 1), and the list is then rebuilt.
        For x = 1 To cProject.SetCount("CC")
            GenerateNewsSummaries(x)
        Next
        DisplayProject()
    End Sub

    ''' <summary>
    ''' Copies the focused template to a new name chosen by the user and gives the copy the same
    ''' compiled extension as the source.
    ''' </summary>
    Public Sub mnuCopyTemplate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCopyTemplate.Click
        Dim o As New clsFileSel
        Dim strLastExt As String
        Dim strLastFilename As String
        Dim strNewFilename As String

        ' The focused template is the one copied; with none there is nothing to copy.
        If ListFiles.FocusedItem Is Nothing Then Exit Sub
        ' The list item's Tag holds the template filename relative to the Templates folder.
        strLastFilename = ListFiles.FocusedItem.Tag

        strNewFilename = o.GetOutputFilename("Enter the new template filename", IO.Path.Combine(cPaths.ProjectPath(), "Templates"), strLastFilename, "*.template", "yGen Template (*.template)|*.template|PHP file (*.php)|*.php|ASP file (*.asp)|*.asp|HTML file (*.html)|*.html|HTM file (*.htm)|*.htm", True)
        ' An empty name means the dialog was cancelled.
        If strNewFilename = "" Then Exit Sub
        cFile.CopyFile(IO.Path.Combine(IO.Path.Combine(cPaths.ProjectPath(), "Templates"), ListFiles.FocusedItem.Tag), strNewFilename)

        ' The source's compiled extension is stored under "Ext_" plus the new base name. For
        ' example, a copy saved as about.template records its extension under Ext_about.
        strLastExt = cGen.CompiledExtension(ListFiles.FocusedItem.Text)
        cProject.sSet("Ext_" & cFile.FileWithoutExt(cFile.FileOnly(strNewFilename)), strLastExt)

        DisplayProject()
    End Sub

    Private Sub mnuCSSFiles_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuCSSFiles.DropDownItemClicked
        Try
            ' Exceptions from opening the CSS file are swallowed, so a failed open gives no
            ' message.
            HandleCssMenu(e.ClickedItem)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub HandleCssMenu(ByVal item As ToolStripItem)
        If Not item Is Nothing Then
            ' The clicked item's text is treated as a path relative to the project folder.
            cFile.RunFile(IO.Path.Combine(cPaths.ProjectPath(), item.Text))
        End If
    End Sub

    Public Sub mnuHelpFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpFile.Click
        MsgBox("Usage: " & UsageString)
    End Sub

    Public Sub mnuNewProject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNewProject.Click
        Dim o As New clsFileSel
        Dim strOldFilename As String

        ' The open project is saved before the file dialog, so it is saved even if the user then
        ' cancels.
        If ProjectLoaded Then SaveCurrentProject()

        strOldFilename = ProjectFile

        ProjectFile = o.GetOutputFilename("Enter your new project file", cSpecialFolders.MyDocsFolder, "New Project.ygen2", "*.ygen2")
        If ProjectFile = "" Then
            ' On cancel, the previous file name is restored and nothing else changes.
            ProjectFile = strOldFilename
            Exit Sub
        End If

        ' From here the project data is cleared. If the settings dialog is then cancelled, the
        ' project is left empty with no file name, and the earlier project is not reloaded.
        cGen.ClearProject()
        txtProjTitle.Text = "New Project"

        If ShowSettings Then
            SaveCurrentProject()
            ProjectLoaded = True
            DisplayProject()
        Else
            cGen.ClearProject()
            ProjectFile = ""
            DisplayProject()
        End If
    End Sub

    Public Sub mnuNewTemplate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNewTemplate.Click
        ' Any error jumps to Done and ends the handler silently.
        On Error GoTo Done

        ' Creates an empty template file at the chosen path and rebuilds the list so it appears.
        Dim strFilename As String
        Dim o As New clsFileSel

        strFilename = o.GetOutputFilename("Specify your template file", IO.Path.Combine(cPaths.ProjectPath(), "Templates"), "New.template", "*.template", "yGen Template (*.template)|*.template|PHP file (*.php)|*.php|ASP file (*.asp)|*.asp|HTML file (*.html)|*.html|HTM file (*.htm)|*.htm", True)
        If strFilename = "" Then Exit Sub

        cFile.WriteTextFile(strFilename, "", False)
        DisplayProject()

Done:
    End Sub

    Public Sub mnuOpenProject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenProject.Click
        Dim f As New clsFileSel
        Dim strFilename As String
        Dim strPrevious As String

        Try
            If ProjectLoaded Then
                ' Open editors are tied to files of the current project, so switching projects is
                ' refused until every editor is closed.
                If colEditing.Count > 0 Then
                    MsgBox("Please close all editor windows first")
                    Exit Sub
                End If
                SaveCurrentProject()
            End If

            ' The folder of the last opened project is remembered in program settings, with My
            ' Documents as the first default.
            strPrevious = cSettings.sGet("PreviousPath", My.Computer.FileSystem.SpecialDirectories.MyDocuments)
            strFilename = f.AskForFilename("Select a project file", strPrevious, "*.YGN; *.yGen2")
            If strFilename = "" Then Exit Sub

            ' The old project data is cleared before ProjectFile changes, so LoadProject starts
            ' from an empty state.
            cGen.ClearProject()
            ProjectFile = strFilename
            cSettings.sSet("PreviousPath", cFile.PathOnly(ProjectFile))
            LoadProject()
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    Public Sub mnuQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuQuit.Click
        ExitProgram()
    End Sub

    Public Sub mnuReplace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReplace.Click
        Dim f As New frmReplace

        f.ShowDialog()
    End Sub

    Public Sub mnuRescan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRescan.Click
        DisplayProject()
    End Sub

    Public Sub mnuSaveProject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveProject.Click
        If ProjectLoaded Then SaveCurrentProject()
    End Sub

    Public Sub mnuSaveProjectAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveProjectAs.Click
        Dim strOldFilename As String
        ' ProjectFile is blanked so GetFilenameAndSaveProject asks for a new name. If the user
        ' cancels, the old name is restored.
        If ProjectLoaded = False Then Exit Sub
        strOldFilename = ProjectFile
        ProjectFile = ""
        If Not GetFilenameAndSaveProject() Then
            ProjectFile = strOldFilename
        End If
    End Sub

    Public Sub mnuSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSettings.Click
        ' The dialog's result is ignored, so project settings are written to ProjectFile even when
        ' the dialog was cancelled.
        ShowSettings()
        If ProjectLoaded Then cProject.SaveSettings(ProjectFile)
    End Sub

    Public Sub mnuSpacejockSite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSpacejockSite.Click
        Dim X As New clsWww
        X.WebSiteVisit("http://www.publisher.example")
    End Sub

    Public Sub mnuTidyMeta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTidyMeta.Click
        If MsgBox("This will remove spaces in keyword lists. E.g. ebook, book becomes ebook,book. Proceed?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        TidyMeta(IO.Path.Combine(cPaths.ProjectPath(), "Templates"))
        TidyMeta(IO.Path.Combine(cPaths.ProjectPath(), "Includes"))
    End Sub


    Public Sub mnuYgenSite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuYgenSite.Click
        Dim X As New clsWww
        X.WebSiteVisit("http://www.publisher.example/yGen2.html")
    End Sub

    ''' <summary>
    ''' Polls the list on each tick to set button states. cmdPreview is set in both blocks and the
    ''' selection block runs last, so Preview is enabled only when a row is selected. For example,
    ''' with items listed but none selected, Preview is disabled.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        If ListFiles.Items.Count = 0 Then
            cmdGenAll.Enabled = False
            cmdUploadAll.Enabled = False
            cmdPreview.Enabled = False
        Else
            cmdGenAll.Enabled = True
            cmdUploadAll.Enabled = True
            cmdPreview.Enabled = True
        End If

        If ListFiles.SelectedItems.Count = 0 Then
            cmdGenSelected.Enabled = False
            cmdUploadSel.Enabled = False
            cmdPreview.Enabled = False
        Else
            cmdGenSelected.Enabled = True
            cmdUploadSel.Enabled = True
            cmdPreview.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Opens the focused template in an editor window, reusing the existing window for that file if
    ''' there is one.
    ''' </summary>
    Private Sub EditSelected()
        Dim strFilename As String
        Dim f As frmEditor

        If ListFiles.FocusedItem Is Nothing Then Exit Sub

        ' The full template path is the key in colEditing, and Editor_Finished must receive this
        ' same path to find and release the window.
        strFilename = IO.Path.Combine(cPaths.GetTemplatePath(), ListFiles.FocusedItem.Tag)

        ' The template is parsed before the editor opens.
        cGen.ParseTemplateFile(strFilename, True)

        If colEditing.Contains(strFilename) Then
            f = colEditing(strFilename)
            f.Show()
            f.BringToFront()
        Else
            f = New frmEditor
            colEditing.Add(f, strFilename)
            ' These four handlers are detached in Editor_Finished before the form is disposed.
            AddHandler f.CompileAndPreview, AddressOf Editor_CompileAndPreview
            AddHandler f.Compile, AddressOf Editor_Compile
            AddHandler f.Finished, AddressOf Editor_Finished
            AddHandler f.Upload, AddressOf Editor_Upload
            f.LoadFile(strFilename, cFile.FileOnly(strFilename))
            f.Show()
        End If
    End Sub

    ''' <summary>
    ''' Generates first so the preview shows the latest compiled output.
    ''' </summary>
    Public Sub Editor_CompileAndPreview(ByVal TemplateFilename As String)
        Generate(True)
        PreviewSelected()
    End Sub

    Public Sub Editor_Upload(ByVal ParentTemplateFilename As String)
        Try
            ' List rows are keyed by the template's base name without path or extension, so the
            ' key is derived the same way from the editor's file name.
            ListFiles.DeselectAll(False)
            ' This selects only the row for the edited template, so UploadSelected sends just that
            ' file. Errors are logged and shown.
            ListFiles.FocusRowByKey(cFile.FileOnly(cFile.FileWithoutExt(ParentTemplateFilename)), True)
            UploadSelected()
        Catch ex As Exception
            modShowError.LogAndShow(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' The template name is not used. Generate(True) is called the same way as for compile and
    ''' preview.
    ''' </summary>
    Public Sub Editor_Compile(ByVal TemplateFilename As String)
        Generate(True)
    End Sub

    ''' <summary>
    ''' Releases the editor that was registered under TemplateFile, puts focus back on its list row,
    ''' rebuilds the list and brings forward another open editor if any remain.
    ''' </summary>
    Public Sub Editor_Finished(ByVal TemplateFile As String)
        Try
            ' Find the file in editor collection
            Dim objForm As frmEditor
            Dim strFilename As String

            If colEditing.Contains(TemplateFile) Then
                objForm = colEditing(TemplateFile)
                ' Remove handlers and close
                RemoveHandler objForm.CompileAndPreview, AddressOf Editor_CompileAndPreview
                RemoveHandler objForm.Compile, AddressOf Editor_Compile
                RemoveHandler objForm.Finished, AddressOf Editor_Finished
                RemoveHandler objForm.Upload, AddressOf Editor_Upload
                ' Remove from collection
                colEditing.Remove(TemplateFile)
                ' Handlers are detached before Dispose, so the disposed form keeps no references
                ' to this form's handlers.
                objForm.Dispose()

                ' unfocus and deselect listview
                ListFiles.ClearSelected()

                ' Find in listbox
                strFilename = cFile.FileOnly(cFile.FileWithoutExt(TemplateFile))

                ' The row may be gone if the file was renamed or deleted while it was being
                ' edited. Failures to focus it are ignored.
                If ListFiles.Items.ContainsKey(strFilename) Then
                    Try
                        ListFiles.FocusRowByKey(strFilename, True)
                    Catch ex As Exception

                    End Try
                End If

                ' ... and re-focus the list box
                ListFiles.Focus()
            End If
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
        ' This block runs even when the first block failed, so the list is always rebuilt.
        Try
            'At this point, everything might be changed,
            'so rescan everything
            DisplayProject()

            ' Show any other editor forms
            If colEditing.Count > 0 Then
                ' colEditing is 1-based, so index Count is the most recently added editor still
                ' open.
                colEditing(colEditing.Count).show()
                colEditing(colEditing.Count).bringtofront()
            End If
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    ''' <summary>
    ''' Both boxes select the project title text on entry, even when the entered box is TextBox1.
    ''' </summary>
    Private Sub txtProjTitle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProjTitle.Enter, TextBox1.Enter
        txtProjTitle.SelectAll()
    End Sub

    ''' <summary>
    ''' The list is filled before the menus are updated.
    ''' </summary>
    Private Sub DisplayProject()
        FillListNew()
        SetupMenus()
    End Sub

    ''' <summary>
    ''' Prompts for a file name only when ProjectFile is empty. Returns True when the project was
    ''' saved and False when no file name was given.
    ''' </summary>
    Private Function GetFilenameAndSaveProject() As Boolean
        Dim o As New clsFileSel
        Dim strFname As String
        Dim blnChanged As Boolean = False

        If ProjectFile = "" Then
            strFname = o.GetOutputFilename("New yGen2 Project", cSpecialFolders.MyDocsFolder, "New Project.ygen2", "*.yGen2", True)
            If strFname <> "" Then
                blnChanged = True
                ProjectFile = strFname
            End If
        End If

        If ProjectFile <> "" Then
            ' The Templates, Includes and ContentCreator folders are created if missing before
            ' each save.
            cFile.MkMissingDir(IO.Path.Combine(cPaths.ProjectPath(), "Templates"))
            cFile.MkMissingDir(IO.Path.Combine(cPaths.ProjectPath(), "Includes"))
            cFile.MkMissingDir(IO.Path.Combine(cPaths.ProjectPath(), "ContentCreator"))
            SaveCurrentProject()
            blnChanged = True
        End If

        GetFilenameAndSaveProject = blnChanged
    End Function



    Private Sub InitProject()
        Try
            ProjectLoaded = False
            cGen.ClearProject()
            ListFiles.Items.Clear()
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    ''' <summary>
    ''' Enables the project-dependent menus and shows the stored title only when a project is
    ''' loaded.
    ''' </summary>
    Private Sub SetupMenus()
        Try
            Me.SuspendLayout()

            If ProjectLoaded Then
                txtProjTitle.Text = cProject.sGet("ProjectTitle", "Project Title")
                mnuTools.Enabled = True
                mnuSaveProject.Enabled = True
                mnuTemplateMain.Enabled = True
                UploadToolStripMenuItem.Enabled = True
                mnuSaveProjectAs.Enabled = True
                mnuContentCreator.Enabled = True
            Else
                txtProjTitle.Text = "Project Title"
                mnuTools.Enabled = False
                mnuTemplateMain.Enabled = False
                UploadToolStripMenuItem.Enabled = False
                mnuSaveProject.Enabled = False
                mnuSaveProjectAs.Enabled = False
                mnuContentCreator.Enabled = False
            End If
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try

        ' ResumeLayout is outside the Try, so layout resumes even after a caught error.
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Saves window and program settings, saves the project, runs RunOnExit if set, then ends the
    ''' process.
    ''' </summary>
    Private Sub ExitProgram()
        ' Exit is refused while editors are open, so unsaved editor contents are not discarded.
        If colEditing.Count > 0 Then
            MsgBox("Please close all editor windows first")
            Exit Sub
        End If

        cSettingsW.StoreWindowSettings("Main", Me)
        cSettings.SaveSettings(SETTINGSFILE)

        If ProjectLoaded Then
            ' With a known ProjectFile this saves without asking. A False result means the user
            ' gave no file name in the prompt.
            If GetFilenameAndSaveProject() Then
                cLog.AddAction("Project saved")
            Else
                cLog.AddAction("User declined to save project")
            End If
        End If

        cLog.WriteActionsToLog(vbCrLf)
        cLog.AddAction("Program end")

        ' The window is hidden and pending messages are processed before any run-on-exit program
        ' starts.
        Me.Hide()
        Application.DoEvents()

        If RunOnExit <> "" Then
            cLog.AddAction("Running " & RunOnExit)
            cFile.RunFile(RunOnExit)
            ' The pause gives the launched program time to start before End stops this process
            ' immediately, without the usual form closing events.
            cDelay.Delay(3)
        End If

        End
    End Sub

    ''' <summary>
    ''' Shows the settings dialog and returns True unless it was cancelled, rebuilding the list and
    ''' menus on acceptance. The dialog's update-check event is routed to SetForm_CheckForUpdate.
    ''' </summary>
    Private Function ShowSettings() As Boolean
        Dim frmObj As New frmSettings
        AddHandler frmObj.CheckForUpdate, AddressOf SetForm_CheckForUpdate
        frmObj.ShowDialog()
        If Not frmObj.Cancelled Then
            ShowSettings = True
            DisplayProject()
        Else
            ShowSettings = False
        End If
    End Function
End Class
