Imports System.Net
Imports System.Net.Sockets
Imports LibSpacejockWin.Globals

''' <summary>
''' The upload jobs against a real FTP server (pyftpdlib) on 127.0.0.1, started for each test.
''' </summary>
Public Class UploadTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own instance of this class, so each test starts its own FTP server on its
    ''' own port and folder.
    ''' </summary>
    Private ReadOnly Server As New FtpServer
    Private f As frmMain
    Private Folder As String

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The server stops even when the window thread is stuck.
        Using Server
            If f IsNot Nothing Then
                ' Editor windows that a test opened are disposed before the main window.
                Ui.Run(Sub() Application.OpenForms.OfType(Of frmEditor).ToList().ForEach(Sub(e) e.Dispose()))
                Prog.Close(f)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Opens a copy of the sample whose FTP settings point at the test server's /site/ folder;
    ''' "Key=Value" lines replace those settings ("Key=" leaves one out).
    ''' </summary>
    Private Sub Open(ParamArray Lines() As String)
        ' Folder is where the generated pages are written, and the tests read them from there.
        Dim Project As String = CopySample()
        Folder = Path.GetDirectoryName(Project)
        Dim Settings As New Dictionary(Of String, String) From {{"FTPLoginName", FtpServer.User},
            {"FTPPassword3", cEncrypt.EncryptThenWrapW(FtpServer.Pass)}, {"FTPPort", CStr(Server.Port)},
            {"FTPPath", "/site/"}, {"BaseURL", "127.0.0.1"}}
        For Each l As String In Lines
            ' The split is at the first "=" only, so a value that holds "=" stays whole;
            ' "FTPLoginName=" gives an empty value and removes that key, while
            ' "WebImagesFolder=pics/" adds one.
            Dim kv() As String = l.Split({"="c}, 2)
            If kv(1) = "" Then Settings.Remove(kv(0)) Else Settings(kv(0)) = kv(1)
        Next
        ' Written as Key=Value lines at the end of the project file before it is loaded.
        File.AppendAllLines(Project, Settings.Select(Function(kv) kv.Key & "=" & kv.Value))
        f = Prog.Open(Project)
    End Sub

    ''' <summary>
    ''' Read without Ui.Run, so it also works inside the TextChanged handler, which already runs on
    ''' the window thread.
    ''' </summary>
    Private Function Status() As String
        Return f.tsbStatus.Text
    End Function

    <Fact>
    Public Sub UploadAll_SendsEveryGeneratedPage()
        Open()
        Prog.Click(f.cmdGenAll)
        Prog.Click(f.cmdUploadAll)
        For Each PageName As String In {"index.html", "about.html"}
            ' Local pages are compared with carriage returns removed, since text transfers arrive
            ' on the server with vbLf line ends.
            Assert.Equal(Read(Folder, PageName).Replace(vbCr, ""), Server.Read("site/" & PageName))
        Next
        Assert.Equal("Remember to upload your images, css files, etc.", Status())
    End Sub

    <Fact>
    Public Sub UploadSelected_LeavesOutAPageNeverGeneratedWithItsMessage()
        Open()
        ' Only "about" is generated; both rows are then selected, so "index" has no generated file
        ' to send.
        SelectRows(f, "about")
        Prog.Click(f.cmdGenSelected)
        SelectRows(f, "index", "about")
        ' Presses OK on the message naming the pages that were never generated.
        Ui.Answer("OK")
        Prog.Click(f.cmdUploadSel)
        Assert.Contains("<h1>About The Sample Site</h1>", Server.Read("site/about.html"))
        Assert.False(File.Exists(Path.Combine(Server.Root, "site", "index.html")))
        Assert.Contains("don't exist yet", Ui.Seen.Last())
    End Sub

    <Fact>
    Public Sub UploadAsciiFile_SendsTheChosenFileAsText()
        Open()
        File.WriteAllText(Path.Combine(Folder, "style.css"), "x" & vbCrLf & "y" & vbCrLf)
        ' Drive clicks the menu item, and the Typed step puts the full path into the file dialog's
        ' name box and presses its OK, Save or Open button.
        Ui.Drive(Sub() Prog.Click(f.UploadAsciiFileToolStripMenuItem), Typed(Path.Combine(Folder, "style.css")))
        ' The server stores text transfers with its own line ends.
        Assert.Equal("x" & vbLf & "y" & vbLf, Server.Read("site/style.css"))
    End Sub

    <Fact>
    Public Sub UploadBinaryFile_FromAnImagesFolderGoesToImages()
        Open()
        Directory.CreateDirectory(Path.Combine(Folder, "Images"))
        File.WriteAllText(Path.Combine(Folder, "Images", "pic.png"), "A" & vbCrLf)
        ' A binary transfer keeps the vbCrLf bytes; a file taken from an Images folder is expected
        ' in site/images, which the server created at start.
        Ui.Drive(Sub() Prog.Click(f.UploadBinaryFileToolStripMenuItem), Typed(Path.Combine(Folder, "Images", "pic.png")))
        Assert.Equal("A" & vbCrLf, Server.Read("site/images/pic.png"))
    End Sub

    <Fact>
    Public Sub UploadImages_SendsThePickedFilesToTheImagesFolderSetting()
        ' WebImagesFolder changes where images go; the pics folder is made on the server
        ' beforehand.
        Open("WebImagesFolder=pics/")
        Directory.CreateDirectory(Path.Combine(Server.Root, "site", "pics"))
        Directory.CreateDirectory(Path.Combine(Folder, "Images"))
        File.WriteAllText(Path.Combine(Folder, "Images", "a.png"), "A" & vbCrLf)
        File.WriteAllText(Path.Combine(Folder, "Images", "b.gif"), "B")
        ' Two quoted names typed into one name box pick both files.
        Ui.Drive(Sub() Prog.Click(f.UploadImageToolStripMenuItem), Typed("""a.png"" ""b.gif"""))
        Assert.Equal("A" & vbCrLf, Server.Read("site/pics/a.png"))
        Assert.Equal("B", Server.Read("site/pics/b.gif"))
        Assert.Equal("All Uploads Complete", Status())
    End Sub

    <Fact>
    Public Sub EditorSaveAndUpload_SavesGeneratesAndUploadsThePage()
        Open()
        SelectRows(f, "index")
        Dim Editor As frmEditor = Nothing
        Ui.Run(Sub()
                   CallPrivate(f, "EditSelected")
                   ' Single fails unless EditSelected has opened exactly one editor.
                   Editor = Application.OpenForms.OfType(Of frmEditor).Single()
                   Editor.txtMain.Text &= "<p>EDITED</p>"
               End Sub)
        ' The asserts check that the template file was saved with the edit and that the uploaded
        ' page includes it.
        Prog.Click(Editor.cmdTemp)
        Assert.Contains("<p>EDITED</p>", Read(Folder, Path.Combine("Templates", "index.template")))
        Assert.Contains("<p>EDITED</p>", Server.Read("site/index.html"))
    End Sub

    <Theory>
    <InlineData("cmdPreviewOnline", "http://www.example.com/index.html")>
    <InlineData("cmdMobFriendly", "https://search.google.com/test/mobile-friendly?url=http%3A%2F%2Fwww.example.com%2Findex.html")>
    Public Sub OnlinePreviewAndMobileFriendly_UploadThenOpenThePageAddress(Button As String, Address As String)
        Open()
        SelectRows(f, "index")
        ' Cleared so Opened returns only the address this click hands to xdg-open.
        File.Delete(OpenedLog)
        ' CallByName reads the button property named in the test data.
        Prog.Click(CallByName(f, Button, CallType.Get))
        Assert.Contains("<h1>Welcome</h1>", Server.Read("site/index.html"))
        ' The second case expects the page address percent-encoded into the query string of the
        ' first.
        Assert.Equal(Address, Opened().Trim())
    End Sub

    <Fact>
    Public Sub Stop_EndsWithoutClaimingCompletionAndTheNextUploadRuns()
        Open()
        Prog.Click(f.cmdGenAll)
        ' Stop is clicked while the upload runs, when the program next lets the window work.
        Dim Clicker As EventHandler = Sub()
                                          ' Runs on the window thread on every status change; the
                                          ' Stop click is posted, so it happens after this handler
                                          ' returns and only once the upload has started with Stop
                                          ' enabled.
                                          If Status() = "Starting file upload" AndAlso f.cmdStopUpload.Enabled Then f.BeginInvoke(Sub() Prog.Click(f.cmdStopUpload))
                                      End Sub
        AddHandler f.tsbStatus.TextChanged, Clicker
        Prog.Click(f.cmdUploadAll)
        ' Removed so the second upload runs to its end.
        RemoveHandler f.tsbStatus.TextChanged, Clicker
        ' A stopped upload leaves the last transfer message in the status, not the completion
        ' text.
        Assert.StartsWith("Transferring file", Status())
        Assert.True(f.cmdUploadAll.Enabled)
        Assert.False(f.cmdStopUpload.Enabled)
        Prog.Click(f.cmdUploadAll)
        Assert.Equal("Remember to upload your images, css files, etc.", Status())
    End Sub

    <Fact>
    Public Sub MissingFtpSettings_GiveTheirMessage()
        ' An empty value removes FTPLoginName, so the upload shows the settings message and sends
        ' nothing.
        Open("FTPLoginName=")
        Prog.Click(f.cmdGenAll)
        Ui.Answer("OK")
        Prog.Click(f.cmdUploadAll)
        Assert.Contains("Please specify your FTP configuration on the settings form", Ui.Seen.Last())
        ' GetFiles lists files only, so the images folder the server made does not count.
        Assert.Empty(Directory.GetFiles(Path.Combine(Server.Root, "site")))
        Assert.True(f.cmdUploadAll.Enabled)
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub WrongPasswordOrClosedPort_CouldNotConnectAndTheFormIsUsable(WrongPassword As Boolean)
        ' A wrong password and a port with nothing listening both end in the same status message.
        If WrongPassword Then
            Open("FTPPassword3=" & cEncrypt.EncryptThenWrapW("wrong"))
        Else
            Open("FTPPort=" & Env.FreePort())
        End If
        Prog.Click(f.cmdGenAll)
        Prog.Click(f.cmdUploadAll)
        Assert.Equal("Could not connect to 127.0.0.1", Status())
        Assert.Empty(Directory.GetFiles(Path.Combine(Server.Root, "site")))
        Assert.True(f.cmdUploadAll.Enabled)
        Assert.False(f.cmdStopUpload.Enabled)
    End Sub

    <Fact>
    Public Sub OlderStoredPasswords_StillUploadAndMoveToTheNewestSetting()
        ' The oldest form moves to FTPPassword2 on one upload and on to FTPPassword3 on the next.
        Open("FTPPassword3=", "FTPPassword=007D006E00800080")
        Prog.Click(f.cmdGenAll)
        ' Each pass deletes the served page, uploads again and checks that the page arrived and
        ' the setting named by Key is now filled.
        For Each Key In {"FTPPassword2", "FTPPassword3"}
            File.Delete(Path.Combine(Server.Root, "site", "index.html"))
            Prog.Click(f.cmdUploadAll)
            Assert.Contains("<h1>Welcome</h1>", Server.Read("site/index.html"))
            Assert.NotEqual("", cProject.sGet(Key, ""))
        Next
        ' After the two uploads, FTPPassword3 decrypts to the test password and both older keys
        ' are empty.
        Assert.Equal(FtpServer.Pass, cDecrypt.DecryptWithUnwrapW(cProject.sGet("FTPPassword3", "")))
        Assert.Equal("", cProject.sGet("FTPPassword2", "") & cProject.sGet("FTPPassword", ""))
    End Sub

    <Fact>
    Public Sub Settings_FtpFieldsSavedThroughTheDialogLetTheUploadLogIn()
        Open("FTPLoginName=", "FTPPassword3=", "FTPPort=", "FTPPath=", "BaseURL=")
        ' The step fills the Settings dialog that the menu click opens and presses its OK button;
        ' the remote folder is given without a trailing slash.
        Ui.Drive(Sub() Prog.Click(f.mnuSettings),
                 Sub(d)
                     Dim s = DirectCast(d, frmSettings)
                     s.txtFTPLoginName.Text = FtpServer.User
                     s.txtFTPPassword.Text = FtpServer.Pass
                     s.txtFTPPort.Text = CStr(Server.Port)
                     s.txtRemoteFolder.Text = "/site"
                     s.txtURL.Text = "127.0.0.1"
                     s.cmdOK.PerformClick()
                 End Sub)
        Prog.Click(f.cmdGenAll)
        Prog.Click(f.cmdUploadAll)
        Assert.Contains("<h1>Welcome</h1>", Server.Read("site/index.html"))
    End Sub

    ''' <summary>
    ''' pyftpdlib serving a fresh folder (with site/images/ in it) on a free port of 127.0.0.1.
    ''' </summary>
    Private NotInheritable Class FtpServer
        Implements IDisposable
        ''' <summary>
        ''' Passed to pyftpdlib as -u and -P; -w gives that user write access.
        ''' </summary>
        Public Const User As String = "tester", Pass As String = "pass"
        ''' <summary>
        ''' Both fields get their values before the constructor body runs, so the folder and port
        ''' exist when the server starts.
        ''' </summary>
        Public ReadOnly Root As String = NewFolder()
        Public ReadOnly Port As Integer = FreePort()
        Private ReadOnly Proc As Process

        Public Sub New()
            ' site/images is made so that uploads have a place to land and tests can list the site
            ' folder.
            Directory.CreateDirectory(Path.Combine(Root, "site", "images"))
            Proc = Process.Start(New ProcessStartInfo("/usr/bin/python3", $"-m pyftpdlib -i 127.0.0.1 -p {Port} -w -u {User} -P {Pass} -d ""{Root}""") With
                                 {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Proc.BeginOutputReadLine()
            Proc.BeginErrorReadLine()
            ' Retries the connection every 100 ms; once 20 s have passed or the process has
            ' exited, the When filter no longer matches and the SocketException leaves the
            ' constructor.
            Dim Until As Date = Now.AddSeconds(20)
            Do
                Try
                    Using c As New TcpClient("127.0.0.1", Port)
                        Exit Do
                    End Using
                Catch ex As SocketException When Now < Until AndAlso Not Proc.HasExited
                    Threading.Thread.Sleep(100)
                End Try
            Loop
        End Sub

        ''' <summary>
        ''' Name is relative to Root, such as "site/index.html".
        ''' </summary>
        Public Function Read(Name As String) As String
            Return File.ReadAllText(Path.Combine(Root, Name))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The process is killed if it is still running and then waited for, so the server
            ' stops with the test.
            If Not Proc.HasExited Then Proc.Kill()
            Proc.WaitForExit()
        End Sub
    End Class
End Class
