' Turns scattered X, Y, Z point lists into a regular grid, fills the grid's empty cells, and
' handles mouse input on the GL view. DataTableMake builds a table with the distinct Y values
' across row 0 and the distinct X values down column 0, and puts each Z in its cell. It then
' writes the grid back into lstx, lsty and lstz, one entry per cell, and asks GlControl1 to
' redraw. The worker's DoWork sweeps the inner cells of dtmm repeatedly, calling the Look helpers
' on empty cells and reporting progress through the shared ToSend fields. When a sweep leaves
' gaps, it copies one filled cell into its empty neighbours and sweeps again, and
' RunWorkerCompleted then sets the BGW flag.
Imports System.ComponentModel
Imports System
Imports System.Data
Imports System.IO.Compression
Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim NeedsCurving As Boolean = False
        ' The options are read from the window the user sees, passed in by RunWorkerAsync.
        Dim Form1 As Form1 = e.Argument

        ' The culture is set on the worker thread itself, so number parsing and formatting there
        ' use a comma decimal separator when ds holds a comma, and a point otherwise.
        If ds = "," Then
            System.Windows.Forms.Application.CurrentCulture = New System.Globalization.CultureInfo("de-DE", True)
        Else
            System.Windows.Forms.Application.CurrentCulture = New System.Globalization.CultureInfo("EN-US", True)
        End If


        Int1ToSend = 0
        String1ToSend = "Forming MESH and Curving Data: "
        String2ToSend = "Curving, calculating and ranging data to make smooth surface MESH. Stage 2 of 2. "
        ' The count includes row 0 and column 0, which the sweeps never visit. It is only the
        ' denominator for progress: 20 rows by 10 columns gives 200.
        Dim CellsCount As Long = dtmm.Rows.Count * dtmm.Columns.Count
        Dim CrvCount As Long = 0
        Dim LoopCounter As Long = 1
        Dim IntCurvingPasses As Integer = 1

        Try
            ' Without the counter changes made further down, this loop would run three sweeps. In
            ' practice it repeats until no empty cell is left, or until the cap of 100 sweeps is
            ' reached when RadioButton2 is checked.
            For IntCurvingPasses = 1 To 3
                For x2 = 1 To dtmm.Columns.Count - 1
                    For y2 = 1 To dtmm.Rows.Count - 1
                        ' This read is outside the inner Try. If a cell holds DBNull, the
                        ' conversion to String throws, and the outer Catch ends the whole job
                        ' silently.
                        Dim str As String = dtmm.Rows(y2)(x2)

                        ' Work stops only when both the shared CancelBGW14 flag and the worker's
                        ' own cancellation request are set. Before returning, it clears every
                        ' progress field.
                        If CancelBGW14 = True Then
                            If BackgroundWorker1.CancellationPending Then
                                String1ToSend = ""
                                String2ToSend = ""
                                Int1ToSend = 0
                                Int2ToSend = 0
                                e.Cancel = True
                                Return
                            End If
                        End If


                        Try
                            ' Cells on the first or last inner row or column call fewer helpers
                            ' than centre cells do. Each helper after the first runs only while
                            ' str is still empty. An exception from any helper is swallowed, so
                            ' only that cell is skipped.
                            If x2 = 1 Then 'Starting corners and sides X is 1
                                If y2 = 1 Then 'First left hand corner
                                    If str = "" Then LookDR2(y2, x2, str)
                                ElseIf y2 < dtmm.Rows.Count - 1 Then 'Left side
                                    If str = "" Then LookRU2(y2, x2, str)
                                    If str = "" Then LookDR2(y2, x2, str)
                                ElseIf y2 = dtmm.Rows.Count - 1 Then 'Bottom left corner
                                    If str = "" Then LookRU2(y2, x2, str)
                                End If
                            ElseIf x2 < dtmm.Columns.Count - 1 Then
                                If y2 = 1 Then 'left top corners and sides Y is 1
                                    If str = "" Then LookDR2(y2, x2, str)
                                    If str = "" Then LookDL2(y2, x2, str)
                                    If str = "" Then LookLR2(y2, x2, str)
                                ElseIf y2 < dtmm.Rows.Count - 1 Then 'Center area
                                    If str = "" Then LookRU2(y2, x2, str)
                                    If str = "" Then LookLU2(y2, x2, str)
                                    If str = "" Then LookDL2(y2, x2, str)
                                    If str = "" Then LookDR2(y2, x2, str)
                                    If str = "" Then LookLR2(y2, x2, str)
                                ElseIf y2 = dtmm.Rows.Count - 1 Then 'bottom corners and sides Y is max
                                    If str = "" Then LookRU2(y2, x2, str)
                                    If str = "" Then LookLU2(y2, x2, str)
                                End If
                            ElseIf x2 = dtmm.Columns.Count - 1 Then 'Far side corners and sides X is max
                                If y2 = 1 Then 'top right corner
                                    If str = "" Then LookDL2(y2, x2, str)
                                ElseIf y2 < dtmm.Rows.Count - 1 Then 'right side
                                    If str = "" Then LookLU2(y2, x2, str)
                                    If str = "" Then LookDL2(y2, x2, str)
                                ElseIf y2 = dtmm.Rows.Count - 1 Then 'bottom right corner
                                    If str = "" Then LookLU2(y2, x2, str)
                                End If
                            End If
                        Catch ex2 As Exception
                        End Try

                    Next
                    ' This text and percentage are refreshed after every column. CrvCount changes
                    ' only between sweeps, so it shows 0 throughout the first sweep.
                    String1ToSend = "Forming MESH and Curving Data: " & CrvCount & "/" & CellsCount & " | Pass " & LoopCounter
                    Int1ToSend = Math.Round((CrvCount / CellsCount) * 100)
                Next

                ' Recounts the empty inner cells after the sweep. This count drives both the
                ' decision to sweep again and the next progress figure.
                NeedsCurving = False
                Dim tmpct As Long = 0
                For x2 = 1 To dtmm.Columns.Count - 1
                    For y2 = 1 To dtmm.Rows.Count - 1
                        Dim str As String = dtmm.Rows(y2)(x2)
                        If str = "" Then
                            NeedsCurving = True
                            tmpct += 1
                        End If
                    Next
                Next

                If NeedsCurving Then
                    ' Lowering the counter cancels out the For loop's increment, so the same pass
                    ' number comes round again and the loop never ends on its count. With 200
                    ' cells and 30 still empty, CrvCount becomes 170 and progress shows 85.
                    IntCurvingPasses -= 1
                    LoopCounter += 1
                    CrvCount = CellsCount - tmpct

                    ' With RadioButton2 unchecked there is no sweep limit, so a grid with no
                    ' filled cell at all keeps the worker looping until it is cancelled.
                    If Form1.RadioButton2.Checked Then
                        If LoopCounter >= 100 Then
                            Exit For
                        End If
                    End If

                    ' Before the next sweep, one filled cell is chosen and copied into all of its
                    ' empty neighbours. This gives the sweep new values to work from.
                    Dim CheckVal As Integer = 0
                    Dim rn As New Random
                    Dim rn2 As New Random
                    Dim prcnt As Double = 0.15

                    ' Random.Next excludes its upper bound, so with 10 rows the row limit is 1 to
                    ' 8. Both limits are drawn again each time their loop starts.
                    For x3 = 1 To rn2.Next(1, dtmm.Columns.Count - 1)
                        For y3 = 1 To rn.Next(1, dtmm.Rows.Count - 1)
                            ' This only requests cancellation. The request takes effect at the
                            ' check inside the next sweep.
                            If CancelBGW14 Then
                                BackgroundWorker1.CancelAsync()
                            End If

                            Dim str As String = dtmm.Rows(y3)(x3)
                            If str = "" Then Continue For
                            ' All eight neighbours are checked in turn. At the table edge, an
                            ' index out of range jumps to the Catch, which skips the remaining
                            ' neighbours, but any neighbours already filled stay filled.
                            Try
                                Dim RowNum As Long = y3
                                Dim ColNum As Integer = x3
                                If dtmm.Rows(RowNum)(ColNum + 1) = "" Then
                                    dtmm.Rows(RowNum)(ColNum + 1) = str
                                    CheckVal += 1
                                End If
                                If dtmm.Rows(RowNum)(ColNum - 1) = "" Then
                                    dtmm.Rows(RowNum)(ColNum - 1) = str
                                    CheckVal += 1
                                End If
                                If dtmm.Rows(RowNum + 1)(ColNum) = "" Then
                                    dtmm.Rows(RowNum + 1)(ColNum) = str
                                    CheckVal += 1
                                End If
                                If dtmm.Rows(RowNum - 1)(ColNum) = "" Then
                                    dtmm.Rows(RowNum - 1)(ColNum) = str
                                    CheckVal += 1
                                End If
                                If dtmm.Rows(RowNum + 1)(ColNum + 1) = "" Then
                                    dtmm.Rows(RowNum + 1)(ColNum + 1) = str
                                    CheckVal += 1
                                End If
                                If dtmm.Rows(RowNum + 1)(ColNum - 1) = "" Then
                                    dtmm.Rows(RowNum + 1)(ColNum - 1) = str
                                    CheckVal += 1
                                End If
                                If dtmm.Rows(RowNum - 1)(ColNum - 1) = "" Then
                                    dtmm.Rows(RowNum - 1)(ColNum - 1) = str
                                    CheckVal += 1
                                End If
                                If dtmm.Rows(RowNum - 1)(ColNum + 1) = "" Then
                                    dtmm.Rows(RowNum - 1)(ColNum + 1) = str
                                    CheckVal += 1
                                End If
                            Catch ex As Exception
                            End Try

                            ' Both loops stop at the first cell that filled any neighbour, so each
                            ' gap-filling step seeds from a single cell.
                            If CheckVal >= 1 Then Exit For
                        Next
                        If CheckVal >= 1 Then Exit For
                    Next

                Else
                    ' No empty cell is left, so the counter is pushed past 3 and the loop is left.
                    IntCurvingPasses = 4
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Steps from StartVal towards EndVal. Start 10, End 4, HowMany 3, i 1 gives 8, and Start 2,
    ''' End 8 gives 4. HowManyBetween 0 gives Infinity or NaN rather than an exception.
    ''' </summary>
    Private Function RangeCalculator(ByVal StartVal As Double, ByVal EndVal As Double, ByVal HowManyBetween As Integer, ByVal WhichOneIsCurrentlyCalculating As Integer)
        If StartVal > EndVal Then
            Return StartVal - (((StartVal - EndVal) / HowManyBetween) * WhichOneIsCurrentlyCalculating)
        Else
            Return (((EndVal - StartVal) / HowManyBetween) * WhichOneIsCurrentlyCalculating) + StartVal
        End If
    End Function

    ''' <summary>
    ''' Runs after DoWork returns, whether it finished or was cancelled. Other code polls the BGW
    ''' flag to learn this.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        BGW = True

    End Sub

    ''' <summary>
    ''' Adds half the distance between the two values to L. For example, H 10 and L 4 give 7, while
    ''' H 4 and L 10 give 13.
    ''' </summary>
    Public Function CenterPoint(ByVal H As Double, ByVal L As Double)
        Return ((Math.Abs(H - L)) / 2) + L
    End Function


    Private Sub DataTableMake()

        ' dtm is rebuilt from scratch from the three parallel lists, with one row per point.
        dtm.Clear()
        dtm.Columns.Clear()
        dtm.Columns.Add("X", GetType(String))
        dtm.Columns.Add("Y", GetType(String))
        dtm.Columns.Add("Z", GetType(String))

        For i = 0 To lstx.Count - 1
            dtm.Rows.Add(lstx.Item(i),
            lsty.Item(i),
            lstz.Item(i))
        Next

        ' The columns hold strings, so this sort orders them as text, for example "10" before "9".
        ' ToTable replaces dtm with the sorted copy.
        dtm.DefaultView.Sort() = "X ASC"
        dtm = dtm.DefaultView.ToTable()

        Dim lstsortx As New List(Of Double)
        Dim lstsorty As New List(Of Double)

        Dim lstnewx As New List(Of Double)
        Dim lstnewy As New List(Of Double)

        ' Y values are parsed as Double using the current culture and sorted numerically. As a
        ' result, lstnewy below comes out in ascending order.
        For i = 0 To lsty.Count - 1
            lstsorty.Add(CDbl(lsty.Item(i)))
        Next

        lstsorty.Sort()

        Dim dt As New DataTable
        dt.Clear()
        dt.Columns.Clear()

        ' Each distinct Y adds one grid column. Duplicates are found by a linear search of the
        ' values kept so far.
        For i = 0 To lstsorty.Count - 1
            Dim fnd As Boolean = False
            For y = 0 To lstnewy.Count - 1
                If lstsorty.Item(i) = lstnewy.Item(y) Then
                    fnd = True
                    Exit For
                End If
            Next
            If fnd = False Then
                lstnewy.Add(lstsorty.Item(i))
                dt.Columns.Add()
            End If
        Next

        ' The extra column becomes column 0, which holds the X values. The extra row becomes row
        ' 0, which holds the Y values, so cell (0,0) stays empty.
        dt.Columns.Add()
        dt.Rows.Add()
        ' Each distinct X adds one grid row. The X values are sorted afterwards, and row x+1
        ' receives the x-th smallest.
        For i = 0 To lstx.Count - 1
            Dim fnd As Boolean = False
            For x = 0 To lstnewx.Count - 1
                If CDbl(lstx.Item(i)) = lstnewx.Item(x) Then
                    fnd = True
                    Exit For
                End If
            Next
            If fnd = False Then
                lstnewx.Add(lstx.Item(i))
                dt.Rows.Add()
            End If
        Next
        lstnewx.Sort()
        For x = 0 To lstnewx.Count - 1
            dt.Rows(x + 1)(0) = lstnewx.Item(x)
        Next

        For y = 0 To lstnewy.Count - 1
            dt.Rows(0)(y + 1) = lstnewy.Item(y)
        Next

        ' Shows the grid with no separators between cells, followed by the table sizes.
        Dim tableText As String = ""
        For i = 0 To dt.Rows.Count - 1
            For col = 0 To dt.Columns.Count - 1
                tableText = tableText & dt.Rows(i)(col)
                If col = dt.Columns.Count - 1 Then tableText = tableText & vbNewLine
            Next

        Next
        MsgBox(tableText)

        MsgBox(dtm.Rows.Count & " - " & dt.Rows.Count & " - " & dt.Columns.Count)

        ' Finds the grid column whose header equals the point's Y and the grid row whose header
        ' equals its X, then stores the point's Z there. For points (1,5,a), (2,5,b) and (1,6,c),
        ' row 1 reads 1,a,c and row 2 reads 2,b with its last cell empty.
        For i = 0 To dtm.Rows.Count - 1
            Dim yColumn As Integer = 0
            Dim xRow As Integer = 0
            For y = 1 To dt.Columns.Count - 1
                ' Two points with the same X and Y leave only the later Z.
                If CDbl(dt.Rows(0)(y)) = CDbl(dtm.Rows(i)(1)) Then
                    yColumn = y
                    Exit For
                End If
            Next

            For x = 1 To dt.Rows.Count - 1
                If CDbl(dt.Rows(x)(0)) = CDbl(dtm.Rows(i)(0)) Then
                    xRow = x
                    Exit For
                End If
            Next
            dt.Rows(xRow)(yColumn) = dtm.Rows(i)(2)

        Next

        tableText = ""
        For i = 0 To dt.Rows.Count - 1
            For col = 0 To dt.Columns.Count - 1
                tableText = tableText & dt.Rows(i)(col)
                If col = dt.Columns.Count - 1 Then tableText = tableText & vbNewLine
            Next

        Next
        MsgBox(tableText)

        ' The original lists are emptied and refilled from the grid. Afterwards, they hold one
        ' entry per inner cell rather than one per input point.
        MsgBox("Line Count: XYZ - " & lstx.Count & ", " & lsty.Count & ", " & lstz.Count)
        lstx.Clear()
        lsty.Clear()
        lstz.Clear()

        ' Flattens the grid row by row, with every Y for the first X, then every Y for the next X.
        ' An unset cell is DBNull, so its conversion to String throws and is stored as an empty
        ' string. In the example above, the lists get four entries and the (2,6) entry has an
        ' empty Z.
        For x = 1 To dt.Rows.Count - 1
            For y = 1 To dt.Columns.Count - 1
                Dim str As String
                Try
                    str = dt.Rows(x)(0)
                    lstx.Add(str)
                Catch ex As Exception
                    lstx.Add("")
                End Try
                Try
                    str = dt.Rows(0)(y)
                    lsty.Add(str)
                Catch ex As Exception
                    lsty.Add("")
                End Try
                Try
                    str = dt.Rows(x)(y)
                    lstz.Add(str)
                Catch ex As Exception
                    lstz.Add("")
                End Try
            Next
        Next

        ' Requests a repaint so the view draws from the refilled lists.
        GlControl1.Invalidate()
        MsgBox("Done!" & vbCrLf & "Line Count: XYZ - " & lstx.Count & ", " & lsty.Count & ", " & lstz.Count)

    End Sub

    Private Sub GlControl1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GlControl1.MouseMove
        ' Keeps the latest cursor position, in the control's own coordinates, in the shared
        ' mousepos field.
        mousepos = New Point(e.X, e.Y)

    End Sub
    Private Sub GlControl1_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GlControl1.MouseWheel
        ' The step is B+1 and always falls between 2 and 11. If the ranges sum to 0.4, B is 2 and
        ' the step is 3. If the sum is 0.1, B falls below 1, is raised to 1, and the step is 2.
        Dim B As Double = (hy - ly + (hx - lx) + (hz - lz)) * 5
        If B > 10 Then B = 10
        If B < 1 Then B = 1

        Try


            ' Wheel movement away from the user has a positive Delta and raises the value. If a
            ' step would leave NumericUpDown9's allowed range, setting Value throws, the Catch
            ' swallows it, and the value stays unchanged.
            If e.Delta > 0 Then
                NumericUpDown9.Value = NumericUpDown9.Value + (B + 1)
            Else
                NumericUpDown9.Value = NumericUpDown9.Value - (B + 1)
            End If

        Catch ex As Exception

        End Try

    End Sub


End Class
