' Stand-in for the outside LibSpacejock / LibSpacejockWin library, written for this project:
' the update links in clsWww, the update checker dialog (frmUpdater) and the proxy settings
' dialog (frmProxy), covering only the members the program calls.
Imports System.Globalization
Imports System.Net
Imports LibSpacejockWin.Globals

Namespace LibSpacejock

    Partial Public Class clsWww

        ' Update files sit under the base address in the app setting "UpdateBaseURL":
        ' <base><program>[Beta]_version.txt and <base><program>[Beta]_details.txt.
        Public Function GenVersionLink(ByVal program As String, ByVal beta As Boolean) As String
            Return UpdateLink(program, beta, "_version.txt")
        End Function

        Public Function GenDetailsLink(ByVal program As String, ByVal beta As Boolean) As String
            Return UpdateLink(program, beta, "_details.txt")
        End Function

        Private Function UpdateLink(ByVal program As String, ByVal beta As Boolean, ByVal suffix As String) As String
            Dim base As String = cSettings.sGet("UpdateBaseURL", "http://www.publisher.example/").Trim()
            If Not base.EndsWith("/") Then base &= "/"
            Return base & program & If(beta, "Beta", "") & suffix
        End Function

    End Class

End Namespace

Namespace LibSpacejockWin

    Public Class frmUpdater
        Inherits Form

        Public Event NewVersionAvailable(ByVal VersionString As String)
        Public Event Finished()
        Public Event Status(ByVal Message As String)
        Public Event InstallFile(ByVal SaveToFolder As String, ByVal UpdateFilename As String)

        Public lblVersion As Label
        Public txtDetails As TextBox
        Public WithEvents cmdDownload As Button
        Public WithEvents cmdClose As Button

        Private Const TimeoutMs As Integer = 10000
        Private ReadOnly mSettingsFile As String
        Private mUpdaterUrl As String
        Private mUpdaterName As String
        Private mSaveFolder As String

        ' flag is accepted for the callers' sake; this stand-in has no use for it.
        Public Sub New(ByVal settingsFile As String, ByVal flag As Boolean)
            mSettingsFile = settingsFile
            Text = "Update available"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(480, 340)
            lblVersion = New Label With {.Location = New Point(12, 12), .Size = New Size(456, 20)}
            txtDetails = New TextBox With {.Location = New Point(12, 38), .Size = New Size(456, 250),
                .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
            cmdDownload = New Button With {.Text = "Download", .Location = New Point(292, 300), .Size = New Size(85, 28)}
            cmdClose = New Button With {.Text = "Close", .Location = New Point(383, 300), .Size = New Size(85, 28)}
            Controls.AddRange(New Control() {lblVersion, txtDetails, cmdDownload, cmdClose})
            AcceptButton = cmdDownload
            CancelButton = cmdClose
        End Sub

        ' True when the user turned off the automatic check (app setting "NoAutoUpdateCheck").
        Public Function NoAutoCheck() As Boolean
            Return cSettings.sGet("NoAutoUpdateCheck", False)
        End Function

        ' At most one automatic check a day: "LastUpdateCheck" holds the last day checked (yyyy-MM-dd).
        Public Function DoCheckNow() As Boolean
            Dim last As Date
            Dim stored As String = cSettings.sGet("LastUpdateCheck", "")
            If Date.TryParseExact(stored, "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, last) _
                AndAlso last >= Date.Today Then Return False
            cSettings.sSet("LastUpdateCheck", Date.Today.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture))
            cSettings.SaveSettings(mSettingsFile)
            Return True
        End Function

        Public Sub CheckForUpdate(ByVal suppressForm As Boolean, ByVal versionUrl As String, ByVal detailsUrl As String,
                                  ByVal updaterName As String, ByVal saveFolder As String,
                                  ByVal currentVersion As String, ByVal productName As String)
            Try
                RaiseEvent Status("Checking for update...")
                Dim answer As String = DownloadText(versionUrl).Trim()
                Dim newVer As Version = Nothing, curVer As Version = Nothing
                If Not Version.TryParse(answer, newVer) Then
                    RaiseEvent Status("Could not check for update: the server gave no valid version number")
                ElseIf Not Version.TryParse(currentVersion, curVer) Then
                    RaiseEvent Status("Could not check for update: bad current version '" & currentVersion & "'")
                ElseIf newVer > curVer Then
                    RaiseEvent NewVersionAvailable(newVer.ToString())
                    If Not suppressForm Then ShowUpdateDialog(newVer.ToString(), detailsUrl, versionUrl, updaterName, saveFolder, currentVersion, productName)
                Else
                    RaiseEvent Status(productName & " " & currentVersion & " is the newest version")
                End If
            Catch ex As Exception
                RaiseEvent Status("Could not check for update: " & ex.Message)
            End Try
            RaiseEvent Finished()
        End Sub

        Private Sub ShowUpdateDialog(ByVal newVersion As String, ByVal detailsUrl As String, ByVal versionUrl As String,
                                     ByVal updaterName As String, ByVal saveFolder As String,
                                     ByVal currentVersion As String, ByVal productName As String)
            Dim details As String
            Try
                details = DownloadText(detailsUrl)
            Catch ex As Exception
                details = "(Could not fetch the details: " & ex.Message & ")"
            End Try
            Text = productName & " update"
            lblVersion.Text = "Version " & newVersion & " is available (you have " & currentVersion & ")."
            txtDetails.Text = details.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
            mUpdaterUrl = New Uri(New Uri(versionUrl), updaterName).ToString()
            mUpdaterName = updaterName
            mSaveFolder = saveFolder
            ShowDialog()
        End Sub

        Private Sub cmdDownload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDownload.Click
            Try
                Directory.CreateDirectory(mSaveFolder)
                Dim target As String = Path.Combine(mSaveFolder, mUpdaterName)
                File.WriteAllBytes(target, DownloadBytes(mUpdaterUrl))
                RaiseEvent Status("Downloaded " & target)
                RaiseEvent InstallFile(mSaveFolder, mUpdaterName)
            Catch ex As Exception
                RaiseEvent Status("Could not download update: " & ex.Message)
            End Try
            Close()
        End Sub

        Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
            Close()
        End Sub

        Private Function DownloadText(ByVal url As String) As String
            Return System.Text.Encoding.UTF8.GetString(DownloadBytes(url)).TrimStart(ChrW(&HFEFF))
        End Function

        ' Fetches a URL with a short timeout, through the proxy in "ProxyAddress"/"ProxyPort" if one is set.
        Private Function DownloadBytes(ByVal url As String) As Byte()
            Dim req As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            req.Timeout = TimeoutMs
            req.ReadWriteTimeout = TimeoutMs
            Dim proxyAddress As String = cSettings.sGet("ProxyAddress", "").Trim()
            If proxyAddress <> "" Then
                Dim port As Integer = cSettings.sGet("ProxyPort", 0)
                req.Proxy = If(port > 0, New WebProxy(proxyAddress, port), New WebProxy(proxyAddress))
            End If
            Using resp As WebResponse = req.GetResponse(), s As Stream = resp.GetResponseStream(), ms As New MemoryStream
                s.CopyTo(ms)
                Return ms.ToArray()
            End Using
        End Function

    End Class

    Public Class frmProxy
        Inherits Form

        Public txtAddress As TextBox
        Public txtPort As TextBox
        Public WithEvents cmdOK As Button
        Public WithEvents cmdCancel As Button

        Public Sub New()
            Text = "Proxy Settings"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(360, 124)
            txtAddress = New TextBox With {.Location = New Point(110, 12), .Size = New Size(238, 22)}
            txtPort = New TextBox With {.Location = New Point(110, 44), .Size = New Size(80, 22)}
            cmdOK = New Button With {.Text = "OK", .Location = New Point(182, 84), .Size = New Size(80, 28)}
            cmdCancel = New Button With {.Text = "Cancel", .Location = New Point(268, 84), .Size = New Size(80, 28)}
            Controls.AddRange(New Control() {
                New Label With {.Text = "Proxy address:", .Location = New Point(12, 15), .AutoSize = True}, txtAddress,
                New Label With {.Text = "Port:", .Location = New Point(12, 47), .AutoSize = True}, txtPort,
                cmdOK, cmdCancel})
            AcceptButton = cmdOK
            CancelButton = cmdCancel
        End Sub

        Private Sub frmProxy_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            txtAddress.Text = cSettings.sGet("ProxyAddress", "")
            Dim port As Integer = cSettings.sGet("ProxyPort", 0)
            txtPort.Text = If(port > 0, port.ToString(), "")
        End Sub

        Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
            Dim port As Integer = 0
            If txtPort.Text.Trim() <> "" AndAlso (Not Integer.TryParse(txtPort.Text.Trim(), port) OrElse port < 1 OrElse port > 65535) Then
                MessageBox.Show("The port must be a number from 1 to 65535.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPort.Focus()
                Return
            End If
            cSettings.sSet("ProxyAddress", txtAddress.Text.Trim())
            cSettings.sSet("ProxyPort", port)
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
            DialogResult = DialogResult.Cancel
            Close()
        End Sub

    End Class

End Namespace
