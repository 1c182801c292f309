Public Class Form19
    Inherits System.Windows.Forms.Form
    Public First19Run As Boolean
    Friend WithEvents ComboBox1 As New ComboBox
    Friend WithEvents ComboBox2 As New ComboBox
    Friend WithEvents ComboBox3 As New ComboBox
    Friend WithEvents ComboBox4 As New ComboBox
    Friend WithEvents ComboBox5 As New ComboBox
    Friend WithEvents ComboBox6 As New ComboBox
    Friend WithEvents ComboBox7 As New ComboBox
    Friend WithEvents ComboBox8 As New ComboBox
    Friend WithEvents ComboBox9 As New ComboBox
    Friend WithEvents ComboBox10 As New ComboBox
    Friend WithEvents ComboBox11 As New ComboBox
    Friend WithEvents ComboBox12 As New ComboBox
    Friend WithEvents ComboBox13 As New ComboBox
    Friend WithEvents ComboBox14 As New ComboBox
    Friend WithEvents ComboBox15 As New ComboBox
    Friend WithEvents ComboBox16 As New ComboBox
    Friend WithEvents ComboBox17 As New ComboBox
    Friend WithEvents ComboBox18 As New ComboBox
    Friend WithEvents ComboBox19 As New ComboBox
    Friend WithEvents ComboBox20 As New ComboBox
    Friend WithEvents ComboBox21 As New ComboBox
    Friend WithEvents TextBox1 As New TextBox
    Friend WithEvents TextBox2 As New TextBox
    Friend WithEvents TextBox3 As New TextBox
    Friend WithEvents TextBox4 As New TextBox
    Friend WithEvents TextBox5 As New TextBox
    Friend WithEvents TextBox6 As New TextBox
    Friend WithEvents TextBox7 As New TextBox
    Friend WithEvents TextBox8 As New TextBox
    Friend WithEvents TextBox9 As New TextBox
    Friend WithEvents TextBox10 As New TextBox
End Class
