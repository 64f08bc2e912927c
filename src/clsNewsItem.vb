Imports LibSpacejockWin.Globals

''' <summary>
''' One Content Creator story, as GenerateNewsSummaries reads it from its include.
''' </summary>
Public Class clsNewsItem
	Public Filename As String = ""
	Public iNum As Integer
	Public Title As String = ""
	Public strDate As String = ""
	Public dDate As Date
	Public strStory As String = ""
	Public strTags As String = ""

	''' <summary>
	''' The first Words words of the story as plain text.
	''' </summary>
	Public Function Summary(Words As Integer) As String
		Dim AllWords() As String = cHtml.HTMLToPlainTextF(strStory).Split({" "c, vbTab(0), vbCr(0), vbLf(0)}, StringSplitOptions.RemoveEmptyEntries)
		Return String.Join(" ", AllWords.Take(Words))
	End Function
End Class
