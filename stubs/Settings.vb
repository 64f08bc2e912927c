' Stand-in for the outside LibSpacejock library's settings classes, written for this project from
' the way the program calls them. It is not the original library.
Imports LibSpacejockWin.Globals

Namespace LibSpacejock

    ''' <summary>
    ''' Settings kept as a plain text file of key=value lines. Keys ignore case. Values are stored
    ''' with backslash, CR and LF escaped, so multi-line text survives. A set "name" is held as
    ''' name_1, name_2 and so on.
    ''' </summary>
    Public Class clsSettings
        Private ReadOnly Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Sub LoadSettings(Filename As String)
            Values.Clear()
            If Not File.Exists(Filename) Then Exit Sub
            For Each Line As String In File.ReadAllLines(Filename)
                Dim p As Integer = Line.IndexOf("="c)
                If p > 0 Then Values(Line.Substring(0, p).Trim()) = Unescape(Line.Substring(p + 1))
            Next
        End Sub

        Public Sub SaveSettings(Filename As String)
            Dim Folder As String = Path.GetDirectoryName(Path.GetFullPath(Filename))
            Directory.CreateDirectory(Folder)
            Dim Lines As New List(Of String)
            For Each Key As String In Values.Keys.OrderBy(Function(k) k, StringComparer.OrdinalIgnoreCase)
                Lines.Add(Key & "=" & Escape(Values(Key)))
            Next
            File.WriteAllLines(Filename, Lines)
        End Sub

        ''' <summary>
        ''' An empty stored value reads as the default, as for the other types: the program stores
        ''' an empty box (such as a page's extension) and reads it back with a default.
        ''' </summary>
        Public Function sGet(Key As String, DefaultValue As String) As String
            Dim s As String = Nothing
            If Values.TryGetValue(Key, s) AndAlso s <> "" Then Return s
            Return DefaultValue
        End Function

        Public Function sGet(Key As String, DefaultValue As Boolean) As Boolean
            Dim s As String = Nothing
            If Not Values.TryGetValue(Key, s) OrElse s.Trim() = "" Then Return DefaultValue
            Dim b As Boolean
            If Boolean.TryParse(s, b) Then Return b
            Return Val(s) <> 0
        End Function

        Public Function sGet(Key As String, DefaultValue As Integer) As Integer
            Dim s As String = Nothing
            Dim i As Integer
            If Values.TryGetValue(Key, s) AndAlso Integer.TryParse(s.Trim(), i) Then Return i
            Return DefaultValue
        End Function

        ''' <summary>
        ''' Enumerations such as CheckState are stored as their number, so they read back as
        ''' numbers or booleans.
        ''' </summary>
        Public Sub sSet(Key As String, Value As Object)
            If Value Is Nothing Then
                Values(Key) = ""
            ElseIf TypeOf Value Is [Enum] Then
                Values(Key) = CInt(Value).ToString()
            Else
                Values(Key) = CStr(Value)
            End If
        End Sub

        Public Function sGetTextBlock(Key As String, DefaultValue As String) As String
            Return sGet(Key, DefaultValue)
        End Function

        Public Sub sSetTextBlock(Key As String, Value As String)
            sSet(Key, Value)
        End Sub

        Public Function RetrieveWithDefault(Key As String, DefaultValue As String) As String
            Return sGet(Key, DefaultValue)
        End Function

        Public Sub DeleteSettingByName(Key As String)
            Values.Remove(Key)
        End Sub

        Public Sub DeleteAllSettings()
            Values.Clear()
        End Sub

        Public Function SetCount(SetName As String) As Integer
            Dim n As Integer = 0
            Do While Values.ContainsKey(SetName & "_" & (n + 1))
                n += 1
            Loop
            Return n
        End Function

        Public Sub AddToSet(SetName As String, Value As String)
            sSet(SetName & "_" & (SetCount(SetName) + 1), Value)
        End Sub

        Public Sub DeleteASet(SetName As String)
            For i As Integer = SetCount(SetName) To 1 Step -1
                Values.Remove(SetName & "_" & i)
            Next
        End Sub

        ''' <summary>
        ''' Removes every entry equal to Value and closes the gaps, so the set stays numbered 1 to
        ''' n.
        ''' </summary>
        Public Sub DeleteFromSetByValue(SetName As String, Value As String)
            Dim Kept As New List(Of String)
            For i As Integer = 1 To SetCount(SetName)
                If Values(SetName & "_" & i) <> Value Then Kept.Add(Values(SetName & "_" & i))
            Next
            DeleteASet(SetName)
            For Each s As String In Kept
                AddToSet(SetName, s)
            Next
        End Sub

        Private Shared Function Escape(s As String) As String
            Return s.Replace("\", "\\").Replace(vbCr, "\r").Replace(vbLf, "\n")
        End Function

        Private Shared Function Unescape(s As String) As String
            Dim sb As New System.Text.StringBuilder
            Dim i As Integer = 0
            Do While i < s.Length
                If s(i) = "\"c AndAlso i + 1 < s.Length Then
                    i += 1
                    Select Case s(i)
                        Case "r"c : sb.Append(vbCr)
                        Case "n"c : sb.Append(vbLf)
                        Case Else : sb.Append(s(i))
                    End Select
                Else
                    sb.Append(s(i))
                End If
                i += 1
            Loop
            Return sb.ToString()
        End Function
    End Class

    ''' <summary>
    ''' Keeps a window's placement in the app settings, under the name the caller gives.
    ''' </summary>
    Public Class clsSettingsW
        Public Sub StoreWindowSettings(Name As String, Frm As Form)
            cSettings.sSet(Name & "_WindowState", Frm.WindowState)
            If Frm.WindowState = FormWindowState.Normal Then
                cSettings.sSet(Name & "_Left", Frm.Left)
                cSettings.sSet(Name & "_Top", Frm.Top)
                cSettings.sSet(Name & "_Width", Frm.Width)
                cSettings.sSet(Name & "_Height", Frm.Height)
            End If
        End Sub

        Public Sub ReadWindowSettings(Name As String, Frm As Form, Optional SizeOnly As Boolean = False)
            Dim W As Integer = cSettings.sGet(Name & "_Width", 0)
            Dim H As Integer = cSettings.sGet(Name & "_Height", 0)
            If W > 0 AndAlso H > 0 Then
                Dim Area As Rectangle = Screen.PrimaryScreen.WorkingArea
                Frm.Size = New Size(Math.Min(W, Area.Width), Math.Min(H, Area.Height))
                If Not SizeOnly Then
                    Frm.StartPosition = FormStartPosition.Manual
                    Frm.Location = New Point(Math.Max(Area.Left, Math.Min(cSettings.sGet(Name & "_Left", 0), Area.Right - Frm.Width)),
                                             Math.Max(Area.Top, Math.Min(cSettings.sGet(Name & "_Top", 0), Area.Bottom - Frm.Height)))
                End If
            End If
            If cSettings.sGet(Name & "_WindowState", 0) = FormWindowState.Maximized Then Frm.WindowState = FormWindowState.Maximized
        End Sub
    End Class

End Namespace
