' Generates a numbered series of template files from one block of text and remembers the form's
' inputs between uses. On load the four fields are refilled from stored settings, keeping their
' current text as the default; Go saves them back before writing any file.
Imports LibSpacejockWin.Globals.modGlobals

Public Class frmAddMulti

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click, Label2.Click, Label3.Click, Label4.Click, Label5.Click

    End Sub

    Private Sub cmdGo_Click(sender As Object, e As EventArgs) Handles cmdGo.Click
        ' First store settings
        cSettings.sSet("Template_Start", txtFirstNum.Text)
        cSettings.sSet("Template_Last", txtLast.Text)
        cSettings.sSet("Template_File", txtFile.Text)
        cSettings.sSetTextBlock("Template_Content", txtContent.Text)

        Dim sFile As String
        ' Every asterisk in the combined path is later swapped for the loop number, so a name such
        ' as ch* gives ch3.template in the template folder.
        sFile = System.IO.Path.Combine(cPaths.GetTemplatePath(), txtFile.Text) & ".template"

        Dim sContent As String
        Dim bOK As Boolean
        Dim sNewFile As String = ""
        Dim i As Integer
        ' Val reads non-numeric text as 0, and if the first number exceeds the last, no files are
        ' written.
        For i = Val(txtFirstNum.Text) To Val(txtLast.Text)
            sNewFile = Replace(sFile, "*", i)
            sContent = txtContent.Text
            sContent = Replace(sContent, "*N*", i)
            ' With i = 3, *N* becomes 3 and *N+1* becomes 4.
            sContent = Replace(sContent, "*N+1*", i + 1)
            bOK = False
            ' An existing file is skipped unless overwrite is checked.
            If chkOverwrite.Checked = True Then
                bOK = True
            Else
                If cFile.FileExists(sNewFile) = False Then
                    bOK = True
                End If
            End If
            If bOK = True Then
                cFile.WriteAsciiForced(sNewFile, sContent)
            End If
        Next i
    End Sub

    Private Sub frmAddMulti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtFirstNum.Text = cSettings.sGet("Template_Start", txtFirstNum.Text)
        txtLast.Text = cSettings.sGet("Template_Last", txtLast.Text)
        txtFile.Text = cSettings.sGet("Template_File", txtFile.Text)
        txtContent.Text = cSettings.sGetTextBlock("Template_Content", txtContent.Text)
    End Sub
End Class
