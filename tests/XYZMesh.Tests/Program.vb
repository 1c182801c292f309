''' <summary>
''' Starts the program's main window the way Sub Main does, on the test's own thread, so that the
''' default instances the program's code reads (Form1, Form14, ...) are the ones the test drives.
''' </summary>
Module Program
    Public Function MainWindow() As XYZMesh.Form1
        Dim f = XYZMesh.My.MyProject.Forms.Form1
        If Not f.Visible Then f.Show()
        Pump()
        Return f
    End Function

    Public Function Graph() As XYZMesh.Form14
        Return XYZMesh.My.MyProject.Forms.Form14
    End Function

    ''' <summary>
    ''' Types each point ("x y z") into the input grid's new row, cell by cell, as a user does.
    ''' </summary>
    Public Sub TypePoints(ByVal f As XYZMesh.Form1, ByVal points As IEnumerable(Of String))
        Dim g = f.DataGridView1
        For Each p In points
            Dim r = g.NewRowIndex
            For c = 0 To 2
                g.CurrentCell = g.Rows(r).Cells(c)
                g.BeginEdit(True)
                g.EditingControl.Text = p.Split(" "c)(c)
                g.EndEdit()
            Next
        Next
    End Sub

    ''' <summary>Lets the window handle what is queued (paint, timers, worker completions).</summary>
    Public Sub Pump(Optional ByVal ms As Integer = 200)
        Dim t = Date.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Date.Now < t
    End Sub
End Module

''' <summary>
''' xunit makes a new test class instance for each test: each test starts the program anew, on
''' new default instances, as a new start of the program does.
''' </summary>
Public MustInherit Class ProgramTest
    Protected Sub New()
        With XYZMesh.My.MyProject.Forms
            .Form1 = Nothing : .Form14 = Nothing : .Form15 = Nothing : .Form19 = Nothing
            .Form20 = Nothing : .Form21 = Nothing : .Form9 = Nothing : .Form6 = Nothing
        End With
    End Sub
End Class
