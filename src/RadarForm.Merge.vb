' Builds a composite radar picture from the selected site's image and those of up to five
' neighbouring sites within 400 miles, then layers it with the form's map overlays and shows it in
' RadarPictureBox. merge_images ranks sites by great-circle distance, loads or downloads each
' site's latest image for the current product, and shifts each onto the selected site's pixel
' grid. With raw set, the shifted images are stacked directly. Otherwise each image first goes
' through ground_clutter and the sites are combined pixel by pixel through palette indexes.
' ground_clutter is fed through the shared slots radarimage(3) and gc_radar_images(0), whose
' earlier contents are put back on both the error path and the normal exit. RadarIndex and
' RadarID.Text are also borrowed as working state and reset to the selected site afterwards.
Imports Microsoft.VisualBasic.FileIO

Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RadarIDNum.Text must parse as an Int16 site number; if it does not, the conversion throws
    ''' and the catch block below restores state and leaves the method.
    ''' </summary>
    Private Sub merge_images(ByVal raw As Boolean)
        Dim finalImage As Bitmap
        Dim mergedImage As New Bitmap(601, 551)
        Dim finalGraphics As Graphics
        Dim savedGcImage As New Bitmap(601, 551)
        Dim savedRadarImage As New Bitmap(601, 551)
        ' These slots are overwritten for each site passed to ground_clutter, so their current
        ' contents are held here and put back at the end and in the error handler.
        savedGcImage = gc_radar_images(0)
        savedRadarImage = radarimage(3)
        Dim haversineA As Double
        Dim siteCount As Integer
        Dim distances() As Integer
        Dim siteIndexes() As Integer
        Dim dLat, dLon, lat1, lat2, lon1, lon2 As Double
        Dim px As Integer
        Dim siteImages() As Bitmap
        Dim offsetX(), offsetY() As Integer
        Dim py As Integer
        Dim radarNumber As Integer
        Dim idx As Integer
        Dim centralAngle, distance As Double
        Dim tempDistance, siteIndex, tempIndex, siteNum As Integer
        Dim folder, imageName As String
        Dim fields() As String
        Dim siteImage As Bitmap
        Dim shiftGraphics As Graphics
        Dim shiftedImage As Bitmap
        Dim minColor As Double
        Dim colorIdx As Integer
        Dim colorIndexes() As Integer
        Dim nonZeroCount As Integer
        Dim rawImage As Bitmap
        Dim rawGraphics As Graphics
        Dim crossPen As Pen
        Dim oldLightningImage As Image

        Try
            ' HP is drawn with the N0R product and palette.
            If rtype = "HP" Then rtype = "N0R"
            If rtype = "N0R" Or rtype = "NCR" Then set_precip_color()
            If rtype = "N1P" Or rtype = "NTP" Or rtype = "NET" Or rtype = "NVL" Then set_rainfall_color()
            If looping Then
                looptimer.Enabled = False
                drawradar()
                LoopWindow.Hide()
            End If
            RadarIndex = Convert.ToInt16(RadarIDNum.Text)
            lat1 = sitelat(RadarIndex) * Math.PI / 180
            lon1 = sitelon(RadarIndex) * Math.PI / 180
            radarNumber = radar_helper.rnumber(rtype)
            ReDim siteIndexes(6)
            ReDim distances(6)
            ' 400 miles marks an empty slot: only sites strictly closer than 400 are kept, and
            ' unfilled slots keep site index 0.
            For idx = 0 To 5
                distances(idx) = 400
            Next
            ' The RadarIndex form field doubles as the loop counter over sites 1 to 157, so it is
            ' reset from RadarIDNum after the labels are filled.
            For RadarIndex = 1 To 157
                lat2 = sitelat(RadarIndex) * Math.PI / 180
                lon2 = sitelon(RadarIndex) * Math.PI / 180
                dLon = Math.Abs(lon2) - Math.Abs(lon1)
                dLat = Math.Abs(lat2) - Math.Abs(lat1)
                ' Haversine formula: haversineA is the squared half-chord, and Atan2 turns it into
                ' the central angle in radians.
                haversineA = Math.Sin(dLat / 2) ^ 2 + Math.Cos(lat1) * Math.Cos(lat2) * Math.Sin(dLon / 2) ^ 2
                centralAngle = 2 * Math.Atan2(Math.Sqrt(haversineA), Math.Sqrt(1 - haversineA))
                ' 3961 is Earth's radius in miles, so distance is in miles.
                distance = 3961 * centralAngle
                siteIndex = RadarIndex
                ' Ordered insertion that keeps distances ascending: a smaller value takes the slot
                ' and the displaced distance and site carry on down. With slots 0, 120, 400 and a
                ' new 80, slot 1 becomes 80, 120 moves to slot 2, and the 400 drops out.
                For idx = 0 To 5
                    If distance < distances(idx) Then
                        tempDistance = distances(idx)
                        distances(idx) = CInt(distance)
                        distance = tempDistance
                        tempIndex = siteIndexes(idx)
                        siteIndexes(idx) = siteIndex
                        siteIndex = tempIndex
                    End If
                Next
            Next
            ' The selected site is 0 miles from itself and sorts into slot 0, so only slots 1 to 5
            ' count as neighbours. Since the list is ascending, the counted slots run contiguously
            ' from slot 1.
            siteCount = 0
            For idx = 1 To 5
                If distances(idx) < 400 Then siteCount = siteCount + 1
            Next
            ReDim siteImages(5)
            ReDim offsetX(5)
            ReDim offsetY(5)
            tab2_label1.Top = 355
            tab2_label2.Top = 375
            tab2_label3.Top = 395
            tab2_label4.Top = 415
            tab2_label5.Top = 435
            tab2_label6.Top = 455
            tab2_label1.Text = "Merging Radar Sites"
            tab2_label1.ForeColor = Color.Green
            tab2_label1.Show()
            ' Each neighbour label shows the city and its rounded mileage. Labels for empty slots
            ' stay hidden.
            If distances(1) < 400 Then tab2_label2.Text = rs_city(siteIndexes(1)) & " - " & Convert.ToString(distances(1)) & " Miles"
            If distances(2) < 400 Then tab2_label3.Text = rs_city(siteIndexes(2)) & " - " & Convert.ToString(distances(2)) & " Miles"
            If distances(3) < 400 Then tab2_label4.Text = rs_city(siteIndexes(3)) & " - " & Convert.ToString(distances(3)) & " Miles"
            If distances(4) < 400 Then tab2_label5.Text = rs_city(siteIndexes(4)) & " - " & Convert.ToString(distances(4)) & " Miles"
            If distances(5) < 400 Then tab2_label6.Text = rs_city(siteIndexes(5)) & " - " & Convert.ToString(distances(5)) & " Miles"
            If distances(1) < 400 Then tab2_label2.Show()
            If distances(2) < 400 Then tab2_label3.Show()
            If distances(3) < 400 Then tab2_label4.Show()
            If distances(4) < 400 Then tab2_label5.Show()
            If distances(5) < 400 Then tab2_label6.Show()
            RadarIndex = Convert.ToInt16(RadarIDNum.Text)
            ' Slot 0 is forced to the selected site, even when a tie at 0 miles put another site
            ' there.
            siteIndexes(0) = Convert.ToInt16(RadarIDNum.Text)
            ' Slot 0 is the selected site and is drawn unshifted. Slots still holding site 0 are
            ' skipped.
            For idx = 0 To siteCount
                siteNum = siteIndexes(idx)
                If siteNum > 0 Then
                    RadarID.Text = _radarSites(siteNum)
                    get_image_list()
                    folder = path & "local/" & RadarID.Text & "/"
                    imageName = ""
                    ' imageName ends as the last field of the last line read. A malformed line
                    ' blanks it, but a later good line sets it again. An empty list leaves it
                    ' empty.
                    Using parser As New TextFieldParser(folder & rtype & ".txt")
                        parser.TextFieldType = FieldType.Delimited
                        parser.SetDelimiters(",")
                        While Not parser.EndOfData
                            Try
                                fields = parser.ReadFields()
                                For Each field As String In fields
                                    imageName = field
                                Next
                            Catch malformedEx As MalformedLineException
                                imageName = ""
                            End Try
                        End While
                    End Using
                    If imageName <> "" Then
                        siteImage = New Bitmap(601, 551)
                        filename = folder & imageName
                        Me.sourcename = "http://radar.weather.gov/ridge/RadarImg/" & rtype & "/" & RadarID.Text & "/" & imageName
                        ' A cached file is reused. Otherwise it is downloaded to the same path,
                        ' and a failed download leaves blankimage for this site.
                        If Not My.Computer.FileSystem.FileExists(filename) Then
                            If dler.downloadfile(sourcename, filename, rs_city(siteIndexes(idx)), False) = True Then
                                siteImage = Image.FromFile(filename)
                                ' The clutter filter reads slot 3 and leaves the filtered picture in gc slot 0.
                                If Not raw Then radarimage(3) = siteImage : gc_radar_images(0) = siteImage : ground_clutter() : siteImage = gc_radar_images(0)
                            Else
                                siteImage = blankimage
                            End If
                        Else
                            siteImage = Image.FromFile(filename)
                            If Not raw Then radarimage(3) = siteImage : gc_radar_images(0) = siteImage : ground_clutter() : siteImage = gc_radar_images(0)
                        End If
                        siteImages(idx) = siteImage
                    End If
                    ' Every slot up to siteCount must hold a bitmap for the drawing and pixel
                    ' loops below, so a site with no listed image gets blankimage.
                    If imageName = "" Then siteImages(idx) = blankimage
                    ' RadarID is pointed back at the selected site after each neighbour's lookup.
                    RadarID.Text = _radarSites(Convert.ToInt16(RadarIDNum.Text))
                    If idx <> 0 Then
                        ' Shift in the selected site's pixels. A longitude difference of 0.9 with
                        ' PixelSizes 0.005 gives 180 pixels right. The latitude difference is
                        ' negated because bitmap y grows downward, so a site to the north is drawn
                        ' higher.
                        offsetX(idx) = CInt((lon(siteNum) - lon(siteIndexes(0))) / PixelSizes(siteIndexes(0)))
                        offsetY(idx) = CInt(-(lat(siteNum) - lat(siteIndexes(0))) / PixelSizes(siteIndexes(0)))
                        ' Parts of a shifted image that fall outside the 600 by 550 canvas are
                        ' clipped.
                        shiftedImage = New Bitmap(600, 550)
                        shiftGraphics = Graphics.FromImage(shiftedImage)
                        shiftGraphics.DrawImage(siteImages(idx), offsetX(idx), offsetY(idx))
                        ' A filtered site image is still in the clutter slot until the slots are
                        ' put back, so only a raw merge's image is released here.
                        If raw And siteImages(idx) IsNot blankimage Then siteImages(idx).Dispose()
                        siteImages(idx) = shiftedImage
                        shiftGraphics.Dispose()
                    End If
                End If
            Next
            cancel_bt.Hide()
            If Not raw Then
                status.Text = "Merging Images"
                dlpanel.BorderStyle = BorderStyle.None
                dlpanel.Show()
                downloadtext.Show()
                ProgressBar1.Show()
                ProgressBar1.Maximum = 600
                ProgressBar1.Width = 300
                ' Row 0 and column 0 are never visited, so they stay transparent in the new
                ' bitmap.
                For px = 1 To 599
                    ProgressBar1.Value = px
                    For py = 1 To 549
                        ' Reallocated for each pixel so every site starts at 0. If GetPixel
                        ' throws, the error is reported and that site counts as 0 for this pixel.
                        ReDim colorIndexes(siteCount)
                        nonZeroCount = 0
                        For idx = 0 To siteCount
                            Try
                                colorIndexes(idx) = siteImages(idx).GetPixel(px, py).ToArgb()
                                ' A color that matches none of the 23 palette entries counts as
                                ' index 0, no echo.
                                For colorIdx = 0 To 22
                                    If ColorPalette(colorIdx) = colorIndexes(idx) Then
                                        colorIndexes(idx) = colorIdx
                                        If colorIdx > 0 Then nonZeroCount = nonZeroCount + 1
                                        Exit For
                                    End If
                                Next
                                If colorIdx > 22 Then colorIndexes(idx) = 0
                            Catch pixelEx As Exception
                                Me.issue_error_message(pixelEx.Message)
                            End Try
                        Next
                        ' The merged pixel takes the smallest non-zero palette index among the
                        ' sites. Indexes 5, 9 and 0 give 5. A lone 15 is over 13 and becomes 0, so
                        ' palette entry 0 is written. Pixels where no site has an echo are left
                        ' untouched.
                        minColor = 0
                        If nonZeroCount > 0 Then
                            minColor = 25
                            For idx = 0 To siteCount
                                If colorIndexes(idx) <> 0 And colorIndexes(idx) < minColor Then minColor = colorIndexes(idx)
                            Next
                            If minColor = 25 Then minColor = 0
                            If minColor > 13 Then minColor = 0
                            mergedImage.SetPixel(px, py, Color.FromArgb(ColorPalette(CInt(Math.Round(minColor)))))
                        End If
                    Next
                Next
            Else
                ' The slots are drawn from the farthest down to slot 0, so the selected site ends
                ' up on top. Each image except the shared blankimage is disposed after it is
                ' drawn.
                rawImage = New Bitmap(600, 550)
                rawGraphics = Graphics.FromImage(rawImage)
                For idx = siteCount To 0 Step -1
                    rawGraphics.DrawImage(siteImages(idx), 0, 0)
                    If siteImages(idx) IsNot blankimage Then siteImages(idx).Dispose()
                Next
                mergedImage = rawImage
                rawGraphics.Dispose()
            End If
            dlpanel.BorderStyle = BorderStyle.Fixed3D
            dlpanel.Hide()
            ProgressBar1.Hide()
            ProgressBar1.Width = 183
            downloadtext.Hide()
        Catch ex As Exception
            Me.issue_error_message(ex.Message)
            checkforradarimages()
            sub5.BackColor = Color.LightSteelBlue
            sub6.BackColor = Color.LightSteelBlue
            dlpanel.BorderStyle = BorderStyle.Fixed3D
            dlpanel.Hide()
            ProgressBar1.Hide()
            tab2_label1.Text = ""
            tab2_label2.Text = ""
            tab2_label3.Text = ""
            tab2_label4.Text = ""
            tab2_label5.Text = ""
            tab2_label6.Text = ""
            RadarID.Text = _radarSites(Convert.ToInt16(RadarIDNum.Text))
            gc_radar_images(0) = savedGcImage
            radarimage(3) = savedRadarImage
            Exit Sub
        End Try

        ' The draw order sets the layering: overlays 1, 2 and 9, the merged radar, 4 to 6, the
        ' radar-site image 11, then 7 and the home cross, with 8 drawn last.
        finalImage = New Bitmap(600, 550)
        finalGraphics = Graphics.FromImage(finalImage)
        Try
            ' Every layer is scaled to the current pan offset and zoom size.
            If radar_overlays(1) Then finalGraphics.DrawImage(radarimage(1), xpos, ypos, _zoomWidth, _zoomHeight)
            If radar_overlays(2) Then finalGraphics.DrawImage(radarimage(2), xpos, ypos, _zoomWidth, _zoomHeight)
            If radar_overlays(9) Then finalGraphics.DrawImage(radarimage(9), xpos, ypos, _zoomWidth, _zoomHeight)
            If radar_overlays(3) Then finalGraphics.DrawImage(mergedImage, xpos, ypos, _zoomWidth, _zoomHeight)
            If radar_overlays(4) Then finalGraphics.DrawImage(radarimage(4), xpos, ypos, _zoomWidth, _zoomHeight)
            If radar_overlays(5) Then finalGraphics.DrawImage(radarimage(5), xpos, ypos, _zoomWidth, _zoomHeight)
            If radar_overlays(6) Then finalGraphics.DrawImage(radarimage(6), xpos, ypos, _zoomWidth, _zoomHeight)
            If rs_bt.Checked Then finalGraphics.DrawImage(radarimage(11), xpos, ypos, _zoomWidth, _zoomHeight)
            If radar_overlays(7) Then finalGraphics.DrawImage(radarimage(7), xpos, ypos, _zoomWidth, _zoomHeight)
            ' The home point is flagged when overlay 9's alpha there exceeds 100. When the target
            ' is off the map, the flag keeps its previous value.
            If target_on_map() Then
                If radarimage(9).GetPixel(home_x(), home_y()).A > 100 Then
                    location_in_lightning_zone = True
                Else
                    location_in_lightning_zone = False
                End If
            End If
            If homedisplay And Not zoom_cb.Checked And location_cb.Checked Then
                If target_on_map() Then
                    ' A 2-pixel, partly transparent red cross, 20 pixels across, centred on the
                    ' home point.
                    crossPen = New Pen(Color.FromArgb(200, 255, 0, 0), 2)
                    finalGraphics.DrawLine(crossPen, home_x() + 10, home_y(), home_x() - 10, home_y())
                    finalGraphics.DrawLine(crossPen, home_x(), home_y() + 10, home_x(), home_y() - 10)
                    crossPen.Dispose()
                    location_cb.Show()
                Else
                    location_cb.Hide()
                End If
            End If
            If radar_overlays(8) Then finalGraphics.DrawImage(radarimage(8), xpos, ypos, _zoomWidth, _zoomHeight)
        Catch memEx As OutOfMemoryException
            Me.issue_error_message(memEx.Message)
            ' The last site image path is deleted so that it is fetched again on the next merge.
            ' A file that is still open or was never downloaded stays, and the merge still
            ' cleans up below.
            Try
                My.Computer.FileSystem.DeleteFile(filename)
            Catch deleteEx As IO.IOException
            End Try
        Catch drawEx As Exception
            Me.issue_error_message(drawEx.Message)
        End Try
        ' The old picture is kept and disposed only after its replacement is assigned, so the
        ' picture box never holds a disposed image.
        oldLightningImage = My.Forms.watch_text.lightning_pb.Image
        If location_in_lightning_zone Then
            tab2_label1.Text = "Lightning Risk"
            tab2_label1.Show()
            My.Forms.watch_text.lightning_pb.Image = Image.FromFile(path & "/images/lr.jpg")
        Else
            tab2_label1.Hide()
            My.Forms.watch_text.lightning_pb.Image = Image.FromFile(path & "/images/lrbw.jpg")
        End If
        If oldLightningImage IsNot Nothing Then oldLightningImage.Dispose()
        finalGraphics.Dispose()
        RadarPictureBox.Image = finalImage
        ' The borrowed slots are restored after composing, whether or not drawing threw.
        gc_radar_images(0) = savedGcImage
        radarimage(3) = savedRadarImage
        status.Text = "Ready"
    End Sub
End Class
