Imports LibSpacejockWin.Globals

''' <summary>
''' Remembers the text of each file read while generating, and which files those were. A file that
''' changed on disk since it was read is read again.
''' </summary>
Public Class clsCache
	Private ReadOnly Texts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
	Private ReadOnly Stamps As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

	Public Function ReadFileOrCache(Filename As String) As String
		Dim Stamp As String = ""
		If cFile.FileExists(Filename) Then Stamp = System.IO.File.GetLastWriteTimeUtc(Filename).Ticks & "/" & New System.IO.FileInfo(Filename).Length
		If Not Texts.ContainsKey(Filename) OrElse Stamps(Filename) <> Stamp Then
			Texts(Filename) = cFile.ReadAsciiForcedF(Filename)
			Stamps(Filename) = Stamp
		End If
		Return Texts(Filename)
	End Function

	Public Function Contains(Filename As String) As Boolean
		Return Texts.ContainsKey(Filename)
	End Function

	Public Sub ClearCache()
		Texts.Clear()
		Stamps.Clear()
	End Sub
End Class
