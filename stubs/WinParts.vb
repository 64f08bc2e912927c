' Stand-in for the outside LibSpacejockWin library's window helpers, written for this project from
' the way the program calls them. It is not the original library.
Imports LibSpacejock

Namespace LibSpacejockWin

    Public Module cSubs
        Public Sub BusyMouse()
            Cursor.Current = Cursors.WaitCursor
        End Sub

        Public Sub BusyBGmouse()
            Cursor.Current = Cursors.AppStarting
        End Sub

        Public Sub NormalMouse()
            Cursor.Current = Cursors.Default
        End Sub

        ''' <summary>True only while a debugger is attached.</summary>
        Public Function InIDE() As Boolean
            Return Debugger.IsAttached
        End Function
    End Module

    ''' <summary>
    ''' A borderless start-up window that shows the program's picture and a status line.
    ''' </summary>
    Public Class frmSplash
        Inherits Form
        Public lblStatus As New Label With {.Dock = DockStyle.Bottom, .Height = 24, .TextAlign = ContentAlignment.MiddleCenter}

        Public Sub New(Picture As Image)
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
            ClientSize = New Size(Picture.Width, Picture.Height + lblStatus.Height)
            Controls.Add(New PictureBox With {.Image = Picture, .Dock = DockStyle.Fill})
            Controls.Add(lblStatus)
        End Sub
    End Class

    ''' <summary>
    ''' The standard file and folder dialogs. Cancel gives "" (or Nothing for GetFiles).
    ''' </summary>
    Public Class clsFileSel
        Public Function GetOutputFilename(Title As String, InitialFolder As String, DefaultName As String, Pattern As String) As String
            Return GetOutputFilename(Title, InitialFolder, DefaultName, Pattern, "", True)
        End Function

        Public Function GetOutputFilename(Title As String, InitialFolder As String, DefaultName As String, Pattern As String, OverwritePrompt As Boolean) As String
            Return GetOutputFilename(Title, InitialFolder, DefaultName, Pattern, "", OverwritePrompt)
        End Function

        Public Function GetOutputFilename(Title As String, InitialFolder As String, DefaultName As String, Pattern As String, Filter As String, OverwritePrompt As Boolean) As String
            Using Dlg As New SaveFileDialog With {.Title = Title, .InitialDirectory = InitialFolder, .FileName = DefaultName,
                                                  .Filter = If(Filter = "", MakeFilter(Pattern), Filter), .OverwritePrompt = OverwritePrompt}
                If Dlg.ShowDialog() = DialogResult.OK Then Return Dlg.FileName
            End Using
            Return ""
        End Function

        Public Function AskForFilename(Title As String, InitialFolder As String, Pattern As String) As String
            Using Dlg As New OpenFileDialog With {.Title = Title, .InitialDirectory = InitialFolder, .Filter = MakeFilter(Pattern)}
                If Dlg.ShowDialog() = DialogResult.OK Then Return Dlg.FileName
            End Using
            Return ""
        End Function

        Public Function GetFiles(InitialFolder As String, Title As String, Pattern As String) As clsCollection(Of String)
            Using Dlg As New OpenFileDialog With {.Title = Title, .InitialDirectory = InitialFolder, .Filter = MakeFilter(Pattern), .Multiselect = True}
                If Dlg.ShowDialog() <> DialogResult.OK Then Return Nothing
                Dim Files As New clsCollection(Of String)
                For Each f As String In Dlg.FileNames
                    Files.Add(f)
                Next
                Return Files
            End Using
        End Function

        Public Function GetPath(InitialFolder As String, ShowNewFolderButton As Boolean) As String
            Using Dlg As New FolderBrowserDialog With {.SelectedPath = InitialFolder, .ShowNewFolderButton = ShowNewFolderButton}
                If Dlg.ShowDialog() = DialogResult.OK Then Return Dlg.SelectedPath
            End Using
            Return ""
        End Function

        Private Function MakeFilter(Pattern As String) As String
            Dim p As String = Pattern.Replace(" ", "")
            Return "Files (" & p & ")|" & p & "|All files (*.*)|*.*"
        End Function
    End Class

End Namespace
