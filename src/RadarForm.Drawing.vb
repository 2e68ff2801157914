Imports System.Threading
Imports System.IO
Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    Public Sub draw_lightning_zone()
        'this function shows the area of the radar that is within 20 miles of a nexrad site
        status.Text = "Lightning"
        Try
            Dim x_address As Integer
            Dim y_address As Integer
            Dim rgbcolor As Color
            Dim argbcolor As Integer
            Dim bmp As New Bitmap(600, 550)
            Dim g As Graphics = Graphics.FromImage(bmp)
            Dim lightningBrush As New SolidBrush(Color.FromArgb(50, 255, 255, 0))

            ' FillEllipse takes a bounding box, so twice the radius gives a circle of radius
            ' twenty_miles pixels centred on the pixel.
            Dim twentymiles As Integer = twenty_miles * 2
            ProgressBar1.Maximum = 600
            ProgressBar1.Width = 300
            ProgressBar1.Show()
            dlpanel.BorderStyle = BorderStyle.None
            dlpanel.Show()
            ' Every second column and every row from 10 to 540 are sampled, staying 10 pixels
            ' inside the 600x550 frame. The progress bar follows the column and runs up to its
            ' Maximum of 600.
            For x_address = 10 To 590 Step 2
                ProgressBar1.Value = x_address
                For y_address = 10 To 540
                    rgbcolor = radarimage(3).GetPixel(x_address, y_address)
                    argbcolor = rgbcolor.ToArgb
                    Select Case argbcolor
                        ' Only pixels whose ARGB value matches one of these exact values add a
                        ' circle. Any other colour, including near matches, is ignored.
                        Case -6794042, -524035, -196608, -161024, -131587, -4456448, -2883584, -1721344
                            g.FillEllipse(lightningBrush, New Rectangle(x_address - twenty_miles, y_address - twenty_miles, twentymiles, twentymiles))
                    End Select
                Next
            Next
            lightningBrush.Dispose()
            g.Dispose()
            ' drawradar reads this layer both for drawing and for the home-location test. If an
            ' exception occurs, the previous layer 9 is kept.
            radarimage(9) = bmp
            ProgressBar1.Hide()
            dlpanel.BorderStyle = BorderStyle.Fixed3D
            downloadtext.Hide()
            dlpanel.Hide()
        Catch ex As Exception
            ProgressBar1.Hide()
            dlpanel.BorderStyle = BorderStyle.Fixed3D
            downloadtext.Hide()
            dlpanel.Hide()
        End Try
    End Sub

    Public Sub drawradar()
        'this subroutine draws the current marked radar overlays to the picture box.
        'if the homedisplay is set to true then the homes lon an lat will be plotedt
        status.Text = "Updating"
        RadarPictureBox.Width = 602
        RadarPictureBox.Height = 554
        Dim bmp As New Bitmap(600, 550)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim drawPen As Pen
        Try
            'draw layers
            If radar_overlays(1) = True Then
                g.DrawImage(radarimage(1), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If radar_overlays(2) = True Then
                g.DrawImage(radarimage(2), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If Not rtype = "HP" And radar_overlays(9) = True Then
                g.DrawImage(radarimage(9), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If radar_overlays(3) = True Then
                ' For "HP" layer 10 replaces layer 3. gc_radar_images(0) is used only when overlay
                ' 10 is on and rtype is "N0R".
                If rtype = "HP" Then g.DrawImage(radarimage(10), xpos, ypos, _zoomWidth, _zoomHeight) Else If radar_overlays(10) = False Or Not rtype = "N0R" Then g.DrawImage(radarimage(3), xpos, ypos, _zoomWidth, _zoomHeight) Else g.DrawImage(gc_radar_images(0), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If radar_overlays(4) = True Then
                g.DrawImage(radarimage(4), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If radar_overlays(5) = True Then
                g.DrawImage(radarimage(5), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If radar_overlays(6) = True Then
                g.DrawImage(radarimage(6), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            ' The radar-site markers follow their checkbox, not radar_overlays.
            If rs_bt.Checked = True Then
                g.DrawImage(radarimage(11), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If radar_overlays(7) = True Then
                g.DrawImage(radarimage(7), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If target_on_map() Then
                Dim rgbcolor As Color
                rgbcolor = radarimage(9).GetPixel(home_x(), home_y())
                ' Each circle has alpha 50, and overlapping circles stack. One circle gives alpha
                ' 50, two give about 90 and three give about 122, so at least three overlapping
                ' circles are needed to pass 100. When home is off the map, the previous flag is
                ' kept.
                If rgbcolor.A > 100 Then location_in_lightning_zone = True Else location_in_lightning_zone = False
            End If

            'draws home location
            If homedisplay = True And zoom_cb.Checked = False And location_cb.Checked = True Then
                If target_on_map() Then
                    drawPen = New Pen(Color.FromArgb(200, 255, 0, 0), 2)
                    g.DrawLine(drawPen, (home_x() + 10), home_y, (home_x() - 10), home_y)
                    g.DrawLine(drawPen, home_x, (home_y() + 10), home_x, (home_y() - 10))
                    drawPen.Dispose()
                    location_cb.Show()
                Else
                    location_cb.Hide()
                End If
            End If

            'draw county overlay over radar image and map
            If radar_overlays(8) = True Then
                g.DrawImage(radarimage(8), xpos, ypos, _zoomWidth, _zoomHeight)
            End If


            Dim oldLightning As Image = watch_text.lightning_pb.Image
            If location_in_lightning_zone = True Then
                tab2_label1.Text = "Lightning Risk"
                tab2_label1.Show()
                watch_text.lightning_pb.Image = Drawing.Image.FromFile(path & "/images/lr.jpg")
            Else
                tab2_label1.Hide()
                watch_text.lightning_pb.Image = Drawing.Image.FromFile(path & "/images/lrbw.jpg")
            End If
            If oldLightning IsNot Nothing Then oldLightning.Dispose()

        Catch currentException As System.OutOfMemoryException
            issue_error_message("Out of Memory Error:" & filename & vbCr & "This error is typically caused by the file being corrupted.  Please wait a few moments and try again.")
            ' The image that failed to load is removed, where it can be, so the next cycle fetches
            ' it again.
            Try
                My.Computer.FileSystem.DeleteFile(filename)
            Catch ex As Exception
            End Try
        Catch currentException As System.Exception
            issue_error_message(currentException.Message)
        End Try
        g.Dispose()
        ' The bitmap is shown even after an exception, so whatever layers were drawn before the
        ' failure still appear.
        RadarPictureBox.Image = bmp
        status.Text = "Ready"
    End Sub

    Public Sub drawsat(ByVal iwidth As Integer, ByVal iheight As Integer)
        'this subroutine copys the updated radar image file (noaa) into the radarimage picturebox.
        'the routine checks if a file is currently being downloaded and if not it will draw the next file needed to be drawn
        Try
            If My.Computer.FileSystem.FileExists(filename) Then
                Dim bmp As New Bitmap(iwidth, iheight)
                Dim g As Graphics = Graphics.FromImage(bmp)
                Dim sat As Image = Image.FromFile(filename)
                g.DrawImage(sat, 0, 0, iwidth, iheight)
                sat.Dispose()
                ' Only the picture box is capped at 600x550. The bitmap keeps the full requested
                ' size.
                If iwidth > 600 Then iwidth = 600
                If iheight > 550 Then iheight = 550
                RadarPictureBox.Width = iwidth
                RadarPictureBox.Height = iheight
                RadarPictureBox.Image = bmp
                g.Dispose()
            Else
                ' The "lost" image appears only when offline. When online and the file is missing,
                ' the box is left unchanged.
                If My.Computer.FileSystem.FileExists(filename) = False And connect = False Then
                    Dim bmp As New Bitmap(600, 550)
                    Dim g As Graphics = Graphics.FromImage(bmp)
                    g.DrawImage(Image.FromFile(path & "images/lost.jpg"), 0, 0, 600, 550)
                    RadarPictureBox.Image = bmp
                    g.Dispose()
                End If
            End If
            status.Text = "Ready"
        Catch currentException As System.OperationCanceledException  'file may be bad cancel the download
            My.Computer.FileSystem.DeleteFile(filename)
        Catch currentException As System.OutOfMemoryException
            issue_error_message("Out of Memory Error:" & filename & vbCr & "This error is typically caused by a problem with this file.  Please wait a few moments and try again.")
        Catch currentException As System.TimeoutException
            issue_error_message("A timeout has occured")
        Catch currentException As System.Exception
            issue_error_message(currentException.Message)
        End Try
    End Sub

    Public Sub draw_watch()
        'this code handles getting the watch image file.  if the file is out of date 
        'or missing, it will request a new download from noaa.
        filename = path & "national/watch.png"
        sourcename = "http://www.spc.noaa.gov/products/watch/validww.png"
        If My.Computer.FileSystem.FileExists(filename) Then
            ' checkfile returns False whenever auto-update is off, so a cached watch image is then
            ' shown regardless of its age.
            If checkfile() Then
                Try
                    My.Computer.FileSystem.DeleteFile(filename)
                Catch currentException As System.Exception
                    Dim bmp As New Bitmap(600, 550)
                    Dim g As Graphics = Graphics.FromImage(bmp)
                    g.DrawImage(Image.FromFile(path & "images/nat.jpg"), 0, 0)
                    RadarPictureBox.Image = bmp
                    g.Dispose()
                End Try
                If dler.downloadfile(sourcename, filename, "Current Watchs", False) Then
                    RadarPictureBox.Width = 582
                    RadarPictureBox.Height = 408
                    RadarPictureBox.Image = System.Drawing.Image.FromStream(New MemoryStream(My.Computer.FileSystem.ReadAllBytes(filename)))
                Else
                    Dim bmp As New Bitmap(600, 550)
                    Dim g As Graphics = Graphics.FromImage(bmp)
                    g.DrawImage(Image.FromFile(path & "images/nat.jpg"), 0, 0)
                    RadarPictureBox.Image = bmp
                    g.Dispose()
                End If
            Else
                RadarPictureBox.Width = 582
                RadarPictureBox.Height = 408
                RadarPictureBox.Image = System.Drawing.Image.FromStream(New MemoryStream(My.Computer.FileSystem.ReadAllBytes(filename)))
            End If
        Else
            If dler.downloadfile(sourcename, filename, "Current Watchs", False) Then
                RadarPictureBox.Width = 582
                RadarPictureBox.Height = 408
                RadarPictureBox.Image = System.Drawing.Image.FromStream(New MemoryStream(My.Computer.FileSystem.ReadAllBytes(filename)))
            Else
                Dim bmp As New Bitmap(600, 550)
                Dim g As Graphics = Graphics.FromImage(bmp)
                g.DrawImage(Image.FromFile(path & "images/nat.jpg"), 0, 0)
                RadarPictureBox.Image = bmp
                g.Dispose()
            End If

        End If
    End Sub

    Public Sub issue_error_message(ByRef errormessage As String)
        'create the error warning to the user
        warnbox.Text = "PROGRAM ERROR"
        If My.Computer.FileSystem.FileExists(path & "/images/warn_lightning.jpg") Then   'check for a warning lightning icon.  if not display a blank icon
            warnbox.WarningPictureBox.Image = Image.FromFile(path & "/images/warn_lightning.jpg")
        Else
            Dim bmp As New Bitmap(100, 150)
            Dim g As Graphics = Graphics.FromImage(bmp)
            warnbox.WarningPictureBox.Image = bmp
        End If
        'display warning box
        warnbox.warn_text.Text() = "Program Error" & vbCr & vbCr & "The program has reported the following error:" & vbCr & vbCr & errormessage
        'message provided by program
        Dim W As Integer
        W = My.Computer.Screen.Bounds.Width
        Dim H As Integer
        H = My.Computer.Screen.Bounds.Height
        ' The box is placed with its bottom edge at the screen's vertical middle. The Double
        ' result is rounded when stored in Top.
        warnbox.Top = (H / 2) - warnbox.Height
        warnbox.Left = (W / 2) - (warnbox.Width / 2)
        warnbox.TopMost = True
        warnbox.Show()
        System.Media.SystemSounds.Beep.Play()
    End Sub

    Private Sub update_radar_image_list()
        'it will delete any files from the list that are over 5 hours old.
        'it places the newest files to the bottom of the list
        Dim files() As String
        Dim s1 As String
        Dim i As Integer
        Dim fs As FileInfo
        Dim t As TimeSpan
        Dim d1 As Date
        Dim e1 As Exception
        Dim e2 As Exception
        Try
            files = IO.Directory.GetFiles(path & "local/" & RadarID.Text & "/")
            For Each s1 In files
                Try
                    fs = New FileInfo(s1)
                    ' A zero-length file is deleted here. Any failure in the age check that
                    ' follows is swallowed by the inner Catch, so one bad file does not stop the
                    ' sweep.
                    If fs.Length() < 1 Then Delete(s1)
                    d1 = DateTime.UtcNow()
                    t = d1.Subtract(System.IO.File.GetCreationTimeUtc(s1))
                    ' 300 minutes is the 5-hour limit, measured from the creation time in UTC.
                    If t.TotalMinutes > 300 Then
                        Delete(s1)
                    End If
                Catch e2
                End Try
            Next
            ' This requires radar_images to hold at least 55 entries, and the shift below needs
            ' list_of_radar_images to reach index 51.
            Array.Clear(radar_images, 50, 5)
            ' Looping downward moves every slot up by one without overwriting a slot before it is
            ' copied. A missing file leaves an empty slot.
            For i = 50 To 0 Step -1
                If My.Computer.FileSystem.FileExists(list_of_radar_images(i)) = True Then
                    list_of_radar_images(i + 1) = list_of_radar_images(i)
                    radar_images(i + 1) = radar_images(i)
                Else
                    list_of_radar_images(i + 1) = ""
                    Array.Clear(radar_images, i + 1, 1)
                End If
            Next
            ' Each name that has an empty slot below it drops down one slot, and the scan restarts
            ' until no gaps remain. Only the name list is compacted; radar_images keeps its
            ' positions.
            For i = 50 To 1 Step -1
                If Not list_of_radar_images(i) = "" And list_of_radar_images(i - 1) = "" Then
                    list_of_radar_images(i - 1) = list_of_radar_images(i)
                    list_of_radar_images(i) = ""
                    i = 51
                End If
            Next
        Catch e1
            issue_error_message(e1.Message)
        End Try
        status.Text = "Ready"
    End Sub

    Public Shared Sub Delete(ByVal delpath As String)
        My.Computer.FileSystem.DeleteFile(delpath)
    End Sub

    Private Function home_x()
        RadarIndex = Convert.ToInt16(RadarIDNum.Text)
        Dim homex As Integer
        ' Longitude to pixel column uses lon as the left edge. For example, lon -100, pixel size
        ' 0.01 and home -97 give column 300. Converting RadarIDNum.Text throws if the text is not
        ' numeric.
        homex = ((homelon - lon(RadarIndex)) / PixelSizes(RadarIndex))
        Return homex
    End Function

    Private Function home_y()
        Dim i As Integer
        Dim homey As Integer
        i = Convert.ToInt16(RadarIDNum.Text)
        ' The pixel size is negated because rows grow downward while latitude falls. For example,
        ' lat 40, size 0.01 and home 37.25 give row 275.
        homey = ((homelat - lat(i)) / (-PixelSizes(i)))
        Return homey
    End Function

    Private Function sitelon(ByVal i As Integer)
        'finds the lon of the current centered radar site using the current zoom factor
        ' i is the radar site = radaridnum.text (see below)
        '300 pixels over from the caculated pixels for the radar site.   This center the screen over the radar (if using zoom)
        Return Convert.ToDouble(Format(((300 * PixelSizes(i)) + lon(i)), "###.####0"))
    End Function

    Private Function sitelat(ByVal i As Integer)
        'finds the lat of the current centered radar site using the current zoom factor
        'i = radarid.text (see below)
        '275 pixels over from the caculated pixels for the radar site.   This center the screen over the radar (if using zoom)
        Return Convert.ToDouble(Format(((-275 * PixelSizes(i)) + lat(i)), "###.####0"))
    End Function

    Private Function target_on_map() As Boolean
        'turns off the locate me button if the selectedsite is not on the main map
        If home_x() > (0 + twenty_miles + 2) And home_x() < (600 - twenty_miles - 2) And home_y() > (0 + twenty_miles + 2) And home_y() < (550 - twenty_miles - 2) Then
            location_cb.Show()
            Return True
        Else
            location_cb.Hide()
            Return False
        End If
    End Function

    Private Function checkfile() As Boolean
        'this function checks of the image file is the most current file.
        Dim refreshfile As Boolean = False
        status.Text = "Checking File"
        ' With auto-update unchecked, this reports no refresh needed even for a missing file.
        If tool_update.Checked = True Then
            If My.Computer.FileSystem.FileExists(filename) = True Then
                Dim moment As Double
                Dim fs As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(filename)
                Dim d1 As DateTime = System.IO.File.GetCreationTimeUtc(filename)
                Dim d2 As DateTime = DateTime.UtcNow()
                Dim t As TimeSpan = d2.Subtract(d1)
                moment = t.TotalMinutes
                If fs.Length() < 1 Then refreshfile = True
                ' Age is measured from the creation time, in minutes, against updatetime.
                If moment > updatetime Then
                    refreshfile = True
                End If
            Else
                refreshfile = True
            End If
        End If
        status.Text = "Ready"
        If refreshfile = True Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function radar_checkfile(ByVal filename As String) As Boolean
        'radar readings are only update every 5 minutes so there is no point in downloading
        'over what is sorted in the local folder.
        'if the file does not exists or the time stamp is over updatetime then 
        'assume the file needs to be redownloaded
        file_to_use = ""
        Dim newfile As Boolean = True
        Dim folders() As String
        Dim file_without_timestamp As String
        Dim timestamp As String
        Dim i As Integer
        Dim a As DateTime

        folders = IO.Directory.GetFiles(path & "local/" & RadarID.Text & "/")
        For Each file As String In folders
            Try
                ' Searching from the right for the nearest "_" within 50 characters splits the
                ' name from the stamp. The stamp excludes the underscore and the last four
                ' characters.
                For i = 4 To 50
                    timestamp = Strings.Right(file, i)
                    If Strings.Left(timestamp, 1) = "_" Then
                        timestamp = Mid(timestamp, 2, i - 5)
                        file_without_timestamp = Mid(file, path.Length + 8, ((file.Length) - path.Length - 7 - i))
                        If file_without_timestamp = filename Then
                            ' The timestamp reaches the Date constructor through its only
                            ' single-argument overload, so it must be a decimal tick count. It is
                            ' compared with UtcNow, so the ticks are read as UTC. Text that is not
                            ' a number fails the conversion and is reported through the general
                            ' Catch.
                            a = New Date(timestamp)
                            a = a.AddMinutes(updatetime)
                            ' A stored file counts as fresh while its stamp plus updatetime
                            ' minutes is still in the future. When several files are fresh,
                            ' file_to_use keeps the last one in directory order.
                            If a > DateTime.UtcNow Then
                                newfile = False
                                file_to_use = file
                            End If
                        End If
                        Exit For
                    End If
                Next

            Catch e1 As ArgumentException
            Catch e3 As Exception
                issue_error_message(e3.Message)
            End Try
        Next
        ' True means no fresh copy was found, so a download is needed.
        If newfile = True Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
