Imports System.Reflection
Imports System.Runtime.InteropServices
Imports LibSpacejockWin.Globals

''' <summary>
''' Project menu commands are driven through their dialogs with Ui.Drive, answering each dialog with
''' Typed or Press. The exit test instead starts the built program in its own process and closes it
''' through xdotool and Xlib.
''' </summary>
Public Class ProjectTests
    <Fact>
    Public Sub NewProject_AsksNameThenSettingsAndSavesIt()
        Dim f = Prog.Open(CopySample())
        Dim Project As String = Path.Combine(NewFolder(), "Fresh.yGen2")
        ' The file dialog takes the path, then OK in the settings dialog creates and loads the
        ' project.
        Ui.Drive(Sub() Prog.Click(f.mnuNewProject), Typed(Project), Press("OK"))
        Assert.True(File.Exists(Project))
        Assert.Equal(Project, ProjectFile)
        Assert.True(ProjectLoaded)

        ' Cancel in Settings leaves no project and no file.
        Dim Other As String = Path.Combine(NewFolder(), "Dropped.yGen2")
        Ui.Drive(Sub() Prog.Click(f.mnuNewProject), Typed(Other), Press("Cancel"))
        Assert.False(File.Exists(Other))
        Assert.Equal("", ProjectFile)
        Assert.False(ProjectLoaded)
        ' With no project loaded, the Tools menu is disabled.
        Assert.False(f.mnuTools.Enabled)
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub OpenSaveAndSaveAs()
        Dim f = Prog.Open(CopySample())
        Dim Other As String = CopySample()
        File.WriteAllText(Other, "ProjectTitle=Other Site")
        Ui.Drive(Sub() Prog.Click(f.mnuOpenProject), Typed(Other))
        Assert.Equal(Other, ProjectFile)
        Assert.Equal("Other Site", f.txtProjTitle.Text)
        Assert.Equal(2, f.ListFiles.Items.Count)
        ' Opening a project records its folder as PreviousPath.
        Assert.Equal(Path.GetDirectoryName(Other), cSettings.sGet("PreviousPath", ""))

        Ui.Run(Sub() f.txtProjTitle.Text = "Renamed")
        Prog.Click(f.mnuSaveProject)
        Assert.Contains("ProjectTitle=Renamed", File.ReadAllText(Other))

        Dim Copy As String = Path.Combine(NewFolder(), "Copy.yGen2")
        Ui.Drive(Sub() Prog.Click(f.mnuSaveProjectAs), Typed(Copy))
        Assert.Equal(Copy, ProjectFile)
        Assert.Contains("ProjectTitle=Renamed", File.ReadAllText(Copy))
        ' Cancelling Save As keeps the project where it was.
        Ui.Drive(Sub() Prog.Click(f.mnuSaveProjectAs), Press("Cancel"))
        Assert.Equal(Copy, ProjectFile)
        Prog.Close(f)
    End Sub

    ''' <summary>
    ''' These are Xlib entry points. Atoms are Long because an X Atom is a C unsigned long, which is
    ''' 64 bits on 64-bit Linux.
    ''' </summary>
    <DllImport("libX11.so.6")> Private Shared Function XOpenDisplay(Name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XInternAtom(d As IntPtr, Name As String, OnlyIfExists As Boolean) As Long
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XSendEvent(d As IntPtr, w As IntPtr, Propagate As Boolean, Mask As IntPtr, Ev As Long()) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XCloseDisplay(d As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Asks the window to close as a window manager does (WM_DELETE_WINDOW).
    ''' </summary>
    Private Shared Sub CloseWindow(Window As Long)
        ' A null name opens the display given by the DISPLAY environment variable.
        Dim d As IntPtr = XOpenDisplay(IntPtr.Zero)
        ' A ClientMessage event: type, serial, send_event, display, window, message_type, format, data.
        Dim Ev() As Long = {33, 0, 0, d.ToInt64(), Window, XInternAtom(d, "WM_PROTOCOLS", False), 32, XInternAtom(d, "WM_DELETE_WINDOW", False)}
        ' The array is grown to 24 longs, the size of Xlib's XEvent union on 64-bit, with the rest
        ' zeroed.
        ReDim Preserve Ev(23)
        ' An event mask of zero delivers the event to the client that created the window.
        XSendEvent(d, New IntPtr(Window), False, IntPtr.Zero, Ev)
        XCloseDisplay(d)
    End Sub

    <Fact>
    Public Sub QuitExitButtonAndClosingSaveTheProjectAndEnd()
        ' Each way gets a fresh project copy and a fresh settings folder in a separate process.
        For Each Way As String In {"Quit", "Exit", "Close"}
            Dim Project As String = CopySample()
            Dim Home As String = NewFolder()
            ' A fixed window placement keeps the click offsets below on the menu and the Exit
            ' button.
            WriteAppSettings(Path.Combine(Home, "yGen2"), "Main_Left=0", "Main_Top=0", "Main_Width=620", "Main_Height=460")
            ' The project path is passed as the argument, and XDG_DATA_HOME points the program's
            ' settings at Home.
            Dim Info As New ProcessStartInfo("mono", """" & Path.Combine(BinDir, "yGen2.exe") & """ """ & Project & """") With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True}
            Info.EnvironmentVariables("XDG_DATA_HOME") = Home
            Info.EnvironmentVariables("MONO_IOMAP") = "all"
            Dim p As Process = Process.Start(Info)
            Try
                ' The search waits until a visible window of this process with a matching title
                ' exists, then takes the first id.
                Dim W As String = Xdo("search --sync --onlyvisible --pid " & p.Id & " --name ""yGen2 by""").Split({vbLf}, StringSplitOptions.None)(0)
                Threading.Thread.Sleep(2000)
                ' The height is the number after the last x in the geometry output, so the Exit
                ' click can be placed relative to the bottom edge.
                Dim H As Integer = CInt(Xdo("getwindowgeometry " & W).Split({"x"c}).Last())
                ' A click can miss a window still settling on a busy machine, so it is tried again.
                For Attempt As Integer = 1 To 3
                    Select Case Way
                        Case "Quit" ' File menu, then its last item
                            ' Escape closes any menu left open, the click opens File, and Up
                            ' selects its last item.
                            Xdo("key --window " & W & " Escape mousemove --window " & W & " 30 15 click 1 sleep 1 key Up sleep 0.3 key Return")
                        Case "Exit"
                            Xdo("mousemove --window " & W & " 60 " & (H - 57) & " click 1")
                        Case "Close"
                            CloseWindow(CLng(W))
                    End Select
                    If p.WaitForExit(15000) Then Exit For
                Next
                Assert.True(p.HasExited, Way)
            Finally
                ' A run that failed is killed so that it does not outlive the test.
                If Not p.HasExited Then p.Kill()
            End Try
            ' The sample's settings are unsorted; a save writes them sorted.
            Assert.StartsWith("Extension=", File.ReadAllText(Project))
            ' Exiting also writes the window placement to the program's settings file.
            Assert.Contains("Main_Left=", File.ReadAllText(Path.Combine(Home, "yGen2", "yGen.ini")))
        Next
    End Sub
End Class
