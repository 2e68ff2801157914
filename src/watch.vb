''' <summary>
''' Shows a small borderless form near the screen's bottom-right corner and hands control back and
''' forth with RadarForm. On load the form sits 2 pixels from the right edge and 32 above the
''' bottom, its picture box is pinned bottom-right at 90 by 83, and RadarForm is hidden. Hovering
''' enlarges the box to 180 by 176, still pinned bottom-right, and calls RadarForm.watch_radar.
''' Leaving restores the small size and calls RadarForm.watch_mouse_out, but only while this form is
''' visible. Clicking shows RadarForm, hides this form, then calls RadarForm.change_watch_mode, in
''' that order.
''' </summary>
Public Class watch
    Private Sub WatchPictureBox_Click() Handles WatchPictureBox.Click
        Call close_form()

    End Sub
    Private Sub close_form()
        RadarForm.Show()
        Me.Hide()           'first hide this form
        RadarForm.change_watch_mode()

    End Sub

    Private Sub watch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Dim screen_bound_width, screen_bound_height As Integer
        screen_bound_width = My.Computer.Screen.Bounds.Width
        screen_bound_height = My.Computer.Screen.Bounds.Height
        WatchPictureBox.Width = 90
        WatchPictureBox.Height = 83
        Me.Height = 200

        WatchPictureBox.Top = Me.Height - WatchPictureBox.Height
        WatchPictureBox.Left = Me.Width - WatchPictureBox.Width
        Me.Left = screen_bound_width - Me.Width - 2
        Me.Top = screen_bound_height - Me.Height - 32
        RadarForm.Hide()

    End Sub

    Public Sub WatchPictureBox_MouseEnter() Handles WatchPictureBox.MouseEnter
        WatchPictureBox.Width = 180
        WatchPictureBox.Height = 176
        Me.Opacity = 100
        WatchPictureBox.Top = Me.Height - WatchPictureBox.Height
        WatchPictureBox.Left = Me.Width - WatchPictureBox.Width
        Dim screen_bound_width, screen_bound_height As Integer
        screen_bound_width = My.Computer.Screen.Bounds.Width
        screen_bound_height = My.Computer.Screen.Bounds.Height
        RadarForm.watch_radar()


    End Sub
    Public Sub WatchPictureBox_MouseLeave() Handles WatchPictureBox.MouseLeave
        If Me.Visible Then
            Dim screen_bound_width, screen_bound_height As Integer
            screen_bound_width = My.Computer.Screen.Bounds.Width
            screen_bound_height = My.Computer.Screen.Bounds.Height
            WatchPictureBox.Width = 90
            WatchPictureBox.Height = 83
            WatchPictureBox.Top = Me.Height - WatchPictureBox.Height
            WatchPictureBox.Left = Me.Width - WatchPictureBox.Width

            RadarForm.watch_mouse_out()
        End If
    End Sub
End Class
