Public Class AboutBox1

    ''' <summary>
    ''' Shows the main form's caption and its version label as they read now.
    ''' </summary>
    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        title_label.Text = RadarForm.Text
        version_label.Text = RadarForm.version.Text
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
