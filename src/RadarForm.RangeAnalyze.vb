' Works out how far radar echoes lie from a point and reads scan values for the radar form. range
' turns the home latitude and longitude into a pixel on the current scan and passes it to
' range_finder. range_finder walks radarimage(3), maps each palette colour to a level from 1 to
' 22, measures each echo with range_distance, then draws a distance strip into RangeWindow and
' fills in the nearest-distance labels. analyze downloads six products into loopimage(1) to
' loopimage(6), and analyze_readout reads values from them under the pointer. The shared rtype and
' RadarIndex are changed along the way; analyze and analyze_readout put rtype back before they
' return.
Imports System.Runtime.InteropServices
Imports System.IO

Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the trend tab: loop_reset runs first, then radar_array scans 0 to 2 are zeroed, every
    ''' TrendGraph readout is blanked, the top legend boxes return to DimGray and the bottom ones
    ''' are hidden.
    ''' </summary>
    Private Sub clear_tab1()
        loop_reset()
        Dim y, x, scan As Int32
        x = 1
        y = 1
        scan = 0
        ' Clears scans 0 to 2 over x 1 to 600 and y 1 to 550.
        For scan = 0 To 2
            For y = 1 To 550
                For x = 1 To 600
                    radar_array(scan, x, y) = 0
                Next
            Next
        Next
        TrendGraph.percoverage1.Text = ""
        TrendGraph.percoverage2.Text = ""
        TrendGraph.percoverage3.Text = ""
        TrendGraph.percoverage4.Text = ""
        TrendGraph.percoverage5.Text = ""
        TrendGraph.percoverage6.Text = ""
        TrendGraph.percoverage7.Text = ""
        TrendGraph.percoverage8.Text = ""
        TrendGraph.percoverage9.Text = ""
        TrendGraph.percoverage10.Text = ""
        TrendGraph.percoverage11.Text = ""
        TrendGraph.percoverage12.Text = ""
        TrendGraph.percoverage13.Text = ""
        TrendGraph.percoverage14.Text = ""
        TrendGraph.percoverage15.Text = ""
        TrendGraph.percoverage16.Text = ""
        TrendGraph.percoverage17.Text = ""
        TrendGraph.percoverage18.Text = ""
        TrendGraph.percoverage19.Text = ""
        TrendGraph.percoverage20.Text = ""
        TrendGraph.percoverage21.Text = ""
        TrendGraph.percoverage22.Text = ""
        TrendGraph.percoverage23.Text = ""
        TrendGraph.tab1_clear.Text = ""
        TrendGraph.tg_totalrainper.Text = ""
        TrendGraph.tab1_coverage.Text = ""
        TrendGraph.tab1_coveragelabel.Hide()
        TrendGraph.tab1_totalsquaremiles.Text = ""
        TrendGraph.tab1_totalrain.Text = ""
        TrendGraph.tg_graph_title.Text = ""
        TrendGraph.tg_top1.Text = ""
        TrendGraph.tg_top2.Text = ""
        TrendGraph.tg_top3.Text = ""
        TrendGraph.tg_top4.Text = ""
        TrendGraph.tg_top5.Text = ""
        TrendGraph.tg_bottom1.Text = ""
        TrendGraph.tg_bottom2.Text = ""
        TrendGraph.tg_bottom3.Text = ""
        TrendGraph.tg_bottom4.Text = ""
        TrendGraph.tg_bottom5.Text = ""
        TrendGraph.tg_bottom6.Text = ""
        TrendGraph.tg_bottom7.Text = ""
        ' Top boxes stay visible but greyed; bottom boxes are hidden until they are filled again.
        TrendGraph.tg_top1.BackColor = Color.DimGray
        TrendGraph.tg_top2.BackColor = Color.DimGray
        TrendGraph.tg_top3.BackColor = Color.DimGray
        TrendGraph.tg_top4.BackColor = Color.DimGray
        TrendGraph.tg_top5.BackColor = Color.DimGray
        TrendGraph.tg_bottom1.Hide()
        TrendGraph.tg_bottom2.Hide()
        TrendGraph.tg_bottom3.Hide()
        TrendGraph.tg_bottom4.Hide()
        TrendGraph.tg_bottom5.Hide()
        TrendGraph.tg_bottom6.Hide()
        TrendGraph.tg_bottom7.Hide()
    End Sub

    ''' <summary>
    ''' Has no effect on the national view, which has no single site whose pixel grid could be used.
    ''' </summary>
    Private Sub range()
        If Citycb.Text = "National - Radar" Then Exit Sub
        Dim xspot, yspot As Integer
        ' HP is swapped for N0R before the pixel is located, so rtype is never left as HP after
        ' this call.
        If rtype = "HP" Then rtype = "N0R"
        RadarIndex = Convert.ToInt16(RadarIDNum.Text)
        ' Degrees are turned into pixels by dividing by the site's pixel size; the latitude
        ' divisor is negative because rows grow southward. For example, home 1 degree south of
        ' lat(RadarIndex) with a pixel size of 0.01 gives (-1)/(-0.01) = 100, then 100 - 15 = 85.
        yspot = CInt(-15 + ((homelat - lat(RadarIndex)) / -PixelSizes(RadarIndex)))
        xspot = CInt(-15 + ((homelon - lon(RadarIndex)) / PixelSizes(RadarIndex)))
        ' A point off the 600 x 550 scan falls back to its centre, 300 and 275.
        If yspot < 0 Or yspot > 550 Then yspot = 275
        If xspot < 0 Or xspot > 600 Then xspot = 300
        range_finder(xspot, yspot)
    End Sub

    ''' <summary>
    ''' xspot and yspot are a pixel on the 600 x 550 scan. Each of the three distances starts at 200
    ''' and only shrinks when a matching echo is nearer, so a value still at 200 means none was
    ''' found closer.
    ''' </summary>
    Private Sub range_finder(ByVal xspot As Int32, ByVal yspot As Int32)
        Dim mapBitmap, workingrange As Bitmap
        Dim newgraph, szgraph As Graphics
        Dim closest, closestbox, closestrainbox, pixelnum As Int32
        Dim pixeldistance As Double
        Dim chartpenring As Pen
        Dim i As Int32
        Dim xanalyze, yanalyze As Int32
        Dim convpixelint, helperpixelint As Double, defaultboxpixelnum As Int32
        Dim convertpixel As Double
        Dim plotdistance As Object
        closest = 200
        closestbox = 200
        closestrainbox = 200
        rtype = "N0R"
        i = 1
        Dim zoomval As Double
        ' zoombar is read as a percent. For example, 200 gives zoomval 2, so the range labels read
        ' 25, 50 and 75 miles.
        If zoom_cb.Checked = True Then zoomval = ZoomWindow.zoombar.Value / 100 Else zoomval = 1
        RangeWindow.range2.Text = "| " & Format(50 / zoomval, "##") & " Miles"
        RangeWindow.range3.Text = "| " & Format(100 / zoomval, "###") & " Miles"
        RangeWindow.range4.Text = "| " & Format(150 / zoomval, "###") & " Miles"

        ' Pixels are read from this copy of radarimage(3), which is disposed once the scan is
        ' done.
        workingrange = New Bitmap(radarimage(3))
        RangeWindow.Show()
        RangeWindow.rg_pb.Hide()
        set_precip_color()
        convpixelint = 1
        helperpixelint = 1
        RadarIndex = Convert.ToInt16(RadarIDNum.Text)
        ' Turns the pixel back into degrees with the same mapping range_distance uses.
        RangeWindow.Text = "Precipitation Range for Latitude: " & (Format((-yspot * PixelSizes(RadarIndex)) + lat(RadarIndex), "###.####0") & "   Longitude: ") & Format((xspot * PixelSizes(RadarIndex)) + lon(RadarIndex), "###.####0")
        ' The strip is drawn offscreen and only handed to rg_pb at the end.
        mapBitmap = New Bitmap(700, 250)
        newgraph = Graphics.FromImage(mapBitmap)
        'Code for drawing measurement lines 
        pixeldistance = range_distance(600, 0) / 600
        RangeWindow.rg_linesize.Text = Format(0.25 / zoomval, "0.##0") & " Miles"
        ' The strip places a distance d at x = d * 4 * zoomval + 20, as done further down. Short
        ' ticks here step 10 * 4 * zoomval pixels, which is 10 miles at any zoom; the long ticks
        ' below mark 0, 50, 100 and 150 miles.
        For defaultboxpixelnum = 0 To 20
            Dim tickhelper As Int32
            tickhelper = CInt((10 * defaultboxpixelnum * (4 * zoomval)) + 20)
            chartpenring = New Pen(Color.Black, 1)
            szgraph = RangeWindow.CreateGraphics()
            newgraph.DrawLine(chartpenring, tickhelper, 140, tickhelper, 130)
            szgraph.Dispose()
            chartpenring.Dispose()
        Next defaultboxpixelnum
        For defaultboxpixelnum = 0 To 3
            Dim ticklong As Int32
            ticklong = CInt((50 * defaultboxpixelnum * (4 * zoomval)) + 20)
            Dim pendouble As Pen
            pendouble = New Pen(Color.Black, 1)
            Dim tgdraw As Graphics
            tgdraw = RangeWindow.CreateGraphics()
            newgraph.DrawLine(pendouble, ticklong, 160, ticklong, 125)
            tgdraw.Dispose()
            pendouble.Dispose()
        Next defaultboxpixelnum

        '***********************End drawing measurement lines
        'Graph Variables
        Dim graph_close_array(22, 800) As Int32
        ' A 10-pixel border on each edge of the scan is never examined.
        For convpixelint = 10 To 590
            For helperpixelint = 10 To 540
                Dim pucolor As Color = workingrange.GetPixel(convpixelint, helperpixelint)
                pixelnum = pucolor.ToArgb
                ' Pixels with either of these two ARGB values are skipped outright; all others go
                ' to the palette match below.
                If pixelnum <> 16777215 And pixelnum <> 0 Then
                    ' Maps each palette colour to a code from 1 to 22; the trailing numbers are
                    ' the levels from the palette legend. Any other colour carries no echo and
                    ' is skipped.
                    Select Case pixelnum
                        Case -131587
                            pixelnum = 1 '>20 (5)
                        Case -6794042
                            pixelnum = 2 '>30 (6)
                        Case -524035
                            pixelnum = 3 '>35 (7)
                        Case -4456448
                            pixelnum = 4 '>40 (8)
                        Case -2883584
                            pixelnum = 5 '>45 (9)
                        Case -196608
                            pixelnum = 6 '>-10 (10)
                        Case -161024
                            pixelnum = 7 '>-5 (11)
                        Case -1721344
                            pixelnum = 8 '>5   (14)
                        Case -133118
                            pixelnum = 9 '>10  (15)
                        Case -16740864
                            pixelnum = 10 '>15 (16)
                        Case -16661247
                            pixelnum = 11 '>20 (17)
                        Case -16581374
                            pixelnum = 12 '>25  (18)
                        Case -16580364
                            pixelnum = 13 '>30  (19)
                        Case -16670732
                            pixelnum = 14 '>35  (20)
                        Case -16455193
                            pixelnum = 15 '>40  (21)
                        Case -10197916
                            pixelnum = 16 '>45  (22)
                        Case -6710938
                            pixelnum = 17 '>50  (23)
                        Case -3355495
                            pixelnum = 18 '>55  (24)
                        Case -10079386
                            pixelnum = 19 '>60 (25)
                        Case -6723943
                            pixelnum = 20 '>65  (26)
                        Case -3368500
                            pixelnum = 21 '>70 (27)
                        Case -3342337
                            pixelnum = 22 '>75 (28)
                        Case Else
                            Continue For
                    End Select
                    ' The offset in pixels from the point, taken as absolute values and turned
                    ' into miles by range_distance.
                    xanalyze = Math.Abs(xspot - convpixelint)
                    yanalyze = Math.Abs(yspot - helperpixelint)
                    convertpixel = range_distance(xanalyze, yanalyze)
                    ' The levels are nested: closest counts levels 1 to 5, closestbox 1 to 8 and
                    ' closestrainbox 1 to 12, so closest is never less than closestbox. CInt
                    ' rounds the distance.
                    If pixelnum < 6 And convertpixel < closest Then closest = CInt(convertpixel)
                    If pixelnum < 9 And convertpixel < closestbox Then closestbox = CInt(convertpixel)
                    If pixelnum < 13 And convertpixel < closestrainbox Then closestrainbox = CInt(convertpixel)
                    ' Miles become a strip column. For example, 30 miles at zoom 1 gives 30 * 4 +
                    ' 20 = 140. Columns of 800 or more are dropped, which at zoom 1 means echoes
                    ' beyond 195 miles.
                    defaultboxpixelnum = CInt(Math.Round(convertpixel * (4 * zoomval) + 20))
                    If defaultboxpixelnum < 800 Then graph_close_array(pixelnum, defaultboxpixelnum) = 1
                End If
            Next helperpixelint
        Next convpixelint
        workingrange.Dispose()
        'Loop to draw storm ring map for each plot point.
        For pixelnum = 1 To 22
            chartpenring = New Pen(Color.FromArgb(ColorPalette(pixelnum)), 1)
            szgraph = RangeWindow.CreateGraphics()
            For plotdistance = 1 To 800
                If graph_close_array(pixelnum, CInt(plotdistance)) = 1 Then
                    newgraph.DrawLine(chartpenring, plotdistance, 120, plotdistance, CInt(120 - ((22 - pixelnum) * 4)))
                    szgraph.DrawLine(chartpenring, plotdistance, 120, plotdistance, CInt(120 - ((22 - pixelnum) * 4)))
                End If
            Next plotdistance
            szgraph.Dispose()
            chartpenring.Dispose()
        Next pixelnum
        newgraph.Dispose()
        ' The old strip image is disposed before it is replaced so its GDI memory is freed.
        If RangeWindow.rg_pb.Image IsNot Nothing Then RangeWindow.rg_pb.Image.Dispose()
        RangeWindow.rg_pb.Image = mapBitmap
        RangeWindow.rg_pb.Show()
        ' Colour bands for closest: over 100 is Green, 76 to 100 GreenYellow, 51 to 75 Yellow, 26
        ' to 50 OrangeRed and 25 or less Red. The "none" case of 200 shows Green.
        If closest = 200 Then RangeWindow.storm_distance.Text = "None within 200 Miles" Else RangeWindow.storm_distance.Text = Convert.ToString(closest) & " Miles"
        If closest > 100 Then RangeWindow.storm_distance.ForeColor = Color.Green
        If closest < 101 And closest > 75 Then RangeWindow.storm_distance.ForeColor = Color.GreenYellow
        If closest < 76 And closest > 50 Then RangeWindow.storm_distance.ForeColor = Color.Yellow
        If closest < 51 And closest > 25 Then RangeWindow.storm_distance.ForeColor = Color.OrangeRed
        If closest < 26 Then RangeWindow.storm_distance.ForeColor = Color.Red
        ' The heavy bands stop at OrangeRed, which covers everything at 50 miles or less.
        If closestbox = 200 Then RangeWindow.heavy_distance.Text = "None within 200 Miles" Else RangeWindow.heavy_distance.Text = Convert.ToString(closestbox) & " Miles"
        If closestbox > 100 Then RangeWindow.heavy_distance.ForeColor = Color.Green
        If closestbox < 101 And closestbox > 75 Then RangeWindow.heavy_distance.ForeColor = Color.GreenYellow
        If closestbox < 76 And closestbox > 50 Then RangeWindow.heavy_distance.ForeColor = Color.Yellow
        If closestbox < 51 Then RangeWindow.heavy_distance.ForeColor = Color.OrangeRed
        ' The rain bands stop at Yellow, which covers everything at 75 miles or less.
        If closestrainbox = 200 Then RangeWindow.rain_distance.Text = "None within 200 Miles" Else RangeWindow.rain_distance.Text = Convert.ToString(closestrainbox) & " Miles"
        If closestrainbox > 100 Then RangeWindow.rain_distance.ForeColor = Color.Green
        If closestrainbox < 101 And closestrainbox > 75 Then RangeWindow.rain_distance.ForeColor = Color.GreenYellow
        If closestrainbox < 76 Then RangeWindow.rain_distance.ForeColor = Color.Yellow
        status.Text = "Ready"

    End Sub 'range_finder

    ''' <summary>
    ''' Returns the great-circle distance between the scan's top-left corner and the point x pixels
    ''' east and y pixels south of it; range_finder reads the result as miles. An offset of (0, 0)
    ''' gives 0. RadarIndex is reloaded from RadarIDNum on every call.
    ''' </summary>
    Private Function range_distance(ByVal x As Double, ByVal y As Double)
        ' x and y is in pixels
        RadarIndex = Convert.ToInt16(RadarIDNum.Text)
        Dim a, c, fi1, lamda1, fi2, lamda2, dLat, dLon, dist As Double
        fi1 = lat(RadarIndex) * Math.PI / 180
        lamda1 = lon(RadarIndex) * Math.PI / 180
        ' y is negated because image rows run southward while latitude grows northward.
        fi2 = (-y * PixelSizes(RadarIndex) + lat(RadarIndex)) * Math.PI / 180
        lamda2 = (x * PixelSizes(RadarIndex) + lon(RadarIndex)) * Math.PI / 180
        dLon = Math.Abs(lamda2) - Math.Abs(lamda1)
        dLat = Math.Abs(fi2) - Math.Abs(fi1)
        a = Math.Pow(Math.Sin(dLat / 2), 2) + Math.Cos(fi1) * Math.Cos(fi2) * Math.Pow(Math.Sin(dLon / 2), 2)
        c = 2 * Math.Atan2(Math.Sqrt(a), Math.Sqrt(1 - a))
        dist = 3961 * c

        Return dist
        ' Haversine formula used for calculating the distance between two points (lat, lon)
        ' using the radian version
    End Function


    ''' <summary>
    ''' A 1 x 1 bitmap takes the place of the strip, after the old image is disposed, before the
    ''' window is hidden.
    ''' </summary>
    Private Sub range_clean()
        Dim mapBitmap As Bitmap
        mapBitmap = New Bitmap(1, 1)
        If RangeWindow.rg_pb.Image IsNot Nothing Then RangeWindow.rg_pb.Image.Dispose()
        RangeWindow.rg_pb.Image = mapBitmap
        RangeWindow.storm_distance.Text = ""
        RangeWindow.rg_linesize.Text = ""
        RangeWindow.Text = ""
        RangeWindow.Hide()
    End Sub

    ''' <summary>
    ''' rtype is saved first because the download loop overwrites it for each product, and it is put
    ''' back at the end.
    ''' </summary>
    Private Sub analyze()
        Dim save_type As String
        save_type = rtype
        If Citycb.Text = "National - Radar" Then Exit Sub
        ' An Aquamarine sub4 means the scene is cleared and no scans are downloaded.
        If sub4.BackColor = Color.Aquamarine Then
            scene_clean()
        Else
            '******************If overlay images selected and radar site changes, then the single image must match to be displayed. E.g.  50 mile
            'If radar change then use single image for radar site until zoom, overlay, or toggle scans is selected.
            check_for_radar_overlay_images()
            Dim scan As Int32
            ' The six products come in a fixed order that matches the products array and the tab2
            ' labels in analyze_readout.
            For scan = 1 To 6
                status.Text = "Scan " & Convert.ToString(scan)
                Select Case scan
                    Case 1
                        rtype = "NCR"

                    Case 2
                        rtype = "N0S"

                    Case 3
                        rtype = "N1P"

                    Case 4
                        rtype = "NTP"

                    Case 5
                        rtype = "NET"

                    Case 6
                        rtype = "NVL"
                End Select

                ' filename is the local file prefix for this site and product; sourcename is the
                ' image URL on the public weather.gov radar site.
                filename = path & "local/" & RadarID.Text & "_" & rtype & "_"
                sourcename = "http://radar.weather.gov/ridge/RadarImg/" & rtype & "/" & RadarID.Text & "_" & rtype & "_0.gif"
                ' If the download or load throws, blank.gif fills the slot, so analyze_readout
                ' still finds an image to read.
                Try
                    loopimage(scan) = CType(Bitmap.FromFile(radar_helper.get_nws_image(filename, ".gif", sourcename, CityLabel1.Text & " " & rtype & " Radar Image", True)), Bitmap)
                Catch ex As Exception
                    loopimage(scan) = CType(Bitmap.FromFile(path & "images/blank.gif"), Bitmap)
                End Try
            Next scan
            ProgressBar1.Hide()
            downloadtext.Hide()
            dlpanel.Hide()
            cancel_bt.Hide()

            status.Text = "Ready"
            ' The six readout labels are stacked 20 pixels apart, starting at 355.
            tab2_label1.Top = 355
            tab2_label2.Top = 375
            tab2_label3.Top = 395
            tab2_label4.Top = 415
            tab2_label5.Top = 435
            tab2_label6.Top = 455
            tab2_label1.ForeColor = Color.LightSkyBlue
            tab2_label1.Show()
            tab2_label2.Show()
            tab2_label3.Show()
            tab2_label4.Show()
            tab2_label5.Show()
            tab2_label6.Show()
        End If
        rtype = save_type

    End Sub

    ''' <summary>
    ''' While Analyze is on, writes each scan's product and its value under the pointer into
    ''' tab2_label1 to tab2_label6, read through the palette set_product_color picks for that product, as scan_rb1 does. A
    ''' colour in no palette shows the product alone.
    ''' </summary>
    Private Sub analyze_readout()
        Dim save_type As String = rtype
        Dim products() As String = {"NCR", "N0S", "N1P", "NTP", "NET", "NVL"}
        Dim labels() As Label = {tab2_label1, tab2_label2, tab2_label3, tab2_label4, tab2_label5, tab2_label6}
        ' The pointer's pixel on the unzoomed 600 x 550 scan.
        Dim x As Integer = (xmouse - xpos) * 600 / _zoomWidth
        Dim y As Integer = (ymouse - ypos) * 550 / _zoomHeight
        For scan As Integer = 1 To 6
            rtype = products(scan - 1)
            ' Loads the palette for the product just set in rtype, so the match below compares
            ' against that product's colours.
            Call set_product_color()
            labels(scan - 1).Text = rtype
            ' The bounds come from each loaded image, so a pointer outside it leaves the bare
            ' product name.
            If x >= 0 AndAlso y >= 0 AndAlso x < loopimage(scan).Width AndAlso y < loopimage(scan).Height Then
                Dim c As Integer = loopimage(scan).GetPixel(x, y).ToArgb
                For level As Integer = 1 To 22
                    If ColorPalette(level) = c Then
                        ' The first control named "b" plus the level gives the legend text, and
                        ' TrendGraph.units adds the unit.
                        labels(scan - 1).Text = rtype & ": " & TrendGraph.Controls.Find("b" & level, True)(0).Text & " " & TrendGraph.units.Text
                        Exit For
                    End If
                Next
            End If
        Next
        ' rtype is put back so the product shown before the readout is unchanged.
        rtype = save_type
    End Sub


End Class
