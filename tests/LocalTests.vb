Imports System.Linq
Imports System.IO

''' <summary>
''' Each test opens the program with Start, given a scene name and a site number. It then runs its
''' checks inside Run. Program fields and subs are reached by name through GetField, SetField and
''' CallSub.
''' </summary>
Public Class LocalTests

    ''' <summary>
    ''' Returns one bitmap from the radarimage array. Index 3 is checked after each product is
    ''' drawn, index 9 against blankimage, and index 10 for the hail map's size.
    ''' </summary>
    Private Shared Function Layer(ByVal i As Integer) As Bitmap
        Return CType(GetField("radarimage"), Bitmap())(i)
    End Function

    ''' <summary>
    ''' Copies the picture box image into a new Bitmap before reading it, so each call reads the
    ''' picture as it stands at that moment.
    ''' </summary>
    Private Shared Function Pixel(ByVal x As Integer, ByVal y As Integer) As Color
        Return New Bitmap(Main.RadarPictureBox.Image).GetPixel(x, y)
    End Function

    ' How many sampled pixels of the picture equal those of a picture file.
    Private Shared Function Alike(ByVal file As String) As Integer
        ' Both images are read at the same points, so the file must reach x 595 and y 545 or
        ' GetPixel throws. The grid steps by 5 each way, giving 120 by 110 = 13,200 samples. The
        ' function's own return variable, Alike, starts at zero and counts the matches.
        Dim a As New Bitmap(Main.RadarPictureBox.Image), b As New Bitmap(Application.StartupPath & file)
        For x = 0 To 599 Step 5
            For y = 0 To 549 Step 5
                If a.GetPixel(x, y) = b.GetPixel(x, y) Then Alike += 1
            Next
        Next
    End Function

    <Fact>
    Public Sub Each_local_product_shows_its_newest_image_with_overlays_legend_and_site_labels()
        Dim folder = Application.StartupPath & "/local/BMX/"
        ' With the folder gone, each File.Exists below checks a file this run fetched, not a
        ' cached one.
        If Directory.Exists(folder) Then Directory.Delete(folder, True) ' a first view downloads all
        ' Clearing the warning text first lets the final assertion show that no step of this test
        ' wrote a warning.
        Run(Sub() Warn.warn_text.Text = "")
        Start("local", 1)
        Run(Sub()
                ' b2 shows the product buttons. sub1 to sub8 are paired by index with the codes,
                ' so the k-th click must set rtype to products(k) and turn that button Aquamarine.
                Main.b2.PerformClick()
                Dim subs As Button() = {Main.sub1, Main.sub2, Main.sub3, Main.sub4, Main.sub5, Main.sub6, Main.sub7, Main.sub8}
                Dim products = {"N0R", "NCR", "N0S", "N0V", "N1P", "NTP", "NET", "NVL"}
                For k = 0 To 7
                    subs(k).PerformClick()
                    Assert.Equal(products(k), GetField("rtype"))
                    Assert.Equal(Color.Aquamarine, subs(k).BackColor)
                    ' The last 25 characters of the product's list file are taken as the newest
                    ' name. The next line checks that it ends in _code.GIF.
                    Dim newest = Strings.Right(File.ReadAllText(folder & products(k) & ".txt"), 25)
                    Assert.EndsWith("_" & products(k) & ".GIF", newest)
                    Assert.True(File.Exists(folder & newest), newest)
                    ' A painted layer 3 after each click is taken as the product being drawn. The
                    ' product code is the failure message.
                    Assert.True(Painted(Layer(3)) > 0, products(k))
                    ' Colours are compared as ARGB integers because Color equality also compares
                    ' names, so Color.Black and a black pixel read from a bitmap are not equal as
                    ' Colors.
                    Assert.Equal(Color.Black.ToArgb(), Pixel(595, 545).ToArgb()) ' the legend bar
                Next
                ' At least one warning image, named BMX_WRN_ with any suffix, must have been saved
                ' by the first view.
                Assert.NotEmpty(Directory.GetFiles(folder, "BMX_WRN_*.gif"))
                ' NotSame compares references, so this shows layer 9 is a different object from
                ' blankimage, not that its pixels differ.
                Assert.NotSame(GetField("blankimage"), Layer(9)) ' the lightning zone is worked out
                ' At least one of the 13,200 samples must equal the Birmingham topographic map.
                Assert.True(Alike("/Topo/BMX_Topo_Short.jpg") > 0)
                ' The labels are compared as one array, so a failure shows all eight at once. City
                ' and id appear twice because the header labels and the status strip are set
                ' separately.
                Assert.Equal({"Birmingham", "Alabama", "BMX", "645 Feet", "Southern", "Birmingham", "BMX", "Ready"},
                             {Main.CityLabel1.Text, Main.StateLabel1.Text, Main.RadarID.Text, Main.ElevationLabel.Text, Main.regionid.Text, Main.strip_city.Text, Main.strip_id.Text, Main.status.Text})
                Assert.Equal("", Warn.warn_text.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Hail_map_is_plus_only_and_is_drawn_for_a_registered_user()
        Start("local", 1)
        Run(Sub()
                ' Hiding Warn first lets Visible below prove that the sub9 click opened it.
                Warn.Hide()
                Main.b2.PerformClick()
                ' While unregistered, the ninth button shows a message starting "Hail Map" and
                ' leaves rtype at N0R.
                Main.sub9.PerformClick()
                Assert.True(Warn.Visible)
                Assert.StartsWith("Hail Map", Warn.warn_text.Text)
                Assert.Equal("N0R", GetField("rtype"))
                Warn.Hide()
                Warn.warn_text.Text = ""
                ' With registered set, the same click sets rtype to HP and gives layer 10 the
                ' picture's 600 by 550 size.
                SetField("registered", True)
                Main.sub9.PerformClick()
                Assert.Equal("HP", GetField("rtype"))
                Assert.Equal(Color.Aquamarine, Main.sub9.BackColor)
                Assert.Equal(New Size(600, 550), Layer(10).Size)
                ' The hail click must leave at least one BMX_NET_RDR_ file in the local folder
                ' itself, not in the site subfolder.
                Assert.True(Directory.GetFiles(Application.StartupPath & "/local/", "BMX_NET_RDR_*.gif").Any())
                Assert.Equal("", Warn.warn_text.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Location_box_adds_and_removes_the_home_cross()
        Run(Sub() Warn.warn_text.Text = "")
        Start("local", 1)
        Run(Sub()
                Assert.Equal("", Warn.warn_text.Text) ' the box's first Checked, set before a site, draws nothing
                ' home_x and home_y come from named subs. The point 8 pixels right of that
                ' position must be red while the box is ticked.
                Dim x = CInt(CallSub("home_x")) + 8, y = CInt(CallSub("home_y"))
                Assert.True(Main.location_cb.Visible)
                Assert.Equal(Color.Red.ToArgb(), Pixel(x, y).ToArgb())
                ' Setting Checked in code raises CheckedChanged, so unchecking redraws the picture
                ' and the pixel must lose its pure red.
                Main.location_cb.Checked = False
                Dim off = Pixel(x, y)
                Assert.NotEqual(Color.Red.ToArgb(), off.ToArgb())
                Main.location_cb.Checked = True
                ' Rechecking must change the pixel again. The test accepts a near-red value (R
                ' above 200, G below 100) rather than exact Color.Red.
                Assert.NotEqual(off, Pixel(x, y))
                Assert.True(Pixel(x, y).R > 200 And Pixel(x, y).G < 100)
            End Sub)
    End Sub

    <Fact>
    Public Sub Radar_options_take_each_layer_off_and_on_again()
        Start("local", 1)
        Run(Sub()
                ' b6 shows ten toggle buttons. Button k is tied to radar_overlays at index k + 1,
                ' one past its array index.
                Main.b6.PerformClick()
                Dim subs As Button() = {Main.sub1, Main.sub2, Main.sub3, Main.sub4, Main.sub5, Main.sub6, Main.sub7, Main.sub8, Main.sub9, Main.sub10}
                ' Overlays start on, so the False pass turns all ten off and the True pass turns
                ' them back on. After each pass, the painted count must be above 30000 (all on) or
                ' below 30 (all off).
                For Each state In {False, True}
                    For k = 0 To 9
                        Dim before = Main.RadarPictureBox.Image
                        subs(k).PerformClick()
                        Assert.Equal(state, CType(GetField("radar_overlays"), Boolean())(k + 1))
                        Assert.Equal(If(state, Color.Aquamarine, Color.LightSteelBlue), subs(k).BackColor)
                        ' NotSame shows that each click puts a new Image object in the box.
                        Assert.NotSame(before, Main.RadarPictureBox.Image)
                    Next
                    ' All off leaves only the home cross; all on covers the map again.
                    Assert.True(If(state, Painted(Main.RadarPictureBox.Image) > 30000, Painted(Main.RadarPictureBox.Image) < 30))
                Next
                ' The legend pixel is still black after all ten overlays were turned off and on.
                Assert.Equal(Color.Black.ToArgb(), Pixel(595, 545).ToArgb())
            End Sub)
    End Sub

    <Fact>
    Public Sub A_site_is_chosen_with_Go_the_View_combo_a_map_click_or_Home()
        Start("local", 1)
        Run(Sub()
                ' View > Local Radar lists only the sites there are, as the site box does.
                Dim cities = CType(GetField("rs_city"), String())
                ' Indices 1 to 157 of rs_city are counted, and an empty name marks a slot with no
                ' site, so the combo must hold one item per named site.
                Assert.Equal(Enumerable.Range(1, 157).Count(Function(i) cities(i) <> ""), Main.tool_combo.Items.Count)
                ' Setting the site box alone does not change the site in this test; Go applies it,
                ' giving MXX.
                Main.Citycb.SelectedItem = "Alabama - Montgomery"
                Main.GoButton.PerformClick()
                Assert.Equal("MXX", Main.RadarID.Text)
                Assert.Equal("Montgomery", Main.CityLabel1.Text)
                ' The map under the radar is the chosen site's.
                Assert.True(Alike("/Topo/MXX_Topo_Short.jpg") > Alike("/Topo/BMX_Topo_Short.jpg"))
                ' Setting tool_combo's Text switches site without Go and copies the name into
                ' Citycb.
                Main.tool_combo.Text = "Alabama - Fort Rucker"
                Assert.Equal("EOX", Main.RadarID.Text)
                Assert.Equal("Alabama - Fort Rucker", Main.Citycb.Text)
                ' Home returns to site 1, BMX.
                Main.HomeButton.PerformClick()
                Assert.Equal("BMX", Main.RadarID.Text)
                ' Montgomery's radar lies this many pixels from Birmingham's on its map.
                Dim size = CType(GetField("PixelSizes"), Double())(1)
                ' The offset is each coordinate difference divided by PixelSizes(1). Latitude is
                ' taken as the start site's minus the target's, because screen y grows downward.
                ' For instance, at 0.01 degrees per pixel, a site 0.9 degrees south gives y = 90.
                ClickMap(CInt((CDbl(CallSub("sitelon", 2)) - CType(GetField("lon"), Double())(1)) / size),
                         CInt((CType(GetField("lat"), Double())(1) - CDbl(CallSub("sitelat", 2))) / size))
                Assert.Equal("MXX", Main.RadarID.Text)
                ' A map click also sets RadarIDNum to the site number and updates the strip's id.
                Assert.Equal("2", Main.RadarIDNum.Text)
                Assert.Equal("MXX", Main.strip_id.Text)
                Assert.True(Alike("/Topo/MXX_Topo_Short.jpg") > Alike("/Topo/BMX_Topo_Short.jpg"))
            End Sub)
    End Sub

    <Fact>
    Public Sub Region_and_state_link_follow_the_site_on_screen()
        ' Site 113 is passed to Start, and the same index selects Tulsa's lat, lon and PixelSizes
        ' below.
        Start("local", 113) ' Tulsa, Oklahoma
        Run(Sub()
                ' a click on Wichita's radar, on Tulsa's map
                Dim size = CType(GetField("PixelSizes"), Double())(113)
                ' Uses the same offset rule as the Montgomery click, with site 59's position and
                ' Tulsa's pixel size.
                ClickMap(CInt((CDbl(CallSub("sitelon", 59)) - CType(GetField("lon"), Double())(113)) / size),
                         CInt((CType(GetField("lat"), Double())(113) - CDbl(CallSub("sitelat", 59))) / size))
                Assert.Equal({"ICT", "ICT", "Central"}, {Main.RadarID.Text, Main.strip_id.Text, Main.regionid.Text})
                ' The expected region is chosen by the Delaware prefix: Eastern for Dover, Central
                ' for the three others.
                For Each site In {"Minnesota - Minneapolis", "Minnesota - Duluth", "North Dakota - Bismarck", "Delaware - Dover A.F.B."}
                    Main.tool_combo.Text = site
                    Assert.Equal(If(site.StartsWith("Delaware"), "Eastern", "Central"), Main.regionid.Text)
                Next
                ' The state link names the shown site's state; Mono's Process.Start then fails on any address.
                Main.tool_combo.Text = "Texas - Houston"
                Try
                    ' CallSub reaches the handler by reflection, so its exception arrives wrapped
                    ' in TargetInvocationException, and the Win32Exception is the inner one.
                    CallSub("StateLabel1_Click", Main.StateLabel1, EventArgs.Empty)
                Catch ex As Reflection.TargetInvocationException
                    Assert.IsType(Of ComponentModel.Win32Exception)(ex.InnerException)
                End Try
                ' with no site chosen, the labels name the national picture
                Main.RadarIDNum.Text = ""
                ' With RadarIDNum cleared, local_scene sets Citycb to the national caption.
                Main.local_scene()
                Assert.Equal("National - Radar", Main.Citycb.Text)
            End Sub)
    End Sub

End Class
