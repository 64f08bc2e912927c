' An editor window for HTML template and include files that also contain bracketed directives such
' as [include=...], [includeif ...], [includenot ...] and [var ...]. LoadFile reads a file into
' txtMain and calls UpdateMarkup. UpdateMarkup recolours a separate, never-shown RichTextBoxUndo
' copy through the Mark* passes and copies its Rtf back, and the toolbar buttons, Undo and Redo
' all end in that same refresh. The colours it sets are what txtMain_DoubleClick reads to decide
' which include or CSS file to open in a child frmEditor through RunEditor. Children are tracked
' in colEditing by path, and their Compile, CompileAndPreview, Upload and Finished events are
' relayed upward after this editor saves its own file. LoadedVersion holds the text as last loaded
' or saved, so ExitForm can tell whether to warn about losing changes.
Imports LibSpacejock
Imports LibSpacejockControls
Imports LibSpacejockWin
Imports LibSpacejockWin.Globals

Friend Class frmEditor

    ''' <summary>
    ''' Every event carries a filename. Compile, CompileAndPreview and Upload are raised only after
    ''' SaveCurrent succeeds. A parent editor relays a child's events under its own filename, or
    ''' under ParentTemplate for Upload, so the outermost handler sees files from the top of the
    ''' chain.
    ''' </summary>
    Event CompileAndPreview(ByVal Filename As String)
    Event Compile(ByVal Filename As String)
    Event Upload(ByVal Filename As String)
    ''' <summary>
    ''' Raised by both SaveAndClose and ExitForm. A parent editor handles it in Editor_Finished,
    ''' which uses the filename as the key to remove and dispose this form.
    ''' </summary>
    Event Finished(ByVal Filename As String)

    Const Modulename As String = "frmEditor"

    ''' <summary>
    ''' Created in frmEditor_Load. Its FindEvent and ReplaceEvent drive Find_DoFind and
    ''' Find_DoReplace, so find features need the form to have loaded first.
    ''' </summary>
    Private WithEvents Find As frmFind

    ''' <summary>
    ''' The text as last loaded or saved. ExitForm compares txtMain.Text with it, and only
    ''' formatting is lost on refresh, so recolouring alone never counts as a change.
    ''' </summary>
    Dim LoadedVersion As String = ""
    ''' <summary>
    ''' The file that SaveCurrent writes. It is also the key a parent editor uses in colEditing when
    ''' this form raises Finished.
    ''' </summary>
    Dim CurrentFilename As String
    Dim ChangingColours As Boolean
    Dim CurrentLine As Short
    Dim LineChanged As Boolean
    Dim CurrentStart As Short
    Dim CurrentLen As Short
    Dim SearchLoc As Integer

    ''' <summary>
    ''' Holds the text being searched and the options of the last completed search. The CurrentFind
    ''' property below reads and writes cFind's own options, so setting Direction there changes what
    ''' the next cFind.Find call receives.
    ''' </summary>
    Private cFind As New SJFind.clsFind
    ''' <summary>
    ''' Passed unchanged to every child in RunEditor and raised with Upload. As a result, each
    ''' editor in a chain of includes carries the same template name as the editor that opened it.
    ''' </summary>
    Private ParentTemplate As String = ""

    Private Property CurrentFind As SJFind.FindOptions
        Get
            Return cFind.CurrentFind
        End Get
        Set(value As SJFind.FindOptions)
            cFind.CurrentFind = value
        End Set
    End Property

#Region "Public Methods"
    ''' <summary>
    ''' The order of steps matters. The variable menu is rebuilt before the text is shown,
    ''' UpdateMarkup colours the loaded text, and LoadedVersion is taken last so that an untouched
    ''' file compares equal to txtMain.Text in ExitForm.
    ''' </summary>
    Public Sub LoadFile(Filename As String, strParentTemplate As String)

        Dim strText As String

        CurrentFilename = Filename
        ParentTemplate = strParentTemplate
        Me.Text = cFile.FileOnly(Filename)
        strText = ""

        ' strText is passed for LoadTextFile to fill with the file's contents.
        cFile.LoadTextFile(Filename, strText, False)

        ' The menu is cleared first so that a repeated LoadFile does not list the variables twice.
        ' Each item keeps the variable name in Tag, and Clicked_Var reads it back from there.
        tssVars.DropDownItems.Clear()
        For Each Var As clsVar In cVars
            Dim newmenuitem As New ToolStripMenuItem
            newmenuitem.Text = Var.Name
            newmenuitem.Tag = Var.Name
            tssVars.DropDownItems.Add(newmenuitem)
            AddHandler newmenuitem.Click, AddressOf Clicked_Var
        Next

        txtMain.Text = strText
        Me.Text = cFile.FileOnly(Filename)
        UpdateMarkup()
        ' Puts the caret at the start, then refreshes the line and selection labels for that
        ' position.
        txtMain.Select(0, 0)
        DisplayCurrentLine()
        LoadedVersion = txtMain.Text

    End Sub

    ''' <summary>
    ''' Each of these wrappers passes IncludingTags True, so the brackets are coloured along with
    ''' the directive. txtMain_DoubleClick later compares against IncludeColour, IncludeIfColour and
    ''' IncludeNotColour to recognise what was clicked.
    ''' </summary>
    Public Sub MarkIncludes(ByVal TB As RichTextBoxUndo)
        MarkFormatting(TB, "[include=", "]", IncludeColour, False, False, True)
    End Sub

    Public Sub MarkTags(ByVal TB As RichTextBoxUndo)
        MarkFormatting(TB, "[tags=", "]", TagColour, False, False, True)
    End Sub

    Public Sub MarkIncludeIfs(ByVal TB As RichTextBoxUndo)
        MarkFormatting(TB, "[includeif ", "]", IncludeIfColour, False, False, True)
    End Sub

    Public Sub MarkIncludeNots(ByVal TB As RichTextBoxUndo)
        MarkFormatting(TB, "[includenot ", "]", IncludeNotColour, False, False, True)
    End Sub

    Public Sub MarkVarDecs(ByVal TB As RichTextBoxUndo)
        MarkFormatting(TB, "[var ", "]", VarDecColour, False, False, True)
    End Sub

    ''' <summary>
    ''' Takes every text found between "[" and "]" and looks up where each occurs. A name found in
    ''' cVars (looked up lowercased) or in cGen.colGlobals (looked up as written) gets VarUseColour,
    ''' and a global is also made bold. Any other bracketed text keeps the colour of earlier passes.
    ''' </summary>
    Public Sub MarkKnownVars(ByVal TB As RichTextBoxUndo)

        Dim colVarNames As clsCollection(Of String)
        Dim colMatches As clsCollection(Of clsTextMatch)
        Dim StartTag As String = "["
        Dim EndTag As String = "]"

        Dim Match As clsTextMatch

        colVarNames = New clsCollection(Of String)
        cXML.ExtractAllBetween(TB.Text, StartTag, EndTag, colVarNames, False, False)

        colMatches = cText.GetPlainWordLocations(TB.Text, colVarNames, False)

        For Each Match In colMatches
            If cVars.Contains(Match.strMatch.ToLower) Then
                ' Loc and Len cover the name alone, because tags are not included in the
                ' extraction. Widening the selection by one character on each side takes in both
                ' brackets. For "ab[title]", "title" sits at index 3 with length 5, so Select(2,
                ' 7) covers "[title]".
                TB.Select(Match.Loc - 1, Match.Len + 2)
                TB.SelectionColor = VarUseColour
            ElseIf cGen.colGlobals.Contains(Match.strMatch) Then
                TB.Select(Match.Loc - 1, Match.Len + 2)
                TB.SelectionColor = VarUseColour
                TB.SelectionFont = New Font(TB.SelectionFont, FontStyle.Bold)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs first in UpdateMarkup, so every later pass can recolour parts of a tag, including the
    ''' angle brackets themselves.
    ''' </summary>
    Public Sub MarkHtmlTags(ByVal TB As RichTextBoxUndo)
        MarkFormatting(TB, "<", ">", HtmlTagColour, False, False, True)
    End Sub

    ''' <summary>
    ''' Colours each ".css" path, found case-insensitively, from just after the nearest single quote
    ''' before it through the final "s". Only a single quote is looked for. If no quote comes before
    ''' the ".css", that occurrence stays uncoloured.
    ''' </summary>
    Public Sub MarkCSSfiles(ByVal TB As RichTextBoxUndo)
        Dim Loc As Integer
        Dim Match As Integer

        Try
            If InStr(1, TB.Text, ".css", vbTextCompare) = 0 Then
                Exit Sub
            End If
            Loc = 0
            Do
                Loc = InStr(Loc + 1, TB.Text, ".css", vbTextCompare)
                If Loc > 0 Then
                    Match = InStrRev(TB.Text, "'", Loc)
                    If Match > 0 Then
                        ' InStr positions are 1-based while Select is 0-based, so starting at
                        ' Match skips the quote itself. For "href='a.css'", the quote is at 6 and
                        ' "." at 8, so Select(6, 5) covers "a.css". CSSColour is what
                        ' txtMain_DoubleClick checks for.
                        TB.Select(Match, Loc - Match + 3)
                        TB.SelectionColor = CSSColour
                    End If
                End If
            Loop Until Loc = 0
            TB.Select(0, 0)
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Colours the visible text of each "&lt;a href" link blue and underlined. This is the text
    ''' between the "&gt;" of the opening tag and the next "&lt;/a&gt;". Unclosed links set BadLink,
    ''' and the loop ends with a single warning.
    ''' </summary>
    Public Sub MarkLinks(ByVal TB As RichTextBoxUndo)

        Dim Loc As Integer
        Dim TagEnd As Integer
        Dim CloseTagPos As Integer
        Dim BadLink As Boolean
        Dim LinkFont As Font

        Try
            If InStr(1, TB.Text, "<a href", vbTextCompare) = 0 Then
                Exit Sub
            End If

            ' One underline font is made per pass and shared by every link that pass colours.
            LinkFont = New Font(TB.Font, FontStyle.Underline)

            Loc = 0
            Do
                ' Each search resumes after the last "</a>". If a link had no "</a>", CloseTagPos is 0,
                ' so the search restarts at the top and finds a link before the last ">" seen.
                ' That sets BadLink and ends the loop, as does a link with no ">" after it.
                Loc = InStr(CloseTagPos + 1, TB.Text, "<a href", vbTextCompare)
                If Loc < TagEnd Then
                    If Loc <> 0 Then
                        BadLink = True
                    End If
                    Loc = 0
                End If
                If Loc > 0 Then
                    TagEnd = InStr(Loc + 1, TB.Text, ">")
                    If TagEnd > 0 Then
                        CloseTagPos = InStr(TagEnd + 1, TB.Text, "</a>", vbTextCompare)
                        If CloseTagPos > 0 Then
                            ' For "<a href='x'>Hi</a>", ">" is at 12 and "</a>" at 15, so
                            ' Select(12, 2) covers "Hi". An empty link text gives a zero-length
                            ' selection, and nothing changes.
                            TB.Select(TagEnd, CloseTagPos - TagEnd - 1)
                            TB.SelectionColor = Color.Blue
                            TB.SelectionFont = LinkFont
                        End If
                    Else
                        BadLink = True
                        Loc = 0
                    End If
                End If

            Loop Until Loc = 0
            TB.Select(0, 0)
            If BadLink = True Then
                ' UpdateMarkup runs after every toolbar insert, undo and redo, so this warning
                ' reappears on each refresh until the link is closed.
                MsgBox("Warning - one or more HREF tags have not been closed with a matching '</a>'")
            End If

        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

    End Sub

    ''' <summary>
    ''' Runs last in UpdateMarkup, so text inside a comment turns gray over whatever colour earlier
    ''' passes gave it. IncludingTags is left False, so the "&lt;!--" and "--&gt;" delimiters are
    ''' outside the matched text.
    ''' </summary>
    Public Sub MarkCommented(ByVal TB As RichTextBoxUndo)

        MarkFormatting(TB, "<!--", "-->", Color.Gray, False, False)

    End Sub

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Bold text keeps the normal window text colour and only gains a bold font.
    ''' </summary>
    Private Sub MarkBold(ByVal TB As RichTextBoxUndo)

        MarkFormatting(TB, "<B>", "</B>", SystemColors.WindowText, True, False)

    End Sub

    ''' <summary>
    ''' For each "&lt;font" found case-insensitively, this reads any color= value from the opening
    ''' tag and turns it into a Color. It then colours the text between that tag's "&gt;" and the
    ''' next "&lt;/font&gt;". Named values blue, red, green, gray and grey are recognised, as are 3-
    ''' or 6-digit hex values written with "#" or "&amp;H".
    ''' </summary>
    Private Sub MarkFonts(ByVal TB As RichTextBoxUndo)

        Try
            If InStr(1, TB.Text, "<font", vbTextCompare) = 0 Then
                Exit Sub
            End If

            Dim StartTag As String
            Dim EndTag As String
            Dim StartLoc As Integer
            Dim EndLoc As Integer
            Dim StartPos As Integer
            Dim sTag As String
            Dim sColour As String = ""
            Dim Colour As Color

            StartLoc = 0
            StartTag = "<font"
            EndTag = "</font>"

            Do
                StartLoc = InStr(StartLoc + 1, TB.Text, StartTag, vbTextCompare)

                If StartLoc > 0 Then
                    ' StartPos is searched from StartLoc, so it is the first ">" after "<font",
                    ' which closes the opening tag. EndLoc is the first "</font>" after that, so
                    ' with nested font tags the outer tag's colouring stops at the inner close.
                    StartPos = InStr(StartLoc, TB.Text, ">")
                    EndLoc = InStr(StartLoc + 1, TB.Text, EndTag, vbTextCompare)

                    If EndLoc > 0 Then
                        ' Each tag starts with no colour, so one without a color attribute shows
                        ' WindowText.
                        sColour = ""
                        Colour = SystemColors.WindowText
                        ' get start tag
                        sTag = Mid(TB.Text, StartLoc, StartPos - StartLoc)
                        sTag = Mid(sTag, Len(StartTag) + 1)
                        sTag = Trim(sTag)
                        ' Only " = " with a single space on each side is collapsed. Spacing such
                        ' as "color =" leaves "color=" unfound, and the text stays WindowText.
                        sTag = Replace(sTag, " = ", "=", 1, -1, vbBinaryCompare)
                        Dim Loc As Short
                        Loc = InStr(1, sTag, "color=", vbTextCompare)
                        If Loc > 0 Then

                            sColour = Mid(sTag, Loc + 6)
                            ' The value ends at the first space, so any attribute after color= is
                            ' dropped before the quotes and ">" are stripped. For "<font color =
                            ' '#F80'>" this leaves "#F80".
                            If InStr(sColour, " ", vbBinaryCompare) > 0 Then
                                sColour = Strings.Left(sColour, InStr(sColour, " ", vbBinaryCompare) - 1)
                            End If
                            sColour = sColour.Replace(">", "")
                            sColour = sColour.Replace("'", "")
                            sColour = sColour.Replace("""", "")
                        End If

                        If sColour <> "" Then
                            ' we have something to use
                            Colour = SystemColors.WindowText
                            Select Case LCase(sColour)
                                Case "blue"
                                    Colour = Color.Blue
                                Case "red"
                                    Colour = Color.Red
                                Case "green"
                                    Colour = Color.Green
                                Case "gray", "grey"
                                    Colour = Color.Gray
                                Case Else
                                    ' Writing "#" as "&H" and then stripping "&H" means that
                                    ' "#F80" and "&HF80" both reduce to the bare digits "F80". Any
                                    ' length other than 3 or 6 leaves Colour as WindowText.
                                    If sColour.StartsWith("#") Then
                                        sColour = "&H" & sColour.Substring(1)
                                    End If
                                    If sColour.StartsWith("&H") Then
                                        sColour = sColour.Substring(2)

                                        If sColour.Length = 3 Then
                                            ' short form colour name
                                            Colour = ConvertHexToColour(sColour)
                                        ElseIf sColour.Length = 6 Then
                                            ' long form colour name
                                            Colour = ConvertHexToColour(sColour)
                                        End If
                                    End If
                            End Select

                        End If

                        ' colour the bit inside the tag
                        TB.Select(StartPos, EndLoc - StartPos - 1)
                        TB.SelectionColor = Colour
                    End If
                End If
            Loop Until StartLoc = 0
            TB.Select(0, 0)
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

    End Sub

    ''' <summary>
    ''' Italic text keeps the normal window text colour and only gains an italic font.
    ''' </summary>
    Private Sub MarkItalics(ByVal TB As RichTextBoxUndo)

        MarkFormatting(TB, "<i>", "</i>", SystemColors.WindowText, False, True)

    End Sub

    ''' <summary>
    ''' Exits at once when StartTag does not appear, compared case-insensitively. Otherwise it
    ''' collects every text between StartTag and EndTag, locates each in TB, colours it, and sets a
    ''' bold or italic font as requested. Within this class, no caller passes AsBold and AsItalic
    ''' both True.
    ''' </summary>
    Public Sub MarkFormatting(ByVal TB As RichTextBoxUndo,
                              ByVal StartTag As String, ByVal EndTag As String,
                              ByVal Colour As Color, ByVal AsBold As Boolean, ByVal AsItalic As Boolean,
                              Optional ByVal IncludingTags As Boolean = False)

        Dim ColMatches As clsCollection(Of String)
        Dim colPos As clsCollection(Of clsTextMatch)
        Dim Match As clsTextMatch

        Try
            If InStr(TB.Text, StartTag, vbTextCompare) = 0 Then
                Exit Sub
            End If
            ColMatches = New clsCollection(Of String)
            cXML.ExtractAllBetween(TB.Text, StartTag, EndTag, ColMatches, False, IncludingTags)

            colPos = cText.GetPlainWordLocations(TB.Text, ColMatches, False)

            For Each Match In colPos
                TB.Select(Match.Loc, Match.Len)
                TB.SelectionColor = Colour

                If AsBold And AsItalic Then
                    TB.SelectionFont = New Font(TB.SelectionFont, FontStyle.Regular)
                ElseIf AsBold Then
                    TB.SelectionFont = New Font(TB.SelectionFont, FontStyle.Bold)
                ElseIf AsItalic Then
                    TB.SelectionFont = New Font(TB.SelectionFont, FontStyle.Italic)
                End If
            Next
            ' Clears the selection so that the next pass, and the final Rtf copy, start without a
            ' selection.
            TB.Select(0, 0)
            cDelay.RegularDoEvents()
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

#End Region

    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        ExitForm()
    End Sub

    ''' <summary>
    ''' Replaces the selection with StartTag, the selected text and EndTag. With nothing selected,
    ''' the tags are simply inserted at the caret, which is how the single-tag buttons pass an empty
    ''' EndTag. The whole document is then recoloured.
    ''' </summary>
    Private Sub FormatSelected(ByVal TB As RichTextBoxUndo, ByVal StartTag As String, ByVal EndTag As String)
        TB.SelectedText = StartTag & TB.SelectedText & EndTag
        Call UpdateMarkup()
    End Sub

    ''' <summary>
    ''' Opens a picker for "*.inc" files that starts in the project's Includes folder. A file picked
    ''' from that folder is inserted by name only, and one picked elsewhere gets its full path.
    ''' Cancelling inserts nothing.
    ''' </summary>
    Private Sub PickInclude()

        Try
            Dim Pick As frmFileSelect = New frmFileSelect
            Pick.Filepattern = "*.inc"
            Pick.DefaultPath = System.IO.Path.Combine(cPaths.ProjectPath(), "Includes")
            Pick.GetFilename()
            If Not Pick.Cancelled Then
                Dim IncludeName As String

                If cText.StringsEqual(Pick.SelectedPath, System.IO.Path.Combine(cPaths.ProjectPath(), "Includes")) Then
                    IncludeName = Pick.SelectedFilename
                Else
                    IncludeName = System.IO.Path.Combine(Pick.SelectedPath, Pick.SelectedFilename)
                End If

                ' The directive goes in front of the selected text, which is kept. Only includes
                ' are recoloured here, not the whole document.
                txtMain.SelectedText = "[include=" & IncludeName & "]" & txtMain.SelectedText
                MarkIncludes(txtMain)
                txtMain.Focus()
            End If
            Pick = Nothing
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        SaveAndClose()
    End Sub

    ''' <summary>
    ''' The form is hidden before Finished is raised, because a parent editor's Editor_Finished
    ''' disposes it. If the save fails, the form stays open. Any exception raised after the save is
    ''' swallowed.
    ''' </summary>
    Private Sub SaveAndClose()
        Try
            If Not SaveCurrent() Then Exit Sub
            Me.Hide()
            RaiseEvent Finished(CurrentFilename)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdUpdateMarkup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdateMarkup.Click
        UpdateMarkup()
    End Sub

    Private Sub frmEditor_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' A user's close is cancelled and routed through ExitForm, which hides the form rather than
    ''' closing it. This leaves disposal to the parent's Editor_Finished. Other close reasons, such
    ''' as application shutdown, go ahead.
    ''' </summary>
    Private Sub frmEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            ExitForm()
        End If
    End Sub

    Private Sub frmEditor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Find = New frmFind
        ' The designer does not write AllowDrop for a rich text box; DragEnter and DragDrop need it.
        txtMain.AllowDrop = True
        ' All editors read and store their placement under the same "Editor" key, so a new window
        ' opens where the last one was stored.
        cSettingsW.ReadWindowSettings("Editor", Me, True)
    End Sub

    ''' <summary>
    ''' The work is done on a separate RichTextBoxUndo, then copied back in one Rtf assignment. The
    ''' passes run in a fixed order, and later passes overwrite earlier colours where they overlap.
    ''' </summary>
    Private Sub UpdateMarkup()

        ' update the current text to take account of any changes in the markup
        Try
            Dim Pos As Integer

            ' Assigning Rtf resets the caret, so its position is saved here and restored at the
            ' end. Pos stays valid because recolouring never changes the text.
            Pos = txtMain.SelectionStart

            Dim TB As New RichTextBoxUndo

            TB.Font = txtMain.Font
            TB.Rtf = txtMain.Rtf

            ' All colour is reset to WindowText so that markup the user has removed loses its old
            ' colour. Fonts are not reset here, only colour.
            TB.Select(0, Len(TB.Text))
            TB.SelectionColor = SystemColors.WindowText

            MarkHtmlTags(TB)
            MarkIncludes(TB)
            MarkIncludeIfs(TB)
            MarkIncludeNots(TB)
            MarkVarDecs(TB)
            MarkKnownVars(TB)
            MarkTags(TB)
            MarkBold(TB)
            MarkFonts(TB)
            MarkItalics(TB)
            MarkLinks(TB)
            MarkCSSfiles(TB)
            MarkCommented(TB)
            TB.Select(0, 0)
            txtMain.SuspendLayout()
            txtMain.Rtf = TB.Rtf
            TB.Dispose()

            txtMain.SelectionLength = 0
            ' SelectionLength is zeroed before SelectionStart is set, so the caret comes back with
            ' no selection.
            txtMain.SelectionStart = Pos
            txtMain.ResumeLayout()
            cDelay.DoEvents()
            txtMain.Focus()
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts one snippet per dropped file at the caret. The project path is removed
    ''' case-insensitively, and backslashes become forward slashes, so "C:\Proj\img\a.png" under
    ''' project "C:\Proj" becomes "/img/a.png". "@" is replaced by that path and "#" by the file
    ''' name. No recolouring follows.
    ''' </summary>
    Private Sub txtMain_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtMain.DragDrop
        txtMain.SelectionLength = 0

        If e.Effect = DragDropEffects.Copy Then
            Dim DroppedFiles As Object
            Dim Snippet As String
            Dim Loc As Integer
            Dim Filename As String

            DroppedFiles = e.Data.GetData(DataFormats.FileDrop)

            ' Setting SelectedText leaves the caret after the inserted snippet, so several dropped
            ' files are inserted one after another in drop order.
            For Loc = 0 To UBound(DroppedFiles)

                Filename = DroppedFiles(Loc)
                Filename = Replace(Filename, cPaths.ProjectPath, "", , , vbTextCompare)
                Filename = Replace(Filename, "\", "/", , , vbBinaryCompare)

                ' The extension is matched case-insensitively as part of ".jpg.png.gif". Those
                ' types get an img tag and everything else gets a link.
                If cFile.ExtOnly(Filename) <> "" And InStr(1, ".jpg.png.gif", cFile.ExtOnly(Filename), vbTextCompare) > 0 Then
                    Snippet = "<img src='@' alt='#'>" & vbCrLf
                Else
                    Snippet = "<a href='@' title='#'>link text</a>" & vbCrLf
                End If
                txtMain.SelectedText = Replace(Replace(Snippet, "@", Filename), "#", cFile.FileOnly(Filename))
            Next
        End If

    End Sub

    Private Sub txtMain_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtMain.DragEnter

        ' Only file drops are accepted. The Copy effect set here is what txtMain_DragDrop checks
        ' before inserting anything.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub txtMain_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMain.TextChanged
        DisplayCurrentLine()
    End Sub

    ''' <summary>
    ''' Decides what was double-clicked by the colour UpdateMarkup gave the selection: an include,
    ''' an includeif, an includenot or a CSS path. It works out the file that directive names and
    ''' opens it through RunEditor. Text whose colour matches none of these is ignored.
    ''' </summary>
    Private Sub txtMain_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMain.DoubleClick
        Dim Pathstart As String
        Dim Loc As Integer
        Dim Loc2 As Integer
        Dim IncStr As String

        If txtMain.SelectionColor() = IncludeColour Then
            ' SelectionStart is 0-based, so adding 1 gives the 1-based position of the first
            ' selected character. A selected "[" is then found by the search itself.
            Loc = InStrRev(txtMain.Text, "[", txtMain.SelectionStart + 1)
            Loc2 = InStr(Loc, txtMain.Text, "]")
            txtMain.SelectionLength = 0
            If Loc <> 0 And Loc2 <> 0 Then
                IncStr = Mid(txtMain.Text, Loc, (Loc2 - Loc + 1))
                ' Keeps everything after "=". Filename variables are then expanded, and any "<"
                ' left over marks a variable that could not be replaced, so nothing is opened.
                IncStr = Mid(IncStr, InStr(IncStr, "=") + 1)
                IncStr = Replace(IncStr, "]", "")
                IncStr = cGen.ReplaceIncludeFilenameVars(IncStr)
                If IncStr.Contains("<") Then
                    MsgBox("Unknown <variable> in your include file. Please fix it before double-clicking to edit.")
                    Exit Sub
                End If
                Pathstart = cPaths.GetIncludePath()
                ' A name with no ":" has no drive letter and is treated as relative to the include
                ' folder.
                If InStr(IncStr, ":") = 0 Then
                    IncStr = System.IO.Path.Combine(Pathstart, IncStr)
                End If

                RunEditor(IncStr)

            End If

        ElseIf txtMain.SelectionColor() = IncludeIfColour Then
            Loc = InStrRev(txtMain.Text, "[", txtMain.SelectionStart + 1)
            Loc2 = InStr(Loc, txtMain.Text, "]")
            txtMain.SelectionLength = 0
            If Loc <> 0 And Loc2 <> 0 Then
                IncStr = Mid(txtMain.Text, Loc, (Loc2 - Loc + 1))
                Dim sVarName As String = ""
                Dim sIfSet As String = ""
                Dim sIfNotSet As String = ""
                ' ExtractIncludeIf fills the variable name and both file names by reference, from
                ' the whole bracketed directive.
                cGen.ExtractIncludeIf(IncStr, sVarName, sIfSet, sIfNotSet)
                ' we have now extracted the variable name and the "if set" and "if not set" include filenames
                Pathstart = cPaths.GetIncludePath()
                ' cVars is looked up with the lowercased name, as in MarkKnownVars.
                If cVars.Contains(sVarName.ToLower) Then
                    ' The variable is set, so the *IF SET* include is used
                    IncStr = sIfSet
                Else
                    ' The variable is NOT set, so the *IF NOT SET* include is used
                    IncStr = sIfNotSet
                    If sIfNotSet = "" And sIfSet <> "" Then
                        ' if the "if NOT set" file is blank, then use the other file
                        ' Otherwise, donmt set IncStr at all
                        IncStr = sIfSet
                    End If
                End If
                If IncStr <> "" Then
                    IncStr = cGen.ReplaceIncludeFilenameVars(IncStr)
                    If InStr(IncStr, ":") = 0 Then
                        IncStr = System.IO.Path.Combine(Pathstart, IncStr)
                    End If
                    RunEditor(IncStr)
                End If
            End If

        ElseIf txtMain.SelectionColor() = IncludeNotColour Then
            Loc = InStrRev(txtMain.Text, "[", txtMain.SelectionStart + 1)
            Loc2 = InStr(Loc, txtMain.Text, "]")
            txtMain.SelectionLength = 0
            If Loc <> 0 And Loc2 <> 0 Then
                IncStr = Mid(txtMain.Text, Loc, (Loc2 - Loc + 1))
                Dim sVarName As String = ""
                Dim sIfSet As String = ""
                Dim sIfNotSet As String = ""
                cGen.ExtractIncludeIf(IncStr, sVarName, sIfSet, sIfNotSet)
                ' we have now extracted the variable name and the "if set" and "if not set" include filenames
                Pathstart = cPaths.GetIncludePath()
                If cVars.Contains(sVarName.ToLower) Then
                    IncStr = sIfNotSet
                    If sIfNotSet = "" And sIfSet <> "" Then
                        ' if the "if NOT set" file is blank, then use the other file
                        ' Otherwise, donmt set IncStr at all
                        IncStr = sIfSet
                    End If
                Else
                    IncStr = sIfSet
                End If
                If IncStr <> "" Then
                    IncStr = cGen.ReplaceIncludeFilenameVars(IncStr)
                    If InStr(IncStr, ":") = 0 Then
                        IncStr = System.IO.Path.Combine(Pathstart, IncStr)
                    End If
                    RunEditor(IncStr)
                End If
            End If

        ElseIf txtMain.SelectionColor = CSSColour Then
            ' Searching back from SelectionStart, used as a 1-based position, starts at the
            ' character just before the selection, which finds the opening quote. Loc2 is the
            ' closing quote after it.
            Loc = InStrRev(txtMain.Text, "'", txtMain.SelectionStart)
            Loc2 = InStr(Loc + 1, txtMain.Text, "'")
            txtMain.SelectionLength = 0
            If Loc <> 0 And Loc2 <> 0 Then
                IncStr = Mid(txtMain.Text, Loc, (Loc2 - Loc + 1))
                IncStr = Replace(IncStr, "'", "")
                IncStr = Replace(IncStr, "/", "\")
                ' A leading "\" is dropped because Path.Combine returns its second argument
                ' unchanged when that argument is rooted, which would drop the project path.
                If Strings.Left(IncStr, 1) = "\" Then
                    IncStr = Mid(IncStr, 2)
                End If
                IncStr = System.IO.Path.Combine(cPaths.ProjectPath, IncStr)
                RunEditor(IncStr)
            End If
        End If

    End Sub

    Private Sub DisplayCurrentLine()
        ' Errors are ignored so that updating the labels can never interrupt typing or selection.
        ' The line number shown counts from 1.
        On Error Resume Next
        Me.lblLine.Text = "Line: " & txtMain.GetLineFromCharIndex(txtMain.SelectionStart) + 1
        Me.lblSelLen.Text = "Selected Char: " & txtMain.SelectionLength
    End Sub

    Private Sub txtMain_SelectionChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMain.SelectionChanged
        DisplayCurrentLine()
    End Sub

    ''' <summary>
    ''' Counts every case-insensitive occurrence of sTag. The tag is matched as a prefix, so "&lt;p"
    ''' also counts tags such as "&lt;pre". It returns 0 when the tag is absent or when an error is
    ''' logged.
    ''' </summary>
    Public Function CountTag(ByVal TB As RichTextBoxUndo, ByVal sTag As String) As Integer

        Dim Loc As Integer

        Try
            If InStr(1, TB.Text, sTag, vbTextCompare) = 0 Then
                Exit Function
            End If
            Loc = 0
            Do
                Loc = InStr(Loc + 1, TB.Text, sTag, vbTextCompare)
                If Loc > 0 Then
                    CountTag += 1
                End If
            Loop Until Loc = 0

        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Function

    Private Sub Frame1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Handles tsbColour.Click. It wraps the selection in a font tag of the form that MarkFonts
    ''' parses, "color = '#RRGGBB'". For example, R 255, G 128, B 0 gives "#FF8000".
    ''' </summary>
    Private Sub txtColour_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsbColour.Click

        ColorDialog1.AllowFullOpen = True
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            Dim newcol As System.Drawing.Color = ColorDialog1.Color

            Dim strColour As String

            strColour = "#" & newcol.R.ToString("X2") & newcol.G.ToString("X2") & newcol.B.ToString("X2")
            txtMain.SelectedText = "<font color = '" & strColour & "'>" & txtMain.SelectedText & "</font>"

            txtMain.Focus()
            UpdateMarkup()

        End If

    End Sub

    ''' <summary>
    ''' If colEditing already holds an editor for this path, that editor is brought forward instead
    ''' of opening a second one. Otherwise a child editor is created, its events are wired to this
    ''' editor's relay handlers, the file is loaded with the same ParentTemplate, and the child is
    ''' registered under the path before it is shown.
    ''' </summary>
    Private Sub RunEditor(ByVal IncludeFile As String)
        Dim Editor As frmEditor

        If colEditing.Contains(IncludeFile) Then
            Editor = colEditing(IncludeFile)
            Editor.Show()
            Editor.BringToFront()
            Exit Sub
        End If

        BusyMouse()

        ' This window's placement is stored first, so the child's Load handler, which runs when it
        ' is shown, opens at the same place.
        cSettingsW.StoreWindowSettings("Editor", Me)

        Editor = New frmEditor
        AddHandler Editor.CompileAndPreview, AddressOf Editor_CompileAndPreview
        AddHandler Editor.Compile, AddressOf Editor_Compile
        AddHandler Editor.Upload, AddressOf Editor_Upload
        AddHandler Editor.Finished, AddressOf Editor_Finished
        Editor.LoadFile(IncludeFile, ParentTemplate)

        ' Registered after LoadFile and before Show. Editor_Finished later removes the child under
        ' the same path, which it receives back as CurrentFilename.
        colEditing.Add(Editor, IncludeFile)
        NormalMouse()
        Editor.Show()

    End Sub

    Private Sub Editor_Finished(Filename As String)
        ' The child is removed by the filename it raised and disposed, then this editor is
        ' brought back.
        Dim Child As frmEditor = colEditing(Filename)
        ' Handlers are removed before Dispose so that the disposed child keeps no delegates
        ' pointing at this editor.
        RemoveHandler Child.CompileAndPreview, AddressOf Editor_CompileAndPreview
        RemoveHandler Child.Compile, AddressOf Editor_Compile
        RemoveHandler Child.Upload, AddressOf Editor_Upload
        RemoveHandler Child.Finished, AddressOf Editor_Finished
        colEditing.Remove(Filename)
        Child.Dispose()
        Me.Show()
        Me.BringToFront()

    End Sub


    ''' <summary>
    ''' The child has already saved its own file. This editor saves its file too, then raises the
    ''' event with its own filename, so a chain of editors saves each level on the way up.
    ''' </summary>
    Private Sub Editor_CompileAndPreview(ByVal Filename As String)
        If Not SaveCurrent() Then Exit Sub
        RaiseEvent CompileAndPreview(CurrentFilename)
    End Sub

    Private Sub Editor_Compile(ByVal Filename As String)
        If Not SaveCurrent() Then Exit Sub
        RaiseEvent Compile(CurrentFilename)
    End Sub

    ''' <summary>
    ''' The child's filename is not used: Compile is raised for this editor's file, then Upload for
    ''' the top template.
    ''' </summary>
    Private Sub Editor_Upload(ByVal Filename As String)
        If Not SaveCurrent() Then Exit Sub
        RaiseEvent Compile(CurrentFilename)
        RaiseEvent Upload(ParentTemplate)
    End Sub

    ''' <summary>
    ''' Compiling and previewing always start with a save, and a failed save stops both.
    ''' </summary>
    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        If Not SaveCurrent() Then Exit Sub
        RaiseEvent CompileAndPreview(CurrentFilename)
    End Sub

    Private Sub tsbBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbBold.Click
        FormatSelected(txtMain, "<b>", "</b>")
    End Sub

    Private Sub tsbHR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbHR.Click
        FormatSelected(txtMain, "<hr />", "")
    End Sub

    Private Sub tsbH4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbH4.Click
        FormatSelected(txtMain, "<h4>", "</h4>")
    End Sub

    Private Sub tsbH2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbH2.Click
        FormatSelected(txtMain, "<h2>", "</h2>")
    End Sub

    Private Sub tsbH3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbH3.Click
        FormatSelected(txtMain, "<h3>", "</h3>")
    End Sub

    Private Sub tsbH1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbH1.Click
        FormatSelected(txtMain, "<h1>", "</h1>")
    End Sub

    Private Sub tsbImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbImg.Click
        FormatSelected(txtMain, "<img src='' alt='Desc' />", "")
    End Sub

    Private Sub tsbBR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbBR.Click
        FormatSelected(txtMain, "<br>", "")
    End Sub

    Private Sub tsbAHref_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAHref.Click
        FormatSelected(txtMain, "<a href='' title=''>", "</a>")
    End Sub

    Private Sub tsbUnderline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbUnderline.Click
        FormatSelected(txtMain, "<u>", "</u>")
    End Sub

    Private Sub tsbItalic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbItalic.Click
        FormatSelected(txtMain, "<i>", "</i>")
    End Sub

    Private Sub OpenProjectFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenProjectFolderToolStripMenuItem.Click
        cFile.RunFile(cPaths.ProjectPath())
    End Sub

    Private Sub TableWizardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TableWizardToolStripMenuItem.Click
        Dim Tablething As frmTableBuilder

        Tablething = New frmTableBuilder
        Tablething.ShowDialog()
        If Tablething.Cancelled = False Then
            txtMain.SelectedText = Tablething.TableString & txtMain.SelectedText
        End If
    End Sub

    ''' <summary>
    ''' Shows opening and closing counts side by side for the main tag pairs. Unequal numbers point
    ''' to unbalanced markup, but the text itself is not changed.
    ''' </summary>
    Private Sub ValidateMarkupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidateMarkupToolStripMenuItem.Click

        MsgBox("<Table> " & CountTag(txtMain, "<table") & "  </Table> " & CountTag(txtMain, "</table") & vbCrLf &
               "<tr> " & CountTag(txtMain, "<tr") & "  </tr> " & CountTag(txtMain, "</tr") & vbCrLf &
               "<td> " & CountTag(txtMain, "<td") & "  </td> " & CountTag(txtMain, "</td") & vbCrLf &
               "<a> " & CountTag(txtMain, "<a ") & "  </a> " & CountTag(txtMain, "</a") & vbCrLf &
               "<p> " & CountTag(txtMain, "<p") & "  </p> " & CountTag(txtMain, "</p") & vbCrLf)
        Exit Sub

    End Sub

    Private Sub tsbTDTR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbTDTR.Click
        FormatSelected(txtMain, "</td></tr>", "")
    End Sub

    Private Sub tsbTRTD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbTRTD.Click
        FormatSelected(txtMain, "<tr><td>", "")
    End Sub

    Private Sub tsbTD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbTD.Click
        FormatSelected(txtMain, "<td>", "")
    End Sub

    Private Sub tsbTR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbTR.Click
        FormatSelected(txtMain, "<tr>", "")
    End Sub

    Private Sub tsbTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbTable.Click
        FormatSelected(txtMain, "<table width=100% align='center'><tr><td>", "</td></tr></table>")
    End Sub

    Private Sub tsbPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPC.Click
        FormatSelected(txtMain, "<p align='center'>", "</p>")
    End Sub

    Private Sub tsbPL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPL.Click
        FormatSelected(txtMain, "<p align='left'>", "</p>")
    End Sub

    Private Sub tsbPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPR.Click
        FormatSelected(txtMain, "<p align='right'>", "</p>")
    End Sub

    Private Sub tsbP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbP.Click
        FormatSelected(txtMain, "<p>", "</p>")
    End Sub

    Private Sub tsbNBSP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNBSP.Click
        FormatSelected(txtMain, "&nbsp;", "")
    End Sub

    Private Sub tsbCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCenter.Click
        FormatSelected(txtMain, "<center>", "</center>")
    End Sub

    Private Sub tsbMetaDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbMetaDesc.Click
        ' The content attribute is left as an empty quoted value for the user to fill in.
        FormatSelected(txtMain, "<META name=" & cText.AddQuotes("description") &
                       " content=" & cText.AddQuotes("") & ">", "")
    End Sub

    Private Sub tsbMetaKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbMetaKey.Click
        FormatSelected(txtMain, "<META name=" & cText.AddQuotes("keywords") &
                       " content=" & cText.AddQuotes("") & ">", "")
    End Sub

    Private Sub tsbColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbColour.Click

    End Sub

    Private Sub tsbIL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbIL.Click
        FormatSelected(txtMain, "<il>", "</il>")

    End Sub

    Private Sub tsbUL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbUL.Click
        FormatSelected(txtMain, "<ul>", "</ul>")

    End Sub

    Private Sub tsbDiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDiv.Click
        FormatSelected(txtMain, "<div><p>", "</p></div>")

    End Sub

    Private Sub tsbInc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbInc.Click
        FormatSelected(txtMain, MakeInclude("IncFile"), "")

    End Sub

    Private Sub tsbPickInc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPickInc.Click
        PickInclude()

    End Sub

    Private Sub tsbIncIf_Click(sender As Object, e As EventArgs) Handles tsbIncIf.Click
        ' Inserts a sample includeif directive with placeholder names. The user is expected to
        ' edit it to match an actual variable and include files.
        FormatSelected(txtMain, "[includeif VARNAME,IfSet.inc(,IfNotSet.inc)]", "")
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        FormatSelected(txtMain, "[var X=Value]", "")
    End Sub

    ''' <summary>
    ''' A change of search text, case sensitivity or regex mode counts as a new search. The caret
    ''' moves to the top and the dialog is reset. Otherwise the search continues from the current
    ''' position.
    ''' </summary>
    Private Sub Find_DoFind(ByVal Options As SJFind.FindOptions) Handles Find.FindEvent
        ' Options is the options after the search dialog has been accepted
        ' CurrentFind is the options for the LAST completed search
        If Options.EnteredSearchString <> CurrentFind.EnteredSearchString _
            Or Options.Sensitive <> CurrentFind.Sensitive _
            Or Options.UseRegex <> CurrentFind.UseRegex Then
            txtMain.Select(0, 0)
            ResetFind()
        End If
        CurrentFind.CopyFrom(Options)
        FindClicked()
    End Sub

    ''' <summary>
    ''' An empty search string opens the dialog instead of searching. Any error during the search is
    ''' shown to the user as a message.
    ''' </summary>
    Private Sub FindClicked()
        Try
            If CurrentFind.EnteredSearchString = "" Then
                ShowFind()
            Else
                DoFind()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ShowFind()
        Find.ResetControls(False, False)
        Find.ShowDialog()
    End Sub

    ''' <summary>
    ''' Searches from the caret. A hit selects the match. A miss offers to wrap to the top, or to
    ''' the end when searching upward. On yes, the caret moves there and the search runs again. On
    ''' no, the selection held before the search is put back.
    ''' </summary>
    Private Sub DoFind()
        Dim strSearchFrom As String
        Dim OriginalStart, OriginalLen As Integer
        Dim RestoreSelection As Boolean

        strSearchFrom = txtMain.Text
        If strSearchFrom.Length = 0 Then

            Exit Sub
        End If

        OriginalStart = txtMain.SelectionStart
        OriginalLen = txtMain.SelectionLength

        If strSearchFrom.Length > 0 Then


            cFind.SetText(strSearchFrom)

            cFind.SetStartFrom(txtMain.SelectionStart)

            Dim MatchPos As Integer
            MatchPos = cFind.Find(False)
            If MatchPos <> NOT_FOUND Then
                txtMain.SelectionStart = MatchPos
                txtMain.SelectionLength = cFind.MatchValue.Length
            Else
                If CurrentFind.Direction = SJFind.SearchDirection.SearchDown Then
                    If MsgBox("No more matches. Start at top?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        RestoreSelection = True
                    Else
                        txtMain.SelectionLength = 0
                        txtMain.SelectionStart = 0
                        DoFind()
                    End If
                Else
                    If MsgBox("No more matches. Start at end?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        RestoreSelection = True
                    Else
                        txtMain.SelectionLength = 0
                        txtMain.SelectionStart = txtMain.TextLength
                        DoFind()
                    End If
                End If

            End If

            If RestoreSelection Then
                txtMain.SelectionStart = OriginalStart
                ' The old length is restored only when it still fits inside the text.
                If txtMain.SelectionStart + OriginalLen <= txtMain.TextLength Then
                    txtMain.SelectionLength = OriginalLen
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resets the find dialog's controls, but only when the last search was a plain find.
    ''' </summary>
    Private Sub ResetFind()
        Try
            If CurrentFind.FindType = SJFind.FindType.Find Then
                Find.ResetControls(True, True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub FindF3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindF3ToolStripMenuItem.Click
        Find.ShowDialog()

    End Sub

    Private Sub FindNextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNextToolStripMenuItem.Click
        CurrentFind.Direction = SJFind.SearchDirection.SearchDown
        FindClicked()
    End Sub

    Private Sub FindPreviousToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindPreviousToolStripMenuItem.Click
        CurrentFind.Direction = SJFind.SearchDirection.SearchUp
        FindClicked()
    End Sub

    ''' <summary>
    ''' A single replace that reports success is followed by a search for the next match. Replace
    ''' All does the whole text in one call.
    ''' </summary>
    Private Sub Find_DoReplace(ByVal Options As SJFind.FindOptions) Handles Find.ReplaceEvent
        'Options is the options after the search dialog has been accepted
        'CurrentFind is the options for the LAST completed search
        CurrentFind.CopyFrom(Options)
        If Options.FindType = SJFind.FindType.Replace Then

            If DoReplace(Find, cFind, txtMain, Options) Then
                DoFind()
            End If

        ElseIf Options.FindType = SJFind.FindType.ReplaceAll Then

            DoReplaceAll(Find, cFind, txtMain, Options)

        End If

    End Sub

    ''' <summary>
    ''' Compiles without previewing, and only after a successful save.
    ''' </summary>
    Private Sub cmdGenerate_Click(sender As Object, e As EventArgs) Handles cmdGenerate.Click
        If Not SaveCurrent() Then Exit Sub
        RaiseEvent Compile(CurrentFilename)
    End Sub

    ''' <summary>
    ''' Unsaved changes are discarded, never saved. The user is asked first, and declining returns
    ''' False, leaving the form open. When it goes ahead, it stores the window placement, raises
    ''' Finished so that a parent can remove and dispose this form, and hides it.
    ''' </summary>
    Private Function ExitForm() As Boolean
        ' returns true if user clickeds 'yes' or if document is not modified
        ' user can click 'no'
        Dim Result As Boolean = False

        ' Do they want to save changes?
        If LoadedVersion = txtMain.Text Then
            ' no difference.... ok to close
        ElseIf MsgBox("You will lose your changes. Are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Function
        End If

        cSettingsW.StoreWindowSettings("Editor", Me)

        Result = True
        RaiseEvent Finished(CurrentFilename)

        Me.Hide()
        Application.DoEvents()

        Return Result

    End Function

    ''' <summary>
    ''' Only called with a 3- or 6-digit string. Any failure to parse returns WindowText instead of
    ''' throwing.
    ''' </summary>
    Private Function ConvertHexToColour(ByVal Colourstring As String) As Color

        Dim DigitsPerChannel As Integer
        Dim RedHex, GreenHex, BlueHex As String
        Dim RedInt, GreenInt, BlueInt As Integer

        Try
            ' The string is split into three equal parts, one per channel. A 3-digit value has
            ' each digit doubled, as in HTML, so "F80" gives FF, 88, 00, i.e. RGB(255, 136, 0).
            ' "FF8000" gives RGB(255, 128, 0).
            DigitsPerChannel = Colourstring.Length \ 3
            RedHex = Colourstring.Substring(0, DigitsPerChannel)
            GreenHex = Colourstring.Substring(DigitsPerChannel, DigitsPerChannel)
            BlueHex = Colourstring.Substring(DigitsPerChannel * 2, DigitsPerChannel)

            If DigitsPerChannel = 1 Then
                RedHex = RedHex & RedHex
                GreenHex = GreenHex & GreenHex
                BlueHex = BlueHex & BlueHex
            End If

            RedInt = CInt("&H" & RedHex)
            GreenInt = CInt("&H" & GreenHex)
            BlueInt = CInt("&H" & BlueHex)

            ConvertHexToColour = Color.FromArgb(RedInt, GreenInt, BlueInt)
        Catch ex As Exception
            ConvertHexToColour = SystemColors.WindowText
        End Try

    End Function

    Private Sub ConstantsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConstantsToolStripMenuItem.Click
        ' Lists the built-in constants that can be used in templates.
        MsgBox("$SHORTDATE, $LONGDATE, $BASEURL, $PAGEURL, $ENCODEDURL, $FULLURL, $PAGETITLE, $ENCODEDTITLE")
    End Sub

    Private Sub UsageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsageToolStripMenuItem.Click
        MsgBox("Double-click includes Or CSS files to edit them. Drag & drop files And images to create html links at the text insert position. To include a var inside an include, use <> instead of [ ]")
    End Sub

    ''' <summary>
    ''' Tag holds the variable name set in LoadFile. With nothing selected, this inserts "[name]" at
    ''' the caret, and otherwise it puts the selected text between the name and "]".
    ''' </summary>
    Private Sub Clicked_Var(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormatSelected(txtMain, "[" & sender.tag, "]")
    End Sub


    ''' <summary>
    ''' A failed save is shown and returns False, so that callers neither close nor compile.
    ''' </summary>
    Private Function SaveCurrent() As Boolean
        Try
            cFile.WriteTextFile(CurrentFilename, txtMain.Text, False)
            ' Updating LoadedVersion after a successful write means ExitForm no longer sees
            ' unsaved changes.
            LoadedVersion = txtMain.Text
            Return True
        Catch ex As Exception
            modShowError.LogAndShow(ex, System.Reflection.MethodBase.GetCurrentMethod)
            Return False
        End Try
    End Function

    Private Sub tsbRand_Click(sender As Object, e As EventArgs) Handles tsbRand.Click
        FormatSelected(txtMain, "[var R=random(0,5)]", "")
    End Sub

    Private Sub txtMain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMain.KeyPress

    End Sub

    ''' <summary>
    ''' Ctrl+Z and Ctrl+Y are suppressed and routed through this form's Undo and Redo, so the markup
    ''' colours are refreshed afterward. F3 searches forward and Shift+F3 searches backward. With no
    ''' search string yet, F3 opens the find dialog instead.
    ''' </summary>
    Private Sub txtMain_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMain.KeyDown

        If e.Control Then

            If e.KeyCode = Keys.Z Then
                e.SuppressKeyPress = True
                Undo()
            ElseIf e.KeyCode = Keys.Y Then
                e.SuppressKeyPress = True
                Redo()

            End If
        End If

        If e.KeyCode = Keys.F3 Then
            e.Handled = True
            If CurrentFind.EnteredSearchString = "" Then
                Try
                    ShowFind()
                Catch ex As Exception

                End Try
            Else
                If e.Shift Then
                    CurrentFind.Direction = SJFind.SearchDirection.SearchUp
                Else
                    CurrentFind.Direction = SJFind.SearchDirection.SearchDown
                End If
                Try
                    FindClicked()
                Catch ex As Exception

                End Try
            End If
        End If

    End Sub


    ''' <summary>
    ''' Each undo or redo step is followed by a full recolour, because the restored text may have
    ''' lost or gained markup.
    ''' </summary>
    Public Sub Undo()
        txtMain.Undo()
        UpdateMarkup()

    End Sub

    Private Sub Redo()
        txtMain.Redo()
        UpdateMarkup()
    End Sub

    Private Sub tssNBSP_Click(sender As Object, e As EventArgs) Handles tssNBSP.Click
        FormatSelected(txtMain, "&nbsp;", "")
    End Sub

    ''' <summary>
    ''' Does the same as Editor_Upload: it saves and compiles this editor's file, then asks for the
    ''' parent template to be uploaded.
    ''' </summary>
    Private Sub cmdTemp_Click(sender As Object, e As EventArgs) Handles cmdTemp.Click
        If Not SaveCurrent() Then Exit Sub
        RaiseEvent Compile(CurrentFilename)
        RaiseEvent Upload(ParentTemplate)
    End Sub

    Private Sub tsbIncNot_Click(sender As Object, e As EventArgs) Handles tsbIncNot.Click
        ' Inserts a sample includenot directive with placeholder names.
        FormatSelected(txtMain, "[includenot VARNAME,IfNotSet.inc(,IfSet.inc)]", "")
    End Sub

    ''' <summary>
    ''' The global variables window opens without blocking this editor. MarkKnownVars reads
    ''' cGen.colGlobals on every refresh, but the Variables menu is only rebuilt in LoadFile.
    ''' </summary>
    Private Sub EditGlobalVariablesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditGlobalVariablesToolStripMenuItem.Click
        Dim frmGOptions As New frmGlobalVar
        frmGOptions.Show()
    End Sub
End Class
