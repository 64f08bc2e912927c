' Handles the main form's project loading and saving, update checks, FTP progress reporting,
' single-file uploads, bulk enabling and disabling of controls, and keyword work on pages. Keyword
' suggestion reads either the generated HTML page for the focused template or the first content
' include that the template names. It strips markup and comments from that text, then passes it to
' CleanAndSplit, which ranks repeated words into a comma-separated list shown in txtSuggested.
' TidyMeta rewrites the keywords meta tag of each file in a folder in place. Updater and FTP
' events only update the status strip and log, apart from two that set RunOnExit and UploadError.
Imports LibSpacejock
Imports LibSpacejockWin.Globals

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Passed to clsWww to build both the version and the details link for update checks.
	''' </summary>
	Private Const ProgName As String = "yGen2"

	''' <summary>
	''' The title box is copied into the project settings first so that the saved file carries the
	''' title currently on screen.
	''' </summary>
	Private Sub SaveCurrentProject()
        cProject.sSet("ProjectTitle", Me.txtProjTitle.Text)
        cGen.SaveProject(ProjectFile)
    End Sub

    ''' <summary>
    ''' InitProject runs before the load so the new project starts from reset state. Any exception
    ''' is logged and not rethrown, so LastLoaded is recorded and saved only after a load and
    ''' display that succeed.
    ''' </summary>
    Private Sub LoadProject()
        Try
            InitProject()
            cGen.LoadProject(ProjectFile)
            DisplayProject()
            cSettings.sSet("LastLoaded", ProjectFile)
            cSettings.SaveSettings(SETTINGSFILE)
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

	''' <summary>
	''' SuppressForm and Beta are passed through to the updater, and Beta also chooses which updater
	''' executable name and which pair of links are used.
	''' </summary>
	Private Sub CheckForUpdate(ByVal SuppressForm As Boolean, ByVal Beta As Boolean)
		Dim w As New clsWww
		Dim sUrlToVersionFile As String = w.GenVersionLink(ProgName, Beta)
		Dim sUrlToDetailsFile As String = w.GenDetailsLink(ProgName, Beta)
		Dim sUpdaterName As String
		If Beta Then
			sUpdaterName = "yGen2BetaUpd.exe"
		Else
			sUpdaterName = "yGen2Upd.exe"
		End If
        ' The running assembly version is what the updater compares against the remote version
        ' file.
        Updater.CheckForUpdate(SuppressForm, sUrlToVersionFile, sUrlToDetailsFile, sUpdaterName, _
                                Datapath, My.Application.Info.Version.ToString, My.Application.Info.ProductName)
    End Sub

	Private Sub Updater_NewVersionAvailable(ByVal VersionString As String) Handles Updater.NewVersionAvailable
		Me.tsbStatus.Text = VersionString & " is available. Click here for details."
	End Sub
	Public Sub Updater_Finished() Handles Updater.Finished
		cLog.AddAction("Updater has finished.")
	End Sub

	Public Sub Updater_Status(ByVal Message As String) Handles Updater.Status
		Me.tsbStatus.Text = Message
	End Sub

	''' <summary>
	''' The combined folder and file name is kept in RunOnExit, and nothing is run from this
	''' handler.
	''' </summary>
	Public Sub Updater_InstallFile(ByVal SaveToFolder As String, ByVal UpdateFilename As String) Handles Updater.InstallFile
		RunOnExit = System.IO.Path.Combine(SaveToFolder, UpdateFilename)
	End Sub

	''' <summary>
	''' The timer turns itself off first, so it acts at most once even if the check throws. When
	''' auto-checking is on and a check is due, the check runs with its form suppressed.
	''' </summary>
	Private Sub TimerUpdate_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimerUpdate.Tick
		Try
			TimerUpdate.Enabled = False
			If Updater.NoAutoCheck() Then
                Exit Sub
            End If
            If Updater.DoCheckNow() Then
                CheckForUpdate(True, False)
            End If
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

	Private Sub SetForm_CheckForUpdate()
		CheckForUpdate(False, False)
	End Sub

	''' <summary>
	''' Maximum is fixed at 100 so the percentage can be assigned straight to Value. DoEvents lets
	''' the bar and label repaint while the transfer loop holds the UI thread.
	''' </summary>
	Private Sub cFTP_TransferProgress(ByVal BytesTransferred As Long, ByVal PercentTransferred As Integer, ByVal FileNumber As Integer, ByVal FileCount As Integer, ByVal LocalPath As String)
		Me.tsbFTPProgress.Maximum = 100
		Me.tsbFTPProgress.Value = PercentTransferred
		Me.tsbStatus.Text = "Transferring file " & FileNumber & " of " & FileCount
		System.Windows.Forms.Application.DoEvents()
	End Sub
	
	Private Sub cFTP_TransferStatus(ByVal Message As String)
		Me.tsbStatus.Text = Message
	End Sub
	
	''' <summary>
	''' For error number 12163 alone the busy pointer is restored before the message box so the user
	''' can respond. Every error sets UploadError and is written to both the log and the status
	''' text.
	''' </summary>
	Private Sub cFTP_TransferError(ByVal ErrorMessage As String, ByVal Errornum As Integer)
		If Errornum = 12163 Then
			LibSpacejockWin.cSubs.NormalMouse()
			MsgBox("Unable to connect. Please open Internet Explorer and UNTICK 'work offline' in the File menu.")
		End If
		UploadError = True
		cLog.AddAction(Errornum & " - " & ErrorMessage)
		Me.tsbStatus.Text = Errornum & " - " & ErrorMessage
        System.Windows.Forms.Application.DoEvents()
    End Sub

	''' <summary>
	''' An empty name from AskForFilename leaves the collection empty and nothing is uploaded. A
	''' chosen file is uploaded on its own in a one-item collection.
	''' </summary>
	Private Sub UploadFile(ByVal asAscii As Boolean)
		Dim cFileSel As LibSpacejockWin.clsFileSel = New LibSpacejockWin.clsFileSel
		Dim sFile As String = cFileSel.AskForFilename("Select the file to upload", cPaths.ProjectPath, "*.*")
		Dim cCollection As LibSpacejock.clsCollection(Of String)
		cCollection = New LibSpacejock.clsCollection(Of String)
		If sFile <> "" Then
			cCollection.Add(sFile, "", Nothing, Nothing)
			' Any path containing an "images" folder (case-insensitive) is uploaded to the remote
			' "images/" folder. Everything else goes to the root.
			If InStr(1, sFile, "images" & IO.Path.DirectorySeparatorChar, CompareMethod.Text) Then
				DoUpload(cCollection, "images/", asAscii)
			Else
				DoUpload(cCollection, "", asAscii)
			End If

		End If
	End Sub
	''' <summary>
	''' Logs a note and returns False on every call.
	''' </summary>
	Private Function UseProxy() As Boolean
        cLog.AddAction("FIXME: Stub function 'UseProxy'")
        Return False
    End Function


	''' <summary>
	''' On Error jumps to SkipControl, whose Resume Next moves on past any control whose late-bound
	''' property set fails. Only direct children of the form are visited. Text boxes become editable
	''' through ReadOnly instead of Enabled, and Labels are re-enabled here although DisableControls
	''' leaves them alone.
	''' </summary>
	Private Sub EnableControls()
        On Error GoTo SkipControl

        Dim ctrl As Object
        'To speed up updates when enabling many controls
        Me.SuspendLayout()
        For Each ctrl In Me.Controls
            If TypeOf ctrl Is Button Then
                ctrl.Enabled = True
            End If

            If TypeOf ctrl Is ComboBox Then
                ctrl.Enabled = True
            End If
            If TypeOf ctrl Is Label Then
                ctrl.Enabled = True
            End If
            If TypeOf ctrl Is CheckBox Then
                ctrl.Enabled = True
            End If
            If TypeOf ctrl Is TextBox Then
                ctrl.Readonly = False
            End If
        Next
        Me.ResumeLayout()
        System.Windows.Forms.Application.DoEvents()
        ' Timer1 is turned back on only after every control has been handled, matching its
        ' shutdown at the start of DisableControls.
        Me.Timer1.Enabled = True
        Exit Sub
