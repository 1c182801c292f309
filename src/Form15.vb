''' <summary>
''' Progress window for a long background job: a timer calls UpdatetheBar, which copies the
''' percentage and two status strings published by Form14 into the bar and labels, and estimates the
''' remaining time from elapsed ticks. The timer closes the window once Form1.ShowLoadingWindow
''' turns False. Load, FormClosing and FormClosed all reset the counters, so each showing starts
''' from zero.
''' </summary>
Public Class Form15
    ''' <summary>
    ''' Each UpdatetheBar call adds 0.5 to this, and the estimate treats it as seconds.
    ''' </summary>
    Public TimePass As Double = 0
    Public LastPer As Long = 0
    Private Sub Form15_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = 101
        TimePass = 0
        LastPer = 0
        Timer1.Enabled = True
        Timer1.Dispose()
        Timer1.Start()
        ' Centres this window over Form1 by offsetting Form1's centre by half this window's size.
        Me.Location = New Point(Form1.Location.X + (Form1.Width / 2) - (Me.Width / 2), Form1.Location.Y + (Form1.Height / 2) - (Me.Height / 2))
    End Sub
    Public Sub UpdateProgressBars(ByVal val1 As Integer, ByVal val2 As Integer, ByVal Strng1 As String, ByVal Strng2 As String)

    End Sub
    Public Sub UpdatetheBar()
        Try
            ' A value outside the bar's range throws here and is ignored, leaving the bar at its
            ' previous value.
            ProgressBar1.Value = Form14.Int1ToSend
        Catch ex As Exception

        End Try
        Label1.Text = Form14.String1ToSend
        TimePass += 0.5
        ' Label4 is rebuilt on every tick, so the hint added below replaces the earlier one rather
        ' than piling up.
        Label4.Text = " Process: " & Form14.String2ToSend
        Dim timeStg As String = ""
        ' Scales elapsed time by 100/percent to a projected total, then subtracts what has passed:
        ' 30 s at 20% gives 150 - 30 = 120 s, shown as 2 minutes. At 0% the Double division gives
        ' an infinite estimate.
        Dim time As Double = ((TimePass / ProgressBar1.Value) * 100) - TimePass
        If time > 60 Then
            timeStg = Math.Round(time / 60, 2) & " minutes remain."
        Else
            timeStg = Math.Round(time) & " seconds remain."
        End If
        Label3.Text = timeStg
        ' Thresholds are in minutes: over 60 suggests cutting Decimals by 3 or 2, over 30 by 2 or
        ' 1, and over 15 by 1.
        If Math.Round(time / 60, 2) > 60 Then
            Label4.Text = Label4.Text & vbNewLine & "To make this go faster there are a few settings you could change. By decreasing the amount of Decimals (located under the XYZ Input box) you will reduce the amount of data points and ultimately the required amount of time.  If possible try to reduce the number by 3 or 2."
        ElseIf Math.Round(time / 60, 2) > 30 Then
            Label4.Text = Label4.Text & vbNewLine & "To make this go faster there are a few settings you could change. By decreasing the amount of Decimals (located under the XYZ Input box) you will reduce the amount of data points and ultimately the required amount of time.  If possible try to reduce the number by 2 or 1."
        ElseIf Math.Round(time / 60, 2) > 15 Then
            Label4.Text = Label4.Text & vbNewLine & "To make this go faster there are a few settings you could change. By decreasing the amount of Decimals (located under the XYZ Input box) you will reduce the amount of data points and ultimately the required amount of time.  If possible try to reduce the number by 1."
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Form1.ShowLoadingWindow = False Then
            Timer1.Enabled = False
            Me.Close()
        Else
            UpdatetheBar()
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Only raises the flag; the dedupe worker stops at its next pass and clears it.
        Form14.CancelBGW14 = True
    End Sub

    Private Sub Form15_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ProgressBar1.Value = 0
        TimePass = 0
        LastPer = 0
        Timer1.Enabled = False
    End Sub

    Private Sub Form15_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ProgressBar1.Value = 0
        TimePass = 0
        LastPer = 0
        Timer1.Enabled = False
    End Sub

    Private Sub Form15_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

    End Sub

    Private Sub Form15_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

    End Sub
End Class
