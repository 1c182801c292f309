' Builds a regular Y-by-X grid of Z values from parallel X, Y and Z lists on a background worker,
' and wires the chart window's menus, combo boxes, track bars and buttons to the OpenGL view. The
' worker first gathers the distinct rounded X and Y values into lstx2 and lsty2. When AutoReduce
' is on, it divides the coordinates by growing powers of ten until both axes have fewer than 225
' values, and it can also fill wide gaps. It then walks the Y-by-X cells and appends one Z text,
' or an empty string, per cell to lstz2. Results and failures leave the worker only through shared
' fields such as String1ToSend, Int1ToSend, WayToFreakinSmall and CancelBGW14, and through
' UpdateTheProgressBarLines. Most menu handlers keep a group of items checked like radio buttons,
' store the choice in a field or on Form1, and call GlControl1.Invalidate so the view repaints
' with the new setting.
Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the worker thread with Form1 as its argument. The Do loop clears and rebuilds both
    ''' axis lists on every pass, so values from an earlier, less reduced pass never linger. The
    ''' later cell loop depends on lstx2, lsty2 and DevisBy all describing the same reduction.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        ' The options are read from the window the user sees, passed in by RunWorkerAsync.
        Dim Form1 As Form1 = e.Argument
        ' The String and Int ...ToSend fields carry status text and percentages out of the worker;
        ' they are overwritten stage by stage.
        String1ToSend = "Sorting Data..."
        String2ToSend = "Preparing data for processing. Stage 1 of 2."
        Dim NewX As Double
        Dim NewY As Double
        Dim Found As Boolean = False
        ' Both flags are cleared before the run; the size checks after the loop set one of them
        ' when the grid cannot be built.
        WayToFreakinBig = False
        WayToFreakinSmall = False
        Dim Reduction As Integer = 0
        ' Each pass divides every coordinate by 10 ^ Reduction before rounding to RndVal places,
        ' which merges nearby values. With RndVal of 1, 123.1 and 123.3 stay distinct at Reduction
        ' 0 but both become 12.3 at Reduction 1.
        Do

            lsty2.Clear()
            lstx2.Clear()
            ' Application.CurrentCulture sets the culture of the thread running this handler, so
            ' the implicit string-to-Double conversions below follow it: de-DE reads a comma as
            ' the decimal mark, EN-US reads a dot.
            If ds = "," Then
                System.Windows.Forms.Application.CurrentCulture = New System.Globalization.CultureInfo("de-DE", True)
            Else
                System.Windows.Forms.Application.CurrentCulture = New System.Globalization.CultureInfo("EN-US", True)
            End If

            Try

                ' Collects the distinct rounded X values in first-seen order. The inner scan is
                ' linear, so the pass costs about the number of raw points times the number of
                ' distinct values. An exception ends the scan and keeps what was gathered up to
                ' that point.
                For x = 0 To lstx.Count - 1

                    ' VB's / is floating division, so 50 points done out of 200 gives 25 percent.
                    Int1ToSend = ((x / lstx.Count) * 100)
                    Found = False
                    If System.Globalization.CultureInfo.CurrentCulture.Name = "de-DE" Then
                        ' This branch is taken when ds is a comma, so the raw entry converts
                        ' directly under the comma-reading culture.
                        NewX = lstx(x)
                        If Reduction > 0 Then NewX = NewX / (10 ^ Reduction)

                        For XX As Integer = 0 To lstx2.Count - 1
                            Found = False
                            If Math.Round(NewX, RndVal) = lstx2(XX) Then
                                Found = True
                                Exit For
                            End If
                        Next

                        If Not Found Then
                            lstx2.Add(Math.Round(NewX, RndVal))
                        End If
                    Else

                        ' Any ds character becomes a dot before the implicit conversion, matching
                        ' the EN-US decimal mark.
                        NewX = lstx(x).Replace(ds, ".")

                        If Reduction > 0 Then NewX = NewX / (10 ^ Reduction)

                        For XX As Integer = 0 To lstx2.Count - 1
                            Found = False
                            If Math.Round(NewX, RndVal) = lstx2(XX) Then
                                Found = True
                                Exit For
                            End If
                        Next

                        If Not Found Then
                            lstx2.Add(Math.Round(NewX, RndVal))
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try

            Try


                ' Same distinct-value pass for Y, using the same Reduction and RndVal so both axes
                ' are merged on the same scale.
                For y = 0 To lsty.Count - 1
                    Found = False
                    Int1ToSend = ((y / lsty.Count) * 100)
                    If System.Globalization.CultureInfo.CurrentCulture.Name = "de-DE" Then
                        NewY = lsty(y)
                        If Reduction > 0 Then NewY = NewY / (10 ^ Reduction)
                        For YY As Integer = 0 To lsty2.Count - 1
                            If Math.Round(NewY, RndVal) = lsty2(YY) Then
                                Found = True
                                Exit For
                            End If
                        Next
                        If Not Found Then lsty2.Add(Math.Round(NewY, RndVal))
                    Else
                        NewY = lsty(y).Replace(ds, ".")
                        If Reduction > 0 Then NewY = NewY / (10 ^ Reduction)
                        For YY As Integer = 0 To lsty2.Count - 1
                            If Math.Round(NewY, RndVal) = lsty2(YY) Then
                                Found = True
                                Exit For
                            End If
                        Next
                        If Not Found Then lsty2.Add(Math.Round(NewY, RndVal))
                    End If

                Next
            Catch ex As Exception

            End Try

            ' Form1's radio buttons choose which axes are sorted ascending: RadioButton6 sorts
            ' both, RadioButton3 only X and RadioButton4 only Y. With none of them checked, both
            ' lists keep first-seen order.
            If Form1.RadioButton6.Checked Then
                lstx2.Sort()
                lsty2.Sort()

            ElseIf Form1.RadioButton3.Checked Then
                lstx2.Sort()

            ElseIf Form1.RadioButton4.Checked Then
                lsty2.Sort()

            End If

            ' This fills gaps in the axes. Spacing is measured on sorted copies so each gap is
            ' between true neighbours. Each axis's average spacing is its total span divided by its
            ' number of gaps. A gap wider than 1.25 times that average gets Round(gap / average) new
            ' values, stepping by the average from the lower neighbour. For X = 0,1,2,3,4,7 the
            ' average is 7/5 = 1.4. The gap of 3 exceeds 1.75, so Round(2.14) = 2 values, 5.4 and
            ' 6.8, are added.
            If TheoPoint Then
                ' Filler values are appended to lstx2 and lsty2 while the loops below read these
                ' separate copies, so the appends never shift the neighbours being compared.
                Dim GlPointsX2Work As New List(Of Double)
                Dim GlPointsY2Work As New List(Of Double)

                GlPointsX2Work.AddRange(lstx2)
                GlPointsY2Work.AddRange(lsty2)
                GlPointsX2Work.Sort()
                GlPointsY2Work.Sort()
                resetHL2()
                GatherHighAndLow2()
                Dim XiCount As Integer = GlPointsX2Work.Count - 1
                Dim YiCount As Integer = GlPointsY2Work.Count - 1


                Dim DifferenceListING As New List(Of Double)

                Dim ActualAvXDist As Double = -10000000000000000
                Dim ActualAvYDist As Double = -10000000000000000
                Dim WorkingTotalX As Double = 0
                Dim WorkingTotalY As Double = 0

                For I As Integer = 1 To XiCount

                    Dim CurrValX1 As Double = GlPointsX2Work(I - 1)
                    Dim CurrValX2 As Double = GlPointsX2Work(I)

                    DifferenceListING.Add(CurrValX2 - CurrValX1)

                    WorkingTotalX = WorkingTotalX + (CurrValX2 - CurrValX1)
                Next


                ' With a single X value the gap count is zero and 0 / 0 gives NaN. Every
                ' comparison against NaN is false, so no X filler is added in that case.
                ActualAvXDist = WorkingTotalX / DifferenceListING.Count

                ActualAvYDist = -100000000000000
                WorkingTotalY = 0

                For I As Integer = 1 To YiCount

                    Dim CurrValY1 As Double = GlPointsY2Work(I - 1)
                    Dim CurrValY2 As Double = GlPointsY2Work(I)

                    DifferenceListING.Add(CurrValY2 - CurrValY1)

                    WorkingTotalY = WorkingTotalY + (CurrValY2 - CurrValY1)
                Next

                ' YiCount equals the number of Y gaps, so this is the plain Y average. The Y
                ' differences also land in DifferenceListING, but the X average has already been
                ' taken by then.
                ActualAvYDist = WorkingTotalY / YiCount

                For I As Integer = 1 To XiCount

                    Dim CurrValX1 As Double = GlPointsX2Work(I - 1)
                    Dim CurrValX2 As Double = GlPointsX2Work(I)

                    If CurrValX2 - CurrValX1 > ActualAvXDist * 1.25 Then
                        ' Math.Round defaults to banker's rounding, so a gap of exactly 2.5
                        ' averages gives 2 filler values, as does a gap of 1.5 averages.
                        Dim newValueCount As Double = Math.Round((CurrValX2 - CurrValX1) / ActualAvXDist)
                        For II As Double = 1 To newValueCount
                            lstx2.Add(CurrValX1 + (ActualAvXDist * II))
                        Next
                    End If

                Next

                For I As Integer = 1 To YiCount

                    Dim CurrValY1 As Double = GlPointsY2Work(I - 1)
                    Dim CurrValY2 As Double = GlPointsY2Work(I)

                    If CurrValY2 - CurrValY1 > ActualAvYDist * 1.25 Then
                        Dim newValueCount As Double = Math.Round((CurrValY2 - CurrValY1) / ActualAvYDist)
                        For II As Double = 1 To newValueCount
                            lsty2.Add(CurrValY1 + (ActualAvYDist * II))
                        Next
                    End If

                Next


                ' Sorted again under the same radio choice, because the filler values were
                ' appended at the ends of the lists.
                If Form1.RadioButton6.Checked Then
                    lstx2.Sort()
                    lsty2.Sort()

                ElseIf Form1.RadioButton3.Checked Then
                    lstx2.Sort()

                ElseIf Form1.RadioButton4.Checked Then
                    lsty2.Sort()

                End If

            End If

            ' DevisBy records the reduction the current lists were built with. If the loop stops
            ' because Reduction has passed 10, DevisBy stays at 10.
            DevisBy = Reduction

            If AutoReduce Then
                ' Either axis reaching 225 distinct values starts another pass one power of ten
                ' coarser. The loop condition allows Reductions 0 through 10, so at most 11 passes
                ' run.
                If lstx2.Count >= 225 Or lsty2.Count >= 225 Then
                    Reduction = Reduction + 1
                Else
                    Exit Do
                End If
            Else
                ' Without AutoReduce only one pass runs, and it runs at Reduction 0.
                DevisBy = 0
                Exit Do
            End If

        Loop While Reduction <= 10

        Dim XC As Integer
        Dim YC As Integer

        Try

            XC = lstx2.Count
            YC = lsty2.Count

            ' A grid needs at least 3 distinct values on each axis. With fewer, WayToFreakinSmall
            ' is set, CancelBGW14 is raised and cancellation is requested before any cell is
            ' built.
            If XC < 3 Or YC < 3 Then
                WayToFreakinSmall = True
                CancelBGW14 = True
                BackgroundWorker2.CancelAsync()
                Exit Sub
            End If
        Catch ex As Exception
            ' An exception while checking the counts is reported through WayToFreakinBig instead,
            ' followed by the same cancellation steps.
            WayToFreakinBig = True
            CancelBGW14 = True
            BackgroundWorker2.CancelAsync()
            Exit Sub
        End Try

        ' CLng on the first factor makes the whole product Long. A 224 by 224 grid over 50,000
        ' points gives 2,508,800,000, which would overflow Integer.
        Dim UpTo As Long = (CLng(lsty2.Count) * lstx2.Count) * lstz.Count
        Dim UpToNow As Long = 0


        ' Y is the outer loop and X the inner, so cell (XX, YY) is stored at index YY *
        ' lstx2.Count + XX; with 4 X values, cell (1, 2) lands at index 9. For each cell the raw
        ' points are scanned until the first one whose reduced, rounded X and Y equal that cell's
        ' axis values. Later points at the same cell are ignored.
        For YY As Integer = 0 To lsty2.Count - 1

            For XX As Integer = 0 To lstx2.Count - 1

                For zz As Integer = 0 To lstz.Count - 1 Step 1

                    ' Raw coordinates are divided by the same power of ten used to build lstx2 and
                    ' lsty2, so their rounded values line up with the axis entries.
                    Dim RedVal As Integer = DevisBy
                    ' zv is reset for every raw point checked, so a cell with no matching point
                    ' stores an empty string.
                    zv = ""
                    Found = False


                    Dim CurrentY As Double
                    Dim CurrentX As Double

                    ' Cancellation is honoured only when CancelBGW14 is set and the worker reports
                    ' a pending request. The progress fields are then cleared, and e.Cancel makes
                    ' RunWorkerCompleted see the run as cancelled.
                    If CancelBGW14 = True Then
                        If BackgroundWorker2.CancellationPending Then
                            String1ToSend = ""
                            String2ToSend = ""
                            Int1ToSend = 0
                            Int2ToSend = 0
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If

                    If System.Globalization.CultureInfo.CurrentCulture.Name = "de-DE" Then
                        ' The zz index selects the X, Y and Z entries alike, so lstx, lsty and
                        ' lstz must be the same length and aligned point by point.
                        CurrentY = lsty(zz)
                        If RedVal > 0 Then CurrentY = CurrentY / (10 ^ RedVal)

                        CurrentX = lstx(zz)
                        If RedVal > 0 Then CurrentX = CurrentX / (10 ^ RedVal)

                        If Math.Round(CurrentX, RndVal) = lstx2(XX) And Math.Round(CurrentY, RndVal) = lsty2(YY) Then

                            Found = True

                            If System.Globalization.CultureInfo.CurrentCulture.Name = "de-DE" Then

                                ' A Z entry equal to NullVal, either as text or as a number,
                                ' becomes an empty cell. Any other value is rounded to RndVal
                                ' places and turned into text by the current culture when it is
                                ' assigned to zv.
                                If lstz(zz) = CStr(NullVal) Or CDbl(lstz(zz)) = NullVal Then
                                    zv = ""
                                Else
                                    zv = Math.Round(CDbl(lstz(zz)), RndVal)
                                End If
                            Else

                                If lstz(zz) = CStr(NullVal) Or CDbl(lstz(zz)) = CDbl(CStr(NullVal).Replace(".", ",")) Then
                                    zv = ""
                                Else
                                    zv = Math.Round(CDbl(lstz(zz).Replace(ds, ".")), RndVal)
                                End If

                            End If

                        End If

                    Else
                        ' On the EN-US path, ds characters in each coordinate become dots before
                        ' conversion; the same reduction and cell match then follow.
                        CurrentY = lsty(zz).Replace(ds, ".")
                        If RedVal > 0 Then CurrentY = CurrentY / (10 ^ RedVal)
                        CurrentX = lstx(zz).Replace(ds, ".")
                        If RedVal > 0 Then CurrentX = CurrentX / (10 ^ RedVal)

                        If Math.Round(CurrentX, RndVal) = lstx2(XX) And Math.Round(CurrentY, RndVal) = lsty2(YY) Then

                            Found = True

                            If System.Globalization.CultureInfo.CurrentCulture.Name = "de-DE" Then

                                If lstz(zz) = CStr(NullVal) Or CDbl(lstz(zz)) = NullVal Then
                                    zv = ""
                                Else
                                    zv = Math.Round(CDbl(lstz(zz)), RndVal)
                                End If
                            Else

                                ' Here the Z text also has ds swapped for a dot before the numeric
                                ' NullVal comparison and the rounding.
                                If lstz(zz) = CStr(NullVal) Or CDbl(lstz(zz).Replace(ds, ".")) = NullVal Then
                                    zv = ""
                                Else
                                    zv = Math.Round(CDbl(lstz(zz).Replace(ds, ".")), RndVal)
                                End If
                            End If

                        End If
                    End If

                    ' A match ends the scan for this cell. UpToNow only grows for points checked
                    ' without a match, so a matched cell leaves the rest of its scan uncounted.
                    If Found Then Exit For
                    UpToNow = UpToNow + 1
                    String1ToSend = "Working on placing MESH - " & UpToNow & "/" & UpTo
                    Int1ToSend = ((UpToNow / UpTo) * 100)
                    ' Progress is pushed once per unmatched point. For a 100 by 100 grid over
                    ' 10,000 points, that can mean up to 100,000,000 calls.
                    UpdateTheProgressBarLines(Int1ToSend, String1ToSend, String2ToSend)

                Next

                ' Stores this cell's text. Under de-DE, zv already carries the culture's comma;
                ' under EN-US, the text is adjusted according to ds before it is stored.
                If System.Globalization.CultureInfo.CurrentCulture.Name = "de-DE" Then
                    lstz2.Add(zv)
                Else

                    If ds = "," Then
                        lstz2.Add(zv.Replace(".", ","))
                    Else
                        lstz2.Add(zv.Replace(",", "0"))
                    End If

                End If

            Next

        Next

        ' After a full pass the worker requests cancellation on itself. When cancellation is
        ' supported, a completed run also ends with e.Cancel set and the progress fields cleared.
        BackgroundWorker2.CancelAsync()
        If (BackgroundWorker2.CancellationPending = True) Then

            String1ToSend = ""
            String2ToSend = ""
            Int1ToSend = 0
            Int2ToSend = 0
            e.Cancel = True

        Else

        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' e.Cancelled is true for every DoWork exit that set e.Cancel; this handler does no work for
    ''' either outcome.
    ''' </summary>
    Private Sub BackgroundWorker2_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted

        If (e.Cancelled) Then

        End If

    End Sub
    ''' <summary>
    ''' Reads a grid with headers. Column 0 of rows 1 onward holds X, row 0 of columns 1 onward
    ''' holds Y, and each inner cell gives Z, so the three lists grow together, one triple per cell.
    ''' A grid of 3 rows by 4 columns yields 2 times 3 = 6 triples. Cell values are added as they
    ''' are, with no parsing.
    ''' </summary>
    <Obsolete> _
    Public Sub GlImportMesh(ByVal dgv As DataGridView)

        lstx.Clear()
        lsty.Clear()
        lstz.Clear()

        For x = 1 To dgv.Rows.Count - 1
            For y = 1 To dgv.Columns.Count - 1

                lstx.Add(dgv.Rows(x).Cells(0).Value)
                lsty.Add(dgv.Rows(0).Cells(y).Value)
                lstz.Add(dgv.Rows(x).Cells(y).Value)
            Next
        Next

        ' Join blocks until GatherHighAndLow has finished on its own thread, so AdjustTheTracks
        ' and the center calculation run only after it completes.
        Dim NewThreadToRun As New System.Threading.Thread(AddressOf GatherHighAndLow)
        NewThreadToRun.Start()
        NewThreadToRun.Join()

        AdjustTheTracks()

        ' The old center is copied in first but overwritten at once. Each axis gets its new value
        ' from CenterPoint with its hx and lx, hy and ly, or hz and lz pair, and the results
        ' replace cx_0, cy_0 and cz_0.
        Dim NewXC As Double = cx_0
        Dim NewYC As Double = cy_0
        Dim NewZC As Double = cz_0

        NewXC = CenterPoint(hx, lx)
        NewYC = CenterPoint(hy, ly)
        NewZC = CenterPoint(hz, lz)

        cx_0 = NewXC
        cy_0 = NewYC
        cz_0 = NewZC

        tc = lstx.Count

        ' Requests a repaint that uses the new lists and center.
        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Sets the ranges of TrackBar2, TrackBar3 and TrackBar4 from the matching tb2mn/tb2mx,
    ''' tb3mn/tb3mx and tb4mn/tb4mx fields. A pair where both values equal 1000000000 leaves that
    ''' bar unchanged. Otherwise the bar gets Minimum one below the low bound, Maximum one above the
    ''' high bound, and its thumb at Maximum. For bounds 5 and 20 the range is 4 to 21 with the
    ''' thumb at 21.
    ''' </summary>
    Public Sub AdjustTheTracks()
        Dim NewTrack As TrackBar
        Dim NewMin As Long
        Dim NewMax As Long

        For DVM As Integer = 2 To 4

            If DVM = 2 Then
                NewTrack = TrackBar2
                NewMin = tb2mn
                NewMax = tb2mx
            ElseIf DVM = 3 Then
                NewTrack = TrackBar3
                NewMin = tb3mn
                NewMax = tb3mx
            Else

                NewTrack = TrackBar4
                NewMin = tb4mn
                NewMax = tb4mx
            End If
            Try
                If NewMin = 1000000000 And NewMax = 1000000000 Then

                Else
                    ' The bar stays disabled until the final Maximum and Value are both set
                    ' without error.
                    NewTrack.Enabled = False

                    NewTrack.Minimum = NewMin - 1
                    ' An interim Maximum ten above the low bound sits above the new Minimum. If
                    ' the final Maximum or Value then throws, the inner Try swallows it and the
                    ' bar keeps this interim range while staying disabled.
                    NewTrack.Maximum = NewMin + 10

                    Try
                        NewTrack.Maximum = NewMax + 1
                        NewTrack.Value = NewTrack.Maximum
                        NewTrack.Enabled = True
                    Catch ex As Exception

                    End Try

                End If
            Catch ex As Exception

            End Try
        Next
    End Sub


    Private Sub Button12_Click(sender As Object, e As System.EventArgs) Handles Button12.Click

        SaveTheGL(False)
    End Sub
    ''' <summary>
    ''' True draws the form itself into a bitmap with DrawToBitmap. False copies the form's area
    ''' from the screen, so anything covering the window is captured too. Both paths ask for a file
    ''' name through a PNG filter and return without saving if the dialog is cancelled.
    ''' </summary>
    Public Sub SaveTheGL(ByVal T_Print__F_SavePNG As Boolean)

        If T_Print__F_SavePNG Then

            With Me
                ' Using disposes the bitmap on every exit, including the early Exit Sub when the
                ' dialog is cancelled.
                Using bmp As New Bitmap(.Width, .Height)
                    .DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                    Dim fileName As String
                    Dim sf As New SaveFileDialog
                    'saves a png
                    sf.Filter = "PNG Files (*.png*)|*.png"

                    fileName = ""
                    If sf.ShowDialog = DialogResult.OK Then
                        fileName = sf.FileName
                        bmp.Save(fileName)
                    Else
                        Exit Sub
                    End If
                End Using
            End With

        Else

            Dim g As Graphics = Nothing

            Try
                ' get a bitmap
                Dim p As Point = Me.Bounds.Location
                Dim bmp As New Bitmap(Me.Width, Me.Height)

                ' get the Graphics from it
                g = Graphics.FromImage(bmp)

                Dim Y As Integer = p.Y

                Dim X As Integer = p.X

                ' A floating form's own location is used with small fixed offsets. A docked form's
                ' location is added to the positions of Form1, SplitContainer1 and Panel2 to reach
                ' screen coordinates.
                If Form1.FloatingWindowToolStripMenuItem.Checked Then
                    g.CopyFromScreen(X + 10, Y - 10, 0, 0, bmp.Size)
                Else
                    g.CopyFromScreen(X + Form1.Location.X + Form1.SplitContainer1.Location.X + Form1.SplitContainer1.Panel2.Location.X + 5, Y + Form1.Location.Y + Form1.SplitContainer1.Location.Y + Form1.SplitContainer1.Panel2.Location.Y + 15, 0, 0, bmp.Size)
                End If

                Dim fileName As String
                Dim sf As New SaveFileDialog
                'saves a png
                sf.Filter = "PNG Files (*.png*)|*.png"

                fileName = ""
                If sf.ShowDialog = DialogResult.OK Then
                    fileName = sf.FileName
                    bmp.Save(fileName)
                Else
                    bmp.Dispose()
                    g.Dispose()
                    Exit Sub
                End If

                'dispose the Graphics and Bitmap objects
                bmp.Dispose()
                g.Dispose()

            Catch ex As Exception
                ' Any failure while capturing or saving shows this message instead of propagating.
                MsgBox("Error taking screenshot")
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Shows the chosen color on Label10 as its text color. Colors whose R+G+B reach 415 get a
    ''' black backdrop so the text stays readable. Yellow (255+255+0 = 510) gets black, while Red
    ''' (255) keeps the default. A name that Color.FromName does not know yields zero components and
    ''' so the default backdrop.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        GlControl1.Invalidate()
        With ComboBox4
            With Label10
                Dim RedPart As Integer = System.Drawing.Color.FromName(ComboBox4.Text).R
                Dim GreenPart As Integer = System.Drawing.Color.FromName(ComboBox4.Text).G
                Dim BluePart As Integer = System.Drawing.Color.FromName(ComboBox4.Text).B

                If RedPart + GreenPart + BluePart < 415 Then
                    .BackColor = System.Windows.Forms.Control.DefaultBackColor
                Else
                    .BackColor = System.Drawing.Color.Black
                End If
                .ForeColor = System.Drawing.Color.FromName(ComboBox4.Text)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Same readability rule, applied to Label12 with ComboBox5's color name.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        GlControl1.Invalidate()
        With ComboBox5
            With Label12
                Dim RedPart As Integer = System.Drawing.Color.FromName(ComboBox5.Text).R
                Dim GreenPart As Integer = System.Drawing.Color.FromName(ComboBox5.Text).G
                Dim BluePart As Integer = System.Drawing.Color.FromName(ComboBox5.Text).B

                If RedPart + GreenPart + BluePart < 415 Then
                    .BackColor = System.Windows.Forms.Control.DefaultBackColor
                Else
                    .BackColor = System.Drawing.Color.Black
                End If
                .ForeColor = System.Drawing.Color.FromName(ComboBox5.Text)
            End With
        End With

    End Sub

    Private Sub Form14_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Drives the distance picker in steps. Outside picking mode, a click clears both stored points
    ''' and their indices and enters picking mode. Inside it, pickingsecond decides what happens:
    ''' while it is set the button prompts for the second point; otherwise picking ends, the button
    ''' reverts and updatethegl redraws.
    ''' </summary>
    <Obsolete> _
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If PickingPoints = False Then
            FirstXS = 0
            FirstYS = 0
            FirstZS = 0
            SecondXS = 0
            SecondYS = 0
            SecondZS = 0
            FirstIndexPoint = 0
            SecondIndexPoint = 0
            PickingPoints = True
            Try
                Button1.BackColor = Color.Teal
                Button1.Text = "Select First Point"
                RunningTextboxString = ""
            Catch ex As Exception
                Button1.BackColor = Color.HotPink
            End Try
        Else

            If pickingsecond = True Then

                Button1.Text = "Select Second Point"
            Else
                PickingPoints = False
                pickingsecond = False
                Button1.BackColor = Control.DefaultBackColor
                Button1.Text = "Distance Calculator"
                updatethegl()
                Button1.Update()
            End If
        End If

        GlControl1.Update()

    End Sub

    Private Sub BackgroundWorker2_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker2.ProgressChanged


    End Sub

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ' Keeps Panel2 at most 280 pixels tall by moving the splitter. With a 700-pixel container
        ' the distance becomes 420.
        If SplitContainer1.Panel2.Height > 280 Then SplitContainer1.SplitterDistance = SplitContainer1.Height - 280
    End Sub

    Private Sub XAxisToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles XAxisToolStripMenuItem.Click
        GlControl1.Invalidate()
    End Sub

    Private Sub YAxisToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles YAxisToolStripMenuItem.Click
        GlControl1.Invalidate()
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox2.CheckedChanged
        GlControl1.Invalidate()
    End Sub

    Private Sub GroundLevelToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GroundLevelToolStripMenuItem.Click
        GlControl1.Invalidate()
    End Sub

    Private Sub DarkToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DarkToolStripMenuItem.Click
        deselectBackground(1)
        GlControl1.Invalidate()
    End Sub

    Private Sub LightToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LightToolStripMenuItem.Click
        deselectBackground(2)
        GlControl1.Invalidate()
    End Sub

    Private Sub GradientToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GradientToolStripMenuItem.Click
        deselectBackground(3)
        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Radio-style group: all three items are unchecked, then 1 checks Dark, 2 Light and 3
    ''' Gradient. Any other value leaves none checked.
    ''' </summary>
    Public Sub deselectBackground(ByVal n As Integer)
        DarkToolStripMenuItem.Checked = False
        LightToolStripMenuItem.Checked = False
        GradientToolStripMenuItem.Checked = False
        If n = 1 Then DarkToolStripMenuItem.Checked = True
        If n = 2 Then LightToolStripMenuItem.Checked = True
        If n = 3 Then GradientToolStripMenuItem.Checked = True
    End Sub

    Private Sub LightingToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LightingToolStripMenuItem.Click
        LightingEffectsChange(0)
        GlControl1.Invalidate()
        RunColorDGV()
    End Sub

    Private Sub ColorVariantToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ColorVariantToolStripMenuItem.Click
        LightingEffectsChange(1)
        GlControl1.Invalidate()
        RunColorDGV()
    End Sub

    ''' <summary>
    ''' Radio-style group over the four effect items, where n from 0 to 3 checks one of them. n is
    ''' stored in Form1.ColorPreference even when out of range, in which case no item is checked.
    ''' Checking either Color Variant item also triggers the range limit handler further down.
    ''' </summary>
    Public Sub LightingEffectsChange(n As Integer)
        LightingToolStripMenuItem.Checked = False
        ColorVariantToolStripMenuItem.Checked = False
        ColorVariantValuesToolStripMenuItem.Checked = False
        NoEffectsToolStripMenuItem.Checked = False
        If n = 0 Then LightingToolStripMenuItem.Checked = True
        If n = 1 Then ColorVariantToolStripMenuItem.Checked = True
        If n = 2 Then ColorVariantValuesToolStripMenuItem.Checked = True
        If n = 3 Then NoEffectsToolStripMenuItem.Checked = True
        Form1.ColorPreference = n
    End Sub

    Private Sub BorderBoxToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles BorderBoxToolStripMenuItem1.Click
        GlControl1.Invalidate()
    End Sub

    Private Sub SplitContainer1_Panel2_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer1.Paint

    End Sub

    Private Sub CustomColorsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CustomColorsToolStripMenuItem.Click
        Form19.Show()
    End Sub

    ''' <summary>
    ''' The graph type items pass fixed codes to uncheckGraphTypes, from 7 for Points down to 0 for
    ''' Layered.
    ''' </summary>
    Private Sub PointsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PointsToolStripMenuItem.Click
        uncheckGraphTypes(7)
    End Sub

    Private Sub LineToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LineToolStripMenuItem.Click
        uncheckGraphTypes(6)
    End Sub

    Private Sub MeshToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MeshToolStripMenuItem.Click
        uncheckGraphTypes(5)
    End Sub

    Private Sub SurfaceToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SurfaceToolStripMenuItem.Click
        uncheckGraphTypes(4)
    End Sub

    Private Sub TrianglesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TrianglesToolStripMenuItem.Click
        uncheckGraphTypes(3)
    End Sub

    Private Sub SurfaceToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles SurfaceToolStripMenuItem1.Click
        uncheckGraphTypes(2)
    End Sub

    Private Sub GridToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GridToolStripMenuItem.Click
        uncheckGraphTypes(1)
    End Sub

    Private Sub LayeredToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LayeredToolStripMenuItem.Click
        uncheckGraphTypes(0)
    End Sub
    ''' <summary>
    ''' Clears SurfX and SurfY, unchecks all ten graph type items, then checks the item for n and
    ''' sets GraphType. Codes 6, 8 and 9 all set Lines and differ only in which item is checked. A
    ''' code outside 0 to 9 leaves every item unchecked and GraphType unchanged.
    ''' </summary>
    <Obsolete> _
    Public Sub uncheckGraphTypes(ByVal n As Integer)
        SurfX.Clear()
        SurfY.Clear()
        LayeredToolStripMenuItem.Checked = False
        GridToolStripMenuItem.Checked = False
        SurfaceToolStripMenuItem1.Checked = False
        TrianglesToolStripMenuItem.Checked = False
        SurfaceToolStripMenuItem.Checked = False
        MeshToolStripMenuItem.Checked = False
        LineToolStripMenuItem.Checked = False
        PointsToolStripMenuItem.Checked = False
        SingleYToolStripMenuItem.Checked = False
        SingleXToolStripMenuItem.Checked = False

        If n = 0 Then
            LayeredToolStripMenuItem.Checked = True
            GraphType = "Layered"
        End If
        If n = 1 Then
            GridToolStripMenuItem.Checked = True
            GraphType = "Grid Heat"
        End If
        If n = 2 Then
            SurfaceToolStripMenuItem1.Checked = True
            GraphType = "Heat"

        End If
        If n = 3 Then
            TrianglesToolStripMenuItem.Checked = True
            GraphType = "Triangles"
        End If
        If n = 4 Then
            SurfaceToolStripMenuItem.Checked = True
            GraphType = "Surface"
        End If
        If n = 5 Then
            MeshToolStripMenuItem.Checked = True
            GraphType = "Mesh"
        End If
        If n = 6 Then
            LineToolStripMenuItem.Checked = True
            GraphType = "Lines"
        End If
        If n = 7 Then
            PointsToolStripMenuItem.Checked = True
            GraphType = "Points"
        End If

        If n = 8 Then
            SingleYToolStripMenuItem.Checked = True
            GraphType = "Lines"
        End If

        If n = 9 Then
            SingleXToolStripMenuItem.Checked = True
            GraphType = "Lines"
        End If

        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Moving a splicer bar only triggers a repaint of GlControl1.
    ''' </summary>
    Private Sub TrackBar4_Scroll(sender As System.Object, e As System.EventArgs) Handles TrackBar4.Scroll
        GlControl1.Invalidate()
    End Sub

    Private Sub TrackBar3_Scroll(sender As System.Object, e As System.EventArgs) Handles TrackBar3.Scroll
        GlControl1.Invalidate()
    End Sub

    Private Sub TrackBar2_Scroll(sender As System.Object, e As System.EventArgs) Handles TrackBar2.Scroll
        GlControl1.Invalidate()
    End Sub

    Private Sub ColorVariantValuesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ColorVariantValuesToolStripMenuItem.Click
        LightingEffectsChange(2)
        GlControl1.Invalidate()
        RunColorDGV()
    End Sub

    Private Sub NoEffectsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NoEffectsToolStripMenuItem.Click
        LightingEffectsChange(3)
        GlControl1.Invalidate()
        RunColorDGV()
    End Sub

    Private Sub SingleYToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SingleYToolStripMenuItem.Click
        uncheckGraphTypes(8)
    End Sub

    Private Sub SingleXToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SingleXToolStripMenuItem.Click
        uncheckGraphTypes(9)
    End Sub

    Private Sub PointsToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles PointsToolStripMenuItem1.Click
        DefaultInputChange(0)
    End Sub

    Private Sub LineToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles LineToolStripMenuItem1.Click
        DefaultInputChange(1)
    End Sub

    ''' <summary>
    ''' These menu items act as radio buttons. 0 is Points and 1 is Line, stored in
    ''' DefaultInputChart.
    ''' </summary>
    Public Sub DefaultInputChange(ByVal n As Integer)
        PointsToolStripMenuItem1.Checked = False
        LineToolStripMenuItem1.Checked = False
        If n = 0 Then PointsToolStripMenuItem1.Checked = True
        If n = 1 Then LineToolStripMenuItem1.Checked = True
        DefaultInputChart = n
    End Sub

    ''' <summary>
    ''' The conversion items map to DefaultConvertChange codes, from 0 for Points to 9 for Layered.
    ''' </summary>
    Private Sub PointsToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles PointsToolStripMenuItem2.Click
        DefaultConvertChange(0)
    End Sub

    Private Sub LineToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles LineToolStripMenuItem2.Click
        DefaultConvertChange(1)
    End Sub

    Private Sub MeshToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles MeshToolStripMenuItem1.Click
        DefaultConvertChange(2)
    End Sub

    Private Sub SurfaceToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles SurfaceToolStripMenuItem2.Click
        DefaultConvertChange(3)
    End Sub

    Private Sub TrianglesToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles TrianglesToolStripMenuItem1.Click
        DefaultConvertChange(4)
    End Sub

    Private Sub HeatSolidToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HeatSolidToolStripMenuItem.Click
        DefaultConvertChange(5)
    End Sub

    Private Sub HeatGridToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HeatGridToolStripMenuItem.Click
        DefaultConvertChange(6)
    End Sub

    Private Sub SingleXToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles SingleXToolStripMenuItem1.Click
        DefaultConvertChange(7)
    End Sub

    Private Sub SingleYToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles SingleYToolStripMenuItem1.Click
        DefaultConvertChange(8)
    End Sub

    Private Sub LayeredToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles LayeredToolStripMenuItem1.Click
        DefaultConvertChange(9)
    End Sub

    ''' <summary>
    ''' These menu items act as radio buttons. Values 0 to 9 are stored in DefaultConvertChart, in
    ''' the order PerformDefaultLoadConvert maps them to the graph types.
    ''' </summary>
    Public Sub DefaultConvertChange(ByVal n As Integer)
        PointsToolStripMenuItem2.Checked = False
        LineToolStripMenuItem2.Checked = False
        MeshToolStripMenuItem1.Checked = False
        SurfaceToolStripMenuItem2.Checked = False
        TrianglesToolStripMenuItem1.Checked = False
        HeatSolidToolStripMenuItem.Checked = False
        HeatGridToolStripMenuItem.Checked = False
        SingleXToolStripMenuItem1.Checked = False
        SingleYToolStripMenuItem1.Checked = False
        LayeredToolStripMenuItem1.Checked = False
        If n = 0 Then PointsToolStripMenuItem2.Checked = True
        If n = 1 Then LineToolStripMenuItem2.Checked = True
        If n = 2 Then MeshToolStripMenuItem1.Checked = True
        If n = 3 Then SurfaceToolStripMenuItem2.Checked = True
        If n = 4 Then TrianglesToolStripMenuItem1.Checked = True
        If n = 5 Then HeatSolidToolStripMenuItem.Checked = True
        If n = 6 Then HeatGridToolStripMenuItem.Checked = True
        If n = 7 Then SingleXToolStripMenuItem1.Checked = True
        If n = 8 Then SingleYToolStripMenuItem1.Checked = True
        If n = 9 Then LayeredToolStripMenuItem1.Checked = True
        DefaultConvertChart = n
    End Sub

    Private Sub SingleWindowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SingleWindowToolStripMenuItem.Click
        ' SingleWindow passes True and FloatingWindow passes False to Form1.Chart_Window_Style.
        Form1.Chart_Window_Style(True)
    End Sub

    Private Sub FloatingWindowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FloatingWindowToolStripMenuItem.Click
        Form1.Chart_Window_Style(False)
    End Sub

    Private Sub AutoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AutoToolStripMenuItem.Click
        ' Origin choices are passed to Form1.Check_Origin_Options as 1 for Auto, 2 for X0x0 and 3
        ' for Custom.
        Form1.Check_Origin_Options(1)
    End Sub

    Private Sub X0x0ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles X0x0ToolStripMenuItem.Click
        Form1.Check_Origin_Options(2)
    End Sub

    Private Sub CustomToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CustomToolStripMenuItem.Click
        ' Form6 closed without values falls back to Auto, which unchecks Custom again.
        CustomToolStripMenuItem.Checked = True
        Form6.ShowDialog()
        If CustomToolStripMenuItem.Checked Then Form1.Check_Origin_Options(3)
    End Sub

    ''' <summary>
    ''' LightingEffectsChange(1) checks Color Variant, and its CheckedChanged handler then checks
    ''' this item and unchecks the custom one.
    ''' </summary>
    Private Sub AutoMinAndMaxToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AutoMinAndMaxToolStripMenuItem.Click
        LightingEffectsChange(1)
        GlControl1.Invalidate()
        RunColorDGV()
    End Sub

    ''' <summary>
    ''' Selects the Color Variant Values effect and opens Form19 so the custom limits can be set.
    ''' </summary>
    Private Sub CustomMinAndMaxToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CustomMinAndMaxToolStripMenuItem.Click
        LightingEffectsChange(2)
        GlControl1.Invalidate()
        RunColorDGV()
        Form19.Show()
    End Sub

    ''' <summary>
    ''' The two range limit items act as radio buttons that follow the effect items: Color Variant
    ''' spans the data's own minimum and maximum, Color Variant Values uses the custom range
    ''' limits. The other effects leave the pair as it is.
    ''' </summary>
    Private Sub ColorVariantToolStripMenuItem_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ColorVariantToolStripMenuItem.CheckedChanged, ColorVariantValuesToolStripMenuItem.CheckedChanged
        If ColorVariantToolStripMenuItem.Checked Or ColorVariantValuesToolStripMenuItem.Checked Then
            AutoMinAndMaxToolStripMenuItem.Checked = ColorVariantToolStripMenuItem.Checked
            CustomMinAndMaxToolStripMenuItem.Checked = ColorVariantValuesToolStripMenuItem.Checked
        End If
    End Sub

    Private Sub ReverseMouseOrderToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReverseMouseOrderToolStripMenuItem.Click
        ' Flips Form1.ReverseMouse and mirrors the new value in the check mark.
        Form1.ReverseMouse = Not Form1.ReverseMouse
        ReverseMouseOrderToolStripMenuItem.Checked = Form1.ReverseMouse
    End Sub

    Private Sub ReverseXYToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReverseXYToolStripMenuItem.Click
        ' Flips Form1.ReverseXY and mirrors the new value in the check mark.
        Form1.ReverseXY = Not Form1.ReverseXY
        ReverseXYToolStripMenuItem.Checked = Form1.ReverseXY
    End Sub

    Private Sub AutoZoomToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AutoZoomToolStripMenuItem.Click
        ' The check mark follows AutoZoomScale after the toggle.
        AutoZoomScale = Not AutoZoomScale
        AutoZoomToolStripMenuItem.Checked = AutoZoomScale
    End Sub

    Private Sub SplicersToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SplicersToolStripMenuItem.Click
        ' The check mark is toggled first, and the three track bars and Label4, Label5 and Label9
        ' are then shown or hidden to match it.
        SplicersToolStripMenuItem.Checked = Not SplicersToolStripMenuItem.Checked
        TrackBar2.Visible = SplicersToolStripMenuItem.Checked
        TrackBar3.Visible = SplicersToolStripMenuItem.Checked
        TrackBar4.Visible = SplicersToolStripMenuItem.Checked
        Label4.Visible = SplicersToolStripMenuItem.Checked
        Label5.Visible = SplicersToolStripMenuItem.Checked
        Label9.Visible = SplicersToolStripMenuItem.Checked
        GlControl1.Invalidate()
    End Sub
End Class