SkipControl:
        Resume Next
    End Sub

    ''' <summary>
    ''' The mirror of EnableControls, except that Labels keep their state. An exception stops the
    ''' loop part-way, and it is logged rather than skipped per control.
    ''' </summary>
    Private Sub DisableControls()
        Dim ctrl As Object
        Try
            Me.SuspendLayout()
            Me.Timer1.Enabled = False
            For Each ctrl In Me.Controls
                If TypeOf ctrl Is Button Then
                    ctrl.Enabled = False
                End If
                If TypeOf ctrl Is ComboBox Then
                    ctrl.Enabled = False
                End If
                If TypeOf ctrl Is CheckBox Then
                    ctrl.Enabled = False
                End If
                If TypeOf ctrl Is TextBox Then
                    ctrl.readonly = True
                End If
            Next
            Me.ResumeLayout()

            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' The first search ends at "/&gt;", so its result can still contain the closing quote and
    ''' spaces, which the final Trim removes. For example, content="A site" /&gt; gives A site" and
    ''' then A site. If nothing is found, the search is retried with an ending of a quote followed
    ''' by &gt;, and that case is logged.
    ''' </summary>
    Private Function ExtractMetaFromCompiledPage(ByVal Filename As String, ByVal MetaTag As String) As String
        Dim FileContent As String = ""
        cFile.LoadTextFile(Filename, FileContent)
        Dim Ans As String = cXML.ExtractBetweenTags(FileContent, "<META name=" & cText.AddQuotes(MetaTag) & " content=""", "/>")
        If Ans.Length = 0 Then
            Ans = cXML.ExtractBetweenTags(FileContent, "<META name=" & cText.AddQuotes(MetaTag) & " content=""", """>")
            cLog.AddAction("Closing meta tag is incorrect in " & Filename)
        End If
        Ans = Ans.Trim("""", " ")
        Return Ans
    End Function
    Private Function ExtractVariableFromTemplateFile(ByVal TemplateFile As String, ByVal VariableName As String) As String
        Dim FileContent As String
        FileContent = cFile.ReadAsciiForcedF(TemplateFile)
        Return ExtractVariableFromTemplateContent(FileContent, VariableName)

    End Function
    ''' <summary>
    ''' Returns the text between "[var NAME=" and the next "]". For example, [var title=Home] gives
    ''' Home for the name title.
    ''' </summary>
    Private Function ExtractVariableFromTemplateContent(ByVal TemplateContent As String, ByVal VariableName As String) As String

        Dim Ans As String
        Ans = cXML.ExtractBetweenTags(TemplateContent, "[var " & VariableName & "=", "]")
        Return Ans
    End Function


    ''' <summary>
    ''' Fills the detail boxes from the template file named by the focused list item's Tag. It
    ''' returns quietly when nothing is focused. Commas in keywords and tags are shown as "; " for
    ''' easier reading.
    ''' </summary>
    Private Sub ShowDesc()
        Dim TemplatePath As String
        Dim FileToLoad As String

        Try
            If ListFiles.FocusedItem Is Nothing Then
                Exit Sub
            End If
            TemplatePath = cPaths.GetTemplatePath
            FileToLoad = System.IO.Path.Combine(TemplatePath, ListFiles.FocusedItem.Tag)
            Dim textFile As String = cFile.ReadAsciiForcedF(FileToLoad)

            txtSuggested.Text = ""

            txtDesc.Text = ExtractVariableFromTemplateContent(textFile, PAGE_DESC)
            txtPageTitle.Text = ExtractVariableFromTemplateContent(textFile, PAGE_TITLE)
            txtKeywords.Text = Replace(ExtractVariableFromTemplateContent(textFile, PAGE_KEYWORDS), ",", "; ")
            txtTags.Text = Replace(ExtractTagsFromTemplateContent(textFile), ",", "; ")
            ' The extension comes from the project setting "Ext_" plus the item text and is blank
            ' when that setting is absent.
            txtExt.Text = cProject.sGet("Ext_" & ListFiles.FocusedItem.Text, "")

        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub
    ''' <summary>
    ''' When the generated page does not exist yet, Generate(True) runs first so there is a file to
    ''' read.
    ''' </summary>
    Private Sub SuggestKeywordsFromHTML(ByVal WithMore As Boolean)
        Dim Ans As String
        Dim FileToLoad As String
        txtSuggested.Text = ""
        Ans = ""
        FileToLoad = cGen.BuildWebFilename(cFile.FileOnly(ListFiles.FocusedItem.Tag))
        If Not cFile.FileExists(FileToLoad) Then
            Generate(True)
        End If
        cFile.LoadTextFile(FileToLoad, Ans)
        Dim iBodyStart As Integer
        Dim iBodyEnd As Integer

        ' The text is cut to the range from <Body up to </Body>, case-insensitively. If either
        ' marker is missing, that end of the text is left as it is.
        iBodyStart = Ans.IndexOf("<Body", StringComparison.CurrentCultureIgnoreCase)
        If iBodyStart > 0 Then
            Ans = Ans.Substring(iBodyStart)
        End If
        iBodyEnd = Ans.IndexOf("</Body>", StringComparison.CurrentCultureIgnoreCase)
        If iBodyEnd > 0 Then
            Ans = Ans.Substring(0, iBodyEnd)
        End If

        Ans = cHtml.StripBetweenTagsF(Ans, "<!--", "-->")
        ' Anchor elements are removed together with their link text, so menu and link words are
        ' kept out of the suggestions.
        Ans = cHtml.StripBetweenTagsF(Ans, "<a href", "</a>")
        Ans = cHtml.HTMLToPlainTextF(Ans)
        txtSuggested.Text = CleanAndSplit(Ans, WithMore)

    End Sub
    ''' <summary>
    ''' Only the first "[include=content_" in the template is used. Its name runs up to ".inc]", so
    ''' [include=content_about.inc] loads content_about.inc from the include folder. A missing
    ''' marker leaves the suggestions empty.
    ''' </summary>
    Private Sub SuggestKeywordsFromIncludes()
        Dim Ans As String
        Dim FileToLoad As String
        Dim FileContent As String
        Dim Pos1 As Integer
        Dim Pos2 As Integer
        Dim IncludeName As String
        Dim sTargetIncName As String
        Dim sTemplate As String
        Dim sIncludePath As String
        txtSuggested.Text = ""
        sTemplate = cPaths.GetTemplatePath
        FileContent = ""
        cFile.LoadTextFile(System.IO.Path.Combine(sTemplate, ListFiles.FocusedItem.Tag), FileContent)
        sIncludePath = cPaths.GetIncludePath
        'Find instance of [include=content_
        Pos1 = InStr(1, FileContent, "[include=content_", CompareMethod.Text)
        If Pos1 = 0 Then Exit Sub
        ' 17 is the length of "[include=content_", so Pos1 now points at the first character of
        ' the include name in 1-based Mid terms.
        Pos1 += 17
        Pos2 = InStr(Pos1, FileContent, ".inc]", CompareMethod.Text)
        If Pos2 = 0 Then Exit Sub
        IncludeName = Mid(FileContent, Pos1, Pos2 - Pos1)
        sTargetIncName = "content_" & IncludeName & ".inc"
        FileToLoad = System.IO.Path.Combine(sIncludePath, sTargetIncName)
        Ans = ""
        cFile.LoadTextFile(FileToLoad, Ans)
        Ans = cHtml.StripBetweenTagsF(Ans, "<!--", "-->")
        Ans = cHtml.HTMLToPlainTextF(Ans)

        txtSuggested.Text = CleanAndSplit(Ans, False)
    End Sub
    ''' <summary>
    ''' Punctuation that separates words becomes a space, but periods are deleted, so "e.g." becomes
    ''' "eg".
    ''' </summary>
    Private Sub CleanContent(ByRef Content As String)

        cText.CRLFToSpaces(Content)
        Content = Replace(Content, vbTab, " ")
        Content = Replace(Content, "(", " ")
        Content = Replace(Content, ")", " ")
        Content = Replace(Content, "?", " ")
        Content = Replace(Content, "!", " ")
        Content = Replace(Content, ",", " ")
        Content = Replace(Content, ":", " ")
        Content = Replace(Content, ";", " ")

        Content = Replace(Content, ".", "")
        Content = Replace(Content, vbCr, " ")
        Content = Replace(Content, vbLf, " ")

        'lets remove all the filer words
        Content = Replace(Content, "'s", "", , , CompareMethod.Text)
        ' Order matters here because "n't" is removed before "'t", which turns "don't" into "do"
        ' rather than "don". The whole-word fillers match only with a space on both sides, so a
        ' filler at the very start or end of the text stays.
        Content = Replace(Content, "'re", "", , , CompareMethod.Text)
        Content = Replace(Content, "'ll", "", , , CompareMethod.Text)
        Content = Replace(Content, "n't", "", , , CompareMethod.Text)
        Content = Replace(Content, "'t", "", , , CompareMethod.Text)
        Content = Replace(Content, " will ", " ", , , CompareMethod.Text)
        Content = Replace(Content, " just ", " ", , , CompareMethod.Text)
        Content = Replace(Content, " which ", " ", , , CompareMethod.Text)
        Content = Replace(Content, " you're ", " ", , , CompareMethod.Text)
        Content = Replace(Content, " your ", " ", , , CompareMethod.Text)
        Content = Replace(Content, " your ", " ", , , CompareMethod.Text)
        Content = Replace(Content, " this ", " ", , , CompareMethod.Text)
        Content = Replace(Content, """", "", , , CompareMethod.Text)
        Content = Replace(Content, "'", "", , , CompareMethod.Text)
        ' Collapsing repeated spaces keeps Split from producing many empty entries. The Trim
        ' checks in CleanAndSplit deal with any that are left.
        Content = cText.RemoveDblSpaces(Content)

    End Sub
    ''' <summary>
    ''' Fewer than two words produce an empty result. Each word of four or more characters is
    ''' counted, and its later duplicates are blanked so that only the first copy carries the count.
    ''' </summary>
    Private Function CleanAndSplit(ByVal Content As String, ByVal WithMore As Boolean) As String
        Dim Ans As String

        Dim ReadAgain As Boolean = True

        CleanContent(Content)
        Dim Entries() As String = Split(Content, " ")

        If UBound(Entries) < 1 Then
            Ans = ""
            GoTo buildandexit
        End If
        Dim Counter() As Short
        ReDim Counter(UBound(Entries))
        Dim idx As Integer
        Dim iTimes As Short
        Dim Ctr As Integer
        Dim Ctr2 As Integer
        Dim sText As String
        sText = ""
        'remove words with less than 4 letters
        For Ctr = 0 To UBound(Entries)
            If Len(Trim(Entries(Ctr))) > 3 Then
                Counter(Ctr) = 1
                'counter the number of times each exists
                For Ctr2 = Ctr + 1 To UBound(Entries)
                    ' Because later copies are blanked before the loop reaches them, they fail the
                    ' length test and keep a count of 0.
                    If cText.StringsEqual(Entries(Ctr), Entries(Ctr2)) Then
                        Entries(Ctr2) = ""
                        Counter(Ctr) = Counter(Ctr) + 1
                    End If
                Next
            Else
                Entries(Ctr) = ""
            End If
            ' Words containing template brackets are dropped after counting, so they can never be
            ' listed.
            If InStr(Entries(Ctr), "[") > 0 Or InStr(Entries(Ctr), "]") > 0 Then
                Entries(Ctr) = ""
            End If
        Next Ctr
        ' Words seen at least iTimes times are listed. For "apple pear apple fig" the counts are
        ' apple=2 and pear=1, and fig is too short, so the first pass gives "apple,".
        iTimes = 2
        Do
            idx = 0
            For Ctr = 0 To UBound(Entries)
                If Trim(Entries(Ctr)) <> "" Then
                    If Counter(Ctr) >= iTimes Then
                        sText = sText & Trim(Entries(Ctr)) & ","
                        idx = idx + 1
                    End If
                End If
            Next
            ' When a pass runs with ReadAgain cleared, a threshold of 2 drops to 1 if fewer than
            ' two words qualify. It rises to 3, then 4, while more than 25 qualify, and each
            ' change clears the list and scans again.
            If Not ReadAgain Then
                If iTimes = 2 And idx < 2 Then
                    iTimes = 1
                    sText = ""
                    GoTo trynext
                End If
                If iTimes = 2 And idx > 25 Then
                    iTimes = 3
                    sText = ""
                    GoTo trynext
                End If
                If iTimes = 3 And idx > 25 Then
                    iTimes = 4
                    sText = ""
                    GoTo trynext
                End If
            End If

            ' With WithMore and fewer than 25 hits, the threshold rises by 2 and the scan runs
            ' once more on an empty list.
            If WithMore And idx < 25 And ReadAgain Then
                ReadAgain = False
                iTimes = iTimes + 2
                sText = ""
                GoTo trynext
            End If
            Exit Do
trynext:
        Loop
        ' Any non-empty list holds at least one word of four or more characters plus a comma, so
        ' this check only removes the trailing comma.
        If Len(sText) > 3 Then
            sText = Microsoft.VisualBasic.Left(sText, Len(sText) - 1)
        End If
        Ans = sText
buildandexit:
        Return Ans
    End Function

    ''' <summary>
    ''' Each file in sPath is rewritten only when both the keywords start marker and a closing quote
    ''' followed by &gt; are found. The text between them is normalised, so "red, blue., green"
    ''' becomes "red,blue,green".
    ''' </summary>
    Private Sub TidyMeta(ByVal sPath As String)
        Dim sStart As String = "<META name=" & cText.AddQuotes("keywords") & " content="""
        Dim lPosStart As Integer
        Dim lPosEnd As Integer
        Dim clCollection As LibSpacejock.clsCollection(Of String)
        clCollection = New LibSpacejock.clsCollection(Of String)
        Dim FileToLoad As String
        Dim FileContent As String
        Dim sHold As String
        Dim sEachFile As String
        cFile.FillFiles(sPath, "", clCollection)
        If clCollection.Count = 0 Then Exit Sub
        FileContent = ""
        For Each sEachFile In clCollection
            FileToLoad = System.IO.Path.Combine(sPath, sEachFile)
            cFile.LoadTextFile(FileToLoad, FileContent)
            lPosStart = InStr(1, FileContent, sStart, CompareMethod.Text)
            If lPosStart > 0 Then
                lPosStart = lPosStart + Len(sStart)
                lPosEnd = InStr(lPosStart, FileContent, """>")
                If lPosEnd > 0 Then
                    sHold = Mid(FileContent, lPosStart, lPosEnd - lPosStart)
                    sHold = Replace(sHold, ", ", ",")
                    sHold = Replace(sHold, ".,", ",")
                    ' Left keeps everything up to and including the opening quote, and Mid from
                    ' lPosEnd keeps the closing quote and everything after it.
                    FileContent = Microsoft.VisualBasic.Left(FileContent, lPosStart - 1) & sHold & Mid(FileContent, lPosEnd)
                    cFile.WriteTextFile(FileToLoad, FileContent)
                End If
            End If
        Next
    End Sub

End Class
