Partial Public Class RadarForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RadarForm))
        Me.SiteNumLabel = New System.Windows.Forms.Label
        Me.SiteIDLabel = New System.Windows.Forms.Label
        Me.CityLabel = New System.Windows.Forms.Label
        Me.StateLabel = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.rs_bt = New System.Windows.Forms.CheckBox
        Me.CityLabel1 = New System.Windows.Forms.Label
        Me.GoButton = New System.Windows.Forms.Button
        Me.RadarIDNum = New System.Windows.Forms.Label
        Me.Citycb = New System.Windows.Forms.ComboBox
        Me.b1 = New System.Windows.Forms.Button
        Me.b2 = New System.Windows.Forms.Button
        Me.b3 = New System.Windows.Forms.Button
        Me.b4 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Link1 = New System.Windows.Forms.LinkLabel
        Me.Link2 = New System.Windows.Forms.LinkLabel
        Me.RadarPictureBox = New System.Windows.Forms.PictureBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.strip_id = New System.Windows.Forms.ToolStripStatusLabel
        Me.strip_city = New System.Windows.Forms.ToolStripStatusLabel
        Me.spacer2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.SoftwareInfoLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusSpacerOne = New System.Windows.Forms.ToolStripStatusLabel
        Me.statuslabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.status = New System.Windows.Forms.ToolStripStatusLabel
        Me.StateLabel1 = New System.Windows.Forms.LinkLabel
        Me.refresh = New System.Windows.Forms.CheckBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.version = New System.Windows.Forms.Label
        Me.loop_cb = New System.Windows.Forms.CheckBox
        Me.ele_label = New System.Windows.Forms.Label
        Me.ElevationLabel = New System.Windows.Forms.Label
        Me.looptimer = New System.Windows.Forms.Timer(Me.components)
        Me.zoom_cb = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.RadarID = New System.Windows.Forms.Label
        Me.regionlabel = New System.Windows.Forms.Label
        Me.regionid = New System.Windows.Forms.LinkLabel
        Me.sitelon_text = New System.Windows.Forms.Label
        Me.Longitude_Label = New System.Windows.Forms.Label
        Me.sitelat_text = New System.Windows.Forms.Label
        Me.Latitude_label = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetProgramDefaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tool_b1 = New System.Windows.Forms.ToolStripMenuItem
        Me.tool_b2 = New System.Windows.Forms.ToolStripMenuItem
        Me.tool_combo = New System.Windows.Forms.ToolStripComboBox
        Me.SatelliteImageQualityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QualityLowItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QualityModerateItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QualityModerateHighItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QualityHighItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QualityBestItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tool_b4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowSlider = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tool_update = New System.Windows.Forms.ToolStripMenuItem
        Me.CleanUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveStoredImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WeatherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NationalWeatherServiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WeatherPhotoOfTheDayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CenterForAtmosphericResearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WeatherUnderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GOESProjectScienceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.AstronomyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.SpaceCalendarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HeavensAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SkyAndTelescopeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AstronomyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.RadarTypesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BaseReflectivityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CompositeReflectivityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StormVelocityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BaseVelocityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HourPrecipitationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StormTotalPrecipitationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EchoTopsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VerticleIntegratedLiquidToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WeatherGuidesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Linklogo = New System.Windows.Forms.LinkLabel
        Me.b5 = New System.Windows.Forms.Button
        Me.moonpb = New System.Windows.Forms.PictureBox
        Me.weathertimer = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.downloadtext = New System.Windows.Forms.Label
        Me.cancel_bt = New System.Windows.Forms.Button
        Me.astrocal = New System.Windows.Forms.WebBrowser
        Me.dlpanel = New System.Windows.Forms.Panel
        Me.b6 = New System.Windows.Forms.Button
        Me.refreshtime = New System.Windows.Forms.Label
        Me.location_cb = New System.Windows.Forms.CheckBox
        Me.sub2 = New System.Windows.Forms.Button
        Me.sub1 = New System.Windows.Forms.Button
        Me.delaytimer = New System.Windows.Forms.Timer(Me.components)
        Me.sub4 = New System.Windows.Forms.Button
        Me.sub3 = New System.Windows.Forms.Button
        Me.tab2_label1 = New System.Windows.Forms.Label
        Me.tab2_label2 = New System.Windows.Forms.Label
        Me.tab2_label3 = New System.Windows.Forms.Label
        Me.tab2_label6 = New System.Windows.Forms.Label
        Me.tab2_label5 = New System.Windows.Forms.Label
        Me.tab2_label4 = New System.Windows.Forms.Label
        Me.sub5 = New System.Windows.Forms.Button
        Me.sub8 = New System.Windows.Forms.Button
        Me.sub9 = New System.Windows.Forms.Button
        Me.sub11 = New System.Windows.Forms.Button
        Me.sub10 = New System.Windows.Forms.Button
        Me.sub12 = New System.Windows.Forms.Button
        Me.sub13 = New System.Windows.Forms.Button
        Me.sub6 = New System.Windows.Forms.Button
        Me.sub7 = New System.Windows.Forms.Button
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.b7 = New System.Windows.Forms.Button
        Me.watch_timer = New System.Windows.Forms.Timer(Me.components)
        Me.HomeButton = New System.Windows.Forms.Button
        Me.satlabel = New System.Windows.Forms.Label
        Me.radarlabel = New System.Windows.Forms.Label
        Me.wxlabel = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.RadarPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.moonpb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dlpanel.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SiteNumLabel
        '
        Me.SiteNumLabel.AutoSize = True
        Me.SiteNumLabel.BackColor = System.Drawing.Color.Transparent
        Me.SiteNumLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SiteNumLabel.Location = New System.Drawing.Point(232, 3)
        Me.SiteNumLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SiteNumLabel.Name = "SiteNumLabel"
        Me.SiteNumLabel.Size = New System.Drawing.Size(45, 15)
        Me.SiteNumLabel.TabIndex = 16
        Me.SiteNumLabel.Text = "Site # :"
        '
        'SiteIDLabel
        '
        Me.SiteIDLabel.BackColor = System.Drawing.Color.Transparent
        Me.SiteIDLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SiteIDLabel.Location = New System.Drawing.Point(18, 3)
        Me.SiteIDLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SiteIDLabel.Name = "SiteIDLabel"
        Me.SiteIDLabel.Size = New System.Drawing.Size(49, 15)
        Me.SiteIDLabel.TabIndex = 18
        Me.SiteIDLabel.Text = "Site ID :"
        '
        'CityLabel
        '
        Me.CityLabel.BackColor = System.Drawing.Color.Transparent
        Me.CityLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CityLabel.Location = New System.Drawing.Point(1, 20)
        Me.CityLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CityLabel.Name = "CityLabel"
        Me.CityLabel.Size = New System.Drawing.Size(66, 18)
        Me.CityLabel.TabIndex = 20
        Me.CityLabel.Text = "City :"
        Me.CityLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StateLabel
        '
        Me.StateLabel.BackColor = System.Drawing.Color.Transparent
        Me.StateLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.StateLabel.Location = New System.Drawing.Point(1, 38)
        Me.StateLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.StateLabel.MinimumSize = New System.Drawing.Size(0, 10)
        Me.StateLabel.Name = "StateLabel"
        Me.StateLabel.Size = New System.Drawing.Size(66, 15)
        Me.StateLabel.TabIndex = 22
        Me.StateLabel.Text = "State :"
        Me.StateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(111, 553)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "  Regional Radar  "
        '
        'rs_bt
        '
        Me.rs_bt.AutoSize = True
        Me.rs_bt.BackColor = System.Drawing.Color.Transparent
        Me.rs_bt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.rs_bt.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.rs_bt.Location = New System.Drawing.Point(839, 488)
        Me.rs_bt.Margin = New System.Windows.Forms.Padding(4)
        Me.rs_bt.Name = "rs_bt"
        Me.rs_bt.Size = New System.Drawing.Size(92, 17)
        Me.rs_bt.TabIndex = 11
        Me.rs_bt.Text = "Radar Sites"
        Me.rs_bt.UseVisualStyleBackColor = False
        '
        'CityLabel1
        '
        Me.CityLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CityLabel1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CityLabel1.ForeColor = System.Drawing.Color.Navy
        Me.CityLabel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CityLabel1.Location = New System.Drawing.Point(72, 20)
        Me.CityLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CityLabel1.Name = "CityLabel1"
        Me.CityLabel1.Size = New System.Drawing.Size(134, 15)
        Me.CityLabel1.TabIndex = 5
        Me.CityLabel1.Text = "            "
        '
        'GoButton
        '
        Me.GoButton.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GoButton.FlatAppearance.BorderSize = 0
        Me.GoButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GoButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GoButton.Location = New System.Drawing.Point(877, 0)
        Me.GoButton.Name = "Go_bt"
        Me.GoButton.Size = New System.Drawing.Size(65, 23)
        Me.GoButton.TabIndex = 7
        Me.GoButton.Text = "Go"
        Me.GoButton.UseVisualStyleBackColor = False
        '
        'RadarIDNum
        '
        Me.RadarIDNum.BackColor = System.Drawing.Color.Transparent
        Me.RadarIDNum.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.RadarIDNum.ForeColor = System.Drawing.Color.Navy
        Me.RadarIDNum.Location = New System.Drawing.Point(279, 3)
        Me.RadarIDNum.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RadarIDNum.Name = "RadarIDNum"
        Me.RadarIDNum.Size = New System.Drawing.Size(31, 15)
        Me.RadarIDNum.TabIndex = 17
        Me.RadarIDNum.Text = "0"
        '
        'Citycb
        '
        Me.Citycb.BackColor = System.Drawing.Color.PowderBlue
        Me.Citycb.DisplayMember = "City"
        Me.Citycb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Citycb.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Citycb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Citycb.FormattingEnabled = True
        Me.Citycb.Location = New System.Drawing.Point(629, 0)
        Me.Citycb.Margin = New System.Windows.Forms.Padding(4)
        Me.Citycb.MaxDropDownItems = 25
        Me.Citycb.Name = "Citycb"
        Me.Citycb.Size = New System.Drawing.Size(248, 24)
        Me.Citycb.TabIndex = 6
        Me.Citycb.ValueMember = "City"
        '
        'b1
        '
        Me.b1.BackColor = System.Drawing.Color.Beige
        Me.b1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.b1.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.b1.FlatAppearance.BorderSize = 0
        Me.b1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Turquoise
        Me.b1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.b1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.b1.Location = New System.Drawing.Point(628, 132)
        Me.b1.Margin = New System.Windows.Forms.Padding(4)
        Me.b1.Name = "b1"
        Me.b1.Size = New System.Drawing.Size(160, 25)
        Me.b1.TabIndex = 1
        Me.b1.Text = "National Radar"
        Me.b1.UseVisualStyleBackColor = False
        '
        'b2
        '
        Me.b2.BackColor = System.Drawing.Color.Beige
        Me.b2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.b2.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.b2.FlatAppearance.BorderSize = 0
        Me.b2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Turquoise
        Me.b2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.b2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.b2.Location = New System.Drawing.Point(628, 162)
        Me.b2.Margin = New System.Windows.Forms.Padding(4)
        Me.b2.Name = "b2"
        Me.b2.Size = New System.Drawing.Size(160, 25)
        Me.b2.TabIndex = 2
        Me.b2.Text = "Local "
        Me.b2.UseVisualStyleBackColor = False
        '
        'b3
        '
        Me.b3.BackColor = System.Drawing.Color.Beige
        Me.b3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.b3.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.b3.FlatAppearance.BorderSize = 0
        Me.b3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Turquoise
        Me.b3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.b3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.b3.Location = New System.Drawing.Point(628, 192)
        Me.b3.Margin = New System.Windows.Forms.Padding(4)
        Me.b3.Name = "b3"
        Me.b3.Size = New System.Drawing.Size(160, 25)
        Me.b3.TabIndex = 3
        Me.b3.Text = "Satellite"
        Me.b3.UseVisualStyleBackColor = False
        '
        'b4
        '
        Me.b4.BackColor = System.Drawing.Color.Beige
        Me.b4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.b4.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.b4.FlatAppearance.BorderSize = 0
        Me.b4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Turquoise
        Me.b4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.b4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.b4.Location = New System.Drawing.Point(628, 223)
        Me.b4.Margin = New System.Windows.Forms.Padding(4)
        Me.b4.Name = "b4"
        Me.b4.Size = New System.Drawing.Size(160, 25)
        Me.b4.TabIndex = 4
        Me.b4.Text = "Photo"
        Me.b4.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 554)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 17)
        Me.Label6.TabIndex = 194
        Me.Label6.Text = "Overlays"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.Label7.Location = New System.Drawing.Point(332, 502)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(278, 14)
        Me.Label7.TabIndex = 195
        Me.Label7.Text = "To view a description of today's photo visit:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Link1
        '
        Me.Link1.BackColor = System.Drawing.Color.Transparent
        Me.Link1.Font = New System.Drawing.Font("Verdana", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Link1.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.Link1.Location = New System.Drawing.Point(398, 524)
        Me.Link1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Link1.Name = "Link1"
        Me.Link1.Size = New System.Drawing.Size(220, 14)
        Me.Link1.TabIndex = 26
        Me.Link1.TabStop = True
        Me.Link1.Text = "The Weather Picture of the Day"
        Me.Link1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Link2
        '
        Me.Link2.AutoSize = True
        Me.Link2.BackColor = System.Drawing.Color.Transparent
        Me.Link2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Link2.Location = New System.Drawing.Point(464, 558)
        Me.Link2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Link2.Name = "Link2"
        Me.Link2.Size = New System.Drawing.Size(146, 13)
        Me.Link2.TabIndex = 27
        Me.Link2.TabStop = True
        Me.Link2.Text = "Submit A Weather Photo"
        '
        'RadarPictureBox
        '
        Me.RadarPictureBox.AccessibleRole = System.Windows.Forms.AccessibleRole.Graphic
        Me.RadarPictureBox.BackColor = System.Drawing.Color.Transparent
        Me.RadarPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RadarPictureBox.Image = CType(resources.GetObject("pb1.Image"), System.Drawing.Image)
        Me.RadarPictureBox.Location = New System.Drawing.Point(10, 33)
        Me.RadarPictureBox.Margin = New System.Windows.Forms.Padding(4)
        Me.RadarPictureBox.Name = "pb1"
        Me.RadarPictureBox.Size = New System.Drawing.Size(600, 432)
        Me.RadarPictureBox.TabIndex = 10
        Me.RadarPictureBox.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.strip_id, Me.strip_city, Me.spacer2, Me.SoftwareInfoLabel, Me.StatusSpacerOne, Me.statuslabel, Me.status})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 592)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1014, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.Stretch = False
        Me.StatusStrip1.TabIndex = 201
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'strip_id
        '
        Me.strip_id.AutoSize = False
        Me.strip_id.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.strip_id.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.strip_id.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.strip_id.Name = "strip_id"
        Me.strip_id.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.strip_id.Size = New System.Drawing.Size(40, 17)
        Me.strip_id.Text = "KAX"
        '
        'strip_city
        '
        Me.strip_city.AutoSize = False
        Me.strip_city.BackColor = System.Drawing.Color.Transparent
        Me.strip_city.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.strip_city.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.strip_city.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.strip_city.Name = "strip_city"
        Me.strip_city.Size = New System.Drawing.Size(150, 17)
        Me.strip_city.Text = "City, State"
        '
        'spacer2
        '
        Me.spacer2.AutoSize = False
        Me.spacer2.BackColor = System.Drawing.Color.Transparent
        Me.spacer2.Name = "spacer2"
        Me.spacer2.Size = New System.Drawing.Size(10, 17)
        '
        'SoftwareInfoLabel
        '
        Me.SoftwareInfoLabel.AutoSize = False
        Me.SoftwareInfoLabel.BackColor = System.Drawing.Color.Transparent
        Me.SoftwareInfoLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.SoftwareInfoLabel.ForeColor = System.Drawing.Color.MediumBlue
        Me.SoftwareInfoLabel.Name = "soft"
        Me.SoftwareInfoLabel.Size = New System.Drawing.Size(600, 17)
        '
        'StatusSpacerOne
        '
        Me.StatusSpacerOne.AutoSize = False
        Me.StatusSpacerOne.BackColor = System.Drawing.Color.Transparent
        Me.StatusSpacerOne.Name = "spcr2"
        Me.StatusSpacerOne.Size = New System.Drawing.Size(10, 17)
        '
        'statuslabel
        '
        Me.statuslabel.AutoSize = False
        Me.statuslabel.BackColor = System.Drawing.Color.Transparent
        Me.statuslabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.statuslabel.Name = "statuslabel"
        Me.statuslabel.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.statuslabel.Size = New System.Drawing.Size(45, 17)
        Me.statuslabel.Text = "Status:"
        '
        'status
        '
        Me.status.AutoSize = False
        Me.status.BackColor = System.Drawing.Color.Transparent
        Me.status.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.status.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.status.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.status.Name = "status"
        Me.status.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.status.Size = New System.Drawing.Size(120, 17)
        Me.status.Text = "Ready"
        Me.status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateLabel1
        '
        Me.StateLabel1.AutoSize = True
        Me.StateLabel1.BackColor = System.Drawing.Color.Transparent
        Me.StateLabel1.ForeColor = System.Drawing.Color.Navy
        Me.StateLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.StateLabel1.Location = New System.Drawing.Point(72, 37)
        Me.StateLabel1.MinimumSize = New System.Drawing.Size(10, 10)
        Me.StateLabel1.Name = "StateLabel1"
        Me.StateLabel1.Size = New System.Drawing.Size(10, 16)
        Me.StateLabel1.TabIndex = 202
        Me.StateLabel1.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'refresh
        '
        Me.refresh.BackColor = System.Drawing.Color.Transparent
        Me.refresh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.refresh.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.refresh.Location = New System.Drawing.Point(839, 505)
        Me.refresh.Name = "refresh"
        Me.refresh.Size = New System.Drawing.Size(77, 20)
        Me.refresh.TabIndex = 25
        Me.refresh.Text = "Refresh"
        Me.refresh.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'version
        '
        Me.version.AutoSize = True
        Me.version.BackColor = System.Drawing.Color.LightGray
        Me.version.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.version.ForeColor = System.Drawing.Color.DarkBlue
        Me.version.Location = New System.Drawing.Point(517, 5)
        Me.version.Name = "version"
        Me.version.Size = New System.Drawing.Size(51, 15)
        Me.version.TabIndex = 0
        Me.version.Text = "Version"
        '
        'loop_cb
        '
        Me.loop_cb.BackColor = System.Drawing.Color.Transparent
        Me.loop_cb.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.loop_cb.Location = New System.Drawing.Point(839, 428)
        Me.loop_cb.Name = "loop_cb"
        Me.loop_cb.Size = New System.Drawing.Size(59, 20)
        Me.loop_cb.TabIndex = 217
        Me.loop_cb.Text = "Loop"
        Me.loop_cb.UseVisualStyleBackColor = False
        '
        'ele_label
        '
        Me.ele_label.BackColor = System.Drawing.Color.Transparent
        Me.ele_label.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ele_label.Location = New System.Drawing.Point(211, 56)
        Me.ele_label.Name = "ele_label"
        Me.ele_label.Size = New System.Drawing.Size(66, 15)
        Me.ele_label.TabIndex = 218
        Me.ele_label.Text = "Elevation:"
        Me.ele_label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ElevationLabel
        '
        Me.ElevationLabel.AutoSize = True
        Me.ElevationLabel.BackColor = System.Drawing.Color.Transparent
        Me.ElevationLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ElevationLabel.ForeColor = System.Drawing.Color.Navy
        Me.ElevationLabel.Location = New System.Drawing.Point(279, 56)
        Me.ElevationLabel.MinimumSize = New System.Drawing.Size(10, 10)
        Me.ElevationLabel.Name = "ele"
        Me.ElevationLabel.Size = New System.Drawing.Size(10, 15)
        Me.ElevationLabel.TabIndex = 219
        '
        'looptimer
        '
        Me.looptimer.Interval = 1
        '
        'zoom_cb
        '
        Me.zoom_cb.BackColor = System.Drawing.Color.Transparent
        Me.zoom_cb.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.zoom_cb.Location = New System.Drawing.Point(839, 448)
        Me.zoom_cb.Name = "zoom_cb"
        Me.zoom_cb.Size = New System.Drawing.Size(62, 20)
        Me.zoom_cb.TabIndex = 221
        Me.zoom_cb.Text = "Zoom"
        Me.zoom_cb.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightSlateGray
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.RadarID)
        Me.Panel1.Controls.Add(Me.CityLabel1)
        Me.Panel1.Controls.Add(Me.regionlabel)
        Me.Panel1.Controls.Add(Me.regionid)
        Me.Panel1.Controls.Add(Me.sitelon_text)
        Me.Panel1.Controls.Add(Me.Longitude_Label)
        Me.Panel1.Controls.Add(Me.sitelat_text)
        Me.Panel1.Controls.Add(Me.Latitude_label)
        Me.Panel1.Controls.Add(Me.StateLabel)
        Me.Panel1.Controls.Add(Me.CityLabel)
        Me.Panel1.Controls.Add(Me.SiteIDLabel)
        Me.Panel1.Controls.Add(Me.ele_label)
        Me.Panel1.Controls.Add(Me.StateLabel1)
        Me.Panel1.Controls.Add(Me.ElevationLabel)
        Me.Panel1.Controls.Add(Me.SiteNumLabel)
        Me.Panel1.Controls.Add(Me.RadarIDNum)
        Me.Panel1.Location = New System.Drawing.Point(628, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(371, 82)
        Me.Panel1.TabIndex = 222
        '
        'RadarID
        '
        Me.RadarID.BackColor = System.Drawing.Color.Transparent
        Me.RadarID.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.RadarID.ForeColor = System.Drawing.Color.Navy
        Me.RadarID.Location = New System.Drawing.Point(72, 3)
        Me.RadarID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RadarID.Name = "RadarID"
        Me.RadarID.Size = New System.Drawing.Size(50, 15)
        Me.RadarID.TabIndex = 240
        Me.RadarID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'regionlabel
        '
        Me.regionlabel.BackColor = System.Drawing.Color.Transparent
        Me.regionlabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.regionlabel.Location = New System.Drawing.Point(1, 56)
        Me.regionlabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.regionlabel.MinimumSize = New System.Drawing.Size(0, 10)
        Me.regionlabel.Name = "regionlabel"
        Me.regionlabel.Size = New System.Drawing.Size(66, 15)
        Me.regionlabel.TabIndex = 238
        Me.regionlabel.Text = "Region:"
        Me.regionlabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'regionid
        '
        Me.regionid.AutoSize = True
        Me.regionid.BackColor = System.Drawing.Color.Transparent
        Me.regionid.ForeColor = System.Drawing.Color.Navy
        Me.regionid.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.regionid.Location = New System.Drawing.Point(72, 55)
        Me.regionid.MinimumSize = New System.Drawing.Size(10, 10)
        Me.regionid.Name = "regionid"
        Me.regionid.Size = New System.Drawing.Size(10, 16)
        Me.regionid.TabIndex = 239
        Me.regionid.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'sitelon_text
        '
        Me.sitelon_text.BackColor = System.Drawing.Color.Transparent
        Me.sitelon_text.ForeColor = System.Drawing.Color.Navy
        Me.sitelon_text.Location = New System.Drawing.Point(279, 38)
        Me.sitelon_text.Name = "sitelon_text"
        Me.sitelon_text.Size = New System.Drawing.Size(50, 16)
        Me.sitelon_text.TabIndex = 237
        '
        'Longitude_Label
        '
        Me.Longitude_Label.BackColor = System.Drawing.Color.Transparent
        Me.Longitude_Label.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Longitude_Label.Location = New System.Drawing.Point(211, 38)
        Me.Longitude_Label.Name = "Longitude_Label"
        Me.Longitude_Label.Size = New System.Drawing.Size(66, 15)
        Me.Longitude_Label.TabIndex = 219
        Me.Longitude_Label.Text = "Longitude:"
        Me.Longitude_Label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sitelat_text
        '
        Me.sitelat_text.BackColor = System.Drawing.Color.Transparent
        Me.sitelat_text.ForeColor = System.Drawing.Color.Navy
        Me.sitelat_text.Location = New System.Drawing.Point(279, 21)
        Me.sitelat_text.Name = "sitelat_text"
        Me.sitelat_text.Size = New System.Drawing.Size(50, 16)
        Me.sitelat_text.TabIndex = 236
        '
        'Latitude_label
        '
        Me.Latitude_label.BackColor = System.Drawing.Color.Transparent
        Me.Latitude_label.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Latitude_label.Location = New System.Drawing.Point(211, 21)
        Me.Latitude_label.Name = "Latitude_label"
        Me.Latitude_label.Size = New System.Drawing.Size(66, 15)
        Me.Latitude_label.TabIndex = 220
        Me.Latitude_label.Text = "Latitude:"
        Me.Latitude_label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.LightGray
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.FavoritesToolStripMenuItem, Me.HelpToolStripMenuItem, Me.RegisterToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1014, 24)
        Me.MenuStrip1.TabIndex = 223
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetProgramDefaultsToolStripMenuItem, Me.toolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'SetProgramDefaultsToolStripMenuItem
        '
        Me.SetProgramDefaultsToolStripMenuItem.AutoToolTip = True
        Me.SetProgramDefaultsToolStripMenuItem.Name = "SetProgramDefaultsToolStripMenuItem"
        Me.SetProgramDefaultsToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.SetProgramDefaultsToolStripMenuItem.Text = "Set Default View"
        Me.SetProgramDefaultsToolStripMenuItem.ToolTipText = "When you click here, it will set the current scene" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "as your default startup sc" & _
            "ene." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(161, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tool_b1, Me.tool_b2, Me.SatelliteImageQualityToolStripMenuItem, Me.tool_b4, Me.ShowSlider})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'tool_b1
        '
        Me.tool_b1.Name = "tool_b1"
        Me.tool_b1.Size = New System.Drawing.Size(193, 22)
        Me.tool_b1.Text = "National Radar"
        '
        'tool_b2
        '
        Me.tool_b2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tool_combo})
        Me.tool_b2.Name = "tool_b2"
        Me.tool_b2.Size = New System.Drawing.Size(193, 22)
        Me.tool_b2.Text = "Local Radar"
        '
        'tool_combo
        '
        Me.tool_combo.Name = "tool_combo"
        Me.tool_combo.Size = New System.Drawing.Size(121, 21)
        '
        'SatelliteImageQualityToolStripMenuItem
        '
        Me.SatelliteImageQualityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QualityLowItem, Me.QualityModerateItem, Me.QualityModerateHighItem, Me.QualityHighItem, Me.QualityBestItem})
        Me.SatelliteImageQualityToolStripMenuItem.Name = "SatelliteImageQualityToolStripMenuItem"
        Me.SatelliteImageQualityToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.SatelliteImageQualityToolStripMenuItem.Text = "Satellite Image Quality"
        '
        'QualityLowItem
        '
        Me.QualityLowItem.Name = "sq1"
        Me.QualityLowItem.Size = New System.Drawing.Size(203, 22)
        Me.QualityLowItem.Text = "Low - Fastest Download"
        '
        'QualityModerateItem
        '
        Me.QualityModerateItem.Name = "sq2"
        Me.QualityModerateItem.Size = New System.Drawing.Size(203, 22)
        Me.QualityModerateItem.Text = "Moderate"
        '
        'QualityModerateHighItem
        '
        Me.QualityModerateHighItem.Checked = True
        Me.QualityModerateHighItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.QualityModerateHighItem.Name = "sq3"
        Me.QualityModerateHighItem.Size = New System.Drawing.Size(203, 22)
        Me.QualityModerateHighItem.Text = "Moderate High"
        '
        'QualityHighItem
        '
        Me.QualityHighItem.Name = "sq4"
        Me.QualityHighItem.Size = New System.Drawing.Size(203, 22)
        Me.QualityHighItem.Text = "High"
        '
        'QualityBestItem
        '
        Me.QualityBestItem.Name = "sq5"
        Me.QualityBestItem.Size = New System.Drawing.Size(203, 22)
        Me.QualityBestItem.Text = "Best - Slowest Download"
        '
        'tool_b4
        '
        Me.tool_b4.Name = "tool_b4"
        Me.tool_b4.Size = New System.Drawing.Size(193, 22)
        Me.tool_b4.Text = "Picture of the Day"
        '
        'ShowSlider
        '
        Me.ShowSlider.Checked = True
        Me.ShowSlider.CheckOnClick = True
        Me.ShowSlider.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowSlider.Name = "ShowSlider"
        Me.ShowSlider.Size = New System.Drawing.Size(193, 22)
        Me.ShowSlider.Text = "Show Slider Bar"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tool_update, Me.CleanUpToolStripMenuItem, Me.RemoveStoredImagesToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'tool_update
        '
        Me.tool_update.AutoToolTip = True
        Me.tool_update.Checked = True
        Me.tool_update.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tool_update.Name = "tool_update"
        Me.tool_update.Size = New System.Drawing.Size(197, 22)
        Me.tool_update.Text = "Auto Update"
        Me.tool_update.ToolTipText = "When this box is checked the program will automatically" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "check for newe" & _
            "r images when you change from one image" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to the next. "
        '
        'CleanUpToolStripMenuItem
        '
        Me.CleanUpToolStripMenuItem.AutoToolTip = True
        Me.CleanUpToolStripMenuItem.Name = "CleanUpToolStripMenuItem"
        Me.CleanUpToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.CleanUpToolStripMenuItem.Text = "Clean - Up"
        Me.CleanUpToolStripMenuItem.ToolTipText = "When this button is selected the program" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "will delete all rada" & _
            "r images currently stored" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "on the computer.  This is normally " & _
            "done" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "automatically at startup."
        '
        'RemoveStoredImagesToolStripMenuItem
        '
        Me.RemoveStoredImagesToolStripMenuItem.AutoToolTip = True
        Me.RemoveStoredImagesToolStripMenuItem.Name = "RemoveStoredImagesToolStripMenuItem"
        Me.RemoveStoredImagesToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.RemoveStoredImagesToolStripMenuItem.Text = "Remove Stored Images"
        Me.RemoveStoredImagesToolStripMenuItem.ToolTipText = resources.GetString("RemoveStoredImagesToolStripMenuItem.ToolTipText")
        '
        'FavoritesToolStripMenuItem
        '
        Me.FavoritesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WeatherToolStripMenuItem, Me.ToolStripSeparator2, Me.NationalWeatherServiceToolStripMenuItem, Me.WeatherPhotoOfTheDayToolStripMenuItem, Me.CenterForAtmosphericResearchToolStripMenuItem, Me.WeatherUnderToolStripMenuItem, Me.GOESProjectScienceToolStripMenuItem, Me.ToolStripMenuItem4, Me.AstronomyToolStripMenuItem, Me.ToolStripSeparator3, Me.SpaceCalendarToolStripMenuItem, Me.HeavensAboveToolStripMenuItem, Me.SkyAndTelescopeToolStripMenuItem, Me.AstronomyToolStripMenuItem1})
        Me.FavoritesToolStripMenuItem.Name = "FavoritesToolStripMenuItem"
        Me.FavoritesToolStripMenuItem.Size = New System.Drawing.Size(64, 20)
        Me.FavoritesToolStripMenuItem.Text = "Fa&vorites"
        '
        'WeatherToolStripMenuItem
        '
        Me.WeatherToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.WeatherToolStripMenuItem.Name = "WeatherToolStripMenuItem"
        Me.WeatherToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.WeatherToolStripMenuItem.Text = "Weather"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(242, 6)
        '
        'NationalWeatherServiceToolStripMenuItem
        '
        Me.NationalWeatherServiceToolStripMenuItem.Name = "NationalWeatherServiceToolStripMenuItem"
        Me.NationalWeatherServiceToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.NationalWeatherServiceToolStripMenuItem.Text = "National Weather Service"
        '
        'WeatherPhotoOfTheDayToolStripMenuItem
        '
        Me.WeatherPhotoOfTheDayToolStripMenuItem.Name = "WeatherPhotoOfTheDayToolStripMenuItem"
        Me.WeatherPhotoOfTheDayToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.WeatherPhotoOfTheDayToolStripMenuItem.Text = "Weather Photo of the Day"
        '
        'CenterForAtmosphericResearchToolStripMenuItem
        '
        Me.CenterForAtmosphericResearchToolStripMenuItem.Name = "CenterForAtmosphericResearchToolStripMenuItem"
        Me.CenterForAtmosphericResearchToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.CenterForAtmosphericResearchToolStripMenuItem.Text = "Center for Atmospheric Research"
        '
        'WeatherUnderToolStripMenuItem
        '
        Me.WeatherUnderToolStripMenuItem.Name = "WeatherUnderToolStripMenuItem"
        Me.WeatherUnderToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.WeatherUnderToolStripMenuItem.Text = "Weather Underground"
        '
        'GOESProjectScienceToolStripMenuItem
        '
        Me.GOESProjectScienceToolStripMenuItem.Name = "GOESProjectScienceToolStripMenuItem"
        Me.GOESProjectScienceToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.GOESProjectScienceToolStripMenuItem.Text = "GOES Project Science"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(245, 22)
        Me.ToolStripMenuItem4.Text = " "
        '
        'AstronomyToolStripMenuItem
        '
        Me.AstronomyToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.AstronomyToolStripMenuItem.Name = "AstronomyToolStripMenuItem"
        Me.AstronomyToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.AstronomyToolStripMenuItem.Text = "Astronomy"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(242, 6)
        '
        'SpaceCalendarToolStripMenuItem
        '
        Me.SpaceCalendarToolStripMenuItem.Name = "SpaceCalendarToolStripMenuItem"
        Me.SpaceCalendarToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.SpaceCalendarToolStripMenuItem.Text = "Space Calendar"
        '
        'HeavensAboveToolStripMenuItem
        '
        Me.HeavensAboveToolStripMenuItem.Name = "HeavensAboveToolStripMenuItem"
        Me.HeavensAboveToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.HeavensAboveToolStripMenuItem.Text = "Heavens - Above"
        '
        'SkyAndTelescopeToolStripMenuItem
        '
        Me.SkyAndTelescopeToolStripMenuItem.Name = "SkyAndTelescopeToolStripMenuItem"
        Me.SkyAndTelescopeToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.SkyAndTelescopeToolStripMenuItem.Text = "Sky and Telescope"
        '
        'AstronomyToolStripMenuItem1
        '
        Me.AstronomyToolStripMenuItem1.Name = "AstronomyToolStripMenuItem1"
        Me.AstronomyToolStripMenuItem1.Size = New System.Drawing.Size(245, 22)
        Me.AstronomyToolStripMenuItem1.Text = "Astronomy"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.toolStripSeparator5, Me.RadarTypesToolStripMenuItem, Me.WeatherGuidesToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem1.Text = "Radar Toolkit Home Page"
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(202, 6)
        '
        'RadarTypesToolStripMenuItem
        '
        Me.RadarTypesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BaseReflectivityToolStripMenuItem, Me.CompositeReflectivityToolStripMenuItem, Me.StormVelocityToolStripMenuItem, Me.BaseVelocityToolStripMenuItem, Me.HourPrecipitationToolStripMenuItem, Me.StormTotalPrecipitationToolStripMenuItem, Me.EchoTopsToolStripMenuItem, Me.VerticleIntegratedLiquidToolStripMenuItem})
        Me.RadarTypesToolStripMenuItem.Name = "RadarTypesToolStripMenuItem"
        Me.RadarTypesToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.RadarTypesToolStripMenuItem.Text = "Radar Types"
        '
        'BaseReflectivityToolStripMenuItem
        '
        Me.BaseReflectivityToolStripMenuItem.Name = "BaseReflectivityToolStripMenuItem"
        Me.BaseReflectivityToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.BaseReflectivityToolStripMenuItem.Text = "Base Reflectivity"
        '
        'CompositeReflectivityToolStripMenuItem
        '
        Me.CompositeReflectivityToolStripMenuItem.Name = "CompositeReflectivityToolStripMenuItem"
        Me.CompositeReflectivityToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.CompositeReflectivityToolStripMenuItem.Text = "Composite Reflectivity"
        '
        'StormVelocityToolStripMenuItem
        '
        Me.StormVelocityToolStripMenuItem.Name = "StormVelocityToolStripMenuItem"
        Me.StormVelocityToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.StormVelocityToolStripMenuItem.Text = "Storm Velocity"
        '
        'BaseVelocityToolStripMenuItem
        '
        Me.BaseVelocityToolStripMenuItem.Name = "BaseVelocityToolStripMenuItem"
        Me.BaseVelocityToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.BaseVelocityToolStripMenuItem.Text = "Base Velocity"
        '
        'HourPrecipitationToolStripMenuItem
        '
        Me.HourPrecipitationToolStripMenuItem.Name = "HourPrecipitationToolStripMenuItem"
        Me.HourPrecipitationToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.HourPrecipitationToolStripMenuItem.Text = "1-Hour Precipitation"
        '
        'StormTotalPrecipitationToolStripMenuItem
        '
        Me.StormTotalPrecipitationToolStripMenuItem.Name = "StormTotalPrecipitationToolStripMenuItem"
        Me.StormTotalPrecipitationToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.StormTotalPrecipitationToolStripMenuItem.Text = "Storm Total Precipitation"
        '
        'EchoTopsToolStripMenuItem
        '
        Me.EchoTopsToolStripMenuItem.Name = "EchoTopsToolStripMenuItem"
        Me.EchoTopsToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.EchoTopsToolStripMenuItem.Text = "Echo Tops"
        '
        'VerticleIntegratedLiquidToolStripMenuItem
        '
        Me.VerticleIntegratedLiquidToolStripMenuItem.Name = "VerticleIntegratedLiquidToolStripMenuItem"
        Me.VerticleIntegratedLiquidToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.VerticleIntegratedLiquidToolStripMenuItem.Text = "Verticle Integrated Liquid"
        '
        'WeatherGuidesToolStripMenuItem
        '
        Me.WeatherGuidesToolStripMenuItem.Name = "WeatherGuidesToolStripMenuItem"
        Me.WeatherGuidesToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.WeatherGuidesToolStripMenuItem.Text = "Weather Guides"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.RegisterToolStripMenuItem.Text = "Register"
        '
        'Linklogo
        '
        Me.Linklogo.ActiveLinkColor = System.Drawing.Color.DimGray
        Me.Linklogo.AutoSize = True
        Me.Linklogo.BackColor = System.Drawing.Color.LightGray
        Me.Linklogo.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Linklogo.ForeColor = System.Drawing.Color.DimGray
        Me.Linklogo.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.Linklogo.LinkColor = System.Drawing.Color.Red
        Me.Linklogo.Location = New System.Drawing.Point(323, 3)
        Me.Linklogo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Linklogo.Name = "Linklogo"
        Me.Linklogo.Size = New System.Drawing.Size(127, 18)
        Me.Linklogo.TabIndex = 226
        Me.Linklogo.TabStop = True
        Me.Linklogo.Text = "ElriVel Media"
        '
        'b5
        '
        Me.b5.BackColor = System.Drawing.Color.Beige
        Me.b5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.b5.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.b5.FlatAppearance.BorderSize = 0
        Me.b5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Turquoise
        Me.b5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.b5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.b5.Location = New System.Drawing.Point(628, 253)
        Me.b5.Margin = New System.Windows.Forms.Padding(4)
        Me.b5.Name = "b5"
        Me.b5.Size = New System.Drawing.Size(160, 25)
        Me.b5.TabIndex = 5
        Me.b5.Text = "Weather"
        Me.b5.UseVisualStyleBackColor = False
        '
        'moonpb
        '
        Me.moonpb.Location = New System.Drawing.Point(209, 253)
        Me.moonpb.Name = "moonpb"
        Me.moonpb.Size = New System.Drawing.Size(11, 11)
        Me.moonpb.TabIndex = 228
        Me.moonpb.TabStop = False
        '
        'weathertimer
        '
        Me.weathertimer.Interval = 750
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 16)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(300, 21)
        Me.ProgressBar1.TabIndex = 232
        '
        'downloadtext
        '
        Me.downloadtext.AutoSize = True
        Me.downloadtext.BackColor = System.Drawing.Color.Transparent
        Me.downloadtext.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.downloadtext.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.downloadtext.Location = New System.Drawing.Point(2, -1)
        Me.downloadtext.Name = "downloadtext"
        Me.downloadtext.Size = New System.Drawing.Size(91, 15)
        Me.downloadtext.TabIndex = 233
        Me.downloadtext.Text = "download_text"
        '
        'cancel_bt
        '
        Me.cancel_bt.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cancel_bt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cancel_bt.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.cancel_bt.Location = New System.Drawing.Point(318, 16)
        Me.cancel_bt.Margin = New System.Windows.Forms.Padding(1)
        Me.cancel_bt.Name = "cancel_bt"
        Me.cancel_bt.Size = New System.Drawing.Size(49, 23)
        Me.cancel_bt.TabIndex = 40
        Me.cancel_bt.Text = "Cancel"
        Me.cancel_bt.UseVisualStyleBackColor = True
        '
        'astrocal
        '
        Me.astrocal.IsWebBrowserContextMenuEnabled = False
        Me.astrocal.Location = New System.Drawing.Point(719, 58)
        Me.astrocal.Margin = New System.Windows.Forms.Padding(0)
        Me.astrocal.MinimumSize = New System.Drawing.Size(20, 20)
        Me.astrocal.Name = "astrocal"
        Me.astrocal.Size = New System.Drawing.Size(250, 350)
        Me.astrocal.TabIndex = 235
        Me.astrocal.Url = New System.Uri("", System.UriKind.Relative)
        Me.astrocal.Visible = False
        '
        'dlpanel
        '
        Me.dlpanel.BackColor = System.Drawing.Color.Transparent
        Me.dlpanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dlpanel.Controls.Add(Me.cancel_bt)
        Me.dlpanel.Controls.Add(Me.ProgressBar1)
        Me.dlpanel.Controls.Add(Me.downloadtext)
        Me.dlpanel.Cursor = System.Windows.Forms.Cursors.Default
        Me.dlpanel.Location = New System.Drawing.Point(627, 544)
        Me.dlpanel.Name = "dlpanel"
        Me.dlpanel.Size = New System.Drawing.Size(372, 45)
        Me.dlpanel.TabIndex = 0
        Me.dlpanel.Visible = False
        '
        'b6
        '
        Me.b6.BackColor = System.Drawing.Color.Beige
        Me.b6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.b6.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.b6.FlatAppearance.BorderSize = 0
        Me.b6.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Turquoise
        Me.b6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.b6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.b6.Location = New System.Drawing.Point(628, 283)
        Me.b6.Margin = New System.Windows.Forms.Padding(4)
        Me.b6.Name = "b6"
        Me.b6.Size = New System.Drawing.Size(160, 25)
        Me.b6.TabIndex = 236
        Me.b6.Text = "Astronomy"
        Me.b6.UseVisualStyleBackColor = False
        '
        'refreshtime
        '
        Me.refreshtime.AutoSize = True
        Me.refreshtime.BackColor = System.Drawing.Color.Transparent
        Me.refreshtime.Enabled = False
        Me.refreshtime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.refreshtime.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.refreshtime.Location = New System.Drawing.Point(922, 506)
        Me.refreshtime.Name = "refreshtime"
        Me.refreshtime.Size = New System.Drawing.Size(22, 16)
        Me.refreshtime.TabIndex = 204
        Me.refreshtime.Text = "00"
        '
        'location_cb
        '
        Me.location_cb.AutoSize = True
        Me.location_cb.BackColor = System.Drawing.Color.Transparent
        Me.location_cb.Checked = True
        Me.location_cb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.location_cb.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.location_cb.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.location_cb.Location = New System.Drawing.Point(839, 468)
        Me.location_cb.Name = "location_cb"
        Me.location_cb.Size = New System.Drawing.Size(82, 20)
        Me.location_cb.TabIndex = 240
        Me.location_cb.Text = "Location"
        Me.location_cb.UseVisualStyleBackColor = False
        '
        'sub2
        '
        Me.sub2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sub2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sub2.Location = New System.Drawing.Point(839, 154)
        Me.sub2.Name = "sub2"
        Me.sub2.Size = New System.Drawing.Size(160, 22)
        Me.sub2.TabIndex = 242
        Me.sub2.Text = "Trend"
        Me.sub2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.sub2.UseVisualStyleBackColor = True
        '
        'sub1
        '
        Me.sub1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sub1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sub1.Location = New System.Drawing.Point(839, 132)
        Me.sub1.Name = "sub1"
        Me.sub1.Size = New System.Drawing.Size(160, 22)
        Me.sub1.TabIndex = 241
        Me.sub1.Text = "Coverage"
        Me.sub1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.sub1.UseVisualStyleBackColor = True
        '
        'sub4
        '
        Me.sub4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sub4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sub4.Location = New System.Drawing.Point(839, 198)
        Me.sub4.Name = "sub4"
        Me.sub4.Size = New System.Drawing.Size(160, 22)
        Me.sub4.TabIndex = 243
        Me.sub4.Text = "sub4"
        Me.sub4.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.sub4.UseVisualStyleBackColor = True
        '
        'sub3
        '
        Me.sub3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sub3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sub3.Location = New System.Drawing.Point(839, 176)
        Me.sub3.Name = "sub3"
        Me.sub3.Size = New System.Drawing.Size(160, 22)
        Me.sub3.TabIndex = 244
        Me.sub3.Text = "Range"
        Me.sub3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.sub3.UseVisualStyleBackColor = True
        '
        'tab2_label1
        '
        Me.tab2_label1.AutoSize = True
        Me.tab2_label1.BackColor = System.Drawing.Color.Transparent
        Me.tab2_label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tab2_label1.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.tab2_label1.Location = New System.Drawing.Point(625, 356)
        Me.tab2_label1.Name = "tab2_label1"
        Me.tab2_label1.Size = New System.Drawing.Size(51, 16)
        Me.tab2_label1.TabIndex = 245
        Me.tab2_label1.Text = "Label3"
        '
        'tab2_label2
        '
        Me.tab2_label2.AutoSize = True
        Me.tab2_label2.BackColor = System.Drawing.Color.Transparent
        Me.tab2_label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tab2_label2.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.tab2_label2.Location = New System.Drawing.Point(625, 380)
        Me.tab2_label2.Name = "tab2_label2"
        Me.tab2_label2.Size = New System.Drawing.Size(51, 16)
        Me.tab2_label2.TabIndex = 246
        Me.tab2_label2.Text = "Label3"
        '
        'tab2_label3
        '
        Me.tab2_label3.AutoSize = True
        Me.tab2_label3.BackColor = System.Drawing.Color.Transparent
        Me.tab2_label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tab2_label3.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.tab2_label3.Location = New System.Drawing.Point(625, 404)
        Me.tab2_label3.Name = "tab2_label3"
        Me.tab2_label3.Size = New System.Drawing.Size(51, 16)
        Me.tab2_label3.TabIndex = 247
        Me.tab2_label3.Text = "Label3"
        '
        'tab2_label6
        '
        Me.tab2_label6.AutoSize = True
        Me.tab2_label6.BackColor = System.Drawing.Color.Transparent
        Me.tab2_label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tab2_label6.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.tab2_label6.Location = New System.Drawing.Point(625, 472)
        Me.tab2_label6.Name = "tab2_label6"
        Me.tab2_label6.Size = New System.Drawing.Size(51, 16)
        Me.tab2_label6.TabIndex = 248
        Me.tab2_label6.Text = "Label3"
        '
        'tab2_label5
        '
        Me.tab2_label5.AutoSize = True
        Me.tab2_label5.BackColor = System.Drawing.Color.Transparent
        Me.tab2_label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tab2_label5.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.tab2_label5.Location = New System.Drawing.Point(625, 448)
        Me.tab2_label5.Name = "tab2_label5"
        Me.tab2_label5.Size = New System.Drawing.Size(51, 16)
        Me.tab2_label5.TabIndex = 249
        Me.tab2_label5.Text = "Label3"
        '
        'tab2_label4
        '
        Me.tab2_label4.AutoSize = True
        Me.tab2_label4.BackColor = System.Drawing.Color.Transparent
        Me.tab2_label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tab2_label4.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.tab2_label4.Location = New System.Drawing.Point(625, 428)
        Me.tab2_label4.Name = "tab2_label4"
        Me.tab2_label4.Size = New System.Drawing.Size(51, 16)
        Me.tab2_label4.TabIndex = 250
        Me.tab2_label4.Text = "Label3"
        '
        'sub5
        '
        Me.sub5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sub5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sub5.Location = New System.Drawing.Point(839, 220)
        Me.sub5.Name = "sub5"
        Me.sub5.Size = New System.Drawing.Size(160, 22)
        Me.sub5.TabIndex = 251
        Me.sub5.Text = "Merge"
        Me.sub5.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.sub5.UseVisualStyleBackColor = True
        '
        'sub8
        '
        Me.sub8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sub8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sub8.Location = New System.Drawing.Point(839, 286)
        Me.sub8.Name = "sub8"
        Me.sub8.Size = New System.Drawing.Size(160, 22)
        Me.sub8.TabIndex = 252
        Me.sub8.Text = "Visible"
        Me.sub8.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.sub8.UseVisualStyleBackColor = True
        '
        'sub9
        '
        Me.sub9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sub9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sub9.Location = New System.Drawing.Point(839, 308)
        Me.sub9.Name = "sub9"
        Me.sub9.Size = New System.Drawing.Size(160, 22)
        Me.sub9.TabIndex = 253
        Me.sub9.Text = "Infrared"
        Me.sub9.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.sub9.UseVisualStyleBackColor = True
        '
        'sub11
        '
        Me.sub11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sub11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sub11.Location = New System.Drawing.Point(839, 352)
        Me.sub11.Name = "sub11"
        Me.sub11.Size = New System.Drawing.Size(160, 22)
        Me.sub11.TabIndex = 254
        Me.sub11.Text = "Water Vapor"
        Me.sub11.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.sub11.UseVisualStyleBackColor = True
        '
        'sub10
        '
        Me.sub10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sub10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sub10.Location = New System.Drawing.Point(839, 330)
        Me.sub10.Name = "sub10"
        Me.sub10.Size = New System.Drawing.Size(160, 22)
        Me.sub10.TabIndex = 255
        Me.sub10.Text = "IR - Color"
        Me.sub10.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.sub10.UseVisualStyleBackColor = True
        '
        'sub12
        '
        Me.sub12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sub12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sub12.Location = New System.Drawing.Point(839, 374)
        Me.sub12.Name = "sub12"
        Me.sub12.Size = New System.Drawing.Size(160, 22)
        Me.sub12.TabIndex = 256
        Me.sub12.Text = "Loop"
        Me.sub12.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.sub12.UseVisualStyleBackColor = True
        '
        'sub13
        '
        Me.sub13.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sub13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sub13.Location = New System.Drawing.Point(839, 396)
        Me.sub13.Name = "sub13"
        Me.sub13.Size = New System.Drawing.Size(160, 22)
        Me.sub13.TabIndex = 261
        Me.sub13.Text = "Forecast"
        Me.sub13.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.sub13.UseVisualStyleBackColor = True
        '
        'sub6
        '
        Me.sub6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sub6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sub6.Location = New System.Drawing.Point(839, 242)
        Me.sub6.Name = "sub6"
        Me.sub6.Size = New System.Drawing.Size(160, 22)
        Me.sub6.TabIndex = 262
        Me.sub6.Text = "Merge Raw"
        Me.sub6.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.sub6.UseVisualStyleBackColor = True
        '
        'sub7
        '
        Me.sub7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sub7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sub7.Location = New System.Drawing.Point(839, 264)
        Me.sub7.Name = "sub7"
        Me.sub7.Size = New System.Drawing.Size(160, 22)
        Me.sub7.TabIndex = 263
        Me.sub7.Text = "GC Filter"
        Me.sub7.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.sub7.UseVisualStyleBackColor = True
        '
        'TrackBar1
        '
        Me.TrackBar1.BackColor = System.Drawing.Color.LightSlateGray
        Me.TrackBar1.Location = New System.Drawing.Point(11, 540)
        Me.TrackBar1.Minimum = 1
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(598, 45)
        Me.TrackBar1.TabIndex = 264
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.TrackBar1.Value = 1
        Me.TrackBar1.Visible = False
        '
        'b7
        '
        Me.b7.BackColor = System.Drawing.Color.Beige
        Me.b7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.b7.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.b7.FlatAppearance.BorderSize = 0
        Me.b7.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Turquoise
        Me.b7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.b7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.b7.Location = New System.Drawing.Point(628, 316)
        Me.b7.Margin = New System.Windows.Forms.Padding(4)
        Me.b7.Name = "b7"
        Me.b7.Size = New System.Drawing.Size(160, 25)
        Me.b7.TabIndex = 265
        Me.b7.Text = "Storm Watch"
        Me.b7.UseVisualStyleBackColor = False
        '
        'HomeButton
        '
        Me.HomeButton.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HomeButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HomeButton.FlatAppearance.BorderSize = 0
        Me.HomeButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.CornflowerBlue
        Me.HomeButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.CornflowerBlue
        Me.HomeButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HomeButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HomeButton.Location = New System.Drawing.Point(940, 0)
        Me.HomeButton.Name = "home"
        Me.HomeButton.Size = New System.Drawing.Size(74, 23)
        Me.HomeButton.TabIndex = 266
        Me.HomeButton.Text = "Home"
        Me.HomeButton.UseVisualStyleBackColor = False
        Me.HomeButton.Visible = False
        '
        'satlabel
        '
        Me.satlabel.BackColor = System.Drawing.Color.CornflowerBlue
        Me.satlabel.Location = New System.Drawing.Point(419, 570)
        Me.satlabel.Name = "satlabel"
        Me.satlabel.Size = New System.Drawing.Size(90, 20)
        Me.satlabel.TabIndex = 258
        Me.satlabel.Text = "Satellite"
        Me.satlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'radarlabel
        '
        Me.radarlabel.BackColor = System.Drawing.Color.CornflowerBlue
        Me.radarlabel.Location = New System.Drawing.Point(306, 572)
        Me.radarlabel.Name = "radarlabel"
        Me.radarlabel.Size = New System.Drawing.Size(90, 20)
        Me.radarlabel.TabIndex = 257
        Me.radarlabel.Text = "Radar Tools"
        Me.radarlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'wxlabel
        '
        Me.wxlabel.BackColor = System.Drawing.Color.CornflowerBlue
        Me.wxlabel.Location = New System.Drawing.Point(191, 572)
        Me.wxlabel.Name = "wxlabel"
        Me.wxlabel.Size = New System.Drawing.Size(90, 25)
        Me.wxlabel.TabIndex = 259
        Me.wxlabel.Text = "Weather"
        Me.wxlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.LightGray
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label1.Location = New System.Drawing.Point(677, 5)
        Me.Label1.MaximumSize = New System.Drawing.Size(500, 20)
        Me.Label1.MinimumSize = New System.Drawing.Size(200, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 15)
        Me.Label1.TabIndex = 207
        Me.Label1.Text = "Set image as Desktop Wallpaper"
        '
        'RadarForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.SlateGray
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1014, 614)
        Me.Controls.Add(Me.HomeButton)
        Me.Controls.Add(Me.b7)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.sub7)
        Me.Controls.Add(Me.sub6)
        Me.Controls.Add(Me.sub13)
        Me.Controls.Add(Me.wxlabel)
        Me.Controls.Add(Me.satlabel)
        Me.Controls.Add(Me.radarlabel)
        Me.Controls.Add(Me.sub12)
        Me.Controls.Add(Me.sub11)
        Me.Controls.Add(Me.sub10)
        Me.Controls.Add(Me.sub9)
        Me.Controls.Add(Me.sub8)
        Me.Controls.Add(Me.sub5)
        Me.Controls.Add(Me.tab2_label4)
        Me.Controls.Add(Me.tab2_label5)
        Me.Controls.Add(Me.tab2_label6)
        Me.Controls.Add(Me.tab2_label3)
        Me.Controls.Add(Me.tab2_label2)
        Me.Controls.Add(Me.tab2_label1)
        Me.Controls.Add(Me.sub4)
        Me.Controls.Add(Me.sub3)
        Me.Controls.Add(Me.sub2)
        Me.Controls.Add(Me.sub1)
        Me.Controls.Add(Me.location_cb)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.b6)
        Me.Controls.Add(Me.b5)
        Me.Controls.Add(Me.Linklogo)
        Me.Controls.Add(Me.zoom_cb)
        Me.Controls.Add(Me.loop_cb)
        Me.Controls.Add(Me.version)
        Me.Controls.Add(Me.refreshtime)
        Me.Controls.Add(Me.refresh)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.b4)
        Me.Controls.Add(Me.b3)
        Me.Controls.Add(Me.b2)
        Me.Controls.Add(Me.b1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GoButton)
        Me.Controls.Add(Me.rs_bt)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dlpanel)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Link1)
        Me.Controls.Add(Me.Link2)
        Me.Controls.Add(Me.RadarPictureBox)
        Me.Controls.Add(Me.moonpb)
        Me.Controls.Add(Me.astrocal)
        Me.Controls.Add(Me.Citycb)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximumSize = New System.Drawing.Size(1024, 650)
        Me.MinimumSize = New System.Drawing.Size(1022, 650)
        Me.Name = "RadarForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Weather Radar Toolkit - ElriVel Media"
        Me.TransparencyKey = System.Drawing.Color.HotPink
        CType(Me.RadarPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.moonpb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dlpanel.ResumeLayout(False)
        Me.dlpanel.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
