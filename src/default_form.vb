Imports Microsoft.Win32

Public Class default_form

    ''' <summary>
    ''' Every overlay starts checked, matching the "T" that processdefault assumes for a missing
    ''' value. The Plus scenes are offered only to a registered user.
    ''' </summary>
    Private Sub default_form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For x As Integer = 0 To 9
            defaults_overlays_clb.SetItemChecked(x, True)
        Next
        If RadarForm.registered Then defaults_scene_cb.Items.AddRange(New Object() {"astronomy", "watch"})
    End Sub

    ''' <summary>
    ''' Writes every value processdefault reads. Closing disposes this default instance, so the
    ''' next Set Program Defaults fills a fresh site list.
    ''' </summary>
    Private Sub defaults_save_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles defaults_save_bt.Click
        Dim key As String = "HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit"
        Registry.SetValue(key, "Scene", defaults_scene_cb.Text)
        ' The list starts at site 1, so SelectedIndex 0 is site 1; no selection saves site 0.
        Registry.SetValue(key, "Radar Site", CStr(defaults_radardefault_cb.SelectedIndex + 1))
        Registry.SetValue(key, "Home Latitude", lat_deg.Text)
        ' Stored positive (west); processdefault negates it.
        Registry.SetValue(key, "Home Longitude", lon_deg.Text)
        Registry.SetValue(key, "Display Home", If(defaults_displayhome_cb.Checked, "T", "F"))
        Registry.SetValue(key, "Satellite Qualtiy", defaults_quality_cb.Text)
        Registry.SetValue(key, "Watch Wallpaper", If(defaults_wallpaper_cb.Checked, "T", "F"))
        For x As Integer = 1 To 10
            Registry.SetValue(key, "Overlay " & x, If(defaults_overlays_clb.GetItemChecked(x - 1), "T", "F"))
        Next
        Registry.SetValue(key, "Defaults Set", "T")
        Me.Close()
    End Sub
End Class
