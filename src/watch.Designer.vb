<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class watch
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
        Me.WatchPictureBox = New System.Windows.Forms.PictureBox()
        CType(Me.WatchPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WatchPictureBox
        '
        Me.WatchPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WatchPictureBox.Location = New System.Drawing.Point(106, 71)
        Me.WatchPictureBox.Name = "WatchPictureBox"
        Me.WatchPictureBox.Size = New System.Drawing.Size(90, 83)
        Me.WatchPictureBox.TabIndex = 0
        Me.WatchPictureBox.TabStop = False
        '
        'watch
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(192, 150)
        Me.ControlBox = False
        Me.Controls.Add(Me.WatchPictureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "watch"
        Me.Opacity = 0.9R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "watch"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.White
        CType(Me.WatchPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WatchPictureBox As System.Windows.Forms.PictureBox
End Class
