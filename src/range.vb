Public Class range

    ''' <summary>
    ''' Closing by the user only hides the window, so RadarForm can show it again; the range
    ''' button is turned off as the second click on it does.
    ''' </summary>
    Private Sub range_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
            RadarForm.sub3.BackColor = Color.LightSteelBlue
        End If
    End Sub
End Class
