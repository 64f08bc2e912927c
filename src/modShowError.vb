Imports LibSpacejockWin.Globals

''' <summary>
''' Passes the exception and method to cLog.AddAction, then shows the message in an exclamation box.
''' </summary>
Module modShowError
	Public Sub LogAndShow(ex As Exception, Method As System.Reflection.MethodBase)
		cLog.AddAction(ex, Method)
		MsgBox(ex.Message, MsgBoxStyle.Exclamation)
	End Sub
End Module
