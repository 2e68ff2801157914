Imports System.IO
Imports System.Linq
Imports System.Reflection

''' <summary>Local and weather loops, auto refresh and the download panel (jobs 13, 14, 20).</summary>
Public Class LoopTests

    ''' <summary>A user's click: a CheckBox toggles, then Click is raised.</summary>
    Private Shared Sub Click(ByVal c As Control)
        ' Goes through the protected OnClick. For a CheckBox with AutoCheck on, OnClick toggles
        ' Checked before raising Click, which PerformClick cannot do because CheckBox does not
        ' have it.
        Raise(c, "Click", EventArgs.Empty)
    End Sub

    Private Shared Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        ' Finds a non-public instance method named On plus the event name that takes exactly the
        ' argument's runtime type; inherited protected methods are included. A MouseEventArgs
        ' finds OnMouseUp(MouseEventArgs). A name with no such method returns Nothing, and Invoke
        ' then throws a NullReferenceException.
        c.GetType().GetMethod("On" & name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Private Shared ReadOnly Property Loops As Radar.loopform
        Get
            ' Each access reads _LoopWindow afresh.
            Return CType(GetField("_LoopWindow"), Radar.loopform)
        End Get
    End Property

    Private Shared ReadOnly Property Folder As String
        Get
            ' The Birmingham site folder holding N0R.txt and the frame files.
            Return Application.StartupPath & "/local/BMX/"
        End Get
    End Property

    ''' <summary>The frames the list names, newest last.</summary>
    Private Shared Function Listed() As String()
        ' N0R.txt is split on commas and its first entry is dropped. The refresh test writes that
        ' entry as a ticks value, so the rest are the frame names.
        Return File.ReadAllText(Folder & "N0R.txt").Split(","c).Skip(1).ToArray()
    End Function

    <Fact>
    Public Sub Local_loop_builds_its_frames_plays_steps_and_ends()
        Start("local", 1)
        Run(Sub()
                Warn.Hide()
                Dim lw = Loops
                ' Clicking through OnClick ticks loop_cb. Before the call returns, the newest
                ' seven listed frames must exist and the download panel must be closed.
                Click(Main.loop_cb)
                Assert.True(CBool(GetField("looping")))
                Assert.True(lw.Visible)
                Assert.Equal(7, CInt(GetField("numbertoloop")))
                ' Skip(Length - 7) keeps the last seven; with 12 names, that is indices 5 to 11.
                Assert.All(Listed().Skip(Listed().Length - 7), Sub(f) Assert.True(File.Exists(Folder & f), f))
                Assert.False(Main.dlpanel.Visible)
            End Sub)
        ' it plays on its own
        Dim shown = ""
        ' Polls up to 50 times, 200 ms apart (ten seconds in all), reading the label inside Run
        ' each time.
        For i = 1 To 50
            Threading.Thread.Sleep(200)
            Run(Sub() shown = Loops.currentloop.Text)
            If shown <> "" Then Exit For
        Next
        ' A text of the form "n of 7" shows that the loop advanced with no step pressed.
        Assert.Matches("^\d of 7$", shown)
        Run(Sub()
                Dim lw = Loops
                ' Pause changes its caption to Play and stops looptimer, so frames are stepped
                ' only by hand.
                lw.Pause.PerformClick()
                Assert.Equal("Play", lw.Pause.Text)
                Assert.False(Main.looptimer.Enabled)
                ' Seven back steps are as many as the loop has frames.
                For i = 1 To 7
                    lw.back_bt.PerformClick()
                Next
                Assert.Equal("1 of 7", lw.currentloop.Text)
                ' the defaults dialog, opened and closed, leaves the paused loop where it was
                Main.SetProgramDefaultsToolStripMenuItem.PerformClick()
                Global.Radar.My.MyProject.Forms.default_form.Close()
                lw.fore_bt.PerformClick()
                Assert.Equal("2 of 7", lw.currentloop.Text)
                lw.back_bt.PerformClick()
                Assert.Equal("1 of 7", lw.currentloop.Text)
                ' A second Pause click resumes the loop, re-enabling looptimer.
                lw.Pause.PerformClick()
                Assert.True(Main.looptimer.Enabled)
                ' speed and delay after the last frame
                lw.TrackBar1.Value = 30
                Raise(lw.TrackBar1, "Scroll", EventArgs.Empty)
                Assert.Equal(300, Main.looptimer.Interval)
                lw.delaybar.Value = 100
                Raise(lw.delaybar, "Scroll", EventArgs.Empty)
                Assert.Equal(2000, Main.delaytimer.Interval)
                Assert.Equal("2.0 sec.", lw.delay_label.Text)
                ' fewer frames, then the slider picks one; View > Show Slider hides it
                lw.numbertoloop_tb.Value = 4
                Raise(lw.numbertoloop_tb, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                Assert.Equal(4, CInt(GetField("numbertoloop")))
                Assert.Equal(4, Main.TrackBar1.Maximum)
                Assert.True(Main.TrackBar1.Visible)
                ' Raising Scroll with the main slider at 3 must show the third of four frames.
                Main.TrackBar1.Value = 3
                Raise(Main.TrackBar1, "Scroll", EventArgs.Empty)
                Assert.Equal("3 of 4", lw.currentloop.Text)
                ' ShowSlider must uncheck itself and hide the slider without showing a warning.
                Main.ShowSlider.PerformClick()
                Assert.False(Main.TrackBar1.Visible)
                Assert.False(Main.ShowSlider.Checked)
                Assert.False(Warn.Visible)
                ' A second click unticks loop_cb, which ends looping, hides the loop window and
                ' stops the timer.
                Click(Main.loop_cb)
                Assert.False(CBool(GetField("looping")))
                Assert.False(lw.Visible)
                Assert.False(Main.looptimer.Enabled)
                ' a new site puts the loop back to its defaults, the delay timer with its bar
                Main.tool_combo.Text = "Alabama - Montgomery"
                Assert.Equal("1.0 sec.", lw.delay_label.Text)
                Assert.Equal(1000, Main.delaytimer.Interval)
            End Sub)
    End Sub

    <Fact>
    Public Sub Local_loop_plays_the_frames_it_has_when_the_others_cannot_be_fetched()
        Start("local", 1)
        ' Every listed frame except the newest is deleted, so the loop has to fetch the others
        ' again.
        Dim names = Listed()
        For Each f In names.Take(names.Length - 1)
            File.Delete(Folder & f)
        Next
        ' The pattern given to RunFailing matches any .GIF path under /RadarImg/. The loop must
        ' still start with the one frame left and show a retrieval warning.
        RunFailing("/RadarImg/.*\.GIF$", Sub() Click(Main.loop_cb))
        Run(Sub()
                Assert.Contains("An error occured retrieving the file", Warn.warn_text.Text)
                Assert.Equal(1, CInt(GetField("numbertoloop")))
                Assert.True(CBool(GetField("looping")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Weather_loop_runs_through_the_forecast_maps()
        Start("local", 1)
        Run(Sub()
                Warn.Hide()
                ' A local loop is started first, so the weather loop is begun after a scene that
                ' was already looping. b1 then sub5 switch to the weather scene.
                Click(Main.loop_cb)   ' a local loop first
                Main.b1.PerformClick()
                Main.sub5.PerformClick()
                Main.b2.PerformClick()
                Main.sub1.PerformClick()   ' Maximum Temperature
                Assert.True(Main.loop_cb.Visible)
                Click(Main.loop_cb)
                Assert.True(Loops.Visible)
                ' The weather loop has seven frames, MaxT1 to MaxT7 in the national folder.
                Assert.Equal(7, Main.TrackBar1.Maximum)
                For i = 1 To 7
                    Assert.True(File.Exists(Application.StartupPath & "/national/MaxT" & i & "_conus.png"))
                Next
                ' Seven forward steps must show seven different labels.
                Dim seen As New HashSet(Of String)
                For i = 1 To 7
                    Loops.fore_bt.PerformClick()
                    seen.Add(Main.Label7.Text)
                Next
                Assert.Equal(7, seen.Count)
                ' Two more forward steps give 2, and back gives 1. Two further back steps give 6
                ' (1, then 7, then 6), so stepping wraps past both ends.
                Loops.fore_bt.PerformClick()
                Loops.fore_bt.PerformClick()
                Assert.Equal("Image: 2", Main.Label7.Text)
                Loops.back_bt.PerformClick()
                Assert.Equal("Image: 1", Main.Label7.Text)
                Loops.back_bt.PerformClick()
                Loops.back_bt.PerformClick()
                Assert.Equal("Image: 6", Main.Label7.Text)
                ' a missing map is passed over
                File.Delete(Application.StartupPath & "/national/MaxT3_conus.png")
                For i = 1 To 4
                    Loops.fore_bt.PerformClick()
                Next
                Assert.Equal("Image: 2", Main.Label7.Text)
                Loops.fore_bt.PerformClick()
                Assert.Equal("Image: 4", Main.Label7.Text)
                ' Ending the loop with map 1 deleted must not show a warning.
                File.Delete(Application.StartupPath & "/national/MaxT1_conus.png")
                Click(Main.loop_cb)
                Assert.False(Loops.Visible)
                Assert.False(Warn.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Auto_refresh_counts_down_and_fetches_the_newer_picture_when_due()
        Start("local", 1)
        Run(Sub()
                Warn.Hide()
                ' Ticking refresh shows the countdown and enables Timer1. One tick, called by
                ' name, writes a minutes:seconds text such as 3:59.
                Main.refresh.Checked = True
                Assert.True(Main.refreshtime.Visible)
                Assert.True(Main.Timer1.Enabled)
                CallSub("Timer1_Tick", Main, EventArgs.Empty)
                Assert.Matches("^\d+:\d\d$", Main.refreshtime.Text)
                ' The list was fetched long ago and lacks the newest picture.
                Dim names = Listed()
                Dim newest = Folder & names.Last()
                ' The list is rewritten with a first entry two hours old, in UTC ticks, followed
                ' by every name except the newest. The newest file is also deleted, leaving a
                ' stale list that lacks the latest picture.
                File.WriteAllText(Folder & "N0R.txt", Date.UtcNow.AddHours(-2).Ticks & "," & String.Join(",", names.Take(names.Length - 1)))
                File.Delete(newest)
                Dim img = Main.RadarPictureBox.Image
                ' Moving refresh_time one second into the past makes the next tick due. After it,
                ' the list and picture must be newer, and refresh_time must lie in the future
                ' again.
                SetField("refresh_time", Date.Now.AddSeconds(-1))
                CallSub("Timer1_Tick", Main, EventArgs.Empty)
                Dim latest = Listed().Last()
                ' The fetched list's last name must not sort before the removed newest name under
                ' ordinal comparison.
                Assert.True(String.CompareOrdinal(latest, names.Last()) >= 0)
                Assert.True(File.Exists(Folder & latest))
                Assert.NotSame(img, Main.RadarPictureBox.Image)
                Assert.True(CDate(GetField("refresh_time")) > Date.Now)
                Assert.True(Main.Timer1.Enabled)
                Assert.False(Warn.Visible)
                ' Tools > Auto Update off and on again
                Main.tool_update.PerformClick()
                Assert.False(Main.tool_update.Checked)
                Assert.Equal(60, CInt(GetField("updatetime")))
                Main.tool_update.PerformClick()
                Assert.True(Main.tool_update.Checked)
                Assert.Equal(4, CInt(GetField("updatetime")))
                ' Unticking refresh stops Timer1 and hides the countdown.
                Main.refresh.Checked = False
                Assert.False(Main.Timer1.Enabled)
                Assert.False(Main.refreshtime.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Download_shows_the_radar_picture_and_falls_back_on_a_missing_file()
        Start("local", 1)
        ' With the clutter filter off the map shows the downloaded scan itself.
        Microsoft.Win32.Registry.SetValue(Key, "Overlay 10", "F")
        Restart()
        Run(Sub()
                Dim newest = Folder & Listed().Last()
                Assert.True(File.Exists(newest))
                ' its echoes are on the map the user sees, wherever no layer drawn above the radar covers them
                Dim echoes = CType(Image.FromFile(newest), Bitmap), shown = CType(Main.RadarPictureBox.Image, Bitmap)
                ' Layers 4 to 8 (Skip 4, Take 5) are copied to bitmaps. A sample counts only where
                ' the scan pixel is opaque and all five of these layers are fully transparent.
                Dim above = CType(GetField("radarimage"), Image()).Skip(4).Take(5).Select(Function(i) New Bitmap(i)).ToArray()
                Dim all = 0, same = 0
                For x = 0 To 599 Step 3
                    For y = 0 To 549 Step 3
                        ' In this single-line If, both statements after Then, joined by the colon,
                        ' belong to the outer condition, so same counts only samples already
                        ' counted in all.
                        If echoes.GetPixel(x, y).A = 255 And above.All(Function(b) b.GetPixel(x, y).A = 0) Then all += 1 : If shown.GetPixel(x, y) = echoes.GetPixel(x, y) Then same += 1
                    Next
                Next
                ' The grid has 200 by 184 points. At least one must count, and over 95 percent of
                ' the counted ones must match; for example, 2000 counted samples need more than
                ' 1900 matches.
                Assert.True(all > 0 And same > all * 0.95)
                Assert.False(Main.dlpanel.Visible)
                ' A site the stand-in does not serve: the overlays fall back to images/blank.gif.
                Main.RadarID.Text = "QQ"
                CallSub("check_for_radar_overlay_images")
                Dim overlays = CType(GetField("radarimage"), Image())
                Assert.Equal(0, Painted(overlays(4)))
                Assert.False(File.Exists(Application.StartupPath & "/County/QQ_County_Short.gif"))
                Assert.False(File.Exists(Application.StartupPath & "/Topo/QQ_Topo_Short.jpg"))
                Assert.False(Main.dlpanel.Visible)
            End Sub)
    End Sub

    ''' <summary>Clicks Cancel once a download has begun, noting the caption the panel shows.</summary>
    Private Shared Sub CancelSoon(ByVal seen As List(Of String))
        ' BeginInvoke queues the lambda on the main form's thread instead of running it now. It
        ' runs when that thread next handles messages, which the test expects during the download
        ' the next click starts; it then records the caption and presses Cancel.
        Main.BeginInvoke(New Action(Sub()
                                        Assert.True(Main.dlpanel.Visible And Main.ProgressBar1.Value > 0)
                                        seen.Add(Main.downloadtext.Text)
                                        Main.cancel_bt.PerformClick()
                                    End Sub))
    End Sub

    <Fact>
    Public Sub Cancel_leaves_no_partial_file_and_ends_a_loop_download()
        Start("local", 1)
        Run(Sub()
                Warn.Hide()
                ' Deleting the newest frame forces the base reflectivity view to download it, so
                ' the queued cancel has a download to stop.
                Dim newest = Folder & Listed().Last()
                File.Delete(newest)
                Dim seen As New List(Of String)
                CancelSoon(seen)
                Main.b2.PerformClick()
                Main.sub1.PerformClick()   ' Base Reflectivity
                ' Single requires the cancel to have run exactly once, with caption Radar Image,
                ' and the file must be absent afterwards.
                Assert.Equal("Radar Image", seen.Single())
                Assert.False(File.Exists(newest))
                Assert.False(Main.dlpanel.Visible)
                ' a loop: the first frame is cancelled and the loop ends
                Dim frames = Listed().Skip(Listed().Length - 8).ToArray()
                For Each f In frames
                    File.Delete(Folder & f)
                Next
                CancelSoon(seen)
                Click(Main.loop_cb)
                ' The caption shows the cancel stopped the first of seven frames. After it, no
                ' frame may exist, the loop must be off and unticked, and its window hidden.
                Assert.EndsWith(" Radar Image 1 of 7", seen.Last())
                Assert.All(frames, Sub(f) Assert.False(File.Exists(Folder & f), f))
                Assert.False(CBool(GetField("looping")))
                Assert.False(Main.loop_cb.Checked)
                Assert.False(Loops.Visible)
                Assert.False(Main.dlpanel.Visible)
                Assert.False(Warn.Visible)
            End Sub)
    End Sub

End Class
