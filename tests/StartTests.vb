Imports Microsoft.Win32

Public Class StartTests

    <Fact>
    Public Sub Start_opens_the_national_scene_with_the_mosaic()
        ' The national scene must start with latest_Small.gif on disk, drawn into RadarPictureBox
        ' with a positive Painted count.
        Start("national", 0)
        Run(Sub()
                Assert.Equal("national", GetField("scene"))
                Assert.True(Main.b1.Visible)
                Assert.Equal("Scene", Main.b1.Text)
                Assert.Equal("National Radar", Main.sub1.Text)
                Assert.True(IO.File.Exists(Application.StartupPath & "/national/latest_Small.gif"))
                Assert.True(Painted(Main.RadarPictureBox.Image) > 0)
            End Sub)
    End Sub

End Class
