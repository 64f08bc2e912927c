''' <summary>
''' Sets visual styles and GDI+ text rendering before any window exists, then runs frmMain; each
''' stage shows its exception in a message box, and a setup failure still lets the form run.
''' </summary>
Public Module modStartup
    <STAThread>
    Sub Main()

        Try
            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(True)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            Application.Run(New frmMain)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Module
