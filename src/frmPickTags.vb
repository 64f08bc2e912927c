' Shows the project's stored tags in a list and builds a comma-separated string of the ones the
' user selects.
Imports LibSpacejock
Imports LibSpacejockWin.Globals
Imports yGen2.modGlobals
Friend Class frmPickTags
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Empty when nothing is selected. Otherwise it holds the selected tags in list order.
	''' </summary>
	Public SelectedTags As String
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim i As Short
		Dim cnt As Short
		SelectedTags = ""
		If List1.SelectedItems.Count > 0 Then
			For i = 0 To List1.Items.Count - 1
				If List1.GetSelected(i) Then
					cnt = cnt + 1
					' The count check leaves out the separator after the last pick. For example,
					' choosing "x" and "y" gives "x, y".
					If cnt < List1.SelectedItems.Count Then
						SelectedTags = SelectedTags & List1.Items(i).ToString & ", "
					Else
						SelectedTags = SelectedTags & List1.Items(i).ToString
					End If
				End If
			Next 
		End If
	End Sub
	
	Private Sub frmPickTags_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.yGen_16
        FillTags()
		
	End Sub

    Private Sub FillTags()
        Dim cnt As Short
        Dim data As String
        ' Tags are stored as TAGS_1 up to the TAGS count. Empty entries are skipped.
        For cnt = 1 To cProject.SetCount("TAGS")
            data = cProject.RetrieveWithDefault("TAGS_" & cnt, "")
            If data <> "" Then
                List1.Items.Add(data)
            End If
        Next
    End Sub
End Class
