''' <summary>
''' A borderless form placed near the top-right of the screen that drives RadarForm: its radar
''' button steps through three labelled states, and each step calls RadarForm's radar_button.
''' Button1 and closing this form both hide the watch form and show RadarForm again.
''' </summary>
Public Class watch_text
    Dim xm As Integer
    Dim ym As Integer
    Dim xtop As Integer
    Dim ytop As Integer


    Private Sub watch_text_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Dim w As Integer = My.Computer.Screen.Bounds.Width
        Dim h As Integer = My.Computer.Screen.Bounds.Height
        ' Pins the form 7 pixels from the right edge, so a 1920-wide screen and a 200-wide form
        ' give Left = 1713.
        Me.Left = w - Me.Width - 7
        Me.Top = 30
        My.Forms.RadarForm.Hide()
    End Sub

    Private Sub radar_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radar_bt.Click

        ' Steps the label F → A → O → F. The Exit Sub in each branch stops a chained advance:
        ' without it, F would become A and then match the A test, ending at O.
        If radar_bt.Text = "F" Then
            radar_bt.Text = "A"
            My.Forms.RadarForm.radar_button()
            Exit Sub
        End If
        If radar_bt.Text = "O" Then
            radar_bt.Text = "F"
            My.Forms.RadarForm.radar_button()
            Exit Sub
        End If
        If radar_bt.Text = "A" Then
            radar_bt.Text = "O"
            My.Forms.RadarForm.radar_button()
            Exit Sub
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        My.Forms.RadarForm.change_watch_mode()
        My.Forms.watch.Hide()
        My.Forms.RadarForm.Show()
    End Sub
    Sub watch_text_MouseClick() Handles Me.MouseClick
        ' Each click on the form toggles between no border and a tool-window frame.
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        End If
    End Sub
    Private Sub me_closing(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        My.Forms.watch.Hide()
        My.Forms.RadarForm.Show()
    End Sub

End Class
