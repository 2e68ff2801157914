<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class watch_text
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(watch_text))
        Me.rain_pb = New System.Windows.Forms.PictureBox
        Me.strong_pb = New System.Windows.Forms.PictureBox
        Me.tornado_pb = New System.Windows.Forms.PictureBox
        Me.severe_pb = New System.Windows.Forms.PictureBox
        Me.flood_pb = New System.Windows.Forms.PictureBox
        Me.rain_text = New System.Windows.Forms.Label
        Me.strong_text = New System.Windows.Forms.Label
        Me.severe_text = New System.Windows.Forms.Label
        Me.lightning_pb = New System.Windows.Forms.PictureBox
        Me.flood_text = New System.Windows.Forms.Label
        Me.tornado_text = New System.Windows.Forms.Label
        Me.storm_text_title = New System.Windows.Forms.Label
        Me.severewn_pb = New System.Windows.Forms.PictureBox
        Me.severewn_text = New System.Windows.Forms.Label
        Me.eta_text = New System.Windows.Forms.Label
        Me.radar_bt = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.asof_text = New System.Windows.Forms.Label
        Me.next_text = New System.Windows.Forms.Label
        CType(Me.rain_pb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strong_pb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tornado_pb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.severe_pb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flood_pb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lightning_pb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.severewn_pb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rain_pb
        '
        Me.rain_pb.BackColor = System.Drawing.Color.Transparent
        Me.rain_pb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.rain_pb.Image = CType(resources.GetObject("rain_pb.Image"), System.Drawing.Image)
        Me.rain_pb.InitialImage = CType(resources.GetObject("rain_pb.InitialImage"), System.Drawing.Image)
        Me.rain_pb.Location = New System.Drawing.Point(12, 20)
        Me.rain_pb.Name = "rain_pb"
        Me.rain_pb.Size = New System.Drawing.Size(25, 20)
        Me.rain_pb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.rain_pb.TabIndex = 0
        Me.rain_pb.TabStop = False
        '
        'strong_pb
        '
        Me.strong_pb.BackColor = System.Drawing.Color.Transparent
        Me.strong_pb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.strong_pb.Image = CType(resources.GetObject("strong_pb.Image"), System.Drawing.Image)
        Me.strong_pb.InitialImage = CType(resources.GetObject("strong_pb.InitialImage"), System.Drawing.Image)
        Me.strong_pb.Location = New System.Drawing.Point(12, 43)
        Me.strong_pb.Name = "strong_pb"
        Me.strong_pb.Size = New System.Drawing.Size(25, 20)
        Me.strong_pb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.strong_pb.TabIndex = 1
        Me.strong_pb.TabStop = False
        '
        'tornado_pb
        '
        Me.tornado_pb.BackColor = System.Drawing.Color.Transparent
        Me.tornado_pb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tornado_pb.Image = CType(My.Resources.Resources.tornadobw, System.Drawing.Image)
        Me.tornado_pb.InitialImage = CType(resources.GetObject("tornado_pb.InitialImage"), System.Drawing.Image)
        Me.tornado_pb.Location = New System.Drawing.Point(104, 66)
        Me.tornado_pb.Name = "tornado_pb"
        Me.tornado_pb.Size = New System.Drawing.Size(25, 20)
        Me.tornado_pb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.tornado_pb.TabIndex = 2
        Me.tornado_pb.TabStop = False
        '
        'severe_pb
        '
        Me.severe_pb.BackColor = System.Drawing.Color.Transparent
        Me.severe_pb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.severe_pb.Image = CType(resources.GetObject("severe_pb.Image"), System.Drawing.Image)
        Me.severe_pb.InitialImage = CType(resources.GetObject("severe_pb.InitialImage"), System.Drawing.Image)
        Me.severe_pb.Location = New System.Drawing.Point(12, 66)
        Me.severe_pb.Name = "severe_pb"
        Me.severe_pb.Size = New System.Drawing.Size(25, 20)
        Me.severe_pb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.severe_pb.TabIndex = 3
        Me.severe_pb.TabStop = False
        '
        'flood_pb
        '
        Me.flood_pb.BackColor = System.Drawing.Color.Transparent
        Me.flood_pb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.flood_pb.Image = CType(resources.GetObject("flood_pb.Image"), System.Drawing.Image)
        Me.flood_pb.InitialImage = CType(resources.GetObject("flood_pb.InitialImage"), System.Drawing.Image)
        Me.flood_pb.Location = New System.Drawing.Point(104, 20)
        Me.flood_pb.Name = "flood_pb"
        Me.flood_pb.Size = New System.Drawing.Size(25, 20)
        Me.flood_pb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.flood_pb.TabIndex = 4
        Me.flood_pb.TabStop = False
        '
        'rain_text
        '
        Me.rain_text.AutoSize = True
        Me.rain_text.BackColor = System.Drawing.Color.Transparent
        Me.rain_text.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rain_text.Location = New System.Drawing.Point(43, 26)
        Me.rain_text.Name = "rain_text"
        Me.rain_text.Size = New System.Drawing.Size(43, 14)
        Me.rain_text.TabIndex = 5
        Me.rain_text.Text = "Label1"
        '
        'strong_text
        '
        Me.strong_text.AutoSize = True
        Me.strong_text.BackColor = System.Drawing.Color.Transparent
        Me.strong_text.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.strong_text.Location = New System.Drawing.Point(43, 49)
        Me.strong_text.Name = "strong_text"
        Me.strong_text.Size = New System.Drawing.Size(43, 14)
        Me.strong_text.TabIndex = 6
        Me.strong_text.Text = "Label2"
        '
        'severe_text
        '
        Me.severe_text.AutoSize = True
        Me.severe_text.BackColor = System.Drawing.Color.Transparent
        Me.severe_text.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.severe_text.Location = New System.Drawing.Point(43, 72)
        Me.severe_text.Name = "severe_text"
        Me.severe_text.Size = New System.Drawing.Size(43, 14)
        Me.severe_text.TabIndex = 7
        Me.severe_text.Text = "Label3"
        '
        'lightning_pb
        '
        Me.lightning_pb.Image = CType(resources.GetObject("lightning_pb.Image"), System.Drawing.Image)
        Me.lightning_pb.Location = New System.Drawing.Point(193, 111)
        Me.lightning_pb.Name = "lightning_pb"
        Me.lightning_pb.Size = New System.Drawing.Size(20, 20)
        Me.lightning_pb.TabIndex = 8
        Me.lightning_pb.TabStop = False
        '
        'flood_text
        '
        Me.flood_text.AutoSize = True
        Me.flood_text.BackColor = System.Drawing.Color.Transparent
        Me.flood_text.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.flood_text.Location = New System.Drawing.Point(135, 26)
        Me.flood_text.Name = "flood_text"
        Me.flood_text.Size = New System.Drawing.Size(43, 14)
        Me.flood_text.TabIndex = 9
        Me.flood_text.Text = "Label1"
        '
        'tornado_text
        '
        Me.tornado_text.AutoSize = True
        Me.tornado_text.BackColor = System.Drawing.Color.Transparent
        Me.tornado_text.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tornado_text.Location = New System.Drawing.Point(135, 72)
        Me.tornado_text.Name = "tornado_text"
        Me.tornado_text.Size = New System.Drawing.Size(77, 14)
        Me.tornado_text.TabIndex = 10
        Me.tornado_text.Text = "tornado_text"
        '
        'storm_text_title
        '
        Me.storm_text_title.AutoSize = True
        Me.storm_text_title.BackColor = System.Drawing.Color.Transparent
        Me.storm_text_title.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.storm_text_title.Location = New System.Drawing.Point(20, 3)
        Me.storm_text_title.Name = "storm_text_title"
        Me.storm_text_title.Size = New System.Drawing.Size(181, 14)
        Me.storm_text_title.TabIndex = 11
        Me.storm_text_title.Text = "Weather Radar Toolkit - Monitor"
        '
        'severewn_pb
        '
        Me.severewn_pb.BackColor = System.Drawing.Color.Transparent
        Me.severewn_pb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.severewn_pb.Image = CType(resources.GetObject("severewn_pb.Image"), System.Drawing.Image)
        Me.severewn_pb.InitialImage = CType(resources.GetObject("severewn_pb.InitialImage"), System.Drawing.Image)
        Me.severewn_pb.Location = New System.Drawing.Point(104, 43)
        Me.severewn_pb.Name = "severewn_pb"
        Me.severewn_pb.Size = New System.Drawing.Size(25, 20)
        Me.severewn_pb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.severewn_pb.TabIndex = 12
        Me.severewn_pb.TabStop = False
        '
        'severewn_text
        '
        Me.severewn_text.AutoSize = True
        Me.severewn_text.BackColor = System.Drawing.Color.Transparent
        Me.severewn_text.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.severewn_text.Location = New System.Drawing.Point(135, 49)
        Me.severewn_text.Name = "severewn_text"
        Me.severewn_text.Size = New System.Drawing.Size(43, 14)
        Me.severewn_text.TabIndex = 13
        Me.severewn_text.Text = "Label1"
        '
        'eta_text
        '
        Me.eta_text.AutoSize = True
        Me.eta_text.BackColor = System.Drawing.Color.Transparent
        Me.eta_text.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eta_text.ForeColor = System.Drawing.Color.Violet
        Me.eta_text.Location = New System.Drawing.Point(12, 89)
        Me.eta_text.Name = "eta_text"
        Me.eta_text.Size = New System.Drawing.Size(0, 15)
        Me.eta_text.TabIndex = 14
        '
        'radar_bt
        '
        Me.radar_bt.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.radar_bt.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.radar_bt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radar_bt.Location = New System.Drawing.Point(151, 111)
        Me.radar_bt.Name = "radar_bt"
        Me.radar_bt.Size = New System.Drawing.Size(36, 20)
        Me.radar_bt.TabIndex = 15
        Me.radar_bt.Text = "A"
        Me.radar_bt.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(151, 89)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(61, 20)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "WRT"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'asof_text
        '
        Me.asof_text.AutoSize = True
        Me.asof_text.BackColor = System.Drawing.Color.Transparent
        Me.asof_text.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.asof_text.ForeColor = System.Drawing.Color.RoyalBlue
        Me.asof_text.Location = New System.Drawing.Point(12, 103)
        Me.asof_text.Name = "asof_text"
        Me.asof_text.Size = New System.Drawing.Size(32, 15)
        Me.asof_text.TabIndex = 17
        Me.asof_text.Text = "asof"
        '
        'next_text
        '
        Me.next_text.AutoSize = True
        Me.next_text.BackColor = System.Drawing.Color.Transparent
        Me.next_text.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.next_text.ForeColor = System.Drawing.Color.RoyalBlue
        Me.next_text.Location = New System.Drawing.Point(12, 117)
        Me.next_text.Name = "next_text"
        Me.next_text.Size = New System.Drawing.Size(32, 15)
        Me.next_text.TabIndex = 18
        Me.next_text.Text = "next"
        '
        'watch_text
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(215, 135)
        Me.Controls.Add(Me.next_text)
        Me.Controls.Add(Me.asof_text)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.radar_bt)
        Me.Controls.Add(Me.eta_text)
        Me.Controls.Add(Me.severewn_text)
        Me.Controls.Add(Me.severewn_pb)
        Me.Controls.Add(Me.storm_text_title)
        Me.Controls.Add(Me.tornado_text)
        Me.Controls.Add(Me.flood_text)
        Me.Controls.Add(Me.lightning_pb)
        Me.Controls.Add(Me.severe_text)
        Me.Controls.Add(Me.strong_text)
        Me.Controls.Add(Me.rain_text)
        Me.Controls.Add(Me.flood_pb)
        Me.Controls.Add(Me.severe_pb)
        Me.Controls.Add(Me.tornado_pb)
        Me.Controls.Add(Me.strong_pb)
        Me.Controls.Add(Me.rain_pb)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "watch_text"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "watch_text"
        CType(Me.rain_pb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strong_pb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tornado_pb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.severe_pb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flood_pb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lightning_pb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.severewn_pb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rain_pb As System.Windows.Forms.PictureBox
    Friend WithEvents strong_pb As System.Windows.Forms.PictureBox
    Friend WithEvents tornado_pb As System.Windows.Forms.PictureBox
    Friend WithEvents severe_pb As System.Windows.Forms.PictureBox
    Friend WithEvents flood_pb As System.Windows.Forms.PictureBox
    Friend WithEvents rain_text As System.Windows.Forms.Label
    Friend WithEvents strong_text As System.Windows.Forms.Label
    Friend WithEvents severe_text As System.Windows.Forms.Label
    Friend WithEvents lightning_pb As System.Windows.Forms.PictureBox
    Friend WithEvents flood_text As System.Windows.Forms.Label
    Friend WithEvents tornado_text As System.Windows.Forms.Label
    Friend WithEvents storm_text_title As System.Windows.Forms.Label
    Friend WithEvents severewn_pb As System.Windows.Forms.PictureBox
    Friend WithEvents severewn_text As System.Windows.Forms.Label
    Friend WithEvents eta_text As System.Windows.Forms.Label
    Friend WithEvents radar_bt As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents asof_text As System.Windows.Forms.Label
    Friend WithEvents next_text As System.Windows.Forms.Label
End Class
