' Loads and shows the weather products this form offers: national and regional radar images,
' single-site radar products, a derived hail map, a daily picture, a national forecast map and a
' few web pages. Each loader sets the shared `filename` and `sourcename` fields before it calls a
' download or draw helper, and saves the previous `filename` in `oldfilename` first. Radar loaders
' flag the active region and call `button_reset` before they colour their own menu button, so the
' highlight survives the reset. The local products only set `rtype` and then redraw through either
' the still-image path or the loop path, depending on `looping`.
Partial Public Class RadarForm
    Inherits Form

    ''' <summary>
    ''' Does one of two things, chosen by `scene`: outside the weather scene it points the
    ''' `astrocal` browser at a satellite page built from `local_sat()`, and inside it it loads a
    ''' weather image instead.
    ''' </summary>
    Private Sub ShowWaterVaporSatellite()

        ' This branch does not call `button_reset`, so it sets both of its buttons' colours
        ' explicitly.
        If scene <> "weather" Then
            astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?satellite=" + local_sat() + "&info=wv")

            sub11.BackColor = Color.Aqua
            sub12.BackColor = Color.LightSteelBlue
        End If

        If scene = "weather" Then
            ' `wxsource` must be set before `get_wximage`, which receives only the caption.
            ' `button_reset` runs before `sub11` is coloured, so the highlight is not cleared.
            wxsource = "ProbWindSpd34c"
            get_wximage("34knt Wind Speed")
            button_reset()
            sub11.BackColor = Color.Aqua
        End If

    End Sub

    ''' <summary>
    ''' Acts only in the weather scene. It follows the same set-source, fetch, reset, highlight
    ''' order as the weather branch above.
    ''' </summary>
    Private Sub sub12a_Click()
        If scene = "weather" Then
            wxsource = "ConvOutlook"
            get_wximage("Convection")
            button_reset()
            sub12.BackColor = Color.Aqua
        End If
    End Sub
    '
    'GOES Satellite Menu Functions
    '

    Private Sub national_radar()

        ' The old name is kept before `filename` is overwritten, so the previous file can still be
        ' referred to.
        oldfilename = filename
        ' Marker settings and site data are prepared before any drawing. The weather timer is
        ' stopped so it cannot redraw over the national view.
        marker_size = 10
        marker_ratio = 0.67
        sitearraydata()
        weathertimer.Enabled = False
        ' Index 0 is the national view. The regional loaders below use 1 through 10.
        make_active_regional_radar(0)


        ' The loop and still images are drawn at different sizes: 600×282 for the loop, 603×432
        ' for the still image.
        If loop_cb.Checked = True Then
            filename = path + "national/NatLoop_Small.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/Loop/NatLoop_Small.gif"
            drawnational(600, 282)
        Else
            filename = path + "national/latest_Small.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/RadarImg/latest_Small.gif"
            drawnational(603, 432)
        End If
        national_scene()
        ' Set after national_scene, whose loop_reset puts the city label here.
        strip_city.Text = "National Radar"

        ' Re-checks the loop box when the loop image was picked above. This keeps the box in step
        ' with what is shown after `national_scene` has run.
        If sourcename = "http://radar.weather.gov/ridge/Conus/Loop/NatLoop_Small.gif" Then
            loop_cb.Checked = True
        End If
        ' Coloured last, after `make_active_regional_radar` has already run `button_reset`.
        sub1.BackColor = Color.Aquamarine
    End Sub

    ''' <summary>
    ''' Each regional loader follows the same pattern. It picks the loop or still GIF from
    ''' `loop_cb`, labels the strip, flags its region index, places the radar sites, draws at
    ''' 600×550, and highlights its button. This one uses index 1 and `sub2`.
    ''' </summary>
    Private Sub regional_radar_northeast()

        oldfilename = filename
        If loop_cb.Checked = True Then

            filename = path + "national/northeast_loop.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/Loop/northeast_loop.gif"

        Else
            filename = path + "national/northeast.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/RadarImg/northeast.gif"

        End If
        strip_city.Text = "Northeast Region"
        ' The flag must be set before `radar_site_locations` and `drawnational` run, and the
        ' button is coloured after the reset this call performs.
        make_active_regional_radar(1)

        radar_site_locations()
        drawnational(600, 550)
        sub2.BackColor = Color.Aquamarine

    End Sub

    ''' <summary>
    ''' Region index 2, button `sub3`.
    ''' </summary>
    Private Sub regional_radar_southeast()

        oldfilename = filename
        If loop_cb.Checked = True Then

            filename = path + "national/southeast_loop.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/Loop/southeast_loop.gif"

        Else
            filename = path + "national/southeast.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/RadarImg/southeast.gif"

        End If
        strip_city.Text = "Southeast Region"
        make_active_regional_radar(2)

        radar_site_locations()
        drawnational(600, 550)
        sub3.BackColor = Color.Aquamarine

    End Sub

    ''' <summary>
    ''' Region index 3, button `sub4`.
    ''' </summary>
    Private Sub regional_radar_greatlakes()

        oldfilename = filename
        If loop_cb.Checked = True Then

            filename = path + "national/centgrtlakes_loop.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/Loop/centgrtlakes_loop.gif"

        Else
            filename = path + "national/centgrtlakes.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/RadarImg/centgrtlakes.gif"

        End If
        strip_city.Text = "Great Lakes Region"
        make_active_regional_radar(3)

        radar_site_locations()
        drawnational(600, 550)
        sub4.BackColor = Color.Aquamarine

    End Sub

    ''' <summary>
    ''' Region index 4, button `sub5`.
    ''' </summary>
    Private Sub regional_radar_southmiss()
        oldfilename = filename
        If loop_cb.Checked = True Then

            filename = path + "national/southmissvly_loop.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/Loop/southmissvly_loop.gif"

        Else
            filename = path + "national/southmissvly.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/RadarImg/southmissvly.gif"

        End If
        strip_city.Text = "S. Miss. Valley"
        make_active_regional_radar(4)

        radar_site_locations()
        drawnational(600, 550)
        sub5.BackColor = Color.Aquamarine

    End Sub

    ''' <summary>
    ''' Region index 5, button `sub6`.
    ''' </summary>
    Private Sub regional_radar_northmiss()
        oldfilename = filename
        If loop_cb.Checked = True Then

            filename = path + "national/uppermissvly_loop.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/Loop/uppermissvly_loop.gif"

        Else
            filename = path + "national/uppermissvly.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/RadarImg/uppermissvly.gif"

        End If
        strip_city.Text = "Upper Miss. Region"
        make_active_regional_radar(5)

        radar_site_locations()
        drawnational(600, 550)
        sub6.BackColor = Color.Aquamarine

    End Sub

    ''' <summary>
    ''' Region index 6, button `sub7`.
    ''' </summary>
    Private Sub regional_radar_southplains()
        oldfilename = filename
        If loop_cb.Checked = True Then

            filename = path + "national/southplains_loop.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/Loop/southplains_loop.gif"

        Else
            filename = path + "national/southplains.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/RadarImg/southplains.gif"

        End If
        strip_city.Text = "Southern Plains Region"
        make_active_regional_radar(6)

        radar_site_locations()
        drawnational(600, 550)
        sub7.BackColor = Color.Aquamarine

    End Sub

    ''' <summary>
    ''' Region index 7, button `sub8`.
    ''' </summary>
    Private Sub regional_radar_northrockies()
        oldfilename = filename
        If loop_cb.Checked = True Then

            filename = path + "national/northrockies_loop.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/Loop/northrockies_loop.gif"

        Else
            filename = path + "national/northrockies.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/RadarImg/northrockies.gif"

        End If

        strip_city.Text = "Northern Rockies Region"
        make_active_regional_radar(7)

        radar_site_locations()
        drawnational(600, 550)
        sub8.BackColor = Color.Aquamarine

    End Sub

    ''' <summary>
    ''' Region index 8, button `sub9`.
    ''' </summary>
    Private Sub regional_radar_southrockies()

        oldfilename = filename
        If loop_cb.Checked = True Then

            filename = path + "national/southrockies_loop.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/Loop/southrockies_loop.gif"

        Else
            filename = path + "national/southrockies.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/RadarImg/southrockies.gif"

        End If
        strip_city.Text = "Southern Rockies Region"
        make_active_regional_radar(8)

        radar_site_locations()
        drawnational(600, 550)
        sub9.BackColor = Color.Aquamarine

    End Sub

    ''' <summary>
    ''' Region index 9, button `sub10`.
    ''' </summary>
    Private Sub regional_radar_northpacific()
        oldfilename = filename
        If loop_cb.Checked = True Then

            filename = path + "national/pacnorthwest_loop.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/Loop/pacnorthwest_loop.gif"

        Else
            filename = path + "national/pacnorthwest.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/RadarImg/pacnorthwest.gif"

        End If
        strip_city.Text = "Pacific N.W. Region"
        make_active_regional_radar(9)

        radar_site_locations()
        drawnational(600, 550)
        sub10.BackColor = Color.Aquamarine

    End Sub

    ''' <summary>
    ''' Region index 10, button `sub11`.
    ''' </summary>
    Private Sub regional_radar_southpacific()

        oldfilename = filename
        If loop_cb.Checked = True Then

            filename = path + "national/pacsouthwest_loop.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/Loop/pacsouthwest_loop.gif"

        Else
            filename = path + "national/pacsouthwest.gif"
            sourcename = "http://radar.weather.gov/ridge/Conus/RadarImg/pacsouthwest.gif"

        End If
        strip_city.Text = "Pacific S.W. Region"
        make_active_regional_radar(10)

        radar_site_locations()
        drawnational(600, 550)
        sub11.BackColor = Color.Aquamarine
    End Sub

    '
    'Radar Menu Functions
    '

    Private Sub make_active_regional_radar(ByVal i As Integer)
        ' Clears the flags for indices 0 through 10, the same range the callers pass, so at most
        ' one region is flagged afterward.
        For k = 0 To 10
            active_regional_radar(k) = False
        Next
        ' The buttons are reset before the new flag is set. Callers colour their own button only
        ' after this call returns.
        button_reset()
        active_regional_radar(i) = True
    End Sub

    ''' <summary>
    ''' Each local product selector follows one pattern. It needs a chosen site, sets the product
    ''' code in `rtype`, then redraws. When not looping it calls `checkforradarimages`; when looping
    ''' it stops `looptimer` and rebuilds the frames with `loopfiles`.
    ''' </summary>
    Private Sub local_radar_base()

        ' A `RadarIDNum` of "0" means no site has been chosen yet. The method stops here, before
        ' `rtype` is changed.
        If RadarIDNum.Text = "0" Then
            MsgBox("Please select a radar site.")
            Exit Sub
        End If
        rtype = "N0R"
        ' The two `looping` tests are separate `If`s, not an `Else`, so each is evaluated on the
        ' value `looping` holds when that line is reached.
        If looping = False Then
            checkforradarimages()
        End If

        If looping = True Then
            looptimer.Enabled = False
            loopfiles()
        End If

        ' With zoom on, the zoomed view is redrawn last, after the new product is loaded.
        If zoom_cb.Checked = True Then
            drawzoomradar()
        End If



    End Sub

    ''' <summary>
    ''' Unlike the other selectors, this one also does nothing outside the local scene.
    ''' </summary>
    Private Sub local_radar_composite()
        If scene <> "local" Then
            Exit Sub
        End If
        If RadarIDNum.Text = "0" Then
            MsgBox("Please select a radar site.")
            Exit Sub
        End If
        rtype = "NCR"

        If looping = False Then
            checkforradarimages()
        End If

        If looping = True Then
            looptimer.Enabled = False
            loopfiles()
        End If
        If zoom_cb.Checked = True Then
            drawzoomradar()
        End If


    End Sub

    ''' <summary>
    ''' Same flow as `local_radar_base`, with product code "N0S".
    ''' </summary>
    Private Sub local_radar_storm_velocity()

        If RadarIDNum.Text = "0" Then
            MsgBox("Please select a radar site.")
            Exit Sub
        End If
        rtype = "N0S"
        If looping = False Then
            checkforradarimages()
        End If

        If looping = True Then
            looptimer.Enabled = False
            loopfiles()
        End If
        If zoom_cb.Checked = True Then
            drawzoomradar()
        End If

    End Sub

    ''' <summary>
    ''' Same flow, with product code "N0V".
    ''' </summary>
    Private Sub local_radar_base_velocity()

        If RadarIDNum.Text = "0" Then
            MsgBox("Please select a radar site.")
            Exit Sub
        End If
        rtype = "N0V"
        If looping = False Then
            checkforradarimages()
        End If

        If looping = True Then
            looptimer.Enabled = False
            loopfiles()
        End If
        If zoom_cb.Checked = True Then
            drawzoomradar()
        End If


    End Sub

    ''' <summary>
    ''' Same flow, with product code "N1P".
    ''' </summary>
    Private Sub local_radar_hour_precip()

        If RadarIDNum.Text = "0" Then
            MsgBox("Please select a radar site.")
            Exit Sub
        End If
        rtype = "N1P"
        If looping = False Then
            checkforradarimages()
        End If

        If looping = True Then
            looptimer.Enabled = False
            loopfiles()
        End If
        If zoom_cb.Checked = True Then
            drawzoomradar()
        End If

    End Sub

    ''' <summary>
    ''' Same flow, with product code "NTP".
    ''' </summary>
    Private Sub local_radar_storm_precip()
        If RadarIDNum.Text = "0" Then
            MsgBox("Please select a radar site.")
            Exit Sub
        End If
        rtype = "NTP"
        If looping = False Then
            checkforradarimages()
        End If

        If looping = True Then
            looptimer.Enabled = False
            loopfiles()
        End If
        If zoom_cb.Checked = True Then
            drawzoomradar()
        End If

    End Sub

    ''' <summary>
    ''' Same flow, with product code "NET".
    ''' </summary>
    Private Sub local_radar_echo_tops()
        If RadarIDNum.Text = "0" Then
            MsgBox("Please select a radar site.")
            Exit Sub
        End If
        rtype = "NET"
        If looping = False Then
            checkforradarimages()
        End If

        If looping = True Then
            looptimer.Enabled = False
            loopfiles()
        End If
        If zoom_cb.Checked = True Then
            drawzoomradar()
        End If

    End Sub

    ''' <summary>
    ''' Same flow, with product code "NVL".
    ''' </summary>
    Private Sub local_radar_vil()
        If RadarIDNum.Text = "0" Then
            MsgBox("Please select a radar site.")
            Exit Sub
        End If
        rtype = "NVL"
        If looping = False Then
            checkforradarimages()
        End If

        If looping = True Then
            looptimer.Enabled = False
            loopfiles()
        End If
        If zoom_cb.Checked = True Then
            drawzoomradar()
        End If


    End Sub

    ''' <summary>
    ''' Builds a hail image from two local products, "NVL" and "NET". Each image's colours are
    ''' converted to numeric levels, the levels are averaged over a 5×5 neighbourhood, and the
    ''' average is turned back into a colour. The result is stored in slot 10 of `radarimage` and
    ''' drawn.
    ''' </summary>
    Private Sub hail_map()
        status.Text = "Calculating"
        rtype = "HP"

        loop_reset()

        ' The tick count makes each saved file name unique, so a new download does not reuse an
        ' earlier file's name.
        Dim rightnow As Date = DateTime.UtcNow
        Dim width As Integer = 600
        Dim height As Integer = 550
        Dim bm As New System.Drawing.Bitmap(width, height)
        Dim bm2 As System.Drawing.Bitmap = New System.Drawing.Bitmap(width, height)
        Dim bmtemp As System.Drawing.Bitmap = New System.Drawing.Bitmap(width, height)
        ' VB array bounds are inclusive, so this is 601×551×3. Plane 1 holds the first image's
        ' levels and plane 2 holds the second's. Plane 0 is unused.
        Dim thearray(width, height, 2) As Integer

        filename = path + "local/" + RadarID.Text + "_NVL_RDR_" + System.Convert.ToString(rightnow.Ticks) + ".gif"
        sourcename = "http://radar.weather.gov/ridge/RadarImg/NVL/" + RadarID.Text + "_NVL_0.gif"

        Dim b, x, y, count, avg As Integer
        Dim r As Integer
        Try

            ' When `radar_checkfile` returns True, a fresh image is downloaded. Otherwise the path
            ' held in `file_to_use` is loaded. If the download fails, `bm2` stays the blank
            ' bitmap, which yields no levels.
            If radar_checkfile(RadarID.Text + "_NVL_RDR") = True Then
                If dler.downloadfile(sourcename, filename, CityLabel1.Text + " Radar Image", False) = True Then
                    bm2 = Bitmap.FromFile(filename)
                End If
            Else
                bm2 = Bitmap.FromFile(file_to_use)
            End If

            ' The same shared fields are reused for the second product, so the first product's
            ' `filename` is overwritten here.
            filename = path + "local/" + RadarID.Text + "_NET_RDR_" + System.Convert.ToString(rightnow.Ticks) + ".gif"
            sourcename = "http://radar.weather.gov/ridge/RadarImg/NET/" + RadarID.Text + "_NET_0.gif"

            If radar_checkfile(RadarID.Text + "_NET_RDR") = True Then
                If dler.downloadfile(sourcename, filename, CityLabel1.Text + " Radar Image", False) = True Then
                    bmtemp = Bitmap.FromFile(filename)
                End If
            Else
                bmtemp = Bitmap.FromFile(file_to_use)
            End If


            dlpanel.BorderStyle = BorderStyle.None
            ProgressBar1.Show()
            downloadtext.Text = "Generating Hail Map"
            downloadtext.Show()
            dlpanel.Show()
            ' Maximum is 600. The first pass sets `x/2`, giving 5 to 295, and the second pass adds
            ' 300, giving 305 to 595, so each pass fills about half the bar.
            ProgressBar1.Maximum = width

            ProgressBar1.Width = 300

            ' A 10-pixel margin is skipped. This keeps the later ±2 neighbourhood inside the
            ' array, since it reaches indices 8 through 592 and 8 through 542. The untouched edge
            ' cells keep their default of 0.
            For x = 10 To width - 10
                ProgressBar1.Value = x / 2
                For y = 10 To height - 10
                    thearray(x, y, 1) = 0
                    thearray(x, y, 2) = 0
                    Dim c As Color = bm2.GetPixel(x, y)
                    b = c.ToArgb
                    ' Each exact ARGB value in this chain maps to a level from 11 down to 1. Any
                    ' other colour leaves level 0.
                    If b = -131587 Then
                        thearray(x, y, 1) = 11
                    ElseIf b = -6794042 Then
                        thearray(x, y, 1) = 10
                    ElseIf b = -524035 Then
                        thearray(x, y, 1) = 9
                    ElseIf b = -4456448 Then
                        thearray(x, y, 1) = 8
                    ElseIf b = -2883584 Then
                        thearray(x, y, 1) = 7
                    ElseIf b = -196608 Then
                        thearray(x, y, 1) = 6
                    ElseIf b = -161024 Then
                        thearray(x, y, 1) = 5
                    ElseIf b = -1721344 Then
                        thearray(x, y, 1) = 4
                    ElseIf b = -133118 Then
                        thearray(x, y, 1) = 3
                    ElseIf b = -16740864 Then
                        thearray(x, y, 1) = 2
                    ElseIf b = -16661247 Then
                        thearray(x, y, 1) = 1
                    End If
                    ' The nonzero level is treated as True. The second image is read only where
                    ' the first has a level, so `thearray(x, y, 2)` stays 0 everywhere else.
                    If thearray(x, y, 1) Then
                        Dim c2 As Color = bmtemp.GetPixel(x, y)
                        b = c2.ToArgb
                        If b = -131587 Then
                            thearray(x, y, 2) = 9
                        ElseIf b = -6794042 Then
                            thearray(x, y, 2) = 8
                        ElseIf b = -524035 Then
                            thearray(x, y, 2) = 7
                        ElseIf b = -4456448 Then
                            thearray(x, y, 2) = 6
                        ElseIf b = -2883584 Then
                            thearray(x, y, 2) = 5
                        ElseIf b = -196608 Then
                            thearray(x, y, 2) = 4
                        ElseIf b = -161024 Then
                            thearray(x, y, 2) = 3
                        ElseIf b = -1721344 Then
                            thearray(x, y, 2) = 2
                        ElseIf b = -133118 Then
                            thearray(x, y, 2) = 1
                        End If

                    End If

                Next
            Next

            ' The second pass reads only `thearray`, so every level is known before any averaging
            ' begins.
            For x = 10 To width - 10
                ProgressBar1.Value = x / 2 + 300
                For y = 10 To height - 10
                    r = 0
                    count = 0
                    avg = 0
                    ' Each of the 25 neighbours contributes two values, one from each plane, so
                    ' `count` always ends at 50.
                    For i = -2 To 2
                        For j = -2 To 2
                            avg = avg + thearray(x + i, y + j, 1) _
                                  + thearray(x + i, y + j, 2)
                            count = count + 2
                        Next
                    Next
                    If avg > 0 Then avg = avg
                    ' `/` gives a Double, which is rounded when stored back into the Integer, with
                    ' ties going to even. For example, a sum of 175 gives 3.5, which becomes 4; a
                    ' sum of 225 gives 4.5, which also becomes 4.
                    avg = avg / count
                    ' Averages above 8 all take the top colour. Levels 1 through 8 reuse the same
                    ' colour table as the first image, so an average of 0 leaves `r` at 0.
                    If avg > 8 Then
                        r = -131587
                    ElseIf avg = 8 Then
                        r = -6794042
                    ElseIf avg = 7 Then
                        r = -524035
                    ElseIf avg = 6 Then
                        r = -4456448
                    ElseIf avg = 5 Then
                        r = -2883584
                    ElseIf avg = 4 Then
                        r = -196608
                    ElseIf avg = 3 Then
                        r = -161024
                    ElseIf avg = 2 Then
                        r = -1721344
                    ElseIf avg = 1 Then
                        r = -133118
                    End If
                    ' Only pixels with a nonzero `r` are written. All others keep the new bitmap's
                    ' initial value.
                    If r Then bm.SetPixel(x, y, Color.FromArgb(r))
                Next
            Next


        Catch ex As System.Exception

            ' On an error the message is reported, and the code after `End Try` still disposes the
            ' sources, hides the progress UI and shows whatever `bm` holds.
            issue_error_message(ex.Message)
        End Try
        bm2.Dispose()
        bmtemp.Dispose()

        ProgressBar1.Hide()
        downloadtext.Hide()
        dlpanel.Hide()
        dlpanel.BorderStyle = BorderStyle.Fixed3D
        ' Slot 10 of `radarimage` receives the generated hail image, which `drawradar` then
        ' displays.
        radarimage(10) = bm

        drawradar()

    End Sub

    ''' <summary>
    ''' Shows the picture for today's date (UTC), downloading it into the "pod" folder when it is
    ''' missing and a connection is available. A placeholder image is shown while the download runs.
    ''' </summary>
    Private Sub ShowPictureOfTheDay()

        astrocal.Hide()
        pod_scene()
        weathertimer.Enabled = False

        loop_reset()
        status.Text = "Updating"
        RadarPictureBox.Width = 600
        RadarPictureBox.Height = 550
        strip_city.Text = "Weather Picture"
        strip_id.Text = ""


        Dim rightnow As Date = DateTime.UtcNow
        Dim nmo As Integer = DatePart(DateInterval.Month, rightnow)
        Dim nday As Integer = DatePart(DateInterval.Day, rightnow)
        Dim nyr As Integer = DatePart(DateInterval.Year, rightnow)
        ' The file name is month_day_year with no zero padding.
        filename = nmo & "_" & nday & "_" & nyr & ".jpg"

        ' `filename` holds only the bare name here. It becomes a full path only inside this
        ' branch.
        If My.Computer.FileSystem.FileExists(path + "pod/" + filename) = False Then
            If IsConnectionAvailable() = True Then
                sourcename = "http://www.elrivel.example/images/potd/" + filename
                filename = path + "pod/" + filename
                ' The placeholder goes to the picture box before the download starts, so something
                ' is visible while it waits.
                Dim myBitmap As New Bitmap(600, 550)
                Dim myGraphic As Graphics
                myGraphic = Graphics.FromImage(myBitmap)
                Dim podImage As Image = Bitmap.FromFile(path + "images/pod.jpg")
                myGraphic.DrawImage(podImage, 0, 0, 600, 550)
                podImage.Dispose()
                myGraphic.Dispose()
                RadarPictureBox.Image = myBitmap
                ' A failed download leaves the placeholder shown.
                If dler.downloadfile(sourcename, filename, "Weather Picture of the Day", False) = False Then Exit Sub
                ' The download has written the file, so this wait ends at once.
                Do Until My.Computer.FileSystem.FileExists(filename) = True
                Loop
                ' Runs the method again now that the file exists, so the first check finds the
                ' saved file.
                ShowPictureOfTheDay()
            End If


        End If

        ' Builds the final 600×550 image. It uses the saved picture if the file exists. Otherwise
        ' it shows the lost image when `connect` is False, or the placeholder when `connect` is
        ' True.
        Dim bm As New Bitmap(600, 550)
        Dim g As Graphics
        g = Graphics.FromImage(bm)

        If My.Computer.FileSystem.FileExists(path + "pod/" + filename) = True Then
            Dim podPicture As Image = Bitmap.FromFile(path + "pod/" + filename)
            g.DrawImage(podPicture, 0, 0, 600, 550)
            podPicture.Dispose()
        Else
            ' This test and the next can never both be true, so at most one fallback is drawn.
            If My.Computer.FileSystem.FileExists(path + "pod/" + filename) = False And connect = False Then
                Dim lostImage As Image = Bitmap.FromFile(path + "images/lost.jpg")
                g.DrawImage(lostImage, 0, 0, 600, 550)
                lostImage.Dispose()
            End If
            If My.Computer.FileSystem.FileExists(path + "pod/" + filename) = False And connect = True Then
                Dim podImage As Image = Bitmap.FromFile(path + "images/pod.jpg")
                g.DrawImage(podImage, 0, 0, 600, 550)
                podImage.Dispose()
            End If
        End If
        g.Dispose()

        RadarPictureBox.Image = bm
        status.Text = "Ready"
    End Sub

    ''' <summary>
    ''' Shows the national forecast map as a still image. It turns off the weather timer and looping
    ''' first, and clears the loop controls only when the track bar is showing.
    ''' </summary>
    Private Sub national_map()

        weathertimer.Enabled = False
        loop_cb.Checked = False
        If TrackBar1.Visible = True Then
            loop_reset()
        End If
        oldfilename = filename
        wxtype = "conus"
        StateLabel1.Text = "National"
        filename = path + "national/national_forecast.jpg"
        sourcename = "http://www.weather.gov/forecasts/national_forecast.jpg"
        ' The file is fetched only when `checkfile` returns True. The download result is not
        ' checked, so `drawsat` runs either way.
        If checkfile() = True Then
            dler.downloadfile(sourcename, filename, "National Map", False)
        End If
        ' Drawn at 527×423, the map's own size, rather than the 600×550 radar size.
        drawsat(527, 423)

    End Sub

    ''' <summary>
    ''' The action depends on `scene`. In the picture scene it opens a page in the default browser.
    ''' In the astronomy scene it steers the embedded `astrocal` browser instead.
    ''' </summary>
    Private Sub Link1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Link1.LinkClicked

        If scene = "pod" Then
            System.Diagnostics.Process.Start("http://www.elrivel.example/wpod")
        End If

        If scene = "astronomy" Then
            Dim a As String = astrocal.Url.ToString
            ' Navigates only when the browser is not already on the upcoming-events page, so a
            ' click there does not reload it.
            If a <> "http://www.elrivel.example/astro/astrocal/upcoming.php" Then
                astrocal.Url = New Uri("http://www.elrivel.example/astro/astrocal/upcoming.php")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens a different external page depending on whether the picture scene or the weather scene
    ''' is showing.
    ''' </summary>
    Private Sub Link2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Link2.LinkClicked

        If scene = "pod" Then
            System.Diagnostics.Process.Start("http://www.elrivel.example/wpod/submit.htm")
        End If

        If scene = "weather" Then
            System.Diagnostics.Process.Start("http://aa.usno.navy.mil/idltemp/current_moon.php")
        End If

    End Sub

    Private Sub Linklogo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Linklogo.LinkClicked

        System.Diagnostics.Process.Start("http://www.elrivel.example/")

    End Sub

    ''' <summary>
    ''' Builds a state page address from the selected site's state name. `Convert.ToInt16` throws if
    ''' `RadarIDNum` holds no number.
    ''' </summary>
    Private Sub StateLabel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StateLabel1.Click


        Dim URLX As String
        Dim a As String = rs_state(Convert.ToInt16(RadarIDNum.Text)).ToLower
        ' Two-word state names become one path segment. For example, "New York" becomes "new york"
        ' and then "new_york", giving "new_york/new_york.htm".
        If a = "new hampshire" Then a = "new_hampshire"
        If a = "new jersey" Then a = "new_jersey"
        If a = "new mexico" Then a = "new_mexico"
        If a = "new york" Then a = "new_york"
        If a = "north carolina" Then a = "north_carolina"
        If a = "north dakota" Then a = "north_dakota"
        If a = "rhode island" Then a = "rhode_island"
        If a = "south carolina" Then a = "south_carolina"
        If a = "south dakota" Then a = "south_dakota"
        If a = "west virginia" Then a = "west_virginia"


        URLX = "http://www.elrivel.example/places/" & a & "/" & a & ".htm"
        System.Diagnostics.Process.Start(URLX)

    End Sub

    Private Sub regionid_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles regionid.LinkClicked

        ' The text returned by `wxregion(False)` becomes the host label in front of "noaa.gov".
        Dim URLX As String = "http://www." + wxregion(False) + ".noaa.gov/"
        System.Diagnostics.Process.Start(URLX)

    End Sub

    ''' <summary>
    ''' Runs only in the astronomy scene and manages `GoButton` after each page load.
    ''' </summary>
    Private Sub astrocal_DocumentCompleted()

        If scene <> "astronomy" Then
            Exit Sub
        End If
        ' A "Go" label hides the button. Any other label moves it to (50, 310) in front of the
        ' browser, shows it and labels it "back".
        If GoButton.Text = "Go" Then
            GoButton.Hide()
        Else
            GoButton.Top = 310
            GoButton.Left = 50
            GoButton.BringToFront()
            GoButton.Text = "back"
            GoButton.Show()
        End If
        Dim a As String = astrocal.Url.ToString

        ' The label set here is what the test above reads on the next completed load. For example,
        ' the first load of a page other than the upcoming-events page still hides a "Go" button,
        ' and the next load then shows it as "back".
        If a <> "http://www.elrivel.example/astro/astrocal/upcoming.php" Then
            GoButton.Text = "back"
        End If
    End Sub

End Class
