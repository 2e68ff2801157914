' Loads saved settings from one registry key under HKEY_LOCAL_MACHINE into form fields and menu
' checks, and draws the local radar view from cached overlay images. It also probes whether web
' hosts can be reached, refreshes a cached info text file, and ends the program when the timestamp
' in a downloaded image list is not before a fixed expiry moment. It also checks a stored
' registration code. processdefault sets RadarIDNum and the home coordinates that default_draw
' later reads. Both reachability probes write the same status label and connect flag, so the last
' probe called decides their value.
Imports Microsoft.Win32
Imports System.IO
Imports System.Net


Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

#Region " Local Variables "
#End Region


#Region " Defaults "
    ''' <summary>
    ''' Reads each saved setting in turn inside one Try, so a failing conversion skips every later
    ''' read and leaves those fields at their prior values. The site-zero override, defaultscene and
    ''' HomeButton steps after the Try still run.
    ''' </summary>
    Public Sub processdefault()

        Try

            Dim templine As String = ""

            'get the redraw scene
            scene = CStr(Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Scene", "national"))

            'get the radar site number
            RadarIDNum.Text = CStr(Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Radar Site", "1"))
            ' CInt throws on non-numeric stored text, which jumps to the catch before the home
            ' coordinates are read.
            defaultsite = CInt(RadarIDNum.Text)


            homelat = Convert.ToDouble(Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Home Latitude", "33.167"))
            ' Longitude is stored as a positive number and negated here, so the fallback "86.76"
            ' becomes -86.76.
            homelon = -1.0 * Convert.ToDouble(Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Home Longitude", "86.76"))

            ' Only an exact "T" turns the home marker on; any other stored text turns it off.
            If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Display Home", "T") = "T" Then
                homedisplay = True
            Else
                homedisplay = False
            End If

            Dim temp As Object
            ' The value name is matched literally, so any change to its spelling must match how
            ' the setting is written.
            temp = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Satellite Qualtiy", "Moderate")
            ' A recognised string leaves exactly one of the five quality items checked. A string
            ' matching none of the five leaves all checks as they were.
            If temp = "Low - Fastest Download" Then
                QualityLowItem.Checked = True
                QualityModerateItem.Checked = False
                QualityModerateHighItem.Checked = False
                QualityHighItem.Checked = False
                QualityBestItem.Checked = False
            ElseIf temp = "Moderate" Then
                QualityModerateItem.Checked = True
                QualityLowItem.Checked = False
                QualityModerateHighItem.Checked = False
                QualityHighItem.Checked = False
                QualityBestItem.Checked = False
            ElseIf temp = "Moderate High" Then
                QualityModerateHighItem.Checked = True
                QualityModerateItem.Checked = False
                QualityLowItem.Checked = False
                QualityHighItem.Checked = False
                QualityBestItem.Checked = False
            ElseIf temp = "High" Then
                QualityHighItem.Checked = True
                QualityModerateItem.Checked = False
                QualityModerateHighItem.Checked = False
                QualityLowItem.Checked = False
                QualityBestItem.Checked = False
            ElseIf temp = "Best - Slowest Download" Then
                QualityModerateItem.Checked = False
                QualityModerateHighItem.Checked = False
                QualityHighItem.Checked = False
                QualityLowItem.Checked = False
                QualityBestItem.Checked = True
            End If

            ' Only "F" changes radarwallpaper, and only to False; any other value keeps its prior
            ' state, so the field's starting value acts as the default.
            If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Watch Wallpaper", "F") = "F" Then
                radarwallpaper = False
            End If

            'Set overlays to default
            If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Overlay 1", "T") = "F" Then
                radar_overlays(1) = False
            End If
            If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Overlay 2", "T") = "F" Then
                radar_overlays(2) = False
            End If
            If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Overlay 3", "T") = "F" Then
                radar_overlays(3) = False
            End If
            If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Overlay 4", "T") = "F" Then
                radar_overlays(4) = False
            End If
            If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Overlay 5", "T") = "F" Then
                radar_overlays(5) = False
            End If
            If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Overlay 6", "T") = "F" Then
                radar_overlays(6) = False
            End If
            If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Overlay 7", "T") = "F" Then
                radar_overlays(7) = False
            End If
            If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Overlay 8", "T") = "F" Then
                radar_overlays(8) = False
            End If
            If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Overlay 9", "T") = "F" Then
                radar_overlays(9) = False
            End If
            If Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Overlay 10", "T") = "F" Then
                radar_overlays(10) = False
            End If


        Catch ex As Exception
            ' The user is told to reset defaults, but execution continues with whatever was read
            ' before the failure.
            issue_error_message("Error occured reading default settings.  Please reset your defaults.")
        End Try

        ' Site number 0 forces the national scene regardless of the stored scene; if the site read
        ' failed, the label's earlier text is tested instead.
        If RadarIDNum.Text = "0" Then
            scene = "national"
        End If

        ' defaultscene records the scene after the override, so it is never "local" while the site
        ' text is "0".
        defaultscene = scene

        HomeButton.Show()
    End Sub

    ''' <summary>
    ''' Runs before default_form is first shown and fills its site list as Set Program Defaults
    ''' does, in site order, so SelectedIndex 0 is site 1.
    ''' </summary>
    Public Sub first_run_set_defaults()
        ' Items.Add appends without clearing, so each call adds another 157 entries to the list.
        For RadarIndex = 1 To 157
            default_form.defaults_radardefault_cb.Items.Add(rs_state(RadarIndex) & " - " & rs_city(RadarIndex))
        Next
    End Sub

    ''' <summary>
    ''' Acts only when the scene is "local"; any other scene does nothing. The scene and overlay
    ''' images are prepared first, then the product routine whose code equals rtype runs. The codes
    ''' are distinct, so at most one matches, and an unknown rtype gets only the scene setup.
    ''' </summary>
    Public Sub default_set_redraw()

        If scene = "local" Then
            local_scene()
            check_for_radar_overlay_images()
            If rtype = "N0R" Then local_radar_base()
            If rtype = "NCR" Then local_radar_composite()
            If rtype = "N0S" Then local_radar_storm_velocity()
            If rtype = "N0V" Then local_radar_base_velocity()
            If rtype = "N1P" Then local_radar_hour_precip()
            If rtype = "NTP" Then local_radar_storm_precip()
            If rtype = "NET" Then local_radar_echo_tops()
            If rtype = "NVL" Then local_radar_vil()
            If rtype = "HP" Then hail_map()

        End If

    End Sub

    Public Sub default_draw()
        ' The site text is converted and used as an index into _radarSites outside the Try, so
        ' non-numeric or out-of-range text throws to the caller.
        RadarID.Text = _radarSites(Convert.ToInt16(RadarIDNum.Text))

        local_scene()
        check_for_radar_overlay_images()

        status.Text = "Updating"

        ' The box is two pixels wider and four taller than the 600 by 550 canvas drawn below.
        RadarPictureBox.Width = 602
        RadarPictureBox.Height = 554

        Dim canvas As New Bitmap(600, 550)
        Dim graph As Graphics = Graphics.FromImage(canvas)

        Try
            ' Layers 1, 2, 4, 5 and 6 are painted in that order, each over the previous, all at
            ' the same offset and zoom size; index 3 is not drawn here.
            graph.DrawImage(radarimage(1), xpos, ypos, _zoomWidth, _zoomHeight)
            graph.DrawImage(radarimage(2), xpos, ypos, _zoomWidth, _zoomHeight)
            graph.DrawImage(radarimage(4), xpos, ypos, _zoomWidth, _zoomHeight)
            graph.DrawImage(radarimage(5), xpos, ypos, _zoomWidth, _zoomHeight)
            graph.DrawImage(radarimage(6), xpos, ypos, _zoomWidth, _zoomHeight)

            ' The crosshair is two 20-pixel red lines centred on the home point. For example, home
            ' at (300,275) draws from (310,275) to (290,275) and from (300,285) to (300,265).
            If target_on_map() = True Then
                ' Create a pen that is used to draw a line.
                Dim endcap1pen As New Pen(Color.Red, 2)

                ' Draw the line.
                graph.DrawLine(endcap1pen, home_x + 10, home_y, home_x - 10, home_y)
                graph.DrawLine(endcap1pen, home_x, home_y + 10, home_x, home_y - 10)
                endcap1pen.Dispose()
            End If

            graph.Dispose()

            ' The previous image is disposed only after the new canvas is assigned, so the control
            ' never holds a disposed bitmap.
            Dim oldImage As Image = RadarPictureBox.Image
            RadarPictureBox.Image = canvas
            If oldImage IsNot Nothing Then oldImage.Dispose()
            status.Text = "Ready"

        Catch Excep As Exception
            graph.Dispose()
            ' The canvas is disposed only if it did not already become the displayed image, since
            ' a failure after assignment would otherwise dispose the bitmap on screen.
            If RadarPictureBox.Image IsNot canvas Then canvas.Dispose()
            issue_error_message(Excep.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Treats any successful HTTP response as online. GetResponse throws for protocol errors, so a
    ''' reachable server that answers with an error status also counts as disconnected. No network
    ''' adapter or any exception sets Disconnected and a False connect flag.
    ''' </summary>
    Public Function IsConnectionAvailable() As Boolean

        ' The URL for a website that is known to always be available.

        Dim url As New Uri("http://www.weather.gov/")

        ' Get a WebRequest for the URL
        Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(url)

        Try
            ' Make a request. If the network is not available or the  
            ' website failed to respond, an exception will be thrown.
            If My.Computer.Network.IsAvailable Then
                Dim response As WebResponse = request.GetResponse
                ' Only reachability matters, so the response is closed at once without reading its
                ' body.
                response.Close()
                status.Text = "Ready"
                connect = True
                Return True
            Else : status.Text = "Disconnected"
                connect = False
                Return False
            End If

        Catch ex As Exception
            status.Text = "Disconnected"
            connect = False
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same probe against a different host. It overwrites the same status text and connect flag, so
    ''' the result of whichever probe ran last is the one kept.
    ''' </summary>
    Public Function IsastroAvailable() As Boolean

        ' The URL for a website that is known to always be available.

        Dim url As New Uri("http://www.toolkit-vendor.example/")

        ' Get a WebRequest for the URL
        Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(url)

        Try
            ' Make a request. If the network is not available or the  
            ' website failed to respond, an exception will be thrown.
            If My.Computer.Network.IsAvailable Then
                Dim response As WebResponse = request.GetResponse
                response.Close()
                status.Text = "Ready"
                connect = True
                Return True
            Else : status.Text = "Disconnected"
                connect = False
                Return False
            End If

        Catch ex As Exception
            status.Text = "Disconnected"
            connect = False
            Return False
        End Try

    End Function

    Public Sub checkmessage()

        ' checks if a "soft3.txt" exists in the path
        ' if the file is missing, or is 30 days old (it is deleted first), it downloads it, then displays it in the software info label

        If My.Computer.FileSystem.FileExists(path + "soft3.txt") Then
            Dim d1 As Date
            d1 = System.IO.File.GetCreationTimeUtc(path + "soft3.txt")
            Dim d2 As Date = Date.UtcNow
            ' DateDiff by day counts day boundaries between creation time and now, both in UTC.
            ' For example, 31 days old gives 31 and forces a refresh, while exactly 30 keeps the
            ' file.
            Dim diffcheck As Integer = CType(DateDiff(DateInterval.Day, d1, d2), Integer)

            ' A negative difference means the creation time lies in the future, and that also
            ' forces a refresh.
            If diffcheck > 30 Or diffcheck < 0 Then
                Try
                    My.Computer.FileSystem.DeleteFile(path + "soft3.txt")
                    dler.downloadfile("http://www.toolkit-vendor.example/soft3.txt", path + "soft3.txt", "", False)
                Catch ex As Exception
                    ' A failed delete or download here returns silently and leaves the label
                    ' unchanged. The branch below, for a missing file, reports the error instead.
                    Return
                End Try
            End If

        Else
            Try
                dler.downloadfile("http://www.toolkit-vendor.example/soft3.txt", path + "soft3.txt", "", False)
            Catch ex As Exception
                issue_error_message(ex.Message)
                Return
            End Try
        End If

        Try
            ' If no file exists after the download, the label is blanked; other read errors
            ' propagate to the caller.
            SoftwareInfoLabel.Text = My.Computer.FileSystem.ReadAllText(path + "soft3.txt")
        Catch ex As System.IO.FileNotFoundException
            SoftwareInfoLabel.Text = ""
        End Try

    End Sub

    ''' <summary>
    ''' Ensures the current site's local folder exists and downloads an image list. It takes the
    ''' timestamp from the first field longer than 25 characters whose last 21 characters parse as a
    ''' date, then compares that date with the fixed moment in exprire.
    ''' </summary>
    Public Sub check_expire()

        Try
            'if directory does not exist create it
            If Not System.IO.Directory.Exists(path + "local/" + RadarID.Text) Then
                ' RadarID.Text is used as it stands at call time; default_draw is one place that
                ' sets it.
                System.IO.Directory.CreateDirectory(path + "local/" + RadarID.Text)
            End If

            filename = path + "local/list.txt"
            sourcename = "http://www.srh.noaa.gov/ridge2/JSON_generator.php?product=N0R&rid=LZK"

            ' A failed download ends the check quietly, so no expiry decision is made on that run.
            If dler.downloadfile(sourcename, filename, "Image List", False) = False Then
                Exit Sub
            End If

            Dim tempstr As String = ""
            Dim dateofimage As New DateTime

            ' Open the file to read from.
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(filename)
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters(",")
                Dim currentRow As String()

                ' Loop through all fields in the file. 
                ' If any lines are corrupt, report an error and continue parsing. 
                While Not MyReader.EndOfData
                    currentRow = MyReader.ReadFields()
                    Dim currentField As String

                    For Each currentField In currentRow

                        Try
                            tempstr = currentField

                        Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                            tempstr = ""
                        Catch ex As Exception
                            tempstr = ""
                        End Try

                        If tempstr.Length > 25 Then
                            Dim datef As String

                            Try
                                ' Within the 21-character tail, positions 1-4 give the year, 5-6
                                ' the month, 7-8 the day, 10-11 the hour and 12-13 the minute,
                                ' with position 9 skipped.
                                datef = Strings.Right(tempstr, 21)
                                Dim year As Integer = Convert.ToInt16(Mid(datef, 1, 4))
                                Dim month As Integer = Convert.ToInt16(Mid(datef, 5, 2))
                                Dim day As Integer = Convert.ToInt16(Mid(datef, 7, 2))
                                Dim hour As Integer = Convert.ToInt16(Mid(datef, 10, 2))
                                Dim min As Integer = Convert.ToInt16(Mid(datef, 12, 2))

                                ' Out-of-range parts such as month 13 make the constructor throw.
                                ' The message is shown, and scanning continues with the next
                                ' field.
                                Dim dateofimg As New DateTime(year, month, day, hour, min, 0)
                                dateofimage = dateofimg
                                ' GoTo leaves both loops at the first date that parses, so later
                                ' fields are never examined.
                                GoTo foundres

                            Catch ex As Exception
                                issue_error_message(ex.Message)
                            End Try
                        End If

                    Next

                End While
foundres:

            End Using

            ' If no field parsed, dateofimage keeps the value of New DateTime, DateTime.MinValue.
            Dim exprire As New DateTime(2009, 11, 30, 12, 0, 0)
            Dim nowdate As New DateTime()
            nowdate = DateTime.Now
            Dim elapsed As TimeSpan

            ' Compare is positive when the expiry is later than the image date, so the run
            ' continues. Otherwise a message is shown and End terminates the whole process.
            If DateTime.Compare(exprire, dateofimage) > 0 Then
                elapsed = nowdate.Subtract(dateofimage)
                version.Text = "V3.0-a Expires: Nov.30 2009"
            Else
                MsgBox("This alpha version of the program has expired.   Please check to see if a newer version is available.  www.toolkit-vendor.example")
                End
            End If

        Catch ex As TimeoutException
            ' A timeout only informs the user and returns, leaving the program running.
            MsgBox("A time out error occured trying to get a list of available images. Wait a moment and try again.", MsgBoxStyle.Information)
        Catch ex As Exception
            issue_error_message(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds an eight-digit check value from the upper-cased stored first name, last name and
    ''' email plus one image pixel, and compares it with the stored code. It returns False when the
    ''' code is empty or the image file is absent. A missing registry key makes GetValue return
    ''' Nothing and .ToUpper raise NullReferenceException, which also yields False.
    ''' </summary>
    Public Function isregistered()

        Dim registered As Boolean = False
        Dim code As String
        Dim fname As String
        Dim lname As String
        Dim email As String

        Try
            Dim temp As Object = ""
            fname = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "First Name", temp).ToUpper
            lname = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Last Name", temp).ToUpper
            email = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Email", temp).ToUpper
            code = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit", "Code", temp).ToUpper

            If code = "" Then
                isregistered = registered
                Exit Function
            End If

            ' total runs across all three strings without being reset. string1 becomes T1 × T2 ×
            ' T3, where T1, T2 and T3 are the running totals after the first name, the last name
            ' and the email.
            Dim total As Long = 1
            Dim string1 As Long = 0
            Dim index As Integer
            Dim len As Integer

            len = fname.Length
            ' Only the first 20 characters of each name contribute.
            If len > 20 Then len = 20

            For index = 1 To len
                total = total + letter_value(Mid$(fname, index, 1))
            Next

            string1 = total

            len = lname.Length
            If len > 20 Then len = 20

            For index = 1 To len
                total = total + letter_value(Mid$(lname, index, 1))
            Next

            string1 = string1 * total

            len = email.Length
            If len > 20 Then len = 25

            For index = 1 To len
                total = total + letter_value(Mid$(email, index, 1))
            Next
            ' The second character of the email is added once more after the loop.
            total = total + letter_value(Mid$(email, 2, 1))

            string1 = string1 * total

            Dim temppic As Bitmap
            Dim temppixel As Color
            Dim strpixel As String
            Dim strsw1 As String

            ' here we get password based on pixel from the image file, password is appened to the string1
            If My.Computer.FileSystem.FileExists(path + "images/30.bmp") Then
                temppic = Image.FromFile(path + "images/30.bmp")
                temppixel = temppic.GetPixel(1, 1)
                ' ToArgb gives a signed 32-bit value, negative for any pixel with alpha 255. It is
                ' converted to text and back to Int64 before multiplying.
                strpixel = Convert.ToString(temppixel.ToArgb)
                ' VB checks integer overflow by default, so a product beyond Long's range throws
                ' OverflowException. That exception is not caught by the NullReferenceException
                ' handler.
                string1 = string1 * Convert.ToInt64(strpixel)
                ' The last eight characters of the decimal text are kept. For example,
                ' -123456789012 yields "56789012" and drops the sign.
                strsw1 = Strings.Right(Convert.ToString(string1), 8)

                If strsw1 = code Then
                    registered = True
                End If

                isregistered = registered
            Else
                isregistered = registered
            End If

        Catch ex As NullReferenceException
            isregistered = registered
        End Try

    End Function
#End Region

End Class
