' Uploads compiled pages over FTP and batch-edits the project's template files from the main
' form's menus and buttons. DoUpload reads the FTP settings from the project and moves stored
' passwords to newer formats. It then connects, uploads the given files, and normally finishes
' through FinishedTask. UploadFocussed feeds DoUpload the compiled page of the focused list row,
' and the online-preview and mobile-test buttons regenerate, upload and then open that page in the
' browser. The template tools loop over ListFiles rows, mapping each row's Tag to a file under the
' template path and its Text to a compiled web filename, then load, rewrite and save the text.
' AddTags is the order-keeping merge used by the keyword tool.
Option Explicit On

Imports LibSpacejock
Imports LibSpacejock.CryptoSlim
Imports LibSpacejock.SJFile
Imports LibSpacejock.SJListFunctions
Imports LibSpacejockControls.CustomControls
Imports LibSpacejockWin
Imports LibSpacejockWin.Globals

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uploads each path in colFiles into DestFolder below the project's FTPPath, using ASCII
    ''' transfers when AsciiMode is set. It works through form state: it disables the form, leaves
    ''' only the stop button enabled, and relies on the ExitSub and HideProgress labels to clean up.
    ''' </summary>
    Private Sub DoUpload(colFiles As clsCollection(Of String), DestFolder As String, AsciiMode As Boolean)
        Dim Username As String
        Dim Password As String
        Dim Port As String
        Dim FTPS As Boolean
        Dim RemotePath As String
        Dim BaseURL As String
        Dim nFilesToUpload As Integer
        Dim FluentFtp As LibSpacejock.clsFTPFluent
        Dim UploadList As System.Collections.ObjectModel.Collection(Of System.IO.FileInfo)
        ' An empty collection returns before any progress control is shown.
        If colFiles.Count = 0 Then Exit Sub
        tsbFTPProgress.Visible = True

        ' The flag is reset here because it is read after UploadFiles returns; without this, an
        ' error from an earlier run would suppress this run's completion message.
        UploadError = False

        Username = cProject.sGet("FTPLoginName", "")
        Password = cDecrypt.DecryptWithUnwrapW(cProject.sGet("FTPPassword3", ""))
        Port = cProject.sGet("FTPPort", "21")
        FTPS = cProject.sGet("FTPS", False)
        ' FTPPath gets a trailing slash before DestFolder is appended, so FTPPath "public" with
        ' DestFolder "" gives "public/".
        RemotePath = cFile.AddForwardSlashIfMissing(cProject.sGet("FTPPath", "")) & DestFolder
        BaseURL = cProject.sGet("BaseURL", "")

        '2.1.0.6 backward compatibility with earlier lazy encryption method
        If Password = "" Then
            ' Each call moves a stored password one format forward: a value found under
            ' FTPPassword2 is re-saved under FTPPassword3 and the old setting is deleted.
            Password = cDecrypt.DecryptWithUnwrap(cProject.sGet("FTPPassword2", ""))
            cProject.sSet("FTPPassword3", cEncrypt.EncryptThenWrapW(Password))
            cProject.DeleteSettingByName("FTPPassword2")

        End If

        If Password = "" Then
            ' The oldest setting is only moved to FTPPassword2 here, so it reaches FTPPassword3
            ' through the block above on a later call; the password decrypted here is still used
            ' for this upload.
            Password = cDecrypt.DecryptVB6(cProject.sGet("FTPPassword", ""))
            cProject.sSet("FTPPassword2", cEncrypt.EncryptThenWrap(Password))
            cProject.DeleteSettingByName("FTPPassword")

        End If

        ' All four settings are required before anything is disabled or connected.
        If Username = "" Or Password = "" Or RemotePath = "" Or BaseURL = "" Then
            MsgBox("Please specify your FTP configuration on the settings form")
            Exit Sub
        End If

        ' The form is locked for the transfer, but the stop button stays enabled so the upload can
        ' be interrupted.
        Me.DisableControls()
        Me.cmdStopUpload.Enabled = True
        cSubs.BusyBGmouse()

        nFilesToUpload = colFiles.Count
        If nFilesToUpload = 0 Then
            tsbStatus.Text = "No files to upload!"
            ' Jumps past RemoveFTPHandlers because no FTP client or handlers exist yet at this
            ' point.
            GoTo HideProgress
        End If
        ' On full success the bar is set to this maximum further down.
        tspProgress.Maximum = nFilesToUpload
        tspProgress.Value = 0

        FluentFtp = New LibSpacejock.clsFTPFluent
        ' AddFTPHandlers is paired with RemoveFTPHandlers at ExitSub, and every path after this
        ' line reaches that label, including a failed connection and the Catch block.
        AddFTPHandlers(FluentFtp)

        Try


            If AsciiMode Then
                FluentFtp.SetTransferASCII(False)
            Else
                FluentFtp.SetTransferBinary(False)
            End If

            cLog.AddAction("Connecting")
            tsbStatus.Text = "Connecting to server"
            ' DoEvents lets the status text repaint before the blocking network call.
            Application.DoEvents()


            If FluentFtp.OpenConnection(BaseURL, CInt(Port), Username, Password, FTPS) = False Then
                cLog.AddAction("Unable to connect")
                tsbStatus.Text = "Could not connect to " & BaseURL
                Application.DoEvents()
                ' A failed connection goes straight to cleanup, so CloseConnection is not called
                ' on a connection that never opened.
                GoTo ExitSub
            End If

            tsbStatus.Text = "Connected to server"
            Application.DoEvents()


            ' If the remote directory cannot be set, nothing is uploaded, but the connection is
            ' still closed below.
            If FluentFtp.SetFTPDirectory(RemotePath) = False Then
                cLog.AddAction("Unable to set remote path")
                tsbStatus.Text = "Could not set path to " & RemotePath
                Application.DoEvents()
            Else
                tsbStatus.Text = "Starting file upload"
                Application.DoEvents()

                UploadList = New Collections.ObjectModel.Collection(Of System.IO.FileInfo)

                ' Each name becomes a FileInfo so that UploadFiles can take the whole batch in one
                ' call.
                For Each FileName As String In colFiles
                    UploadList.Add(My.Computer.FileSystem.GetFileInfo(FileName))
                Next

                FluentFtp.UploadFiles(UploadList, RemotePath)

                ' Completion is reported only when no upload error was flagged and the user did
                ' not stop the transfer.
                If (UploadError = False And StopUploading = False) Then
                    cLog.AddAction("All uploads complete")
                    tsbStatus.Text = "All Uploads Complete"
                    tspProgress.Value = nFilesToUpload
                    Application.DoEvents()
                End If
            End If

            cLog.AddAction("Closing FTP connection")
            FluentFtp.CloseConnection()


            If StopUploading = False Then
                cSubs.NormalMouse()
                ' The reminder is shown only after ASCII-mode uploads that were not stopped.
                If AsciiMode Then
                    tsbStatus.Text = "Remember to upload your images, css files, etc."
                End If
                Application.DoEvents()
            End If

        Catch ex As Exception
            ' An exception from any step between connecting and closing ends up here and is
            ' reported as a connection failure, whichever step threw; control then falls through
            ' to ExitSub.
            cLog.AddAction("Unable to connect")
            tsbStatus.Text = "Could not connect to " & BaseURL
            Application.DoEvents()
            cSubs.NormalMouse()


        End Try

' The labels are ordered so that ExitSub removes the handlers and then falls into HideProgress,
' which hides the progress control and calls FinishedTask.
ExitSub:
        RemoveFTPHandlers(FluentFtp)
HideProgress:
        tsbFTPProgress.Visible = False
        FinishedTask()

    End Sub

    Private Sub SplitContainer1_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer1.Paint

    End Sub

    Private Sub CheckForUpdateToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CheckForUpdateToolStripMenuItem1.Click
        CheckForUpdate(False, False)
    End Sub

    Private Sub ViewLogFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewLogFileToolStripMenuItem.Click
        ' Pending log actions are flushed to the file first so that the opened log shows the
        ' current session.
        cLog.WriteActionsToLog(vbCrLf)
        cFile.RunFile(cLog.CurrentLogFilename)
    End Sub

    Private Sub CheckForBetaVersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckForBetaVersionToolStripMenuItem.Click
        ' Same as the plain update check except that the second argument is True.
        CheckForUpdate(False, True)
    End Sub

    Private Sub QuickstartGuideToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuickstartGuideToolStripMenuItem.Click
        Dim oWww As New LibSpacejock.clsWww
        oWww.WebSiteVisit("http://www.lorbeto.com/yGen2_Quickstart.html")
    End Sub

    Private Sub EditGlobalVariablesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditGlobalVariablesToolStripMenuItem.Click
        Dim oFrm As New frmGlobalVar
        oFrm.Show()
    End Sub


    ''' <summary>
    ''' colUnusedVars is filled elsewhere, so an empty collection may mean that no compile has run
    ''' yet, as the message hints.
    ''' </summary>
    Private Sub ViewUnusedVariablesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewUnusedVariablesToolStripMenuItem.Click
        If colUnusedVars.Count = 0 Then
            MsgBox("No unused variables. (Did you run 'compile all'?)")
            Exit Sub
        End If

        Dim sb As New System.Text.StringBuilder

        For Each Var As clsVar In colUnusedVars
            sb.AppendLine(Var.Name)
        Next

        ' Variable names are written one per line to UnusedVars.txt in Datapath, and the file is
        ' then opened.
        cFile.WriteTextFile(System.IO.Path.Combine(Datapath, "UnusedVars.txt"), sb.ToString, False)

        cFile.RunFile(System.IO.Path.Combine(Datapath, "UnusedVars.txt"))


    End Sub

    ''' <summary>
    ''' Builds an HTML report of outbound http links found in the compiled pages and opens it. It
    ''' first maps every template to its compiled filename, then scans each page in list order.
    ''' </summary>
    Private Sub ListOutboundLinksToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListOutboundLinksToolStripMenuItem.Click
        Dim strFilename As String
        Dim sb As New System.Text.StringBuilder
        Dim colWebFileNames As New Collection
        Dim x As Integer
        Dim strPageContent As String = ""
        Dim strTemplatePath As String = cPaths.GetTemplatePath
        Dim nFilecount As Integer = ListFiles.Items.Count
        Dim strWebFilename As String = ""

        sb.AppendLine("<html>")
        sb.AppendLine("<head></head>")
        sb.AppendLine("<body>") '2.2.8.1 formatting corrections

        'make list of vb template filenames
        sb.AppendLine("<h2>Only the first link of any kind is shown. Once removed, you should rebuild all and run this report again.</h2>")

        ' Tag holds the template's path relative to the template folder.
        For Each ListRow As clsRow In ListFiles.Items
            x = x + 1
            strFilename = System.IO.Path.Combine(strTemplatePath, ListRow.Tag)
            tsbStatus.Text = "Scanning file " & x & " of " & nFilecount & " (" & cFile.FileOnly(strFilename) & ")"
            ' Yields to the UI only for lists longer than five files, so small projects skip the
            ' overhead.
            If nFilecount > 5 Then cDelay.RegularDoEvents()

            'find web filename
            Dim pos As Integer = InStr(strFilename, IO.Path.DirectorySeparatorChar & "Templates")
            ' Skips past the separator, "Templates" and the separator after it to get the path
            ' relative to the template folder. For example, "C:\Site\Templates\a\b.tpl" gives
            ' "a\b.tpl". This relies on the path containing the Templates folder.
            pos = pos + Len("\Templates")
            ' If the path contains no separator followed by "Templates", InStr returns 0 and the
            ' relative part starts at character 11 of the full path.
            strWebFilename = cGen.BuildWebFilename(Mid(strFilename, pos + 1))
            colWebFileNames.Add(strWebFilename)
        Next

        'check links in each webpage
        strPageContent = ""
        Dim colLinks As New clsCollection(Of String)
        Dim colUniqueLinks As New clsCollection(Of String)

        For Each BaseFilename As String In colWebFileNames
            tsbStatus.Text = "Checking " & BaseFilename

            ' strPageContent is reused for every page, and LoadTextFile fills it through its
            ' by-reference argument.
            cFile.LoadTextFile(BaseFilename, strPageContent, False)

            'extract all the links from the file
            colLinks.Clear()
            ' ExtractAllBetween returns the text between the two markers, and the report adds
            ' those markers back at output time to rebuild each anchor.
            cXML.ExtractAllBetween(strPageContent, "<a href=", "/a>", colLinks, True)


            'remove all but the http links
            For i As Integer = colLinks.Count To 1 Step (-1)
                ' The loop runs from the end so that removals do not shift the indices still to be
                ' visited. It drops links without "http", links to the site's own domain, and
                ' links already reported under an earlier page. colUniqueLinks is only updated
                ' after filtering, so at this point it holds links from earlier pages only.
                If Not colLinks(i).Contains("http") Then
                    colLinks.Remove(colLinks(i))
                ElseIf colLinks(i).Contains("lorbeto.com") Then
                    colLinks.Remove(colLinks(i))
                ElseIf colUniqueLinks.Contains(colLinks(i)) Then
                    colLinks.Remove(colLinks(i))
                End If
            Next

            'output this collection of links
            If colLinks.Count > 0 Then
                ' A page gets a heading only when some of its links survive the filter.
                sb.AppendLine("<h1>" & cFile.FileOnly(BaseFilename) & "</h1>")
                sb.AppendLine("<p>")
                For Each strLink As String In colLinks 'write links
                    sb.AppendLine("<a href=" & strLink & "/a><br>")
                    ' Recording the link here makes later pages skip it, so each outbound link is
                    ' listed under the first page that uses it.
                    If Not colUniqueLinks.Contains(strLink) Then colUniqueLinks.Add(strLink, "", Nothing, Nothing)
                Next

                sb.AppendLine("<hr>")
                sb.AppendLine("</p>")
            End If


        Next

        sb.AppendLine("</body>")
        sb.AppendLine("</html>")

        ' The report is written to links.html in Datapath and then opened.
        cFile.WriteTextFile(System.IO.Path.Combine(Datapath, "links.html"), sb.ToString, False)
        cFile.RunFile(System.IO.Path.Combine(Datapath, "links.html"))


    End Sub

    ''' <summary>
    ''' For each template, reads the title, description and keywords from its compiled page and
    ''' writes them as variable declarations into the template source. The declarations go just
    ''' before the first header include, and that include is swapped for the header_withvars
    ''' include.
    ''' </summary>
    Private Sub CopyTitleDescKWToTemplateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyTitleDescKWToTemplateToolStripMenuItem.Click
        Dim strWebFilename As String
        Dim strTemplateFilename As String
        Dim strDesc As String
        Dim strPagetitle As String
        Dim strPagekeywords As String
        Dim pos As Integer
        Dim posEnd As Integer
        Dim strExisting As String
        Dim strExistingEnd As String
        Dim strTemplateContent As String = ""
        Dim strNewHeader As String = ""

        If MsgBox("This will copy the page title, description and keywords to variable declarations in each template file. (Template files must already have an [include=header). Proceed?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Built once and reused for every template; it replaces the original header include text.
        strNewHeader = MakeInclude("header_withvars")

        'for each file in project
        For Each ListRow As clsRow In ListFiles.Items

            ' The compiled page is found from the row's Text, while the template file comes from
            ' its Tag.
            strWebFilename = cGen.BuildWebFilename(ListRow.Text)
            strTemplateFilename = System.IO.Path.Combine(cPaths.GetTemplatePath, ListRow.Tag)

            'extract desc of web file
            strDesc = ExtractMetaFromCompiledPage(strWebFilename, "description")

            'extract title of web file
            strPagetitle = ExtractPageTitleFromCompiledPage(strWebFilename)

            'extract keywords
            strPagekeywords = ExtractMetaFromCompiledPage(strWebFilename, "keywords")

            'IF template file doesn't already have vars
            cFile.LoadTextFile(strTemplateFilename, strTemplateContent, False)
            ' A template is changed only when it has neither a title nor a description
            ' declaration, so running the tool twice does not add declarations twice; an existing
            ' keywords declaration is not checked.
            If strTemplateContent.Contains(MakeVarDec(PAGE_TITLE)) = False AndAlso strTemplateContent.Contains(MakeVarDec(PAGE_DESC)) = False Then

                '   add title
                strPagetitle = MakeVarDec(PAGE_TITLE, strPagetitle)
                strDesc = MakeVarDec(PAGE_DESC, strDesc)
                strPagekeywords = MakeVarDec(PAGE_KEYWORDS, strPagekeywords)


                'find first [include=header
                pos = InStr(strTemplateContent, "[include=header", CompareMethod.Text)
                ' For example, "ab[include=header.inc]cd" gives pos 3. The result is "ab", then
                ' the three declarations and a blank line, then the new include, then "cd". The
                ' old include up to its first "]" is dropped.
                If pos > 0 Then
                    'find first ]
                    posEnd = InStr(pos, strTemplateContent, "]", CompareMethod.Binary)

                    'now 'insert before' the existing header line
                    strExisting = Microsoft.VisualBasic.Left(strTemplateContent, pos - 1)
                    ' posEnd is the first "]" after the include start, so everything after the
                    ' closing bracket is kept.
                    strExistingEnd = Mid(strTemplateContent, posEnd + 1)
                    strTemplateContent = strExisting & strPagetitle & vbCrLf & strDesc & vbCrLf & strPagekeywords & vbCrLf & vbCrLf & strNewHeader & strExistingEnd
                    cFile.WriteTextFile(strTemplateFilename, strTemplateContent, False)
                Else
                    ' Templates without a header include are only logged and left unchanged.
                    cLog.Add("No '[include=header*.inc]' line found in " & cFile.FileOnly(strTemplateFilename))
                End If

            End If

        Next

    End Sub

    Private Sub txtPageTitle_TextChanged(sender As Object, e As EventArgs) Handles txtPageTitle.TextChanged

    End Sub

    ''' <summary>
    ''' Rebuilds the page, uploads the focused template's compiled file, and opens its public URL.
    ''' </summary>
    Private Sub cmdPreviewOnline_Click(sender As Object, e As EventArgs) Handles cmdPreviewOnline.Click
        If ListFiles.FocusedItem Is Nothing Then
            tsbStatus.Text = "Please select a file"
            cDelay.DoEvents()
            Exit Sub
        End If


        ' Regeneration comes before the upload so that the preview shows current output;
        ' UploadFocussed stops the flow if nothing was compiled for the selection.
        Generate(True)

        If UploadFocussed() = False Then Exit Sub

        Dim strTemplateName As String = ListFiles.FocusedItem.Text
        Dim strFilename As String = cFile.FileOnly(cGen.BuildWebFilename(strTemplateName))
        ' WEBSITEURL is the public address and is separate from the BaseURL host used for FTP.
        Dim strBaseURL As String = cProject.sGet("WEBSITEURL", "")

        If strBaseURL.Length = 0 Then
            tsbStatus.Text = "Please set the website URL in project settings."
            cDelay.DoEvents()
            Exit Sub
        End If

        tsbStatus.Text = "Opening online version"
        cDelay.DoEvents()

        ' Ensures exactly one slash before the filename; a URL already ending in "/" is used as it
        ' is.
        If strBaseURL.EndsWith("/") = False Then
            strBaseURL = strBaseURL & "/"
        End If

        strBaseURL = strBaseURL & strFilename

        cWWW.WebSiteVisit(strBaseURL)

    End Sub

    ''' <summary>
    ''' Returns False only when no row is focused or its compiled file is missing; once DoUpload has
    ''' been called it returns True whatever the upload's outcome.
    ''' </summary>
    Private Function UploadFocussed() As Boolean
        'uploads the focussed template, returning true if successful
        If ListFiles.FocusedItem Is Nothing Then
            tsbStatus.Text = "No template selected"
            cDelay.DoEvents()
            Return False
        End If

        Dim BaseFilename As String
        Dim colFiles As New clsCollection(Of String)

        'get the webfile name
        BaseFilename = cGen.BuildWebFilename(ListFiles.FocusedItem.Text)

        'if it exists, add it to collection
        If cFile.FileExists(BaseFilename) Then
            colFiles.Add(BaseFilename, "", Nothing, Nothing)
        Else
            tsbStatus.Text = "File does not exist"
            cDelay.DoEvents()
            Return False
        End If

        'upload
        DoUpload(colFiles, "", True)
        Return True

    End Function

    Private Sub CreateMultipleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateMultipleToolStripMenuItem.Click
        Dim frm As New frmAddMulti
        frm.ShowDialog()
        ' Settings are saved and the project redrawn after the modal dialog closes, so new
        ' templates appear in the list.
        cSettings.SaveSettings(SETTINGSFILE)
        DisplayProject()

    End Sub


    ''' <summary>
    ''' Runs FixupCode over every template in the list.
    ''' </summary>
    Private Sub FixupAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FixupAllToolStripMenuItem.Click

        Dim strTemplateFilename As String
        Dim strTemplate As String = ""
        Dim FileContent As String = ""

        For Each ListRow As clsRow In ListFiles.Items

            strTemplateFilename = System.IO.Path.Combine(cPaths.GetTemplatePath, ListRow.Tag)

            cFile.LoadTextFile(strTemplateFilename, strTemplate, False)
            FileContent = FixupCode(strTemplate)
            ' Only files whose text FixupCode actually changed are rewritten.
            If FileContent <> strTemplate Then
                cFile.WriteTextFile(strTemplateFilename, FileContent, False)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Rebuilds and uploads the focused page, then opens the search engine's mobile-friendly test
    ''' with the page's public URL.
    ''' </summary>
    Private Sub cmdMobFriendly_Click(sender As Object, e As EventArgs) Handles cmdMobFriendly.Click
        Dim strBaseURL As String = "https://search.google.com/test/mobile-friendly?url="

        If ListFiles.FocusedItem Is Nothing Then
            tsbStatus.Text = "Please select a file"
            cDelay.DoEvents()
            Exit Sub
        End If

        Generate(True)

        If UploadFocussed() = False Then Exit Sub

        Dim strTemplateName As String = ListFiles.FocusedItem.Text
        Dim strFilename As String = cFile.FileOnly(cGen.BuildWebFilename(strTemplateName))
        Dim strWebsiteURL As String = cProject.sGet("WEBSITEURL", "")

        If strWebsiteURL.Length = 0 Then
            tsbStatus.Text = "Please set the website URL in project settings."
            cDelay.DoEvents()
            Exit Sub
        End If

        tsbStatus.Text = "Opening with google's mobile test page"
        cDelay.DoEvents()

        If strWebsiteURL.EndsWith("/") = False Then
            strWebsiteURL = strWebsiteURL & "/"
        End If

        strWebsiteURL = strWebsiteURL & strFilename
        ' The page URL is encoded because it becomes a query-string value; unencoded, its ":" and
        ' "/" characters would be read as part of the outer URL.
        strWebsiteURL = cHtml.UrlEncode(strWebsiteURL)
        cWWW.WebSiteVisit(strBaseURL & strWebsiteURL)

    End Sub

    Private Sub chkRename_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label10_Click(sender As Object, e As EventArgs) Handles Label10.Click

    End Sub

    ''' <summary>
    ''' Removes one tag, compared without regard to case, from the [Tags] line of every selected
    ''' template.
    ''' </summary>
    Private Sub RemoveTagsFromSelectedTemplatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveTagsFromSelectedTemplatesToolStripMenuItem.Click
        Dim x = 0
        Dim TemplateFilename As String
        Dim TemplateContent As String = ""
        Dim strTemplatePath As String = cPaths.GetTemplatePath
        Dim colTags As New clsCollection(Of String)

        ' Cancelling the input box or entering only spaces gives an empty string and exits.
        Dim strTagToRemove As String = InputBox("Enter the tag you want to delete:", "Delete Tag", "Tag").Trim

        If strTagToRemove.Length = 0 Then Exit Sub

        tspProgress.Maximum = ListFiles.SelectedItems.Count

        For Each ListRow As clsRow In ListFiles.SelectedItems

            x = x + 1
            tspProgress.Value = x

            TemplateFilename = System.IO.Path.Combine(strTemplatePath, ListRow.Tag)

            tsbStatus.Text = "Removing tags from " & cFile.FileOnly(TemplateFilename)

            cFile.LoadTextFile(TemplateFilename, TemplateContent, False)

            Dim strTags As String = ExtractTagsFromTemplateContent(TemplateContent)
            ' The tag list is read before the [Tags...] block is stripped, because it is rebuilt
            ' from this copy.
            TemplateContent = cHtml.StripBetweenTagsF(TemplateContent, "[Tags", "]")

            'make list of tags, removing the one to be deleted
            colTags.Clear()
            ' Empty entries from doubled or trailing commas are discarded.
            Dim strTagArray() As String = strTags.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            For Each strTAG As String In strTagArray
                ' Skips the tag being removed and any repeat of one already kept. The rebuilt
                ' [Tags=] line is always placed at the very start of the file, followed by a blank
                ' line, wherever it was before.
                If colTags.Contains(strTAG) = False AndAlso strTAG.ToLower <> strTagToRemove.ToLower Then
                    colTags.Add(strTAG, strTAG, Nothing, Nothing)
                End If
            Next

            'reconstruct the tags
            TemplateContent = "[Tags=" & cText.CollectionToCommaDelimitedString(colTags) & "]" & vbCrLf & vbCrLf & TemplateContent

            'writeout
            cFile.WriteAsciiForced(TemplateFilename, TemplateContent)

        Next

        ' Refreshes the displayed description so that the edited tags show.
        ShowDesc() 'display new list

    End Sub


    ''' <summary>
    ''' Merges comma-separated tags into colExisting's items and returns a new collection. Existing
    ''' items come first, and new ones follow in input order, with empty and repeated ones skipped.
    ''' For example, existing {a, b} plus "b,c," gives {a, b, c}.
    ''' </summary>
    Private Function AddTags(strTagsCommaSeparated As String, colExisting As clsCollection(Of String)) As clsCollection(Of String)
        Dim arrTags() As String = cText.TextStringToArray(strTagsCommaSeparated, ",", False)
        Dim colTags As New clsCollection(Of String)

        'add the existing ones first
        For Each strTag As String In colExisting
            colTags.Add(strTag, strTag, Nothing, Nothing)
        Next

        'add the extra tags to the collection
        For Each strTag As String In arrTags

            If strTag.Length > 0 AndAlso colTags.Contains(strTag) = False Then
                colTags.Add(strTag, strTag, Nothing, Nothing)
            End If
        Next


        Return colTags

    End Function

    Private Sub cmdClearFilter_Click(sender As Object, e As EventArgs) Handles cmdClearFilter.Click
        Me.cmbFilter.Text = ""
        DisplayProject()

    End Sub

    Private Sub txtKeywords_DoubleClick(sender As Object, e As EventArgs) Handles txtKeywords.DoubleClick
        txtKeywords.SuspendLayout()
        ' If double-clicking selects a keyword together with its "; " separator, the selection is
        ' shortened by two so that only the keyword stays selected; for example, "seo; " becomes
        ' "seo".
        If txtKeywords.SelectedText.EndsWith("; ") Then txtKeywords.SelectionLength = txtKeywords.SelectionLength - 2
        txtKeywords.ResumeLayout()
    End Sub

    Private Sub MainMenu1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles MainMenu1.ItemClicked

    End Sub

    ''' <summary>
    ''' Appends keywords to the pagekeywords declaration of every selected template. Templates
    ''' without that declaration are skipped.
    ''' </summary>
    Private Sub AddKeywordsToSelectedTemplatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddKeywordsToSelectedTemplatesToolStripMenuItem.Click
        Dim x As Integer
        Dim TemplateFilename As String
        Dim colKeywords As clsCollection(Of String)
        Dim strKeywordsToAdd As String
        Dim PositionVarStart As Integer
        Dim strKeywordsString As String

        'use simple input box
        strKeywordsToAdd = InputBox("These keywords will be added To all selected templates, As Long As there's a [var pagekeywords=] line", "Tags (e.g. tag1,tag2,etc", "")
        ' Cancelling or leaving the box empty does nothing.
        If strKeywordsToAdd = "" Then Exit Sub

        Dim TemplateContent As String = ""
        Dim strTemplatePath As String = cPaths.GetTemplatePath
        colKeywords = New clsCollection(Of String)

        x = 0
        BusyMouse()
        tspProgress.Maximum = ListFiles.SelectedItems.Count

        'for each file
        For Each ListRow As clsRow In ListFiles.SelectedItems

            'get all existing tags
            x = x + 1
            tspProgress.Value = x

            TemplateFilename = System.IO.Path.Combine(strTemplatePath, ListRow.Tag)

            tsbStatus.Text = "Adding keywords to " & cFile.FileOnly(TemplateFilename)

            cFile.LoadTextFile(TemplateFilename, TemplateContent, False)

            strKeywordsString = ExtractVariableFromTemplateContent(TemplateContent, PAGE_KEYWORDS)
            ' The search ignores case; templates without the declaration are left untouched.
            PositionVarStart = TemplateContent.IndexOf(MakeVarDec(PAGE_KEYWORDS), StringComparison.OrdinalIgnoreCase)
            If PositionVarStart < 0 Then Continue For
            ' The old declaration is stripped here, and the rebuilt one is inserted at the same
            ' offset below.
            TemplateContent = cHtml.StripBetweenTagsF(TemplateContent, MakeVarDec(PAGE_KEYWORDS), "]")

            ' With no existing keywords, the input is used as typed, without the duplicate removal
            ' applied in the merge branch.
            If strKeywordsString = "" Then
                strKeywordsString = strKeywordsToAdd
            Else
                colKeywords.Clear()
                ' AddTags returns a new collection each time, so the existing keywords are merged
                ' first and the new ones after; for example, "a,b" plus "b,c" gives "a,b,c".
                colKeywords = AddTags(strKeywordsString, colKeywords)
                colKeywords = AddTags(strKeywordsToAdd, colKeywords)

                strKeywordsString = cText.CollectionToCommaDelimitedString(colKeywords)
            End If

            'reconstruct the var
            TemplateContent = TemplateContent.Substring(0, PositionVarStart) & MakeVarDec(PAGE_KEYWORDS, strKeywordsString) & vbCrLf & vbCrLf & TemplateContent.Substring(PositionVarStart)
            ' Collapses three line breaks into two, where the blank line added after the
            ' declaration meets the one left by the stripped text.
            TemplateContent = Replace(TemplateContent, vbCrLf & vbCrLf & vbCrLf, vbCrLf & vbCrLf)

            'writeout
            cFile.WriteTextFile(TemplateFilename, TemplateContent, False)

        Next

        tsbStatus.Text = "Finished adding tags to selected templates"
        NormalMouse()
        ' Redraws the project once at the end rather than once per file.
        DisplayProject()
        Application.DoEvents()
    End Sub


End Class
