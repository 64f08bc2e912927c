''' <summary>
''' Small projects written by the tests: settings lines, then pairs of relative path and content.
''' </summary>
Friend Module GenProject
    ''' <summary>
    ''' Makes a new project in its own folder and returns the path of its project file, p.yGen2;
    ''' Files alternates a relative path and its content, so it must hold an even count.
    ''' </summary>
    Friend Function Make(Settings As String, ParamArray Files() As String) As String
        Dim Folder As String = NewFolder()
        ' The fixed settings come first, extension .html and the site URL, then the test's own
        ' lines, all joined by LF.
        File.WriteAllText(Path.Combine(Folder, "p.yGen2"), "Extension=.html" & vbLf & "WEBSITEURL=http://www.example.com/" & vbLf & Settings)
        ' Every project gets one global, Site, with the value My Site.
        File.WriteAllText(Path.Combine(Folder, "yGen_Globals.txt"), "Site, My Site" & vbLf)
        For i As Integer = 0 To Files.Length - 1 Step 2
            Dim Target As String = Path.Combine(Folder, Files(i))
            ' Folders such as Templates or Includes are created as the paths need them.
            Directory.CreateDirectory(Path.GetDirectoryName(Target))
            File.WriteAllText(Target, Files(i + 1))
        Next
        Return Path.Combine(Folder, "p.yGen2")
    End Function

    ''' <summary>
    ''' Gives Nothing for a page that does not exist, so tests can assert that a page was not built.
    ''' </summary>
    Friend Function Page(Project As String, Name As String) As String
        Dim f As String = Path.Combine(Path.GetDirectoryName(Project), Name)
        Return If(File.Exists(f), File.ReadAllText(f), Nothing)
    End Function
End Module

