''' <summary>
''' Form19 (custom colours), Form20 (compare two MESH grids), Form21/Form9 (information window) and
''' the distance calculator.
''' </summary>
Public Class DialogTests
    Inherits ProgramTest
    ''' <summary>Heights 1 to 4 on X 1-2 and Y 10-20, the way a spreadsheet copies a MESH.</summary>
    Private Const Mesh As String = vbTab & "10" & vbTab & "20" & vbCrLf & "1" & vbTab & "1" & vbTab & "2" & vbCrLf & "2" & vbTab & "3" & vbTab & "4" & vbCrLf

    ''' <summary>A 3 by 3 grid of heights 1 to 4 in Form1's XYZ input (the least that converts), graphed.</summary>
    Private Function GraphedPoints() As XYZMesh.Form1
        Dim f = MainWindow()
        f.TabControl2.SelectedIndex = 0
        TypePoints(f, {"1 10 1", "1 20 2", "1 30 3", "2 10 2", "2 20 3", "2 30 4", "3 10 1", "3 20 2", "3 30 3"})
        f.GraphInputToolStripMenuItem.PerformClick()
        Pump()
        Return f
    End Function

    <Fact>
    Public Sub CustomColorsColourTheMeshCellsByTheLimits()
        Dim f = GraphedPoints()
        Dim g = Graph()
        f.ConvertToMESHToolStripMenuItem.PerformClick()
        Pump()
        g.ColorVariantValuesToolStripMenuItem.PerformClick()
        g.CustomColorsToolStripMenuItem.PerformClick()
        Dim d = XYZMesh.My.MyProject.Forms.Form19
        Assert.Equal("Red", d.ComboBox12.Text)
        d.TextBox1.Text = "4" : d.ComboBox12.Text = "Gold"
        d.TextBox2.Text = "2" : d.ComboBox13.Text = "Lime"
        d.TextBox3.Text = "1" : d.ComboBox14.Text = "Navy"
        d.Button1.PerformClick()
        Dim cells = (From r In f.DataGridView2.Rows.Cast(Of DataGridViewRow).Skip(1) Where Not r.IsNewRow
                     From c In r.Cells.Cast(Of DataGridViewCell).Skip(1) Select c).ToList
        Assert.All(cells, Sub(c) Assert.Equal(If(c.Value >= 4, Color.Gold, If(c.Value >= 2, Color.Lime, Color.Navy)), c.Style.BackColor))
        ' A limit that is no number leaves it and the ones below it as they were.
        d.TextBox1.Text = "3" : d.TextBox2.Text = "x" : d.TextBox3.Text = "0"
        d.Button1.PerformClick()
        Assert.Equal({3.0, 2.0, 1.0}, {g.CustVal1, g.CustVal2, g.CustVal3})
        Assert.All(cells, Sub(c) Assert.Equal(If(c.Value >= 3, Color.Gold, If(c.Value >= 2, Color.Lime, Color.Navy)), c.Style.BackColor))
        d.Close()
    End Sub

    <Fact>
    Public Sub CompareGraphsBothPastedGridsUntilClosed()
        Dim f = GraphedPoints()
        Dim g = Graph()
        f.CompareToolStripMenuItem.PerformClick()
        Dim cmp = XYZMesh.My.MyProject.Forms.Form20
        Clipboard.SetText(Mesh)
        cmp.Button1.PerformClick()
        ' The second grid has an empty cell, which keeps its place among the heights.
        Clipboard.SetText(Mesh.Replace(vbTab & "1" & vbTab & "2", vbTab & "11" & vbTab))
        cmp.Button2.PerformClick()
        Assert.Equal(4, cmp.DataGridView1.Rows.Count)
        cmp.Button3.PerformClick()
        Pump()
        Dim compared = f.CompareWindow, lowHigh = {g.lz, g.hz}
        Assert.Equal({"11", "", "3", "4"}, CType(GetType(XYZMesh.Form14).GetField("lstz4", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(g), List(Of String)))
        cmp.Close()
        Pump()
        Assert.False(f.CompareWindow)
        Assert.Equal({1.0, 4.0}, {g.lz, g.hz})
        Assert.True(compared)
        Assert.Equal({1.0, 11.0}, lowHigh)

        ' Grids whose X and Z are each one value compare too.
        f.CompareToolStripMenuItem.PerformClick()
        cmp = XYZMesh.My.MyProject.Forms.Form20
        Clipboard.SetText(vbTab & "10" & vbTab & "20" & vbCrLf & "1" & vbTab & "2" & vbTab & "2" & vbCrLf)
        cmp.Button1.PerformClick()
        cmp.Button2.PerformClick()
        cmp.Button3.PerformClick()
        Assert.Equal({1.0, 1.0, 2.0, 2.0}, {g.lx, g.hx, g.lz, g.hz})
        cmp.Close()
    End Sub

    <Fact>
    Public Sub InformationShowsTheStatisticsAndTheTrialTexts()
        GraphedPoints()
        Graph().Button2.PerformClick()
        Pump()
        Dim info = XYZMesh.My.MyProject.Forms.Form21
        Assert.Contains("Highest Z: 4", info.TextBox1.Text)
        Assert.Contains("Bottom to Top volume of (decimal): PLEASE PURCHASE TO UNLOCK", info.TextBox1.Text)
        info.Close()
    End Sub

    <Fact>
    Public Sub DistanceCalculatorAddsTheDistanceOfTwoPickedPoints()
        GraphedPoints()
        Dim g = Graph()
        g.ComboBox2.Text = "15"
        Pump()
        ' Finds the drawn (white) points on screen, then picks the first and the last of them.
        Dim gl = g.GlControl1
        Dim r = Rectangle.Intersect(gl.RectangleToScreen(gl.ClientRectangle), Screen.PrimaryScreen.Bounds)
        Dim shot As New Bitmap(r.Width, r.Height)
        Graphics.FromImage(shot).CopyFromScreen(r.Location, Point.Empty, shot.Size)
        Dim hits = (From x In Enumerable.Range(0, r.Width \ 4) From y In Enumerable.Range(0, r.Height \ 4)
                    Where shot.GetPixel(x * 4, y * 4).ToArgb = Color.White.ToArgb Select New Point(x * 4, y * 4)).ToList
        g.Button1.PerformClick()
        For Each p In {hits.First, hits.Last}
            Cursor.Position = gl.PointToScreen(p)
            For Each m In {"OnMouseDown", "OnMouseUp"}
                GetType(Control).GetMethod(m, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(gl, {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
            Next
            Pump()
        Next
        Dim info = XYZMesh.My.MyProject.Forms.Form21
        Assert.True(info.Visible)
        Assert.Contains("Direct Distance: ", info.TextBox1.Text)
        info.Close()
    End Sub
End Class
