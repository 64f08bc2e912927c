Imports LibSpacejockWin.Globals

''' <summary>
''' The Template, Tools, Debug and Help menus and Copy and Renumber, each run from its menu item on
''' a fresh copy of the sample project (templates about and index, includes header and footer).
''' </summary>
Public Class MenuTests
    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own copy of the sample.
    ''' </summary>
    Private ReadOnly P As String = CopySample()
    Private ReadOnly Folder As String = Path.GetDirectoryName(P)

    ''' <summary>
    ''' Inc("") gives the Includes folder itself.
    ''' </summary>
    Private Function Inc(Name As String) As String
        Return Path.Combine(Folder, "Includes", Name)
    End Function

    Private Function Tpl(Name As String) As String
        Return Path.Combine(Folder, "Templates", Name & ".template")
    End Function

    Private Function Text(Name As String) As String
        Return File.ReadAllText(Tpl(Name))
    End Function

    ''' <summary>
    ''' The names of the list rows in list order, joined by commas.
    ''' </summary>
    Private Shared Function Names(f As frmMain) As String
        Return String.Join(",", f.ListFiles.Items.Cast(Of Object).Select(Function(r) r.Text))
    End Function

    <Fact>
    Public Sub Template_RescanAddNewCopySelectedAndCreateMultiple()
        Dim f = Prog.Open(P)
        ' A template written after Open appears only once Rescan reads the folder again.
        File.WriteAllText(Tpl("later"), "x")
        Prog.Click(f.mnuRescan)
        Assert.Equal("about,index,later", Names(f))

        Ui.Drive(Sub() Prog.Click(f.mnuNewTemplate), Typed(Tpl("fresh")))
        ' A new template starts empty.
        Assert.Equal("", Text("fresh"))

        ' With no template focused there is nothing to copy, and no name is asked for.
        Ui.Run(Sub()
                   ' With no selection and no focused row, there is nothing to copy.
                   f.ListFiles.DeselectAll(False)
                   f.ListFiles.FocusedItem = Nothing
               End Sub)
        Dim Asked As Integer = Ui.Seen.Count
        Prog.Click(f.mnuCopyTemplate)
        Assert.Equal(Asked, Ui.Seen.Count)

        ' The copy takes the focused template's text and its compiled extension.
        Ui.Run(Sub() cProject.sSet("Ext_about", ".php"))
        Prog.SelectRows(f, "about")
        Ui.Drive(Sub() Prog.Click(f.mnuCopyTemplate), Typed(Tpl("about2")))
        Assert.Equal(Text("about"), Text("about2"))
        Assert.Equal(".php", cProject.sGet("Ext_about2", ""))

        ' Create Multiple starts from the values it remembers.
        Ui.Run(Sub()
                   ' Remembered values: numbers 2 to 3, the file pattern ch_*, and content in
                   ' which *N* and *N+1* stand for the number and the one after it.
                   cSettings.sSet("Template_Start", "2")
                   cSettings.sSet("Template_Last", "3")
                   cSettings.sSet("Template_File", "ch_*")
                   cSettings.sSet("Template_Content", "[var n=*N*][var next=*N+1*]")
               End Sub)
        Ui.Drive(Sub() Prog.Click(f.CreateMultipleToolStripMenuItem), Sub(d)
                                                                           Press("Create Templates")(d)
                                                                           d.Close()
                                                                       End Sub)
        ' For ch_3, *N* becomes 3 and *N+1* becomes 4; ch_2 is made as well.
        Assert.Equal("[var n=3][var next=4]", Text("ch_3"))
        ' The list is sorted by name and now holds every template made above.
        Assert.Equal("about,about2,ch_2,ch_3,fresh,index,later", Names(f))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Template_AddTextAndMergeOrRemoveTags()
        Dim f = Prog.Open(P)
        Prog.SelectRows(f, "about", "index")
        ' The text goes before the template's first line, followed by LF.
        Ui.Drive(Sub() Prog.Click(f.AddTextToSelectedToolStripMenuItem), Typed("<!-- top -->"))
        Assert.StartsWith("<!-- top -->" & vbLf & "[var pagetitle=About]", Text("about"))

        ' New tags are trimmed and joined to the existing ones without repeats or blanks.
        Ui.Drive(Sub() Prog.Click(f.AddTagsToSelectedTemplatesToolStripMenuItem), Typed(" news , ,home,sample"))
        ' Trimmed, with the blank entry dropped, the input gives news, home and sample; the tags
        ' line goes first, followed by a blank line.
        Assert.StartsWith("[Tags=home,sample,news]" & vbLf & vbLf & "<!-- top -->", Text("index"))
        Assert.StartsWith("[Tags=sample,news,home]", Text("about"))
        ' After the merge, about holds only one [Tags line.
        Assert.Single(Split(Text("about"), "[Tags").Skip(1))

        Prog.SelectRows(f, "about", "index")
        ' SAMPLE removes sample, so tag removal ignores case.
        Ui.Drive(Sub() Prog.Click(f.RemoveTagsFromSelectedTemplatesToolStripMenuItem), Typed("SAMPLE"))
        Assert.StartsWith("[Tags=home,news]", Text("index"))
        Assert.StartsWith("[Tags=news,home]", Text("about"))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Template_AddAndRemoveKeywords()
        ' The keywords line ends in CRLF.
        File.WriteAllText(Tpl("index"), "[var pagekeywords=a,b]" & vbCrLf & "<p>x</p>")
        Dim f = Prog.Open(P)
        Prog.SelectRows(f, "about", "index")
        Ui.Drive(Sub() Prog.Click(f.AddKeywordsToSelectedTemplatesToolStripMenuItem), Typed("b, c"))
        ' b is already there, so only c is added, and the line is followed by an extra CRLF.
        Assert.Equal("[var pagekeywords=a,b,c]" & vbCrLf & vbCrLf & "<p>x</p>", Text("index"))
        ' about has no keywords line, and none is added to it.
        Assert.DoesNotContain("pagekeywords", Text("about"))

        ' A one-row job before leaves the progress bar's maximum at 1; the removal still runs on
        ' both rows, and a template without keywords is left as it was.
        Prog.SelectRows(f, "about")
        Ui.Drive(Sub() Prog.Click(f.AddTextToSelectedToolStripMenuItem), Typed("<!-- -->"))
        Dim About As String = Text("about")
        Prog.SelectRows(f, "index", "about")
        Ui.Drive(Sub() Prog.Click(f.RemoveKeywordFromSelectedTemplatesToolStripMenuItem), Typed("B"))
        ' Only b goes, matched regardless of case, which leaves a,c.
        Assert.Equal("[var pagekeywords=a,c]" & vbLf & vbLf & vbCrLf & vbCrLf & "<p>x</p>", Text("index"))
        Assert.Equal(About, Text("about"))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Tools_AddTitlesAltsAndTidyMeta()
        ' An image without alt and a keywords meta with spaces and a dot.
        File.AppendAllText(Tpl("about"), "<img src=""pics/logo.png"" border=0><META name=""keywords"" content=""a, b., c"">")
        File.AppendAllText(Inc("footer.inc"), "<a href=""x.html"">Go<BR>on!</a>")
        Dim f = Prog.Open(P)
        ' Three Yes answers, one for each of the three tools.
        Ui.Answer("Yes", "Yes", "Yes")
        Prog.Click(f.mnuAddTitlesToLinks)
        Prog.Click(f.mnuAddAltToImages)
        Prog.Click(f.mnuTidyMeta)
        Assert.Contains("<a href=""about.html"" title='About this site'>", Text("index"))
        ' The title is built from the link text: the <BR> becomes a space and the "!" is dropped.
        Assert.Contains("<a href=""x.html"" title='Go on'>", File.ReadAllText(Inc("footer.inc")))
        ' The alt is the image's file name.
        Assert.Contains("<img src=""pics/logo.png"" border=0 alt='logo.png'>", Text("about"))
        ' Spaces and dots are removed from the keywords, so "a, b., c" becomes "a,b,c".
        Assert.Contains("content=""a,b,c"">", Text("about"))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Tools_SearchAndReplace()
        Dim f = Prog.Open(P)
        ' Set inside the dialog handler and checked after it returns.
        Dim Initial As String = "", Status As String = ""
        ' Replace in the Templates folder, confirm and leave.
        Ui.Drive(Sub() Prog.Click(f.mnuReplace),
                 Sub(d)
                     Dim r = CType(d, frmReplace)
                     Initial = r.txtSourcePath.Text
                     r.cmdTemplates.PerformClick()
                     r.txtOld.Text = "welcome"
                     r.txtNew.Text = "Hello"
                     r.cmdGo.PerformClick()
                     Status = r.lblStatus.Text
                     r.cmdQuit.PerformClick()
                 End Sub, Press("Yes"))
        ' The dialog starts on the Includes folder.
        Assert.Equal(Inc(""), Initial)
        ' Only index holds "welcome", matched regardless of case.
        Assert.Equal("Replaced data in 1 files", Status)
        Assert.Contains("<p>Hello to [SiteName].", Text("index"))
        ' The folder last searched is remembered in the project.
        Assert.Equal(Path.Combine(Folder, "Templates"), cProject.sGet("SearchSourcePath", ""))
        ' Quit hides the dialog; the main window must be usable again.
        Assert.True(f.Enabled)
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub SearchAndReplace_PickFolderFindOnlyWildcardAndRecursive()
        Dim f = Prog.Open(P)
        Dim r As frmReplace = Nothing
        Ui.Run(Sub()
                   ' The dialog is opened directly rather than from the menu.
                   r = New frmReplace
                   r.Show()
               End Sub)
        ' The folder picker opens on Desktop, whose first folder is the home folder.
        Ui.Drive(Sub() Prog.Click(r.cmdPickPath),
                 Sub(d)
                     Dim t = Ui.AllControls(d).OfType(Of TreeView).First()
                     ' The first child of the first node is picked.
                     t.SelectedNode = t.Nodes(0).Nodes(0)
                     Press("OK")(d)
                 End Sub)
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), r.txtSourcePath.Text)
        Ui.Run(Sub()
                   r.txtSourcePath.Text = Folder
                   r.chkRecursive.Checked = True
                   r.chkWildCard.Checked = True
                   r.txtOld.Text = "<h1>*</h1>"
                   r.txtNew.Text = "<h2 id=x>*</h2>"
               End Sub)
        ' Find Only counts matches without changing files, so about still has its h1.
        Prog.Click(r.cmdFindOnly)
        ' about and index each hold an <h1>; they are found in the Templates subfolder because
        ' Recursive is on.
        Assert.Equal("Found data in 2 files", r.lblStatus.Text)
        Assert.Contains("<h1>About {SiteName}</h1>", Text("about"))
        Ui.Answer("Yes")
        Prog.Click(r.cmdGo)
        Assert.Contains("<h2 id=x>About {SiteName}</h2>", Text("about"))
        Assert.Contains("<h2 id=x>[pagetitle]</h2>", Text("index"))
        Ui.Answer("OK")
        Prog.Click(r.cmdList)
        ' The list gives the file names, each followed by ", ".
        Assert.Contains("Replaced data in these files: " & vbNewLine & "about.template, index.template, ", Ui.Seen.Last())
        ' Without Recursive only the project folder's own files are searched.
        r.chkRecursive.Checked = False
        Prog.Click(r.cmdFindOnly)
        ' The templates lie in a subfolder, so none is found.
        Assert.Equal("Found data in 0 files", r.lblStatus.Text)
        Ui.Answer("OK")
        ' A search that starts with the wildcard is refused.
        Ui.Run(Sub() r.txtOld.Text = "*h2")
        Prog.Click(r.cmdFindOnly)
        Assert.Contains("Wildcard cannot be first or last character in search string", Ui.Seen.Last())

        ' Every match is replaced, whatever its case; a replacement without a wildcard replaces the
        ' whole match; a wildcard only in the replacement is refused.
        Dim Other As String = NewFolder()
        File.WriteAllText(Path.Combine(Other, "w.txt"), "<h1>a</h1><H1>b</H1>")
        ' Traced on "<h1>a</h1><H1>b</H1>": both cases match, giving "[a][b]"; "[*]" to "T"
        ' replaces each whole match, giving "TT"; "x*y" has a wildcard only in the replacement, so
        ' it is refused and the file stays "TT".
        For Each Pair In {({"<h1>*</h1>", "[*]"}, "[a][b]"), ({"[*]", "T"}, "TT"), ({"T", "x*y"}, "TT")}
            Ui.Run(Sub()
                       r.txtSourcePath.Text = Other
                       r.txtOld.Text = Pair.Item1(0)
                       r.txtNew.Text = Pair.Item1(1)
                   End Sub)
            Ui.Answer("Yes")
            Prog.Click(r.cmdGo)
            Assert.Equal(Pair.Item2, File.ReadAllText(Path.Combine(Other, "w.txt")))
        Next
        Assert.Contains("needs one in the search string", Ui.Seen.Last())
        Prog.Close(r)
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Tools_ListOutboundLinksAndCssFiles()
        ' One outbound link and one link to a page of the site.
        File.AppendAllText(Tpl("about"), "<a href=""http://other.example/x"">Other</a><a href=""index.html"">Home</a>")
        File.WriteAllText(Path.Combine(Folder, "site.css"), "")
        Dim f = Prog.Open(P)
        ' The log of opened files is deleted so the check below sees only what this test opens.
        File.Delete(OpenedLog)
        ' The pages are built first; the report is headed by built page names such as about.html.
        Prog.CallPrivate(f, "Generate", False)
        Prog.Click(f.ListOutboundLinksToolStripMenuItem)
        Dim Report As String = Path.Combine(Datapath, "links.html")
        Assert.Contains(Report, Env.Opened())
        Assert.Contains("<h1>about.html</h1>" & vbLf & "<p>" & vbLf & "<a href=""http://other.example/x"">Other</a><br>", File.ReadAllText(Report))
        ' The link to index.html is internal, so it is not listed.
        Assert.DoesNotContain("index.html", File.ReadAllText(Report))

        ' site.css in the project folder is the first item of the CSS files menu.
        Ui.Run(Sub() f.mnuCSSFiles.DropDownItems(0).PerformClick())
        Assert.Contains(Path.Combine(Folder, "site.css"), Env.Opened())
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Tools_EditGlobalVariables()
        Dim f = Prog.Open(P)
        Prog.Click(f.EditGlobalVariablesToolStripMenuItem)
        ' The newest global variables window is the one just opened.
        Dim g = Application.OpenForms.OfType(Of frmGlobalVar).Last()
        Assert.Equal("SiteName, The Sample Site", g.TextBox1.Text.Trim())
        ' Its buttons keep the designer's height, which shows their captions.
        Assert.All({g.cmdApply, g.cmdSaveExit}, Sub(b) Assert.True(b.Height >= 26, b.Text))
        Ui.Run(Sub() g.TextBox1.Text = "[var SiteName=New Name]" & vbLf & "Other, a,b")
        ' Stripvar turns "[var SiteName=New Name]" into "SiteName, New Name" and leaves other
        ' lines as they are.
        Prog.Click(g.StripvarToolStripMenuItem)
        Prog.Click(g.cmdApply)
        ' Apply writes each line followed by a line break; carriage returns are dropped before
        ' comparing.
        Assert.Equal("SiteName, New Name" & vbLf & "Other, a,b" & vbLf, Read(Folder, "yGen_Globals.txt").Replace(vbCr, ""))
        Ui.Run(Sub() g.TextBox1.Text = "SiteName, Last")
        Prog.Click(g.cmdSaveExit)
        ' Save and Exit writes the file and hides the window.
        Assert.False(g.Visible)
        Assert.StartsWith("SiteName, Last", Read(Folder, "yGen_Globals.txt"))
        Ui.Answer("OK")
        Prog.Click(g.AboutToolStripMenuItem)
        Assert.Contains("global to the project", Ui.Seen.Last())
        Prog.Close(g)
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Tools_SettingsContentCreatorAndArchiveUnusedIncludes()
        File.WriteAllText(Inc("unused.inc"), "x")
        Dim f = Prog.Open(P)
        Ui.Drive(Sub() Prog.Click(f.mnuSettings),
                 Sub(d)
                     ' The site URL is saved with a trailing slash.
                     CType(d, frmSettings).txtWebUrl.Text = "http://site.example"
                     Press("OK")(d)
                 End Sub)
        Assert.Contains("WEBSITEURL=http://site.example/", File.ReadAllText(P))

        ' Exit answers the Content Creator message.
        Ui.Answer("Exit")
        Prog.Click(f.mnuContentCreator)
        Assert.StartsWith("Content Creator:", Ui.Seen.Last())

        ' A build runs first; its autositemap.inc is not included anywhere either.
        Ui.Answer("OK")
        Prog.Click(f.ArchiveUnusedIncludeFilesToolStripMenuItem)
        Assert.Contains("Moved 2 unused files", Ui.Seen.Last())
        ' The unused include is moved to Archive, while the used header.inc stays.
        Assert.True(File.Exists(Path.Combine(Folder, "Archive", "unused.inc")))
        Assert.False(File.Exists(Inc("unused.inc")))
        Assert.True(File.Exists(Inc("header.inc")))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Debug_LogUnusedVariablesCopyTitleAndFixup()
        ' spare is declared but used nowhere; plain has two includes and bare has none.
        File.AppendAllText(Tpl("about"), "[var spare=1]")
        File.WriteAllText(Tpl("plain"), "[include=header.inc]" & vbLf & "[include=content_x.inc]" & vbLf)
        File.WriteAllText(Tpl("bare"), "<p>x</p>" & vbLf)
        Dim f = Prog.Open(P)
        File.Delete(OpenedLog)
        Prog.Click(f.ViewLogFileToolStripMenuItem)
        ' The current log file is opened.
        Assert.Contains(cLog.CurrentLogFilename, Env.Opened())

        Ui.Answer("OK")
        Prog.Click(f.ViewUnusedVariablesToolStripMenuItem)
        ' Before any build there are no unused variables to report.
        Assert.Contains("No unused variables", Ui.Seen.Last())
        Prog.CallPrivate(f, "Generate", False)
        Prog.Click(f.ViewUnusedVariablesToolStripMenuItem)
        Assert.Contains(Path.Combine(Datapath, "UnusedVars.txt"), Env.Opened())
        ' After the build, spare is the only unused variable.
        Assert.Equal("spare", File.ReadAllText(Path.Combine(Datapath, "UnusedVars.txt")).Trim())

        ' plain.html gives its template the title, description and keywords.
        File.WriteAllText(Path.Combine(Folder, "plain.html"), "<title>T1</title><META name=""description"" content=""D1"" /><META name=""keywords"" content=""k1,k2"" />")
        Dim About As String = Text("about")
        Ui.Answer("Yes")
        Prog.Click(f.CopyTitleDescKWToTemplateToolStripMenuItem)
        ' The three var lines go first, each ending in CRLF, then a blank line, and header.inc is
        ' replaced by header_withvars.inc.
        Assert.Equal("[var pagetitle=T1]" & vbCrLf & "[var pagedesc=D1]" & vbCrLf & "[var pagekeywords=k1,k2]" & vbCrLf & vbCrLf & "[include=header_withvars.inc]" & vbLf & "[include=content_x.inc]" & vbLf, Text("plain"))
        Assert.Equal(About, Text("about"))

        ' PerformClick does nothing while the item is disabled.
        Ui.Run(Sub() f.FixupAllToolStripMenuItem.PerformClick())
        ' The last include, content_x.inc, becomes a Content_File var, and Content_Common.inc is
        ' included at the end.
        Assert.EndsWith("[var Content_File=content_x]" & vbLf & vbLf & "[include=Content_Common.inc]", Text("plain"))
        ' In about the last include is footer.inc, and the later [var spare=1] line keeps its
        ' place after the new var.
        Assert.EndsWith("[var Content_File=footer]" & vbLf & "[var spare=1]" & vbLf & vbLf & "[include=Content_Common.inc]", Text("about"))
        ' A template without an include line is left as it was.
        Assert.Equal("<p>x</p>" & vbLf, Text("bare"))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Help_AboutCommandLineAndWebPages()
        Dim f = Prog.Open(P)
        Ui.Answer("OK", "OK")
        Prog.Click(f.mnuAbout)
        ' The about message must carry a version of the form digits, dot, digits.
        Assert.Matches("^About yGen2: .*Version \d+\.\d+", Ui.Seen.Last())
        Prog.Click(f.mnuHelpFile)
        Assert.Contains("Usage: yGen2 /AUTO project.ygen2 [/GEN TemplateFile1", Ui.Seen.Last())
        File.Delete(OpenedLog)
        ' Four web pages from the Help menu.
        For Each Item In {f.QuickstartGuideToolStripMenuItem, f.mnuYgenSite, f.mnuSpacejockSite, f.WhyFreeToolStripMenuItem}
            Prog.Click(Item)
        Next
        Threading.Thread.Sleep(1000)
        Dim Urls = Env.Opened().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(4, Urls.Distinct().Count())
        Assert.All(Urls, Sub(u) Assert.StartsWith("http://", u))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub CopyAndRenumber_CopiesTheNumberedFiles()
        ' Three files named with @@@, each holding @@-1, @@@ and @@+1.
        For Each Name In {"Hal1Sample_@@@.template", "content_Hal1Sample_@@@.inc", "header_Hal1Sample_@@@.inc"}
            File.WriteAllText(Path.Combine(Folder, Name), "p@@-1 n@@@ x@@+1")
        Next
        Dim f = Prog.Open(P)
        Assert.False(f.cmdCopyRenum.Visible) ' shown only under a debugger
        Ui.Answer("Yes", "OK")
        ' Yes confirms, and OK dismisses the result message.
        Prog.Click(f.cmdCopyRenum)
        Assert.Contains("New files created", Ui.Seen.Last())
        ' Traced for number 1: @@@ gives 01, @@-1 gives 00 and @@+1 gives 02, always in two
        ' digits; number 10 gives 09, 10 and 11.
        Assert.Equal("p00 n01 x02", Read(Folder, "Hal1Sample_01.template"))
        Assert.Equal("p09 n10 x11", Read(Folder, "content_Hal1Sample_10.inc"))
        Assert.Equal("p52 n53 x54", Read(Folder, "header_Hal1Sample_53.inc"))
        ' Copies run up to number 53 for each of the three files: 53 × 3 = 159 copies plus the
        ' three originals makes 162 files.
        Assert.Equal(53 * 3 + 3, Directory.GetFiles(Folder, "*Hal1Sample_*").Length)
        Prog.Close(f)
    End Sub
End Class
