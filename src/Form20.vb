Public Class Form20
    ''' <summary>
    ''' The two grids in the MESH layout: row 0 holds Y from column 1, column 0 holds X from row 1,
    ''' the other cells hold Z.
    ''' </summary>
    Public CPdt1 As New DataTable
    Public CPdt2 As New DataTable

    ''' <summary>
    ''' Reads the tab-separated grid on the clipboard, one row per line; empty lines are skipped.
    ''' </summary>
    Private Function PastedGrid() As DataTable
        Dim dt As New DataTable
        For Each line As String In Clipboard.GetText().Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim cells() As String = line.Split(vbTab)
            Do While dt.Columns.Count < cells.Length
                dt.Columns.Add()
            Loop
            dt.Rows.Add(cells)
        Next
        Return dt
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        CPdt1 = PastedGrid()
        DataGridView1.DataSource = CPdt1
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        CPdt2 = PastedGrid()
        DataGridView2.DataSource = CPdt2
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Form14.CompareDistanceSpacing_0 = NumericUpDown1.Value
        Form14.CompareOffsetY = RadioButton1.Checked
        Form1.CompareWindow = True
        Form14.LoadMeshIntoFromOpenCOMPARE()
        Form14.SetTheScaleCompare()
        Form14.GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Ends compare mode and graphs what Form1 holds again.
    ''' </summary>
    Private Sub Form20_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        Form1.CompareWindow = False
        Form1.UpdateTheCells()
    End Sub
End Class
