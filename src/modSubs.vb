Module modSubs
    Public Function MakeInclude(IncName As String) As String
        Return "[include=" & IncName & ".inc]"
    End Function


    ' This makes a variable across all files, embedded in this program.
    Public Function MakeVarDec(VarName As String) As String
        Return "[var " & VarName & "="
    End Function

    ' This makes a variable across all files, embedded in this program.
    Public Function MakeVarDec(VarName As String, Value As String) As String
        Return "[var " & VarName & "=" & Value & "]"
    End Function

    ' This is the final made code before the end.
    Public Function FixupCode(strContent As String) As String
        ' Content that already has the common include comes back unchanged, so a second call adds
        ' nothing.
        If strContent.Contains(MakeInclude("Content_Common")) Then Return strContent
        ' The trailing line feed gives the last include line an end for the IndexOf below.
        strContent = strContent & vbLf
        Const strVarTemplate As String = "[var Content_File=@@@***@@@]"
        ' The last include line, matched case-insensitively, becomes a variable, e.g.
        ' "[include=Menu.inc]" turns into "[var Content_File=Menu]".
        Dim i As Integer = strContent.LastIndexOf("[include=", StringComparison.OrdinalIgnoreCase)
        ' Content without an include line comes back as it was.
        If i < 0 Then Return strContent.Remove(strContent.Length - 1)
        Dim j As Integer = strContent.IndexOf(vbLf, i)
        If j <= 0 Then Return strContent
        Dim strOldVar As String = strContent.Substring(i, j - i)
        Dim strIncName = Replace(strOldVar, "[include=", "", , , CompareMethod.Text)
        strIncName = Replace(strIncName, ".inc]", "", , , CompareMethod.Text)
        Dim strNewVar = Replace(strVarTemplate, "@@@***@@@", strIncName, , , CompareMethod.Text)
        strContent = Replace(strContent, strOldVar, strNewVar, , , CompareMethod.Binary)
        strContent = strContent & vbLf & vbLf & MakeInclude("Content_Common")

        Const DoubleBlank As String = vbLf & vbLf & vbLf
        ' Repeat until no three line feeds remain: four become three on one pass, then two.
        Do While strContent.IndexOf(DoubleBlank) >= 0
            strContent = Replace(strContent, DoubleBlank, vbLf & vbLf, , , CompareMethod.Binary)
        Loop
        Return strContent
    End Function
End Module
