' Animates local radar and forecast maps, drives the zoom view, and draws the small watch view on
' this form. For local radar, drawloop draws one frame per call from loopimage at RadarIndex.
' RadarIndex moves inside a window of the last numbertoloop images ending at
' available_radar_images. Forecast maps are numbered PNG files that weatherloop fetches and
' show_weather_frame steps through from 1 to numbertoloop. At the end of a pass, looptimer is
' switched off and delaytimer on. The pan and zoom fields (xpos, ypos, _zoomWidth, _zoomHeight,
' _boxX, _boxY) link the 600 by 550 main picture to the 180 by 165 thumbnail at a ratio of 10/3
' times the zoom.
Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form


#Region "Radar Animation form functions"
    ''' <summary>
    ''' Draws the local frame at RadarIndex into a 600 by 550 bitmap at the current pan and zoom,
    ''' shows its local time and its place in the loop, then leaves RadarIndex one past the frame
    ''' drawn; the back and forward steps and the scroll handler all rely on that offset.
    ''' </summary>
    Public Sub drawloop()
        Dim ampm As String
        Dim localhour As Integer
        Dim localmin As String
        Dim current_image As Integer
        Dim timestamp As String
        Try
            ' Keeps the index inside the window from available_radar_images - numbertoloop to
            ' available_radar_images; with 20 available and 7 to loop, an index of 12 or 21 is set
            ' to 20.
            If RadarIndex < available_radar_images - numbertoloop Or RadarIndex > available_radar_images Then
                RadarIndex = available_radar_images
            End If
            ' An empty entry means the frame is not there, so the index is moved back by
            ' numbertoloop (20 to 13 in the example above), and during play, shown by the button
            ' reading "Pause", the delay timer takes over from the loop timer.
            If list_of_radar_images(RadarIndex) = "" Then
                RadarIndex = RadarIndex - numbertoloop
                If LoopWindow.Pause.Text = "Pause" Then
                    looptimer.Enabled = False
                    delaytimer.Enabled = True
                End If
                Exit Sub
            End If

            Try
                Dim img As New Bitmap(600, 550)
                Dim g As Graphics = Graphics.FromImage(img)
                ' Negative xpos and ypos shift the scaled image left and up, so only the panned
                ' part falls inside the 600 by 550 bitmap.
                g.DrawImage(loopimage(RadarIndex), xpos, ypos, _zoomWidth, _zoomHeight)
                g.Dispose()
                ' The picture shown until now is a copy drawn for the box alone, never a loop frame,
                ' so it is disposed once replaced.
                Dim shown As Image = RadarPictureBox.Image
                RadarPictureBox.Image = img
                If shown IsNot Nothing Then shown.Dispose()
            Catch ex As System.OutOfMemoryException
                ' The file deleted is the one currently named by the shared filename field, so it
                ' can be fetched again on the next request.
                MsgBox("Out of Memory Error:" & filename & vbCr & "This error is typically caused by the file being corrupted.  Please wait a few moments for windows to release unused resources and hit OK.  Then call for the images again and the application will try to replace the corrupt file.")
                My.Computer.FileSystem.DeleteFile(filename)
            Catch exnf As System.IO.FileNotFoundException
                'let it fix itself in the background
                Exit Sub
            Catch ex As Exception
                issue_error_message(ex.Message)
            End Try

            ' The last 12 characters of the image name are read as a timestamp: its first two
            ' digits give the hour and the next two the minutes.
            timestamp = Microsoft.VisualBasic.Right(list_of_radar_images(RadarIndex), 12)
            localhour = System.Convert.ToInt16(Microsoft.VisualBasic.Left(timestamp, 2))
            localmin = Mid(timestamp, 3, 2)
            ampm = "a.m."

            ' Shifts the hour to local time and converts it to a 12-hour clock; hour 03 with
            ' offset -5 gives -2, then 22, then 10 p.m.; hour 17 with offset -5 gives 12, then 0
            ' p.m., then 12 p.m.
            localhour += timezoneoffset
            If localhour < 0 Then
                localhour += 24
            End If
            If localhour > 23 Then
                localhour = localhour - 24
            End If
            If localhour > 11 Then
                localhour = localhour - 12
                ampm = "p.m."
            End If
            If localhour = 0 Then
                localhour = 12
            End If
            If localmin.Length = 1 Then
                localmin = "0" & localmin
            End If
            strip_city.Text = System.Convert.ToString(localhour) & ":" & localmin & " " & ampm
            ' Gives the 1-based position in the window; with 20 available and 7 to loop, index 13
            ' is 1 and index 19 is 7.
            current_image = (RadarIndex - (available_radar_images - numbertoloop)) + 1
            LoopWindow.currentloop.Text = System.Convert.ToString(current_image) & " of " & System.Convert.ToString(numbertoloop)
            Try
                TrackBar1.Value = current_image
            Catch ex As System.ArgumentOutOfRangeException
                TrackBar1.Value = 1
            End Try
        Catch ex As Exception
            issue_error_message(ex.Message)
        End Try
        ' Runs even after the outer catch has reported an error, so a frame that fails part way is
        ' passed over next time.
        RadarIndex = RadarIndex + 1
    End Sub

    ''' <summary>
    ''' Converts the bar value back to an image index when the thumb is released; value 1 maps to
    ''' available_radar_images - numbertoloop, the first frame of the window. Play resumes only when
    ''' the button reads "Pause".
    ''' </summary>
    Private Sub TrackBar1_Mouseup(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.MouseUp
        If scene = "local" Then
            RadarIndex = available_radar_images - numbertoloop - 1 + TrackBar1.Value
        End If
        If LoopWindow.Pause.Text = "Pause" Then looptimer.Enabled = True
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        If looping = True Then
            If scene = "weather" Then
                ' Forecast frames are numbered from 1, so the bar value is used directly as the
                ' frame number.
                RadarIndex = TrackBar1.Value
                filename = path & "/national/" & wxsource & System.Convert.ToString(RadarIndex) & "_" & wxtype & ".png"
                If My.Computer.FileSystem.FileExists(filename) Then
                    Try
                        RadarPictureBox.Image = Bitmap.FromFile(filename)
                    Catch ex As System.OutOfMemoryException
                        'let it fix itself in the background
                    Catch ex As Exception
                        issue_error_message(ex.Message)
                    End Try
                    Label7.Text = "Image: " & System.Convert.ToString(RadarIndex)
                End If
            End If
            If scene = "local" Then
                RadarIndex = (available_radar_images - numbertoloop - 1) + TrackBar1.Value
                drawloop()
                ' drawloop has already moved the index one past the frame, so this sets it back to
                ' the frame the thumb is on.
                RadarIndex = RadarIndex - 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the loop controls to their defaults: download and loop widgets hidden, both timers
    ''' off, a delay of 50 (1.0 sec), and 7 frames out of at most 10.
    ''' </summary>
    Private Sub loop_reset()
        ProgressBar1.Hide()
        downloadtext.Hide()
        dlpanel.Hide()
        looptimer.Enabled = False
        loop_cb.Checked = False
        delaytimer.Enabled = False
        LoopWindow.delaybar.Value = 50
        LoopWindow.delay_label.Text = "1.0 sec."
        ' A Value set in code raises no Scroll, so the delay timer is set to match here.
        delaytimer.Interval = LoopWindow.delaybar.Value * 20
        LoopWindow.loopavail.Text = "10"
        LoopWindow.numbertoloop_tb.Maximum = 10
        LoopWindow.numbertoloop_tb.TickFrequency = 1
        LoopWindow.loopnumsmall.Text = "3"
        LoopWindow.numbertoloop_tb.Value = 7
        LoopWindow.currentloop.Text = ""
        looping = False
        LoopWindow.Hide()
        TrackBar1.Hide()
        Label7.Hide()
        ' Clears the first 55 slots of loopimage; the array must hold at least that many entries.
        Array.Clear(loopimage, 0, 55)
        sub_button_label(2, 6, 9) = "Lightning Zone"
        If scene = "local" Then
            ' In the local scene, sub9 is shown again only while b6 is highlighted in aquamarine.
            If b6.BackColor = Color.Aquamarine Then
                sub9.Show()
            End If
        End If
        strip_city.Text = CityLabel1.Text
    End Sub

#End Region
#Region "Radar Animation Form events"
    Private Sub lf_sliderchanged() Handles LoopWindow.sliderchanged
        ' The loop speed is ten times the slider value in milliseconds, so 50 gives a frame every
        ' 500 ms.
        looptimer.Interval = LoopWindow.TrackBar1.Value * 10
    End Sub

    Private Sub lf_backone() Handles LoopWindow.backone
        If scene = "local" Then
            ' The index sits one past the frame on screen, so subtracting 2 and redrawing shows
            ' the previous frame; with frame 15 shown, the index 16 becomes 14. The index is held
            ' at the start of the window.
            RadarIndex = RadarIndex - 2
            If RadarIndex < available_radar_images - numbertoloop Then
                RadarIndex = available_radar_images - numbertoloop
            End If
            drawloop()
        End If
        If scene = "weather" Then
            ' show_weather_frame has also moved one past the frame on screen.
            RadarIndex = RadarIndex - 2
            ' Below the first frame, it wraps round to the end: from the first frame to the last,
            ' and from the last (after which the index was rewound to 1) to the one before it.
            If RadarIndex < 1 Then
                RadarIndex = RadarIndex + numbertoloop
            End If
            show_weather_frame()
            ' Stepping by hand stops the animation until it is started again.
            looptimer.Enabled = False
            delaytimer.Enabled = False
        End If
    End Sub

    Private Sub lf_foreone() Handles LoopWindow.foreone
        If scene = "local" Then
            ' drawloop draws the frame at the index, which is already one past the shown frame. At
            ' the newest index, the index is first moved back one, so frame available_radar_images
            ' - 1 is drawn.
            If RadarIndex = available_radar_images Then
                RadarIndex = RadarIndex - 1
            End If
            drawloop()
        End If
        If scene = "weather" Then
            show_weather_frame()
            looptimer.Enabled = False
            delaytimer.Enabled = False
        End If
    End Sub

    Private Sub lf_framestoloop() Handles LoopWindow.framestoloop
        If scene = "weather" Then
            ' A changed frame count rebuilds the forecast loop, which may fetch more maps, and
            ' then shows a frame right away.
            numbertoloop = LoopWindow.numbertoloop_tb.Value
            TrackBar1.Maximum = numbertoloop
            weatherloop()
            show_weather_frame()
        ElseIf scene = "local" Then
            loopfiles()
        End If
    End Sub

    ''' <summary>
    ''' Stops the animation and leaves a still image: the full radar for the local scene, or the
    ''' first map for the weather scene.
    ''' </summary>
    Public Sub radarloop_end()
        loop_reset()
        If scene = "local" Then
            drawradar()
        End If
        If scene = "weather" Then
            ' A first map that could not be fetched shows the national map in its place.
            Dim firstmap As String = path & "/national/" & wxsource & System.Convert.ToString(1) & "_" & wxtype & ".png"
            RadarPictureBox.Image = Bitmap.FromFile(If(My.Computer.FileSystem.FileExists(firstmap), firstmap, path & "images/nat.jpg"))
        End If
    End Sub

    Private Sub loop_cb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loop_cb.Click
        If scene = "national" Then
            ' The national and regional maps read loop_cb themselves, so the active one is drawn
            ' again as a loop or a still image.
            If active_regional_radar(0) = True Then national_radar()
            If active_regional_radar(1) = True Then regional_radar_northeast()
            If active_regional_radar(2) = True Then regional_radar_southeast()
            If active_regional_radar(3) = True Then regional_radar_greatlakes()
            If active_regional_radar(4) = True Then regional_radar_southmiss()
            If active_regional_radar(5) = True Then regional_radar_northmiss()
            If active_regional_radar(6) = True Then regional_radar_southplains()
            If active_regional_radar(7) = True Then regional_radar_northrockies()
            If active_regional_radar(8) = True Then regional_radar_southrockies()
            If active_regional_radar(9) = True Then regional_radar_northpacific()
            If active_regional_radar(10) = True Then regional_radar_southpacific()
        ElseIf loop_cb.Checked = False Then
            radarloop_end()
        ElseIf scene = "local" Then
            loopfiles()
            ' The loop window is shown only if looping is set once loopfiles returns.
            If looping Then LoopWindow.Show()
        ElseIf scene = "weather" Then
            weatherloop()
        End If
    End Sub

    ''' <summary>
    ''' Timer1 counts down to refresh_time in refreshtime and then refreshes the scene.
    ''' </summary>
    Private Sub refresh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles refresh.CheckedChanged
        If refresh.Checked = True Then
            ' Each check sets a new deadline of updatetime minutes from now.
            refresh_time = Date.Now.AddMinutes(updatetime)
            refreshtime.Show()
            Timer1.Enabled = True
        Else
            Timer1.Enabled = False
            refreshtime.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Fetches any missing forecast maps, numbered 1 up to numbertoloop, for the chosen product,
    ''' then starts the loop at frame 1. Each product has its own cap on the number of frames.
    ''' </summary>
    Private Sub weatherloop()
        Const tonightfri As Integer = 7
        Const wxchart As Integer = 25
        Const swanchp As Integer = 10
        Const hailchp As Integer = 3
        Const qpf As Integer = 12
        Const pop12 As Integer = 14
        Const probwind As Integer = 20
        Const convoutlook As Integer = 8
        Dim loopmax As Integer
        ' An unlisted wxsource leaves loopmax at 0, so the frame count becomes 0 and nothing is
        ' fetched.
        If wxsource = "MaxT" Then loopmax = tonightfri
        If wxsource = "MinT" Then loopmax = tonightfri
        If wxsource = "T" Then loopmax = wxchart
        If wxsource = "Sky" Then loopmax = wxchart
        If wxsource = "Td" Then loopmax = wxchart
        If wxsource = "WindSpd" Then loopmax = probwind
        If wxsource = "WaveHeight" Then loopmax = swanchp
        If wxsource = "Wx" Then loopmax = wxchart
        If wxsource = "QPF" Then loopmax = qpf
        If wxsource = "SnowAmt" Then loopmax = wxchart
        If wxsource = "PoP12" Then loopmax = pop12
        If wxsource = "ProbWindSpd34c" Then loopmax = probwind
        If wxsource = "ConvOutlook" Then loopmax = convoutlook
        If wxsource = "TornadoProb" Then loopmax = hailchp
        If wxsource = "HailProb" Then loopmax = hailchp
        ' Both timers are off while frames are fetched; only looptimer is switched back on at the
        ' end.
        looptimer.Enabled = False
        delaytimer.Enabled = False

        numbertoloop = LoopWindow.numbertoloop_tb.Value
        ' The slider value is capped by the product's maximum; a slider at 10 stays 10 for QPF
        ' (cap 12) but becomes 3 for HailProb.
        If numbertoloop > loopmax Then numbertoloop = loopmax
        Dim loopcount As Integer
        Dim url As String
        For loopcount = 1 To numbertoloop
            url = "http://www.weather.gov/forecasts/graphical/images/" & wxtype & "/" & wxsource & System.Convert.ToString(loopcount) & "_" & wxtype & ".png"
            filename = path & "national/" & wxsource & System.Convert.ToString(loopcount) & "_" & wxtype & ".png"
            ' Files already on disk are reused, and downloads happen only while the loop box stays
            ' checked.
            If Not My.Computer.FileSystem.FileExists(filename) And loop_cb.Checked = True Then
                Try
                    dler.downloadfile(url, filename, "Image: " & System.Convert.ToString(loopcount) & " of " & System.Convert.ToString(numbertoloop), True)   'this method replaces the dlcontrol method of DLing to improve error handling
                Catch ex As ArgumentException
                    ' An ArgumentException stops all further fetching; any other error is reported
                    ' and the next frame is tried.
                    Exit For
                Catch ex As Exception
                    issue_error_message(ex.Message)
                End Try
            End If
        Next loopcount

        ProgressBar1.Hide()
        downloadtext.Hide()
        dlpanel.Hide()

        TrackBar1.Maximum = numbertoloop
        TrackBar1.Show()
        Label7.Text = "Image: 1"
        Label7.Show()

        looping = True
        LoopWindow.TopMost = True
        LoopWindow.Pause.Text = "Pause"
        ' The frame-count slider's range is set to this product's cap for the next change.
        LoopWindow.numbertoloop_tb.Maximum = loopmax
        LoopWindow.loopavail.Text = System.Convert.ToString(loopmax)
        LoopWindow.Show()
        looptimer.Enabled = True
        ' Sets the first frame for show_weather_frame to display.
        RadarIndex = 1

    End Sub

    Private Sub weathertimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles weathertimer.Tick
        show_weather_frame()
    End Sub

    ''' <summary>
    ''' Draws forecast frame RadarIndex stretched to the picture box, updates the bar and the label,
    ''' then moves to the next frame and wraps to 1 after the last one.
    ''' </summary>
    Private Sub show_weather_frame()
        filename = path & "/national/" & wxsource & System.Convert.ToString(RadarIndex) & "_" & wxtype & ".png"
        If My.Computer.FileSystem.FileExists(filename) Then
            Try
                Dim img As New Bitmap(RadarPictureBox.Width, RadarPictureBox.Height)
                Dim g As Graphics = Graphics.FromImage(img)
                Dim frame As Image = Bitmap.FromFile(filename)
                g.DrawImage(frame, 0, 0, RadarPictureBox.Width, RadarPictureBox.Height)
                frame.Dispose()
                g.Dispose()
                RadarPictureBox.Image = img
                ' Set inside the try, so a value outside the bar's range goes to the general catch
                ' and is reported.
                TrackBar1.Value = RadarIndex
            Catch ex As OutOfMemoryException
                ' On an out-of-memory error the index is also raised again below, so two numbers
                ' are passed over; a failure at 4 goes on to 6.
                RadarIndex = RadarIndex + 1
            Catch ex As Exception
                issue_error_message(ex.Message)
            End Try
            Label7.Text = "Image: " & System.Convert.ToString(RadarIndex)
        End If
        ' A missing frame is passed over, so the loop moves on.
        RadarIndex = RadarIndex + 1
        ' With 7 frames, after frame 7 the index becomes 8, so it is set back to 1 and the delay
        ' timer starts the pause between passes.
        If RadarIndex > numbertoloop Then
            RadarIndex = 1
            looptimer.Enabled = False
            delaytimer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Pausing both timers while the thumb is held keeps the animation from moving it; MouseUp
    ''' restarts play.
    ''' </summary>
    Private Sub TrackBar1_Mousedown(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.MouseDown
        If looping = True Then
            looptimer.Enabled = False
            delaytimer.Enabled = False
        End If
    End Sub

#End Region
#Region "Radar Zoom form functions"
    Private Sub zoom_cb_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles zoom_cb.CheckedChanged
        ' The zoom box only does something in the local scene.
        If scene = "local" Then
            If zoom_cb.Checked Then
                ZoomWindow.Show()
                ZoomWindow.TopMost = True
                drawzoomradar()
            Else
                ZoomWindow.Hide()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the 180 by 165 thumbnail from the base layer, then either layer 10 (for rtype "HP")
    ''' or the precipitation layer, then layer 4, and marks the visible part with a red box.
    ''' </summary>
    Private Sub drawzoomradar()
        Try
            If Not RadarID.Text = "" Then
                Dim img As New Bitmap(180, 165)
                Dim g As Graphics = Graphics.FromImage(img)
                g.DrawImage(radarimage(1), 0, 0, 180, 165)
                If rtype = "HP" Then
                    g.DrawImage(radarimage(10), 0, 0, 180, 165)
                Else
                    If radar_overlays(10) Then
                        ' When overlay 10 is on, gc_radar_images(0) is drawn instead of layer 3.
                        g.DrawImage(gc_radar_images(0), 0, 0, 180, 165)
                    End If
                    If Not radar_overlays(10) Then
                        g.DrawImage(radarimage(3), 0, 0, 180, 165)
                    End If
                End If
                g.DrawImage(radarimage(4), 0, 0, 180, 165)

                Dim RedPen As New Pen(Color.Red)
                ' The box is the thumbnail size divided by the zoom, less 1; at zoom 200 it is 89
                ' wide and 81.5 high, which becomes an integer when the Rectangle is made.
                g.DrawRectangle(RedPen, New Rectangle(_boxX, _boxY, (180 / (ZoomWindow.zoombar.Value / 100)) - 1, (165 / (ZoomWindow.zoombar.Value / 100)) - 1))
                RedPen.Dispose()
                g.Dispose()
                ZoomWindow.zoompb.Image = img
            Else
                ' Without a radar ID, a background picture is shown instead of the thumbnail.
                ZoomWindow.zoompb.Image = Bitmap.FromFile(path & "images/radback.jpg")
            End If
        Catch ex As Exception
            issue_error_message(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the main 600 by 550 picture from each enabled overlay, all drawn at the same pan
    ''' offset and zoomed size so they stay aligned.
    ''' </summary>
    Private Sub zoomradar()
        Dim img As New Bitmap(600, 550)
        Dim g As Graphics = Graphics.FromImage(img)
        Try
            If radar_overlays(1) Then
                g.DrawImage(radarimage(1), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If radar_overlays(2) Then
                g.DrawImage(radarimage(2), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If radar_overlays(9) Then
                g.DrawImage(radarimage(9), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If radar_overlays(3) Then
                ' The gc image replaces layer 3 only when overlay 10 is on and rtype is "N0R".
                If radar_overlays(10) = False Or rtype <> "N0R" Then
                    g.DrawImage(radarimage(3), xpos, ypos, _zoomWidth, _zoomHeight)
                Else
                    g.DrawImage(gc_radar_images(0), xpos, ypos, _zoomWidth, _zoomHeight)
                End If
            End If
            If radar_overlays(4) Then
                g.DrawImage(radarimage(4), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If radar_overlays(5) Then
                g.DrawImage(radarimage(5), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If radar_overlays(6) Then
                g.DrawImage(radarimage(6), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            If radar_overlays(7) Then
                g.DrawImage(radarimage(7), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
            ' The radar-site layer is drawn last so it stays above every other overlay.
            If rs_bt.Checked Then
                g.DrawImage(radarimage(11), xpos, ypos, _zoomWidth, _zoomHeight)
            End If
        Catch ex As Exception
            issue_error_message(ex.Message)
        End Try

        ' Runs even after an error, so layers drawn before the error are still shown.
        g.Dispose()
        RadarPictureBox.Image = img
    End Sub

    ''' <summary>
    ''' Rescales the main picture for a new zoom value, for example 150 to 900 by 825. It keeps the
    ''' pan inside the picture and moves the thumbnail box to match.
    ''' </summary>
    Private Sub zoom_changed() Handles ZoomWindow.zoomchange
        Dim zoom_decimal As Double
        zoom_decimal = ZoomWindow.zoombar.Value / 100
        _zoomWidth = (600 * zoom_decimal)
        _zoomHeight = (550 * zoom_decimal)
        ' The lowest allowed pan is 600 - 600 * zoom, which is -300 at 150%, so the right edge of
        ' the scaled image stays on the box edge.
        If xpos < (-600 * zoom_decimal) + 600 Then
            xpos = (-600 * zoom_decimal) + 600
            ' Maps the centre of the view into thumbnail space and subtracts half the box width;
            ' at zoom 1.5 and xpos -300 this gives 400 * 0.3 - 60 = 60, so the 120-wide box ends
            ' at 180.
            _boxX = (((0 - xpos) + 300) / zoom_decimal / 10 * 3) - (90 / zoom_decimal)
            If _boxX < 0 Then
                _boxX = 0
            End If
            ' This test is true right after the clamp, so the box moves 4 pixels left, from 60 to
            ' 56 in the example.
            If xpos = (-600 * zoom_decimal) + 600 Then
                _boxX = _boxX - 4
            End If
        End If
        If ypos < (-550 * zoom_decimal) + 550 Then
            ypos = (-550 * zoom_decimal) + 550
            _boxY = (((0 - ypos) + 275) / zoom_decimal / 10 * 3) - (82 / zoom_decimal)
            If _boxY < 0 Then
                _boxY = 0
            End If
            If ypos = (-550 * zoom_decimal) + 550 Then
                _boxY = _boxY - 4
            End If
        End If
        zoomradar()
        drawzoomradar()
        ' At 100% the whole radar is drawn again by drawradar.
        If zoom_decimal = 1 Then
            drawradar()
        End If
    End Sub

    ''' <summary>
    ''' Centres the thumbnail box on the click, keeps it inside the thumbnail, and converts its
    ''' corner into the main picture's pan.
    ''' </summary>
    Private Sub zoompbclick_clicked(ByVal x As Integer, ByVal y As Integer) Handles ZoomWindow.zoompbclick
        Dim zoom_decimal As Double
        zoom_decimal = ZoomWindow.zoombar.Value / 100
        _boxX = x - ((180 / zoom_decimal) / 2)
        _boxY = y - ((165 / zoom_decimal) / 2)
        If _boxX < 0 Then
            _boxX = 0
        End If
        If _boxY < 0 Then
            _boxY = 0
        End If
        ' At zoom 2 the box is 90 wide, so an x above 90 is set to 179 - 90 = 89.
        If _boxX > 180 - (180 / zoom_decimal) Then
            _boxX = 179 - (180 / zoom_decimal)
        End If
        If _boxY > 165 - (165 / zoom_decimal) Then
            _boxY = 164 - (165 / zoom_decimal)
        End If
        ' A thumbnail pixel is 10/3 main pixels before zoom; box x 45 at zoom 2 gives xpos -(15 *
        ' 10 * 2) = -300.
        xpos = -((_boxX / 3) * 10 * zoom_decimal)
        ypos = -((_boxY / 3) * 10 * zoom_decimal)
        zoomradar()
        drawzoomradar()
    End Sub

    Private Sub zoom_reset()
        zoom_cb.Checked = False
        ZoomWindow.Hide()
        ' Resets the view to 600 by 550 at the origin and the zoom to 100%, which is the size and
        ' pan drawloop uses next.
        xpos = 0
        ypos = 0
        _zoomWidth = 600
        _zoomHeight = 550
        ZoomWindow.zoombar.Value = 100
        ZoomWindow.Text = "             Zoom Controls - " & System.Convert.ToString(ZoomWindow.zoombar.Value) & "%"
    End Sub
#End Region
    ''' <summary>
    ''' Sets the watch to 80% opacity and redraws it according to the three-letter mode on radar_bt.
    ''' In mode "A", the radar is shown if watch_show_radar is set, and only the box otherwise. In
    ''' mode "O", the radar is always drawn.
    ''' </summary>
    Public Sub watch_mouse_out()
        watch.Opacity = 0.8
        If watch_text.radar_bt.Text = "A" Then
            If watch_show_radar = True Then
                watch_radar()
            Else
                watch_box()

            End If
        End If
        If watch_text.radar_bt.Text = "O" Then watch_radar()
    End Sub
    Public Sub watch_radar()
        ' A width of 20 marks the collapsed box, which is first expanded to 90 by 83.
        If watch.WatchPictureBox.Width = 20 Then
            watch.WatchPictureBox.Width = 90
            watch.WatchPictureBox.Height = 83
        End If

        Dim answerimg As New Bitmap(watch.WatchPictureBox.Width, watch.WatchPictureBox.Height)
        Dim answerg As Graphics = Graphics.FromImage(answerimg)
        ' Keeps the picture box in the bottom-right corner of the watch window.
        watch.WatchPictureBox.Top = watch.Height - watch.WatchPictureBox.Height
        watch.WatchPictureBox.Left = watch.Width - watch.WatchPictureBox.Width
        Try
            If watch.WatchPictureBox.Width = 90 Then
                answerg.DrawImage(radarimage(1), 0, 0, watch.WatchPictureBox.Width, watch.WatchPictureBox.Height)
                If Not radar_overlays(10) Then answerg.DrawImage(radarimage(3), 0, 0, watch.WatchPictureBox.Width, watch.WatchPictureBox.Height)
                If radar_overlays(10) Then answerg.DrawImage(gc_radar_images(0), 0, 0, watch.WatchPictureBox.Width, watch.WatchPictureBox.Height)
                answerg.DrawImage(radarimage(4), 0, 0, watch.WatchPictureBox.Width, watch.WatchPictureBox.Height)
                answerg.Dispose()
                watch.WatchPictureBox.Image = answerimg
            Else
                Dim x1, y1 As Integer
                ' At other widths, a 1200 by 1100 view is centred on the home point. With width
                ' 200 and home_x 150, x1 is 100 - 300 = -200.
                x1 = watch.WatchPictureBox.Width / 2 - (home_x() * 2)
                y1 = watch.WatchPictureBox.Height / 2 - (home_y() * 2)

                answerg.DrawImage(radarimage(1), x1, y1, 1200, 1100)
                If Not radar_overlays(10) Then answerg.DrawImage(radarimage(3), x1, y1, 1200, 1100)
                If radar_overlays(10) Then answerg.DrawImage(gc_radar_images(0), x1, y1, 1200, 1100)
                answerg.DrawImage(radarimage(4), x1, y1, 1200, 1100)
                answerg.Dispose()
                watch.WatchPictureBox.Image = answerimg
            End If

            ' The lightning picture is swapped between two images depending on
            ' location_in_lightning_zone.
            If location_in_lightning_zone Then
                watch_text.lightning_pb.Image = Bitmap.FromFile(path & "/images/lr.jpg")
            Else
                watch_text.lightning_pb.Image = Bitmap.FromFile(path & "/images/lrbw.jpg")
            End If
        Catch ex As Exception
            issue_error_message(ex.Message)
        End Try
        ' Mode "F" hides the watch window, while "O" and "A" show it.
        If watch_text.radar_bt.Text = "F" Then watch.Hide()
        If watch_text.radar_bt.Text = "O" Or watch_text.radar_bt.Text = "A" Then watch.Show()
    End Sub
    ''' <summary>
    ''' Updates the lightning picture, then hides the watch in modes "A" and "F" or redraws the
    ''' radar in any other mode.
    ''' </summary>
    Public Sub watch_box()
        Try
            If location_in_lightning_zone Then
                watch_text.lightning_pb.Image = Bitmap.FromFile(path & "/images/lr.jpg")
            Else
                watch_text.lightning_pb.Image = Bitmap.FromFile(path & "/images/lrbw.jpg")
            End If
            If watch_text.radar_bt.Text = "A" Or watch_text.radar_bt.Text = "F" Then
                watch.Hide()
            Else
                watch_radar()
            End If
        Catch ex As Exception
            issue_error_message(ex.Message)
        End Try
    End Sub

End Class
