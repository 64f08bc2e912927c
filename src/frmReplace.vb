' A dialog that searches every file under a chosen folder for a piece of text, either only finding
' it or also replacing it and writing the file back. Go does the work: it gathers the file names,
' loads and matches each file in turn, and records the name of each matching file in ReplacedIn,
' which cmdList then shows. Go button asks for confirmation before calling Go(True), while Find
' Only calls Go(False). The folder path is read from the project settings on load and saved again
' on Quit or when the user closes the form.
Imports LibSpacejockWin
Imports LibSpacejockWin.Globals
Imports LibSpacejock
Friend Class frmReplace
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds the short names of the files matched by the latest Go run. Go clears it at the start
	''' of each run, and cmdList reads it by 1-based index.
	''' </summary>
	Dim ReplacedIn As New Collection
	
	Private Sub cmdGo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGo.Click
		If MsgBox("Are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
			Go(True)
		End If
	End Sub
	
	Private Sub cmdList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdList.Click
		Dim n As Integer
		Dim s As String = ""
		
		If ReplacedIn.Count > 0 Then
			For n = 1 To ReplacedIn.Count
				s = s & ReplacedIn.Item(n) & ", "
			Next 
		Else
			s = "None"
		End If
		
		s = "Replaced data in these files: " & vbNewLine & s
		
		MsgBox(s)
		
	End Sub
	
	Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
		SaveFormSettings()
		' A result ends the dialog so that Mono enables the main window again; Hide alone does not.
		Me.DialogResult = DialogResult.Cancel
        Me.Hide()
		Application.DoEvents()
	End Sub

	Private Sub cmdFindOnly_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindOnly.Click
		Go(False)
	End Sub
	
	Private Sub frmReplace_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Icon = My.Resources.yGen_16
		' When no path has been saved yet, the default is the Includes folder under the project
		' path.
		txtSourcePath.Text = cProject.sGet("SearchSourcePath", System.IO.Path.Combine(cPaths.ProjectPath(), "Includes"))
	End Sub
	
	Private Sub cmdPickPath_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPickPath.Click
		Dim sp As String
		sp = New clsFileSel().GetPath(txtSourcePath.Text, True)
		' An empty result from the picker leaves the current path unchanged.
		If sp <> "" Then
			txtSourcePath.Text = sp
		End If
	End Sub
	
	Private Sub SaveFormSettings()
		cProject.sSet("SearchSourcePath", txtSourcePath.Text)
	End Sub
	
	Private Sub frmReplace_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' Only a user close saves the path.
		If eventArgs.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
			SaveFormSettings()
		End If
	End Sub

    Private Const Modulename As String = "frmReplace"

    Public Sub Go(ByVal WithReplace As Boolean)
        Dim search As String
        Dim replaceWith As String
        Dim fileText As String
        Dim filePath As String
        Dim pOld As Integer
        Dim pNew As Integer
        Dim found As Integer
        Dim wildStart As Integer
        Dim rightPos As Integer
        Dim fileMatched As Boolean
        Dim SearchL As String
        Dim SearchR As String
        Dim ReplaceL As String
        Dim ReplaceR As String
        Dim matchText As String
        Dim replacementText As String
        Dim wildText As String
        Dim files As New clsCollection(Of String)
        Dim fileCount As Integer

        ' Each early Exit Sub in Go calls NormalMouse first, so the busy cursor never stays on.
        BusyMouse()

        ReplacedIn.Clear()

        fileText = ""
        SearchL = ""
        SearchR = ""
        ReplaceL = ""
        ReplaceR = ""

        ' Line endings in the search text are changed to LF: first CRLF pairs, then any lone CR.
        ' The replacement text is left as typed.
        search = cText.CRLF2LF(txtOld.Text)
        search = Replace(search, vbCr, vbLf)
        replaceWith = txtNew.Text

        If chkRecursive.Checked Then
            cFile.FillFilesRecursed(txtSourcePath.Text, "", files)
        Else
            cFile.FillFiles(txtSourcePath.Text, "", files)
        End If

        ' Each pass takes the first remaining name and removes it at the end, so the loop ends
        ' when the list is empty.
        While True

            If files.Count = 0 Then Exit While

            fileMatched = False
            'Start walking through directory
            filePath = (System.IO.Path.Combine(txtSourcePath.Text, files.Item(1)))
            cFile.LoadTextFile(filePath, fileText, False)

            ' Wildcard mode is used only when the box is checked and either string holds "*".
            ' Otherwise "*" is searched for as ordinary text.
            If chkWildCard.CheckState = CheckState.Checked And (InStr(search, "*") > 0 Or InStr(replaceWith, "*") > 0) Then
                ' These checks depend only on the two strings, so a bad pattern stops Go on the
                ' first file, before anything is written.
                pOld = InStr(search, "*")
                If pOld = 1 Or pOld = Len(search) Then
                    NormalMouse()
                    MsgBox("Wildcard cannot be first or last character in search string")
                    Exit Sub
                ElseIf pOld > 0 Then
                    SearchL = Strings.Left(search, pOld - 1)
                    SearchR = Mid(search, pOld + 1)
                    If InStr(pOld + 1, search, "*") > 0 Then
                        NormalMouse()
                        MsgBox("You can only specify one wildcard per search/replace string")
                        Exit Sub
                    End If
                Else
                    NormalMouse()
                    MsgBox("A wildcard in the replace string needs one in the search string")
                    Exit Sub
                End If

                pNew = InStr(replaceWith, "*")
                If pNew = 1 Or pNew = Len(replaceWith) Then
                    NormalMouse()
                    MsgBox("Wildcard cannot be first or last character in replace string")
                    Exit Sub
                ElseIf pNew > 0 Then
                    ReplaceL = Strings.Left(replaceWith, pNew - 1)
                    ReplaceR = Mid(replaceWith, pNew + 1)
                    If InStr(pNew + 1, replaceWith, "*") > 0 Then
                        NormalMouse()
                        MsgBox("You can only specify one wildcard per search/replace string")
                        Exit Sub
                    End If
                End If

                ' Both the left part and the right part are matched without regard to case.
                found = InStr(1, fileText, SearchL, CompareMethod.Text)
                Do While found > 0
                    wildStart = found + Len(SearchL)
                    ' Searching from wildStart + 1 makes the wildcard match at least one character.
                    rightPos = InStr(wildStart + 1, fileText, SearchR, CompareMethod.Text)
                    ' When no right part follows this left part, none can follow any later one
                    ' either, so the rest of the file is skipped.
                    If rightPos <= 0 Then Exit Do
                    ' Example: in "xa123by", found 2 gives wildStart 3 and rightPos 6, so wildText is "123".
                    ' With "b*a" as the replacement, replacementText becomes "b123a".
                    wildText = Mid(fileText, wildStart, rightPos - wildStart)
                    ' The wildcard takes the shortest span, up to the first right part found after
                    ' it.
                    matchText = SearchL & wildText & SearchR
                    replacementText = ReplaceL & wildText & ReplaceR
                    ' A replacement without a wildcard replaces the whole match.
                    If pNew = 0 Then replacementText = replaceWith

                    ' Replace with a count of -1 changes every occurrence of this exact matchText
                    ' in the file, not only the one at found.
                    If WithReplace Then fileText = Replace(fileText, matchText, replacementText, 1, -1, CompareMethod.Text)
                    fileMatched = True
                    'Let it find multiple occurrences, after the text now standing at found
                    found = InStr(found + Len(If(WithReplace, replacementText, matchText)), fileText, SearchL, CompareMethod.Text)
                Loop
            Else
                found = InStr(1, fileText, search, CompareMethod.Text)
                ' InStr returns 1 for an empty search string, so the check for an empty search is
                ' needed to avoid treating every file as a match.
                If found > 0 And search <> "" Then
                    fileText = Replace(fileText, search, replaceWith, 1, -1, CompareMethod.Text)
                    fileMatched = True
                End If
            End If

            If fileMatched Then
                If WithReplace Then
                    ' Files are written back only when replacing. In find-only mode the changed
                    ' text is thrown away.
                    cFile.WriteTextFile(filePath, fileText, False)
                End If
                fileCount += 1
                ' Only the file name is stored, so files with the same name in different
                ' subfolders appear as repeated entries.
                ReplacedIn.Add(cFile.FileOnly(filePath))
            End If

            ' Remove it from the list
            files.Remove(1)
            cDelay.RegularDoEvents()

        End While

        NormalMouse()

        If WithReplace Then
            ' fileCount counts matching files, not the number of occurrences.
            lblStatus.Text = "Replaced data in " & fileCount & " files"
        Else
            lblStatus.Text = "Found data in " & fileCount & " files"
        End If

        Application.DoEvents()

    End Sub

    Private Sub cmdIncludes_Click(sender As Object, e As EventArgs) Handles cmdIncludes.Click
        txtSourcePath.Text = cPaths.GetIncludePath
    End Sub

    Private Sub cmdTemplates_Click(sender As Object, e As EventArgs) Handles cmdTemplates.Click
        txtSourcePath.Text = cPaths.GetTemplatePath
    End Sub

    Private Sub chkWildCard_CheckedChanged(sender As Object, e As EventArgs) Handles chkWildCard.CheckedChanged, chkRecursive.CheckedChanged

    End Sub
End Class
