Imports Microsoft.Win32

Public Class register

    ''' <summary>
    ''' Only stores the four values; isregistered checks them at the next start.
    ''' </summary>
    Private Sub reg_save_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reg_save_bt.Click
        Dim key As String = "HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit"
        Registry.SetValue(key, "First Name", reg_fname_tb.Text)
        Registry.SetValue(key, "Last Name", reg_lname_tb.Text)
        Registry.SetValue(key, "Email", reg_email_tb.Text)
        Registry.SetValue(key, "Code", reg_code_tb.Text)
        Me.Close()
    End Sub
End Class
