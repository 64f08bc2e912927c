' Creates a numbered article from templates: a source template and two include files are loaded,
' their placeholder strings are replaced with the title, story, date, tags and number typed on the
' form, and the results are written under a four-digit article number. Several content-creator
' sets ("CC1", "CC2" and so on) live in the project settings. CurrentCCNumber picks the set whose
' list rows and file names the form shows, and Savelist must write that set back before Filllist
' loads another. The next number comes from scanning the include folder for earlier output files.
Imports LibSpacejockWin.Globals

Friend Class frmContentCreator
	
	Private Const Modulename As String = "frmContentCreator"
	
	''' <summary>
	''' Raised only while Combo1 is cleared, so the selection handler does not save or switch sets
	''' during the refill.
	''' </summary>
	Dim SuppressChange As Boolean
	''' <summary>
	''' One-based set number, kept equal to Combo1.SelectedIndex + 1; every settings key for the set
	''' begins with "CC" and this number.
	''' </summary>
	Dim CurrentCCNumber As Integer
	
	Private Sub cmdChooseTags_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChooseTags.Click
		
		Dim _frmPickTags As New frmPickTags()
		_frmPickTags.ShowDialog()
		
		' Picked tags are appended after a comma to any tags already typed, so earlier entries are
		' kept.
		If Not txtTags.Text = "" Then
			txtTags.Text = txtTags.Text & ", " & _frmPickTags.SelectedTags
		Else
			txtTags.Text = _frmPickTags.SelectedTags
		End If
		
		
	End Sub
	
	
	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
		' Saves the current set first so list and file-name edits persist when the dialog closes.
		Savelist(CurrentCCNumber)
		' A result ends the dialog so that Mono enables the main window again; Hide alone does not.
		Me.DialogResult = DialogResult.Cancel
		Me.Hide()
		System.Windows.Forms.Application.DoEvents()
		
	End Sub
	
	Private Sub SetLatestNewsNumber()
		Dim sIncludePath As String
		Dim oFiles As Collections.ObjectModel.ReadOnlyCollection(Of String)
		Dim oSFiles As LibSpacejock.clsCollection(Of String)
		'rebuild the latest article number
		sIncludePath = cPaths.GetIncludePath
		' The first include name with "0000" turned into a wildcard finds earlier output, e.g.
		' "content_news0000.inc" gives "content_news*.inc".
		oFiles = My.Computer.FileSystem.GetFiles(sIncludePath, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, Replace(txtSourceInclude.Text, "0000", "*"))
		oSFiles = cCol.CollectionToSJCollection(oFiles)

		' A reverse text sort puts the highest number first; this only works because numbers are
		' zero-padded to four digits.
		cCol.SortSimpleCollectionReverse_DeletesKeys(oSFiles)

		If oSFiles.Count > 0 Then
			Try
				
				Dim sArticle As String
				Dim iArticle As Integer
				
				sArticle = oSFiles(1)
				sArticle = cFile.FileOnly(sArticle, True)
				' The last four characters of the name from cFile.FileOnly are converted to an
				' integer; a non-numeric tail throws, and the empty Catch leaves txtNumber
				' unchanged.
				iArticle = sArticle.Substring(sArticle.Length - 4)
				txtNumber.Text = iArticle + 1
			Catch ex As Exception
			End Try
		Else
			' No earlier files means this is the first article.
			txtNumber.Text = "1"
		End If
	End Sub
	
	Private Sub cmdGen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGen.Click
		Savelist(CurrentCCNumber)
		
		'add tags
		Dim sTags() As String
		Dim sTag As String
		Dim i As Integer
		
		sTags = Split(txtTags.Text, ",")
		For i = 0 To UBound(sTags)
			sTag = Trim(sTags(i))
			If sTag <> "" Then
				' Deleting before adding keeps each tag in the TAGS set only once.
				cProject.DeleteFromSetByValue("TAGS", sTag)
				cProject.AddToSet("TAGS", sTag)
			End If
		Next i
		
		Dim sExt As String
		Dim sSource As String
		Dim sTemplatePath As String
		Dim sIncludePath As String
		
		sSource = ""
		
		sTemplatePath = cPaths.GetTemplatePath
		sIncludePath = cPaths.GetIncludePath
		
		cFile.LoadTextFile(IO.Path.Combine(sTemplatePath, txtSourceTemplate.Text), sSource, False)
		
		' The extension is looked up under "Ext_" plus the template name without its extension. If
		' there is none, the project's "Extension" setting is used, and then ".html".
		sExt = cProject.sGet("Ext_" & cFile.FileWithoutExt(txtSourceTemplate.Text), cProject.sGet("Extension", ".html"))
		
		' Double quotes in the title become single quotes before the title is put into the
		' templates.
		txtTitle.Text = Replace(txtTitle.Text, Chr(34), "'")
		
		'replace in the outer template
		sSource = ReplaceVars(sSource)
		' The generated template is named prefix plus padded number, e.g. prefix "news" and number
		' 8 give "news0008.template".
		cFile.WriteTextFile(IO.Path.Combine(sTemplatePath, txtPrefix.Text & Format(CInt(txtNumber.Text), "0000") & ".template"), sSource, False)
		
		'set the extension in the project file so we don't use it elsewhere
		cProject.sSet("Ext_" & txtPrefix.Text & Format(CInt(txtNumber.Text), "0000"), sExt)
		
		sSource = ""
		cFile.LoadTextFile(IO.Path.Combine(sIncludePath, txtSourceInclude.Text), sSource, False)
		sSource = ReplaceVars(sSource)
		
		' The output name swaps "0000" for the padded number, e.g. "content_news0000.inc" becomes
		' "content_news0008.inc" when the number is 8.
		cFile.WriteTextFile(IO.Path.Combine(sIncludePath, Replace(txtSourceInclude.Text, "0000", Format(CInt(txtNumber.Text), "0000"))), sSource, False)
		
		cFile.LoadTextFile(IO.Path.Combine(sIncludePath, txtSourceInclude2.Text), sSource, False)
		sSource = ReplaceVars(sSource)
		
		cFile.WriteTextFile(IO.Path.Combine(sIncludePath, Replace(txtSourceInclude2.Text, "0000", Format(CInt(txtNumber.Text), "0000"))), sSource, False)
		
		MsgBox(IO.Path.Combine(sTemplatePath, txtPrefix.Text & Format(CInt(txtNumber.Text), "0000") & ".template") & " generated")
		
		'clear form
		txtTitle.Text = ""
		txtStory.Text = ""
		txtTags.Text = ""
		
		' Runs after the new include files are written, so the scan finds them and the number
		' moves on by one.
		SetLatestNewsNumber()
		cProject.SaveSettings(ProjectFile)
	End Sub
	
	
	Private Sub cmdNow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNow.Click
		
		' Gives the day as two digits, the full month name, a comma and the four-digit year.
		txtDate.Text = Format(Now, "dd MMMM, yyyy")
	End Sub
	
	
	Private Sub frmContentCreator_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Icon = My.Resources.yGen_16
		' Set before FillCombo because FillCombo selects index 0, and the change handler does
		' nothing when index + 1 already equals CurrentCCNumber.
		CurrentCCNumber = 1
		FillCombo()
		Filllist(CurrentCCNumber)
		
		cmdNow_Click(cmdNow, New System.EventArgs())
		' Overrides the stored number that Filllist loaded with one derived from the files on
		' disk.
		SetLatestNewsNumber()
	End Sub
	
	Private Sub FillCombo()
		Dim i As Integer
		' Cleared first so that New Set does not list the sets again; the change handler stays out.
		SuppressChange = True
		Combo1.Items.Clear()
		SuppressChange = False
		For i = 1 To cProject.SetCount("CC")
			' A set's display name comes from setting "CC_i", or "CCi" when that setting is
			' missing.
			Combo1.Items.Add(cProject.sGet("CC_" & i, "CC" & i))
		Next 
		
		' A project with no sets gets "CC1", so the combo always has an item to select.
		If Combo1.Items.Count = 0 Then
			cProject.AddToSet("CC", "CC1")
			Combo1.Items.Add("CC1")
		End If
		' Selecting index 0 fires the change handler. If another set was current, that set is
		' saved and set 1 is loaded.
		Combo1.SelectedIndex = 0
	End Sub
	
	
	''' <summary>
	''' Filenames are replaced before the field placeholders, so the include names in the templates
	''' point to the numbered output files. Story, date, title and tags are wrapped in HTML comment
	''' markers; the story marker also records the number.
	''' </summary>
	Private Function ReplaceVars(ByVal ReplaceText As String) As String
		'replace filenames with the new article number
		ReplaceText = Replace(ReplaceText, txtSourceInclude.Text, Replace(txtSourceInclude.Text, "0000", Format(CInt(txtNumber.Text), "0000")))
		ReplaceText = Replace(ReplaceText, txtSourceInclude2.Text, Replace(txtSourceInclude2.Text, "0000", Format(CInt(txtNumber.Text), "0000")))
		
		'replace vars with data
		ReplaceText = Replace(ReplaceText, txtStoryVar.Text, "<!-- story -->" & txtStory.Text & "<!-- end story --><!-- num=" & txtNumber.Text & "-->")
		
		'date span
		ReplaceText = Replace(ReplaceText, txtDateVar.Text, "<!-- date -->" & txtDate.Text & "<!-- end date -->")
		
		'title text
		ReplaceText = Replace(ReplaceText, txtTitleVar.Text, "<!-- title -->" & txtTitle.Text & "<!-- end title -->")
		
		'tags
		ReplaceText = Replace(ReplaceText, txtTagVar.Text, "<!-- tags -->" & txtTags.Text & "<!-- end tags -->")
		
		'bare titles -- these are for use in non-HTML contexts where a span will just get thrown in and ruin the text
		ReplaceText = Replace(ReplaceText, "$NewsBareTitle$", txtTitle.Text)
		ReplaceText = Replace(ReplaceText, "$NewsBareStory$", txtStory.Text)
		
		' article number
		ReplaceText = Replace(ReplaceText, txtNumVar.Text, txtNumber.Text)
		
		ReplaceVars = ReplaceText
		
	End Function
	
	''' <summary>
	''' Each list row is built from five parallel sets (INCFILE, OUTER, INNER, TAGS, COUNT) read at
	''' the same index i. Built-in defaults fill any key that is missing.
	''' </summary>
	Private Sub Filllist(ByVal CCNumber As Integer)
		Dim i As Integer
		Dim liX As System.Windows.Forms.ListViewItem
		ListView1.Items.Clear()
		
		cProject.SetCount("CC" & CCNumber & "_INCFILE")
		
		For i = 1 To cProject.SetCount("CC" & CCNumber & "_INCFILE")
			liX = ListView1.Items.Add(cProject.sGet("CC" & CCNumber & "_INCFILE_" & i, "complete_newslist.inc"))
			liX.SubItems.Add(cProject.sGet("CC" & CCNumber & "_OUTER_" & i, "Complete_Newslist.txt"))
			liX.SubItems.Add(cProject.sGet("CC" & CCNumber & "_INNER_" & i, "Newslist_Item.txt"))
			liX.SubItems.Add(cProject.sGet("CC" & CCNumber & "_TAGS_" & i, ""))
			liX.SubItems.Add(cProject.sGet("CC" & CCNumber & "_COUNT_" & i, "10"))
		Next 
		
		txtNumber.Text = cProject.sGet("CC" & CCNumber & "ArticleNumber", 1)
		txtPrefix.Text = cProject.sGet("CC" & CCNumber & "Prefix", "news")
		txtSourceTemplate.Text = cProject.sGet("CC" & CCNumber & "SourceTemplate", "news0000.template")
		txtSourceInclude.Text = cProject.sGet("CC" & CCNumber & "Include1", "content_news0000.inc")
		txtSourceInclude2.Text = cProject.sGet("CC" & CCNumber & "Include2", "header_news0000.inc")
		txtTitle.Text = "Title here"
	End Sub
	
	''' <summary>
	''' All five row sets are deleted and rebuilt from the list in row order, so row i stays aligned
	''' across the sets that Filllist reads back. The article number and file names are saved too.
	''' Errors are logged, not raised, so callers carry on.
	''' </summary>
	Public Sub Savelist(ByVal CCNumber As Integer)
		Try
			Dim i As Integer

			cProject.DeleteASet("CC" & CCNumber & "_INCFILE")
			cProject.DeleteASet("CC" & CCNumber & "_OUTER")
			cProject.DeleteASet("CC" & CCNumber & "_INNER")
			cProject.DeleteASet("CC" & CCNumber & "_TAGS")
			cProject.DeleteASet("CC" & CCNumber & "_COUNT")
			
			For i = 0 To ListView1.Items.Count - 1
				cProject.AddToSet("CC" & CCNumber & "_INCFILE", ListView1.Items.Item(i).Text)
				cProject.AddToSet("CC" & CCNumber & "_OUTER", ListView1.Items.Item(i).SubItems(1).Text)
				cProject.AddToSet("CC" & CCNumber & "_INNER", ListView1.Items.Item(i).SubItems(2).Text)
				cProject.AddToSet("CC" & CCNumber & "_TAGS", ListView1.Items.Item(i).SubItems(3).Text)
				cProject.AddToSet("CC" & CCNumber & "_COUNT", ListView1.Items.Item(i).SubItems(4).Text)
			Next 
			
			cProject.sSet("CC" & CCNumber & "ArticleNumber", txtNumber.Text)
			cProject.sSet("CC" & CCNumber & "Prefix", txtPrefix.Text)
			cProject.sSet("CC" & CCNumber & "SourceTemplate", txtSourceTemplate.Text)
			
			cProject.sSet("CC" & CCNumber & "Include1", txtSourceInclude.Text)
			cProject.sSet("CC" & CCNumber & "Include2", txtSourceInclude2.Text)

			cProject.SaveSettings(ProjectFile)
		Catch ex As Exception
			cLog.AddAction(ex, Reflection.MethodBase.GetCurrentMethod)
		End Try
		
	End Sub
	
	Private Sub TabPage2_Click(sender As Object, e As EventArgs) Handles TabPage2.Click
		
	End Sub
	
	Private Sub FrameAdd1_Paint(sender As Object, e As PaintEventArgs) Handles FrameAdd1.Paint
		
	End Sub
	
	Private Sub Combo1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Combo1.SelectedIndexChanged
		If Not SuppressChange Then
			' Saves the old set before CurrentCCNumber changes, so its rows are not written under
			' the new number.
			If Not Combo1.SelectedIndex + 1 = CurrentCCNumber Then
				Savelist(CurrentCCNumber)
				CurrentCCNumber = Combo1.SelectedIndex + 1
				Filllist(CurrentCCNumber)
			End If
		End If
	End Sub
	
	Private Sub cmdNewSet_Click(sender As Object, e As EventArgs) Handles cmdNewSet.Click
		
		' The new set is named from the item count plus one, e.g. with two sets it is "CC3".
		cProject.AddToSet("CC", "CC" & Combo1.Items.Count + 1)
		FillCombo()
	End Sub
	
	Private Sub txtStory_TextChanged(sender As Object, e As EventArgs) Handles txtStory.TextChanged
		
	End Sub
	
	Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
		' A double-click on empty space can leave no focused row.
		If ListView1.FocusedItem Is Nothing Then
			Exit Sub
		End If
		If EditListItem(ListView1.FocusedItem) Then
			Savelist(CurrentCCNumber)
		End If
	End Sub
	
	Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
	End Sub
	
	''' <summary>
	''' Copies the row's five columns into the edit dialog and copies them back only when OK is
	''' pressed, so Cancel leaves the row untouched. Returns True only on OK.
	''' </summary>
	Private Function EditListItem(ByRef LI As System.Windows.Forms.ListViewItem) As Boolean
		'return true if anything made
		Dim bReturn As Boolean
		
		bReturn = False
		
		Dim _frmContentLineEdit As New frmContentLineEdit()
		_frmContentLineEdit.txtIncludeFile.Text = LI.SubItems(0).Text
		_frmContentLineEdit.txtOuterTemplate.Text = LI.SubItems(1).Text
		_frmContentLineEdit.txtInnerTemplate.Text = LI.SubItems(2).Text
		_frmContentLineEdit.txtTags.Text = LI.SubItems(3).Text
		_frmContentLineEdit.txtCount.Text = LI.SubItems(4).Text
		
		If _frmContentLineEdit.ShowDialog() = Windows.Forms.DialogResult.OK Then
			LI.SubItems(0).Text = _frmContentLineEdit.txtIncludeFile.Text
			LI.SubItems(1).Text = _frmContentLineEdit.txtOuterTemplate.Text
			LI.SubItems(2).Text = _frmContentLineEdit.txtInnerTemplate.Text
			LI.SubItems(3).Text = _frmContentLineEdit.txtTags.Text
			LI.SubItems(4).Text = _frmContentLineEdit.txtCount.Text
			bReturn = True
		End If
		
		EditListItem = bReturn
	End Function
	
	Private Sub cmdRemove_Click(sender As Object, e As EventArgs) Handles cmdRemove.Click
		Dim i As Integer

		' Removes from the last selected row back to the first, because each removal shrinks
		' SelectedItems.
		For i = ListView1.SelectedItems.Count - 1 To 0 Step -1
			ListView1.SelectedItems(i).Remove()
		Next i
		
		Savelist(CurrentCCNumber)
	End Sub
	
	Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
		Dim liX As ListViewItem
		
		' The four empty subitems make columns 1–4 exist before EditListItem reads them; if the
		' edit is cancelled, the blank row is removed.
		liX = ListView1.Items.Add("")
		liX.SubItems.Add("")
		liX.SubItems.Add("")
		liX.SubItems.Add("")
		liX.SubItems.Add("")
		
		If EditListItem(liX) Then
			Savelist(CurrentCCNumber)
		Else
			ListView1.Items.Remove(liX)
		End If
		
	End Sub
End Class
