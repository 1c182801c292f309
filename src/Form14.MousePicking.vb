' Handles mouse input on the 3-D chart control: point picking for a two-point distance readout,
' drag-to-rotate, drag-to-pan, and small repaint and reset handlers. A left press while
' PickingPoints is set calls PickingObjectOnScreen. That method redraws the points in unique flat
' colours, reads the screen pixel under the cursor and turns its colour back into a list index.
' The matching release flips pickingsecond, so the next press records the second point and prints
' distances and slopes. Otherwise MouseDown sets the mousedownL/R/LR flags and orgmouse and starts
' Timer1, whose ticks nudge the rotation or translation NumericUpDowns until MouseUp clears the
' flags and stops the timer.
Imports OpenTK.Graphics

Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Colour-picks the point under the mouse from lstxCUR/lstyCUR/lstzCUR, using the same view
    ''' controls as the chart but drawing points only. Each point's colour encodes its list position
    ''' plus 1. The pixel is read from the screen at Cursor.Position, not from mousex and mousey, so
    ''' the frame must be swapped to the screen before the read. Failures in the decode are
    ''' swallowed and leave the pick state unchanged.
    ''' </summary>
    <Obsolete()> _
    Private Sub PickingObjectOnScreen(ByVal mousex As Integer, ByVal mousey As Integer)


        ' Points are drawn relative to this origin; it is subtracted from each coordinate in the
        ' point loop.
        Dim pickxorg As Double = cx_0
        Dim pickyorg As Double = cy_0
        Dim pickzorg As Double = cz_0
        GraphVolume = 0
        GraphVolumeT2B = 0
        completeZPoints = 0
        Dim addlight As Boolean = True
        If LightingToolStripMenuItem.Checked = False Then addlight = False

        Dim currentnumberimex As Integer
        Dim currentnumberimey As Integer
        Dim backcolor As Integer = System.Drawing.Color.FromName(ComboBox3.Text).R
        Dim backcolor1 As Integer = System.Drawing.Color.FromName(ComboBox3.Text).G
        Dim backcolor2 As Integer = System.Drawing.Color.FromName(ComboBox3.Text).B

        Dim backcolorX As Integer = System.Drawing.Color.FromName(ComboBox3.Text).R
        Dim backcolor1X As Integer = System.Drawing.Color.FromName(ComboBox3.Text).G
        Dim backcolor2X As Integer = System.Drawing.Color.FromName(ComboBox3.Text).B

        Dim back1var As Integer = -20
        Dim back2var As Integer = -4
        If DarkToolStripMenuItem.Checked = True Then
            GL.ClearColor(Drawing.Color.Black)

        Else
            GL.ClearColor(Drawing.Color.LightGray)

        End If
        ' Black is the clear colour that counts here, whatever the Dark or LightGray choice above.
        ' The decode treats a black pixel as no point, and the first point colour is (0,0,1), so
        ' background and points never share a colour.
        GL.ClearColor(Color.FromArgb(255, 0, 0, 0))

        GL.Clear(ClearBufferMask.ColorBufferBit)
        GL.Clear(ClearBufferMask.DepthBufferBit)

        Dim dDepth As Double = 999999999999

        ' Uses a one-radian field of view, a square aspect and a near plane at 0.75. The far plane
        ' is large enough that depth never clips a point. The width/height correction is left to
        ' GL.Scale below.
        Dim matProj As OpenTK.Matrix4 = OpenTK.Matrix4.CreatePerspectiveFieldOfView(1.0R, 1, 0.75R, dDepth)

        ' generate new "lookVec"

        Dim lookat As Double = 1 / 4

        Dim matView As OpenTK.Matrix4 = OpenTK.Matrix4.LookAt((hx - lx) / lookat, 0, (hz - lz) / lookat, 0, 0, 0, 0, 0.1, 0)
        Dim findviewdepth As Integer = 0
        Dim findviewdepthdo As Integer = 0
        ' Backs the eye away along x and z: each pass divides lookat by 1.5 and rebuilds the view
        ' while both ranges are below the previous lookat. Example with both ranges 0.1: lookat
        ' goes 1/4, 1/6, 1/9, 1/13.5 and the eye ends at 0.1·13.5 = 1.35. The next pass finds 0.1
        ' not below 0.074 and exits. When hx holds -1e11 the first view stands, and 10000 passes
        ' is a hard stop.
        While hx <> -100000000000.0#
            Dim lookatold As Double = lookat
            lookat = lookat / 1.5
            findviewdepth = findviewdepth + 1
            If (hx - lx < lookatold And hz - lz < lookatold) Then
                matView = OpenTK.Matrix4.LookAt((hx - lx) / lookat, 0, (hz - lz) / lookat, 0, 0, 0, 0, 0.1, 0)
                findviewdepthdo = 0
            Else
                Exit While
            End If
            If findviewdepth > 10000 Then Exit While
            findviewdepthdo = findviewdepthdo + 1
            If findviewdepthdo > 2 Then Exit While
        End While
        GL.MatrixMode(MatrixMode.Projection)
        GL.LoadIdentity()
        GL.LoadMatrix(matProj)

        GL.MatrixMode(MatrixMode.Modelview)
        GL.LoadIdentity()
        GL.LoadMatrix(matView)
        GL.Viewport(0, 0, GlControl1.Width, GlControl1.Height)
        GL.Translate(NumericUpDown4.Value * 0.1R, NumericUpDown3.Value * 0.1R, 0.0)
        Dim scaleval As Double = 1.5
        ' Scaling x by height/width undoes matProj's square aspect; an 800×400 control scales x by
        ' 0.75 and y and z by 1.5.
        GL.Scale(scaleval * (GlControl1.Height / GlControl1.Width), scaleval, scaleval)
        ' glRotate normalises its axis, so the 0.1 components still turn each full NumericUpDown
        ' value in degrees about x, y and z in turn.
        GL.Rotate(NumericUpDown1.Value, 1.0R / 10.0R, 0.0R, 0.0)
        GL.Rotate(NumericUpDown2.Value, 0.0R, 1.0R / 10.0R, 0.0)
        GL.Rotate(NumericUpDown8.Value, 0.0R, 0.0R, 1.0R / 10.0R)
        Dim nflocal As Integer = 255
        Dim nxscale As Double = 1
        Dim nyscale As Double = 1
        Dim nzcale As Double = 1
        Dim numbertimesloop As Integer = 0
        Dim graphtype2 As String = ""
        ' Forcing "Points" with numbertimesloop at 0 means the body runs once and only the
        ' GL.Begin(Points) branch is taken.
        GraphType = "Points"
        For ilocal As Integer = 0 To numbertimesloop

            If GraphType = "Layered" And ilocal = 0 Then graphtype2 = "Heat"
            If GraphType = "Layered" And ilocal = 1 Then graphtype2 = "Surface"
            If GraphType = "Layered" And ilocal = 2 Then graphtype2 = "Grid Heat"
            If GraphType = "Layered" And ilocal = 3 Then graphtype2 = "Mesh"

            If GraphType = "Points" Then
                GL.PointSize(CType(ComboBox2.Text, Single))
                GL.Begin(BeginMode.Points)
            ElseIf GraphType = "Mesh" Or GraphType = "Lines" Or GraphType = "Grid Heat" Or graphtype2 = "Grid Heat" Or graphtype2 = "Mesh" Then
                GL.LineWidth(CType(ComboBox2.Text, Single))
                GL.Begin(BeginMode.LineStrip)
            ElseIf GraphType = "Surface" Or GraphType = "Heat" Or graphtype2 = "Heat" Or graphtype2 = "Surface" Then
                GL.Begin(BeginMode.Triangles)
            Else
                GL.Begin(BeginMode.Lines)
            End If


            ' This colour is overridden by the per-point picking colour set before each vertex.
            Try

                GL.Color3(Drawing.Color.FromName(ComboBox3.Text))
            Catch ex As Exception
                GL.Color3(Drawing.Color.White)
            End Try

            Dim zmult As Double = (hz - lz) / DistRef

            ' Any bound still at its ±1e11 value turns off the automatic exaggeration, fixing
            ' slowdown at 1.
            Dim nocorrect As Boolean = False
            If hx = -100000000000.0# Then nocorrect = True
            If lx = 100000000000.0# Then nocorrect = True
            If hy = -100000000000.0# Then nocorrect = True
            If ly = 100000000000.0# Then nocorrect = True
            If hz = -100000000000.0# Then nocorrect = True
            If lz = 100000000000.0# Then nocorrect = True

            ' Zero ranges become 1e-6 so the max/range ratios never divide by zero.
            Dim xscaleori As Double = hx - lx
            If xscaleori = 0 Then xscaleori = 1.0E-06
            Dim yscaleori As Double = hy - ly
            If yscaleori = 0 Then yscaleori = 1.0E-06
            Dim zscaleori As Double = hz - lz
            If zscaleori = 0 Then zscaleori = 1.0E-06

            Dim max As Double
            If xscaleori >= yscaleori Then
                If xscaleori >= zscaleori Then
                    max = xscaleori
                Else
                    max = zscaleori
                End If
            Else
                If yscaleori >= zscaleori Then
                    max = yscaleori
                Else
                    max = zscaleori
                End If
            End If

            ' Each ratio is how far that axis would stretch to match the widest range. Example
            ' ranges x=10, y=5, z=2: max 10 and ratios 1, 2, 5. Then mgeo = √10 ≈ 3.16 and
            ' slowdown = Round(2.16·0.05) = 0.
            nxscale = max / xscaleori
            nyscale = max / yscaleori
            nzcale = max / zscaleori
            Dim mgeo As Double = Math.Sqrt(nxscale * nyscale * nzcale)
            Dim slowdown As Double = Math.Round((mgeo - 1) * 0.05)
            If nocorrect = True Then
                slowdown = 1
            Else
                ' Takes three quarters until slowdown is below 100, e.g. 200 → 150 → 112.5 →
                ' 84.375.
                Do Until slowdown < 100
                    If slowdown >= 100 Then slowdown = slowdown * 0.75

                Loop
            End If
            TrackBar1.Enabled = True
            ' With CheckBox7 ticked the computed slowdown drives TrackBar1 and locks it; otherwise
            ' the user's value stands.
            If CheckBox7.Checked = True Then
                TrackBar1.Value = Math.Round(slowdown)
                TrackBar1.Enabled = False
            End If
            ' Only stretched axes (ratio above 1) change: the stretch beyond 1 is scaled by
            ' TrackBar1.Value/DistRef. A ratio of 5 goes back to 1 at a value of 0 and stays 5 at
            ' a value equal to DistRef.
            If nxscale > 1 Then nxscale = (nxscale - 1) / DistRef * TrackBar1.Value + 1
            If nyscale > 1 Then nyscale = (nyscale - 1) / DistRef * TrackBar1.Value + 1
            If nzcale > 1 Then nzcale = (nzcale - 1) / DistRef * TrackBar1.Value + 1
            Dim xisglobal As Integer = 0
            Dim yisglobal As Integer = 0
            Dim showstatusbar As Boolean = True
            Dim dgv As DataGridView
            ' DataGridView2 is the default, and DataGridView3 is used when TabControl2 shows its
            ' second tab and ExportMESH is off. In compare mode Form20's grids replace it, and an
            ' empty second grid ends the pass before any vertex is drawn.
            dgv = Form1.DataGridView2
            If Form1.ExportMESH = True Then
                dgv = Form1.DataGridView2
            ElseIf Form1.TabControl2.SelectedIndex = 1 Then
                dgv = Form1.DataGridView3
            End If
            If Form1.CompareWindow = True Then
                If ilocal = 0 Then
                    If Form20.DataGridView2.Rows.Count < 1 Then ilocal = 1 Else dgv = Form20.DataGridView2
                End If
                If ilocal = 1 Then
                    If Form20.DataGridView1.Rows.Count < 1 Then Exit For
                    dgv = Form20.DataGridView1
                End If

            End If




            Dim yref As Double = 0
            Dim xref As Double = 0
            Dim zref As Double = 0

            ' This offset is subtracted from TrackBar4 when reading the splice row: 2 normally, 1
            ' on TabControl2's second tab.
            Dim dgvcolinc As Integer = 2

            If Form1.TabControl2.SelectedIndex = 1 Then dgvcolinc = 1
            currentnumberimex = dgv.Columns.Count
            currentnumberimey = dgv.Rows.Count
            ' In IsConver mode the counts come from TrackBar3/TrackBar4, and the labels show the
            ' cells they point at and the TrackBar2 height cap. Each lookup has its own Try, so a
            ' missing cell leaves just the label prefix.
            If IsConver = True Then
                Try
                    currentnumberimex = TrackBar3.Value
                    currentnumberimey = TrackBar4.Value
                    Label4.Text = "Splice X: "
                    Try
                        Label4.Text = Label4.Text & (dgv.Rows(TrackBar4.Value - dgvcolinc).Cells(0).Value)
                    Catch ex As Exception
                    End Try
                    Label5.Text = "Splice Y: "
                    Try
                        Label5.Text = Label5.Text & (dgv.Rows(0).Cells(TrackBar3.Value - 1).Value)
                    Catch ex As Exception
                    End Try
                    Label9.Text = "Splice Z: "
                    Try
                        Label9.Text = Label9.Text & ((TrackBar2.Value - 1) / (10 ^ (CZr)))
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            ElseIf Form1.CompareWindow = True Then
            End If


            ' The decimal digits of rgb are sliced in threes: Mid at 4, 7 and 10 gives r = 0, g =
            ' 0, b = 1, the colour for list position 0.
            Dim rgb As Long = 255000000001

            Dim r As Integer = Mid(rgb, 4, 3)
            Dim g As Integer = Mid(rgb, 7, 3)
            Dim b As Integer = Mid(rgb, 10, 3)


            ' zref is still 0 here, so these add -lz and hz once per pass.
            GraphVolume = GraphVolume + (zref - lz)
            GraphVolumeT2B = GraphVolumeT2B + (hz - zref)

            completeZPoints = completeZPoints + 1

            Dim ytop As Integer = 1
            Dim xtop As Integer = 1
            If SingleYToolStripMenuItem.Checked = True Then ytop = currentnumberimex - 1
            If SingleXToolStripMenuItem.Checked = True Then xtop = currentnumberimey - dgvcolinc
            ' Each lstzCUR position is one point with the running r, g, b colour, whether or not
            ' it gets drawn.
            For i2 As Integer = 0 To lstzCUR.Count - 1

                If lstzCUR(i2) = "" Then GoTo nextloop2

                Try
                    zref = CDbl(lstzCUR(i2))
                    xref = lstxCUR(i2)
                    yref = lstyCUR(i2)

                    ' Heights above (TrackBar2.Value - 1)/10^CZr are flattened to that cap, the
                    ' value shown as Splice Z.
                    If zref > (TrackBar2.Value - 1) / (10 ^ (CZr)) Then zref = (TrackBar2.Value - 1) / (10 ^ (CZr))
                    ' Each coordinate is shifted to the origin, stretched by its axis ratio and
                    ' scaled by (NumericUpDown9·0.005)^CZr + 1. For example, NumericUpDown9 at 100
                    ' with CZr of 1 gives a factor of 1.5.
                    Dim xc1 As Double = (xref - pickxorg) * (nxscale * (((NumericUpDown9.Value * 0.005) ^ CZr) + 1))
                    Dim yc1 As Double = (yref - pickyorg) * (nyscale * (((NumericUpDown9.Value * 0.005) ^ CZr) + 1))
                    Dim zc1 As Double = (zref - pickzorg) * (nzcale * (((NumericUpDown9.Value * 0.005) ^ CZr) + 1))
                    Dim realz As Double = (lstzCUR(i2) - (pickzorg))

                    GL.Color3(Color.FromArgb(255, r, g, b))
                    GL.Vertex3(xc1, yc1, zc1)

                Catch ex As Exception
                End Try
nextloop2:
                ' Each list position gets the next 24-bit colour index, so the picked colour is
                ' the position in the lists plus 1. b carries into g at 256 and g into r, so no
                ' point is ever drawn black. Empty or unparsable rows use up their index too.
                rgb += 1
                b += 1
                If b > 255 Then
                    g += 1
                    b = 0
                End If
                If g > 255 Then
                    r += 1
                    g = 0
                End If
                ' Colouring stops when r reaches 255, so only indices 1 to 16,711,679 (up to
                ' (254,255,255)) are used. Later positions are neither drawn nor pickable.
                If r = 255 Then
                    GoTo nextloop3

                End If

            Next
nextloop3:

        Next


        ' Closes the single Begin of the pass. SwapBuffers puts the colour-coded frame on screen
        ' for the pixel copy.
        GL.End()
        GlControl1.SwapBuffers()

        GL.EnableClientState(ArrayCap.VertexArray)
        GL.LoadIdentity()

        ' Waits until GL has finished drawing before the screen is read.
        GL.Flush()
        GL.Finish()

        Dim bmp As New Bitmap(1, 1)

        Dim graphics As Graphics = System.Drawing.Graphics.FromImage(bmp)
        ' Copies the one screen pixel at the cursor's screen position into the 1×1 bitmap.
        graphics.CopyFromScreen(System.Windows.Forms.Cursor.Position, Point.Empty, bmp.Size)

        Dim pixelR As Integer = bmp.GetPixel(0, 0).R
        Dim pixelG As Integer = bmp.GetPixel(0, 0).G
        Dim pixelB As Integer = bmp.GetPixel(0, 0).B

        graphics.Dispose()
        bmp.Dispose()

        ' Rebuilds the index from the colour: pixel (0, 1, 5) gives 256 + 5 = 261, which is list
        ' position 260.
        Dim redPart As Double = pixelR * 256 * 256
        Dim greenPart As Double = pixelG * 256
        Dim bluePart As Double = pixelB

        Dim indexofpoint As Long = redPart + bluePart + greenPart
        Try
            ' A black pixel picks nothing. A colour whose index falls outside the lists throws
            ' inside the Try and is ignored.
            If pixelR = 0 And pixelG = 0 And pixelB = 0 Then
            Else
                ' The first press stores point 1 and starts a new "Point to Point Data" block,
                ' which is copied to DistanceString.
                If pickingsecond = False Then
                    FirstXS = lstxCUR(indexofpoint - 1)
                    FirstYS = lstyCUR(indexofpoint - 1)
                    FirstZS = lstzCUR(indexofpoint - 1)
                    FirstIndexPoint = indexofpoint
                    RunningTextboxString = RunningTextboxString & vbNewLine & "--------------------------------------------" & vbNewLine & "--------------------------------------------" & vbNewLine & "Point to Point Data" & vbNewLine & "--------------------------------------------" & vbNewLine & "--------------------------------------------" & vbNewLine & vbNewLine
                    RunningTextboxString = RunningTextboxString & vbNewLine & "Starting New Distance" & vbNewLine & "Point 1: " & vbNewLine & "X: " & FirstXS & vbNewLine & "Y: " & FirstYS & vbNewLine & "Z: " & FirstZS & vbNewLine & vbNewLine
                    DistanceString = RunningTextboxString
                    updatethegl()

                Else
                    SecondXS = lstxCUR(indexofpoint - 1)
                    SecondYS = lstyCUR(indexofpoint - 1)
                    SecondZS = lstzCUR(indexofpoint - 1)
                    SecondIndexPoint = indexofpoint
                    RunningTextboxString = RunningTextboxString & vbNewLine & "Point 2: " & vbNewLine & "X: " & SecondXS & vbNewLine & "Y: " & SecondYS & vbNewLine & "Z: " & SecondZS & vbNewLine & vbNewLine
                    Dim x_distance As Double = 0
                    Dim y_distance As Double = 0
                    Dim z_distance As Double = 0
                    Dim run_distance As Double = 0

                    ' Each axis distance is an absolute difference, so point order does not
                    ' matter. Direct Distance is the Euclidean length: x 3, y 4, z 0 gives 5.
                    If FirstXS > SecondXS Then
                        x_distance = FirstXS - SecondXS
                    Else
                        x_distance = SecondXS - FirstXS
                    End If
                    If FirstYS > SecondYS Then
                        y_distance = FirstYS - SecondYS
                    Else
                        y_distance = SecondYS - FirstYS
                    End If
                    If FirstZS > SecondZS Then
                        z_distance = FirstZS - SecondZS
                    Else
                        z_distance = SecondZS - FirstZS
                    End If
                    RunningTextboxString = RunningTextboxString & vbNewLine & vbNewLine & "Distance: " & vbNewLine & "X: " & x_distance & vbNewLine & "Y: " & y_distance & vbNewLine & "Z: " & z_distance & vbNewLine & "Direct Distance: " & Math.Sqrt(x_distance * x_distance + y_distance * y_distance + z_distance * z_distance) & vbNewLine & vbNewLine
                    ' These are Double divisions, so a zero x or y distance prints Infinity or NaN
                    ' instead of raising an error. Example z 2, y 4, x 1: y slope 0.5, x slope 2,
                    ' average 1.25.
                    Dim slope As Double = z_distance / y_distance
                    RunningTextboxString = RunningTextboxString & vbNewLine & "Slopes: " & vbNewLine & "Y Slope: " & slope & vbNewLine
                    slope = z_distance / x_distance
                    RunningTextboxString = RunningTextboxString & "X Slope: " & slope & vbNewLine
                    slope = ((z_distance / y_distance) + (z_distance / x_distance)) / 2
                    RunningTextboxString = RunningTextboxString & "Average Slope: " & slope & vbNewLine & vbNewLine & vbNewLine & "Slope calculation: " & vbNewLine & "X SLOPE = Vertical Z Rize / X Distance" & vbNewLine & "Y SLOPE = Vertical Z Rize / Y Distance" & vbNewLine & "AVERAGE SLOPE = (Y SLOPE + X SLOPE) / 2"

                    DistanceString = RunningTextboxString
                    ' Form21 is shown if hidden once both points exist, so the full distance text
                    ' can be seen.
                    If Form21.Visible = False Then
                        Form21.Show()
                    End If
                    updatethegl()
                End If
            End If
        Catch ex As Exception

        End Try

        ' Forces the control to repaint after the pick frame.
        GlControl1.Refresh()
    End Sub


    ''' <summary>
    ''' In picking mode only a left press matters, and it runs the pick for whichever point is due.
    ''' Otherwise the press records the drag start and mode and starts Timer1.
    ''' </summary>
    <Obsolete()> _
    Private Sub GlControl1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GlControl1.MouseDown
        If PickingPoints = True Then
            If pickingsecond = False Then
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    PickingObjectOnScreen(e.X, e.Y)
                    Exit Sub
                End If
            Else
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    PickingObjectOnScreen(e.X, e.Y)
                    Exit Sub
                End If
            End If

        Else

            ' Under reverse mouse the flags hold the swapped buttons: they are swapped back before
            ' this press is added, so a press of the other button still makes both.
            If Form1.ReverseMouse = True Then
                Dim tempswitch As Boolean = mousedownL
                mousedownL = mousedownR
                mousedownR = tempswitch
            End If
            ' Mono reports the second button of a two-button press as both buttons ("Left,
            ' Right"), so each button is read as a flag.
            If e.Button.HasFlag(Windows.Forms.MouseButtons.Right) Then
                orgmouse = New Point(e.X, e.Y)
                mousedownR = True
            End If
            If e.Button.HasFlag(Windows.Forms.MouseButtons.Left) Then
                orgmouse = New Point(e.X, e.Y)
                mousedownL = True
            End If
            ' Both buttons together collapse into the single both-button mode, clearing the single
            ' flags so Timer1 pans instead of rotating.
            If mousedownL = True And mousedownR = True Then
                mousedownL = False
                mousedownR = False
                mousedownLR = True
            End If
            If Form1.ReverseMouse = True Then
                Dim tempswitch As Boolean = mousedownL
                mousedownL = mousedownR
                mousedownR = tempswitch
            End If
            ' Timer1 keeps applying the drag offset on every tick until MouseUp stops it.
            Timer1.Start()
        End If

    End Sub
    ''' <summary>
    ''' Each tick turns the offset from orgmouse to mousepos into whole steps of one eighth of the
    ''' control width and moves view controls by that many units. Holding still away from the start
    ''' keeps them changing. The Integer conversion uses banker's rounding: at 800 pixels wide the
    ''' step is 100, so 250 pixels gives 2 and 350 gives 4.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Dim ydot As NumericUpDown = NumericUpDown1
        Dim xdot As NumericUpDown = NumericUpDown2
        ' A right drag turns about z (NumericUpDown8) with the horizontal offset and about x
        ' (NumericUpDown1) with the vertical one.
        If mousedownR = True Then


            Dim znow As Integer = Convert.ToInt32(NumericUpDown8.Value)
            Dim ynow As Integer = Convert.ToInt32(ydot.Value)

            Dim zdif As Integer = (orgmouse.X - mousepos.X) / Math.Round(GlControl1.Width * 0.125)
            Dim ydiff As Integer = (orgmouse.Y - mousepos.Y) / Math.Round(GlControl1.Width * 0.125)
            ' A value outside a NumericUpDown's Minimum..Maximum throws, and the Try drops the
            ' rest of that tick's change.
            Try
                NumericUpDown8.Value = znow - zdif
                ydot.Value = ynow - ydiff

            Catch ex As Exception

            End Try
        End If
        If mousedownL = True Then
            Dim znow As Integer = Convert.ToInt32(NumericUpDown8.Value)
            Dim ynow As Integer = Convert.ToInt32(ydot.Value)
            Dim xnow As Integer = Convert.ToInt32(xdot.Value)
            Dim zdif As Integer = (orgmouse.X - mousepos.X) / Math.Round(GlControl1.Width * 0.125)
            Dim ydiff As Integer = (orgmouse.Y - mousepos.Y) / Math.Round(GlControl1.Width * 0.125)

            Try
                NumericUpDown8.Value = znow - zdif
                ' The vertical offset goes to NumericUpDown2 when the press began left of the
                ' centre band, with the opposite sign right of it. ReverseXY flips both signs, and
                ' inside the band it turns x instead. At 800 pixels wide the band runs from 300 to
                ' 500.
                If orgmouse.X <= (GlControl1.Width / 2 - Math.Round(GlControl1.Width * 0.125)) Then
                    xdot.Value = xnow + ydiff
                    If Form1.ReverseXY = True Then xdot.Value = xnow - ydiff
                ElseIf orgmouse.X >= (GlControl1.Width / 2 + Math.Round(GlControl1.Width * 0.125)) Then
                    xdot.Value = xnow - ydiff
                    If Form1.ReverseXY = True Then xdot.Value = xnow + ydiff
                Else
                    ydot.Value = ynow - ydiff
                End If

            Catch ex As Exception

            End Try
        End If
        If mousedownLR = True Then
            Dim xscaler As Integer = Convert.ToInt32(NumericUpDown4.Value)
            Dim ydiffr As Integer = Convert.ToInt32(NumericUpDown3.Value)
            ' Five times the summed ranges, held to at most 10; anything below 1 also becomes 10.
            ' A sum of 1 gives 5, and a sum of 0.1 gives 0.5 and so 10.
            Dim multipletime As Double = ((hy - ly) + (hx - lx) + (hz - lz)) * 5
            If multipletime > 10 Then multipletime = 10
            If multipletime < 1 Then multipletime = 10
            Dim xdiff As Integer = (orgmouse.X - mousepos.X) / Math.Round(GlControl1.Width * 0.125)
            Dim yei As Integer = (orgmouse.Y - mousepos.Y) / Math.Round(GlControl1.Width * 0.125)
            ' Non-zero step counts are pushed away from zero by multipletime, so one step at 5
            ' pans 6 units; zero stays zero.
            If xdiff > 0 Then xdiff = xdiff + Math.Round(multipletime)
            If yei > 0 Then yei = yei + Math.Round(multipletime)
            If xdiff < 0 Then xdiff = xdiff - Math.Round(multipletime)
            If yei < 0 Then yei = yei - Math.Round(multipletime)


            Try
                ' These are the translation controls that GL.Translate reads at 0.1 units each.
                NumericUpDown4.Value = xscaler - xdiff
                NumericUpDown3.Value = ydiffr + yei
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' In picking mode a left release advances to the second point once a first point is recorded.
    ''' After the second point it ends picking mode and restores Button1. Otherwise it clears the
    ''' drag flags and stops Timer1.
    ''' </summary>
    <Obsolete()> _
    Private Sub GlControl1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GlControl1.MouseUp

        If PickingPoints = True Then
            ' While FirstIndexPoint equals Nothing, the release is ignored and the next press
            ' picks point 1 again.
            If FirstIndexPoint = Nothing Then Exit Sub
            If pickingsecond = False Then
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    pickingsecond = True
                    Button1.BackColor = Color.Olive
                    Button1.Text = "Select Second Point"
                End If
            Else
                ' Likewise, picking stays on the second point until SecondIndexPoint is set.
                If SecondIndexPoint = Nothing Then Exit Sub
                If e.Button = Windows.Forms.MouseButtons.Left Then


                    pickingsecond = False
                    Button1.BackColor = System.Windows.Forms.Control.DefaultBackColor
                    Button1.Text = "Distance Calculator"
                    PickingPoints = False


                End If
            End If
        Else
            If mousedownR = True Then
                mousedownR = False
                Timer1.Stop()

            End If
            If mousedownL = True Then
                mousedownL = False
                Timer1.Stop()

            End If
            ' Clearing all three flags leaves no drag mode for the next press.
            If mousedownLR = True Then
                mousedownLR = False
                mousedownR = False
                mousedownL = False
                Timer1.Stop()

            End If
        End If
    End Sub

    ''' <summary>
    ''' ComboBox2 supplies the point size and line width, so a change repaints the chart.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        GlControl1.Invalidate()
    End Sub
    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Label11's text takes the chosen colour. Its background turns black when R+G+B reaches 415
    ''' (Yellow gives 510) and stays default for darker colours such as Navy at 128.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        GlControl1.Invalidate()
        With ComboBox3
            With Label11
                Dim backcolor As Integer = System.Drawing.Color.FromName(ComboBox3.Text).R
                Dim backcolor1 As Integer = System.Drawing.Color.FromName(ComboBox3.Text).G
                Dim backcolor2 As Integer = System.Drawing.Color.FromName(ComboBox3.Text).B
                If backcolor + backcolor1 + backcolor2 < (3 * 128 + 31) Then
                    .BackColor = System.Windows.Forms.Control.DefaultBackColor
                Else
                    .BackColor = Color.Black
                End If
                .ForeColor = Drawing.Color.FromName(ComboBox3.Text)

            End With
        End With

    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        GlControl1.Invalidate()
    End Sub
    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' CheckBox7 and TrackBar1 feed the axis stretch, so a change repaints the chart.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox7.CheckedChanged
        GlControl1.Invalidate()
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles TrackBar1.Scroll
        GlControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Resets the view: x rotation 270, the other rotations and the pan 0, and NumericUpDown9 100.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        NumericUpDown1.Value = 270
        NumericUpDown2.Value = 0
        NumericUpDown3.Value = 0
        NumericUpDown4.Value = 0
        NumericUpDown8.Value = 0
        NumericUpDown9.Value = 100
    End Sub
    ''' <summary>
    ''' Snaps the form to Form1's position at its minimum size and updates Form1's chart. It then
    ''' cancels the close unless Form4 is visible, so normally the form stays open.
    ''' </summary>
    Private Sub Form14_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        Me.Location = Form1.Location
        Me.Size = New System.Drawing.Size(Me.MinimumSize.Width, Me.MinimumSize.Height)
        Me.Update()
        Form1.Chart_Window_Style(True)
        Form1.Updateline()
        If Form4.Visible = True Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If

    End Sub
End Class
