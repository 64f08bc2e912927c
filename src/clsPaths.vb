Imports LibSpacejockWin.Globals

''' <summary>
''' The project's folders. With no project file named, the program's own folder stands in, so the
''' bundled sample is found beside the program.
''' </summary>
Public Class clsPaths
	Public Function ProjectPath() As String
		If String.IsNullOrEmpty(ProjectFile) Then Return My.Application.Info.DirectoryPath
		Return System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(ProjectFile))
	End Function

	Public Function GetTemplatePath() As String
		Return System.IO.Path.Combine(ProjectPath(), "Templates")
	End Function

	Public Function GetIncludePath() As String
		Return System.IO.Path.Combine(ProjectPath(), "Includes")
	End Function

	Public Function GetArchivePath() As String
		Return System.IO.Path.Combine(ProjectPath(), "Archive")
	End Function
End Class
