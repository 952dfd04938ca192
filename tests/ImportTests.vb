''' <summary>
''' Checks that videos imported through FormDriver, or read from an XSPF playlist, show their
''' captions and lengths and each get one scene, and that a bad playlist or an unreadable video ends
''' in its own message. Each Using block builds a fresh FormDriver, so every case starts from an
''' empty list in its own temp folder.
''' </summary>
Public Class ImportTests
    <Fact>
    Public Sub LoadVideosListsEachFileWithOneScene()
        Using d As New FormDriver
            d.ImportVideos("clip one.mp4")
            ' A QuickTime .mov is read as the MP4 that it is.
            d.ImportVideos("clip2.mp4", "clip3.mov")
            Dim labels = d("lblClipinfo")
            ' The label and box grids are indexed (row, file): row 0 holds the caption, row 1 the
            ' length in seconds to one decimal, so the 2 second clip one reads "2.0" and the 1
            ' second clip2 "1.0".
            Assert.Equal({"clip one", "2.0", "clip2", "1.0", "clip3", "2.0"}, {labels(0, 0).Text, labels(1, 0).Text, labels(0, 1).Text, labels(1, 1).Text, labels(0, 2).Text, labels(1, 2).Text})
            Dim boxes = d("TxtPoints")
            Assert.Equal({"0.0", "2.0", "0.0", "1.0", "0.0", "2.0"}, {boxes(0, 0).Text, boxes(1, 0).Text, boxes(0, 1).Text, boxes(1, 1).Text, boxes(0, 2).Text, boxes(1, 2).Text})
            Assert.Equal("intPlitem: 0,1,2", d.Scenes()(7))
            Assert.Equal("blNextitem: True,True,True", d.Scenes()(8))
            Assert.True(d("cmdPlay").Enabled And d("cmdPlayrec").Enabled And d("cmdUpdate").Enabled)
            Assert.Empty(d.Messages)
        End Using
        ' More rows than the tab holds grow it, so the last row shows.
        Using d As New FormDriver
            d.ShowWithoutLoad()
            d.ImportVideos(Enumerable.Repeat("clip2.mp4", 8).ToArray())
            ' Eight rows of clip2; the eighth row's end box must lie inside TabPage9's client
            ' area.
            Assert.InRange(CInt(d("TxtPoints")(1, 7).Bottom), 0, CInt(d("TabPage9").ClientSize.Height))
        End Using
    End Sub

    <Fact>
    Public Sub ImportPlaylistReadsFileUrlsDurationsAndTitle()
        Using d As New FormDriver
            Dim video = d.Media("clip one.mp4")
            Dim xspf = IO.Path.Combine(d.TempDir, "list.xspf")
            ' The space in the path is written as %20 in the file URL, and LoadPlaylist must give
            ' back the plain path; the 1500 ms duration shows as 1.5 seconds.
            IO.File.WriteAllText(xspf, "<?xml version=""1.0""?><playlist xmlns=""http://xspf.org/ns/0/""><title>Holiday</title><trackList>" &
                "<track><location>file://" & video.Replace(" ", "%20") & "</location><duration>1500</duration></track></trackList></playlist>")
            d("blFromSM") = False
            d.Call("LoadPlaylist", xspf, True)
            d.Call("SetControls")
            Assert.Equal(video, d("strPLScenes")(0))
            Assert.Equal("Holiday", d("txtTitle").Text)
            Assert.Equal("1.5", d("lblClipinfo")(1, 0).Text)
            Assert.Equal("1.5", d("TxtPoints")(1, 0).Text)
            Assert.Empty(d.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub UnreadableFilesEndInTheirOwnMessages()
        Using d As New FormDriver
            Dim xspf = IO.Path.Combine(d.TempDir, "nodurations.xspf")
            IO.File.WriteAllText(xspf, "<playlist><title>T</title><trackList><track><location>file:///tmp/a.mp4</location></track></trackList></playlist>")
            d.Call("LoadPlaylist", xspf, True)
            ' A playlist with no duration and one that does not exist each add their own message.
            d.Call("LoadPlaylist", IO.Path.Combine(d.TempDir, "missing.xspf"), True)
            Assert.Equal(2, d.Messages.Where(Function(m) m.StartsWith("Error loading playlist file.")).Count())
        End Using
        ' A video whose length can't be read is listed with none, and its scene gets 10 seconds.
        Using d As New FormDriver
            d.ImportVideos("not a video.mp4")
            Assert.StartsWith("Error reading file duration", Assert.Single(d.Messages))
            Assert.Equal("0.0", d("lblClipinfo")(1, 0).Text)
            Assert.Equal("10.0", d("TxtPoints")(1, 0).Text)
        End Using
    End Sub
End Class
