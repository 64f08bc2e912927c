''' <summary>
''' Tests the page metadata tab, the keyword generator and the file filter of the main form. Each
''' test builds its own project with Make and opens the form with Prog.Open. It edits text boxes
''' inside Ui.Run, selects list rows and clicks buttons through Prog. It then checks the results by
''' reading template files, generated pages and the project file back with Page. Every test ends
''' with Prog.Close.
''' </summary>
Public Class MetaTests
    ''' <summary>
    ''' Page a has a title, a description, keywords and tags, while page b has no keywords line, so
    ''' b's keywords read empty and a save inserts that line at the top of b.
    ''' </summary>
    Private Shared Function TwoPages() As String
        Return Make("", "Templates/a.template", "[var pagetitle=A title]" & vbLf & "[var pagedesc=A desc]" & vbLf & "[var pagekeywords=k1,k2]" & vbLf & "[Tags=red,blue]" & vbLf & "A body",
                    "Templates/b.template", "[var pagetitle=B title]" & vbLf & "[var pagedesc=B desc]" & vbLf & "[Tags=green]" & vbLf & "B body")
    End Function

    <Fact>
    Public Sub MetaTab_ShowsTheFocusedPageAndSaveWritesItsTitleAndTheSelectedPagesKeywordsTagsAndExtension()
        Dim p As String = TwoPages()
        Dim f = Prog.Open(p)
        ' Both rows stay selected for the save, and the fields expected next are b's, the first
        ' row named here.
        Prog.SelectRows(f, "b", "a")
        Assert.Equal({"B title", "B desc", "", "green", ""}, {f.txtPageTitle.Text, f.txtDesc.Text, f.txtKeywords.Text, f.txtTags.Text, f.txtExt.Text})
        Ui.Run(Sub()
                   f.txtPageTitle.Text = "New B"
                   f.txtDesc.Text = "New desc"
                   f.txtKeywords.Text = "x; y"
                   f.txtTags.Text = "blue; white"
                   f.txtExt.Text = ".php"
               End Sub)
        ' Per the expected text, "x; y" is stored as x,y on every selected page, while title and
        ' description go only to b. Tags are merged per page without duplicates: b's green gains
        ' blue and white, and a's red,blue gains only white. The extension is written to the
        ' project as Ext_<key>.
        Prog.Click(f.cmdSetExt)
        Assert.Equal("[var pagekeywords=x,y]" & vbLf & vbLf & "[var pagetitle=New B]" & vbLf & "[var pagedesc=New desc]" & vbLf & "[Tags=green,blue,white]" & vbLf & "B body",
                     Page(p, "Templates/b.template"))
        Assert.Equal("[var pagetitle=A title]" & vbLf & "[var pagedesc=A desc]" & vbLf & "[var pagekeywords=x,y]" & vbLf & "[Tags=red,blue,white]" & vbLf & "A body", Page(p, "Templates/a.template"))
        Assert.Contains("Ext_a=.php", Page(p, "p.yGen2"))
        Assert.Contains("Ext_b=.php", Page(p, "p.yGen2"))
        ' X resets the selected pages to the project's extension.
        Prog.SelectRows(f, "b")
        ' Only the selected page's Ext_ entry is removed, so a keeps .php.
        Prog.Click(f.cmdClearExt)
        Assert.DoesNotContain("Ext_b", Page(p, "p.yGen2"))
        Assert.Contains("Ext_a=.php", Page(p, "p.yGen2"))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub SaveAndNext_SavesThenMovesToTheNextPage()
        Dim p As String = TwoPages()
        Dim f = Prog.Open(p)
        Prog.SelectRows(f, "a")
        Ui.Run(Sub() f.txtPageTitle.Text = "Saved")
        Prog.Click(f.cmdSaveAndNext)
        Assert.Contains("[var pagetitle=Saved]", Page(p, "Templates/a.template"))
        ' After the save, the next row becomes both focused and the only selection, and its fields
        ' are loaded.
        Assert.Equal("b", f.ListFiles.FocusedItem.Key)
        Assert.Equal({"b"}, f.ListFiles.SelectedItems.Select(Function(r) r.Key))
        Assert.Equal("B title", f.txtPageTitle.Text)
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub SingleSelection_TagsReplacedAndKeywordsSavedAfterAnEmptySaveReachThePage()
        Dim p As String = Make("", "Templates/a.template", "[Tags=red,blue]" & vbLf & "<meta content=""[pagekeywords]"">")
        Dim f = Prog.Open(p)
        Prog.SelectRows(f, "a")
        ' This first save is made with empty fields.
        Prog.Click(f.cmdSetExt)
        Ui.Run(Sub()
                   f.txtKeywords.Text = "k1; k2"
                   f.txtTags.Text = "white"
               End Sub)
        ' With a single page selected, the tags are replaced rather than merged, so red,blue
        ' becomes just white.
        Prog.Click(f.cmdSetExt)
        Assert.Equal("[var pagekeywords=k1,k2]" & vbLf & vbLf & "[Tags=white]" & vbLf & "<meta content=""[pagekeywords]"">", Page(p, "Templates/a.template"))
        ' Generating replaces the [pagekeywords] placeholder with the stored comma list.
        Prog.Click(f.cmdGenSelected)
        Assert.Equal("<meta content=""k1,k2"">", Page(p, "a.html"))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub KeywordGenerator_SuggestAndMoreListBodyWordsAndSetCopiesThem()
        ' Ignoring case, garden occurs four times and roses twice in the body, while tulips and
        ' daisy occur once each. The title words and the link text are expected to be left out.
        Dim p As String = Make("", "Templates/s.en.template", "<html><head><title>Head Head</title></head><body><p>Garden roses, garden ROSES. Garden tulips daisy garden" &
                                   " <a href=""x.html"">linkword linkword</a></p></body></html>")
        Dim f = Prog.Open(p)
        ' The suggestions box leaves its three buttons uncovered.
        Ui.Run(Sub() f.TabControl1.SelectedTab = f.TabPage2)
        Assert.All({f.cmdSuggest, f.Button3, f.cmdSetKwd}, Sub(b) Assert.False(b.Bounds.IntersectsWith(f.txtSuggested.Bounds), b.Text))
        Prog.SelectRows(f, "s.en")
        Prog.Click(f.cmdSuggest)
        ' Suggest generates the page before it scans it.
        Assert.NotNull(Page(p, "s.en.html"))
        Assert.Equal("Garden,roses", f.txtSuggested.Text)
        Ui.Run(Sub() f.txtSuggested.Text = "")
        ' Garden's count of four still qualifies, but the two hits for roses no longer do.
        Prog.Click(f.Button3)
        ' More scans again with a threshold two higher, and lists each word once.
        Assert.Equal("Garden", f.txtSuggested.Text)
        Ui.Run(Sub() f.txtSuggested.Text = "Garden,roses")
        Prog.Click(f.cmdSetKwd)
        ' Set turns the comma list into the "; "-separated form used by the keywords box.
        Assert.Equal("Garden; roses", f.txtKeywords.Text)
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Suggestions_WordsOfFourLettersSeenTwiceOnceEachWithoutFillersOrMarkup()
        Dim f = Prog.Open("")
        Dim Suggest = Function(Text As String) CStr(Prog.CallPrivate(f, "CleanAndSplit", Text, False))
        ' Apple counts three times under the spelling first seen, banana and kiwi twice once
        ' brackets and the colon are stripped, pie is too short, and lone is seen only once.
        Assert.Equal("Apple,banana,kiwi", Suggest("Apple apple pie pie Apple banana (banana) kiwi: kiwi lone"))
        ' John's counts as John twice, this is dropped although it is seen three times, and [var]
        ' is dropped as markup.
        Assert.Equal("John", Suggest("John's this this this John's [var] [var]"))
        Assert.Equal("", Suggest("single"))
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub Filter_ApplyByTagOrNameClearAndPickFromTheList()
        ' The filter matches tags and page names without regard to case, so LUE finds a through
        ' its blue tag and bluebird through its name.
        Dim p As String = Make("", "Templates/a.template", "[Tags=red,blue]", "Templates/b.template", "[Tags=green]", "Templates/bluebird.template", "x")
        Dim f = Prog.Open(p)
        Dim Rows = Function() String.Join(",", f.ListFiles.Items.Select(Function(r) r.Key))
        Ui.Run(Sub() f.cmbFilter.Text = "LUE")
        Prog.Click(f.cmdApplyFilters)
        Assert.Equal("a,bluebird", Rows())
        Prog.Click(f.cmdClearFilter)
        Assert.Equal("a,b,bluebird", Rows())
        Assert.Equal("", f.cmbFilter.Text)
        ' Picking an entry from the list applies the filter at once, without Apply.
        Ui.Run(Sub() f.cmbFilter.SelectedIndex = f.cmbFilter.FindStringExact("green"))
        Assert.Equal("b", Rows())
        Prog.Close(f)
    End Sub
End Class
