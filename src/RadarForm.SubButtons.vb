' Click handlers for the sub buttons sub3 to sub13 of the radar form. Each handler checks which
' main button (b1, b2, b3, b4 or b6) is Aquamarine and which scene string is current, then calls
' the form's scene, radar, satellite or weather routines. Colour doubles as state: Aquamarine
' marks the active main button and the selected sub button, LightSteelBlue an idle one, and Gray a
' button these handlers treat as locked. The shared fields scene, looping, wxsource and
' radar_overlays link the handlers: b1 branches set scene, and the b2, b3, b4 and b6 branches read
' it. Most handlers end by calling button_reset and then highlighting the clicked button. Branches
' that exit early skip that step and keep the colours they set themselves.
Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles sub3. What it does depends on which main button is Aquamarine: b1
    ''' picks a scene, b2 a current product, b3 a near tool, b4 a far
    ''' product and b6 an overlay. Each check is separate, so if more than one main button
    ''' were Aquamarine, several blocks would run in one click.
    ''' </summary>
    Private Sub sub3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sub3.Click

        'b1 - maps button
        If b1.BackColor = Color.Aquamarine Then

            ' scene is assigned before set_main_buttons and sat_scene are called, so those calls
            ' already see the satellite value. weathertimer is stopped on entering this scene, as
            ' it is in sub5's weather branch.
            scene = "satellite"
            set_main_buttons()
            loop_reset()
            weathertimer.Enabled = False
            sat_scene()
            ' The browser control astrocal is placed at 10,33 and sized 600 by 550, the same size
            ' sub5 gives RadarPictureBox. Its scroll bars are turned off before it is shown.
            astrocal.Top = 33
            astrocal.Left = 10
            astrocal.Width = 600
            astrocal.Height = 550
            astrocal.ScrollBarsEnabled = False
            astrocal.Show()

            ' The starting page uses fixed coordinates, zoom and size in its query. sub12 later
            ' builds its addresses from local_sat() instead.
            astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?satellite=GOES-E%20CONUS&lat=35&lon=-87&zoom=4&width=580&height=527&info=vis&quality=100") 'add city combo box choices
            ' The city list is emptied before refilling, so no entries from the previous scene
            ' stay in the combo box.
            Citycb.Items.Clear()

            ' Indexes 0 to 35 add 36 entries, so satloc must hold at least 36 items or the loop
            ' throws. After the loop, RadarIndex is left at 36.
            For RadarIndex = 0 To 35
                Citycb.Items.Add(satloc(RadarIndex))
            Next RadarIndex

            ' The initial selection is satloc(1), the second entry, not the first.
            Citycb.Text = satloc(1)
            strip_city.Text = "GOES Weather Satellite"
            ' strip_id is emptied so no station id from the previous scene stays on the status
            ' strip.
            strip_id.Text = ""

        End If

        'b2 - current button
        If b2.BackColor = Color.Aquamarine Then

            ' scene holds one value, so at most one of these checks runs. In any other scene, such
            ' as "pod" or "astronomy", b2 does nothing here, but the button is still highlighted
            ' at the end.
            If scene = "national" Then
                regional_radar_southeast()
            End If
            If scene = "local" Then
                local_radar_storm_velocity()
            End If
            If scene = "satellite" Then
                sat_ircolor()
            End If

            If scene = "weather" Then
                ' wxsource is set before get_wximage is called. Each weather button pairs one
                ' wxsource value with one title, then calls loop_reset and shows loop_cb for that
                ' product.
                wxsource = "T"
                get_wximage("Temperature")
                loop_reset()
                loop_cb.Show()
            End If

        End If

        ' b3 - near button
        If b3.BackColor = Color.Aquamarine Then
            If scene = "local" Then
                ' On the local scene sub3 toggles. If it is already Aquamarine the range tool is
                ' on, so this click switches it off and exits before the final highlight can turn
                ' the button back on.
                If sub3.BackColor = Color.Aquamarine Then
                    sub3.BackColor = Color.LightSteelBlue
                    RangeWindow.Hide()
                    scene_clean()
                    Exit Sub
                Else
                    ' range() runs on the first click. The code then falls through to the end,
                    ' where button_reset and the Aquamarine highlight mark the tool as on for the
                    ' next click's test.
                    range()
                End If
            End If

            If scene = "weather" Then
                wxsource = "PoP12"
                get_wximage("Precipitation Map")
                loop_reset()
                loop_cb.Show()
            End If

        End If

        ' b4 - far button
        If b4.BackColor = Color.Aquamarine Then

            ' The loop and delay timers are stopped, and the loop window and track bar hidden,
            ' only while a loop is playing. looping itself is not cleared here.
            If scene = "local" Then
                'reset images
                If looping = True Then
                    looptimer.Enabled = False
                    delaytimer.Enabled = False
                    LoopWindow.Hide()
                    TrackBar1.Hide()
                End If

                ' This is the same sat_ircolor call that b2 makes in the satellite scene.
                sat_ircolor()
            End If

        End If

        ' b6 - option button
        If b6.BackColor = Color.Aquamarine Then

            ' Overlays change only in the local scene. In any other scene a b6 click falls through
            ' to the reset and highlight at the end.
            If scene = "local" Then
                ' Each overlay button toggles the radar_overlays entry of its own number, from 3
                ' for sub3 to 10 for sub10.
                If radar_overlays(3) = True Then
                    radar_overlays(3) = False
                Else
                    radar_overlays(3) = True
                End If

                ' After the flag flips, radar_overlay_buttons refreshes the overlay buttons. While
                ' looping, the loop timer is stopped so that set_imageloop runs with no tick
                ' firing. The timer restarts only if the pause button still reads "Pause", so a
                ' paused loop stays paused.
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
                    ' Exit Sub skips button_reset, so the colours left by radar_overlay_buttons
                    ' stay and this button does not get the single-selection highlight.
                    Exit Sub

                End If

            End If

        End If

        ' Gray marks a locked button: for a Gray button neither button_reset nor the highlight
        ' runs, so the current highlights stay. The colour is tested again before highlighting,
        ' after button_reset has run.
        If sub3.BackColor <> Color.Gray Then
            button_reset()
        End If

        If sub3.BackColor <> Color.Gray Then
            sub3.BackColor = Color.Aquamarine
        End If

    End Sub

    ''' <summary>
    ''' Handles sub4 with the same dispatch on the highlighted main button as sub3. Its
    ''' overlay entry is radar_overlays(4).
    ''' </summary>
    Private Sub sub4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sub4.Click

        'b1 - maps button
        If b1.BackColor = Color.Aquamarine Then

            ' Unlike the satellite and weather branches, the pod scene neither calls loop_reset
            ' nor stops weathertimer.
            scene = "pod"
            set_main_buttons()
            pod_scene()
            ShowPictureOfTheDay()

        End If

        ' The b2 checks mirror sub3 with the next product in each scene. Here the satellite
        ' product is ShowWaterVaporSatellite, the same call this handler's b4 branch makes.
        If b2.BackColor = Color.Aquamarine Then

            If scene = "national" Then
                regional_radar_greatlakes()
            End If
            If scene = "local" Then
                local_radar_base_velocity()
            End If
            If scene = "satellite" Then
                ShowWaterVaporSatellite()
            End If

            If scene = "weather" Then
                wxsource = "Sky"
                get_wximage("Cloud Cover Map")
                loop_reset()
                loop_cb.Show()
            End If

        End If

        ' b3 - near button
        If b3.BackColor = Color.Aquamarine Then
            If scene = "local" Then
                ' A second click turns the tool off. Unlike sub3, there is no window to
                ' hide, only scene_clean.
                If sub4.BackColor = Color.Aquamarine Then
                    sub4.BackColor = Color.LightSteelBlue
                    scene_clean()
                    Exit Sub
                Else
                    ' analyze() starts the tool on the first click, and the highlight at the end
                    ' marks it active for the toggle test above.
                    analyze()
                End If
            End If
            If scene = "weather" Then
                wxsource = "ProbWindSpd34c"
                get_wximage("Wind Speed 34knts")
                loop_reset()
                loop_cb.Show()
            End If

        End If

        ' b4 - far button
        If b4.BackColor = Color.Aquamarine Then

            ' This uses the same loop shutdown as sub3's far branch before the water vapour image
            ' is shown.
            If scene = "local" Then
                'reset images
                If looping = True Then
                    looptimer.Enabled = False
                    delaytimer.Enabled = False
                    LoopWindow.Hide()
                    TrackBar1.Hide()
                End If

                ShowWaterVaporSatellite()
            End If

        End If

        ' b6 - option button
        If b6.BackColor = Color.Aquamarine Then

            If scene = "local" Then
                ' Overlay entry 4 is flipped, followed by the same button refresh, loop restart
                ' and redraw as sub3.
                If radar_overlays(4) = True Then
                    radar_overlays(4) = False
                Else
                    radar_overlays(4) = True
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

        If sub4.BackColor <> Color.Gray Then
            button_reset()
        End If

        If sub4.BackColor <> Color.Gray Then
            sub4.BackColor = Color.Aquamarine
        End If

    End Sub

    ''' <summary>
    ''' Handles sub5 with the same dispatch. Its overlay entry is radar_overlays(5).
    ''' </summary>
    Private Sub sub5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sub5.Click

        'b1 - maps button
        If b1.BackColor = Color.Aquamarine Then

            ' This switches to the weather scene. Here loop_reset runs before set_main_buttons,
            ' and loop_cb stays hidden until a product button shows it again after get_wximage.
            scene = "weather"
            weather_scene()
            loop_reset()
            set_main_buttons()
            weathertimer.Enabled = False
            strip_city.Text = "Weather Extras"
            strip_id.Text = ""
            loop_cb.Hide()

            Try
                ' The start image is read from path plus images/wx.jpg. If that file is missing,
                ' strip_city keeps "Weather Extras", because the assignment below is skipped.
                RadarPictureBox.Image = Image.FromFile(path & "images/wx.jpg")
                RadarPictureBox.Width = 600
                RadarPictureBox.Height = 550
                ' This line runs only after the image has loaded, so the label reads "Weather"
                ' only on success.
                strip_city.Text = "Weather"

            Catch fileex As System.IO.FileNotFoundException
                ' The FileNotFoundException Catch must stay before the general one, because VB
                ' takes the first matching Catch. This one shows a message and carries on. Any
                ' other failure shows its message, and the End statement then stops the whole
                ' application.
                issue_error_message("Weather static image was not found.  Please replace or reinstall program")
            Catch loadex As Exception
                issue_error_message(loadex.Message)
                End
            End Try

        End If

        If b2.BackColor = Color.Aquamarine Then

            If scene = "national" Then
                regional_radar_southmiss()
            End If
            If scene = "local" Then
                local_radar_hour_precip()
            End If
            If scene = "weather" Then
                wxsource = "Td"
                get_wximage("Dew Point")
                loop_reset()
                loop_cb.Show()
            End If

        End If

        ' b3 - near button
        If b3.BackColor = Color.Aquamarine Then
            If scene = "local" Then

                ' On the local scene sub5 toggles a merged view. A second click calls
                ' checkforradarimages, sets the button back to LightSteelBlue and clears the
                ' scene.
                If sub5.BackColor = Color.Aquamarine Then
                    checkforradarimages()
                    sub5.BackColor = Color.LightSteelBlue
                    scene_clean()
                    Exit Sub
                Else
                    ' A first click highlights sub5 by itself and exits, so button_reset never
                    ' runs and the other buttons keep their colours. When the national radar city
                    ' is selected, merge_images(0) is skipped, yet the button still turns
                    ' Aquamarine.
                    sub5.BackColor = Color.Aquamarine
                    If Citycb.Text <> "National - Radar" Then
                        merge_images(0)
                    End If
                    Exit Sub

                End If

            End If
            If scene = "weather" Then
                wxsource = "ConvOutlook"
                get_wximage("Convective Outlook Map")
                loop_reset()
                loop_cb.Show()
            End If

        End If

        'b6 - option button
        If b6.BackColor = Color.Aquamarine Then

            If scene = "local" Then
                If radar_overlays(5) = True Then
                    radar_overlays(5) = False
                Else
                    radar_overlays(5) = True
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

        If sub5.BackColor <> Color.Gray Then
            button_reset()
        End If

        If sub5.BackColor <> Color.Gray Then
            sub5.BackColor = Color.Aquamarine
        End If

    End Sub

    ''' <summary>
    ''' Handles sub6. With b1 it opens astronomy, which only registered users can
    ''' reach.
    ''' </summary>
    Private Sub sub6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sub6.Click

        ' b1 - maps button
        If b1.BackColor = Color.Aquamarine Then

            ' When registered is False, a warning box appears instead of the astronomy scene.
            ' Setting sub6 to Gray makes later clicks in the other modes skip the reset and
            ' highlight at the end of this handler.
            If registered = False Then
                sub6.BackColor = Color.Gray

                With warnbox
                    .Text = "Astronomy"
                    ' If the picture file is missing, the warning box gets a blank 100 by 150
                    ' bitmap instead, so it always has an image.
                    If My.Computer.FileSystem.FileExists(path & "/images/warn_severe.jpg") Then
                        .WarningPictureBox.Image = System.Drawing.Image.FromFile(path & "/images/warn_severe.jpg")
                    Else
                        Dim draw_warn As New Bitmap(100, 150)
                        Dim warndraw As Graphics = Graphics.FromImage(draw_warn)
                        .WarningPictureBox.Image = draw_warn
                    End If

                    .warn_text.Text = "Astronomy - Plus Version Only" + ControlChars.Cr + ControlChars.Cr + "Astronomy gives you today's moon data, what part of the sky the planets are in, and the astronomical calendar of current and historic events." + ControlChars.Cr + ControlChars.Cr
                    Dim sw As Integer = My.Computer.Screen.Bounds.Width
                    Dim sh As Integer = My.Computer.Screen.Bounds.Height
                    ' Top puts the box's bottom edge at the screen's middle row, and Left centres
                    ' it. On a 1366 by 768 screen with a 301 by 200 box, Top = 384 - 200 = 184 and
                    ' Left = CInt(683 - 150.5) = CInt(532.5) = 532, because CInt rounds halves to
                    ' the even number.
                    .Top = CInt(sh / 2 - .Height)
                    .Left = CInt(sw / 2 - .Width / 2)
                    .TopMost = True
                    .Show()
                End With
                Exit Sub

            End If

            ' For registered users the scene changes, and moonphase and planetposition run only
            ' after astronomy_scene has set up the view.
            scene = "astronomy"
            set_main_buttons()
            astronomy_scene()
            moonphase()
            planetposition()
        End If

        If b2.BackColor = Color.Aquamarine Then

            If scene = "national" Then
                regional_radar_northmiss()
            End If
            If scene = "local" Then
                local_radar_storm_precip()
            End If
            If scene = "weather" Then
                wxsource = "RH"
                get_wximage("Relative Humidity Map")
                loop_reset()
                loop_cb.Show()
            End If

        End If

        'b3 - near button
        If b3.BackColor = Color.Aquamarine Then

            If scene = "local" Then

                ' There is no Else here, unlike sub5. A first click runs merge_images(1) and
                ' falls through to button_reset, which clears the other highlights.
                If sub6.BackColor = Color.Aquamarine Then
                    checkforradarimages()
                    sub6.BackColor = Color.LightSteelBlue
                    scene_clean()
                    Exit Sub
                End If

                ' When the national radar city is selected, merge_images(1) is skipped, but the
                ' button is still reset and highlighted at the end.
                If Citycb.Text <> "National - Radar" Then
                    merge_images(1)
                End If


            End If
            If scene = "weather" Then
                wxsource = "HailProb"
                get_wximage("Hail Probability Map")
                loop_reset()
                ' This product hides loop_cb instead of showing it, as TornadoProb does in sub7.
                loop_cb.Hide()
            End If

        End If

        'b6 - option button
        If b6.BackColor = Color.Aquamarine Then

            If scene = "local" Then
                If radar_overlays(6) = True Then
                    radar_overlays(6) = False
                Else
                    radar_overlays(6) = True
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

        If sub6.BackColor <> Color.Gray Then
            button_reset()
        End If

        If sub6.BackColor <> Color.Gray Then
            sub6.BackColor = Color.Aquamarine
        End If


    End Sub

    ''' <summary>
    ''' Handles sub7. This handler and the later ones reset and highlight at the end without
    ''' the Gray check.
    ''' </summary>
    Private Sub sub7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sub7.Click

        ' b1 - maps button
        If b1.BackColor = Color.Aquamarine Then
            ' From sub7 on, every b1 branch sets the national scene and calls national_scene, so
            ' these buttons all open the same map from b1.
            scene = "national"
            set_main_buttons()
            national_scene()
        End If

        ' b2 - current button
        If b2.BackColor = Color.Aquamarine Then

            If scene = "national" Then
                regional_radar_southplains()
            End If
            If scene = "local" Then
                local_radar_echo_tops()
            End If
            If scene = "weather" Then
                wxsource = "WindSpd"
                get_wximage("WindSpd")
                loop_reset()
                loop_cb.Show()
            End If

        End If

        'b3 - near button
        If b3.BackColor = Color.Aquamarine Then

            ' Ground clutter runs only on the local scene with a city other than national radar,
            ' and drawradar repaints right after. There is no toggle, so the button is simply
            ' highlighted at the end.
            If scene = "local" And Citycb.Text <> "National - Radar" Then
                ground_clutter()
                drawradar()
            End If
            If scene = "weather" Then
                wxsource = "TornadoProb"
                get_wximage("Tornado Probability Map")
                loop_reset()
                loop_cb.Hide()
            End If

        End If

        'b6 - option button
        If b6.BackColor = Color.Aquamarine Then

            If scene = "local" Then
                If radar_overlays(7) = True Then
                    radar_overlays(7) = False
                Else
                    radar_overlays(7) = True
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

        ' There is no Gray check here: unless a branch exited early, button_reset always runs and
        ' sub7 is always highlighted.
        button_reset()
        sub7.BackColor = Color.Aquamarine

    End Sub

    ''' <summary>
    ''' Handles sub8 with the same b1, b2 and b6 dispatch as sub7. It has no b3 or b4 branch, so in
    ''' those modes a click only moves the highlight. Its overlay entry is radar_overlays(8).
    ''' </summary>
    Private Sub sub8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sub8.Click


        ' b1 - maps button
        If b1.BackColor = Color.Aquamarine Then
            scene = "national"
            set_main_buttons()
            national_scene()
        End If

        ' b2 - current button
        If b2.BackColor = Color.Aquamarine Then
            If scene = "national" Then
                regional_radar_northrockies()
            End If
            If scene = "local" Then
                local_radar_vil()
            End If
            If scene = "weather" Then
                wxsource = "WaveHeight"
                get_wximage("Wave Height")
                loop_reset()
                loop_cb.Show()
            End If
        End If

        'b6 - option button
        If b6.BackColor = Color.Aquamarine Then

            If scene = "local" Then
                If radar_overlays(8) = True Then
                    radar_overlays(8) = False
                Else
                    radar_overlays(8) = True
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

        button_reset()
        sub8.BackColor = Color.Aquamarine
    End Sub

    ''' <summary>
    ''' Handles sub9. In the local scene its current product is the hail map, which
    ''' only registered users can reach.
    ''' </summary>
    Private Sub sub9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sub9.Click


        ' b1 - maps button
        If b1.BackColor = Color.Aquamarine Then
            scene = "national"
            set_main_buttons()
            national_scene()
        End If

        ' b2 - current button
        If b2.BackColor = Color.Aquamarine Then
            If scene = "national" Then
                regional_radar_southrockies()
            End If
            If scene = "local" Then
                ' In the local scene, hail_map runs only when registered is True. Otherwise sub9
                ' turns Gray, the warning box is placed the same way as in sub6, and the handler
                ' exits before hail_map.
                If registered = False Then

                    sub9.BackColor = Color.Gray
                    With warnbox
                        .Text = "Hail Map"
                        If My.Computer.FileSystem.FileExists(path & "/images/warn_strong.jpg") Then
                            .WarningPictureBox.Image = System.Drawing.Image.FromFile(path & "/images/warn_strong.jpg")
                        Else
                            Dim draw_warn As New Bitmap(100, 150)
                            Dim warn_draw As Graphics = Graphics.FromImage(draw_warn)
                            .WarningPictureBox.Image = draw_warn
                        End If

                        .warn_text.Text = "Hail Map - Full Version Only" + ControlChars.Cr + ControlChars.Cr + "Analyzes radar data and displays a map showing the probablility that hail is occuring in an area." + ControlChars.Cr + ControlChars.Cr

                        Dim sw As Integer = My.Computer.Screen.Bounds.Width
                        Dim sh As Integer = My.Computer.Screen.Bounds.Height
                        .Top = CInt(sh / 2 - .Height)
                        .Left = CInt(sw / 2 - .Width / 2)
                        .TopMost = True
                        .Show()
                    End With
                    Exit Sub


                End If
                ' This line is reached only when registered is True, after the warning branch
                ' above has been skipped.
                hail_map()
            End If

        End If

        'b6 - option button
        If b6.BackColor = Color.Aquamarine Then

            If scene = "local" Then
                If radar_overlays(9) = True Then
                    radar_overlays(9) = False
                Else
                    radar_overlays(9) = True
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

        button_reset()
        sub9.BackColor = Color.Aquamarine

    End Sub

    ''' <summary>
    ''' Handles sub10, which toggles radar_overlays(10).
    ''' </summary>
    Private Sub sub10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sub10.Click

        ' b1 - maps button
        If b1.BackColor = Color.Aquamarine Then
            scene = "national"
            set_main_buttons()
            national_scene()
        End If

        ' b2 - current button
        If b2.BackColor = Color.Aquamarine Then
            If scene = "national" Then
                regional_radar_northpacific()
            End If
        End If

        'b6 - option button
        If b6.BackColor = Color.Aquamarine Then

            If scene = "local" Then
                ' Unlike sub3 to sub9, the overlay is redrawn before radar_overlay_buttons is
                ' called. No loop timer is touched and set_imageloop is not called.
                If radar_overlays(10) = True Then
                    radar_overlays(10) = False
                    drawradar()
                Else
                    radar_overlays(10) = True
                    drawradar()
                End If

                ' This Exit Sub sits outside the flag test, so every b6 click on the local scene
                ' skips the reset and highlight.
                radar_overlay_buttons()
                Exit Sub
            End If

        End If

        button_reset()
        sub10.BackColor = Color.Aquamarine

    End Sub

    ''' <summary>
    ''' sub11 acts only when b1 or b2 is active.
    ''' </summary>
    Private Sub sub11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sub11.Click


        ' b1 - maps button
        If b1.BackColor = Color.Aquamarine Then
            scene = "national"
            set_main_buttons()
            national_scene()
        End If

        ' b2 - current button
        If b2.BackColor = Color.Aquamarine Then
            If scene = "national" Then
                regional_radar_southpacific()
            End If
        End If

        ' button_reset and the highlight run even when neither branch acted, so sub11 becomes the
        ' highlighted button in every mode.
        button_reset()
        sub11.BackColor = Color.Aquamarine

    End Sub

    ''' <summary>
    ''' Handles sub12. In the satellite scene its colour is the animation switch:
    ''' Aquamarine loads a 10-frame animation and LightSteelBlue a still image. There is no
    ''' button_reset here, so that colour is kept.
    ''' </summary>
    Private Sub sub12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sub12.Click

        ' b1 - maps button
        If b1.BackColor = Color.Aquamarine Then
            ' The b1 branch leaves sub12's colour unchanged, because this handler has no final
            ' reset or highlight.
            scene = "national"
            set_main_buttons()
            national_scene()
        End If

        ' b2 - current button
        If b2.BackColor = Color.Aquamarine Then

            ' national_radar is the same call sub13 makes in the national scene.
            If scene = "national" Then
                national_radar()
            End If

            If scene = "satellite" Then

                ' The product comes from whichever button is Aquamarine: sub1 gives
                ' info=vis, sub2 gives info=ir, sub3 gives ir with the spect.pal
                ' palette, and sub4 gives info=wv. If none is highlighted, only this
                ' button's colour changes. If several were highlighted, the last URL set wins.
                If sub12.BackColor = Color.LightSteelBlue Then

                    ' Going from LightSteelBlue, the button turns Aquamarine and each address gets
                    ' type=Animation and numframes=10. local_sat() supplies the satellite value in
                    ' each query.
                    sub12.BackColor = Color.Aquamarine
                    If sub1.BackColor = Color.Aquamarine Then
                        astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?satellite=" + local_sat() + "&info=vis&type=Animation&numframes=10")
                    End If

                    If sub2.BackColor = Color.Aquamarine Then
                        astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?satellite=" + local_sat() + "&info=ir&type=Animation&numframes=10")
                    End If

                    If sub3.BackColor = Color.Aquamarine Then
                        astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?satellite=" + local_sat() + "&info=ir&palette=spect.pal&type=Animation&numframes=10")
                    End If

                    If sub4.BackColor = Color.Aquamarine Then
                        astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?satellite=" + local_sat() + "&info=wv&type=Animation&numframes=10")
                    End If

                Else

                    ' Any colour other than LightSteelBlue, including Gray, goes back to
                    ' LightSteelBlue, and the same four addresses are built without the animation
                    ' parameters.
                    sub12.BackColor = Color.LightSteelBlue
                    If sub1.BackColor = Color.Aquamarine Then
                        astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?satellite=" + local_sat() + "&info=vis")
                    End If

                    If sub2.BackColor = Color.Aquamarine Then
                        astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?satellite=" + local_sat() + "&info=ir")
                    End If

                    If sub3.BackColor = Color.Aquamarine Then
                        astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?satellite=" + local_sat() + "&info=ir&palette=spect.pal")
                    End If

                    If sub4.BackColor = Color.Aquamarine Then
                        astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?satellite=" + local_sat() + "&info=wv")
                    End If

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Makes the same national_radar call as sub12 in current mode, but then resets and
    ''' highlights like the other buttons.
    ''' </summary>
    Private Sub sub13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sub13.Click

        ' b1 - maps button
        If b1.BackColor = Color.Aquamarine Then
            ' As in sub12, b1 opens the national scene, but here the clicked button is also
            ' highlighted at the end.
            scene = "national"
            set_main_buttons()
            national_scene()
        End If

        ' b2 - current button
        If b2.BackColor = Color.Aquamarine Then
            If scene = "national" Then
                national_radar()
            End If

        End If

        ' sub12 lacks this reset and highlight, so sub13 behaves as an ordinary selection button
        ' while sub12 keeps its own colour.
        button_reset()
        sub13.BackColor = Color.Aquamarine
    End Sub

End Class
