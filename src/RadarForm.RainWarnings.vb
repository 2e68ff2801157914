' Measures how far rain and warning areas are from the home pixel by reading radar images pixel by
' pixel, matching exact ARGB colours and taking the straight-line pixel distance, which is then
' passed through range_distance. find_closest_rains fills rain_distance, strong_rain_distance and
' severe_rain_distance with one entry per image in gc_radar_images (indexes 0 to 2), while
' find_closest_rain_single refreshes only entry 0 from image 0. calculate_rain_eta reads
' strong_rain_distance entries 0 to 2 together with the timestamps in gc_filename, so it depends
' on those arrays having been filled first. check_for_warnings reads radarimage(7) and
' radarimage(3), updates icons and texts on watch_text, and uses the shared warning array as
' latches so each issue_warning call fires once per appearance of a feature.
Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    Private Sub find_closest_rains()
        ''checks all radar images for each of the current rain colors. Once a color is found it checks the distance to the radar image from the home
        '' each of the three rain colors are then sorted from least to greatest and assigned to the proper rain(light), strong_rain(moderate), severe_rain(heavy) distance variables

        Try
            status.Text = "Finding Rain"
            ' RadarIDNum.Text must parse as a 16-bit integer; otherwise the outer Catch reports
            ' the error and the distance arrays keep their previous values.
            RadarIndex = Convert.ToInt16(RadarIDNum.Text)
            ' Pixel row of home, from the latitude offset to the image origin divided by the
            ' negative pixel size, so a home south of the origin gets a positive row. Example:
            ' origin 40.0, home 39.5, pixel size 0.01 gives (39.5 - 40.0) / -0.01 = 50.
            Dim y As Integer = Math.Round((homelat - lat(RadarIndex)) / -PixelSizes(RadarIndex))
            Dim x As Integer = Math.Round((homelon - lon(RadarIndex)) / PixelSizes(RadarIndex))
            Try
                ' When target_on_map returns False nothing is scanned and the distance arrays keep
                ' their previous values.
                If target_on_map() = True Then
                    Dim counter As Integer = 0
                    ' Only indexes 1 to 3 are used on both axes. Row n holds the result from
                    ' gc_radar_images(3 - n), so row 1 comes from image 2 and row 3 from image 0;
                    ' the column is the colour group.
                    Dim left_storm(,) As Integer = New Integer(3, 3) {} ' (n,0) 1=proximity of closest heavy rain 2=proximity of closest moderate rain 3=proximity of closest light rain
                    Dim right_storm(,) As Integer = New Integer(3, 3) {}  ' (n,0) 1=proximity of closest heavy rain 2=proximity of closest moderate rain 3=proximity of closest light rain
                    Dim y1 As Integer
                    Dim x1 As Integer
                    For y1 = 1 To 3
                        For x1 = 1 To 3
                            ' 1000 marks a colour group as not found; the heading tests below rely
                            ' on this sentinel, and any pixel distance on a 590 by 540 area is
                            ' smaller and replaces it.
                            left_storm(y1, x1) = 1000
                            right_storm(y1, x1) = 1000
                        Next
                    Next

                    Dim row As Integer = 0
                    Dim h As Integer = 0
                    Dim j As Integer

                    Dim dx_sq As Integer
                    Dim dist As Integer
                    For counter = 0 To 2
                        ' row = counter + 1 while the image index is 2 - counter, which ties row 1
                        ' to image 2 and row 3 to image 0.
                        row = counter + 1
                        ' Columns left of home feed left_storm and columns right of home feed
                        ' right_storm in the loop below. Column x itself is never read. Only every
                        ' second column is sampled, while every row from 10 to 540 is.
                        For x1 = 10 To x - 1 Step 2
                            ' The squared column offset is computed once per column and reused for
                            ' every row in it.
                            dx_sq = Math.Pow(x1 - x, 2)

                            For y1 = 10 To 540
                                ' GetPixel throws if x1 or y1 falls outside the bitmap, which
                                ' lands in the inner Catch below.
                                Dim MyClr As System.Drawing.Color = gc_radar_images(2 - counter).GetPixel(x1, y1)
                                Dim c As Int32 = MyClr.ToArgb

                                ' Only exact ARGB matches count; any other pixel value is skipped.
                                ' The three Case groups feed columns 1, 2 and 3, which the array
                                ' comments label heavy, moderate and light.
                                Select Case c
                                    Case Color.FromArgb(253, 253, 253).ToArgb, Color.FromArgb(152, 84, 198).ToArgb, Color.FromArgb(248, 0, 253).ToArgb, Color.FromArgb(188, 0, 0).ToArgb
                                        ' Euclidean pixel distance, narrowed to Integer on
                                        ' assignment; for example 3 columns and 4 rows away gives
                                        ' Sqrt(9 + 16) = 5.
                                        dist = Math.Sqrt(dx_sq + Math.Pow(Math.Abs(y1 - y), 2))
                                        If dist < left_storm(row, 1) Then
                                            left_storm(row, 1) = dist
                                        End If
                                    Case Color.FromArgb(212, 0, 0).ToArgb, Color.FromArgb(253, 0, 0).ToArgb, Color.FromArgb(253, 139, 0).ToArgb, Color.FromArgb(229, 188, 0).ToArgb
                                        dist = Math.Sqrt(dx_sq + Math.Pow(Math.Abs(y1 - y), 2))
                                        If dist < left_storm(row, 2) Then
                                            left_storm(row, 2) = dist
                                        End If
                                    Case Color.FromArgb(253, 248, 2).ToArgb, Color.FromArgb(0, 142, 0).ToArgb, Color.FromArgb(1, 197, 1).ToArgb, Color.FromArgb(2, 253, 2).ToArgb
                                        dist = Math.Sqrt(dx_sq + Math.Pow(Math.Abs(y1 - y), 2))
                                        If dist < left_storm(row, 3) Then
                                            left_storm(row, 3) = dist
                                        End If
                                End Select
                            Next
                        Next
                        ' Mirror of the left scan from one column right of home up to 590; which
                        ' parity of columns is read depends on x + 1.
                        For x1 = x + 1 To 590 Step 2
                            dx_sq = Math.Pow(x1 - x, 2)
                            For y1 = 10 To 540
                                Dim MyClr As System.Drawing.Color = gc_radar_images(2 - (counter)).GetPixel(x1, y1)
                                Dim c As Int32 = MyClr.ToArgb

                                Select Case c
                                    Case Color.FromArgb(253, 253, 253).ToArgb, Color.FromArgb(152, 84, 198).ToArgb, Color.FromArgb(248, 0, 253).ToArgb, Color.FromArgb(188, 0, 0).ToArgb
                                        dist = Math.Sqrt(dx_sq + Math.Pow(Math.Abs(y1 - y), 2))
                                        If dist < right_storm(row, 1) Then
                                            right_storm(row, 1) = dist
                                        End If
                                    Case Color.FromArgb(212, 0, 0).ToArgb, Color.FromArgb(253, 0, 0).ToArgb, Color.FromArgb(253, 139, 0).ToArgb, Color.FromArgb(229, 188, 0).ToArgb
                                        dist = Math.Sqrt(dx_sq + Math.Pow(Math.Abs(y1 - y), 2))
                                        If dist < right_storm(row, 2) Then
                                            right_storm(row, 2) = dist
                                        End If
                                    Case Color.FromArgb(253, 248, 2).ToArgb, Color.FromArgb(0, 142, 0).ToArgb, Color.FromArgb(1, 197, 1).ToArgb, Color.FromArgb(2, 253, 2).ToArgb
                                        dist = Math.Sqrt(dx_sq + Math.Pow(Math.Abs(y1 - y), 2))
                                        If dist < right_storm(row, 3) Then
                                            right_storm(row, 3) = dist
                                        End If
                                End Select

                            Next
                        Next
                    Next

                    'compares the three scans on each side of home to see if a storm is approaching. True means approaching
                    Dim left_heading(3) As Boolean
                    Dim right_heading(3) As Boolean
                    ' A group counts as approaching when images 2 and 1 both contain it and image
                    ' 0's distance is not larger than image 2's. Image 0 needs no 1000 check: a
                    ' 1000 there cannot be <= a row-1 value that the first test already proved
                    ' below 1000.
                    If left_storm(1, 1) <> 1000 And left_storm(2, 1) <> 1000 And left_storm(3, 1) <= left_storm(1, 1) Then
                        left_heading(1) = True
                    End If
                    If left_storm(1, 2) <> 1000 And left_storm(2, 2) <> 1000 And left_storm(3, 2) <= left_storm(1, 2) Then
                        left_heading(2) = True
                    End If
                    If left_storm(1, 3) <> 1000 And left_storm(2, 3) <> 1000 And left_storm(3, 3) <= left_storm(1, 3) Then
                        left_heading(3) = True
                    End If

                    If right_storm(1, 1) <> 1000 And right_storm(2, 1) <> 1000 And right_storm(3, 1) <= right_storm(1, 1) Then
                        right_heading(1) = True
                    End If
                    If right_storm(1, 2) <> 1000 And right_storm(2, 2) <> 1000 And right_storm(3, 2) <= right_storm(1, 2) Then
                        right_heading(2) = True
                    End If
                    If right_storm(1, 3) <> 1000 And right_storm(2, 3) <> 1000 And right_storm(3, 3) <= right_storm(1, 3) Then
                        right_heading(3) = True
                    End If
                    ' Slots 1 to 3 hold left-side groups 1 to 3 and slots 4 to 6 right-side groups
                    ' 1 to 3; slot 0 and every group not approaching stay 1000.
                    Dim approach_dist(6) As Integer
                    Dim least_storm As Integer = 1000
                    Dim j1 As Integer
                    ' k starts at 1, so when no slot is below 1000 the left side is still chosen;
                    ' ties keep the lower slot because the comparison is strict.
                    Dim k As Integer = 1
                    approach_dist(0) = 1000
                    approach_dist(1) = 1000
                    approach_dist(2) = 1000
                    approach_dist(3) = 1000
                    approach_dist(4) = 1000
                    approach_dist(5) = 1000
                    approach_dist(6) = 1000
                    If left_heading(1) = True Then approach_dist(1) = left_storm(3, 1)
                    If left_heading(2) = True Then approach_dist(2) = left_storm(3, 2)
                    If left_heading(3) = True Then approach_dist(3) = left_storm(3, 3)
                    If right_heading(1) = True Then approach_dist(4) = right_storm(3, 1)
                    If right_heading(2) = True Then approach_dist(5) = right_storm(3, 2)
                    If right_heading(3) = True Then approach_dist(6) = right_storm(3, 3)
                    For j1 = 0 To 6
                        If approach_dist(j1) < least_storm Then
                            least_storm = approach_dist(j1)
                            k = j1
                        End If
                    Next

                    ' All three images and all three groups of the chosen side are copied. j runs
                    ' 1 to 3 and writes index 3 - j, so row 1 (image 2) lands in index 2 and row 3
                    ' (image 0) in index 0, matching each array index to its image index; index 3
                    ' is not written.
                    Select Case k
                        Case 1, 2, 3
                            For j = 1 To 3
                                rain_distance(3 - j) = range_distance(0, left_storm(j, 3))
                                strong_rain_distance(3 - j) = range_distance(0, left_storm(j, 2))
                                severe_rain_distance(3 - j) = range_distance(0, left_storm(j, 1))
                            Next
                        Case 4, 5, 6
                            For j = 1 To 3
                                rain_distance(3 - j) = range_distance(0, right_storm(j, 3))
                                strong_rain_distance(3 - j) = range_distance(0, right_storm(j, 2))
                                severe_rain_distance(3 - j) = range_distance(0, right_storm(j, 1))
                            Next
                    End Select

                    ' Only the light-rain group of either side can set watch_show_radar, tested
                    ' against rain_distance(0) after range_distance; this method sets the flag to
                    ' True and never clears it.
                    If left_heading(3) = True And rain_distance(0) < 75 Then watch_show_radar = True
                    If right_heading(3) = True And rain_distance(0) < 75 Then watch_show_radar = True
                End If
            Catch ex As Exception
                ' Resetting indexes 0 to 3 to the 1000 sentinel makes the strong_rain_distance(2)
                ' <> 1000 test in calculate_rain_eta fail, so no ETA is computed from a failed
                ' scan.
                For counter = 0 To 3
                    rain_distance(counter) = 1000
                    strong_rain_distance(counter) = 1000
                    severe_rain_distance(counter) = 1000
                Next
                issue_error_message(ex.Message)

            End Try

        Catch ex As Exception
            issue_error_message(ex.Message)
        End Try
        ' Runs after success or after either Catch, so the status label returns to Ready.
        status.Text = "Ready"
    End Sub

    ''' <summary>
    ''' Scans every column and row of gc_radar_images(0) without splitting at home and updates only
    ''' index 0 of the three arrays. The running minimum starts from whatever index 0 already holds,
    ''' so a smaller earlier value survives the scan.
    ''' </summary>
    Public Sub find_closest_rain_single()
        Dim y, x As Integer
        Dim throwaway As Integer
        Dim throwaway2 As Integer
        Try
            Dim stormx As Integer = 0
            Dim stormy As Integer = 0
            ' Home position comes from home_x and home_y rather than the latitude and longitude
            ' arithmetic used in find_closest_rains.
            x = home_x()
            y = home_y()


            For stormx = 10 To 590

                ' Squared column offset, computed once per column; unlike find_closest_rains every
                ' column is read, including the home column.
                throwaway2 = Math.Pow(stormx - x, 2)
                For stormy = 10 To 540
                    throwaway = 1000
                    Dim MyClr As System.Drawing.Color = gc_radar_images(0).GetPixel(stormx, stormy)
                    Dim c As Int32 = MyClr.ToArgb

                    Select Case c
                        Case Color.FromArgb(253, 253, 253).ToArgb, Color.FromArgb(152, 84, 198).ToArgb, Color.FromArgb(248, 0, 253).ToArgb, Color.FromArgb(188, 0, 0).ToArgb
                            ' Integer pixel distance from home; for example 6 columns and 8 rows
                            ' off gives Sqrt(36 + 64) = 10.
                            throwaway = Math.Sqrt(throwaway2 + Math.Pow(stormy - y, 2))
                            If throwaway < severe_rain_distance(0) Then
                                severe_rain_distance(0) = throwaway
                            End If
                        Case Color.FromArgb(212, 0, 0).ToArgb, Color.FromArgb(253, 0, 0).ToArgb, Color.FromArgb(253, 139, 0).ToArgb, Color.FromArgb(229, 188, 0).ToArgb
                            throwaway = Math.Sqrt(throwaway2 + Math.Pow(stormy - y, 2))
                            If throwaway < strong_rain_distance(0) Then
                                strong_rain_distance(0) = throwaway
                            End If
                        Case Color.FromArgb(253, 248, 2).ToArgb, Color.FromArgb(0, 142, 0).ToArgb, Color.FromArgb(1, 197, 1).ToArgb, Color.FromArgb(2, 253, 2).ToArgb
                            throwaway = Math.Sqrt(throwaway2 + Math.Pow(stormy - y, 2))
                            If throwaway < rain_distance(0) Then
                                rain_distance(0) = throwaway
                            End If
                    End Select

                Next
            Next
            ' Conversion happens once after the full scan, so all comparisons during the scan stay
            ' in pixels.
            severe_rain_distance(0) = range_distance(0, severe_rain_distance(0))
            strong_rain_distance(0) = range_distance(0, strong_rain_distance(0))
            rain_distance(0) = range_distance(0, rain_distance(0))

        Catch ex As Exception
            ' Only index 0 is reset, and the error is reported.
            rain_distance(0) = 1000
            strong_rain_distance(0) = 1000
            severe_rain_distance(0) = 1000
            issue_error_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Estimates minutes until moderate rain reaches home from how strong_rain_distance shrank
    ''' between images 2 and 0 and the time between their file names. The estimate appears on
    ''' tab2_label3 and watch_text only when it is between 2 and 99 minutes.
    ''' </summary>
    Private Sub calculate_rain_eta()
        ' 100 lies outside the displayed range, so it stands for no estimate.
        Dim eta As Integer = 100
        tab2_label3.Hide()
        tab2_label3.Text = ""
        ' With any file name empty the label stays hidden and watch_text.eta_text is left as it
        ' was.
        If gc_filename(0) <> "" And gc_filename(1) <> "" And gc_filename(2) <> "" Then

            ' If the home pixel in image 0 already has any rain colour, eta_text is cleared and
            ' the method ends early.
            Dim MyClr As System.Drawing.Color = gc_radar_images(0).GetPixel(home_x(), home_y())
            Dim c As Int32 = MyClr.ToArgb

            Select Case c
                Case Color.FromArgb(253, 253, 253).ToArgb, Color.FromArgb(152, 84, 198).ToArgb, Color.FromArgb(248, 0, 253).ToArgb, Color.FromArgb(188, 0, 0).ToArgb, Color.FromArgb(212, 0, 0).ToArgb, Color.FromArgb(253, 0, 0).ToArgb, Color.FromArgb(253, 139, 0).ToArgb, Color.FromArgb(229, 188, 0).ToArgb, Color.FromArgb(253, 248, 2).ToArgb, Color.FromArgb(0, 142, 0).ToArgb, Color.FromArgb(1, 197, 1).ToArgb, Color.FromArgb(2, 253, 2).ToArgb

                    watch_text.eta_text.Text = ""
                    Exit Sub
            End Select
            Dim dist_drop As Integer
            Dim q As Integer = available_radar_images - 1
            Dim rate As Integer = 1
            If available_radar_images > 5 Then
                q = available_radar_images - 3
                rate = 2
            End If

            ' The last 21 characters of each file name carry the timestamp: characters 1-4 year,
            ' 5-6 month, 7-8 day, 10-11 hour, 12-13 minute, with character 9 skipped. Non-numeric
            ' parts make Convert.ToInt16 throw, and this method has no Catch.
            Dim stamp As String = Strings.Right(gc_filename(2), 21)
            Dim year As Integer = Convert.ToInt16(Mid(stamp, 1, 4))
            Dim month As Integer = Convert.ToInt16(Mid(stamp, 5, 2))
            Dim day As Integer = Convert.ToInt16(Mid(stamp, 7, 2))
            Dim hour As Integer = Convert.ToInt16(Mid(stamp, 10, 2))
            Dim minute As Integer = Convert.ToInt16(Mid(stamp, 12, 2))
            ' filedate1 comes from gc_filename(2) and filedate2 from gc_filename(0), so
            ' time_elapsed is image 0's time minus image 2's.
            Dim filedate1 As New DateTime(year, month, day, hour, minute, 0)
            stamp = Strings.Right(gc_filename(0), 21)
            year = Convert.ToInt16(Mid(stamp, 1, 4))
            month = Convert.ToInt16(Mid(stamp, 5, 2))
            day = Convert.ToInt16(Mid(stamp, 7, 2))
            hour = Convert.ToInt16(Mid(stamp, 10, 2))
            minute = Convert.ToInt16(Mid(stamp, 12, 2))
            Dim filedate2 As New DateTime(year, month, day, hour, minute, 0)
            Dim time_elapsed As TimeSpan = filedate2.Subtract(filedate1)

            ' Requires images 2 and 1 to have found moderate rain and the distances to be
            ' non-increasing from index 2 to 1 to 0; equal distances give a zero drop and no
            ' estimate.
            If strong_rain_distance(2) <> 1000 And strong_rain_distance(1) <> 1000 And strong_rain_distance(2) >= strong_rain_distance(1) And strong_rain_distance(1) >= strong_rain_distance(0) Then
                dist_drop = strong_rain_distance(2) - strong_rain_distance(0)
                Dim speed As Double
                If dist_drop <> 0 Then
                    ' Only Hours and Minutes are used, so whole days are dropped and seconds
                    ' ignored; a 10-minute gap gives 600. A zero span makes the division yield
                    ' infinity, which the 0.03 cap turns into no ETA.
                    Dim time_elapsed_sec As Integer = time_elapsed.Hours * 3600 + time_elapsed.Minutes * 60
                    ' Speed is distance units per second. Worked: index 2 = 30 and index 0 = 20
                    ' over 600 s give 10 / 600 ≈ 0.0167, time_to_pos = 20 / 0.0167 = 1200 s and
                    ' eta = 20 minutes.
                    speed = dist_drop / time_elapsed_sec
                    Dim time_to_pos As Double = strong_rain_distance(0) / speed
                    ' Speeds above 0.03 per second replace the time with 60000000 s, which rounds
                    ' to 1000000 minutes and so fails the display range below.
                    If speed > 0.03 Then time_to_pos = 60000000
                    eta = Math.Round(time_to_pos / 60)
                End If
            End If
            ' eta of 0 or 1 and eta of 100 or more are not shown; the label stays hidden and
            ' eta_text is cleared.
            If eta < 100 And eta > 1 Then
                tab2_label3.Text = "ETA:   " + Convert.ToString(eta) + " Mins."
                watch_text.eta_text.Text = "ETA:   " + Convert.ToString(eta) + " Mins."
                tab2_label3.Show()
            Else
                watch_text.eta_text.Text = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' Finds the nearest pixel of each warning colour in radarimage(7), updates the matching icon
    ''' and text on watch_text, and calls issue_warning when a feature is within 10 after
    ''' range_distance. A second check looks around home in radarimage(3) for small clusters of
    ''' heavy-rain colours. warning(0) to warning(4) act as latches: each is set when its warning is
    ''' issued and cleared only when its feature is absent from this scan.
    ''' </summary>
    Public Sub check_for_warnings()
        Dim y As Integer = 0
        Dim x As Integer = 0
        Dim flood As Boolean
        Dim marine As Boolean
        Dim y1 As Integer
        Dim x1 As Integer
        Dim tornado As Boolean = False
        Dim severe As Boolean = False
        Dim p As Integer
        Dim p1 As Integer
        Dim box As Boolean = False

        x = home_x()
        y = home_y()
        Dim dist As Integer

        flood = False
        severe = False
        marine = False

        Dim tornado_dist As Integer = 1000
        Dim severe_dist As Integer = 1000
        Dim flood_dist As Integer = 1000
        Dim marine_dist As Integer = 1000
        ' Each boolean records that its colour exists anywhere on the image, separately from the
        ' nearest distance.
        For y1 = 10 To 540
            For x1 = 10 To 590

                dist = 1000
                Dim MyClr As System.Drawing.Color = radarimage(7).GetPixel(x1, y1)
                Dim c As Int32 = MyClr.ToArgb

                Select Case c
                    Case Color.FromArgb(255, 0, 0).ToArgb
                        tornado = True
                        dist = Math.Sqrt(Math.Pow(x1 - x, 2) + Math.Pow(y1 - y, 2))
                        If dist < tornado_dist Then
                            tornado_dist = dist
                        End If
                    Case Color.FromArgb(255, 255, 0).ToArgb
                        severe = True
                        dist = Math.Sqrt(Math.Pow(x1 - x, 2) + Math.Pow(y1 - y, 2))
                        If dist < severe_dist Then
                            severe_dist = dist
                        End If
                    Case Color.FromArgb(34, 139, 34).ToArgb
                        flood = True
                        dist = Math.Sqrt(Math.Pow(x1 - x, 2) + Math.Pow(y1 - y, 2))
                        If dist < flood_dist Then
                            flood_dist = dist
                        End If
                    ' Two exact colours both count as marine.
                    Case Color.FromArgb(255, 250, 82).ToArgb, Color.FromArgb(253, 242, 90).ToArgb
                        marine = True
                        dist = Math.Sqrt(Math.Pow(x1 - x, 2) + Math.Pow(y1 - y, 2))
                        If dist < marine_dist Then
                            marine_dist = dist
                        End If
                End Select

            Next

        Next
        ' The icons shown until now are disposed once the new ones are set below.
        Dim old_icons() As Image = {watch_text.tornado_pb.Image, watch_text.severewn_pb.Image, watch_text.flood_pb.Image}
        ' 400 is in pixels, tested before range_distance converts the value; every later threshold
        ' in this block compares converted units. A colour not found keeps 1000 and takes the Else
        ' branch.
        If tornado_dist < 400 Then
            watch_text.tornado_text.ForeColor = Color.Yellow
            tornado_dist = range_distance(0, tornado_dist)
            watch_text.tornado_pb.Image = Image.FromFile(path + "/images/tornado.jpg")
            watch_text.tornado_text.Text = Convert.ToString(tornado_dist) + " Miles"

            ' Outcome by converted distance: below 10 shows Warning in red, 10 to 25 red, 26 to 49
            ' orange, 50 or more stays yellow.
            If tornado_dist < 10 Then
                watch_text.tornado_text.Text = "Warning"

            End If

            If tornado_dist > 25 And tornado_dist < 50 Then
                watch_text.tornado_text.ForeColor = Color.Orange
            End If

            If tornado_dist < 26 Then
                watch_text.tornado_text.ForeColor = Color.Red
            End If

        Else
            watch_text.tornado_pb.Image = Image.FromFile(path + "/images/tornadobw.jpg")
            watch_text.tornado_text.Text = ""
        End If
        If severe_dist < 400 Then
            severe_dist = range_distance(0, severe_dist)
            ' LawnGreen is always overwritten because every integer is above 50 or below 51: above
            ' 50 ends yellow, 10 to 50 orange, below 10 red with Warning.
            watch_text.severewn_text.ForeColor = Color.LawnGreen
            watch_text.severewn_pb.Image = Image.FromFile(path + "/images/severewn.jpg")
            watch_text.severewn_text.Text = Convert.ToString(severe_dist) + " Miles"
            If severe_dist > 50 Then
                watch_text.severewn_text.ForeColor = Color.Yellow
            End If
            If severe_dist < 51 Then
                watch_text.severewn_text.ForeColor = Color.Orange
            End If
            If severe_dist < 10 Then
                watch_text.severewn_text.Text = "Warning"
                watch_text.severewn_text.ForeColor = Color.Red
            End If
        Else
            watch_text.severewn_pb.Image = Image.FromFile(path + "/images/severewnbw.jpg")
            watch_text.severewn_text.Text = ""
        End If
        If flood_dist < 400 Then
            flood_dist = range_distance(0, flood_dist)
            ' Same colour scheme as the severe block above.
            watch_text.flood_text.ForeColor = Color.LawnGreen
            watch_text.flood_pb.Image = Image.FromFile(path + "/images/flood.jpg")
            watch_text.flood_text.Text = Convert.ToString(flood_dist) + " Miles"
            If flood_dist > 50 Then
                watch_text.flood_text.ForeColor = Color.Yellow
            End If
            If flood_dist < 51 Then
                watch_text.flood_text.ForeColor = Color.Orange
            End If
            If flood_dist < 10 Then
                watch_text.flood_text.Text = "Warning"
                watch_text.flood_text.ForeColor = Color.Red
            End If
        Else
            watch_text.flood_pb.Image = Image.FromFile(path + "/images/floodbw.jpg")
            watch_text.flood_text.Text = ""
        End If
        ' Disposal waits until each PictureBox holds its new image, so no control is left showing
        ' a disposed Image.
        For Each old_icon As Image In old_icons
            If old_icon IsNot Nothing Then old_icon.Dispose()
        Next
        ' Marine distance is converted but not shown on watch_text; only the warning test below
        ' uses it.
        If marine_dist < 400 Then
            marine_dist = range_distance(0, marine_dist)
        End If


        ' issue_warning(1) fires only while the latch is False; later scans with a tornado still
        ' present anywhere do not repeat it, even if it leaves and re-enters the 10 range.
        If tornado = True And warning(0) = False And tornado_dist < 10 Then
            issue_warning(1)
            warning(0) = True
        End If
        If severe = True And warning(1) = False And severe_dist < 10 Then
            issue_warning(2)
            warning(1) = True
        End If
        If flood = True And warning(2) = False And flood_dist < 10 Then
            issue_warning(3)
            warning(2) = True
        End If
        If marine = True And warning(3) = False And marine_dist < 10 Then
            issue_warning(4)
            warning(3) = True
        End If
        ' The cluster check runs only while neither the tornado nor the severe latch is set.
        If warning(0) = False And warning(1) = False Then
            ' The square spans twenty_miles pixels each way from home plus a 2-pixel window
            ' margin, so home must sit at least twenty_miles + 2 pixels inside every edge of
            ' radarimage(3) or GetPixel throws.
            For p = 0 - twenty_miles To twenty_miles Step 1
                For p1 = 0 - twenty_miles To twenty_miles Step 1
                    Dim MyClr As System.Drawing.Color = radarimage(3).GetPixel(x + p, y + p1)
                    Dim c As Int32 = MyClr.ToArgb

                    Select Case c
                        Case Color.FromArgb(253, 253, 253).ToArgb, Color.FromArgb(152, 84, 198).ToArgb, Color.FromArgb(248, 0, 253).ToArgb, Color.FromArgb(188, 0, 0).ToArgb
                            Dim k As Integer
                            Dim k1 As Integer
                            ' Counts matching pixels in the 5x5 window centred on the current
                            ' pixel, including the pixel itself, over the four heavy colours and
                            ' two further reds.
                            Dim same_color_q As Integer = 0
                            Dim clr As Int32
                            Dim k2 As Integer = x + p
                            Dim k2_max As Integer = x + p + 2
                            For k = k2 - 2 To k2_max

                                Dim k1_min As Integer = y + p1 - 2
                                Dim k1_max As Integer = y + p1 + 2
                                For k1 = k1_min To k1_max
                                    Dim stuffColor As System.Drawing.Color = radarimage(3).GetPixel(k, k1)
                                    clr = stuffColor.ToArgb
                                    If clr = Color.FromArgb(253, 253, 253).ToArgb Or clr = Color.FromArgb(152, 84, 198).ToArgb Or clr = Color.FromArgb(248, 0, 253).ToArgb Or clr = Color.FromArgb(188, 0, 0).ToArgb Or clr = Color.FromArgb(212, 0, 0).ToArgb Or clr = Color.FromArgb(253, 0, 0).ToArgb Then
                                        same_color_q += 1
                                    End If

                                Next k1

                            Next k
                            ' Exactly 3 means the centre plus two neighbours; denser or lone
                            ' pixels do not set box. Exit For leaves only the p1 loop, so the p
                            ' loop continues but box stays True.
                            If same_color_q = 3 Then
                                box = True
                                Exit For
                            End If
                    End Select

                Next p1
            Next p
        End If

        ' The cluster warning uses latch warning(4) in the same way as the others.
        If box = True And warning(4) = False Then
            issue_warning(5)
            warning(4) = True
        End If

        ' Latches reset only when a feature is missing from the whole image, not when it moves
        ' beyond 10, so a feature must disappear before its warning can be issued again.
        If tornado = False Then
            warning(0) = False
        End If
        If severe = False Then
            warning(1) = False
        End If
        If flood = False Then
            warning(2) = False
        End If
        If marine = False Then
            warning(3) = False
        End If
        ' box is also False whenever the cluster check was skipped, so warning(4) is cleared in
        ' that case too.
        If box = False Then
            warning(4) = False
        End If
        ' warnbox is hidden only when nothing was found this scan and warning(5), which this
        ' method never sets, is False; otherwise its visibility is left unchanged.
        If box = False And tornado = False And severe = False And flood = False And marine = False And box = False And warning(5) = False Then
            warnbox.Hide()
        End If
    End Sub

End Class
