''' <summary>
''' Drives the graph form through its menus and numeric controls, checking its public fields,
''' private ones read by reflection, and what it draws. Tests that need data open the main window,
''' type points into its grid, load them and pump messages before asserting. LitPixels measures the
''' drawing by counting bright sampled pixels over the GL control, and tests compare counts taken
''' before and after loading.
''' </summary>
Public Class GraphTests
    Inherits ProgramTest
    ''' <summary>Counts the pixels on screen inside the graph that are not the dark background.</summary>
    Private Function LitPixels(ByVal g As XYZMesh.Form14) As Integer
        ' The graph must be at least partly on the primary screen, or the intersection is empty
        ' and the bitmap has zero size.
        Dim r = Rectangle.Intersect(Screen.PrimaryScreen.Bounds, g.GlControl1.RectangleToScreen(g.GlControl1.ClientRectangle))
        Using bmp As New Bitmap(r.Width, r.Height)
            Using gr = Graphics.FromImage(bmp)
                gr.CopyFromScreen(r.Location, Point.Empty, bmp.Size)
            End Using
            Dim n As Integer
            ' Every second row and column is sampled, e.g. 200 x 150 samples for a 400 x 300 area;
            ' only comparisons between counts matter.
            For x As Integer = 0 To bmp.Width - 1 Step 2
                For y As Integer = 0 To bmp.Height - 1 Step 2
                    Dim p = bmp.GetPixel(x, y)
                    ' CInt keeps Byte addition from overflowing; a pixel counts when its channels
                    ' sum above 300, e.g. 120 + 100 + 90 = 310.
                    If CInt(p.R) + p.G + p.B > 300 Then n += 1
                Next
            Next
            Return n
        End Using
    End Function

    <Fact>
    Public Sub EnteredPointsShowAndEachGraphTypeRedrawsAndResetPutsTheViewBack()
        Dim f = MainWindow()
        Dim g = Graph()
        Assert.True(g.DarkToolStripMenuItem.Checked)
        Assert.Equal("Points", g.GraphType)
        Dim before = LitPixels(g)
        ' x and y take 0, 10, 20 and 30, and z = 20 + i * j runs from 20 up to 29 at 3 * 3, the
        ' bounds checked below.
        TypePoints(f, From i In Enumerable.Range(0, 4) From j In Enumerable.Range(0, 4) Select $"{i * 10} {j * 10} {20 + i * j}")
        g.LoadInFromDGVForm1(f.DataGridView1)
        Pump(500)
        Assert.Equal({0.0, 30.0, 20.0, 29.0}, {g.lx, g.hx, g.lz, g.hz})
        Assert.True(LitPixels(g) > before)

        ' SingleY and SingleX both give Lines; Points comes last, so the graph ends in the type it
        ' started in.
        Dim types As New Dictionary(Of ToolStripMenuItem, String) From {
            {g.LineToolStripMenuItem, "Lines"}, {g.MeshToolStripMenuItem, "Mesh"},
            {g.SurfaceToolStripMenuItem, "Surface"}, {g.TrianglesToolStripMenuItem, "Triangles"},
            {g.SurfaceToolStripMenuItem1, "Heat"}, {g.GridToolStripMenuItem, "Grid Heat"},
            {g.LayeredToolStripMenuItem, "Layered"}, {g.SingleYToolStripMenuItem, "Lines"},
            {g.SingleXToolStripMenuItem, "Lines"}, {g.PointsToolStripMenuItem, "Points"}}
        For Each t In types
            t.Key.PerformClick()
            Pump(150)
            Assert.Equal(t.Value, g.GraphType)
            Assert.True(t.Key.Checked)
        Next

        g.NumericUpDown1.Value = 300
        g.NumericUpDown3.Value = -40
        g.NumericUpDown9.Value = 250
        g.Button9.PerformClick()
        ' Button9 restores 270, zeros and a zoom of 100, whatever was set before.
        Assert.Equal({270D, 0D, 0D, 0D, 0D, 100D}, {g.NumericUpDown1.Value, g.NumericUpDown2.Value, g.NumericUpDown3.Value,
                                                  g.NumericUpDown4.Value, g.NumericUpDown8.Value, g.NumericUpDown9.Value})
    End Sub

    <Fact>
    Public Sub ASurfaceDrawsItsWholeCellsAndLeavesOutACellWithACornerMissing()
        Dim f = MainWindow()
        Dim g = Graph()
        Dim before = LitPixels(g)
        ' Only (3, 3) fails x + y < 6, leaving eight of the nine grid points.
        TypePoints(f, From x In {1, 2, 3} From y In {1, 2, 3} Where x + y < 6 Select $"{x} {y} {x + y}")
        f.GraphInputToolStripMenuItem.PerformClick()
        g.SurfaceToolStripMenuItem.PerformClick()
        Pump()
        Assert.True(LitPixels(g) > before + 100)
        ' Four cells of four corners, less the missing corner of the last cell.
        Assert.Equal(15, CType(GetType(XYZMesh.Form14).GetField("lstxCUR", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(g), List(Of Double)).Count)
    End Sub

    <Fact>
    Public Sub RotationsWrapPastEitherEndEvenByADragStepOfSeveralDegrees()
        MainWindow()
        Dim g = Graph()
        For Each n In {g.NumericUpDown1, g.NumericUpDown2, g.NumericUpDown8}
            ' 360 wraps to 0; any value below 0 lands on 359, so -3 gives 359, not 357.
            n.Value = 360
            Assert.Equal(0D, n.Value)
            n.Value = -3
            Assert.Equal(359D, n.Value)
        Next
        g.Button9.PerformClick()
    End Sub

    <Fact>
    Public Sub MakingNumbersStrokesOneCharacterAndNothingForOthers()
        Dim g = Graph()
        Dim dtbb = CType(GetType(XYZMesh.Form14).GetField("dtbb", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(g), DataTable)
        g.MakingNumbers("7", 5, 2, 0, 10)
        Assert.Equal(2, dtbb.Columns.Count)
        ' 0.8 * 10 wide from x + 1, 16 high from y.
        Assert.Equal({6.0, 18.0, 14.0, 18.0, 14.0, 2.0}, dtbb.Rows.Cast(Of DataRow).SelectMany(Function(r) {Math.Round(CDbl(r(0)), 9), Math.Round(CDbl(r(1)), 9)}).ToArray())
        g.MakingNumbers("8", 0, 0, 0, 1)
        ' Seven rows, not 3 + 7 = 10: each call replaces the previous character's rows.
        Assert.Equal(7, dtbb.Rows.Count)
        For Each ch In {"-", ".", ",", "E", "+", "0", "9"}
            g.MakingNumbers(ch, 0, 0, 0, 1)
            Assert.True(dtbb.Rows.Count >= 2, ch)
        Next
        g.MakingNumbers("A", 0, 0, 0, 1)
        Assert.Equal(0, dtbb.Rows.Count)
    End Sub
End Class
