''' <summary>
''' Saves scenes, playlist and recent paths from one FormDriver and reads them back in another, so a
''' pass shows that the written files alone carry the state. The save test snapshots the scene list
''' and playlist arrays before the first form is disposed, then compares them after OpenSMFile in a
''' fresh driver. The recent test feeds paths that include a repeat and checks both the menu and its
''' file. The captions test writes subtitle files beside each video and then removes them.
''' </summary>
Public Class SceneFileTests
    <Fact>
    Public Sub SavedScenesOpenAgainInANewRun()
        ' Declared outside both Using blocks so the path and the snapshot outlive the first
        ' driver.
        Dim zsm, saved() As String
        Using d As New FormDriver
            ' The playlist beside the scenes holds a file name, title and description with XML's own marks.
            d.ImportVideos("clip one.mp4", "tom & jerry.mp4")
            d("intPositionY")(0) = 1000
            d.Call("AddScene", New Long() {1200, 1800, 1300, 1600, 50}, 1)
            d("strCaption")(0) = "Opening"
            d("txtTitle").Text = "My title"
            d("txtDesc").Text = "<About> it"
            zsm = IO.Path.Combine(d.TempDir, "scenes.zsm")
            d("strScenesPath") = zsm
            d("menuSave").Enabled = True
            d.Click("menuSave")
            saved = d.Scenes().Concat({String.Join(",", d("strPLScenes").ToArray()), String.Join(",", d("intPLScenes").ToArray())}).ToArray()
            ' Ctrl+X in the title box, routed as Windows routes command keys, is left to the box to cut.
            Dim title As TextBox = d("txtTitle")
            ' A WM_KEYDOWN for X. ProcessCmdKey is protected, so it is reached by reflection, and
            ' False means the form did not take the key.
            Dim key = Message.Create(title.Handle, &H100, New IntPtr(Keys.X), IntPtr.Zero)
            Assert.False(GetType(Control).GetMethod("ProcessCmdKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(title, {key, Keys.Control Or Keys.X}))
        End Using
        Using d As New FormDriver
            d.Call("OpenSMFile", zsm)
            Assert.Equal(saved, d.Scenes().Concat({String.Join(",", d("strPLScenes").ToArray()), String.Join(",", d("intPLScenes").ToArray())}))
            Assert.Equal({"My title", "<About> it"}, {d("txtTitle").Text, d("txtDesc").Text})
            ' The first four boxes show milliseconds as seconds, so 1200 reads "1.2", while the
            ' fifth shows 50 as it is.
            Assert.Equal({"1.2", "1.8", "1.3", "1.6", "50"}, Enumerable.Range(0, 5).Select(Function(n) d("TxtPoints")(n, 1).Text))
            Assert.Equal(zsm, d("strScenesPath"))
            Assert.True(d("menuSave").Enabled)
            Assert.Equal(zsm, d("menuRecent").DropDownItems(0).Text)
            Assert.Empty(d.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub RecentListKeepsEachPathOnceAndTheNewestFive()
        Using d As New FormDriver
            ' The second "a" moves it after "b", leaving b, a, c, d, e, f, g by last use. Only the
            ' newest five, c to g, stay, oldest first.
            For Each name In {"a", "b", "a", "c", "d", "e", "f", "g"}
                d.Call("SaveRecentFile", "/scenes/" & name & ".zsm")
            Next
            Dim expected = {"c", "d", "e", "f", "g"}.Select(Function(name) "/scenes/" & name & ".zsm").ToArray()
            Assert.Equal(expected, CType(d("menuRecent").DropDownItems, ToolStripItemCollection).Cast(Of ToolStripItem).Select(Function(item) item.Text))
            Assert.Equal(expected, IO.File.ReadAllLines(IO.Path.Combine(d.TempDir, "SceneMaxVLC", "Recent.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub CaptionsAreWrittenBesideEachVideoAndRemovedWhenOff()
        Using d As New FormDriver
            d.ImportVideos("clip one.mp4", "clip2.mp4")
            d("intPositionY")(0) = 1000
            d.Call("AddScene", New Long() {1200, 1800, 0, 0, 100}, 1)
            d("strCaption")(1) = "Second"
            d("txtTitle").Text = "Title"
            d("txtDesc").Text = "Desc"
            d("chkSubtitles").Checked = True
            d("chkTitledes").Checked = True
            Dim xspf = IO.Path.Combine(d.TempDir, "scenes.xspf")
            d.Call("SavePlaylist", xspf, "Title", "Desc", True)
            ' Each subtitle file takes the video's name with an .srt extension. A scene with no
            ' caption shows the video's name without its extension.
            Dim srt1 = IO.Path.Combine(d.TempDir, "clip one.srt")
            Dim srt2 = IO.Path.Combine(d.TempDir, "clip2.srt")
            ' The title comes first and pushes the first scene's caption 6 seconds later.
            Assert.Equal("1" & vbCrLf & "00:00:02,000 --> 00:00:06,000" & vbCrLf & "Title" & vbCrLf & "Desc" & vbCrLf & vbLf &
                         "2" & vbCrLf & "00:00:08,000 --> 00:00:12,000" & vbCrLf & "clip one" & vbCrLf & vbLf &
                         "3" & vbCrLf & "00:00:03,200 --> 00:00:07,200" & vbCrLf & "Second" & vbCrLf & vbLf, IO.File.ReadAllText(srt1))
            Assert.Equal("1" & vbCrLf & "00:00:02,000 --> 00:00:06,000" & vbCrLf & "clip2" & vbCrLf & vbLf, IO.File.ReadAllText(srt2))

            ' With subtitles off, saving again deletes both files.
            d("chkSubtitles").Checked = False
            d.Call("SavePlaylist", xspf, "Title", "Desc", True)
            Assert.False(IO.File.Exists(srt1) Or IO.File.Exists(srt2))
            Assert.Empty(d.Messages)
        End Using
    End Sub
End Class
