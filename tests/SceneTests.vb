Imports System.Linq

''' <summary>
''' Each test calls Start with a scene name and a number, then drives Main inside Run through
''' PerformClick, and reads or sets private members by name with GetField, SetField and CallSub;
''' file checks use paths under Application.StartupPath.
''' </summary>
Public Class SceneTests

    ''' <summary>Opens a scene as the user does: Scene, then the scene's button.</summary>
    Private Sub Scene(ByVal button As Button)
        ' b1 comes first because the sub buttons change their job with the scene: the tests below
        ' see sub1 read Visible, Forecast or National Radar. Clicking the scene's own button
        ' without b1 would run whatever job the button holds at that moment.
        Main.b1.PerformClick()
        button.PerformClick()
    End Sub

    ''' <summary>Where the picture of the day is kept: pod/month_day_year.jpg, by the UTC date.</summary>
    Private ReadOnly Property TodaysPicture As String
        Get
            ' The name uses the UTC date, so near midnight it can differ from the local date.
            ' Month and day are not zero-padded: month 3, day 5 gives "3_5_" followed by the
            ' four-digit year and ".jpg".
            Dim today = Date.UtcNow
            Return Application.StartupPath & "/pod/" & today.Month & "_" & today.Day & "_" & today.Year & ".jpg"
        End Get
    End Property

    ''' <summary>A click on the picture at (x, y): the mouse goes down there, then the click.</summary>
    Private Sub ClickMap(ByVal x As Integer, ByVal y As Integer)
        ' The move is sent first because the click carries only EventArgs.Empty and no position,
        ' so the click handler has to work from the point the move gave it.
        CallSub("pb1_MouseMove", Main.RadarPictureBox, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        CallSub("pb1_Click", Main.RadarPictureBox, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub Local_satellite_views_take_the_place_of_the_radar_until_Return()
        Start("local", 1)
        Run(Sub()
                ' In the local scene b4 turns sub1 to sub4 into the four satellite channels, as
                ' the next assertion checks.
                Main.b4.PerformClick()
                Dim channels = {Main.sub1, Main.sub2, Main.sub3, Main.sub4}
                Assert.Equal({"Visible", "Infrared", "Infrared - Color", "Water Vapor"}, channels.Select(Function(b) b.Text))
                For Each channel In channels
                    ' b4 is clicked again on each pass because choosing a channel turns sub1 into
                    ' "Return to Radar". Without this the loop's next click would hit the changed
                    ' button instead of a channel.
                    Main.b4.PerformClick()
                    channel.PerformClick()
                    Assert.True(Main.astrocal.Visible)
                    Assert.False(Main.RadarPictureBox.Visible)
                    Assert.Equal("Return to Radar", Main.sub1.Text)
                Next
                ' sub1 still reads "Return to Radar" here. Clicking it brings the radar back and
                ' restores the channel caption "Visible".
                Main.sub1.PerformClick()
                Assert.False(Main.astrocal.Visible)
                Assert.True(Main.RadarPictureBox.Visible)
                Assert.Equal("Visible", Main.sub1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Forecast_click_on_the_map_shows_the_forecast_page()
        Start("local", 1)
        Run(Sub()
                Main.b5.PerformClick()
                Assert.Equal("Forecast", Main.sub1.Text)
                Main.sub1.PerformClick()
                ' (300, 275) is the centre of the 600 x 550 map, which is the size of the scans
                ' the tool tests read.
                ClickMap(300, 275)
                Assert.True(Main.astrocal.Visible)
                Assert.False(Main.RadarPictureBox.Visible)
                Assert.Equal("Return to Local Radar", Main.sub1.Text)
                ' sub1 now reads "Return to Local Radar", so this click leaves the forecast page
                ' and shows the radar again.
                Main.sub1.PerformClick()
                Assert.True(Main.RadarPictureBox.Visible)
                Assert.False(Main.astrocal.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Satellite_scene_offers_the_regions_channels_loop_and_quality()
        Start("national", 0)
        Run(Sub()
                Scene(Main.sub3)
                Assert.Equal("satellite", GetField("scene"))
                Assert.True(Main.astrocal.Visible)
                ' The satellite scene fills Citycb with 36 regions and starts on "United States -
                ' East".
                Assert.Equal(36, Main.Citycb.Items.Count)
                Assert.Equal("United States - East", Main.Citycb.Text)
                Main.b2.PerformClick()
                Assert.Equal({"Visible", "Infrared", "Infrared - Color", "Water Vapor"}, {Main.sub1, Main.sub2, Main.sub3, Main.sub4}.Select(Function(b) b.Text))
                Assert.Equal("Satellite Loop", Main.sub12.Text)
                For Each channel In {Main.sub1, Main.sub2, Main.sub3, Main.sub4}
                    channel.PerformClick()
                    ' Aquamarine marks the channel button that is chosen.
                    Assert.Equal(Color.Aquamarine, channel.BackColor)
                Next
                ' sub12 toggles the loop: the first click sets Aquamarine, the second sets
                ' LightSteelBlue again.
                Main.sub12.PerformClick()
                Assert.Equal(Color.Aquamarine, Main.sub12.BackColor)
                Main.sub12.PerformClick()
                Assert.Equal(Color.LightSteelBlue, Main.sub12.BackColor)
                Main.QualityBestItem.PerformClick()
                ' The quality items act as one choice: choosing Best leaves the other four
                ' unchecked.
                Assert.Equal({False, False, False, False, True}, {Main.QualityLowItem, Main.QualityModerateItem, Main.QualityModerateHighItem, Main.QualityHighItem, Main.QualityBestItem}.Select(Function(q) q.Checked))
            End Sub)
    End Sub

    <Fact>
    Public Sub East_and_West_colour_satellite_pictures_are_drawn()
        Start("national", 0)
        Run(Sub()
                ' The warning is hidden first so that one left over from earlier cannot fail the
                ' final check. That check passes the warning's text as its message, so a failure
                ' shows why the warning appeared.
                Warn.Hide()
                ' Colour satellite pictures are a Plus job (see the Plus test below), so the user
                ' is marked registered before the scene opens.
                SetField("registered", True)
                Scene(Main.sub3)
                For Each b In {Main.b3, Main.b4}
                    ' The image is cleared before each click so Painted sees only the picture this
                    ' click drew, not the one from the previous pass.
                    Main.RadarPictureBox.Image = Nothing
                    b.PerformClick()
                    Assert.True(Main.RadarPictureBox.Visible)
                    Assert.False(Main.astrocal.Visible)
                    Assert.True(Painted(Main.RadarPictureBox.Image) > 0)
                Next
                ' b3 and b4 leave their pictures on disk as E_Color1.JPG and W_Color1.JPG.
                Assert.True(IO.File.Exists(Application.StartupPath & "/satellite/E_Color1.JPG"))
                Assert.True(IO.File.Exists(Application.StartupPath & "/satellite/W_Color1.JPG"))
                Assert.False(Warn.Visible, Warn.warn_text.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Plus_jobs_show_the_Plus_notice_to_an_unregistered_user()
        Start("national", 0)
        Run(Sub()
                SetField("registered", False)
                ' Each tuple holds the buttons to click after b1, in order, and the title the
                ' notice must carry. sub3 then b3 reaches colour satellite, sub6 reaches astronomy
                ' and b7 reaches storm watch.
                For Each job In {({Main.sub3, Main.b3}, "Color Satellite Images"), ({Main.sub6}, "Astronomy"), ({Main.b7}, "Storm Watch")}
                    Warn.Hide()
                    ' b1 runs before every job so the following buttons act as scene choosers
                    ' again.
                    Main.b1.PerformClick()
                    For Each b In job.Item1
                        b.PerformClick()
                    Next
                    Assert.True(Warn.Visible)
                    Assert.Equal(job.Item2, Warn.Text)
                    Assert.StartsWith(job.Item2 & " - Plus Version Only", Warn.warn_text.Text)
                Next
                ' A refused job must not switch the scene to astronomy or turn on watch_mode.
                Assert.NotEqual("astronomy", GetField("scene"))
                Assert.False(CBool(GetField("watch_mode")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Picture_of_the_day_shows_today_s_photo_and_Set_saves_it_as_wallpaper()
        Start("national", 0)
        Dim pod = TodaysPicture
        ' Today's picture is deleted so the later existence check can pass only if this run
        ' fetched it.
        IO.File.Delete(pod)
        Dim pics = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        ' CreateDirectory does nothing if the folder exists. It makes sure Set has a Pictures
        ' folder to write CurrentWallpaper.bmp into.
        IO.Directory.CreateDirectory(pics) ' a user's Pictures folder
        IO.File.Delete(pics & "/CurrentWallpaper.bmp")
        Run(Sub()
                Warn.Hide()
                Scene(Main.sub4)
                Assert.Equal("pod", GetField("scene"))
                Assert.True(IO.File.Exists(pod))
                Assert.True(Painted(Main.RadarPictureBox.Image) > 0)
                ' In the picture-of-the-day scene GoButton becomes "Set". Clicking it writes the
                ' wallpaper file checked next.
                Assert.Equal("Set", Main.GoButton.Text)
                Main.GoButton.PerformClick()
                Assert.True(IO.File.Exists(pics & "/CurrentWallpaper.bmp"))
                Assert.False(Warn.Visible, Warn.warn_text.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Picture_of_the_day_keeps_its_placeholder_when_the_download_fails()
        Start("national", 0)
        Dim pod = TodaysPicture
        IO.File.Delete(pod)
        ' The scene opens inside RunFailing with "/potd/", and the result is checked in a separate
        ' Run afterwards.
        RunFailing("/potd/", Sub() Scene(Main.sub4))
        Run(Sub()
                Assert.Equal("pod", GetField("scene"))
                Assert.False(IO.File.Exists(pod))
                ' Even with no picture file, the box holds a 600 x 550 image: the placeholder
                ' named in the test's title.
                Assert.Equal(New Size(600, 550), Main.RadarPictureBox.Image.Size)
            End Sub)
    End Sub

    <Fact>
    Public Sub Weather_maps_outlooks_current_weather_and_watches_are_drawn()
        Start("national", 0)
        Run(Sub()
                Warn.Hide()
                Scene(Main.sub5)
                Assert.Equal("weather", GetField("scene"))
                Dim subs = {Main.sub1, Main.sub2, Main.sub3, Main.sub4, Main.sub5, Main.sub6, Main.sub7, Main.sub8}
                ' b2 offers eight products and b3 seven, so sub(i) shows product i. For b3 the
                ' loop stops at sub7 and never clicks sub8.
                Dim maps = {(Main.b2, {"MaxT", "MinT", "T", "Sky", "Td", "RH", "WindSpd", "WaveHeight"}),
                            (Main.b3, {"QPF", "SnowAmt", "PoP12", "ProbWindSpd34c", "ConvOutlook", "HailProb", "TornadoProb"})}
                For Each m In maps
                    m.Item1.PerformClick()
                    For i = 0 To m.Item2.Length - 1
                        Main.RadarPictureBox.Image = Nothing
                        subs(i).PerformClick()
                        ' wxsource must name the product that the click chose.
                        Assert.Equal(m.Item2(i), GetField("wxsource"))
                        Assert.True(Painted(Main.RadarPictureBox.Image) > 0, m.Item2(i))
                    Next
                Next
                ' A click on the map shows the nearest region's map, the next click the whole country.
                For Each region In {"alabama", "conus"}
                    Main.RadarPictureBox.Image = Nothing
                    ' The same point is clicked twice. The first click yields wxtype "alabama",
                    ' the second "conus".
                    ClickMap(335, 244)
                    Assert.Equal(region, GetField("wxtype"))
                    Assert.True(Painted(Main.RadarPictureBox.Image) > 0, region)
                Next
                Main.RadarPictureBox.Image = Nothing
                Main.b4.PerformClick()
                ' The strings "cw" and "aw" only label the failures of the b4 and b5 checks.
                Assert.True(Painted(Main.RadarPictureBox.Image) > 0, "cw")
                Main.RadarPictureBox.Image = Nothing
                Main.b5.PerformClick()
                Assert.True(Painted(Main.RadarPictureBox.Image) > 0, "aw")
                ' The box for these maps is 582 x 408, not the 600 x 550 used by the radar.
                Assert.Equal(New Size(582, 408), Main.RadarPictureBox.Size)
                Assert.False(Warn.Visible, Warn.warn_text.Text)
            End Sub)
        ' maps that can't be fetched leave the national map in their place
        Dim national = Application.StartupPath & "/national/"
        ' The stored Alabama maps and watch.png are removed so the failing fetches below cannot be
        ' answered from disk. Concat adds watch.png to the matched files.
        For Each f In IO.Directory.GetFiles(national, "*_alabama.png").Concat({national & "watch.png"})
            IO.File.Delete(f)
        Next
        RunFailing("/graphical/images/|/watch/", Sub()
                                                     Main.b2.PerformClick()
                                                     ' Each action clears the image and then shows one
                                                     ' map. The only demand is that some image fills the
                                                     ' box, with the warning text and wxsource given as
                                                     ' the failure message.
                                                     For Each show As Action In {Sub() Main.sub1.PerformClick(), Sub() ClickMap(335, 244), Sub() Main.b5.PerformClick()}
                                                         Main.RadarPictureBox.Image = Nothing
                                                         show()
                                                         Assert.True(Main.RadarPictureBox.Image IsNot Nothing, Warn.warn_text.Text & GetField("wxsource"))
                                                     Next
                                                 End Sub)
    End Sub

    <Fact>
    Public Sub Astronomy_shows_the_moon_the_planets_and_the_calendar()
        Start("national", 0)
        Run(Sub()
                Warn.Hide()
                SetField("registered", True)
                Scene(Main.sub6)
                Assert.Equal("astronomy", GetField("scene"))
                ' " +\w" needs at least one space and then a word character, so a phase name must
                ' follow the label.
                Assert.Matches("^Moon Phase: +\w", Main.Label2.Text)
                Assert.True(Main.moonpb.Visible)
                Assert.NotNull(Main.moonpb.Image)
                Assert.StartsWith("Mercury: ", Main.Label6.Text)
                ' ":\s*(\r|$)" finds a colon followed only by blanks before a carriage return or
                ' the end of the text, which is a planet line with no value. The \r is needed
                ' because, without Multiline, $ does not match inside the text.
                Assert.DoesNotMatch(":\s*(\r|$)", Main.Label6.Text) ' every planet has its place
                Assert.True(Main.astrocal.Visible)
                Assert.Equal("Astronomical Calendar", Main.Link1.Text)
                Assert.False(Warn.Visible, Warn.warn_text.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Clean_Up_and_Remove_Stored_Images_empty_the_picture_stores()
        Start("local", 1)
        Dim dir = Application.StartupPath & "/"
        Run(Sub()
                Warn.Hide()
                Main.CleanUpToolStripMenuItem.PerformClick()
                Assert.Equal("Clean-Up Done", Main.status.Text)
                ' Clean Up empties the local folder completely. pod, satellite and national may
                ' keep only .txt files.
                Assert.Empty(IO.Directory.GetFileSystemEntries(dir & "local"))
                For Each d In {"pod", "satellite", "national"}
                    Assert.Empty(IO.Directory.GetFiles(dir & d).Where(Function(f) Not f.EndsWith(".txt")))
                Next
                Main.RemoveStoredImagesToolStripMenuItem.PerformClick()
                Assert.Equal("Removal Done", Main.status.Text)
                ' Remove Stored Images goes further and empties the map-layer folders as well.
                For Each d In {"Cities", "County", "Highways", "Rivers", "Topo"}
                    Assert.Empty(IO.Directory.GetFiles(dir & d))
                Next
                Assert.False(Warn.Visible, Warn.warn_text.Text)
            End Sub)
    End Sub

End Class
