' Stand-in for the outside LibSpacejock and LibSpacejockWin libraries' shared helpers, written for
' this project from the way the program calls them. It is not the original library.
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports LibSpacejock
Imports LibSpacejock.CryptoSlim
Imports LibSpacejockWin.Globals

Namespace LibSpacejockWin.Globals
    Public Module modGlobals
        Public cFile As New clsFile
        Public cText As New clsText
        Public cXML As New clsXML
        Public cHtml As New clsHtml
        Public cLog As New clsLog
        Public cDelay As New clsDelay
        Public cSettings As New clsSettings
        Public cSettingsW As New clsSettingsW
        Public cSpecialFolders As New clsSpecialFolders
        Public cCol As New clsCol
        Public cDateSubs As New clsDateSubs
        Public cWWW As New clsWww
        Public cEncrypt As New clsEncrypt
        Public cDecrypt As New clsDecrypt
    End Module
End Namespace

Namespace LibSpacejock

    Public Class clsTextMatch
        ''' <summary>0-based position of the match.</summary>
        Public Loc As Integer
        Public Len As Integer
        Public strMatch As String
    End Class

    ''' <summary>
    ''' File helpers. Path helpers take both "\" and "/" as separators.
    ''' </summary>
    Public Class clsFile
        Private Shared ReadOnly Separators As Char() = {"\"c, "/"c}

        Public Function FileOnly(FilePath As String, Optional StripExtension As Boolean = False) As String
            If FilePath Is Nothing Then Return ""
            Dim Name As String = FilePath.Substring(FilePath.LastIndexOfAny(Separators) + 1)
            If StripExtension Then Name = FileWithoutExt(Name)
            Return Name
        End Function

        Public Function PathOnly(FilePath As String) As String
            If FilePath Is Nothing Then Return ""
            Dim p As Integer = FilePath.LastIndexOfAny(Separators)
            If p < 0 Then Return ""
            Return FilePath.Substring(0, p)
        End Function

        Public Function FileWithoutExt(FilePath As String) As String
            If FilePath Is Nothing Then Return ""
            Dim p As Integer = FilePath.LastIndexOf("."c)
            If p <= FilePath.LastIndexOfAny(Separators) Then Return FilePath
            Return FilePath.Substring(0, p)
        End Function

        Public Function ExtOnly(FilePath As String) As String
            Dim Name As String = FileOnly(FilePath)
            Dim p As Integer = Name.LastIndexOf("."c)
            If p < 0 Then Return ""
            Return Name.Substring(p + 1)
        End Function

        Public Function FileExists(Filename As String) As Boolean
            Return Not String.IsNullOrEmpty(Filename) AndAlso File.Exists(Filename)
        End Function

        ''' <summary>
        ''' A missing file gives an empty text and False.
        ''' </summary>
        Public Function LoadTextFile(Filename As String, ByRef Content As String, Optional Flag As Boolean = False) As Boolean
            Content = ""
            If Not FileExists(Filename) Then Return False
            Content = File.ReadAllText(Filename)
            Return True
        End Function

        Public Function ReadTextAuto(Filename As String, ByRef Content As String, Optional Flag As Boolean = False) As Boolean
            Return LoadTextFile(Filename, Content)
        End Function

        Public Function ReadAsciiForcedF(Filename As String) As String
            Dim Content As String = ""
            LoadTextFile(Filename, Content)
            Return Content
        End Function

        Public Sub WriteTextFile(Filename As String, Content As String, Optional Append As Boolean = False)
            MkMissingDir(PathOnly(Filename))
            If Append Then
                File.AppendAllText(Filename, Content)
            Else
                File.WriteAllText(Filename, Content)
            End If
        End Sub

        Public Sub WriteAsciiForced(Filename As String, Content As String)
            WriteTextFile(Filename, Content)
        End Sub

        Public Sub MkMissingDir(Folder As String)
            If Not String.IsNullOrEmpty(Folder) Then Directory.CreateDirectory(Folder)
        End Sub

        Public Sub EraseFile(Filename As String)
            If FileExists(Filename) Then File.Delete(Filename)
        End Sub

        Public Sub CopyFile(Source As String, Destination As String)
            MkMissingDir(PathOnly(Destination))
            File.Copy(Source, Destination, True)
        End Sub

        ''' <summary>
        ''' Moves Filename from SourceFolder into DestFolder, unless DestFolder already has it; the
        ''' source is deleted either way.
        ''' </summary>
        Public Sub MoveIfMissingAndDelete(SourceFolder As String, Filename As String, DestFolder As String)
            Dim Source As String = Path.Combine(SourceFolder, Filename)
            Dim Dest As String = Path.Combine(DestFolder, Filename)
            If Not FileExists(Dest) Then CopyFile(Source, Dest)
            File.Delete(Source)
        End Sub

        ''' <summary>
        ''' The last write time, or Date.MinValue for a missing file.
        ''' </summary>
        Public Function FileModifiedDate(Filename As String) As Date
            If Not FileExists(Filename) Then Return Date.MinValue
            Return File.GetLastWriteTime(Filename)
        End Function

        Public Function AddForwardSlashIfMissing(Text As String) As String
            If String.IsNullOrEmpty(Text) OrElse Text.EndsWith("/") Then Return Text
            Return Text & "/"
        End Function

        ''' <summary>
        ''' Adds the names of the files in Folder that fit Patterns, relative to Folder and sorted.
        ''' Patterns are separated by ";", "," or spaces and may be "*.ext" or ".ext"; an empty
        ''' Patterns takes every file.
        ''' </summary>
        Public Sub FillFiles(Folder As String, Patterns As String, Files As clsCollection(Of String))
            AddFiles(Folder, Patterns, Files, SearchOption.TopDirectoryOnly)
        End Sub

        Public Sub FillFilesRecursed(Folder As String, Patterns As String, Files As clsCollection(Of String))
            AddFiles(Folder, Patterns, Files, SearchOption.AllDirectories)
        End Sub

        Private Sub AddFiles(Folder As String, Patterns As String, Files As clsCollection(Of String), Depth As SearchOption)
            If Not Directory.Exists(Folder) Then Exit Sub
            Dim Wanted As New List(Of String)
            For Each p As String In If(Patterns, "").Split({";"c, ","c, " "c}, StringSplitOptions.RemoveEmptyEntries)
                Wanted.Add(LCase(If(p.StartsWith("."), "*" & p, p)))
            Next
            Dim Root As String = Path.GetFullPath(Folder).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim Found As New List(Of String)
            For Each f As String In Directory.GetFiles(Root, "*", Depth)
                Dim Name As String = LCase(Path.GetFileName(f))
                If Wanted.Count = 0 OrElse Wanted.Any(Function(w) Name Like w) Then Found.Add(f.Substring(Root.Length))
            Next
            Found.Sort(StringComparer.OrdinalIgnoreCase)
            For Each f As String In Found
                Files.Add(f)
            Next
        End Sub

        ''' <summary>
        ''' Opens a file, folder or web address with the desktop's default program.
        ''' </summary>
        Public Sub RunFile(Target As String)
            Try
                Dim Info As New ProcessStartInfo("xdg-open", """" & Target.Replace("""", "\""") & """")
                If Environment.OSVersion.Platform = PlatformID.Win32NT Then Info = New ProcessStartInfo(Target)
                Info.UseShellExecute = (Environment.OSVersion.Platform = PlatformID.Win32NT)
                Process.Start(Info)
            Catch ex As Exception
                cLog.AddAction("Could not open " & Target & ": " & ex.Message)
            End Try
        End Sub
    End Class

    Public Class clsText
        Public Function AddQuotes(Text As String) As String
            Return """" & Text & """"
        End Function

        Public Function StringsEqual(a As String, b As String) As Boolean
            Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Function JoinStrings(a As String, b As String) As String
            Return a & b
        End Function

        Public Function CollectionToCommaDelimitedString(Items As clsCollection(Of String)) As String
            Return String.Join(",", Items)
        End Function

        ''' <summary>
        ''' Splits Text at Delimiter and trims each entry; empty entries are kept only when asked.
        ''' </summary>
        Public Function TextStringToArray(Text As String, Delimiter As String, KeepEmpty As Boolean) As String()
            Dim Parts = If(Text, "").Split({Delimiter}, StringSplitOptions.None).Select(Function(s) s.Trim())
            If Not KeepEmpty Then Parts = Parts.Where(Function(s) s <> "")
            Return Parts.ToArray()
        End Function

        Public Function RemoveNonAlphaNumericF(Text As String, KeepSpaces As Boolean) As String
            Return New String(Text.Where(Function(c) Char.IsLetterOrDigit(c) OrElse (KeepSpaces AndAlso c = " "c)).ToArray())
        End Function

        Public Function RemoveDblSpaces(Text As String) As String
            Do While Text.Contains("  ")
                Text = Text.Replace("  ", " ")
            Loop
            Return Text
        End Function

        ''' <summary>
        ''' Collapses each run of line breaks into one, so blank lines go.
        ''' </summary>
        Public Function RemoveDblLF(Text As String) As String
            Return Regex.Replace(Text, "(\r?\n)(\r?\n)+", "$1")
        End Function

        ''' <summary>
        ''' Nothing, as the Replace function gives for empty text, reads as "".
        ''' </summary>
        Public Function EatJunkFromBothEnds(Text As String) As String
            Return If(Text, "").Trim(" "c, vbTab(0), vbCr(0), vbLf(0))
        End Function

        Public Sub CRLFToSpaces(ByRef Text As String)
            Text = Text.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
        End Sub

        Public Function CRLF2LF(Text As String) As String
            Return Text.Replace(vbCrLf, vbLf)
        End Function

        ''' <summary>
        ''' Every place where one of Words stands in Text as a whole word, ignoring case unless
        ''' CaseSensitive.
        ''' </summary>
        Public Function GetPlainWordLocations(Text As String, Words As clsCollection(Of String), CaseSensitive As Boolean) As clsCollection(Of clsTextMatch)
            Dim Matches As New clsCollection(Of clsTextMatch)
            Dim Compare As StringComparison = If(CaseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            For Each Word As String In Words.Distinct()
                If Word = "" Then Continue For
                Dim p As Integer = Text.IndexOf(Word, Compare)
                Do While p >= 0
                    Dim StartsClear As Boolean = p = 0 OrElse Not (Char.IsLetterOrDigit(Word(0)) AndAlso Char.IsLetterOrDigit(Text(p - 1)))
                    Dim EndsClear As Boolean = p + Word.Length = Text.Length OrElse Not (Char.IsLetterOrDigit(Word(Word.Length - 1)) AndAlso Char.IsLetterOrDigit(Text(p + Word.Length)))
                    If StartsClear AndAlso EndsClear Then Matches.Add(New clsTextMatch With {.Loc = p, .Len = Word.Length, .strMatch = Word})
                    p = Text.IndexOf(Word, p + Word.Length, Compare)
                Loop
            Next
            Return Matches
        End Function
    End Class

    Public Class clsXML
        ''' <summary>
        ''' The text between the first StartTag and the EndTag after it, matched ignoring case, or
        ''' "" when either is missing.
        ''' </summary>
        Public Function ExtractBetweenTags(Content As String, StartTag As String, EndTag As String) As String
            If Content Is Nothing Then Return ""
            Dim p As Integer = Content.IndexOf(StartTag, StringComparison.OrdinalIgnoreCase)
            If p < 0 Then Return ""
            p += StartTag.Length
            Dim q As Integer = Content.IndexOf(EndTag, p, StringComparison.OrdinalIgnoreCase)
            If q < 0 Then Return ""
            Return Content.Substring(p, q - p)
        End Function

        ''' <summary>
        ''' Adds every piece between StartTag and EndTag (ignoring case) to Found, with or without
        ''' the tags, leaving out repeats when Unique.
        ''' </summary>
        Public Sub ExtractAllBetween(Content As String, StartTag As String, EndTag As String, Found As clsCollection(Of String), Unique As Boolean, Optional IncludingTags As Boolean = False)
            Dim p As Integer = Content.IndexOf(StartTag, StringComparison.OrdinalIgnoreCase)
            Do While p >= 0
                Dim q As Integer = Content.IndexOf(EndTag, p + StartTag.Length, StringComparison.OrdinalIgnoreCase)
                If q < 0 Then Exit Do
                Dim Piece As String
                If IncludingTags Then
                    Piece = Content.Substring(p, q + EndTag.Length - p)
                Else
                    Piece = Content.Substring(p + StartTag.Length, q - p - StartTag.Length)
                End If
                If Not (Unique AndAlso Found.Contains(Piece)) Then Found.Add(Piece)
                p = Content.IndexOf(StartTag, q + EndTag.Length, StringComparison.OrdinalIgnoreCase)
            Loop
        End Sub
    End Class

    Public Class clsHtml
        ''' <summary>
        ''' Removes every piece from StartTag to EndTag, tags included, matched ignoring case. A
        ''' StartTag with no EndTag after it is left as it is.
        ''' </summary>
        Public Function StripBetweenTagsF(Content As String, StartTag As String, EndTag As String) As String
            Dim p As Integer = Content.IndexOf(StartTag, StringComparison.OrdinalIgnoreCase)
            Do While p >= 0
                Dim q As Integer = Content.IndexOf(EndTag, p + StartTag.Length, StringComparison.OrdinalIgnoreCase)
                If q < 0 Then Exit Do
                Content = Content.Remove(p, q + EndTag.Length - p)
                p = Content.IndexOf(StartTag, p, StringComparison.OrdinalIgnoreCase)
            Loop
            Return Content
        End Function

        Public Function HTMLToPlainTextF(Html As String) As String
            Dim Text As String = Regex.Replace(Html, "<(script|style)\b.*?</\1>", " ", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Text = Regex.Replace(Text, "<[^>]*>", " ")
            Return System.Net.WebUtility.HtmlDecode(Text)
        End Function

        Public Function UrlEncode(Text As String) As String
            Return Uri.EscapeDataString(Text)
        End Function
    End Class

    ''' <summary>
    ''' Keeps the actions logged so far and appends them to the log file when asked.
    ''' </summary>
    Public Class clsLog
        Private ReadOnly Actions As New List(Of String)
        Public ReadOnly Property CurrentLogFilename As String = Path.Combine(Path.GetTempPath(), "log.txt")

        Public Sub OverrideLogFilename(Filename As String)
            _CurrentLogFilename = Filename
        End Sub

        Public Sub AddAction(Message As String, Optional WriteNow As Boolean = False)
            SyncLock Actions
                Actions.Add(Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & Message)
            End SyncLock
            If WriteNow Then WriteActionsToLog(vbCrLf)
        End Sub

        Public Sub AddAction(ex As Exception, Method As MethodBase)
            AddAction(If(Method Is Nothing, "", Method.Name & ": ") & ex.Message)
        End Sub

        Public Sub Add(Message As String)
            AddAction(Message)
        End Sub

        Public Sub WriteActionsToLog(Separator As String)
            SyncLock Actions
                If Actions.Count = 0 Then Exit Sub
                Try
                    cFile.WriteTextFile(CurrentLogFilename, String.Join(Separator, Actions) & Separator, True)
                    Actions.Clear()
                Catch ex As Exception
                End Try
            End SyncLock
        End Sub
    End Class

    Public Class clsDelay
        Private LastEvents As Date = Date.MinValue

        Public Sub DoEvents()
            Application.DoEvents()
        End Sub

        ''' <summary>
        ''' Pumps events at most every tenth of a second, for long loops.
        ''' </summary>
        Public Sub RegularDoEvents()
            If (Now - LastEvents).TotalMilliseconds >= 100 Then
                Application.DoEvents()
                LastEvents = Now
            End If
        End Sub

        Public Sub Delay(Seconds As Double)
            Dim Until As Date = Now.AddSeconds(Seconds)
            Do While Now < Until
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
        End Sub
    End Class

    Public Class clsSpecialFolders
        Public ReadOnly Property MyDocsFolder As String
            Get
                Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            End Get
        End Property

        ''' <summary>
        ''' The program's own folder under the user's local app data, named after the program
        ''' without its version.
        ''' </summary>
        Public Function LocalAppFolderNoVersion() As String
            Dim Program As Assembly = If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly())
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), Program.GetName().Name)
        End Function
    End Class

    Public Class clsDateSubs
        ''' <summary>Month 1 is January.</summary>
        Public Function FullEnglishMonthNames(Month As Integer) As String
            Return Globalization.CultureInfo.InvariantCulture.DateTimeFormat.GetMonthName(Month)
        End Function
    End Class

    Partial Public Class clsWww
        ''' <summary>
        ''' Opens a web address in the browser.
        ''' </summary>
        Public Sub WebSiteVisit(Url As String)
            LibSpacejockWin.Globals.cFile.RunFile(Url)
        End Sub
    End Class

    Namespace Compat
        Public Class App
            ''' <summary>
            ''' The running program's version.
            ''' </summary>
            Public Shared Function Version() As String
                Return If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly()).GetName().Version.ToString()
            End Function
        End Class
    End Namespace

End Namespace
