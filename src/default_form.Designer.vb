<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class default_form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.defaults_radardefault_cb = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.defaults_scene_cb = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lat_deg = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lon_deg = New System.Windows.Forms.TextBox()
        Me.defaults_displayhome_cb = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.defaults_quality_cb = New System.Windows.Forms.ComboBox()
        Me.defaults_wallpaper_cb = New System.Windows.Forms.CheckBox()
        Me.defaults_overlays_clb = New System.Windows.Forms.CheckedListBox()
        Me.defaults_status = New System.Windows.Forms.Label()
        Me.defaults_save_bt = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Radar Site"
        '
        'defaults_radardefault_cb
        '
        Me.defaults_radardefault_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.defaults_radardefault_cb.FormattingEnabled = True
        Me.defaults_radardefault_cb.Location = New System.Drawing.Point(120, 12)
        Me.defaults_radardefault_cb.Name = "defaults_radardefault_cb"
        Me.defaults_radardefault_cb.Size = New System.Drawing.Size(220, 21)
        Me.defaults_radardefault_cb.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Scene"
        '
        'defaults_scene_cb
        '
        Me.defaults_scene_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.defaults_scene_cb.FormattingEnabled = True
        Me.defaults_scene_cb.Items.AddRange(New Object() {"national", "local", "satellite", "pod", "weather"})
        Me.defaults_scene_cb.Location = New System.Drawing.Point(120, 39)
        Me.defaults_scene_cb.Name = "defaults_scene_cb"
        Me.defaults_scene_cb.Size = New System.Drawing.Size(220, 21)
        Me.defaults_scene_cb.TabIndex = 3
        Me.defaults_scene_cb.Text = "national"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Home Latitude"
        '
        'lat_deg
        '
        Me.lat_deg.Location = New System.Drawing.Point(120, 66)
        Me.lat_deg.Name = "lat_deg"
        Me.lat_deg.Size = New System.Drawing.Size(100, 20)
        Me.lat_deg.TabIndex = 5
        Me.lat_deg.Text = "33.167"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Home Longitude (W)"
        '
        'lon_deg
        '
        Me.lon_deg.Location = New System.Drawing.Point(120, 92)
        Me.lon_deg.Name = "lon_deg"
        Me.lon_deg.Size = New System.Drawing.Size(100, 20)
        Me.lon_deg.TabIndex = 7
        Me.lon_deg.Text = "86.76"
        '
        'defaults_displayhome_cb
        '
        Me.defaults_displayhome_cb.AutoSize = True
        Me.defaults_displayhome_cb.Checked = True
        Me.defaults_displayhome_cb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.defaults_displayhome_cb.Location = New System.Drawing.Point(240, 68)
        Me.defaults_displayhome_cb.Name = "defaults_displayhome_cb"
        Me.defaults_displayhome_cb.Size = New System.Drawing.Size(91, 17)
        Me.defaults_displayhome_cb.TabIndex = 8
        Me.defaults_displayhome_cb.Text = "Display Home"
        Me.defaults_displayhome_cb.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Satellite Quality"
        '
        'defaults_quality_cb
        '
        Me.defaults_quality_cb.FormattingEnabled = True
        Me.defaults_quality_cb.Items.AddRange(New Object() {"Low - Fastest Download", "Moderate", "Moderate High", "High", "Best - Slowest Download"})
        Me.defaults_quality_cb.Location = New System.Drawing.Point(120, 118)
        Me.defaults_quality_cb.Name = "defaults_quality_cb"
        Me.defaults_quality_cb.Size = New System.Drawing.Size(220, 21)
        Me.defaults_quality_cb.TabIndex = 10
        Me.defaults_quality_cb.Text = "Moderate"
        '
        'defaults_wallpaper_cb
        '
        Me.defaults_wallpaper_cb.AutoSize = True
        Me.defaults_wallpaper_cb.Location = New System.Drawing.Point(15, 147)
        Me.defaults_wallpaper_cb.Name = "defaults_wallpaper_cb"
        Me.defaults_wallpaper_cb.Size = New System.Drawing.Size(107, 17)
        Me.defaults_wallpaper_cb.TabIndex = 11
        Me.defaults_wallpaper_cb.Text = "Watch Wallpaper"
        Me.defaults_wallpaper_cb.UseVisualStyleBackColor = True
        '
        'defaults_overlays_clb
        '
        Me.defaults_overlays_clb.CheckOnClick = True
        Me.defaults_overlays_clb.FormattingEnabled = True
        Me.defaults_overlays_clb.Items.AddRange(New Object() {"Overlay 1", "Overlay 2", "Overlay 3", "Overlay 4", "Overlay 5", "Overlay 6", "Overlay 7", "Overlay 8", "Overlay 9", "Overlay 10"})
        Me.defaults_overlays_clb.Location = New System.Drawing.Point(15, 170)
        Me.defaults_overlays_clb.Name = "defaults_overlays_clb"
        Me.defaults_overlays_clb.Size = New System.Drawing.Size(325, 154)
        Me.defaults_overlays_clb.TabIndex = 12
        '
        'defaults_status
        '
        Me.defaults_status.Location = New System.Drawing.Point(12, 332)
        Me.defaults_status.Name = "defaults_status"
        Me.defaults_status.Size = New System.Drawing.Size(328, 30)
        Me.defaults_status.TabIndex = 13
        Me.defaults_status.Text = "Click your home on the radar map."
        '
        'defaults_save_bt
        '
        Me.defaults_save_bt.Location = New System.Drawing.Point(265, 368)
        Me.defaults_save_bt.Name = "defaults_save_bt"
        Me.defaults_save_bt.Size = New System.Drawing.Size(75, 23)
        Me.defaults_save_bt.TabIndex = 14
        Me.defaults_save_bt.Text = "Save"
        Me.defaults_save_bt.UseVisualStyleBackColor = True
        '
        'default_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(352, 403)
        Me.Controls.Add(Me.defaults_save_bt)
        Me.Controls.Add(Me.defaults_status)
        Me.Controls.Add(Me.defaults_overlays_clb)
        Me.Controls.Add(Me.defaults_wallpaper_cb)
        Me.Controls.Add(Me.defaults_quality_cb)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.defaults_displayhome_cb)
        Me.Controls.Add(Me.lon_deg)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lat_deg)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.defaults_scene_cb)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.defaults_radardefault_cb)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "default_form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Program Defaults"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents defaults_radardefault_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents defaults_scene_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lat_deg As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lon_deg As System.Windows.Forms.TextBox
    Friend WithEvents defaults_displayhome_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents defaults_quality_cb As System.Windows.Forms.ComboBox
    Friend WithEvents defaults_wallpaper_cb As System.Windows.Forms.CheckBox
    Friend WithEvents defaults_overlays_clb As System.Windows.Forms.CheckedListBox
    Friend WithEvents defaults_status As System.Windows.Forms.Label
    Friend WithEvents defaults_save_bt As System.Windows.Forms.Button
End Class
