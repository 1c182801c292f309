' Loads two height grids for comparison, and fills empty heights in a grid from the cells around
' them. LoadMeshIntoFromOpenCOMPARE reads each grid from its table into the shared lstx, lsty and
' lstz lists. It keeps each grid in the 3 and 4 copy lists, then joins them so the bounds, center
' and scales cover both grids. The Look and LastResort methods fill an entry of the flat list
' lstz2 from entries 1 and rc places away. The methods ending in 2 do the same on the cells of the
' dtmm table. Each fill method first sets the application culture from ds, and swallows any error,
' which leaves the cell unchanged.
Imports System.Drawing.Imaging
Imports System.Threading


Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both grids are read the same way. Row 0 holds the y headings from column 1 on, column 0
    ''' holds one x per row from row 1 on, and the other cells are heights added row by row to lstz.
    ''' A table of 3 rows and 4 columns therefore gives 2 x values, 3 y values and 6 heights.
    ''' </summary>
    Public Sub LoadMeshIntoFromOpenCOMPARE()
        PerformDefaultLoadConvert()
        Dim cy_1Offset, cx_0Offset, cz_0Offset, CenterAdjustY, cx_0Center, cz_0Center As Double

        Try 'to line it all up better
            lstx.Clear()
            lsty.Clear()
            lstz.Clear()

            For x = 1 To Form20.CPdt1.Rows.Count - 1
                lstx.Add(Form20.CPdt1.Rows(x)(0))
                For y = 1 To Form20.CPdt1.Columns.Count - 1
                    If x = 1 Then
                        lsty.Add(Form20.CPdt1.Rows(0)(y).ToString)
                    End If
                    ' A cell past the end of a shorter pasted row is DBNull and goes in as "".
                    lstz.Add(Form20.CPdt1.Rows(x)(y).ToString)
                Next
            Next

            ' The thread is joined at once, so GatherHighAndLow finishes before AdjustTheTracks
            ' and CenterPoint read the bounds it sets, and the caller waits as if the call were
            ' direct.
            Dim th As New Thread(AddressOf GatherHighAndLow)
            th.Start()
            th.Join()
            AdjustTheTracks()

            ' The first grid is copied here because lstx, lsty and lstz are cleared and reused for
            ' the second grid below. The copies of an earlier comparison are dropped first.
            lstx3.Clear()
            lsty3.Clear()
            lstz3.Clear()
            lstx3.AddRange(lstx)
            lsty3.AddRange(lsty)
            lstz3.AddRange(lstz)

            Dim ex3 As Double = cx_0
            Dim why3 As Double = cy_0
            Dim ZZZ3 As Double = cz_0
            ' The starting values taken from cx_0, cy_0 and cz_0 are replaced straight away by
            ' CenterPoint of each axis's high and low bound.
            ex3 = CenterPoint(hx, lx)
            why3 = CenterPoint(hy, ly)
            ZZZ3 = CenterPoint(hz, lz)
            cx_0 = ex3
            cy_0 = why3
            cz_0 = ZZZ3

            ' tc counts the first grid's x entries and is set again after the merge below.
            tc = lstx.Count

        Catch ex As Exception

        End Try


        ' The quarter span uses hy and ly of the first grid, because GatherHighAndLow has not yet
        ' seen the second. With hy = 100 and ly = 20, every y heading of the second grid moves up
        ' by 20. If the first block failed, these are whatever bounds were held before.
        CenterAdjustY = (hy - ly) * 0.25
        ' With these offsets at zero, the second grid's x values and heights go in unchanged, and
        ' only its y headings move.
        cx_0Offset = 0.0
        cy_1Offset = 0.0
        cz_0Offset = 0.0

        cx_0Center = cx_0
        cy_1Offset = cy_0
        cz_0Center = cz_0

        Try 'to line it all up better
            lstx.Clear()
            lsty.Clear()
            lstz.Clear()

            For x = 1 To Form20.CPdt2.Rows.Count - 1
                lstx.Add(Form20.CPdt2.Rows(x)(0) + cx_0Offset)
                For y = 1 To Form20.CPdt2.Columns.Count - 1
                    ' A cell that fails to convert is kept as an empty height, so the later heights
                    ' stay in their places, and the loop goes on with the next cell.
                    Try
                        If x = 1 Then
                            ' A heading is added only while the first data row is read, so lsty
                            ' gets one entry per column, as it does for the first grid.
                            lsty.Add(Form20.CPdt2.Rows(0)(y) + CenterAdjustY)
                        End If
                        lstz.Add(Form20.CPdt2.Rows(x)(y) - cz_0Offset)
                    Catch ex As Exception
                        lstz.Add("")
                    End Try

                Next
            Next

            ' The second grid is saved in the 4 lists before lstx, lsty and lstz are rebuilt as
            ' the first grid followed by the second.
            lstx4.Clear()
            lsty4.Clear()
            lstz4.Clear()
            lstx4.AddRange(lstx)
            lsty4.AddRange(lsty)
            lstz4.AddRange(lstz)

            lstx.Clear()
            lsty.Clear()
            lstz.Clear()

            ' After this join, entries past the first grid's counts belong to the second grid, and
            ' GatherHighAndLow then finds the bounds over both grids.
            lstx.AddRange(lstx3)
            lstx.AddRange(lstx4)
            lsty.AddRange(lsty3)
            lsty.AddRange(lsty4)
            lstz.AddRange(lstz3)
            lstz.AddRange(lstz4)

            Dim th As New Thread(AddressOf GatherHighAndLow)
            th.Start()
            th.Join()
            AdjustTheTracks()

            Dim ex3 As Double = cx_0
            Dim why3 As Double = cy_0
            Dim ZZZ3 As Double = cz_0
            ex3 = CenterPoint(hx, lx)
            why3 = CenterPoint(hy, ly)
            ZZZ3 = CenterPoint(hz, lz)
            cx_0 = ex3
            cy_0 = why3
            cz_0 = ZZZ3

            ' tc now counts the merged x list plus lstxT.
            tc = lstx.Count + lstxT.Count

        Catch ex As Exception

        End Try

        ' The repaint and the scale and colour routines run only after the merged bounds and
        ' center are final, and they run even if either block above failed.
        GlControl1.Invalidate()

        SetTheScale()
        SetTheScaleCompare()
        RunColorDGV()
    End Sub
    ''' <summary>
    ''' Sets lstz2(curentcell) to the mean of the entry just before it and the entry rc places after
    ''' it, rounded to 10 decimals; "2.5" and "3.5" give 3. An empty neighbour leaves the cell as it
    ''' is. An index outside the list raises an error that the Catch swallows.
    ''' </summary>
    Public Sub LookRU(ByVal rc As Long, ByVal cc As Long, ByVal curentcell As Long) ', Hf = How Far out to Look
        ' The culture follows ds so that CDbl reads the decimal mark the heights were written
        ' with. It stays set for the application after the call returns.
        If ds = "," Then
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New Globalization.CultureInfo("EN-US", True)
        End If

        Try
            Dim idL As String = lstz2(curentcell - 1)
            Dim idR As String = lstz2(curentcell + rc)
            If idR = "" Then Exit Sub 'end of the line
            If idL = "" Then Exit Sub 'no cell 
            lstz2(curentcell) = Math.Round(((CDbl(idL) + CDbl(idR)) / 2), 10)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Averages as LookRU does, but the second neighbour is rc places before the cell.
    ''' </summary>
    Public Sub LookLU(ByVal rc As Long, ByVal cc As Long, ByVal curentcell As Long) ', Hf = How Far out to Look
        If ds = "," Then
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New Globalization.CultureInfo("EN-US", True)
        End If

        Try
            Dim idL As String = lstz2(curentcell - 1)
            Dim idR As String = lstz2(curentcell - rc)
            If idR = "" Then Exit Sub 'end of the line
            If idL = "" Then Exit Sub 'no cell 

            lstz2(curentcell) = Math.Round(((CDbl(idL) + CDbl(idR)) / 2), 10)
        Catch ex As Exception

        End Try

    End Sub
    Public Sub LookUD(ByVal rc As Long, ByVal cc As Long, ByVal curentcell As Long)

    End Sub

    ''' <summary>
    ''' Empties the working, second and current lists. The 3 and 4 copies from a comparison, and
    ''' SurfX and SurfY, are kept.
    ''' </summary>
    Public Sub ClearTheListNums()

        lstx.Clear()
        lsty.Clear()
        lstz.Clear()

        lstx2.Clear()
        lsty2.Clear()
        lstz2.Clear()

        lstxCUR.Clear()
        lstyCUR.Clear()
        lstzCUR.Clear()

    End Sub

    ''' <summary>
    ''' Builds the sorted axis values from the distinct strings in lstx and lsty, so after a
    ''' comparison they cover the headings of both grids.
    ''' </summary>
    Public Sub MakeTheseSurfaces()
        SurfX.Clear()
        SurfY.Clear()

        ' Distinct values are sorted as numbers, so "9" comes before "10".
        Dim q1 As List(Of String) = lsty.Distinct.ToList
        Dim q2 As List(Of String) = lstx.Distinct.ToList
        ' Val reads the leading number once ds is turned into a dot, so "2,5" with ds "," sorts as
        ' 2.5, and text without a leading number sorts as 0. Strings that are equal in value but
        ' written differently, such as "1" and "1.0", stay separate entries.
        Dim byNumber As Comparison(Of String) = Function(a, b) Val(a.Replace(ds, ".")).CompareTo(Val(b.Replace(ds, ".")))
        q1.Sort(byNumber)
        q2.Sort(byNumber)
        SurfX = q2
        SurfY = q1
    End Sub

    ''' <summary>
    ''' Averages the entry just after the cell with the entry rc places after it.
    ''' </summary>
    Public Sub LookDR(ByVal rc As Long, ByVal cc As Long, ByVal curentcell As Long) 'Di = How Direct to Look, Hf = How Far out to Look

        If ds = "," Then
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New Globalization.CultureInfo("EN-US", True)
        End If

        Try
            Dim idL As String = lstz2(curentcell + 1)
            Dim idR As String = lstz2(curentcell + rc)
            If idR = "" Then Exit Sub 'end of the line
            If idL = "" Then Exit Sub 'no cell 

            lstz2(curentcell) = Math.Round(((CDbl(idL) + CDbl(idR)) / 2), 10)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Averages the entries rc places before and rc places after, which gives the cell the mean of
    ''' two neighbours on either side of it.
    ''' </summary>
    Public Sub LookLR(ByVal rc As Long, ByVal cc As Long, ByVal curentcell As Long) 'Di = How Direct to Look, Hf = How Far out to Look

        If ds = "," Then
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New Globalization.CultureInfo("EN-US", True)
        End If
        Try
            Dim idL As String = lstz2(curentcell - rc)
            Dim idR As String = lstz2(curentcell + rc)
            If idR = "" Then Exit Sub 'end of the line
            If idL = "" Then Exit Sub 'no cell 

            lstz2(curentcell) = Math.Round(((CDbl(idL) + CDbl(idR)) / 2), 10)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Averages the entry just after the cell with the entry rc places before it.
    ''' </summary>
    Public Sub LookDL(ByVal rc As Long, ByVal cc As Long, ByVal curentcell As Long)

        If ds = "," Then
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New Globalization.CultureInfo("EN-US", True)
        End If
        Try
            Dim idLo As String = lstz2(curentcell + 1)
            Dim idRo As String = lstz2(curentcell - rc)

            If idRo = "" Then Exit Sub 'end of the line
            If idLo = "" Then Exit Sub 'no cell 

            lstz2(curentcell) = Math.Round(((CDbl(idLo) + CDbl(idRo)) / 2), 10)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies a value instead of averaging two. The first non-empty value among the entries rc
    ''' before, 1 after, 1 before and rc after, in that order, goes into the cell. If all four are
    ''' empty, the cell stays empty.
    ''' </summary>
    Public Sub LastResort(ByVal rc As Long, ByVal cc As Long, ByVal curentcell As Long)

        If ds = "," Then
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New Globalization.CultureInfo("EN-US", True)
        End If
        Try
            ' All four entries are read before any test, so one index outside the list ends the
            ' method through the Catch, even when another neighbour holds a value.
            Dim idLDo As String = lstz2(curentcell + 1)
            Dim idRDo As String = lstz2(curentcell - rc)

            Dim idLUp As String = lstz2(curentcell - 1)
            Dim idRUp As String = lstz2(curentcell + rc)

            If idRDo = "" Then
                If idLDo = "" Then
                    If idLUp = "" Then
                        If idRUp = "" Then
                            Exit Sub
                        Else
                            lstz2(curentcell) = idRUp
                        End If
                    Else
                        lstz2(curentcell) = idLUp
                    End If
                Else
                    lstz2(curentcell) = idLDo
                End If
            Else
                lstz2(curentcell) = idRDo
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Each search loop ends on its first pass, so Rv is only ever 1. The search fails when rc is 1
    ''' or when rc + 1 reaches the count of lstx2. Otherwise BoZs is the entry after curentcell and
    ''' ToZs the entry before it.
    ''' </summary>
    Public Sub LastResortr(ByVal rc As Long, ByVal cc As Long, ByVal curentcell As Long)

        If ds = "," Then
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New Globalization.CultureInfo("EN-US", True)
        End If
        Try
            Dim ToRs, BoRs As Long
            Dim ToZs, BoZs As Double

            Dim LkUd As Boolean = False
            Dim s1 As String = ""
            For Rv As Long = 1 To lstx2.LongCount - 1
                If rc - Rv = 0 Then
                    LkUd = False
                    Exit For
                End If
                If rc + Rv >= lstx2.LongCount Then
                    LkUd = False
                    Exit For
                End If

                LkUd = True
                BoRs = Rv
                ' An empty or non-numeric entry fails the conversion to Double and ends the method
                ' through the Catch.
                BoZs = lstz2(curentcell + Rv)
                Exit For
            Next
            If Not LkUd Then Exit Sub
            LkUd = False
            For Rv As Integer = 1 To lstx2.LongCount - 1
                If rc - Rv = 0 Then
                    LkUd = False
                    Exit For
                End If
                If rc + Rv >= lstx2.LongCount Then
                    LkUd = False
                    Exit For
                End If

                LkUd = True
                ToRs = Rv
                ToZs = lstz2(curentcell - Rv)
                Exit For
            Next
            If Not LkUd Then Exit Sub

            ' With ToRs and BoRs both 1, YY runs once as 1 and ToBo is the midpoint; ToZs = 4 and
            ' BoZs = 6 give Op = 2 and 4 + 2 * (1 / 2) = 5.
            For YY As Long = ToRs To BoRs
                Dim ToBo As Double = 0
                Dim Op As Double = 0
                ' Op is spread evenly over the ToRs + BoRs steps between the two neighbours.
                If BoZs > ToZs Then
                    Op = BoZs - ToZs
                    ToBo = ToZs + Op * (YY / (ToRs + BoRs))
                ElseIf BoZs < ToZs Then
                    Op = ToZs - BoZs
                    ToBo = ToZs - Op * (YY / (ToRs + BoRs))
                Else
                    ToBo = BoZs
                End If

                ' The result goes to index lstx2.LongCount * cc + YY, not to curentcell; with 50
                ' entries in lstx2 and cc = 3, that is index 151.
                lstz2((lstx2.LongCount * cc) + YY) = ToBo
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Table form of the Look methods. The dtmm cell at row rc, column cc gets the mean of the cell
    ''' above it and the cell to its right, stored as text with ds as the decimal mark.
    ''' </summary>
    Public Sub LookRU2(ByVal rc As Long, ByVal cc As Integer, ByVal curentcell As String) ', Hf = How Far out to Look
        If ds = "," Then
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New Globalization.CultureInfo("EN-US", True)
        End If
        Try
            ' A DBNull cell, or a row or column outside the table, raises an error that is caught,
            ' so the cell keeps its value.
            Dim idR As String = dtmm.Rows(rc - 1)(cc)
            Dim idL As String = dtmm.Rows(rc)(cc + 1)
            If idL = "" Then Exit Sub 'end of the line
            If idR = "" Then Exit Sub 'no cell 
            ' Under de-DE, CDbl reads the comma directly. Otherwise commas become dots first, so
            ' "1,5" is read as 1.5 rather than a grouped 15. CStr writes in the current culture
            ' and the dot is swapped for ds; "1,5" and "2" with ds "," give "1,75".
            If System.Globalization.CultureInfo.CurrentCulture.Name = "de-DE" Then
                dtmm.Rows(rc)(cc) = CStr(Math.Round(((CDbl(idR) + CDbl(idL)) / 2), 10)).Replace(".", ds)
            Else
                dtmm.Rows(rc)(cc) = CStr(Math.Round(((CDbl(idR.Replace(",", ".")) + CDbl(idL.Replace(",", "."))) / 2), 10)).Replace(".", ds)
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Averages the cell above and the cell to the left.
    ''' </summary>
    Public Sub LookLU2(ByVal rc As Long, ByVal cc As Integer, ByVal curentcell As String) ', Hf = How Far out to Look
        If ds = "," Then
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New Globalization.CultureInfo("EN-US", True)
        End If
        Try
            Dim idR As String = dtmm.Rows(rc - 1)(cc)
            Dim idL As String = dtmm.Rows(rc)(cc - 1)
            If idL = "" Then Exit Sub 'end of the line
            If idR = "" Then Exit Sub 'no cell 
            If System.Globalization.CultureInfo.CurrentCulture.Name = "de-DE" Then
                dtmm.Rows(rc)(cc) = CStr(Math.Round(((CDbl(idR) + CDbl(idL)) / 2), 10)).Replace(".", ds)
            Else
                dtmm.Rows(rc)(cc) = CStr(Math.Round(((CDbl(idR.Replace(",", ".")) + CDbl(idL.Replace(",", "."))) / 2), 10)).Replace(".", ds)
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Averages the cells directly above and below, so the first and last rows cannot be filled and
    ''' leave the cell through the Catch.
    ''' </summary>
    Public Sub LookUD2(ByVal rc As Long, ByVal cc As Integer, ByVal curentcell As String)
        If ds = "," Then
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New Globalization.CultureInfo("EN-US", True)
        End If
        Try
            Dim idU As String = dtmm.Rows(rc - 1)(cc)
            Dim idD As String = dtmm.Rows(rc + 1)(cc)
            If idU = "" Then Exit Sub 'end of the line
            If idD = "" Then Exit Sub 'no cell 
            If System.Globalization.CultureInfo.CurrentCulture.Name = "de-DE" Then
                dtmm.Rows(rc)(cc) = CStr(Math.Round(((CDbl(idD) + CDbl(idU)) / 2), 10)).Replace(".", ds)
            Else
                dtmm.Rows(rc)(cc) = CStr(Math.Round(((CDbl(idD.Replace(",", ".")) + CDbl(idU.Replace(",", "."))) / 2), 10)).Replace(".", ds)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Averages the cell below and the cell to the right.
    ''' </summary>
    Public Sub LookDR2(ByVal rc As Long, ByVal cc As Integer, ByVal curentcell As String) 'Di = How Direct to Look, Hf = How Far out to Look

        If ds = "," Then
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New Globalization.CultureInfo("EN-US", True)
        End If
        Try
            Dim idL As String = dtmm.Rows(rc + 1)(cc)
            Dim idR As String = dtmm.Rows(rc)(cc + 1)
            If idR = "" Then Exit Sub 'end of the line
            If idL = "" Then Exit Sub 'no cell 
            If System.Globalization.CultureInfo.CurrentCulture.Name = "de-DE" Then
                dtmm.Rows(rc)(cc) = CStr(Math.Round(((CDbl(idL) + CDbl(idR)) / 2), 10)).Replace(".", ds)
            Else
                dtmm.Rows(rc)(cc) = CStr(Math.Round(((CDbl(idL.Replace(",", ".")) + CDbl(idR.Replace(",", "."))) / 2), 10)).Replace(".", ds)
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Averages the cells to the left and right in the same row.
    ''' </summary>
    Public Sub LookLR2(ByVal rc As Long, ByVal cc As Integer, ByVal curentcell As String) 'Di = How Direct to Look, Hf = How Far out to Look

        If ds = "," Then
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New Globalization.CultureInfo("EN-US", True)
        End If
        Try
            Dim idL As String = dtmm.Rows(rc)(cc - 1)
            Dim idR As String = dtmm.Rows(rc)(cc + 1)
            If idR = "" Then Exit Sub 'end of the line
            If idL = "" Then Exit Sub 'no cell 
            If System.Globalization.CultureInfo.CurrentCulture.Name = "de-DE" Then
                dtmm.Rows(rc)(cc) = CStr(Math.Round(((CDbl(idL) + CDbl(idR)) / 2), 10)).Replace(".", ds)
            Else
                dtmm.Rows(rc)(cc) = CStr(Math.Round(((CDbl(idL.Replace(",", ".")) + CDbl(idR.Replace(",", "."))) / 2), 10)).Replace(".", ds)
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Averages the cell below and the cell to the left.
    ''' </summary>
    Public Sub LookDL2(ByVal rc As Long, ByVal cc As Integer, ByVal curentcell As String)

        If ds = "," Then
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE", True)
        Else
            Application.CurrentCulture = New Globalization.CultureInfo("EN-US", True)
        End If
        Try
            Dim idLo As String = dtmm.Rows(rc + 1)(cc)
            Dim idRo As String = dtmm.Rows(rc)(cc - 1)

            If idRo = "" Then Exit Sub 'end of the line
            If idLo = "" Then Exit Sub 'no cell 


            If System.Globalization.CultureInfo.CurrentCulture.Name = "de-DE" Then
                dtmm.Rows(rc)(cc) = CStr(Math.Round(((CDbl(idLo) + CDbl(idRo)) / 2), 10)).Replace(".", ds)
            Else
                dtmm.Rows(rc)(cc) = CStr(Math.Round(((CDbl(idLo.Replace(",", ".")) + CDbl(idRo.Replace(",", "."))) / 2), 10)).Replace(".", ds)
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
