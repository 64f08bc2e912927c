' Stand-ins for the outside Spacejock libraries used by the template editor (frmEditor), written
' for this project from what its callers need; they are not the original libraries:
'   LibSpacejockControls.RichTextBoxUndo  - rich text box with its own text-snapshot undo/redo
'   SJFind.FindOptions, SJFind.clsFind      - search options and the search itself
'   LibSpacejockWin.frmFind                 - Find and Replace dialog, built in code
'   LibSpacejockWin.modFindReplace          - DoReplace and DoReplaceAll on a RichTextBox
'   LibSpacejockWin.frmFileSelect           - picks one file with an OpenFileDialog

Imports System.Text.RegularExpressions

Namespace LibSpacejockControls

    ''' <summary>
    ''' Stand-in: a RichTextBox whose Undo and Redo step through snapshots of Text. A snapshot is
    ''' taken whenever Text really changes through editing, so recolouring (assigning Rtf, or
    ''' SelectionColor) records nothing. Assigning Text in code starts a fresh history. Rtf read
    ''' under Mono is written by this class so that a trip through Rtf leaves Text as it was.
    ''' </summary>
    Public Class RichTextBoxUndo
        Inherits RichTextBox

        Private Const MaxHistory As Integer = 500
        Private Shared ReadOnly IsMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Private ReadOnly UndoStack As New List(Of String)
        Private ReadOnly RedoStack As New List(Of String)
        Private LastText As String = ""
        Private Quiet As Integer   ' above 0 while this class changes the text itself

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(container As System.ComponentModel.IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                SetQuietly(Sub() MyBase.Text = value)
                ClearHistory()
            End Set
        End Property

        ''' <summary>Recolouring through Rtf keeps the history; only the baseline is refreshed.</summary>
        Public Shadows Property Rtf As String
            Get
                If IsMono Then Return MonoRtf()
                Return MyBase.Rtf
            End Get
            Set(value As String)
                SetQuietly(Sub() MyBase.Rtf = value)
                LastText = MyBase.Text
            End Set
        End Property

        ''' <summary>
        ''' Mono's RTF writer loses text: it escapes \ { } only near the start of each run, writes a
        ''' character above FF as \' and its hex code, and adds a \par after the last line; it also
        ''' drops the colour of a one-character run. The RTF is written here instead, a character
        ''' at a time, with the colours and bold, italic and underline that Mono reads back.
        ''' </summary>
        Private Function MonoRtf() As String
            Dim Text As String = MyBase.Text
            Dim SelStart As Integer = SelectionStart, SelLen As Integer = SelectionLength
            Dim Colours As New List(Of Integer)
            Dim Body As New System.Text.StringBuilder
            Dim Colour As Integer = 0, Style As FontStyle = FontStyle.Regular
            For i As Integer = 0 To Text.Length - 1
                Me.Select(i, 1)
                Dim C As Integer = MyBase.SelectionColor.ToArgb()
                Dim S As FontStyle = If(MyBase.SelectionFont Is Nothing, Style, MyBase.SelectionFont.Style)
                If i = 0 OrElse C <> Colour Then
                    If Not Colours.Contains(C) Then Colours.Add(C)
                    Body.Append("\cf").Append(Colours.IndexOf(C) + 1).Append(" "c)
                    Colour = C
                End If
                For Each Flag In {(FontStyle.Bold, "\b"), (FontStyle.Italic, "\i"), (FontStyle.Underline, "\ul")}
                    If (S And Flag.Item1) <> (Style And Flag.Item1) Then Body.Append(Flag.Item2).Append(If((S And Flag.Item1) = 0, "0 ", " "))
                Next
                Style = S
                Dim Ch As Char = Text(i)
                If Ch = ControlChars.Lf Then
                    Body.Append("\par").Append(ControlChars.Lf)
                ElseIf "\{}".IndexOf(Ch) >= 0 Then
                    Body.Append("\"c).Append(Ch)
                ElseIf AscW(Ch) > &H7F Then
                    Body.Append("\u").Append(AscW(Ch) - If(AscW(Ch) > &H7FFF, &H10000, 0)).Append("?"c)
                Else
                    Body.Append(Ch)
                End If
            Next
            Me.Select(SelStart, SelLen)
            Dim Out As New System.Text.StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0\fnil " & Font.Name & ";}}{\colortbl ;")
            For Each C As Integer In Colours
                Dim Col As Color = Color.FromArgb(C)
                Out.Append("\red").Append(Col.R).Append("\green").Append(Col.G).Append("\blue").Append(Col.B).Append(";"c)
            Next
            Out.Append("}\pard\f0\fs").Append(CInt(Font.SizeInPoints * 2)).Append(" "c).Append(Body).Append("}"c)
            Return Out.ToString()
        End Function

        ''' <summary>
        ''' Mono applies a font or colour given before the handle exists to the whole text when the
        ''' handle is made, wiping colours set before the box was first shown; they are put back.
        ''' </summary>
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            Dim Saved As String = If(IsMono, Rtf, Nothing)
            Dim SelStart As Integer = SelectionStart, SelLen As Integer = SelectionLength
            MyBase.OnHandleCreated(e)
            If Saved Is Nothing Then Exit Sub
            Rtf = Saved
            Me.Select(SelStart, SelLen)
        End Sub

        ''' <summary>
        ''' Windows gives the selection's colour as the named colour of the same value, so it
        ''' compares equal to Color.DarkRed and the like; Mono gives the bare value, which does not.
        ''' </summary>
        Public Shadows Property SelectionColor As Color
            Get
                Dim Value As Color = MyBase.SelectionColor
                If Value.IsEmpty OrElse Value.IsKnownColor Then Return Value
                For Each Known As KnownColor In [Enum].GetValues(GetType(KnownColor))
                    Dim Named As Color = Color.FromKnownColor(Known)
                    If Not Named.IsSystemColor AndAlso Named.ToArgb() = Value.ToArgb() Then Return Named
                Next
                Return Value
            End Get
            Set(value As Color)
                MyBase.SelectionColor = value
            End Set
        End Property

        ''' <summary>
        ''' As on Windows, a click gives the box the keyboard (Mono without a window manager leaves
        ''' it nowhere after a modal dialog), and a double-click selects the word under the
        ''' pointer, letters and digits (else the one character), where Mono would select
        ''' everything between spaces.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If IsMono AndAlso Not Focused Then Focus()
            MyBase.OnMouseDown(e)
            If Not IsMono OrElse e.Clicks < 2 OrElse TextLength = 0 Then Exit Sub
            Dim Text As String = MyBase.Text
            Dim At As Integer = Math.Min(GetCharIndexFromPosition(e.Location), Text.Length - 1)
            Dim First As Integer = At, Last As Integer = At
            If Char.IsLetterOrDigit(Text(At)) Then
                Do While First > 0 AndAlso Char.IsLetterOrDigit(Text(First - 1))
                    First -= 1
                Loop
                Do While Last < Text.Length - 1 AndAlso Char.IsLetterOrDigit(Text(Last + 1))
                    Last += 1
                Loop
            End If
            Me.Select(First, Last - First + 1)
        End Sub

        Public Shadows Sub Undo()
            If UndoStack Is Nothing OrElse UndoStack.Count = 0 Then Exit Sub
            Push(RedoStack, MyBase.Text)
            Restore(Pop(UndoStack))
        End Sub

        Public Shadows Sub Redo()
            If RedoStack Is Nothing OrElse RedoStack.Count = 0 Then Exit Sub
            Push(UndoStack, MyBase.Text)
            Restore(Pop(RedoStack))
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            ' The fields are Nothing while the base constructor runs.
            If Quiet = 0 AndAlso UndoStack IsNot Nothing Then
                Dim Current As String = MyBase.Text
                If Current <> LastText Then
                    Push(UndoStack, LastText)
                    RedoStack.Clear()
                    LastText = Current
                End If
            End If
            MyBase.OnTextChanged(e)
        End Sub

        Private Sub ClearHistory()
            If UndoStack Is Nothing Then Exit Sub
            UndoStack.Clear()
            RedoStack.Clear()
            LastText = MyBase.Text
        End Sub

        Private Sub SetQuietly(Action As Action)
            Quiet += 1
            Try
                Action()
            Finally
                Quiet -= 1
            End Try
        End Sub

        ''' <summary>Puts back a snapshot and leaves the caret at the end of the changed region.</summary>
        Private Sub Restore(NewText As String)
            Dim OldText As String = MyBase.Text
            SetQuietly(Sub() MyBase.Text = NewText)
            NewText = MyBase.Text
            LastText = NewText

            Dim Shortest As Integer = Math.Min(OldText.Length, NewText.Length)
            Dim Prefix As Integer = 0
            Do While Prefix < Shortest AndAlso OldText(Prefix) = NewText(Prefix)
                Prefix += 1
            Loop
            Dim Suffix As Integer = 0
            Do While Suffix < Shortest - Prefix AndAlso
                OldText(OldText.Length - 1 - Suffix) = NewText(NewText.Length - 1 - Suffix)
                Suffix += 1
            Loop
            Me.Select(Math.Max(0, Math.Min(NewText.Length - Suffix, TextLength)), 0)
        End Sub

        Private Shared Sub Push(Stack As List(Of String), Value As String)
            Stack.Add(Value)
            If Stack.Count > MaxHistory Then Stack.RemoveAt(0)
        End Sub

        Private Shared Function Pop(Stack As List(Of String)) As String
            Pop = Stack(Stack.Count - 1)
            Stack.RemoveAt(Stack.Count - 1)
        End Function

    End Class

End Namespace

Namespace SJFind

    Public Enum SearchDirection
        SearchDown
        SearchUp
    End Enum

    Public Enum FindType
        Find
        Replace
        ReplaceAll
    End Enum

    ''' <summary>Stand-in: the settings of one search.</summary>
    Public Class FindOptions
        Public EnteredSearchString As String = ""
        Public ReplaceString As String = ""
        Public Sensitive As Boolean
        Public UseRegex As Boolean
        Public Direction As SearchDirection = SearchDirection.SearchDown
        Public FindType As Global.SJFind.FindType = Global.SJFind.FindType.Find

        Public Sub CopyFrom(other As FindOptions)
            If other Is Nothing OrElse other Is Me Then Exit Sub
            EnteredSearchString = other.EnteredSearchString
            ReplaceString = other.ReplaceString
            Sensitive = other.Sensitive
            UseRegex = other.UseRegex
            Direction = other.Direction
            FindType = other.FindType
        End Sub
    End Class

    ''' <summary>
    ''' Stand-in: finds CurrentFind's search string in the text given to SetText, from the
    ''' position given to SetStartFrom. Empty matches are ignored.
    ''' </summary>
    Public Class clsFind
        Private mCurrent As New FindOptions
        Private mText As String = ""
        Private mStart As Integer
        ' Where the last match was returned, so searching down again from it moves on. It is
        ' forgotten when the text or the search changes, or after a search that found nothing.
        Private LastIndex As Integer = -1
        Private LastKey As String = ""

        Public Property MatchValue As String = ""

        Public Property CurrentFind As FindOptions
            Get
                Return mCurrent
            End Get
            Set(value As FindOptions)
                mCurrent = If(value, New FindOptions)
            End Set
        End Property

        Public Sub SetText(Text As String)
            If Text Is Nothing Then Text = ""
            If Text <> mText Then LastIndex = -1
            mText = Text
        End Sub

        Public Sub SetStartFrom(Position As Integer)
            mStart = Position
        End Sub

        ''' <summary>
        ''' Returns the 0-based index of the next match (SearchDown) or the previous one (SearchUp),
        ''' or -1. The flag is accepted for the callers and not used.
        ''' </summary>
        Public Function Find(flag As Boolean) As Integer
            Dim Key As String = mCurrent.EnteredSearchString & ChrW(0) & mCurrent.Sensitive & mCurrent.UseRegex
            If Key <> LastKey Then LastIndex = -1
            LastKey = Key
            MatchValue = ""
            If mCurrent.EnteredSearchString = "" Then Return -1

            Dim RX As Regex = MakeRegex(mCurrent)
            Dim Start As Integer = Math.Max(0, Math.Min(mStart, mText.Length))
            Dim Found As Match = Nothing

            If mCurrent.Direction = SearchDirection.SearchUp Then
                ' Every match starting before Start, overlapping ones included; the last one wins.
                Dim M As Match = RX.Match(mText, 0)
                Do While M.Success AndAlso M.Index < Start
                    If M.Length > 0 Then Found = M
                    If M.Index >= mText.Length Then Exit Do
                    M = RX.Match(mText, M.Index + 1)
                Loop
            Else
                ' A match at Start itself is the one already selected if it was the last returned.
                If Start = LastIndex Then Start += 1
                If Start <= mText.Length Then
                    Dim M As Match = RX.Match(mText, Start)
                    Do While M.Success AndAlso M.Length = 0
                        M = M.NextMatch()
                    Loop
                    If M.Success Then Found = M
                End If
            End If

            If Found Is Nothing Then
                LastIndex = -1
                Return -1
            End If
            LastIndex = Found.Index
            MatchValue = Found.Value
            Return Found.Index
        End Function

        ''' <summary>The search as a Regex: plain text is escaped; case follows Sensitive.</summary>
        Friend Shared Function MakeRegex(Options As FindOptions) As Regex
            Dim Pattern As String = Options.EnteredSearchString
            If Not Options.UseRegex Then Pattern = Regex.Escape(Pattern)
            Dim Flags As RegexOptions = RegexOptions.Multiline Or RegexOptions.CultureInvariant
            If Not Options.Sensitive Then Flags = Flags Or RegexOptions.IgnoreCase
            Return New Regex(Pattern, Flags)
        End Function

        ''' <summary>What replaces one match: regex substitutions ($1 ...) apply only with UseRegex.</summary>
        Friend Shared Function Replacement(Options As FindOptions, M As Match) As String
            If Options.UseRegex Then Return M.Result(If(Options.ReplaceString, ""))
            Return If(Options.ReplaceString, "")
        End Function
    End Class

