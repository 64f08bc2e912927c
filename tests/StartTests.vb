''' <summary>
''' The program run as a user runs it: its own start, in a separate process under Xvfb.
''' </summary>
Public Class StartTests
    Private Shared Function Launch(DataHome As String, ParamArray Args() As String) As Process
        Dim Info As New ProcessStartInfo("mono", String.Join(" ", {Path.Combine(BinDir, "yGen2.exe")}.Concat(Args).Select(Function(a) """" & a & """")))
        Info.UseShellExecute = False
        Info.EnvironmentVariables("XDG_DATA_HOME") = DataHome
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(Info)
    End Function

    Private Shared Function NewDataHome(ParamArray Settings() As String) As String
        Dim Home As String = NewFolder()
        WriteAppSettings(Path.Combine(Home, "yGen2"), Settings)
        Return Home
    End Function

    Private Shared Function AppSettings(Home As String) As String
        Try
            Return File.ReadAllText(Path.Combine(Home, "yGen2", "yGen.ini"))
        Catch ex As IOException
            Return ""
        End Try
    End Function

    <Fact>
    Public Sub Batch_GeneratesEveryPageAndExits()
        Dim Project As String = CopySample()
        Dim Folder As String = Path.GetDirectoryName(Project)
        Dim Home As String = NewDataHome("Main_Left=40", "Main_Top=30", "Main_Width=901", "Main_Height=701")
        Dim p As Process = Launch(Home, "/AUTO", Project)
        Assert.True(p.WaitForExit(90000))
        ' The placement read at the start is stored again on the way out, and the log is written.
        Assert.Contains("Main_Width=901", AppSettings(Home))
        Assert.Contains("Program startup", Read(Path.Combine(Home, "yGen2"), "log.txt"))
        Dim Index As String = Read(Folder, "index.html")
        Assert.Contains("<title>Welcome - The Sample Site</title>", Index)
        Assert.Contains("<h1>Welcome</h1>", Index)
        Assert.Contains("<p>&copy; The Sample Site</p>", Index)
        Assert.DoesNotContain("[", Index)
        Assert.Contains("<h1>About The Sample Site</h1>", Read(Folder, "about.html"))
        Assert.Contains("http://www.example.com/about.html", Read(Folder, Path.Combine("Includes", "autositemap.inc")))
    End Sub

    <Fact>
    Public Sub Batch_GenGeneratesOnlyTheNamedPages()
        Dim Project As String = CopySample()
        Dim Folder As String = Path.GetDirectoryName(Project)
        ' index is not the first row, which a fresh load shows highlighted.
        Dim p As Process = Launch(NewDataHome(), "/AUTO", Project, "/GEN", "index")
        Assert.True(p.WaitForExit(90000))
        Assert.True(File.Exists(Path.Combine(Folder, "index.html")))
        Assert.False(File.Exists(Path.Combine(Folder, "about.html")))
    End Sub

    <Fact>
    Public Sub Batch_MissingProjectSaysSoAndExits()
        Dim Folder As String = NewFolder()
        Dim p As Process = Launch(NewDataHome(), "/AUTO", Path.Combine(Folder, "missing.yGen2"))
        ' The message box is the process's only window; Return answers it. A key sent while the box
        ' is still settling can be lost on a busy machine, so it is sent again.
        Env.Xdo("search --sync --onlyvisible --pid " & p.Id & " --name yGen2")
        For Attempt As Integer = 1 To 5
            Env.Xdo("search --onlyvisible --pid " & p.Id & " --name yGen2 key Return")
            If p.WaitForExit(5000) Then Exit For
        Next
        Assert.True(p.HasExited)
        Assert.Empty(Directory.GetFileSystemEntries(Folder))
    End Sub

    <Fact>
    Public Sub Start_WithProjectArgumentLoadsIt()
        Dim Project As String = CopySample()
        Dim Home As String = NewDataHome()
        Dim p As Process = Launch(Home, Project)
        Try
            Assert.True(WaitFor(Function() AppSettings(Home).Contains("LastLoaded=" & Project), 60))
        Finally
            p.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub Start_WithoutArgumentLoadsLastLoadedElseTheSample()
        Dim Project As String = CopySample()
        ' The settings are written unsorted; a load saves them sorted, which shows it happened.
        Dim Home As String = NewDataHome("LastLoaded=" & Project, "AAA=1")
        Dim p As Process = Launch(Home)
        Try
            Assert.True(WaitFor(Function() AppSettings(Home).StartsWith("AAA=1"), 60))
            Assert.Contains("LastLoaded=" & Project, AppSettings(Home))
        Finally
            p.Kill()
        End Try

        Home = NewDataHome()
        p = Launch(Home)
        Try
            Assert.True(WaitFor(Function() AppSettings(Home).Contains("LastLoaded=" & Path.Combine(BinDir, "Sample", "Sample.yGen2")), 60))
        Finally
            p.Kill()
        End Try
    End Sub
End Class
