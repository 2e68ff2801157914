Imports System.IO
Imports Microsoft.Win32

Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    'Declare User Interface

    'Declare Variables

    Public Event DataChanged As DataChangedEventHandler 'Event to send the latest DCD broadcast info back to the calling form

    'Begin primary sub-routine calls

    Public Sub RadarForm_Load() Handles Me.Load

        'Initialize all variables

        Dim x As Integer
        set_button_label()
        sitearraydata()
        ' View > Local Radar lists the sites as tool_combo_TextChanged matches them.
        For x = 1 To 157
            If rs_city(x) <> "" Then tool_combo.Items.Add(rs_state(x) & " - " & rs_city(x))
        Next
        blankimage = My.Resources.blank
        registered = isregistered()
        checkmessage()

        ' Slots 1 to 10 are filled and slot 0 is never touched, so both arrays must already hold
        ' index 10. Every slot points to the same blankimage object, so disposing one slot would
        ' dispose them all.
        For x = 1 To 10
            radar_overlays(x) = True
            radarimage(x) = blankimage
        Next
        ' The clutter history starts blank too: a first download shifts slots 0 and 1 down, and
        ' find_closest_rains reads all three.
        For x = 0 To 2
            gc_radar_images(x) = blankimage
        Next

        ' A missing key makes GetValue return Nothing, which VB compares as an empty string, so a
        ' missing key runs first-run setup just like a stored "F". Only the exact value "T" counts
        ' as configured.
        If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Defaults Set", "F") <> "T" Then
            first_run_set_defaults()
            default_form.Show()
            MsgBox("Welcome to The Weather Radar Toolkit." & Chr(13) & "Please begin by setting your default preferances")
        Else
            processdefault()
        End If

        set_main_buttons()
        set_sub_buttons(1)
        set_precip_color()

        'Set UI

        b1.BackColor = Color.Aquamarine  'Set first button to be pressed as selected (Changed from default red color)
        ' The window is shown before the scene loads, so it stays on screen while slow downloads
        ' run.
        Me.Show() 'Push window to forefront until all processes have completed

        'Determine runtime scene, default to "National Forecast", call sub

        If scene = "national" Or scene = "default" Then
            national_radar()
            sub1.BackColor = Color.Aquamarine
        End If
        If scene = "local" Then
            local_scene()
            local_radar_base()
            sub2.BackColor = Color.Aquamarine
        End If

        If scene = "satellite" Then
            sat_scene()
            astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?satellite=GOES-E%20CONUS&lat=35&lon=-87&zoom=4&width=580&height=527&info=vis&quality=100")
            strip_city.Text = "GOES Weather Satellite"
            strip_id.Text = ""
            sub3.BackColor = Color.Aquamarine
        End If

        If scene = "pod" Then
            pod_scene()
            ShowPictureOfTheDay()
            sub4.BackColor = Color.Aquamarine
        End If

        If scene = "weather" Then
            weather_scene()
            strip_city.Text = "Weather Extras"
            strip_id.Text = ""
            Try
                ' The path is joined without a separator, so path must already end with one.
                RadarPictureBox.Image = Bitmap.FromFile(path & "images/wx.jpg")
                RadarPictureBox.Width = 600
                RadarPictureBox.Height = 550
                ' This replaces "Weather Extras" only after the image loads. On a missing file the
                ' label keeps "Weather Extras" and the picture box keeps its earlier size.
                strip_city.Text = "Weather"
            Catch ex As FileNotFoundException
                issue_error_message("Weather static image was not found.  Please replace or reinstall program")
            Catch ex As Exception
                ' Any failure other than a missing file shows the message and then ends the whole
                ' program at once.
                issue_error_message(ex.Message)
                End
            End Try
            sub5.BackColor = Color.Aquamarine
        End If

        If scene = "astronomy" Then
            astronomy_scene()
            moonphase()
            planetposition()
            sub6.BackColor = Color.Aquamarine 'Set first button to be pressed as selected (Changed from default red color)
        End If
        If scene = "watch" Then
            'set watch mode and button
            b7.BackColor = Color.Aquamarine 'Set first button to be pressed as selected (Changed from default red color)
            set_sub_buttons(7)
            scene_clean()
            watch_mode = True
            watch.WatchPictureBox.Width = 90
            watch.WatchPictureBox.Height = 83
            ' Watch mode always uses the N0R product, whatever product was saved.
            rtype = "N0R"
            set_home_radar_site()
            radar_update_time()
            ' watch_show_radar picks between the radar picture and the box view.
            If watch_show_radar = True Then
                watch_radar()
            Else
                watch_box()
            End If
            watch_text.Show()
            watch.TopMost = True
            'start watch timer
            watch_timer.Enabled = True
            ' Hiding the main form leaves it loaded, so watch_timer keeps firing. WallpaperPrep
            ' starts only after the watch window is up, so that work does not delay it.
            Me.Hide()
            'start background worker to prevent delay in startup of watch
            WallpaperPrep.RunWorkerAsync()
        End If
    End Sub


End Class
