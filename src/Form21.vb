Public Class Form21
    ''' <summary>
    ''' Called on every redraw of the graph while this window is visible, so it only sets text:
    ''' summary on the left, the full text on the right.
    ''' </summary>
    Public Sub LoadInText(ByVal text As String, ByVal summary As String)
        TextBox1.Text = summary
        TextBox2.Text = text
    End Sub
End Class
