<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ToolGraphForm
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
        Me.tg_graph_title = New System.Windows.Forms.Label
        Me.tg_bottom7 = New System.Windows.Forms.Label
        Me.tg_bottom6 = New System.Windows.Forms.Label
        Me.tg_bottom5 = New System.Windows.Forms.Label
        Me.tg_bottom4 = New System.Windows.Forms.Label
        Me.tg_bottom3 = New System.Windows.Forms.Label
        Me.tg_top1 = New System.Windows.Forms.Label
        Me.tg_top2 = New System.Windows.Forms.Label
        Me.tg_top3 = New System.Windows.Forms.Label
        Me.tg_top4 = New System.Windows.Forms.Label
        Me.tg_top5 = New System.Windows.Forms.Label
        Me.tg_bottom1 = New System.Windows.Forms.Label
        Me.tg_bottom2 = New System.Windows.Forms.Label
        Me.tab1_clearlabel = New System.Windows.Forms.Label
        Me.tab1_coverage = New System.Windows.Forms.Label
        Me.tab1_coveragelabel = New System.Windows.Forms.Label
        Me.tab1_totalrain = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.tab1_totalsquaremiles = New System.Windows.Forms.Label
        Me.tab1_label4 = New System.Windows.Forms.Label
        Me.percoverage23 = New System.Windows.Forms.Label
        Me.percoverage21 = New System.Windows.Forms.Label
        Me.percoverage22 = New System.Windows.Forms.Label
        Me.percoverage20 = New System.Windows.Forms.Label
        Me.percoverage19 = New System.Windows.Forms.Label
        Me.percoverage18 = New System.Windows.Forms.Label
        Me.percoverage17 = New System.Windows.Forms.Label
        Me.percoverage16 = New System.Windows.Forms.Label
        Me.percoverage15 = New System.Windows.Forms.Label
        Me.percoverage14 = New System.Windows.Forms.Label
        Me.percoverage13 = New System.Windows.Forms.Label
        Me.percoverage12 = New System.Windows.Forms.Label
        Me.percoverage11 = New System.Windows.Forms.Label
        Me.percoverage10 = New System.Windows.Forms.Label
        Me.percoverage9 = New System.Windows.Forms.Label
        Me.percoverage2 = New System.Windows.Forms.Label
        Me.percoverage3 = New System.Windows.Forms.Label
        Me.percoverage4 = New System.Windows.Forms.Label
        Me.percoverage5 = New System.Windows.Forms.Label
        Me.percoverage6 = New System.Windows.Forms.Label
        Me.percoverage7 = New System.Windows.Forms.Label
        Me.percoverage8 = New System.Windows.Forms.Label
        Me.percoverage1 = New System.Windows.Forms.Label
        Me.tab1_clear = New System.Windows.Forms.Label
        Me.tg_totalrainper = New System.Windows.Forms.Label
        Me.GraphBar21 = New System.Windows.Forms.Label
        Me.GraphBar22 = New System.Windows.Forms.Label
        Me.GraphBar20 = New System.Windows.Forms.Label
        Me.GraphBar19 = New System.Windows.Forms.Label
        Me.GraphBar18 = New System.Windows.Forms.Label
        Me.GraphBar17 = New System.Windows.Forms.Label
        Me.GraphBar16 = New System.Windows.Forms.Label
        Me.GraphBar15 = New System.Windows.Forms.Label
        Me.GraphBar14 = New System.Windows.Forms.Label
        Me.GraphBar13 = New System.Windows.Forms.Label
        Me.GraphBar12 = New System.Windows.Forms.Label
        Me.GraphBar11 = New System.Windows.Forms.Label
        Me.GraphBar10 = New System.Windows.Forms.Label
        Me.GraphBar9 = New System.Windows.Forms.Label
        Me.GraphBar2 = New System.Windows.Forms.Label
        Me.GraphBar3 = New System.Windows.Forms.Label
        Me.GraphBar4 = New System.Windows.Forms.Label
        Me.GraphBar5 = New System.Windows.Forms.Label
        Me.GraphBar6 = New System.Windows.Forms.Label
        Me.GraphBar7 = New System.Windows.Forms.Label
        Me.GraphBar8 = New System.Windows.Forms.Label
        Me.GraphBar1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.milesbutton = New System.Windows.Forms.Button
        Me.kmbutton = New System.Windows.Forms.Button
        Me.perbutton = New System.Windows.Forms.Button
        Me.buttonback1 = New System.Windows.Forms.Label
        Me.buttonback2 = New System.Windows.Forms.Label
        Me.buttonback3 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.units = New System.Windows.Forms.Label
        Me.minimize = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'tg_graph_title
        '
        Me.tg_graph_title.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tg_graph_title.ForeColor = System.Drawing.Color.White
        Me.tg_graph_title.Location = New System.Drawing.Point(8, 21)
        Me.tg_graph_title.Name = "tg_graph_title"
        Me.tg_graph_title.Size = New System.Drawing.Size(503, 20)
        Me.tg_graph_title.TabIndex = 72
        Me.tg_graph_title.Text = "Tornadic"
        Me.tg_graph_title.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tg_bottom7
        '
        Me.tg_bottom7.BackColor = System.Drawing.Color.Black
        Me.tg_bottom7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tg_bottom7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tg_bottom7.ForeColor = System.Drawing.Color.White
        Me.tg_bottom7.Location = New System.Drawing.Point(8, 189)
        Me.tg_bottom7.Name = "tg_bottom7"
        Me.tg_bottom7.Size = New System.Drawing.Size(89, 16)
        Me.tg_bottom7.TabIndex = 172
        Me.tg_bottom7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tg_bottom6
        '
        Me.tg_bottom6.BackColor = System.Drawing.Color.Black
        Me.tg_bottom6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tg_bottom6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tg_bottom6.ForeColor = System.Drawing.Color.White
        Me.tg_bottom6.Location = New System.Drawing.Point(100, 189)
        Me.tg_bottom6.Name = "tg_bottom6"
        Me.tg_bottom6.Size = New System.Drawing.Size(66, 16)
        Me.tg_bottom6.TabIndex = 168
        Me.tg_bottom6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tg_bottom5
        '
        Me.tg_bottom5.BackColor = System.Drawing.Color.Black
        Me.tg_bottom5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tg_bottom5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tg_bottom5.ForeColor = System.Drawing.Color.White
        Me.tg_bottom5.Location = New System.Drawing.Point(169, 189)
        Me.tg_bottom5.Name = "tg_bottom5"
        Me.tg_bottom5.Size = New System.Drawing.Size(66, 16)
        Me.tg_bottom5.TabIndex = 166
        Me.tg_bottom5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tg_bottom4
        '
        Me.tg_bottom4.BackColor = System.Drawing.Color.Black
        Me.tg_bottom4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tg_bottom4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tg_bottom4.ForeColor = System.Drawing.Color.White
        Me.tg_bottom4.Location = New System.Drawing.Point(238, 189)
        Me.tg_bottom4.Name = "tg_bottom4"
        Me.tg_bottom4.Size = New System.Drawing.Size(66, 16)
        Me.tg_bottom4.TabIndex = 163
        Me.tg_bottom4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tg_bottom3
        '
        Me.tg_bottom3.BackColor = System.Drawing.Color.Black
        Me.tg_bottom3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tg_bottom3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tg_bottom3.ForeColor = System.Drawing.Color.White
        Me.tg_bottom3.Location = New System.Drawing.Point(307, 189)
        Me.tg_bottom3.Name = "tg_bottom3"
        Me.tg_bottom3.Size = New System.Drawing.Size(66, 16)
        Me.tg_bottom3.TabIndex = 160
        Me.tg_bottom3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tg_top1
        '
        Me.tg_top1.BackColor = System.Drawing.Color.DimGray
        Me.tg_top1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tg_top1.ForeColor = System.Drawing.Color.White
        Me.tg_top1.Location = New System.Drawing.Point(12, 7)
        Me.tg_top1.Name = "tg_top1"
        Me.tg_top1.Size = New System.Drawing.Size(152, 14)
        Me.tg_top1.TabIndex = 159
        Me.tg_top1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tg_top2
        '
        Me.tg_top2.BackColor = System.Drawing.Color.DimGray
        Me.tg_top2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tg_top2.ForeColor = System.Drawing.Color.White
        Me.tg_top2.Location = New System.Drawing.Point(167, 7)
        Me.tg_top2.Name = "tg_top2"
        Me.tg_top2.Size = New System.Drawing.Size(66, 14)
        Me.tg_top2.TabIndex = 158
        Me.tg_top2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tg_top3
        '
        Me.tg_top3.BackColor = System.Drawing.Color.DimGray
        Me.tg_top3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tg_top3.ForeColor = System.Drawing.Color.White
        Me.tg_top3.Location = New System.Drawing.Point(236, 7)
        Me.tg_top3.Name = "tg_top3"
        Me.tg_top3.Size = New System.Drawing.Size(66, 14)
        Me.tg_top3.TabIndex = 157
        Me.tg_top3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tg_top4
        '
        Me.tg_top4.BackColor = System.Drawing.Color.DimGray
        Me.tg_top4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tg_top4.ForeColor = System.Drawing.Color.White
        Me.tg_top4.Location = New System.Drawing.Point(305, 7)
        Me.tg_top4.Name = "tg_top4"
        Me.tg_top4.Size = New System.Drawing.Size(66, 14)
        Me.tg_top4.TabIndex = 156
        Me.tg_top4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tg_top5
        '
        Me.tg_top5.BackColor = System.Drawing.Color.DimGray
        Me.tg_top5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tg_top5.ForeColor = System.Drawing.Color.White
        Me.tg_top5.Location = New System.Drawing.Point(374, 7)
        Me.tg_top5.Name = "tg_top5"
        Me.tg_top5.Size = New System.Drawing.Size(125, 14)
        Me.tg_top5.TabIndex = 155
        Me.tg_top5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tg_bottom1
        '
        Me.tg_bottom1.BackColor = System.Drawing.Color.Black
        Me.tg_bottom1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tg_bottom1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tg_bottom1.ForeColor = System.Drawing.Color.White
        Me.tg_bottom1.Location = New System.Drawing.Point(445, 189)
        Me.tg_bottom1.Name = "tg_bottom1"
        Me.tg_bottom1.Size = New System.Drawing.Size(66, 16)
        Me.tg_bottom1.TabIndex = 154
        Me.tg_bottom1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tg_bottom2
        '
        Me.tg_bottom2.BackColor = System.Drawing.Color.Black
        Me.tg_bottom2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tg_bottom2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tg_bottom2.ForeColor = System.Drawing.Color.White
        Me.tg_bottom2.Location = New System.Drawing.Point(376, 189)
        Me.tg_bottom2.Name = "tg_bottom2"
        Me.tg_bottom2.Size = New System.Drawing.Size(66, 16)
        Me.tg_bottom2.TabIndex = 153
        Me.tg_bottom2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tab1_clearlabel
        '
        Me.tab1_clearlabel.AutoSize = True
        Me.tab1_clearlabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tab1_clearlabel.ForeColor = System.Drawing.Color.White
        Me.tab1_clearlabel.Location = New System.Drawing.Point(521, 132)
        Me.tab1_clearlabel.Name = "tab1_clearlabel"
        Me.tab1_clearlabel.Size = New System.Drawing.Size(107, 14)
        Me.tab1_clearlabel.TabIndex = 152
        Me.tab1_clearlabel.Text = "Precipitation Free:"
        '
        'tab1_coverage
        '
        Me.tab1_coverage.BackColor = System.Drawing.Color.Black
        Me.tab1_coverage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tab1_coverage.ForeColor = System.Drawing.Color.White
        Me.tab1_coverage.Location = New System.Drawing.Point(629, 190)
        Me.tab1_coverage.Name = "tab1_coverage"
        Me.tab1_coverage.Size = New System.Drawing.Size(125, 13)
        Me.tab1_coverage.TabIndex = 151
        Me.tab1_coverage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tab1_coveragelabel
        '
        Me.tab1_coveragelabel.AutoSize = True
        Me.tab1_coveragelabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tab1_coveragelabel.ForeColor = System.Drawing.Color.White
        Me.tab1_coveragelabel.Location = New System.Drawing.Point(520, 190)
        Me.tab1_coveragelabel.Name = "tab1_coveragelabel"
        Me.tab1_coveragelabel.Size = New System.Drawing.Size(84, 14)
        Me.tab1_coveragelabel.TabIndex = 150
        Me.tab1_coveragelabel.Text = "Overall Trend:"
        Me.tab1_coveragelabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tab1_coveragelabel.Visible = False
        '
        'tab1_totalrain
        '
        Me.tab1_totalrain.BackColor = System.Drawing.Color.Black
        Me.tab1_totalrain.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tab1_totalrain.ForeColor = System.Drawing.Color.White
        Me.tab1_totalrain.Location = New System.Drawing.Point(630, 95)
        Me.tab1_totalrain.Name = "tab1_totalrain"
        Me.tab1_totalrain.Size = New System.Drawing.Size(125, 13)
        Me.tab1_totalrain.TabIndex = 148
        Me.tab1_totalrain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(520, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 14)
        Me.Label3.TabIndex = 147
        Me.Label3.Text = "Total Precipitation:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tab1_totalsquaremiles
        '
        Me.tab1_totalsquaremiles.BackColor = System.Drawing.Color.Black
        Me.tab1_totalsquaremiles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tab1_totalsquaremiles.ForeColor = System.Drawing.Color.White
        Me.tab1_totalsquaremiles.Location = New System.Drawing.Point(630, 79)
        Me.tab1_totalsquaremiles.Name = "tab1_totalsquaremiles"
        Me.tab1_totalsquaremiles.Size = New System.Drawing.Size(125, 13)
        Me.tab1_totalsquaremiles.TabIndex = 146
        Me.tab1_totalsquaremiles.Text = " "
        Me.tab1_totalsquaremiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tab1_label4
        '
        Me.tab1_label4.AutoSize = True
        Me.tab1_label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tab1_label4.ForeColor = System.Drawing.Color.White
        Me.tab1_label4.Location = New System.Drawing.Point(520, 80)
        Me.tab1_label4.Name = "tab1_label4"
        Me.tab1_label4.Size = New System.Drawing.Size(92, 14)
        Me.tab1_label4.TabIndex = 145
        Me.tab1_label4.Text = "Total Map Area:"
        Me.tab1_label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'percoverage23
        '
        Me.percoverage23.BackColor = System.Drawing.Color.Black
        Me.percoverage23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.percoverage23.ForeColor = System.Drawing.Color.Turquoise
        Me.percoverage23.Location = New System.Drawing.Point(630, 150)
        Me.percoverage23.Name = "percoverage23"
        Me.percoverage23.Size = New System.Drawing.Size(125, 13)
        Me.percoverage23.TabIndex = 143
        Me.percoverage23.Text = " "
        Me.percoverage23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'percoverage21
        '
        Me.percoverage21.BackColor = System.Drawing.Color.Transparent
        Me.percoverage21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage21.ForeColor = System.Drawing.Color.White
        Me.percoverage21.Location = New System.Drawing.Point(39, 45)
        Me.percoverage21.Name = "percoverage21"
        Me.percoverage21.Size = New System.Drawing.Size(15, 110)
        Me.percoverage21.TabIndex = 142
        Me.percoverage21.Text = " "
        Me.percoverage21.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage22
        '
        Me.percoverage22.BackColor = System.Drawing.Color.Transparent
        Me.percoverage22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage22.ForeColor = System.Drawing.Color.White
        Me.percoverage22.Location = New System.Drawing.Point(16, 45)
        Me.percoverage22.Name = "percoverage22"
        Me.percoverage22.Size = New System.Drawing.Size(15, 110)
        Me.percoverage22.TabIndex = 141
        Me.percoverage22.Text = " "
        Me.percoverage22.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage20
        '
        Me.percoverage20.BackColor = System.Drawing.Color.Transparent
        Me.percoverage20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage20.ForeColor = System.Drawing.Color.White
        Me.percoverage20.Location = New System.Drawing.Point(62, 45)
        Me.percoverage20.Name = "percoverage20"
        Me.percoverage20.Size = New System.Drawing.Size(15, 110)
        Me.percoverage20.TabIndex = 140
        Me.percoverage20.Text = " "
        Me.percoverage20.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage19
        '
        Me.percoverage19.BackColor = System.Drawing.Color.Transparent
        Me.percoverage19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage19.ForeColor = System.Drawing.Color.White
        Me.percoverage19.Location = New System.Drawing.Point(85, 45)
        Me.percoverage19.Name = "percoverage19"
        Me.percoverage19.Size = New System.Drawing.Size(15, 110)
        Me.percoverage19.TabIndex = 139
        Me.percoverage19.Text = " "
        Me.percoverage19.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage18
        '
        Me.percoverage18.BackColor = System.Drawing.Color.Transparent
        Me.percoverage18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage18.ForeColor = System.Drawing.Color.White
        Me.percoverage18.Location = New System.Drawing.Point(108, 45)
        Me.percoverage18.Name = "percoverage18"
        Me.percoverage18.Size = New System.Drawing.Size(15, 110)
        Me.percoverage18.TabIndex = 138
        Me.percoverage18.Text = " "
        Me.percoverage18.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage17
        '
        Me.percoverage17.BackColor = System.Drawing.Color.Transparent
        Me.percoverage17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage17.ForeColor = System.Drawing.Color.White
        Me.percoverage17.Location = New System.Drawing.Point(131, 45)
        Me.percoverage17.Name = "percoverage17"
        Me.percoverage17.Size = New System.Drawing.Size(15, 110)
        Me.percoverage17.TabIndex = 137
        Me.percoverage17.Text = " "
        Me.percoverage17.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage16
        '
        Me.percoverage16.BackColor = System.Drawing.Color.Transparent
        Me.percoverage16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage16.ForeColor = System.Drawing.Color.White
        Me.percoverage16.Location = New System.Drawing.Point(154, 45)
        Me.percoverage16.Name = "percoverage16"
        Me.percoverage16.Size = New System.Drawing.Size(15, 110)
        Me.percoverage16.TabIndex = 136
        Me.percoverage16.Text = " "
        Me.percoverage16.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage15
        '
        Me.percoverage15.BackColor = System.Drawing.Color.Transparent
        Me.percoverage15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage15.ForeColor = System.Drawing.Color.White
        Me.percoverage15.Location = New System.Drawing.Point(177, 45)
        Me.percoverage15.Name = "percoverage15"
        Me.percoverage15.Size = New System.Drawing.Size(15, 110)
        Me.percoverage15.TabIndex = 135
        Me.percoverage15.Text = " "
        Me.percoverage15.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage14
        '
        Me.percoverage14.BackColor = System.Drawing.Color.Transparent
        Me.percoverage14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage14.ForeColor = System.Drawing.Color.White
        Me.percoverage14.Location = New System.Drawing.Point(200, 45)
        Me.percoverage14.Name = "percoverage14"
        Me.percoverage14.Size = New System.Drawing.Size(15, 110)
        Me.percoverage14.TabIndex = 134
        Me.percoverage14.Text = " "
        Me.percoverage14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage13
        '
        Me.percoverage13.BackColor = System.Drawing.Color.Transparent
        Me.percoverage13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage13.ForeColor = System.Drawing.Color.White
        Me.percoverage13.Location = New System.Drawing.Point(223, 45)
        Me.percoverage13.Name = "percoverage13"
        Me.percoverage13.Size = New System.Drawing.Size(15, 110)
        Me.percoverage13.TabIndex = 133
        Me.percoverage13.Text = " "
        Me.percoverage13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage12
        '
        Me.percoverage12.BackColor = System.Drawing.Color.Transparent
        Me.percoverage12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage12.ForeColor = System.Drawing.Color.White
        Me.percoverage12.Location = New System.Drawing.Point(246, 45)
        Me.percoverage12.Name = "percoverage12"
        Me.percoverage12.Size = New System.Drawing.Size(15, 110)
        Me.percoverage12.TabIndex = 132
        Me.percoverage12.Text = " "
        Me.percoverage12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage11
        '
        Me.percoverage11.BackColor = System.Drawing.Color.Transparent
        Me.percoverage11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage11.ForeColor = System.Drawing.Color.White
        Me.percoverage11.Location = New System.Drawing.Point(269, 45)
        Me.percoverage11.Name = "percoverage11"
        Me.percoverage11.Size = New System.Drawing.Size(15, 110)
        Me.percoverage11.TabIndex = 131
        Me.percoverage11.Text = " "
        Me.percoverage11.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage10
        '
        Me.percoverage10.BackColor = System.Drawing.Color.Transparent
        Me.percoverage10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage10.ForeColor = System.Drawing.Color.White
        Me.percoverage10.Location = New System.Drawing.Point(292, 45)
        Me.percoverage10.Name = "percoverage10"
        Me.percoverage10.Size = New System.Drawing.Size(15, 110)
        Me.percoverage10.TabIndex = 130
        Me.percoverage10.Text = " "
        Me.percoverage10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage9
        '
        Me.percoverage9.BackColor = System.Drawing.Color.Transparent
        Me.percoverage9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage9.ForeColor = System.Drawing.Color.White
        Me.percoverage9.Location = New System.Drawing.Point(315, 45)
        Me.percoverage9.Name = "percoverage9"
        Me.percoverage9.Size = New System.Drawing.Size(15, 110)
        Me.percoverage9.TabIndex = 129
        Me.percoverage9.Text = " "
        Me.percoverage9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage2
        '
        Me.percoverage2.BackColor = System.Drawing.Color.Transparent
        Me.percoverage2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage2.ForeColor = System.Drawing.Color.White
        Me.percoverage2.Location = New System.Drawing.Point(476, 45)
        Me.percoverage2.Name = "percoverage2"
        Me.percoverage2.Size = New System.Drawing.Size(15, 110)
        Me.percoverage2.TabIndex = 128
        Me.percoverage2.Text = " "
        Me.percoverage2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage3
        '
        Me.percoverage3.BackColor = System.Drawing.Color.Transparent
        Me.percoverage3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage3.ForeColor = System.Drawing.Color.White
        Me.percoverage3.Location = New System.Drawing.Point(453, 45)
        Me.percoverage3.Name = "percoverage3"
        Me.percoverage3.Size = New System.Drawing.Size(15, 110)
        Me.percoverage3.TabIndex = 127
        Me.percoverage3.Text = " "
        Me.percoverage3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage4
        '
        Me.percoverage4.BackColor = System.Drawing.Color.Transparent
        Me.percoverage4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage4.ForeColor = System.Drawing.Color.White
        Me.percoverage4.Location = New System.Drawing.Point(430, 45)
        Me.percoverage4.Name = "percoverage4"
        Me.percoverage4.Size = New System.Drawing.Size(15, 110)
        Me.percoverage4.TabIndex = 126
        Me.percoverage4.Text = " "
        Me.percoverage4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage5
        '
        Me.percoverage5.BackColor = System.Drawing.Color.Transparent
        Me.percoverage5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage5.ForeColor = System.Drawing.Color.White
        Me.percoverage5.Location = New System.Drawing.Point(407, 45)
        Me.percoverage5.Name = "percoverage5"
        Me.percoverage5.Size = New System.Drawing.Size(15, 110)
        Me.percoverage5.TabIndex = 125
        Me.percoverage5.Text = " "
        Me.percoverage5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage6
        '
        Me.percoverage6.BackColor = System.Drawing.Color.Transparent
        Me.percoverage6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage6.ForeColor = System.Drawing.Color.White
        Me.percoverage6.Location = New System.Drawing.Point(384, 45)
        Me.percoverage6.Name = "percoverage6"
        Me.percoverage6.Size = New System.Drawing.Size(15, 110)
        Me.percoverage6.TabIndex = 124
        Me.percoverage6.Text = " "
        Me.percoverage6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage7
        '
        Me.percoverage7.BackColor = System.Drawing.Color.Transparent
        Me.percoverage7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage7.ForeColor = System.Drawing.Color.White
        Me.percoverage7.Location = New System.Drawing.Point(361, 45)
        Me.percoverage7.Name = "percoverage7"
        Me.percoverage7.Size = New System.Drawing.Size(15, 110)
        Me.percoverage7.TabIndex = 123
        Me.percoverage7.Text = " "
        Me.percoverage7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage8
        '
        Me.percoverage8.BackColor = System.Drawing.Color.Transparent
        Me.percoverage8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage8.ForeColor = System.Drawing.Color.White
        Me.percoverage8.Location = New System.Drawing.Point(338, 45)
        Me.percoverage8.Name = "percoverage8"
        Me.percoverage8.Size = New System.Drawing.Size(15, 110)
        Me.percoverage8.TabIndex = 122
        Me.percoverage8.Text = " "
        Me.percoverage8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'percoverage1
        '
        Me.percoverage1.BackColor = System.Drawing.Color.Transparent
        Me.percoverage1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percoverage1.ForeColor = System.Drawing.Color.White
        Me.percoverage1.Location = New System.Drawing.Point(499, 45)
        Me.percoverage1.Name = "percoverage1"
        Me.percoverage1.Size = New System.Drawing.Size(15, 110)
        Me.percoverage1.TabIndex = 121
        Me.percoverage1.Text = " "
        Me.percoverage1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'tab1_clear
        '
        Me.tab1_clear.BackColor = System.Drawing.Color.Black
        Me.tab1_clear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tab1_clear.ForeColor = System.Drawing.Color.White
        Me.tab1_clear.Location = New System.Drawing.Point(630, 133)
        Me.tab1_clear.Name = "tab1_clear"
        Me.tab1_clear.Size = New System.Drawing.Size(125, 13)
        Me.tab1_clear.TabIndex = 118
        Me.tab1_clear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tg_totalrainper
        '
        Me.tg_totalrainper.BackColor = System.Drawing.Color.Black
        Me.tg_totalrainper.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tg_totalrainper.ForeColor = System.Drawing.Color.Turquoise
        Me.tg_totalrainper.Location = New System.Drawing.Point(630, 113)
        Me.tg_totalrainper.Name = "tg_totalrainper"
        Me.tg_totalrainper.Size = New System.Drawing.Size(125, 13)
        Me.tg_totalrainper.TabIndex = 176
        Me.tg_totalrainper.Text = " "
        Me.tg_totalrainper.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GraphBar21
        '
        Me.GraphBar21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar21.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar21.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar21.ForeColor = System.Drawing.Color.Black
        Me.GraphBar21.Location = New System.Drawing.Point(31, -149)
        Me.GraphBar21.Name = "b21"
        Me.GraphBar21.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar21.TabIndex = 198
        Me.GraphBar21.Text = " "
        Me.GraphBar21.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar22
        '
        Me.GraphBar22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar22.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar22.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar22.ForeColor = System.Drawing.Color.Black
        Me.GraphBar22.Location = New System.Drawing.Point(8, -149)
        Me.GraphBar22.Name = "b22"
        Me.GraphBar22.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar22.TabIndex = 197
        Me.GraphBar22.Text = " "
        Me.GraphBar22.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar20
        '
        Me.GraphBar20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar20.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar20.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar20.ForeColor = System.Drawing.Color.Black
        Me.GraphBar20.Location = New System.Drawing.Point(54, -149)
        Me.GraphBar20.Name = "b20"
        Me.GraphBar20.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar20.TabIndex = 196
        Me.GraphBar20.Text = " "
        Me.GraphBar20.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar19
        '
        Me.GraphBar19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar19.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar19.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar19.ForeColor = System.Drawing.Color.Black
        Me.GraphBar19.Location = New System.Drawing.Point(77, -149)
        Me.GraphBar19.Name = "b19"
        Me.GraphBar19.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar19.TabIndex = 195
        Me.GraphBar19.Text = " "
        Me.GraphBar19.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar18
        '
        Me.GraphBar18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar18.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar18.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar18.ForeColor = System.Drawing.Color.Black
        Me.GraphBar18.Location = New System.Drawing.Point(100, -149)
        Me.GraphBar18.Name = "b18"
        Me.GraphBar18.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar18.TabIndex = 194
        Me.GraphBar18.Text = " "
        Me.GraphBar18.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar17
        '
        Me.GraphBar17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar17.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar17.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar17.ForeColor = System.Drawing.Color.Black
        Me.GraphBar17.Location = New System.Drawing.Point(123, -149)
        Me.GraphBar17.Name = "b17"
        Me.GraphBar17.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar17.TabIndex = 193
        Me.GraphBar17.Text = " "
        Me.GraphBar17.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar16
        '
        Me.GraphBar16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar16.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar16.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar16.ForeColor = System.Drawing.Color.Black
        Me.GraphBar16.Location = New System.Drawing.Point(146, -149)
        Me.GraphBar16.Name = "b16"
        Me.GraphBar16.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar16.TabIndex = 192
        Me.GraphBar16.Text = " "
        Me.GraphBar16.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar15
        '
        Me.GraphBar15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar15.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar15.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar15.ForeColor = System.Drawing.Color.Black
        Me.GraphBar15.Location = New System.Drawing.Point(169, -149)
        Me.GraphBar15.Name = "b15"
        Me.GraphBar15.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar15.TabIndex = 191
        Me.GraphBar15.Text = " "
        Me.GraphBar15.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar14
        '
        Me.GraphBar14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar14.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar14.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar14.ForeColor = System.Drawing.Color.Black
        Me.GraphBar14.Location = New System.Drawing.Point(192, -149)
        Me.GraphBar14.Name = "b14"
        Me.GraphBar14.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar14.TabIndex = 190
        Me.GraphBar14.Text = " "
        Me.GraphBar14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar13
        '
        Me.GraphBar13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar13.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar13.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar13.ForeColor = System.Drawing.Color.Black
        Me.GraphBar13.Location = New System.Drawing.Point(215, -149)
        Me.GraphBar13.Name = "b13"
        Me.GraphBar13.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar13.TabIndex = 189
        Me.GraphBar13.Text = " "
        Me.GraphBar13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar12
        '
        Me.GraphBar12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar12.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar12.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar12.ForeColor = System.Drawing.Color.Black
        Me.GraphBar12.Location = New System.Drawing.Point(238, -149)
        Me.GraphBar12.Name = "b12"
        Me.GraphBar12.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar12.TabIndex = 188
        Me.GraphBar12.Text = " "
        Me.GraphBar12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar11
        '
        Me.GraphBar11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar11.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar11.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar11.ForeColor = System.Drawing.Color.Black
        Me.GraphBar11.Location = New System.Drawing.Point(261, -149)
        Me.GraphBar11.Name = "b11"
        Me.GraphBar11.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar11.TabIndex = 187
        Me.GraphBar11.Text = " "
        Me.GraphBar11.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar10
        '
        Me.GraphBar10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar10.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar10.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar10.ForeColor = System.Drawing.Color.Black
        Me.GraphBar10.Location = New System.Drawing.Point(284, -149)
        Me.GraphBar10.Name = "b10"
        Me.GraphBar10.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar10.TabIndex = 186
        Me.GraphBar10.Text = " "
        Me.GraphBar10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar9
        '
        Me.GraphBar9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar9.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar9.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar9.ForeColor = System.Drawing.Color.Black
        Me.GraphBar9.Location = New System.Drawing.Point(307, -149)
        Me.GraphBar9.Name = "b9"
        Me.GraphBar9.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar9.TabIndex = 185
        Me.GraphBar9.Text = " "
        Me.GraphBar9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar2
        '
        Me.GraphBar2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar2.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar2.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar2.ForeColor = System.Drawing.Color.Black
        Me.GraphBar2.Location = New System.Drawing.Point(468, -149)
        Me.GraphBar2.Name = "b2"
        Me.GraphBar2.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar2.TabIndex = 184
        Me.GraphBar2.Text = " "
        Me.GraphBar2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar3
        '
        Me.GraphBar3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar3.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar3.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar3.ForeColor = System.Drawing.Color.Black
        Me.GraphBar3.Location = New System.Drawing.Point(445, -149)
        Me.GraphBar3.Name = "b3"
        Me.GraphBar3.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar3.TabIndex = 183
        Me.GraphBar3.Text = " "
        Me.GraphBar3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar4
        '
        Me.GraphBar4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar4.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar4.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar4.ForeColor = System.Drawing.Color.Black
        Me.GraphBar4.Location = New System.Drawing.Point(422, -149)
        Me.GraphBar4.Name = "b4"
        Me.GraphBar4.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar4.TabIndex = 182
        Me.GraphBar4.Text = " "
        Me.GraphBar4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar5
        '
        Me.GraphBar5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar5.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar5.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar5.ForeColor = System.Drawing.Color.Black
        Me.GraphBar5.Location = New System.Drawing.Point(399, -149)
        Me.GraphBar5.Name = "b5"
        Me.GraphBar5.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar5.TabIndex = 181
        Me.GraphBar5.Text = " "
        Me.GraphBar5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar6
        '
        Me.GraphBar6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar6.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar6.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar6.ForeColor = System.Drawing.Color.Black
        Me.GraphBar6.Location = New System.Drawing.Point(376, -149)
        Me.GraphBar6.Name = "b6"
        Me.GraphBar6.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar6.TabIndex = 180
        Me.GraphBar6.Text = " "
        Me.GraphBar6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar7
        '
        Me.GraphBar7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar7.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar7.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar7.ForeColor = System.Drawing.Color.Black
        Me.GraphBar7.Location = New System.Drawing.Point(353, -149)
        Me.GraphBar7.Name = "b7"
        Me.GraphBar7.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar7.TabIndex = 179
        Me.GraphBar7.Text = " "
        Me.GraphBar7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar8
        '
        Me.GraphBar8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar8.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar8.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar8.ForeColor = System.Drawing.Color.Black
        Me.GraphBar8.Location = New System.Drawing.Point(330, -149)
        Me.GraphBar8.Name = "b8"
        Me.GraphBar8.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar8.TabIndex = 178
        Me.GraphBar8.Text = " "
        Me.GraphBar8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GraphBar1
        '
        Me.GraphBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GraphBar1.BackColor = System.Drawing.Color.DarkGray
        Me.GraphBar1.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBar1.ForeColor = System.Drawing.Color.Black
        Me.GraphBar1.Location = New System.Drawing.Point(491, -149)
        Me.GraphBar1.Name = "b1"
        Me.GraphBar1.Size = New System.Drawing.Size(20, 110)
        Me.GraphBar1.TabIndex = 177
        Me.GraphBar1.Text = " "
        Me.GraphBar1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(509, 10)
        Me.Label1.TabIndex = 199
        Me.Label1.Text = "Label1"
        '
        'milesbutton
        '
        Me.milesbutton.BackColor = System.Drawing.Color.White
        Me.milesbutton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.milesbutton.Location = New System.Drawing.Point(523, 13)
        Me.milesbutton.Name = "milesbutton"
        Me.milesbutton.Size = New System.Drawing.Size(75, 23)
        Me.milesbutton.TabIndex = 200
        Me.milesbutton.Text = "Miles"
        Me.milesbutton.UseVisualStyleBackColor = False
        '
        'kmbutton
        '
        Me.kmbutton.BackColor = System.Drawing.Color.White
        Me.kmbutton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.kmbutton.Location = New System.Drawing.Point(605, 13)
        Me.kmbutton.Name = "kmbutton"
        Me.kmbutton.Size = New System.Drawing.Size(75, 23)
        Me.kmbutton.TabIndex = 201
        Me.kmbutton.Text = "Kilometers"
        Me.kmbutton.UseVisualStyleBackColor = False
        '
        'perbutton
        '
        Me.perbutton.BackColor = System.Drawing.Color.White
        Me.perbutton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.perbutton.Location = New System.Drawing.Point(687, 13)
        Me.perbutton.Name = "perbutton"
        Me.perbutton.Size = New System.Drawing.Size(75, 23)
        Me.perbutton.TabIndex = 202
        Me.perbutton.Text = "Percentage"
        Me.perbutton.UseVisualStyleBackColor = False
        '
        'buttonback1
        '
        Me.buttonback1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.buttonback1.Location = New System.Drawing.Point(521, 11)
        Me.buttonback1.Name = "buttonback1"
        Me.buttonback1.Size = New System.Drawing.Size(79, 27)
        Me.buttonback1.TabIndex = 203
        '
        'buttonback2
        '
        Me.buttonback2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.buttonback2.Location = New System.Drawing.Point(604, 11)
        Me.buttonback2.Name = "buttonback2"
        Me.buttonback2.Size = New System.Drawing.Size(79, 27)
        Me.buttonback2.TabIndex = 204
        '
        'buttonback3
        '
        Me.buttonback3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.buttonback3.Location = New System.Drawing.Point(685, 11)
        Me.buttonback3.Name = "buttonback3"
        Me.buttonback3.Size = New System.Drawing.Size(79, 27)
        Me.buttonback3.TabIndex = 205
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(687, 45)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 206
        Me.Button1.Text = "Exit"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'units
        '
        Me.units.AutoSize = True
        Me.units.BackColor = System.Drawing.Color.Black
        Me.units.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.units.ForeColor = System.Drawing.Color.White
        Me.units.Location = New System.Drawing.Point(515, 173)
        Me.units.Name = "units"
        Me.units.Size = New System.Drawing.Size(35, 14)
        Me.units.TabIndex = 207
        Me.units.Text = "units"
        '
        'minimize
        '
        Me.minimize.BackColor = System.Drawing.Color.White
        Me.minimize.Location = New System.Drawing.Point(606, 45)
        Me.minimize.Name = "minimize"
        Me.minimize.Size = New System.Drawing.Size(75, 23)
        Me.minimize.TabIndex = 208
        Me.minimize.Text = "Minimize"
        Me.minimize.UseVisualStyleBackColor = False
        '
        'ToolGraphForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(762, 210)
        Me.ControlBox = False
        Me.Controls.Add(Me.minimize)
        Me.Controls.Add(Me.units)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.perbutton)
        Me.Controls.Add(Me.kmbutton)
        Me.Controls.Add(Me.milesbutton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tg_totalrainper)
        Me.Controls.Add(Me.tg_bottom7)
        Me.Controls.Add(Me.tg_bottom6)
        Me.Controls.Add(Me.tg_bottom5)
        Me.Controls.Add(Me.tg_bottom4)
        Me.Controls.Add(Me.tg_bottom3)
        Me.Controls.Add(Me.tg_top1)
        Me.Controls.Add(Me.tg_top2)
        Me.Controls.Add(Me.tg_top3)
        Me.Controls.Add(Me.tg_top4)
        Me.Controls.Add(Me.tg_top5)
        Me.Controls.Add(Me.tg_bottom1)
        Me.Controls.Add(Me.tg_bottom2)
        Me.Controls.Add(Me.tab1_clearlabel)
        Me.Controls.Add(Me.tab1_coverage)
        Me.Controls.Add(Me.tab1_coveragelabel)
        Me.Controls.Add(Me.tab1_totalrain)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tab1_totalsquaremiles)
        Me.Controls.Add(Me.tab1_label4)
        Me.Controls.Add(Me.percoverage23)
        Me.Controls.Add(Me.tab1_clear)
        Me.Controls.Add(Me.tg_graph_title)
        Me.Controls.Add(Me.percoverage21)
        Me.Controls.Add(Me.percoverage22)
        Me.Controls.Add(Me.percoverage20)
        Me.Controls.Add(Me.percoverage19)
        Me.Controls.Add(Me.percoverage18)
        Me.Controls.Add(Me.percoverage17)
        Me.Controls.Add(Me.percoverage16)
        Me.Controls.Add(Me.percoverage15)
        Me.Controls.Add(Me.percoverage14)
        Me.Controls.Add(Me.percoverage13)
        Me.Controls.Add(Me.percoverage12)
        Me.Controls.Add(Me.percoverage11)
        Me.Controls.Add(Me.percoverage10)
        Me.Controls.Add(Me.percoverage9)
        Me.Controls.Add(Me.percoverage2)
        Me.Controls.Add(Me.percoverage3)
        Me.Controls.Add(Me.percoverage4)
        Me.Controls.Add(Me.percoverage5)
        Me.Controls.Add(Me.percoverage6)
        Me.Controls.Add(Me.percoverage7)
        Me.Controls.Add(Me.percoverage8)
        Me.Controls.Add(Me.percoverage1)
        Me.Controls.Add(Me.GraphBar21)
        Me.Controls.Add(Me.GraphBar22)
        Me.Controls.Add(Me.GraphBar20)
        Me.Controls.Add(Me.GraphBar19)
        Me.Controls.Add(Me.GraphBar18)
        Me.Controls.Add(Me.GraphBar17)
        Me.Controls.Add(Me.GraphBar16)
        Me.Controls.Add(Me.GraphBar15)
        Me.Controls.Add(Me.GraphBar14)
        Me.Controls.Add(Me.GraphBar13)
        Me.Controls.Add(Me.GraphBar12)
        Me.Controls.Add(Me.GraphBar11)
        Me.Controls.Add(Me.GraphBar10)
        Me.Controls.Add(Me.GraphBar9)
        Me.Controls.Add(Me.GraphBar2)
        Me.Controls.Add(Me.GraphBar3)
        Me.Controls.Add(Me.GraphBar4)
        Me.Controls.Add(Me.GraphBar5)
        Me.Controls.Add(Me.GraphBar6)
        Me.Controls.Add(Me.GraphBar7)
        Me.Controls.Add(Me.GraphBar8)
        Me.Controls.Add(Me.GraphBar1)
        Me.Controls.Add(Me.buttonback1)
        Me.Controls.Add(Me.buttonback3)
        Me.Controls.Add(Me.buttonback2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "tg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "tool_graph"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tg_graph_title As System.Windows.Forms.Label
    Friend WithEvents tg_bottom7 As System.Windows.Forms.Label
    Friend WithEvents tg_bottom6 As System.Windows.Forms.Label
    Friend WithEvents tg_bottom5 As System.Windows.Forms.Label
    Friend WithEvents tg_bottom4 As System.Windows.Forms.Label
    Friend WithEvents tg_bottom3 As System.Windows.Forms.Label
    Friend WithEvents tg_top1 As System.Windows.Forms.Label
    Friend WithEvents tg_top2 As System.Windows.Forms.Label
    Friend WithEvents tg_top3 As System.Windows.Forms.Label
    Friend WithEvents tg_top4 As System.Windows.Forms.Label
    Friend WithEvents tg_top5 As System.Windows.Forms.Label
    Friend WithEvents tg_bottom1 As System.Windows.Forms.Label
    Friend WithEvents tg_bottom2 As System.Windows.Forms.Label
    Friend WithEvents tab1_clearlabel As System.Windows.Forms.Label
    Friend WithEvents tab1_coverage As System.Windows.Forms.Label
    Friend WithEvents tab1_coveragelabel As System.Windows.Forms.Label
    Friend WithEvents tab1_totalrain As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tab1_totalsquaremiles As System.Windows.Forms.Label
    Friend WithEvents tab1_label4 As System.Windows.Forms.Label
    Friend WithEvents percoverage23 As System.Windows.Forms.Label
    Friend WithEvents percoverage21 As System.Windows.Forms.Label
    Friend WithEvents percoverage22 As System.Windows.Forms.Label
    Friend WithEvents percoverage20 As System.Windows.Forms.Label
    Friend WithEvents percoverage19 As System.Windows.Forms.Label
    Friend WithEvents percoverage18 As System.Windows.Forms.Label
    Friend WithEvents percoverage17 As System.Windows.Forms.Label
    Friend WithEvents percoverage16 As System.Windows.Forms.Label
    Friend WithEvents percoverage15 As System.Windows.Forms.Label
    Friend WithEvents percoverage14 As System.Windows.Forms.Label
    Friend WithEvents percoverage13 As System.Windows.Forms.Label
    Friend WithEvents percoverage12 As System.Windows.Forms.Label
    Friend WithEvents percoverage11 As System.Windows.Forms.Label
    Friend WithEvents percoverage10 As System.Windows.Forms.Label
    Friend WithEvents percoverage9 As System.Windows.Forms.Label
    Friend WithEvents percoverage2 As System.Windows.Forms.Label
    Friend WithEvents percoverage3 As System.Windows.Forms.Label
    Friend WithEvents percoverage4 As System.Windows.Forms.Label
    Friend WithEvents percoverage5 As System.Windows.Forms.Label
    Friend WithEvents percoverage6 As System.Windows.Forms.Label
    Friend WithEvents percoverage7 As System.Windows.Forms.Label
    Friend WithEvents percoverage8 As System.Windows.Forms.Label
    Friend WithEvents percoverage1 As System.Windows.Forms.Label
    Friend WithEvents tab1_clear As System.Windows.Forms.Label
    Friend WithEvents tg_totalrainper As System.Windows.Forms.Label
    Friend WithEvents GraphBar21 As System.Windows.Forms.Label
    Friend WithEvents GraphBar22 As System.Windows.Forms.Label
    Friend WithEvents GraphBar20 As System.Windows.Forms.Label
    Friend WithEvents GraphBar19 As System.Windows.Forms.Label
    Friend WithEvents GraphBar18 As System.Windows.Forms.Label
    Friend WithEvents GraphBar17 As System.Windows.Forms.Label
    Friend WithEvents GraphBar16 As System.Windows.Forms.Label
    Friend WithEvents GraphBar15 As System.Windows.Forms.Label
    Friend WithEvents GraphBar14 As System.Windows.Forms.Label
    Friend WithEvents GraphBar13 As System.Windows.Forms.Label
    Friend WithEvents GraphBar12 As System.Windows.Forms.Label
    Friend WithEvents GraphBar11 As System.Windows.Forms.Label
    Friend WithEvents GraphBar10 As System.Windows.Forms.Label
    Friend WithEvents GraphBar9 As System.Windows.Forms.Label
    Friend WithEvents GraphBar2 As System.Windows.Forms.Label
    Friend WithEvents GraphBar3 As System.Windows.Forms.Label
    Friend WithEvents GraphBar4 As System.Windows.Forms.Label
    Friend WithEvents GraphBar5 As System.Windows.Forms.Label
    Friend WithEvents GraphBar6 As System.Windows.Forms.Label
    Friend WithEvents GraphBar7 As System.Windows.Forms.Label
    Friend WithEvents GraphBar8 As System.Windows.Forms.Label
    Friend WithEvents GraphBar1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents milesbutton As System.Windows.Forms.Button
    Friend WithEvents kmbutton As System.Windows.Forms.Button
    Friend WithEvents perbutton As System.Windows.Forms.Button
    Friend WithEvents buttonback1 As System.Windows.Forms.Label
    Friend WithEvents buttonback2 As System.Windows.Forms.Label
    Friend WithEvents buttonback3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents units As System.Windows.Forms.Label
    Friend WithEvents minimize As System.Windows.Forms.Button
End Class
