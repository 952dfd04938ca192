''' <summary>
''' Drives the recording form through a FormDriver over two imported videos, clicking only once the
''' live player clock has reached a set time. One test records scenes across both files and checks
''' their points and playlist items. The other steps past every file and checks that recording stops
''' and the scene list is left untouched.
''' </summary>
Public Class RecordTests
    <Fact>
    Public Sub RecordsScenesAcrossTwoFiles()
        Using d As New FormDriver
            d.ImportVideos("clip one.mp4", "clip2.mp4")
            Dim player As Vlc.DotNet.Forms.VlcControl = d("Player")
            d.Click("cmdPlayrec")
            Assert.True(d("cmdInclude").Enabled And d("cmdNext").Enabled And d("cmdStop").Enabled)
            ' Include clicks alternate start and end points, so the six marks become scene 0 at
            ' 200–500, scene 1 at 900–1300 and scene 2 at 300–700 on the second file.
            Dim marks = {200, 500, 900, 1300, 300, 700}
            For Each mark In marks.Take(4)
                Assert.True(d.PumpUntil(Function() player.Time >= mark))
                d.Click("cmdInclude")
            Next
            d.Click("cmdNext")
            ' Timer2 opens the second file.
            Assert.True(d.PumpUntil(Function() Not d("blMediaended") And player.IsPlaying))
            For Each mark In marks.Skip(4)
                Assert.True(d.PumpUntil(Function() player.Time >= mark))
                d.Click("cmdInclude")
            Next
            ' Past the first seven entries, the first two scenes belong to playlist item 0 and the
            ' third to item 1.
            Assert.Equal({"intPlitem: 0,0,1", "blNextitem: False,True,True"}, d.Scenes().Skip(7))
            Dim points = {0, 1, 2}.SelectMany(Function(n) {d("intPositionX")(n), d("intPositionY")(n)}).ToArray()
            For n = 0 To 5
                ' Allows up to 250 ms between the mark and the click that records it.
                Assert.InRange(CInt(points(n)), marks(n), marks(n) + 250)
            Next
            Assert.Equal(FormatNumber(d("intPositionY")(1) / 1000, 1), d("TxtPoints")(1, 1).Text)
            ' Stop during a pause ends the recording too.
            d.Click("cmdPause")
            d.Click("cmdStop")
            Assert.False(d("blRecording"))
        End Using
    End Sub

    <Fact>
    Public Sub RecordingEndsAfterTheLastFile()
        ' The last file holds its own scene, then two scenes.
        For Each scenesOnLastFile In {1, 2}
            Using d As New FormDriver
                d.ImportVideos("clip one.mp4", "clip2.mp4")
                If scenesOnLastFile = 2 Then
                    d("intPositionY")(1) = 400
                    d.Call("AddScene", New Long() {600, 900, 0, 0, 100}, 2)
                End If
                Dim before = d.Scenes()
                d.Click("cmdPlayrec")
                d.Click("cmdNext")
                Assert.True(d.PumpUntil(Function() Not d("blMediaended") And d("Player").IsPlaying))
                d.Click("cmdNext")
                Assert.True(d.PumpUntil(Function() Not d("Timer2").Enabled))
                Assert.False(d("blRecording") Or d("Player").IsPlaying Or d("cmdPause").Enabled Or d("cmdStop").Enabled)
                Assert.Equal(before, d.Scenes())
            End Using
        Next
    End Sub
End Class
