Imports System.Linq
Imports System.Drawing.Imaging

Public Class NationalTests

    ' A site marker's red disc covers (x - 3, y - 3) at both marker sizes; echoes are never pure red.
    Private Shared Function Marked(ByVal site As Integer) As Boolean
        ' The marker position is indexed by site number. GetPixel reads 3 pixels up and left of
        ' it, so a marker with x or y below 3 would read outside the picture.
        Dim x = CType(GetField("RadarSiteX"), Integer())(site), y = CType(GetField("RadarSiteY"), Integer())(site)
        Return New Bitmap(Main.RadarPictureBox.Image).GetPixel(x - 3, y - 3).ToArgb() = Color.Red.ToArgb()
    End Function

    ' A user's click on a check box: it toggles, then Click runs.
    Private Shared Sub Tick(ByVal c As CheckBox)
        ' Control.OnClick is found on the base type, but Invoke dispatches to the check box's
        ' override, which toggles Checked.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub National_radar_shows_the_mosaic_and_the_site_markers_of_the_Radar_Sites_box()
        ' Site 1's marker must be absent until rs_bt is ticked and National is chosen again.
        Start("national", 0)
        Run(Sub()
                Assert.True(Main.rs_bt.Visible)
                Assert.False(Marked(1))
                Main.rs_bt.Checked = True
                Main.b2.PerformClick()
                Main.sub1.PerformClick()
                ' The national mosaic is 603 by 432, unlike the 600 by 550 local picture.
                Assert.Equal(New Size(603, 432), Main.RadarPictureBox.Image.Size)
                Assert.True(Painted(Main.RadarPictureBox.Image) > 0)
                Assert.True(Marked(1))
                Assert.Equal("National Radar", Main.strip_city.Text)
                Assert.Equal(Color.Aquamarine, Main.sub1.BackColor)
            End Sub)
    End Sub

    <Fact>
    Public Sub Regional_radar_shows_national_and_each_region_with_site_markers()
        Start("national", 0)
        Run(Sub()
                Main.rs_bt.Checked = True
                Main.b2.PerformClick()
                Dim subs As Button() = {Main.sub1, Main.sub2, Main.sub3, Main.sub4, Main.sub5, Main.sub6, Main.sub7, Main.sub8, Main.sub9, Main.sub10, Main.sub11}
                Dim files As New List(Of String)
                ' Each of the eleven region buttons must set exactly one true flag, at its own
                ' index, and leave a picture file. The Distinct count then shows that no two
                ' regions share a file name.
                For k = 0 To 10
                    subs(k).PerformClick()
                    Dim active = CType(GetField("active_regional_radar"), Boolean())
                    Assert.True(active(k) And active.Count(Function(a) a) = 1, subs(k).Text)
                    Assert.Equal(Color.Aquamarine, subs(k).BackColor)
                    Assert.True(Painted(Main.RadarPictureBox.Image) > 0, subs(k).Text)
                    Dim xs = CType(GetField("RadarSiteX"), Integer())
                    ' Sites whose marker x is 3 or less are skipped, since their probed pixel
                    ' would lie off the left edge.
                    Assert.True(Enumerable.Range(1, 157).Any(Function(s) xs(s) > 3 AndAlso Marked(s)), subs(k).Text)
                    files.Add(CStr(GetField("filename")))
                    Assert.True(IO.File.Exists(files(k)), files(k))
                Next
                Assert.Equal(11, files.Distinct().Count())
                Assert.Equal("Pacific S.W. Region", Main.strip_city.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Loop_box_shows_the_animated_national_and_regional_loops()
        Start("national", 0)
        Run(Sub()
                Main.rs_bt.Checked = True
                ' Ticking the loop box unticks rs_bt and loads a ten-frame animated GIF. Choosing
                ' a region then loads that region's loop file.
                Tick(Main.loop_cb)
                Assert.True(Main.loop_cb.Checked)
                Assert.False(Main.rs_bt.Checked)
                Assert.EndsWith("national/NatLoop_Small.gif", CStr(GetField("filename")))
                Assert.Equal(10, Main.RadarPictureBox.Image.GetFrameCount(FrameDimension.Time))
                Main.b2.PerformClick()
                Main.sub4.PerformClick()
                Assert.EndsWith("national/centgrtlakes_loop.gif", CStr(GetField("filename")))
                Assert.Equal(10, Main.RadarPictureBox.Image.GetFrameCount(FrameDimension.Time))
                ' Unticking returns to the still picture, a 600 by 550 image whose format is not
                ' GIF.
                Tick(Main.loop_cb)
                Assert.False(Main.loop_cb.Checked)
                Assert.EndsWith("national/centgrtlakes.gif", CStr(GetField("filename")))
                Assert.Equal(New Size(600, 550), Main.RadarPictureBox.Image.Size)
                Assert.False(Main.RadarPictureBox.Image.RawFormat.Equals(ImageFormat.Gif))
            End Sub)
    End Sub

    <Fact>
    Public Sub A_click_on_a_site_of_the_national_or_a_regional_map_opens_its_local_radar()
        Start("national", 0)
        Run(Sub()
                ' The click lands one pixel right of and below the marker, yet must still open
                ' site 1's local radar.
                ClickMap(401, 164) ' Birmingham, site 1, at (400, 163)
                Assert.Equal("local", GetField("scene"))
                Assert.Equal("BMX", Main.RadarID.Text)
                Assert.Equal("Radar Type", Main.b2.Text)
                Assert.True(IO.File.Exists(Application.StartupPath & "/local/BMX/N0R.txt"))
                ' b1 then sub1 return to the national scene, and b2 with sub2 show the Northeast
                ' region.
                Main.b1.PerformClick()
                Main.sub1.PerformClick()
                Assert.Equal("national", GetField("scene"))
                Main.b2.PerformClick()
                Main.sub2.PerformClick() ' Northeast: Caribou, site 68, at (547, 137)
                ClickMap(545, 139)
                Assert.Equal("local", GetField("scene"))
                Assert.Equal("Caribou", Main.CityLabel1.Text)
                Assert.Equal("CBW", Main.strip_id.Text)
                Assert.True(Painted(CType(GetField("radarimage"), Bitmap())(3)) > 0)
            End Sub)
    End Sub

    <Fact>
    Public Sub Each_main_button_shows_its_labelled_sub_buttons_in_each_scene()
        ' Setting registered lets plus-only buttons show along with the rest.
        Start("national", 1)
        Run(Sub()
                SetField("registered", True)
                Dim labels = CType(GetField("sub_button_label"), String(,,))
                Dim mains = CType(GetField("button_label"), String(,))
                Dim tools As Button() = {Main.b1, Main.b2, Main.b3, Main.b4, Main.b5, Main.b6}
                Dim subs As Button() = {Main.sub1, Main.sub2, Main.sub3, Main.sub4, Main.sub5, Main.sub6, Main.sub7, Main.sub8, Main.sub9, Main.sub10, Main.sub11, Main.sub12, Main.sub13}
                ' For each scene row, b1 and that row's sub button switch scene. Main button n
                ' must show exactly when button_label(row, n) is non-empty, and sub button k
                ' exactly when sub_button_label(row, n, k) is, carrying that text.
                For row = 1 To 6 ' national, local, satellite, pod, weather, astronomy
                    Main.b1.PerformClick()
                    subs(row - 1).PerformClick()
                    For n = 1 To 6
                        Assert.Equal(mains(row, n) <> "", tools(n - 1).Visible)
                        If Not tools(n - 1).Visible Then Continue For
                        tools(n - 1).PerformClick()
                        For k = 1 To 13
                            ' The row, n and k values name the failing entry in the assertion
                            ' message.
                            Dim what = row & "," & n & "," & k
                            Assert.True((labels(row, n, k) <> "") = subs(k - 1).Visible, what)
                            If subs(k - 1).Visible Then Assert.Equal(labels(row, n, k), subs(k - 1).Text)
                        Next
                    Next
                Next
            End Sub)
    End Sub

End Class
