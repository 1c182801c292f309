Public Class Form19
    ''' <summary>
    ''' True while Form19_Load fills the controls, so UpdateCustomColors does not read them half
    ''' filled.
    ''' </summary>
    Public First19Run As Boolean

    ''' <summary>
    ''' The combos list every colour name Color.FromName knows and start at the colours Form14
    ''' uses now; the limit boxes start at its current limits.
    ''' </summary>
    Private Sub Form19_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        First19Run = True
        Dim colorNames() As String = [Enum].GetNames(GetType(KnownColor))
        Dim combos() As ComboBox = {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox7, ComboBox8, ComboBox9, ComboBox10, ComboBox11,
            ComboBox12, ComboBox13, ComboBox14, ComboBox15, ComboBox16, ComboBox17, ComboBox18, ComboBox19, ComboBox20, ComboBox21}
        Dim colors() As Color = {Form14.Color1_0, Form14.color2_0, Form14.color3_0, Form14.color4_0, Form14.color5_0, Form14.color6_0, Form14.color7_0, Form14.color8_0, Form14.color9_0, Form14.Color10_0, Form14.Color11_0,
            Form14.color12_0, Form14.color13_0, Form14.color14_0, Form14.color15_0, Form14.color16_0, Form14.color17_0, Form14.Color18_0, Form14.color19_0, Form14.color20_0, Form14.color21_0}
        For i As Integer = 0 To combos.Length - 1
            combos(i).Items.AddRange(colorNames)
            combos(i).Text = colors(i).Name
        Next
        Dim limits() As TextBox = {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10}
        Dim values() As Double = {Form14.CustVal1, Form14.CustVal2, Form14.CustVal3, Form14.CustVal4, Form14.CustVal5, Form14.CustVal6, Form14.CustVal7, Form14.CustVal8, Form14.CustVal9, Form14.CustVal10}
        For i As Integer = 0 To limits.Length - 1
            limits(i).Text = values(i)
        Next
        First19Run = False
    End Sub

    <Obsolete()> _
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form14.UpdateCustomColors()
    End Sub
End Class
