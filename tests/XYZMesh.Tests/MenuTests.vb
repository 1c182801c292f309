''' <summary>
''' Checks that graph menu choices take effect on later actions: the default convert type, a custom
''' origin entered in Form6, auto zoom on load, reversed mouse buttons, the splice bars, and the
''' range-limit pair following the colour effect. EnterGrid gives a 3 x 3 grid of points with z = x
''' * y for the tests that load data.
''' </summary>
Public Class MenuTests
    Inherits ProgramTest
    Private Shared Sub EnterGrid(f As XYZMesh.Form1)
        ' Nine points with x and y in 1 to 3, so z runs from 1 to 9.
        TypePoints(f, From x In Enumerable.Range(1, 3) From y In Enumerable.Range(1, 3) Select $"{x} {y} {x * y}")
        Pump()
    End Sub

    <Fact>
    Public Sub DefaultConvertTypeIsUsedByTheNextConversion()
        Dim f = MainWindow()
        Dim g = Graph()
        EnterGrid(f)
        g.HeatGridToolStripMenuItem.PerformClick()
        Assert.True(g.HeatGridToolStripMenuItem.Checked)
        Assert.False(g.PointsToolStripMenuItem2.Checked)

        ' The conversion uses the chosen default, so the graph type becomes Grid Heat and its item
        ' in the graph type menu is checked.
        f.ConvertToMESHToolStripMenuItem.PerformClick()
        Pump()
        Assert.Equal("Grid Heat", g.GraphType)
        Assert.True(g.GridToolStripMenuItem.Checked)
    End Sub

    <Fact>
    Public Sub CustomOriginTakesTheValuesEnteredInForm6()
        MainWindow()
        Dim g = Graph()
        Dim f6 = XYZMesh.My.MyProject.Forms.Form6
        ' A Windows Forms timer ticks only while this thread pumps messages, so it fires while the
        ' click below still has Form6 open, entering 1, 2 and 3 and confirming before the click
        ' returns.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               f6.TextBox1.Text = "1" : f6.TextBox2.Text = "2" : f6.TextBox3.Text = "3"
                               f6.Button1.PerformClick()
                               f6.Close()
                           End Sub
        t.Start()
        g.CustomToolStripMenuItem.PerformClick()
        Assert.True(g.CustomToolStripMenuItem.Checked)
        Assert.False(g.AutoToolStripMenuItem.Checked)
        Assert.Equal({1.0, 2.0, 3.0}, {g.cx_0, g.cy_0, g.cz_0})
    End Sub

    <Fact>
    Public Sub AutoZoomSetsTheZoomOnTheNextLoadOnlyWhileChecked()
        Dim f = MainWindow()
        Dim g = Graph()
        EnterGrid(f)
        g.AutoZoomToolStripMenuItem.PerformClick()
        Assert.True(g.AutoZoomToolStripMenuItem.Checked)
        g.LoadInFromDGVForm1(f.DataGridView1)
        ' Auto zoom sets 100 * CZr / 4.5, e.g. 200 when CZr is 9.
        Assert.Equal(CDec(100 * (g.CZr / 4.5)), g.NumericUpDown9.Value)

        g.AutoZoomToolStripMenuItem.PerformClick()
        Assert.False(g.AutoZoomToolStripMenuItem.Checked)
        ' Reset to 100, so that an unchanged value after the next load shows the unchecked option
        ' leaves the zoom alone.
        g.NumericUpDown9.Value = 100
        g.LoadInFromDGVForm1(f.DataGridView1)
        Assert.Equal(100D, g.NumericUpDown9.Value)
    End Sub

    <Fact>
    Public Sub ReverseMouseOrderMakesTheLeftButtonTurnAsTheRightDoes()
        Dim f = MainWindow()
        Dim g = Graph()
        ' Calls Control's protected mouse handlers on the GL control by reflection, so the graph's
        ' handlers run without real input.
        Dim raise = Sub(name As String, x As Integer, y As Integer, b As MouseButtons)
                        GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g.GlControl1, {New MouseEventArgs(b, 1, x, y, 0)})
                    End Sub
        g.ReverseMouseOrderToolStripMenuItem.PerformClick()
        Assert.True(f.ReverseMouse)
        Assert.True(g.ReverseMouseOrderToolStripMenuItem.Checked)
        g.NumericUpDown1.Value = 270
        g.NumericUpDown2.Value = 0
        ' A left drag upwards near the left edge turns NumericUpDown2; a right drag turns NumericUpDown1.
        raise("OnMouseDown", 5, 300, MouseButtons.Left)
        ' A drag of three steps of an eighth of the width, e.g. 300 px on an 800 px control; with
        ' reversal it turns NumericUpDown1 and not NumericUpDown2.
        raise("OnMouseMove", 5, 300 - 3 * CInt(Math.Round(g.GlControl1.Width * 0.125)), MouseButtons.Left)
        Pump(300)
        raise("OnMouseUp", 5, 300, MouseButtons.Left)
        Assert.Equal(0D, g.NumericUpDown2.Value)
        Assert.NotEqual(270D, g.NumericUpDown1.Value)
        ' Left, then right held as well: the two buttons pan and do not turn.
        Dim turned = g.NumericUpDown1.Value
        Dim stepPx = CInt(Math.Round(g.GlControl1.Width * 0.125))
        raise("OnMouseDown", 5, 300, MouseButtons.Left)
        raise("OnMouseDown", 5, 300, MouseButtons.Right)
        raise("OnMouseMove", 5 + 3 * stepPx, 300, MouseButtons.Left)
        Pump(300)
        raise("OnMouseUp", 5, 300, MouseButtons.Right)
        Assert.NotEqual(0D, g.NumericUpDown4.Value)
        Assert.Equal(turned, g.NumericUpDown1.Value)

        ' The option toggles, so a second click turns it off on both forms.
        g.ReverseMouseOrderToolStripMenuItem.PerformClick()
        Assert.False(f.ReverseMouse)
        Assert.False(g.ReverseMouseOrderToolStripMenuItem.Checked)
    End Sub

    <Fact>
    Public Sub SplicersHideAndShowTheSpliceBarsAndLabels()
        MainWindow()
        Dim g = Graph()
        Dim parts As Control() = {g.TrackBar2, g.TrackBar3, g.TrackBar4, g.Label4, g.Label5, g.Label9}
        ' The bars start shown, so the first click hides all six controls.
        g.SplicersToolStripMenuItem.PerformClick()
        Assert.False(g.SplicersToolStripMenuItem.Checked)
        Assert.All(parts, Sub(c) Assert.False(c.Visible))
        g.SplicersToolStripMenuItem.PerformClick()
        Assert.True(g.SplicersToolStripMenuItem.Checked)
        Assert.All(parts, Sub(c) Assert.True(c.Visible))
    End Sub

    <Fact>
    Public Sub RangeLimitsFollowTheColorVariantEffects()
        Dim f = MainWindow()
        Dim g = Graph()
        ' Choosing custom limits also selects Color Variant Values (ColorPreference 2) and opens
        ' Form19, which is closed below.
        g.CustomMinAndMaxToolStripMenuItem.PerformClick()
        Assert.True(g.ColorVariantValuesToolStripMenuItem.Checked)
        Assert.Equal(2, f.ColorPreference)
        Assert.True(g.CustomMinAndMaxToolStripMenuItem.Checked)
        Assert.False(g.AutoMinAndMaxToolStripMenuItem.Checked)
        XYZMesh.My.MyProject.Forms.Form19.Close()

        ' Lighting uses no range, so the pair keeps its choice; Color Variant spans the data's own range.
        g.LightingToolStripMenuItem.PerformClick()
        Assert.True(g.CustomMinAndMaxToolStripMenuItem.Checked)
        ' Color Variant moves the pair back to automatic limits.
        g.ColorVariantToolStripMenuItem.PerformClick()
        Assert.True(g.AutoMinAndMaxToolStripMenuItem.Checked)
        Assert.False(g.CustomMinAndMaxToolStripMenuItem.Checked)
    End Sub
End Class
