' Finds the low and high of the X, Y and Z data and turns those fractional bounds into
' whole-number slider ranges. Each axis gets a multiplier: lhvx for X on TrackBar4, lhvy for Y on
' TrackBar3 and lhvz for Z on TrackBar2. GatherHighAndLow reads the string lists into the shared
' hx/lx, hy/ly and hz/lz fields, searches the multipliers, records the ranges through updateTrack
' and sets the centre point. SetTheScale calls it and then applies the ranges to the sliders;
' SetTheScaleCompare does the slider setup from bounds already held. The gather methods switch the
' culture from ds before parsing, so entries are read with the matching decimal separator.
Imports System.Drawing.Imaging
Imports System.Globalization
Partial Public Class Form14
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Copies the cell at row rc, column cc into each of its eight neighbours that holds an empty
    ''' string. The order is right, left, below, above, below-right, below-left, above-left,
    ''' above-right. A neighbour outside the table throws, and the catch ends the method there. At a
    ''' border, only the neighbours tested before the first out-of-range one are filled; for cc = 0
    ''' the right cell is filled and nothing after it.
    ''' </summary>
    Public Sub LastResort2(ByVal rc As Long, ByVal cc As Integer)
        If ds = "," Then
            Application.CurrentCulture = New CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New CultureInfo("EN-US", True)
        End If
        Try
            Dim populateit As String = dtmm.Rows(rc)(cc)
            If dtmm.Rows(rc)(cc + 1) = "" Then
                dtmm.Rows(rc)(cc + 1) = populateit
            End If
            If dtmm.Rows(rc)(cc - 1) = "" Then
                dtmm.Rows(rc)(cc - 1) = populateit
            End If
            If dtmm.Rows(rc + 1)(cc) = "" Then dtmm.Rows(rc + 1)(cc) = populateit
            If dtmm.Rows(rc - 1)(cc) = "" Then dtmm.Rows(rc - 1)(cc) = populateit
            If dtmm.Rows(rc + 1)(cc + 1) = "" Then dtmm.Rows(rc + 1)(cc + 1) = populateit
            If dtmm.Rows(rc + 1)(cc - 1) = "" Then dtmm.Rows(rc + 1)(cc - 1) = populateit
            If dtmm.Rows(rc - 1)(cc - 1) = "" Then dtmm.Rows(rc - 1)(cc - 1) = populateit
            If dtmm.Rows(rc - 1)(cc + 1) = "" Then dtmm.Rows(rc - 1)(cc + 1) = populateit
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills all eight neighbours with the cell's value, but only when every one of them is empty.
    ''' VB's And evaluates all eight tests before any write. A cell on the table's edge therefore
    ''' throws during the test and nothing changes, and a single non-empty neighbour likewise leaves
    ''' the whole block untouched.
    ''' </summary>
    Public Sub LastResortr2(ByVal rc As Long, ByVal cc As Integer, ByVal curentcell As String)
        Try
            Dim populateit As String = dtmm.Rows(rc)(cc)
            If dtmm.Rows(rc)(cc + 1) = "" And dtmm.Rows(rc)(cc - 1) = "" And dtmm.Rows(rc + 1)(cc) = "" And dtmm.Rows(rc - 1)(cc) = "" And dtmm.Rows(rc + 1)(cc + 1) = "" And dtmm.Rows(rc + 1)(cc - 1) = "" And dtmm.Rows(rc - 1)(cc - 1) = "" And dtmm.Rows(rc - 1)(cc + 1) = "" Then
                dtmm.Rows(rc)(cc + 1) = populateit
                dtmm.Rows(rc)(cc - 1) = populateit
                dtmm.Rows(rc + 1)(cc) = populateit
                dtmm.Rows(rc - 1)(cc) = populateit
                dtmm.Rows(rc + 1)(cc + 1) = populateit
                dtmm.Rows(rc + 1)(cc - 1) = populateit
                dtmm.Rows(rc - 1)(cc - 1) = populateit
                dtmm.Rows(rc - 1)(cc + 1) = populateit
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resets and gathers the X and Y bounds of lstx2 and lsty2 into hx2/lx2 and hy2/ly2, dropping
    ''' entries that fail to compare. It then searches the three multipliers from the lx/hx, ly/hy
    ''' and lz/hz fields, storing no slider range and no centre.
    ''' </summary>
    Public Sub GatherHighAndLow2()
        Dim scaledLow As Integer
        Dim scaledHigh As Integer
        resetHL2()
        If ds = "," Then
            Application.CurrentCulture = New CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New CultureInfo("EN-US", True)
        End If

        For i = 0 To lstx2.LongCount - 1
            Try
                If lstx2(i) > hx2 Then hx2 = lstx2(i)
                If lstx2(i) < lx2 Then lx2 = lstx2(i)
            Catch ex As Exception

            End Try
        Next
        For i = 0 To lsty2.LongCount - 1
            Try
                If lsty2(i) > hy2 Then hy2 = lsty2(i)
                If lsty2(i) < ly2 Then ly2 = lsty2(i)
            Catch ex As Exception

            End Try
        Next
        lhvx = 1
        lhvy = 1
        lhvz = 1
        ' The counter is reset to 0 on a miss and set to 4 on a hit, then incremented, so a miss
        ' jumps back with 1 and a hit leaves with 5. A miss is a scaled span under 10 or a scaled
        ' high of 0. lhvx grows by one, giving factors 10, 20, 30 and so on, and the search stops
        ' at lhvx 1000. Example: lx = 0.2 and hx = 0.9 give 2..9 (span 7) at lhvx 1, then 4..18 at
        ' lhvx 2, which is kept.
        Dim I4 As Integer = 0
