Imports System.Drawing
Imports System.Reflection
Imports LibSpacejockWin
Imports LibSpacejockWin.Globals

''' <summary>
''' The template editor (frmEditor) as frmMain opens it: a double-click on a template in the list.
''' </summary>
Public Class EditorTests
    Implements IDisposable

    ''' <summary>
    ''' The main window from the latest Open; Dispose closes it only when it was set, so a test that
    ''' stopped before Open leaves nothing to close.
    ''' </summary>
    Private Main As frmMain
    ''' <summary>
    ''' Folder of the sample project copied by Open; the tests build template, include and output
    ''' paths from it, so it must be set before any of them.
    ''' </summary>
    Private Folder As String

    ''' <summary>Opens Templates\Name.template of a fresh sample (written first if Text is given).</summary>
    Private Function Open(Optional Text As String = Nothing, Optional Name As String = "index") As frmEditor
        ' Every call copies the sample anew and takes Folder from that copy's project file, so
        ' each test's edits stay in its own folder.
        Dim Project As String = CopySample()
        Folder = Path.GetDirectoryName(Project)
        ' The template is written before the project opens, so the list and the editor both see
        ' the given text; with no Text, the sample's own template is edited.
        If Text IsNot Nothing Then File.WriteAllText(Path.Combine(Folder, "Templates", Name & ".template"), Text)
        Main = Prog.Open(Project)
        ' The named row is selected before the double-click is raised, as a user's double-click
        ' would select it first.
        Prog.SelectRows(Main, Name)
        Return OnUi(Function()
                        ' OnMouseDoubleClick is protected, so Raise reaches it by reflection; the
                        ' arguments are the left button, two clicks, x 1, y 10000 and a wheel
                        ' delta of 0.
                        Raise(Main.ListFiles, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 1, 10000, 0))
                        ' colEditing is looked up by the template's full path, which is the key
                        ' the opened editor is found under here.
                        Return CType(colEditing(Path.Combine(Folder, "Templates", Name & ".template")), frmEditor)
                    End Function)
    End Function

    ''' <summary>
    ''' xUnit makes a new instance for each test and disposes it afterwards, so this runs once per
    ''' test: editors go first, then the main window.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub()
                   ' ToList takes a snapshot first, because disposing a form takes it out of
                   ' Application.OpenForms and would change the collection during the loop.
                   For Each f In Application.OpenForms.OfType(Of frmEditor).ToList()
                       f.Dispose()
                   Next
                   ' The shared collection is walked from its last 1-based index down to 1, so
                   ' removals at the end cannot shift the indexes still to visit; Dispose may be
                   ' called again on a form already disposed above.
                   For i = colEditing.Count To 1 Step -1
                       CType(colEditing(i), Form).Dispose()
                   Next
                   ' Emptying colEditing lets the next test count its editors from zero; asserts
                   ' such as a count of 1, or colEditing(2) being the child, rely on it.
                   colEditing.Clear()
               End Sub)
        If Main IsNot Nothing Then Prog.Close(Main)
    End Sub

    ''' <summary>
    ''' Finds the non-public instance method whose one parameter is exactly the runtime type of
    ''' Args, including protected handlers a control inherits, and invokes it; if there is no such
    ''' overload, GetMethod returns Nothing and the call throws.
    ''' </summary>
    Private Shared Sub Raise(Target As Object, Method As String, Args As EventArgs)
        Target.GetType().GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {Args.GetType()}, Nothing).Invoke(Target, {Args})
    End Sub

    ''' <summary>
    ''' The key goes straight to the text box's OnKeyDown, so the editor's key handling runs without
    ''' real keyboard focus; modifiers are combined into Keys, e.g. Keys.F3 Or Keys.Shift.
    ''' </summary>
    Private Shared Sub Key(Ed As frmEditor, Keys As Keys)
        Ui.Run(Sub() Raise(Ed.txtMain, "OnKeyDown", New KeyEventArgs(Keys)))
    End Sub

    ''' <summary>
    ''' Ui.Run is given a Sub here, so the lambda stores F's result in R, which is returned once
    ''' Ui.Run has returned; R starts as Nothing, the default of T.
    ''' </summary>
    Private Shared Function OnUi(Of T)(F As Func(Of T)) As T
        Dim R As T = Nothing
        Ui.Run(Sub() R = F())
        Return R
    End Function

    Private Shared Function Txt(Ed As frmEditor) As String
        Return OnUi(Function() Ed.txtMain.Text)
    End Function

    ''' <summary>Where the N-th From starts in the text.</summary>
    Private Shared Function At(Ed As frmEditor, From As String, Optional N As Integer = 1) As Integer
        ' p starts at -1 so the first search begins at index 0; each later pass rereads the text
        ' and starts one past the previous hit. Example: in "<p>a<p>" with N 2, the first pass
        ' finds 0 and the second, searching from 1, finds 4.
        Dim p As Integer = -1
        For i = 1 To N
            p = Txt(Ed).IndexOf(From, p + 1)
        Next
        Return p
    End Function

    ''' <summary>
    ''' From must occur in the text: its first occurrence is selected, over the length of From.
    ''' </summary>
    Private Shared Sub Sel(Ed As frmEditor, From As String)
        Dim p As Integer = At(Ed, From)
        Ui.Run(Sub() Ed.txtMain.Select(p, From.Length))
    End Sub

    ''' <summary>Selects From and gives its colour and font.</summary>
    Private Shared Function Look(Ed As frmEditor, From As String) As (Colour As Color, Font As Font)
        ' Selecting moves the caret, so later steps that insert at a known place reset it, as the
        ' tests do with Select(0, 0).
        Sel(Ed, From)
        ' A RichTextBox reports one SelectionColor and SelectionFont only when every selected
        ' character shares them, and gives Color.Empty or Nothing otherwise, so a matching colour
        ' means the whole span has it.
        Return OnUi(Function() (Ed.txtMain.SelectionColor, Ed.txtMain.SelectionFont))
    End Function

    Private Shared Function ColourOf(Ed As frmEditor, From As String) As Color
        Return Look(Ed, From).Colour
    End Function

    ''' <summary>
    ''' Gives {start, length}; Assert.Equal compares such arrays element by element, e.g. {At(Ed,
    ''' "&lt;p&gt;"), 3} after finding "&lt;p&gt;".
    ''' </summary>
    Private Shared Function Selected(Ed As frmEditor) As Integer()
        Return OnUi(Function() {Ed.txtMain.SelectionStart, Ed.txtMain.SelectionLength})
    End Function

    ''' <summary>
    ''' Reads the editor's private _Find field, the find dialog the editor keeps, so its boxes and
    ''' buttons can be set and clicked directly.
    ''' </summary>
    Private Shared Function FindOf(Ed As frmEditor) As frmFind
        Return Ed.GetType().GetField("_Find", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Ed)
    End Function

    <Fact>
    Public Sub Open_ShowsTheTemplateColouredWithItsVarsMenu()
        Dim Ed = Open()
        Assert.True(Ed.Visible)
        Assert.Equal(Env.Read(Folder, "Templates/index.template"), Txt(Ed))
        ' Whole tags are selected, so the check fails if any character of the tag, brackets
        ' included, has another colour.
        Assert.Equal(IncludeColour, ColourOf(Ed, "[include=header.inc]"))
        Assert.Equal(VarDecColour, ColourOf(Ed, "[var pagedesc=The home page of the sample site]"))
        Assert.Equal(HtmlTagColour, ColourOf(Ed, "</h1>"))
        ' The Vars menu must list the declared variable names in this order, pagetitle first.
        Assert.Equal({"pagetitle", "pagedesc"}, OnUi(Function() Ed.tssVars.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray()))
        ' With the caret at 0 and no selection, the first Vars item inserts [pagetitle] ahead of
        ' the template's opening [var line.
        Ui.Run(Sub() Ed.txtMain.Select(0, 0))
        Prog.Click(Ed.tssVars.DropDownItems(0))
        Assert.StartsWith("[pagetitle][var", Txt(Ed))
    End Sub

    <Fact>
    Public Sub Toolbar_InsertsAroundTheSelectionAndRecolours()
        Dim Ed = Open()
        Sel(Ed, "Welcome to")
        Prog.Click(Ed.tsbBold)
        ' The bold tags wrap exactly the selected words and nothing around them.
        Assert.Contains("<p><b>Welcome to</b> [SiteName]", Txt(Ed))
        Assert.Equal(HtmlTagColour, ColourOf(Ed, "<b>"))
        ' The caret goes back to 0 so the include placeholder, IncFile.inc, lands at the very
        ' start.
        Ui.Run(Sub() Ed.txtMain.Select(0, 0))
        Prog.Click(Ed.tsbInc)
        Assert.StartsWith("[include=IncFile.inc][var", Txt(Ed))
        Assert.Equal(IncludeColour, ColourOf(Ed, "[include=IncFile.inc]"))
        ' The second row of buttons shows below the first.
        Ui.Run(Sub()
                   ' ToolStrip3 must lie inside the top panel and must not overlap ToolStrip2,
                   ' which together keep it on a row of its own.
                   Assert.True(Ed.ToolStripContainer1.TopToolStripPanel.ClientRectangle.Contains(Ed.ToolStrip3.Bounds))
                   Assert.False(Ed.ToolStrip3.Bounds.IntersectsWith(Ed.ToolStrip2.Bounds))
               End Sub)
    End Sub

    <Fact>
    Public Sub Colour_WrapsTheSelectionInTheChosenFontColour()
        Dim Ed = Open()
        Sel(Ed, "Welcome to")
        ' The dialog's colour is set before it is shown and OK is answered, so 255, 8, 0 is
        ' chosen; the tag writes it as #FF0800, each part as two hex digits (255 FF, 8 08, 0 00).
        Ui.Run(Sub() Ed.ColorDialog1.Color = Color.FromArgb(255, 8, 0))
        Ui.Answer("OK")
        Prog.Click(Ed.tsbColour)
        Assert.Contains("<p><font color = '#FF0800'>Welcome to</font> [", Txt(Ed))
        ' Colours are compared as ARGB values, because Color equality also compares names and
        ' known-colour state.
        Assert.Equal(Color.FromArgb(255, 8, 0).ToArgb(), ColourOf(Ed, "Welcome to").ToArgb())
    End Sub

    <Fact>
    Public Sub TableWizard_InsertsTheTableOnOkOnly()
        Dim Ed = Open()
        Dim Before As String = Txt(Ed)
        Ui.Answer("Cancel")
        Prog.Click(Ed.TableWizardToolStripMenuItem)
        ' With Cancel, the text must stay exactly as it was before.
        Assert.Equal(Before, Txt(Ed))
        Ui.Answer("OK")
        Prog.Click(Ed.TableWizardToolStripMenuItem)
        Assert.Contains("<div Class='divTable' ", Txt(Ed))
        Assert.Contains("<div Class='divTableRow'></div>", Txt(Ed))
        ' The wizard hides itself; the editor must be usable again.
        Assert.True(Ed.Enabled)
    End Sub

    <Fact>
    Public Sub PickInclude_InsertsTheChosenFileByNameOrFullPath()
        Dim Ed = Open()
        ' about.template lies outside the Includes folder, so it is inserted by its full path,
        ' while footer.inc from Includes is inserted by name alone.
        Dim Outside As String = Path.Combine(Folder, "Templates", "about.template")
        For Each Chosen In {Path.Combine(Folder, "Includes", "footer.inc"), Outside}
            ' The caret goes back to 0 on each pass, so each pick lands at the start and the later
            ' pick ends up first in the text.
            Ui.Run(Sub() Ed.txtMain.Select(0, 0))
            Ui.Drive(Sub() Prog.Click(Ed.tsbPickInc), Typed(Chosen))
        Next
        Assert.StartsWith("[include=" & Outside & "][include=footer.inc][var", Txt(Ed))
        Assert.Equal(IncludeColour, ColourOf(Ed, "[include=footer.inc]"))
    End Sub

    <Fact>
    Public Sub DropFiles_InsertsImageAndLinkTagsWithSitePaths()
        Dim Ed = Open()
        ' The drop carries an image and a page, both inside the project folder.
        Dim Files As New DataObject(DataFormats.FileDrop, {Path.Combine(Folder, "img", "a.png"), Path.Combine(Folder, "about.html")})
        Ui.Run(Sub()
                   ' The window system delivers drops only to a box that accepts them.
                   Assert.True(Ed.txtMain.AllowDrop)
                   Ed.txtMain.Select(0, 0)
                   ' Key state 0, point 0, 0, Copy allowed and no effect chosen yet; the same args
                   ' go to both handlers, as in one real drop.
                   Dim e As New DragEventArgs(Files, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
                   Raise(Ed.txtMain, "OnDragEnter", e)
                   Raise(Ed.txtMain, "OnDragDrop", e)
               End Sub)
        ' Project-relative paths become site-root paths, img\a.png giving /img/a.png; the image
        ' gets its file name as alt and the page gets placeholder link text. Carriage returns are
        ' dropped so either line ending passes.
        Assert.StartsWith("<img src='/img/a.png' alt='a.png'>" & vbLf & "<a href='/about.html' title='about.html'>link text</a>" & vbLf, Txt(Ed).Replace(vbCr, ""))
    End Sub

    <Fact>
    Public Sub ToolsAndHelpMenus_ValidateOpenFolderUsageConstantsGlobals()
        Dim Ed = Open()
        ' Three OK answers, one for each message from Validate, Usage and Constants.
        Ui.Answer("OK", "OK", "OK")
        Prog.Click(Ed.ValidateMarkupToolStripMenuItem)
        ' Validation counts openings and closings per tag: one <a> and one </a>, two <p> and two
        ' </p>.
        Assert.Contains("<a> 1  </a> 1" & vbCrLf & "<p> 2  </p> 2", Ui.Seen.Last())
        Prog.Click(Ed.UsageToolStripMenuItem)
        Assert.Contains("Double-click includes", Ui.Seen.Last())
        Prog.Click(Ed.ConstantsToolStripMenuItem)
        Assert.Contains("$SHORTDATE", Ui.Seen.Last())
        Prog.Click(Ed.OpenProjectFolderToolStripMenuItem)
        Assert.Contains(Folder, Env.Opened())
        Prog.Click(Ed.EditGlobalVariablesToolStripMenuItem)
        Ui.Run(Sub()
                   ' Single requires exactly one global variables window; it is disposed here
                   ' because Dispose above closes only editors.
                   Dim G = Application.OpenForms.OfType(Of frmGlobalVar).Single()
                   Assert.True(G.Visible)
                   G.Dispose()
               End Sub)
    End Sub

    ''' <summary>Moves the real mouse onto the character at Index and runs the xdotool Actions.</summary>
    Private Shared Sub Mouse(Ed As frmEditor, Index As Integer, Actions As String)
        ' GetPositionFromCharIndex gives the character's top-left in client coordinates;
        ' PointToScreen turns it into the screen coordinates xdotool needs.
        Dim Pt As Point = OnUi(Function() Ed.txtMain.PointToScreen(Ed.txtMain.GetPositionFromCharIndex(Index)))
        ' The offsets 2 and 5 aim inside the character rather than at its corner; xdotool runs the
        ' move and then Actions in one command, and WaitForExit holds the test until the input has
        ' been sent.
        Process.Start("xdotool", String.Format("mousemove {0} {1} {2}", Pt.X + 2, Pt.Y + 5, Actions)).WaitForExit()
        ' Ten rounds 50 ms apart, about half a second, pump the message queue so the real input
        ' reaches the editor before its state is read.
        For i = 1 To 10
            Ui.Run(Sub() Application.DoEvents())
            Threading.Thread.Sleep(50)
        Next
    End Sub

    ''' <summary>Double-clicks the mouse on From and gives the editor that opens.</summary>
    Private Shared Function DoubleClickOn(Ed As frmEditor, From As String) As frmEditor
        ' One past the start of From aims at its second character, inside the word.
        Mouse(Ed, At(Ed, From) + 1, "click --repeat 2 --delay 80 1")
        ' The parent is entry 1 of colEditing, so a second entry means the child editor has
        ' opened; the wait gives up after 10 seconds.
        Dim Until As Date = Now.AddSeconds(10)
        Do While OnUi(Function() colEditing.Count) < 2 AndAlso Now < Until
            Threading.Thread.Sleep(100)
            Ui.Run(Sub() Application.DoEvents())
        Loop
        ' After a timeout there is no entry 2, so this lookup fails and ends the test.
        Return OnUi(Function() CType(colEditing(2), frmEditor))
    End Function

    <Fact>
    Public Sub DoubleClick_EditsAnIncludeOrStyleSheetNestedAndExitBringsTheParentBack()
        Dim Ed = Open("[include=header.inc]" & vbLf & "<link rel='stylesheet' href='/css/site.css'>" & vbLf)
        ' The stylesheet only has to exist by the time of the double-click, so it is written after
        ' Open.
        Directory.CreateDirectory(Path.Combine(Folder, "css"))
        File.WriteAllText(Path.Combine(Folder, "css", "site.css"), "body {}")
        ' "header" sits in the include tag and "site" in the stylesheet's href; each child is
        ' closed before the next word is tried.
        For Each Word In {"header", "site"}
            Dim Child As frmEditor = DoubleClickOn(Ed, Word)
            Assert.True(Child.Visible)
            Assert.Equal(If(Word = "site", "body {}", Env.Read(Folder, "Includes/header.inc")), Txt(Child))
            Prog.Click(Child.cmdExit)
            Assert.False(Child.Visible)
            ' Exit must take the child out of colEditing; if it stayed, the next DoubleClickOn
            ' would find two entries at once and return the old child.
            Assert.Equal(1, colEditing.Count)
            Assert.True(Ed.Visible)
        Next
    End Sub

    <Fact>
    Public Sub DoubleClick_ResolvesIncludeIfIncludeNotAndVarNames()
        Dim Lines As String() = {"[includeif lang,a.inc,b.inc]", "[includeif none,a.inc,b.inc]", "[includeif none,c.inc]",
            "[includenot lang,a.inc,b.inc]", "[includenot none,a.inc,b.inc]", "[include=news<lang>.inc]"}
        Dim Ed = Open("[var lang=en]" & vbLf & String.Join(vbLf, Lines))
        ' Each include holds its own relative name, so the text of the editor that opens tells
        ' which file the tag resolved to.
        For Each Name In {"Includes/a.inc", "Includes/b.inc", "Includes/c.inc", "Includes/newsen.inc"}
            File.WriteAllText(Path.Combine(Folder, Name), Name)
        Next
        Dim Opened As New List(Of String)
        For Each Line In Lines
            ' The whole tag is selected.
            Sel(Ed, Line)
            Ui.Run(Sub()
                       ' OnDoubleClick is raised directly, and the child's text is read in the
                       ' same call, before anything else can change colEditing.
                       Raise(Ed.txtMain, "OnDoubleClick", EventArgs.Empty)
                       Opened.Add(CType(colEditing(2), frmEditor).txtMain.Text)
                   End Sub)
            ' Exiting the child leaves the parent alone in colEditing, so on the next pass entry 2
            ' is the next tag's editor.
            Prog.Click(CType(colEditing(2), frmEditor).cmdExit)
        Next
        ' lang is declared (en) and none is not: includeif opens the first file when the variable
        ' is declared and the second when not, c.inc opens as the only file given, includenot
        ' reverses the choice, and news<lang>.inc becomes newsen.inc.
        Assert.Equal({"Includes/a.inc", "Includes/b.inc", "Includes/c.inc", "Includes/b.inc", "Includes/a.inc", "Includes/newsen.inc"}, Opened)
    End Sub

    <Fact>
    Public Sub Find_DialogNextPreviousF3AndShiftF3()
        Dim Ed = Open()
        ' Both are {start, 3}, for the first and second "<p>" in the sample.
        Dim First As Integer() = {At(Ed, "<p>"), 3}, Second As Integer() = {At(Ed, "<p>", 2), 3}
        ' Upper-case "<P>" must find "<p>", so the dialog's search ignores case by default.
        Ui.Run(Sub() FindOf(Ed).txtFind.Text = "<P>")
        Ui.Answer("Find Next", "Close")
        ' Find Next and then Close are answered in the dialog, which leaves the first match
        ' selected.
        Prog.Click(Ed.FindF3ToolStripMenuItem)
        Assert.Equal(First, Selected(Ed))
        Prog.Click(Ed.FindNextToolStripMenuItem)
        Assert.Equal(Second, Selected(Ed))
        Prog.Click(Ed.FindPreviousToolStripMenuItem)
        Assert.Equal(First, Selected(Ed))
        ' Real keys, after a click in the text: the keyboard must come back to it after the dialog.
        Mouse(Ed, First(0), "click 1 key F3")
        Assert.Equal(Second, Selected(Ed))
        ' Shift+F3 searches back from the second match to the first.
        Mouse(Ed, First(0), "key shift+F3")
        Assert.Equal(First, Selected(Ed))
    End Sub

    <Fact>
    Public Sub Find_AsksToWrapAndKeepsTheSelectionWhenDeclined()
        Dim Ed = Open()
        Dim Find As frmFind = FindOf(Ed)
        Ui.Run(Sub() Find.txtFind.Text = "<p>")
        ' The sample has two "<p>": the first and second clicks select them, and the third finds
        ' no more and asks to wrap.
        Prog.Click(Find.cmdFindNext)
        Prog.Click(Find.cmdFindNext)
        Ui.Answer("Yes")
        Prog.Click(Find.cmdFindNext)
        Assert.Contains("No more matches. Start at top?", Ui.Seen.Last())
        ' Yes starts again at the top, selecting the first "<p>".
        Assert.Equal({At(Ed, "<p>"), 3}, Selected(Ed))
        Ui.Answer("No")
        ' From the first match a backward search finds nothing, and No keeps that selection.
        Key(Ed, Keys.F3 Or Keys.Shift)
        Assert.Contains("No more matches. Start at end?", Ui.Seen.Last())
        Assert.Equal({At(Ed, "<p>"), 3}, Selected(Ed))
    End Sub

    <Fact>
    Public Sub Replace_ThenReplaceAllWithAndWithoutCaseAndRegex()
        Dim Ed = Open()
        Dim Find As frmFind = FindOf(Ed)
        Ui.Run(Sub()
                   Find.txtFind.Text = "<p>"
                   Find.txtReplace.Text = "<p class='x'>"
               End Sub)
        ' The first Replace only selects the match; the second replaces it and selects the next
        ' one.
        Prog.Click(Find.cmdReplace)
        Assert.Equal({At(Ed, "<p>"), 3}, Selected(Ed))
        Prog.Click(Find.cmdReplace)
        Assert.Contains("<p class='x'>Welcome", Txt(Ed))
        ' At reads the current text, so the expected start already allows for the longer
        ' replacement.
        Assert.Equal({At(Ed, "<p><a"), 3}, Selected(Ed))

        Ui.Run(Sub()
                   Find.txtFind.Text = "WELCOME TO"
                   Find.txtReplace.Text = "Hello"
                   ' With Case on, "WELCOME TO" does not match "Welcome to", so Replace All leaves
                   ' the text as it was.
                   Find.chkCase.Checked = True
               End Sub)
        Prog.Click(Find.cmdReplaceAll)
        Assert.Contains(">Welcome to [", Txt(Ed))
        Ui.Run(Sub() Find.chkCase.Checked = False)
        Prog.Click(Find.cmdReplaceAll)
        Assert.Contains(">Hello [", Txt(Ed))
        Ui.Run(Sub()
                   ' $1 holds "/" or nothing, so <h1> becomes <h2> and </h1> becomes </h2>.
                   Find.txtFind.Text = "<(/?)h1>"
                   Find.txtReplace.Text = "<$1h2>"
                   Find.chkRegex.Checked = True
               End Sub)
        Prog.Click(Find.cmdReplaceAll)
        Assert.Contains(vbLf & "<h2>[pagetitle]</h2>" & vbLf, Txt(Ed))
    End Sub

    <Fact>
    Public Sub UndoRedoKeysAndUpdateMarkup()
        Dim Ed = Open()
        Dim Original As String = Txt(Ed)
        Sel(Ed, "Welcome to")
        Prog.Click(Ed.tsbBold)
        Dim Bold As String = Txt(Ed)
        ' Ctrl+Z undoes the whole bold insertion in one step, and Ctrl+Y brings it back
        ' recoloured.
        Key(Ed, Keys.Control Or Keys.Z)
        Assert.Equal(Original, Txt(Ed))
        Key(Ed, Keys.Control Or Keys.Y)
        Assert.Equal(Bold, Txt(Ed))
        Assert.Equal(HtmlTagColour, ColourOf(Ed, "<b>"))
        ' Typing does not recolour; Update Markup does.
        Ui.Run(Sub()
                   Ed.txtMain.Select(0, 0)
                   ' Setting SelectedText puts text in the way typing does, without the toolbar's
                   ' recolouring.
                   Ed.txtMain.SelectedText = "<i>x</i>"
               End Sub)
        Assert.NotEqual(HtmlTagColour, ColourOf(Ed, "<i>"))
        Prog.Click(Ed.cmdUpdateMarkup)
        Assert.Equal(HtmlTagColour, ColourOf(Ed, "<i>"))
    End Sub

    <Fact>
    Public Sub SaveAndExit_WritesTheTemplateAsEditedAndClosesTheEditor()
        ' The em dash, the euro sign, a style block and a bare CSS line must all come back
        ' unchanged after saving.
        Dim Text As String = "<p>Price — 5 €</p>" & vbLf & "<style>p {}</style>" & vbLf & "p {}"
        Dim Ed = Open(Text)
        Sel(Ed, "Price")
        Prog.Click(Ed.tsbBold)
        ' Save writes the file and also closes the editor, which leaves colEditing empty.
        Prog.Click(Ed.cmdSave)
        Assert.Equal(Text.Replace("Price", "<b>Price</b>"), Env.Read(Folder, "Templates/index.template"))
        Assert.True(Ed.IsDisposed)
        Assert.Equal(0, colEditing.Count)
    End Sub

    <Fact>
    Public Sub Exit_AsksOnlyWhenChangedAndSavesNothing()
        Dim Ed = Open()
        ' An unchanged editor closes without any message, so the count of shown messages stays the
        ' same.
        Dim Seen As Integer = Ui.Seen.Count
        Prog.Click(Ed.cmdExit)
        Assert.True(Ed.IsDisposed)
        Assert.Equal(Seen, Ui.Seen.Count)

        Prog.SelectRows(Main, "index")
        Ed = OnUi(Function()
                      ' The private EditSelected opens the selected row's editor; it is entry 1
                      ' because the first editor was removed on exit.
                      CallPrivate(Main, "EditSelected")
                      Return CType(colEditing(1), frmEditor)
                  End Function)
        Dim Saved As String = Env.Read(Folder, "Templates/index.template")
        ' The horizontal rule makes a change, so Exit now asks before closing.
        Prog.Click(Ed.tsbHR)
        ' No keeps the editor open with its changes; Yes then closes it without writing the file.
        Ui.Answer("No")
        Prog.Click(Ed.cmdExit)
        Assert.Contains("You will lose your changes", Ui.Seen.Last())
        Assert.True(Ed.Visible)
        Ui.Answer("Yes")
        Prog.Click(Ed.cmdExit)
        Assert.True(Ed.IsDisposed)
        Assert.Equal(Saved, Env.Read(Folder, "Templates/index.template"))
    End Sub

    <Fact>
    Public Sub SaveAndGenerate_SavesAndBuildsThePage()
        Dim Ed = Open()
        Sel(Ed, "Welcome to")
        Prog.Click(Ed.tsbBold)
        Prog.Click(Ed.cmdGenerate)
        Assert.Contains("<b>Welcome to</b>", Env.Read(Folder, "Templates/index.template"))
        ' The built page has [SiteName] filled in from the project's globals.
        Assert.Contains("<p><b>Welcome to</b> The Sample Site.", Env.Read(Folder, "index.html"))
        Assert.True(Ed.Visible)

        ' A save that fails is reported, and neither builds the page nor closes the editor.
        File.Delete(Path.Combine(Folder, "Templates", "index.template"))
        ' A folder with the template's file name makes the write fail.
        Directory.CreateDirectory(Path.Combine(Folder, "Templates", "index.template"))
        ' With the page deleted, any build during the failed saves would show up as a new
        ' index.html.
        File.Delete(Path.Combine(Folder, "index.html"))
        Dim Seen As Integer = Ui.Seen.Count
        Prog.Click(Ed.cmdGenerate)
        Prog.Click(Ed.cmdSave)
        ' Each of the two clicks reports its failed save with exactly one message.
        Assert.Equal(Seen + 2, Ui.Seen.Count)
        Assert.False(File.Exists(Path.Combine(Folder, "index.html")))
        Assert.True(Ed.Visible)
    End Sub

    <Fact>
    Public Sub SaveAndPreview_SavesBuildsAndOpensThePage()
        Dim Ed = Open()
        Sel(Ed, "Welcome to")
        Prog.Click(Ed.tsbBold)
        Prog.Click(Ed.cmdPreview)
        Assert.Contains("<p><b>Welcome to</b> The Sample Site.", Env.Read(Folder, "index.html"))
        ' The page just built must be among what was opened.
        Assert.Contains(Path.Combine(Folder, "index.html"), Env.Opened())
    End Sub

    <Fact>
    Public Sub SaveAndUpload_BuildsThePageAndReachesTheUpload()
        Dim Ed = Open()
        ' OK answers the FTP configuration message; the page must already exist by then.
        Ui.Answer("OK")
        Prog.Click(Ed.cmdTemp)
        Assert.True(File.Exists(Path.Combine(Folder, "index.html")))
        Assert.Contains("Please specify your FTP configuration", Ui.Seen.Last())
    End Sub

    <Fact>
    Public Sub Markup_ColoursEachKindOfTag()
        ' Seen is cleared so the search below looks only at messages from this test.
        Ui.Seen.Clear()
        ' Every tag kind appears once, and the last line "<a href" is never closed.
        Dim Ed = Open("[var v=1]" & vbLf & "[includeif w,a.inc] [includenot w,a.inc] [tags=x] <b>bold</b> [v] [SiteName]" & vbLf &
                      "<font color='#F80'>short</font><font color=""#FF0800"">long</font><font color=red>named</font>" & vbLf &
                      "<a href='x.html'>link</a> <link href='s.css'> <!-- <h1>gone</h1> -->" & vbLf & "<a href")
        ' A link still being typed, with no ">" after it, is reported as unclosed.
        Assert.Contains(Ui.Seen, Function(s) s.Contains("HREF tags have not been closed"))
        Assert.Equal(IncludeIfColour, ColourOf(Ed, "[includeif w,a.inc]"))
        Assert.Equal(IncludeNotColour, ColourOf(Ed, "[includenot w,a.inc]"))
        Assert.Equal(TagColour, ColourOf(Ed, "[tags=x]"))
        Assert.True(Look(Ed, "bold").Font.Bold)
        ' Bold text keeps the window text colour; only its font is bold.
        Assert.Equal(SystemColors.WindowText.ToArgb(), ColourOf(Ed, "bold").ToArgb())
        Assert.Equal(VarUseColour, ColourOf(Ed, "[v]"))
        ' The global [SiteName] shows in the variable colour and in bold.
        Assert.Equal((VarUseColour, True), (ColourOf(Ed, "[SiteName]"), Look(Ed, "[SiteName]").Font.Bold))
        ' The three-digit "#F80" doubles each digit: F to FF (255), 8 to 88 (136), 0 to 00 (0).
        Assert.Equal(Color.FromArgb(255, 136, 0).ToArgb(), ColourOf(Ed, "short").ToArgb())
        Assert.Equal(Color.FromArgb(255, 8, 0).ToArgb(), ColourOf(Ed, "long").ToArgb())
        ' The named colour "red" is set as Color.Red itself, so plain equality holds.
        Assert.Equal(Color.Red, ColourOf(Ed, "named"))
        ' Link text is blue and underlined.
        Assert.Equal((Color.Blue, True), (ColourOf(Ed, "link"), Look(Ed, "link").Font.Underline))
        Assert.Equal(CSSColour, ColourOf(Ed, "s.css"))
        ' Commented-out markup is gray throughout, its tags included.
        Assert.Equal(Color.Gray, ColourOf(Ed, "<h1>gone</h1>"))
    End Sub
End Class
