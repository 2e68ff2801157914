' Switches the form between its views (national radar, local radar, satellite, picture of the day,
' weather forecast and astronomy) and builds the satellite image requests. Each scene method first
' stores its name in the shared scene string, which scene_prepare, local_sat, the sat_* handlers
' and location_cb_CheckedChanged all branch on, then calls scene_prepare and shows, hides and
' positions controls for that view. Satellite imagery loads into the astrocal browser from an
' address whose query text local_sat builds from Citycb's selection, the sub12 button colour and
' the quality menu. In the weather scene the same sat_* handlers fetch forecast images through
' get_wximage instead. Buttons sub1 to sub13 show their state by colour: Aquamarine or Aqua when
' lit, LightSteelBlue when off.
Imports System.IO
Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Maps radar_overlays(1) to (10) onto sub1 to sub10 by matching index, and sets each of those
    ''' buttons to one of the two colours. sub11 to sub13 are not touched here.
    ''' </summary>
    Private Sub radar_overlay_buttons()
        'Change the radar overlay buttons from blue to aqua to indicate which overlays are on
        If radar_overlays(1) = True Then
            sub1.BackColor = Color.Aquamarine
        End If
        If radar_overlays(2) = True Then
            sub2.BackColor = Color.Aquamarine
        End If
        If radar_overlays(3) = True Then
            sub3.BackColor = Color.Aquamarine
        End If
        If radar_overlays(4) = True Then
            sub4.BackColor = Color.Aquamarine
        End If
        If radar_overlays(5) = True Then
            sub5.BackColor = Color.Aquamarine
        End If
        If radar_overlays(6) = True Then
            sub6.BackColor = Color.Aquamarine
        End If
        If radar_overlays(7) = True Then
            sub7.BackColor = Color.Aquamarine
        End If
        If radar_overlays(8) = True Then
            sub8.BackColor = Color.Aquamarine
        End If
        If radar_overlays(9) = True Then
            sub9.BackColor = Color.Aquamarine
        End If
        If radar_overlays(10) = True Then
            sub10.BackColor = Color.Aquamarine
        End If
        ' The second pass turns off the buttons whose flags are False, so a button lit earlier
        ' goes back to blue once its overlay is cleared.
        If radar_overlays(1) = False Then
            sub1.BackColor = Color.LightSteelBlue
        End If
        If radar_overlays(2) = False Then
            sub2.BackColor = Color.LightSteelBlue
        End If
        If radar_overlays(3) = False Then
            sub3.BackColor = Color.LightSteelBlue
        End If
        If radar_overlays(4) = False Then
            sub4.BackColor = Color.LightSteelBlue
        End If
        If radar_overlays(5) = False Then
            sub5.BackColor = Color.LightSteelBlue
        End If
        If radar_overlays(6) = False Then
            sub6.BackColor = Color.LightSteelBlue
        End If
        If radar_overlays(7) = False Then
            sub7.BackColor = Color.LightSteelBlue
        End If
        If radar_overlays(8) = False Then
            sub8.BackColor = Color.LightSteelBlue
        End If
        If radar_overlays(9) = False Then
            sub9.BackColor = Color.LightSteelBlue
        End If
        If radar_overlays(10) = False Then
            sub10.BackColor = Color.LightSteelBlue
        End If
    End Sub
    Public Sub national_scene()
        ' scene is set before scene_prepare because scene_prepare fills Citycb with radar sites
        ' only when scene is "national" or "local".
        scene = "national"
        ' updatetime changes only when tool_update is checked. Otherwise it keeps the value the
        ' previous scene left.
        If tool_update.Checked = True Then
            updatetime = 20
        End If
        ' Cleared first because scene_prepare only appends, so visiting the scene twice would
        ' otherwise list every site twice.
        Citycb.Items.Clear() 'Clear combobox
        scene_prepare() 'Prepare the scene
        RadarPictureBox.Show()
        ' range_clean runs only while the range window is open. The same check appears in every
        ' scene.
        If RangeWindow.Visible = True Then range_clean()
        'Move and Show objects specific to this scene.
        location_cb.Hide()
        ' Citycb and GoButton share the top row at x 629 and 877. The local scene uses the same
        ' spots.
        Citycb.Left = 629
        Citycb.Top = 0
        Citycb.Show()
        GoButton.Text = "Go"
        GoButton.Left = 877
        GoButton.Top = 0
        GoButton.Show()
        rs_bt.Show()
        Panel1.Show()
        SiteNumLabel.Hide()
        SiteIDLabel.Hide()
        RadarIDNum.Hide()
        RadarID.Hide()
        StateLabel.Show()
        StateLabel1.Show()
        CityLabel.Show()
        CityLabel1.Show()
        ele_label.Hide()
        ElevationLabel.Hide()
        Latitude_label.Hide()
        sitelat_text.Hide()
        Longitude_Label.Hide()
        sitelon_text.Hide()
        regionlabel.Hide()
        regionid.Hide()
        loop_cb.Show()
        loop_cb.Top = 428
        zoom_cb.Hide()
        TrendGraph.Hide()
        refresh.Show()
        Link1.Hide()
        Link2.Hide()
        moonpb.Hide()
        astrocal.Hide()
        Label6.Hide()
        Label7.Hide()
        Label2.Hide()
        satlabel.Hide()
        radarlabel.Hide()
        wxlabel.Hide()
        Label1.Hide()
    End Sub
    Public Sub local_scene()
        scene = "local"
        Citycb.Items.Clear()
        If tool_update.Checked = True Then
            updatetime = 5
        End If
        scene_prepare()
        ' An empty site number or "0" means no site is chosen. The static background image and the
        ' "Local Radar" title are shown instead of site data.
        If RadarIDNum.Text = "" Or RadarIDNum.Text = "0" Then
            Try
                ' path is joined directly to "images/radback.jpg", so path must end with a
                ' separator. A missing file only shows a message, while any other failure shows
                ' its message and ends the program through End.
                RadarPictureBox.Image = Image.FromFile(path + "images/radback.jpg")
                RadarPictureBox.Width = 600
                RadarPictureBox.Height = 550
                strip_city.Text = "Local Radar"
            Catch fn As FileNotFoundException
                issue_error_message("Local Radar static image was not found.  Please replace or reinstall program")
            Catch ex As Exception
                issue_error_message(ex.Message)
                End
            End Try
        Else
            ' RadarIDNum must hold digits that fit an Int16 here, or Convert.ToInt16 throws. The
            ' parsed index reads the parallel arrays _radarSites, _siteElevations, sitelat and
            ' sitelon at the same position.
            RadarIndex = Convert.ToInt16(RadarIDNum.Text)
            RadarID.Text = _radarSites(RadarIndex)
            ElevationLabel.Text = _siteElevations(RadarIndex) + " Feet"
            sitelat_text.Text = sitelat(RadarIndex)
            sitelon_text.Text = sitelon(RadarIndex)
            check_for_radar_overlay_images()
        End If
        ' In the no-site branch RadarID is never reassigned, so strip_id receives whatever RadarID
        ' already held.
        strip_id.Text = RadarID.Text
        RadarPictureBox.Show()
        ' The size is set again after both branches, so the picture is 600 by 550 whichever branch
        ' ran.
        RadarPictureBox.Width = 600
        RadarPictureBox.Height = 550
        If RangeWindow.Visible = True Then range_clean()
        rs_bt.Show()
        Citycb.Left = 629
        Citycb.Top = 0
        Citycb.Show()
        GoButton.Text = "Go"
        GoButton.Left = 877
        GoButton.Top = 0
        GoButton.Show()
        Panel1.Show()
        SiteNumLabel.Show()
        SiteIDLabel.Show()
        StateLabel.Show()
        CityLabel.Show()
        RadarIDNum.Show()
        RadarID.Show()
        ' Val reads an empty site ID as 0, the same as "0" above.
        StateLabel1.Text = rs_state(Val(RadarIDNum.Text))
        CityLabel1.Text = rs_city(Val(RadarIDNum.Text))
        ' Built as "state - city", the same form as the entries scene_prepare adds. The text
        ' therefore matches a list entry and the lookup in local_sat.
        Citycb.Text = rs_state(Val(RadarIDNum.Text)) & " - " & rs_city(Val(RadarIDNum.Text))
        regionid.Text = wxregion(True)
        regionlabel.Show()
        regionid.Show()
        StateLabel1.Show()
        CityLabel1.Show()
        ele_label.Show()
        ElevationLabel.Show()
        Latitude_label.Show()
        sitelat_text.Show()
        Longitude_Label.Show()
        sitelon_text.Show()
        loop_cb.Top = 428
        zoom_cb.Top = 448
        loop_cb.Left = 839
        zoom_cb.Left = 839
        loop_cb.Show()
        zoom_cb.Show()
        TrendGraph.Hide()
        radarlabel.Hide()
        satlabel.Hide()
        wxlabel.Hide()
        refresh.Show()
        Link1.Hide()
        Link2.Hide()
        moonpb.Hide()
        astrocal.Hide()
        ' astrocal is placed over the picture area and its scrollbars are turned off even while
        ' hidden. local_sat later sizes it to 600 by 550 and shows it there when a satellite
        ' channel is chosen.
        astrocal.Top = 33
        astrocal.Left = 10
        astrocal.ScrollBarsEnabled = False
        Label2.Hide()
        Label6.Hide()
        Label7.Hide()
        Label1.Hide()
    End Sub
    Public Sub sat_scene()
        scene = "satellite"
        If tool_update.Checked = True Then
            updatetime = 20
        End If
        scene_prepare()
        ' A 1 by 1 blank bitmap replaces the radar image before the picture box is hidden, so no
        ' radar frame remains behind the browser.
        Dim bmpCanvas As New Bitmap(1, 1)
        RadarPictureBox.Image = bmpCanvas
        RadarPictureBox.Hide()
        If RangeWindow.Visible = True Then range_clean()
        ' scene_prepare adds no items in the satellite scene, so this list holds only the
        ' satellite locations.
        Citycb.Items.Clear()
        ' The RadarIndex field serves as the loop counter, so it is left at 36 after the loop.
        ' Indexes 0 to 35 give 36 locations.
        For RadarIndex = 0 To 35
            Citycb.Items.Add(satloc(RadarIndex))
        Next
        ' The default selection is satloc(1). local_sat maps index 1 to the eastern CONUS view at
        ' zoom 4.
        Citycb.Text = satloc(1)
        astrocal.Top = 33
        astrocal.Left = 10
        astrocal.Width = 600
        astrocal.Height = 550
        astrocal.ScrollBarsEnabled = False
        astrocal.Show()
        location_cb.Hide()
        rs_bt.Hide()
        Citycb.Left = 629
        Citycb.Top = 33
        Citycb.Show()
        Label1.Top = 60
        Label1.Left = 629
        Label1.Width = 300
        Label1.Text = "Select Location above.  Then select Channel."
        GoButton.Hide()
        Panel1.Hide()
        SiteNumLabel.Hide()
        SiteIDLabel.Hide()
        StateLabel.Hide()
        CityLabel.Hide()
        RadarIDNum.Hide()
        RadarID.Hide()
        StateLabel1.Hide()
        CityLabel1.Hide()
        ele_label.Hide()
        ElevationLabel.Hide()
        Latitude_label.Hide()
        sitelat_text.Hide()
        Longitude_Label.Hide()
        sitelon_text.Hide()
        regionlabel.Hide()
        regionid.Hide()
        loop_cb.Hide()
        zoom_cb.Hide()
        TrendGraph.Hide()
        refresh.Hide()
        Link1.Hide()
        Link2.Hide()
        moonpb.Hide()
        Label2.Hide()
        Label6.Hide()
        Label7.Hide()
        ' satlabel is positioned and titled but left hidden in this scene.
        satlabel.Left = 830
        satlabel.Text = "Satellite"
        satlabel.Top = 279
        satlabel.Width = 90
        satlabel.Hide()
        radarlabel.Hide()
        wxlabel.Hide()
        Label1.Show()
    End Sub
    ''' <summary>
    ''' Unlike the other scenes, updatetime is left alone here. The refresh timer is stopped further
    ''' down instead.
    ''' </summary>
    Public Sub pod_scene()
        scene = "pod"
        scene_prepare()
        RadarPictureBox.Show()
        If RangeWindow.Visible = True Then range_clean()
        location_cb.Hide()
        rs_bt.Hide()
        Citycb.Hide()
        GoButton.Left = 877
        GoButton.Top = 0
        ' With the text "Set", a click on GoButton sets the downloaded picture as the wallpaper.
        GoButton.Text = "Set"
        GoButton.Show()
        Panel1.Hide()
        SiteNumLabel.Hide()
        SiteIDLabel.Hide()
        StateLabel.Hide()
        CityLabel.Hide()
        RadarIDNum.Hide()
        RadarID.Hide()
        StateLabel1.Hide()
        CityLabel1.Hide()
        ele_label.Hide()
        ElevationLabel.Hide()
        Latitude_label.Hide()
        sitelat_text.Hide()
        Longitude_Label.Hide()
        sitelon_text.Hide()
        regionlabel.Hide()
        regionid.Hide()
        loop_cb.Hide()
        zoom_cb.Hide()
        TrendGraph.Hide()
        refreshtime.Hide()
        refresh.Hide()
        ' Timer1 stops and refresh is unchecked, so the picture is not reloaded automatically
        ' while this scene is shown.
        Timer1.Enabled = False
        refresh.Checked = False
        Link1.Width = 400
        Link1.Height = 20
        Link1.Text = "The Weather Picture of the Day"
        Link2.Text = "Submit A Weather Photo"
        Link1.TextAlign = ContentAlignment.MiddleLeft
        Link1.BackColor = Color.LightSteelBlue
        Link1.Left = 630
        Link2.Left = 630
        Link2.Top = 60
        Link1.Top = 33
        Link1.Show()
        Link2.Show()
        moonpb.Hide()
        astrocal.Hide()
        Label1.Text = "Set as Desktop Wallpaper"
        Label1.Top = 5
        Label1.Left = 700
        Label2.Hide()
        Label6.Hide()
        Label7.Text = "To view a description of today's photo visit:"
        Label7.Left = 334
        Label7.Top = 606
        Label7.Show()
        satlabel.Hide()
        radarlabel.Hide()
        wxlabel.Hide()
        Label1.Show()
    End Sub
    Public Sub weather_scene()
        scene = "weather"
        If tool_update.Checked = True Then
            ' The weather view uses an updatetime of 60, against 20 for national and satellite and
            ' 5 for local.
            updatetime = 60
        End If
        scene_prepare()
        RadarPictureBox.Show()
        If RangeWindow.Visible = True Then range_clean()
        ' StateLabel1 is given the text "National" but is not shown by this method.
        StateLabel1.Text = "National"
        loop_cb.Top = 428
        loop_cb.Left = 839
        zoom_cb.Hide()
        Label2.Hide()
        location_cb.Hide()
        rs_bt.Hide()
        Citycb.Hide()
        GoButton.Hide()
        regionlabel.Hide()
        regionid.Hide()
        Panel1.Hide()
        SiteNumLabel.Hide()
        SiteIDLabel.Hide()
        StateLabel.Show()
        CityLabel.Hide()
        RadarIDNum.Hide()
        RadarID.Hide()
        loop_cb.Show()
        TrendGraph.Hide()
        refreshtime.Hide()
        refresh.Hide()
        Timer1.Enabled = False
        refresh.Checked = False
        Link1.Hide()
        Link2.Hide()
        moonpb.Hide()
        astrocal.Hide()
        Label6.Hide()
        Label7.Hide()
        radarlabel.Hide()
        satlabel.Hide()
        wxlabel.Hide()
        Label1.Hide()
    End Sub
    Private Sub astronomy_scene()
        scene = "astronomy"
        If tool_update.Checked = True Then
            updatetime = 60
        End If
        scene_prepare()
        ' The canvas below is 500 by 550 to match this picture size and its black background.
        RadarPictureBox.Width = 500
        RadarPictureBox.Height = 550
        RadarPictureBox.BackColor = Color.Black
        Dim newnumber As Integer
        Dim bnx, bny As Integer
        Dim randstarsize As Integer
        Dim bmpCanvas As Bitmap = New Bitmap(500, 550)
        ' Rnd returns values in [0, 1), so Int(1000 * Rnd) + 1 gives between 1 and 1000
        ' single-pixel stars.
        randstarsize = CInt(Int((1000 * Rnd()) + 1))
        For newnumber = 1 To randstarsize
            ' bnx falls in 2 to 496 and bny in 2 to 546. For example, Rnd 0.999 gives Int(494.5) +
            ' 2 = 496. Both stay inside the 500 by 550 bitmap.
            bnx = CInt(Int((495 * Rnd()) + 2))
            bny = CInt(Int((545 * Rnd()) + 2))
            bmpCanvas.SetPixel(bnx, bny, Color.White)
        Next
        ' Between 1 and 250 brighter stars, each a five-pixel cross. With bnx from 2 to 496, the
        ' cross's arms at x plus or minus 1 reach only 1 to 497, and y likewise reaches only 1 to
        ' 547, so SetPixel never leaves the bitmap.
        randstarsize = CInt(Int((250 * Rnd()) + 1))
        For newnumber = 1 To randstarsize
            bnx = CInt(Int((495 * Rnd()) + 2))
            bny = CInt(Int((545 * Rnd()) + 2))
            bmpCanvas.SetPixel(bnx, bny, Color.White)
            bmpCanvas.SetPixel(bnx, bny + 1, Color.White)
            bmpCanvas.SetPixel(bnx + 1, bny, Color.White)
            bmpCanvas.SetPixel(bnx, bny - 1, Color.White)
            bmpCanvas.SetPixel(bnx - 1, bny, Color.White)
        Next
        RadarPictureBox.Image = bmpCanvas
        RadarPictureBox.Show()
        If RangeWindow.Visible = True Then range_clean()
        location_cb.Hide()
        rs_bt.Hide()
        Citycb.Hide()
        GoButton.Hide()
        Panel1.Hide()
        SiteNumLabel.Hide()
        SiteIDLabel.Hide()
        StateLabel.Hide()
        CityLabel.Hide()
        RadarIDNum.Hide()
        RadarID.Hide()
        StateLabel1.Hide()
        CityLabel1.Hide()
        ele_label.Hide()
        ElevationLabel.Hide()
        Latitude_label.Hide()
        sitelat_text.Hide()
        Longitude_Label.Hide()
        sitelon_text.Hide()
        regionlabel.Hide()
        regionid.Hide()
        Label1.Hide()
        loop_cb.Hide()
        zoom_cb.Hide()
        TrendGraph.Hide()
        refreshtime.Hide()
        refresh.Hide()
        Timer1.Enabled = False
        refresh.Checked = False
        ' astrocal, Link2 and then Link1 are brought forward in turn, so Link1 ends up on top of
        ' the calendar that sits below it.
        astrocal.BringToFront()
        Link2.BringToFront()
        Link1.Width = 400
        Link1.Text = "Astronomical Calendar"
        Link1.Left = 50
        Link1.Top = 310
        Link1.Height = 20
        Link1.BringToFront()
        Link1.TextAlign = ContentAlignment.MiddleCenter
        Link1.BackColor = Color.CornflowerBlue
        Link1.Show()
        Link2.Hide()
        Label7.Hide()
        satlabel.Text = "Lunar Phase"
        satlabel.Left = 50
        satlabel.Top = 50
        satlabel.Width = 400
        satlabel.Show()
        Label2.Left = 50
        Label2.Top = 75
        Label2.BackColor = Color.Black
        Label2.ForeColor = Color.LightSteelBlue
        radarlabel.Left = 50
        radarlabel.Top = 140
        radarlabel.Width = 400
        radarlabel.Text = "Planetary Positions"
        radarlabel.Show()
        Label6.Left = 50
        Label6.Top = 170
        Label6.BackColor = Color.Black
        Label6.ForeColor = Color.LightSteelBlue
        astrocal.Width = 400
        astrocal.Height = 240
        astrocal.Top = 330
        astrocal.Left = 50
        ' This is the only scene that turns astrocal's scrollbars on, because the calendar page is
        ' taller than its 240-pixel frame.
        astrocal.ScrollBarsEnabled = True
        astrocal.Url = New Uri("http://www.astroscan.net/astro/astrocal/upcoming.php")
        astrocal.Show()
    End Sub
    ''' <summary>
    ''' Turns all thirteen buttons off. The weather branches call it before lighting the single
    ''' chosen channel.
    ''' </summary>
    Private Sub button_reset()
        sub1.BackColor = Color.LightSteelBlue
        sub2.BackColor = Color.LightSteelBlue
        sub3.BackColor = Color.LightSteelBlue
        sub4.BackColor = Color.LightSteelBlue
        sub5.BackColor = Color.LightSteelBlue
        sub6.BackColor = Color.LightSteelBlue
        sub7.BackColor = Color.LightSteelBlue
        sub8.BackColor = Color.LightSteelBlue
        sub9.BackColor = Color.LightSteelBlue
        sub10.BackColor = Color.LightSteelBlue
        sub11.BackColor = Color.LightSteelBlue
        sub12.BackColor = Color.LightSteelBlue
        sub13.BackColor = Color.LightSteelBlue
    End Sub
    Private Sub scene_clean()
        'This subroutine removes anything from the last scene.
        Timer1.Enabled = False
        refreshtime.Hide()
        refresh.Checked = False
        ' Leaving the local scene restores the radar view. The loop, zoom and refresh controls
        ' stay hidden while b4 or b5 is lit.
        If scene = "local" Then
            astrocal.Hide()
            RadarPictureBox.Show()
            If b4.BackColor = Color.Aquamarine Or b5.BackColor = Color.Aquamarine Then
                loop_cb.Hide()
                zoom_cb.Hide()
                refresh.Hide()
            Else
                loop_cb.Show()
                zoom_cb.Show()
                refresh.Show()
            End If
        End If
        ' The tab2 labels are cleared here and again in scene_prepare.
        tab2_label1.Text = ""
        tab2_label2.Text = ""
        tab2_label3.Text = ""
        tab2_label4.Text = ""
        tab2_label5.Text = ""
        tab2_label6.Text = ""
    End Sub
    ''' <summary>
    ''' Shared set-up that every scene calls after setting scene. It ends looping and zooming, hides
    ''' GoButton and resets its text to "Go" (scenes that need the button show it again), stops
    ''' weathertimer and clears the zoom and tab2 state.
    ''' </summary>
    Private Sub scene_prepare()
        loop_reset()
        zoom_reset()
        GoButton.Hide()
        GoButton.Text = "Go"
        weathertimer.Enabled = False
        zoom_cb.Checked = False
        ' Only the radar scenes list sites. Indexes 0 to 157 are scanned and those with an empty
        ' city name are skipped. The caller must clear Citycb first, because items are only added.
        If scene = "national" Or scene = "local" Then
            For RadarIndex = 0 To 157
                If Not rs_city(RadarIndex) = "" Then
                    Citycb.Items.Add(rs_state(RadarIndex) + " - " + rs_city(RadarIndex))
                End If
            Next
            ' The refresh countdown stays visible only while refresh is checked.
            If refresh.Checked = True Then
                refreshtime.Show()
            Else
                refreshtime.Hide()
            End If
        End If
        ZoomWindow.Hide()
        zoom_cb.Checked = False
        tab2_label1.Text = ""
        tab2_label2.Text = ""
        tab2_label3.Text = ""
        tab2_label4.Text = ""
        tab2_label5.Text = ""
        tab2_label6.Text = ""
    End Sub
    ''' <summary>
    ''' Returns the query text that follows "satellite=" in the satellite image address: satellite
    ''' name, position and zoom, then width and height, then a quality setting. Outside the local
    ''' and satellite scenes only the quality part is added.
    ''' </summary>
    Private Function local_sat()
        'This function locates the satellite URL to match the currnt location.

        astrocal.ScrollBarsEnabled = False
        Dim Addtext = ""
        Dim NoAdd As String()
        If scene = "local" Then
            ' Searches sites 1 to 158 for the one whose "state - city" text equals Citycb's text,
            ' then stops at the first match.
            For RadarIndex = 1 To 158
                If rs_state(RadarIndex) + " - " + rs_city(RadarIndex) = Citycb.Text Then
                    ' Sites west of longitude -100 use the western satellite and the rest use the
                    ' eastern one.
                    If sitelon(RadarIndex) < -100 Then
                        Addtext = "GOES-W%20PACUS"
                    Else
                        Addtext = "GOES-E%20CONUS"
                    End If
                    ' Format with "##" rounds to whole degrees. For example, lat 35.33 and lon
                    ' -97.28 give "GOES-E%20CONUS&lat=35&lon=-97&zoom=1".
                    NoAdd = {Addtext, "&lat=", Format(sitelat(RadarIndex), "##"), "&lon=", Format(sitelon(RadarIndex), "##"), "&zoom=1"}
                    Addtext = String.Concat(NoAdd)
                    Exit For
                ElseIf RadarIndex = 158 Then
                    Addtext = "GOES-E%20CONUS&lat=35&lon=-87&zoom=4"
                End If
            Next
            astrocal.Show()
            RadarPictureBox.Hide()
            ' While the satellite picture covers the radar, sub1 becomes "Return to Radar" and the
            ' other channel buttons and tab2 labels are hidden.
            sub1.Text = "Return to Radar"
            sub1.Show()
            sub2.Hide()
            sub3.Hide()
            sub4.Hide()
            sub5.Hide()
            sub6.Hide()
            sub7.Hide()
            sub8.Hide()
            sub9.Hide()
            tab2_label2.Hide()
            tab2_label3.Hide()
            tab2_label4.Hide()
            tab2_label5.Hide()
            tab2_label6.Hide()
            If sub12.BackColor = Color.Aquamarine Then
                ' The width of 580 fits inside the 600-wide astrocal. The height is 485 when
                ' sub12 is lit and 527 otherwise.
                Addtext = Addtext + "&width=580&height=485"
            Else
                Addtext = Addtext + "&width=580&height=527"
            End If
            astrocal.Width = 600
            astrocal.Height = 550
            ' Turns sub13 off whenever the local satellite view is built.
            sub13.BackColor = Color.LightSteelBlue
        End If
        If scene = "satellite" Then
            ' If no entry 0 to 34 matches, the loop leaves RadarIndex at 35, so unmatched text and
            ' the 36th location both select the index 35 address.
            For RadarIndex = 0 To 34
                If satloc(RadarIndex) = Citycb.Text Then
                    Exit For
                End If
            Next
            If RadarIndex = 1 Then Addtext = "GOES-E%20CONUS&lat=35&lon=-87&zoom=4"
            If RadarIndex = 0 Then Addtext = "GOES-E%20FULL&lat=45&lon=-95&zoom=2"
            If RadarIndex = 2 Then Addtext = "GOES-W%20PACUS&lat=40&lon=-95&zoom=4"
            If RadarIndex = 3 Then Addtext = "GOES-E%20CONUS&lat=42&lon=-75&zoom=2"
            If RadarIndex = 4 Then Addtext = "GOES-E%20CONUS&lat=30&lon=-82&zoom=2"
            If RadarIndex = 5 Then Addtext = "GOES-E%20CONUS&lat=42&lon=-92&zoom=2"
            If RadarIndex = 6 Then Addtext = "GOES-E%20CONUS&lat=31&lon=-94&zoom=2"
            If RadarIndex = 7 Then Addtext = "GOES-W%20PACUS&lat=42&lon=-105&zoom=2"
            If RadarIndex = 8 Then Addtext = "GOES-W%20PACUS&lat=32&lon=-100&zoom=2"
            If RadarIndex = 9 Then Addtext = "GOES-W%20PACUS&lat=44&lon=-117&zoom=2"
            If RadarIndex = 10 Then Addtext = "GOES-W%20PACUS&lat=35&lon=-115&zoom=2"
            If RadarIndex = 11 Then Addtext = "GOES-W%20PACUS&lat=20&lon=-160&zoom=4"
            If RadarIndex = 12 Then Addtext = "GOES-E%20FULL&lat=20&lon=-60&zoom=2"
            If RadarIndex = 13 Then Addtext = "GOES-E%20FULL&lat=10&lon=-45&zoom=2"
            If RadarIndex = 14 Then Addtext = "Meteosat&lat=10&lon=-35&zoom=2"
            If RadarIndex = 15 Then Addtext = "GOES-E%20CONUS&lat=25&lon=-90&zoom=2"
            If RadarIndex = 16 Then Addtext = "GOES-E%20FULL&lat=20&lon=-70&zoom=1"
            If RadarIndex = 17 Then Addtext = "GOES-E%20FULL&lat=60&lon=-60&zoom=1"
            If RadarIndex = 18 Then Addtext = "GOES-E%20CONUS&lat=49&lon=-70&zoom=2"
            If RadarIndex = 19 Then Addtext = "GOES-E%20CONUS&lat=49&lon=-85&zoom=2"
            If RadarIndex = 20 Then Addtext = "GOES-E%20CONUS&lat=49&lon=-95&zoom=2"
            If RadarIndex = 21 Then Addtext = "GOES-W%20PACUS&lat=55&lon=-109&zoom=2"
            If RadarIndex = 22 Then Addtext = "GOES-W%20PACUS&lat=55&lon=-125&zoom=2"
            If RadarIndex = 23 Then Addtext = "GOES-E%20FULL&lat=23&lon=-100&zoom=1"
            If RadarIndex = 24 Then Addtext = "GOES-E%20FULL&lat=13&lon=-85&zoom=1"
            If RadarIndex = 25 Then Addtext = "GOES-E%20FULL&lat=-5&lon=-60&zoom=2"
            If RadarIndex = 26 Then Addtext = "GOES-E%20FULL&lat=-35&lon=-60&zoom=2"
            If RadarIndex = 27 Then Addtext = "Meteosat&lat=50&lon=10&zoom=1"
            If RadarIndex = 28 Then Addtext = "Meteosat&lat=15&lon=10&zoom=2"
            If RadarIndex = 29 Then Addtext = "Meteosat&lat=-15&lon=25&zoom=2"
            If RadarIndex = 30 Then Addtext = "Meteosat&lat=30&lon=40&zoom=1"
            If RadarIndex = 31 Then Addtext = "GMS-5&x=30&y=20&zoom=2"
            If RadarIndex = 32 Then Addtext = "GMS-5&x=30&y=125&zoom=2"
            If RadarIndex = 33 Then Addtext = "GMS-5&x=150&y=200&zoom=2"
            If RadarIndex = 34 Then Addtext = "GMS-5&x=200&y=50&zoom=2"
            If RadarIndex = 35 Then Addtext = "GMS-5&x=200&y=150&zoom=2"
            ' local_sat reads sub12's colour to pick the image height, so it has to
            ' run before the next line resets that button. Reversing the order would build the
            ' address from the cleared state.
            If sub12.BackColor = Color.Aquamarine Then
                Addtext = Addtext + "&width=580&height=485"
            Else
                Addtext = Addtext + "&width=580&height=527"
            End If
        End If
        ' Each quality item that is checked adds its own parameter. With none checked, no quality
        ' parameter is sent.
        If QualityLowItem.Checked = True Then Addtext = Addtext + "&quality=55"
        If QualityModerateItem.Checked = True Then Addtext = Addtext + "&quality=65"
        If QualityModerateHighItem.Checked = True Then Addtext = Addtext + "&quality=75"
        If QualityHighItem.Checked = True Then Addtext = Addtext + "&quality=85"
        If QualityBestItem.Checked = True Then Addtext = Addtext + "&quality=100"
        Return Addtext
    End Function
    Private Sub sat_visible()
        'Retrieves and displays Visible imagery from GOES-E
        If scene = "local" Or scene = "satellite" Then
            ' local_sat is called while the address is being built, before sub12 is reset on the
            ' next lines. The "&info=vis" suffix selects the visible channel.
            astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?" + "satellite=" + local_sat() + "&info=vis")
            ' Lit with Aqua rather than Aquamarine, so the Aquamarine checks in
            ' radar_overlay_buttons and scene_clean do not count it. The local branch does not
            ' reset the other buttons.
            sub8.BackColor = Color.Aqua
            sub12.BackColor = Color.LightSteelBlue
        End If
        If scene = "weather" Then
            wxsource = "QPF"
            ' A running loop is stopped before the 6-hour precipitation image is fetched. wxsource
            ' is set first so the fetch uses that source.
            If looping = True Then loop_reset()
            get_wximage("6hr Precip. Amt")
            button_reset()
            sub8.BackColor = Color.Aqua
        End If
    End Sub
    Private Sub sat_ir()
        'Retrieves and displays Infrared imagery from GOES-E
        If scene = "local" Or scene = "satellite" Then
            astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?" + "satellite=" + local_sat() + "&info=ir")
            sub9.BackColor = Color.Aqua
            sub12.BackColor = Color.LightSteelBlue
        End If
        If scene = "weather" Then
            ' Same path as the visible handler: loop stopped, source set to snow amount, image
            ' fetched, then only sub9 lit.
            If looping = True Then loop_reset()
            wxsource = "SnowAmt"
            get_wximage("6hr Snow Amt")
            button_reset()
            sub9.BackColor = Color.Aqua
        End If
    End Sub
    Private Sub sat_ircolor()
        'Retrieves and displays Colorized Infrared imagery from GOES-E
        If scene <> "weather" Then
            ' Adds a colour palette to the infrared request. As in the other handlers, sub12 is
            ' reset only after local_sat has read it.
            astrocal.Url = New Uri("http://wwwghcc.msfc.nasa.gov/cgi-bin/get-goes?" + "satellite=" + local_sat() + "&info=ir&palette=spect.pal")
            sub10.BackColor = Color.Aqua
            sub12.BackColor = Color.LightSteelBlue
        End If
        If scene = "weather" Then
            ' In the weather scene this channel shows the 12-hour precipitation chance. Unlike the
            ' other two handlers, no running loop is stopped first.
            wxsource = "PoP12"
            get_wximage("12hr Precip. Chance")
            button_reset()
            sub10.BackColor = Color.Aqua
        End If
    End Sub
    Private Sub GoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoButton.Click
        ' "Go" opens the chosen site as View > Local Radar does, "Set" makes the picture of the
        ' day the wallpaper and "back" goes back in the browser view.
        If GoButton.Text = "Go" And tool_combo.Text = Citycb.Text Then
            tool_combo_TextChanged(sender, e)
        ElseIf GoButton.Text = "Go" Then
            tool_combo.Text = Citycb.Text
        End If
        ' The wallpaper file is path & "pod/" & filename, so filename must already name the
        ' downloaded picture.
        If GoButton.Text = "Set" Then SetDesktopWallpaper(path & "pod/" & filename)
        If GoButton.Text = "back" Then astrocal.GoBack()
    End Sub
    Private Sub location_cb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles location_cb.CheckedChanged
        ' The home cross is drawn only in the local views; the designer sets Checked before any.
        If scene <> "local" Then Exit Sub
        ' A running loop is rebuilt through set_imageloop, while a still image is redrawn through
        ' drawradar, so the cross change shows in whichever display is active.
        If looping Then set_imageloop() Else drawradar()
    End Sub
End Class
