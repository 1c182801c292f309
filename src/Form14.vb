' Declares the controls and state for a Windows Forms window built around an OpenTK GLControl. The
' controls are a trackbar, numeric up-downs, combo boxes, check boxes, buttons, labels, a menu
' strip of tool strip items, a timer and four background workers. The fields alongside them hold
' coordinates, limits, flags, lists and data tables. All value-type fields start at their type
' defaults except ds and DistRef. Every list and table field is created with the form except
' SurfZ, lstXAver and lstYAver.
Imports OpenTK
Imports OpenTK.Graphics
Imports OpenTK.Graphics.OpenGL
Imports System.Threading
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers attach through Handles clauses. Assigning a different
    ''' control to any of these fields detaches those handlers from the old instance and attaches
    ''' them to the new one.
    ''' </summary>
    Friend WithEvents GlControl1 As OpenTK.GLControl
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so using it with the Double fields declared below needs an
    ''' explicit or implicit conversion.
    ''' </summary>
    Friend WithEvents NumericUpDown8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox with nothing selected reports SelectedIndex -1 and SelectedItem Nothing, so
    ''' reading these before a choice is made gives no usable value.
    ''' </summary>
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so its handlers can touch the
    ''' controls directly, unlike work run by the background workers.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' BackgroundWorker runs DoWork on a thread-pool thread, so code there must not touch controls
    ''' directly; ProgressChanged and RunWorkerCompleted come back on the UI thread when the worker
    ''' is started from it. Calling RunWorkerAsync while the worker is busy throws
    ''' InvalidOperationException.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents GraphSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AxisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XAxisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YAxisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZAxisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroundLevelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GradientToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EffectsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LightingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorderBoxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorVariantToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomColorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorderBoxToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutlineColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X0x0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphingRangeLimitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoMinAndMaxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomMinAndMaxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReverseMouseOrderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReverseXYToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AutoZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplicersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents InformationWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The same threading rules as the other background workers apply: control access belongs in
    ''' ProgressChanged or RunWorkerCompleted, not DoWork.
    ''' </summary>
    Friend WithEvents BackgroundWorker4 As System.ComponentModel.BackgroundWorker

#Region "Declare"
    Public DevisBy As Integer
    Public AutoReduce As Boolean
    Dim DistanceString As String
    Dim NullVal As Double
    ''' <summary>
    ''' Starts as a one-character period rather than Nothing, so string operations on it are valid
    ''' before anything assigns it.
    ''' </summary>
    Dim ds As String = "."
    Dim PickingPoints As Boolean
    Dim pickingsecond As Boolean
    Dim RunningTextboxString As String
    Dim FirstXS As Double
    Dim FirstYS As Double
    Dim FirstZS As Double
    Dim SecondXS As Double
    Dim SecondYS As Double
    Dim SecondZS As Double
    Dim FirstIndexPoint As Long
    Dim SecondIndexPoint As Long
    Dim customRange1 As Double
    Dim customRange2 As Double
    Dim customRange3 As Double
    Dim customRange4 As Double
    Dim customRange5 As Double
    Dim customRange6 As Double
    Dim customRange7 As Double
    Dim customRange8 As Double
    Dim customRange9 As Double
    Dim customRange10 As Double
    Dim ZNull As Double
    Dim zv As String
    ''' <summary>
    ''' Public and created empty with no columns; callers must add columns before adding rows.
    ''' </summary>
    Public dtmm As New System.Data.DataTable
    Dim loaded As Boolean

    Dim x As Integer
    Dim y As Integer
    Dim lstx3 As New List(Of String)
    Dim lsty3 As New List(Of String)
    Dim lstz3 As New List(Of String)
    Dim lstx4 As New List(Of String)
    Dim lsty4 As New List(Of String)
    Dim lstz4 As New List(Of String)
    Dim lstx5 As New List(Of String)
    Dim lsty5 As New List(Of String)
    Dim lstz5 As New List(Of String)
    Dim lstxT As New List(Of String)
    Dim lstyT As New List(Of String)
    Dim lstzT As New List(Of String)
    ''' <summary>
    ''' X and Y are held as Double, but lstz2 holds Z as String. Any arithmetic on Z needs a
    ''' conversion such as CDbl or Double.Parse, which follow the current culture's decimal
    ''' separator.
    ''' </summary>
    Public lstx2 As New List(Of Double)
    Public lsty2 As New List(Of Double)
    Public lstz2 As New List(Of String)
    Public SurfY As New List(Of String)
    Public SurfX As New List(Of String)
    ''' <summary>
    ''' Declared without New, so it stays Nothing until assigned; calling Add or Count on it before
    ''' then throws NullReferenceException.
    ''' </summary>
    Public SurfZ As List(Of String)
    Dim lstxCUR As New List(Of Double)
    Dim lstyCUR As New List(Of Double)
    Dim lstzCUR As New List(Of String)
    ''' <summary>
    ''' Created empty with the form, like dtm and dtmm; none of the three tables has columns until
    ''' code defines them.
    ''' </summary>
    Dim dtbb As New DataTable
    Public cx_0 As Double
    Public cy_0 As Double
    Public cz_0 As Double
    Public hx As Double
    Public lx As Double
    Public hy As Double
    Public ly As Double
    Public hz As Double
    Public lz As Double
    Dim hx2 As Double
    Dim lx2 As Double
    Dim hy2 As Double
    Dim ly2 As Double
    Dim hz2 As Double
    Dim lz2 As Double
    Dim vet As Double
    Dim hor As Double
    Dim lat As Double
    Dim dtm As New System.Data.DataTable
    ''' <summary>
    ''' Both points start at (0,0) until a mouse event assigns them.
    ''' </summary>
    Dim mousepos As Point
    Dim orgmouse As Point
    Dim mousedownR As Boolean
    Dim mousedownL As Boolean
    Dim mousedownLR As Boolean
    Dim trial As Boolean
    Dim BGW As Boolean
    Dim RndVal As Integer
    Dim tc As Long
    Public String1ToSend As String
    Public String2ToSend As String
    Public Int1ToSend As Long
    Public Int2ToSend As Long
    ''' <summary>
    ''' Public so any code holding the form can set it. A plain Boolean gives no cross-thread
    ''' visibility guarantee beyond what the runtime provides.
    ''' </summary>
    Public CancelBGW14 As Boolean
    Dim rngcal As Boolean
    Dim TheoPoint As Boolean
    Public outlineOFglSELECTED As Boolean
    Dim WayToFreakinBig As Boolean
    Dim WayToFreakinSmall As Boolean
    ''' <summary>
    ''' Nothing until assigned. Image implements IDisposable, so replacing it leaves the old image's
    ''' native resources to whoever disposes it.
    ''' </summary>
    Dim Img1 As Image
    ''' <summary>
    ''' Starts at 10, the only numeric field here with a nonzero initial value.
    ''' </summary>
    Public DistRef As Double = 10
    Public GraphType As String
    Dim lhvx As Integer
    Dim lhvy As Integer
    Dim lhvz As Integer

    Dim IsConver As Boolean
    ''' <summary>
    ''' Public, so other code holding the form can read or set it directly, like the Compare and
    ''' Default fields next to it.
    ''' </summary>
    Public CZr As Double
    Public CompareDistanceSpacing_0 As Double
    Public CompareOffsetY As Boolean
    Public DefaultInputChart As Integer
    Public DefaultConvertChart As Integer
    Dim GraphVolume As Double
    Dim GraphVolumeT2B As Double
    Dim completeZPoints As Long
    Dim testlength As Long
    Public AutoZoomScale As Boolean
    ''' <summary>
    ''' These six Long fields are Public and start at 0 until something assigns them.
    ''' </summary>
    Public tb4mx As Long
    Public tb4mn As Long
    Public tb3mx As Long
    Public tb3mn As Long
    Public tb2mx As Long
    Public tb2mn As Long

    ''' <summary>
    ''' Neither list is created here, so both are Nothing until assigned, and any Add or indexing
    ''' before that throws NullReferenceException.
    ''' </summary>
    Dim lstXAver As List(Of Double)
    Dim lstYAver As List(Of Double)
    Dim FreeMove As Boolean

#End Region

End Class
