' Builds news-summary include files from a project's numbered news templates, and holds the form's
' menu, toolbar and filter handlers. GenerateNewsSummaries works in three passes. It picks out the
' templates that match a content-creator prefix and reads the title, date, story and tags from the
' include page each one references. It then sorts those items oldest first. Finally, for each
' configured output set, it fills an inner template once per item and wraps the result in an outer
' template written to the include folder. The other handlers archive include files that a fresh
' Generate run never touched, prepend text or tags to the selected templates, start uploads and
' refresh the filtered list. All of them report through tsbStatus and tspProgress.
Imports System.IO
Imports LibSpacejockControls.CustomControls
Imports LibSpacejock
Imports LibSpacejockWin
Imports LibSpacejockWin.Globals
Partial Friend Class frmMain
  Inherits Form

  Public Sub GenerateNewsSummaries(ByVal CCNumber As Short)

    Dim sType As String
    Dim cNews As clsNewsItem
    Dim sSource As String
    Dim iStart As Integer
    Dim iEnd As Integer
    Dim dParsed As Date
    Dim sTemplatePath As String
    Dim bFinished As Boolean
    Dim i As Short
    Dim cMovedItem As clsNewsItem
    Dim sOuterNewsTemplate() As String
    Dim sInnerNewsTemplate() As String
    Dim sThisNewsTemplate() As String
    Dim sCopyFileName() As String
    Dim sNewsFilesContent() As String
    Dim j As Integer
    Dim d As Integer
    Dim iCountLimit() As Integer
    Dim sTags() As String
    Dim sSourceDir As String
    Dim iFilter As Short
    Dim sFilterTag As String

    ' Only files ending in .template are gathered; with none there is nothing to summarise and no
    ' output file is touched.
    sTemplatePath = cPaths.GetTemplatePath()
    Dim cNewsTemplateFiles As New clsCollection(Of String)
    cFile.FillFiles(sTemplatePath, ".template", cNewsTemplateFiles)

    If cNewsTemplateFiles.Count() = 0 Then
      Return
    End If

    ' The prefix for this content-creator number, for example "news" when key CC1Prefix is unset,
    ' selects which templates count as news items.
    sType = cProject.sGet("CC" & CCNumber & "Prefix", "news")

    ' The loop walks backwards so that removing item i never shifts an index still to be visited.
    ' Names must start with the prefix, ignoring case, and the exact name prefix & "0000.template"
    ' is dropped as well.
    For i = cNewsTemplateFiles.Count() To 1 Step -1
      If InStr(1, cNewsTemplateFiles(i), sType, CompareMethod.Text) <> 1 Then
        cNewsTemplateFiles.Remove(i)
      ElseIf cNewsTemplateFiles(i) = sType & "0000.template" Then
        '*** Remove the master news template
        cNewsTemplateFiles.Remove(i)
      End If
    Next

    cCol.SortSimpleCollection_DeletesKeys(cNewsTemplateFiles)

    Dim cNewsList As New Collection
    Dim Overview_All As String = ""
    Dim Overview_Page As String = ""
    Dim DateOnly As String = ""
    Dim sIncDir As String = cPaths.GetIncludePath()

    tsbStatus.Text = "Extracting news data"
    cDelay.RegularDoEvents()

    tspProgress.Maximum = cNewsTemplateFiles.Count()
    ' Items are read from the last sorted name down; tspProgress therefore runs from 0 to Maximum
    ' - 1 here.
    For i = cNewsTemplateFiles.Count() To 1 Step -1
      tspProgress.Value = tspProgress.Maximum - i

      cNews = New clsNewsItem
      cNews.Filename = cGen.CompiledFilename(cNewsTemplateFiles(i))
      ' The item number is the last four characters of the name without extension, so
      ' "news0012.template" gives "news0012", then "0012", then 12.
      cNews.iNum = Val(Microsoft.VisualBasic.Right(cFile.FileWithoutExt(cNewsTemplateFiles(i)), 4))

      cFile.LoadTextFile(System.IO.Path.Combine(sTemplatePath, cNewsTemplateFiles(i)), Overview_All)

      ' The template must mention "content_" & prefix & the four-digit number, such as
      ' "content_news0012"; templates without it produce no item at all.
      iStart = InStr(Overview_All, "content_" & sType & Format(cNews.iNum, "0000"))
      If iStart > 0 Then

        ' The include name runs from that match up to, but not including, the next "]". For
        ' example "[content_news0012]" yields "content_news0012", which then gets ".inc" appended.
        sSource = Mid(Overview_All, iStart, InStr(iStart, Overview_All, "]") - iStart)

        If Not sSource.EndsWith(".inc") Then
          sSource = sSource & ".inc"
        End If

        cFile.LoadTextFile(System.IO.Path.Combine(sIncDir, sSource), Overview_Page)

        iStart = InStr(Overview_Page, "<!-- title -->")
        If iStart > 0 Then
          iEnd = InStr(iStart, Overview_Page, "<!-- end title -->")
          If iEnd > 0 Then
            ' 14 is the length of "<!-- title -->", so the title starts right after the marker;
            ' line breaks are removed so it fits on one line.
            cNews.Title = Mid(Overview_Page, iStart + 14, iEnd - (iStart + 14))
            cNews.Title = Replace(cNews.Title, vbCr, "")
            cNews.Title = Replace(cNews.Title, vbLf, "")
          End If

        End If

        iStart = InStr(Overview_Page, "<!-- date -->")
        If iStart > 0 Then
          iEnd = InStr(iStart, Overview_Page, "<!-- end date -->")
          If iEnd > 0 Then
            ' 13 is the length of "<!-- date -->". The raw text is kept in DateOnly, while strDate
            ' may be trimmed below.
            DateOnly = Mid(Overview_Page, iStart + 13, iEnd - (iStart + 13))
            cNews.strDate = DateOnly
            ' Everything up to and including the "pm" or "am" plus the two characters after it is
            ' cut away. For example "3:15 pm, 5 March 2021" leaves " 5 March 2021".
            If InStr(cNews.strDate, "pm") > 0 Then
              cNews.strDate = Mid(cNews.strDate, InStr(cNews.strDate, "pm") + 3)
            End If
            If InStr(cNews.strDate, "am") > 0 Then
              cNews.strDate = Mid(cNews.strDate, InStr(cNews.strDate, "am") + 3)
            End If

            Try
              If IsDate(cNews.strDate) Then
                cNews.dDate = DateValue(cNews.strDate)
              Else
                ' When the text is not already a date, each four-letter month prefix followed by a
                ' space is widened to the full name from cDateSubs.FullEnglishMonthNames, so "Sept
                ' 2021" becomes "September 2021" before TryParse. A date that still fails leaves
                ' dDate unset and is not an error.
                For j = 1 To 12
                  cNews.strDate = Replace(cNews.strDate, Microsoft.VisualBasic.Left(cDateSubs.FullEnglishMonthNames(j), 4) + " ", cDateSubs.FullEnglishMonthNames(j) + " ")
                Next

                If Date.TryParse(cNews.strDate, dParsed) Then
                  cNews.dDate = dParsed
                End If
              End If
            Catch ex As InvalidCastException
              '*** eh. 

            Catch ex As Exception
              '*** eh. 

            End Try
          End If
        End If

        iStart = InStr(Overview_Page, "<!-- story -->")
        If iStart > 0 Then
          iEnd = InStr(iStart, Overview_Page, "<!-- end story -->")
          If iEnd > 0 Then
            cNews.strStory = Mid(Overview_Page, iStart + 14, iEnd - (iStart + 14))
          End If
        End If


        ' The item is added before its tags are read; the tag text is then assigned to the same
        ' cNews variable.
        cNewsList.Add(cNews)


        iStart = InStr(Overview_Page, "<!-- tags -->")
        If iStart > 0 Then
          iEnd = InStr(iStart, Overview_Page, "<!-- end tags -->")
          If iEnd > 0 Then
            cNews.strTags = Mid(Overview_Page, iStart + 13, iEnd - (iStart + 13))
          End If
        End If

      End If
    Next

    tsbStatus.Text = "Sorting news stories"
    cDelay.RegularDoEvents()

    '*** now I have to sort the news list in the collection by date
    ' bubble sort
    d = 1
    ' This is a two-direction bubble sort into ascending dDate. The forward pass re-adds item i
    ' after position i, which swaps it with its right neighbour. The backward pass re-adds item i
    ' before i - 1. After each pass d rises or j falls, because the largest date has settled at
    ' the end and the smallest at the start. An empty or one-item list finishes on the first
    ' round.
    j = cNewsList.Count
    Do
      bFinished = True
      For i = d To j - 1
        If cNewsList(i).dDate > cNewsList(i + 1).dDate Then
          bFinished = False
          cMovedItem = cNewsList(i)
          cNewsList.Remove(i)
          cNewsList.Add(cMovedItem, , , i)
        End If
      Next i
      d += 1

      For i = j To d Step -1
        If cNewsList(i).dDate < cNewsList(i - 1).dDate Then
          bFinished = False
          cMovedItem = cNewsList(i)
          cNewsList.Remove(i)
          cNewsList.Add(cMovedItem, , i - 1)
        End If
      Next i
      j -= 1
    Loop Until bFinished

    Dim iCCNum As Integer


    ' iCCNum is the number of output sets recorded under "CC" & CCNumber & "_INCFILE"; each set i
    ' has its own _INCFILE_i, _TAGS_i, _COUNT_i, _OUTER_i and _INNER_i keys.
    iCCNum = cProject.SetCount("CC" & CCNumber & "_INCFILE")

    If iCCNum = 0 Then
      Return
    End If

    tsbStatus.Text = "Loading News Source Files"
    cDelay.RegularDoEvents()

    ' The arrays are used from index 1 to iCCNum; index 0 and the extra top slot stay empty.
    ReDim sOuterNewsTemplate(iCCNum + 1)
    ReDim sInnerNewsTemplate(iCCNum + 1)
    ReDim sTags(iCCNum + 1)
    ReDim iCountLimit(iCCNum + 1)
    ReDim sThisNewsTemplate(iCCNum + 1)
    ReDim sNewsFilesContent(iCCNum + 1)
    ReDim sCopyFileName(iCCNum + 1)

    sSourceDir = Path.Combine(cPaths.ProjectPath(), "ContentCreator")

    For i = 1 To iCCNum
      sCopyFileName(i) = cProject.sGet("CC" & CCNumber & "_INCFILE_" & i, "")
      sTags(i) = cProject.sGet("CC" & CCNumber & "_TAGS_" & i, "")
      ' A count of -1 means no limit, as handled in the loop below.
      iCountLimit(i) = cProject.sGet("CC" & CCNumber & "_COUNT_" & i, "")

      ' The outer and inner templates are read from the project's ContentCreator folder, using the
      ' file names stored for set i.
      cFile.LoadTextFile(Path.Combine(sSourceDir, cProject.sGet("CC" & CCNumber & "_OUTER_" & i, "")), sOuterNewsTemplate(i))
      cFile.LoadTextFile(Path.Combine(sSourceDir, cProject.sGet("CC" & CCNumber & "_INNER_" & i, "")), sInnerNewsTemplate(i))
    Next

    Dim sThisFilter() As String

    tspProgress.Maximum = iCCNum
    For d = 1 To iCCNum
      tspProgress.Value = d
      ' A set whose inner template is empty is skipped entirely, so its include file is not
      ' rewritten.
      If Not sInnerNewsTemplate(d) = "" Then

        sThisFilter = Split(sTags(d), ",")

        ' j is the cutoff index. Items are sorted oldest first and read from the end, so with 10
        ' items and a limit of 3, j = 7 and items 10, 9 and 8 are used. While j is 0 or less the
        ' cutoff never fires, which is how -1 means every item.
        If iCountLimit(d) = -1 Then
          j = 0
        Else
          j = cNewsList.Count - iCountLimit(d)
        End If

        For i = cNewsList.Count To 1 Step -1

          If i <= j Then
            Exit For
          End If

          cNews = cNewsList(i)

          Dim bOK As Boolean = True
          ' An empty tag list lets every item through. Otherwise an item passes when any trimmed,
          ' non-empty filter tag appears anywhere in its tag text, ignoring case.
          If sTags(d) <> "" Then
            bOK = False
            For iFilter = 0 To UBound(sThisFilter)
              '*** I guess we could optimize by caching the trimmed versions, but let's not for now. Gotta keep something running
              sFilterTag = Trim(sThisFilter(iFilter))
              If sFilterTag <> "" Then
                If InStr(1, cNewsList(i).strTags, sFilterTag, CompareMethod.Text) > 0 Then
                  bOK = True
                  Exit For
                End If
              End If
            Next iFilter
            If Not bOK Then
              ' Lowering the cutoff for a rejected item means rejected items do not use up the
              ' limit. For example, with 10 items and a limit of 3, j starts at 7; if item 10
              ' fails, j becomes 6 and items 9, 8 and 7 can still fill the three places.
              j -= 1
            End If
          End If

          If bOK Then
            ' Each accepted item fills a fresh copy of the inner template; these are appended
            ' newest first, because the loop runs from the end of the date-sorted list.
            sThisNewsTemplate(d) = Replace(sInnerNewsTemplate(d), "$NewsNum$", Format(cNews.iNum, "0000"))
            sThisNewsTemplate(d) = Replace(sThisNewsTemplate(d), "$NewsTitle$", cNews.Title)
            sThisNewsTemplate(d) = Replace(sThisNewsTemplate(d), "$NewsDate$", cNews.strDate)
            sThisNewsTemplate(d) = Replace(sThisNewsTemplate(d), "$NewsStory$", cNews.strStory)
            sThisNewsTemplate(d) = Replace(sThisNewsTemplate(d), "$NewsLink$", cFile.FileOnly(cNews.Filename))
            ' $NewsSummary$ takes cNews.Summary(20) with " [...]" appended.
            sThisNewsTemplate(d) = Replace(sThisNewsTemplate(d), "$NewsSummary$", cNews.Summary(20) & " [...]")
            sThisNewsTemplate(d) = Replace(sThisNewsTemplate(d), "$NewsTags$", cNews.strTags)
            sNewsFilesContent(d) = sNewsFilesContent(d) & sThisNewsTemplate(d)
          End If
        Next i

        ' All rendered items replace $inner$ in the outer template, and the result overwrites
        ' sCopyFileName(d) in the include folder.
        sOuterNewsTemplate(d) = Replace(sOuterNewsTemplate(d), "$inner$", sNewsFilesContent(d))
        cFile.WriteTextFile(Path.Combine(sIncDir, sCopyFileName(d)), sOuterNewsTemplate(d))

        tsbStatus.Text = "Writing " & sCopyFileName(d)
        cDelay.RegularDoEvents()
      End If
    Next
    tspProgress.Value = tspProgress.Maximum

  End Sub

  ''' <summary>
  ''' Loads a compiled page and returns the text cXML.ExtractBetweenTags finds between &lt;TITLE&gt;
  ''' and &lt;/TITLE&gt;.
  ''' </summary>
  Private Function ExtractPageTitleFromCompiledPage(CompiledFilename As String) As String
    Dim sContent As String = ""
    cFile.LoadTextFile(CompiledFilename, sContent)
    Return cXML.ExtractBetweenTags(sContent, "<TITLE>", "</TITLE>")
  End Function

  Private Function ExtractTagsFromTemplateContent(TemplateContent As String) As String
    ' Every "=" in the bracket text is removed, not just the first, and the result is trimmed. For
    ' example "[TAGS=red, blue]" gives "red, blue".
    Return Trim(Replace(cXML.ExtractBetweenTags(TemplateContent, "[TAGS", "]"), "=", ""))
  End Function
  Private Function ExtractTagsFromTemplateFile(TemplateFile As String) As String
    Return ExtractTagsFromTemplateContent(cFile.ReadAsciiForcedF(TemplateFile))
  End Function

  Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs)
    ShowDesc()
  End Sub

  Private Sub tsbStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbStatus.Click
    CheckForUpdate(False, False)

  End Sub

  Private Sub cmdStopCompile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStopCompile.Click
    ' This only raises StopCompiling; nothing is stopped from this handler directly.
    StopCompiling = True
  End Sub

  Private Sub ListView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    '*** Arghhh. "insert"ing things is a real pain in the arse if you are using objects
  End Sub

  Private Sub WhyFreeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WhyFreeToolStripMenuItem.Click
    Dim cSite As New clsWww
    cSite.WebSiteVisit("http://www.software-author.example/WhyFree.html")
  End Sub

  Private Sub UploadAsciiFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadAsciiFileToolStripMenuItem.Click
    ' True selects the ASCII upload; the binary menu item passes False to the same routine.
    UploadFile(True)
  End Sub

  Private Sub UploadBinaryFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadBinaryFileToolStripMenuItem.Click
    UploadFile(False)
  End Sub
  Private Sub ArchiveUnusedIncludeFilesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArchiveUnusedIncludeFilesToolStripMenuItem.Click
    Dim sIncludePath As String
    Dim sArchivePath As String
    Dim sFile As String
    Dim iCount As Integer
    Dim cFiles As New clsCollection(Of String)
    sIncludePath = cPaths.GetIncludePath()
    sArchivePath = cPaths.GetArchivePath()
    BusyMouse()
    cFile.MkMissingDir(sArchivePath)
    ' The cache is cleared before Generate(False) runs, so that afterwards it reflects only this
    ' run. Any include file whose full path is then absent from Cache counts as unused and is
    ' moved to the archive folder.
    Cache.ClearCache()
    Generate(False)
    cFile.FillFiles(sIncludePath, "*.inc", cFiles)
    For Each sFile In cFiles
      If Not Cache.Contains(Path.Combine(sIncludePath, sFile)) Then
        cFile.MoveIfMissingAndDelete(sIncludePath, sFile, sArchivePath)
        iCount += 1
      End If
    Next
    NormalMouse()
    If iCount = 0 Then
      MsgBox("No unused files found")
    Else
      MsgBox("Moved " & iCount & " unused files")
    End If
  End Sub

  ''' <summary>
  ''' Each AddHandler call adds another subscription, so adding twice without RemoveFTPHandlers
  ''' makes each event run the handler twice; the two methods are meant to be used in pairs on the
  ''' same clsFTPFluent.
  ''' </summary>
  Private Sub AddFTPHandlers(ByVal cFTP As clsFTPFluent)
    AddHandler cFTP.TransferError, AddressOf cFTP_TransferError
    AddHandler cFTP.TransferProgress, AddressOf cFTP_TransferProgress
    AddHandler cFTP.TransferStatus, AddressOf cFTP_TransferStatus
  End Sub

  Private Sub RemoveFTPHandlers(ByVal cFTP As clsFTPFluent)
    RemoveHandler cFTP.TransferError, AddressOf cFTP_TransferError
    RemoveHandler cFTP.TransferProgress, AddressOf cFTP_TransferProgress
    RemoveHandler cFTP.TransferStatus, AddressOf cFTP_TransferStatus
  End Sub

  Private Sub AddTextToSelectedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddTextToSelectedToolStripMenuItem.Click
    Dim sInsert As String
    ' An empty answer, which is also what Cancel returns, leaves every template unchanged.
    sInsert = InputBox("This string will be added to the top of all selected templates", "Insert string")
    If sInsert = "" Then
      Exit Sub
    End If
    Dim cRow As clsRow
    Dim sContent As String = ""
    Dim sTemplatePath As String
    Dim iCount As Integer
    Dim sTemplateFile As String
    sTemplatePath = cPaths.GetTemplatePath
    BusyMouse()
    tspProgress.Maximum = ListFiles.SelectedItems.Count()
    For Each cRow In ListFiles.SelectedItems
      iCount += 1
      tspProgress.Value = iCount
      ' The row's Tag holds the template file name relative to the template folder.
      sTemplateFile = Path.Combine(sTemplatePath, cRow.Tag)
      tsbStatus.Text = "Adding text to " & cFile.FileOnly(sTemplateFile)
      sContent = cFile.ReadAsciiForcedF(sTemplateFile)
      ' The inserted string and a single line feed go before the file's existing content.
      cFile.WriteAsciiForced(sTemplateFile, sInsert & vbLf & sContent)
    Next
    tsbStatus.Text = "Finished adding text to selected templates"
    NormalMouse()
    Application.DoEvents()
  End Sub

  Private Sub AddTagsToSelectedTemplatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddTagsToSelectedTemplatesToolStripMenuItem.Click
    Dim sTags As String
    sTags = InputBox("These tags will be added to all selected templates", "Tags (e.g. tag1,tag2,etc")
    If sTags = "" Then
      Exit Sub
    End If
    Dim cRow As clsRow
    Dim sContent As String = ""
    Dim sTemplatePath As String
    Dim iCount As Integer
    Dim sTemplateFile As String
    Dim cTagsArray As clsCollection(Of String)
    Dim sExistingTags As String
    sTemplatePath = cPaths.GetTemplatePath
    cTagsArray = New clsCollection(Of String)
    BusyMouse()
    tspProgress.Maximum = ListFiles.SelectedItems.Count()
    For Each cRow In ListFiles.SelectedItems
      iCount += 1
      tspProgress.Value = iCount
      sTemplateFile = Path.Combine(sTemplatePath, cRow.Tag)
      tsbStatus.Text = "Adding tags to " & cFile.FileOnly(sTemplateFile)
      cFile.LoadTextFile(sTemplateFile, sContent)
      ' Existing tags are read, and the old "[Tags...]" block is stripped before a single merged
      ' block is written back at the top.
      sExistingTags = ExtractTagsFromTemplateContent(sContent)
      sContent = cHtml.StripBetweenTagsF(sContent, "[Tags", "]")
      If sExistingTags = "" Then
        sExistingTags = sTags
      Else
        cTagsArray.Clear()
        ' Both the existing and the new tag strings go through AddTags into one collection, which
        ' is then joined back into a comma-delimited string.
        cTagsArray = AddTags(sExistingTags, cTagsArray)
        cTagsArray = AddTags(sTags, cTagsArray)
        sExistingTags = cText.CollectionToCommaDelimitedString(cTagsArray)
      End If
      sContent = "[Tags=" & sExistingTags & "]" & vbLf & vbLf & sContent
      ' The new header ends in two line feeds. If the content left after stripping already starts
      ' with a line break, there are three in a row, and each such run is collapsed to two in a
      ' single pass.
      sContent = Replace(sContent, vbLf & vbLf & vbLf, vbLf & vbLf)
      cFile.WriteTextFile(sTemplateFile, sContent)
    Next
    tsbStatus.Text = "Finished adding tags to selected templates"
    NormalMouse()
    DisplayProject()
  End Sub

  Private Sub cmdApplyFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApplyFilters.Click
    DisplayProject()
  End Sub

  Private Sub cmbFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFilter.SelectedIndexChanged
    ' SuppressChange lets code change the combo box without triggering a reload of the project
    ' list.
    If SuppressChange Then
      Exit Sub
    End If
    DisplayProject()
  End Sub

  Private Sub txtKeywords_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKeywords.TextChanged
  End Sub

  Private Sub UploadImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UploadImageToolStripMenuItem.Click
    Dim cImgs As clsCollection(Of String)
    ' The picker opens in the project's Images folder. A result of Nothing, as on cancel, means
    ' nothing is uploaded.
    cImgs = New clsFileSel().GetFiles(Path.Combine(cPaths.ProjectPath(), "Images"), "Select image file(s) to upload", "*.*")
    If cImgs Is Nothing Then
      Exit Sub
    End If
    ' Files go to the WebImagesFolder setting, which defaults to "images/".
    DoUpload(cImgs, cProject.sGet("WebImagesFolder", "images/"), False)
  End Sub

End Class
