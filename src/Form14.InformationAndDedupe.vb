' Shows Form9 at this form's centre while Form21 opens and updatethegl runs, then closes it, and
' two obsolete handlers do this identically. A background worker prunes the parallel lists lstx,
' lsty and lstz of every entry whose X and Y match an entry picked from the end backward, one pass
' per row of Form1.dt. CancelBGW14 stops it between passes: the progress handler here and Form15's
' cancel button set it, and the worker clears it as it exits.
Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    <Obsolete()> _
    Private Sub InformationWindowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InformationWindowToolStripMenuItem.Click
        Try
            Form9.Show()
            ' Puts Form9's top-left corner at this form's centre; the halved sizes are Doubles,
            ' converted back to Integer for Point.
            Form9.Location = New Point(Me.Location.X + (Me.Width / 2), Me.Location.Y + (Me.Height / 2))
            Form9.Update()
        Catch ex As Exception

        End Try
        Form21.Show()
        updatethegl()
        Form9.Close()
    End Sub

    <Obsolete()> _
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Form9.Show()
            Form9.Location = New Point(Me.Location.X + (Me.Width / 2), Me.Location.Y + (Me.Height / 2))
            Form9.Update()
        Catch ex As Exception

        End Try
        Form21.Show()
        updatethegl()
        Form9.Close()
    End Sub
    
    Private Sub GlControl1_Load(sender As Object, e As EventArgs) Handles GlControl1.Load

    End Sub

    Private Sub BackgroundWorker4_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker4.DoWork
        Dim rowY As Double
        Dim rowX As Double
        Dim i As Long = Form1.dt.Rows.Count
        Try
            ' A For bound is read once, so the pass count stays at the original row count even as
            ' i shrinks below.
            For Rows As Long = 0 To i - 1
                If CancelBGW14 = True Then
                    CancelBGW14 = False
                    Exit For
                End If
                ' Index i-1-Rows walks from the last entry toward the first. The scan below also
                ' meets this entry itself, so it is removed along with its matches.
                rowY = lsty(i - 1 - Rows)
                rowX = lstx(i - 1 - Rows)
                Try
                    For c As Integer = 0 To lstz.Count - 1
                        If rowY = lsty(c) And rowX = lstx(c) Then
                            lstx.RemoveAt(c)
                            lsty.RemoveAt(c)
                            lstz.RemoveAt(c)
                            ' The current row moves down a slot only when an entry before it goes.
                            If c < i - 1 - Rows Then i -= 1
                            ' Steps back so that Next re-tests slot c, which now holds the entry
                            ' that followed the removed one.
                            c -= 1
                        End If
                    Next
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BackgroundWorker4_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker4.RunWorkerCompleted

    End Sub

    Private Sub BackgroundWorker4_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker4.ProgressChanged
        ' Any progress report cancels the dedupe at its next pass.
        CancelBGW14 = True
    End Sub
End Class
