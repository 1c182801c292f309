Imports OpenTK
Imports OpenTK.Graphics
Imports System.Math

Partial Public Class Form14
    Inherits System.Windows.Forms.Form

#Region "Load GL Graph"

    ''' <summary>
    ''' Draws one full frame of the graph and, when Form21 is visible, builds the statistics report.
    ''' It sets the camera from the data spans, then runs one or more passes: Layered draws four,
    ''' the compare window two. Each pass emits vertices from a grid or from the point lists,
    ''' coloured by height. Then come the outline, the selected-point markers, the border box, the
    ''' ground grid, the axes and the background quad, before the buffers swap. Every vertex read is
    ''' also added to lstxCUR, lstyCUR and lstzCUR, which the marker code indexes.
    ''' </summary>
    <Obsolete()>
    Public Sub updatethegl()
        ' These values are subtracted from every drawn coordinate, so the point cx_0, cy_0, cz_0
        ' lands on the GL origin, where the axis lines begin. Form1.Check_Origin_Options sets that
        ' point to the centre of the data, to 0,0,0 or to the custom origin. Reading it once here
        ' keeps one centre for the whole frame.
        Dim refx As Double = cx_0
        Dim refy As Double = cy_0
        Dim refz As Double = cz_0

        ' Percent of a span that pushes the two compare passes apart. Pass 0 moves by plus span
        ' times compareSpacing over 100 and pass 1 by the same amount the other way, along Y or
        ' along X as CompareOffsetY chooses.
        Dim compareSpacing As Double = CompareDistanceSpacing_0

        ' bpc, selpc and pccur are colour names for Color.FromName: bpc is the base colour of the
        ' data, selpc the outline of the DataGridView1 points, pccur the markers and the border
        ' box. pc is not a colour name: it is converted to a number for the point size and the
        ' line width.
        Dim pc As String = ComboBox2.Text
        Dim bpc As String = ComboBox3.Text
        Dim selpc As String = ComboBox4.Text
        Dim pccur As String = ComboBox5.Text
        ' zaxisforpoly scales the stretch of the shorter axes and zaxispercent sets the height
        ' cap. spliceColumns and spliceRows replace the grid size when IsConver is set.
        Dim zaxisforpoly As Integer = TrackBar1.Value
        Dim zaxispercent As Integer = TrackBar2.Value
        Dim spliceColumns As Integer = TrackBar3.Value
        Dim spliceRows As Integer = TrackBar4.Value

        ' R1, R12 and ZOOM are the angles in degrees of the turns about X, Y and Z. Sx and Sy pan
        ' the view. R2 enters the factor (R2 * 0.005)^CZ0nt + 1 that multiplies every coordinate.
        ' Assigning each Decimal up-down value to a Long rounds it to a whole number.
        Dim R1 As Long = NumericUpDown1.Value
        Dim R12 As Long = NumericUpDown2.Value
        Dim Sx As Long = NumericUpDown3.Value
        Dim Sy As Long = NumericUpDown4.Value
        Dim ZOOM As Long = NumericUpDown8.Value
        Dim R2 As Long = NumericUpDown9.Value

        ' The control's size feeds the viewport and the h/w factor in GL.Scale, which makes up for
        ' the aspect of 1 in the projection.
        Dim w As Integer = GlControl1.Width
        Dim h As Integer = GlControl1.Height

        ' CheckState converts to Boolean by being non-zero, so Checked and Indeterminate both give
        ' True and Unchecked gives False. In every vertex block the banded scheme is tested first,
        ' so it wins when both toggles are on.
        Dim iscolortoggled As Boolean = ColorVariantToolStripMenuItem.CheckState
        Dim iscolortoggled2 As Boolean = ColorVariantValuesToolStripMenuItem.CheckState
        ' CZ0nt is both the exponent in the coordinate factor and the power of ten that divides
        ' the height cap. With CZ0nt 0 the factor is 2 whatever R2 is, because any base raised to
        ' 0, 0 included, gives 1.
        Dim CZ0nt As Double = CZr

        ' color1 to color11 are the bands of the banded scheme, from the highest band to the
        ' lowest. They are copied into locals, so one set is used for the whole frame.
        Dim color1 As Color = Color1_0
        Dim color2 As Color = color2_0
        Dim color3 As Color = color3_0
        Dim color4 As Color = color4_0
        Dim color5 As Color = color5_0
        Dim color6 As Color = color6_0
        Dim color7 As Color = color7_0
        Dim color8 As Color = color8_0
        Dim color9 As Color = color9_0
        Dim color10 As Color = Color10_0
        Dim color11 As Color = Color11_0

        ' custoverride1 to custoverride10 pair with the thresholds CustVal1 to CustVal10. The
        ' thresholds are tried from CustVal1 down, and the first one a height reaches picks its
        ' colour.
        Dim custoverride1 As Color = color12_0
        Dim custoverride2 As Color = color13_0
        Dim custoverride3 As Color = color14_0
        Dim custoverride4 As Color = color15_0
        Dim custoverride5 As Color = color16_0
        Dim custoverride6 As Color = color17_0
        Dim custoverride7 As Color = Color18_0
        Dim custoverride8 As Color = color19_0
        Dim custoverride9 As Color = color20_0
        Dim custoverride10 As Color = color21_0

        ' These lists collect every vertex read this frame, in the order the vertices are emitted.
        ' The marker code near the end picks FirstIndexPoint and SecondIndexPoint out of them, so
        ' both indexes follow drawing order and not grid order. Clearing them here keeps the
        ' previous frame's points out.
        lstxCUR.Clear()
        lstyCUR.Clear()
        lstzCUR.Clear()

        ' Per-frame sums for the report. GraphVolume adds each point's height measured from lz,
        ' GraphVolumeT2B a second sum built from hz, and completeZPoints counts the points so both
        ' sums can be averaged when Form21 is visible.
        GraphVolume = 0
        GraphVolumeT2B = 0
        completeZPoints = 0

        ' With Lighting unchecked and neither colour toggle on, no vertex gets a colour of its
        ' own, and each pass is drawn entirely in the base colour bpc set at its start.
        Dim gradientbottomonly As Boolean = True
        If LightingToolStripMenuItem.Checked = False Then
            gradientbottomonly = False
        End If

        ' Set on each pass from the chosen grid, or from the splice sliders when IsConver is set.
        Dim ColLen As Integer
        Dim RowLen As Integer
        ' colr, colg and colb are working values. The *var copies keep the base colour, so each
        ' gradient band is offset from bpc and not from the band before it.
        Dim colr As Integer = System.Drawing.Color.FromName(bpc).R
        Dim colg As Integer = System.Drawing.Color.FromName(bpc).G
        Dim colb As Integer = System.Drawing.Color.FromName(bpc).B
        Dim colrvar As Integer = System.Drawing.Color.FromName(bpc).R
        Dim colgvar As Integer = System.Drawing.Color.FromName(bpc).G
        Dim colbvar As Integer = System.Drawing.Color.FromName(bpc).B
        ' Gradient band k, from 0 at the top to 8 at the bottom, adds k * shadeStep to each
        ' channel. With a base of 200,200,200, band 3 gives 140,140,140 and band 8 gives 40,40,40.
        ' A channel that would fall below 0 is held at 0.
        Dim shadeStep As Integer = -20
        Dim usethiscolr As Integer = -4

        ' The Dark menu item picks a black background; otherwise it is light grey.
        If DarkToolStripMenuItem.Checked = True Then
            GL.ClearColor(Color.Black)
        Else
            GL.ClearColor(Color.LightGray)
        End If

        ' Both the colour buffer and the depth buffer are cleared before anything is drawn, so
        ' nothing of the previous frame is left.
        GL.Clear(ClearBufferMask.ColorBufferBit)
        GL.Clear(ClearBufferMask.DepthBufferBit)

        ' The projection has a field of view of 1 radian, an aspect of 1, a near plane at 0.75 and
        ' a far plane at dist.
        Dim dist As Double = 999999999999

        Dim projection As Matrix4 = Matrix4.CreatePerspectiveFieldOfView(1, 1, 0.75, dist)

        ' lookat divides the spans to place the eye. With hx - lx = 10 and hz - lz = 5, the first
        ' eye position is 40, 0, 20, looking at the origin with +Y as up.
        Dim lookat As Double = 1 / (4)

        Dim modelview As Matrix4 = Matrix4.LookAt((hx - lx) / lookat, 0, (hz - lz) / lookat, 0, 0, 0, 0, 0.1, 0)
        ' xcount counts the passes of the refit loop below. It later multiplies the length of the
        ' axis lines, so every pass also makes the axes longer.
        Dim xcount As Integer = 0
        Dim trytimes As Integer = 0
        ' hx still at -100000000000 means no extent was found, so skip refitting. Each pass
        ' divides lookat by 1.5 while the X and Z spans fit, and stops at the first misfit or
        ' after 10000 passes.
        While hx <> -100000000000
            ' tv keeps the divisor from before this pass. Each pass divides lookat by 1.5, which
            ' puts the eye 1.5 times further out if the test below passes.
            Dim tv As Double
            tv = lookat
            lookat = lookat / 1.5
            xcount = xcount + 1
            ' The eye moves only while both the X and Z spans are below the previous divisor. With
            ' spans 0.2 and 0.1, the first pass passes and moves the eye to 1.2, 0, 0.6. The
            ' second pass fails because 0.2 is not below 0.1667, leaving xcount at 2. Spans of
            ' 0.25 or more fail on the first pass and keep the first eye position.
            If (hx - lx) < tv And (hz - lz) < tv Then
                modelview = Matrix4.LookAt((hx - lx) / lookat, 0, (hz - lz) / lookat, 0, 0, 0, 0, 0.1, 0)
                trytimes = 0
            Else
                Exit While
            End If
            ' Stops the loop after 10000 passes.
            If xcount > 10000 Then
                Exit While
            End If
            trytimes = trytimes + 1
            If trytimes > 2 Then
                Exit While
            End If
        End While

        ' The projection is loaded first and the matrix mode is then left on Modelview, so the
        ' translate, scale and rotate calls below change the modelview.
        GL.MatrixMode(MatrixMode.Projection)
        GL.LoadIdentity()
        GL.LoadMatrix(projection)
        GL.MatrixMode(MatrixMode.Modelview)
        GL.LoadIdentity()
        GL.LoadMatrix(modelview)
        GL.Viewport(0, 0, w, h)

        ' Unless CheckBox2 is checked, the view is panned by a tenth of the up-down values: Sy
        ' along X and Sx along Y. An up-down value of 30 moves the picture 3 units.
        If CheckBox2.Checked = False Then
            GL.Translate(Sy * 0.1, Sx * 0.1, 0)
        Else
            GL.Translate(0, 0, 0)
        End If

        ' Scaling X by h/w makes up for the aspect of 1 in the projection. On an 800 by 400
        ' control, X is scaled by 0.75 while Y and Z are scaled by 1.5.
        Dim sc As Double = 1.5

        GL.Scale(sc * (h / w), sc, sc)
        ' GL applies the last call first, so each vertex is turned about Z, then Y, then X, and
        ' only then scaled and panned. GL.Rotate normalizes its axis vector, so the 0.1 length of
        ' these axes does not matter.
        GL.Rotate(R1, 0.1, 0, 0)
        GL.Rotate(R12, 0, 0.1, 0)
        GL.Rotate(ZOOM, 0, 0, 0.1)

        Dim colrpoint As Integer = 255
        ' The stretches start at 1 and are worked out again on every pass from the spans.
        Dim xStretch As Double = 1
        Dim yStretch As Double = 1
        Dim zStretch As Double = 1
        Dim HmLx As Double
        Dim HmLy As Double
        Dim HmLz As Double
        Dim tx, ty, tz, tzpos As Double
        Dim runtimes As Integer

        ' chkitcombo is the index of the last pass: 0 gives one pass, Layered gives four and the
        ' compare window two. Compare is set after Layered, so it wins, and a Layered compare
        ' draws only the Heat and Surface passes.
        Dim chkitcombo As Integer = 0
        If GraphType = "Layered" Then
            chkitcombo = 3
        End If
        If Form1.CompareWindow = True Then
            chkitcombo = 1
        End If
        ' For Layered, each pass draws a different mode through GraphModeToRuntSel: Heat, Surface,
        ' Grid Heat, then Mesh. For every other graph type it stays empty and GraphType alone
        ' decides.
        Dim GraphModeToRuntSel As String = ""
        For runtimes = 0 To chkitcombo
            If GraphType = "Layered" And runtimes = 0 Then
                GraphModeToRuntSel = "Heat"
            End If
            If GraphType = "Layered" And runtimes = 1 Then
                GraphModeToRuntSel = "Surface"
            End If
            If GraphType = "Layered" And runtimes = 2 Then
                GraphModeToRuntSel = "Grid Heat"
            End If
            If GraphType = "Layered" And runtimes = 3 Then
                GraphModeToRuntSel = "Mesh"
            End If

            ' The primitive follows the mode: single points for Points; one line strip for Mesh,
            ' Lines and Grid Heat; separate triangles for Surface and Heat. Triangles, and any
            ' name not listed, fall to Lines, so the eight vertices of a Triangles cell become
            ' four separate segments.
            If GraphType = "Points" Then
                ' pc is the combo box text, converted to a number here. Text that does not convert
                ' throws at this point, outside any Try, and ends the whole method.
                GL.PointSize(pc)
                GL.Begin(BeginMode.Points)
            ElseIf GraphType = "Mesh" Or GraphType = "Lines" Or GraphType = "Grid Heat" Or GraphModeToRuntSel = "Grid Heat" Or GraphModeToRuntSel = "Mesh" Then
                GL.LineWidth(pc)
                GL.Begin(BeginMode.LineStrip)
            ElseIf GraphType = "Surface" Or GraphType = "Heat" Or GraphModeToRuntSel = "Heat" Or GraphModeToRuntSel = "Surface" Then
                GL.Begin(BeginMode.Triangles)
            Else
                GL.Begin(BeginMode.Lines)
            End If

            ' The base colour is set once per pass. Every vertex that gets no colour of its own is
            ' drawn in it.
            Try
                GL.Color3(Color.FromName(bpc))
            Catch ex As Exception
                GL.Color3(Color.White)
            End Try
            ' Z0 is the band height used by both height-based colour schemes: the span hz - lz
            ' divided by DistRef.
            Dim Z0 As Double
            Z0 = (hz - lz) / DistRef
            ' extentsUnset is set when any of the six values still holds its starting value of
            ' plus or minus 100000000000. In that case the automatic Z value below is forced to 1.
            Dim extentsUnset As Boolean = False
            If hx = -100000000000 Then
                extentsUnset = True
            End If
            If lx = 100000000000 Then
                extentsUnset = True
            End If
            If hy = -100000000000 Then
                extentsUnset = True
            End If
            If ly = 100000000000 Then
                extentsUnset = True
            End If
            If hz = -100000000000 Then
                extentsUnset = True
            End If
            If lz = 100000000000 Then
                extentsUnset = True
            End If

            ' A zero span, as with flat data where hz equals lz, becomes 0.000001, so the
            ' divisions below stay finite. That axis then gets a very large stretch before the
            ' slider adjustment.
            HmLx = hx - lx
            If HmLx = 0 Then
                HmLx = 0.000001
            End If
            HmLy = hy - ly
            If HmLy = 0 Then
                HmLy = 0.000001
            End If
            HmLz = hz - lz
            If HmLz = 0 Then
                HmLz = 0.000001
            End If
            Dim largestSpan As Double

            ' largestSpan is the biggest of the three spans; a tie goes to X, then to Y.
            If HmLx >= HmLy Then
                If HmLx >= HmLz Then
                    largestSpan = HmLx
                Else
                    largestSpan = HmLz
                End If
            Else
                If HmLy >= HmLz Then
                    largestSpan = HmLy
                Else
                    largestSpan = HmLz
                End If
            End If

            ' Each axis is stretched toward the largest span. With spans 100, 50 and 2, the
            ' stretches are 1, 2 and 50.
            xStretch = largestSpan / HmLx
            yStretch = largestSpan / HmLy
            zStretch = largestSpan / HmLz

            ' The automatic value comes from a twentieth of the square root of the stretch
            ' product, minus 1 before the scaling. With stretches 1, 2 and 50 the root is 10, (10
            ' - 1) * 0.05 is 0.45, and Math.Round gives 0.
            Dim stretchRoot As Double = System.Math.Sqrt(xStretch * yStretch * zStretch)
            Dim rounda As Double = Math.Round((stretchRoot - 1) * 0.05)

            ' An automatic value of 100 or more is cut by a quarter until it falls below 100, with
            ' no rounding in between. 120 becomes 90, and 200 becomes 84.375.
            If extentsUnset = False Then
                Do Until rounda < 100
                    If rounda >= 100 Then
                        rounda = rounda * 0.75
                    End If
                Loop
            Else
                rounda = 1
            End If

            ' With CheckBox7 checked, the slider follows the automatic value and is locked.
            ' Setting TrackBar1.Value outside the slider's Minimum to Maximum range throws, and
            ' this code is not in a Try.
            TrackBar1.Enabled = True
            If CheckBox7.Checked = True Then
                zaxisforpoly = rounda
                TrackBar1.Value = rounda
                TrackBar1.Enabled = False
            End If
            ' Only an axis whose stretch is already above 1 changes: s becomes (s - 1) / DistRef *
            ' zaxisforpoly + 1. With s = 50, DistRef 10 and zaxisforpoly 2 the result is 10.8.
            ' With zaxisforpoly 0 every stretch falls back to 1, and the axes keep their raw
            ' units.
            If xStretch > 1 Then
                xStretch = ((xStretch - 1) / DistRef * zaxisforpoly) + 1
            End If
            If yStretch > 1 Then
                yStretch = ((yStretch - 1) / DistRef * zaxisforpoly) + 1
            End If
            If zStretch > 1 Then
                zStretch = ((zStretch - 1) / DistRef * zaxisforpoly) + 1
            End If

            Dim startx As Integer = 0
            Dim starty As Integer = 0
            ' evenRow flips after each column or row. The single line strip therefore walks the
            ' grid in a zigzag instead of jumping back to the start of each line.
            Dim evenRow As Boolean = True
            ' Chooses the grid to read: DataGridView2 by default and whenever ExportMESH is set,
            ' DataGridView3 when tab 1 is selected and ExportMESH is not set.
            Dim dgv_2d As DataGridView = Form1.DataGridView2
            If Form1.ExportMESH = True Then
                dgv_2d = Form1.DataGridView2
            ElseIf Form1.TabControl2.SelectedIndex = 1 Then
                dgv_2d = Form1.DataGridView3
            End If
            ' In compare mode, pass 0 reads Form20.DataGridView2 and pass 1 reads
            ' Form20.DataGridView1. If grid 2 is empty, the pass number is set to 1 here and this
            ' pass draws grid 1; with chkitcombo at 1, the loop then ends after this pass. An
            ' empty grid 1 ends the passes.
            If Form1.CompareWindow = True Then
                If runtimes = 0 Then
                    If Form20.DataGridView2.Rows.Count < 1 Then
                        runtimes = 1
                    Else
                        dgv_2d = Form20.DataGridView2
                    End If
                End If
                If runtimes = 1 Then
                    If Form20.DataGridView1.Rows.Count < 1 Then
                        Exit For
                    Else
                        dgv_2d = Form20.DataGridView1
                    End If
                End If
            End If

            Dim valuestring As String = ""
            Dim value As Double = 0
            Dim tx2double As Double = 0
            Dim ty2double As Double = 0

            ' dgvcounting trims the end of the loops that stop at RowLen - dgvcounting. With 10
            ' rows, those loops stop at row 8 for DataGridView2 and Form20's grids, and at row 9
            ' for DataGridView3.
            Dim dgvcounting As Integer = 2

            If Form1.TabControl2.SelectedIndex = 1 Then
                dgvcounting = 1
            End If

            ' The size of the chosen grid, used unless the splice sliders replace it.
            ColLen = dgv_2d.Columns.Count
            RowLen = dgv_2d.Rows.Count

            ' With IsConver set, the splice sliders replace the grid size, so only rows and
            ' columns below the slider values are read.
            If IsConver = True Then
                Try
                    ColLen = spliceColumns
                    RowLen = spliceRows

                    ' Each label shows the header value at the splice edge. Each read has its own
                    ' Try, so an index past the grid leaves that label showing only its prefix.
                    Label4.Text = "Splice X: "
                    Try
                        Label4.Text = Label4.Text & dgv_2d.Rows(spliceRows - dgvcounting).Cells(0).Value
                    Catch ex As Exception

                    End Try
                    Label5.Text = "Splice Y: "

                    Try
                        Label5.Text = Label5.Text & dgv_2d.Rows(0).Cells(spliceColumns - 1).Value
                    Catch ex As Exception

                    End Try
                    ' The Z label shows the height cap. With zaxispercent 501 and CZ0nt 2 it reads
                    ' 5.
                    Label9.Text = "Splice Z: "
                    Try
                        Label9.Text = Label9.Text & (zaxispercent - 1) / Math.Pow(10, CZ0nt)
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try
            ElseIf Form1.CompareWindow = True Then

            End If

            ' And binds tighter than Or, so this condition is a list of alternatives: Mesh under
            ' ExportMESH, tab 1 or compare mode; Grid Heat under ExportMESH or tab 1; or a Layered
            ' Grid Heat or Mesh pass.
            If Form1.ExportMESH = True And GraphType = "Mesh" Or Form1.TabControl2.SelectedIndex = 1 And GraphType = "Mesh" Or Form1.ExportMESH = True And GraphType = "Grid Heat" Or Form1.TabControl2.SelectedIndex = 1 And GraphType = "Grid Heat" Or GraphModeToRuntSel = "Grid Heat" Or GraphModeToRuntSel = "Mesh" Or Form1.CompareWindow = True And GraphType = "Mesh" Then

                ' The single-line options start the loops at their last index. SingleY draws only
                ' column ColLen - 1, and SingleX only row RowLen - dgvcounting.
                Dim startforcompy As Integer = 1
                Dim startforcompx As Integer = 1
                If SingleYToolStripMenuItem.Checked = True Then
                    startforcompy = ColLen - 1
                End If
                If SingleXToolStripMenuItem.Checked = True Then
                    startforcompx = RowLen - dgvcounting
                End If

                ' First the columns: each column is one run down or up the rows, added to the same
                ' strip.
                For y As Integer = startforcompy To ColLen - 1
                    If evenRow = True Then
                        evenRow = False
                        For x As Integer = startforcompx To RowLen - dgvcounting
                            ' Row 0 holds the Y headers and column 0 holds the X values. A height
                            ' at row x, column y is therefore drawn at the X from column 0 of row
                            ' x and the Y from row 0 of column y.
                            Try
                                ' Each cell passes through valuestring into a Double. A cell that
                                ' does not convert throws, and the outer Catch drops only this
                                ' vertex, so the strip joins the vertices on either side of it.
                                valuestring = dgv_2d.Rows(x).Cells(y).Value
                                value = valuestring
                                valuestring = dgv_2d.Rows(x).Cells(0).Value
                                tx2double = valuestring
                                valuestring = dgv_2d.Rows(0).Cells(y).Value
                                ty2double = valuestring
                                lstxCUR.Add(tx2double)
                                lstyCUR.Add(ty2double)
                                lstzCUR.Add(value)
                                ' GraphVolume adds value - lz when lz is 0 or more, and lz - value
                                ' when lz is below 0. With lz 2 and heights 5 and 3, it adds 3 and
                                ' then 1.
                                If lz < 0 Then
                                    GraphVolume = GraphVolume + (lz - value)
                                Else
                                    GraphVolume = GraphVolume + (value - lz)
                                End If

                                ' The sign of this sum is chosen by hx, not by hz. With hx at 0 or
                                ' more it adds hz - value, so hz 10 and value 4 add 6; with hx
                                ' below 0 it adds hz + value.
                                If hx < 0 Then
                                    GraphVolumeT2B = GraphVolumeT2B + (hz + value)
                                Else
                                    GraphVolumeT2B = GraphVolumeT2B + (hz - value)
                                End If

                                ' completeZPoints counts each point added to the two sums above;
                                ' the report divides both sums by it.
                                completeZPoints = completeZPoints + 1
                                ' The lists and volume sums above keep the raw Z. Only the drawn
                                ' height is capped at the slider value.
                                If value > ((zaxispercent - 1) / Math.Pow(10, CZ0nt)) Then
                                    value = (zaxispercent - 1) / Math.Pow(10, CZ0nt)
                                End If

                                Try
                                    ' Each drawn coordinate is the value minus the centre, times
                                    ' the axis stretch, times (R2 * 0.005)^CZ0nt + 1. With R2 200
                                    ' and CZ0nt 1 that factor is 2, so an X of 15 against a centre
                                    ' of 10, with stretch 1, is drawn at 10.
                                    tx = (tx2double - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    ty = (ty2double - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    tzpos = (value - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    ' In compare mode the two passes move apart on one axis by
                                    ' compareSpacing percent of that axis's span. With hy - ly =
                                    ' 40 and compareSpacing 25, pass 0 adds 10 to each Y and pass
                                    ' 1 takes 10 away, before the centre and the factors apply.
                                    If Form1.CompareWindow = True Then
                                        If CompareOffsetY = True Then
                                            If runtimes = 0 Then
                                                ty = ((ty2double) + (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            ElseIf runtimes = 1 Then
                                                ty = ((ty2double) - (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            End If
                                        Else
                                            If runtimes = 0 Then
                                                tx = ((tx2double) + (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            ElseIf runtimes = 1 Then
                                                tx = ((tx2double) - (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            End If
                                        End If
                                    End If

                                    ' The colour is chosen from the capped height, so every height
                                    ' above the cap gets the colour of the cap itself.
                                    tz = value
                                    ' Only one scheme runs per vertex: banded first, then custom
                                    ' values, then the gradient when Lighting is checked.
                                    If iscolortoggled = True Then
                                        ' Bands are Z0 wide above lz. With lz 0, hz 100 and
                                        ' DistRef 10, Z0 is 10, so color1 is used from 100 up and
                                        ' color11 below 10.
                                        If tz >= (Z0 * 10 + lz) Then
                                            GL.Color3(color1)
                                        ElseIf tz >= (Z0 * 9 + lz) Then
                                            GL.Color3(color2)
                                        ElseIf tz >= (Z0 * 8 + lz) Then
                                            GL.Color3(color3)
                                        ElseIf tz >= (Z0 * 7 + lz) Then
                                            GL.Color3(color4)
                                        ElseIf tz >= (Z0 * 6 + lz) Then
                                            GL.Color3(color5)
                                        ElseIf tz >= (Z0 * 5 + lz) Then
                                            GL.Color3(color6)
                                        ElseIf tz >= (Z0 * 4 + lz) Then
                                            GL.Color3(color7)
                                        ElseIf tz >= (Z0 * 3 + lz) Then
                                            GL.Color3(color8)
                                        ElseIf tz >= (Z0 * 2 + lz) Then
                                            GL.Color3(color9)
                                        ElseIf tz >= (Z0 + lz) Then
                                            GL.Color3(color10)
                                        Else
                                            GL.Color3(color11)
                                        End If
                                    ElseIf iscolortoggled2 = True Then
                                        ' The first CustVal threshold the height reaches picks the
                                        ' colour. With CustVal1 50 and CustVal2 40, a height of 45
                                        ' gets custoverride2. A height below CustVal10 sets no
                                        ' colour and keeps whatever colour GL holds from the
                                        ' vertex before.
                                        If tz >= CustVal1 Then
                                            GL.Color3(custoverride1)
                                        ElseIf tz >= CustVal2 Then
                                            GL.Color3(custoverride2)
                                        ElseIf tz >= CustVal3 Then
                                            GL.Color3(custoverride3)
                                        ElseIf tz >= CustVal4 Then
                                            GL.Color3(custoverride4)
                                        ElseIf tz >= CustVal5 Then
                                            GL.Color3(custoverride5)
                                        ElseIf tz >= CustVal6 Then
                                            GL.Color3(custoverride6)
                                        ElseIf tz >= CustVal7 Then
                                            GL.Color3(custoverride7)
                                        ElseIf tz >= CustVal8 Then
                                            GL.Color3(custoverride8)
                                        ElseIf tz >= CustVal9 Then
                                            GL.Color3(custoverride9)
                                        ElseIf tz >= CustVal10 Then
                                            GL.Color3(custoverride10)
                                        End If
                                    ElseIf gradientbottomonly = True Then
                                        ' The gradient bands are multiples of Z0 with no lz added,
                                        ' unlike the banded scheme. With lz 100, hz 200 and
                                        ' DistRef 10, Z0 is 10 and every height is at least 40, so
                                        ' every vertex gets the plain base colour.
                                        If tz >= (Z0 * 4) Then
                                            usethiscolr = 0
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 3) Then
                                            usethiscolr = 1
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 2) Then
                                            usethiscolr = 2
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0) Then
                                            usethiscolr = 3
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * -1) Then
                                            ' The bands continue below zero. This one holds
                                            ' heights from -Z0 up to Z0 and darkens every channel
                                            ' by 80.
                                            usethiscolr = 4
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 2 * -1) Then
                                            usethiscolr = 5
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 3 * -1) Then
                                            usethiscolr = 6
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 4 * -1) Then
                                            usethiscolr = 7
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        Else
                                            ' Every height below -4 * Z0 falls in this last band,
                                            ' 160 below the base. A White base gives 95,95,95.
                                            usethiscolr = 8
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        End If
                                    End If
                                    ' Grid Heat lays every vertex flat at drawn height 0, so
                                    ' height shows only through colour.
                                    If GraphType = "Grid Heat" Then
                                        tzpos = 0
                                    End If

                                    ' In the Layered passes, the Mesh layer is lifted by refz * 5
                                    ' and the Grid Heat layer is laid flat at refz * 2.5, so the
                                    ' layers sit at different heights. With refz 10, value 3, R2
                                    ' 0, CZ0nt 1 and zStretch 1, the factor is 1: the Mesh vertex
                                    ' is at 53 and the Grid Heat vertex at 25, where a plain Mesh
                                    ' would put it at -7.
                                    If GraphModeToRuntSel = "Mesh" Then
                                        tzpos = (value + refz * 5) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    End If

                                    If GraphModeToRuntSel = "Grid Heat" Then
                                        tzpos = (0 + refz * 2.5) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    End If

                                    ' One vertex per cell. In the line strip it joins the vertex
                                    ' before it, including the last vertex of the previous column.
                                    GL.Vertex3(tx, ty, tzpos)
                                Catch ex As Exception

                                End Try
                            Catch ex As Exception

                            End Try
                        Next
                    Else
                        ' Odd-numbered runs go back up the rows.
                        evenRow = True
                        For x As Integer = startforcompx To RowLen - dgvcounting
                            Try
                                ' Rows are read from the end. With RowLen 10 and dgvcounting 2, x
                                ' from 1 to 8 reads rows 8 down to 1: the same rows as the
                                ' downward run, in reverse.
                                valuestring = dgv_2d.Rows(RowLen - 1 - x).Cells(y).Value
                                value = valuestring
                                valuestring = dgv_2d.Rows(RowLen - 1 - x).Cells(0).Value
                                tx2double = valuestring
                                valuestring = dgv_2d.Rows(0).Cells(y).Value
                                ty2double = valuestring
                                ' Points from this run go into the CUR lists in upward order, so
                                ' the indexes there follow the zigzag.
                                lstxCUR.Add(tx2double)
                                lstyCUR.Add(ty2double)
                                lstzCUR.Add(value)
                                If lz < 0 Then
                                    GraphVolume = GraphVolume + (lz - value)
                                Else
                                    GraphVolume = GraphVolume + (value - lz)
                                End If

                                If hx < 0 Then
                                    GraphVolumeT2B = GraphVolumeT2B + (hz + value)
                                Else
                                    GraphVolumeT2B = GraphVolumeT2B + (hz - value)
                                End If
                                completeZPoints = completeZPoints + 1
                                If value > ((zaxispercent - 1) / Math.Pow(10, CZ0nt)) Then
                                    value = (zaxispercent - 1) / Math.Pow(10, CZ0nt)
                                End If

                                Try
                                    tx = (tx2double - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    ty = (ty2double - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    tzpos = (value - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    If Form1.CompareWindow = True Then
                                        If CompareOffsetY = True Then
                                            If runtimes = 0 Then
                                                ty = ((ty2double) + (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            ElseIf runtimes = 1 Then
                                                ty = ((ty2double) - (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            End If
                                        Else
                                            If runtimes = 0 Then
                                                tx = ((tx2double) + (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            ElseIf runtimes = 1 Then
                                                tx = ((tx2double) - (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            End If
                                        End If
                                    End If
                                    tz = value
                                    If iscolortoggled = True Then
                                        ' With lz -20, hz 80 and DistRef 10, Z0 is 10. A height of
                                        ' 15 reaches 3 * Z0 + lz = 10 but not 20, so it gets
                                        ' color8.
                                        If tz >= (Z0 * 10 + lz) Then
                                            GL.Color3(color1)
                                        ElseIf tz >= (Z0 * 9 + lz) Then
                                            GL.Color3(color2)
                                        ElseIf tz >= (Z0 * 8 + lz) Then
                                            GL.Color3(color3)
                                        ElseIf tz >= (Z0 * 7 + lz) Then
                                            GL.Color3(color4)
                                        ElseIf tz >= (Z0 * 6 + lz) Then
                                            GL.Color3(color5)
                                        ElseIf tz >= (Z0 * 5 + lz) Then
                                            GL.Color3(color6)
                                        ElseIf tz >= (Z0 * 4 + lz) Then
                                            GL.Color3(color7)
                                        ElseIf tz >= (Z0 * 3 + lz) Then
                                            GL.Color3(color8)
                                        ElseIf tz >= (Z0 * 2 + lz) Then
                                            GL.Color3(color9)
                                        ElseIf tz >= (Z0 + lz) Then
                                            GL.Color3(color10)
                                        Else
                                            GL.Color3(color11)
                                        End If
                                    ElseIf iscolortoggled2 = True Then
                                        If tz >= CustVal1 Then
                                            GL.Color3(custoverride1)
                                        ElseIf tz >= CustVal2 Then
                                            GL.Color3(custoverride2)
                                        ElseIf tz >= CustVal3 Then
                                            GL.Color3(custoverride3)
                                        ElseIf tz >= CustVal4 Then
                                            GL.Color3(custoverride4)
                                        ElseIf tz >= CustVal5 Then
                                            GL.Color3(custoverride5)
                                        ElseIf tz >= CustVal6 Then
                                            GL.Color3(custoverride6)
                                        ElseIf tz >= CustVal7 Then
                                            GL.Color3(custoverride7)
                                        ElseIf tz >= CustVal8 Then
                                            GL.Color3(custoverride8)
                                        ElseIf tz >= CustVal9 Then
                                            GL.Color3(custoverride9)
                                        ElseIf tz >= CustVal10 Then
                                            GL.Color3(custoverride10)
                                        End If
                                    ElseIf gradientbottomonly = True Then
                                        If tz >= (Z0 * 4) Then
                                            usethiscolr = 0
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 3) Then
                                            usethiscolr = 1
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 2) Then
                                            usethiscolr = 2
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0) Then
                                            ' A height from Z0 up to just under 2 * Z0 is darkened
                                            ' by 60 on each channel, so a base of 128,200,255
                                            ' becomes 68,140,195.
                                            usethiscolr = 3
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * -1) Then
                                            usethiscolr = 4
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 2 * -1) Then
                                            usethiscolr = 5
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 3 * -1) Then
                                            usethiscolr = 6
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 4 * -1) Then
                                            usethiscolr = 7
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        Else
                                            ' A Black base, 0,0,0, stays black in every band,
                                            ' because darkening is held at 0.
                                            usethiscolr = 8
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        End If
                                    End If
                                    If GraphType = "Grid Heat" Then
                                        tzpos = 0
                                    End If
                                    If GraphModeToRuntSel = "Mesh" Then
                                        tzpos = (value + refz * 5) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    End If
                                    If GraphModeToRuntSel = "Grid Heat" Then
                                        tzpos = (0 + refz * 2.5) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    End If

                                    GL.Vertex3(tx, ty, tzpos)
                                Catch ex As Exception

                                End Try
                            Catch ex As Exception

                            End Try
                        Next
                    End If
                Next

                ' Second, the rows: the same grid is walked across each row, which draws the cross
                ' lines of the mesh. evenRow carries on from the column runs, so the direction of
                ' the first row depends on how many columns were drawn. The strip also runs on
                ' from the last column straight into the first row.
                Dim secondpass As Boolean = True
                If secondpass = True Then
                    For x As Integer = startforcompx To RowLen - dgvcounting
                        If evenRow = True Then
                            evenRow = False
                            For y As Integer = startforcompy To ColLen - 1
                                Try
                                    ' Columns are read from the end. With ColLen 6, y from 1 to 5
                                    ' reads columns 5 down to 1. With SingleY set, y takes only
                                    ' the value ColLen - 1, which reads column 1 in this run.
                                    valuestring = dgv_2d.Rows(x).Cells(ColLen - y).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(ColLen - y).Value
                                    ty2double = valuestring
                                    lstxCUR.Add(tx2double)
                                    lstyCUR.Add(ty2double)
                                    lstzCUR.Add(value)
                                    ' With neither single option set, every point is read by both
                                    ' the column runs and the row runs. Both sums and the count
                                    ' are therefore doubled together, and the averages in the
                                    ' report do not change.
                                    If lz < 0 Then
                                        GraphVolume = GraphVolume + (lz - value)
                                    Else
                                        GraphVolume = GraphVolume + (value - lz)
                                    End If

                                    If hx < 0 Then
                                        GraphVolumeT2B = GraphVolumeT2B + (hz + value)
                                    Else
                                        GraphVolumeT2B = GraphVolumeT2B + (hz - value)
                                    End If
                                    completeZPoints = completeZPoints + 1
                                    If value > ((zaxispercent - 1) / Math.Pow(10, CZ0nt)) Then
                                        value = (zaxispercent - 1) / Math.Pow(10, CZ0nt)
                                    End If

                                    Try
                                        tx = (tx2double - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        ty = (ty2double - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        tzpos = (value - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        If Form1.CompareWindow = True Then
                                            If CompareOffsetY = True Then
                                                If runtimes = 0 Then
                                                    ty = ((ty2double) + (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                                ElseIf runtimes = 1 Then
                                                    ty = ((ty2double) - (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                                End If
                                            Else
                                                If runtimes = 0 Then
                                                    tx = ((tx2double) + (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                                ElseIf runtimes = 1 Then
                                                    tx = ((tx2double) - (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                                End If
                                            End If
                                        End If

                                        tz = value
                                        ' color1 needs tz of at least Z0 * 10 + lz. With DistRef
                                        ' 10 that equals hz, so only the highest points get it.
                                        If iscolortoggled = True Then
                                            If tz >= (Z0 * 10 + lz) Then
                                                GL.Color3(color1)
                                            ElseIf tz >= (Z0 * 9 + lz) Then
                                                GL.Color3(color2)
                                            ElseIf tz >= (Z0 * 8 + lz) Then
                                                GL.Color3(color3)
                                            ElseIf tz >= (Z0 * 7 + lz) Then
                                                GL.Color3(color4)
                                            ElseIf tz >= (Z0 * 6 + lz) Then
                                                GL.Color3(color5)
                                            ElseIf tz >= (Z0 * 5 + lz) Then
                                                GL.Color3(color6)
                                            ElseIf tz >= (Z0 * 4 + lz) Then
                                                GL.Color3(color7)
                                            ElseIf tz >= (Z0 * 3 + lz) Then
                                                GL.Color3(color8)
                                            ElseIf tz >= (Z0 * 2 + lz) Then
                                                GL.Color3(color9)
                                            ElseIf tz >= (Z0 + lz) Then
                                                GL.Color3(color10)
                                            Else
                                                GL.Color3(color11)
                                            End If
                                        ElseIf iscolortoggled2 = True Then
                                            If tz >= CustVal1 Then
                                                GL.Color3(custoverride1)
                                            ElseIf tz >= CustVal2 Then
                                                GL.Color3(custoverride2)
                                            ElseIf tz >= CustVal3 Then
                                                GL.Color3(custoverride3)
                                            ElseIf tz >= CustVal4 Then
                                                GL.Color3(custoverride4)
                                            ElseIf tz >= CustVal5 Then
                                                GL.Color3(custoverride5)
                                            ElseIf tz >= CustVal6 Then
                                                GL.Color3(custoverride6)
                                            ElseIf tz >= CustVal7 Then
                                                GL.Color3(custoverride7)
                                            ElseIf tz >= CustVal8 Then
                                                GL.Color3(custoverride8)
                                            ElseIf tz >= CustVal9 Then
                                                GL.Color3(custoverride9)
                                            ElseIf tz >= CustVal10 Then
                                                GL.Color3(custoverride10)
                                            End If
                                        ElseIf gradientbottomonly = True Then
                                            If tz >= (Z0 * 4) Then
                                                usethiscolr = 0
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0 * 3) Then
                                                usethiscolr = 1
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0 * 2) Then
                                                usethiscolr = 2
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0) Then
                                                usethiscolr = 3
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0 * -1) Then
                                                usethiscolr = 4
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0 * 2 * -1) Then
                                                usethiscolr = 5
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0 * 3 * -1) Then
                                                usethiscolr = 6
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0 * 4 * -1) Then
                                                usethiscolr = 7
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            Else
                                                usethiscolr = 8
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            End If
                                        End If
                                        If GraphType = "Grid Heat" Then
                                            tzpos = 0
                                        End If
                                        If GraphModeToRuntSel = "Mesh" Then
                                            tzpos = (value + refz * 5) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        End If
                                        If GraphModeToRuntSel = "Grid Heat" Then
                                            tzpos = (0 + refz * 2.5) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        End If

                                        GL.Vertex3(tx, ty, tzpos)
                                    Catch ex As Exception

                                    End Try
                                Catch ex As Exception

                                End Try
                            Next
                        Else
                            ' Even-numbered rows run forward across the columns.
                            evenRow = True
                            For y As Integer = startforcompy To ColLen - 1
                                Try
                                    valuestring = dgv_2d.Rows(x).Cells(y).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y).Value
                                    ty2double = valuestring
                                    lstxCUR.Add(tx2double)
                                    lstyCUR.Add(ty2double)
                                    lstzCUR.Add(value)
                                    If lz < 0 Then
                                        GraphVolume = GraphVolume + (lz - value)
                                    Else
                                        GraphVolume = GraphVolume + (value - lz)
                                    End If

                                    If hx < 0 Then
                                        GraphVolumeT2B = GraphVolumeT2B + (hz + value)
                                    Else
                                        GraphVolumeT2B = GraphVolumeT2B + (hz - value)
                                    End If
                                    completeZPoints = completeZPoints + 1
                                    If value > ((zaxispercent - 1) / Math.Pow(10, CZ0nt)) Then
                                        value = (zaxispercent - 1) / Math.Pow(10, CZ0nt)
                                    End If

                                    Try
                                        tx = (tx2double - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        ty = (ty2double - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        tzpos = (value - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        If Form1.CompareWindow = True Then
                                            If CompareOffsetY = True Then
                                                If runtimes = 0 Then
                                                    ty = ((ty2double) + (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                                ElseIf runtimes = 1 Then
                                                    ty = ((ty2double) - (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                                End If
                                            Else
                                                If runtimes = 0 Then
                                                    tx = ((tx2double) + (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                                ElseIf runtimes = 1 Then
                                                    tx = ((tx2double) - (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                                End If
                                            End If
                                        End If
                                        tz = value
                                        ' With DistRef 20, Z0 is half as tall and Z0 * 10 + lz is
                                        ' the midpoint between lz and hz. Every height in the
                                        ' upper half then shares color1.
                                        If iscolortoggled = True Then
                                            If tz >= (Z0 * 10 + lz) Then
                                                GL.Color3(color1)
                                            ElseIf tz >= (Z0 * 9 + lz) Then
                                                GL.Color3(color2)
                                            ElseIf tz >= (Z0 * 8 + lz) Then
                                                GL.Color3(color3)
                                            ElseIf tz >= (Z0 * 7 + lz) Then
                                                GL.Color3(color4)
                                            ElseIf tz >= (Z0 * 6 + lz) Then
                                                GL.Color3(color5)
                                            ElseIf tz >= (Z0 * 5 + lz) Then
                                                GL.Color3(color6)
                                            ElseIf tz >= (Z0 * 4 + lz) Then
                                                GL.Color3(color7)
                                            ElseIf tz >= (Z0 * 3 + lz) Then
                                                GL.Color3(color8)
                                            ElseIf tz >= (Z0 * 2 + lz) Then
                                                GL.Color3(color9)
                                            ElseIf tz >= (Z0 + lz) Then
                                                GL.Color3(color10)
                                            Else
                                                GL.Color3(color11)
                                            End If
                                        ElseIf iscolortoggled2 = True Then
                                            If tz >= CustVal1 Then
                                                GL.Color3(custoverride1)
                                            ElseIf tz >= CustVal2 Then
                                                GL.Color3(custoverride2)
                                            ElseIf tz >= CustVal3 Then
                                                GL.Color3(custoverride3)
                                            ElseIf tz >= CustVal4 Then
                                                GL.Color3(custoverride4)
                                            ElseIf tz >= CustVal5 Then
                                                GL.Color3(custoverride5)
                                            ElseIf tz >= CustVal6 Then
                                                GL.Color3(custoverride6)
                                            ElseIf tz >= CustVal7 Then
                                                GL.Color3(custoverride7)
                                            ElseIf tz >= CustVal8 Then
                                                GL.Color3(custoverride8)
                                            ElseIf tz >= CustVal9 Then
                                                GL.Color3(custoverride9)
                                            ElseIf tz >= CustVal10 Then
                                                GL.Color3(custoverride10)
                                            End If
                                        ElseIf gradientbottomonly = True Then
                                            If tz >= (Z0 * 4) Then
                                                usethiscolr = 0
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0 * 3) Then
                                                usethiscolr = 1
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0 * 2) Then
                                                usethiscolr = 2
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0) Then
                                                usethiscolr = 3
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0 * -1) Then
                                                usethiscolr = 4
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0 * 2 * -1) Then
                                                usethiscolr = 5
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0 * 3 * -1) Then
                                                usethiscolr = 6
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            ElseIf tz >= (Z0 * 4 * -1) Then
                                                usethiscolr = 7
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            Else
                                                usethiscolr = 8
                                                usethiscolr = usethiscolr * shadeStep
                                                colr = colrvar + usethiscolr
                                                colg = colgvar + usethiscolr
                                                colb = colbvar + usethiscolr
                                                If colr > 255 Then colr = 255
                                                If colg > 255 Then colg = 255
                                                If colb > 255 Then colb = 255
                                                If colr < 0 Then colr = 0
                                                If colg < 0 Then colg = 0
                                                If colb < 0 Then colb = 0
                                                GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                            End If
                                        End If
                                        ' As in the column runs, Grid Heat lays the row runs flat
                                        ' at drawn height 0.
                                        If GraphType = "Grid Heat" Then
                                            tzpos = 0
                                        End If
                                        If GraphModeToRuntSel = "Mesh" Then
                                            tzpos = (value + refz * 5) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        End If
                                        If GraphModeToRuntSel = "Grid Heat" Then
                                            tzpos = (0 + refz * 2.5) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        End If

                                        GL.Vertex3(tx, ty, tzpos)

                                    Catch ex As Exception

                                    End Try
                                Catch ex As Exception

                                End Try
                            Next
                        End If
                    Next
                End If

            ElseIf Form1.ExportMESH = True And GraphType = "Surface" Or Form1.TabControl2.SelectedIndex = 1 And GraphType = "Surface" Or Form1.ExportMESH = True And GraphType = "Heat" Or Form1.TabControl2.SelectedIndex = 1 And GraphType = "Heat" Or GraphModeToRuntSel = "Surface" Or GraphModeToRuntSel = "Heat" Or Form1.CompareWindow = True And GraphType = "Heat" Or Form1.CompareWindow = True And GraphType = "Surface" Then

                ' Surface and Heat: each cell from (x,y) to (x+1,y+1) becomes two triangles. x
                ' stops at RowLen - 3 and y at ColLen - 2, so x + 1 and y + 1 stay inside the
                ' grid. With 10 rows, x runs from 1 to 7 and reads rows up to 8.
                For x As Integer = 1 To RowLen - 3
                    For y As Integer = 1 To ColLen - 2
                        ' One Try covers all six corners of a cell, so a cell that does not
                        ' convert ends its remaining corners. Vertices already sent stay in the
                        ' triangle list.
                        Try
                            ' The corners go in the order (x,y), (x,y+1), (x+1,y+1), then
                            ' (x+1,y+1), (x+1,y), (x,y): two triangles that share the diagonal
                            ' from (x,y) to (x+1,y+1).
                            For e As Integer = 1 To 6
                                If e = 1 Then
                                    valuestring = dgv_2d.Rows(x).Cells(y).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y).Value
                                    ty2double = valuestring
                                ElseIf e = 2 Then
                                    valuestring = dgv_2d.Rows(x).Cells(y + 1).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y + 1).Value
                                    ty2double = valuestring
                                ElseIf e = 3 Then
                                    valuestring = dgv_2d.Rows(x + 1).Cells(y + 1).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x + 1).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y + 1).Value
                                    ty2double = valuestring
                                ElseIf e = 4 Then
                                    valuestring = dgv_2d.Rows(x + 1).Cells(y + 1).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x + 1).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y + 1).Value
                                    ty2double = valuestring
                                ElseIf e = 5 Then
                                    valuestring = dgv_2d.Rows(x + 1).Cells(y).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x + 1).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y).Value
                                    ty2double = valuestring
                                Else
                                    valuestring = dgv_2d.Rows(x).Cells(y).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y).Value
                                    ty2double = valuestring
                                End If
                                ' Each corner is added to the CUR lists and the sums once for each
                                ' triangle it belongs to. An inner point is counted six times and
                                ' the grid's corner points fewer, so the averages lean toward
                                ' inner points.
                                lstxCUR.Add(tx2double)
                                lstyCUR.Add(ty2double)
                                lstzCUR.Add(value)
                                If lz < 0 Then
                                    GraphVolume = GraphVolume + (lz - value)
                                Else
                                    GraphVolume = GraphVolume + (value - lz)
                                End If

                                If hx < 0 Then
                                    GraphVolumeT2B = GraphVolumeT2B + (hz + value)
                                Else
                                    GraphVolumeT2B = GraphVolumeT2B + (hz - value)
                                End If

                                completeZPoints = completeZPoints + 1
                                If value > ((zaxispercent - 1) / Math.Pow(10, CZ0nt)) Then
                                    value = (zaxispercent - 1) / Math.Pow(10, CZ0nt)
                                End If

                                Try
                                    tx = (tx2double - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    ty = (ty2double - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    tzpos = (value - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    If Form1.CompareWindow = True Then
                                        If CompareOffsetY = True Then
                                            If runtimes = 0 Then
                                                ty = ((ty2double) + (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            ElseIf runtimes = 1 Then
                                                ty = ((ty2double) - (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            End If
                                        Else
                                            If runtimes = 0 Then
                                                tx = ((tx2double) + (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            ElseIf runtimes = 1 Then
                                                tx = ((tx2double) - (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            End If
                                        End If
                                    End If

                                    tz = value
                                    If iscolortoggled = True Then
                                        If tz >= (Z0 * 10 + lz) Then
                                            GL.Color3(color1)
                                        ElseIf tz >= (Z0 * 9 + lz) Then
                                            GL.Color3(color2)
                                        ElseIf tz >= (Z0 * 8 + lz) Then
                                            GL.Color3(color3)
                                        ElseIf tz >= (Z0 * 7 + lz) Then
                                            GL.Color3(color4)
                                        ElseIf tz >= (Z0 * 6 + lz) Then
                                            GL.Color3(color5)
                                        ElseIf tz >= (Z0 * 5 + lz) Then
                                            GL.Color3(color6)
                                        ElseIf tz >= (Z0 * 4 + lz) Then
                                            GL.Color3(color7)
                                        ElseIf tz >= (Z0 * 3 + lz) Then
                                            GL.Color3(color8)
                                        ElseIf tz >= (Z0 * 2 + lz) Then
                                            GL.Color3(color9)
                                        ElseIf tz >= (Z0 + lz) Then
                                            GL.Color3(color10)
                                        Else
                                            GL.Color3(color11)
                                        End If
                                    ElseIf iscolortoggled2 = True Then
                                        If tz >= CustVal1 Then
                                            GL.Color3(custoverride1)
                                        ElseIf tz >= CustVal2 Then
                                            GL.Color3(custoverride2)
                                        ElseIf tz >= CustVal3 Then
                                            GL.Color3(custoverride3)
                                        ElseIf tz >= CustVal4 Then
                                            GL.Color3(custoverride4)
                                        ElseIf tz >= CustVal5 Then
                                            GL.Color3(custoverride5)
                                        ElseIf tz >= CustVal6 Then
                                            GL.Color3(custoverride6)
                                        ElseIf tz >= CustVal7 Then
                                            GL.Color3(custoverride7)
                                        ElseIf tz >= CustVal8 Then
                                            GL.Color3(custoverride8)
                                        ElseIf tz >= CustVal9 Then
                                            GL.Color3(custoverride9)
                                        ElseIf tz >= CustVal10 Then
                                            GL.Color3(custoverride10)
                                        End If
                                    ElseIf gradientbottomonly = True Then
                                        If tz >= (Z0 * 4) Then
                                            usethiscolr = 0
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 3) Then
                                            usethiscolr = 1
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 2) Then
                                            usethiscolr = 2
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0) Then
                                            usethiscolr = 3
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * -1) Then
                                            usethiscolr = 4
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 2 * -1) Then
                                            usethiscolr = 5
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 3 * -1) Then
                                            usethiscolr = 6
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 4 * -1) Then
                                            usethiscolr = 7
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        Else
                                            usethiscolr = 8
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        End If
                                    End If

                                    ' Heat lays every triangle flat at drawn height 0, leaving
                                    ' height to the colour.
                                    If GraphType = "Heat" Then
                                        tzpos = 0
                                    End If

                                    ' The Layered Heat pass sits at -refz * 2.5, below the plain
                                    ' layer, while the Grid Heat pass sits at +refz * 2.5.
                                    If GraphModeToRuntSel = "Heat" Then
                                        tzpos = (0 - refz * 2.5) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    End If

                                    ' Every three vertices sent here make one triangle.
                                    GL.Vertex3(tx, ty, tzpos)
                                Catch ex As Exception

                                End Try
                            Next
                        Catch ex As Exception

                        End Try
                    Next
                Next
            ElseIf Form1.ExportMESH = True And GraphType = "Triangles" Or Form1.TabControl2.SelectedIndex = 1 And GraphType = "Triangles" Or Form1.CompareWindow = True And GraphType = "Triangles" Then
                ' Triangles reads the same cells as Surface but sends eight vertices per cell,
                ' which the Lines primitive chosen for this type joins in pairs.
                For x As Integer = 1 To RowLen - 3
                    For y As Integer = 1 To ColLen - 2
                        Try
                            Dim howmanytimestogoaround As Integer = 6
                            If GraphType = "Triangles" Then
                                howmanytimestogoaround = 8
                            End If
                            ' The eight vertices pair up as (x,y)-(x,y+1), (x+1,y+1)-(x,y),
                            ' (x,y)-(x+1,y) and (x+1,y+1)-(x,y). These draw the cell's top edge,
                            ' its diagonal, its side edge, and the same diagonal a second time.
                            For e As Integer = 1 To howmanytimestogoaround
                                If e = 1 Then
                                    valuestring = dgv_2d.Rows(x).Cells(y).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y).Value
                                    ty2double = valuestring
                                ElseIf e = 2 Then
                                    valuestring = dgv_2d.Rows(x).Cells(y + 1).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y + 1).Value
                                    ty2double = valuestring
                                ElseIf e = 3 Then
                                    valuestring = dgv_2d.Rows(x + 1).Cells(y + 1).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x + 1).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y + 1).Value
                                    ty2double = valuestring
                                ElseIf e = 4 Then
                                    valuestring = dgv_2d.Rows(x).Cells(y).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y).Value
                                    ty2double = valuestring
                                ElseIf e = 5 Then
                                    valuestring = dgv_2d.Rows(x).Cells(y).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y).Value
                                    ty2double = valuestring
                                ElseIf e = 6 Then
                                    valuestring = dgv_2d.Rows(x + 1).Cells(y).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x + 1).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y).Value
                                    ty2double = valuestring
                                ElseIf e = 7 Then
                                    valuestring = dgv_2d.Rows(x + 1).Cells(y + 1).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x + 1).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y + 1).Value
                                    ty2double = valuestring
                                Else
                                    valuestring = dgv_2d.Rows(x).Cells(y).Value
                                    value = valuestring
                                    valuestring = dgv_2d.Rows(x).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y).Value
                                    ty2double = valuestring
                                End If
                                lstxCUR.Add(tx2double)
                                lstyCUR.Add(ty2double)
                                lstzCUR.Add(value)
                                If lz < 0 Then
                                    GraphVolume = GraphVolume + (lz - value)
                                Else
                                    GraphVolume = GraphVolume + (value - lz)
                                End If

                                If hx < 0 Then
                                    GraphVolumeT2B = GraphVolumeT2B + (hz + value)
                                Else
                                    GraphVolumeT2B = GraphVolumeT2B + (hz - value)
                                End If

                                completeZPoints = completeZPoints + 1
                                If value > ((zaxispercent - 1) / Math.Pow(10, CZ0nt)) Then
                                    value = (zaxispercent - 1) / Math.Pow(10, CZ0nt)
                                End If

                                Try
                                    tx = (tx2double - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    ty = (ty2double - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    tzpos = (value - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    If Form1.CompareWindow = True Then
                                        If CompareOffsetY = True Then
                                            If runtimes = 0 Then
                                                ty = ((ty2double) + (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            ElseIf runtimes = 1 Then
                                                ty = ((ty2double) - (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            End If
                                        Else
                                            If runtimes = 0 Then
                                                tx = ((tx2double) + (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            ElseIf runtimes = 1 Then
                                                tx = ((tx2double) - (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                            End If
                                        End If
                                    End If

                                    tz = value
                                    If iscolortoggled = True Then
                                        If tz >= (Z0 * 10 + lz) Then
                                            GL.Color3(color1)
                                        ElseIf tz >= (Z0 * 9 + lz) Then
                                            GL.Color3(color2)
                                        ElseIf tz >= (Z0 * 8 + lz) Then
                                            GL.Color3(color3)
                                        ElseIf tz >= (Z0 * 7 + lz) Then
                                            GL.Color3(color4)
                                        ElseIf tz >= (Z0 * 6 + lz) Then
                                            GL.Color3(color5)
                                        ElseIf tz >= (Z0 * 5 + lz) Then
                                            GL.Color3(color6)
                                        ElseIf tz >= (Z0 * 4 + lz) Then
                                            GL.Color3(color7)
                                        ElseIf tz >= (Z0 * 3 + lz) Then
                                            GL.Color3(color8)
                                        ElseIf tz >= (Z0 * 2 + lz) Then
                                            GL.Color3(color9)
                                        ElseIf tz >= (Z0 + lz) Then
                                            GL.Color3(color10)
                                        Else
                                            GL.Color3(color11)
                                        End If
                                    ElseIf iscolortoggled2 = True Then
                                        If tz >= CustVal1 Then
                                            GL.Color3(custoverride1)
                                        ElseIf tz >= CustVal2 Then
                                            GL.Color3(custoverride2)
                                        ElseIf tz >= CustVal3 Then
                                            GL.Color3(custoverride3)
                                        ElseIf tz >= CustVal4 Then
                                            GL.Color3(custoverride4)
                                        ElseIf tz >= CustVal5 Then
                                            GL.Color3(custoverride5)
                                        ElseIf tz >= CustVal6 Then
                                            GL.Color3(custoverride6)
                                        ElseIf tz >= CustVal7 Then
                                            GL.Color3(custoverride7)
                                        ElseIf tz >= CustVal8 Then
                                            GL.Color3(custoverride8)
                                        ElseIf tz >= CustVal9 Then
                                            GL.Color3(custoverride9)
                                        ElseIf tz >= CustVal10 Then
                                            GL.Color3(custoverride10)
                                        End If
                                    ElseIf gradientbottomonly = True Then
                                        If tz >= (Z0 * 4) Then
                                            usethiscolr = 0
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 3) Then
                                            usethiscolr = 1
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 2) Then
                                            usethiscolr = 2
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0) Then
                                            usethiscolr = 3
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * -1) Then
                                            usethiscolr = 4
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 2 * -1) Then
                                            usethiscolr = 5
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 3 * -1) Then
                                            usethiscolr = 6
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 4 * -1) Then
                                            usethiscolr = 7
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        Else
                                            usethiscolr = 8
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        End If
                                    End If

                                    ' No Heat or Layered override applies here, so this wireframe
                                    ' keeps its full height.
                                    GL.Vertex3(tx, ty, tzpos)
                                Catch ex As Exception

                                End Try
                            Next
                        Catch ex As Exception

                        End Try
                    Next
                Next
            ElseIf Form1.ExportMESH = True And GraphType = "Points" Or Form1.TabControl2.SelectedIndex = 1 And GraphType = "Points" Or Form1.ExportMESH = True And GraphType = "Lines" Or Form1.TabControl2.SelectedIndex = 1 And GraphType = "Lines" Or Form1.CompareWindow = True And GraphType = "Points" Or Form1.CompareWindow = True And GraphType = "Lines" Then

                ' Points and Lines on a grid read column by column in one direction, with no
                ' zigzag. Lines also draws with the line strip, so the last point of a column
                ' joins the first point of the next.
                Dim startforcompy As Integer = 1
                Dim startforcompx As Integer = 1
                If SingleYToolStripMenuItem.Checked = True Then
                    startforcompy = ColLen - 1
                End If
                If SingleXToolStripMenuItem.Checked = True Then
                    startforcompx = RowLen - dgvcounting
                End If

                For y As Integer = startforcompy To ColLen - 1
                    ' Within a column the rows run from the top down; the same edge rules as Mesh
                    ' decide the last row.
                    For x As Integer = startforcompx To RowLen - dgvcounting
                        Try
                            valuestring = dgv_2d.Rows(x).Cells(y).Value
                            value = valuestring
                            valuestring = dgv_2d.Rows(x).Cells(0).Value
                            tx2double = valuestring
                            valuestring = dgv_2d.Rows(0).Cells(y).Value
                            ty2double = valuestring
                            lstxCUR.Add(tx2double)
                            lstyCUR.Add(ty2double)
                            lstzCUR.Add(value)
                            If lz < 0 Then
                                GraphVolume = GraphVolume + (lz - value)
                            Else
                                GraphVolume = GraphVolume + (value - lz)
                            End If

                            If hx < 0 Then
                                GraphVolumeT2B = GraphVolumeT2B + (hz + value)
                            Else
                                GraphVolumeT2B = GraphVolumeT2B + (hz - value)
                            End If
                            completeZPoints = completeZPoints + 1
                            If value > ((zaxispercent - 1) / Math.Pow(10, CZ0nt)) Then
                                value = (zaxispercent - 1) / Math.Pow(10, CZ0nt)
                            End If
                            Try
                                tx = (tx2double - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                ty = (ty2double - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                tzpos = (value - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                If Form1.CompareWindow = True Then
                                    If CompareOffsetY = True Then
                                        If runtimes = 0 Then
                                            ty = ((ty2double) + (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        ElseIf runtimes = 1 Then
                                            ty = ((ty2double) - (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        End If
                                    Else
                                        If runtimes = 0 Then
                                            tx = ((tx2double) + (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        ElseIf runtimes = 1 Then
                                            tx = ((tx2double) - (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        End If
                                    End If
                                End If
                                tz = value
                                If iscolortoggled = True Then
                                    If tz >= (Z0 * 10 + lz) Then
                                        GL.Color3(color1)
                                    ElseIf tz >= (Z0 * 9 + lz) Then
                                        GL.Color3(color2)
                                    ElseIf tz >= (Z0 * 8 + lz) Then
                                        GL.Color3(color3)
                                    ElseIf tz >= (Z0 * 7 + lz) Then
                                        GL.Color3(color4)
                                    ElseIf tz >= (Z0 * 6 + lz) Then
                                        GL.Color3(color5)
                                    ElseIf tz >= (Z0 * 5 + lz) Then
                                        GL.Color3(color6)
                                    ElseIf tz >= (Z0 * 4 + lz) Then
                                        GL.Color3(color7)
                                    ElseIf tz >= (Z0 * 3 + lz) Then
                                        GL.Color3(color8)
                                    ElseIf tz >= (Z0 * 2 + lz) Then
                                        GL.Color3(color9)
                                    ElseIf tz >= (Z0 + lz) Then
                                        GL.Color3(color10)
                                    Else
                                        GL.Color3(color11)
                                    End If
                                ElseIf iscolortoggled2 = True Then
                                    If tz >= CustVal1 Then
                                        GL.Color3(custoverride1)
                                    ElseIf tz >= CustVal2 Then
                                        GL.Color3(custoverride2)
                                    ElseIf tz >= CustVal3 Then
                                        GL.Color3(custoverride3)
                                    ElseIf tz >= CustVal4 Then
                                        GL.Color3(custoverride4)
                                    ElseIf tz >= CustVal5 Then
                                        GL.Color3(custoverride5)
                                    ElseIf tz >= CustVal6 Then
                                        GL.Color3(custoverride6)
                                    ElseIf tz >= CustVal7 Then
                                        GL.Color3(custoverride7)
                                    ElseIf tz >= CustVal8 Then
                                        GL.Color3(custoverride8)
                                    ElseIf tz >= CustVal9 Then
                                        GL.Color3(custoverride9)
                                    ElseIf tz >= CustVal10 Then
                                        GL.Color3(custoverride10)
                                    End If
                                ElseIf gradientbottomonly = True Then
                                    If tz >= (Z0 * 4) Then
                                        usethiscolr = 0
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 3) Then
                                        usethiscolr = 1
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 2) Then
                                        usethiscolr = 2
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0) Then
                                        usethiscolr = 3
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * -1) Then
                                        usethiscolr = 4
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 2 * -1) Then
                                        usethiscolr = 5
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 3 * -1) Then
                                        usethiscolr = 6
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 4 * -1) Then
                                        usethiscolr = 7
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    Else
                                        usethiscolr = 8
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    End If
                                End If
                                GL.Vertex3(tx, ty, tzpos)
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception

                        End Try
                    Next
                Next

            Else
                ' This branch draws the XYZ points from lstx, lsty and lstz, or from dtCOPY when
                ' ConvertNONExcel is set. GatherHighAndLow runs here, on this thread, only when lz
                ' is below -1000000.
                If lz < -1000000 Then
                    GatherHighAndLow()
                End If

                ' With ConvertNONExcel set, the row count of dtCOPY decides the length, because
                ' its columns 0, 1 and 2 are read as X, Y and Z below.
                Dim thelengthofdata As Long = lstz.Count
                If Form1.ConvertNONExcel = True Then
                    thelengthofdata = Form1.dtCOPY.Rows.Count
                End If

                Dim framenow As Boolean = False
                If GraphType = "Points" Then
                    ' One GL point per entry, in list order.
                    For i As Long = 0 To thelengthofdata - 1
                        Dim pvaluestring As String = ""
                        Try
                            If Form1.ConvertNONExcel = True Then
                                pvaluestring = Form1.dtCOPY.Rows(i)(2)
                            Else
                                pvaluestring = lstz(i)
                            End If

                            ' Empty heights, and heights whose text equals NullVal as text, are
                            ' neither drawn nor counted.
                            If pvaluestring = "" Or pvaluestring = CStr(NullVal) Then

                            Else
                                Dim tb2double As Double
                                Dim tb2doubley As Double
                                Dim tb3double As Double
                                If Form1.ConvertNONExcel = True Then
                                    tb2double = Form1.dtCOPY.Rows(i)(0)
                                    tb2doubley = Form1.dtCOPY.Rows(i)(1)
                                    tb3double = Form1.dtCOPY.Rows(i)(2)
                                Else
                                    tb2double = lstx(i)
                                    tb2doubley = lsty(i)
                                    tb3double = lstz(i)
                                End If
                                lstxCUR.Add(tb2double)
                                lstyCUR.Add(tb2doubley)
                                lstzCUR.Add(tb3double)

                                ' Here the cap is applied before the volume sums, so, unlike in
                                ' the grid branches, the sums use the capped height.
                                If tb3double > ((zaxispercent - 1) / Math.Pow(10, CZ0nt)) Then
                                    tb3double = (zaxispercent - 1) / Math.Pow(10, CZ0nt)
                                End If
                                If lz < 0 Then
                                    GraphVolume = GraphVolume + (lz - tb3double)
                                Else
                                    GraphVolume = GraphVolume + (tb3double - lz)
                                End If

                                If hx < 0 Then
                                    GraphVolumeT2B = GraphVolumeT2B + (hz + tb3double)
                                Else
                                    GraphVolumeT2B = GraphVolumeT2B + (hz - tb3double)
                                End If

                                completeZPoints = completeZPoints + 1
                                colrpoint = 255
                                tx = (tb2double - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                ty = (tb2doubley - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                tzpos = (tb3double - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                If Form1.CompareWindow = True Then
                                    If CompareOffsetY = True Then
                                        If runtimes = 0 Then
                                            ty = ((tb2doubley) + (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        ElseIf runtimes = 1 Then
                                            ty = ((tb2doubley) - (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        End If
                                    Else
                                        If runtimes = 0 Then
                                            tx = ((tb2double) + (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        ElseIf runtimes = 1 Then
                                            tx = ((tb2double) - (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        End If
                                    End If
                                End If
                                tz = tb3double
                                If iscolortoggled = True Then
                                    If tz >= (Z0 * 10 + lz) Then
                                        GL.Color3(color1)
                                    ElseIf tz >= (Z0 * 9 + lz) Then
                                        GL.Color3(color2)
                                    ElseIf tz >= (Z0 * 8 + lz) Then
                                        GL.Color3(color3)
                                    ElseIf tz >= (Z0 * 7 + lz) Then
                                        GL.Color3(color4)
                                    ElseIf tz >= (Z0 * 6 + lz) Then
                                        GL.Color3(color5)
                                    ElseIf tz >= (Z0 * 5 + lz) Then
                                        GL.Color3(color6)
                                    ElseIf tz >= (Z0 * 4 + lz) Then
                                        GL.Color3(color7)
                                    ElseIf tz >= (Z0 * 3 + lz) Then
                                        GL.Color3(color8)
                                    ElseIf tz >= (Z0 * 2 + lz) Then
                                        GL.Color3(color9)
                                    ElseIf tz >= (Z0 + lz) Then
                                        GL.Color3(color10)
                                    Else
                                        GL.Color3(color11)
                                    End If
                                ElseIf iscolortoggled2 = True Then
                                    If tz >= CustVal1 Then
                                        GL.Color3(custoverride1)
                                    ElseIf tz >= CustVal2 Then
                                        GL.Color3(custoverride2)
                                    ElseIf tz >= CustVal3 Then
                                        GL.Color3(custoverride3)
                                    ElseIf tz >= CustVal4 Then
                                        GL.Color3(custoverride4)
                                    ElseIf tz >= CustVal5 Then
                                        GL.Color3(custoverride5)
                                    ElseIf tz >= CustVal6 Then
                                        GL.Color3(custoverride6)
                                    ElseIf tz >= CustVal7 Then
                                        GL.Color3(custoverride7)
                                    ElseIf tz >= CustVal8 Then
                                        GL.Color3(custoverride8)
                                    ElseIf tz >= CustVal9 Then
                                        GL.Color3(custoverride9)
                                    ElseIf tz >= CustVal10 Then
                                        GL.Color3(custoverride10)
                                    End If
                                ElseIf gradientbottomonly = True Then
                                    If tz >= (Z0 * 4) Then
                                        usethiscolr = 0
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 3) Then
                                        usethiscolr = 1
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 2) Then
                                        usethiscolr = 2
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0) Then
                                        usethiscolr = 3
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * -1) Then
                                        usethiscolr = 4
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 2 * -1) Then
                                        usethiscolr = 5
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 3 * -1) Then
                                        usethiscolr = 6
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 4 * -1) Then
                                        usethiscolr = 7
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    Else
                                        usethiscolr = 8
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    End If
                                End If
                                ' Each entry becomes one point of size pc.
                                GL.Vertex3(tx, ty, tzpos)

                            End If

                        Catch ex As Exception

                        End Try
                    Next
                ElseIf GraphType = "Lines" Then
                    'Freeze frame
                    Dim counter As Long = 0
                    ' stopcount is one less than the number of distinct Y texts.
                    Dim stopcount As Long = System.Linq.Enumerable.Count(System.Linq.Enumerable.Distinct(lsty)) - 1
                    Dim freezeFrame As Double
                    Dim freezeFrame2 As Double
                    Dim freezeFrame3 As Double
                    For i As Long = 0 To thelengthofdata - 1
                        Dim pvaluestring As String = ""
                        Try
                            If Form1.ConvertNONExcel = True Then
                                pvaluestring = Form1.dtCOPY.Rows(i)(2)
                            Else
                                pvaluestring = lstz(i)
                            End If

                            If pvaluestring = "" Or pvaluestring = CStr(NullVal) Then

                            Else
                                Dim tb2double As Double
                                Dim tb2doubley As Double
                                Dim tb3double As Double
                                If Form1.ConvertNONExcel = True Then
                                    tb2double = Form1.dtCOPY.Rows(i)(0)
                                    tb2doubley = Form1.dtCOPY.Rows(i)(1)
                                    tb3double = Form1.dtCOPY.Rows(i)(2)
                                Else
                                    tb2double = lstx(i)
                                    tb2doubley = lsty(i)
                                    tb3double = lstz(i)
                                End If
                                lstxCUR.Add(tb2double)
                                lstyCUR.Add(tb2doubley)
                                lstzCUR.Add(tb3double)

                                If tb3double > ((zaxispercent - 1) / Math.Pow(10, CZ0nt)) Then
                                    tb3double = (zaxispercent - 1) / Math.Pow(10, CZ0nt)
                                End If
                                If lz < 0 Then
                                    GraphVolume = GraphVolume + (lz - tb3double)
                                Else
                                    GraphVolume = GraphVolume + (tb3double - lz)
                                End If

                                If hx < 0 Then
                                    GraphVolumeT2B = GraphVolumeT2B + (hz + tb3double)
                                Else
                                    GraphVolumeT2B = GraphVolumeT2B + (hz - tb3double)
                                End If

                                completeZPoints = completeZPoints + 1
                                colrpoint = 255
                                tx = (tb2double - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                ty = (tb2doubley - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                tzpos = (tb3double - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                If Form1.CompareWindow = True Then
                                    If CompareOffsetY = True Then
                                        If runtimes = 0 Then
                                            ty = ((tb2doubley) + (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        ElseIf runtimes = 1 Then
                                            ty = ((tb2doubley) - (hy - ly) * (compareSpacing / 100) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        End If
                                    Else
                                        If runtimes = 0 Then
                                            tx = ((tb2double) + (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        ElseIf runtimes = 1 Then
                                            tx = ((tb2double) - (hx - lx) * (compareSpacing / 100) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                        End If
                                    End If
                                End If
                                tz = tb3double
                                If iscolortoggled = True Then
                                    If tz >= (Z0 * 10 + lz) Then
                                        GL.Color3(color1)
                                    ElseIf tz >= (Z0 * 9 + lz) Then
                                        GL.Color3(color2)
                                    ElseIf tz >= (Z0 * 8 + lz) Then
                                        GL.Color3(color3)
                                    ElseIf tz >= (Z0 * 7 + lz) Then
                                        GL.Color3(color4)
                                    ElseIf tz >= (Z0 * 6 + lz) Then
                                        GL.Color3(color5)
                                    ElseIf tz >= (Z0 * 5 + lz) Then
                                        GL.Color3(color6)
                                    ElseIf tz >= (Z0 * 4 + lz) Then
                                        GL.Color3(color7)
                                    ElseIf tz >= (Z0 * 3 + lz) Then
                                        GL.Color3(color8)
                                    ElseIf tz >= (Z0 * 2 + lz) Then
                                        GL.Color3(color9)
                                    ElseIf tz >= (Z0 + lz) Then
                                        GL.Color3(color10)
                                    Else
                                        GL.Color3(color11)
                                    End If
                                ElseIf iscolortoggled2 = True Then
                                    If tz >= CustVal1 Then
                                        GL.Color3(custoverride1)
                                    ElseIf tz >= CustVal2 Then
                                        GL.Color3(custoverride2)
                                    ElseIf tz >= CustVal3 Then
                                        GL.Color3(custoverride3)
                                    ElseIf tz >= CustVal4 Then
                                        GL.Color3(custoverride4)
                                    ElseIf tz >= CustVal5 Then
                                        GL.Color3(custoverride5)
                                    ElseIf tz >= CustVal6 Then
                                        GL.Color3(custoverride6)
                                    ElseIf tz >= CustVal7 Then
                                        GL.Color3(custoverride7)
                                    ElseIf tz >= CustVal8 Then
                                        GL.Color3(custoverride8)
                                    ElseIf tz >= CustVal9 Then
                                        GL.Color3(custoverride9)
                                    ElseIf tz >= CustVal10 Then
                                        GL.Color3(custoverride10)
                                    End If
                                ElseIf gradientbottomonly = True Then
                                    If tz >= (Z0 * 4) Then
                                        usethiscolr = 0
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 3) Then
                                        usethiscolr = 1
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 2) Then
                                        usethiscolr = 2
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0) Then
                                        usethiscolr = 3
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * -1) Then
                                        usethiscolr = 4
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 2 * -1) Then
                                        usethiscolr = 5
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 3 * -1) Then
                                        usethiscolr = 6
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    ElseIf tz >= (Z0 * 4 * -1) Then
                                        usethiscolr = 7
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    Else
                                        usethiscolr = 8
                                        usethiscolr = usethiscolr * shadeStep
                                        colr = colrvar + usethiscolr
                                        colg = colgvar + usethiscolr
                                        colb = colbvar + usethiscolr
                                        If colr > 255 Then colr = 255
                                        If colg > 255 Then colg = 255
                                        If colb > 255 Then colb = 255
                                        If colr < 0 Then colr = 0
                                        If colg < 0 Then colg = 0
                                        If colb < 0 Then colb = 0
                                        GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                    End If
                                End If

                                ' counter counts the drawn points. For the first stopcount - 1
                                ' points, the point is remembered. At point number stopcount the
                                ' counter restarts and, if stopcount is even, the remembered point
                                ' is sent once more before this one. With 5 distinct Y, stopcount
                                ' is 4: after points 1 to 3 are sent, point 3 is sent again, then
                                ' point 4.
                                counter = counter + 1
                                If counter < stopcount Then
                                    freezeFrame = tx
                                    freezeFrame2 = ty
                                    freezeFrame3 = tzpos
                                Else
                                    counter = 0
                                    If stopcount Mod 2 = 0 Then
                                        GL.Vertex3(freezeFrame, freezeFrame2, freezeFrame3)
                                    End If
                                End If
                                ' The strip joins the points in list order.
                                GL.Vertex3(tx, ty, tzpos)

                            End If

                        Catch ex As Exception

                        End Try
                    Next

                Else
                    ' Surface and Heat from the XYZ lists: the sorted distinct X and Y values form
                    ' the grid. SurfY and SurfX are built only when empty and are reused while
                    ' they hold values.
                    If SurfY.Count <= 0 Then
                        MakeTheseSurfaces()
                    End If

                    Dim distinctY As List(Of String)
                    Dim distinctX As List(Of String)
                    ' Distinct compares text, so values written differently, such as 1 and 1.0,
                    ' stay separate grid lines.
                    distinctY = System.Linq.Enumerable.ToList(System.Linq.Enumerable.Distinct(SurfY))
                    distinctX = System.Linq.Enumerable.ToList(System.Linq.Enumerable.Distinct(SurfX))

                    ' MakeTheseSurfaces sorts SurfY and SurfX as numbers, and Distinct keeps that order.
                    Dim q1x As Double = NullVal
                    ' The corner slots start at NullVal and are reset for every cell below.
                    Dim q1y As Double = NullVal
                    Dim q1z As Double = NullVal

                    Dim q2x As Double = NullVal
                    Dim q2y As Double = NullVal
                    Dim q2z As Double = NullVal

                    Dim q3x As Double = NullVal
                    Dim q3y As Double = NullVal
                    Dim q3z As Double = NullVal

                    Dim q4x As Double = NullVal
                    Dim q4y As Double = NullVal
                    Dim q4z As Double = NullVal

                    Dim realZ1 As Double = NullVal
                    Dim realZ2 As Double = NullVal
                    Dim realZ3 As Double = NullVal
                    Dim realZ4 As Double = NullVal
                    ' x walks the distinct Y values and y walks the distinct X values. Both stop
                    ' one short of the end, because each cell reaches to index + 1. With 4
                    ' distinct X and 3 distinct Y there are 3 by 2 cells.
                    For x As Double = 0 To distinctY.Count - 2
                        For y As Double = 0 To distinctX.Count - 2
                            q1x = NullVal
                            q1y = NullVal
                            q1z = NullVal

                            q2x = NullVal
                            q2y = NullVal
                            q2z = NullVal

                            q3x = NullVal
                            q3y = NullVal
                            q3z = NullVal

                            q4x = NullVal
                            q4y = NullVal
                            q4z = NullVal

                            realZ1 = NullVal
                            realZ2 = NullVal
                            realZ3 = NullVal
                            realZ4 = NullVal

                            ' findfirst holds the list index of the corner being looked up, or -1
                            ' when no entry matches.
                            Dim findfirst As Long = -1

                            Dim valx As String = ""
                            Dim valy As String = ""

                            ' The corners are 1 at (X y, Y x), 2 at (X y+1, Y x), 3 at (X y+1, Y
                            ' x+1) and 4 at (X y, Y x+1), going around the cell.
                            For i1 As Integer = 1 To 4
                                findfirst = -1
                                If i1 = 2 Then
                                    valx = distinctX(y + 1)
                                    valy = distinctY(x)
                                ElseIf i1 = 4 Then
                                    valx = distinctX(y)
                                    valy = distinctY(x + 1)
                                ElseIf i1 = 3 Then
                                    valx = distinctX(y + 1)
                                    valy = distinctY(x + 1)
                                Else
                                    valx = distinctX(y)
                                    valy = distinctY(x)
                                End If
                                ' A linear scan finds the first list entry whose X text and Y text
                                ' both match; later duplicates are never drawn. Each cell scans up
                                ' to the whole list four times, so a 100 by 100 grid of 10000
                                ' points needs up to about 392 million comparisons.
                                For xyz As Integer = 0 To lsty.Count - 1
                                    If lsty(xyz) = valy And lstx(xyz) = valx Then
                                        findfirst = xyz
                                        Exit For
                                    End If
                                Next
                                ' A corner that is not found leaves its slots at NullVal, and the
                                ' test after the corner loop then skips the cell.
                                If findfirst <> -1 Then
                                    Dim tb2double As Double
                                    Dim tb2doubley As Double
                                    Dim tb3double As Double

                                    tb2double = lstx(findfirst)
                                    tb2doubley = lsty(findfirst)
                                    tb3double = lstz(findfirst)

                                    ' Every found corner goes into the CUR lists and the sums,
                                    ' even when the cell is then skipped for a missing corner.
                                    lstxCUR.Add(tb2double)
                                    lstyCUR.Add(tb2doubley)
                                    lstzCUR.Add(tb3double)

                                    If tb3double > ((zaxispercent - 1) / Math.Pow(10, CZ0nt)) Then
                                        tb3double = (zaxispercent - 1) / Math.Pow(10, CZ0nt)
                                    End If
                                    If lz < 0 Then
                                        GraphVolume = GraphVolume + (lz - tb3double)
                                    Else
                                        GraphVolume = GraphVolume + (tb3double - lz)
                                    End If

                                    If hx < 0 Then
                                        GraphVolumeT2B = GraphVolumeT2B + (hz + tb3double)
                                    Else
                                        GraphVolumeT2B = GraphVolumeT2B + (hz - tb3double)
                                    End If

                                    completeZPoints = completeZPoints + 1
                                    colrpoint = 255

                                    ' realZ keeps the capped height of each corner for the colour
                                    ' and for the found-corner test.
                                    If i1 = 1 Then
                                        realZ1 = tb3double
                                    ElseIf i1 = 2 Then
                                        realZ2 = tb3double
                                    ElseIf i1 = 3 Then
                                        realZ3 = tb3double
                                    ElseIf i1 = 4 Then
                                        realZ4 = tb3double
                                    End If

                                    Dim tx9 As Double
                                    Dim ty9 As Double
                                    Dim tz9 As Double

                                    ' Drawn positions use the same centre, stretch and R2 factor
                                    ' as the grid branches.
                                    tx9 = (tb2double - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    ty9 = (tb2doubley - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    tz9 = (tb3double - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    ' Heat lays the cell flat at drawn height 0.
                                    If GraphType = "Heat" Then
                                        tz9 = 0
                                    End If

                                    ' The Layered Heat pass is laid at -refz * 2.5 times the Z
                                    ' factor.
                                    If GraphModeToRuntSel = "Heat" Then
                                        tz9 = (0 - refz * 2.5) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                                    End If

                                    If i1 = 1 Then
                                        q1x = tx9
                                        q1y = ty9
                                        q1z = tz9
                                    ElseIf i1 = 2 Then
                                        q2x = tx9
                                        q2y = ty9
                                        q2z = tz9
                                    ElseIf i1 = 3 Then
                                        q3x = tx9
                                        q3y = ty9
                                        q3z = tz9
                                    ElseIf i1 = 4 Then
                                        q4x = tx9
                                        q4y = ty9
                                        q4z = tz9
                                    End If

                                End If

                            Next
                            ' A cell is drawn only if all four corners were found, as two
                            ' triangles: 1-2-3 and 3-4-1. A corner's drawn X is 0 at the centre,
                            ' so the found heights tell which corners were found.
                            If Not realZ1 = NullVal And Not realZ2 = NullVal And Not realZ3 = NullVal And Not realZ4 = NullVal Then
                                ' Six vertices, corners 1, 2, 3 and then 3, 4, 1, make two
                                ' triangles that share the diagonal from corner 1 to corner 3.
                                For i1 As Integer = 1 To 6
                                    Dim cornerX As Double = NullVal
                                    Dim cornerY As Double = NullVal
                                    Dim cornerZ As Double = NullVal
                                    Dim cornerHeight As Double = NullVal
                                    If i1 = 1 Or i1 = 6 Then
                                        cornerX = q1x
                                        cornerY = q1y
                                        cornerZ = q1z
                                        cornerHeight = realZ1
                                    ElseIf i1 = 2 Then
                                        cornerX = q2x
                                        cornerY = q2y
                                        cornerZ = q2z
                                        cornerHeight = realZ2
                                    ElseIf i1 = 3 Or i1 = 4 Then
                                        cornerX = q3x
                                        cornerY = q3y
                                        cornerZ = q3z
                                        cornerHeight = realZ3
                                    ElseIf i1 = 5 Then
                                        cornerX = q4x
                                        cornerY = q4y
                                        cornerZ = q4z
                                        cornerHeight = realZ4
                                    End If
                                    ' The colour follows the corner's capped height, not its drawn
                                    ' Z, so Heat cells are coloured by height while lying flat.
                                    tz = cornerHeight
                                    If iscolortoggled = True Then
                                        If tz >= (Z0 * 10 + lz) Then
                                            GL.Color3(color1)
                                        ElseIf tz >= (Z0 * 9 + lz) Then
                                            GL.Color3(color2)
                                        ElseIf tz >= (Z0 * 8 + lz) Then
                                            GL.Color3(color3)
                                        ElseIf tz >= (Z0 * 7 + lz) Then
                                            GL.Color3(color4)
                                        ElseIf tz >= (Z0 * 6 + lz) Then
                                            GL.Color3(color5)
                                        ElseIf tz >= (Z0 * 5 + lz) Then
                                            GL.Color3(color6)
                                        ElseIf tz >= (Z0 * 4 + lz) Then
                                            GL.Color3(color7)
                                        ElseIf tz >= (Z0 * 3 + lz) Then
                                            GL.Color3(color8)
                                        ElseIf tz >= (Z0 * 2 + lz) Then
                                            GL.Color3(color9)
                                        ElseIf tz >= (Z0 + lz) Then
                                            GL.Color3(color10)
                                        Else
                                            GL.Color3(color11)
                                        End If
                                    ElseIf iscolortoggled2 = True Then
                                        If tz >= CustVal1 Then
                                            GL.Color3(custoverride1)
                                        ElseIf tz >= CustVal2 Then
                                            GL.Color3(custoverride2)
                                        ElseIf tz >= CustVal3 Then
                                            GL.Color3(custoverride3)
                                        ElseIf tz >= CustVal4 Then
                                            GL.Color3(custoverride4)
                                        ElseIf tz >= CustVal5 Then
                                            GL.Color3(custoverride5)
                                        ElseIf tz >= CustVal6 Then
                                            GL.Color3(custoverride6)
                                        ElseIf tz >= CustVal7 Then
                                            GL.Color3(custoverride7)
                                        ElseIf tz >= CustVal8 Then
                                            GL.Color3(custoverride8)
                                        ElseIf tz >= CustVal9 Then
                                            GL.Color3(custoverride9)
                                        ElseIf tz >= CustVal10 Then
                                            GL.Color3(custoverride10)
                                        End If
                                    ElseIf gradientbottomonly = True Then
                                        If tz >= (Z0 * 4) Then
                                            usethiscolr = 0
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 3) Then
                                            usethiscolr = 1
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 2) Then
                                            usethiscolr = 2
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0) Then
                                            usethiscolr = 3
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * -1) Then
                                            usethiscolr = 4
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 2 * -1) Then
                                            usethiscolr = 5
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 3 * -1) Then
                                            usethiscolr = 6
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        ElseIf tz >= (Z0 * 4 * -1) Then
                                            usethiscolr = 7
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        Else
                                            usethiscolr = 8
                                            usethiscolr = usethiscolr * shadeStep
                                            colr = colrvar + usethiscolr
                                            colg = colgvar + usethiscolr
                                            colb = colbvar + usethiscolr
                                            If colr > 255 Then colr = 255
                                            If colg > 255 Then colg = 255
                                            If colb > 255 Then colb = 255
                                            If colr < 0 Then colr = 0
                                            If colg < 0 Then colg = 0
                                            If colb < 0 Then colb = 0
                                            GL.Color3(System.Drawing.Color.FromArgb(colr, colg, colb))
                                        End If
                                    End If
                                    ' Sent as part of the triangle list opened for this pass.
                                    GL.Vertex3(cornerX, cornerY, cornerZ)
                                Next

                            End If

                        Next

                    Next

                End If
            End If

            ' Closes this pass's primitive before the next pass opens its own.
            GL.End()
        Next

        ' With outlineOFglSELECTED set, the DataGridView1 points are joined in one closed line
        ' loop in the selpc colour, or red if setting that colour throws.
        If outlineOFglSELECTED = True Then
            GL.Begin(BeginMode.LineLoop)
            Try
                GL.Color3(Color.FromName(selpc))
            Catch ex As Exception
                GL.Color3(Color.Red)
            End Try
            ' ltx, lty and ltz take the DataGridView1 points up to the grid's new row, or up to
            ' the first cell that does not convert to Double.
            Dim ltx As New List(Of Double)
            Dim lty As New List(Of Double)
            Dim ltz As New List(Of Double)

            For xyzq As Integer = 0 To Form1.DataGridView1.Rows.Count - 1
                If Form1.DataGridView1.Rows(xyzq).IsNewRow Then Exit For
                Try
                    ltx.Add(Form1.DataGridView1.Rows(xyzq).Cells(0).Value)
                    lty.Add(Form1.DataGridView1.Rows(xyzq).Cells(1).Value)
                    ltz.Add(Form1.DataGridView1.Rows(xyzq).Cells(2).Value)
                Catch ex As Exception
                    Exit For
                End Try
            Next

            ' The outline walks the indexes of lstz but reads ltx, lty and ltz. An index whose
            ' lstz text is empty is skipped, and an index past the last DataGridView1 point throws
            ' and is passed over.
            For i As Integer = 0 To lstz.Count - 1

                If lstz(i) = "" Then
                Else
                    Try
                        Dim tx5 As Double
                        Dim ty5 As Double
                        Dim tz5 As Double

                        tx5 = (ltx(i) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                        ty5 = (lty(i) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                        tz5 = (ltz(i) - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                        GL.Vertex3(tx5, ty5, tz5)
                    Catch ex As Exception

                    End Try
                End If
            Next
            GL.End()
        End If

        ' Markers are drawn at twice pc: with pc 3 they are 6 pixels.
        GL.PointSize(Math.Round(pc * 2))
        GL.LineWidth(Math.Round(pc * 2))
        GL.Begin(BeginMode.Points)

        Try
            GL.Color3(Color.FromName(pccur))
        Catch ex As Exception
            GL.Color3(Color.HotPink)
        End Try
        ' A FirstIndexPoint equal to Nothing, which for a number is 0, means no marker is drawn.
        If FirstIndexPoint = Nothing Then

        Else
            Dim ltx As New List(Of Double)
            Dim lty As New List(Of Double)
            Dim ltz As New List(Of Double)

            ' dgvtouse follows the usual choice: DataGridView2 for ExportMESH, DataGridView3 for
            ' an imported mesh, and DataGridView1 otherwise.
            Dim dgvtouse As DataGridView = Form1.DataGridView1
            If Form1.ExportMESH = True Then
                dgvtouse = Form1.DataGridView2
            ElseIf Form1.ImportCurveMesh = True Or Form1.ImportMeshNoCurve = True Then
                dgvtouse = Form1.DataGridView3
            End If

            If Not Form1.ExportMESH = True And Not Form1.ImportCurveMesh = True And Not Form1.ImportMeshNoCurve = True Then
                ' For XYZ input every row up to Rows.Count is read as X, Y, Z. The index
                ' Rows.Count itself is past the end and throws, which ends the loop.
                For xyzq As Integer = 0 To dgvtouse.Rows.Count
                    Try
                        ltx.Add(dgvtouse.Rows(xyzq).Cells(0).Value)
                        lty.Add(dgvtouse.Rows(xyzq).Cells(1).Value)
                        ltz.Add(dgvtouse.Rows(xyzq).Cells(2).Value)
                    Catch ex As Exception
                        Exit For
                    End Try
                Next
            Else
                If Form1.ExportMESH = True Then
                    ' For a mesh, each height is read with its X from column 0 and its Y from row
                    ' 0. DataGridView2 stops one row earlier than DataGridView3.
                    For x = 1 To dgvtouse.Rows.Count - 2
                        For y = 1 To dgvtouse.Columns.Count - 1
                            Try
                                ltx.Add(dgvtouse.Rows(x).Cells(0).Value)
                                lty.Add(dgvtouse.Rows(0).Cells(y).Value)
                                ltz.Add(dgvtouse.Rows(x).Cells(y).Value)
                            Catch ex As Exception

                            End Try
                        Next
                    Next
                Else
                    For x = 1 To dgvtouse.Rows.Count - 1
                        For y = 1 To dgvtouse.Columns.Count - 1
                            Try
                                ltx.Add(dgvtouse.Rows(x).Cells(0).Value)
                                lty.Add(dgvtouse.Rows(0).Cells(y).Value)
                                ltz.Add(dgvtouse.Rows(x).Cells(y).Value)
                            Catch ex As Exception

                            End Try
                        Next
                    Next
                End If

            End If

            Try
                Dim tx5 As Double
                Dim ty5 As Double
                Dim tz5 As Double

                ' FirstIndexPoint and SecondIndexPoint count from 1 into the lists filled above.
                tx5 = (lstxCUR(FirstIndexPoint - 1) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                ty5 = (lstyCUR(FirstIndexPoint - 1) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                tz5 = (lstzCUR(FirstIndexPoint - 1) - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                GL.Vertex3(tx5, ty5, tz5)
                ' With a second point selected, it is drawn as well. The points primitive is then
                ' closed and a line loop opened through the two points. The GL.End after this
                ' block closes whichever primitive is open.
                If SecondIndexPoint = Nothing Then

                Else
                    Dim tx6 As Double
                    Dim ty6 As Double
                    Dim tz6 As Double

                    tx6 = (lstxCUR(SecondIndexPoint - 1) - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                    ty6 = (lstyCUR(SecondIndexPoint - 1) - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                    tz6 = (lstzCUR(SecondIndexPoint - 1) - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                    GL.Vertex3(tx6, ty6, tz6)
                    GL.End()
                    GL.Begin(BeginMode.LineLoop)
                    GL.Vertex3(tx5, ty5, tz5)
                    GL.Vertex3(tx6, ty6, tz6)
                End If
            Catch ex As Exception

            End Try

        End If

        ' Closes the marker points, or the line loop between the two markers.
        GL.End()

        ' The border box goes through the eight corners of lx..hx, ly..hy and lz..hz in one line
        ' loop of 17 vertices, some edges drawn twice, in the marker colour, or olive if setting
        ' that colour throws.
        If BorderBoxToolStripMenuItem1.Checked = True Then
            Try
                GL.Color3(Color.FromName(pccur))
            Catch ex As Exception
                GL.Color3(Color.Olive)
            End Try
            GL.Begin(BeginMode.LineLoop)
            GL.Vertex3((lx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (ly - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (lz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((lx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (ly - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((lx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hy - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((lx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hy - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (lz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((lx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (ly - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (lz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((hx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (ly - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (lz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((hx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (ly - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((lx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (ly - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((hx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (ly - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((hx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (ly - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (lz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((hx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hy - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (lz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((hx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hy - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((hx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hy - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (lz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((lx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hy - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (lz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((lx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hy - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((hx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hy - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.Vertex3((hx - refx) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (ly - refy) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1)), (hz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1)))
            GL.End()

            ' Digits along the box run only when Form1.VNshort is 9; Form1 starts it at 7.
            Dim dudogcm As Boolean = False
            If Form1.VNshort = 9 Then
                dudogcm = True
            End If
            If dudogcm = True Then

                ' lx as text is passed to MakingNumbers one character at a time, positioned along
                ' X at steps of a tenth of hx - lx from lx - refx. With lx -2.5 and hx 7.5, the
                ' four characters of -2.5 are 1 unit apart.
                Dim blahcom As String = ""
                blahcom = lx

                For numstring As Integer = 0 To blahcom.Length - 1
                    Dim howmany As Double
                    howmany = (hx - lx) / 10
                    MakingNumbers(Mid(blahcom, numstring + 1, 1), lx - refx + (numstring * howmany), ly - refy, lz - refz, howmany)

                    Try
                        GL.Color3(Color.FromName(pccur))
                    Catch ex As Exception
                        GL.Color3(Color.Olive)
                    End Try
                    ' Each row of dtbb gives an X and a Y, scaled like the data and placed at the
                    ' height of lz. The rows are read after MakingNumbers has run for this
                    ' character.
                    For zq As Double = 0 To dtbb.Rows.Count - 1
                        GL.Begin(BeginMode.LineStrip)
                        Dim xv As Double
                        Dim yv As Double
                        Dim zv As Double
                        xv = dtbb.Rows(zq)(0) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                        yv = dtbb.Rows(zq)(1) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                        zv = (lz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                        xv = dtbb.Rows(zq)(0) * (xStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                        yv = dtbb.Rows(zq)(1) * (yStretch * (((R2 * 0.005) ^ CZ0nt) + 1))
                        zv = (lz - refz) * (zStretch * (((R2 * 0.005) ^ CZ0nt) + 1))

                        GL.Vertex3(xv, yv, zv)
                    Next
                    GL.End()
                Next

            End If

        End If

        ' The ground grid has 51 lines each way, from -25 to 25 steps, on a single plane.
        If GroundLevelToolStripMenuItem.Checked = True Then
            GL.LineWidth(1)
            GL.Begin(BeginMode.Lines)

            GL.Color4(Color.White)

            ' The step is the sum of the three spans divided by DistRef. With spans 10, 10 and 10
            ' and DistRef 10 the step is 3, so the grid reaches from -75 to 75.
            Dim howmanytimesstring As Double = (hz - lz + (hx - lx) + (hy - ly)) / DistRef

            ' The grid's height uses lz - refz and the R2 factor but leaves out zStretch.
            Dim groundlevel As Double = (lz - refz) * (((R2 * 0.005) ^ CZ0nt) + 1)

            For x = 0 To 50
                GL.Vertex3((x - 25) * howmanytimesstring, -25 * howmanytimesstring, groundlevel)
                GL.Vertex3((x - 25) * howmanytimesstring, 25 * howmanytimesstring, groundlevel)
            Next

            For y = 0 To 50
                GL.Vertex3(-25 * howmanytimesstring, (y - 25) * howmanytimesstring, groundlevel)
                GL.Vertex3(25 * howmanytimesstring, (y - 25) * howmanytimesstring, groundlevel)
            Next

            GL.End()
        End If
        ' The axes start at the origin and have one shared length for all three.
        GL.LineWidth(2.5)
        GL.Begin(BeginMode.Lines)

        Dim zoomz As Double
        ' zoomz is a quarter of the sum of the spans, times xcount. With spans 10, 10 and 20 and
        ' xcount 3, each axis is 30 long.
        zoomz = (((hz - lz) + (hx - lx) + (hy - ly)) * (1 / 4)) * xcount
        If XAxisToolStripMenuItem.Checked = True Then
            GL.Color4(Color.Red)
            ' Lifting the lines to 0.001 keeps them just above the plane at Z 0.
            GL.Vertex3(0, 0, 0.001)
            GL.Vertex3(zoomz, 0, 0.001)
        End If

        If ZAxisToolStripMenuItem.Checked = True Then
            GL.Color4(Color.LimeGreen)
            GL.Vertex3(0, 0, 0.001)
            GL.Vertex3(0, 0, zoomz)
        End If

        If YAxisToolStripMenuItem.Checked = True Then
            GL.Color4(Color.SteelBlue)
            GL.Vertex3(0, 0, 0.001)
            GL.Vertex3(0, zoomz, 0.001)
        End If

        GL.End()
        ' The background gradient is drawn only when Gradient is checked and all three spans are
        ' below 100.
        Dim docloseupstuff As Long = 100

        ' Depth testing is switched off here; only the background quad switches it back on. After
        ' the identity load the quad is fixed to the view: once turned 270 degrees about X, it
        ' lies 1000 in front of the eye, 1200 across, grey along its lower edge and shading to
        ' black at the top.
        GL.Disable(EnableCap.DepthTest)
        If GradientToolStripMenuItem.Checked = True And docloseupstuff > HmLy And docloseupstuff > HmLx And docloseupstuff > HmLz Then
            GL.LoadIdentity()
            GL.Enable(EnableCap.DepthTest)
            GL.Rotate(270, 1, 0, 0)
            GL.Begin(BeginMode.Quads)
            GL.Color4(Color.Gray)
            GL.Vertex3(-6 * docloseupstuff, 10 * docloseupstuff, -6 * docloseupstuff)
            GL.Color4(Color.Black)
            GL.Vertex3(-6 * docloseupstuff, 10 * docloseupstuff, 6 * docloseupstuff)
            GL.Vertex3(6 * docloseupstuff, 10 * docloseupstuff, 6 * docloseupstuff)
            GL.Color4(Color.Gray)
            GL.Vertex3(6 * docloseupstuff, 10 * docloseupstuff, -6 * docloseupstuff)
            GL.End()
        End If

        ' Shows the finished frame. Loading the identity afterwards leaves the modelview clear for
        ' the next caller.
        GlControl1.SwapBuffers()
        GL.LoadIdentity()

        ' The report is built only while Form21 is visible, so the sums, searches and slopes below
        ' are skipped otherwise.
        If Form21.Visible = True Then
            Dim surfaceAreastring As String = "Please convert to MESH to calculate surface area."
            Dim surfaceAreadouble As Double = 0
            ' valuestring is a Double in this block, so each cell value is converted as it is
            ' assigned.
            Dim valuestring As Double
            Dim valuestringasdouble As Double

            Dim sumAllZstring As String = "Please convert to MESH to calculate Sum of all Z MESH"
            Dim sumAllZdouble As Double = 0

            Dim sumAllXYZstring As String = "Please have XYZ to calculate Sum of all XYZ"
            Dim sumAllXYZdouble As Double = 0
            sumAllXYZstring = "-------------------------------" & vbNewLine &
                "-------------------------------" & vbNewLine &
                "--- Sum of all Z in XYZ ---" & vbNewLine
            ' The surface area and the mesh sum are worked out only when ExportMESH is set;
            ' otherwise the texts keep their default wording.
            If Form1.ExportMESH = True Then
                surfaceAreastring = "-------------------------------" & vbNewLine &
                "-------------------------------" & vbNewLine &
                "--- Separate Cells ---" & vbNewLine

                sumAllZstring = "-------------------------------" & vbNewLine &
                "-------------------------------" & vbNewLine &
                "--- Sum of all MESH ---" & vbNewLine

                Dim dgv_2d As DataGridView = Form1.DataGridView2
                If Form1.ExportMESH = True Then
                    dgv_2d = Form1.DataGridView2
                ElseIf Form1.TabControl2.SelectedIndex = 1 Then
                    dgv_2d = Form1.DataGridView3
                End If
                ' In compare mode the report reads Form20.DataGridView2.
                If Form1.CompareWindow = True Then
                    dgv_2d = Form20.DataGridView2
                End If

                Dim tx2double, ty2double As Double
                Dim bxx, byy, bxxx As Double
                Dim tx2 As Double
                Dim tyy, tzz, tzzz As Double

                ' The same cell range as the Surface drawing: rows 1 to RowLen - 3 and columns 1
                ' to ColLen - 2, each cell reaching to x + 1 and y + 1.
                For x As Integer = 1 To RowLen - 3
                    For y As Integer = 1 To ColLen - 2
                        Try
                            ' The four corners go into separate variables. Corner (x,y) goes into
                            ' tx2double, ty2double and valuestringasdouble; corner (x,y+1) into
                            ' bxx, byy and bxxx; corner (x+1,y+1) into tx, ty and tx2; corner
                            ' (x+1,y) into tyy, tzz and tzzz.
                            For e As Integer = 1 To 4
                                If e = 1 Then
                                    valuestring = dgv_2d.Rows(x).Cells(y).Value
                                    valuestringasdouble = valuestring
                                    valuestring = dgv_2d.Rows(x).Cells(0).Value
                                    tx2double = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y).Value
                                    ty2double = valuestring
                                ElseIf e = 2 Then
                                    valuestring = dgv_2d.Rows(x).Cells(y + 1).Value
                                    bxxx = valuestring
                                    valuestring = dgv_2d.Rows(x).Cells(0).Value
                                    bxx = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y + 1).Value
                                    byy = valuestring
                                ElseIf e = 3 Then
                                    valuestring = dgv_2d.Rows(x + 1).Cells(y + 1).Value
                                    tx2 = valuestring
                                    valuestring = dgv_2d.Rows(x + 1).Cells(0).Value
                                    tx = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y + 1).Value
                                    ty = valuestring
                                ElseIf e = 4 Then
                                    valuestring = dgv_2d.Rows(x + 1).Cells(y).Value
                                    tzzz = valuestring
                                    valuestring = dgv_2d.Rows(x + 1).Cells(0).Value
                                    tyy = valuestring
                                    valuestring = dgv_2d.Rows(0).Cells(y).Value
                                    tzz = valuestring
                                End If
                            Next

                            ' L1 joins (x,y) to (x+1,y), L2 joins (x+1,y) to (x+1,y+1), L3 joins
                            ' (x+1,y+1) to (x,y+1), and L4 joins (x,y+1) back to (x,y). Each is a
                            ' length in three dimensions.
                            Dim L1 As Double = ((tx2double - tyy) ^ 2 + (ty2double - tzz) ^ 2 + (valuestringasdouble - tzzz) ^ 2) ^ 0.5
                            Dim L2 As Double = ((tyy - tx) ^ 2 + (tzz - ty) ^ 2 + (tzzz - tx2) ^ 2) ^ 0.5
                            Dim L3 As Double = ((tx - bxx) ^ 2 + (ty - byy) ^ 2 + (tx2 - bxxx) ^ 2) ^ 0.5
                            Dim L4 As Double = ((bxx - tx2double) ^ 2 + (byy - ty2double) ^ 2 + (bxxx - valuestringasdouble) ^ 2) ^ 0.5

                            ' Each cell is taken as a trapezoid whose parallel sides are L1 and
                            ' L3, with a height equal to the Y step between its two columns. For a
                            ' flat cell from X 0 to 1 and Y 0 to 2, L1 and L3 are 1 and the area
                            ' is 2. Y headers that fall from left to right give a negative step
                            ' and a negative area.
                            Dim Hdist As Double = byy - ty2double
                            Dim cellArea As Double = (((L3 + L1) / 2) * Hdist)
                            surfaceAreadouble = surfaceAreadouble + cellArea

                            surfaceAreastring = surfaceAreastring & "X1: " & tx2double & " Y1: " & ty2double & " Z1: " & valuestringasdouble &
                                "  |  " & "X2: " & tx & " Y2: " & ty & " Z1: " & tx2 &
                                "  |  " & "Area: " & cellArea & vbNewLine
                            ' Each cell adds its (x,y) height. Cells in the last row or column of
                            ' cells also add their (x+1,y+1) height, and such a cell in column 1
                            ' also adds its (x,y+1) height.
                            sumAllZdouble = sumAllZdouble + valuestringasdouble

                            If x = RowLen - 3 Or y = ColLen - 2 Then
                                sumAllZdouble = sumAllZdouble + tx2
                                If y = 1 Then
                                    sumAllZdouble = sumAllZdouble + bxxx
                                End If
                            End If

                        Catch ex As Exception

                        End Try

                    Next
                    ' A blank line separates each row of cells in the per-cell text.
                    surfaceAreastring = surfaceAreastring & vbNewLine
                Next

                sumAllZstring = sumAllZstring & sumAllZdouble & vbNewLine

                ' The total is put ahead of the per-cell lines, with the formula used.
                surfaceAreastring = "-------------------------------" & vbNewLine &
                    "-------------------------------" & vbNewLine &
                    "--- Total Surface Area FLAT ---" & vbNewLine &
                    "Surface area of all parts: " & surfaceAreadouble & vbNewLine &
                    "Surface Area Calculation: ((A + C) / 2) * H" & vbNewLine & "A = Bottom length | C = Top length | H = Non-Direct Distance in Y" & vbNewLine & vbNewLine &
                    surfaceAreastring &
                    "-------------------------------" & vbNewLine &
                    "-------------------------------"
            End If

            ' Sums column 2 of Form1.dt, which holds the DataGridView1 points. A row whose Z does
            ' not convert throws and is left out.
            For i As Integer = 0 To Form1.dt.Rows.Count - 1
                Try
                    valuestringasdouble = Form1.dt.Rows(i)(2).ToString
                    sumAllXYZdouble = sumAllXYZdouble + valuestringasdouble

                Catch ex As Exception

                End Try
            Next
            sumAllXYZstring = sumAllXYZstring & sumAllXYZdouble & vbNewLine
            ' While the flag is set, the three texts built above are replaced by purchase notices;
            ' the sums are still worked out.
            If Form1.BobMarlies = True Then
                surfaceAreastring = "-------------------------------" & vbNewLine &
                "-------------------------------" & vbNewLine &
                "--- Separate Cells ---" & vbNewLine &
                "Please purchase full version to calculate surface area" & vbNewLine

                sumAllZstring = "-------------------------------" & vbNewLine &
                "-------------------------------" & vbNewLine &
                "--- Sum of all ---" & vbNewLine &
                "Please purchase full version to show sums of MESH" & vbNewLine

                sumAllXYZstring = "-------------------------------" & vbNewLine &
                "-------------------------------" & vbNewLine &
                "--- Sum of all Z in XYZ ---" & vbNewLine &
                "Please purchase full version to show sums of Z in XYZ" & vbNewLine
            End If

            ' The bottom-to-top volume is the XY span area times the average of GraphVolume. With
            ' spans 10 by 20 and a GraphVolume of 60 over 30 points, the average is 2 and the
            ' volume is 400. Both volumes are rounded to 15 decimals.
            Dim dblVol As Double = 0
            ' If no point was gathered, completeZPoints is 0 and these Double divisions give NaN
            ' or infinity.
            dblVol = Math.Round(((hx - lx) * (hy - ly)) * (GraphVolume / completeZPoints), 15)

            Dim dblVolT2B As Double = 0
            dblVolT2B = Math.Round(((hx - lx) * (hy - ly)) * (GraphVolumeT2B / completeZPoints), 15)

            ' averageZ is the mean height measured from lz, negated when lz is below 0; it is not
            ' the mean of the raw heights. With lz 2 and heights 5 and 3, it is 2.
            Dim averageZ As Double = GraphVolume / completeZPoints

            Dim runslope As Boolean = False

            Dim runslope2 As Boolean = False
            Dim SlopeValuesFreq As New List(Of Double)
            SlopeValuesFreq.Clear()
            Dim SlopeValuesFreq2 As New List(Of Double)
            SlopeValuesFreq2.Clear()
            ' NullVal marks a slope or a point that has not been set yet.
            Dim highestslope As Double = NullVal
            Dim HighestZtotalcells As Double = NullVal
            runslope = False
            ' With more than one row in dtCOPY, the lowest and highest points are looked for in
            ' the mesh; otherwise they are looked for in Form1.dt.
            Dim CountXY As Long = Form1.dtCOPY.Rows.Count
            Dim CountCheck As Long = 0
            Dim CountCheck2 As Long = 0
            Dim FirstChange As String
            Dim SecondChange As String
            Dim FirstChange2 As String
            Dim SecondChange2 As String
            Dim ShowFirstChange As String
            Dim ShowSecondChange As String
            Dim ShowSecondFirstChange As String
            Dim ShowSecondSecondChange As String
            ' Finds the first point whose height equals lz and the first whose height equals hz.
            ' Each flag is set once, so the first match is kept.
            If Not CountXY > 1 Then
                For i As Integer = 0 To Form1.dt.Rows.Count - 1
                    If runslope = False Then
                        Try
                            Dim highestz As Double
                            Try
                                highestz = lz
                            Catch ex As Exception
                                highestz = Format(CStr(lz), "0.00000")
                            End Try
                            ' Heights are matched by exact Double equality, so text that parses to
                            ' a slightly different Double from lz is not found.
                            Dim checkslope As String = Form1.dt.Rows(i)(2)
                            If CDbl(checkslope) = highestz Then
                                runslope = True
                                FirstChange = Form1.dt.Rows(i)(0).ToString
                                SecondChange = Form1.dt.Rows(i)(1).ToString
                                ' CountCheck and CountCheck2 keep the row index in Form1.dt of
                                ' each point found.
                                CountCheck = i
                                ShowFirstChange = FirstChange
                                ShowSecondChange = SecondChange
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    If runslope2 = False Then
                        Try
                            Dim highestz As Double
                            Try
                                highestz = hz
                            Catch ex As Exception
                                highestz = Format(CStr(hz), "0.00000")
                            End Try
                            Dim checkslope As String = Form1.dt.Rows(i)(2)
                            If CDbl(checkslope) = highestz Then
                                CountCheck2 = i
                                runslope2 = True
                                FirstChange2 = Form1.dt.Rows(i)(0).ToString
                                SecondChange2 = Form1.dt.Rows(i)(1).ToString
                                ShowSecondFirstChange = FirstChange2
                                ShowSecondSecondChange = SecondChange2
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next
            Else
                ' In the mesh the X comes from column 0 of the row and the Y from row 0 of the
                ' column, skipping the header row and column.
                For x = 1 To Form1.dtCOPY.Rows.Count - 1
                    For y = 1 To Form1.dtCOPY.Columns.Count - 1

                        If runslope = False Then
                            Try
                                Dim highestz As Double
                                Try
                                    highestz = lz
                                Catch ex As Exception
                                    highestz = Format(CStr(lz), "0.00000")
                                End Try
                                Dim checkslope As String = Form1.dtCOPY.Rows(x)(y)
                                If CDbl(checkslope) = highestz Then
                                    runslope = True
                                    FirstChange = Form1.dtCOPY.Rows(x)(0).ToString
                                    SecondChange = Form1.dtCOPY.Rows(0)(y).ToString
                                    ShowFirstChange = FirstChange
                                    ShowSecondChange = SecondChange
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        If runslope2 = False Then
                            Try
                                Dim highestz As Double
                                Try
                                    highestz = hz
                                Catch ex As Exception
                                    highestz = Format(CStr(hz), "0.00000")
                                End Try
                                Dim checkslope As String = Form1.dtCOPY.Rows(x)(y)
                                If CDbl(checkslope) = highestz Then
                                    runslope2 = True
                                    FirstChange2 = Form1.dtCOPY.Rows(x)(0).ToString
                                    SecondChange2 = Form1.dtCOPY.Rows(0)(y).ToString
                                    ShowSecondFirstChange = FirstChange2
                                    ShowSecondSecondChange = SecondChange2
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    Next
                    ' The search stops once both points are found; this is checked after each full
                    ' row.
                    If runslope = True And runslope2 = True Then Exit For
                Next
            End If
            Dim lblforother As String = ""
            Dim lblforOtherstr As String = dblVol.ToString
            Dim lblforOtheravstr As String = averageZ.ToString
            Dim lblforOtheravT2B As String = dblVolT2B.ToString

            ' While the trial flag is set, the three volume texts become the purchase notice.
            If Form1.BobMarlies = True Then
                lblforOtherstr = "PLEASE PURCHASE TO UNLOCK"
                lblforOtheravstr = lblforOtherstr
                lblforOtheravT2B = lblforOtherstr
            End If

            ' Counts distinct X and Y texts among the DataGridView1 points, so a 3 by 4 grid of 12
            ' points is shown as 3x4.
            Dim xllist As New List(Of String)
            Dim yllist As New List(Of String)
            For xyzq As Long = 0 To Form1.DataGridView1.Rows.Count - 1
                If Form1.DataGridView1.Rows(xyzq).IsNewRow Then Exit For
                Try
                    xllist.Add(Form1.DataGridView1.Rows(xyzq).Cells(0).Value)
                    yllist.Add(Form1.DataGridView1.Rows(xyzq).Cells(1).Value)
                Catch ex As Exception

                End Try
            Next
            ' The MESH line on the next line counts distinct texts in lstx and lsty, and
            ' lstx.Count is the total number of points.
            lblforother = lblforother & "Data Points Entered: " & System.Linq.Enumerable.Count(System.Linq.Enumerable.Distinct(xllist)) & "x" & System.Linq.Enumerable.Count(System.Linq.Enumerable.Distinct(yllist)) & vbNewLine
            lblforother = lblforother & "Grid of MESH: " & System.Linq.Enumerable.Count(System.Linq.Enumerable.Distinct(lstx)) & "x" & System.Linq.Enumerable.Count(System.Linq.Enumerable.Distinct(lsty)) & vbNewLine & "Total number of points: " & lstx.Count & vbNewLine & vbNewLine
            lblforother = lblforother & "Lowest X: " & lx & vbNewLine & "Lowest Y: " & ly & vbNewLine & "Lowest Z: " & lz & vbNewLine & vbNewLine
            lblforother = lblforother & "Highest X: " & hx & vbNewLine & "Highest Y: " & hy & vbNewLine & "Highest Z: " & hz & vbNewLine & vbNewLine

            ' The Center lines print the spans hx - lx, hy - ly and hz - lz.
            lblforother = lblforother & "Center X: " & (hx - lx) & vbNewLine & "Center Y: " & (hy - ly) & vbNewLine & "Center Z: " & (hz - lz) & vbNewLine & vbNewLine
            lblforother = lblforother & "--------------------------------------------" & vbNewLine & vbNewLine
            lblforother = lblforother & "Minimum Z: " & lz & vbNewLine & vbNewLine & "Correlation:" & vbNewLine & "X: " & FirstChange & vbNewLine & "Y: " & SecondChange & vbNewLine & "Z: " & lz & vbNewLine & vbNewLine
            If CountCheck And Not CountCheck2 = "0" Then lblforother = lblforother & "Point Number: " & CountCheck & vbNewLine
            lblforother = lblforother & "--------------------------------------------" & vbNewLine & vbNewLine
            lblforother = lblforother & "Maximum Z: " & hz & vbNewLine & vbNewLine & "Correlation:" & vbNewLine & "X: " & FirstChange2 & vbNewLine & "Y: " & SecondChange2 & vbNewLine & "Z: " & hz & vbNewLine & vbNewLine
            If CountCheck And Not CountCheck2 = "0" Then lblforother = lblforother & "Point Number: " & CountCheck2 & vbNewLine
            lblforother = lblforother & "--------------------------------------------" & vbNewLine & vbNewLine

            lblforother = lblforother & "Average Z: " & lblforOtheravstr
            lblforother = lblforother & vbNewLine & "--------------------------------------------" & vbNewLine &
                "--------------------------------------------" & vbNewLine & vbNewLine

            lblforother = lblforother & "Volume calculation ((HX - LX) * (HY - LY)) * AZ" & vbNewLine & vbNewLine &
                "Legend:" & vbNewLine &
                "H_ = Highiest _ Value " & vbNewLine &
                "L_ = Lowest _ Value" & vbNewLine &
                "A_ = Average of _ [(H_ - L_) / ###]" & vbNewLine & vbNewLine

            ' A volume text that is no decimal number (the trial text, NaN) is shown as it is.
            Dim lblforOtherdec As String = lblforOtherstr
            Dim lblforOtherT2Bdec As String = lblforOtheravT2B
            Try : lblforOtherdec = CDec(lblforOtherstr) : Catch ex As Exception : End Try
            Try : lblforOtherT2Bdec = CDec(lblforOtheravT2B) : Catch ex As Exception : End Try
            ' ComboBox7 gives the number of decimal places. Text that is not a whole number, or a
            ' count outside 0 to 15, makes this line throw, and it is not in a Try.
            lblforother = lblforother & "Calculated Volume with base of X: " & Math.Round(((hx - lx)), CInt(Form1.ComboBox7.Text)) & " and Y: " & Math.Round(((hy - ly)), CInt(Form1.ComboBox7.Text)) & "." & vbNewLine & vbNewLine &
                "Bottom to Top volume of (exponential): " & lblforOtherstr & vbNewLine &
                "Top to Bottom volume of (exponential): " & lblforOtheravT2B & vbNewLine & vbNewLine &
                "Bottom to Top volume of (decimal): " & lblforOtherdec & vbNewLine &
                "Top to Bottom volume of (decimal): " & lblforOtherT2Bdec & vbNewLine & vbNewLine
            lblforother = lblforother & vbNewLine & "--------------------------------------------" & vbNewLine
            ' DistanceString is added as it stands; when it is not empty, Form21 is brought to the
            ' front below.
            lblforother = lblforother & DistanceString
            FirstChange = ""
            SecondChange = ""
            FirstChange2 = ""
            SecondChange2 = ""
            runslope = False
            runslope2 = False
            Dim reportText As String = lblforother
            Try
                ' The whole slope section is in one Try. If either slope list ends up empty,
                ' Average throws and only the section heading remains.
                reportText = reportText & vbNewLine & "--------------------------------------------" & vbNewLine & "Slope for MESH" & vbNewLine & "--------------------------------------------" & vbNewLine

                Dim slopedouble As New List(Of Double)
                slopedouble.Clear()
                Dim distanceY As Double

                ' Column slopes, which go into SlopeValuesFreq2 and are shown as the Y slopes.
                Dim colsy As Integer = Form1.dtCOPY.Columns.Count - 1

                For e As Integer = 1 To colsy
                    Dim point1 As Double = NullVal
                    Dim point2 As Double = NullVal
                    Dim slopeOFp1andp2 As Double
                    Dim xdiffery As Integer = Form1.dtCOPY.Rows.Count - 1

                    ' Non-empty cells down a column are taken in separate pairs, first with second
                    ' and third with fourth, because both points are reset after each pair.
                    For x As Integer = 1 To xdiffery
                        Try
                            If Form1.dtCOPY.Rows(x)(e) <> "" Then
                                If point1 = NullVal Then
                                    point1 = Form1.dtCOPY.Rows(x)(e)
                                Else
                                    point2 = Form1.dtCOPY.Rows(x)(e)
                                    Dim distanceFromp1top2 As Double = point2 - point1
                                    If distanceFromp1top2 < 0 Then
                                        distanceFromp1top2 = point1 - point2
                                    End If

                                    ' The divisor is the column's own Y header, not a step between
                                    ' headers. With a header of 2 and heights 3 and 7, the slope
                                    ' is 4 / 2 = 2.
                                    distanceY = Form1.dtCOPY.Rows(0)(e)
                                    slopeOFp1andp2 = (distanceFromp1top2 / distanceY)
                                    ' A header of 0 gives the value 1, and a slope of exactly 1,
                                    ' whether from that case or from real data, is not added to
                                    ' the list.
                                    If distanceY = 0 Then slopeOFp1andp2 = 1
                                    point1 = NullVal
                                    point2 = NullVal
                                    ' Only slopes other than exactly 1 are kept.
                                    If slopeOFp1andp2 = 1 Then
                                    Else
                                        SlopeValuesFreq2.Add(slopeOFp1andp2)
                                    End If

                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                Next

                ' Row slopes, which go into SlopeValuesFreq and are shown as the X slopes, pairing
                ' cells across each row the same way.
                For x As Integer = 1 To Form1.dtCOPY.Rows.Count - 1
                    Dim point1 As Double = NullVal
                    Dim point2 As Double = NullVal
                    Dim slopeOFp1andp2 As Double

                    For e As Integer = 1 To Form1.dtCOPY.Columns.Count - 1
                        Try
                            If Form1.dtCOPY.Rows(x)(e) <> "" Then
                                If point1 = NullVal Then
                                    point1 = Form1.dtCOPY.Rows(x)(e)
                                Else
                                    point2 = Form1.dtCOPY.Rows(x)(e)
                                    Dim distanceFromp1top2 As Double = point2 - point1
                                    If distanceFromp1top2 < 0 Then
                                        distanceFromp1top2 = point1 - point2
                                    End If

                                    ' Here the divisor is the row's X value from column 0.
                                    distanceY = Form1.dtCOPY.Rows(x)(0)
                                    slopeOFp1andp2 = (distanceFromp1top2 / distanceY)
                                    If distanceY = 0 Then slopeOFp1andp2 = 1
                                    point1 = NullVal
                                    point2 = NullVal
                                    If slopeOFp1andp2 = 1 Then
                                    Else
                                        SlopeValuesFreq.Add(slopeOFp1andp2)
                                    End If

                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                Next

                ' Average is taken before sorting. MySlopeList and MySlopeList2 refer to the same
                ' lists, so the sort below reorders them in place.
                Dim Avg As Double = System.Linq.Enumerable.Average(SlopeValuesFreq)
                Dim Avg2 As Double = System.Linq.Enumerable.Average(SlopeValuesFreq2)
                Dim MySlopeList As New List(Of Double)
                MySlopeList.Clear()
                Dim MySlopeList2 As New List(Of Double)
                MySlopeList2.Clear()
                ' After these assignments the sorted lists give the lowest slope at index 0 and
                ' the highest at the last index.
                MySlopeList = SlopeValuesFreq
                MySlopeList2 = SlopeValuesFreq2

                MySlopeList.Sort()
                MySlopeList2.Sort()

                ' The highest and lowest X and Y slopes come from the ends of the sorted lists.
                Dim SlopeMaxX As Double = MySlopeList(MySlopeList.Count - 1)
                Dim SlopeMaxY As Double = MySlopeList2(MySlopeList2.Count - 1)

                Dim LowestSlopeX As Double = MySlopeList(0)
                Dim LowestSlopeY As Double = MySlopeList2(0)

                ' RangeBetweenZ is the absolute difference between hz and lz.
                Dim PointMaxZ As Double = hz
                Dim LowestPointZ As Double = lz
                Dim RangeBetweenZ As Double = LowestPointZ - PointMaxZ
                If LowestPointZ < PointMaxZ Then
                    RangeBetweenZ = PointMaxZ - LowestPointZ
                End If

                ' The positions of the highest and lowest points, found above as text, are read
                ' back as Doubles.
                Dim HighestPointX As Double = ShowSecondFirstChange

                Dim HighestPointY As Double = ShowSecondSecondChange

                Dim LowestPointX As Double = ShowFirstChange
                Dim LowestPointY As Double = ShowSecondChange

                Dim distanceOFchangexHM As Double = 0
                Dim distanceOFchangexLL As Double = 0
                Dim distanceOFchangexDF As Double = 0
                Dim distanceOFchangexDF2 As Double = 0
                ' These are the absolute X and Y distances between the lowest and the highest
                ' point.
                If HighestPointX > LowestPointX Then
                    distanceOFchangexHM = HighestPointX - LowestPointX
                Else
                    distanceOFchangexHM = LowestPointX - HighestPointX
                End If
                If HighestPointY > LowestPointY Then
                    distanceOFchangexLL = HighestPointY - LowestPointY
                Else
                    distanceOFchangexLL = LowestPointY - HighestPointY
                End If
                distanceOFchangexDF = RangeBetweenZ
                ' A zero distance becomes 0.000001 so the divisions below stay finite.
                If distanceOFchangexHM = 0 Then
                    distanceOFchangexHM = 0.000001
                End If
                If distanceOFchangexLL = 0 Then
                    distanceOFchangexLL = 0.000001
                End If
                ' The mean of the rise over the Y run and the rise over the X run. With a Z range
                ' of 10, an X distance of 5 and a Y distance of 2, it is (5 + 5) / 2... rise over
                ' Y is 10 / 2 = 5 and rise over X is 10 / 5 = 2, giving (5 + 2) / 2 = 3.5.
                Dim highestToLowestSlope As Double = ((distanceOFchangexDF / distanceOFchangexLL) + (distanceOFchangexDF / distanceOFchangexHM)) / 2

                Dim highestSlopeToLowestSlopeX As Double = RangeBetweenZ / HighestPointX
                Dim highestSlopeToLowestSlopeY As Double = RangeBetweenZ / HighestPointY

                ' The final X and Y slopes are the Z range over each distance alone. With the
                ' numbers above they are 2 for X and 5 for Y.
                highestSlopeToLowestSlopeY = distanceOFchangexDF / distanceOFchangexLL
                highestSlopeToLowestSlopeX = distanceOFchangexDF / distanceOFchangexHM

                ' When the highest point's X or Y is exactly 0, that slope is shown as 1.
                If HighestPointX = 0 Then
                    highestSlopeToLowestSlopeX = 1
                End If
                If HighestPointY = 0 Then
                    highestSlopeToLowestSlopeY = 1
                End If

                PointMaxZ = NullVal
                LowestPointZ = NullVal

                ' While the trial flag is set, every slope line shows the purchase notice instead
                ' of a number.
                If Form1.BobMarlies = True Then
                    reportText = reportText & "Average X Slope: PLEASE PURCHASE TO UNLOCK" & vbNewLine & "Average Y Slope: PLEASE PURCHASE TO UNLOCK" & vbNewLine &
                    vbNewLine & "Highest X Slope: PLEASE PURCHASE TO UNLOCK" & vbNewLine & "Lowest X Slope: PLEASE PURCHASE TO UNLOCK" &
                    vbNewLine & vbNewLine & "Highest Y Slope: PLEASE PURCHASE TO UNLOCK" & vbNewLine & "Lowest Y Slope: PLEASE PURCHASE TO UNLOCK" & vbNewLine & vbNewLine &
                    "Highest to Lowest Point Slope: PLEASE PURCHASE TO UNLOCK" &
                    vbNewLine & "Highest to Lowest Point Slope X: PLEASE PURCHASE TO UNLOCK" &
                    vbNewLine & "Highest to Lowest Point Slope Y: PLEASE PURCHASE TO UNLOCK" & vbNewLine
                Else
                    reportText = reportText & "Average X Slope: " & Avg & vbNewLine & "Average Y Slope: " & Avg2 &
                    vbNewLine & vbNewLine & "Highest X Slope: " & SlopeMaxX & vbNewLine & "Lowest X Slope: " & LowestSlopeX &
                    vbNewLine & vbNewLine & "Highest Y Slope: " & SlopeMaxY & vbNewLine & "Lowest Y Slope: " & LowestSlopeY & vbNewLine & vbNewLine &
                    "Highest to Lowest Point Slope: " & highestToLowestSlope &
                    vbNewLine & "Highest to Lowest Point Slope X: " & highestSlopeToLowestSlopeX &
                    vbNewLine & "Highest to Lowest Point Slope Y: " & highestSlopeToLowestSlopeY & vbNewLine
                End If

            Catch ex As Exception

            End Try
            ' The full text is the statistics, then the slopes, then the XYZ sum, the MESH sum and
            ' the surface area.
            reportText = reportText & vbNewLine & "--------------------------------------------" & vbNewLine &
                "--------------------------------------------" & vbNewLine & vbNewLine
            reportText = reportText & sumAllXYZstring & sumAllZstring & surfaceAreastring
            ' Form21 receives the full report and, separately, the statistics part.
            Form21.LoadInText(reportText, lblforother)
            ' Form21 comes to the front only when a distance text is present.
            If DistanceString <> "" Then
                Form21.BringToFront()
            End If
        End If

    End Sub

#End Region

End Class
