Public Class Form1
    Public dt As New DataTable
    Public dtCOPY As New DataTable
    Public dtNE As New DataTable
    Public ExportMESH As Boolean
    Public Export3D As Boolean
    Public ExportXYZ As Boolean
    Public ImportCurveMesh As Boolean
    Public ImportMeshNoCurve As Boolean
    Public PastedMESH As Boolean
    Public ConvertNONExcel As Boolean
    Public CompareWindow As Boolean
    Public ShowLoadingWindow As Boolean
    Public PeriodT_OR_CommaF As Boolean = True
    Public ReverseXY As Boolean
    Public ReverseMouse As Boolean
    Public First_Run As Boolean
    ''' <summary>
    ''' The trial flag. Nothing in the program unlocks it.
    ''' </summary>
    Public BobMarlies As Boolean = True
    Public VNshort As Integer = 7
    Public OriginZ As Double
    Public Custom_Origin_X_Value As Double
    Public Custom_Origin_Y_Value As Double
    Public Custom_Origin_Z_Value As Double
    Public ColorPreference As Integer
    Public meshLstL As List(Of String)

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dt.Columns.Add("X")
        dt.Columns.Add("Y")
        dt.Columns.Add("Z")
        Chart_Window_Style(True)
        Form14.DefaultColors()
        Form7.Show()
        Label19Update()
    End Sub

    ''' <summary>
    ''' Keeps dt as the copy of the points in DataGridView1, without the grid's new row.
    ''' </summary>
    Private Sub DataGridView1_Changed(sender As Object, e As EventArgs) Handles DataGridView1.CellValueChanged, DataGridView1.RowsRemoved
        dt.Rows.Clear()
        For Each row As DataGridViewRow In DataGridView1.Rows
            If Not row.IsNewRow Then dt.Rows.Add(row.Cells(0).Value, row.Cells(1).Value, row.Cells(2).Value)
        Next
    End Sub

    ''' <summary>
    ''' dtCOPY holds the MESH with its Y header row and X header column, which are not counted.
    ''' </summary>
    Public Sub Label19Update()
        Label19.Text = "Points entered: " & dt.Rows.Count & "   MESH: " & Math.Max(dtCOPY.Columns.Count - 1, 0) & " x " & Math.Max(dtCOPY.Rows.Count - 1, 0)
    End Sub

    Public Sub clearTheDGV2withButton()
        DataGridView2.DataSource = Nothing
        dtCOPY = New DataTable
    End Sub

    Public Sub UpdateTheCells()
        Form14.LoadInFromDGVForm1(DataGridView1)
    End Sub

    Public Sub Updateline()
        Form14.GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' True docks Form14 in SplitContainer1.Panel2, False makes it a window of its own.
    ''' </summary>
    Public Sub Chart_Window_Style(ByVal [single] As Boolean)
        FloatingWindowToolStripMenuItem.Checked = Not [single]
        Form14.SingleWindowToolStripMenuItem.Checked = [single]
        Form14.FloatingWindowToolStripMenuItem.Checked = Not [single]
        Form14.Hide()
        If [single] Then
            Form14.TopLevel = False
            Form14.FormBorderStyle = FormBorderStyle.None
            Form14.Dock = DockStyle.Fill
            SplitContainer1.Panel2.Controls.Add(Form14)
        Else
            SplitContainer1.Panel2.Controls.Remove(Form14)
            Form14.TopLevel = True
            Form14.FormBorderStyle = FormBorderStyle.Sizable
            Form14.Dock = DockStyle.None
        End If
        ' Under Mono a new ShowInTaskbar value makes the window anew, so the floating graph becomes a
        ' window of its own instead of staying under the handle it had inside Panel2.
        Form14.ShowInTaskbar = Not [single]
        Form14.Show()
        ' Mono's SplitContainer can push the fixed lower panel (the controls) below its bottom edge
        ' when the form grows again, and the remade window leaves the up-downs' arrows unshown.
        With Form14.SplitContainer1
            .SplitterDistance = .Height - .Panel2.Height - .SplitterWidth
            For Each n In .Panel2.Controls.OfType(Of NumericUpDown)()
                n.Controls(0).Hide()
                n.Controls(0).Show()
            Next
        End With
        ' The graph's first picture at its new size comes out shifted under Mono: it is drawn again
        ' once the window has settled.
        Application.DoEvents()
        Updateline()
    End Sub

    ''' <summary>
    ''' The drawing turns around Form14's cx_0, cy_0, cz_0: 1 the centre of the data, 2 the point
    ''' 0,0,0, 3 the custom origin entered in Form6.
    ''' </summary>
    Public Sub Check_Origin_Options(ByVal n As Integer)
        Form14.AutoToolStripMenuItem.Checked = (n = 1)
        Form14.X0x0ToolStripMenuItem.Checked = (n = 2)
        Form14.CustomToolStripMenuItem.Checked = (n = 3)
        If n = 1 Then
            Form14.cx_0 = Form14.CenterPoint(Form14.hx, Form14.lx)
            Form14.cy_0 = Form14.CenterPoint(Form14.hy, Form14.ly)
            Form14.cz_0 = Form14.CenterPoint(Form14.hz, Form14.lz)
        ElseIf n = 2 Then
            Form14.cx_0 = 0
            Form14.cy_0 = 0
            Form14.cz_0 = 0
        ElseIf n = 3 Then
            Form14.cx_0 = Custom_Origin_X_Value
            Form14.cy_0 = Custom_Origin_Y_Value
            Form14.cz_0 = Custom_Origin_Z_Value
        End If
        Form14.GlControl1.Invalidate()
    End Sub

    Private Sub GraphInputToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GraphInputToolStripMenuItem.Click
        ExportMESH = False
        If Form14.DefaultInputChart = 1 Then Form14.LineToolStripMenuItem.PerformClick() Else Form14.PointsToolStripMenuItem.PerformClick()
        Form14.LoadInFromDGVForm1(DataGridView1)
        Label19Update()
    End Sub

    Private Sub ConvertToMESHToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConvertToMESHToolStripMenuItem.Click
        ExportMESH = True
        Form14.ConvertToMeshWithGPU()
    End Sub

    Private Sub GraphMESHToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GraphMESHToolStripMenuItem.Click
        ExportMESH = True
        Form14.LoadMeshIntoFromOpen()
        Label19Update()
    End Sub

    ''' <summary>
    ''' Puts a tab-separated grid from the clipboard on tab 1 (DataGridView3) and draws it.
    ''' </summary>
    Private Sub PasteMESHToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteMESHToolStripMenuItem.Click
        Dim lines = Clipboard.GetText().TrimEnd(vbCr, vbLf).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
        DataGridView3.Rows.Clear()
        DataGridView3.ColumnCount = lines(0).Split(vbTab).Length
        For Each line In lines
            DataGridView3.Rows.Add(line.Split(vbTab))
        Next
        TabControl2.SelectedIndex = 1
        ExportMESH = False
        PastedMESH = True
        ImportMeshNoCurve = True
        Form14.GlImportMesh(DataGridView3)
        Label19Update()
    End Sub

    Private Sub FloatingWindowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FloatingWindowToolStripMenuItem.Click
        Chart_Window_Style(FloatingWindowToolStripMenuItem.Checked)
    End Sub

    Private Sub CompareToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompareToolStripMenuItem.Click
        Form20.Show()
    End Sub

    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click
        Form17.Show()
    End Sub
End Class
