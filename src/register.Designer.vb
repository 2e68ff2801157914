<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class register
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
        Me.reg_fname_tb = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.reg_lname_tb = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.reg_email_tb = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.reg_code_tb = New System.Windows.Forms.TextBox()
        Me.reg_save_bt = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "First Name"
        '
        'reg_fname_tb
        '
        Me.reg_fname_tb.Location = New System.Drawing.Point(90, 12)
        Me.reg_fname_tb.Name = "reg_fname_tb"
        Me.reg_fname_tb.Size = New System.Drawing.Size(200, 20)
        Me.reg_fname_tb.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Last Name"
        '
        'reg_lname_tb
        '
        Me.reg_lname_tb.Location = New System.Drawing.Point(90, 38)
        Me.reg_lname_tb.Name = "reg_lname_tb"
        Me.reg_lname_tb.Size = New System.Drawing.Size(200, 20)
        Me.reg_lname_tb.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Email"
        '
        'reg_email_tb
        '
        Me.reg_email_tb.Location = New System.Drawing.Point(90, 64)
        Me.reg_email_tb.Name = "reg_email_tb"
        Me.reg_email_tb.Size = New System.Drawing.Size(200, 20)
        Me.reg_email_tb.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Code"
        '
        'reg_code_tb
        '
        Me.reg_code_tb.Location = New System.Drawing.Point(90, 90)
        Me.reg_code_tb.Name = "reg_code_tb"
        Me.reg_code_tb.Size = New System.Drawing.Size(200, 20)
        Me.reg_code_tb.TabIndex = 7
        '
        'reg_save_bt
        '
        Me.reg_save_bt.Location = New System.Drawing.Point(215, 120)
        Me.reg_save_bt.Name = "reg_save_bt"
        Me.reg_save_bt.Size = New System.Drawing.Size(75, 23)
        Me.reg_save_bt.TabIndex = 8
        Me.reg_save_bt.Text = "Save"
        Me.reg_save_bt.UseVisualStyleBackColor = True
        '
        'register
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(304, 155)
        Me.Controls.Add(Me.reg_save_bt)
        Me.Controls.Add(Me.reg_code_tb)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.reg_email_tb)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.reg_lname_tb)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.reg_fname_tb)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "register"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Register"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents reg_fname_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents reg_lname_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents reg_email_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents reg_code_tb As System.Windows.Forms.TextBox
    Friend WithEvents reg_save_bt As System.Windows.Forms.Button
End Class
