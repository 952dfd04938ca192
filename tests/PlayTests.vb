''' <summary>
''' Plays imported clips through Form1's buttons and pumps the message loop while checking the scene
''' index i, the player's Time and Rate, and which buttons are enabled as playback advances.
''' ThreeScenes builds the shared case: clip one cut to 0 to 0.6 s, an added 1.2 to 1.8 s scene on
''' the same file, then clip2's whole 1 second scene.
''' </summary>
Public Class PlayTests
    ''' <summary>Two scenes on the first file, then the second file's own scene, which plays to its end.</summary>
    Private Shared Function ThreeScenes() As FormDriver
        Dim d As New FormDriver
        d.ImportVideos("clip one.mp4", "clip2.mp4")
        d("intPositionY")(0) = 600
        ' Slow points 0,0 at 100% keep the new scene at normal speed; index 1 puts it between clip
        ' one's scene and clip2's.
        d.Call("AddScene", New Long() {1200, 1800, 0, 0, 100}, 1)
        Return d
    End Function

    <Fact>
    Public Sub PlayPlaysEverySceneInOrderThenStops()
        Using d = ThreeScenes()
            Dim player As Vlc.DotNet.Forms.VlcControl = d("Player")
            Dim starts As New List(Of String)
            d.Click("cmdPlay")
            Assert.True(d("cmdNextscene").Enabled And d("cmdPause").Enabled And d("cmdStop").Enabled)
            ' About 0.6 + 0.6 + 1 seconds of play, well inside PumpUntil's 10 second limit.
            Assert.True(d.PumpUntil(Function()
                                        ' Adds an entry only when i first reaches the next index,
                                        ' with the player's place in tenths of a second, so 1@12
                                        ' means scene 1 opened at 1200 ms and 2@0 that clip2
                                        ' opened from its start.
                                        If starts.Count = d("i") Then starts.Add(d("i") & "@" & (player.Time \ 100))
                                        Return Not d("Timer").Enabled
                                    End Function))
            Assert.Equal({"0@0", "1@12", "2@0"}, starts)
            ' The last scene ran to the end of the second file, which is 1 second long.
            Assert.InRange(player.Time, 1000, 1500)
            Assert.Equal("intPlitem: 0,0,1", d.Scenes()(7))
            Assert.False(d("cmdNextscene").Enabled Or d("cmdPause").Enabled Or d("cmdStop").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub PlayOpensTheFirstScenesOwnFile()
        Using d As New FormDriver
            d.ImportVideos("clip one.mp4", "clip2.mp4")
            ' Removing scene 0 leaves clip2's scene first, so Play must open clip2 rather than the
            ' first listed file.
            d.Call("RemoveScene", 0)
            d.Click("cmdPlay")
            Assert.True(d.PumpUntil(Function() Not d("Timer").Enabled))
            ' The scene ran to the end of the 1 second second file, not of the 2 second first one.
            Assert.InRange(CLng(d("Player").Time), 1000, 1500)
        End Using
    End Sub

    <Fact>
    Public Sub LoopStartsAgainWhenTheLastScenePlaysToItsFilesEnd()
        Using d = ThreeScenes()
            d("ckbLoop").Checked = True
            d.Click("cmdPlay")
            Assert.True(d.PumpUntil(Function() d("i") = 2))
            ' With ckbLoop checked, i goes back to 0 after the last scene and the player is within
            ' scene 0's 0 to 600 ms, while Timer keeps running.
            Assert.True(d.PumpUntil(Function() d("i") = 0))
            Assert.InRange(CLng(d("Player").Time), 0, 600)
            Assert.True(d("Timer").Enabled And d("cmdNextscene").Enabled And d("cmdStop").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub FullscreenShowsTheBandUntilHiddenOrLeft()
        Using d As New FormDriver
            d.ShowWithoutLoad()
            d.ImportVideos("clip one.mp4")
            d("radRes1").Checked = True
            d("ckbFullscreen").Checked = True
            d.Click("cmdPlay")
            Dim screenBounds = Screen.PrimaryScreen.Bounds
            ' The fullscreen player spans the screen width, allowing up to 48 pixels less, though
            ' radRes1 was chosen.
            Assert.InRange(CInt(d("Player").Width), screenBounds.Width - 48, screenBounds.Width)
            Assert.False(d.Form.MainMenuStrip.Visible Or d("TabControl1").Visible Or d("cmdPlay").Visible)
            Dim band = {"cmdNextscene", "cmdPause", "cmdFullscreen", "cmdHide"}.Select(Function(name) d(name)).ToArray()
            Assert.All(band, Sub(button) Assert.True(button.Visible And button.Top = screenBounds.Height - 20))
            d.Click("cmdHide")
            Assert.All(band, Sub(button) Assert.False(button.Visible))
            ' Exit Fullscreen's click, which the hidden band no longer offers a user.
            d.Click("cmdFullscreen")
            ' Leaving fullscreen returns to the radRes1 size and unticks ckbFullscreen.
            Assert.Equal(New Size(427, 240), d("Player").Size)
            Assert.True(d.Form.MainMenuStrip.Visible And d("TabControl1").Visible And d("cmdPlay").Visible)
            Assert.False(d("ckbFullscreen").Checked Or d("cmdFullscreen").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SlowScenePlaysAtItsSpeedBetweenItsSlowPoints()
        Using d As New FormDriver
            d.ImportVideos("clip one.mp4")
            d("intSlowX")(0) = 400
            d("intSlowY")(0) = 1000
            d("intSlowspeed")(0) = 50
            d("blSlow")(0) = True
            Dim player As Vlc.DotNet.Forms.VlcControl = d("Player")
            d.Click("cmdPlay")
            ' Between 400 and 1000 ms at 50% the player runs at Rate 0.5, so those 600 ms take
            ' about 1.2 seconds; Rate is back at 1.0 by a Time between 1000 and 1400.
            Assert.True(d.PumpUntil(Function() player.Rate = 0.5F))
            Assert.InRange(player.Time, 400, 1000)
            Assert.True(d.PumpUntil(Function() player.Rate = 1.0F))
            Assert.InRange(player.Time, 1000, 1400)
        End Using
    End Sub

    <Fact>
    Public Sub NextSkipsToTheNextSceneAndFile()
        Using d = ThreeScenes()
            Dim player As Vlc.DotNet.Forms.VlcControl = d("Player")
            d.Click("cmdPlay")
            d.Click("cmdNextscene")
            Assert.Equal(1, d("i"))
            ' Next seeks straight to scene 1's start of 1200 ms; the 100 ms window allows for the
            ' time played since.
            Assert.InRange(player.Time, 1200, 1300)
            d.Click("cmdNextscene")
            Assert.Equal(2, d("i"))
            ' The last scene has no next one, so cmdNextscene is disabled while clip2 plays to its
            ' end.
            Assert.False(d("cmdNextscene").Enabled)
            Assert.True(d.PumpUntil(Function() Not d("Timer").Enabled))
            Assert.InRange(player.Time, 1000, 1500)
        End Using
    End Sub

    <Fact>
    Public Sub SizeOptionsLayOutThePlayerButtonsAndPanel()
        Using d As New FormDriver
            d.ShowWithoutLoad()
            d("radRes1").Checked = True
            ' Each size option sets the player size and moves the buttons and tab controls around
            ' it; at radRes4 cmdUpdate sits 5 pixels below TabControl2.
            Assert.Equal(New Size(427, 240), d("Player").Size)
            Assert.Equal({New Point(2, 295), New Point(107, 295), New Point(447, 26)}, {d("cmdPlay").Location, d("cmdNextscene").Location, d("TabControl1").Location})
            d("radRes4").Checked = True
            Assert.Equal(New Size(1280, 720), d("Player").Size)
            Assert.Equal({New Point(460, 775), New Point(1300, 240)}, {d("cmdPlay").Location, d("TabControl2").Location})
            Assert.Equal(d("TabControl2").Bottom + 5, d("cmdUpdate").Top)

            ' Unticking chkMenu hides both tab controls, their labels and cmdUpdate.
            d("chkMenu").Checked = False
            Assert.False(d("TabControl1").Visible Or d("TabControl2").Visible Or d("lblTab1").Visible Or d("lblTab2").Visible Or d("cmdUpdate").Visible)
            d("chkMenu").Checked = True
            Assert.True(d("TabControl1").Visible And d("TabControl2").Visible And d("cmdUpdate").Visible)
        End Using
    End Sub
End Class
