''' <summary>
''' Drives the main window's Convert to MESH command through its controls and checks the grid it
''' leaves in dtCOPY. Convert types the points into the input grid, sets the decimals and the fill
''' and sort radio buttons, clicks the command and pumps messages. Row and Col then read the Y
''' header row and the X header column. Each test covers one option: gap filling, sorting,
''' theoretical points, separators, origin moves, decimals and cancelling.
''' </summary>
Public Class ConvertTests
    Inherits ProgramTest
    ''' <summary>Puts the points in the input grid, sets the options and runs the Convert command.</summary>
    Private Function Convert(ByVal points As String, Optional ByVal decimals As String = "2",
                             Optional ByVal fill As Integer = 5, Optional ByVal sort As Integer = 6) As DataTable
        Dim f = MainWindow()
        f.DataGridView1.Rows.Clear()
        ' Spaces become commas, then semicolons become spaces, then the text is split at the
        ' commas, so "1;1;1 1;2;2" gives the cells "1 1 1" and "1 2 2".
        TypePoints(f, points.Replace(" "c, ","c).Replace(";"c, " "c).Split(","c))
        f.ComboBox7.Text = decimals
        ' The defaults select RadioButton5 and RadioButton6; the tests pass 1 to skip filling, 7
        ' for no sorting and 3 to sort X only.
        CType(f.GroupBox1.Controls("RadioButton" & fill), RadioButton).Checked = True
        CType(f.GroupBox2.Controls("RadioButton" & sort), RadioButton).Checked = True
        f.ConvertToMESHToolStripMenuItem.PerformClick()
        ' The result is read only after pumping, because the command finishes through the message
        ' loop.
        Pump()
        Return f.dtCOPY
    End Function

    Private Function Row(ByVal t As DataTable, ByVal i As Integer) As String
        ' Column 0 is skipped, so row 0 gives the Y values and any other row gives the Z values of
        ' one X.
        Return String.Join(" ", t.Rows(i).ItemArray.Skip(1))
    End Function

    Private Function Col(ByVal t As DataTable, ByVal i As Integer) As String
        ' Row 0 is skipped, so column 0 gives the X values.
        Return String.Join(" ", t.Rows.Cast(Of DataRow).Skip(1).Select(Function(r) r(i)))
    End Function

    ''' <summary>
    ''' A 3 by 3 grid with the point at X 3, Y 3 left out.
    ''' </summary>
    Const Grid8 = "1;1;1 1;2;2 1;3;3 2;1;2 2;2;3 2;3;4 3;1;3 3;2;4"

    <Fact>
    Public Sub EightPointsOfAThreeByThreeGridConvertAndTheMissingCornerIsFilled()
        Dim m = Convert(Grid8)
        Assert.Same(m, MainWindow().DataGridView2.DataSource)
        Assert.Equal("1 2 3", Row(m, 0))
        Assert.Equal("1 2 3", Col(m, 0))
        Assert.Equal("1 2 3", Row(m, 1))
        ' Row 3 is X 3: its heights at Y 1 and 2, which are 3 and 4, come first, and the filled
        ' corner follows.
        Assert.Equal("3 4", Row(m, 3).Substring(0, 3))
        Assert.NotEqual("", m.Rows(3)(3).ToString())
        Assert.False(MainWindow().ShowLoadingWindow)
        Assert.Contains("MESH: 3 x 3", MainWindow().Label19.Text)
    End Sub

    <Fact>
    Public Sub TheOptionsChosenInTheWindowReachTheWorkers()
        ' Skip: the gap-filling stage does not run and the corner stays empty.
        Assert.Equal("", Convert(Grid8, fill:=1).Rows(3)(3).ToString())
        ' No sorting: both axes keep the order the values were first seen in.
        Dim m = Convert("3;2;1 1;2;2 2;2;3 3;1;4 1;1;5 2;1;6 3;3;7 1;3;8 2;3;9", sort:=7)
        ' Y is first seen as 2, 1, 3 and X as 3, 1, 2.
        Assert.Equal("2 1 3", Row(m, 0))
        Assert.Equal("3 1 2", Col(m, 0))
        ' Sort X only.
        m = Convert("3;2;1 1;2;2 2;2;3 3;1;4 1;1;5 2;1;6 3;3;7 1;3;8 2;3;9", sort:=3)
        Assert.Equal("2 1 3", Row(m, 0))
        Assert.Equal("1 2 3", Col(m, 0))
    End Sub

    <Fact>
    Public Sub TheoreticalPointsFillEachAxisWideGapsAtThatAxisAverageSpacing()
        MainWindow().CheckBox1.Checked = True
        ' Y 0 1 2 3 4 7: the gap of 3 gets two values at the average spacing of 7 / 5 gaps.
        Dim m = Convert(String.Join(" ", From x In {1, 2, 3} From y In {0, 1, 2, 3, 4, 7} Select $"{x};{y};{x + y}"))
        ' 4 + 1.4 gives 5.4, and 5.4 + 1.4 gives 6.8.
        Assert.Equal("0 1 2 3 4 5.4 6.8 7", Row(m, 0))
        ' A highest X of 0 and a flat Z convert too.
        m = Convert(String.Join(" ", From x In {-2, -1, 0} From y In {1, 2, 3} Select $"{x};{y};5"))
        Assert.Equal("-2 -1 0", Col(m, 0))
        Assert.Equal("5 5 5", Row(m, 1))
    End Sub

    <Fact>
    Public Sub AConversionWithPeriodsAfterALoadWithCommasKeepsThePeriods()
        Dim f = MainWindow()
        ' The input is graphed with the comma setting, then the setting returns to periods before
        ' converting.
        f.PeriodT_OR_CommaF = False
        Graph().LoadInFromDGVForm1(f.DataGridView1)
        f.PeriodT_OR_CommaF = True
        Assert.Equal("1.5 2.5 3.5", Row(Convert("1;1;1.5 1;2;2.5 1;3;3.5 2;1;2 2;2;3 2;3;4 3;1;3 3;2;4 3;3;5"), 1))
    End Sub

    <Fact>
    Public Sub MoveOriginShiftsTheCentreOfTheMeshByTheMoveSpinners()
        Dim g = Graph()
        g.CheckBox2.Checked = True
        g.NumericUpDown4.Value = 50000
        g.NumericUpDown3.Value = -100000
        ' The spinners and the checkbox are set before Convert, so the move is applied while the
        ' mesh is built.
        Convert(Grid8)
        Assert.Equal({2.5, 1.0}, {g.cx_0, g.cy_0})
    End Sub

    <Fact>
    Public Sub DecimalsRoundTheAxesAndTextThatIsNoNumberFallsBackToTwo()
        Dim pts = "1.1;1;1 1.2;2;2 1.1;3;3 2;1;2 2;2;3 2;3;4 3;1;3 3;2;4 3;3;5"
        Assert.Equal("1 2 3", Col(Convert(pts, "0"), 0))
        ' With two decimals, 1.1 and 1.2 stay apart, so four X values remain.
        Assert.Equal("1.1 1.2 2 3", Col(Convert(pts, "x"), 0))
        Assert.Equal("2", MainWindow().ComboBox7.Text)
    End Sub

    <Fact>
    Public Sub CancelInTheProgressWindowLeavesNoMeshAndGraphsTheInput()
        Dim f = MainWindow()
        Dim pts As New List(Of String)
        ' X and Y both run from 0 to 39, the highest values the graph shows after cancelling.
        For x As Integer = 0 To 39
            For y As Integer = 0 To 39
                pts.Add(x & ";" & y & ";" & (x * y Mod 7))
            Next
        Next
        ' A Windows Forms timer ticks only while messages are pumped, so the cancel click happens
        ' inside Convert's Pump call.
        Dim t As New Timer With {.Interval = 500}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               XYZMesh.My.MyProject.Forms.Form15.Button1.PerformClick()
                           End Sub
        t.Start()
        Dim m = Convert(String.Join(" ", pts))
        Assert.Equal(0, m.Rows.Count)
        Assert.Null(f.DataGridView2.DataSource)
        Assert.False(f.ExportMESH)
        Assert.True(f.Export3D)
        ' The input itself is graphed, so the highest X and Y come from the 40 by 40 points.
        Assert.Equal({39.0, 39.0}, {Graph().hx, Graph().hy})
        Assert.False(XYZMesh.My.MyProject.Forms.Form15.Visible)
    End Sub
End Class
