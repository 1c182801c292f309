' Sets up a form that shows an OpenTK view: it fills its input controls and color lists on load,
' keeps a shared palette of 21 colors and ten range values, and redraws the view when an input
' changes. Form14_Load runs once per form instance, guarded by the loaded flag. It installs the
' default palette only when Form1 is not on its first run and Color1_0 has no usable name.
' UpdateCustomColors copies the palette and ranges from Form19's controls and then calls
' updatethegl and RunColorDGV, so both run on the new values. Every paint calls updatethegl before
' any image overlay, and MakingNumbers rebuilds dtbb with the stroke points of one character.
Imports OpenTK.Graphics

Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    <Obsolete>
    Private Sub Form14_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mono raises Load again each time the window is made anew (floating, docking again).
        If loaded Then Exit Sub
        uncheckGraphTypes(7)
        loaded = True
        GL.ClearColor(Color.Black)
        ' Setting these values raises their ValueChanged handlers below, which wrap the angle and
        ' invalidate GlControl1, so the first paint already uses 270 and 0.
        NumericUpDown1.Value = 270
        NumericUpDown2.Value = 0
        ' Adds the values 1 to 100 in steps of 1, which is 100 items, with 3 as the default.
        ComboboxFill(ComboBox2, 1, 100, 1, 3)
        Me.Refresh()
        ' These Form1 menu items stay hidden while this form is in use.
        Form1.ConvertInputTo3DLineToolStripMenuItem.Visible = False
        Form1.PrintChartImageToolStripMenuItem.Visible = False
        Form1.SaveChartImageToolStripMenuItem.Visible = False
        Form1.ResetGraphToolStripMenuItem1.Visible = False

        Dim colorNames As New List(Of String)
        colorNames.Clear()
        colorNames.Add("Aqua")
        colorNames.Add("Black")
        colorNames.Add("Blue")
        colorNames.Add("Highlight")
        colorNames.Add("Lime")
        colorNames.Add("Red")
        colorNames.Add("Yellow")
        colorNames.Add("Teal")
        colorNames.Add("RoyalBlue")
        colorNames.Add("Maroon")
        colorNames.Add("OrangeRed")
        colorNames.Add("Fuchsia")
        colorNames.Add("Violet")
        colorNames.Add("Turquoise")
        colorNames.Add("OliveDrab")
        colorNames.Add("Gold")
        colorNames.Add("Peru")
        colorNames.Add("YellowGreen")
        colorNames.Add("Orange")
        colorNames.Add("Gray")
        colorNames.Add("White")
        ' The indexes below count into the sorted list: 0 Aqua, 1 Black, and so on up to 20
        ' YellowGreen. So 18 is White, 15 is Teal and 16 is Turquoise. Adding or removing a name
        ' shifts these choices.
        colorNames.Sort()
        For i As Integer = 0 To colorNames.Count - 1
            ComboBox3.Items.Add(colorNames(i))
            ComboBox4.Items.Add(colorNames(i))
            ComboBox5.Items.Add(colorNames(i))
        Next
        ComboBox3.SelectedIndex = 18
        ComboBox5.SelectedIndex = 15
        ComboBox4.SelectedIndex = 16

        ' On Form1's first run the palette is left as it is. Otherwise the defaults are installed
        ' when Color1_0 has no name or reading its name throws, so colors already set are kept.
        If Form1.First_Run = True Then
        Else
            Try
                If Color1_0.Name <> "" Then
                Else
                    DefaultColors()
                End If
            Catch ex As Exception
                DefaultColors()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Color1_0 is White. Color2_0 to Color11_0 run Red, OrangeRed, Orange, Yellow, YellowGreen,
    ''' Green, Teal, Blue, Indigo, Purple, and Color12_0 to Color21_0 repeat the same ten.
    ''' </summary>
    Public Sub DefaultColors()
        Color1_0 = Color.FromName("White")
        Color2_0 = Color.FromName("Red")
        Color3_0 = Color.FromName("OrangeRed")
        Color4_0 = Color.FromName("Orange")
        Color5_0 = Color.FromName("Yellow")
        Color6_0 = Color.FromName("YellowGreen")
        Color7_0 = Color.FromName("Green")
        Color8_0 = Color.FromName("Teal")
        Color9_0 = Color.FromName("Blue")

        Color10_0 = Color.FromName("Indigo")
        Color11_0 = Color.FromName("Purple")
        Color12_0 = Color.FromName("Red")
        Color13_0 = Color.FromName("OrangeRed")
        Color14_0 = Color.FromName("Orange")
        Color15_0 = Color.FromName("Yellow")
        Color16_0 = Color.FromName("YellowGreen")
        Color17_0 = Color.FromName("Green")
        Color18_0 = Color.FromName("Teal")
        Color19_0 = Color.FromName("Blue")
        Color20_0 = Color.FromName("Indigo")
        Color21_0 = Color.FromName("Purple")


        ' All ten ranges are reset to zero along with the colors.
        customRange1 = 0.0
        customRange2 = 0.0
        customRange3 = 0.0
        customRange4 = 0.0
        customRange5 = 0.0
        customRange6 = 0.0
        customRange7 = 0.0
        customRange8 = 0.0
        customRange9 = 0.0
        customRange10 = 0.0
    End Sub
    <Obsolete>
    Public Sub UpdateCustomColors()
        ' Nothing is copied while Form19 is on its first run.
        If Form19.First19Run = True Then
        Else
            ' Each group has its own Try block. When one assignment throws, the rest of that group
            ' keep their old values, but the later groups are still tried.
            Try
                Color1_0 = Color.FromName(Form19.ComboBox1.Text)
                Color2_0 = Color.FromName(Form19.ComboBox2.Text)
                Color3_0 = Color.FromName(Form19.ComboBox3.Text)
                Color4_0 = Color.FromName(Form19.ComboBox4.Text)
                Color5_0 = Color.FromName(Form19.ComboBox5.Text)
                Color6_0 = Color.FromName(Form19.ComboBox6.Text)
                Color7_0 = Color.FromName(Form19.ComboBox7.Text)
                Color8_0 = Color.FromName(Form19.ComboBox8.Text)
                Color9_0 = Color.FromName(Form19.ComboBox9.Text)
                Color10_0 = Color.FromName(Form19.ComboBox10.Text)
                Color11_0 = Color.FromName(Form19.ComboBox11.Text)
            Catch ex As Exception
            End Try

            Try
                Color12_0 = Color.FromName(Form19.ComboBox12.Text)
                Color13_0 = Color.FromName(Form19.ComboBox13.Text)
                Color14_0 = Color.FromName(Form19.ComboBox14.Text)
                Color15_0 = Color.FromName(Form19.ComboBox15.Text)
                Color16_0 = Color.FromName(Form19.ComboBox16.Text)
                Color17_0 = Color.FromName(Form19.ComboBox17.Text)
                Color18_0 = Color.FromName(Form19.ComboBox18.Text)
                Color19_0 = Color.FromName(Form19.ComboBox19.Text)
                Color20_0 = Color.FromName(Form19.ComboBox20.Text)
                Color21_0 = Color.FromName(Form19.ComboBox21.Text)
            Catch ex As Exception
            End Try

            Try
                ' Each text is converted to the field's type on assignment. The first text that
                ' cannot be converted throws, so that field and the ones after it keep their
                ' earlier values.
                customRange1 = Form19.TextBox1.Text
                customRange2 = Form19.TextBox2.Text
                customRange3 = Form19.TextBox3.Text
                customRange4 = Form19.TextBox4.Text
                customRange5 = Form19.TextBox5.Text
                customRange6 = Form19.TextBox6.Text
                customRange7 = Form19.TextBox7.Text
                customRange8 = Form19.TextBox8.Text
                customRange9 = Form19.TextBox9.Text
                customRange10 = Form19.TextBox10.Text
            Catch ex As Exception
            End Try
            Try
                ' The same ten texts are copied a second time into CustVal1 to CustVal10, inside a
                ' separate Try block.
                CustVal1 = Form19.TextBox1.Text
                CustVal2 = Form19.TextBox2.Text
                CustVal3 = Form19.TextBox3.Text
                CustVal4 = Form19.TextBox4.Text
                CustVal5 = Form19.TextBox5.Text
                CustVal6 = Form19.TextBox6.Text
                CustVal7 = Form19.TextBox7.Text
                CustVal8 = Form19.TextBox8.Text
                CustVal9 = Form19.TextBox9.Text
                CustVal10 = Form19.TextBox10.Text
            Catch ex As Exception
            End Try
            ' Runs only after all fields are assigned, so both calls see the new palette and
            ' ranges.
            updatethegl()
            RunColorDGV()
        End If

    End Sub
    Public Sub updateRangeCheck()
        rngcal = True
    End Sub
    Public Sub ComboboxFill(ByVal cb As ComboBox, ByVal min As Double, ByVal max As Double, ByVal Steps As Double, ByVal default_value As Double)
        ' The loop counts with a Double, and each value is added as an item.
        For item As Double = min To max Step Steps
            cb.Items.Add(item)
        Next
        cb.SelectedText = default_value


    End Sub
    Private Sub Form14_SizeChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        With NumericUpDown1
            ' Wraps the angle: 360 becomes 0 and -1 becomes 359, as long as the control's limits
            ' let those values through.
            If .Value > 359 Then
                .Value = 0
            ElseIf .Value < 0 Then
                .Value = 359
            End If
        End With
        ' Invalidate only requests a repaint, and GlControl1_Paint does the drawing.
        GlControl1.Invalidate()

    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        With NumericUpDown2
            If .Value > 359 Then
                .Value = 0
            ElseIf .Value < 0 Then
                .Value = 359
            End If
        End With
        GlControl1.Invalidate()

    End Sub


    Private Sub NumericUpDown8_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown8.ValueChanged
        With NumericUpDown8
            If .Value > 359 Then
                .Value = 0
            ElseIf .Value < 0 Then
                .Value = 359
            End If
        End With
        GlControl1.Invalidate()
    End Sub

    Private Sub NumericUpDown3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown3.ValueChanged
        ' Only requests a repaint, so the paint handler picks up the new value.
        GlControl1.Invalidate()
    End Sub

    Private Sub NumericUpDown4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown4.ValueChanged
        GlControl1.Invalidate()
    End Sub


    Private Sub NumericUpDown9_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown9.ValueChanged
        GlControl1.Invalidate()
    End Sub

    <Obsolete>
    Private Sub GlControl1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GlControl1.Paint

        ' The GL scene is drawn first, so the images below are painted over it.
        updatethegl()

        If Form1.BobMarlies = True Then

            Dim TextToWrite = "XYZ MESH v7 TRIAL"
            Dim xyCoordinate As New Point(-800, 0)
            Dim strFont = New Font("Times New Roman", 20, FontStyle.Bold)

            ' The two appended rotations cancel each other, so the images are drawn without
            ' rotation.
            e.Graphics.RotateTransform(-45, Drawing2D.MatrixOrder.Append)
            Dim mmm = 75
            e.Graphics.RotateTransform(45, Drawing2D.MatrixOrder.Append)
            Dim Ims As Image = My.Resources.ResourceManager.GetObject("Logo - White - Large")
            Dim bmp As New Bitmap(Ims)

            Dim ImageAspectRatio As Double = Ims.Width / Ims.Height


            ' Bottom band: it is Height/7 tall and Width-10 wide. With a height of 700, y = 700 -
            ' Round(200) = 500 and the band is 100 tall.
            xyCoordinate = New Point(10, GlControl1.Height - Math.Round(GlControl1.Height / 3.5))
            Dim shrink As Integer = GlControl1.Height / 7

            e.Graphics.DrawImage(Ims, xyCoordinate.X, xyCoordinate.Y, GlControl1.Width - 10, shrink)
            ' Top band: with a height of 700, 700/1.1025 is about 634.92, which rounds to 635, so
            ' y = 65.
            xyCoordinate = New Point(10, GlControl1.Height - Math.Round(GlControl1.Height / 1.1025))
            shrink = GlControl1.Height / 7
            e.Graphics.DrawImage(Ims, xyCoordinate.X, xyCoordinate.Y, GlControl1.Width - 10, shrink)

            ' Center image: it is a quarter of the width and starts at 3/8 of it. With 800 by 700,
            ' x = 400 - 100 = 300 and y = 700 - 350 - Round(43.75) = 306.
            xyCoordinate = New Point(GlControl1.Width / 2 - GlControl1.Width / 8, GlControl1.Height - Math.Round(GlControl1.Height / 2) - Math.Round(GlControl1.Height / 16))
            ' Converting to Integer rounds, so 700/16 = 43.75 becomes a height of 44.
            shrink = GlControl1.Height / 16
            Dim shrink1 As Integer = GlControl1.Width / 4

            e.Graphics.DrawImage(Ims, xyCoordinate.X, xyCoordinate.Y, shrink1, shrink)
        End If
    End Sub


    ''' <summary>
    ''' Puts into dtbb (X, Y) the points of one character of a border box number, in the order of
    ''' a single line strip. A character is drawn in a cell 1 wide and 2 high, in the style of a
    ''' seven-segment display, scaled to 0.8 of size and placed from (x, y) with a small gap, so
    ''' that characters size apart do not touch. Characters other than digits, "-", ".", ",", "E"
    ''' and "+" leave dtbb empty.
    ''' </summary>
    Sub MakingNumbers(ByVal ch As String, ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal size As Double)
        ' Both the rows and the columns are cleared and rebuilt on each call, so dtbb holds only
        ' the latest character.
        dtbb.Clear()
        dtbb.Columns.Clear()
        dtbb.Columns.Add("X", GetType(Double))
        dtbb.Columns.Add("Y", GetType(Double))
        Dim pts As String
        Select Case ch
            ' Each pattern is a list of "u v" points separated by commas, with u from 0 to 1 and v
            ' from 0 to 2. The points are visited in order as one line strip.
            Case "0" : pts = "0 0,1 0,1 2,0 2,0 0"
            Case "1" : pts = "0.5 0,0.5 2"
            Case "2" : pts = "0 2,1 2,1 1,0 1,0 0,1 0"
            Case "3" : pts = "0 2,1 2,1 1,0 1,1 1,1 0,0 0"
            Case "4" : pts = "0 2,0 1,1 1,1 2,1 0"
            Case "5" : pts = "1 2,0 2,0 1,1 1,1 0,0 0"
            Case "6" : pts = "1 2,0 2,0 0,1 0,1 1,0 1"
            Case "7" : pts = "0 2,1 2,1 0"
            ' The stroke goes back over the lower left side to reach the middle bar, because a
            ' single strip cannot lift the pen.
            Case "8" : pts = "0 1,0 2,1 2,1 0,0 0,0 1,1 1"
            Case "9" : pts = "1 1,0 1,0 2,1 2,1 0,0 0"
            Case "-" : pts = "0.2 1,0.8 1"
            Case "." : pts = "0.4 0,0.6 0,0.6 0.2,0.4 0.2,0.4 0"
            ' The tail ends at v = -0.4, so the comma goes below the baseline by 0.32 times size.
            Case "," : pts = "0.6 0.3,0.6 0,0.4 -0.4"
            Case "E" : pts = "1 2,0 2,0 1,0.8 1,0 1,0 0,1 0"
            ' After the horizontal bar the strip comes back to the center, then draws the vertical
            ' bar from 1.4 down to 0.6.
            Case "+" : pts = "0.1 1,0.9 1,0.5 1,0.5 1.4,0.5 0.6"
            Case Else : Exit Sub
        End Select
        ' Val reads "0.5" the same in every culture.
        For Each p As String In pts.Split(","c)
            Dim uv() As String = p.Split(" "c)
            ' For "1" at x = 10, y = 5 and size 2, point "0.5 0" becomes (10 + 0.5*2, 5) = (11,
            ' 5). Point "0.5 2" becomes (11, 5 + 0.8*2*2) = (11, 8.2).
            dtbb.Rows.Add(x + (0.1 + 0.8 * Val(uv(0))) * size, y + 0.8 * Val(uv(1)) * size)
        Next
    End Sub
End Class