TryAgainFor4:
        ' Assigning the Double product to an Integer rounds to the nearest whole number, halves to
        ' even, so 0.25 × 10 gives 2.
        scaledLow = lx * (lhvx * 10)
        scaledHigh = hx * (lhvx * 10)
        If scaledHigh - scaledLow < 10 Or scaledHigh = 0 Then
            lhvx = lhvx + 1
            I4 = 0
            If lhvx >= 1000 Then I4 = 4
        Else
            I4 = 4
        End If
        I4 += 1
        If I4 < 4 Then GoTo TryAgainFor4
        ' The Y search applies the same rule to ly and hy through lhvy.
        Dim I5 As Integer = 0
TryAgainFor5:
        scaledLow = ly * (lhvy * 10)
        scaledHigh = hy * (lhvy * 10)
        If scaledHigh - scaledLow < 10 Or scaledHigh = 0 Then
            lhvy = lhvy + 1
            I5 = 0
            If lhvy >= 1000 Then I5 = 4
        Else
            I5 = 4
        End If
        I5 += 1
        If I5 < 4 Then GoTo TryAgainFor5
        Dim i6 As Integer = 0
        ' Flat Z data overflows the whole-number range before the span is reached; the search
        ' then keeps the multiplier it had, as GatherHighAndLow's does.
        Try
