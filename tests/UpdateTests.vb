Imports System.Reflection
Imports LibSpacejockWin.Globals

''' <summary>
''' The update check (on start, status bar, menus, Settings) and Settings > Proxy Setup, against
''' python3's http.server on 127.0.0.1.
''' </summary>
Public Class UpdateTests
    Implements IDisposable

    ''' <summary>
    ''' Set by OpenWith; Dispose closes this window when a test has opened one.
    ''' </summary>
    Private Form As frmMain

    ''' <summary>
    ''' Serves the given files (name, content, ...) from a fresh folder on a free port.
    ''' </summary>
    Private Class Server
        Implements IDisposable
        ''' <summary>
        ''' Built from the free port and ending in a slash, so the program can append file names
        ''' such as yGen2_version.txt to it.
        ''' </summary>
        Public ReadOnly Url As String
        Private ReadOnly P As Process
        ''' <summary>
        ''' Filled with the lines python's http.server writes to standard error, which is where it
        ''' logs each request; the handler runs on a reader thread, so every access takes the lock.
        ''' </summary>
        Private ReadOnly Log As New List(Of String)

        ''' <summary>
        ''' Files holds name and content pairs: ("a.txt", "x", "b.txt", "y") writes two files, with
        ''' i taking 0 and then 2.
        ''' </summary>
        Sub New(ParamArray Files() As String)
            Dim Folder As String = NewFolder()
            For i As Integer = 0 To Files.Length - 1 Step 2
                File.WriteAllText(Path.Combine(Folder, Files(i)), Files(i + 1))
            Next
            Dim Port As Integer = FreePort()
            Url = "http://127.0.0.1:" & Port & "/"
            ' -u keeps python's output unbuffered, so request lines reach Log as they happen;
            ' --bind keeps the server on loopback; --directory serves only this test's folder.
            P = Process.Start(New ProcessStartInfo("python3", "-u -m http.server " & Port & " --bind 127.0.0.1 --directory """ & Folder & """") With {
                .UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
            ' A Nothing line arrives when the stream ends and is skipped.
            AddHandler P.ErrorDataReceived, Sub(s, e)
                                                SyncLock Log
                                                    If e.Data IsNot Nothing Then Log.Add(e.Data)
                                                End SyncLock
                                            End Sub
            ' ErrorDataReceived fires only after the asynchronous read starts; standard output is
            ' read too, so that its pipe is drained.
            P.BeginErrorReadLine()
            P.BeginOutputReadLine()
            ' WaitFor tries a TCP connection every 100 ms for up to 15 s; a refused connection
            ' raises SocketException and counts as not ready yet, and any other exception escapes
            ' the constructor.
            Assert.True(WaitFor(Function()
                                    Try
                                        Using c As New Net.Sockets.TcpClient("127.0.0.1", Port)
                                            Return True
                                        End Using
                                    Catch ex As Net.Sockets.SocketException
                                        Return False
                                    End Try
                                End Function, 15))
        End Sub

        ''' <summary>
        ''' Waits until the server has been asked for Name.
        ''' </summary>
        Public Function Served(Name As String) As Boolean
            ' Matches a request line such as "GET /yGen2_version.txt ". The trailing space keeps a
            ' longer name with the same start from matching. Waits up to 60 s and returns False if
            ' the file was never asked for.
            Return WaitFor(Function()
                               SyncLock Log
                                   Return Log.Any(Function(l) l.Contains("GET /" & Name & " "))
                               End SyncLock
                           End Function, 60)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The python process is killed and waited for, so no server outlives its test.
            If Not P.HasExited Then P.Kill()
            P.WaitForExit()
        End Sub
    End Class

    ''' <summary>
    ''' The sample project open, its own start-up timer stopped, updates read from Url.
    ''' </summary>
    Private Sub OpenWith(Url As String)
        ' Prog.Open clears queued answers and loads a fresh copy of the sample.
        Form = Prog.Open(CopySample())
        Ui.Run(Sub()
                   ' With the start-up timer off, only the clicks and handler calls a test makes
                   ' reach the update code.
                   Form.TimerUpdate.Enabled = False
                   ' Changed in memory for this process; Dispose puts back the offline address.
                   cSettings.sSet("UpdateBaseURL", Url)
                   Form.tsbStatus.Text = ""
               End Sub)
    End Sub

    ''' <summary>
    ''' The status label belongs to the window thread, so it is read there.
    ''' </summary>
    Private Function Status() As String
        Dim s As String = Nothing
        Ui.Run(Sub() s = Form.tsbStatus.Text)
        Return s
    End Function

    ''' <summary>
    ''' Ui.Run waits for the click's handlers to return, so the status read afterwards holds what
    ''' they wrote.
    ''' </summary>
    Private Function ClickAndGetStatus(Item As Object) As String
        Ui.Run(Sub() Form.tsbStatus.Text = "")
        Prog.Click(Item)
        Return Status()
    End Function

    ''' <summary>
    ''' Puts back the values the test environment writes at start (offline update address, no
    ''' automatic check, no proxy) and saves them, so later tests begin from the same settings.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then Prog.Close(Form)
        Ui.Run(Sub()
                   cSettings.sSet("UpdateBaseURL", "http://127.0.0.1:9/")
                   cSettings.sSet("NoAutoUpdateCheck", True)
                   cSettings.sSet("LastUpdateCheck", "")
                   cSettings.sSet("ProxyAddress", "")
                   cSettings.sSet("ProxyPort", 0)
                   cSettings.SaveSettings(SETTINGSFILE)
               End Sub)
    End Sub

    <Fact>
    Public Sub NewerVersion_StatusBarClickOffersDownloadAndExitRunsIt()
        ' 99.0 stands in as a newer version than the running one, so the program offers the update
        ' and can fetch the details and the updater.
        Using S As New Server("yGen2_version.txt", "99.0", "yGen2_details.txt", "What is new", "yGen2Upd.exe", "the updater")
            ' The program runs as its own mono process with its own XDG_DATA_HOME. Its yGen.ini
            ' sets only the update address and does not turn the automatic check off, so it checks
            ' on start.
            Dim Home As String = NewFolder()
            Directory.CreateDirectory(Path.Combine(Home, "yGen2"))
            File.WriteAllText(Path.Combine(Home, "yGen2", "yGen.ini"), "UpdateBaseURL=" & S.Url & vbLf)
            Dim Info As New ProcessStartInfo("mono", """" & Path.Combine(BinDir, "yGen2.exe") & """ """ & CopySample() & """") With {.UseShellExecute = False}
            Info.EnvironmentVariables("XDG_DATA_HOME") = Home
            Info.EnvironmentVariables("MONO_IOMAP") = "all"
            Dim p As Process = Process.Start(Info)
            Try
                ' The check on start, then clicks on the status bar, Download and Exit.
                Assert.True(S.Served("yGen2_version.txt"), "no check on start")
                ' xdotool waits (--sync) for this process's visible window with that title and
                ' clicks at a position inside that window; Xdo gives up after 60 s.
                Xdo("search --sync --onlyvisible --pid " & p.Id & " --name ""yGen2 by"" mousemove --window %1 137 628 click 1")
                Xdo("search --sync --onlyvisible --pid " & p.Id & " --name ""yGen2 update"" mousemove --window %1 334 314 click 1")
                ' The updater is expected in the yGen2 folder under this test's data home.
                Dim Saved As String = Path.Combine(Home, "yGen2", "yGen2Upd.exe")
                Assert.True(WaitFor(Function() File.Exists(Saved), 60), "no download")
                Assert.True(S.Served("yGen2_details.txt"))
                ' Clearing the log means Opened sees only what exit runs.
                If File.Exists(OpenedLog) Then File.Delete(OpenedLog)
                Xdo("search --sync --onlyvisible --pid " & p.Id & " --name ""yGen2 by"" mousemove --window %1 66 584 click 1")
                ' Once the program exits, the saved file must hold what the server served, and the
                ' recording xdg-open must have been given its path.
                Assert.True(p.WaitForExit(60000), "no exit")
                Assert.Equal("the updater", File.ReadAllText(Saved))
                Assert.Contains(Saved, Opened())
            Finally
                ' Runs in Finally, so a failed assertion leaves no program running.
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SameVersion_StatusBarMenuAndSettingsSayItIsTheNewest()
        ' Serving the running assembly's own version makes every entry point report that nothing
        ' newer exists.
        Dim Current As String = GetType(frmMain).Assembly.GetName().Version.ToString()
        Using S As New Server("yGen2_version.txt", Current)
            OpenWith(S.Url)
            Dim Newest As String = Current & " is the newest version"
            Assert.EndsWith(Newest, ClickAndGetStatus(Form.tsbStatus))
            Assert.EndsWith(Newest, ClickAndGetStatus(Form.CheckForUpdateToolStripMenuItem1))
            ' Settings > Check for Update closes Settings as confirmed and leaves the window usable.
            Ui.Run(Sub() Form.tsbStatus.Text = "")
            ' The answerer presses the Settings dialog's "Check for Update" button; ShowSettings
            ' returns only once the dialog closes.
            Ui.Answer("Check for Update")
            Dim Confirmed As Boolean
            Ui.Run(Sub() Confirmed = CBool(Prog.CallPrivate(Form, "ShowSettings")))
            Assert.True(Confirmed)
            Assert.EndsWith(Newest, Status())
            Ui.Run(Sub() Confirmed = Form.Enabled)
            Assert.True(Confirmed)
        End Using
    End Sub

    <Fact>
    Public Sub BetaCheck_ReadsTheBetaFilesAndDownloadsTheBetaUpdater()
        ' Only the Beta file names are served, so the beta check has to read these names to
        ' succeed.
        Using S As New Server("yGen2Beta_version.txt", "99.1", "yGen2Beta_details.txt", "Beta notes", "yGen2BetaUpd.exe", "beta updater")
            OpenWith(S.Url)
            ' The answerer records each dialog's text in Ui.Seen before pressing the button, so
            ' Seen.Last() holds the offer's version and notes.
            Ui.Answer("Download")
            Prog.Click(Form.CheckForBetaVersionToolStripMenuItem)
            Assert.Contains("Version 99.1 is available", Ui.Seen.Last())
            Assert.Contains("Beta notes", Ui.Seen.Last())
            ' Datapath comes from the imported Globals module; the beta updater is saved there,
            ' and its path is stored in the private RunOnExit field.
            Dim Saved As String = Path.Combine(Datapath, "yGen2BetaUpd.exe")
            Assert.Equal("beta updater", File.ReadAllText(Saved))
            Assert.Equal(Saved, Form.GetType().GetField("RunOnExit", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Form))
            File.Delete(Saved)
        End Using
    End Sub

    <Fact>
    Public Sub CheckOnStart_OnlyOnceADayAndNotWhenTurnedOff()
        Using S As New Server("yGen2_version.txt", "99.0")
            OpenWith(S.Url)
            ' Counted so the check can be shown to report in the status bar without opening a
            ' dialog.
            Dim Seen As Integer = Ui.Seen.Count
            Dim Tick = Function() As String
                           Ui.Run(Sub()
                                      Form.tsbStatus.Text = ""
                                      ' The handler is called directly, with the same arguments
                                      ' the timer would pass.
                                      Prog.CallPrivate(Form, "TimerUpdate_Tick", Nothing, EventArgs.Empty)
                                  End Sub)
                           Return Status()
                       End Function
            ' NoAutoUpdateCheck is still True from the test settings, so the tick does nothing and
            ' the status stays empty.
            Assert.Equal("", Tick())
            Ui.Run(Sub()
                       cSettings.sSet("NoAutoUpdateCheck", False)
                       ' A last check dated yesterday in yyyy-MM-dd form makes a check due today.
                       cSettings.sSet("LastUpdateCheck", Date.Today.AddDays(-1).ToString("yyyy-MM-dd"))
                   End Sub)
            Assert.StartsWith("99.0 is available", Tick())
            Assert.Equal(Seen, Ui.Seen.Count)
            ' The tick saves today's date to the settings file, so a third tick on the same day
            ' finds nothing due and leaves the status empty.
            Assert.Contains("LastUpdateCheck=" & Date.Today.ToString("yyyy-MM-dd"), File.ReadAllText(SETTINGSFILE))
            Assert.Equal("", Tick())
        End Using
    End Sub

    <Fact>
    Public Sub NoServer_SaysSoInTheStatusBarAndGoesOn()
        ' Nothing listens on the port FreePort returns once its listener has stopped, so the
        ' connection fails.
        OpenWith("http://127.0.0.1:" & FreePort() & "/")
        Assert.StartsWith("Could not check for update", ClickAndGetStatus(Form.CheckForUpdateToolStripMenuItem1))
        Assert.StartsWith("Could not check for update", ClickAndGetStatus(Form.tsbStatus))
    End Sub

    <Fact>
    Public Sub ProxySetup_SavesAndReloadsItsValues()
        ' Poster is a bare control on the window thread, used only to post Fill to that thread's
        ' message queue.
        Dim Settings As frmSettings = Nothing, Poster As Control = Nothing
        Ui.Run(Sub()
                   Settings = New frmSettings
                   Poster = New Control
                   Poster.CreateControl()
               End Sub)
        ' Typed into the dialog once it is up, before the queued OK is pressed.
        Dim Fill As Action = Nothing, Until As Date = Now.AddSeconds(20)
        ' Click blocks the window thread inside the proxy dialog's modal loop, and that loop runs
        ' the posted Fill. Fill posts itself again until the dialog is visible or 20 s have
        ' passed, then types the values.
        Fill = Sub()
                   Dim Proxy = Application.OpenForms.OfType(Of LibSpacejockWin.frmProxy).FirstOrDefault()
                   If Proxy Is Nothing OrElse Not Proxy.Visible Then
                       If Now < Until Then Poster.BeginInvoke(Fill)
                   Else
                       Proxy.txtAddress.Text = "proxy.test"
                       Proxy.txtPort.Text = "3128"
                   End If
               End Sub
        Ui.Answer("OK")
        Ui.Run(Sub()
                   ' Ui.Run runs its action inline when already on the window thread, so this
                   ' Click opens the dialog synchronously after Fill has been posted.
                   Poster.BeginInvoke(Fill)
                   Prog.Click(Settings.cmdProxy)
               End Sub)
        Ui.Run(Sub()
                   ' The port is read back as an integer, so 3128 here matches the text "3128"
                   ' that was typed.
                   Assert.Equal("proxy.test", cSettings.sGet("ProxyAddress", ""))
                   Assert.Equal(3128, cSettings.sGet("ProxyPort", 0))
               End Sub)
        ' The second opening is cancelled; its recorded text shows the saved values were loaded
        ' back into the dialog.
        Ui.Answer("Cancel")
        Prog.Click(Settings.cmdProxy)
        Assert.Contains("proxy.test", Ui.Seen.Last())
        Assert.Contains("3128", Ui.Seen.Last())
        Ui.Run(Sub()
                   Settings.Dispose()
                   Poster.Dispose()
               End Sub)
    End Sub
End Class
