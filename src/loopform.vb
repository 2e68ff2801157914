Public Class loopform

    Public Event sliderchanged()
    Public Event backone()
    Public Event foreone()
    Public Event framestoloop()

    ''' <summary>
    ''' The caption shows the state: "Pause" while the loop plays, "Play" while it is stopped.
    ''' </summary>
    Private Sub Pause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pause.Click
        If Pause.Text = "Pause" Then
            RadarForm.looptimer.Enabled = False
            RadarForm.delaytimer.Enabled = False
            Pause.Text = "Play"
        Else
            RadarForm.looptimer.Enabled = True
            Pause.Text = "Pause"
        End If
    End Sub

    Private Sub back_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles back_bt.Click
        RaiseEvent backone()
    End Sub

    Private Sub fore_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fore_bt.Click
        RaiseEvent foreone()
    End Sub

    ''' <summary>
    ''' Also runs on Load, so the starting speed and delay apply before the first move of a bar.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll, MyBase.Load
        RaiseEvent sliderchanged()
    End Sub

    Private Sub delaybar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles delaybar.Scroll, MyBase.Load
        ' 50 steps make one second, so each step is 20 ms.
        RadarForm.delaytimer.Interval = delaybar.Value * 20
        delay_label.Text = Format(delaybar.Value / 50, "0.0") & " sec."
    End Sub

    ''' <summary>
    ''' Raised only when the user lets go of the bar, since loopfiles and get_scan_loopfiles set
    ''' its Value in code.
    ''' </summary>
    Private Sub numbertoloop_tb_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles numbertoloop_tb.MouseUp
        RaiseEvent framestoloop()
    End Sub
End Class
