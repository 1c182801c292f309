Imports System.ComponentModel
Imports System.Threading
Imports System.Random
Imports System.Globalization


Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    <Obsolete()> Public Sub ConvertToMeshWithGPU()   'IMPORTANT. THIS IS A USED SUB FOR GPU

        PerformDefaultLoadConvert()


        ' The culture is reset to en-US on every run before it is switched to de-DE for comma
        ' data. This way each run starts from the same number format.
        Application.CurrentCulture = New CultureInfo("EN-US", True)
        Form1.ShowLoadingWindow = True
        Form15.Show()


        'Updating the range setting
        updateRangeCheck()

        'Update Form14 with data from form1 for use in this form.
        LoadInFromDGVForm1(Form1.DataGridView1)

        ''========================================================
        Form1.DataGridView2.DataSource = Nothing
        ' The rows are cleared before the columns so the table is completely empty before it is
        ' refilled.
        dtmm.Clear()
        dtmm.Columns.Clear()
        dtmm.Rows.Clear()
        ''========================================================

        'Determine what value we should start at, based on what the user inputed.
        Try
            ' Assigning the combo text to an Integer throws on non-numeric text. In that case 2 is
            ' used and written back to the combo box.
            RndVal = Form1.ComboBox7.Text
        Catch ex As Exception
            Form1.ComboBox7.Text = "2"
            RndVal = 2
        End Try

        'make sure the lists are clear before we start importing data.
        lstx2.Clear()
        lsty2.Clear()
        lstz2.Clear()

        'test for data seperator.. could be a "," or a "." 
        If Form1.PeriodT_OR_CommaF = False Then 'INDEX T= "." INDEX F = ","   
            ds = "," 'INDEX IS T
            Application.CurrentCulture = New CultureInfo("de-DE", True)
        End If

        'if there is too many points and it crashes, we can catch that handled error with this variable.
        WayToFreakinBig = False
        CancelBGW14 = False


        ' TheoPoint copies Form1.CheckBox1 at the start of the run. Changing the box during a
        ' conversion does not affect this run.
        TheoPoint = False
        If Form1.CheckBox1.Checked = True Then
            TheoPoint = True
        End If


        Form15.TimePass = 0
        ' Both counters are reset before the worker starts so that the progress window begins at
        ' zero.
        Form15.LastPer = 0   'Reset the time . second time it attempts to change this value it will error. Possibly from new background thread from sort.
        Form1.Label19Update()

        Dim CancelBGW As Boolean = False

        RunColorDGV()
        SetTheScale()

        '============================
        'NEW.. BACKGROUND WORKER FOR SORT
        String1ToSend = "Sorting Data..."
        String2ToSend = "Preparing data for processing. Stage 1 of 2."
        BackgroundWorker2.RunWorkerAsync(Form1)
        ' DoEvents keeps the form responsive while the sort runs. After CancelAsync the loop exits
        ' straight away; the cancel path below waits for the worker to stop before it goes on.
        While BackgroundWorker2.IsBusy
            Application.DoEvents()
            If CancelBGW14 = True Then
                BackgroundWorker2.CancelAsync()
                CancelBGW = True
                Exit While
            End If
        End While

        ' Cancelling returns the Form1 export flags to the 3D-only state and clears the output
        ' grid before redrawing.
        If CancelBGW = True Then
            While BackgroundWorker2.IsBusy
                Application.DoEvents()
            End While
            CancelBGW = False
            Form1.Export3D = True
            Form1.ExportXYZ = False
            Form1.ExportMESH = False
            Form1.ImportCurveMesh = False
            Form1.PastedMESH = False
            Form1.ImportMeshNoCurve = False

            Form1.clearTheDGV2withButton()
            Form1.UpdateTheCells()
            Form1.Label19Update()

            If WayToFreakinBig = True Then
                MsgBox("The dataset entered was too large to convert to an Excel MESH. To fix this, either use the 'Optimize' button and/or reduce the decimal points.")
            End If
            If WayToFreakinSmall = True Then
                MsgBox("The dataset entered was too small, or the decimal point was too small. Fix this by adding more points or increasing the decimal point.")
            End If
            RunColorDGV()
            SetTheScale()

            If AutoZoomScale = True Then
                ' This sets the zoom from the Z range. For example, CZr = 4.5 gives a value of 100
                ' and CZr = 9 gives 200. The result must stay within the NumericUpDown's Minimum
                ' and Maximum, or the assignment throws.
                NumericUpDown9.Value = 100 * (CZr / 4.5)
            End If
            GlControl1.Invalidate()
            Form1.ShowLoadingWindow = False
            Form15.Close()

        Else


            BGW = False

            ' CancelBGW14 can be set after the polling loop's last check, so it is checked again
            ' here once the sort has finished.
            If CancelBGW14 = True Then
                Form15.Hide()
                Form1.ShowLoadingWindow = False
                If WayToFreakinBig = True Then
                    MsgBox("There are too many datapoints to convert to a mesh. Please either lower the Decimal points or Optimize for Excel.")
                End If
                If WayToFreakinSmall = True Then
                    MsgBox("The dataset entered was too small, or the decimal point was too small. Fix this by adding more points or increasing the decimal point.")
                End If
            Else
                'needed for updating
                RunColorDGV()
                SetTheScale()

                '----------------------------------------------

                'update datagridview
                Form1.DataGridView2.Update()

                'We are going to create the datagridview using only the datagridview 3 then release.
                dtmm.Columns.Clear()
                dtmm.Rows.Clear()
                dtmm.Clear()

                ' Column 0 holds the X labels and row 0 holds the Y labels, so the table is one
                ' column and one row larger than the data.
                dtmm.Columns.Add()
                dtmm.Rows.Add()

                ' One extra column is added for each Y value.
                For y = 0 To lsty2.LongCount - 1
                    dtmm.Columns.Add()
                Next

                'move all data from dg3 to dg2

                For y = 0 To lsty2.LongCount - 1
                    Dim adad As String = lsty2(y)

                    ' The axis labels are scaled up by 10^DevisBy. For example, with DevisBy = 2
                    ' the value 0.05 becomes 5. The String is converted to a number using the
                    ' current culture, which may have been set to de-DE above.
                    If DevisBy > 0 Then
                        adad = adad * (10 ^ (DevisBy))
                    End If

                    dtmm.Rows(0).Item(y + 1) = adad
                Next


                ' One extra row is added for each X value.
                For x = 0 To lstx2.LongCount - 1
                    dtmm.Rows.Add()
                Next


                For x = 0 To lstx2.LongCount - 1
                    Dim adad As String = lstx2(x)

                    If DevisBy > 0 Then
                        adad = adad * (10 ^ (DevisBy))
                    End If


                    dtmm.Rows(x + 1).Item(0) = adad
                Next

                '=============Do the first column data input==========================
                Dim t As Long, u, v As Integer

                t = 0
                u = 1
                v = 0
                ' Z values are laid into the table one column at a time. v walks rows 1 to
                ' lstx2.Count, then wraps to 0 and moves u to the next Y column. With 3 X values
                ' and 2 Y values, lstz2(0..2) land in column 1, rows 1 to 3, and lstz2(3..5) land
                ' in column 2. Any Z values past the last Y column are dropped by the Exit For.
                For i = 0 To lstz2.LongCount - 1

                    t = t + 1
                    v = v + 1


                    zv = lstz2(i)
                    dtmm.Rows(v).Item(u) = zv
                    If v >= lstx2.LongCount Then
                        v = 0
                        u = u + 1
                    End If
                    If u - 1 >= lsty2.LongCount Then
                        Exit For
                    End If
                Next
                '=================================================================

                Form1.dtCOPY = dtmm
                ' The grid is unbound first so that it rebinds and refreshes, since dtCOPY is the
                ' same dtmm object on every run.
                Form1.DataGridView2.DataSource = Nothing
                Form1.DataGridView2.DataSource = Form1.dtCOPY

                outlineOFglSELECTED = False
                If Form1.CheckBox11.Checked = True Then
                    outlineOFglSELECTED = True
                End If
                '--------------------------------------------------------------

                Dim CancelBGW2 As Boolean = False


                CancelBGW14 = False
                ' When RadioButton1 is checked, the second background stage is skipped and the
                ' table built above is used as it is.
                If Form1.RadioButton1.Checked = False Then

                    Dim OkayToGo As Boolean = True


                    ' The counts include the header row and column. Answering No skips the second
                    ' stage but still takes the normal finishing path below, because CancelBGW2
                    ' stays False.
                    If dtmm.Columns.Count >= 255 Or dtmm.Rows.Count >= 255 Then
                        Dim q = MsgBox("Your data is over the Excel limit of 255x255. Do you wish to continue with conversions?", MsgBoxStyle.YesNo)
                        If q = MsgBoxResult.No Then OkayToGo = False
                    End If

                    If OkayToGo = True Then

                        BackgroundWorker1.RunWorkerAsync(Form1)
                        While BackgroundWorker1.IsBusy
                            Application.DoEvents()
                            If CancelBGW14 = True Then
                                BackgroundWorker1.CancelAsync()
                                CancelBGW2 = True
                                Exit While
                            End If
                        End While


                    End If


                End If

                'BGW IS DONE AT THIS POINT, FIND OUT IF WE CANCELED.
                If CancelBGW2 = True Then
                    While BackgroundWorker1.IsBusy
                        Application.DoEvents()
                    End While
                    CancelBGW2 = False
                    Form1.Export3D = True
                    Form1.ExportXYZ = False
                    Form1.ExportMESH = False
                    Form1.ImportCurveMesh = False
                    Form1.PastedMESH = False
                    Form1.ImportMeshNoCurve = False

                    Form1.clearTheDGV2withButton()
                    Form1.UpdateTheCells()
                    Form1.Label19Update()

                    RunColorDGV()
                    SetTheScale()

                    If AutoZoomScale = True Then
                        NumericUpDown9.Value = 100 * (CZr / 4.5)
                    End If

                    GlControl1.Invalidate()

                    Form1.ShowLoadingWindow = False
                    Form15.Close()
                Else
                    lstz.Clear()
                    lstx.Clear()
                    lsty.Clear()
                    ' This flattens the table back into three parallel lists, one entry per data
                    ' cell. Row 0 and column 0 hold the axis labels, so both loops start at 1. A
                    ' cell that cannot convert to String is added as "" so that lstx, lsty and
                    ' lstz stay the same length.
                    For x = 1 To dtmm.Rows.Count - 1
                        For y = 1 To dtmm.Columns.Count - 1

                            Try
                                Dim ver3 As String = dtmm.Rows(x).Item(0)
                                lstx.Add(ver3)
                            Catch ex As Exception
                                lstx.Add("")
                            End Try

                            Try
                                Dim ver4 As String = dtmm.Rows(0).Item(y)
                                lsty.Add(ver4)
                            Catch ex As Exception
                                lsty.Add("")
                            End Try


                            Try
                                Dim ver5 As String = dtmm.Rows(x).Item(y)
                                lstz.Add(ver5)
                            Catch ex As Exception
                                lstz.Add("")
                            End Try
                        Next
                    Next


                    Form1.Label19Update()

                    SetTheScale()

                    If AutoZoomScale = True Then
                        NumericUpDown9.Value = 100 * (CZr / 4.5)
                    End If

                    Form1.ShowLoadingWindow = False

                    'NEW CODE MUST BE DONE TO UPDATE. UPDATE IS VERY IMPORTANT
                    Form1.Label19Update()
                    RunColorDGV()
                    updatethegl()
                    '=======================================================

                    Form15.Close()

                End If
            End If

            '=========================================================================================
        End If
    End Sub


    ''' <summary>
    ''' This only stores the progress text and percentage in public fields. Nothing is drawn here.
    ''' </summary>
    Public Sub UpdateTheProgressBarLines(ByVal percentage As Integer, ByVal string1 As String, ByVal string2 As String)
        String1ToSend = string1
        String2ToSend = string2
        Int1ToSend = percentage
    End Sub


    <Obsolete()> Public Sub ConvertToMeshWithGPU_NONEXCEL()  'OBSOLETE

        PerformDefaultLoadConvert()

        '===Ensures decimal comma is not changed to decimal period depending on locale=======
        Application.CurrentCulture = New CultureInfo("EN-US", True)
        '=================
        Form1.ShowLoadingWindow = True
        Form15.Show()


        'Updating the range setting
        updateRangeCheck()

        'Update Form14 with data from form1 for use in this form.
        LoadInFromDGVForm1(Form1.DataGridView1)

        ''========================================================
        Form1.DataGridView2.DataSource = Nothing
        dtmm.Clear()
        dtmm.Columns.Clear()
        dtmm.Rows.Clear()
        ''========================================================

        'Determine what value we should start at, based on what the user inputed.
        RndVal = Form1.ComboBox7.Text

        'make sure the lists are clear before we start importing data.
        lstx2.Clear()
        lsty2.Clear()
        lstz2.Clear()

        'test for data seperator.. could be a "," or a "." 
        If Form1.PeriodT_OR_CommaF = False Then 'INDEX T= "." INDEX F = ","   
            ds = "," 'INDEX IS T
            Application.CurrentCulture = New CultureInfo("de-DE", True)
        End If

        'if there is too many points and it crashes, we can catch that handled error with this variable.
        WayToFreakinBig = False

        CancelBGW14 = False

        TheoPoint = False
        If Form1.CheckBox1.Checked = True Then
            TheoPoint = True
        End If


        Form15.TimePass = 0
        Form15.LastPer = 0   'Reset the time . second time it attempts to change this value it will error. Possibly from new background thread from sort.
        Form1.Label19Update()

        Dim lengthX As Long = lstx.Count
        Dim lengthY As Long = lsty.Count

        Dim NewListX As New List(Of String)
        Dim NewListY As New List(Of String)

        NewListX.Clear()
        ' Only distinct X and Y values are used as grid lines. Their order is the order in which
        ' they first appear in the lists, not sorted order.
        NewListX = lstx.Distinct.ToList
        NewListY.Clear()
        NewListY = lsty.Distinct.ToList

        ' From here on, the lengths are the distinct counts and no longer the raw list counts.
        lengthX = NewListX.Count
        lengthY = NewListY.Count

        Form1.dtNE = New DataTable()
        Form1.dtNE.Columns.Add() 'for the X.
        Form1.dtNE.Columns.Add() 'for the Y
        Form1.dtNE.Columns.Add() 'for the Z.

        Dim dtFind As New DataTable() 'create it in this forum for OCTREE determination list

        dtFind.Columns.Add(New DataColumn("X"))
        dtFind.Columns.Add(New DataColumn("Y"))
        dtFind.Columns.Add(New DataColumn("Z"))

        dtFind.Columns("X").AllowDBNull = True
        dtFind.Columns("Y").AllowDBNull = True

        Dim primarykey(1) As DataColumn
        primarykey(0) = dtFind.Columns("X")
        primarykey(1) = dtFind.Columns("Y")

        dtFind.PrimaryKey = primarykey

        Dim Flip As Boolean
        Dim RowAndCollumn As Integer

        ' dtFind has (X,Y) as its primary key, so a repeated pair throws on Add and is skipped.
        ' Only the first occurrence of each pair is kept, with its Z.
        For i As Integer = 0 To Form1.dt.Rows.Count - 1
            Try
                dtFind.Rows.Add(Form1.dt.Rows(i).Item(0), Form1.dt.Rows(i).Item(1), Form1.dt.Rows(i).Item(2))
            Catch ex As Exception
            End Try
        Next


        '=============================================================
        '================EVEN NO EXCEL FORMAT REQUIRED================
        '=============================================================
        Flip = False

        'RowAndCollumn SHOULD BE ALWAYS 1 NOW!!!!!!
        RowAndCollumn = 1

        If RowAndCollumn = 0 Then
            Try
                For i = 0 To lengthX - 1
                    If Flip = False Then
                        Flip = True
                    Else
                        Flip = False
                    End If
                    For o = 0 To lengthY - 1
                        If Flip Then
                            Form1.dtNE.Rows.Add(NewListX(i), NewListY(o), "")
                        Else
                            Form1.dtNE.Rows.Add(NewListX(i), NewListY(lengthY - 1 - o), "")
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try


            testlength = 0
            testlength = Form1.dtNE.Rows.Count

            Try
                For i = 0 To lengthY - 1
                    If Flip = False Then
                        Flip = True
                    Else
                        Flip = False
                    End If
                    For o = 0 To lengthX - 1
                        If Flip = False Then
                            Form1.dtNE.Rows.Add(NewListX(o), NewListY(i), "")

                        Else
                            Form1.dtNE.Rows.Add(NewListX(lengthX - 1 - o), NewListY(i), "")
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try
        ElseIf RowAndCollumn = 1 Then
            ' Each grid cell between neighbouring distinct X and Y values becomes two triangles of
            ' three rows each, so it adds 6 rows. With 3 distinct X and 2 distinct Y there are 2
            ' cells and 12 rows. If either axis has fewer than 2 distinct values, no rows are
            ' added.
            For y = 0 To lengthY - 2
                For x = 0 To lengthX - 2
                    Form1.dtNE.Rows.Add(NewListX(x), NewListY(y), "")
                    Form1.dtNE.Rows.Add(NewListX(x + 1), NewListY(y), "")
                    Form1.dtNE.Rows.Add(NewListX(x), NewListY(y + 1), "")

                    Form1.dtNE.Rows.Add(NewListX(x), NewListY(y + 1), "")
                    Form1.dtNE.Rows.Add(NewListX(x + 1), NewListY(y + 1), "")
                    Form1.dtNE.Rows.Add(NewListX(x + 1), NewListY(y), "")
                Next
            Next
        End If



        ''''''''THE SECOND LOAD IN
        Try
            For i = 0 To Form1.dtNE.Rows.Count - 1

                Dim values(1) As Object
                values(0) = Form1.dtNE.Rows(i).Item(0)
                values(1) = Form1.dtNE.Rows(i).Item(1)

                ' The lookup uses the composite key in the same order as primarykey, X first and
                ' then Y. A triangle corner with no matching input point is deleted from dtNE.
                Dim row As DataRow = dtFind.Rows.Find(values)

                If row Is Nothing Then
                    Form1.dtNE.Rows(i).Delete()
                    i = i - 1
                Else
                    Form1.dtNE.Rows(i).Item(2) = row.Item(2)
                End If
            Next
        Catch ex As Exception

        End Try

        'needed for updating
        Form1.DataGridView2.Update()

        'We are going to create the datagridview using only the datagridview 3 then release.
        dtmm.Columns.Clear()
        dtmm.Rows.Clear()
        dtmm.Clear()

        Form1.dtCOPY = Form1.dtNE
        Form1.DataGridView2.DataSource = Nothing
        Form1.DataGridView2.DataSource = Form1.dtCOPY

        GlControl1.Invalidate()

        Form1.Label19Update()
        RunColorDGV()
        SetTheScale()

        Form1.ShowLoadingWindow = False
        Form15.Close()
    End Sub

    Public Sub PerformDefaultLoadConvert()

        ' Values 0 to 9 select a chart menu item. Any other value leaves the current chart type
        ' unchanged.
        If DefaultConvertChart = 0 Then
            PointsToolStripMenuItem.PerformClick()
        ElseIf DefaultConvertChart = 1 Then
            LineToolStripMenuItem.PerformClick()
        ElseIf DefaultConvertChart = 2 Then
            MeshToolStripMenuItem.PerformClick()
        ElseIf DefaultConvertChart = 3 Then
            SurfaceToolStripMenuItem.PerformClick()
        ElseIf DefaultConvertChart = 4 Then
            TrianglesToolStripMenuItem.PerformClick()
        ElseIf DefaultConvertChart = 5 Then
            SurfaceToolStripMenuItem1.PerformClick()
        ElseIf DefaultConvertChart = 6 Then
            GridToolStripMenuItem.PerformClick()
        ElseIf DefaultConvertChart = 7 Then
            SingleXToolStripMenuItem.PerformClick()
        ElseIf DefaultConvertChart = 8 Then
            SingleYToolStripMenuItem.PerformClick()
        ElseIf DefaultConvertChart = 9 Then
            LayeredToolStripMenuItem.PerformClick()
        End If

    End Sub

    Public Sub LoadMeshIntoFromOpen()

        PerformDefaultLoadConvert()

        'make sure the lists are clear before we start importing data.
        lstx.Clear()
        lsty.Clear()
        lstz.Clear()

        ' In a loaded grid, column 0 holds X and row 0 holds Y. lsty is filled only while x = 1,
        ' so it gets one entry per column and not one per cell. lstz is filled row by row. A
        ' conversion error ends the rest of that row's columns.
        For x = 1 To Form1.dtCOPY.Rows.Count - 1
            Try
                Dim ver3 As String = Form1.dtCOPY.Rows(x).Item(0)
                lstx.Add(ver3)
            Catch ex As Exception
            End Try


            Try
                For y = 1 To Form1.dtCOPY.Columns.Count - 1
                    If x = 1 Then
                        Dim ver4 As String = Form1.dtCOPY.Rows(0).Item(y)
                        lsty.Add(ver4)
                    End If


                    Dim ver5 As String = Form1.dtCOPY.Rows(x).Item(y)
                    lstz.Add(ver5)
                Next
            Catch ex As Exception

            End Try
        Next

        ' Join blocks until GatherHighAndLow has set hx to lz, so the centre points below are
        ' based on the current data.
        Dim thrd11 As New Thread(AddressOf GatherHighAndLow)
        thrd11.Start()
        thrd11.Join()

        AdjustTheTracks()


        Dim Cx1, Cy1, Cz1 As Double
        Cx1 = cx_0
        Cy1 = cy_0
        Cz1 = cz_0
        Cx1 = CenterPoint(hx, lx)
        Cy1 = CenterPoint(hy, ly)
        Cz1 = CenterPoint(hz, lz)

        ' The centre of the loaded data replaces the previous centre before the view is redrawn.
        cx_0 = Cx1
        cy_0 = Cy1
        cz_0 = Cz1
        '========================
        tc = lstx.Count

        GlControl1.Invalidate()

        'NEW CODE. PERFORM COLOR AND SCALE UPDATES
        RunColorDGV()
        '=======================================

    End Sub

End Class
