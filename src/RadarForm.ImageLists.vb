' Keeps a per-radar, per-product cache file of recent image names and uses it to drive the loop
' window, the site markers and the form's buttons. get_image_list and get_loop_image_list each
' write that file as a UTC tick stamp followed by up to 50 uppercase names. They download again
' only when the stamp is older than updatetime minutes, and get_loop_image_list falls back to
' get_image_list when its own download fails. update_time derives updatetime from the timestamps
' inside loopfile names, second_try fetches the newest listed image, and delete_image_list forces
' the next fetch. All of them share the form fields path, rtype, RadarID, filename, sourcename and
' dler, so each call overwrites filename and sourcename.
Imports System.IO
Imports System.Drawing.Drawing2D

Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the cache from the generator URL. The download goes to the temporary
    ''' rtype_list.txt, is reduced to the last 50 names and then replaces rtype.txt. The method
    ''' returns early, leaving the cache as it was, when the cache is still fresh or the download
    ''' fails.
    ''' </summary>
    Public Sub get_image_list()
        Try
            If IO.Directory.Exists(path + "local/" + RadarID.Text) = False Then
                IO.Directory.CreateDirectory(path + "local/" + RadarID.Text)
            End If

            filename = path + "local/" + RadarID.Text + "/" + rtype + "_list.txt"
            sourcename = "http://www.srh.noaa.gov/ridge2/JSON_generator.php?product=" + rtype + "&rid=" + RadarID.Text
            ' Only the first field of an existing cache is examined, because Exit While stops
            ' after it. That field is the tick stamp written below, and a stamp within updatetime
            ' minutes means the cache is fresh and the method leaves.
            If My.Computer.FileSystem.FileExists(path + "local/" + RadarID.Text + "/" + rtype + ".txt") Then
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(path + "local/" + RadarID.Text + "/" + rtype + ".txt")

                    MyReader.TextFieldType = FileIO.FieldType.Delimited
                    MyReader.SetDelimiters(",")
                    Dim currentRow As String()

                    While Not MyReader.EndOfData
                        currentRow = MyReader.ReadFields()

                        Dim currentField As String
                        For Each currentField In currentRow
                            Try
                                ' The string field converts implicitly to a Long, so it is read as
                                ' ticks; a field that won't convert is reported and the next field
                                ' is tried.
                                Dim updatedate As New Date(currentField)
                                If Date.UtcNow > updatedate.AddMinutes(updatetime) Then
                                    If dler.downloadfile(sourcename, filename, "Image List", False) = False Then
                                        Exit Sub
                                    End If
                                Else
                                    Exit Sub
                                End If
                                Exit While
                            Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                                issue_error_message(RadarID.Text + vbCr + "Line " & ex.Message & "is not valid and will be skipped.")
                            Catch ex As Exception
                                issue_error_message(ex.Message)
                            End Try
                        Next
                    End While
                End Using
            Else
                ' With no cache yet, the list is downloaded unconditionally.
                If dler.downloadfile(sourcename, filename, "Image List", False) = False Then
                    Exit Sub
                End If
            End If
            Dim currenttime As Date = Date.UtcNow
            Dim loopfileout As String = currenttime.Ticks
            ' Slots 0 to 50 form a sliding window: each accepted name shifts the others down one
            ' slot and goes into slot 50, and only slots 1 to 50 are written. With 60 valid names,
            ' slots 0 to 50 end up holding names 10 to 60, and names 11 to 60 are written.
            Dim available_loop_image(55) As String
            Dim i As Integer = 0
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(filename)

                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters(",")
                Dim currentRow As String()

                While Not MyReader.EndOfData
                    currentRow = MyReader.ReadFields()

                    Dim currentField As String
                    For Each currentField In currentRow
                        Try
                            ' Names are cut to their last 25 characters. The year parse works as a
                            ' filter: a field whose characters 5 to 8 are not numeric throws and
                            ' is skipped by the empty Catch before it enters the window.
                            If currentField.Length > 25 Then currentField = Strings.Right(currentField, 25)
                            Dim year As Integer = Convert.ToInt16(Mid(currentField, 5, 4))
                            i = 0
                            Do Until i = 50
                                available_loop_image(i) = available_loop_image(i + 1)
                                i = i + 1
                            Loop
                            available_loop_image(50) = currentField
                        Catch ex As Exception

                        End Try
                    Next

                End While
            End Using
            Try
                For i = 1 To 50
                    If available_loop_image(i) <> "" Then loopfileout = loopfileout + "," + available_loop_image(i).ToUpper
                Next
            Catch ex As Exception

            End Try
            ' The cache is overwritten with the stamp and the names, then the downloaded list is
            ' removed, so only rtype.txt persists between calls.
            Dim loopfilewriter As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter((path + "local/" + RadarID.Text + "/" + rtype + ".txt"), False)

            loopfilewriter.Write(loopfileout)
            loopfilewriter.Close()
            My.Computer.FileSystem.DeleteFile(filename)
        Catch ex As TimeoutException
            issue_error_message("A time out error occured trying to get a list of available images. Wait a moment and try again.")
        Catch ex As Exception
            issue_error_message(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the same cache as get_image_list, but from a directory listing page, and also sets the
    ''' available count and slider range in LoopWindow.
    ''' </summary>
    Public Sub get_loop_image_list()
        Try
            If IO.Directory.Exists(path + "local/" + RadarID.Text) = False Then
                IO.Directory.CreateDirectory(path + "local/" + RadarID.Text)
            End If

            filename = path + "local/" + RadarID.Text + "/" + rtype + "_list.txt"
            sourcename = "http://radar.weather.gov/ridge/RadarImg/" + rtype + "/" + RadarID.Text + "/"
            Dim available_loop_image_total As Integer = 0
            Dim available_loop_image(55) As String
            If My.Computer.FileSystem.FileExists(path + "local/" + RadarID.Text + "/" + rtype + ".txt") = True Then
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(path + "local/" + RadarID.Text + "/" + rtype + ".txt")

                    MyReader.TextFieldType = FileIO.FieldType.Delimited
                    MyReader.SetDelimiters(",")
                    Dim currentRow As String()

                    'Loop through all fields in the file. 
                    'If any lines are corrupt, report an error and continue parsing. 
                    While Not MyReader.EndOfData
                        Try
                            currentRow = MyReader.ReadFields()

                            Dim currentField As String
                            For Each currentField In currentRow
                                ' Slot 0 receives the tick stamp and later slots receive the
                                ' names, so the total counts the stamp as one entry.
                                available_loop_image(available_loop_image_total) = currentField

                                available_loop_image_total = available_loop_image_total + 1

                            Next
                        Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                            issue_error_message("Line " & ex.Message & "is not valid and will be skipped.")
                        Catch ex As Exception
                            issue_error_message(ex.Message)
                        End Try

                    End While
                End Using

                Dim updatedate As New Date(available_loop_image(0))
                updatedate = updatedate.AddMinutes(updatetime)
                ' The cache is refreshed when it is stale or when it holds fewer than 12 entries,
                ' that is, fewer than 11 names.
                If Date.UtcNow > updatedate Or available_loop_image_total < 12 Then
                    If dler.downloadfile(sourcename, filename, "Image List", False) = False Then
                        get_image_list()
                        Exit Sub
                    End If
                Else
                    ' Subtracting one removes the stamp from the count. TickFrequency is the count
                    ' over ten rounded by Convert.ToInt16, which rounds halves to even, so 50
                    ' names give 5 and 45 give 4.
                    available_loop_image_total = available_loop_image_total - 1
                    LoopWindow.loopavail.Text = Convert.ToString(available_loop_image_total)
                    LoopWindow.numbertoloop_tb.Maximum = available_loop_image_total
                    LoopWindow.numbertoloop_tb.TickFrequency = Convert.ToInt16(available_loop_image_total / 10)
                    Exit Sub
                End If
            Else
                If dler.downloadfile(sourcename, filename, "Image List", False) = False Then
                    get_image_list()
                    Exit Sub
                End If
            End If


            ' Clearing the array keeps entries read from the old cache out of the names parsed
            ' from the listing.
            Array.Clear(available_loop_image, 0, 55)

            Dim contents As String = My.Computer.FileSystem.ReadAllText(filename).ToUpper()

            ' The listing is uppercased so the anchor match ignores case, and its first 300
            ' characters are skipped before the scan.
            contents = Strings.Right(contents, contents.Length - 300)
            Dim currenttime As Date = Date.UtcNow
            Dim loopfileout As String = currenttime.Ticks
            ' The scan moves one character at a time until it finds the anchor prefix followed by
            ' the radar ID. The 12-character comparison covers the 9-character prefix plus a
            ' 3-character ID, and the loop stops once 50 or fewer characters remain.
            Do Until contents.Length <= 50
                Dim currentfile As String = "<A HREF=" + """" + RadarID.Text
                If Strings.Left(contents, 12) = currentfile Then
                    contents = Strings.Right(contents, contents.Length - 9)
                    ' Once the prefix is removed, the name starts the string. It counts only if
                    ' characters 22 to 25 are .GIF, and then its 25 characters enter the same
                    ' sliding window as in get_image_list before 26 characters are consumed.
                    If Mid(contents, 22, 4) = ".GIF" Then
                        available_loop_image_total = 0
                        Do Until available_loop_image_total = 50
                            available_loop_image(available_loop_image_total) = available_loop_image(available_loop_image_total + 1)
                            available_loop_image_total = available_loop_image_total + 1
                        Loop
                        available_loop_image(50) = Strings.Left(contents, 25)
                        contents = Strings.Right(contents, contents.Length - 26)
                    End If
                Else
                    contents = Strings.Right(contents, contents.Length - 1)
                End If

            Loop

            ' loopcnts counts the names actually written, and that count, not the window size,
            ' becomes the slider maximum.
            Dim loopcnts As Integer
            loopcnts = 0
            For available_loop_image_total = 1 To 50
                If available_loop_image(available_loop_image_total) <> "" Then
                    loopfileout = loopfileout + "," + available_loop_image(available_loop_image_total).ToUpper
                    loopcnts = loopcnts + 1
                End If
            Next
            Dim loopfilewriter As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter((path + "local/" + RadarID.Text + "/" + rtype + ".txt"), False)

            loopfilewriter.Write(loopfileout)
            loopfilewriter.Close()
            My.Computer.FileSystem.DeleteFile(filename)
            LoopWindow.loopavail.Text = Convert.ToString(loopcnts)
            LoopWindow.numbertoloop_tb.Maximum = loopcnts
            LoopWindow.numbertoloop_tb.TickFrequency = Convert.ToInt16(loopcnts / 10)
        Catch ex As TimeoutException
            MsgBox("A time out error occured trying to get a list of available images. Wait a moment and try again.", vbInformation)
        Catch ex As Exception
            issue_error_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the list through get_image_list, then downloads the last name in the cache, which
    ''' is the newest one the sliding window kept. It returns True only when that download succeeds;
    ''' with no declared type, the result is an Object.
    ''' </summary>
    Function second_try()
        get_image_list()

        Dim sourcepath As String = path + "local/" + RadarID.Text + "/"
        ' With no list file, for example after a failed download on the first run, there is no
        ' name to fetch.
        If My.Computer.FileSystem.FileExists(sourcepath + rtype + ".txt") = False Then Return False

        Dim fname As String = ""
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(sourcepath + rtype + ".txt")
            MyReader.TextFieldType = FileIO.FieldType.Delimited
            MyReader.SetDelimiters(",")
            Dim currentRow As String()
            While Not MyReader.EndOfData
                currentRow = MyReader.ReadFields()
                Dim currentField As String
                For Each currentField In currentRow
                    fname = currentField
                Next
            End While
        End Using
        ' filename and sourcename are reassigned here to the image, so after this call they no
        ' longer point at the list.
        filename = sourcepath + fname
        sourcename = "http://radar.weather.gov/ridge/RadarImg/" + rtype + "/" + RadarID.Text + "/" + fname
        If dler.downloadfile(sourcename, filename, CityLabel1.Text + " Radar Image", False) = True Then
            Return True
        Else : Return False
        End If

    End Function
    Public Sub delete_image_list()
        If My.Computer.FileSystem.FileExists(path + "local/" + RadarID.Text + "/" + rtype + ".txt") Then
            My.Computer.FileSystem.DeleteFile(path + "local/" + RadarID.Text + "/" + rtype + ".txt") 'reset timer so new radarimage gets downloaded
        End If
    End Sub
    ''' <summary>
    ''' Sets updatetime, the cache lifetime in minutes, from the timestamps embedded in the last
    ''' names of loopfile.
    ''' </summary>
    Private Sub update_time()
        Try
            Dim timediff1 As TimeSpan
            Dim i
            ' Three pairs are compared, each of the last three entries against the one before it,
            ' so four names are read. In each name, characters 5 to 8 give the year, 9 to 10 the
            ' month, 11 to 12 the day, 14 to 15 the hour and 16 to 17 the minute.
            For i = available_radar_images - 2 To available_radar_images
                Dim year As Integer = Convert.ToInt16(Mid(loopfile(i), 5, 4))
                Dim month As Integer = Convert.ToInt16(Mid(loopfile(i), 9, 2))
                Dim day As Integer = Convert.ToInt16(Mid(loopfile(i), 11, 2))
                Dim hour As Integer = Convert.ToInt16(Mid(loopfile(i), 14, 2))
                Dim minute As Integer = Convert.ToInt16(Mid(loopfile(i), 16, 2))
                Dim date2 As New Date(year, month, day, hour, minute, 0)

                Dim year1 As Integer = Convert.ToInt16(Mid(loopfile(i - 1), 5, 4))
                Dim month1 As Integer = Convert.ToInt16(Mid(loopfile(i - 1), 9, 2))
                Dim day1 As Integer = Convert.ToInt16(Mid(loopfile(i - 1), 11, 2))
                Dim hour1 As Integer = Convert.ToInt16(Mid(loopfile(i - 1), 14, 2))
                Dim minute1 As Integer = Convert.ToInt16(Mid(loopfile(i - 1), 16, 2))
                Dim date1 As New Date(year1, month1, day1, hour1, minute1, 0)
                timediff1 = timediff1 + date2.Subtract(date1)
            Next

            ' The whole sum in minutes is used, so 1 h 8 min counts as 68. For example, 5 + 6 + 7
            ' = 18 minutes gives 18 / 4 = 4.5, which rounds to 4 and is raised to 5.
            updatetime = Math.Abs(timediff1.TotalMinutes / 4)
            ' The lifetime is kept between 5 and 20 minutes, and any name that is missing or
            ' doesn't parse lands in the Catch, which uses 5.
            If updatetime < 5 Then
                updatetime = 5
            End If
            If updatetime > 20 Then
                updatetime = 20
            End If
        Catch ex As Exception
            updatetime = 5
        End Try
    End Sub
    ''' <summary>
    ''' Draws the radar site markers: on the national view straight onto the picture box surface,
    ''' and on the local view into a bitmap layer.
    ''' </summary>
    Public Sub drawsites()

        If scene = "national" Then
            Dim redBrush As New SolidBrush(Color.Red)
            Dim grayBrush As New SolidBrush(Color.DarkGray)
            ' Sites are numbered 1 to 157 in RadarSiteX, RadarSiteY, lat and lon. The gray disc
            ' has diameter marker_size, and its corner is offset from the site point by
            ' marker_size * marker_ratio.
            For RadarIndex = 1 To 157
                Dim graphic2 As Graphics = RadarPictureBox.CreateGraphics
                graphic2.FillEllipse(grayBrush, New Rectangle(CInt(RadarSiteX(RadarIndex) - marker_size * marker_ratio), CInt(RadarSiteY(RadarIndex) - marker_size * marker_ratio), marker_size, marker_size))
                ' The red disc is inset 1 pixel from the gray one, and its diameter is marker_size *
                ' marker_ratio.
                graphic2.FillEllipse(redBrush, New Rectangle(CInt(RadarSiteX(RadarIndex) - marker_size * marker_ratio + 1), CInt(RadarSiteY(RadarIndex) - marker_size * marker_ratio + 1), CInt(marker_size * marker_ratio), CInt(marker_size * marker_ratio)))

                graphic2.Dispose()
            Next
            redBrush.Dispose()
            grayBrush.Dispose()
        End If
        If scene = "local" Then
            Dim myimage As New Bitmap(600, 550)
            Dim gr As Graphics = Graphics.FromImage(myimage)

            ' The selected radar sits at the bitmap centre, 300 by 275, and every other site is
            ' placed by its degree offset divided by the selected radar's PixelSizes value.
            ' Latitude is negated because image y grows downward; for example, a site 0.5 degrees
            ' east with a pixel size of 0.01 lands at x = 350.
            Dim ridsi As Integer = Convert.ToInt16(RadarIDNum.Text)
            For RadarIndex = 1 To 157
                Dim west As Integer = CInt(Math.Round((lon(RadarIndex) - lon(ridsi)) / PixelSizes(ridsi)))
                Dim south As Integer = CInt(Math.Round((-(lat(RadarIndex) - lat(ridsi))) / PixelSizes(ridsi)))
                Dim p1 As New Pen(Color.Red, 3)
                Dim x As Integer = 300 + west
                Dim y As Integer = 275 + south
                ' Each marker is a red plus sign 10 pixels across, drawn with a 3-pixel pen.
                gr.DrawLine(p1, x + 5, y, x - 5, y)
                gr.DrawLine(p1, x, y + 5, x, y - 5)

                p1.Dispose()
            Next
            gr.Dispose()

            ' The marker layer is stored in slot 11 of radarimage, replacing the previous one.
            If radarimage(11) IsNot Nothing Then radarimage(11).Dispose()
            radarimage(11) = myimage
        End If
    End Sub
    ''' <summary>
    ''' Picks the button-label row for the current scene, then shows each of b1 to b6 only when its
    ''' label is non-empty and copies the labels onto them. An unrecognised scene leaves index at 0,
    ''' so row 0 is used.
    ''' </summary>
    Private Sub set_main_buttons()
        Dim index As Integer
        If scene = "national" Then
            index = 1
        End If
        If scene = "local" Then
            index = 2
        End If
        If scene = "satellite" Then
            index = 3
        End If
        If scene = "pod" Then
            index = 4
        End If
        If scene = "weather" Then
            index = 5
        End If
        If scene = "astronomy" Then
            index = 6
        End If
        ' astronomy and watch share row 6, so both scenes get the same buttons.
        If scene = "watch" Then
            index = 6
        End If
        If button_label(index, 1) <> "" Then
            b1.Show()
        Else : b1.Hide()
        End If
        If button_label(index, 2) <> "" Then
            b2.Show()
        Else : b2.Hide()
        End If
        If button_label(index, 3) <> "" Then
            b3.Show()
        Else : b3.Hide()
        End If
        If button_label(index, 4) <> "" Then
            b4.Show()
        Else : b4.Hide()
        End If
        If button_label(index, 5) <> "" Then
            b5.Show()
        Else : b5.Hide()
        End If
        If button_label(index, 6) <> "" Then
            b6.Show()
        Else : b6.Hide()
        End If

        b1.Text = button_label(index, 1)
        b2.Text = button_label(index, 2)
        b3.Text = button_label(index, 3)
        b4.Text = button_label(index, 4)
        b5.Text = button_label(index, 5)
        b6.Text = button_label(index, 6)
    End Sub
    Private Sub set_sub_buttons(ByVal n As Integer)
        ' The row is the one set_main_buttons picks for the scene; "watch" shares row 6.
        Dim index As Integer = Math.Max(0, Array.IndexOf(New String() {"", "national", "local", "satellite", "pod", "weather", "astronomy", "watch"}, scene))
        If index = 7 Then index = 6
        ' Index k - 1 of this array is sub-button k, matching the third subscript of
        ' sub_button_label, while n chooses the group within the scene's row. An unknown scene
        ' gives IndexOf -1, which Math.Max turns into row 0.
        Dim subbuttons() As Button = {sub1, sub2, sub3, sub4, sub5, sub6, sub7, sub8, sub9, sub10, sub11, sub12, sub13}
        For k As Integer = 1 To 13
            ' As with the main buttons, a sub-button shows only when its label is non-empty.
            subbuttons(k - 1).Text = sub_button_label(index, n, k)
            subbuttons(k - 1).Visible = sub_button_label(index, n, k) <> ""
        Next
    End Sub
End Class
