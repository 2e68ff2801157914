' Filters and shows the radar and forecast views of this form. ground_clutter reads radarimage(3)
' and stores a filtered bitmap in gc_radar_images(0). get_wximage fetches a forecast map chosen by
' the current hour and wxsource and shows it in RadarPictureBox. uploadfile copies a URL to a
' local file, pumping UI events so that cancel_bt can stop it through the shared cancelled flag.
' planetposition writes each planet's sky position into Label6. Before a new view, callers clear
' looping through loop_reset and set wxsource before calling get_wximage, while ProgressBar1,
' downloadtext and dlpanel are shown during long work and hidden afterwards.
Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filters only for rtype N0R or NCR; other types just get status Ready. It measures how far
    ''' echoes reach from the centre (300,275) of radarimage(3), drops weak or unsupported pixels
    ''' inside twice that reach, then keeps only palette-matched pixels whose four direct neighbours
    ''' are also coloured.
    ''' </summary>
    Private Sub ground_clutter()
        If rtype = "N0R" Or rtype = "NCR" Then
            status.Text = "Cleaning #1"
            Dim x As Integer
            Dim i As Integer
            x = 0
            Dim y As Integer
            Dim l As Integer
            Dim c2 As Color
            Dim c3 As Color
            Dim rgb As Integer

            l = 0
            Dim x2 As Integer
            Dim y2 As Integer
            Dim xo As Integer
            Dim yo As Integer
            Dim dver As Boolean
            Dim ver As Integer
            Dim avg As Integer
            xo = 0
            x2 = 0
            yo = 0
            y2 = 0
            dver = False
            ver = 0
            ' Counts pixels whose ARGB differs from &HFFFFFF along eight 250-pixel rays from the
            ' centre: x2 left, xo right, yo up, y2 down, and ver the four diagonals together.
            For xa As Integer = 1 To 250
                c2 = radarimage(3).GetPixel((xa + 50), 275)
                If c2.ToArgb <> &HFFFFFF Then
                    x2 += 1
                End If
                c2 = radarimage(3).GetPixel((xa + 300), 275)
                If c2.ToArgb <> &HFFFFFF Then
                    xo += 1
                End If

                c2 = radarimage(3).GetPixel(300, (25 + xa))
                If c2.ToArgb <> &HFFFFFF Then
                    yo += 1
                End If
                c2 = radarimage(3).GetPixel(300, (275 + xa))
                If c2.ToArgb <> &HFFFFFF Then
                    y2 += 1
                End If

                c2 = radarimage(3).GetPixel(300 - xa, 275 - xa)
                If c2.ToArgb <> &HFFFFFF Then
                    ver += 1
                End If
                c2 = radarimage(3).GetPixel(300 + xa, 275 - xa)
                If c2.ToArgb <> &HFFFFFF Then
                    ver += 1
                End If

                c2 = radarimage(3).GetPixel(300 - xa, 275 + xa)
                If c2.ToArgb <> &HFFFFFF Then
                    ver += 1
                End If
                c2 = radarimage(3).GetPixel(300 + xa, 275 + xa)
                If c2.ToArgb <> &HFFFFFF Then
                    ver += 1
                End If
            Next
            Dim tp As Integer
            ' tp is the average count per ray, since the five counters hold eight rays; totals of
            ' 80 per ray give 640 / 8 = 80.
            tp = CInt((x2 + xo + yo + y2 + ver) / 8)


            Dim lavg As Integer
            lavg = 0


            ' lavg counts pixels on the horizontal and vertical lines through the centre, within
            ' tp of it, whose colour is in this list; it is drawn from the first three colour
            ' groups scored below.
            For count1 As Integer = 300 - tp To 300 + tp
                c2 = radarimage(3).GetPixel(count1, 275)
                rgb = c2.ToArgb
                Select Case rgb
                    Case -131587, -6794042, -524035, -4456448, -2883584, -196608, -161024, -1721344, -133118, -16740864
                        lavg += 1
                End Select
            Next

            For count1 As Integer = 275 - tp To 275 + tp
                c2 = radarimage(3).GetPixel(300, count1)
                rgb = c2.ToArgb
                Select Case rgb
                    Case -131587, -6794042, -524035, -4456448, -2883584, -196608, -161024, -1721344, -133118, -16740864
                        lavg += 1
                End Select
            Next


            Dim wash_out As Boolean
            ' Compares the hits to the line length: with tp = 50 and lavg = 8, (8 / 50) * 4 = 0.64
            ' > 0.6, so wash_out is set and every scored colour group except the last gets an
            ' extra bonus below.
            If ((lavg / tp) * 4) > 0.6 Then
                wash_out = True
            End If

            Dim radarimg As Bitmap
            radarimg = New Bitmap(600, 550)
            Dim gr As Graphics
            gr = Graphics.FromImage(radarimg)
            Dim myPen As System.Drawing.Pen
            Dim radius As Rectangle
            myPen = New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 255, 255, 0))
            radius = New Rectangle(300 - tp, 275 - tp, tp * 2, 2 * tp)

            dlpanel.BorderStyle = Windows.Forms.BorderStyle.None
            dlpanel.Show()
            ProgressBar1.Width = 300
            ProgressBar1.Maximum = 590
            ProgressBar1.Show()
            ' From here tp is twice the average reach and is the radius of the filtered disc, and
            ' s1, a quarter of that radius, is the distance per score point; a reach of 40 gives
            ' tp = 80 and s1 = 20.
            tp *= 2
            Dim s1 As Integer
            s1 = CInt(tp / 4)
            ' Pixels outside the radius, and those equal to &HFFFFFF, are copied unchanged; the
            ' 10-pixel border is never read or written, so it stays empty in both outputs.
            For count2 As Integer = 10 To 590
                ProgressBar1.Value = count2
                Dim d2 As Integer
                d2 = CInt(Math.Pow((count2 - 300), 2))
                For c As Integer = 10 To 540
                    c2 = radarimage(3).GetPixel(count2, c)
                    i = c2.ToArgb
                    If Math.Sqrt(d2 + (Math.Pow(c - 275, 2))) < tp And i <> &HFFFFFF Then
                        Dim a As Integer
                        Dim a1 As Integer
                        Dim a2 As Integer = 6
                        Dim d1 As Integer
                        Dim d As Integer
                        d1 = 0
                        d = 0
                        a1 = 0
                        Dim dis As Integer
                        ' The score d starts at distance divided by s1, with CInt rounding half to
                        ' even, so farther pixels survive more easily: with s1 = 20 a pixel 30
                        ' away starts at CInt(1.5) = 2, and one 10 away starts at CInt(0.5) = 0.
                        dis = CInt(Math.Sqrt(Math.Pow(count2 - 300, 2) + Math.Pow(c - 275, 2)))
                        d = CInt(dis / s1)
                        ' Each colour group adds a fixed amount (5, 4, 3, 1, or -1 for the last
                        ' group), plus 7, 5, 4 or 2 when wash_out is set; colours in no group keep
                        ' only the distance score. A first-group pixel at d = 2 becomes 7, or 14
                        ' with wash_out.
                        Select Case i
                            Case -131587, -6794042, -524035, -4456448, -2883584, -196608
                                d += (a2 - 1)
                                If wash_out Then
                                    d += (7)
                                End If
                            Case -161024, -1721344, -133118
                                d += (a2 - 2)
                                If wash_out Then
                                    d += (5)
                                End If
                            Case -16740864, -16661247, -16581374
                                d += (a2 - 3)
                                If wash_out Then
                                    d += (4)
                                End If
                            Case -16580364, -16670732
                                d += (a2 - 5)
                                If wash_out Then
                                    d += (2)
                                End If
                            Case -16455193, -10197916, -6710938, -3355495, -10079386, -6723943, -3368500, -3342337
                                d += (a2 - 7)
                        End Select
                        a1 = count2 - 300
                        a = c - 275
                        Dim afx As Integer
                        Dim afx2 As Integer
                        ' afx and afx2 recover the absolute horizontal and vertical offsets from
                        ' dis, so the last four checks probe the reflections again with rounded,
                        ' sign-free offsets.
                        afx = CInt(Math.Sqrt(Math.Abs((Math.Pow(dis, 2) - Math.Pow(a, 2)))))
                        afx2 = CInt(Math.Sqrt(Math.Abs((Math.Pow(dis, 2) - Math.Pow(a1, 2)))))
                        ' Every probed point holding the same colour subtracts 1. The fourth
                        ' probe, (300 + a1, 275 + a), is the pixel itself and always matches; the
                        ' others are its reflections through the centre lines and the centre
                        ' point. The pixel is kept only if d ends above zero.
                        If i = radarimage(3).GetPixel(300 - a1, 275 + a).ToArgb Then
                            d += (a2 - 7)
                        End If
                        If i = radarimage(3).GetPixel(300 - a1, 275 - a).ToArgb Then
                            d += (a2 - 7)
                        End If
                        If i = radarimage(3).GetPixel(300 + a1, 275 - a).ToArgb Then
                            d += (a2 - 7)
                        End If
                        If i = radarimage(3).GetPixel(300 + a1, 275 + a).ToArgb Then
                            d += (a2 - 7)
                        End If
                        If i = radarimage(3).GetPixel(300 - afx, 275 + afx2).ToArgb Then
                            d += (a2 - 7)
                        End If
                        If i = radarimage(3).GetPixel(300 - afx, 275 - afx2).ToArgb Then
                            d += (a2 - 7)
                        End If
                        If i = radarimage(3).GetPixel(300 + afx, 275 - afx2).ToArgb Then
                            d += (a2 - 7)
                        End If
                        If i = radarimage(3).GetPixel(300 + afx, 275 + afx2).ToArgb Then
                            d += (a2 - 7)
                        End If

                        If d > 0 Then
                            radarimg.SetPixel(count2, c, Color.FromArgb(i))
                        End If
                    Else
                        radarimg.SetPixel(count2, c, Color.FromArgb(i))
                    End If
                Next

            Next

            ' Maps each pixel to its ColorPalette index, the first matching entry winning; pixels
            ' that match nothing stay 0, as do those matching entry 0, so 0 means empty in the
            ' next pass. The array is one larger than the image on each side, so the x±1 and y±1
            ' reads below stay in range.
            Dim newColorarray(600, 550) As Integer
            For xxx As Integer = 10 To 590
                For yyy As Integer = 10 To 540
                    c3 = radarimg.GetPixel(xxx, yyy)
                    rgb = c3.ToArgb
                    Select Case rgb
                        Case ColorPalette(0) : newColorarray(xxx, yyy) = 0
                        Case ColorPalette(1) : newColorarray(xxx, yyy) = 1
                        Case ColorPalette(2) : newColorarray(xxx, yyy) = 2
                        Case ColorPalette(3) : newColorarray(xxx, yyy) = 3
                        Case ColorPalette(4) : newColorarray(xxx, yyy) = 4
                        Case ColorPalette(5) : newColorarray(xxx, yyy) = 5
                        Case ColorPalette(6) : newColorarray(xxx, yyy) = 6
                        Case ColorPalette(7) : newColorarray(xxx, yyy) = 7
                        Case ColorPalette(8) : newColorarray(xxx, yyy) = 8
                        Case ColorPalette(9) : newColorarray(xxx, yyy) = 9
                        Case ColorPalette(10) : newColorarray(xxx, yyy) = 10
                        Case ColorPalette(11) : newColorarray(xxx, yyy) = 11
                        Case ColorPalette(12) : newColorarray(xxx, yyy) = 12
                        Case ColorPalette(13) : newColorarray(xxx, yyy) = 13
                        Case ColorPalette(14) : newColorarray(xxx, yyy) = 14
                        Case ColorPalette(15) : newColorarray(xxx, yyy) = 15
                        Case ColorPalette(16) : newColorarray(xxx, yyy) = 16
                        Case ColorPalette(17) : newColorarray(xxx, yyy) = 17
                        Case ColorPalette(18) : newColorarray(xxx, yyy) = 18
                        Case ColorPalette(19) : newColorarray(xxx, yyy) = 19
                        Case ColorPalette(20) : newColorarray(xxx, yyy) = 20


                    End Select
                Next
            Next


            Dim bit11 As Bitmap
            bit11 = New Bitmap(600, 550)

            Dim bit11g As Graphics
            bit11g = Graphics.FromImage(bit11)
            Dim neighbors As Integer
            For xxx As Integer = 10 To 590
                For yyy As Integer = 10 To 540
                    If newColorarray(xxx, yyy) <> 0 Then
                        neighbors = 0
                        ' neighbors includes the pixel itself, so 5 means it and all four direct
                        ' neighbours are non-zero.
                        If newColorarray(xxx, yyy) <> 0 Then neighbors += 1
                        If newColorarray(xxx + 1, yyy) <> 0 Then neighbors += 1
                        If newColorarray(xxx - 1, yyy) <> 0 Then neighbors += 1
                        If newColorarray(xxx, yyy + 1) <> 0 Then neighbors += 1
                        If newColorarray(xxx, yyy - 1) <> 0 Then neighbors += 1

                        ' Indices below 3 or above 15 are forced out, so only indices 3 to 15 with
                        ' a full cross of coloured neighbours reach bit11; isolated pixels and
                        ' thin edges are dropped.
                        If newColorarray(xxx, yyy) < 3 Or newColorarray(xxx, yyy) > 15 Then
                            neighbors = 0
                        End If
                        If neighbors = 5 Then
                            bit11.SetPixel(xxx, yyy, Color.FromArgb(ColorPalette(newColorarray(xxx, yyy))))
                        End If
                    End If
                Next
            Next


            gr.Dispose()
            myPen.Dispose()
            bit11g.Dispose()
            ' The filtered bitmap becomes gc_radar_images(0), and the panel border and progress
            ' bar width changed at the start are restored.
            gc_radar_images(0) = bit11
            dlpanel.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
            dlpanel.Hide()
            ProgressBar1.Hide()
            ProgressBar1.Width = 183

        End If
        ' Set on every call, including rtypes that skip the filter.
        status.Text = "Ready"


    End Sub
    ''' <summary>
    ''' Toggles the map-pick prompt. While the prompt is visible, a call only hides it and shows
    ''' sub1 again.
    ''' </summary>
    Private Sub forecast()
        If tab2_label1.Visible = True Then
            sub1.Show()
            tab2_label1.Hide()
            sub1.BackColor = Color.LightSteelBlue

        Else
            ' Shows the prompt: zoom and looping are cleared and the scene is cleaned before
            ' either view is set up.
            zoom_cb.Checked = False
            loop_cb.Checked = False

            If looping = True Then
                loop_reset()
            End If
            scene_clean()
            check_for_radar_overlay_images()

            ' Which view appears depends on astrocal as it was before it is hidden at the end.
            ' When it was hidden, the prompt is placed and sub2 to sub9 are hidden; when it was
            ' open, sub1 is restored as Forecast and Panel1 is hidden.
            If astrocal.Visible = False Then
                tab2_label1.ForeColor = Color.Red
                tab2_label1.Text = "Click a spot on the map."
                tab2_label1.Top = 270
                tab2_label1.Left = 840
                tab2_label1.Show()
                sub9.Hide()
                sub8.Hide()
                sub2.Hide()
                sub3.Hide()
                sub4.Hide()
                sub5.Hide()
                sub6.Hide()
                sub7.Hide()
                Panel1.Show()
            End If

            If astrocal.Visible = True Then
                sub1.BackColor = Color.LightSteelBlue
                sub1.Text = "Forecast"
                sub1.Show()
                Panel1.Hide()
            End If
            astrocal.Hide()
            astrocal.ScrollBarsEnabled = False
            RadarPictureBox.Show()
        End If
    End Sub
    ''' <summary>
    ''' Copies the resource at URL sn into local file fn in reads of up to 1024 bytes.
    ''' Application.DoEvents between reads lets cancel_bt_Click set cancelled, which ends the loop,
    ''' and the partial file is deleted once both streams are closed. An exception closes whichever
    ''' streams were opened and is reported through issue_error_message.
    ''' </summary>
    Private Sub uploadfile(ByVal sn As String, ByVal fn As String)
        Dim numbytes As Integer
        Dim ba(1023) As Byte
        ' Reset on each call so that a cancel from an earlier transfer does not stop this one.
        cancelled = False
        Dim urlstream As IO.Stream = Nothing
        Dim localstream As IO.Stream = Nothing
        Try
            Application.DoEvents()
            Dim req As Net.WebRequest
            req = Net.WebRequest.Create(sn)
            Dim response As Net.WebResponse = req.GetResponse()

            urlstream = response.GetResponseStream()

            status.Text = "Uploading"

            ProgressBar1.Maximum = CInt(response.ContentLength)
            ProgressBar1.Value = 0
            Dim totbytes As Integer = 0

            localstream = IO.File.Create(fn)

            ProgressBar1.Show()
            downloadtext.Show()
            cancel_bt.Show()
            Do While True
                numbytes = urlstream.Read(ba, 0, 1024)
                If numbytes <= 0 Then
                    Exit Do
                Else
                    localstream.Write(ba, 0, numbytes)
                    ' totbytes grows by the full buffer size on each read even when numbytes is
                    ' smaller, so the shown count is a multiple of 1024. The bar is only set while
                    ' below Maximum, because a Value above Maximum throws.
                    totbytes += 1024
                    If totbytes < ProgressBar1.Maximum Then
                        ProgressBar1.Value = totbytes
                    End If
                    downloadtext.Text = fn & "    " & Convert.ToString(totbytes) & "/" & Convert.ToString(ProgressBar1.Maximum)
                    If cancelled = True Then
                        Exit Do
                    End If
                End If
                Application.DoEvents()

            Loop

            urlstream.Close()
            localstream.Close()
            Application.DoEvents()
            ProgressBar1.Hide()
            downloadtext.Hide()
            cancel_bt.Hide()
            If cancelled = True Then
                My.Computer.FileSystem.DeleteFile(fn)
            End If

        Catch ex As Exception
            If localstream IsNot Nothing Then localstream.Close()
            If urlstream IsNot Nothing Then urlstream.Close()
            issue_error_message(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sets both the flag read by uploadfile's loop and the one on downloader, so either running
    ''' transfer sees the cancel at its next check.
    ''' </summary>
    Private Sub cancel_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancel_bt.Click
        cancelled = True
        downloader.cancelled = True
    End Sub
    Private Sub ShowWaveHeight()
        'Get wave height url
        If scene = "weather" Then
            ' wxsource must be set before get_wximage, which uses it to choose the hour bucket and
            ' build the file name; sub7 is coloured after button_reset runs.
            wxsource = "WaveHeight"
            If looping = True Then
                loop_reset()
            End If
            get_wximage("Wave Height")
            button_reset()
            sub7.BackColor = Color.Aqua
        End If
        If scene = "astronomy" Then
        End If
    End Sub
    ''' <summary>
    ''' Same sequence as ShowWaveHeight with wxsource Wx, in the weather scene only and with no
    ''' button coloured.
    ''' </summary>
    Private Sub loopingwx()
        If scene = "weather" Then

            If looping = True Then
                loop_reset()
            End If
            wxsource = "Wx"
            get_wximage("Weather")
            button_reset()

        End If
    End Sub
    ''' <summary>
    ''' Stops looping and the weather timer, picks an image number x from the current hour and
    ''' wxsource, fetches the map through radar_helper.get_nws_image and shows it in
    ''' RadarPictureBox.
    ''' </summary>
    Public Sub get_wximage(ByVal ds As String)
        loop_cb.Checked = False
        weathertimer.Enabled = False
        Dim ch As Integer
        Dim dt As DateTime = DateTime.Now
        ch = DatePart(DateInterval.Hour, dt)
        Dim x As Integer
        x = 1
        ' Hour buckets: with wxsource T at 15:00, x = 4, giving national/T4_ plus wxtype. A source
        ' in none of the three lists keeps x = 1.
        If wxsource = "T" Or wxsource = "Sky" Or wxsource = "Td" Or wxsource = "WindSpd" Or wxsource = "Wx" Or wxsource = "SnowAmt" Or wxsource = "ProbWindSpd34c" Then
            Select Case ch
                Case 1, 2, 3, 4 : x = 8
                Case 5, 6, 7 : x = 1
                Case 8, 9, 10 : x = 2
                Case 11, 12, 13 : x = 3
                Case 14, 15, 16 : x = 4
                Case 17, 18, 19 : x = 5
                Case 20, 21, 22 : x = 6
                Case 23, 0 : x = 7
            End Select
        End If
        If wxsource = "WaveHeight" Then
            Select Case ch
                Case 1, 2, 3, 4, 5, 6 : x = 2
                Case 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19 : x = 1
                Case 20, 21, 22, 23, 0 : x = 2
            End Select
        End If

        If wxsource = "QPF" Then
            Select Case ch
                Case 8, 9, 10, 11, 12, 13 : x = 1
                Case 14, 15, 16, 17, 18, 19 : x = 2
                Case 20, 21, 22, 23, 0 : x = 3
                Case 1 : x = 3
                Case 2, 3, 4, 5, 6, 7 : x = 4
            End Select
        End If

        filename = path & "national/" & wxsource & Convert.ToString(x) & "_" & wxtype
        sourcename = "http://www.weather.gov/forecasts/graphical/images/" & wxtype & "/" _
        & wxsource & Convert.ToString(x) & "_" & wxtype & ".png"
        ' The returned path replaces filename and is the one loaded below.
        filename = radar_helper.get_nws_image(filename, ".png", sourcename, ds, False)

        ProgressBar1.Hide()
        downloadtext.Hide()
        dlpanel.Hide()
        Dim resizew As Integer
        Dim resizeh As Integer
        ' A map that could not be fetched shows the national map, as the watch map does.
        Dim wximage As Drawing.Image = Drawing.Image.FromFile(If(My.Computer.FileSystem.FileExists(filename), filename, path & "images/nat.jpg"))
        resizew = wximage.Width
        resizeh = wximage.Height
        ' Each side is clamped on its own, so an 800x400 map is drawn at 600x400, stretched rather
        ' than scaled in proportion.
        If resizew > 600 Then resizew = 600
        If resizeh > 500 Then resizeh = 500

        RadarPictureBox.Width = resizew
        RadarPictureBox.Height = resizeh
        Dim bit As Bitmap
        bit = New Bitmap(resizew, resizeh)
        Dim gr As Graphics
        gr = Graphics.FromImage(bit)
        ' Copying into a new bitmap and disposing wximage releases the file that Image.FromFile
        ' keeps open, so a later download can overwrite it.
        gr.DrawImage(wximage, 0, 0, resizew, resizeh)
        gr.Dispose()
        wximage.Dispose()
        RadarPictureBox.Image = bit
    End Sub
    Private Sub ShowSlider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowSlider.Click
        ' The slider is toggled only while a loop is playing; otherwise the click does nothing.
        If looping Then
            If TrackBar1.Visible Then
                TrackBar1.Hide()
            Else
                TrackBar1.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' For each planet slot except 3, counts whole days since its reference date, wraps the count
    ''' into one period and turns the fraction of the period into a phrase from posc. The eight
    ''' phrases go into Label6, one per line.
    ''' </summary>
    Private Sub planetposition()
        Dim period_days() As Double
        Dim planetDate() As DateTime
        Dim diff() As Double
        Dim posc() As String
        Dim posn() As Integer
        Dim orbitI As Double

        ' The arrays are indexed by planet slot 1 to 9; slot 3 and index 0 are never set.
        ReDim period_days(9)
        period_days(1) = 115.88
        period_days(2) = 583.92
        period_days(4) = 779.96
        period_days(5) = 398.88
        period_days(6) = 378.09
        period_days(7) = 369.66
        period_days(8) = 367.49
        period_days(9) = 366.73

        ReDim planetDate(9)
        planetDate(1) = New DateTime(633439008000000000)
        planetDate(2) = New DateTime(633485664000000000)
        planetDate(4) = New DateTime(633340512000000000)
        planetDate(5) = New DateTime(633511584000000000)
        planetDate(6) = New DateTime(633394080000000000)
        planetDate(7) = New DateTime(633568608000000000)
        planetDate(8) = New DateTime(633543552000000000)
        planetDate(9) = New DateTime(633495168000000000)

        ReDim diff(9)

        Dim data As Integer
        ReDim posn(10)
        ReDim posc(10)
        posc(1) = "Behind Sun"
        posc(2) = "Lost in glare of setting Sun"
        posc(3) = "Evening - Western Sky"
        posc(4) = "Evening"
        posc(5) = "Opposition - Highest around midnight."
        posc(6) = "Morning"
        posc(7) = "Morning - Eastern Sky"
        posc(8) = "Lost in glare of rising Sun"
        posc(9) = "Between the Earth and Sun"
        ' Wrapping example: -100 days with a period of 583.92 becomes 483.92, and 1200 days with a
        ' period of 398.88 becomes 1200 - 3 * 398.88 = 3.36.
        For count As Integer = 1 To 9
            If count <> 3 Then
                diff(count) = DateDiff(DateInterval.Day, planetDate(count), Now)
                If diff(count) < 0 Then
                    ' Wraps diff into 0..period_days. A value exactly equal to period_days is left as it is.
                    Do While diff(count) < 0
                        diff(count) += period_days(count)
                    Loop
                End If
                If diff(count) > period_days(count) Then
                    Do While diff(count) > period_days(count)
                        diff(count) -= period_days(count)
                    Loop
                End If
            End If
            Dim pDbl As Double
            pDbl = diff(count) / period_days(count)
            Select Case count
                ' The tests run from large to small thresholds and each later match overwrites the
                ' earlier one, so the smallest threshold above pDbl decides. Mercury at pDbl 0.5
                ' passes < 1, < 0.95 and < 0.55, fails < 0.45, and ends at 9, Between the Earth
                ' and Sun.
                Case 1
                    If pDbl < 1 Then posn(1) = 1 '#1 Behind Sun
                    If pDbl < 0.95 Then posn(1) = 7 '#7Morning - Eastern Sky
                    If pDbl < 0.55 Then posn(1) = 9 'Between the Earth and Sun
                    If pDbl < 0.45 Then posn(1) = 3 'Evening - Western Sky
                    If pDbl < 0.05 Then posn(1) = 1 '#1 Behind Sun
                Case 2
                    If pDbl < 1 Then posn(2) = 1 '#1 Behind Sun
                    If pDbl < 0.98 Then posn(2) = 8 'Lost in glare of rising Sun
                    If pDbl < 0.95 Then posn(2) = 7 '#7Morning - Eastern Sky
                    If pDbl < 0.55 Then posn(2) = 8 'Lost in glare of rising Sun
                    If pDbl < 0.51 Then posn(2) = 9 'Between the Earth and Sun
                    If pDbl < 0.49 Then posn(2) = 2 'Lost in glare of setting Sun
                    If pDbl < 0.45 Then posn(2) = 3 'Evening - Western Sky
                    If pDbl < 0.05 Then posn(2) = 2 'Lost in glare of setting Sun
                    If pDbl < 0.02 Then posn(2) = 1 'Behind Sun
                ' Slot 3 sets nothing, and posn(3) is never displayed.
                Case 3
                Case 4, 5, 6, 7, 8, 9
                    ' pDbl 0.3 ends at 4, Evening, and 0.01 ends at 5, the opposition phrase. A
                    ' pDbl of exactly 1 matches no test and leaves posn at 0; posc(0) is unset, so
                    ' that planet's phrase is empty.
                    If pDbl < 1 Then posn(count) = 5 'Highest around midnight.
                    If pDbl < 0.98 Then posn(count) = 6 'Morning
                    If pDbl < 0.65 Then posn(count) = 7 '#7Morning - Eastern Sky
                    If pDbl < 0.55 Then posn(count) = 8 'Lost in glare of rising Sun
                    If pDbl < 0.51 Then posn(count) = 1 'Behind Sun
                    If pDbl < 0.49 Then posn(count) = 2 'Lost in glare of setting Sun
                    If pDbl < 0.45 Then posn(count) = 3 'Evening - Western Sky
                    If pDbl < 0.35 Then posn(count) = 4 'Evening
                    If pDbl < 0.02 Then posn(count) = 5 'Highest around midnight.
            End Select
        Next
        ' vbCr separates the lines, and each planet name is tied to a fixed slot here, so the slot
        ' order of the arrays must match these labels.
        Label6.Text = "Mercury: " + posc(posn(1)) + vbCr + "Venus:   " + posc(posn(2)) + vbCr + _
        "Mars:    " + posc(posn(4)) + vbCr + "Jupiter: " + posc(posn(5)) + vbCr + _
        "Saturn:  " + posc(posn(6)) + vbCr + "Uranus:  " + posc(posn(7)) + vbCr + _
        "Neptune: " + posc(posn(8)) + vbCr + "Pluto:   " + posc(posn(9))
        Label6.Show()
    End Sub
End Class
