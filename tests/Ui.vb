Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' Runs the program's forms on one UI thread, as the program does, and reaches the main form's
''' private members the way its own code does.
''' </summary>
Public Module Ui
    Public Const Key As String = "HKEY_LOCAL_MACHINE\SOFTWARE\ElriVel Media\Radar Toolkit"
    Private host As Control

    Public Sub Run(ByVal action As Action)
        If host Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim t As New Thread(Sub()
                                    host = New Control()
                                    host.CreateControl()
                                    ready.Set()
                                    Application.Run()
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            ready.WaitOne()
        End If
        Dim failure As Exception = Nothing
        host.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            failure = ex
                        End Try
                    End Sub)
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    ''' <summary>The main form as the program reaches it: its default instance.</summary>
    Public ReadOnly Property Main As Radar.RadarForm
        Get
            Return Global.Radar.My.MyProject.Forms.RadarForm
        End Get
    End Property

    ''' <summary>The program's error and notice box, its default instance.</summary>
    Public ReadOnly Property Warn As Radar.warnbox
        Get
            Return Global.Radar.My.MyProject.Forms.warnbox
        End Get
    End Property

    ''' <summary>Saves only the defaults a start reads, then starts the main form.</summary>
    Public Sub Start(ByVal scene As String, ByVal site As Integer)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\ElriVel Media\Radar Toolkit", False)
        Registry.SetValue(Key, "Defaults Set", "T")
        Registry.SetValue(Key, "Scene", scene)
        Registry.SetValue(Key, "Radar Site", Convert.ToString(site))
        ' Home in the north-west corner of Birmingham's map, pixel (50, 50): the stand-in's storms close
        ' on a site's centre from at most 280 pixels out, so no hazard notice depends on the clock.
        Registry.SetValue(Key, "Home Latitude", "35.1014")
        Registry.SetValue(Key, "Home Longitude", "88.9143")
        Restart()
    End Sub

    ''' <summary>Shows a new main form as the program does, behind the expiry check.</summary>
    Public Sub Restart()
        Run(Sub()
                If Global.Radar.My.MyProject.Forms.m_RadarForm IsNot Nothing Then Main.Dispose()
                Main.Show()
                Application.DoEvents()
            End Sub)
    End Sub

    ''' <summary>Sends requests whose path matches a pattern to a closed port, as a server that fails
    ''' them, and the rest to the stand-in.</summary>
    Private Class Failing
        Implements Net.IWebProxy
        Private ReadOnly standIn As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Private ReadOnly pattern As String
        Public Sub New(ByVal pattern As String)
            Me.pattern = pattern
        End Sub
        Public Function GetProxy(ByVal destination As Uri) As Uri Implements Net.IWebProxy.GetProxy
            Return If(Text.RegularExpressions.Regex.IsMatch(destination.AbsolutePath, pattern), New Uri("http://127.0.0.1:9"), standIn.GetProxy(destination))
        End Function
        Public Function IsBypassed(ByVal host As Uri) As Boolean Implements Net.IWebProxy.IsBypassed
            Return False
        End Function
        Public Property Credentials As Net.ICredentials Implements Net.IWebProxy.Credentials
    End Class

    ''' <summary>Runs an action as Run does while those requests fail; it must come back, not hang.</summary>
    Public Sub RunFailing(ByVal pattern As String, ByVal action As Action)
        Dim proxy = Net.WebRequest.DefaultWebProxy
        Net.WebRequest.DefaultWebProxy = New Failing(pattern)
        Try
            Assert.True(Threading.Tasks.Task.Run(Sub() Run(action)).Wait(60000), "hangs")
        Finally
            Net.WebRequest.DefaultWebProxy = proxy
        End Try
    End Sub

    Public Function GetField(ByVal name As String) As Object
        Return GetType(Radar.RadarForm).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Main)
    End Function

    Public Sub SetField(ByVal name As String, ByVal value As Object)
        GetType(Radar.RadarForm).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Main, value)
    End Sub

    Public Function CallSub(ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(Radar.RadarForm).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(Main, args)
    End Function

    ''' <summary>A user's click on the map: the pointer's position, then the click.</summary>
    Public Sub ClickMap(ByVal x As Integer, ByVal y As Integer)
        CallSub("pb1_MouseMove", Main.RadarPictureBox, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        CallSub("pb1_Click", Main.RadarPictureBox, EventArgs.Empty)
    End Sub

    ''' <summary>Counts the pixels of a picture that are not fully transparent.</summary>
    Public Function Painted(ByVal img As Image) As Integer
        Dim bmp As New Bitmap(img)
        For x As Integer = 0 To bmp.Width - 1 Step 3
            For y As Integer = 0 To bmp.Height - 1 Step 3
                If bmp.GetPixel(x, y).A > 0 Then Painted += 1
            Next
        Next
    End Function
End Module
