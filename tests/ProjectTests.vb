Imports System.Reflection
Imports System.Runtime.InteropServices
Imports LibSpacejockWin.Globals

''' <summary>
''' Fills and answers the program's modal dialogs (file dialogs, input boxes, its own forms) in
''' turn, one step per dialog. The harness's answerer waits meanwhile, so that it cannot press a
''' button before a field is filled.
''' </summary>
Friend Module Dialogs
    Private ReadOnly Steps As New Queue(Of Action(Of Form))
    Private WithEvents Ticker As System.Windows.Forms.Timer
    Private Last As Form
    Private Deadline As Date

    Sub Act(ParamArray Acts() As Action(Of Form))
        Ui.Run(Sub()
                   Steps.Clear()
                   Deadline = Now.AddSeconds(20)
                   Array.ForEach(Acts, AddressOf Steps.Enqueue)
                   Ui.Answerer.Enabled = False
                   If Ticker Is Nothing Then Ticker = New System.Windows.Forms.Timer With {.Interval = 30}
                   Ticker.Enabled = True
               End Sub)
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        ' Steps that no dialog took in time are dropped, so a failed test cannot stall the next.
        If Now > Deadline Then Steps.Clear()
        Ticker.Enabled = Steps.Count > 0
        Ui.Answerer.Enabled = Not Ticker.Enabled
        Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
        ' A dialog may stay shown a moment after its step closed it.
        If f Is Nothing OrElse f Is Last OrElse Steps.Count = 0 Then Exit Sub
        Last = f
        Dim a = Steps.Dequeue()
        Ticker.Enabled = Steps.Count > 0
        ' Posted, so that ticks go on in any dialog the step opens.
        f.BeginInvoke(Sub()
                          Ui.Answerer.Enabled = Not Ticker.Enabled
                          a(f)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Types into the first text field (a file dialog's name box, an input box) and presses OK.
    ''' </summary>
    Function Typed(Text As String) As Action(Of Form)
        Return Sub(f)
                   Ui.AllControls(f).First(Function(c) c.Visible AndAlso (TypeOf c Is TextBox OrElse (c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))).Text = Text
                   Press("OK", "Save", "Open")(f)
               End Sub
    End Function

    Function Press(ParamArray Texts() As String) As Action(Of Form)
        Return Sub(f) Ui.AllControls(f).OfType(Of Button).First(Function(b) Texts.Contains(b.Text.Replace("&", ""))).PerformClick()
    End Function
End Module

Public Class ProjectTests
    <Fact>
    Public Sub NewProject_AsksNameThenSettingsAndSavesIt()
        Dim f = Prog.Open(CopySample())
        Dim Project As String = Path.Combine(NewFolder(), "Fresh.yGen2")
        Dialogs.Act(Typed(Project), Press("OK"))
        Prog.Click(f.mnuNewProject)
        Assert.True(File.Exists(Project))
        Assert.Equal(Project, ProjectFile)
        Assert.True(ProjectLoaded)

        ' Cancel in Settings leaves no project and no file.
        Dim Other As String = Path.Combine(NewFolder(), "Dropped.yGen2")
        Dialogs.Act(Typed(Other), Press("Cancel"))
        Prog.Click(f.mnuNewProject)
        Assert.False(File.Exists(Other))
        Assert.Equal("", ProjectFile)
        Assert.False(ProjectLoaded)
        Prog.Close(f)
    End Sub

    <Fact>
    Public Sub OpenSaveAndSaveAs()
        Dim f = Prog.Open(CopySample())
        Dim Other As String = CopySample()
        File.WriteAllText(Other, "ProjectTitle=Other Site")
        Dialogs.Act(Typed(Other))
        Prog.Click(f.mnuOpenProject)
        Assert.Equal(Other, ProjectFile)
        Assert.Equal("Other Site", f.txtProjTitle.Text)
        Assert.Equal(2, f.ListFiles.Items.Count)
        Assert.Equal(Path.GetDirectoryName(Other), cSettings.sGet("PreviousPath", ""))

        Ui.Run(Sub() f.txtProjTitle.Text = "Renamed")
        Prog.Click(f.mnuSaveProject)
        Assert.Contains("ProjectTitle=Renamed", File.ReadAllText(Other))

        Dim Copy As String = Path.Combine(NewFolder(), "Copy.yGen2")
        Dialogs.Act(Typed(Copy))
        Prog.Click(f.mnuSaveProjectAs)
        Assert.Equal(Copy, ProjectFile)
        Assert.Contains("ProjectTitle=Renamed", File.ReadAllText(Copy))
        ' Cancelling Save As keeps the project where it was.
        Dialogs.Act(Press("Cancel"))
        Prog.Click(f.mnuSaveProjectAs)
        Assert.Equal(Copy, ProjectFile)
        Prog.Close(f)
    End Sub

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
        Dim d As IntPtr = XOpenDisplay(IntPtr.Zero)
        ' A ClientMessage event: type, serial, send_event, display, window, message_type, format, data.
        Dim Ev() As Long = {33, 0, 0, d.ToInt64(), Window, XInternAtom(d, "WM_PROTOCOLS", False), 32, XInternAtom(d, "WM_DELETE_WINDOW", False)}
        ReDim Preserve Ev(23)
        XSendEvent(d, New IntPtr(Window), False, IntPtr.Zero, Ev)
        XCloseDisplay(d)
    End Sub

    <Fact>
    Public Sub QuitExitButtonAndClosingSaveTheProjectAndEnd()
        For Each Way As String In {"Quit", "Exit", "Close"}
            Dim Project As String = CopySample()
            Dim Home As String = NewFolder()
            WriteAppSettings(Path.Combine(Home, "yGen2"), "Main_Left=0", "Main_Top=0", "Main_Width=620", "Main_Height=460")
            Dim Info As New ProcessStartInfo("mono", """" & Path.Combine(BinDir, "yGen2.exe") & """ """ & Project & """") With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True}
            Info.EnvironmentVariables("XDG_DATA_HOME") = Home
            Info.EnvironmentVariables("MONO_IOMAP") = "all"
            Dim p As Process = Process.Start(Info)
            Try
                Dim W As String = Xdo("search --sync --onlyvisible --pid " & p.Id & " --name ""yGen2 by""").Split({vbLf}, StringSplitOptions.None)(0)
                Threading.Thread.Sleep(2000)
                Dim H As Integer = CInt(Xdo("getwindowgeometry " & W).Split({"x"c}).Last())
                ' A click can miss a window still settling on a busy machine, so it is tried again.
                For Attempt As Integer = 1 To 3
                    Select Case Way
                        Case "Quit" ' File menu, then its last item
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
                If Not p.HasExited Then p.Kill()
            End Try
            ' The sample's settings are unsorted; a save writes them sorted.
            Assert.StartsWith("Extension=", File.ReadAllText(Project))
            Assert.Contains("Main_Left=", File.ReadAllText(Path.Combine(Home, "yGen2", "yGen.ini")))
        Next
    End Sub
End Class
