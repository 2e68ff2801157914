' Raises on-screen alert boxes and measures how much of the radar map each legend color of the
' active product covers. A coverage scan or a trend scan first prepares the form.
' BackgroundWorker1 then copies pixel colors from radarimage(3) into radar_array, in the slot
' named by trendscanning. The completion handler either counts a single scan in scan_rb1, or loads
' the next newer frame and restarts the worker until three slots are filled, and then calls
' scan_trend. The shared fields rtype, trendscanning and are_we_trend_scanning steer which path
' runs, and ColorPalette, filled by the set_*_color routines, supplies both the graph bar colors
' and the values the pixel counts match against.
Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the shared warnbox form with a title, picture and explanation for warning type wn (1
    ''' to 6), then positions it, keeps it on top, shows it and beeps. Any other wn leaves the
    ''' title, picture and text as they were but still shows the box and beeps. In that case the
    ''' picture is unchanged, so the old-image check below does not dispose it.
    ''' </summary>
    Public Sub issue_warning(ByVal wn As Integer)
        Dim screenWidth As Integer
        Dim screenHeight As Integer
        ' Kept so the previous picture can be released only after a new one has taken its place.
        Dim oldImage As Image = warnbox.WarningPictureBox.Image

        Select Case wn
            Case 1
                warnbox.Text = "Tornado Warning"
                ' When the picture file is absent, a blank 100 by 150 bitmap is shown instead, so
                ' the previous warning's picture is still replaced.
                If My.Computer.FileSystem.FileExists(path & "/images/warn_tornado.jpg") Then
                    warnbox.WarningPictureBox.Image = Image.FromFile(path & "/images/warn_tornado.jpg")
                Else
                    Dim bmp As New Bitmap(100, 150)
                    Dim e As Graphics = Graphics.FromImage(bmp)
                    e.Dispose()
                    warnbox.WarningPictureBox.Image = bmp
                End If
                ' Each vbCr pair leaves a blank line between the headline, the issuing statement
                ' and the description.
                warnbox.warn_text.Text = "TORNADO WARNING" _
                & vbCr & vbCr & "The National Weather Service has issued a Tornado Warning." _
                & vbCr & vbCr & "This is issued when a tornado is indicated by the WSR-88D radar or" _
                & " sighted by spotters. Seek safe shelter immediately."
            Case 2
                warnbox.Text = "Severe Thunderstorm Warning"
                If My.Computer.FileSystem.FileExists(path & "/images/warn_severe.jpg") Then
                    warnbox.WarningPictureBox.Image = Image.FromFile(path & "/images/warn_severe.jpg")
                Else
                    Dim bmp As New Bitmap(100, 150)
                    Dim e As Graphics = Graphics.FromImage(bmp)
                    e.Dispose()
                    warnbox.WarningPictureBox.Image = bmp
                End If
                warnbox.warn_text.Text = "SEVERE THUNDERSTORM WARNING" _
                & vbCr & vbCr & "The National Weather Service has issued a Severe Thunderstorm Warning." _
                & vbCr & vbCr & "A severe thunderstorm produces a tornado, winds of at least 58 mph (50 knots)," _
                & " and/or hail at least ¾ in diameter. "
            Case 3
                warnbox.Text = "Flash Flood Warning"
                If My.Computer.FileSystem.FileExists(path & "/images/warn_flood.jpg") Then
                    warnbox.WarningPictureBox.Image = Image.FromFile(path & "/images/warn_flood.jpg")
                Else
                    Dim bmp As New Bitmap(100, 150)
                    Dim e As Graphics = Graphics.FromImage(bmp)
                    e.Dispose()
                    warnbox.WarningPictureBox.Image = bmp
                End If
                warnbox.warn_text.Text = "FLASH FLOOD WARNING" _
                 & vbCr & vbCr & "The National Weather Service has issued a Flash Flood Warning for your area." _
                 & vbCr & vbCr & "This warning is issued when flash flooding is in progress, imminent, " _
                 & "or highly likely."
            Case 4
                warnbox.Text = "Special Marine Warning"
                ' This case shows the same picture file as case 1.
                If My.Computer.FileSystem.FileExists(path & "/images/warn_tornado.jpg") Then
                    warnbox.WarningPictureBox.Image = Image.FromFile(path & "/images/warn_tornado.jpg")
                Else
                    Dim bmp As New Bitmap(100, 150)
                    Dim e As Graphics = Graphics.FromImage(bmp)
                    e.Dispose()
                    warnbox.WarningPictureBox.Image = bmp
                End If
                warnbox.warn_text.Text = "SPECIAL MARINE WARNING" _
                & vbCr & vbCr & "The National Weather Service has issued a Special Marine Warning for your area." _
                & vbCr & vbCr & "Issued for potentially hazardous conditions such as thunderstorm winds, hail 3/4" _
                & " inch or larger, and/or waterspouts."
            Case 5
                warnbox.Text = "Strong Storm Warning"
                If My.Computer.FileSystem.FileExists(path & "/images/warn_strong.jpg") Then
                    warnbox.WarningPictureBox.Image = Image.FromFile(path & "/images/warn_strong.jpg")
                Else
                    Dim bmp As New Bitmap(100, 150)
                    Dim e As Graphics = Graphics.FromImage(bmp)
                    e.Dispose()
                    warnbox.WarningPictureBox.Image = bmp
                End If
                warnbox.warn_text.Text = "THUNDERSTORM WARNING" _
                & vbCr & vbCr & "National Weather Service Doppler Radar has indicated a strong thunderstorm " _
                & "is within 20 miles." _
                & vbCr & vbCr & "This storm, while not severe, can still produce heavy rains, lightning, " _
                & "small hail, and moderate winds.  -Not issued by the NWS."
            Case 6
                warnbox.Text = "Lightning Risk Warning"
                If My.Computer.FileSystem.FileExists(path & "/images/warn_lightning.jpg") Then
                    warnbox.WarningPictureBox.Image = Image.FromFile(path & "/images/warn_lightning.jpg")
                Else
                    Dim bmp As New Bitmap(100, 150)
                    Dim e As Graphics = Graphics.FromImage(bmp)
                    e.Dispose()
                    warnbox.WarningPictureBox.Image = bmp
                End If
                warnbox.warn_text.Text = "LIGHTNING RISK WARNING" _
                 & vbCr & vbCr & "National Weather Service Doppler Radar has indicated a storm " _
                 & "capable of producing lighting within 20 miles." _
                 & vbCr & vbCr & "Lightning can jump 20 miles or more from a storm putting you in a risk " _
                 & "area.  Take appropriate precautions."
        End Select
        ' The replaced picture is released, which also unlocks its file.
        If oldImage IsNot Nothing AndAlso oldImage IsNot warnbox.WarningPictureBox.Image Then oldImage.Dispose()

        ' Uses the primary screen's full bounds. The / operator yields a Double, which is rounded
        ' to Integer on assignment. For a 1080-pixel-high screen and a 300-pixel-high box, Top =
        ' 540 - 300 = 240, so the box's bottom edge sits on the screen's vertical middle, while
        ' Left centers it horizontally.
        screenWidth = My.Computer.Screen.Bounds.Width()
        screenHeight = My.Computer.Screen.Bounds.Height()
        warnbox.Top = screenHeight / 2 - warnbox.Height()
        warnbox.Left = screenWidth / 2 - (warnbox.Width() / 2)
        ' TopMost is set before Show so the box opens above other windows. Show is modeless, so
        ' the beep plays as the box appears and the method returns at once.
        warnbox.TopMost = True
        warnbox.Show()
        System.Media.SystemSounds.Beep.Play()
    End Sub
    ''' <summary>
    ''' Starts a single-image coverage scan. The national view does nothing. If the astrocal panel
    ''' is showing, a call only returns to the radar picture and redraws it, so a second call is
    ''' needed to scan. With no station selected, the user gets a prompt instead.
    ''' </summary>
    Private Sub coverage()
        If Citycb.Text = "National - Radar" Then
        Else
            If astrocal.Visible = True Then
                astrocal.Hide()
                RadarPictureBox.Show()
                Call drawradar()
            Else
                If RadarID.Text = "" Then
                    MsgBox("Please select a radar location first.", MsgBoxStyle.Information)
                Else
                    ' HP is swapped for N0R because set_product_color has no legend for HP;
                    ' without this swap the palette would keep whatever the last product set.
                    If rtype = "HP" Then rtype = "N0R"
                    ' Zoom and looping are turned off through their own reset routines before any
                    ' scan state is set.
                    If zoom_cb.Checked = True Then Call zoom_reset()
                    If looping = True Then Call loop_reset()
                    sub1.Text = "Scanning"
                    ' A failure while setting the status text is reported through
                    ' issue_error_message and does not stop the scan.
                    Try
                        status.Text = "Scanning"
                    Catch ex As Exception
                        issue_error_message(ex.Message)
                    End Try
                    Call set_tg_buttons()
                    Call clear_tab1()
                    ' Slot 0 is where DoWork writes and where scan_rb1 reads. The False flag sends
                    ' the completion handler to scan_rb1 rather than to the trend sequence.
                    trendscanning = 0
                    are_we_trend_scanning = False
                    TrendGraph.Text = "Coverage Area"

                    ' The worker reads whatever bitmap radarimage(3) currently holds.
                    ' RunWorkerAsync throws InvalidOperationException if the worker is still busy
                    ' with an earlier scan.
                    BackgroundWorker1.RunWorkerAsync()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts a trend scan over the three newest loop frames. Here rtype is adjusted before the
    ''' station check, and the astrocal panel is not checked. get_scan_loopfiles runs before
    ''' radar_images and available_radar_images are indexed below.
    ''' </summary>
    Private Sub Precip_trend()
        If Citycb.Text = "National - Radar" Then
        Else
            If rtype = "HP" Then rtype = "N0R"
            If RadarID.Text = "" Then
                MsgBox("Please select a radar location first.", MsgBoxStyle.Information)
            Else
                If zoom_cb.Checked = True Then Call zoom_reset()
                If looping = True Then Call loop_reset()

                sub2.Text = "Scanning"
                status.Text = "Preparing"
                TrendGraph.Text = "Coverage Area - Short Term Trend"
                Call set_tg_buttons()
                Call clear_tab1()
                ' Set before the worker starts, so that its completion follows the trend path.
                are_we_trend_scanning = True
                Call get_scan_loopfiles()
                trendscanning = 0

                ' trendscanning is set to 0 before the worker starts, because DoWork writes into
                ' that slot. The scans run oldest to newest, so the first reads the third newest.
                radarimage(3) = radar_images(available_radar_images - 3)
                BackgroundWorker1.RunWorkerAsync()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hides the graph while a scan runs. It resets the graph's buttons so the first back button
    ''' looks pressed and the miles button looks selected, which matches scan_rb1 ending in
    ''' set_tg_values_miles.
    ''' </summary>
    Private Sub set_tg_buttons()
        TrendGraph.Hide()
        TrendGraph.buttonback1.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        TrendGraph.buttonback2.BorderStyle = Windows.Forms.BorderStyle.None
        TrendGraph.buttonback3.BorderStyle = Windows.Forms.BorderStyle.None
        TrendGraph.milesbutton.FlatStyle = Windows.Forms.FlatStyle.Flat
        TrendGraph.kmbutton.FlatStyle = Windows.Forms.FlatStyle.Standard
        TrendGraph.perbutton.FlatStyle = Windows.Forms.FlatStyle.Standard
    End Sub

    ''' <summary>
    ''' Runs off the UI thread. For slot trendscanning, stores the ARGB value of every pixel of
    ''' radarimage(3) in columns 10 to 590 and rows 10 to 540, which leaves a border unread. The
    ''' bitmap must be at least 591 by 541 pixels, or GetPixel throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim a, y As Integer
        Dim c As Color

        a = 1
        y = 1
        For y = 10 To 540
            For a = 10 To 590
                ' The index order is slot, column (a), row (y), the same order scan_rb1 uses. A
                ' pass stores 581 × 531 = 308,511 values.
                radar_array(trendscanning, a, y) = radarimage(3).GetPixel(a, y).ToArgb
            Next
        Next
    End Sub

    ''' <summary>
    ''' Called after each DoWork pass. trendscanning tells which slot was just filled.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If are_we_trend_scanning = False Then
            ' Single-scan path: slot 0 holds the only image, so it is counted directly.
            Call scan_rb1()
        Else
            ' Each step swaps in a newer image and bumps trendscanning before restarting the
            ' worker, because DoWork reads trendscanning to pick its slot. These reads need
            ' available_radar_images of at least 3.
            If trendscanning = 0 Then
                radarimage(3) = radar_images(available_radar_images - 2)
                Call drawradar()
                status.Text = "Scan 2"
                trendscanning = 1
                BackgroundWorker1.RunWorkerAsync()
            ElseIf trendscanning = 1 Then
                radarimage(3) = radar_images(available_radar_images - 1)
                Call drawradar()
                status.Text = "Scan 3"
                trendscanning = 2
                BackgroundWorker1.RunWorkerAsync()
            ElseIf trendscanning = 2 Then
                'on to the next routine
                Call scan_trend()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the ground area, in square miles, of the map extent for the station number in
    ''' RadarIDNum. The width is the distance spanned by 600 pixels of longitude, and the height is
    ''' the distance spanned by 550 pixels of latitude. Each distance uses the haversine formula
    ''' with an Earth radius of 3961 miles. lat and lon mark the top-left corner, and PixelSizes
    ''' gives degrees per pixel. Convert.ToInt16 throws FormatException on non-numeric text. The
    ''' method also sets the shared RadarIndex as a side effect.
    ''' </summary>
    Private Function map_square_miles() As Double
        Dim R As Double = 3961
        Dim dLat1 As Double
        Dim dLat2 As Double
        Dim dLong1 As Double
        Dim dLong2 As Double
        Dim dLat, dLong As Double
        Dim a, c As Double
        Dim dDistanceX, dDistanceY As Double

        RadarIndex = Convert.ToInt16((RadarIDNum.Text))

        dLong1 = (((600 * PixelSizes(RadarIndex)) + lon(RadarIndex)) * Math.PI / 180)
        dLong2 = (lon(RadarIndex) * Math.PI / 180)
        ' The sign of the difference does not matter, because only the square of sin(dLong/2) is
        ' used.
        dLong = System.Math.Abs(dLong2) - System.Math.Abs(dLong1)
        dLat = 0
        ' The width is taken across the middle of the map, 275 pixels south of its top edge.
        dLat1 = (((-275 * PixelSizes(RadarIndex)) + lat(RadarIndex)) * Math.PI / 180)
        dLat2 = dLat1

        ' With dLat = 0, a reduces to cos²(lat)·sin²(dLong/2), the great-circle distance between
        ' two points on the same latitude.
        a = (Math.Sin(dLat / 2) ^ 2) + Math.Cos(dLat1) * Math.Cos(dLat2) * (Math.Sin(dLong / 2) ^ 2)
        c = 2 * Math.Atan2(Math.Sqrt(a), Math.Sqrt(1 - a))
        dDistanceX = R * c
        ' The height runs from the top edge down 550 pixels along a single meridian, so dLong is 0
        ' below.
        dLat1 = (((-550 * PixelSizes(RadarIndex)) + lat(RadarIndex)) * Math.PI / 180)
        dLat2 = (lat(RadarIndex) * Math.PI / 180)
        dLong = 0
        dLat = System.Math.Abs(dLat2) - System.Math.Abs(dLat1)

        a = (Math.Sin(dLat / 2) ^ 2) + Math.Cos(dLat1) * Math.Cos(dLat2) * (Math.Sin(dLong / 2) ^ 2)
        c = 2 * Math.Atan2(Math.Sqrt(a), Math.Sqrt(1 - a))
        dDistanceY = R * c
        ' Example: PixelSizes 0.01, lat 35 and lon -90 give a width of 6° of longitude at 32.25°,
        ' about 3961 × 0.1047 × 0.846 ≈ 351 miles. The height is 5.5°, about 3961 × 0.096 ≈ 380
        ' miles. The area is about 133,000 square miles.
        Return (dDistanceX * dDistanceY)

    End Function
    ''' <summary>
    ''' Repeats map_square_miles step for step with a radius in kilometres. The radius ratio is
    ''' about 1.609, so this result is about 2.59 times the square-mile figure for the same station.
    ''' </summary>
    Private Function map_square_km() As Double
        Dim R As Double = 6374.611584
        Dim dLat1 As Double
        Dim dLat2 As Double
        Dim dLong1 As Double
        Dim dLong2 As Double
        Dim dLat, dLong As Double
        Dim a, c As Double
        Dim dDistanceX, dDistanceY As Double

        RadarIndex = Convert.ToInt16((RadarIDNum.Text))

        dLong1 = (((600 * PixelSizes(RadarIndex)) + lon(RadarIndex)) * Math.PI / 180)
        dLong2 = (lon(RadarIndex) * Math.PI / 180)
        dLong = System.Math.Abs(dLong2) - System.Math.Abs(dLong1)
        dLat = 0
        ' The width is taken across the middle of the map, 275 pixels south of its top edge.
        dLat1 = (((-275 * PixelSizes(RadarIndex)) + lat(RadarIndex)) * Math.PI / 180)
        dLat2 = dLat1

        a = (Math.Sin(dLat / 2) ^ 2) + Math.Cos(dLat1) * Math.Cos(dLat2) * (Math.Sin(dLong / 2) ^ 2)
        c = 2 * Math.Atan2(Math.Sqrt(a), Math.Sqrt(1 - a))
        dDistanceX = R * c
        dLat1 = (((-550 * PixelSizes(RadarIndex)) + lat(RadarIndex)) * Math.PI / 180)
        dLat2 = (lat(RadarIndex) * Math.PI / 180)
        dLong = 0
        dLat = System.Math.Abs(dLat2) - System.Math.Abs(dLat1)

        a = (Math.Sin(dLat / 2) ^ 2) + Math.Cos(dLat1) * Math.Cos(dLat2) * (Math.Sin(dLong / 2) ^ 2)
        c = 2 * Math.Atan2(Math.Sqrt(a), Math.Sqrt(1 - a))
        dDistanceY = R * c
        Return (dDistanceX * dDistanceY)
    End Function
    ''' <summary>
    ''' Sets the legend for N0R and NCR. Bars 1 to 22 take ColorPalette(1) to ColorPalette(22) and
    ''' are labelled 75 down to -30 in steps of 5. scan_rb1 counts pixels equal to
    ''' ColorPalette(1..22), so this order decides which count belongs to which labelled bar. Index
    ''' 0 is set here, but scan_rb1 never compares against it.
    ''' </summary>
    Private Sub set_precip_color()
        TrendGraph.tg_top1.Show() : TrendGraph.tg_top2.Show() : TrendGraph.tg_top3.Show() : TrendGraph.tg_top4.Show() : TrendGraph.tg_top5.Show()
        TrendGraph.units.Left = 515
        ' Entries are ARGB integers in the form Color.ToArgb returns, so they compare directly
        ' with the values DoWork stores in radar_array.
        ColorPalette(0) = 16777215
        ColorPalette(1) = -131587
        ColorPalette(2) = -6794042
        ColorPalette(3) = -524035
        ColorPalette(4) = -4456448
        ColorPalette(5) = -2883584
        ColorPalette(6) = -196608
        ColorPalette(7) = -161024
        ColorPalette(8) = -1721344
        ColorPalette(9) = -133118
        ColorPalette(10) = -16740864
        ColorPalette(11) = -16661247
        ColorPalette(12) = -16581374
        ColorPalette(13) = -16580364
        ColorPalette(14) = -16670732
        ColorPalette(15) = -16455193
        ColorPalette(16) = -10197916
        ColorPalette(17) = -6710938
        ColorPalette(18) = -3355495
        ColorPalette(19) = -10079386
        ColorPalette(20) = -6723943
        ColorPalette(21) = -3368500
        ColorPalette(22) = -3342337

        TrendGraph.tg_graph_title.Text = "Square Miles"
        TrendGraph.tg_top1.Text = "Drizzle / Snow / GC"
        TrendGraph.tg_top2.Text = "Light"
        TrendGraph.tg_top3.Text = "Moderate"
        TrendGraph.tg_top4.Text = "Heavy"
        TrendGraph.tg_top5.Text = "Severe"
        TrendGraph.tg_bottom1.Text = ""
        TrendGraph.tg_bottom2.Text = ""
        TrendGraph.tg_bottom3.Text = ""
        TrendGraph.tg_bottom4.Text = ""
        TrendGraph.tg_bottom5.Text = ""
        TrendGraph.tg_bottom6.Text = ""
        TrendGraph.tg_bottom7.Text = ""
        TrendGraph.GraphBar1.BackColor = Color.FromArgb(ColorPalette(1))
        TrendGraph.GraphBar2.BackColor = Color.FromArgb(ColorPalette(2))
        TrendGraph.GraphBar3.BackColor = Color.FromArgb(ColorPalette(3))
        TrendGraph.GraphBar4.BackColor = Color.FromArgb(ColorPalette(4))
        TrendGraph.GraphBar5.BackColor = Color.FromArgb(ColorPalette(5))
        TrendGraph.GraphBar6.BackColor = Color.FromArgb(ColorPalette(6))
        TrendGraph.GraphBar7.BackColor = Color.FromArgb(ColorPalette(7))
        TrendGraph.GraphBar8.BackColor = Color.FromArgb(ColorPalette(8))
        TrendGraph.GraphBar9.BackColor = Color.FromArgb(ColorPalette(9))
        TrendGraph.GraphBar10.BackColor = Color.FromArgb(ColorPalette(10))
        TrendGraph.GraphBar11.BackColor = Color.FromArgb(ColorPalette(11))
        TrendGraph.GraphBar12.BackColor = Color.FromArgb(ColorPalette(12))
        TrendGraph.GraphBar13.BackColor = Color.FromArgb(ColorPalette(13))
        TrendGraph.GraphBar14.BackColor = Color.FromArgb(ColorPalette(14))
        TrendGraph.GraphBar15.BackColor = Color.FromArgb(ColorPalette(15))
        TrendGraph.GraphBar16.BackColor = Color.FromArgb(ColorPalette(16))
        TrendGraph.GraphBar17.BackColor = Color.FromArgb(ColorPalette(17))
        TrendGraph.GraphBar18.BackColor = Color.FromArgb(ColorPalette(18))
        TrendGraph.GraphBar19.BackColor = Color.FromArgb(ColorPalette(19))
        TrendGraph.GraphBar20.BackColor = Color.FromArgb(ColorPalette(20))
        TrendGraph.GraphBar21.BackColor = Color.FromArgb(ColorPalette(21))
        TrendGraph.GraphBar22.BackColor = Color.FromArgb(ColorPalette(22))
        TrendGraph.GraphBar1.Text = "75"
        TrendGraph.GraphBar2.Text = "70"
        TrendGraph.GraphBar3.Text = "65"
        TrendGraph.GraphBar4.Text = "60"
        TrendGraph.GraphBar5.Text = "55"
        TrendGraph.GraphBar6.Text = "50"
        TrendGraph.GraphBar7.Text = "45"
        TrendGraph.GraphBar8.Text = "40"
        TrendGraph.GraphBar9.Text = "35"
        TrendGraph.GraphBar10.Text = "30"
        TrendGraph.GraphBar11.Text = "25"
        TrendGraph.GraphBar12.Text = "20"
        TrendGraph.GraphBar13.Text = "15"
        TrendGraph.GraphBar14.Text = "10"
        TrendGraph.GraphBar15.Text = "5"
        TrendGraph.GraphBar16.Text = "0"
        TrendGraph.GraphBar17.Text = "-5"
        TrendGraph.GraphBar18.Text = "-10"
        TrendGraph.GraphBar19.Text = "-15"
        TrendGraph.GraphBar20.Text = "-20"
        TrendGraph.GraphBar21.Text = "-25"
        TrendGraph.GraphBar22.Text = "-30"
        TrendGraph.units.Text = "DbZ"
    End Sub
    ''' <summary>
    ''' Sets the legend for N0S and N0V. Only bars 8 to 22 carry labels. Slots 1 to 7 and 23 all get
    ''' 1. scan_rb1 stops at the first match, so any pixel equal to that value counts in rlcount(1)
    ''' only. ColorPalette(0) keeps whatever a previous legend set.
    ''' </summary>
    Private Sub set_velocity_color()
        TrendGraph.tg_top1.Hide() : TrendGraph.tg_top2.Hide() : TrendGraph.tg_top3.Hide() : TrendGraph.tg_top4.Hide() : TrendGraph.tg_top5.Hide()
        TrendGraph.units.Left = 360
        ColorPalette(1) = 1
        ColorPalette(2) = 1
        ColorPalette(3) = 1
        ColorPalette(4) = 1
        ColorPalette(5) = 1
        ColorPalette(6) = 1
        ColorPalette(7) = 1
        ColorPalette(8) = -7339872
        ColorPalette(9) = -131072
        ColorPalette(10) = -1114112
        ColorPalette(11) = -2621440
        ColorPalette(12) = -4653056
        ColorPalette(13) = -6160384
        ColorPalette(14) = -7798784
        ColorPalette(15) = -6785161
        ColorPalette(16) = -8611973
        ColorPalette(17) = -16485886
        ColorPalette(18) = -16347389
        ColorPalette(19) = -16274428
        ColorPalette(20) = -16661247
        ColorPalette(21) = -16653311
        ColorPalette(22) = -16581630
        ColorPalette(23) = 1
        TrendGraph.tg_graph_title.Text = ""
        TrendGraph.tg_top1.Text = ""
        TrendGraph.tg_top2.Text = ""
        TrendGraph.tg_top3.Text = ""
        TrendGraph.tg_top4.Text = "Toward"
        TrendGraph.tg_top5.Text = "Away"
        TrendGraph.GraphBar1.Text = ""
        TrendGraph.GraphBar2.Text = ""
        TrendGraph.GraphBar3.Text = ""
        TrendGraph.GraphBar4.Text = ""
        TrendGraph.GraphBar5.Text = ""
        TrendGraph.GraphBar6.Text = ""
        TrendGraph.GraphBar7.Text = ""
        TrendGraph.GraphBar8.Text = "ND"
        TrendGraph.GraphBar9.Text = "50"
        TrendGraph.GraphBar10.Text = "40"
        TrendGraph.GraphBar11.Text = "30"
        TrendGraph.GraphBar12.Text = "22"
        TrendGraph.GraphBar13.Text = "10"
        TrendGraph.GraphBar14.Text = "05"
        TrendGraph.GraphBar15.Text = "+0"
        TrendGraph.GraphBar16.Text = "-0"
        TrendGraph.GraphBar17.Text = "-05"
        TrendGraph.GraphBar18.Text = "-10"
        TrendGraph.GraphBar19.Text = "-22"
        TrendGraph.GraphBar20.Text = "-30"
        TrendGraph.GraphBar21.Text = "-40"
        TrendGraph.GraphBar22.Text = "-50"
        TrendGraph.units.Text = "Knots"
    End Sub
    ''' <summary>
    ''' Sets the legend for the rainfall-family products. Slots 8 to 22 get the same colors as slots
    ''' 1 to 15 of the precipitation legend, so the first seven bars stay empty. Bar labels and
    ''' units depend on rtype. For any rtype not listed below, only the palette changes.
    ''' tg_graph_title is not touched here.
    ''' </summary>
    Private Sub set_rainfall_color()
        TrendGraph.tg_top1.Hide() : TrendGraph.tg_top2.Hide() : TrendGraph.tg_top3.Hide() : TrendGraph.tg_top4.Hide() : TrendGraph.tg_top5.Hide()
        TrendGraph.units.Left = 360
        ColorPalette(1) = 1
        ColorPalette(2) = 1
        ColorPalette(3) = 1
        ColorPalette(4) = 1
        ColorPalette(5) = 1
        ColorPalette(6) = 1
        ColorPalette(7) = 1

        ColorPalette(8) = -131587
        ColorPalette(9) = -6794042
        ColorPalette(10) = -524035
        ColorPalette(11) = -4456448
        ColorPalette(12) = -2883584
        ColorPalette(13) = -196608
        ColorPalette(14) = -161024
        ColorPalette(15) = -1721344
        ColorPalette(16) = -133118
        ColorPalette(17) = -16740864
        ColorPalette(18) = -16661247
        ColorPalette(19) = -16581374
        ColorPalette(20) = -16580364
        ColorPalette(21) = -16670732
        ColorPalette(22) = -16455193
        ColorPalette(23) = 1

        If rtype = "N1P" Then
            TrendGraph.GraphBar1.Text = ""
            TrendGraph.GraphBar2.Text = ""
            TrendGraph.GraphBar3.Text = ""
            TrendGraph.GraphBar4.Text = ""
            TrendGraph.GraphBar5.Text = ""
            TrendGraph.GraphBar6.Text = ""
            TrendGraph.GraphBar7.Text = ""
            TrendGraph.GraphBar8.Text = "8.0"
            TrendGraph.GraphBar9.Text = "6.0"
            TrendGraph.GraphBar10.Text = "4.0"
            TrendGraph.GraphBar11.Text = "3.0"
            TrendGraph.GraphBar12.Text = "2.5"
            TrendGraph.GraphBar13.Text = "2.0"
            TrendGraph.GraphBar14.Text = "1.7"
            TrendGraph.GraphBar15.Text = "1.5"
            TrendGraph.GraphBar16.Text = "1.2"
            TrendGraph.GraphBar17.Text = "1.0"
            TrendGraph.GraphBar18.Text = ".75"
            TrendGraph.GraphBar19.Text = ".50 "
            TrendGraph.GraphBar20.Text = ".25"
            TrendGraph.GraphBar21.Text = ".01"
            TrendGraph.GraphBar22.Text = "Tr"
            TrendGraph.units.Text = "Inches"
        End If
        If rtype = "NTP" Then
            TrendGraph.GraphBar1.Text = ""
            TrendGraph.GraphBar2.Text = ""
            TrendGraph.GraphBar3.Text = ""
            TrendGraph.GraphBar4.Text = ""
            TrendGraph.GraphBar5.Text = ""
            TrendGraph.GraphBar6.Text = ""
            TrendGraph.GraphBar7.Text = ""
            TrendGraph.GraphBar8.Text = "15"
            TrendGraph.GraphBar9.Text = "12"
            TrendGraph.GraphBar10.Text = "10"
            TrendGraph.GraphBar11.Text = "8.0"
            TrendGraph.GraphBar12.Text = "6.0"
            TrendGraph.GraphBar13.Text = "5.0"
            TrendGraph.GraphBar14.Text = "4.0"
            TrendGraph.GraphBar15.Text = "3.0"
            TrendGraph.GraphBar16.Text = "2.5"
            TrendGraph.GraphBar17.Text = "2.0"
            TrendGraph.GraphBar18.Text = "1.5"
            TrendGraph.GraphBar19.Text = "1.0"
            TrendGraph.GraphBar20.Text = ".50"
            TrendGraph.GraphBar21.Text = ".01"
            TrendGraph.GraphBar22.Text = "Tr"
            TrendGraph.units.Text = "Inches"
        End If
        If rtype = "NET" Then
            TrendGraph.GraphBar1.Text = ""
            TrendGraph.GraphBar2.Text = ""
            TrendGraph.GraphBar3.Text = ""
            TrendGraph.GraphBar4.Text = ""
            TrendGraph.GraphBar5.Text = ""
            TrendGraph.GraphBar6.Text = ""
            TrendGraph.GraphBar7.Text = ""
            TrendGraph.GraphBar8.Text = "70"
            TrendGraph.GraphBar9.Text = "65"
            TrendGraph.GraphBar10.Text = "60"
            TrendGraph.GraphBar11.Text = "55"
            TrendGraph.GraphBar12.Text = "50"
            TrendGraph.GraphBar13.Text = "45"
            TrendGraph.GraphBar14.Text = "40"
            TrendGraph.GraphBar15.Text = "35"
            TrendGraph.GraphBar16.Text = "30"
            TrendGraph.GraphBar17.Text = "25"
            TrendGraph.GraphBar18.Text = "20"
            TrendGraph.GraphBar19.Text = "15"
            TrendGraph.GraphBar20.Text = "10"
            TrendGraph.GraphBar21.Text = "5"
            TrendGraph.GraphBar22.Text = "1"
            TrendGraph.units.Text = "Thousand Feet"
        End If
        If rtype = "NVL" Then
            TrendGraph.GraphBar1.Text = ""
            TrendGraph.GraphBar2.Text = ""
            TrendGraph.GraphBar3.Text = ""
            TrendGraph.GraphBar4.Text = ""
            TrendGraph.GraphBar5.Text = ""
            TrendGraph.GraphBar6.Text = ""
            TrendGraph.GraphBar7.Text = ""
            TrendGraph.GraphBar8.Text = "70"
            TrendGraph.GraphBar9.Text = "65"
            TrendGraph.GraphBar10.Text = "60"
            TrendGraph.GraphBar11.Text = "55"
            TrendGraph.GraphBar12.Text = "50"
            TrendGraph.GraphBar13.Text = "45"
            TrendGraph.GraphBar14.Text = "40"
            TrendGraph.GraphBar15.Text = "35"
            TrendGraph.GraphBar16.Text = "30"
            TrendGraph.GraphBar17.Text = "25"
            TrendGraph.GraphBar18.Text = "20"
            TrendGraph.GraphBar19.Text = "15"
            TrendGraph.GraphBar20.Text = "10"
            TrendGraph.GraphBar21.Text = "5"
            TrendGraph.GraphBar22.Text = "1"
            TrendGraph.units.Text = "Kilograms"
        End If

    End Sub
    ''' <summary>
    ''' Chooses a legend from rtype. At most one check can match, because rtype holds one value. For
    ''' types not listed, ColorPalette and the labels keep whatever the last legend set.
    ''' </summary>
    Private Sub set_product_color()
        If rtype = "N0R" Or rtype = "NCR" Then Call set_precip_color()
        If rtype = "N0S" Or rtype = "N0V" Then Call set_velocity_color()
        If rtype = "N1P" Or rtype = "NTP" Or rtype = "NET" Or rtype = "NVL" Then Call set_rainfall_color()
    End Sub
    ''' <summary>
    ''' Counts how many pixels in slot 0 match each legend color. rlcount(1..35) is cleared first.
    ''' Each pixel is then tested against ColorPalette(1) to ColorPalette(22) in order, and only the
    ''' first match is counted. Pixels matching none are not counted anywhere. c starts at 0 as a
    ''' local Integer and ends as the total of matched pixels, which is stored in rlcount(23).
    ''' </summary>
    Private Sub scan_rb1()
        Dim x, y, c, a, q As Integer

        Call drawradar()

        ' Must run before the loops, because it fills the ColorPalette values they compare
        ' against.
        Call set_product_color()

        status.Text = "Evaluating"

        y = 1
        Do While y <= 35
            rlcount(y) = 0
            y = y + 1
        Loop

        ' Covers the same columns 10 to 590 and rows 10 to 540 that DoWork filled, so each stored
        ' value is tested exactly once. A pixel equal to ColorPalette(4), for example, adds one to
        ' rlcount(4) and one to c.
        For x = 10 To 590
            For a = 10 To 540
                For y = 1 To 22
                    If radar_array(0, x, a) = ColorPalette(y) Then
                        rlcount(y) = rlcount(y) + 1
                        c = c + 1
                        Exit For
                    End If
                Next
            Next
        Next
        rlcount(23) = c

        ' Hands the counts to the graph in miles, which matches the default unit button that
        ' set_tg_buttons selected.
        Call set_tg_values_miles()
    End Sub

End Class
