' Handles the main category buttons and the first two sub buttons of the radar form. Each main
' handler paints its own button Aquamarine and the others Beige. It then calls set_sub_buttons and
' scene_clean and branches on the shared scene string. The sub-button handlers read those colours
' back to decide which category is active, so the colour set by a main handler is the state a
' later sub click depends on. Unregistered copies get a warning box and leave early for some
' features. Storm Watch hides the form and hands control to the watch window, timer and wallpaper
' worker until change_watch_mode undoes it.
Imports Microsoft.VisualBasic.FileIO


Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    Private Sub b3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b3.Click

        ' Called when 2nd main button "Precipitation" is clicked

        b1.BackColor = Color.Beige
        ' Only the clicked button stays Aquamarine, because sub1_Click and sub2_Click pick their
        ' branch from whichever main button has that colour.
        b2.BackColor = Color.Beige
        b3.BackColor = Color.Aquamarine
        b4.BackColor = Color.Beige
        b5.BackColor = Color.Beige
        b6.BackColor = Color.Beige
        b7.BackColor = Color.Beige

        ' Sub buttons are rebuilt for category 3 before button_reset and scene_clean run, so both
        ' act on the new set.
        set_sub_buttons(3)
        button_reset()
        scene_clean()

        If scene = "local" Then

            ' The label is moved to a fixed position for this category; b5_Click moves it to a
            ' different one.
            tab2_label1.Top = 470

            ' An unregistered copy greys the button, shows the warning box and greys sub1 through
            ' sub6 so their handlers skip the final highlight, then leaves before any radar work.
            If registered = False Then

                b3.BackColor = Color.Gray

                warnbox.Text = "Radar Tools"

                ' The warning picture is loaded from disk when present; otherwise a blank 100x150
                ' bitmap fills the picture box.
                If My.Computer.FileSystem.FileExists(path & "/images/warn_tornado.jpg") = True Then

                    warnbox.WarningPictureBox.Image = Image.FromFile(path & "/images/warn_tornado.jpg")

                Else

                    Dim WarningImage As New Bitmap(100, 150)
                    Dim WarningFrame As Graphics = Graphics.FromImage(WarningImage)

                    warnbox.WarningPictureBox.Image = WarningImage

                End If

                warnbox.warn_text.Text = "Radar Tools - Plus Version Only" & vbCr & vbCr & _
                    "Use Radar Tools to analyze radar returns and get a better understanding of what is happening." & vbCr & vbCr
                Dim width As Integer = My.Computer.Screen.Bounds.Width
                Dim height As Integer = My.Computer.Screen.Bounds.Height

                ' The box is centred horizontally and sits one box height above screen middle,
                ' e.g. a 1920x1080 screen and a 400x300 box give Left 760 and Top 240.
                warnbox.Top = (height / 2) - (warnbox.Height)
                warnbox.Left = (width / 2) - (warnbox.Width / 2)

                warnbox.TopMost = True
                warnbox.Show()
                sub1.BackColor = Color.Gray
                sub2.BackColor = Color.Gray
                sub3.BackColor = Color.Gray
                sub4.BackColor = Color.Gray
                sub5.BackColor = Color.Gray
                sub6.BackColor = Color.Gray
                Exit Sub

            End If

            ' These two radar types leave only the first two sub buttons visible in this category.
            If rtype = "N0S" Or rtype = "N0V" Then

                sub3.Hide()
                sub4.Hide()
                sub5.Hide()
                sub6.Hide()
                sub7.Hide()

            End If

        End If

        If scene = "satellite" Then

            ' Unregistered copies grey both satellite colour buttons, b3 and b4, since both lead
            ' to the colour images.
            If registered = False Then

                b3.BackColor = Color.Gray
                b4.BackColor = Color.Gray

                warnbox.Text = "Color Satellite Images"

                If My.Computer.FileSystem.FileExists(path & "/images/warn_marine.jpg") = True Then

                    warnbox.WarningPictureBox.Image = Image.FromFile(path & "/images/warn_marine.jpg")

                Else

                    Dim WarningImage As New Bitmap(100, 150)
                    Dim WarningFrame As Graphics = Graphics.FromImage(WarningImage)

                    warnbox.WarningPictureBox.Image = WarningImage

                End If

                warnbox.warn_text.Text = "Color Satellite Images - Plus Version Only" & vbCr & vbCr & _
                    "See full color satellite images of the Eastern or Western United States" & vbCr & vbCr
                Dim width As Integer = My.Computer.Screen.Bounds.Width
                Dim height As Integer = My.Computer.Screen.Bounds.Height

                warnbox.Top = (height / 2) - (warnbox.Height)
                warnbox.Left = (width / 2) - (warnbox.Width / 2)

                warnbox.TopMost = True
                warnbox.Show()
                Exit Sub

            End If

            ' The previous filename is kept before the path is replaced with the current slot of
            ' the eastern colour ring.
            oldfilename = filename
            filename = path & "satellite/E_Color" & Convert.ToString(satimagenumber(8)) & ".JPG"
            sourcename = "http://goes.gsfc.nasa.gov/goescolor/goeseast/hurricane2/color_med/latest.jpg"
            ' When checkfile returns True, slot 8 of satimagenumber advances and wraps after 5, so
            ' six files (0 to 5) rotate, e.g. 5 becomes 6 and then 0. The new file name is
            ' downloaded into that slot.
            If checkfile() = True Then

                satimagenumber(8) = satimagenumber(8) + 1

                If satimagenumber(8) > 5 Then

                    satimagenumber(8) = 0

                End If

                filename = path & "satellite/E_Color" & Convert.ToString(satimagenumber(8)) & ".JPG"
                dler.downloadfile(sourcename, filename, "GOES-E Color", False)


            End If
            ' drawsat runs whether or not a download was started, using the filename chosen above.
            astrocal.Hide()
            RadarPictureBox.Show()
            drawsat(600, 500)

        End If

        ' Weather scene: any active loop is reset and the loop checkbox is hidden for this
        ' category.
        If scene = "weather" Then

            loop_reset()

        End If

        If scene = "weather" Then

            loop_cb.Hide()

        End If

    End Sub

    ''' <summary>
    ''' Also handles tool_b4, so the toolbar button takes the same path. Unlike b3_Click, this
    ''' handler does not call button_reset.
    ''' </summary>
    Private Sub b4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b4.Click, tool_b4.Click

        ' Called when 3rd main button "Special Scenes" is clicked

        b1.BackColor = Color.Beige
        b2.BackColor = Color.Beige
        b3.BackColor = Color.Beige
        b4.BackColor = Color.Aquamarine
        b5.BackColor = Color.Beige
        b6.BackColor = Color.Beige
        b7.BackColor = Color.Beige

        set_sub_buttons(4)

        scene_clean()

        ' In the weather scene, looping and the weather timer are switched off before the forecast
        ' map is fetched. wxsource "Wx" records which map is shown.
        If scene = "weather" Then

            loop_cb.Checked = False
            weathertimer.Enabled = False
            oldfilename = filename
            filename = path & "national/weather.jpg"
            sourcename = "http://www.weather.gov/forecasts/graphical/images/conus/Wx3_conus.png"
            ' The download only starts when checkfile returns True; drawsat then draws the map at
            ' 515x424 in either case.
            If checkfile() = True Then dler.downloadfile(sourcename, filename, "Weather Forecast Map", False)
            drawsat(515, 424)
            wxsource = "Wx"

        End If

        If scene = "satellite" Then

            If registered = False Then

                b3.BackColor = Color.Gray
                b4.BackColor = Color.Gray

                warnbox.Text = "Color Satellite Images"

                If My.Computer.FileSystem.FileExists(path & "/images/warn_marine.jpg") = True Then

                    warnbox.WarningPictureBox.Image = Image.FromFile(path & "/images/warn_marine.jpg")

                Else

                    Dim WarningImage As New Bitmap(100, 150)
                    Dim WarningFrame As Graphics = Graphics.FromImage(WarningImage)

                    warnbox.WarningPictureBox.Image = WarningImage

                End If

                warnbox.warn_text.Text = "Color Satellite Images - Plus Version Only" & vbCr & vbCr & _
                    "See full color satellite images of the Eastern or Western United States" & vbCr & vbCr
                Dim width As Integer = My.Computer.Screen.Bounds.Width
                Dim height As Integer = My.Computer.Screen.Bounds.Height

                warnbox.Top = (height / 2) - (warnbox.Height)
                warnbox.Left = (width / 2) - (warnbox.Width / 2)

                warnbox.TopMost = True
                warnbox.Show()
                Exit Sub

            End If

            ' Same rotation as b3_Click but on slot 9 with the western file names, so the two ring
            ' counters never share files.
            oldfilename = filename
            filename = path & "satellite/W_Color" & Convert.ToString(satimagenumber(9)) & ".JPG"
            sourcename = "http://goes.gsfc.nasa.gov/goescolor/goeswest/pacific2/color_med/latest.jpg"
            If checkfile() = True Then

                satimagenumber(9) = satimagenumber(9) + 1

                If satimagenumber(9) > 5 Then

                    satimagenumber(9) = 0

                End If

                filename = path & "satellite/W_Color" & Convert.ToString(satimagenumber(9)) & ".JPG"
                dler.downloadfile(sourcename, filename, "GOES-W Color", False)

            End If
            astrocal.Hide()
            RadarPictureBox.Show()
            drawsat(600, 500)

        End If

        If scene = "weather" Then

            loop_reset()

        End If

        ' After loop_reset, the loop checkbox is shown again for this category, which the other
        ' weather categories hide.
        If scene = "weather" Then

            loop_cb.Show()

        End If

    End Sub

    Private Sub b5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b5.Click

        ' Called when 4th main button "Forecast/Outlook" is clicked

        b1.BackColor = Color.Beige
        b2.BackColor = Color.Beige
        b3.BackColor = Color.Beige
        b4.BackColor = Color.Beige
        b5.BackColor = Color.Aquamarine
        b6.BackColor = Color.Beige
        b7.BackColor = Color.Beige

        set_sub_buttons(5)

        scene_clean()

        If scene = "local" Then

            ' The label moves to a different fixed position than the one b3_Click sets.
            tab2_label1.Top = 335

        End If

        If scene = "weather" Then

            ' Weather scene: draw_watch runs first, then any loop is reset and the loop checkbox
            ' is hidden.
            draw_watch()

        End If
        If scene = "weather" Then

            loop_reset()

        End If
        If scene = "weather" Then

            loop_cb.Hide()

        End If

    End Sub

    Private Sub B6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b6.Click

        ' Called when 5th main button "Overlays" is clicked

        b1.BackColor = Color.Beige
        b2.BackColor = Color.Beige
        b3.BackColor = Color.Beige
        b4.BackColor = Color.Beige
        b5.BackColor = Color.Beige
        b6.BackColor = Color.Aquamarine
        b7.BackColor = Color.Beige

        set_sub_buttons(6)

        scene_clean()

        ' Only the local scene has overlays; radar_overlay_buttons refreshes the sub buttons from
        ' the radar_overlays flags.
        If scene = "local" Then

            radar_overlay_buttons()

        End If

    End Sub

    ''' <summary>
    ''' Storm Watch is allowed only when registered, and forces the N0R type on the home radar site
    ''' before handing off to the watch window.
    ''' </summary>
    Private Sub b7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b7.Click

        ' Called when 1st weather tab button "Storm Watch" is clicked

        b1.BackColor = Color.Beige
        b2.BackColor = Color.Beige
        b3.BackColor = Color.Beige
        b4.BackColor = Color.Beige
        b5.BackColor = Color.Beige
        b6.BackColor = Color.Beige

        ' Unregistered: b7 is greyed and the warning box shown. The handler exits before
        ' set_sub_buttons, so the earlier sub buttons stay as they were.
        If registered = False Then

            b7.BackColor = Color.Gray

            warnbox.Text = "Storm Watch"

            If My.Computer.FileSystem.FileExists(path & "/images/warn_tornado.jpg") = True Then

                warnbox.WarningPictureBox.Image = Image.FromFile(path & "/images/warn_tornado.jpg")

            Else

                Dim WarningImage As New Bitmap(100, 150)
                Dim WarningFrame As Graphics = Graphics.FromImage(WarningImage)

                warnbox.WarningPictureBox.Image = WarningImage

            End If

            warnbox.warn_text.Text = "Storm Watch - Plus Version Only" & vbCr & vbCr & _
                "With Storm Watch your desktop becomes your weather monitoring system.  Features include:" & vbCr & _
                "1) Background wallpaper is current radar" & vbCr & _
                "2) Displays distances to rain and warnings" & vbCr & _
                "3) Alerts when warnings or storm is nearby" & vbCr & _
                "4) Small radar appears when rain is near." & vbCr & _
                vbCr & " Don't be caught off guard with Storm Watch."
            Dim width As Integer = My.Computer.Screen.Bounds.Width
            Dim height As Integer = My.Computer.Screen.Bounds.Height

            warnbox.Top = (height / 2) - (warnbox.Height)
            warnbox.Left = (width / 2) - (warnbox.Width / 2)

            warnbox.TopMost = True
            warnbox.Show()
            Exit Sub

        End If

        b7.BackColor = Color.Aquamarine

        set_sub_buttons(7)

        scene_clean()
        ' Zoom and loop are cleared first because watch mode draws its own small radar.
        zoom_reset() ' Removes zoom if active
        loop_reset() ' Removes loop if active (loop not allowed with watch)

        watch_mode = True

        ' The watch picture box is set to a fixed 90x83 size on each entry.
        watch.WatchPictureBox.Width = 90
        watch.WatchPictureBox.Height = 83

        ' Outside the local scene, the type is forced to N0R and the home site loaded.
        If scene <> "local" Then

            rtype = "N0R"
            set_home_radar_site()

        Else

            ' Inside the local scene, images are only rechecked when the type actually changed and
            ' the default site is already showing; any other site is replaced by the home site.
            If rtype <> "N0R" Then

                rtype = "N0R"

                If Convert.ToInt16(RadarIDNum.Text) = defaultsite Then

                    checkforradarimages()

                End If

            End If

            If Convert.ToInt16(RadarIDNum.Text) <> defaultsite Then

                set_home_radar_site()

            End If

        End If

        ' The image list is rebuilt only when fewer than 2 images are counted, including the -1
        ' error value from count_available_images.
        If available_radar_images < 2 Then

            count_available_images()

        End If

        radar_update_time()

        ' watch_show_radar picks between the small radar view and the plain box view.
        If watch_show_radar = True Then

            watch_radar()

        Else

            watch_box()

        End If

        ' The main form is hidden; watch_timer is the timer that brings the screen back, and
        ' WallpaperPrep prepares the wallpaper on a background worker.
        Me.Hide()
        watch_text.Show()
        watch.TopMost = True
        watch_timer.Enabled = True
        WallpaperPrep.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Fills loopfile with the names listed in the site's rtype text file that exist on disk, and
    ''' stores the last filled index in available_radar_images.
    ''' </summary>
    Public Sub count_available_images()

        Try

            ' The first 55 entries of loopimage are cleared before counting.
            Array.Clear(loopimage, 0, 55)
            Dim folder As String = (path & "local/" & RadarID.Text & "/")
            Dim j As Integer = 0

            ' A missing list file is produced by get_loop_image_list before it is parsed.
            If My.Computer.FileSystem.FileExists(folder & rtype & ".txt") = False Then

                get_loop_image_list()

            End If

            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(folder & rtype & ".txt")

                MyReader.TextFieldType = FieldType.Delimited
                MyReader.SetDelimiters(",")
                Dim currentRow As String()

                While Not MyReader.EndOfData

                    currentRow = MyReader.ReadFields()

                    Dim currentField As String

                    ' Every comma-separated field is checked against the site folder, and only
                    ' existing files are stored, packed from index 0.
                    For Each currentField In currentRow

                        If My.Computer.FileSystem.FileExists(folder & currentField) = True Then

                            loopfile(j) = currentField
                            j = j + 1

                        End If

                    Next

                End While

            End Using

            ' Holds the index of the last stored name, not the count: 3 found files give 2, none
            ' give -1.
            available_radar_images = j - 1

        Catch ex As Exception

            ' Any failure, such as an unreadable list file, also yields -1, which makes b7_Click
            ' try again on its next run.
            available_radar_images = -1

        End Try

    End Sub

    ''' <summary>
    ''' Restores the saved wallpaper and leaves watch mode, reversing what b7_Click set up.
    ''' </summary>
    Public Sub change_watch_mode()

        ' Stop watch

        If OriginalWallpaperTile = "1" Then

            SetDesktopWallpaper(OriginalWallpaper, "CurrentWallpaper.bmp", WallpaperStyle.Tiled)

        ElseIf OriginalWallpaperStyle = "2" Then

            SetDesktopWallpaper(OriginalWallpaper, "CurrentWallpaper.bmp", WallpaperStyle.Stretch)

        Else

            SetDesktopWallpaper(OriginalWallpaper, "CurrentWallpaper.bmp", WallpaperStyle.Centred)

        End If

        watch_mode = False
        b7.BackColor = Color.Beige
        watch_timer.Enabled = False 'Timer to bring back screen
        watch_text.Hide()
        watch.Hide()
        ' The first main button is marked active again after the watch window closes.
        b1.BackColor = Color.Aquamarine

    End Sub

#Region "Sub Buttons"

    ''' <summary>
    ''' The branch is chosen by which main button is Aquamarine, and the final block highlights sub1
    ''' unless it is grey.
    ''' </summary>
    Private Sub sub1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sub1.Click

        ' Called when 1st sub button is clicked

        If b1.BackColor = Color.Aquamarine Then

            ' SCENE "National"

            national_scene()
            ' With the national scene drawn, each set active_regional_radar flag (0 to 10) runs
            ' its routine in index order, so several set flags all run.
            set_main_buttons()

            If active_regional_radar(0) = True Then

                national_radar()

            End If

            If active_regional_radar(1) = True Then

                regional_radar_northeast()

            End If

            If active_regional_radar(2) = True Then

                regional_radar_southeast()

            End If

            If active_regional_radar(3) = True Then

                regional_radar_greatlakes()

            End If

            If active_regional_radar(4) = True Then

                regional_radar_southmiss()

            End If

            If active_regional_radar(5) = True Then

                regional_radar_northmiss()

            End If

            If active_regional_radar(6) = True Then

                regional_radar_southplains()

            End If

            If active_regional_radar(7) = True Then

                regional_radar_northrockies()

            End If

            If active_regional_radar(8) = True Then

                regional_radar_southrockies()

            End If

            If active_regional_radar(9) = True Then

                regional_radar_northpacific()

            End If

            If active_regional_radar(10) = True Then

                regional_radar_southpacific()

            End If

        End If

        If b2.BackColor = Color.Aquamarine Then

            ' SUB 1 = Conventional or H360

            If scene = "national" Then

                national_radar()

            End If

            If scene = "local" Then

                local_radar_base()

            End If

            If scene = "satellite" Then

                sat_visible()

            End If

            If scene = "weather" Then

                wxsource = "MaxT"
                get_wximage("Maximum Temperature")
                loop_reset()
                loop_cb.Show()

            End If

        End If

        If b3.BackColor = Color.Aquamarine Then

            ' SUB 1 = Coverage

            If scene = "local" Then

                ' Second click toggles off: the button goes back to LightSteelBlue and the graph
                ' is hidden. The early exit skips the highlight at the end.
                If sub1.BackColor = Color.Aquamarine Then

                    sub1.BackColor = Color.LightSteelBlue
                    TrendGraph.Hide()
                    scene_clean()
                    Exit Sub

                Else

                    coverage()

                End If

            End If

            If scene = "weather" Then

                wxsource = "QPF"
                get_wximage("6 Hour Rain")
                loop_reset()
                loop_cb.Show()

            End If

        End If

        If b4.BackColor = Color.Aquamarine Then

            ' SUB 1 = Return to Radar

            If scene = "local" Then

                ' The button's caption decides the action. "Return to Radar" restores the
                ' category's sub buttons and radar view and resumes the loop window if looping.
                ' Any other caption pauses the loop and shows the visible satellite image.
                If sub1.Text = "Return to Radar" Then

                    set_sub_buttons(4)
                    astrocal.Hide()
                    RadarPictureBox.Show()

                    If looping = True Then

                        TrackBar1.Show()
                        delaytimer.Enabled = True
                        LoopWindow.Show()

                    End If

                Else

                    If looping = True Then

                        looptimer.Enabled = False
                        delaytimer.Enabled = False
                        LoopWindow.Hide()
                        TrackBar1.Hide()

                    End If

                    sat_visible()

                End If

            End If

        End If

        If b5.BackColor = Color.Aquamarine Then

            ' SUB 1 = Official Weather Forecast

            If scene = "local" And Citycb.Text <> "National - Radar" Then

                forecast()

            End If

        End If

        If b6.BackColor = Color.Aquamarine Then

            If scene = "local" Then

                ' Flips overlay 1 on or off, then redraws the overlay buttons and the radar.
                If radar_overlays(1) = True Then

                    radar_overlays(1) = False

                Else

                    radar_overlays(1) = True

                End If

                If scene = "local" Then

                    radar_overlay_buttons()

                    ' The loop is stopped while set_imageloop rebuilds its frames. It restarts
                    ' only if the pause button still reads "Pause", meaning it was running before.
                    If looping = True Then

                        looptimer.Enabled = False
                        set_imageloop()

                        If LoopWindow.Pause.Text = "Pause" Then

                            looptimer.Enabled = True

                        End If

                        drawradar()

                    Else

                        drawradar()

                    End If

                    ' Exiting here keeps the overlay colours set by radar_overlay_buttons from
                    ' being overwritten by the highlight below.
                    Exit Sub

                End If ' scene

            End If

        End If

        ' A grey sub button counts as unavailable, so it is neither reset nor highlighted.
        If sub1.BackColor <> Color.Gray Then

            button_reset()

        End If

        If sub1.BackColor <> Color.Gray Then

            sub1.BackColor = Color.Aquamarine

        End If

    End Sub

    ''' <summary>
    ''' Mirrors sub1_Click for the second sub button, with the same colour-based dispatch and final
    ''' highlight.
    ''' </summary>
    Private Sub sub2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sub2.Click

        ' Called when 2nd sub button is clicked

        If b1.BackColor = Color.Aquamarine Then

            ' SCENE "Local"

            scene = "local"

            ' The scene is set to "local" before set_main_buttons and local_scene run. The draw
            ' routine is then picked by rtype, and an rtype not in this list draws nothing here.
            set_main_buttons()
            local_scene()
            If rtype = "N0R" Then local_radar_base() ' default radar
            If rtype = "NCR" Then local_radar_composite() ' composite radar
            If rtype = "N0S" Then local_radar_storm_velocity()
            If rtype = "N0V" Then local_radar_base_velocity()
            If rtype = "N1P" Then local_radar_hour_precip()
            If rtype = "NTP" Then local_radar_storm_precip()
            If rtype = "NET" Then local_radar_echo_tops()
            If rtype = "NVL" Then local_radar_vil()
            If rtype = "HP" Then hail_map()

        End If

        If b2.BackColor = Color.Aquamarine Then

            ' SUB 2 = Northeast or Enhanced IR

            If scene = "national" Then

                regional_radar_northeast()

            End If

            If scene = "local" Then

                local_radar_composite()

            End If

            If scene = "satellite" Then

                sat_ir()

            End If

            If scene = "weather" Then

                wxsource = "MinT"
                get_wximage("Minimum Temperature")
                loop_reset()
                loop_cb.Show()

            End If

        End If

        If b3.BackColor = Color.Aquamarine Then

            ' SUB 2 = Precipitation Trends

            If scene = "local" Then

                ' Same toggle as sub1's Coverage: a second click hides the trend graph and leaves
                ' without the highlight.
                If sub2.BackColor = Color.Aquamarine Then

                    sub2.BackColor = Color.LightSteelBlue
                    TrendGraph.Hide()
                    scene_clean()
                    Exit Sub

                Else

                    Precip_trend()

                End If

            End If

            If scene = "weather" Then

                wxsource = "SnowAmt"
                get_wximage("6 Hour Snow")
                loop_reset()
                loop_cb.Show()

            End If

        End If

        If b4.BackColor = Color.Aquamarine Then

            If scene = "local" Then

                ' The loop timers and windows are stopped before the infrared satellite image
                ' replaces the radar.
                If looping = True Then

                    looptimer.Enabled = False
                    delaytimer.Enabled = False
                    LoopWindow.Hide()
                    TrackBar1.Hide()

                End If

                sat_ir()

            End If

        End If

        If b6.BackColor = Color.Aquamarine Then

            ' SUB 2 = Cities

            If scene = "local" Then

                ' Flips overlay 2 and redraws the radar with the same loop pause and resume logic
                ' as sub1's overlay branch.
                If radar_overlays(2) = True Then

                    radar_overlays(2) = False

                Else

                    radar_overlays(2) = True

                End If

                If scene = "local" Then

                    radar_overlay_buttons()

                    If looping = True Then

                        looptimer.Enabled = False
                        set_imageloop()

                        If LoopWindow.Pause.Text = "Pause" Then

                            looptimer.Enabled = True

                        End If

                        drawradar()

                    Else

                        drawradar()

                    End If

                    Exit Sub

                End If

            End If

        End If

        ' The same grey check as in sub1_Click guards both the reset and the highlight.
        If sub2.BackColor <> Color.Gray Then

            button_reset()

        End If

        If sub2.BackColor <> Color.Gray Then

            sub2.BackColor = Color.Aquamarine

        End If

    End Sub

#End Region

End Class
