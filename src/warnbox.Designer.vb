<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class warnbox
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.warn_text = New System.Windows.Forms.Label()
        Me.WarningPictureBox = New System.Windows.Forms.PictureBox()
        CType(Me.WarningPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(284, 158)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Okay"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'warn_text
        '
        Me.warn_text.Location = New System.Drawing.Point(130, 12)
        Me.warn_text.Name = "warn_text"
        Me.warn_text.Size = New System.Drawing.Size(229, 143)
        Me.warn_text.TabIndex = 1
        Me.warn_text.Text = "Label1"
        '
        'WarningPictureBox
        '
        Me.WarningPictureBox.Location = New System.Drawing.Point(12, 12)
        Me.WarningPictureBox.Name = "WarningPictureBox"
        Me.WarningPictureBox.Size = New System.Drawing.Size(100, 100)
        Me.WarningPictureBox.TabIndex = 2
        Me.WarningPictureBox.TabStop = False
        '
        'warnbox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(372, 191)
        Me.ControlBox = False
        Me.Controls.Add(Me.WarningPictureBox)
        Me.Controls.Add(Me.warn_text)
        Me.Controls.Add(Me.Button1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "warnbox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "warning"
        Me.TopMost = True
        CType(Me.WarningPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents warn_text As System.Windows.Forms.Label
    Friend WithEvents WarningPictureBox As System.Windows.Forms.PictureBox
End Class
