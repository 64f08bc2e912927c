''' <summary>
''' Pairs a name with a value, both strings starting empty rather than Nothing.
''' </summary>
Public Class clsVar
    Public Name As String: Public Value As String
    Public Sub New()
        Name = "" : Value = ""
    End Sub
End Class