End Namespace

Namespace LibSpacejockWin

    ''' <summary>
    ''' Stand-in: the Find and Replace dialog. Find Next raises FindEvent; Replace and Replace All
    ''' raise ReplaceEvent; each passes fresh options read from the controls. The dialog stays
    ''' open until Close (or Escape), which only hides it so it can be shown again.
    ''' </summary>
    Public Class frmFind
        Inherits Form

        Public Event FindEvent(Options As SJFind.FindOptions)
        Public Event ReplaceEvent(Options As SJFind.FindOptions)

        Public txtFind As New TextBox
        Public txtReplace As New TextBox
        Public chkCase As New CheckBox
        Public chkRegex As New CheckBox
        Public optUp As New RadioButton
        Public optDown As New RadioButton
        Public cmdFindNext As New Button
        Public cmdReplace As New Button
        Public cmdReplaceAll As New Button
        Public cmdClose As New Button

        Public Sub New()
            Text = "Find and Replace"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(440, 150)

            Controls.Add(New Label With {.Text = "Find what:", .Location = New Point(10, 14), .AutoSize = True})
            Controls.Add(New Label With {.Text = "Replace with:", .Location = New Point(10, 44), .AutoSize = True})
            Place(txtFind, 100, 10, 220)
            Place(txtReplace, 100, 40, 220)
            chkCase.Text = "Match case"
            Place(chkCase, 10, 76, 150)
            chkRegex.Text = "Regular expression"
            Place(chkRegex, 10, 104, 150)

            Dim grpDirection As New GroupBox With {.Text = "Direction", .Location = New Point(170, 70), .Size = New Size(150, 50)}
            optUp.Text = "Up"
            optUp.SetBounds(10, 20, 60, 22)
            optDown.Text = "Down"
            optDown.SetBounds(75, 20, 65, 22)
            optDown.Checked = True
            grpDirection.Controls.Add(optUp)
            grpDirection.Controls.Add(optDown)
            Controls.Add(grpDirection)

            cmdFindNext.Text = "Find Next"
            Place(cmdFindNext, 335, 9, 95)
            cmdReplace.Text = "Replace"
            Place(cmdReplace, 335, 39, 95)
            cmdReplaceAll.Text = "Replace All"
            Place(cmdReplaceAll, 335, 69, 95)
            cmdClose.Text = "Close"
            cmdClose.DialogResult = DialogResult.Cancel
            Place(cmdClose, 335, 99, 95)

            AcceptButton = cmdFindNext
            CancelButton = cmdClose

            AddHandler cmdFindNext.Click, Sub() RaiseWith(SJFind.FindType.Find)
            AddHandler cmdReplace.Click, Sub() RaiseWith(SJFind.FindType.Replace)
            AddHandler cmdReplaceAll.Click, Sub() RaiseWith(SJFind.FindType.ReplaceAll)
            AddHandler cmdClose.Click, Sub() If Not Modal Then Hide()
        End Sub

        ''' <summary>
        ''' Called by the editor before showing the dialog and when the search changes. There is no
        ''' further search state kept here, so it only re-enables the buttons and selects the search
        ''' text; the flags are accepted for the callers.
        ''' </summary>
        Public Sub ResetControls(ResetFind As Boolean, ResetReplace As Boolean)
            cmdFindNext.Enabled = True
            cmdReplace.Enabled = True
            cmdReplaceAll.Enabled = True
            txtFind.SelectAll()
        End Sub

        Private Sub Place(Ctl As Control, X As Integer, Y As Integer, Width As Integer)
            Ctl.Location = New Point(X, Y)
            Ctl.Width = Width
            Controls.Add(Ctl)
        End Sub

        Private Sub RaiseWith(Kind As SJFind.FindType)
            If txtFind.Text = "" Then
                txtFind.Focus()
                Exit Sub
            End If
            If chkRegex.Checked Then
                Try
                    Dim Check As New Regex(txtFind.Text)
                Catch ex As ArgumentException
                    MsgBox("The regular expression is not valid: " & ex.Message, MsgBoxStyle.Exclamation)
                    Exit Sub
                End Try
            End If

            Dim Options As New SJFind.FindOptions
            Options.EnteredSearchString = txtFind.Text
            Options.ReplaceString = txtReplace.Text
            Options.Sensitive = chkCase.Checked
            Options.UseRegex = chkRegex.Checked
            Options.Direction = If(optUp.Checked, SJFind.SearchDirection.SearchUp, SJFind.SearchDirection.SearchDown)
            Options.FindType = Kind
            If Kind = SJFind.FindType.Find Then
                RaiseEvent FindEvent(Options)
            Else
                RaiseEvent ReplaceEvent(Options)
            End If
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then
                ' Mono disables every open form, hidden ones included, when a modal dialog starts,
                ' so a dialog that was once shown modeless would otherwise disable itself.
                If Modal AndAlso Not Enabled Then Enabled = True
                txtFind.Select()
                txtFind.SelectAll()
            End If
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            ' A modal dialog is only hidden when it closes; a modeless one is hidden here instead.
            If e.CloseReason = CloseReason.UserClosing AndAlso Not Modal Then
                e.Cancel = True
                Hide()
            End If
            MyBase.OnFormClosing(e)
        End Sub
    End Class

    ''' <summary>Stand-in: single and global replacement on a RichTextBox.</summary>
    Public Module modFindReplace

        ''' <summary>
        ''' If the selection is a match, replaces it and returns True, leaving the caret after the
        ''' replacement (before it when searching up). Otherwise selects the next match from the
        ''' caret, wrapping round once, and returns False.
        ''' </summary>
        Public Function DoReplace(Find As frmFind, cFind As SJFind.clsFind, TB As RichTextBox, Options As SJFind.FindOptions) As Boolean
            If Options Is Nothing OrElse Options.EnteredSearchString = "" Then Return False
            Dim Text As String = TB.Text
            Dim SelStart As Integer = TB.SelectionStart
            Dim SelLen As Integer = TB.SelectionLength

            If SelLen > 0 Then
                Dim M As Match = SJFind.clsFind.MakeRegex(Options).Match(Text, Math.Min(SelStart, Text.Length))
                If M.Success AndAlso M.Index = SelStart AndAlso M.Length = SelLen Then
                    Dim NewText As String = SJFind.clsFind.Replacement(Options, M)
                    TB.SelectedText = NewText
                    If Options.Direction = SJFind.SearchDirection.SearchUp Then
                        TB.Select(SelStart, 0)
                    Else
                        TB.Select(SelStart + NewText.Length, 0)
                    End If
                    Return True
                End If
            End If

            cFind.CurrentFind.CopyFrom(Options)
            cFind.SetText(Text)
            cFind.SetStartFrom(SelStart)
            Dim X As Integer = cFind.Find(False)
            If X = -1 Then
                cFind.SetStartFrom(If(Options.Direction = SJFind.SearchDirection.SearchUp, Text.Length, 0))
                X = cFind.Find(False)
            End If
            If X <> -1 Then TB.Select(X, cFind.MatchValue.Length)
            Return False
        End Function

        ''' <summary>
        ''' Replaces every match and returns True if there was any. The new text goes in over a
        ''' whole-text selection so it is one undoable edit; the caret keeps its position.
        ''' </summary>
        Public Function DoReplaceAll(Find As frmFind, cFind As SJFind.clsFind, TB As RichTextBox, Options As SJFind.FindOptions) As Boolean
            If Options Is Nothing OrElse Options.EnteredSearchString = "" Then Return False
            Dim Count As Integer = 0
            Dim NewText As String = SJFind.clsFind.MakeRegex(Options).Replace(TB.Text,
                Function(M As Match) As String
                    If M.Length = 0 Then Return M.Value
                    Count += 1
                    Return SJFind.clsFind.Replacement(Options, M)
                End Function)
            If Count = 0 Then Return False

            Dim Caret As Integer = TB.SelectionStart
            TB.Select(0, TB.TextLength)
            TB.SelectedText = NewText
            TB.Select(Math.Min(Caret, TB.TextLength), 0)
            Return True
        End Function

    End Module

    ''' <summary>
    ''' Stand-in: asks for one file with an OpenFileDialog. After GetFilename, Cancelled is True if
    ''' the user cancelled; otherwise SelectedPath is the file's folder and SelectedFilename its name.
    ''' </summary>
    Public Class frmFileSelect
        Public Filepattern As String = "*.*"
        Public DefaultPath As String = ""
        Public Cancelled As Boolean = True
        Public SelectedPath As String = ""
        Public SelectedFilename As String = ""

        Public Sub GetFilename()
            Cancelled = True
            SelectedPath = ""
            SelectedFilename = ""
            Using Dlg As New OpenFileDialog
                Dlg.Filter = MakeFilter(Filepattern)
                If DefaultPath <> "" AndAlso Directory.Exists(DefaultPath) Then Dlg.InitialDirectory = DefaultPath
                Dlg.CheckFileExists = True
                If Dlg.ShowDialog() = DialogResult.OK AndAlso Dlg.FileName <> "" Then
                    Cancelled = False
                    SelectedPath = Path.GetDirectoryName(Dlg.FileName)
                    SelectedFilename = Path.GetFileName(Dlg.FileName)
                End If
            End Using
        End Sub

        ''' <summary>"*.inc" becomes "*.inc files (*.inc)|*.inc|All files (*.*)|*.*"; a full filter is kept.</summary>
        Private Shared Function MakeFilter(Pattern As String) As String
            If String.IsNullOrEmpty(Pattern) OrElse Pattern = "*.*" Then Return "All files (*.*)|*.*"
            If Pattern.Contains("|") Then Return Pattern
            Return Pattern & " files (" & Pattern & ")|" & Pattern & "|All files (*.*)|*.*"
        End Function
    End Class

End Namespace
