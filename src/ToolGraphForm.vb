' Lets the user pick one of three display modes (miles, km or per), marks the picked one and tells
' listeners through an event. Each click handler sets its own button Flat and its backing control
' Fixed3D, and resets the other two, so exactly one mode looks selected. Other handlers hide or
' minimize the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Partial Class ToolGraphForm
    Inherits System.Windows.Forms.Form

    Public Event MilesSelected()
    Public Event KmSelected()
    Public Event PerSelected()

    ''' <summary>
    ''' The selected look is set before the event is raised, so handlers already see the buttons in
    ''' their new state.
    ''' </summary>
    Private Sub milesbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles milesbutton.Click
        buttonback1.BorderStyle = BorderStyle.Fixed3D
        buttonback2.BorderStyle = BorderStyle.None
        buttonback3.BorderStyle = BorderStyle.None
        milesbutton.FlatStyle = FlatStyle.Flat
        kmbutton.FlatStyle = FlatStyle.Standard
        perbutton.FlatStyle = FlatStyle.Standard
        RaiseEvent MilesSelected()
    End Sub

    Private Sub kmbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kmbutton.Click
        buttonback1.BorderStyle = BorderStyle.None
        buttonback2.BorderStyle = BorderStyle.Fixed3D
        buttonback3.BorderStyle = BorderStyle.None
        milesbutton.FlatStyle = FlatStyle.Standard
        kmbutton.FlatStyle = FlatStyle.Flat
        perbutton.FlatStyle = FlatStyle.Standard
        RaiseEvent KmSelected()
    End Sub

    Private Sub perbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles perbutton.Click
        buttonback1.BorderStyle = BorderStyle.None
        buttonback2.BorderStyle = BorderStyle.None
        buttonback3.BorderStyle = BorderStyle.Fixed3D
        milesbutton.FlatStyle = FlatStyle.Standard
        kmbutton.FlatStyle = FlatStyle.Standard
        perbutton.FlatStyle = FlatStyle.Flat
        RaiseEvent PerSelected()
    End Sub

    ''' <summary>
    ''' Hide keeps the form instance and its selection for the next Show. Then sub1 and sub2 on
    ''' RadarForm's default instance are reset to LightSteelBlue.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Hide()
        RadarForm.sub1.BackColor = Color.LightSteelBlue
        RadarForm.sub2.BackColor = Color.LightSteelBlue
    End Sub

    Private Sub minimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles minimize.Click
        Me.WindowState = FormWindowState.Minimized
        ' Showing the form in the taskbar gives the minimized window a way back.
        Me.ShowInTaskbar = True
    End Sub
End Class