Public Class GenerateTests
    <Fact>
    Public Sub GenerateAll_BuildsPagesNewsSitemapAndRunsTheAfterCommand()
        Dim p As String = Make("RunAfterCompile=after-compile.sh" & vbLf & "CC_1=CC1" & vbLf & "CC1_INCFILE_1=newslist.inc" & vbLf &
            "CC1_OUTER_1=outer.txt" & vbLf & "CC1_INNER_1=inner.txt" & vbLf & "CC1_COUNT_1=-1",
            "Templates/page.template", "[var pagetitle=Page]" & vbLf & "[var lang=en]" & vbLf & "[include=head.inc]" & vbLf &
                "<p>{pagetitle} [Site] $PAGEURL \[pagetitle\]</p>" & vbLf & "[include=menu_<lang>.inc]" & vbLf & "[include=newslist.inc]" & vbLf & "[include=missing.inc]",
            "Templates/news0001.template", "[include=content_news0001.inc]",
            "Includes/head.inc", "<title>[pagetitle]</title>",
            "Includes/menu_en.inc", "MENU-EN",
            "Includes/content_news0001.inc", "<!-- title -->First story<!-- end title -->",
            "ContentCreator/outer.txt", "<ul>$inner$</ul>",
            "ContentCreator/inner.txt", "<li>$NewsTitle$</li>")
        Dim f = Prog.Open(p)
        Env.Opened()
        Ui.Seen.Clear()
        Ui.Answer("OK")
        Prog.Click(f.cmdGenAll)
        ' Traced: head.inc gives the title; {pagetitle} is Page, [Site] is the global My Site,
        ' $PAGEURL is page.html and the escaped \[pagetitle\] stays literal; menu_<lang> resolves
        ' to menu_en.inc; the news list wraps the story's title, taken from between its title
        ' markers, in outer and inner; the var lines and the missing include give no output.
        Assert.Equal("<title>Page</title>" & vbLf & "<p>Page My Site page.html [pagetitle]</p>" & vbLf & "MENU-EN" & vbLf & "<ul><li>First story</li></ul>", Page(p, "page.html"))
        Assert.Contains(Ui.Seen, Function(s) s.Contains("missing.inc not found in page.template"))
        ' The missing include is created as an empty file.
        Assert.Equal("", Page(p, "Includes/missing.inc"))
        ' The sitemap lists the site root and then every built page in name order, one per line.
        Assert.Equal("http://www.example.com/|http://www.example.com/news0001.html|http://www.example.com/page.html|",
                     Page(p, "Includes/autositemap.inc").Replace(vbCr, "").Replace(vbLf, "|"))
        Assert.Contains("after-compile.sh", Env.Opened())
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub GenerateSelected_BuildsOnlyTheSelectedPages()
        Dim p As String = Make("", "Templates/a.template", "A", "Templates/b.template", "B", "Templates/c.template", "C")
        Dim f = Prog.Open(p)
        ' Only a and c are selected, so b.html must stay absent.
        Prog.SelectRows(f, "a", "c")
        Prog.Click(f.cmdGenSelected)
        Assert.Equal("A", Page(p, "a.html"))
        Assert.Null(Page(p, "b.html"))
        Assert.Equal("C", Page(p, "c.html"))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Stop_EndsTheRunAfterThePageBeingBuilt()
        ' t1 includes a file that does not exist, which brings up a message while the run is on
        ' its first page.
        Dim Files As New List(Of String) From {"Templates/t1.template", "[include=missing.inc]"}
        For i As Integer = 2 To 8
            Files.AddRange({"Templates/t" & i & ".template", "T" & i})
        Next
        Dim p As String = Make("", Files.ToArray())
        Dim f = Prog.Open(p)
        ' Counts how many of t1 to t8 have a built page.
        Dim Built = Function() Enumerable.Range(1, 8).Count(Function(i) Page(p, "t" & i & ".html") IsNot Nothing)
        ' Stop is clicked while the first page's missing-include message is up; that page, empty, is
        ' still written.
        Ui.Drive(Sub() Prog.Click(f.cmdGenAll),
                 Sub(m)
                     ' Stop is clicked while the message is up; OK then dismisses it.
                     Prog.Click(f.cmdStopCompile)
                     Press("OK")(m)
                 End Sub)
        Assert.Equal(1, Built())
        ' The run has ended, so Stop is disabled, and a second run without it builds all eight
        ' pages.
        Assert.False(f.cmdStopCompile.Enabled)
        Prog.Click(f.cmdGenAll)
        Assert.Equal(8, Built())
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub PreviewLocal_BuildsTheFocusedPageAndOpensIt()
        ' A name with a dot keeps it in the page name, home.en.html.
        Dim p As String = Make("", "Templates/home.en.template", "Hello [Site]", "Templates/z.template", "Z")
        Dim f = Prog.Open(p)
        Prog.SelectRows(f, "home.en")
        Env.Opened()
        Prog.Click(f.cmdPreview)
        Assert.Equal("Hello My Site", Page(p, "home.en.html"))
        ' Only the focused page is built and opened, so z.html stays absent.
        Assert.Equal(Path.Combine(Path.GetDirectoryName(p), "home.en.html"), Env.Opened().Trim())
        Assert.Null(Page(p, "z.html"))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Variables_PageOverGlobalNestedLaterDeclarationsIncludesRandomAndConstants()
        Dim p As String = Make("", "Templates/v.template", "[var Site=Local][var n=1][var n=2][var greet=Hello {who}][var who=World]" &
                "[var dice=Random(4,4)][include=setvar.inc][Site]|[n]|[greet]|[dice]|[unknown]|{fromInc}|$FULLURL|[n ]|$FILECREATE",
            "Includes/setvar.inc", "[var fromInc=inc]")
        Dim f = Prog.Open(p)
        ' The create placeholder gives the template's date and time, minutes included.
        File.SetLastWriteTime(Path.Combine(Path.GetDirectoryName(p), "Templates", "v.template"), New Date(2020, 1, 2, 3, 4, 5))
        cGen.ParseTemplateFile(Path.Combine(Path.GetDirectoryName(p), "Templates", "v.template"), True)
        ' Traced: the page's Site overrides the global; n takes its last value, 2; {who} in greet
        ' resolves though who is declared later; Random(4,4) can only give 4; [unknown] stays as
        ' written; {fromInc} comes from the include; $FULLURL joins the site URL and v.html; [n ]
        ' is read as n; the date 2020-01-02 03:04:05 gives 20200102;03040000, without the seconds.
        Assert.Equal("Local|2|Hello World|4|[unknown]|inc|http://www.example.com/v.html|2|20200102;03040000", Page(p, "v.html"))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub IncludeIfAndIncludeNot_BothWaysWithAndWithoutASecondFile()
        Dim p As String = Make("", "Templates/i.template", "[var on=1][includeif on,a.inc]|[includeif off,a.inc]|[includeif off,a.inc,b.inc]|" &
                "[includenot on,a.inc]|[includenot on,a.inc,b.inc]|[includenot off,a.inc]", "Includes/a.inc", "A", "Includes/b.inc", "B")
        Dim f = Prog.Open(p)
        cGen.ParseTemplateFile(Path.Combine(Path.GetDirectoryName(p), "Templates", "i.template"), True)
        ' With on declared and off not: includeif on gives A, includeif off gives nothing or, with
        ' a second file, B; includenot on gives nothing or B, and includenot off gives A.
        Assert.Equal("A||B||B|A", Page(p, "i.html"))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Extensions_PageSettingElseProjectElseHtml()
        ' special has its own .php, blank an empty value and my.page .asp.
        Dim p As String = Make("Ext_special=.php" & vbLf & "Ext_blank=" & vbLf & "Ext_my.page=.asp", "Templates/x.template", "X")
        Dim f = Prog.Open(p)
        Dim Dir As String = Path.GetDirectoryName(p)
        ' plain has no page setting, so the project's .html is used.
        Assert.Equal(Path.Combine(Dir, "plain.html"), cGen.BuildWebFilename("plain.template"))
        Assert.Equal(Path.Combine(Dir, "special.php"), cGen.BuildWebFilename("special.template"))
        ' An empty page setting, as an empty Extension box saves it, falls back to the project's.
        Assert.Equal(Path.Combine(Dir, "blank.html"), cGen.BuildWebFilename("blank.template"))
        ' Only the .template ending is replaced, so my.page keeps its dot.
        Assert.Equal(Path.Combine(Dir, "my.page.asp"), cGen.BuildWebFilename("my.page.template"))
        cProject.sSet("Extension", ".htm")
        Assert.Equal(Path.Combine(Dir, "plain.htm"), cGen.BuildWebFilename("plain.template"))
        ' With no project Extension left, the extension falls back to .html.
        cProject.DeleteSettingByName("Extension")
        Assert.Equal(".html", cGen.CompiledExtension("plain.template"))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub FixupCode_TurnsTheLastIncludeIntoContentFileOnce()
        ' The last include, here in upper case, becomes a Content_File var named after the file
        ' without .inc; the four line breaks after it shrink to two, and an include of
        ' Content_Common.inc is added at the end after a blank line.
        Dim Fixed As String = modSubs.FixupCode("a" & vbLf & "[include=Head.inc]" & vbLf & "[INCLUDE=Menu.inc]" & vbLf & vbLf & vbLf & vbLf & "b")
        Assert.Equal("a" & vbLf & "[include=Head.inc]" & vbLf & "[var Content_File=Menu]" & vbLf & vbLf & "b" & vbLf & vbLf & "[include=Content_Common.inc]", Fixed)
        ' Running it again on its own output changes nothing.
        Assert.Equal(Fixed, modSubs.FixupCode(Fixed))
    End Sub
End Class
