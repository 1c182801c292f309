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
        DataGridView1.DataSource = dt
        Form14.TopLevel = False
        Form14.FormBorderStyle = FormBorderStyle.None
        Form14.Dock = DockStyle.Fill
        SplitContainer1.Panel2.Controls.Add(Form14)
        Form14.Show()
        Form14.DefaultColors()
        Form7.Show()
        Label19Update()
    End Sub

    Public Sub Label19Update()
        Label19.Text = "Points entered: " & dt.Rows.Count & "   MESH: " & dtCOPY.Columns.Count & " x " & dtCOPY.Rows.Count
    End Sub

    Public Sub clearTheDGV2withButton()
        DataGridView2.DataSource = Nothing
        dtCOPY = New DataTable
    End Sub

    Public Sub UpdateTheCells()
    End Sub

    Public Sub Updateline()
    End Sub

    Public Sub Chart_Window_Style(ByVal [single] As Boolean)
    End Sub

    Public Sub Check_Origin_Options(ByVal n As Integer)
    End Sub
End Class
