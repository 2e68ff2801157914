' Drives the periodic watch display and the form's menus. On each timer tick, radar images are
' reloaded. Then radar_update_time reads the nearest rain, heavy-rain and severe distances, fills
' the watch window's labels and icons, picks the next timer interval in minutes and sets
' watch_show_radar, which the tick uses to choose between a radar view and the plain box. When
' radarwallpaper is set, the tick also starts WallpaperPrep: its worker smooths the newest radar
' image into wallimage, and its completion handler layers that with overlays and installs it as
' the desktop wallpaper. The remaining handlers switch radar sites or satellite views, clear
' cached folders, keep one quality item checked and open reference pages.
Option Strict Off
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes everything the watch window shows from the current distance arrays, and sets
    ''' updatetime and the timer interval for the next tick. Only element 0 of each distance array
    ''' is read. Any exception is passed to issue_error_message, so a failure part way through can
    ''' leave some labels updated and others not.
    ''' </summary>
    Private Sub radar_update_time()
        Try
            ' Pins the six tab-2 labels at 20-pixel steps, from 355 down to 455.
            tab2_label1.Top = 355
            tab2_label2.Top = 375
            tab2_label3.Top = 395
            tab2_label4.Top = 415
            tab2_label5.Top = 435
            tab2_label6.Top = 455

            ' Resets the flag and the three labels so that a category at 200 miles or more stays
            ' blank, and the radar view stays off unless one of the thresholds below turns it on.
            watch_show_radar = False
            watch_text.rain_text.Text = ""
            watch_text.strong_text.Text = ""
            watch_text.severe_text.Text = ""

            ' The distances must be recomputed before anything below reads them, so these two
            ' calls come first.
            find_closest_rains()
            calculate_rain_eta()

            ' The ladder's values never rise from one line to the next (15, 12, 10, 10, 8, 7, 7,
            ' 7, 6, 5, 5), so the last matching line gives the smallest interval any threshold
            ' allows. For example, rain 40, heavy 60 and severe 300 match only the checks at 101,
            ' 51 and 76, which gives 10.
            Dim timenum As Integer = 15

            If rain_distance(0) < 101 Then timenum = 12
            If rain_distance(0) < 51 Then timenum = 10

            If strong_rain_distance(0) < 76 Then timenum = 10
            If strong_rain_distance(0) < 51 Then timenum = 8
            If rain_distance(0) < 30 Then timenum = 7

            If strong_rain_distance(0) < 36 Then timenum = 7
            If severe_rain_distance(0) < 76 Then timenum = 7
            If severe_rain_distance(0) < 51 Then timenum = 6

            If strong_rain_distance(0) < 30 Then timenum = 5
            If severe_rain_distance(0) < 36 Then timenum = 5

            ' update_time may change updatetime. The next line then raises it to timenum if it is
            ' smaller, so the distance ladder acts as a lower limit: 4 from update_time with
            ' timenum 10 becomes 10.
            update_time()

            If timenum > updatetime Then updatetime = timenum
            ' These overrides come after the lower limit, so very close heavy or severe rain, or
            ' either warning flag, can push the interval below what the ladder gave. The warning
            ' check runs last and wins with 2.
            If strong_rain_distance(0) < 11 Then updatetime = 4
            If severe_rain_distance(0) < 11 Then updatetime = 3
            If warning(0) = True Or warning(1) = True Then updatetime = 2

            ' Interval is in milliseconds, so 10 minutes becomes 600000.
            watch_timer.Interval = 60000 * updatetime

            If rain_distance(0) < 200 Then
                ' Within 200 miles, a distance above 1 shows in miles and one below 2 reads
                ' "Raining". The colour switches from LawnGreen to Yellow at 19 miles or less.
                If rain_distance(0) > 1 Then watch_text.rain_text.Text = System.Convert.ToString(rain_distance(0)) & " Miles"
                If rain_distance(0) < 2 Then watch_text.rain_text.Text = "Raining"
                If rain_distance(0) > 19 Then
                    watch_text.rain_text.ForeColor = Color.LawnGreen
                Else
                    watch_text.rain_text.ForeColor = Color.Yellow
                End If
            End If

            ' Heavy rain starts LawnGreen, turns Yellow from 21 to 30 miles and Orange at 20 or
            ' less. For example, 25 gives "25 Miles" in Yellow.
            If strong_rain_distance(0) < 200 Then
                watch_text.strong_text.ForeColor = Color.LawnGreen
                watch_text.strong_text.Text = System.Convert.ToString(strong_rain_distance(0)) & " Miles"
                If strong_rain_distance(0) < 2 Then watch_text.strong_text.Text = "T'Shower"
                If strong_rain_distance(0) < 31 And strong_rain_distance(0) > 20 Then watch_text.strong_text.ForeColor = Color.Yellow
                If strong_rain_distance(0) < 21 Then watch_text.strong_text.ForeColor = Color.Orange
            End If

            ' Severe rain uses the same bands one colour step hotter: Yellow, then Orange from 21
            ' to 30, then Red at 20 or less.
            If severe_rain_distance(0) < 200 Then
                watch_text.severe_text.ForeColor = Color.Yellow
                watch_text.severe_text.Text = System.Convert.ToString(severe_rain_distance(0)) & " Miles"
                If severe_rain_distance(0) < 2 Then watch_text.severe_text.Text = "Storming"
                If severe_rain_distance(0) < 31 And severe_rain_distance(0) > 20 Then watch_text.severe_text.ForeColor = Color.Orange
                If severe_rain_distance(0) < 21 Then watch_text.severe_text.ForeColor = Color.Red
            End If

            ' Any one of these three closeness tests is enough to switch the watch to the radar
            ' view on this tick.
            If rain_distance(0) < 36 Then watch_show_radar = True
            If strong_rain_distance(0) < 51 Then watch_show_radar = True
            If severe_rain_distance(0) < 51 Then watch_show_radar = True

            Dim picPath As String = path & "images/"
            ' The icons shown so far are disposed once all three have been replaced.
            Dim oldIcons As Image() = {watch_text.rain_pb.Image, watch_text.strong_pb.Image, watch_text.severe_pb.Image}

            ' A non-empty label gets the colour icon and an empty one the "bw" icon, so each icon
            ' follows the text set above.
            If watch_text.rain_text.Text <> "" Then
                watch_text.rain_pb.Image = Image.FromFile(picPath & "rain.jpg")
            Else
                watch_text.rain_pb.Image = Image.FromFile(picPath & "rainbw.jpg")
            End If
            If watch_text.strong_text.Text <> "" Then
                watch_text.strong_pb.Image = Image.FromFile(picPath & "strong.jpg")
            Else
                watch_text.strong_pb.Image = Image.FromFile(picPath & "strongbw.jpg")
            End If
            ' While rain_text reads "Raining", the severe icon stays grey even if a severe distance is
            ' listed.
            If watch_text.severe_text.Text <> "" And watch_text.rain_text.Text <> "Raining" Then
                watch_text.severe_pb.Image = Image.FromFile(picPath & "severe.jpg")
            Else
                watch_text.severe_pb.Image = Image.FromFile(picPath & "severebw.jpg")
            End If
            For Each oldIcon As Image In oldIcons
                If oldIcon IsNot Nothing Then oldIcon.Dispose()
            Next

            ' Tab 2 uses a wider 300-mile cut-off than the watch labels, and blanks a line beyond
            ' it.
            If rain_distance(0) < 300 Then
                tab2_label4.Text = "Rain:        " & System.Convert.ToString(rain_distance(0)) & " Miles"
            Else
                tab2_label4.Text = ""
            End If
            If strong_rain_distance(0) < 300 Then
                tab2_label5.Text = "Heavy Rain:  " & System.Convert.ToString(strong_rain_distance(0)) & " Miles"
            Else
                tab2_label5.Text = ""
            End If
            If severe_rain_distance(0) < 300 Then
                tab2_label6.Text = "Severe Rain: " & System.Convert.ToString(severe_rain_distance(0)) & " Miles"
            Else
                tab2_label6.Text = ""
            End If


            Dim tempcount As Integer = 1
            While list_of_radar_images(tempcount) <> ""
                tempcount = tempcount + 1
            End While

            ' Takes the last 21 characters of the newest file name. The hour comes from positions
            ' 10–11 and the minute from 12–13, counting from 1. The hour is treated as UTC and
            ' shifted to local time below.
            Dim at2 As String = Strings.Right(gc_filename(0), 21)
            Dim hr As Int16 = System.Convert.ToInt16(Mid(at2, 10, 2))
            Dim mi As String = Mid(at2, 12, 2)

            Dim nTimeZone As TimeZone = TimeZone.CurrentTimeZone
            Dim t As DateTime = DateTime.Now
            Dim nOffset As TimeSpan = nTimeZone.GetUtcOffset(t)
            Dim cOffset As String = System.Convert.ToString(nOffset)
            ' TimeSpan text such as "-05:00:00" gives "-05", which becomes -5. "05:00:00" gives
            ' "05:", which is trimmed to 5. Only whole hours are kept, so the minutes of an offset
            ' like 05:30 are dropped.
            Dim offsetnum As Int16 = System.Convert.ToInt16(Strings.Left(cOffset, 3).TrimEnd(":"c))
            Dim ampm As String = "a.m."

            ' The wrap keeps the hour in 0–23. For example, hour 02 with offset -5 gives -3, which
            ' becomes 21 and then 9 p.m.
            hr = hr + offsetnum
            If hr < 0 Then hr = hr + 24
            If hr > 23 Then hr = hr - 24

            ' Converts to 12-hour form: 12 becomes 0 and then "12 p.m.", and 0 becomes "12 a.m.".
            If hr > 11 Then
                hr = hr - 12
                ampm = "p.m."
            End If

            If hr = 0 Then hr = 12
            If mi.Length = 1 Then mi = "0" & mi

            watch_text.asof_text.Text = "As of: " & System.Convert.ToString(hr) & ":" & mi & " " & ampm

            Dim time1 As DateTime = DateTime.Now
            ' The "Next" time is the current clock plus updatetime minutes, the same interval just
            ' given to the timer.
            Dim time2 As DateTime = time1.AddMinutes(updatetime)
            ' The "Next" label takes its a.m./p.m. from the hour of the next update itself.
            If time2.Hour > 11 Then
                ampm = "p.m."
            Else
                ampm = "a.m."
            End If

            hr = time2.Hour
            mi = System.Convert.ToString(time2.Minute)
            If mi.Length = 1 Then mi = "0" & mi
            ' Here only hours above 12 are reduced, so 12 stays 12 and reads p.m. from the check
            ' above.
            If hr > 12 Then hr = hr - 12
            If hr = 0 Then hr = 12

            watch_text.next_text.Text = "Next:  " & System.Convert.ToString(hr) & ":" & mi & " " & ampm

        Catch ex As Exception
            issue_error_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to the default site with the "N0R" product. It fills every site label from
    ''' the per-site arrays at defaultsite. Overlay images are checked before radar images, matching
    ''' the order used when a site is picked from tool_combo.
    ''' </summary>
    Sub set_home_radar_site()
        rtype = "N0R"
        RadarIndex = defaultsite
        RadarIDNum.Text = RadarIndex
        RadarID.Text = _radarSites(RadarIndex)
        strip_id.Text = _radarSites(RadarIndex)
        StateLabel1.Text = rs_state(RadarIndex)
        CityLabel1.Text = rs_city(RadarIndex)
        ElevationLabel.Text = _siteElevations(RadarIndex) & " Feet"
        Citycb.Text = rs_state(RadarIndex) & " - " & rs_city(RadarIndex)
        sitelat_text.Text = CStr(sitelat(RadarIndex))
        sitelon_text.Text = CStr(sitelon(RadarIndex))
        LoopWindow.numbertoloop_tb.Maximum = 10
        local_scene()
        set_main_buttons()
        set_sub_buttons(1)
        check_for_radar_overlay_images()
        checkforradarimages()
    End Sub

    Private Sub HomeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HomeButton.Click
        set_home_radar_site()
    End Sub

    ''' <summary>
    ''' Stops the timer while the tick's work runs. The timer is re-enabled only after
    ''' radar_update_time has set the new Interval, so the next tick is timed from the end of this
    ''' work.
    ''' </summary>
    Private Sub watch_timer_Tick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles watch_timer.Tick
        watch_timer.Enabled = False
        watch_text.next_text.Text = "Processing"
        checkforradarimages()
        watch_text.next_text.Text = "Calculating"
        radar_update_time()

        ' watch_show_radar was just set by radar_update_time, so exactly one of the two views is
        ' drawn.
        If watch_show_radar = True Then watch_radar()
        If watch_show_radar = False Then watch_box()

        watch_timer.Enabled = True

        watch.TopMost = True
        ' RunWorkerAsync needs the previous wallpaper pass to have finished. The work runs in
        ' Wallpaper and the result is used in watch_draw_wallpaper.
        If radarwallpaper = True Then
            WallpaperPrep.RunWorkerAsync()
        End If


    End Sub


    ''' <summary>
    ''' The button's caption picks the mode. "A" shows the watch and runs watch_mouse_out, "O" shows
    ''' it and draws radar, and "F" hides it. Any other caption does nothing.
    ''' </summary>
    Sub radar_button()
        If watch_text.radar_bt.Text = "A" Then
            watch.Show()
            watch_mouse_out()
        End If
        If watch_text.radar_bt.Text = "O" Then
            watch.Show()
            watch_radar()
        End If
        If watch_text.radar_bt.Text = "F" Then watch.Hide()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. In the first pass, every pixel in the 10–590 by 10–540 window of
    ''' gc_radar_images(0) is mapped to its index in ColorPalette 0–20; colours not in the palette
    ''' stay 0. The second pass paints a smoothed copy. Any exception is dropped, and wallimage then
    ''' keeps its earlier value.
    ''' </summary>
    Private Sub Wallpaper(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WallpaperPrep.DoWork
        Try
            ' VB upper bounds are inclusive, so the array is 601 by 551. Reading neighbours at h±1
            ' and v±1 from the 10–590 and 10–540 loops therefore stays in range.
            Dim arr(600, 550) As Integer
            Dim h, v, count, value As Integer
            For h = 10 To 590
                For v = 10 To 540
                    Dim pix As Color = gc_radar_images(0).GetPixel(h, v)
                    Dim argb As Integer = pix.ToArgb

                    If argb = ColorPalette(0) Then
                        arr(h, v) = 0
                    ElseIf argb = ColorPalette(1) Then
                        arr(h, v) = 1
                    ElseIf argb = ColorPalette(2) Then
                        arr(h, v) = 2
                    ElseIf argb = ColorPalette(3) Then
                        arr(h, v) = 3
                    ElseIf argb = ColorPalette(4) Then
                        arr(h, v) = 4
                    ElseIf argb = ColorPalette(5) Then
                        arr(h, v) = 5
                    ElseIf argb = ColorPalette(6) Then
                        arr(h, v) = 6
                    ElseIf argb = ColorPalette(7) Then
                        arr(h, v) = 7
                    ElseIf argb = ColorPalette(8) Then
                        arr(h, v) = 8
                    ElseIf argb = ColorPalette(9) Then
                        arr(h, v) = 9
                    ElseIf argb = ColorPalette(10) Then
                        arr(h, v) = 10
                    ElseIf argb = ColorPalette(11) Then
                        arr(h, v) = 11
                    ElseIf argb = ColorPalette(12) Then
                        arr(h, v) = 12
                    ElseIf argb = ColorPalette(13) Then
                        arr(h, v) = 13
                    ElseIf argb = ColorPalette(14) Then
                        arr(h, v) = 14
                    ElseIf argb = ColorPalette(15) Then
                        arr(h, v) = 15
                    ElseIf argb = ColorPalette(16) Then
                        arr(h, v) = 16
                    ElseIf argb = ColorPalette(17) Then
                        arr(h, v) = 17
                    ElseIf argb = ColorPalette(18) Then
                        arr(h, v) = 18
                    ElseIf argb = ColorPalette(19) Then
                        arr(h, v) = 19
                    ElseIf argb = ColorPalette(20) Then
                        arr(h, v) = 20
                    End If
                Next
            Next

            Dim picture As New Bitmap(600, 550)
            Dim g As Graphics = Graphics.FromImage(picture)

            For h = 10 To 590
                For v = 10 To 540

                    If arr(h, v) <> 0 Then
                        count = 0

                        ' The centre always counts, so count is at least 1 and the division cannot
                        ' be by zero. Neighbours with index 0 add nothing to the sum.
                        If arr(h, v) <> 0 Then count = count + 1
                        If arr(h + 1, v) <> 0 Then count = count + 1
                        If arr(h - 1, v) <> 0 Then count = count + 1
                        If arr(h, v + 1) <> 0 Then count = count + 1
                        If arr(h, v - 1) <> 0 Then count = count + 1

                        ' Averages the indices of the non-zero cells among the centre and its four
                        ' neighbours. For example, 5, 5, 6, 0 and 4 sum to 20 over a count of 4,
                        ' giving 5. CInt rounds halves to even.
                        value = CInt((arr(h, v) + arr(h + 1, v) + arr(h - 1, v) + arr(h, v + 1) + arr(h, v - 1)) / count)

                        ' Averages outside 3–12 are dropped by zeroing count. The test below then
                        ' keeps only pixels where at least three of the four neighbours are
                        ' non-empty.
                        If value < 3 Or value > 12 Then count = 0

                        If count > 3 Then
                            ' Paints a plus-shaped block of five pixels in the averaged colour.
                            ' Then it adds a faint translucent black streak running right and
                            ' down, ending at most at x 597 and y 543, inside the 600 by 550
                            ' bitmap.
                            picture.SetPixel(h, v, Color.FromArgb(ColorPalette(value)))
                            picture.SetPixel(h + 1, v, Color.FromArgb(ColorPalette(value)))
                            picture.SetPixel(h - 1, v, Color.FromArgb(ColorPalette(value)))
                            picture.SetPixel(h, v + 1, Color.FromArgb(ColorPalette(value)))
                            picture.SetPixel(h, v - 1, Color.FromArgb(ColorPalette(value)))

                            Dim blackline As New Pen(Color.FromArgb(40, 0, 0, 0), 1)
                            g.DrawLine(blackline, h + 1, v, h + 7, v + 3)
                        End If
                    End If
                Next
            Next

            wallimage = picture


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs after Wallpaper completes. It draws overlay slots 1, 3 (the smoothed wallimage), 4 and
    ''' 7, each only if enabled, at the current pan and zoom, so later slots cover earlier ones. It
    ''' marks the home point, saves a BMP, installs it stretched as the desktop wallpaper and hides
    ''' this form. Errors are ignored.
    ''' </summary>
    Private Sub watch_draw_wallpaper(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WallpaperPrep.RunWorkerCompleted
        Try

            Dim picture As New Bitmap(600, 550)
            Dim g As Graphics = Graphics.FromImage(picture)
            If radar_overlays(1) = True Then
                g.DrawImage(radarimage(1), xpos, ypos, _zoomWidth, _zoomHeight)
            End If

            If radar_overlays(3) = True Then
                g.DrawImage(wallimage, xpos, ypos, _zoomWidth, _zoomHeight)
            End If

            If radar_overlays(4) = True Then
                g.DrawImage(radarimage(4), xpos, ypos, _zoomWidth, _zoomHeight)
            End If

            If radar_overlays(7) = True Then
                g.DrawImage(radarimage(7), xpos, ypos, _zoomWidth, _zoomHeight)
            End If

            Dim redping As New Pen(Color.Red, 1)
            Dim x, y As Integer
            x = home_x()
            y = home_y()
            ' Draws a 7-pixel red cross centred on the home coordinates.
            g.DrawLine(redping, x + 3, y, x - 3, y)
            g.DrawLine(redping, x, y + 3, x, y - 3)

            picture.Save((path & "/images/radarwallpaper.bmp"), System.Drawing.Imaging.ImageFormat.Bmp)

            SetDesktopWallpaper((path & "/images/radarwallpaper.bmp"), "CurrentWallpaper.bmp", WallpaperStyle.Stretch)

            Me.Hide()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Toggles between a slow rate of 60 minutes, when unchecking, and a fast rate, when checking.
    ''' The fast rate is 20 minutes, or 4 while the local radar scene is shown.
    ''' </summary>
    Private Sub tool_update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tool_update.Click
        If tool_update.Checked = True Then
            updatetime = 60
            tool_update.Checked = False
        Else
            updatetime = 20
            If scene = "local" Then updatetime = 4

            tool_update.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps the previous file in oldfilename and points filename at the local cache and sourcename
    ''' at the remote image. It then fetches and draws at 600 by 450. This handler calls sat_scene
    ''' before checkfile; the other satellite handlers call it after drawing.
    ''' </summary>
    Private Sub EastVisibleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oldfilename = filename
        filename = path & "satellite/ECVS.JPG"
        sourcename = "http://www.goes.noaa.gov/GIFS/ECVS.JPG"
        sat_scene()
        checkfile()
        drawsat(600, 450)
        scene = "satellite"
    End Sub

    Private Sub EastInfraredToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oldfilename = filename
        filename = path & "satellite/ECIR.JPG"
        sourcename = "http://www.goes.noaa.gov/GIFS/ECIR.JPG"
        checkfile()
        drawsat(600, 450)
        sat_scene()
        scene = "satellite"
    End Sub

    Private Sub EastWaterVaporToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oldfilename = filename
        filename = path & "satellite/ECWV.JPG"
        sourcename = "http://www.goes.noaa.gov/GIFS/ECWV.JPG"
        checkfile()
        drawsat(600, 450)
        sat_scene()
        scene = "satellite"
    End Sub

    Private Sub WestVisibleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oldfilename = filename
        filename = path & "satellite/WCVS.JPG"
        sourcename = "http://www.goes.noaa.gov/GIFS/WCVS.JPG"
        checkfile()
        drawsat(600, 450)
        sat_scene()
        scene = "satellite"
    End Sub

    Private Sub WestInfraredToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oldfilename = filename
        filename = path & "satellite/WCIR.JPG"
        sourcename = "http://www.goes.noaa.gov/GIFS/WCIR.JPG"
        checkfile()
        drawsat(600, 450)
        sat_scene()
        scene = "satellite"
    End Sub

    Private Sub WestWaterVaporToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oldfilename = filename
        filename = path & "satellite/WCWV.JPG"
        sourcename = "http://www.goes.noaa.gov/GIFS/WCWV.JPG"
        checkfile()
        drawsat(600, 450)
        sat_scene()
        scene = "satellite"
    End Sub

    ''' <summary>
    ''' The colour views follow the same steps as the other satellite handlers but draw at 600 by
    ''' 500.
    ''' </summary>
    Private Sub EastColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oldfilename = filename
        filename = path & "satellite/E_Color.JPG"
        sourcename = "http://goes.gsfc.nasa.gov/goescolor/goeseast/hurricane2/color_med/latest.jpg"
        checkfile()
        drawsat(600, 500)
        sat_scene()
        scene = "satellite"
    End Sub

    Private Sub WestColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oldfilename = filename
        filename = path & "satellite/W_Color.JPG"
        sourcename = "http://goes.gsfc.nasa.gov/goescolor/goeswest/pacific2/color_med/latest.jpg"
        checkfile()
        drawsat(600, 500)
        sat_scene()
        scene = "satellite"
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    ''' <summary>
    ''' Process.Start with a web address opens it in the default browser. The link handlers below
    ''' work the same way.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Process.Start("http://www.weatherpages.example/wrt/index.htm")
    End Sub

    ''' <summary>
    ''' Clears the downloaded radar, pod, satellite and national images. The map-layer folders are
    ''' left for the removal item below.
    ''' </summary>
    Private Sub CleanUpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CleanUpToolStripMenuItem.Click
        Cleanupradar()
        Cleanupnow(path & "pod/")
        Cleanupnow(path & "satellite/")
        Cleanupnow(path & "national/")
        status.Text = "Clean-Up Done"
    End Sub

    Private Sub RemoveStoredImagesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveStoredImagesToolStripMenuItem.Click
        Cleanupnow(path & "Cities/")
        Cleanupnow(path & "County/")
        Cleanupnow(path & "Highways/")
        Cleanupnow(path & "Rivers/")
        Cleanupnow(path & "Topo/")
        status.Text = "Removal Done"
    End Sub

    ''' <summary>
    ''' Searches sites 1–157 for the entry whose "state - city" text matches the combo. RadarIndex
    ''' is the form's own field, so Exit For leaves it on the match. Without a match, the loop
    ''' leaves it at 158 and no labels change. local_scene runs and refresh is unchecked in either
    ''' case.
    ''' </summary>
    Private Sub tool_combo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tool_combo.TextChanged
        loop_reset()
        For RadarIndex = 1 To 157
            If rs_state(RadarIndex) & " - " & rs_city(RadarIndex) = tool_combo.Text Then
                RadarID.Text = _radarSites(RadarIndex)
                RadarIDNum.Text = RadarIndex
                StateLabel1.Text = rs_state(RadarIndex)
                CityLabel1.Text = rs_city(RadarIndex)
                ElevationLabel.Text = _siteElevations(RadarIndex) & " Feet"
                scene = "local"
                ' The chosen site's map layers are loaded before its radar is drawn over them.
                check_for_radar_overlay_images()

                ' rtype picks which product routine loads the images. An unrecognised code runs
                ' none of them, but drawradar still runs.
                If rtype = "N0R" Then local_radar_base()
                If rtype = "NCR" Then local_radar_composite()
                If rtype = "N0S" Then local_radar_storm_velocity()
                If rtype = "N0V" Then local_radar_base_velocity()
                If rtype = "N1P" Then local_radar_hour_precip()
                If rtype = "NTP" Then local_radar_storm_precip()
                If rtype = "NET" Then local_radar_echo_tops()
                If rtype = "NVL" Then local_radar_vil()

                drawradar()
                Exit For
            End If
        Next
        local_scene()
        refresh.Checked = False
    End Sub

    Private Sub BaseReflectivityToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BaseReflectivityToolStripMenuItem.Click
        Process.Start("http://www.srh.noaa.gov/jetstream/doppler/baserefl.htm")
    End Sub

    Private Sub CompositeReflectivityToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompositeReflectivityToolStripMenuItem.Click
        Process.Start("http://www.srh.noaa.gov/jetstream/doppler/comprefl.htm")
    End Sub

    Private Sub StormVelocityToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StormVelocityToolStripMenuItem.Click
        Process.Start("http://www.srh.noaa.gov/jetstream/doppler/srm.htm")
    End Sub

    Private Sub BaseVelocityToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BaseVelocityToolStripMenuItem.Click
        Process.Start("http://www.srh.noaa.gov/jetstream/doppler/basevel.htm")
    End Sub

    Private Sub HourPrecipitationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HourPrecipitationToolStripMenuItem.Click
        Process.Start("http://www.srh.noaa.gov/jetstream/doppler/ohp.htm")
    End Sub

    Private Sub StormTotalPrecipitationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StormTotalPrecipitationToolStripMenuItem.Click
        Process.Start("http://www.srh.noaa.gov/jetstream/doppler/ohp.htm")
    End Sub

    Private Sub EchoTopsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoTopsToolStripMenuItem.Click
        Process.Start("http://www.crh.noaa.gov/dtx/glossary/e.php")
    End Sub

    Private Sub VerticleIntegratedLiquidToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerticleIntegratedLiquidToolStripMenuItem.Click
        Process.Start("http://www.crh.noaa.gov/dtx/glossary/v.php")
    End Sub

    Private Sub WeatherGuidesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WeatherGuidesToolStripMenuItem.Click
        Process.Start("http://www.weatherpages.example/guide/index.htm")
    End Sub

    ''' <summary>
    ''' Overwrites defaults.txt with a fixed string, because the append flag is False.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fileName As String = path & "defaults.txt"
        Dim contents As String = "This is a test! _"


        My.Computer.FileSystem.WriteAllText(fileName, contents, False)
    End Sub

    ''' <summary>
    ''' Adds one entry per site, from 1 to 157, in site order each time the menu item is clicked.
    ''' </summary>
    Private Sub SetProgramDefaultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetProgramDefaultsToolStripMenuItem.Click
        default_form.Show()
        For site As Integer = 1 To 157
            default_form.defaults_radardefault_cb.Items.Add(rs_state(site) & " - " & rs_city(site))
        Next
    End Sub

    ''' <summary>
    ''' Opens radar.doc from the program folder with whatever application the shell associates with
    ''' it.
    ''' </summary>
    Private Sub InstructionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Process.Start(path & "radar.doc")
    End Sub

    ''' <summary>
    ''' The five quality handlers act as a radio group: each checks its own item and clears the
    ''' other four, so one item stays checked after any click.
    ''' </summary>
    Private Sub sq1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QualityLowItem.Click
        QualityLowItem.Checked = True
        QualityModerateItem.Checked = False
        QualityModerateHighItem.Checked = False
        QualityHighItem.Checked = False
        QualityBestItem.Checked = False
    End Sub

    Private Sub sq2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QualityModerateItem.Click
        QualityModerateItem.Checked = True
        QualityLowItem.Checked = False
        QualityModerateHighItem.Checked = False
        QualityHighItem.Checked = False
        QualityBestItem.Checked = False
    End Sub

    Private Sub sq3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QualityModerateHighItem.Click
        QualityModerateHighItem.Checked = True
        QualityModerateItem.Checked = False
        QualityLowItem.Checked = False
        QualityHighItem.Checked = False
        QualityBestItem.Checked = False
    End Sub

    Private Sub sq4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QualityHighItem.Click
        QualityHighItem.Checked = True
        QualityModerateItem.Checked = False
        QualityModerateHighItem.Checked = False
        QualityLowItem.Checked = False
        QualityBestItem.Checked = False
    End Sub

    Private Sub sq5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QualityBestItem.Click
        QualityBestItem.Checked = True
        QualityModerateItem.Checked = False
        QualityModerateHighItem.Checked = False
        QualityHighItem.Checked = False
        QualityLowItem.Checked = False
    End Sub

    Private Sub NationalWeatherServiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NationalWeatherServiceToolStripMenuItem.Click
        Process.Start("http://www.weather.gov")
    End Sub

    Private Sub WeatherPhotoOfTheDayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WeatherPhotoOfTheDayToolStripMenuItem.Click
        Process.Start("http://www.weatherpages.example/wpod/")
    End Sub

    Private Sub CenterForAtmosphericResearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterForAtmosphericResearchToolStripMenuItem.Click
        Process.Start("http://www.rap.ucar.edu/weather/")
    End Sub

    Private Sub WeatherUnderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WeatherUnderToolStripMenuItem.Click
        Process.Start("http://www.wunderground.com")
    End Sub

    Private Sub GOESProjectScienceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GOESProjectScienceToolStripMenuItem.Click
        Process.Start("http://meso-a.gsfc.nasa.gov/goes/")
    End Sub

    Private Sub SpaceCalendarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpaceCalendarToolStripMenuItem.Click
        Process.Start("http://www.weatherpages.example/astro/astrocal.html")
    End Sub

    Private Sub HeavensAboveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HeavensAboveToolStripMenuItem.Click
        Process.Start("http://www.heavens-above.com/")
    End Sub

    Private Sub SkyAndTelescopeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkyAndTelescopeToolStripMenuItem.Click
        Process.Start("http://www.skyandtelescope.com/")
    End Sub

    Private Sub AstronomyToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AstronomyToolStripMenuItem1.Click
        Process.Start("http://www.astronomy.com/")
    End Sub

End Class
