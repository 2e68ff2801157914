Imports System.Linq
Imports Microsoft.Win32

''' <summary>Start, Set Program Defaults, Register, About.</summary>
Public Class SettingsTests

    ''' <summary>
    ''' This is the My.Forms default instance, the same form the menu item shows. My.Forms gives a
    ''' fresh instance after the old one is disposed.
    ''' </summary>
    Private Shared Function Defaults() As Radar.default_form
        Return Global.Radar.My.MyProject.Forms.default_form
    End Function

    ''' <summary>
    ''' Array fields come back as Object elements, so callers compare them and do arithmetic with
    ''' them late-bound, as in Arr("lat", 5) - 275 * Arr("PixelSizes", 5).
    ''' </summary>
    Private Shared Function Arr(ByVal name As String, ByVal i As Integer) As Object
        Return CType(GetField(name), Array).GetValue(i)
    End Function

    ''' <summary>Opens File > Set Program Defaults, runs the check, and never leaves the dialog open.</summary>
    Private Shared Sub WithDefaults(ByVal check As Action(Of Radar.default_form))
        Run(Sub()
                Main.SetProgramDefaultsToolStripMenuItem.PerformClick()
                Dim f As Radar.default_form = Defaults()
                Try
                    Assert.True(f.Visible)
                    ' Every defaults check first requires the 157 radar sites in the list.
                    Assert.Equal(157, f.defaults_radardefault_cb.Items.Count)
                    check(f)
                Finally
                    ' Closing in Finally keeps a failed check from leaving the dialog open for the
                    ' next test. The IsDisposed test covers a check that has already closed it.
                    If Not f.IsDisposed Then f.Close()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub Start_shows_the_vendor_message_in_the_status_strip()
        ' The stored soft3.txt is removed before start, so the status label's vendor text cannot
        ' come from a copy left by an earlier run.
        IO.File.Delete(Application.StartupPath & "/soft3.txt")
        Start("national", 0)
        Run(Sub() Assert.StartsWith("Vendor news for ", Main.SoftwareInfoLabel.Text))
    End Sub

    <Fact>
    Public Sub First_run_shows_the_defaults_dialog_then_the_welcome_box()
        ' Removing the program's settings key, with no error if it is missing, makes the next
        ' start a first run.
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\ElriVel Media\Radar Toolkit", False)
        ' sitesShown starts at -1 so that the 157 check fails if the defaults dialog was not
        ' visible when the message box appeared.
        Dim boxes As Integer = 0, sitesShown As Integer = -1
        Run(Sub()
                ' The welcome MsgBox is modal: a timer ticking inside its loop answers it.
                Dim t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       ' ToList takes a snapshot, so closing the box through
                                       ' DialogResult cannot change the collection while it is
                                       ' being walked.
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If f.GetType().Name = "MessageBoxForm" Then
                                               boxes += 1
                                               If Defaults().Visible Then sitesShown = Defaults().defaults_radardefault_cb.Items.Count
                                               f.DialogResult = DialogResult.OK
                                           End If
                                       Next
                                   End Sub
                t.Start()
                Try
                    ' Restart blocks inside the modal box until the timer answers it.
                    Restart()
                Finally
                    ' The timer is disposed so it cannot answer message boxes raised by later
                    ' tests.
                    t.Dispose()
                End Try
                Try
                    ' Exactly one box, shown while the defaults dialog was already visible with
                    ' its full list, proves the order: dialog first, then the welcome box.
                    Assert.Equal(1, boxes)
                    Assert.Equal(157, sitesShown)
                    Assert.Equal("national", GetField("scene"))
                    Assert.False(Main.HomeButton.Visible)
                Finally
                    Defaults().Close()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub Saved_defaults_are_what_the_next_start_opens()
        Start("national", 0)
        WithDefaults(Sub(f)
                         f.defaults_scene_cb.Text = "local"
                         ' The list index is zero-based but the stored site is not: index 4 saves
                         ' "Radar Site=5", and after restart RadarIDNum reads "5" and RadarID is
                         ' _radarSites(5).
                         f.defaults_radardefault_cb.SelectedIndex = 4
                         f.lat_deg.Text = "34.5"
                         ' The longitude is typed as 92.25 and comes back as homelon -92.25, so
                         ' the field's value is negated on load.
                         f.lon_deg.Text = "92.25"
                         f.defaults_displayhome_cb.Checked = False
                         f.defaults_quality_cb.Text = "High"
                         f.defaults_wallpaper_cb.Checked = False
                         ' List item 2 is saved as "Overlay 3" and read back as radar_overlays(3),
                         ' so item i maps to number i + 1.
                         f.defaults_overlays_clb.SetItemChecked(2, False)
                         f.defaults_save_bt.PerformClick()
                         Assert.False(f.Visible)
                     End Sub)
        ' The value names must match the stored names letter for letter, "Satellite Qualtiy"
        ' included.
        For Each v In {"Defaults Set=T", "Scene=local", "Radar Site=5", "Home Latitude=34.5", "Home Longitude=92.25",
                       "Display Home=F", "Satellite Qualtiy=High", "Watch Wallpaper=F", "Overlay 1=T", "Overlay 3=F", "Overlay 10=T"}
            ' The expected and actual strings both have the form "name=value", so a failure shows
            ' both the name and the stored value.
            Assert.Equal(v, v.Split("="c)(0) & "=" & CStr(Registry.GetValue(Key, v.Split("="c)(0), Nothing)))
        Next
        Restart()
        Run(Sub()
                Warn().Hide()
                Assert.Equal("local", GetField("scene"))
                Assert.Equal("5", Main.RadarIDNum.Text)
                Assert.Equal(Arr("_radarSites", 5), Main.RadarID.Text)
                Assert.Equal(34.5, GetField("homelat"))
                Assert.Equal(-92.25, GetField("homelon"))
                Assert.False(GetField("homedisplay"))
                Assert.False(GetField("radarwallpaper"))
                Assert.True(Main.QualityHighItem.Checked)
                Assert.False(Main.QualityModerateItem.Checked)
                Assert.False(Arr("radar_overlays", 3))
                Assert.True(Arr("radar_overlays", 1))
                Assert.True(Main.HomeButton.Visible)
                Assert.False(Warn().Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Plus_start_scenes_are_offered_only_to_a_registered_user()
        Start("national", 0)
        ' An unregistered user is offered only these five scenes, with neither watch nor
        ' astronomy.
        WithDefaults(Sub(f) Assert.Equal({"national", "local", "satellite", "pod", "weather"}, f.defaults_scene_cb.Items.Cast(Of String)()))
        ' Registering and then reopening the dialog rebuilds the list, which now includes the Plus
        ' scenes.
        Run(Sub() SetField("registered", True))
        WithDefaults(Sub(f)
                         Assert.Contains("watch", f.defaults_scene_cb.Items.Cast(Of String)())
                         f.defaults_scene_cb.Text = "astronomy"
                         f.defaults_radardefault_cb.SelectedIndex = 0
                         f.defaults_save_bt.PerformClick()
                     End Sub)
        Restart()
        Run(Sub() Assert.Equal("astronomy", GetField("scene")))
    End Sub

    <Fact>
    Public Sub Map_click_in_the_defaults_dialog_sets_home_and_names_the_closest_radar()
        Start("local", 5)
        WithDefaults(Sub(f)
                         ' The click at (300, 275) on site 5's map sets home. Its latitude is the
                         ' map's top latitude minus 275 pixels times degrees per pixel, within
                         ' 0.01.
                         CallSub("pb1_MouseMove", Main.RadarPictureBox, New MouseEventArgs(MouseButtons.Left, 1, 300, 275, 0))
                         CallSub("pb1_Click", Main.RadarPictureBox, EventArgs.Empty)
                         Dim la As Double = GetField("homelat"), lo As Double = GetField("homelon")
                         Assert.Equal(la, CDbl(f.lat_deg.Text))
                         ' The dialog shows the longitude as the negation of homelon, the reverse
                         ' of the load in the test above.
                         Assert.Equal(-lo, CDbl(f.lon_deg.Text))
                         Assert.InRange(la, CDbl(Arr("lat", 5) - 275 * Arr("PixelSizes", 5)) - 0.01, CDbl(Arr("lat", 5) - 275 * Arr("PixelSizes", 5)) + 0.01)
                         ' The clicked point is the centre of site 5's own map, so site 5 is named
                         ' as the closest radar.
                         Assert.StartsWith("Closest Radar: " & Arr("rs_city", 5) & ", " & Arr("rs_state", 5) & " - ", f.defaults_status.Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub Home_button_returns_to_the_default_site()
        Start("local", 5)
        Run(Sub()
                ' Setting tool_combo to "state - city" switches to site 9. HomeButton must then
                ' bring back the default, site 5.
                Main.tool_combo.Text = Arr("rs_state", 9) & " - " & Arr("rs_city", 9)
                Assert.Equal("9", Main.RadarIDNum.Text)
                Main.HomeButton.PerformClick()
                Assert.Equal("5", Main.RadarIDNum.Text)
                Assert.Equal(Arr("_radarSites", 5), Main.RadarID.Text)
                Assert.Equal(Arr("rs_city", 5), Main.CityLabel1.Text)
                Assert.Equal("local", GetField("scene"))
            End Sub)
    End Sub

    <Fact>
    Public Sub Register_stores_the_values_and_a_wrong_code_keeps_Plus_locked()
        Start("local", 5)
        Run(Sub()
                Main.RegisterToolStripMenuItem.PerformClick()
                Dim r As Radar.register = Global.Radar.My.MyProject.Forms.register
                Assert.True(r.Visible)
                r.reg_fname_tb.Text = "Jane"
                r.reg_lname_tb.Text = "Doe"
                r.reg_email_tb.Text = "jane@example.com"
                r.reg_code_tb.Text = "12345678"
                r.reg_save_bt.PerformClick()
                Assert.False(r.Visible)
            End Sub)
        ' The registry values are read after Run returns, so the save has finished before they are
        ' checked.
        Assert.Equal("Jane", Registry.GetValue(Key, "First Name", Nothing))
        Assert.Equal("Doe", Registry.GetValue(Key, "Last Name", Nothing))
        Assert.Equal("jane@example.com", Registry.GetValue(Key, "Email", Nothing))
        Assert.Equal("12345678", Registry.GetValue(Key, "Code", Nothing))
        Restart()
        Run(Sub()
                Warn().Hide()
                ' After restart the stored code still leaves registered False, and b3 gets the
                ' Plus notice.
                Assert.False(GetField("registered"))
                Main.b3.PerformClick()
                Assert.True(Warn().Visible)
                Assert.Contains("Plus Version Only", Warn().warn_text.Text)
                Warn().Hide()
            End Sub)
    End Sub

    <Fact>
    Public Sub About_shows_title_and_version_and_closes()
        Start("national", 0)
        Run(Sub()
                Main.AboutToolStripMenuItem.PerformClick()
                Dim a As Radar.AboutBox1 = Global.Radar.My.MyProject.Forms.AboutBox1
                Assert.True(a.Visible)
                ' The About box copies its title from Main.Text and its version from Main.version.
                Assert.Equal(Main.Text, a.title_label.Text)
                Assert.Equal(Main.version.Text, a.version_label.Text)
                a.OKButton.PerformClick()
                Assert.False(a.Visible)
            End Sub)
    End Sub

End Class
