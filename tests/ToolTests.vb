Imports System.Linq
Imports System.Reflection

''' <summary>Zoom (job 15) and the Radar Tools (job 16) in the local scene.</summary>
Public Class ToolTests

    Private Shared Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        ' The protected On<name> method is found by the exact runtime type of e. A MouseEventArgs
        ' matches OnMouseDown and EventArgs.Empty matches OnClick; any other type finds nothing
        ' and Invoke fails. Raising through On<name> runs every handler attached to the event, not
        ' a single handler chosen by name.
        c.GetType().GetMethod("On" & name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Private Shared Function Mouse(ByVal x As Integer, ByVal y As Integer, Optional ByVal delta As Integer = 0) As MouseEventArgs
        ' Delta is 120 per wheel notch by Windows convention, and negative values turn the wheel
        ' the other way.
        Return New MouseEventArgs(MouseButtons.Left, 1, x, y, delta)
    End Function

    ''' <summary>A click on the radar picture at x, y, as the pointer gives it.</summary>
    Private Shared Sub ClickMap(ByVal x As Integer, ByVal y As Integer)
        ' MouseDown comes first so the handlers have the position before Click, which carries
        ' none.
        Raise(Main.RadarPictureBox, "MouseDown", Mouse(x, y))
        Raise(Main.RadarPictureBox, "Click", EventArgs.Empty)
    End Sub

    Private Shared Function Win(Of T)(ByVal name As String) As T
        ' The field name gets a leading underscore, so Win("ZoomWindow") reads _ZoomWindow.
        Return CType(GetField("_" & name), T)
    End Function

    ''' <summary>The local scene with Radar Tools chosen by a registered user.</summary>
    Private Shared Sub Tools()
        Start("local", 1)
        Run(Sub()
                Warn.Hide()
                ' registered is set before b3 so the Radar Tools open instead of the Plus notice.
                SetField("registered", True)
                Main.b3.PerformClick()
            End Sub)
    End Sub

    ''' <summary>Lets the UI thread run (background scans report back through it) until done.</summary>
    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim until = Date.Now.AddSeconds(60)
        Dim ok = False
        ' The test thread sleeps 100 ms, and done is then evaluated inside Run, so controls are
        ' read on the UI thread and background results can arrive between polls. After 60 seconds
        ' the loop stops and the assertion fails with "timed out".
        While Not ok And Date.Now < until
            Threading.Thread.Sleep(100)
            Run(Sub() ok = done())
        End While
        Assert.True(ok, "timed out")
    End Sub

    ''' <summary>Pixels of a radar scan in the reflectivity palette, over the part the tools scan.</summary>
    Private Shared ReadOnly Palette As Integer() = {-131587, -6794042, -524035, -4456448, -2883584, -196608, -161024, -1721344,
        -133118, -16740864, -16661247, -16581374, -16580364, -16670732, -16455193, -10197916, -6710938, -3355495, -10079386,
        -6723943, -3368500, -3342337}

    Private Shared Function Echoes(ByVal bmp As Bitmap) As Integer
        ' Both bounds are inclusive, so 581 columns by 531 rows are read. A pixel counts only if
        ' its ARGB equals a palette entry exactly.
        For x = 10 To 590
            For y = 10 To 540
                If Palette.Contains(bmp.GetPixel(x, y).ToArgb()) Then Echoes += 1
            Next
        Next
    End Function

    ''' <summary>A 600 x 550 picture of opaque white, a colour of no palette.</summary>
    Private Shared Function White() As Bitmap
        Dim bmp As New Bitmap(600, 550)
        ' A new Bitmap starts transparent. Clear turns every pixel opaque white, ARGB -1, which is
        ' not among Palette's values.
        Graphics.FromImage(bmp).Clear(Color.White)
        Return bmp
    End Function

    Private Shared Function Num(ByVal s As String) As Double
        ' The text is cut at its first space, a trailing % is dropped, and NumberStyles.Any
        ' accepts group separators under the current culture: "1,234 sq. miles" gives 1234 and
        ' "200%" gives 200.
        Return Double.Parse(s.Split(" "c)(0).TrimEnd("%"c), Globalization.NumberStyles.Any)
    End Function

    <Fact>
    Public Sub Zoom_window_zooms_pans_resets_and_closes()
        Start("local", 1)
        Run(Sub()
                Dim zw = Win(Of Radar.zoomform)("ZoomWindow")
                Main.zoom_cb.Checked = True
                Assert.True(zw.Visible)
                Assert.NotNull(zw.zoompb.Image)
                Dim img = Main.RadarPictureBox.Image
                zw.zoombar.Value = 200
                ' Setting Value does not raise a TrackBar's Scroll event, so Scroll is raised by
                ' hand.
                Raise(zw.zoombar, "Scroll", EventArgs.Empty)
                Assert.EndsWith("200%", zw.Text)
                ' Zoom width is 600 pixels times 200% = 1200.
                Assert.Equal(1200, CInt(GetField("_zoomWidth")))
                Assert.NotSame(img, Main.RadarPictureBox.Image)
                ' a click on the middle of the preview shows the middle of the map
                Raise(zw.zoompb, "MouseUp", Mouse(90, 82))
                Assert.Equal(-300, CInt(GetField("xpos")))
                Assert.InRange(CInt(GetField("ypos")), -280, -270)
                ' Button2 resets to 100%, width 600, xpos 0, and leaves the window open. Button1
                ' closes it and unchecks zoom_cb.
                zw.Button2.PerformClick()
                Assert.Equal(100, zw.zoombar.Value)
                Assert.Equal(0, CInt(GetField("xpos")))
                Assert.Equal(600, CInt(GetField("_zoomWidth")))
                Assert.True(zw.Visible)
                zw.Button1.PerformClick()
                Assert.False(zw.Visible)
                Assert.False(Main.zoom_cb.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub Wheel_zooms_about_the_pointer_and_out_again()
        Start("local", 1)
        Run(Sub()
                Dim pb = Main.RadarPictureBox
                ' MouseEnter and MouseMove come first so the wheel has the pointer's position to
                ' zoom about. Each +120 is one notch in.
                Raise(pb, "MouseEnter", EventArgs.Empty)
                Raise(pb, "MouseMove", Mouse(200, 100))
                Raise(pb, "MouseWheel", Mouse(200, 100, 120))
                Raise(pb, "MouseWheel", Mouse(200, 100, 120))
                Dim z = Win(Of Radar.zoomform)("ZoomWindow").zoombar.Value / 100
                Assert.True(z > 1.3)
                Assert.True(Main.zoom_cb.Checked)
                ' the map point under the pointer stays under it
                Assert.InRange((200 - CInt(GetField("xpos"))) / z, 199, 201)
                Assert.InRange((100 - CInt(GetField("ypos"))) / z, 99, 101)
                ' Three notches out after two in show that zooming stops at 100%, with width 600
                ' and xpos 0, and zoom_cb unchecked.
                For i = 1 To 3
                    Raise(pb, "MouseWheel", Mouse(200, 100, -120))
                Next
                Assert.False(Main.zoom_cb.Checked)
                Assert.Equal(600, CInt(GetField("_zoomWidth")))
                Assert.Equal(0, CInt(GetField("xpos")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Radar_tools_are_for_plus_users_only()
        Start("local", 1)
        Run(Sub()
                Warn.Hide()
                Main.b3.PerformClick()
                Assert.True(Warn.Visible)
                Assert.Contains("Plus Version Only", Global.Radar.My.MyProject.Forms.warnbox.warn_text.Text)
                Main.sub1.PerformClick()
                Main.sub3.PerformClick()
                ' With the Plus notice shown, the sub1 and sub3 clicks must not open the trend
                ' graph or the range window.
                Assert.False(Win(Of Form)("TrendGraph").Visible)
                Assert.False(Win(Of Form)("RangeWindow").Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Coverage_graph_in_square_miles_km_and_percent()
        Tools()
        Dim tg As Radar.ToolGraphForm = Nothing
        Run(Sub()
                tg = Win(Of Radar.ToolGraphForm)("TrendGraph")
                ' The coverage scan runs in the background, so the checks wait for the graph
                ' through WaitFor.
                Main.sub1.PerformClick()
            End Sub)
        WaitFor(Function() tg.Visible)
        Run(Sub()
                Assert.Equal("Square Miles", tg.tg_graph_title.Text)
                Assert.EndsWith(" sq. miles", tg.tab1_totalrain.Text)
                ' the share of the map under rain is the share of echo pixels in the scan
                Dim share = Echoes(CType(GetField("radarimage"), Bitmap())(3)) / 330000
                Assert.True(share > 0)
                Dim miles = Num(tg.tab1_totalrain.Text)
                Assert.Equal(share, miles / Num(tg.tab1_totalsquaremiles.Text), 0.001)
                ' the map is 600 x 550 pixels, its width measured across its middle
                Dim p = CType(GetField("PixelSizes"), Double())(1), rad = Math.PI / 180
                ' Each side is Earth radius 3961 miles times its angle in radians. The width is
                ' scaled by the cosine of the middle latitude, lat minus 275 pixels times p. With
                ' p = 0.01, for instance, one pixel spans about 0.69 miles north to south.
                Dim area = 3961 * 600 * p * rad * Math.Cos((CType(GetField("lat"), Double())(1) - 275 * p) * rad) * 3961 * 550 * p * rad
                Assert.Equal(area, Num(tg.tab1_totalsquaremiles.Text), area * 0.001)
                tg.kmbutton.PerformClick()
                Assert.Equal("Square Kilometers", tg.tg_graph_title.Text)
                Assert.EndsWith(" sq. km", tg.tab1_totalrain.Text)
                ' One square mile is 1.609344² ≈ 2.59 square kilometres, checked to within 1.
                Assert.Equal(miles * 1.609344 ^ 2, Num(tg.tab1_totalrain.Text), 1.0)
                tg.perbutton.PerformClick()
                Assert.Equal("Percentage", tg.tg_graph_title.Text)
                Assert.Equal(share * 100, Num(tg.tg_totalrainper.Text), 1.0)
                tg.milesbutton.PerformClick()
                Assert.Equal("Square Miles", tg.tg_graph_title.Text)
                ' Returning to miles must give back exactly the first figure.
                Assert.Equal(miles, Num(tg.tab1_totalrain.Text))
                Assert.False(Warn.Visible)
                ' A second sub1 click closes the graph.
                Main.sub1.PerformClick()
                Assert.False(tg.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Trend_scans_three_pictures_and_shows_the_change()
        Tools()
        Dim tg As Radar.ToolGraphForm = Nothing
        Run(Sub()
                tg = Win(Of Radar.ToolGraphForm)("TrendGraph")
                Main.sub2.PerformClick()
            End Sub)
        ' Besides the visible graph, the wait requires sub2 to read "Trend" before anything is
        ' checked.
        WaitFor(Function() tg.Visible And Main.sub2.Text = "Trend")
        Run(Sub()
                Assert.Equal("Coverage Area - Short Term Trend", tg.Text)
                ' the change per scan, oldest to newest of the last three pictures
                Dim scans = CType(GetField("radar_images"), Bitmap())
                Dim n = CInt(GetField("available_radar_images"))
                ' Three pictures span two intervals, so the change per scan is (newest - oldest) /
                ' 2. For example, 9000 and 8000 echo pixels give 500 pixels per scan, turned into
                ' square miles by t / 330000.
                Dim change = (Echoes(scans(n - 1)) - Echoes(scans(n - 3))) / 2
                Dim t = Num(tg.tab1_totalsquaremiles.Text)
                Assert.Equal(change * t / 330000, Num(tg.tab1_coverage.Text), 1.0)
                ' the rain total is the newest scan's, as its bars are
                Assert.Equal(Echoes(scans(n - 1)) / 330000, Num(tg.tab1_totalrain.Text) / t, 0.0001)
                ' Growth shows OrangeRed; no change or a fall shows LawnGreen.
                Assert.Equal(If(change > 0, Color.OrangeRed, Color.LawnGreen), tg.tab1_coverage.ForeColor)
                Assert.False(Warn.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Range_gives_the_distances_to_the_echoes_and_a_click_measures_from_there()
        Tools()
        Run(Sub()
                Dim rw = Win(Of Radar.range)("RangeWindow")
                Main.sub3.PerformClick()
                Assert.True(rw.Visible)
                Assert.StartsWith("Precipitation Range for Latitude", rw.Text)
                Assert.EndsWith("Miles", rw.rain_distance.Text)
                ' the chart leaves the values' labels uncovered
                Assert.DoesNotContain(rw.Controls.Cast(Of Control), Function(c) c IsNot rw.rg_pb AndAlso c.Bounds.IntersectsWith(rw.rg_pb.Bounds))
                ' a click on a rain echo: rain is 0 miles away; a click on the empty corner: not
                Dim scan = CType(GetField("radarimage"), Bitmap())(3)
                ' The first 12 palette entries count as rain for this check.
                Dim rain = Palette.Take(12).ToList()
                ' Range(10, 580) runs from 10 to 589. The search stops at the first rain pixel, x
                ' outer and y inner.
                Dim spot = (From x In Enumerable.Range(10, 580) From y In Enumerable.Range(10, 530)
                            Where rain.Contains(scan.GetPixel(x, y).ToArgb()) Select New Point(x, y)).First()
                ClickMap(spot.X, spot.Y)
                Assert.Equal("0 Miles", rw.rain_distance.Text)
                ClickMap(12, 12)
                Assert.NotEqual("0 Miles", rw.rain_distance.Text)
                ' a colour of no palette is no echo
                CType(GetField("radarimage"), Bitmap())(3) = White()
                ClickMap(300, 275)
                Assert.Equal("None within 200 Miles", rw.storm_distance.Text)
                Assert.Equal("Ready", Main.status.Text)
                Main.sub3.PerformClick()
                Assert.False(rw.Visible)
                Assert.False(Warn.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Analyze_fetches_the_six_products()
        Tools()
        Run(Sub()
                Main.sub4.PerformClick()
                Dim scans = CType(GetField("loopimage"), Bitmap())
                For i = 1 To 6
                    ' loopimage slots 1 to 6 hold the six products; slot 0 is not checked.
                    Assert.True(Painted(scans(i)) > 0, "scan " & i)
                Next
                Assert.True(Main.tab2_label6.Visible)
                Assert.Equal(Color.Aquamarine, Main.sub4.BackColor)
                Assert.False(Main.dlpanel.Visible)
                Assert.False(Warn.Visible)
                ' the pointer over an echo of the composite scan reads its level; over clear air, none
                Dim echo = (From x In Enumerable.Range(10, 580) From y In Enumerable.Range(10, 530)
                            Where Palette.Contains(scans(1).GetPixel(x, y).ToArgb()) Select New Point(x, y)).First()
                ' The level comes from the palette index: an index of 2, for example, gives 75 -
                ' 10 = 65, so the label must read "NCR: 65 DbZ".
                Dim dbz = 75 - 5 * Array.IndexOf(Palette, scans(1).GetPixel(echo.X, echo.Y).ToArgb())
                Raise(Main.RadarPictureBox, "MouseMove", Mouse(echo.X, echo.Y))
                Assert.Equal("NCR: " & dbz & " DbZ", Main.tab2_label1.Text)
                Assert.StartsWith("N0S", Main.tab2_label2.Text)
                Assert.Equal("N0R", GetField("rtype"))
                ' Clear air is a pixel with alpha 0, over which the label reads just "NCR".
                Dim clear = (From x In Enumerable.Range(10, 580) From y In Enumerable.Range(10, 530)
                             Where scans(1).GetPixel(x, y).A = 0 Select New Point(x, y)).First()
                Raise(Main.RadarPictureBox, "MouseMove", Mouse(clear.X, clear.Y))
                Assert.Equal("NCR", Main.tab2_label1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Merge_and_merge_raw_add_the_nearby_sites()
        Tools()
        Run(Sub()
                ' The echo count of the site's own picture is taken before merging, so Merge Raw
                ' must add echoes from the nearby sites.
                Dim own = Echoes(CType(Main.RadarPictureBox.Image, Bitmap))
                Main.sub6.PerformClick()          ' Merge Raw
                Assert.Equal("Merging Radar Sites", Main.tab2_label1.Text)
                Assert.Matches(" - \d+ Miles$", Main.tab2_label2.Text)
                Assert.True(Echoes(CType(Main.RadarPictureBox.Image, Bitmap)) > own)
                Main.sub5.PerformClick()             ' Merge
                Assert.True(Echoes(CType(Main.RadarPictureBox.Image, Bitmap)) > 0)
                Assert.Equal(Color.Aquamarine, Main.sub5.BackColor)
                Assert.False(Main.dlpanel.Visible)
                Assert.False(Warn.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Merge_filters_each_site_and_passes_over_colours_of_no_palette_and_sites_with_no_picture()
        Tools()
        Run(Sub()
                Dim local = Application.StartupPath & "/local/"
                ' The first click turns Merge on and fetches the nearby sites' lists. The second
                ' turns it off, and the lists stay on disk.
                Main.sub5.PerformClick()             ' Merge, so the nearby lists are kept
                Main.sub5.PerformClick()
                ' nearby sites whose lists name no picture, and a lone echo on the chosen site's picture
                Dim lists = (From d In IO.Directory.GetDirectories(local) Where Not d.EndsWith("BMX") And IO.File.Exists(d & "/N0R.txt") Select d & "/N0R.txt").ToList()
                Assert.NotEmpty(lists)
                ' Each rewritten list ends in a comma, so its last comma-separated name is empty
                ' and names no picture.
                lists.ForEach(Sub(l) IO.File.WriteAllText(l, Date.UtcNow.Ticks & ","))
                ' The newest picture of the chosen site is the last name in its N0R.txt.
                Dim newest = local & "BMX/" & IO.File.ReadAllText(local & "BMX/N0R.txt").Split(","c).Last()
                Dim scan As New Bitmap(CType(GetField("radarimage"), Bitmap())(3))
                ' Range(-3, 7) covers offsets -3 to 3. The chosen point has no palette pixel
                ' within three pixels across or down, so the pixel set next is a lone echo.
                Dim spot = (From x In Enumerable.Range(100, 400) From y In Enumerable.Range(100, 350)
                            Where Enumerable.Range(-3, 7).All(Function(d) Not Palette.Contains(scan.GetPixel(x + d, y).ToArgb()) And Not Palette.Contains(scan.GetPixel(x, y + d).ToArgb()))
                            Select New Point(x, y)).First()
                scan.SetPixel(spot.X, spot.Y, Color.FromArgb(Palette(2)))
                scan.Save(newest, Imaging.ImageFormat.Png)
                Dim overlays = CType(GetField("radar_overlays"), Boolean())
                For Each i In {1, 2, 4, 5, 6, 7, 8, 9}
                    overlays(i) = False
                Next
                ' Merge runs over the lone echo and the sites whose lists name no picture. The
                ' altered files are removed right after, so later runs do not see them.
                Main.sub5.PerformClick()
                lists.ForEach(AddressOf IO.File.Delete)
                IO.File.Delete(newest)
                Assert.Equal("BMX", Main.RadarID.Text)
                ' Alpha 0 at the spot shows the lone echo was filtered out of the merged picture.
                Assert.Equal(0, CType(Main.RadarPictureBox.Image, Bitmap).GetPixel(spot.X, spot.Y).A)
                Main.sub5.PerformClick()
                ' storm total precipitation, its newest picture turned opaque white
                Main.b2.PerformClick()
                Main.sub6.PerformClick()
                Main.b3.PerformClick()
                newest = local & "BMX/" & IO.File.ReadAllText(local & "BMX/NTP.txt").Split(","c).Last()
                White().Save(newest)
                Main.sub5.PerformClick()
                IO.File.Delete(newest)
                ' Merge still completes, marked Aquamarine with no warning, when the picture holds
                ' only a colour of no palette.
                Assert.Equal(Color.Aquamarine, Main.sub5.BackColor)
                Assert.False(Warn.Visible, Warn.warn_text.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub GC_filter_builds_the_filtered_scan()
        Tools()
        Run(Sub()
                Dim gc = CType(GetField("gc_radar_images"), Bitmap())
                ' Slot 0 is cleared so only sub7 can refill it.
                gc(0) = Nothing
                Main.sub7.PerformClick()
                Dim scan = CType(GetField("radarimage"), Bitmap())(3)
                Assert.NotNull(gc(0))
                ' The filtered scan must keep at least one echo and no more than the unfiltered
                ' scan holds.
                Assert.InRange(Echoes(gc(0)), 1, Echoes(scan))
                Assert.Equal(Color.Aquamarine, Main.sub7.BackColor)
                Assert.False(Main.dlpanel.Visible)
                Assert.False(Warn.Visible)
            End Sub)
    End Sub

End Class
