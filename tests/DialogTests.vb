Imports System.Reflection
Imports LibSpacejockWin.Globals

''' <summary>
''' Help > About, the Content Creator and the project Settings, run from their menu items.
''' </summary>
Public Class DialogTests
    ''' <summary>
    ''' Clicks a control after the current step, from the message loop.
    ''' </summary>
    Friend Shared Sub Post(Target As Object, Optional Method As String = "OnClick")
        ' The posted lambda looks up a non-public instance method that takes exactly one
        ' EventArgs, such as OnClick or OnDoubleClick, and calls it with EventArgs.Empty. Posting
        ' matters when the click opens a modal dialog, because a direct call would block the
        ' current step until that dialog closed. A method name with no such overload makes
        ' GetMethod return Nothing, so the failure comes when the posted call runs, not here.
        Application.OpenForms(0).BeginInvoke(New Action(Sub() Target.GetType().GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(EventArgs)}, Nothing).Invoke(Target, {EventArgs.Empty})))
    End Sub

    Friend Shared Sub Press(f As Form, Text As String)
        ' Searches every control under the form, not only its direct children, and strips "&" so
        ' that a caption with a mnemonic such as "&OK" still matches "OK". The first match wins.
        ' If nothing matches, First throws before anything is posted.
        Post(Ui.AllControls(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = Text))
    End Sub

    Friend Shared Sub Put(Folder As String, Name As String, Text As String)
        ' Creating the parent folder first lets Name carry subfolders such as
        ' "Templates/news0000.template". An existing file is overwritten.
        Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Folder, Name)))
        File.WriteAllText(Path.Combine(Folder, Name), Text)
    End Sub

    ''' <summary>
    ''' A sample copy with the news masters, the given project lines and set 1's summary rows, each
    ''' "include|tags|count".
    ''' </summary>
    Private Shared Function NewsProject(Lines() As String, ParamArray Rows() As String) As String
        Dim Project As String = CopySample()
        Dim Folder As String = Path.GetDirectoryName(Project)
        ' The master files use article number 0000, and the generate test expects a new article's
        ' template and includes to be these copies with 0000 replaced by the article's own number.
        Put(Folder, "Templates/news0000.template", "[include=header_news0000.inc]" & vbLf & "[include=content_news0000.inc]")
        Put(Folder, "Includes/content_news0000.inc", "<h2>$NewsTitle$</h2>$NewsDate$ $NewsStory$ $NewsTags$")
        Put(Folder, "Includes/header_news0000.inc", "<title>$NewsBareTitle$ #$NewsNum$</title>")
        Put(Folder, "ContentCreator/Complete_Newslist.txt", "<ul>$inner$</ul>")
        Put(Folder, "ContentCreator/Newslist_Item.txt", "[$NewsNum$ $NewsTitle$ $NewsDate$ $NewsLink$]")
        ' Each row becomes five keys numbered by its position, starting at 1. For example, the row
        ' "newslist.inc||10" in first place gives CC1_INCFILE_1=newslist.inc,
        ' CC1_OUTER_1=Complete_Newslist.txt, CC1_INNER_1=Newslist_Item.txt, an empty CC1_TAGS_1
        ' and CC1_COUNT_1=10. A row with fewer than three "|"-separated fields throws when the
        ' missing field is read.
        File.AppendAllLines(Project, Lines.Concat(Rows.SelectMany(Function(r, i)
                                                                       Dim p() As String = r.Split("|"c)
                                                                       Return {"CC1_INCFILE_", "CC1_OUTER_", "CC1_INNER_", "CC1_TAGS_", "CC1_COUNT_"}.Select(Function(k, n) k & (i + 1) & "=" & {p(0), "Complete_Newslist.txt", "Newslist_Item.txt", p(1), p(2)}(n))
                                                                   End Function)))
        Return Project
    End Function

    Private Shared Sub Story(Folder As String, Num As String, Title As String, Dated As String, Tags As String)
        ' Writes an article in the form the summary generator reads back. The title, date, story
        ' and tags each sit between a "<!-- name -->" and "<!-- end name -->" marker, the same
        ' markers the generate test expects in a freshly written content include.
        Put(Folder, "Templates/news" & Num & ".template", "[include=content_news" & Num & ".inc]")
        Put(Folder, "Includes/content_news" & Num & ".inc", "<!-- title -->" & Title & "<!-- end title --><!-- date -->" & Dated & "<!-- end date --><!-- story --><p>" & Title & "</p><!-- end story --><!-- tags -->" & Tags & "<!-- end tags -->")
    End Sub

    <Fact>
    Public Sub About_ShowsTitleVersionAndCopyright()
        Dim f = Prog.Open(CopySample())
        Try
            Dim Seen As String = ""
            Ui.Drive(Sub() Prog.Click(f.mnuAbout),
                     Sub(a)
                         ' Joins the dialog's caption and the text of every nested control into
                         ' one string, so each expected phrase may sit in the caption or in any
                         ' label.
                         Seen = a.Text & String.Join(" ", Ui.AllControls(a).Select(Function(c) c.Text))
                         Press(a, "OK")
                     End Sub)
            Assert.Contains("About yGen2", Seen)
            Assert.Contains("Version 2.0.0", Seen)
            Assert.Contains("Copyright", Seen)
        Finally
            Prog.Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub ContentCreator_SetsAndRows()
        Dim Project As String = CopySample()
        Dim Folder As String = Path.GetDirectoryName(Project)
        Dim f = Prog.Open(Project)
        ' Reads each list row as "first column|fifth column"; the fifth column is where the line's
        ' count shows, as in "all.inc|5".
        Dim Rows = Function(c As Form) CType(c, frmContentCreator).ListView1.Items.Cast(Of ListViewItem).Select(Function(r) r.Text & "|" & r.SubItems(4).Text)
        ' Sets the line editor's four fields, clicks the given edit button and saves. It is called
        ' once with the outer-template button and once with the inner one, which is why both
        ' template paths are expected in the final Opened() result.
        Dim Fill = Sub(e As Form, Inc As String, Edit As Button)
                       Dim l = CType(e, frmContentLineEdit)
                       l.txtIncludeFile.Text = Inc : l.txtOuterTemplate.Text = "Complete_Newslist.txt" : l.txtInnerTemplate.Text = "Newslist_Item.txt" : l.txtCount.Text = "5"
                       Prog.Click(Edit)
                       Press(e, "Save")
                   End Sub
        Try
            ' This first result is dropped; only the later call's result is checked for the two
            ' template paths.
            Opened()
            Ui.Drive(Sub() Prog.Click(f.mnuContentCreator),
                     Sub(c)
                         Assert.Equal({"CC1"}, CType(c, frmContentCreator).Combo1.Items.Cast(Of String))
                         ' cmdAdd is posted because it brings up the line editor that the next
                         ' handler fills in. cmdNewSet, further on, is clicked directly because no
                         ' dialog follows it.
                         Post(CType(c, frmContentCreator).cmdAdd)
                     End Sub,
                     Sub(e) Fill(e, "all.inc", CType(e, frmContentLineEdit).cmdEditOuter),
                     Sub(c)
                         Dim cc = CType(c, frmContentCreator)
                         Assert.Equal({"all.inc|5"}, Rows(c))
                         Prog.Click(cc.cmdNewSet)
                         Assert.Equal({"CC1", "CC2"}, cc.Combo1.Items.Cast(Of String))
                         cc.Combo1.SelectedIndex = 1
                         ' The new set must start with an empty list, which shows that rows are
                         ' kept per set.
                         Assert.Empty(Rows(c))
                         Post(cc.cmdAdd)
                     End Sub,
                     Sub(e) Fill(e, "beta.inc", CType(e, frmContentLineEdit).cmdEditInner),
                     Sub(c)
                         Dim cc = CType(c, frmContentCreator)
                         ' Switching sets back and forth checks that each set still shows only its
                         ' own row.
                         cc.Combo1.SelectedIndex = 0
                         Assert.Equal({"all.inc|5"}, Rows(c))
                         cc.Combo1.SelectedIndex = 1
                         Assert.Equal({"beta.inc|5"}, Rows(c))
                         cc.TabControl1.SelectedTab = cc.TabPage2
                         cc.ListView1.FocusedItem = cc.ListView1.Items(0)
                         ' Double-clicking the focused row on the second tab reopens that row in
                         ' the line editor, as the include file it comes up with shows.
                         Post(cc.ListView1, "OnDoubleClick")
                     End Sub,
                     Sub(e)
                         Assert.Equal("beta.inc", CType(e, frmContentLineEdit).txtIncludeFile.Text)
                         CType(e, frmContentLineEdit).txtCount.Text = "3"
                         Press(e, "Save")
                     End Sub,
                     Sub(c)
                         Dim cc = CType(c, frmContentCreator)
                         Assert.Equal({"beta.inc|3"}, Rows(c))
                         ' The count change is already in the project settings, under the second
                         ' set's first row, before the dialog is exited.
                         Assert.Equal("3", cProject.sGet("CC2_COUNT_1", ""))
                         cc.ListView1.Items(0).Selected = True
                         Prog.Click(cc.cmdRemove)
                         Post(cc.cmdExit)
                     End Sub)
            ' Exit hides the dialog; the main window must be usable again.
            Assert.True(f.Enabled)
            Dim Saved As String = Read(Folder, "Sample.yGen2")
            ' The saved project keeps the one added set and no third set. It keeps set 1's row and
            ' has no row for set 2, since that set's only row was removed.
            Assert.Contains("CC_2=CC2", Saved)
            Assert.DoesNotContain("CC_3", Saved)
            Assert.Contains("CC1_INCFILE_1=all.inc", Saved)
            Assert.DoesNotContain("CC2_INCFILE_1", Saved)
            Dim Edited As String = Opened()
            Assert.Contains(Path.Combine(Folder, "ContentCreator", "Complete_Newslist.txt"), Edited)
            Assert.Contains(Path.Combine(Folder, "ContentCreator", "Newslist_Item.txt"), Edited)
        Finally
            Prog.Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub ContentCreator_GenerateWritesTheArticleAndTheSummaries()
        ' The project starts with one set, the single tag "alpha" and a ".php" extension for the
        ' master article, plus one summary row with no tag filter and a count of 10.
        Dim Project As String = NewsProject({"CC_1=CC1", "TAGS_1=alpha", "Ext_news0000=.php"}, "newslist.inc||10")
        Dim Folder As String = Path.GetDirectoryName(Project)
        Dim f = Prog.Open(Project)
        ' Format with "dd MMMM, yyyy" follows the current culture; cmdNow is expected to put
        ' exactly this text into the date box.
        Dim Today As String = Format(Now, "dd MMMM, yyyy")
        Try
            Ui.Drive(Sub() Prog.Click(f.mnuContentCreator),
                     Sub(c)
                         Dim cc = CType(c, frmContentCreator)
                         ' The next article number starts at 1 and is expected to become 2 after
                         ' one generate.
                         Assert.Equal("1", cc.txtNumber.Text)
                         cc.txtDate.Text = ""
                         Prog.Click(cc.cmdNow)
                         Assert.Equal(Today, cc.txtDate.Text)
                         cc.txtTitle.Text = "First"
                         cc.txtStory.Text = "<p>One</p>"
                         Post(cc.cmdChooseTags)
                     End Sub,
                     Sub(t)
                         Assert.Equal({"alpha"}, CType(t, frmPickTags).List1.Items.Cast(Of String))
                         CType(t, frmPickTags).List1.SetSelected(0, True)
                         Press(t, "OK")
                     End Sub,
                     Sub(c)
                         Assert.Equal("alpha", CType(c, frmContentCreator).txtTags.Text)
                         Post(CType(c, frmContentCreator).cmdGen)
                     End Sub,
                     Sub(m) Press(m, "OK"),
                     Sub(c)
                         Dim cc = CType(c, frmContentCreator)
                         Assert.Equal("2", cc.txtNumber.Text)
                         cc.txtTitle.Text = "Second"
                         cc.txtDate.Text = "01 January, 2020"
                         cc.txtTags.Text = "beta, alpha"
                         Post(cc.cmdGen)
                     End Sub,
                     Sub(m) Press(m, "OK"),
                     Sub(c) Post(CType(c, frmContentCreator).cmdExit))
            Assert.Equal("[include=header_news0001.inc]" & vbLf & "[include=content_news0001.inc]", Read(Folder, "Templates/news0001.template"))
            ' The title and date markers land inside the master's $NewsTitle$ and $NewsDate$
            ' slots, and a "<!-- num=1-->" marker is expected right after the story.
            Assert.Equal("<h2><!-- title -->First<!-- end title --></h2><!-- date -->" & Today & "<!-- end date --> <!-- story --><p>One</p><!-- end story --><!-- num=1--> <!-- tags -->alpha<!-- end tags -->", Read(Folder, "Includes/content_news0001.inc"))
            Assert.Equal("<title>First #1</title>", Read(Folder, "Includes/header_news0001.inc"))
            Assert.Equal("<title>Second #2</title>", Read(Folder, "Includes/header_news0002.inc"))
            ' The new article takes its extension from the master's Ext_news0000 entry.
            Assert.Equal(".php", cProject.sGet("Ext_news0001", ""))
            ' Typing "beta, alpha" adds beta to the project's tag list. The stored list must read
            ' beta, then alpha, with no third entry, so alpha is not stored twice.
            Assert.Equal({"beta", "alpha"}, {cProject.sGet("TAGS_1", ""), cProject.sGet("TAGS_2", ""), cProject.sGet("TAGS_3", "")}.Where(Function(x) x <> ""))
            ' After two articles, the next number for set 1 is saved as 3.
            Assert.Contains("CC1ArticleNumber=3", Read(Folder, "Sample.yGen2"))
            ' Both articles appear with four-digit numbers and .php links. The one dated today
            ' comes before the one from 2020, and each date shows as it was entered.
            Assert.Equal("<ul>[0001 First " & Today & " news0001.php][0002 Second 01 January, 2020 news0002.php]</ul>", Read(Folder, "Includes/newslist.inc"))
        Finally
            Prog.Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub NewsSummaries_NewestFirstCutAtTheCountAndFilteredByTags()
        ' all.inc keeps the newest 2 of all articles. gamma.inc keeps 1 article whose tags match
        ' zeta, the empty entry or GAMMA. every.inc, with a count of -1, is expected to keep all
        ' three.
        Dim Project As String = NewsProject({"CC_1=CC1"}, "all.inc||2", "gamma.inc|zeta,,GAMMA|1", "every.inc||-1")
        Dim Folder As String = Path.GetDirectoryName(Project)
        Story(Folder, "0001", "One", "03 March, 2024", "alpha")
        ' This date carries a time and a short month name. The expected list shows it as "15
        ' September 2024", while the other two dates appear exactly as stored.
        Story(Folder, "0002", "Two", "9:30 pm 15 Sept 2024", "BETA")
        Story(Folder, "0003", "Three", "01 January, 2023", "beta,gamma")
        Dim f = Prog.Open(Project)
        Try
            Ui.Run(Sub() f.GenerateNewsSummaries(1))
            Dim Two As String = "[0002 Two 15 September 2024 news0002.html]", One As String = "[0001 One 03 March, 2024 news0001.html]", Three As String = "[0003 Three 01 January, 2023 news0003.html]"
            ' The expected order is newest first by date: Two (September 2024), One (March 2024),
            ' Three (January 2023). all.inc stops after the first two.
            Assert.Equal("<ul>" & Two & One & "</ul>", Read(Folder, "Includes/all.inc"))
            ' Only Three is expected to match, its "gamma" tag meeting the filter's "GAMMA"
            ' despite the case. One's "alpha" and Two's "BETA" match none of the filter entries.
            Assert.Equal("<ul>" & Three & "</ul>", Read(Folder, "Includes/gamma.inc"))
            Assert.Equal("<ul>" & Two & One & Three & "</ul>", Read(Folder, "Includes/every.inc"))
        Finally
            Prog.Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub Settings_OkSavesEachFieldIntoTheProjectAndItLoadsBack()
        Dim Project As String = CopySample()
        Dim f = Prog.Open(Project)
        Try
            Ui.Drive(Sub() Prog.Click(f.mnuSettings),
                     Sub(s)
                         Dim w = CType(s, frmSettings)
                         Assert.True(w.optHTML.Checked)
                         ' The sample's starting values are checked first, so the saved values
                         ' below can only come from this edit.
                         Assert.Equal({"http://www.example.com/", "21", "images/"}, {w.txtWebUrl.Text, w.txtFTPPort.Text, w.txtImagesFolder.Text})
                         ' " .PHP", with its leading space and capitals, is expected to be saved
                         ' as ".php". The remote folder "www" and the web address are each
                         ' expected to gain a trailing slash.
                         w.optOther.Checked = True : w.txtOtherExt.Text = " .PHP"
                         w.txtFTPLoginName.Text = "bob" : w.txtFTPPort.Text = "2121" : w.txtFTPPassword.Text = "s3cret" : w.txtRemoteFolder.Text = "www"
                         w.txtURL.Text = "ftp.site.test" : w.txtWebUrl.Text = "http://site.test" : w.txtImagesFolder.Text = "pics/" : w.txtRunAfterCompile.Text = "echo hi"
                         w.chkFTPS.Checked = True : w.chkDoVersionFiles.Checked = True
                         Press(s, "OK")
                     End Sub)
            Dim Saved As String = File.ReadAllText(Project)
            For Each Line As String In {"Extension=.php", "FTPLoginName=bob", "FTPPort=2121", "FTPPath=www/", "BaseURL=ftp.site.test", "WEBSITEURL=http://site.test/", "WebImagesFolder=pics/", "RunAfterCompile=echo hi", "FTPS=True", "DoVersionsFirst=1"}
                ' Carriage returns are stripped and a line feed is appended to each expected
                ' entry, so a value must match up to its line end. For example, "FTPPort=2121"
                ' would not match a line "FTPPort=21210".
                Assert.Contains(Line & vbLf, Saved.Replace(vbCr, ""))
            Next
            ' The password must not appear in plain text. It is stored under FTPPassword3, in a
            ' form that cDecrypt.DecryptWithUnwrapW turns back into "s3cret".
            Assert.DoesNotContain("s3cret", Saved)
            Assert.Equal("s3cret", cDecrypt.DecryptWithUnwrapW(cProject.sGet("FTPPassword3", "")))
            Ui.Drive(Sub() Prog.Click(f.mnuSettings),
                     Sub(s)
                         Dim w = CType(s, frmSettings)
                         ' Reopening must show the saved, normalised values rather than what was
                         ' typed, for example ".php" and "www/".
                         Assert.True(w.optOther.Checked AndAlso w.chkFTPS.Checked AndAlso w.chkDoVersionFiles.Checked)
                         Assert.Equal({".php", "bob", "2121", "s3cret", "www/", "ftp.site.test", "http://site.test/", "pics/", "echo hi"},
                                      {w.txtOtherExt.Text, w.txtFTPLoginName.Text, w.txtFTPPort.Text, w.txtFTPPassword.Text, w.txtRemoteFolder.Text, w.txtURL.Text, w.txtWebUrl.Text, w.txtImagesFolder.Text, w.txtRunAfterCompile.Text})
                         Press(s, "OK")
                     End Sub)
        Finally
            Prog.Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub Settings_CancelAndCloseKeepTheOldValues_CheckForUpdateReachesTheMainWindow()
        Dim Project As String = CopySample()
        Dim f = Prog.Open(Project)
        Try
            ' Cancel, then the window's own close.
            For Each Closing As String In {"Cancel", ""}
                Ui.Drive(Sub() Prog.Click(f.mnuSettings),
                         Sub(s)
                             CType(s, frmSettings).txtWebUrl.Text = "http://other.test/"
                             CType(s, frmSettings).optHTM.Checked = True
                             ' For the empty entry, BeginInvoke lets the handler return before the
                             ' form closes. The close then runs from the message loop through the
                             ' window's own close path instead of a button.
                             If Closing = "" Then s.BeginInvoke(New Action(AddressOf s.Close)) Else Press(s, Closing)
                         End Sub)
            Next
            ' Both edits are discarded either way: the web address and the .html extension are
            ' still the sample's.
            Assert.Contains("WEBSITEURL=http://www.example.com/", File.ReadAllText(Project))
            Assert.Contains("Extension=.html", File.ReadAllText(Project))
            ' All of frmUpdater.CheckForUpdate's failure messages, sent through its Status event,
            ' begin with "Could not check for update". The test therefore expects the check to
            ' fail and that failure message to reach the main window's tsbStatus.
            Ui.Drive(Sub() Prog.Click(f.mnuSettings), Sub(s) Press(s, "Check for Update"))
            Assert.StartsWith("Could not check for update", f.tsbStatus.Text)
        Finally
            Prog.Close(f)
        End Try
    End Sub
End Class
