''' <summary>
''' Dialog that copies three numeric text fields into Form1's custom origin X, Y and Z, and on
''' closing without a successful entry calls Form1.Check_Origin_Options(1).
''' </summary>
Public Class Form6
    Dim Or_Set As Boolean 'if custom origin is set
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' All three conversions run before any assignment, so one non-numeric or empty field
            ' leaves Form1's origin values and Or_Set unchanged.
            Dim X = CDbl(Me.TextBox1.Text)
            Dim Y = CDbl(Me.TextBox2.Text)
            Dim Z = CDbl(Me.TextBox3.Text)
            Form1.Custom_Origin_X_Value = X
            Form1.Custom_Origin_Y_Value = Y
            Form1.Custom_Origin_Z_Value = Z
            Or_Set = True
        Catch ex As Exception
            MsgBox("You must only use numbers in the input fields.")
        End Try
    End Sub

    Private Sub Form6_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Or_Set is only set after a successful entry, so closing without one triggers the
        ' fallback.
        If Or_Set = False Then
            MsgBox("No custom origin was set. Default values will be used.")
            Form1.Check_Origin_Options(1)
        End If
    End Sub

    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
End Class
