' Housekeeping and animation code for the radar form: it deletes old files from the local,
' per-radar and pod folders, and builds the animated radar loop. Timer1 counts down to
' refresh_time and, once that passes, redraws the national map or, for the local scene, rebuilds
' the loop through loopfiles or checks for images. looptimer then draws one frame per tick, and
' delaytimer, when it fires, turns itself off and turns looptimer on. loopfiles reads the
' comma-separated image list into loopfile, downloads the missing frames, loads the frames on disk
' into radar_images and list_of_radar_images, then calls set_imageloop to composite them into
' loopimage and cleanloop to delete unlisted GIFs. These steps share form fields such as path,
' RadarID, rtype, numbertoloop and radar_overlays. SetDesktopWallpaper is Shared and uses none of
' them.
Imports System.IO
Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empties path + "local/": the files in each subfolder are deleted first, so that the
    ''' subfolder can then be removed with the option that refuses non-empty folders. Loose files at
    ''' the top level are deleted last. Any file or folder that fails is skipped silently and the
    ''' sweep goes on.
    ''' </summary>
    Sub Cleanupradar()
        status.Text = "Cleaning Files"
        Dim dir As String
        Dim files() As String
        Dim currfile As String
        Dim file As String
        Dim targetDirectory As String
        targetDirectory = path + "local/"
        files = Directory.GetDirectories(targetDirectory)
        For Each dir In files
            Dim s() As String = System.IO.Directory.GetFiles(dir)
            For Each currfile In s
                Try
                    My.Computer.FileSystem.DeleteFile(currfile)
                Catch ex As Exception

                End Try
            Next
            Try
                ' A folder that still holds a file whose delete failed throws here and is left in
                ' place.
                My.Computer.FileSystem.DeleteDirectory(dir, FileIO.DeleteDirectoryOption.ThrowIfDirectoryNonEmpty)
            Catch ex As Exception
            End Try
        Next
        files = Directory.GetFiles(targetDirectory)
        For Each file In files
            Try
                My.Computer.FileSystem.DeleteFile(file)
            Catch ex As Exception

            End Try
        Next
        status.Text = "Ready"

    End Sub

    ''' <summary>
    ''' Deletes every file directly inside targetDirectory, without recursing. A failure on one file
    ''' is reported and the loop moves on to the next file.
    ''' </summary>
    Public Sub Cleanup(ByVal targetDirectory As String)
        Dim files() As String = System.IO.Directory.GetFiles(targetDirectory)
        Dim file As String
        status.Text = "Cleaning Files"
        For Each file In files
            Try
                My.Computer.FileSystem.DeleteFile(file)
            Catch ex As Exception
                issue_error_message(ex.Message)
            End Try
            status.Text = "Ready"
        Next
    End Sub

    ''' <summary>
    ''' Same sweep as Cleanup, but any file whose last four characters are exactly ".txt" is kept,
    ''' such as the rtype image list. The comparison is case-sensitive, so a name ending in ".TXT"
    ''' is deleted.
    ''' </summary>
    Sub Cleanupnow(ByVal targetDirectory As String)
        Dim files() As String = System.IO.Directory.GetFiles(targetDirectory)
        Dim file As String
        status.Text = "Cleaning Files"
        For Each file In files
            If Microsoft.VisualBasic.Right(file, 4) <> ".txt" Then
                Try
                    My.Computer.FileSystem.DeleteFile(file)
                Catch ex As Exception
                    issue_error_message(ex.Message)
                End Try
            End If
        Next
        status.Text = "Ready"
    End Sub

    ''' <summary>
    ''' Deletes the .GIF frames in the current radar's folder that are no longer named in loopfile,
    ''' so that only the frames of the current list stay on disk. loopfiles calls it after it has
    ''' set loopavail.Text to the last list index.
    ''' </summary>
    Public Sub cleanloop()
        Dim files() As String
        Dim file As String
        Dim i As Integer
        Dim targetdirectory As String
        Dim loopavailable As Boolean
        Try
            targetdirectory = path + "local/" + RadarID.Text + "/"
            files = Directory.GetFiles(targetdirectory)
            i = 0
            loopavailable = False
            For Each file In files
                ' Only names ending in upper-case ".GIF" are candidates. Any other file in the
                ' folder, such as the list .txt, is never touched.
                If Microsoft.VisualBasic.Right(file, 4) = ".GIF" Then
                    loopavailable = True
                    ' Checks loopfile indices 0 through loopavail + 1. With loopavail "19" that is
                    ' indices 0 to 20. A file that matches any entry in that range is kept.
                    For i = 0 To CInt(Convert.ToInt16(LoopWindow.loopavail.Text)) + 1
                        If file = targetdirectory + loopfile(i) Then
                            loopavailable = False
                            Exit For
                        End If
                    Next
                    ' Each failed delete throws. An IOException, such as a file in use, ends the
                    ' sweep silently, while other exceptions, such as a non-numeric loopavail
                    ' text, are reported.
                    If loopavailable = True Then
                        My.Computer.FileSystem.DeleteFile(file)
                    End If
                End If
            Next
        Catch ex As IOException
        Catch ex As Exception
            issue_error_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps only today's picture in path + "pod/" and deletes everything else there. The name is
    ''' built from the UTC month, day and year without zero padding, so month 3 and day 7 give 3_7_
    ''' followed by the year and ".jpg".
    ''' </summary>
    Public Sub cleanup_pod()
        Dim files() As String
        Dim file As String
        Dim targetdirectory As String
        Dim goMonth As Integer
        Dim goDay As Integer
        Dim goYear As Integer
        Dim sysDate As Date
        sysDate = Date.UtcNow
        goMonth = DatePart(DateInterval.Month, sysDate)
        goDay = DatePart(DateInterval.Day, sysDate)
        goYear = DatePart(DateInterval.Year, sysDate)
        targetdirectory = path + "pod/" + Convert.ToString(goMonth) + "_" + Convert.ToString(goDay) + _
            "_" + Convert.ToString(goYear) + ".jpg"
        files = Directory.GetFiles(path + "pod/")
        status.Text = "Cleaning Files"
        For Each file In files
            ' This is an exact string comparison against the full path. It matches only if
            ' GetFiles returns names that begin with the same path + "pod/" text used to build
            ' targetdirectory.
            If file <> targetdirectory Then
                Try
                    My.Computer.FileSystem.DeleteFile(file)
                Catch ex As Exception
                    issue_error_message(ex.Message)
                End Try
            End If
        Next
        status.Text = "Ready"
    End Sub

    ''' <summary>
    ''' Runs on each Timer1 tick. It shows the time left until refresh_time as minutes:seconds and
    ''' starts the refresh once that time has passed.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            Dim currdate As Date
            currdate = Date.Now
            Dim ts As TimeSpan
            ts = refresh_time.Subtract(currdate)
            Dim secstring As String
            Dim secvalue As Integer
            ' ts is refresh_time minus now. With 3 minutes 7 seconds left, the label reads "3:07".
            ' Once the time has passed, the parts turn negative until the refresh below overwrites
            ' the label.
            secvalue = Convert.ToInt16(ts.Seconds)
            If secvalue < 10 Then
                secstring = "0" + Convert.ToString(secvalue)
            Else
                secstring = Convert.ToString(secvalue)
            End If
            refreshtime.Text = Convert.ToString(ts.Minutes) + ":" + secstring
            ' Timer1 and delaytimer are turned off so that no countdown or delayed start runs
            ' while the scene is redrawn. Timer1 comes back only after refresh_time has been moved
            ' forward.
            If Date.Compare(Date.Now, refresh_time) > 0 Then
                refreshtime.Text = "0:00"
                delaytimer.Enabled = False
                Timer1.Enabled = False
                If scene = "national" Then
                    drawnational(604, 432)
                End If
                If scene = "local" Then
                    ' While looping, looptimer is paused so that no frame is drawn while loopfiles
                    ' clears and refills the frame arrays. It is turned back on afterwards even if
                    ' loopfiles returned early.
                    If looping = True Then
                        looptimer.Enabled = False
                        loopfiles()
                        update_time()
                        looptimer.Enabled = True
                    Else
                        checkforradarimages()
                        update_time()
                    End If
                End If
                ' The next refresh is counted from the end of this refresh, so a slow download
                ' pushes later refreshes back.
                refresh_time = Date.Now.AddMinutes(updatetime)
                Timer1.Enabled = True
            End If
        Catch ex As Exception
            issue_error_message(ex.Message)
        End Try
    End Sub

    Public Sub image_list_error()
        Dim errortimer As Date
        ' This spins on the calling thread for about 60 seconds, updating the status text, before
        ' checkfile runs. The clock time is used, so the wait also ends across midnight.
        errortimer = Date.UtcNow.AddSeconds(60)
        While errortimer > Date.UtcNow
            status.Text = "Retry:" + Convert.ToString(errortimer.Subtract(Date.UtcNow).TotalSeconds)
        End While
        checkfile()
    End Sub

    ''' <summary>
    ''' Saves the picture at ImagePath as a BMP named NewImageName in the user's Pictures folder. It
    ''' writes the tile and style values for Style under the current user's Control Panel\Desktop
    ''' key, then applies the file through SystemParametersInfo. It returns False at the first stage
    ''' that throws, and earlier stages are not undone, so the BMP may already be replaced. It
    ''' returns True only when all stages complete.
    ''' </summary>
    Public Shared Function SetDesktopWallpaper(ByVal ImagePath As String, Optional ByVal NewImageName As String = "CurrentWallpaper.bmp", Optional ByVal Style As WallpaperStyle = WallpaperStyle.Stretch) As Boolean
        Dim wallpaper_file As String = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures) + "/" + NewImageName
        ' If an existing copy cannot be deleted, the method stops before reading the source image.
        If System.IO.File.Exists(wallpaper_file) Then
            Try
                System.IO.File.Delete(wallpaper_file)
            Catch Except As Exception
                Return False
            End Try
        End If
        Try
            Dim wallpaperimage As System.Drawing.Image = System.Drawing.Image.FromFile(ImagePath)
            wallpaperimage.Save(wallpaper_file, System.Drawing.Imaging.ImageFormat.Bmp)
            wallpaperimage.Dispose()
        Catch Except As Exception
            Return False
        End Try
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Control Panel").OpenSubKey("Desktop", True)
            ' Tiled writes TileWallpaper 1 and WallpaperStyle 0, Centred writes 0 and 0, and
            ' Stretch, the default, writes 0 and 2. Any other Style value writes nothing, and only
            ' the file is applied.
            Select Case Style
                Case WallpaperStyle.Tiled
                    regKey.SetValue("TileWallpaper", "1")
                    regKey.SetValue("WallpaperStyle", "0")
                Case WallpaperStyle.Centred
                    regKey.SetValue("TileWallpaper", "0")
                    regKey.SetValue("WallpaperStyle", "0")
                Case WallpaperStyle.Stretch
                    regKey.SetValue("TileWallpaper", "0")
                    regKey.SetValue("WallpaperStyle", "2")
            End Select
            regKey.Close()
        Catch Except As Exception
            Return False
        End Try
        Try
            ' The setting is stored in the user profile and other windows are notified.
            SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, wallpaper_file, SPIF_UPDATEINIFILE Or SPIF_SENDWININICHANGE)
        Catch Except As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Each tick draws the next frame through drawloop for the local scene or show_weather_frame
    ''' for the weather scene. In any other scene the tick does nothing.
    ''' </summary>
    Private Sub looptimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles looptimer.Tick
        If scene = "local" Then
            drawloop()
        End If
        If scene = "weather" Then
            show_weather_frame()
        End If
    End Sub

    ''' <summary>
    ''' Acts as a one-shot timer: the first tick turns delaytimer off and starts the frame loop.
    ''' </summary>
    Private Sub delaytimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles delaytimer.Tick
        delaytimer.Enabled = False
        looptimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the local radar loop for RadarID and rtype. The steps run in this order: refresh
    ''' the overlay images, clear the four frame arrays, fetch and parse the list, download the
    ''' missing frames with a preview, load the frames from disk, render them, delete unlisted GIFs,
    ''' and start looptimer. Both timers stay off until the end. Most failures leave looptimer off.
    ''' </summary>
    Private Sub loopfiles()
        Dim temploop As Integer
        temploop = 0
        Dim targetdirectory As String
        Dim count As Integer
        Dim i As Integer
        Dim scans As Integer
        i = 0
        targetdirectory = path + "local/" + RadarID.Text + "/"
        count = 1
        Try
            check_for_radar_overlay_images()
            ' numbertoloop comes from the LoopWindow slider and is clamped twice below, first to
            ' the list length and then to the frames loaded.
            numbertoloop = LoopWindow.numbertoloop_tb.Value
            looptimer.Enabled = False
            delaytimer.Enabled = False
            Array.Clear(loopimage, 0, 55)
            Array.Clear(radar_images, 0, 55)
            Array.Clear(list_of_radar_images, 0, 55)
            Array.Clear(loopfile, 0, 55)
            ' get_image_list is expected to leave rtype + ".txt" in the radar folder, because the
            ' parser below opens it directly.
            get_image_list()
            ' Every comma-separated field on every line goes into loopfile in order, starting at
            ' index 0, regardless of how the fields are split across lines.
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(targetdirectory + rtype + ".txt")
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters(",")
                Dim currentRow As String()

                'Loop through all fields in the file. 
                While Not MyReader.EndOfData
                    currentRow = MyReader.ReadFields
                    Dim currentField As String
                    For Each currentField In currentRow
                        loopfile(temploop) = currentField
                        temploop = temploop + 1
                    Next
                End While
            End Using
            ' temploop becomes the last filled index. For example, 20 fields fill indices 0 to 19,
            ' so temploop is 19. Index 0 is then blanked, so only entries 1 to temploop are
            ' treated as frame names.
            temploop = temploop - 1
            loopfile(0) = ""
            scans = 0
            ' numbertoloop is clamped to the number of entries in the list, so the window below
            ' starts at index 1 or later.
            If numbertoloop > temploop Then
                numbertoloop = temploop
            End If
            ' scans is only the total shown in the "n of scans" download label. It counts missing
            ' files among the last numbertoloop entries. With temploop 19 and numbertoloop 10 it
            ' checks indices 10 to 19, the same entries that are fetched below.
            For i = (temploop - numbertoloop) + 1 To temploop
                If My.Computer.FileSystem.FileExists(targetdirectory + loopfile(i)) = False Then
                    scans = scans + 1
                End If
            Next i
            ' The download window is the newest numbertoloop entries. count numbers only the
            ' successful downloads, so with scans 3 the labels read "1 of 3", "2 of 3" and so on.
            For i = (temploop - numbertoloop) + 1 To temploop
                Me.sourcename = "http://radar.weather.gov/ridge/RadarImg/" + _
                    rtype + "/" + RadarID.Text + "/" + loopfile(i)
                If My.Computer.FileSystem.FileExists(targetdirectory + loopfile(i)) = False And loopfile(i) <> "" Then
                    If dler.downloadfile(sourcename, targetdirectory + loopfile(i), CityLabel1.Text + " Radar Image " + Convert.ToString(count) + " of " + Convert.ToString(scans), True) = True Then
                        count = count + 1
                        ' Each new frame is composited at xpos, ypos with the zoom size, over
                        ' overlays 1 and 2 and under overlays 4 and 5, then shown in
                        ' RadarPictureBox as a progress preview. Overlay 3 is the downloaded frame
                        ' itself.
                        Dim bmpTemp2 As Bitmap = New Bitmap(600, 550)
                        ' Create a graphic object to hold the drawing surface.
                        Dim h1Temp2 As Graphics = Graphics.FromImage(bmpTemp2)
                        Try
                            If radar_overlays(1) = True Then
                                h1Temp2.DrawImage(radarimage(1), xpos, ypos, _zoomWidth, _zoomHeight)
                            End If
                            If radar_overlays(2) = True Then
                                h1Temp2.DrawImage(radarimage(2), xpos, ypos, _zoomWidth, _zoomHeight)
                            End If
                            If radar_overlays(3) = True Then
                                Dim frameimage As Image = Image.FromFile(targetdirectory + loopfile(i))
                                h1Temp2.DrawImage(frameimage, xpos, ypos, _zoomWidth, _zoomHeight)
                                frameimage.Dispose()
                            End If
                            If radar_overlays(4) = True Then
                                h1Temp2.DrawImage(radarimage(4), xpos, ypos, _zoomWidth, _zoomHeight)
                            End If
                            If radar_overlays(5) = True Then
                                h1Temp2.DrawImage(radarimage(5), xpos, ypos, _zoomWidth, _zoomHeight)
                            End If
                            h1Temp2.Dispose()
                            RadarPictureBox.Image = bmpTemp2
                        Catch ex As OutOfMemoryException
                            issue_error_message("Out of Memory Error:" + Me.filename + Chr(13) + _
           "Please wait a few moments for Windows to release unused resources or close other programs you are not using.")
                        Catch ex As Exception
                            issue_error_message(ex.Message)
                        End Try
                    Else
                        ' A failed download switches to a second pass: the list file is deleted,
                        ' fetched again, parsed the same way, and the missing frames of the new
                        ' window are downloaded. Exit For then leaves the first pass, so entries
                        ' after the failed one are not retried from the old list.
                        issue_error_message("An error occured retrieving the file:" + loopfile(i) + Chr(13) + _
                        "This is typically caused by a date error on the NWS's list of available files." + Chr(13) + _
                        "The Weather Radar Toolkit will try a secondary list.")
                        Try ' try backup for file list
                            If My.Computer.FileSystem.FileExists(path + "local/" + RadarID.Text + "/" + rtype + ".txt") Then
                                My.Computer.FileSystem.DeleteFile(path + "local/" + RadarID.Text + "/" + rtype + ".txt")
                            End If
                            Array.Clear(loopfile, 0, 55)
                            get_image_list()
                            temploop = 0
                            Dim targetdirectoryTemp As String = path + "local/" + RadarID.Text + "/"
                            Dim i2 As Integer
                            Dim lineholder As String = ""

                            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(targetdirectoryTemp + rtype + ".txt")
                                MyReader.TextFieldType = FileIO.FieldType.Delimited
                                MyReader.SetDelimiters(",")
                                Dim currentRow As String()

                                'Loop through all fields in the file. 
                                While Not MyReader.EndOfData
                                    currentRow = MyReader.ReadFields
                                    Dim currentField As String
                                    For Each currentField In currentRow
                                        loopfile(temploop) = currentField
                                        temploop = temploop + 1
                                    Next
                                End While
                            End Using
                            temploop = temploop - 1
                            loopfile(0) = ""
                            If numbertoloop > temploop Then
                                numbertoloop = temploop
                            End If
                            ' The new list length goes to the LoopWindow controls before the
                            ' second download pass. The slider value is set before its Maximum is
                            ' lowered.
                            LoopWindow.numbertoloop_tb.Value = numbertoloop
                            LoopWindow.loopavail.Text = Convert.ToString(temploop)
                            LoopWindow.numbertoloop_tb.Maximum = temploop
                            ' Convert.ToInt16 rounds half to even, so 19 entries give a tick
                            ' frequency of 2 and 25 entries also give 2.
                            LoopWindow.numbertoloop_tb.TickFrequency = CInt(Convert.ToInt16(temploop / 10))
                            For i2 = (temploop - Me.numbertoloop) + 1 To temploop
                                Me.sourcename = "http://radar.weather.gov/ridge/RadarImg/" + _
                                    rtype + "/" + RadarID.Text + "/" + loopfile(i2)
                                If My.Computer.FileSystem.FileExists(targetdirectory + loopfile(i2)) = False And loopfile(i2) <> "" Then
                                    ' scans is not recomputed for the new list, so the "of" total
                                    ' in these labels still comes from the first pass.
                                    If dler.downloadfile(sourcename, targetdirectory + loopfile(i2), CityLabel1.Text + " Radar Image " + Convert.ToString(count) + " of " + Convert.ToString(scans), True) = True Then
                                        count = count + 1
                                        Dim bmpTemp3 As Bitmap = New Bitmap(600, 550)
                                        ' Create a graphic object to hold the drawing surface.
                                        Dim h1Temp3 As Graphics = Graphics.FromImage(bmpTemp3)
                                        Try
                                            If radar_overlays(1) = True Then
                                                h1Temp3.DrawImage(radarimage(1), xpos, ypos, _zoomWidth, _zoomHeight)
                                            End If
                                            If radar_overlays(2) = True Then
                                                h1Temp3.DrawImage(radarimage(2), xpos, ypos, _zoomWidth, _zoomHeight)
                                            End If
                                            If radar_overlays(3) = True Then
                                                Dim frameimage As Image = Image.FromFile(targetdirectory + loopfile(i2))
                                                h1Temp3.DrawImage(frameimage, xpos, ypos, _zoomWidth, _zoomHeight)
                                                frameimage.Dispose()
                                            End If
                                            If radar_overlays(4) = True Then
                                                h1Temp3.DrawImage(radarimage(4), xpos, ypos, _zoomWidth, _zoomHeight)
                                            End If
                                            If radar_overlays(5) = True Then
                                                h1Temp3.DrawImage(radarimage(5), xpos, ypos, _zoomWidth, _zoomHeight)
                                            End If
                                            h1Temp3.Dispose()
                                            RadarPictureBox.Image = bmpTemp3
                                        Catch ex As OutOfMemoryException
                                            issue_error_message("Out of Memory Error:" + Me.filename + Chr(13) + _
           "Please close unused programs and wait a few moments for Windows to release unused resources.")
                                        Catch ex As Exception
                                            issue_error_message(ex.Message)
                                        End Try
                                    End If
                                End If
                            Next i2
                            Exit For
                        Catch ex As Exception
                            ' Any failure in the second pass resets the loop and abandons the
                            ' rebuild, without rendering or starting looptimer.
                            loop_reset()
                            Exit Sub
                        End Try
                    End If
                End If
            Next i
            ProgressBar1.Hide()
            downloadtext.Hide()
            dlpanel.Hide()
            'reload images from hard drive to populate radar_images array
            Dim imagecount As Integer
            imagecount = 0
            ' Frames that exist on disk are packed from index 0 into radar_images and
            ' list_of_radar_images, so index gaps from missing files close up. With 19 listed
            ' names and 2 still missing, imagecount ends at 17.
            For i = 1 To temploop
                If My.Computer.FileSystem.FileExists(targetdirectory + loopfile(i)) Then
                    ' Image.FromFile keeps each frame file open while its image is held in
                    ' radar_images.
                    radar_images(imagecount) = CType(Image.FromFile(targetdirectory + loopfile(i)), Bitmap)
                    list_of_radar_images(imagecount) = targetdirectory + loopfile(i)
                    imagecount = imagecount + 1
                End If
            Next
            available_radar_images = imagecount
            ' The loop shows no more frames than were loaded, so its window starts at index 0 or
            ' later.
            If numbertoloop > available_radar_images Then
                numbertoloop = available_radar_images
            End If
            LoopWindow.loopavail.Text = Convert.ToString(temploop)
            LoopWindow.numbertoloop_tb.Maximum = temploop
            LoopWindow.numbertoloop_tb.TickFrequency = CInt(Convert.ToInt16(temploop / 10))
            ' RadarPictureBox is given a fixed size here, a little larger than the 600 by 550
            ' frame bitmaps.
            RadarPictureBox.Width = 602
            RadarPictureBox.Height = 554
            ' set_imageloop renders the last numbertoloop loaded frames into loopimage before
            ' looptimer starts drawing them.
            set_imageloop()
            LoopWindow.TopMost = True
            LoopWindow.Pause.Text = "Pause"
            ' Turning frame drawing on comes after set_imageloop, so it affects later draws and
            ' not the frames just rendered.
            radar_overlays(3) = True
            Me.cleanloop()
            ' The frame slider gets one step per looped frame, and it is shown only if ShowSlider
            ' is checked.
            TrackBar1.Maximum = numbertoloop
            If ShowSlider.Checked = True Then
                TrackBar1.Show()
            End If
            looping = True
            looptimer.Enabled = True
        Catch ex As OutOfMemoryException
            ' This deletes loopfile(i) for whatever index i holds when memory ran out, such as a
            ' frame whose load failed in the loop above. A later rebuild then downloads that frame
            ' again.
            My.Computer.FileSystem.DeleteFile(targetdirectory + loopfile(i))
        Catch ex As ArgumentException When downloader.cancelled
            ' Cancel on a frame's download ends the loop.
            loop_reset()
        Catch ex As Exception
            issue_error_message(ex.Message)
            set_main_buttons()
            set_sub_buttons(1)
        End Try
    End Sub

    ''' <summary>
    ''' Renders one loop frame for each loaded image, starting at index available_radar_images -
    ''' numbertoloop. Each frame is a 600 by 550 bitmap with, from bottom to top, overlays 1 and 2,
    ''' the radar frame, an optional home cross, then overlays 4, 5 and 6, all drawn at 0, 0 at
    ''' their own size. The bitmaps are stored in loopimage at the same index.
    ''' </summary>
    Public Sub set_imageloop()
        Dim targetonmap As Boolean
        targetonmap = target_on_map()
        Dim home_radar_x As Integer
        Dim home_radar_y As Integer
        home_radar_x = CInt(home_x())
        home_radar_y = CInt(home_y())
        Dim i As Integer
        Try
            ' With 12 loaded images and numbertoloop 10, rendering starts at index 2 and runs up
            ' to 11.
            i = (available_radar_images - numbertoloop)
            ' Rendering stops at the first empty slot. The slots loopfiles cleared hold Nothing,
            ' which the VB string comparison treats as equal to "", so the loop ends at index
            ' available_radar_images.
            While list_of_radar_images(i) <> ""
                status.Text = "Rendering:" + Convert.ToString(i)
                Dim bmpTemp As Bitmap = New Bitmap(600, 550)
                ' Create a graphic object to hold the drawing surface.
                Dim h1Temp As Graphics = Graphics.FromImage(bmpTemp)
                If radar_overlays(1) = True Then
                    h1Temp.DrawImage(radarimage(1), 0, 0)
                End If
                If radar_overlays(2) = True Then
                    h1Temp.DrawImage(radarimage(2), 0, 0)
                End If
                If radar_overlays(3) = True Then
                    h1Temp.DrawImage(radar_images(i), 0, 0)
                End If
                ' The cross is drawn only when target_on_map reports the home point on this map
                ' and the location box is checked. It consists of two 20-pixel red lines at half
                ' alpha, centred on home_x and home_y.
                If targetonmap = True And location_cb.Checked = True Then
                    Dim mypen As Pen
                    mypen = New Pen(Color.FromArgb(128, 255, 0, 0), 2)
                    h1Temp.DrawLine(mypen, home_radar_x + 10, home_radar_y, home_radar_x - 10, home_radar_y)
                    h1Temp.DrawLine(mypen, home_radar_x, home_radar_y + 10, home_radar_x, home_radar_y - 10)
                    mypen.Dispose()
                End If
                If radar_overlays(4) = True Then
                    h1Temp.DrawImage(radarimage(4), 0, 0)
                End If
                If radar_overlays(5) = True Then
                    h1Temp.DrawImage(radarimage(5), 0, 0)
                End If
                If radar_overlays(6) = True Then
                    h1Temp.DrawImage(radarimage(6), 0, 0)
                End If
                ' loopimage takes ownership of bmpTemp, so only the Graphics is disposed here and
                ' the bitmap stays usable for drawloop.
                loopimage(i) = bmpTemp
                h1Temp.Dispose()
                i = i + 1
            End While
            ProgressBar1.Hide()
            downloadtext.Hide()
            dlpanel.Hide()
            status.Text = "Ready"
        Catch ex As OutOfMemoryException
            MsgBox("Out of Memory Error:" + Me.filename + Chr(13) + _
        "This error is typically caused by the file being corrupted.  Please wait a few moments for windows to release unused resources and hit OK.  Then call for the images again and the application will try to replace the corrupt file.")
            ' This deletes the file named by Me.filename, not a file chosen by the loop index.
            My.Computer.FileSystem.DeleteFile(Me.filename)
        Catch ex As FileNotFoundException
        Catch ex As Exception
            issue_error_message(ex.Message)
            ' After any other failure, the location checkbox is shown only when the home point
            ' lies on the current map.
            If targetonmap = True Then
                location_cb.Show()
            Else
                location_cb.Hide()
            End If
        End Try
    End Sub


End Class
