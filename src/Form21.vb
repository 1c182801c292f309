Public Class Form21
    Inherits System.Windows.Forms.Form
    Public Sub LoadInText(ByVal text As String, ByVal summary As String)
    End Sub
End Class
