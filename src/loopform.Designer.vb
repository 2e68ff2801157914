<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class loopform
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
        Me.currentloop = New System.Windows.Forms.Label()
        Me.back_bt = New System.Windows.Forms.Button()
        Me.Pause = New System.Windows.Forms.Button()
        Me.fore_bt = New System.Windows.Forms.Button()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.loopnumsmall = New System.Windows.Forms.Label()
        Me.numbertoloop_tb = New System.Windows.Forms.TrackBar()
        Me.loopavail = New System.Windows.Forms.Label()
        Me.delaybar = New System.Windows.Forms.TrackBar()
        Me.delay_label = New System.Windows.Forms.Label()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numbertoloop_tb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.delaybar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'currentloop
        '
        Me.currentloop.Location = New System.Drawing.Point(12, 8)
        Me.currentloop.Name = "currentloop"
        Me.currentloop.Size = New System.Drawing.Size(226, 16)
        Me.currentloop.TabIndex = 0
        Me.currentloop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'back_bt
        '
        Me.back_bt.Location = New System.Drawing.Point(12, 30)
        Me.back_bt.Name = "back_bt"
        Me.back_bt.Size = New System.Drawing.Size(50, 23)
        Me.back_bt.TabIndex = 1
        Me.back_bt.Text = "<"
        Me.back_bt.UseVisualStyleBackColor = True
        '
        'Pause
        '
        Me.Pause.Location = New System.Drawing.Point(68, 30)
        Me.Pause.Name = "Pause"
        Me.Pause.Size = New System.Drawing.Size(114, 23)
        Me.Pause.TabIndex = 2
        Me.Pause.Text = "Pause"
        Me.Pause.UseVisualStyleBackColor = True
        '
        'fore_bt
        '
        Me.fore_bt.Location = New System.Drawing.Point(188, 30)
        Me.fore_bt.Name = "fore_bt"
        Me.fore_bt.Size = New System.Drawing.Size(50, 23)
        Me.fore_bt.TabIndex = 3
        Me.fore_bt.Text = ">"
        Me.fore_bt.UseVisualStyleBackColor = True
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(12, 62)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Minimum = 1
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(226, 45)
        Me.TrackBar1.TabIndex = 4
        Me.TrackBar1.TickFrequency = 10
        Me.TrackBar1.Value = 50
        '
        'loopnumsmall
        '
        Me.loopnumsmall.Location = New System.Drawing.Point(12, 122)
        Me.loopnumsmall.Name = "loopnumsmall"
        Me.loopnumsmall.Size = New System.Drawing.Size(22, 16)
        Me.loopnumsmall.TabIndex = 5
        Me.loopnumsmall.Text = "3"
        '
        'numbertoloop_tb
        '
        Me.numbertoloop_tb.Location = New System.Drawing.Point(34, 110)
        Me.numbertoloop_tb.Maximum = 10
        Me.numbertoloop_tb.Minimum = 3
        Me.numbertoloop_tb.Name = "numbertoloop_tb"
        Me.numbertoloop_tb.Size = New System.Drawing.Size(176, 45)
        Me.numbertoloop_tb.TabIndex = 6
        Me.numbertoloop_tb.Value = 7
        '
        'loopavail
        '
        Me.loopavail.Location = New System.Drawing.Point(212, 122)
        Me.loopavail.Name = "loopavail"
        Me.loopavail.Size = New System.Drawing.Size(26, 16)
        Me.loopavail.TabIndex = 7
        Me.loopavail.Text = "10"
        '
        'delaybar
        '
        Me.delaybar.Location = New System.Drawing.Point(12, 158)
        Me.delaybar.Maximum = 250
        Me.delaybar.Minimum = 5
        Me.delaybar.Name = "delaybar"
        Me.delaybar.Size = New System.Drawing.Size(160, 45)
        Me.delaybar.TabIndex = 8
        Me.delaybar.TickFrequency = 25
        Me.delaybar.Value = 50
        '
        'delay_label
        '
        Me.delay_label.Location = New System.Drawing.Point(176, 170)
        Me.delay_label.Name = "delay_label"
        Me.delay_label.Size = New System.Drawing.Size(62, 16)
        Me.delay_label.TabIndex = 9
        Me.delay_label.Text = "1.0 sec."
        '
        'loopform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(250, 206)
        Me.ControlBox = False
        Me.Controls.Add(Me.delay_label)
        Me.Controls.Add(Me.delaybar)
        Me.Controls.Add(Me.loopavail)
        Me.Controls.Add(Me.numbertoloop_tb)
        Me.Controls.Add(Me.loopnumsmall)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.fore_bt)
        Me.Controls.Add(Me.Pause)
        Me.Controls.Add(Me.back_bt)
        Me.Controls.Add(Me.currentloop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "loopform"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Loop Controls"
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numbertoloop_tb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.delaybar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents currentloop As System.Windows.Forms.Label
    Friend WithEvents back_bt As System.Windows.Forms.Button
    Friend WithEvents Pause As System.Windows.Forms.Button
    Friend WithEvents fore_bt As System.Windows.Forms.Button
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents loopnumsmall As System.Windows.Forms.Label
    Friend WithEvents numbertoloop_tb As System.Windows.Forms.TrackBar
    Friend WithEvents loopavail As System.Windows.Forms.Label
    Friend WithEvents delaybar As System.Windows.Forms.TrackBar
    Friend WithEvents delay_label As System.Windows.Forms.Label
End Class
