' Loads point coordinates from a data grid into the form's x, y and z lists, finds their bounds
' and recenters the 3D view. It also tints Form1's grid cells by their z value, either in equal
' steps between the low and high z or by ten user thresholds. The loader first resets the shared
' bounds hx through lz with resetHL. GatherHighAndLow then runs before those bounds are used for
' the view center. ColorInDGV reads the same lz and hz for its range bands. RunColorDGV decides
' which Form1 grid is colored and which cell layout ColorInDGV applies to it.
#Region "Imports"

Imports System.Drawing.Imaging
Imports System.Threading
Imports OpenTK
Imports OpenTK.Graphics
Imports OpenTK.Graphics.OpenGL
#End Region

Partial Public Class Form14
    Inherits System.Windows.Forms.Form

#Region "ColorsVariables"
    ''' <summary>
    ''' Color1_0 through Color11_0 are the eleven colors of ColorInDGV's range mode, from the top
    ''' band (z at or above lz plus ten steps) down to Color11_0 for anything below the first step.
    ''' </summary>
    Public Color1_0 As Color
    Public color2_0 As Color
    Public color3_0 As Color
    Public color4_0 As Color
    Public color5_0 As Color
    Public color6_0 As Color
    Public color7_0 As Color
    Public color8_0 As Color
    Public color9_0 As Color
    Public Color10_0 As Color
    Public Color11_0 As Color

    ''' <summary>
    ''' color12_0 through color21_0 are the ten colors of custom-value mode, paired in order with
    ''' CustVal1 through CustVal10.
    ''' </summary>
    Public color12_0 As Color
    Public color13_0 As Color
    Public color14_0 As Color
    Public color15_0 As Color
    Public color16_0 As Color
    Public color17_0 As Color
    Public Color18_0 As Color
    Public color19_0 As Color
    Public color20_0 As Color
    Public color21_0 As Color
    ''' <summary>
    ''' Thresholds are tested from CustVal1 to CustVal10 and the first one the z value reaches picks
    ''' the color, so a cell gets CustValN's color only when it is below every earlier threshold;
    ''' with 50, 40, 30 a z of 45 gets color13_0. A z below CustVal10 gets no new color at all.
    ''' </summary>
    Public CustVal1 As Double
    Public CustVal2 As Double
    Public CustVal3 As Double
    Public CustVal4 As Double
    Public CustVal5 As Double
    Public CustVal6 As Double
    Public CustVal7 As Double
    Public CustVal8 As Double
    Public CustVal9 As Double
    Public CustVal10 As Double
#End Region
    ''' <summary>
    ''' Coordinates are stored as text: each Double read from the grid is turned into a String with
    ''' the culture current at that moment.
    ''' </summary>
    Dim lstx, lsty, lstz As New Generic.List(Of String)
    ''' <summary>
    ''' Seeds every high at -1e11 and every low at +1e11 so the first real value compared replaces
    ''' both; LoadInFromDGVForm1 later tests for these exact values to tell that nothing updated
    ''' them.
    ''' </summary>
    Sub resetHL()

        hx = -100000000000.0
        lx = 1 * 100000000000.0
        hy = -100000000000.0
        ly = 1 * 100000000000.0
        hz = -100000000000.0
        lz = 1 * 100000000000.0


    End Sub
    ''' <summary>
    ''' Same seeding for the second set of bounds (hx2 to lz2), leaving the first set untouched.
    ''' </summary>
    Sub resetHL2()

      hx2 = -100000000000.0
        lx2 = 1 * 100000000000.0
        hy2 = -100000000000.0
        ly2 = 1 * 100000000000.0
        hz2 = -100000000000.0
        lz2 = 1 * 100000000000.0


    End Sub

    ''' <summary>
    ''' Rebuilds lstx, lsty and lstz from columns 0, 1 and 2 of the given grid, then gathers bounds,
    ''' recenters on them and triggers a repaint.
    ''' </summary>
    <Obsolete()> Sub LoadInFromDGVForm1(ByVal dgv_u As DataGridView)
        SurfX.Clear()
        SurfY.Clear()

        ' The flag picks the data's decimal separator: True ".", False ",".
        If Form1.PeriodT_OR_CommaF = False Then
            ds = ","
        Else
            ds = "."
        End If


        ' The German culture parses and prints commas as the decimal separator and US English uses
        ' periods. This governs the Object-to-Double reads below and the Double-to-String adds
        ' into the lists, and it stays in effect after the method returns.
        If ds = "," Then Application.CurrentCulture = New System.Globalization.CultureInfo("de-DE", True) Else Application.CurrentCulture = New System.Globalization.CultureInfo("EN-US", True)

        lstx.Clear()
        lsty.Clear()
        lstz.Clear()
        resetHL()
        ' 1e14 marks a coordinate not yet assigned in the current row; it is set again at the top
        ' of every row so a failure is judged on that row alone.
        Dim errCount As Integer = 0, xxx, yyy, zzz As Double
        xxx = 100000000000000.0
        yyy = 100000000000000.0
        zzz = 100000000000000.0

        For rowIdx As Integer = 0 To dgv_u.Rows.Count - 1
            ' The grid's empty row for new input reads as Nothing, which converts to 0, 0, 0.
            If dgv_u.Rows(rowIdx).IsNewRow Then Exit For
            xxx = 100000000000000.0
            yyy = 100000000000000.0
            zzz = 100000000000000.0

            Try
                ' Cell values are Objects converted implicitly to Double. An empty or non-numeric
                ' cell throws and jumps to the outer Catch, and because the Adds follow both
                ' reads, a failed y also keeps that row's x out of lstx.
                xxx = dgv_u.Rows(rowIdx).Cells(0).Value
                yyy = dgv_u.Rows(rowIdx).Cells(1).Value
                Dim yes_Valid As Boolean = True
                If yes_Valid = True Then
                    lstx.Add(xxx) : lsty.Add(yyy)

                    Try
                        ' A missing or unconvertible z does not drop the point: NullVal is stored
                        ' instead, so lstz stays the same length as lstx and lsty.
                        zzz = dgv_u.Rows(rowIdx).Cells(2).Value
                        lstz.Add(zzz)
                    Catch ex As Exception
                        zzz = NullVal
                        lstz.Add(zzz)
                    End Try
                End If

            Catch ex As Exception
                ' And binds tighter than Or, so this reads as all three at the sentinel, or all
                ' three equal to NullVal. Because z is read only after x and y, a row is counted
                ' when its x fails. errCount is never reset, so 100 such rows in total, not
                ' necessarily in a row, stop the loop.
                If xxx = 100000000000000.0 And yyy = 100000000000000.0 And zzz = 100000000000000.0 Or xxx = NullVal And yyy = NullVal And zzz = NullVal Then

                    errCount += 1
                    If errCount >= 100 Then Exit For
                End If

            End Try

        Next
        ' The thread is joined at once, so GatherHighAndLow finishes before the bounds below are
        ' read, and this method blocks just as with a plain call.
        Dim ThrdLoad As New Thread(AddressOf GatherHighAndLow)
        ThrdLoad.Start()
        ThrdLoad.Join()

#If 1 Then
        AdjustTheTracks()

        ' All six bounds still equal to resetHL's seeds means nothing updated them, so Export3D
        ' keeps its value; any change sets it True.
        If hx = -100000000000.0 And lx = 1 * 100000000000.0 And hy = -100000000000.0 And ly = 1 * 100000000000.0 And hz = -100000000000.0 And lz = 1 * 100000000000.0 Then

        Else
            Form1.Export3D = True

        End If
#End If
        Dim cxx, cyy, czz As Double
        cxx = cx_0
        cyy = cy_0
        czz = cz_0
        ' The view center on each axis is CenterPoint of that axis's high and low, stored in cx_0,
        ' cy_0 and cz_0 before the control repaints.
        cxx = CenterPoint(hx, lx)
        cyy = CenterPoint(hy, ly)
        czz = CenterPoint(hz, lz)
        cx_0 = cxx
        cy_0 = cyy
    cz_0 = czz
        ' tc counts the loaded points, including those whose z fell back to NullVal.
        tc = lstx.Count
        ' With auto zoom on, the zoom box gets CZr scaled so that 4.5 maps to 100; a CZr of 9
        ' gives 200. A NumericUpDown throws if the value lies outside its Minimum and Maximum.
        If Me.AutoZoomScale = True Then NumericUpDown9.Value = 100 * (CZr / 4.5)
    ' Invalidate only queues a repaint; the drawing itself happens later in the control's paint
    ' cycle.
    GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Clears the three Form1 grids to a white background and recolors the one that applies;
    ''' nothing happens while CompareWindow is set.
    ''' </summary>
    Sub RunColorDGV()
        If Form1.CompareWindow = True Then Exit Sub
        ' Each reset sits in its own Try, so a failure on one grid does not skip the others.
        Try : Form1.DataGridView1.BackColor = Color.White : Catch ex As Exception : End Try
        Try : Form1.DataGridView2.BackColor = Color.White : Catch ex As Exception : End Try
        Try : Form1.DataGridView3.BackColor = Color.White : Catch ex As Exception : End Try
        ' The mesh grid takes precedence and uses the matrix layout (mode 2). Otherwise the grid
        ' on TabControl2's second tab is colored cell by cell (mode 3), or else the first grid by
        ' point rows (mode 1).
        If Form1.ExportMESH = True Then
            ColorInDGV(Form1.DataGridView2, 2)
        Else
            If Form1.TabControl2.SelectedIndex = 1 Then
                ColorInDGV(Form1.DataGridView3, 3)
            Else
                ColorInDGV(Form1.DataGridView1, 1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' yyy selects the layout. With 1 there is one point per row, z sits in column 2 and the row's
    ''' first three cells share its color. With 2 the grid is a value matrix whose row 0 and column
    ''' 0 are skipped. Any other value treats every cell as a z value.
    ''' </summary>
    Sub ColorInDGV(ByVal DGV As DataGridView, ByVal yyy As Integer)


        Dim set_Col1_0, set_Col1_1, set_Col1_2,
            set_Col1_3, set_Col1_4, set_Col1_5,
            set_Col1_6,
        set_Col2_0, set_Col2_1, set_Col2_2,
            set_Col2_3, set_Col2_4, set_Col2_5,
            set_Col2_6, set_Col3 As Color
        set_Col1_0 = Color1_0
        set_Col1_1 = color2_0
        set_Col1_2 = color3_0
        set_Col1_3 = color4_0
        set_Col1_4 = color5_0
        set_Col1_5 = color6_0
        set_Col1_6 = color7_0
        ' Everything from here sits in one Try with an empty Catch. Any failure outside mode 1's
        ' per-row Try silently ends the coloring and leaves the remaining cells as they were.
        Try

            set_Col2_0 = color8_0
            set_Col2_1 = color9_0
            set_Col2_2 = Color10_0
            set_Col2_3 = Color11_0
            set_Col2_4 = color12_0
            set_Col2_5 = color13_0
            set_Col2_6 = color14_0

            set_Col3 = color15_0
            Dim set_Col4 As Color = color16_0
            Dim set_Col5 As Color = color17_0
            Dim set_Col6 As Color = Color18_0
            Dim set_Col7 As Color = color19_0
            Dim set_Col8 As Color = color20_0
            Dim set_Col9 As Color = color21_0

            ' Band step is the z span divided by DistRef, with thresholds at lz plus k steps for k
            ' from 10 down to 1. With lz 0, hz 100 and DistRef 10 the step is 10: z 55 first meets
            ' k=5 (50) and gets color6_0, z 100 gets Color1_0, and z 7 falls through to Color11_0.
            Dim range_of_H_to_L As Double = (hz - lz) / DistRef

            ' jjj counts consecutive rows that could not be read. It returns to 0 after each
            ' successful z read, and the loop stops once it reaches 100.
            Dim iii, jjj As Integer
            If yyy = 1 Then
                ' Reading a row index past the last row throws and is counted in jjj like any
                ' unreadable row.
                For v As Integer = 0 To DGV.Rows.Count
                    If jjj >= 100 Then Exit For
                    Try
                        ' A row whose z cell is empty or non-numeric throws here before any color
                        ' is set, so its cells keep their previous style.
                        Dim zcell As Double = DGV.Rows(v).Cells(2).Value
                        jjj = 0
                        ' Range mode is tested before custom-value mode, so if both menu items are
                        ' checked the range bands win.
                        If ColorVariantToolStripMenuItem.Checked = True Then

                            If zcell >= range_of_H_to_L * 10 + lz Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col1_0
                                Next
                            ElseIf zcell >= range_of_H_to_L * 9 + lz Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col1_1
                                Next
                            ElseIf zcell >= range_of_H_to_L * 8 + lz Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col1_2
                                Next
                            ElseIf zcell >= range_of_H_to_L * 7 + lz Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col1_3
                                Next
                            ElseIf zcell >= range_of_H_to_L * 6 + lz Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col1_4
                                Next
                            ElseIf zcell >= range_of_H_to_L * 5 + lz Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col1_5
                                Next
                            ElseIf zcell >= range_of_H_to_L * 4 + lz Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col1_6
                                Next

                            ElseIf zcell >= range_of_H_to_L * 3 + lz Then

                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col2_0
                                Next

                            ElseIf zcell >= range_of_H_to_L * 2 + lz Then

                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col2_1
                                Next

                            ElseIf zcell >= range_of_H_to_L * 1 + lz Then

                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col2_2
                                Next
                            Else

                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col2_3
                                Next
                            End If

                        ElseIf ColorVariantValuesToolStripMenuItem.Checked = True Then

                            If zcell >= CustVal1 Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col2_4
                                Next
                            ElseIf zcell >= CustVal2 Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col2_5
                                Next
                            ElseIf zcell >= CustVal3 Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col2_6
                                Next
                            ElseIf zcell >= CustVal4 Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col3
                                Next
                            ElseIf zcell >= CustVal5 Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col4
                                Next
                            ElseIf zcell >= CustVal6 Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col5
                                Next
                            ElseIf zcell >= CustVal7 Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col6
                                Next
                            ElseIf zcell >= CustVal8 Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col7
                                Next
                            ElseIf zcell >= CustVal9 Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col8
                                Next
                            ElseIf zcell >= CustVal10 Then
                                For iii = 0 To 2
                                    DGV.Rows(v).Cells(iii).Style.BackColor = set_Col9
                                Next
                            End If
                        Else

                            ' With neither scheme checked, the first four cells of the row are set
                            ' back to white.
                            For iii = 0 To 3
                                DGV.Rows(v).Cells(iii).Style.BackColor = Color.White
                            Next

                        End If
                    Catch ex As Exception
                        jjj += 1


                    End Try
                Next
            ElseIf yyy = 2 Then
                ' Row 0 and column 0 are skipped, so those cells are never recolored in this
                ' layout.
                For v As Integer = 1 To DGV.Rows.Count - 1
                    For u As Integer = 1 To DGV.Columns.Count - 1
                        ' There is no per-cell Try here, so one cell that does not convert to
                        ' Double ends the whole pass through the outer Catch.
                        Dim zcell As Double = DGV.Rows(v).Cells(u).Value

                        If ColorVariantToolStripMenuItem.Checked = True Then
                            If zcell >= range_of_H_to_L * 10 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_0
                            ElseIf zcell >= range_of_H_to_L * 9 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_1
                            ElseIf zcell >= range_of_H_to_L * 8 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_2
                            ElseIf zcell >= range_of_H_to_L * 7 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_3
                            ElseIf zcell >= range_of_H_to_L * 6 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_4
                            ElseIf zcell >= range_of_H_to_L * 5 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_5
                            ElseIf zcell >= range_of_H_to_L * 4 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_6

                            ElseIf zcell >= range_of_H_to_L * 3 + lz Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_0

                            ElseIf zcell >= range_of_H_to_L * 2 + lz Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_1

                            ElseIf zcell >= range_of_H_to_L * 1 + lz Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_2
                            Else

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_3
                            End If

                        ElseIf ColorVariantValuesToolStripMenuItem.Checked = True Then

                            If zcell >= CustVal1 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_4
                            ElseIf zcell >= CustVal2 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_5
                            ElseIf zcell >= CustVal3 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_6
                            ElseIf zcell >= CustVal4 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col3
                            ElseIf zcell >= CustVal5 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col4
                            ElseIf zcell >= CustVal6 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col5
                            ElseIf zcell >= CustVal7 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col6
                            ElseIf zcell >= CustVal8 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col7
                            ElseIf zcell >= CustVal9 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col8
                            ElseIf zcell >= CustVal10 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col9

                            End If

                        Else

                            DGV.Rows(v).Cells(u).Style.BackColor = Color.White

                        End If
                    Next
                Next


            Else
                ' Every cell from row 0 and column 0 onward is treated as a z value and colored on
                ' its own, with the same band and threshold rules as the other layouts.
                For v As Integer = 0 To DGV.Rows.Count - 1
                    For u As Integer = 0 To DGV.Columns.Count - 1
                        Dim zcell As Double = DGV.Rows(v).Cells(u).Value
                        If ColorVariantToolStripMenuItem.Checked = True Then
                            If zcell >= range_of_H_to_L * 10 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_0
                            ElseIf zcell >= range_of_H_to_L * 9 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_1
                            ElseIf zcell >= range_of_H_to_L * 8 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_2
                            ElseIf zcell >= range_of_H_to_L * 7 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_3
                            ElseIf zcell >= range_of_H_to_L * 6 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_4
                            ElseIf zcell >= range_of_H_to_L * 5 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_5
                            ElseIf zcell >= range_of_H_to_L * 4 + lz Then
                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col1_6
                            ElseIf zcell >= range_of_H_to_L * 3 + lz Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_0
                            ElseIf zcell >= range_of_H_to_L * 2 + lz Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_1

                            ElseIf zcell >= range_of_H_to_L * 1 + lz Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_2
                            Else

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_3
                            End If

                        ElseIf ColorVariantValuesToolStripMenuItem.Checked = True Then

                            If zcell >= CustVal1 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_4
                            ElseIf zcell >= CustVal2 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_5
                            ElseIf zcell >= CustVal3 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col2_6
                            ElseIf zcell >= CustVal4 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col3
                            ElseIf zcell >= CustVal5 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col4
                            ElseIf zcell >= CustVal6 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col5
                            ElseIf zcell >= CustVal7 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col6
                            ElseIf zcell >= CustVal8 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col7
                            ElseIf zcell >= CustVal9 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col8
                            ElseIf zcell >= CustVal10 Then

                                DGV.Rows(v).Cells(u).Style.BackColor = set_Col9

                            End If

                        Else

                            DGV.Rows(v).Cells(u).Style.BackColor = Color.White

                        End If

                    Next
                Next

            End If


        Catch ex As Exception

        End Try


    End Sub


End Class
