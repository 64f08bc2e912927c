Imports yGen2.Tests.DialogTests

''' <summary>
''' Program version files: the list set up from Settings, and the includes Generate writes from it.
''' </summary>
Public Class VersionFileTests
    ''' <summary>
    ''' The write time given to every current-version file, which sets the date fields: Mar 05, 2024
    ''' for $DATE and $date, and 05/03/2024 for $DAY/$MONTH/$YEAR.
    ''' </summary>
    Private Shared ReadOnly Released As New Date(2024, 3, 5, 10, 0, 0)

    ''' <summary>
    ''' A current-version file dated Released and its details file.
    ''' </summary>
    Private Shared Sub Current(Folder As String, Name As String, Text As String, Details As String)
        Put(Folder, Name & "/current.txt", Text)
        Put(Folder, Name & "/details.txt", Details)
        ' Fixing the write time keeps the expected dates stable, and it makes any include written
        ' later count as newer than its current-version file.
        File.SetLastWriteTime(Path.Combine(Folder, Name, "current.txt"), Released)
    End Sub

    <Fact>
    Public Sub SetUpFromSettings_ThenGenerateWritesTheVersionFirst()
        Dim Project As String = CopySample()
        Dim Folder As String = Path.GetDirectoryName(Project)
        Put(Folder, "V/version.tpl", "v$FILE on $DATE: $DETAILS")
        Current(Folder, "V", "2.5.1" & vbCrLf & "http://x.test/" & vbCrLf, "Faster")
        ' Fields are separated by a comma and a space here, but the saved file checked below has
        ' no spaces.
        Put(Folder, "IniFiles.txt", "old.inc, V/old.tpl, V/current.txt, True" & vbCrLf)
        Dim f = Prog.Open(Project)
        Try
            ' The handlers after the first action take, in order, the settings dialog, the
            ' includes dialog it opens, and the settings dialog again, which is closed with OK.
            Ui.Drive(Sub() Prog.Click(f.mnuSettings),
                     Sub(s)
                         CType(s, frmSettings).chkDoVersionFiles.Checked = True
                         Post(CType(s, frmSettings).cmdSetupVersions)
                     End Sub,
                     Sub(x)
                         Dim Grid = CType(x, frmExternalIncludes).grdFiles
                         ' The loaded row has its spaces trimmed, and its last column holds the
                         ' Boolean True rather than text.
                         Assert.Equal({"old.inc", "V/old.tpl", "V/current.txt", True}, Grid.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))
                         Grid.Rows.RemoveAt(0)
                         Grid.Rows.Add("version.inc", "V/version.tpl", "V/current.txt", False)
                         DialogTests.Press(x, "Save")
                     End Sub,
                     Sub(s) DialogTests.Press(s, "OK"))
            Assert.Equal("version.inc,V/version.tpl,V/current.txt,False" & vbCrLf, Read(Folder, "IniFiles.txt"))
            Prog.Click(f.cmdGenAll)
            ' $FILE takes the first line of current.txt, "2.5.1", and $DETAILS takes the whole
            ' details file, while the URL line goes unused.
            Assert.Equal("v2.5.1 on Mar 05, 2024: Faster", Read(Folder, "Includes/version.inc"))
        Finally
            Prog.Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub VersionFile_FieldsBreaksAndOnlyWhenNewer()
        Dim Project As String = CopySample()
        Dim Folder As String = Path.GetDirectoryName(Project)
        ' The lowercase $date is filled in just as $DATE is.
        Put(Folder, "t.tpl", "$FILE|$APPMAJOR.$APPMINOR.$APPREVISION.$APPBUILD|$date|$DAY/$MONTH/$YEAR|$URL" & vbCrLf & "$DETAILS")
        Current(Folder, "V", "2.5.1" & vbCrLf & "http://x.test/app@@@.zip" & vbCrLf, "Fixed A" & vbCrLf & "Fixed B")
        Current(Folder, "W", "3.1.0.7" & vbCrLf, "Line 1")
        ' With no line break, the whole file "4.2" is the version, so its missing parts become 0
        ' and $URL stays literal.
        Current(Folder, "X", "4.2", "")
        Put(Folder, "IniFiles.txt", "a.inc, t.tpl, V/current.txt, True" & vbCrLf & "b.inc, t.tpl, W/current.txt, False" & vbCrLf & "c.inc, t.tpl, X/current.txt, False")
        Dim f = Prog.Open(Project)
        Try
            Ui.Run(Sub() Prog.CallPrivate(f, "GenerateVersionFiles"))
            ' With True, each line break becomes <BR>, including the template's own. The @@@ in
            ' the URL becomes the version digits without dots, 251, and the missing build part
            ' becomes 0.
            Assert.Equal("2.5.1|2.5.1.0|Mar 05, 2024|05/03/2024|http://x.test/app251.zip<BR>Fixed A<BR>Fixed B", Read(Folder, "Includes/a.inc"))
            ' With False, line breaks are kept, and with no second line $URL is left as written.
            Assert.Equal("3.1.0.7|3.1.0.7|Mar 05, 2024|05/03/2024|$URL" & vbCrLf & "Line 1", Read(Folder, "Includes/b.inc"))
            ' A version file of one line without a line break gives its own version parts.
            Assert.Equal("4.2|4.2.0.0|Mar 05, 2024|05/03/2024|$URL" & vbCrLf, Read(Folder, "Includes/c.inc"))
            ' An include newer than its current-version file is left alone.
            Put(Folder, "Includes/a.inc", "kept")
            ' a.inc was just written, so it is newer than its dated current-version file and is
            ' skipped.
            Ui.Run(Sub() Prog.CallPrivate(f, "GenerateVersionFiles"))
            Assert.Equal("kept", Read(Folder, "Includes/a.inc"))
        Finally
            Prog.Close(f)
        End Try
    End Sub
End Class
