Public Class Form20
    Inherits System.Windows.Forms.Form
    Public CPdt1 As New DataTable
    Public CPdt2 As New DataTable
    Friend WithEvents DataGridView1 As New DataGridView
    Friend WithEvents DataGridView2 As New DataGridView
End Class
