<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class range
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
        Me.rg_pb = New System.Windows.Forms.PictureBox()
        Me.range2 = New System.Windows.Forms.Label()
        Me.range3 = New System.Windows.Forms.Label()
        Me.range4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.storm_distance = New System.Windows.Forms.Label()
        Me.heavy_distance = New System.Windows.Forms.Label()
        Me.rain_distance = New System.Windows.Forms.Label()
        Me.rg_linesize = New System.Windows.Forms.Label()
        CType(Me.rg_pb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rg_pb
        '
        Me.rg_pb.Location = New System.Drawing.Point(0, 0)
        Me.rg_pb.Name = "rg_pb"
        Me.rg_pb.Size = New System.Drawing.Size(700, 163)
        Me.rg_pb.TabIndex = 0
        Me.rg_pb.TabStop = False
        '
        'range2
        '
        Me.range2.AutoSize = True
        Me.range2.Location = New System.Drawing.Point(218, 163)
        Me.range2.Name = "range2"
        Me.range2.Size = New System.Drawing.Size(54, 13)
        Me.range2.TabIndex = 1
        Me.range2.Text = "| 50 Miles"
        '
        'range3
        '
        Me.range3.AutoSize = True
        Me.range3.Location = New System.Drawing.Point(418, 163)
        Me.range3.Name = "range3"
        Me.range3.Size = New System.Drawing.Size(60, 13)
        Me.range3.TabIndex = 2
        Me.range3.Text = "| 100 Miles"
        '
        'range4
        '
        Me.range4.AutoSize = True
        Me.range4.Location = New System.Drawing.Point(618, 163)
        Me.range4.Name = "range4"
        Me.range4.Size = New System.Drawing.Size(60, 13)
        Me.range4.TabIndex = 3
        Me.range4.Text = "| 150 Miles"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 190)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Closest Storms:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 210)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Closest Heavy Rain:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 230)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Closest Rain:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(418, 190)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Each Line:"
        '
        'storm_distance
        '
        Me.storm_distance.AutoSize = True
        Me.storm_distance.BackColor = System.Drawing.Color.Black
        Me.storm_distance.Location = New System.Drawing.Point(140, 190)
        Me.storm_distance.Name = "storm_distance"
        Me.storm_distance.Size = New System.Drawing.Size(0, 13)
        Me.storm_distance.TabIndex = 8
        '
        'heavy_distance
        '
        Me.heavy_distance.AutoSize = True
        Me.heavy_distance.BackColor = System.Drawing.Color.Black
        Me.heavy_distance.Location = New System.Drawing.Point(140, 210)
        Me.heavy_distance.Name = "heavy_distance"
        Me.heavy_distance.Size = New System.Drawing.Size(0, 13)
        Me.heavy_distance.TabIndex = 9
        '
        'rain_distance
        '
        Me.rain_distance.AutoSize = True
        Me.rain_distance.BackColor = System.Drawing.Color.Black
        Me.rain_distance.Location = New System.Drawing.Point(140, 230)
        Me.rain_distance.Name = "rain_distance"
        Me.rain_distance.Size = New System.Drawing.Size(0, 13)
        Me.rain_distance.TabIndex = 10
        '
        'rg_linesize
        '
        Me.rg_linesize.AutoSize = True
        Me.rg_linesize.Location = New System.Drawing.Point(500, 190)
        Me.rg_linesize.Name = "rg_linesize"
        Me.rg_linesize.Size = New System.Drawing.Size(0, 13)
        Me.rg_linesize.TabIndex = 11
        '
        'range
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(700, 250)
        Me.Controls.Add(Me.rg_linesize)
        Me.Controls.Add(Me.rain_distance)
        Me.Controls.Add(Me.heavy_distance)
        Me.Controls.Add(Me.storm_distance)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.range4)
        Me.Controls.Add(Me.range3)
        Me.Controls.Add(Me.range2)
        Me.Controls.Add(Me.rg_pb)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "range"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Precipitation Range"
        Me.TopMost = True
        CType(Me.rg_pb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rg_pb As System.Windows.Forms.PictureBox
    Friend WithEvents range2 As System.Windows.Forms.Label
    Friend WithEvents range3 As System.Windows.Forms.Label
    Friend WithEvents range4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents storm_distance As System.Windows.Forms.Label
    Friend WithEvents heavy_distance As System.Windows.Forms.Label
    Friend WithEvents rain_distance As System.Windows.Forms.Label
    Friend WithEvents rg_linesize As System.Windows.Forms.Label
End Class
