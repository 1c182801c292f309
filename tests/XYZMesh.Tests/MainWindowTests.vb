''' <summary>
''' Checks how the main form's commands drive the graph form: graphing typed points, pasting a mesh,
''' help, floating and docking the graph, and the origin options. Results are read from the graph's
''' fields, such as the bounds lx to hz, and from menu items on both forms, which are expected to be
''' checked in step.
''' </summary>
Public Class MainWindowTests
    Inherits ProgramTest
    <Fact>
    Public Sub CommandsGraphTheInputAndThePastedMeshAndHelpShowsTheControls()
        Dim f = MainWindow()
        Dim g = Graph()
        TypePoints(f, {"1 5 2", "4 6 3", "2 8 7"})
        f.GraphInputToolStripMenuItem.PerformClick()
        Assert.False(f.ExportMESH)
        ' Bounds of the three points: x 1 to 4, y 5 to 8, z 2 to 7.
        Assert.Equal({1.0, 4.0, 5.0, 8.0, 2.0, 7.0}, {g.lx, g.hx, g.ly, g.hy, g.lz, g.hz})
        Assert.Contains("Points entered: 3", f.Label19.Text)
        ' dt holds the grid's points and follows a removed row.
        f.DataGridView1.Rows.RemoveAt(0)
        Assert.Equal({"4 6 3", "2 8 7"}, f.dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))

        ' Tab-separated mesh: the first line has an empty corner and the y values 10 and 20, and
        ' each following line has an x value and then its z values.
        Clipboard.SetText("" & vbTab & "10" & vbTab & "20" & vbCrLf & "1" & vbTab & "5" & vbTab & "6" & vbCrLf & "2" & vbTab & "7" & vbTab & "9" & vbCrLf)
        f.PasteMESHToolStripMenuItem.PerformClick()
        Assert.Equal(1, f.TabControl2.SelectedIndex)
        Assert.True(f.PastedMESH And f.ImportMeshNoCurve)
        ' The grid keeps the clipboard's layout, header line included, as text.
        Assert.Equal("9", f.DataGridView3.Rows(2).Cells(2).Value)
        ' So x spans 1 to 2, y 10 to 20, and z the smallest and largest of 5, 6, 7 and 9.
        Assert.Equal({1.0, 2.0, 10.0, 20.0, 5.0, 9.0}, {g.lx, g.hx, g.ly, g.hy, g.lz, g.hz})
        f.TabControl2.SelectedIndex = 0

        f.HelpToolStripMenuItem.PerformClick()
        Pump()
        Assert.Contains("Left Click Rotations", XYZMesh.My.MyProject.Forms.Form17.RichTextBox1.Text)
        XYZMesh.My.MyProject.Forms.Form17.Close()
    End Sub

    <Fact>
    Public Sub TheGraphFloatsAndDocksWithItsControlsAndClosingItDocksItAgain()
        Dim f = MainWindow()
        Dim g = Graph()
        Dim controlsHeight = g.SplitContainer1.Panel2.Height
        ' The controls panel keeps its height and stays inside the window's bottom edge.
        Dim controlsShown = Sub() Assert.Equal(g.SplitContainer1.Height - controlsHeight, g.SplitContainer1.Panel2.Top)
        f.FloatingWindowToolStripMenuItem.PerformClick()
        Pump()
        Assert.True(g.TopLevel And g.Visible)
        Assert.Null(g.Parent)
        Assert.True(f.FloatingWindowToolStripMenuItem.Checked And g.FloatingWindowToolStripMenuItem.Checked)
        Assert.False(g.SingleWindowToolStripMenuItem.Checked)
        controlsShown()
        f.FloatingWindowToolStripMenuItem.PerformClick()
        Pump()
        ' Clicking the main form's item a second time docks the graph back into its second panel.
        Assert.Same(f.SplitContainer1.Panel2, g.Parent)
        controlsShown()
        ' The graph floats again from its own item, and is then closed; closing does not dispose
        ' it but docks it again and puts the menu items back to Single Window.
        g.FloatingWindowToolStripMenuItem.PerformClick()
        Pump()
        g.Close()
        Pump()
        Assert.False(g.IsDisposed)
        Assert.Same(f.SplitContainer1.Panel2, g.Parent)
        Assert.False(f.FloatingWindowToolStripMenuItem.Checked Or g.FloatingWindowToolStripMenuItem.Checked)
        Assert.True(g.SingleWindowToolStripMenuItem.Checked)
        controlsShown()
    End Sub

    <Fact>
    Public Sub EachOriginOptionMovesTheCentreOfTurningAndChecksItsItem()
        Dim f = MainWindow()
        Dim g = Graph()
        TypePoints(f, {"2 4 6", "4 8 10"})
        f.GraphInputToolStripMenuItem.PerformClick()
        f.Check_Origin_Options(2)
        Assert.Equal({0.0, 0.0, 0.0}, {g.cx_0, g.cy_0, g.cz_0})
        Assert.True(g.X0x0ToolStripMenuItem.Checked)
        f.Custom_Origin_X_Value = 1 : f.Custom_Origin_Y_Value = -2 : f.Custom_Origin_Z_Value = 3
        f.Check_Origin_Options(3)
        Assert.Equal({1.0, -2.0, 3.0}, {g.cx_0, g.cy_0, g.cz_0})
        Assert.True(g.CustomToolStripMenuItem.Checked And Not g.X0x0ToolStripMenuItem.Checked)
        f.Check_Origin_Options(1)
        ' Auto centres on the middle of the data's range: (2 + 4) / 2 = 3, (4 + 8) / 2 = 6, (6 +
        ' 10) / 2 = 8.
        Assert.Equal({3.0, 6.0, 8.0}, {g.cx_0, g.cy_0, g.cz_0})
        Assert.True(g.AutoToolStripMenuItem.Checked And Not g.CustomToolStripMenuItem.Checked)
    End Sub
End Class
