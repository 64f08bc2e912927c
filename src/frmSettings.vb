' Shows a settings dialog for the project's output extension, FTP account, web paths and
' post-compile command. On load, ProjectToForm copies values from cProject into the controls. OK
' and Check Update run FormToProject, which writes them back and saves the settings file. Exit and
' a user close save nothing. Callers read Cancelled after the dialog hides, and Check Update also
' raises CheckForUpdate.
Imports LibSpacejock
Imports LibSpacejockControls
Imports LibSpacejockWin.Globals.modGlobals

Friend Class frmSettings

	''' <summary>
	''' True after Exit or a user close, False after OK or Check Update, so the caller can tell
	''' whether values were saved.
	''' </summary>
	Public Cancelled As Boolean
	
	Event CheckForUpdate()
	
	Private Sub cmdCheckUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheckUpdate.Click
		
		Cancelled = False
		FormToProject
		
		Me.Hide
		' Lets the hide be processed before the CheckForUpdate handlers run, so the dialog is gone
		' while the update check works.
		System.Windows.Forms.Application.DoEvents
		
		RaiseEvent CheckForUpdate()
	End Sub

	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
		
		Cancelled = True
		Me.Hide
		System.Windows.Forms.Application.DoEvents
	End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Cancelled = False
        FormToProject()
        Me.Hide()
        System.Windows.Forms.Application.DoEvents()
    End Sub

	Private Sub cmdProxy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProxy.Click
		
		Dim f As New LibSpacejockWin.frmProxy

        f.ShowDialog()
        f.Dispose()
	End Sub

	
	Private Sub cmdSetupVersions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetupVersions.Click
		
		Dim f As New frmExternalIncludes
		
		f.ShowDialog()
		f.Dispose()
	End Sub
	
    ''' <summary>
    ''' Runs each time the form loads, so the controls always start from the stored project values.
    ''' </summary>
    Private Sub frmSettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.yGen_16
        ProjectToForm()
	End Sub
	
	''' <summary>
	''' Only a user close of the shown dialog marks it as cancelled.
	''' </summary>
	Private Sub frmSettings_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' Mono reports the end of ShowDialog after Me.Hide as UserClosing too; only a close of the
		' still visible dialog is the user's. Mono re-enables the windows the dialog disabled only
		' when a DialogResult is set.
		If eventArgs.CloseReason = System.Windows.Forms.CloseReason.UserClosing AndAlso Me.Visible Then
			Cancelled = True
			Me.Hide
			System.Windows.Forms.Application.DoEvents
		End If
		If Me.DialogResult = System.Windows.Forms.DialogResult.None Then Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
	End Sub
	
	Private Sub FormToProject()
		
		' Stores the CheckState's numeric value, which ProjectToForm assigns straight back,
		' defaulting to 0 (unchecked).
		cProject.sSet("DoVersionsFirst", chkDoVersionFiles.CheckState)
		
		If optHTM.Checked = True Then
			cProject.sSet("Extension", ".htm")
		ElseIf optHTML.Checked = True Then 
			cProject.sSet("Extension", ".html")
		Else
			' Any other extension is trimmed and lower-cased, so " .PHP " is stored as ".php".
			cProject.sSet("Extension", Trim(LCase(txtOtherExt.Text)))
		End If
		
		cProject.sSet("FTPLoginName", txtFTPLoginName.Text)
        cProject.sSet("FTPPort", txtFTPPort.Text)
		' Only the FTPPassword3 key is written, encrypted with EncryptThenWrapW to match the
		' DecryptWithUnwrapW read in ProjectToForm.
		cProject.sSet("FTPPassword3", cEncrypt.EncryptThenWrapW(txtFTPPassword.Text))

        ' Both remote paths get a trailing slash, so "public_html" becomes "public_html/". BaseURL
        ' is stored as typed.
        cProject.sSet("FTPPath", cFile.AddForwardSlashIfMissing(txtRemoteFolder.Text))
		cProject.sSet("WEBSITEURL", cFile.AddForwardSlashIfMissing(txtWebUrl.Text))
		cProject.sSet("BaseURL", txtURL.Text)
		cProject.sSet("WebImagesFolder", txtImagesFolder.Text)
		
		cProject.sSet("RunAfterCompile", txtRunAfterCompile.Text)
		cProject.sSet("FTPS", chkFTPS.Checked)

		' Persists everything in one call, after all keys are set.
		cSettings.SaveSettings(SETTINGSFILE)
	End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label10.Click, Label5.Click

    End Sub

    Public Sub ProjectToForm()
		
		chkDoVersionFiles.CheckState = cProject.sGet("DoVersionsFirst", 0)
		
		' A missing Extension defaults to ".html" and selects optHTML. Only a stored value other
		' than ".htm" or ".html" fills txtOtherExt.
		If cProject.sGet("Extension", ".html") = ".htm" Then
			optHTM.Checked = True
		ElseIf cProject.sGet("Extension", ".html") = ".html" Then 
			optHTML.Checked = True
		Else
			optOther.Checked = True
			txtOtherExt.Text = cProject.sGet("Extension", "")
		End If

        txtFTPLoginName.Text = cProject.sGet("FTPLoginName", "")
        txtFTPPort.Text = cProject.sGet("FTPPort", "21")
        txtFTPPassword.Text = cDecrypt.DecryptWithUnwrapW(cProject.sGet("FTPPassword3", ""))

        ' An empty result falls back to the FTPPassword2 key, then the FTPPassword key, each with
        ' its own decryptor. Each older key is deleted once it has been tried, so FormToProject
        ' later writes the password under FTPPassword3 only.
        If txtFTPPassword.Text = "" Then
            ' try old encrypted password field
            txtFTPPassword.Text = cDecrypt.DecryptWithUnwrap(cProject.sGet("FTPPassword2", ""))
            cProject.DeleteSettingByName("FTPPassword2")
        End If

        If txtFTPPassword.Text = "" Then
            ' try older pw field
            txtFTPPassword.Text = cDecrypt.DecryptVB6(cProject.sGet("FTPPassword", ""))
            cProject.DeleteSettingByName("FTPPassword")
        End If

        txtRemoteFolder.Text = cProject.sGet("FTPPath", "")
		txtRunAfterCompile.Text = cProject.sGet("RunAfterCompile", "")
		txtWebUrl.Text = cProject.sGet("WEBSITEURL", "")
		txtURL.Text = cProject.sGet("BaseURL", "")
		' New projects default the images folder to "images/".
		txtImagesFolder.Text = cProject.sGet("WebImagesFolder", "images/")
		chkFTPS.Checked = cProject.sGet("FTPS", False)
	End Sub
End Class