TryAgainFor6:
            ' Z scales by powers of ten, threshold 5, with no cap. Example: lz = 0.01 and hz =
            ' 0.03 give 0..0 at lhvz 1, 1..3 (span 2) at lhvz 2, and 10..30 at lhvz 3, which is
            ' kept.
            scaledLow = lz * (10 ^ lhvz)
            scaledHigh = hz * (10 ^ lhvz)
            If scaledHigh - scaledLow < 5 Or scaledHigh = 0 Then
                lhvz = lhvz + 1
                i6 = 0
            Else
                i6 = 4
            End If
            i6 += 1
            If i6 < 4 Then GoTo TryAgainFor6
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the bounds from lstx, lsty and lstz after resetHL and derives the three multipliers.
    ''' Each axis's scaled range is recorded with updateTrack, and cx_0, cy_0 and cz_0 are set to
    ''' the middle of each range.
    ''' </summary>
    Public Sub GatherHighAndLow()
        Dim scaledLow As Integer
        Dim scaledHigh As Integer
        Dim I As Integer = 0
        resetHL()
        If ds = "," Then
            Application.CurrentCulture = New CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New CultureInfo("EN-US", True)
        End If

        For ix = 0 To lstx.LongCount - 1
            Try
                ' Empty strings are skipped. An entry that fails the implicit conversion to Double
                ' under the culture chosen above is dropped by the catch.
                If lstx(ix) <> "" Then
                    Dim tmpLoad As Double
                    tmpLoad = lstx(ix)
                    If tmpLoad > hx Then hx = tmpLoad
                    If tmpLoad < lx Then lx = tmpLoad
                End If
            Catch ex As Exception

            End Try
        Next
        For iy = 0 To lsty.LongCount - 1
            Try
                If lsty(iy) <> "" Then
                    Dim tmpLoad As Double
                    tmpLoad = lsty(iy)
                    If tmpLoad > hy Then hy = tmpLoad
                    If tmpLoad < ly Then ly = tmpLoad
                End If
            Catch ex As Exception

            End Try
        Next
        Dim nullHit As Double
        For iz = 0 To lstz.LongCount - 1
            Try
                ' Z entries equal to NullVal, in its dot or comma form, are kept out of hz and lz
                ' so the null marker does not stretch the Z range. A non-numeric entry makes CDbl
                ' throw and is skipped by the outer catch.
                If CDbl(lstz(iz)) = CStr(NullVal) Or CDbl(lstz(iz)) = CStr(NullVal).Replace(".", ",") Then
                    nullHit = 1
                Else
                    Try

                        If lstz(iz) > hz Then hz = lstz(iz)
                        If lstz(iz) < lz Then lz = lstz(iz)

                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
        Next
        Dim lstz2 As List(Of Double) = New List(Of Double)
        For iz = 0 To lstz.LongCount - 1
            Try
                lstz2.Add(lstz(iz))

            Catch ex As Exception

            End Try
        Next
        Dim avgz, czzz As Double
        Try
            avgz = lstz2.Average
            czzz = Form1.OriginZ
        Catch ex As Exception

        End Try
        lhvx = 1
        lhvy = 1
        lhvz = 1
        I = 0
        For I4 = 0 To 3
            Try
                I = I + 1
                scaledLow = lx * (lhvx * 10)
                scaledHigh = hx * (lhvx * 10)
                If scaledHigh - scaledLow < 10 Then
                    lhvx = lhvx + 1
                    I4 = 0
                    If I >= 1000 Then
                        I4 = 4
                    End If
                Else
                    I4 = 4
                End If
            Catch ex As Exception

            End Try
        Next
        ' Records the X range from the scaledLow and scaledHigh left by the last pass of the
        ' search.
        updateTrack(4, scaledLow, scaledHigh)

        I = 0
        ' Same search for Y, recorded below as track 3.
        For I5 = 0 To 3
            Try
                I = I + 1
                scaledLow = ly * (lhvy * 10)
                scaledHigh = hy * (lhvy * 10)
                If scaledHigh - scaledLow < 10 Then
                    lhvy = lhvy + 1
                    I5 = 0
                    If I >= 1000 Then
                        I5 = 4
                    End If
                Else
                    I5 = 4
                End If
            Catch ex As Exception

            End Try
        Next
        updateTrack(3, scaledLow, scaledHigh)
        Dim alz As Double
        ' A zero bound is nudged off zero so that a higher power of ten can make scaledHigh nonzero
        ' and satisfy the exit test.
        If lz = 0 Then lz = 0.000001
        If hz = 0 Then hz = 0.000001
        Try
            I = 0
            ' The Try wraps the whole loop, so an Integer overflow from a large power of ten ends
            ' the search with the exponent reached so far.
            For I6 = 0 To 3
                I = I + 1
                scaledLow = lz * (10 ^ lhvz)
                scaledHigh = hz * (10 ^ lhvz)
                If scaledHigh - scaledLow < 5 Or scaledHigh = 0 Then
                    lhvz = lhvz + 1
                    I6 = 0
                    If I >= 1000 Then
                        I6 = 4
                    End If
                Else
                    I6 = 4
                End If
            Next
        Catch ex As Exception

        End Try
        alz = hz - lz
        ' CZr keeps the Z exponent; SetTheScale later reuses lhvz for a grid size while CZr keeps
        ' this value.
        CZr = lhvz
        updateTrack(2, scaledLow, scaledHigh)
        Dim cx_00, Cy_00, cz_00 As Double
        cx_00 = cx_0
        Cy_00 = cy_0
        cz_00 = cz_0
        ' The centre of each axis replaces the earlier cx_0, cy_0 and cz_0 values.
        cx_00 = CenterPoint(hx, lx)
        Cy_00 = CenterPoint(hy, ly)
        cz_00 = CenterPoint(hz, lz)
        cx_0 = cx_00
        cy_0 = Cy_00
        cz_0 = cz_00

        ' With CheckBox2 ticked, the X and Y centres are shifted by the NumericUpDown4 and
        ' NumericUpDown3 values divided by 100000. A setting of 50 moves the centre by 0.0005; Z
        ' is not shifted.
        If Me.CheckBox2.Checked = True Then

            cx_00 = CenterPoint(hx, lx) + (Me.NumericUpDown4.Value / 100000)
            Cy_00 = CenterPoint(hy, ly) + (Me.NumericUpDown3.Value / 100000)
            cx_0 = cx_00
            cy_0 = Cy_00

        End If

    End Sub


    ''' <summary>
    ''' Stores a range under the slider number: 4 for X in tb4mn/tb4mx, 3 for Y in tb3mn/tb3mx and 2
    ''' for Z in tb2mn/tb2mx. Any other number changes nothing, and the callers' Integer ranges
    ''' widen to Long without loss.
    ''' </summary>
    Public Sub updateTrack(ByVal TrackNumber As Integer, ByVal TrackMin As Long, ByVal TrackMax As Long)


        If TrackNumber = 4 Then
            tb4mn = TrackMin
            tb4mx = TrackMax

        End If
        If TrackNumber = 2 Then
            tb2mn = TrackMin
            tb2mx = TrackMax
        End If
        If TrackNumber = 3 Then
            tb3mn = TrackMin
            tb3mx = TrackMax
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the bounds with GatherHighAndLow, then restarts the multipliers at 1 and repeats
    ''' the searches, applying X to TrackBar4 and Y to TrackBar3. When Form1.DataGridView2 has more
    ''' than one row, those sliders are instead sized by its row and column counts and IsConver is
    ''' set. Otherwise IsConver is cleared.
    ''' </summary>
    Public Sub SetTheScale()

        Dim scaledLow, scaledHigh As Integer

        GatherHighAndLow()
        lhvx = 1
        lhvy = 1
        lhvz = 1
        Try
            Dim I4 As Integer = 0
            Do
                scaledLow = lx * (lhvx * 10)
                scaledHigh = hx * (lhvx * 10)
                If scaledHigh - scaledLow < 10 Then
                    lhvx = lhvx + 1
                    I4 = 0
                    If lhvx >= 1000 Then I4 = 4
                Else
                    I4 = 4
                End If
                I4 += 1
            Loop While I4 < 4
        Catch ex As Exception

        End Try
        ' Each slider gets one extra step at both ends and starts at its maximum, so a scaled
        ' range of 4..18 becomes 3..19 with the thumb at 19.
        TrackBar4.Minimum = scaledLow - 1
        TrackBar4.Maximum = scaledHigh + 1
        TrackBar4.Value = TrackBar4.Maximum
        Try
            Dim I5 As Integer = 0
            Do
                scaledLow = ly * (lhvy * 10)
                scaledHigh = hy * (lhvy * 10)
                If scaledHigh - scaledLow < 10 Then
                    lhvy = lhvy + 1
                    I5 = 0
                    If lhvy >= 1000 Then I5 = 4
                Else
                    I5 = 4
                End If
                I5 += 1
            Loop While I5 < 4
        Catch ex As Exception

        End Try
        TrackBar3.Minimum = scaledLow - 1
        TrackBar3.Maximum = scaledHigh + 1
        TrackBar3.Value = TrackBar3.Maximum

        ' The Z result reaches TrackBar2 only inside the grid branch below.
        Try
            Dim i6 As Integer = 0
            Do
                scaledLow = lz * (10 ^ lhvz)
                scaledHigh = hz * (10 ^ lhvz)
                If scaledHigh - scaledLow < 5 Or scaledHigh = 0 Then
                    lhvz = lhvz + 1
                    i6 = 0
                Else
                    i6 = 4
                End If
                i6 += 1
            Loop While i6 < 4
        Catch ex As Exception

        End Try
        Try
            If Form1.DataGridView2.Rows.Count > 1 Then
                With Form1.DataGridView2
                    IsConver = True
                    lhvx = 1
                    lhvy = 1
                    lhvz = 1
                    ' In grid mode, the X slider runs from 2 to the row count and the Y slider
                    ' from 2 to the column count, both starting at the full size.
                    TrackBar4.Minimum = 2
                    TrackBar4.Maximum = .Rows.Count
                    TrackBar4.Value = TrackBar4.Maximum
                    TrackBar3.Minimum = 2
                    TrackBar3.Maximum = .Columns.Count
                    TrackBar3.Value = TrackBar3.Maximum
                    Dim alz As Double
                    Dim i6 As Integer = 0
                    ' This search has no Try of its own. An overflow goes to the outer catch,
                    ' which skips the TrackBar2 setup with IsConver already True.
                    Do
                        scaledLow = lz * (10 ^ lhvz)
                        scaledHigh = hz * (10 ^ lhvz)
                        If scaledHigh - scaledLow < 5 Or scaledHigh = 0 Then
                            lhvz = lhvz + 1
                            i6 = 0
                        Else
                            i6 = 4
                        End If
                        i6 += 1
                    Loop While i6 < 4
                    alz = hz - lz
                    CZr = lhvz
                    ' lhvz becomes the mean of the row and column counts after its exponent has
                    ' gone to CZr, so 100 rows and 40 columns give 70.
                    lhvz = ((.Rows.Count + .Columns.Count) / 2)
                    Try
                        TrackBar2.Minimum = scaledLow - 1
                        TrackBar2.Maximum = scaledHigh + 1

                        TrackBar2.Value = TrackBar2.Maximum

                    Catch exxx As Exception
                        ' If the scaled Z range cannot be applied, TrackBar2 falls back to 0..lhvz
                        ' + 1, which is 0..71 for that grid.
                        TrackBar2.Minimum = 0
                        TrackBar2.Maximum = lhvz + 1
                        TrackBar2.Value = TrackBar2.Maximum

                    End Try

                End With
            Else
                IsConver = False

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same slider setup as SetTheScale from the bounds already held, without gathering
    ''' them again. The grid sizes come from the two comparison grids on Form20. The X and Y
    ''' searches here have no Try, so an exception in them propagates to the caller.
    ''' </summary>
    Public Sub SetTheScaleCompare()
        Dim scaledLow, scaledHigh As Integer
        lhvx = 1
        lhvy = 1
        lhvz = 1
        Dim I4 As Integer = 0
        Do
            scaledLow = lx * (lhvx * 10)
            scaledHigh = hx * (lhvx * 10)
            If scaledHigh - scaledLow < 10 Then
                lhvx = lhvx + 1
                I4 = 0
                If lhvx >= 1000 Then I4 = 4
            Else
                I4 = 4
            End If
            I4 += 1
        Loop While I4 < 4
        TrackBar4.Minimum = scaledLow - 1
        TrackBar4.Maximum = scaledHigh + 1
        TrackBar4.Value = TrackBar4.Maximum
        Dim i5 As Integer = 0
        Do
            scaledLow = ly * (lhvy * 10)
            scaledHigh = hy * (lhvy * 10)
            If scaledHigh - scaledLow < 10 Then
                lhvy = lhvy + 1
                i5 = 0
                If lhvy >= 1000 Then i5 = 4
            Else
                i5 = 4
            End If
            i5 += 1
        Loop While i5 < 4
        TrackBar3.Minimum = scaledLow - 1
        TrackBar3.Maximum = scaledHigh + 1
        TrackBar3.Value = TrackBar3.Maximum

        Dim I6 As Integer = 0
        Try
TryAgainFor6:
            scaledLow = lz * (10 ^ lhvz)
            scaledHigh = hz * (10 ^ lhvz)
            If scaledHigh - scaledLow < 5 Or scaledHigh = 0 Then
                lhvz = lhvz + 1
                I6 = 0
            Else
                I6 = 4
            End If
            I6 += 1
            If I6 < 4 Then GoTo TryAgainFor6
        Catch ex As Exception
        End Try

        Try
            Dim DG As DataGridView

            DG = Form1.DataGridView2

            ' Two passes, Form20.DataGridView1 and then Form20.DataGridView2, each rewrite the
            ' same three sliders, so the sliders end up sized by the second grid.
            For igx = 1 To 2
                If igx = 1 Then
                    DG = Form20.DataGridView1
                End If
                If igx = 2 Then
                    DG = Form20.DataGridView2
                End If

                With DG
                    IsConver = True
                    lhvx = 1
                    lhvy = 1
                    lhvz = 1
                    TrackBar4.Minimum = 2
                    TrackBar4.Maximum = .Rows.Count
                    TrackBar4.Value = TrackBar4.Maximum
                    TrackBar3.Minimum = 2
                    TrackBar3.Maximum = .Columns.Count
                    TrackBar3.Value = TrackBar3.Maximum
                    Dim alz As Double
                    Dim ii6 As Integer = 0
' This Z search has no Try of its own. An overflow reaches the outer catch and ends both passes.
TryAgainForii6:
                    scaledLow = lz * (10 ^ lhvz)
                    scaledHigh = hz * (10 ^ lhvz)
                    If scaledHigh - scaledLow < 5 Or scaledHigh = 0 Then
                        lhvz = lhvz + 1
                        ii6 = 0
                    Else
                        ii6 = 4
                    End If
                    ii6 += 1
                    If ii6 < 4 Then GoTo TryAgainForii6

                    alz = hz - lz
                    CZr = lhvz
                    Try
                        TrackBar2.Minimum = scaledLow - 1
                        TrackBar2.Maximum = scaledHigh + 1

                        TrackBar2.Value = TrackBar2.Maximum
                    Catch exxx As Exception
                        TrackBar2.Minimum = 0
                        TrackBar2.Maximum = lhvz + 1
                        TrackBar2.Value = TrackBar2.Maximum

                    End Try

                End With
            Next igx

        Catch ex As Exception

        End Try
    End Sub


End Class
