Imports System.Linq

''' <summary>
''' Every form access and assertion sits inside Ui's Run, so it runs on the one UI thread that Ui
''' starts once and keeps; code outside Run only waits, polls or starts the form.
''' </summary>
Public Class WatchTests

    ''' <summary>
    ''' Panel and Watch return the program's default instances, the same objects its own code shows,
    ''' so Visible and the text boxes reflect the program's own state.
    ''' </summary>
    Private ReadOnly Property Panel As Radar.watch_text
        Get
            Return Global.Radar.My.MyProject.Forms.watch_text
        End Get
    End Property

    Private ReadOnly Property Watch As Radar.watch
        Get
            Return Global.Radar.My.MyProject.Forms.watch
        End Get
    End Property

    ''' <summary>Hides what an earlier test left on screen.</summary>
    Private Sub HideWindows()
        ' Default instances outlive a test because Ui's host thread is reused, so hiding them
        ' first keeps a later Visible check from passing on a window an earlier test left open.
        Run(Sub()
                Warn.Hide()
                Panel.Hide()
                Watch.Hide()
            End Sub)
    End Sub

    <Fact>
    Public Sub Storm_Monitor_shows_the_watch_panel_and_makes_the_radar_wallpaper()
        HideWindows()
        Start("national", 1)
        Dim wall = Application.StartupPath & "/images/radarwallpaper.bmp"
        ' The wallpaper is deleted first, so the poll below can only succeed on a file written
        ' during this test.
        IO.File.Delete(wall)
        Run(Sub()
                Warn.Hide()
                SetField("registered", True)
                Main.b7.PerformClick()
                ' Passing the notice's text as the message makes a failure report what the program
                ' complained about.
                Assert.False(Warn.Visible, Warn.warn_text.Text)
                Assert.True(CBool(GetField("watch_mode")))
                Assert.False(Main.Visible)
                Assert.True(Panel.Visible)
                Assert.Matches("^As of: \d{1,2}:\d\d [ap]\.m\.$", Panel.asof_text.Text)
                Assert.Matches("^Next:  \d{1,2}:\d\d [ap]\.m\.$", Panel.next_text.Text)
                Assert.NotEqual("Label1", Panel.rain_text.Text)
                Assert.True(Main.watch_timer.Enabled)
            End Sub)
        ' Polls up to 300 times at 100 ms, about 30 seconds, sleeping outside Run so the UI thread
        ' is not blocked while the picture is made.
        For i = 1 To 300
            If IO.File.Exists(wall) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Run(Sub()
                ' The echoes are drawn in the program's palette colours over the map.
                Dim palette = CType(GetField("ColorPalette"), Integer()).Skip(3).Take(10).ToList()
                Dim bmp As New Bitmap(wall), echoes = 0
                ' Steps of 2 from 10 to 590 and 10 to 540 sample 291 × 266 = 77,406 pixels.
                For x = 10 To 590 Step 2
                    For y = 10 To 540 Step 2
                        If palette.Contains(bmp.GetPixel(x, y).ToArgb()) Then echoes += 1
                    Next
                Next
                ' A Bitmap loaded from a file keeps it locked, so disposing lets a later test
                ' delete the wallpaper.
                bmp.Dispose()
                Assert.True(echoes > 0)
                Assert.False(Warn.Visible, Warn.warn_text.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Saved_watch_scene_starts_the_monitor_and_its_buttons_switch_the_radar_and_return()
        ' The second start finds the newest picture stored by the first, as a restart does.
        Start("watch", 1)
        HideWindows()
        Restart()
        ' The main window hides once the radar wallpaper is done.
        Dim shown = True
        ' Each check of Main.Visible goes through Run, so it is read on the UI thread, while the
        ' sleep stays outside Run.
        For i = 1 To 300
            Run(Sub() shown = Main.Visible)
            If Not shown Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.False(shown)
        Run(Sub()
                Assert.True(Panel.Visible)
                Assert.Matches("^As of: ", Panel.asof_text.Text)
                ' Three clicks cycle the button A, O, F and back to A; O shows the watch picture
                ' and F hides it.
                Assert.Equal("A", Panel.radar_bt.Text)
                Panel.radar_bt.PerformClick()
                Assert.Equal("O", Panel.radar_bt.Text)
                Assert.True(Watch.Visible)
                Assert.True(Painted(Watch.WatchPictureBox.Image) > 0)
                Panel.radar_bt.PerformClick()
                Assert.Equal("F", Panel.radar_bt.Text)
                Assert.False(Watch.Visible)
                Panel.radar_bt.PerformClick()
                Assert.Equal("A", Panel.radar_bt.Text)
                ' The monitor's timer fetches the newest picture and renews the panel.
                Warn.Hide()
                ' Clearing next_text first proves that the tick wrote it again, rather than
                ' leaving earlier text.
                Panel.next_text.Text = ""
                ' The private tick handler is called directly, so the test need not wait for the
                ' timer's interval.
                CallSub("watch_timer_Tick", Main.watch_timer, EventArgs.Empty)
                Assert.Matches("^Next:  \d", Panel.next_text.Text)
                Assert.True(Main.watch_timer.Enabled)
                Assert.False(Warn.Visible, Warn.warn_text.Text)
                Panel.Button1.PerformClick()
                Assert.True(Main.Visible)
                Assert.False(Panel.Visible)
                Assert.False(Watch.Visible)
                Assert.False(CBool(GetField("watch_mode")))
                Assert.False(Main.watch_timer.Enabled)
            End Sub)
    End Sub

    ''' <summary>Raises a mouse event of a control as the mouse does.</summary>
    Private Sub Raise(ByVal c As Control, ByVal onEvent As String)
        ' The protected On methods are looked up on Control itself and given EventArgs.Empty,
        ' raising the event on the given control.
        GetType(Control).GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub Watch_picture_grows_under_the_mouse_and_a_click_returns_to_the_main_window()
        HideWindows()
        Start("local", 1)
        Run(Sub()
                SetField("registered", True)
                Main.b7.PerformClick()
                Panel.radar_bt.PerformClick() ' O: the watch picture stays on
                Raise(Watch.WatchPictureBox, "OnMouseEnter")
                ' Entering grows both the box and its image to 180 × 176; leaving returns the box
                ' to 90 × 83.
                Assert.Equal(New Size(180, 176), Watch.WatchPictureBox.Size)
                Assert.Equal(New Size(180, 176), Watch.WatchPictureBox.Image.Size)
                Assert.True(Painted(Watch.WatchPictureBox.Image) > 0)
                Raise(Watch.WatchPictureBox, "OnMouseLeave")
                Assert.Equal(New Size(90, 83), Watch.WatchPictureBox.Size)
                Panel.radar_bt.PerformClick()
                Panel.radar_bt.PerformClick() ' back to A
                Watch.Show()
                Raise(Watch.WatchPictureBox, "OnClick")
                Assert.True(Main.Visible)
                Assert.False(Watch.Visible)
                Assert.False(CBool(GetField("watch_mode")))
            End Sub)
    End Sub

    ''' <summary>Moves home onto the first pixel of the layer that passes the test, as the defaults dialog
    ''' would, and presses Home; False when the site's picture has no such pixel.</summary>
    Private Function HomeOn(ByVal layer As Integer, ByVal hit As Func(Of Color, Boolean)) As Boolean
        ' Invoke waits for the lambda, so found, set on the UI thread, is final when Run returns.
        Dim found = False
        Run(Sub()
                Dim img As New Bitmap(CType(GetField("radarimage"), Image())(layer))
                ' The scan keeps m pixels from each edge: with twenty_miles 40, m is 43 and x runs
                ' 43 to 554, y 43 to 504.
                Dim m = CInt(GetField("twenty_miles")) + 3, site = CInt(Main.RadarIDNum.Text)
                For x = m To 597 - m
                    For y = m To 547 - m
                        If Not hit(img.GetPixel(x, y)) Then Continue For
                        Dim ps = CType(GetField("PixelSizes"), Double())(site)
                        ' Longitude grows with x and latitude falls as y grows down the picture:
                        ' with ps 0.01, x = 100 adds 1.0 to the site's longitude.
                        SetField("homelon", CType(GetField("lon"), Double())(site) + x * ps)
                        SetField("homelat", CType(GetField("lat"), Double())(site) - y * ps)
                        Warn.Hide()
                        Main.HomeButton.PerformClick()
                        found = True
                        ' Exit Sub leaves the lambda, which stops both loops at the first pixel
                        ' that passes.
                        Exit Sub
                    Next
                Next
            End Sub)
        Return found
    End Function

    <Fact>
    Public Sub Warning_or_lightning_near_home_shows_its_notice()
        HideWindows()
        ' Layer 7 pixels must equal one of these three ARGB values exactly.
        Dim tornado = Color.FromArgb(255, 0, 0).ToArgb(), severe = Color.FromArgb(255, 255, 0).ToArgb(), flood = Color.FromArgb(34, 139, 34).ToArgb()
        ' The stand-in's warning boxes move with the clock: the first site that has one now.
        For site = 1 To 12
            Start("local", site)
            ' A site whose picture has no such pixel now is skipped and the next one is started.
            If Not HomeOn(7, Function(c) {tornado, severe, flood}.Contains(c.ToArgb())) Then Continue For
            Run(Sub()
                    Assert.True(Warn.Visible)
                    Assert.EndsWith("Warning", Warn.Text)
                    Assert.Contains("Warning", {Panel.tornado_text.Text, Panel.severewn_text.Text, Panel.flood_text.Text})
                End Sub)
            Restart() ' a notice shows once, until its hazard has gone
            ' After the restart, home moves to a layer 9 pixel with alpha above 100.
            Assert.True(HomeOn(9, Function(c) c.A > 100))
            Run(Sub()
                    Assert.Equal("Lightning Risk", Main.tab2_label1.Text)
                    Assert.True(Warn.Visible)
                End Sub)
            ' The test ends at the first site that passes, and fails only if none of the 12 sites
            ' had a warning pixel.
            Return
        Next
        Assert.True(False, "no site has a warning now")
    End Sub

End Class
