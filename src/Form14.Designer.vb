Partial Class Form14
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GlControl1 = New OpenTK.GLControl()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumericUpDown8 = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NumericUpDown9 = New System.Windows.Forms.NumericUpDown()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.TrackBar4 = New System.Windows.Forms.TrackBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TrackBar3 = New System.Windows.Forms.TrackBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TrackBar2 = New System.Windows.Forms.TrackBar()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.GraphSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AxisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XAxisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YAxisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZAxisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroundLevelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DarkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GradientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EffectsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LightingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorVariantToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorVariantValuesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoEffectsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomColorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BorderBoxToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutlineColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BorderSelectedColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PointsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MeshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SurfaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrianglesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SurfaceToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.LayeredToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SingleYToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SingleXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.DefaultGraphInputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PointsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefaultGraphConvertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PointsToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MeshToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SurfaceToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrianglesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeatSolidToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeatGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SingleXToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SingleYToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LayeredToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphingOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowStateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SingleWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FloatingWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OriginsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X0x0ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphingRangeLimitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoMinAndMaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomMinAndMaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReverseMouseOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReverseXYToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.AutoZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SplicersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformationWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BorderBoxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker4 = New System.ComponentModel.BackgroundWorker()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GlControl1
        '
        Me.GlControl1.BackColor = System.Drawing.Color.Black
        Me.GlControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GlControl1.Location = New System.Drawing.Point(0, 0)
        Me.GlControl1.Name = "GlControl1"
        Me.GlControl1.Size = New System.Drawing.Size(784, 471)
        Me.GlControl1.TabIndex = 0
        Me.GlControl1.VSync = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GlControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.NumericUpDown1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.NumericUpDown2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.NumericUpDown8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.NumericUpDown9)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button9)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.NumericUpDown3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.NumericUpDown4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label14)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ComboBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label11)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ComboBox3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label10)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ComboBox4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label12)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ComboBox5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Button12)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckBox7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TrackBar1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TrackBar4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TrackBar3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TrackBar2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckBox1)
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 617)
        Me.SplitContainer1.SplitterDistance = 471
        Me.SplitContainer1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "X Rotation"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(85, 6)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Y Rotation"
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(85, 32)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown2.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Z Rotation"
        '
        'NumericUpDown8
        '
        Me.NumericUpDown8.Location = New System.Drawing.Point(85, 58)
        Me.NumericUpDown8.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumericUpDown8.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.NumericUpDown8.Name = "NumericUpDown8"
        Me.NumericUpDown8.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown8.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Zoom"
        '
        'NumericUpDown9
        '
        Me.NumericUpDown9.Location = New System.Drawing.Point(85, 84)
        Me.NumericUpDown9.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown9.Name = "NumericUpDown9"
        Me.NumericUpDown9.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown9.TabIndex = 7
        Me.NumericUpDown9.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(3, 110)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(142, 23)
        Me.Button9.TabIndex = 8
        Me.Button9.Text = "Reset View"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(155, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Move Up/Down"
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(245, 6)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDown3.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(65, 20)
        Me.NumericUpDown3.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(155, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Move Left/Right"
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Location = New System.Drawing.Point(245, 32)
        Me.NumericUpDown4.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDown4.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(65, 20)
        Me.NumericUpDown4.TabIndex = 12
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(158, 59)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox2.TabIndex = 13
        Me.CheckBox2.Text = "Move Origin"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(155, 82)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(155, 23)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Distance Calculator"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(155, 110)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(155, 23)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "Information"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(320, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(78, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Point/Line Size"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(410, 5)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(95, 21)
        Me.ComboBox2.TabIndex = 17
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(320, 34)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 13)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "Graph Color"
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(410, 31)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(95, 21)
        Me.ComboBox3.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(320, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Outline Color"
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(410, 57)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(95, 21)
        Me.ComboBox4.TabIndex = 21
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(320, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 13)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Border Color"
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(410, 83)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(95, 21)
        Me.ComboBox5.TabIndex = 23
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(320, 110)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(185, 23)
        Me.Button12.TabIndex = 24
        Me.Button12.Text = "Save Image"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(518, 8)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox7.TabIndex = 25
        Me.CheckBox7.Text = "Auto Scale"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.Location = New System.Drawing.Point(600, 4)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(175, 26)
        Me.TrackBar1.TabIndex = 26
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'TrackBar4
        '
        Me.TrackBar4.AutoSize = False
        Me.TrackBar4.Location = New System.Drawing.Point(515, 32)
        Me.TrackBar4.Name = "TrackBar4"
        Me.TrackBar4.Size = New System.Drawing.Size(140, 26)
        Me.TrackBar4.TabIndex = 27
        Me.TrackBar4.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(658, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Splice X"
        '
        'TrackBar3
        '
        Me.TrackBar3.AutoSize = False
        Me.TrackBar3.Location = New System.Drawing.Point(515, 58)
        Me.TrackBar3.Name = "TrackBar3"
        Me.TrackBar3.Size = New System.Drawing.Size(140, 26)
        Me.TrackBar3.TabIndex = 29
        Me.TrackBar3.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(658, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Splice Y"
        '
        'TrackBar2
        '
        Me.TrackBar2.AutoSize = False
        Me.TrackBar2.Location = New System.Drawing.Point(515, 84)
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.Size = New System.Drawing.Size(140, 26)
        Me.TrackBar2.TabIndex = 31
        Me.TrackBar2.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(658, 90)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "Splice Z"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(518, 114)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox1.TabIndex = 33
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphSettingsToolStripMenuItem, Me.GraphToolStripMenuItem, Me.GraphingOptionsToolStripMenuItem, Me.InformationWindowToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'GraphSettingsToolStripMenuItem
        '
        Me.GraphSettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AxisToolStripMenuItem, Me.BackgroundToolStripMenuItem, Me.EffectsToolStripMenuItem, Me.VisualToolStripMenuItem})
        Me.GraphSettingsToolStripMenuItem.Name = "GraphSettingsToolStripMenuItem"
        Me.GraphSettingsToolStripMenuItem.Text = "Graph Settings"
        '
        'AxisToolStripMenuItem
        '
        Me.AxisToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.XAxisToolStripMenuItem, Me.YAxisToolStripMenuItem, Me.ZAxisToolStripMenuItem, Me.GroundLevelToolStripMenuItem})
        Me.AxisToolStripMenuItem.Name = "AxisToolStripMenuItem"
        Me.AxisToolStripMenuItem.Text = "Axis"
        '
        'XAxisToolStripMenuItem
        '
        Me.XAxisToolStripMenuItem.Checked = True
        Me.XAxisToolStripMenuItem.CheckOnClick = True
        Me.XAxisToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.XAxisToolStripMenuItem.Name = "XAxisToolStripMenuItem"
        Me.XAxisToolStripMenuItem.Text = "X Axis"
        '
        'YAxisToolStripMenuItem
        '
        Me.YAxisToolStripMenuItem.Checked = True
        Me.YAxisToolStripMenuItem.CheckOnClick = True
        Me.YAxisToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.YAxisToolStripMenuItem.Name = "YAxisToolStripMenuItem"
        Me.YAxisToolStripMenuItem.Text = "Y Axis"
        '
        'ZAxisToolStripMenuItem
        '
        Me.ZAxisToolStripMenuItem.Checked = True
        Me.ZAxisToolStripMenuItem.CheckOnClick = True
        Me.ZAxisToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ZAxisToolStripMenuItem.Name = "ZAxisToolStripMenuItem"
        Me.ZAxisToolStripMenuItem.Text = "Z Axis"
        '
        'GroundLevelToolStripMenuItem
        '
        Me.GroundLevelToolStripMenuItem.CheckOnClick = True
        Me.GroundLevelToolStripMenuItem.Name = "GroundLevelToolStripMenuItem"
        Me.GroundLevelToolStripMenuItem.Text = "Ground Level"
        '
        'BackgroundToolStripMenuItem
        '
        Me.BackgroundToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DarkToolStripMenuItem, Me.LightToolStripMenuItem, Me.GradientToolStripMenuItem})
        Me.BackgroundToolStripMenuItem.Name = "BackgroundToolStripMenuItem"
        Me.BackgroundToolStripMenuItem.Text = "Background"
        '
        'DarkToolStripMenuItem
        '
        Me.DarkToolStripMenuItem.Checked = True
        Me.DarkToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DarkToolStripMenuItem.Name = "DarkToolStripMenuItem"
        Me.DarkToolStripMenuItem.Text = "Dark"
        '
        'LightToolStripMenuItem
        '
        Me.LightToolStripMenuItem.Name = "LightToolStripMenuItem"
        Me.LightToolStripMenuItem.Text = "Light"
        '
        'GradientToolStripMenuItem
        '
        Me.GradientToolStripMenuItem.Name = "GradientToolStripMenuItem"
        Me.GradientToolStripMenuItem.Text = "Gradient"
        '
        'EffectsToolStripMenuItem
        '
        Me.EffectsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LightingToolStripMenuItem, Me.ColorVariantToolStripMenuItem, Me.ColorVariantValuesToolStripMenuItem, Me.NoEffectsToolStripMenuItem, Me.CustomColorsToolStripMenuItem})
        Me.EffectsToolStripMenuItem.Name = "EffectsToolStripMenuItem"
        Me.EffectsToolStripMenuItem.Text = "Effects"
        '
        'LightingToolStripMenuItem
        '
        Me.LightingToolStripMenuItem.Checked = True
        Me.LightingToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LightingToolStripMenuItem.Name = "LightingToolStripMenuItem"
        Me.LightingToolStripMenuItem.Text = "Lighting"
        '
        'ColorVariantToolStripMenuItem
        '
        Me.ColorVariantToolStripMenuItem.Name = "ColorVariantToolStripMenuItem"
        Me.ColorVariantToolStripMenuItem.Text = "Color Variant"
        '
        'ColorVariantValuesToolStripMenuItem
        '
        Me.ColorVariantValuesToolStripMenuItem.Name = "ColorVariantValuesToolStripMenuItem"
        Me.ColorVariantValuesToolStripMenuItem.Text = "Color Variant Values"
        '
        'NoEffectsToolStripMenuItem
        '
        Me.NoEffectsToolStripMenuItem.Name = "NoEffectsToolStripMenuItem"
        Me.NoEffectsToolStripMenuItem.Text = "No Effects"
        '
        'CustomColorsToolStripMenuItem
        '
        Me.CustomColorsToolStripMenuItem.Name = "CustomColorsToolStripMenuItem"
        Me.CustomColorsToolStripMenuItem.Text = "Custom Colors"
        '
        'VisualToolStripMenuItem
        '
        Me.VisualToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BorderBoxToolStripMenuItem1, Me.LineSizeToolStripMenuItem, Me.OutlineColorToolStripMenuItem, Me.BorderSelectedColorToolStripMenuItem})
        Me.VisualToolStripMenuItem.Name = "VisualToolStripMenuItem"
        Me.VisualToolStripMenuItem.Text = "Visual"
        '
        'BorderBoxToolStripMenuItem1
        '
        Me.BorderBoxToolStripMenuItem1.CheckOnClick = True
        Me.BorderBoxToolStripMenuItem1.Name = "BorderBoxToolStripMenuItem1"
        Me.BorderBoxToolStripMenuItem1.Text = "Border Box"
        '
        'LineSizeToolStripMenuItem
        '
        Me.LineSizeToolStripMenuItem.Name = "LineSizeToolStripMenuItem"
        Me.LineSizeToolStripMenuItem.Text = "Line Size"
        '
        'OutlineColorToolStripMenuItem
        '
        Me.OutlineColorToolStripMenuItem.Name = "OutlineColorToolStripMenuItem"
        Me.OutlineColorToolStripMenuItem.Text = "Outline Color"
        '
        'BorderSelectedColorToolStripMenuItem
        '
        Me.BorderSelectedColorToolStripMenuItem.Name = "BorderSelectedColorToolStripMenuItem"
        Me.BorderSelectedColorToolStripMenuItem.Text = "Border Selected Color"
        '
        'GraphToolStripMenuItem
        '
        Me.GraphToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PointsToolStripMenuItem, Me.LineToolStripMenuItem, Me.MeshToolStripMenuItem, Me.SurfaceToolStripMenuItem, Me.TrianglesToolStripMenuItem, Me.HeatToolStripMenuItem, Me.ToolStripSeparator1, Me.LayeredToolStripMenuItem, Me.ToolStripSeparator2, Me.SingleYToolStripMenuItem, Me.SingleXToolStripMenuItem, Me.ToolStripSeparator3, Me.DefaultGraphInputToolStripMenuItem, Me.DefaultGraphConvertToolStripMenuItem})
        Me.GraphToolStripMenuItem.Name = "GraphToolStripMenuItem"
        Me.GraphToolStripMenuItem.Text = "Graph"
        '
        'PointsToolStripMenuItem
        '
        Me.PointsToolStripMenuItem.Name = "PointsToolStripMenuItem"
        Me.PointsToolStripMenuItem.Text = "Points"
        '
        'LineToolStripMenuItem
        '
        Me.LineToolStripMenuItem.Name = "LineToolStripMenuItem"
        Me.LineToolStripMenuItem.Text = "Line"
        '
        'MeshToolStripMenuItem
        '
        Me.MeshToolStripMenuItem.Name = "MeshToolStripMenuItem"
        Me.MeshToolStripMenuItem.Text = "Mesh"
        '
        'SurfaceToolStripMenuItem
        '
        Me.SurfaceToolStripMenuItem.Name = "SurfaceToolStripMenuItem"
        Me.SurfaceToolStripMenuItem.Text = "Surface"
        '
        'TrianglesToolStripMenuItem
        '
        Me.TrianglesToolStripMenuItem.Name = "TrianglesToolStripMenuItem"
        Me.TrianglesToolStripMenuItem.Text = "Triangles"
        '
        'HeatToolStripMenuItem
        '
        Me.HeatToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SurfaceToolStripMenuItem1, Me.GridToolStripMenuItem})
        Me.HeatToolStripMenuItem.Name = "HeatToolStripMenuItem"
        Me.HeatToolStripMenuItem.Text = "Heat"
        '
        'SurfaceToolStripMenuItem1
        '
        Me.SurfaceToolStripMenuItem1.Name = "SurfaceToolStripMenuItem1"
        Me.SurfaceToolStripMenuItem1.Text = "Solid"
        '
        'GridToolStripMenuItem
        '
        Me.GridToolStripMenuItem.Name = "GridToolStripMenuItem"
        Me.GridToolStripMenuItem.Text = "Grid"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'LayeredToolStripMenuItem
        '
        Me.LayeredToolStripMenuItem.Name = "LayeredToolStripMenuItem"
        Me.LayeredToolStripMenuItem.Text = "Layered"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'SingleYToolStripMenuItem
        '
        Me.SingleYToolStripMenuItem.Name = "SingleYToolStripMenuItem"
        Me.SingleYToolStripMenuItem.Text = "Single Y"
        '
        'SingleXToolStripMenuItem
        '
        Me.SingleXToolStripMenuItem.Name = "SingleXToolStripMenuItem"
        Me.SingleXToolStripMenuItem.Text = "Single X"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'DefaultGraphInputToolStripMenuItem
        '
        Me.DefaultGraphInputToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PointsToolStripMenuItem1, Me.LineToolStripMenuItem1})
        Me.DefaultGraphInputToolStripMenuItem.Name = "DefaultGraphInputToolStripMenuItem"
        Me.DefaultGraphInputToolStripMenuItem.Text = "Default Graph Input"
        '
        'PointsToolStripMenuItem1
        '
        Me.PointsToolStripMenuItem1.Checked = True
        Me.PointsToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PointsToolStripMenuItem1.Name = "PointsToolStripMenuItem1"
        Me.PointsToolStripMenuItem1.Text = "Points"
        '
        'LineToolStripMenuItem1
        '
        Me.LineToolStripMenuItem1.Name = "LineToolStripMenuItem1"
        Me.LineToolStripMenuItem1.Text = "Line"
        '
        'DefaultGraphConvertToolStripMenuItem
        '
        Me.DefaultGraphConvertToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PointsToolStripMenuItem2, Me.LineToolStripMenuItem2, Me.MeshToolStripMenuItem1, Me.SurfaceToolStripMenuItem2, Me.TrianglesToolStripMenuItem1, Me.HeatSolidToolStripMenuItem, Me.HeatGridToolStripMenuItem, Me.SingleXToolStripMenuItem1, Me.SingleYToolStripMenuItem1, Me.LayeredToolStripMenuItem1})
        Me.DefaultGraphConvertToolStripMenuItem.Name = "DefaultGraphConvertToolStripMenuItem"
        Me.DefaultGraphConvertToolStripMenuItem.Text = "Default Graph Convert"
        '
        'PointsToolStripMenuItem2
        '
        Me.PointsToolStripMenuItem2.Checked = True
        Me.PointsToolStripMenuItem2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PointsToolStripMenuItem2.Name = "PointsToolStripMenuItem2"
        Me.PointsToolStripMenuItem2.Text = "Points"
        '
        'LineToolStripMenuItem2
        '
        Me.LineToolStripMenuItem2.Name = "LineToolStripMenuItem2"
        Me.LineToolStripMenuItem2.Text = "Line"
        '
        'MeshToolStripMenuItem1
        '
        Me.MeshToolStripMenuItem1.Name = "MeshToolStripMenuItem1"
        Me.MeshToolStripMenuItem1.Text = "Mesh"
        '
        'SurfaceToolStripMenuItem2
        '
        Me.SurfaceToolStripMenuItem2.Name = "SurfaceToolStripMenuItem2"
        Me.SurfaceToolStripMenuItem2.Text = "Surface"
        '
        'TrianglesToolStripMenuItem1
        '
        Me.TrianglesToolStripMenuItem1.Name = "TrianglesToolStripMenuItem1"
        Me.TrianglesToolStripMenuItem1.Text = "Triangles"
        '
        'HeatSolidToolStripMenuItem
        '
        Me.HeatSolidToolStripMenuItem.Name = "HeatSolidToolStripMenuItem"
        Me.HeatSolidToolStripMenuItem.Text = "Heat Solid"
        '
        'HeatGridToolStripMenuItem
        '
        Me.HeatGridToolStripMenuItem.Name = "HeatGridToolStripMenuItem"
        Me.HeatGridToolStripMenuItem.Text = "Heat Grid"
        '
        'SingleXToolStripMenuItem1
        '
        Me.SingleXToolStripMenuItem1.Name = "SingleXToolStripMenuItem1"
        Me.SingleXToolStripMenuItem1.Text = "Single X"
        '
        'SingleYToolStripMenuItem1
        '
        Me.SingleYToolStripMenuItem1.Name = "SingleYToolStripMenuItem1"
        Me.SingleYToolStripMenuItem1.Text = "Single Y"
        '
        'LayeredToolStripMenuItem1
        '
        Me.LayeredToolStripMenuItem1.Name = "LayeredToolStripMenuItem1"
        Me.LayeredToolStripMenuItem1.Text = "Layered"
        '
        'GraphingOptionsToolStripMenuItem
        '
        Me.GraphingOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WindowStateToolStripMenuItem, Me.OriginsToolStripMenuItem, Me.GraphingRangeLimitsToolStripMenuItem, Me.ToolStripSeparator4, Me.ReverseMouseOrderToolStripMenuItem, Me.ReverseXYToolStripMenuItem, Me.ToolStripSeparator5, Me.AutoZoomToolStripMenuItem, Me.ToolStripSeparator6, Me.SplicersToolStripMenuItem})
        Me.GraphingOptionsToolStripMenuItem.Name = "GraphingOptionsToolStripMenuItem"
        Me.GraphingOptionsToolStripMenuItem.Text = "Graphing Options"
        '
        'WindowStateToolStripMenuItem
        '
        Me.WindowStateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SingleWindowToolStripMenuItem, Me.FloatingWindowToolStripMenuItem})
        Me.WindowStateToolStripMenuItem.Name = "WindowStateToolStripMenuItem"
        Me.WindowStateToolStripMenuItem.Text = "Window State"
        '
        'SingleWindowToolStripMenuItem
        '
        Me.SingleWindowToolStripMenuItem.Checked = True
        Me.SingleWindowToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SingleWindowToolStripMenuItem.Name = "SingleWindowToolStripMenuItem"
        Me.SingleWindowToolStripMenuItem.Text = "Single Window"
        '
        'FloatingWindowToolStripMenuItem
        '
        Me.FloatingWindowToolStripMenuItem.Name = "FloatingWindowToolStripMenuItem"
        Me.FloatingWindowToolStripMenuItem.Text = "Floating Window"
        '
        'OriginsToolStripMenuItem
        '
        Me.OriginsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutoToolStripMenuItem, Me.X0x0ToolStripMenuItem, Me.CustomToolStripMenuItem})
        Me.OriginsToolStripMenuItem.Name = "OriginsToolStripMenuItem"
        Me.OriginsToolStripMenuItem.Text = "Origins"
        '
        'AutoToolStripMenuItem
        '
        Me.AutoToolStripMenuItem.Checked = True
        Me.AutoToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoToolStripMenuItem.Name = "AutoToolStripMenuItem"
        Me.AutoToolStripMenuItem.Text = "Auto"
        '
        'X0x0ToolStripMenuItem
        '
        Me.X0x0ToolStripMenuItem.Name = "X0x0ToolStripMenuItem"
        Me.X0x0ToolStripMenuItem.Text = "0x0x0"
        '
        'CustomToolStripMenuItem
        '
        Me.CustomToolStripMenuItem.Name = "CustomToolStripMenuItem"
        Me.CustomToolStripMenuItem.Text = "Custom"
        '
        'GraphingRangeLimitsToolStripMenuItem
        '
        Me.GraphingRangeLimitsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutoMinAndMaxToolStripMenuItem, Me.CustomMinAndMaxToolStripMenuItem})
        Me.GraphingRangeLimitsToolStripMenuItem.Name = "GraphingRangeLimitsToolStripMenuItem"
        Me.GraphingRangeLimitsToolStripMenuItem.Text = "Graphing Range Limits"
        '
        'AutoMinAndMaxToolStripMenuItem
        '
        Me.AutoMinAndMaxToolStripMenuItem.Checked = True
        Me.AutoMinAndMaxToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoMinAndMaxToolStripMenuItem.Name = "AutoMinAndMaxToolStripMenuItem"
        Me.AutoMinAndMaxToolStripMenuItem.Text = "Auto Min and Max"
        '
        'CustomMinAndMaxToolStripMenuItem
        '
        Me.CustomMinAndMaxToolStripMenuItem.Name = "CustomMinAndMaxToolStripMenuItem"
        Me.CustomMinAndMaxToolStripMenuItem.Text = "Custom Min and Max"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'ReverseMouseOrderToolStripMenuItem
        '
        Me.ReverseMouseOrderToolStripMenuItem.Name = "ReverseMouseOrderToolStripMenuItem"
        Me.ReverseMouseOrderToolStripMenuItem.Text = "Reverse Mouse Order"
        '
        'ReverseXYToolStripMenuItem
        '
        Me.ReverseXYToolStripMenuItem.Name = "ReverseXYToolStripMenuItem"
        Me.ReverseXYToolStripMenuItem.Text = "Reverse X/Y"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'AutoZoomToolStripMenuItem
        '
        Me.AutoZoomToolStripMenuItem.Name = "AutoZoomToolStripMenuItem"
        Me.AutoZoomToolStripMenuItem.Text = "Auto Zoom"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'SplicersToolStripMenuItem
        '
        Me.SplicersToolStripMenuItem.Checked = True
        Me.SplicersToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SplicersToolStripMenuItem.Name = "SplicersToolStripMenuItem"
        Me.SplicersToolStripMenuItem.Text = "Splicers"
        '
        'InformationWindowToolStripMenuItem
        '
        Me.InformationWindowToolStripMenuItem.Name = "InformationWindowToolStripMenuItem"
        Me.InformationWindowToolStripMenuItem.Text = "Information Window"
        '
        'BorderBoxToolStripMenuItem
        '
        Me.BorderBoxToolStripMenuItem.Name = "BorderBoxToolStripMenuItem"
        Me.BorderBoxToolStripMenuItem.Text = "Border Box"
        '
        'Timer1
        '
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'BackgroundWorker2
        '
        Me.BackgroundWorker2.WorkerSupportsCancellation = True
        '
        'Form14
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 641)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form14"
        Me.Text = "3D Graph"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BorderSelectedColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PointsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MeshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SurfaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrianglesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LayeredToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SurfaceToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrackBar4 As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar3 As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar2 As System.Windows.Forms.TrackBar
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ColorVariantValuesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoEffectsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SingleYToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SingleXToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DefaultGraphInputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PointsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefaultGraphConvertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PointsToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MeshToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SurfaceToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrianglesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeatSolidToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeatGridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SingleXToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SingleYToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LayeredToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundWorker3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents GraphingOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowStateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SingleWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FloatingWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OriginsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
