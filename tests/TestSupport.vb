Imports System.Reflection
Imports System.Threading
Imports LibSpacejockWin.Globals

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs window work on one thread with its own message loop, as the program's own thread would,
''' and answers the modal dialogs that the code under test opens.
''' </summary>
Public Module Ui
    Private Host As Form
    Private ReadOnly Answers As New Queue(Of String)
    Public WithEvents Answerer As System.Windows.Forms.Timer
    Public ReadOnly Seen As New List(Of String)
    Private Const RunSeconds As Integer = 120, StepSeconds As Integer = 30
    Private Pending As IAsyncResult
    Private StartFailure As Exception
    ' libgdiplus can free a font twice when the garbage collector finalizes it (seen as a hung run:
    ' a double free on the finalizer thread). Forms seen open, and every main window, are kept, so
    ' that they are never finalized, and each test starts with a collection while the window thread
    ' waits.
    Friend ReadOnly Kept As New HashSet(Of Form)

    Private Sub Start()
        If Host IsNot Nothing Then Exit Sub
        If StartFailure IsNot Nothing Then Throw New Exception("The window thread did not start", StartFailure)
        Dim Ready As New ManualResetEvent(False)
        ' A window that cannot be made (such as "Could not open display") is the failure of every
        ' later test, since WinForms does not start twice in one process.
        Dim T As New Thread(Sub()
                                Try
                                    Dim f As New Form
                                    Dim h = f.Handle
                                    Answerer = New System.Windows.Forms.Timer With {.Interval = 150, .Enabled = True}
                                    Host = f
                                Catch ex As Exception
                                    StartFailure = ex
                                End Try
                                Ready.Set()
                                If Host IsNot Nothing Then Application.Run()
                            End Sub)
        T.SetApartmentState(ApartmentState.STA)
        T.IsBackground = True
        T.Start()
        If Not Ready.WaitOne(60000) Then StartFailure = New TimeoutException("No window within 60 s")
        If StartFailure IsNot Nothing Then Throw New Exception("The window thread did not start", StartFailure)
    End Sub

    ''' <summary>
    ''' Runs Action on the window thread and passes back its exception. A step that keeps the thread
    ''' longer than RunSeconds fails, and so does every later one while it still runs.
    ''' </summary>
    Public Sub Run(Action As Action)
        Start()
        If Not Host.InvokeRequired Then
            Action()
            Exit Sub
        End If
        If Pending IsNot Nothing AndAlso Not Pending.IsCompleted Then Throw New TimeoutException("The window thread is still busy with an earlier test's step")
        Dim Failure As Exception = Nothing
        Pending = Host.BeginInvoke(New Action(Sub()
                                                  Try
                                                      Action()
                                                  Catch ex As Exception
                                                      Failure = ex
                                                  End Try
                                              End Sub))
        If Not Pending.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(RunSeconds)) Then Throw New TimeoutException("The window thread did not finish a step within " & RunSeconds & " s; windows open: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(x) x.GetType().Name & If(x.Modal, " (modal)", ""))))
        If Failure IsNot Nothing Then Throw New Exception(Failure.ToString(), Failure)
    End Sub

    ''' <summary>
    ''' Queues the buttons to press, in order, on the next modal dialogs.
    ''' </summary>
    Public Sub Answer(ParamArray Buttons() As String)
        SyncLock Answers
            For Each b As String In Buttons
                Answers.Enqueue(b)
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs Act on the window thread while each step, in order, takes the next modal window that
    ''' comes on top. A window that took a step is left to it; the answerer takes the others once
    ''' the steps are used up. A step that throws, that no window took within StepSeconds, or whose
    ''' window stays open that long after it, fails the test and that window is cancelled. The
    ''' answerer is on again at the end, whatever happened.
    ''' </summary>
    Public Sub Drive(Act As Action, ParamArray Steps() As Action(Of Form))
        Dim Todo As New Queue(Of Action(Of Form))(Steps)
        Dim Taken As New HashSet(Of Form), Running As New HashSet(Of Form)
        Dim Last As Form = Nothing
        Dim Failure As Exception = Nothing
        Dim Until As Date = Now.AddSeconds(StepSeconds)
        Dim T As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler T.Tick, Sub()
                               Kept.UnionWith(Application.OpenForms.Cast(Of Form))
                               Dim Top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
                               Dim Changed As Boolean = Top IsNot Last
                               Last = Top
                               If Now > Until AndAlso (Todo.Count > 0 OrElse Taken.Contains(Top)) AndAlso Not Running.Contains(Top) Then
                                   If Failure Is Nothing Then Failure = New TimeoutException(If(Todo.Count > 0, Todo.Count & " dialog step(s) not taken", "'" & Top.Text & "' still open after its step") & " within " & StepSeconds & " s")
                                   Todo.Clear()
                                   If Top IsNot Nothing Then Top.DialogResult = DialogResult.Cancel
                               End If
                               Answerer.Enabled = Todo.Count = 0 AndAlso Not Taken.Contains(Top)
                               If Not Changed OrElse Top Is Nothing OrElse Todo.Count = 0 OrElse Running.Contains(Top) Then Exit Sub
                               Dim StepAction As Action(Of Form) = Todo.Dequeue()
                               Taken.Add(Top)
                               Running.Add(Top)
                               Until = Now.AddSeconds(StepSeconds)
                               ' Posted, so that ticks go on in any window the step opens.
                               Top.BeginInvoke(New Action(Sub()
                                                              Try
                                                                  StepAction(Top)
                                                              Catch ex As Exception
                                                                  If Failure Is Nothing Then Failure = ex
                                                                  Top.DialogResult = DialogResult.Cancel
                                                              End Try
                                                              Running.Remove(Top)
                                                              Until = Now.AddSeconds(StepSeconds)
                                                          End Sub))
                           End Sub
        Try
            Run(Sub()
                    Answerer.Enabled = Todo.Count = 0
                    T.Start()
                    Act()
                End Sub)
        Finally
            Host.BeginInvoke(New Action(Sub()
                                            T.Dispose()
                                            Answerer.Enabled = True
                                        End Sub))
        End Try
        If Failure IsNot Nothing Then Throw New Exception(Failure.ToString(), Failure)
        If Todo.Count > 0 Then Throw New Exception(Todo.Count & " dialog step(s) not taken")
    End Sub

    ''' <summary>
    ''' Forgets queued answers and turns the answerer on, as at the start of a test.
    ''' </summary>
    Public Sub Reset()
        Run(Sub()
                SyncLock Answers
                    Answers.Clear()
                End SyncLock
                Answerer.Enabled = True
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Sub)
    End Sub

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        Kept.UnionWith(Application.OpenForms.Cast(Of Form))
        ' The modal window on top: one that a dialog opens comes after the dialog.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
            If f.Modal AndAlso f.Visible Then
                Dim Btn As String = "OK"
                SyncLock Answers
                    If Answers.Count > 0 Then Btn = Answers.Dequeue()
                End SyncLock
                ' The message of a message box is a private field of its form, not a control.
                Dim Texts = f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))
                Seen.Add(f.Text & ": " & String.Join(" ", Texts.Concat(AllControls(f).Select(Function(c) c.Text))))
                Dim Target = AllControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Btn)
                If Target IsNot Nothing Then
                    Target.PerformClick()
                Else
                    f.DialogResult = DialogResult.Cancel
                End If
                Exit Sub
            End If
        Next
    End Sub

    Public Function AllControls(Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function
End Module


''' <summary>
''' Steps for Ui.Drive that fill and answer the program's dialogs (file dialogs, input boxes, its
''' own forms).
''' </summary>
Friend Module Dialogs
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

''' <summary>
''' A private folder for each test run: app data under XDG_DATA_HOME, a recording xdg-open first
''' on PATH, and fresh copies of the bundled sample project.
''' </summary>
Public Module Env
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "ygen2tests-" & Process.GetCurrentProcess().Id)
    Public ReadOnly BinDir As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly OpenedLog As String = Path.Combine(Root, "opened.txt")
    Public ReadOnly DataHome As String = Path.Combine(Root, "data")
    Private Count As Integer

    Sub New()
        Dim Bin As String = Path.Combine(Root, "bin")
        Directory.CreateDirectory(Bin)
        File.WriteAllText(Path.Combine(Bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" >> '" & OpenedLog & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(Bin, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", DataHome)
        WriteAppSettings(cSpecialFolders.LocalAppFolderNoVersion())
    End Sub

    ''' <summary>
    ''' App settings that keep the start-up update check off the network.
    ''' </summary>
    Public Sub WriteAppSettings(Folder As String, ParamArray Lines() As String)
        Directory.CreateDirectory(Folder)
        File.WriteAllLines(Path.Combine(Folder, "yGen.ini"), {"NoAutoUpdateCheck=True", "UpdateBaseURL=http://127.0.0.1:9/"}.Concat(Lines))
    End Sub

    Public Function NewFolder() As String
        Count += 1
        Dim Folder As String = Path.Combine(Root, "t" & Count)
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>
    ''' A fresh copy of the bundled sample; returns its project file.
    ''' </summary>
    Public Function CopySample() As String
        Dim Dest As String = NewFolder()
        For Each f As String In Directory.GetFiles(Path.Combine(BinDir, "Sample"), "*", SearchOption.AllDirectories)
            Dim Target As String = Path.Combine(Dest, f.Substring(Path.Combine(BinDir, "Sample").Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(Target))
            File.Copy(f, Target)
        Next
        Return Path.Combine(Dest, "Sample.yGen2")
    End Function

    ''' <summary>
    ''' What the recording xdg-open has been given since the last call.
    ''' </summary>
    Public Function Opened() As String
        Dim Until As Date = Now.AddSeconds(5)
        Do Until File.Exists(OpenedLog) OrElse Now > Until
            Threading.Thread.Sleep(50)
        Loop
        If Not File.Exists(OpenedLog) Then Return ""
        Threading.Thread.Sleep(100)
        Dim Text As String = File.ReadAllText(OpenedLog)
        File.Delete(OpenedLog)
        Return Text
    End Function

    Public Function FreePort() As Integer
        Dim L As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        L.Start()
        FreePort = CType(L.LocalEndpoint, Net.IPEndPoint).Port
        L.Stop()
    End Function

    Public Function WaitFor(Condition As Func(Of Boolean), Seconds As Integer) As Boolean
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do Until Condition() OrElse Now > Until
            Threading.Thread.Sleep(100)
        Loop
        Return Condition()
    End Function

    ''' <summary>
    ''' Runs xdotool, giving up after a minute, and returns what it printed.
    ''' </summary>
    Public Function Xdo(Args As String) As String
        Return Process.Start(New ProcessStartInfo("timeout", "60 xdotool " & Args) With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd().Trim()
    End Function

    Public Function Read(Folder As String, Name As String) As String
        Return File.ReadAllText(Path.Combine(Folder, Name))
    End Function
End Module

''' <summary>
''' Opens the main window as the program does and reaches its handlers and private methods.
''' </summary>
Public Module Prog
    Friend Function Open(Project As String) As frmMain
        Dim f As frmMain = Nothing
        Ui.Reset()
        Ui.Run(Sub()
                   ' The program's lists start empty, as at a fresh start.
                   colUnusedVars.Clear()
                   colEditing.Clear()
                   f = New frmMain
                   Ui.Kept.Add(f)
                   f.Show()
                   If Project <> "" Then
                       ProjectFile = Project
                       CallPrivate(f, "LoadProject")
                   End If
               End Sub)
        Return f
    End Function

    ''' <summary>
    ''' Disposes the window, its tool strips' hosted controls (the progress bars) first: Mono destroys
    ''' a window's handle before its controls, and a host then leaves its control undisposed, so
    ''' that the control's back buffer is later freed by the finalizer thread, outside the X lock.
    ''' </summary>
    Friend Sub Close(f As Form)
        Ui.Run(Sub()
                   For Each h In Ui.AllControls(f).OfType(Of ToolStrip).SelectMany(Function(s) s.Items.OfType(Of ToolStripControlHost)).ToList()
                       h.Dispose()
                   Next
                   f.Dispose()
               End Sub)
    End Sub

    Public Function CallPrivate(Target As Object, Name As String, ParamArray Args() As Object) As Object
        Dim m = Target.GetType().GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Try
            Return m.Invoke(Target, Args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>
    ''' Raises the Click event of a control or menu item, so its Handles clauses run.
    ''' </summary>
    Public Sub Click(Item As Object)
        Ui.Run(Sub()
                   Dim m = Item.GetType().GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(EventArgs)}, Nothing)
                   m.Invoke(Item, {EventArgs.Empty})
               End Sub)
    End Sub

    ''' <summary>
    ''' Selects only the listed rows of the template list and focuses the first.
    ''' </summary>
    Friend Sub SelectRows(f As frmMain, ParamArray Keys() As String)
        Ui.Run(Sub()
                   f.ListFiles.DeselectAll(False)
                   For Each k As String In Keys
                       f.ListFiles.FocusRowByKey(k, True)
                   Next
                   f.ListFiles.FocusRowByKey(Keys(0), True)
               End Sub)
    End Sub
End Module
