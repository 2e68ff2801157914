' Handles the radar picture box's mouse input and two of the main toolbar buttons. MouseDown and
' MouseMove store the pointer position in xmouse and ymouse, and Click reads it back, because a
' Click's EventArgs carries no position. A click is routed by whether the defaults window is open,
' by the scene string, and by which buttons are Aquamarine, since button BackColor serves as the
' mode state. The wheel and click-to-centre zoom paths share xpos/ypos, _zoomWidth/_zoomHeight and
' _boxX/_boxY, and each ends with zoomradar then drawzoomradar.
Imports System.IO

Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every branch uses the position saved by the last MouseDown or MouseMove, and RadarIndex is
    ''' reused as the loop counter, so it is always reassigned before its value matters.
    ''' </summary>
    Public Sub pb1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadarPictureBox.Click
        If default_form.Visible = True Then
            RadarIndex = Convert.ToInt16(RadarIDNum.Text)
            Dim mouse_lon As Integer
            Dim mouse_lat As Integer
            ' Pixel (0,0) maps to lat(i), lon(i), and each pixel moves PixelSizes(i) degrees. The
            ' longitude is stored with its sign flipped, as a positive west value, in thousandths.
            ' For example, lon -100, size 0.01 and x 200 give (-2 + 100) * 1000 = 98000, which is
            ' 98 degrees west.
            mouse_lon = (xmouse * (PixelSizes(RadarIndex) * -1) - lon(RadarIndex)) * 1000
            mouse_lat = (ymouse * PixelSizes(RadarIndex) - lat(RadarIndex)) * -1000
            ' homelat and homelon keep the signed values, so homelon becomes -98 in that example,
            ' while the text boxes show the positive west figure.
            homelat = mouse_lat / 1000
            homelon = (mouse_lon * -1) / 1000
            default_form.lon_deg.Text = Convert.ToString(mouse_lon / 1000)
            default_form.lat_deg.Text = Convert.ToString(mouse_lat / 1000)
            default_form.TopMost = True


            'Closest Radar Code
            Dim radardistance As Double = 1000
            Dim int1 As Integer
            Dim slon As String
            Dim slat As String
            Dim site_lat As Double
            Dim site_lon As Double
            Dim deltaLongitude As Double
            Dim deltaLatitude As Double
            Dim a As Double
            Dim c As Double
            Dim d As Double
            ' The search reads the coordinates back from the text boxes, so the values it uses are
            ' the ones just displayed.
            Dim lat_north_rad As Double = Convert.ToDouble(default_form.lat_deg.Text) * Math.PI / 180
            Dim long_west_rad As Double = Convert.ToDouble(default_form.lon_deg.Text) * Math.PI / 180
            ' Only sites with a city name take part, and only those nearer than 1000 miles can
            ' win. If none is, int1 stays 0 and RadarIndex 0 is used in the status text.
            For RadarIndex = 1 To 157
                If rs_city(RadarIndex) <> "" Then
                    ' The site position is taken as pixel (300, 275) of that site's image, which
                    ' is the centre of the 600 by 550 frame. Format rounds it to at most five
                    ' decimals before it is parsed back.
                    slat = Format(-275 * PixelSizes(RadarIndex) + lat(RadarIndex), "###.####0")
                    slon = Format(300 * PixelSizes(RadarIndex) + lon(RadarIndex), "###.####0")
                    site_lat = Convert.ToDouble(slat)
                    site_lon = Convert.ToDouble(slon)
                    Dim site_lat_rad As Double = site_lat * Math.PI / 180
                    Dim site_lon_rad As Double = site_lon * Math.PI / 180

                    'Haversine equation
                    deltaLongitude = Math.Abs(site_lon_rad) - Math.Abs(long_west_rad)
                    ' The differences use magnitudes, so the positive west click longitude and a
                    ' signed site longitude can be compared directly.
                    deltaLatitude = Math.Abs(site_lat_rad) - Math.Abs(lat_north_rad)
                    'Convert to miles
                    a = (Math.Sin(deltaLatitude / 2)) ^ 2 + Math.Cos(lat_north_rad) * Math.Cos(site_lat_rad) * (Math.Sin(deltaLongitude / 2)) ^ 2
                    c = 2 * Math.Atan2(Math.Sqrt(a), Math.Sqrt(1 - a))
                    ' The central angle is multiplied by 3961, the earth's radius in miles, so d
                    ' and the status text are in miles.
                    d = 3961 * c
                    If d < radardistance Then
                        radardistance = d
                        int1 = RadarIndex
                    End If
                End If
            Next
            RadarIndex = int1
            default_form.defaults_status.Text = "Closest Radar: " + rs_city(RadarIndex) + ", " + rs_state(RadarIndex) + " - " + Format(radardistance, "###.#0") + " miles away."

            RadarPictureBox.Width = 602
            RadarPictureBox.Height = 554

            ' The frame is rebuilt from layers 1, 2, 4, 5 and 6 of radarimage at the current zoom
            ' offset and size. Layer 3 is not drawn here.
            Dim bmp1 As Bitmap = New Bitmap(600, 550)
            Dim g As Graphics = Graphics.FromImage(bmp1)
            Try
                g.DrawImage(radarimage(1), xpos, ypos, _zoomWidth, _zoomHeight)
                g.DrawImage(radarimage(2), xpos, ypos, _zoomWidth, _zoomHeight)
                g.DrawImage(radarimage(4), xpos, ypos, _zoomWidth, _zoomHeight)
                g.DrawImage(radarimage(5), xpos, ypos, _zoomWidth, _zoomHeight)
                g.DrawImage(radarimage(6), xpos, ypos, _zoomWidth, _zoomHeight)

                Dim pen As New Pen(Color.Red, 2)
                ' Two 20-pixel red lines cross at home_x, home_y and mark the home point on the
                ' redrawn frame.
                g.DrawLine(pen, home_x + 10, home_y, home_x - 10, home_y)
                g.DrawLine(pen, home_x, home_y + 10, home_x, home_y - 10)
                pen.Dispose()
                g.Dispose()
                RadarPictureBox.Image = bmp1
                status.Text = "Ready"
            Catch ex As Exception
                issue_error_message(ex.Message)
            End Try
        Else
            ' In the national view, the nearest site is chosen by straight-line pixel distance to
            ' RadarSiteX/RadarSiteY, within 1000 pixels. If nothing is that close, intx stays 0.
            If scene = "national" Then
                clear_tab1()
                Dim intx As Integer
                Dim distance As Double = 1000
                Dim xx As Integer
                Dim yy As Integer

                For RadarIndex = 1 To 157
                    xx = Math.Abs(xmouse - RadarSiteX(RadarIndex))
                    yy = Math.Abs(ymouse - RadarSiteY(RadarIndex))
                    Dim dd As Double
                    dd = Math.Sqrt(xx * xx + yy * yy)
                    If dd < distance Then
                        distance = dd
                        intx = RadarIndex
                    End If
                Next
                RadarIndex = intx
                RadarIDNum.Text = RadarIndex
                RadarID.Text = _radarSites(RadarIndex)
                strip_id.Text = _radarSites(RadarIndex)
                StateLabel1.Text = rs_state(RadarIndex)
                CityLabel1.Text = rs_city(RadarIndex)
                ElevationLabel.Text = _siteElevations(RadarIndex) + " Feet"
                Citycb.Text = rs_state(RadarIndex) + " - " + rs_city(RadarIndex)
                sitelat_text.Text = sitelat(RadarIndex)
                sitelon_text.Text = sitelon(RadarIndex)
                ' After the site fields are filled in, local_scene switches the view, then the
                ' overlay and image checks run for the new site.
                LoopWindow.numbertoloop_tb.Maximum = 10
                local_scene()
                check_for_radar_overlay_images()
                checkforradarimages()

                b1.BackColor = Color.Aquamarine
                b2.BackColor = Color.Beige
                b3.BackColor = Color.Beige
                b4.BackColor = Color.Beige
                b5.BackColor = Color.Beige
                b6.BackColor = Color.Beige
                set_main_buttons()
                set_sub_buttons(1)

                button_reset()
                sub2.BackColor = Color.Aquamarine
            ElseIf scene = "local" And sub1.BackColor = Color.Aquamarine And b5.BackColor = Color.Aquamarine Then
                ' This path replaces the radar with the forecast page for the clicked point. The
                ' astrocal browser is moved over the picture area and the radar controls are
                ' hidden.
                sub1.Text = "Return to Local Radar"
                RadarIndex = Convert.ToInt16(RadarIDNum.Text)
                ' Screen y grows downward, so it is negated to get latitude.
                Dim click_lat As Double = -ymouse * PixelSizes(RadarIndex) + lat(RadarIndex)
                Dim click_lon As Double = xmouse * PixelSizes(RadarIndex) + lon(RadarIndex)
                ' Here latitude and longitude are signed, as computed above, and not in the
                ' positive west form used by the defaults path.
                Dim url As New Uri("http://forecast.weather.gov/MapClick.php?&textField1=" + Convert.ToString(click_lat) + "&textField2=" + Convert.ToString(click_lon) + "&TextType=2")
                astrocal.ScrollBarsEnabled = True
                astrocal.BringToFront()
                astrocal.Top = 33
                astrocal.Left = 10
                astrocal.Width = 780
                astrocal.Height = 550
                astrocal.Url = url
                astrocal.Show()
                satlabel.Hide()
                radarlabel.Hide()
                RadarPictureBox.Hide()
                tab2_label1.Hide()
                tab2_label1.ForeColor = Color.Black
                Panel1.Hide()
            ElseIf scene = "local" And RangeWindow.Visible Then
                ' With zoom on, the click is turned back into unzoomed image pixels before
                ' range_finder runs. For example, at 200%, xpos -300 and a click at x 100 give
                ' (300 + 100) / 2 = 200.
                If zoom_cb.Checked = True Then
                    Dim zoommath As Double = ZoomWindow.zoombar.Value / 100
                    Dim zposx As Integer = Math.Abs(xpos) + xmouse
                    Dim zposy As Integer = Math.Abs(ypos) + ymouse
                    Dim dx As Integer = zposx / zoommath
                    Dim dy As Integer = zposy / zoommath
                    Call range_finder(dx, dy)

                Else
                    Call range_finder(xmouse, ymouse)
                End If
            Else
                ' Clicking while zoomed recentres the view. The offset from the frame centre (300,
                ' 275) is added to xpos and ypos. For example, a click at x 400 with xpos -100
                ' moves xpos to -200.
                If scene = "local" And zoom_cb.Checked = True Then
                    'Mouse Zoom Center Code
                    xmouse = 300 - xmouse
                    ymouse = 275 - ymouse
                    Dim zoommath As Double = ZoomWindow.zoombar.Value / 100
                    xpos = xpos + xmouse
                    ypos = ypos + ymouse
                    If xpos > 0 Then xpos = 0
                    If ypos > 0 Then ypos = 0
                    ' The offset is held between 600 - 600*zoom and 0, so the zoomed image always
                    ' covers the frame. At 200% that range is -600 to 0.
                    If xpos < -600 * zoommath + 600 Then xpos = -600 * zoommath + 600
                    If ypos < -550 * zoommath + 550 Then ypos = -550 * zoommath + 550

                    ' _boxX and _boxY are derived from the new offset and clamped at 0. For
                    ' example, xpos -200 at 200% gives (500 / 2 / 10) * 3 - 45 = 30.
                    _boxX = (((-xpos + 300) / zoommath) / 10) * 3 - (90 / zoommath)
                    _boxY = (((-ypos + 275) / zoommath) / 10) * 3 - (82 / zoommath)
                    If _boxX < 0 Then _boxX = 0
                    If _boxY < 0 Then _boxY = 0

                    Call zoomradar()
                    Call drawzoomradar()
                    ' A running loop is rebuilt so that its frames use the new zoom position.
                    If looping = True Then Call set_imageloop()
                End If
                If scene = "local" And zoom_cb.Checked = False Then
                    ' These resets run before the nearest-site test, so they take effect even when
                    ' the click selects the current site and the method exits early.
                    button_reset()
                    clear_tab1()
                    loop_reset()

                    RadarIndex = Convert.ToInt16(RadarIDNum.Text)
                    Dim click_lat As Double = -ymouse * PixelSizes(RadarIndex) + lat(RadarIndex)
                    Dim click_lon As Double = xmouse * PixelSizes(RadarIndex) + lon(RadarIndex)

                    Dim deltaLongitude As Double
                    Dim deltaLatitude As Double
                    Dim a As Double
                    Dim c As Double
                    Dim d As Double
                    Dim radardistance As Double = 1000
                    ' int2 starts at 1, so site 1 is chosen when no site is within 1000 miles.
                    Dim int2 As Single = 1
                    Dim lat_north_rad As Double = click_lat * Math.PI / 180
                    Dim long_west_rad As Double = click_lon * Math.PI / 180
                    ' Unlike the defaults path, this search has no city-name filter and uses
                    ' sitelat/sitelon directly. Both latitudes and longitudes are signed here, and
                    ' magnitudes are compared again.
                    For RadarIndex = 1 To 157
                        Dim site_lat_rad As Double = (sitelat(RadarIndex) * Math.PI) / 180
                        Dim site_lon_rad As Double = (sitelon(RadarIndex) * Math.PI) / 180
                        deltaLongitude = Math.Abs(site_lon_rad) - Math.Abs(long_west_rad)
                        deltaLatitude = Math.Abs(site_lat_rad) - Math.Abs(lat_north_rad)
                        'Convert to miles
                        a = (Math.Sin(deltaLatitude / 2)) ^ 2 + Math.Cos(lat_north_rad) * Math.Cos(site_lat_rad) * (Math.Sin(deltaLongitude / 2)) ^ 2
                        c = 2 * Math.Atan2(Math.Sqrt(a), Math.Sqrt(1 - a))
                        d = 3961 * c
                        If d < radardistance Then
                            radardistance = d
                            int2 = RadarIndex
                        End If
                    Next
                    ' Clicking inside the current site's own coverage changes nothing more.
                    If Convert.ToInt16(RadarIDNum.Text) = int2 Then Exit Sub
                    RadarIndex = int2
                    RadarID.Text = _radarSites(RadarIndex)
                    RadarIDNum.Text = RadarIndex
                    StateLabel1.Text = rs_state(RadarIndex)
                    CityLabel1.Text = rs_city(RadarIndex)
                    ElevationLabel.Text = _siteElevations(RadarIndex) + " Feet"
                    Citycb.Text = rs_state(RadarIndex) + " - " + rs_city(RadarIndex)
                    sitelat_text.Text = sitelat(RadarIndex)
                    sitelon_text.Text = sitelon(RadarIndex)
                    strip_id.Text = RadarID.Text
                    ' The region label is refreshed for the new site before the overlay and image
                    ' checks reload its data.
                    regionid.Text = wxregion(True)
                    LoopWindow.numbertoloop_tb.Maximum = 10
                    tab2_label1.Text = ""
                    tab2_label2.Text = ""
                    tab2_label3.Text = ""
                    tab2_label4.Text = ""
                    tab2_label5.Text = ""
                    tab2_label6.Text = ""

                    Call check_for_radar_overlay_images()
                    Call checkforradarimages()
                End If
                If scene = "weather" Then
                    'Website Code
                    If b1.BackColor = Color.Aquamarine Or b5.BackColor = Color.Aquamarine Then Exit Sub
                    If TrackBar1.Visible = True Then loop_reset()
                    If wxtype = "conus" Then
                        ' Clicks alternate between the national map and the region that wxsites
                        ' picks at the click point. A second click returns to "conus".
                        wxtype = wxsites(xmouse, ymouse, False)
                    Else
                        wxtype = "conus"
                    End If
                    Dim curtime As System.DateTime = DateTime.Now
                    Dim function1 As Integer = DatePart(DateInterval.Hour, curtime)
                    Dim xz As Integer = 1
                    ' The local hour picks the forecast image number. Hours 5-7 give 1 and each
                    ' later three-hour block adds one, up to 20-22 giving 6. Hours 23 and 0 give
                    ' 7, and 1-4 give 8. At 14:30, for example, xz is 4.
                    Select Case function1
                        Case 1, 2, 3, 4
                            xz = 8
                        Case 5, 6, 7
                            xz = 1
                        Case 8, 9, 10
                            xz = 2
                        Case 11, 12, 13
                            xz = 3
                        Case 14, 15, 16
                            xz = 4
                        Case 17, 18, 19
                            xz = 5
                        Case 20, 21, 22
                            xz = 6
                        Case 23, 0
                            xz = 7
                    End Select
                    ' The remote name and the cached file under path + "national/" share the same
                    ' name, so a map already fetched for this product, hour block and region is
                    ' reused.
                    sourcename = "http://www.weather.gov/forecasts/graphical/images/" + wxtype + "/" + wxsource + Convert.ToString(xz) + "_" + wxtype + ".png"
                    filename = path + "national/" + wxsource + Convert.ToString(xz) + "_" + wxtype + ".png"

                    ' The download is attempted only when the cached file is missing, and the
                    ' progress controls are hidden afterwards either way.
                    If My.Computer.FileSystem.FileExists(filename) = False Then dler.downloadfile(sourcename, filename, "Image: " + wxtype, False)
                    ProgressBar1.Hide()
                    downloadtext.Hide()
                    dlpanel.Hide()

                    ' Large images are limited to 600 x 500 and stretched to fit; smaller ones
                    ' keep their size.
                    ' A map that could not be fetched shows the national map in its place.
                    Dim wximage As Image = System.Drawing.Image.FromFile(If(My.Computer.FileSystem.FileExists(filename), filename, path + "images/nat.jpg"))
                    Dim bmpwidth As Integer = wximage.Width
                    Dim bmpheight As Integer = wximage.Height
                    If bmpwidth > 600 Then bmpwidth = 600
                    If bmpheight > 500 Then bmpheight = 500

                    'Drawes the weather.gov websites
                    RadarPictureBox.Width = bmpwidth
                    RadarPictureBox.Height = bmpheight
                    Dim wbmp As Bitmap = New Bitmap(bmpwidth, bmpheight)
                    Dim gw As Graphics = Graphics.FromImage(wbmp)
                    gw.DrawImage(wximage, 0, 0, bmpwidth, bmpheight)
                    gw.Dispose()
                    ' The image is copied into wbmp and then disposed, which releases the file
                    ' that Image.FromFile keeps open, so the picture box holds only the copy.
                    wximage.Dispose()
                    RadarPictureBox.Image = wbmp
                    Label7.Left = 550
                    Label7.Top = 605
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hooked to MouseDown as well as MouseMove, so the click handlers see the exact press position
    ''' even when the pointer has not moved.
    ''' </summary>
    Private Sub pb1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RadarPictureBox.MouseMove, RadarPictureBox.MouseDown
        xmouse = e.X
        ymouse = e.Y
        ' While Analyze is on, the pointer reads its six scans.
        If scene = "local" And b3.BackColor = Color.Aquamarine And sub4.BackColor = Color.Aquamarine Then analyze_readout()
    End Sub

    ''' <summary>
    ''' Zooms the local view about the pointer. The zoombar value is a percentage from which the
    ''' scale, offset, draw size and box position are all recomputed.
    ''' </summary>
    Private Sub pb1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RadarPictureBox.MouseWheel
        If scene = "local" Then
            ' The wheel does nothing while Analyze mode (b3 with sub4) is active.
            If b3.BackColor = Color.Aquamarine And sub4.BackColor = Color.Aquamarine Then Exit Sub
            Dim xs As Integer = ZoomWindow.zoombar.Value
            ' The old scale is read from _zoomWidth before it is changed, because the anchor step
            ' below needs both the old and the new scale.
            Dim zoommath As Double = _zoomWidth / 600
            ' One notch with a Delta of 120 and 3 scroll lines adds 30 percentage points, and
            ' turning the wheel backwards subtracts them.
            Dim zoomx As Integer = (e.Delta * SystemInformation.MouseWheelScrollLines) / 12
            xs = xs + zoomx

            ' Zooming in past 100% turns the zoom checkbox on. Focus is put back on the picture
            ' box so that its MouseWheel handler keeps receiving wheel turns.
            If zoom_cb.Checked = False And xs > 100 Then
                zoom_cb.Checked = True
                RadarPictureBox.Focus()
            End If
            ' The step is trimmed so that the bar lands exactly on its Maximum and is never set
            ' past it.
            If xs > ZoomWindow.zoombar.Maximum Then zoomx = zoomx - (xs - ZoomWindow.zoombar.Maximum)

            ' Going below the minimum leaves the bar value untouched and restores the full 600 by
            ' 550 view at offset 0, drawn with drawradar.
            If xs < ZoomWindow.zoombar.Minimum Then
                Call zoom_reset()
                xpos = 0
                ypos = 0
                _zoomWidth = 600
                _zoomHeight = 550
                drawradar()
                Exit Sub
            End If
            status.Text = Convert.ToString(xs)
            ZoomWindow.zoombar.Value = ZoomWindow.zoombar.Value + zoomx
            Dim zoommath2 As Double = ZoomWindow.zoombar.Value / 100
            ' c_x and c_y are the unzoomed pixel under the pointer. The new offset keeps that
            ' pixel under the pointer: at scale 1.0, xpos 0 and pointer 300, zooming to 1.3 gives
            ' c_x 300 and xpos 300 - 390 = -90.
            Dim c_x As Integer = (-xpos + xmouse) / zoommath
            Dim c_y As Integer = (-ypos + ymouse) / zoommath
            xpos = xmouse - c_x * zoommath2
            ypos = ymouse - c_y * zoommath2
            ' Mouse Zoom Center Code
            If xpos > 0 Then xpos = 0
            If ypos > 0 Then ypos = 0
            ' At a scale of 1.3 the allowed range is -180 to 0, so -90 is kept.
            If xpos < -600 * zoommath2 + 600 Then xpos = -600 * zoommath2 + 600
            If ypos < -550 * zoommath2 + 550 Then ypos = -550 * zoommath2 + 550
            status.Text = Convert.ToString(xpos)
            ' This is the same box formula as click-to-centre. xpos -90 at a scale of 1.3 gives
            ' (390 / 1.3 / 10) * 3 - 90 / 1.3 ≈ 90 - 69.2 = 20.8.
            _boxX = (((-xpos + 300) / zoommath2) / 10) * 3 - (90 / zoommath2)
            _boxY = (((-ypos + 275) / zoommath2) / 10) * 3 - (82 / zoommath2)
            If _boxX < 0 Then _boxX = 0
            If _boxY < 0 Then _boxY = 0


            ' The draw size is updated last, so the next wheel turn reads the new scale as its old
            ' scale.
            _zoomWidth = zoommath2 * 600
            _zoomHeight = zoommath2 * 550
            Call zoomradar()
            Call drawzoomradar()
            If looping = True Then Call set_imageloop()
            ZoomWindow.Text = "             Zoom Controls - " + Convert.ToString(ZoomWindow.zoombar.Value) + "%"
        End If
    End Sub
    ''' <summary>
    ''' Highlights the first main button and, for the current scene, the default product button.
    ''' </summary>
    Private Sub b1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b1.Click, tool_b1.Click, CleanUpToolStripMenuItem.Click
        ' Only b1 is left Aquamarine, and other handlers test these colours to tell which main
        ' button is active.
        b1.BackColor = Color.Aquamarine
        b2.BackColor = Color.Beige
        b3.BackColor = Color.Beige
        b4.BackColor = Color.Beige
        b5.BackColor = Color.Beige
        b6.BackColor = Color.Beige
        b7.BackColor = Color.Beige
        set_sub_buttons(1)
        button_reset()
        scene_clean()
        ' Each scene lights one default sub button for this group, after the generic reset and
        ' clean-up calls.
        If scene = "national" Then sub1.BackColor = Color.Aquamarine
        If scene = "local" Then sub2.BackColor = Color.Aquamarine
        If scene = "satellite" Then sub3.BackColor = Color.Aquamarine
        If scene = "pod" Then sub4.BackColor = Color.Aquamarine
        If scene = "weather" Then sub5.BackColor = Color.Aquamarine
        If scene = "astronomy" Then sub6.BackColor = Color.Aquamarine
        ' In the weather scene the loop is stopped and its checkbox hidden.
        If scene = "weather" Then loop_reset()
        If scene = "weather" Then loop_cb.Hide()
    End Sub

    ''' <summary>
    ''' Selects the second main button group and lights the sub buttons that match the current
    ''' scene's state.
    ''' </summary>
    Private Sub b2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b2.Click, tool_b2.Click
        b1.BackColor = Color.Beige
        b2.BackColor = Color.Aquamarine
        b3.BackColor = Color.Beige
        b4.BackColor = Color.Beige
        b5.BackColor = Color.Beige
        b6.BackColor = Color.Beige
        b7.BackColor = Color.Beige
        set_sub_buttons(2)
        button_reset()
        scene_clean()
        If scene = "national" Then
            'check boxes to decide what's available
            If active_regional_radar(0) = True Then sub1.BackColor = Color.Aquamarine
            If active_regional_radar(1) = True Then sub2.BackColor = Color.Aquamarine
            If active_regional_radar(2) = True Then sub3.BackColor = Color.Aquamarine
            If active_regional_radar(3) = True Then sub4.BackColor = Color.Aquamarine
            If active_regional_radar(4) = True Then sub5.BackColor = Color.Aquamarine
            If active_regional_radar(5) = True Then sub6.BackColor = Color.Aquamarine
            If active_regional_radar(6) = True Then sub7.BackColor = Color.Aquamarine
            If active_regional_radar(7) = True Then sub8.BackColor = Color.Aquamarine
            If active_regional_radar(8) = True Then sub9.BackColor = Color.Aquamarine
            If active_regional_radar(9) = True Then sub10.BackColor = Color.Aquamarine
            If active_regional_radar(10) = True Then sub11.BackColor = Color.Aquamarine
        End If
        If scene = "local" Then
            ' Exactly one of these matches the current product code. With any other rtype, no sub
            ' button is lit.
            If rtype = "N0R" Then sub1.BackColor = Color.Aquamarine
            If rtype = "NCR" Then sub2.BackColor = Color.Aquamarine
            If rtype = "N0S" Then sub3.BackColor = Color.Aquamarine
            If rtype = "N0V" Then sub4.BackColor = Color.Aquamarine
            If rtype = "N1P" Then sub5.BackColor = Color.Aquamarine
            If rtype = "NTP" Then sub6.BackColor = Color.Aquamarine
            If rtype = "NET" Then sub7.BackColor = Color.Aquamarine
            If rtype = "NVL" Then sub8.BackColor = Color.Aquamarine
            If rtype = "HP" Then sub9.BackColor = Color.Aquamarine

        End If
        If scene = "satellite" Then
            ' In the satellite scene this group shows the astrocal browser in place of the picture
            ' box.
            astrocal.Show()
            RadarPictureBox.Hide()
        End If
        If scene = "weather" Then loop_reset()
        If scene = "weather" Then loop_cb.Hide()
    End Sub
End Class
