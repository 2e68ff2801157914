''' <summary>
''' Offers a zoom control window that notifies subscribers through two events: zoomchange when the
''' slider moves, and zoompbclick with the point released on zoompb. Both buttons reset the slider
''' to 100 and the point to (0, 0), raise zoompbclick before zoomchange, and refresh the caption;
''' Button1 also unchecks RadarForm's zoom_cb and hides the window.
''' </summary>
Public Class zoomform

    Public Event zoomchange()
    Public Event zoompbclick(ByVal x As Integer, ByVal y As Integer)

    Private Sub zoombar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zoombar.Scroll
        ' The caption shows the slider value as a percentage, so a value of 150 shows "Zoom
        ' Controls - 150%".
        Me.Text = "              Zoom Controls - " & Convert.ToString(zoombar.Value) & "%"
        RaiseEvent zoomchange()
    End Sub
    Dim zoomx As Integer
    Dim zoomy As Integer
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        zoomx = 0
        zoomy = 0
        zoombar.Value = 100
        RaiseEvent zoompbclick(zoomx, zoomy)
        RaiseEvent zoomchange()
        Me.Text = "             Zoom Controls - " & Convert.ToString(zoombar.Value) & "%"
        RadarForm.zoom_cb.Checked = False
        Me.Hide()
    End Sub

    Private Sub zoompb_MouseUp(ByVal sender As System.Object, ByVal m As System.Windows.Forms.MouseEventArgs) Handles zoompb.MouseUp
        ' MouseEventArgs gives these coordinates relative to zoompb's client area, not to the
        ' screen.
        zoomx = m.X
        zoomy = m.Y
        RaiseEvent zoompbclick(zoomx, zoomy)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        zoomx = 0
        zoomy = 0
        zoombar.Value = 100

        RaiseEvent zoompbclick(zoomx, zoomy)
        RaiseEvent zoomchange()
        Me.Text = "             Zoom Controls - " & Convert.ToString(zoombar.Value) & "%"
    End Sub

  
    Private Sub zoomform_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets a fixed screen position in pixels each time the form loads.
        Me.Top = 400
        Me.Left = 780
    End Sub
End Class
