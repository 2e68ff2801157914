<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutBox1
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
        Me.title_label = New System.Windows.Forms.Label()
        Me.version_label = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'title_label
        '
        Me.title_label.Location = New System.Drawing.Point(12, 12)
        Me.title_label.Name = "title_label"
        Me.title_label.Size = New System.Drawing.Size(260, 20)
        Me.title_label.TabIndex = 0
        Me.title_label.Text = "Title"
        '
        'version_label
        '
        Me.version_label.Location = New System.Drawing.Point(12, 38)
        Me.version_label.Name = "version_label"
        Me.version_label.Size = New System.Drawing.Size(260, 20)
        Me.version_label.TabIndex = 1
        Me.version_label.Text = "Version"
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(197, 66)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 2
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'AboutBox1
        '
        Me.AcceptButton = Me.OKButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 101)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.version_label)
        Me.Controls.Add(Me.title_label)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox1"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents title_label As System.Windows.Forms.Label
    Friend WithEvents version_label As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
