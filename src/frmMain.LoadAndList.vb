' Manages the form's list of page templates: loading them at startup, filtering and showing them,
' writing page fields back into the template files, and uploading the pages built from them.
' frmMain_Load sets up the data folder, log and settings, then loads a project chosen by the
' command line or the last-used setting, and in /AUTO mode generates and exits. FillListNew
' rebuilds ListFiles from the template folder and keeps each row's file path in its Tag. SetInfo
' and the upload handlers work from the rows the user has focused or selected. SuppressChange
' stays raised while the list is rebuilt, and ends lowered even when an error is caught.
Option Strict Off
Option Explicit On

Imports LibSpacejock.SJFile
Imports LibSpacejockControls.CustomControls
Imports LibSpacejockWin
Imports LibSpacejockWin.Globals
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Writes the edited fields back into template files: description and title go into the focused
	''' row's file only, while extension, keywords and tags go into every selected row's file.
	''' </summary>
	Private Sub SetInfo()
		Dim Ext As String
		Dim RelatedTags As LibSpacejock.clsCollection(Of String)
		Dim Html As String
		Dim PageDesc As String
		Dim PageTitle As String
		Dim NewDesc As String
		Dim NewTitle As String
		Dim Kwds As String
		Dim NewKwds As String
		Dim Tags As String
		Dim NewTags As String
		Dim MergedTags As String
		Dim AnyChanges As Boolean
        Dim CurrentItem As LibSpacejockControls.CustomControls.clsRow
		
		Try
			'applies to all selected, not just first!
			Ext = txtExt.Text.Trim()
            RelatedTags = new LibSpacejock.clsCollection(Of String)
            Dim FilePath As String
            ' The focused row's Tag holds the template's path relative to the template folder, as
            ' FillListNew stored it.
            FilePath = System.IO.Path.Combine(cPaths.GetTemplatePath(),ListFiles.FocusedItem.Tag)
			Html = cFile.ReadAsciiForcedF(FilePath)
			PageDesc = ExtractVariableFromTemplateContent(Html, PAGE_DESC)
			PageTitle = ExtractVariableFromTemplateContent(Html, PAGE_TITLE)
			
			NewDesc = txtDesc.Text
			NewTitle = txtPageTitle.Text
			
			' The whole old declaration, name and value together, is replaced with the new one, so
			' only an exact case-sensitive match of the current value is changed.
			Html = Replace(Html, modSubs.MakeVarDec(PAGE_DESC, PageDesc), modSubs.MakeVarDec(PAGE_DESC, NewDesc), 1, - 1, CompareMethod.Binary)
			Html = Replace(Html, modSubs.MakeVarDec(PAGE_TITLE, PageTitle), modSubs.MakeVarDec(PAGE_TITLE, NewTitle), 1, - 1, CompareMethod.Binary)
			cFile.WriteAsciiForced(FilePath, Html)
			
			' The boxes show items separated by "; " and the files store commas, so "red; blue" is
			' saved as "red,blue"; a bare ";" with no space stays as it is.
			NewKwds = Replace(txtKeywords.Text, "; ", ",", 1, - 1, CompareMethod.Binary)
			NewTags = Replace(txtTags.Text, "; ", ",", 1, - 1, CompareMethod.Binary)

			For Each CurrentItem In ListFiles.SelectedItems
				' The extension is stored in the project settings under "Ext_" plus the row text,
				' not in the file, and SaveCurrentProject below writes it out.
				cProject.sSet("Ext_" & CurrentItem.Text, Ext)

                AnyChanges = False
                FilePath = System.IO.Path.Combine(cPaths.GetTemplatePath(), CurrentItem.Tag)
				Html = cFile.ReadAsciiForcedF(FilePath)
				Kwds = ExtractVariableFromTemplateContent(Html, PAGE_KEYWORDS)
				Tags = ExtractTagsFromTemplateContent(Html)
				' A file whose keywords value is empty and whose text has no keywords declaration
				' gets a new declaration at the top; otherwise the declaration is replaced only
				' when the value differs.
				If Kwds.Length = 0 And InStr(Html, modSubs.MakeVarDec(PAGE_KEYWORDS), CompareMethod.Text) = 0 Then
                    Html = modSubs.MakeVarDec(PAGE_KEYWORDS, NewKwds) & vbLf & vbLf & Html
                    AnyChanges = True
                ElseIf Kwds <> NewKwds Then
                    Html = Replace(Html, modSubs.MakeVarDec(PAGE_KEYWORDS, Kwds), modSubs.MakeVarDec(PAGE_KEYWORDS, NewKwds), 1, - 1, CompareMethod.Binary)
                    AnyChanges = True
                End If
                If Tags <> NewTags Then
                    ' A file with no tag line gets a new "[Tags=...]" line at the top, followed by
                    ' a blank line.
                    If Tags.Length = 0 Then
                        Html = "[Tags=" & NewTags & "]" & vbLf & vbLf & Html
                        AnyChanges = True
                    Else
                        ' RelatedTags is reused for each file, so it is cleared to keep one file's
                        ' tags out of the next.
                        RelatedTags.Clear()
                        ' With several files selected, each file's own tags go into the collection
                        ' before the typed ones, so nothing is lost across the group; with one
                        ' file, only the typed tags are kept.
                        If ListFiles.SelectedItems.Count > 1 Then 'if we are doing multiple files, include pre-existing tags
                            RelatedTags = AddTags(Tags, RelatedTags)
                        End If
                        RelatedTags = AddTags(NewTags, RelatedTags)
                        MergedTags = cText.CollectionToCommaDelimitedString(RelatedTags)
                        ' The old tag line is matched without regard to case, and the whole line
                        ' is replaced with the merged list.
                        Html = Replace(Html, "[Tags=" & Tags & "]", "[Tags=" & MergedTags & "]", 1, - 1, CompareMethod.Text)
                        AnyChanges = True
                    End If
                End If
				' A file is written only when its keywords or tags changed, so untouched files
				' keep their timestamps.
				If AnyChanges Then
                    cFile.WriteAsciiForced(FilePath, Html)
                End If
			Next CurrentItem
			
        Catch ex As Exception
            modShowError.LogAndShow(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
		' This runs outside the Try, so the extension settings are saved even if a file read or
		' write fails partway through.
		SaveCurrentProject()
	End Sub
	
	
	
    Private Sub cmdSetKwd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetKwd.Click
        ' Suggestions are comma-separated; the keywords box shows "; ", which SetInfo saves.
        txtKeywords.Text = Replace(txtSuggested.Text, ",", "; ")
    End Sub
	
	''' <summary>
	''' Only raises the shared StopUploading flag; this handler does not stop anything itself.
	''' </summary>
	Private Sub cmdStopUpload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStopUpload.Click
		StopUploading = True
	End Sub
	
    ''' <summary>
    ''' One handler serves both buttons: Button3 asks for suggestions with True, cmdSuggest with
    ''' False.
    ''' </summary>
    Private Sub cmdSuggest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSuggest.Click, Button3.Click
        If eventSender.Equals(Button3) Then
            SuggestKeywordsFromHTML(True)
        Else
            SuggestKeywordsFromHTML(False)
        End If
    End Sub
	
	Private Sub cmdView_Click()
		EditSelected()
	End Sub
	
    ''' <summary>
    ''' Queues the web file name of every listed row, not only the selected rows, and asks for
    ''' confirmation above 40 rows. Unlike UploadSelected, it does not check whether each file
    ''' exists.
    ''' </summary>
    Private Sub cmdUploadAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUploadAll.Click
		Dim ToUpload As LibSpacejock.clsCollection(Of String)
		
        If ListFiles.Items.Count = 0 Then Exit Sub
        If ListFiles.Items.Count > 40 Then
            If MsgBox("About to upload " & ListFiles.Items.Count & " items. Are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        End If

		ToUpload = New LibSpacejock.clsCollection(Of String)
        For Each CurrentItem As LibSpacejockControls.CustomControls.clsRow In ListFiles.Items
            ToUpload.Add(cGen.BuildWebFilename(CurrentItem.Text))
        Next CurrentItem
		DoUpload(ToUpload, "", True)
    End Sub

    Private Sub cmdUploadSel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUploadSel.Click
        If ListFiles.SelectedItems.Count = 0 Then Exit Sub
        UploadSelected()
    End Sub

    ''' <summary>
    ''' Files not yet generated are left out, but the rest are still uploaded, and the message
    ''' appears only after DoUpload returns.
    ''' </summary>
    Private Sub UploadSelected()
        'upload files that are currently selected
        Dim ToUpload = New LibSpacejock.clsCollection(Of String)
        Dim ThisFile As String
        Dim NotFound As Boolean
        Dim CurrentItem As LibSpacejockControls.CustomControls.clsRow
        For Each CurrentItem In ListFiles.SelectedItems
            ThisFile = cGen.BuildWebFilename(CurrentItem.Text)
            If cFile.FileExists(ThisFile) Then
                ToUpload.Add(ThisFile)
            Else
                NotFound = True
            End If
        Next CurrentItem

        DoUpload(ToUpload, "", True)
        If NotFound Then
            MsgBox("One or more of the HTML files you tried to upload don't exist yet. Please generate selected files, then upload again.")
        End If

    End Sub
	
	''' <summary>
	''' A close by the user is cancelled and passed to ExitProgram. Other close reasons go ahead
	''' without it.
	''' </summary>
	Private Sub frmMain_FormClosing( sender As Object,  e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            e.Cancel = True
            ExitProgram()
        End If
    End Sub

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.yGen_16

        Dim ThisItem As String
        Dim Splash As New LibSpacejockWin.frmSplash(My.Resources.yGen2Splash)
        Dim AutoRun As Boolean
        Dim StartFiles As New Collection
        ' datapath must be set first, because the log file and the settings file below are both
        ' placed in it.
        datapath = cSpecialFolders.LocalAppFolderNoVersion()
        cFile.MkMissingDir(datapath)
        cLog.OverrideLogFilename(System.IO.Path.Combine(datapath, "log.txt"))
        cLog.AddAction("Program startup", True)

        Splash.lblStatus.Text = "Starting up"
        System.Windows.Forms.Application.DoEvents()
        Try
            Splash.Show()
            System.Windows.Forms.Application.DoEvents()
            cDelay.Delay(0.25)
            ' cmdCopyRenum is shown only when running inside the IDE.
            If cSubs.InIDE() Then
                cmdCopyRenum.Visible = True
            Else
                cmdCopyRenum.Visible = False
            End If

        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

        ' Each startup stage has its own Try, so a failure is logged and the following stages
        ' still run.
        Try
            InitProject()


            SETTINGSFILE = System.IO.Path.Combine(datapath, "yGen.ini")
            cSettings.LoadSettings(SETTINGSFILE)

        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

        Try
            cSettingsW.ReadWindowSettings("Main", Me)

        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try


        ListFiles.AllowDrop = False
        ListFiles.AllowUserSorting = False
        ListFiles.AllowSelectableRows = True
        ListFiles.AllowMultiSelect = True
        ListFiles.BackColor = SystemColors.Window
        ListFiles.ForeColor = SystemColors.WindowText

        ListFiles.SetupSort(0, SortOrder.Ascending)

        Dim i As Integer

        ' With one argument, that argument is the project file, with any quotes removed.
        If My.Application.CommandLineArgs.Count = 1 Then

            ProjectFile = Replace(My.Application.CommandLineArgs(0), """", "")

            If cFile.FileExists(ProjectFile) = False Then
                MsgBox("Could not find " & ProjectFile)
            Else
                Splash.lblStatus.Text = "Loading " & cFile.FileOnly(ProjectFile)
                System.Windows.Forms.Application.DoEvents()
                LoadProject()
            End If
        ElseIf My.Application.CommandLineArgs.Count > 1 Then

            Try
                ' The expected form is "/AUTO project [/GEN file ...]". /GEN is read only when at
                ' least one file follows it, which needs four or more arguments. Any other form
                ' with several arguments loads nothing.
                If My.Application.CommandLineArgs(0) = "/AUTO" Then
                    AutoRun = True
                    ProjectFile = Replace(My.Application.CommandLineArgs(1), """", "")
                    If cFile.FileExists(ProjectFile) = False Then
                        Splash.Hide()
                        MsgBox("Could not find " & ProjectFile & vbCrLf & UsageString)
                        End
                    End If

                    If My.Application.CommandLineArgs.Count >= 4 Then

                        If My.Application.CommandLineArgs(2) = "/GEN" Then
                            For i = 3 To My.Application.CommandLineArgs.Count - 1
                                ' Each name is cut to its bare file name with no folder or
                                ' extension, so "C:\site\about.template" becomes "about", the form
                                ' used for list rows.
                                StartFiles.Add(cFile.FileOnly(cFile.FileWithoutExt(My.Application.CommandLineArgs(i))))
                            Next i
                        End If


                    End If

                    Splash.lblStatus.Text = "Loading " & cFile.FileOnly(ProjectFile)
                    System.Windows.Forms.Application.DoEvents()
                    LoadProject()


                    ' Rows are selected only after LoadProject has filled the list, and names not
                    ' found are logged rather than stopping the run.
                    If StartFiles.Count > 0 Then

                        For Each ThisItem In StartFiles
                            If ListFiles.Items.Contains(ThisItem) Then
                                ListFiles.Items(ThisItem).Selected = True
                            Else
                                cLog.AddAction(ThisItem & " not recognised in /GEN command line.")
                            End If
                        Next ThisItem

                    End If

                End If

            Catch ex As Exception
                cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
            End Try

        Else
            Try
                ' With no arguments, the project last loaded is reopened, falling back to the
                ' bundled sample. A file that no longer exists clears ProjectFile instead of
                ' raising an error.
                ProjectFile = cSettings.sGet("LastLoaded", System.IO.Path.Combine(System.IO.Path.Combine(cPaths.ProjectPath(), "Sample"), "Sample.yGen2"))
                If ProjectFile <> "" Then
                    If cFile.FileExists(ProjectFile) Then
                        Splash.lblStatus.Text = "Loading " & cFile.FileOnly(ProjectFile)
                        System.Windows.Forms.Application.DoEvents()
                        LoadProject()
                    Else
                        ProjectFile = ""
                    End If
                End If
            Catch ex As Exception
                cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
            End Try
        End If


        Try
            ' DisplayProject runs here only when no project was loaded, so the form still shows an
            ' empty project.
            If ProjectFile = "" Then DisplayProject()
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

        Splash.Hide()
        System.Windows.Forms.Application.DoEvents()

        Try
            ' AutoRun is set only in /AUTO mode. If files were named, the run generates with True,
            ' otherwise with False, and then exits.
            If AutoRun Then
                ' The form is shown before generating, so the run is visible, and ExitProgram ends
                ' the program afterwards.
                Me.Show()
                System.Windows.Forms.Application.DoEvents()
                If StartFiles.Count > 0 Then
                    Generate(True)
                Else
                    Generate(False)
                End If

                ExitProgram()


            End If

        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

        ' The updater and its timer are set up only after the project and any /AUTO run have
        ' finished.
        Updater = New LibSpacejockWin.frmUpdater(SETTINGSFILE, True)
        TimerUpdate.Enabled = True
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Rebuilds the template list and the tag filter choices from the template folder, then
    ''' refreshes the menu of stylesheets.
    ''' </summary>
    Private Sub FillListNew()
        Dim Filter As String
        Dim Tags As String
        Dim TotalTags As Collection
        Dim TemplatePath As String
        Dim i As Integer
        Dim Files As LibSpacejock.clsCollection(Of String)
        Dim TagLine As String
        Dim ArrayTagList As String()
        Dim ThisTag As String
        Dim ThisName As String
        Dim ThisFile As String
        Dim Ok As Boolean
        Dim NewItem As ToolStripItem

        Try
            SuppressChange = True

            ' The focused row is saved before the list is cleared and restored after it is
            ' refilled, so rebuilding keeps the user's place.
            ListFiles.StoreFocused()

            Filter = Trim(cmbFilter.Text)

            TotalTags = New Collection
            txtKeywords.Text = ""
            txtSuggested.Text = ""
            txtDesc.Text = ""
            txtPageTitle.Text = ""
            txtExt.Text = ""

            TemplatePath = cPaths.GetTemplatePath()
            Files = New LibSpacejock.clsCollection(Of String)

            ' Five page extensions are searched in all subfolders; each path found goes into the
            ' row's Tag for SetInfo and the other handlers.
            cFile.FillFilesRecursed(TemplatePath, "*.template;*.html;*.htm;*.asp;*.php", Files)


            ListFiles.ClearRows(False)
            For Each ThisFile In Files
                Ok = True
                ThisName = cFile.FileWithoutExt(ThisFile)
                TagLine = ExtractTagsFromTemplateFile(System.IO.Path.Combine(TemplatePath, ThisFile))

                ArrayTagList = Split(TagLine, ",")
                For i = 0 To ArrayTagList.Length - 1
                    ThisTag = ArrayTagList(i)
                    ' Tags are gathered from every file before filtering, so the filter box always
                    ' offers every tag. The Contains check avoids adding the same key twice to the
                    ' keyed Collection.
                    If Not TotalTags.Contains(ThisTag) Then TotalTags.Add(ThisTag, ThisTag)
                Next i


                ' An empty filter keeps every file. Otherwise a file is kept when the text
                ' appears, ignoring case, in its tag line or its name; "news" matches a file named
                ' "News2" or one tagged "local,news".
                If Trim(Filter).Length > 0 Then
                    If InStr(TagLine, Filter, CompareMethod.Text) > 0 Then
                        Ok = True
                    ElseIf InStr(ThisName, Filter, CompareMethod.Text) > 0 Then
                        Ok = True
                    Else
                        Ok = False
                    End If
                End If

                If Ok Then
                    ListFiles.Add(ThisName, ThisName).Tag = ThisFile
                End If

            Next

            ' With no rows, the list commands are disabled, so they cannot act on an empty list.
            If ListFiles.Items.Count() = 0 Then
                'No files match current filter
                cmdGenAll.Enabled = False
                cmdGenSelected.Enabled = False
                cmdUploadSel.Enabled = False
                cmdUploadAll.Enabled = False
                cmdPreview.Enabled = False
                cmdClearExt.Enabled = False
                cmdSetExt.Enabled = False
                cmdSuggest.Enabled = False
                cmdSetKwd.Enabled = False
                ListFiles.DrawGrid()
            Else
                cmdGenSelected.Enabled = True
                cmdGenAll.Enabled = True
                cmdClearExt.Enabled = True
                cmdSetExt.Enabled = True
                cmdPreview.Enabled = True
                cmdSuggest.Enabled = True
                cmdSetKwd.Enabled = True

                ListFiles.RestoreFocused()
                ListFiles.DrawGrid()

                ' ShowDesc is called only when there is at least one row.
                ShowDesc()
            End If

            Me.cmbFilter.Items.Clear()
            For Each Tags In TotalTags
                Me.cmbFilter.Items.Add(Tags)
            Next


            ' FindString does a prefix match. It returns -1 when nothing matches, which clears the
            ' selection; an empty filter would match the first tag, so it clears the selection too.
            cmbFilter.SelectedIndex = If(Filter = "", -1, cmbFilter.FindString(Filter))

            ' Files is reused for the stylesheets, which come from the project folder without
            ' recursion.
            Files.Clear()
            cFile.FillFiles(cPaths.ProjectPath(), "*.css", Files)

            If Files.Count() = 0 Then
                mnuCSSFiles.Visible = False
            Else
                mnuCSSFiles.Visible = True
            End If
            ' Existing menu items are hidden first, so entries left over from a project with more
            ' stylesheets stay out of view.
            For i = 0 To mnuCSSFiles.DropDown.Items.Count - 1
                mnuCSSFiles.DropDown.Items(i).Visible = False
            Next i

            ' New items are added only for the shortfall: with 3 items and 5 files, the loop runs
            ' for 4 and 5 and adds two.
            For i = mnuCSSFiles.DropDown.Items.Count + 1 To Files.Count()
                NewItem = New System.Windows.Forms.ToolStripMenuItem
                mnuCSSFiles.DropDown.Items.Add(NewItem)
            Next i

            For i = 1 To Files.Count()
                ' Files is indexed from 1 and the menu items from 0, so the item at i - 1 gets
                ' file i, and its Tag keeps that 1-based number.
                mnuCSSFiles.DropDown.Items(i - 1).Text = Files(i)
                mnuCSSFiles.DropDown.Items(i - 1).Tag = i
                mnuCSSFiles.DropDown.Items(i - 1).Visible = True
            Next i

        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
        SuppressChange = False

    End Sub

End Class
