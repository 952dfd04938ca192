Public Class EditTests
    <Fact>
    Public Sub AddPutsASceneAtTheChosenLineAndRemoveTakesItOut()
        Using d As New FormDriver
            d.ImportVideos("clip one.mp4", "clip2.mp4")
            d("intPositionY")(0) = 800
            d("txtXpoint").Text = "1"
            d("txtYpoint").Text = "1.5"
            d("dmAdd").SelectedIndex = 1
            d.Click("cmdAdd")
            Assert.Equal({"intPositionX: 0,1000,0", "intPositionY: 800,1500,1000", "intSlowX: 0,0,0", "intSlowY: 0,0,0", "intSlowspeed: 100,100,100",
                          "blSlow: False,False,False", "strCaption: clip one,clip one,clip2", "intPlitem: 0,0,1", "blNextitem: False,True,True"}, d.Scenes())
            Assert.Equal({"1.0", "1.5"}, {d("TxtPoints")(0, 1).Text, d("TxtPoints")(1, 1).Text})
            Assert.Equal({"1", "2"}, CType(d("dmRemove").Items, DomainUpDown.DomainUpDownItemCollection).Cast(Of String))

            d("dmRemove").SelectedIndex = 1
            d.Click("cmdRemove")
            Assert.Equal({"intPositionX: 0,0", "intPositionY: 800,1000", "intSlowX: 0,0", "intSlowY: 0,0", "intSlowspeed: 100,100",
                          "blSlow: False,False", "strCaption: clip one,clip2", "intPlitem: 0,1", "blNextitem: True,True"}, d.Scenes())
            Assert.Equal(1, d("TxtPoints").GetUpperBound(1))
            Assert.Empty(d.Messages)

            d("txtXpoint").Text = ""
            d.Click("cmdAdd")
            Assert.StartsWith("Error adding a new scene", Assert.Single(d.Messages))
            Assert.Equal(2, d("intScenes"))

            ' A typed 1 takes out the first file's only scene, which has no scene before it.
            d.Call("RemoveScene", 0)
            Assert.Equal({"intPositionX: 0", "intPositionY: 1000", "intSlowX: 0", "intSlowY: 0", "intSlowspeed: 100",
                          "blSlow: False", "strCaption: clip2", "intPlitem: 1", "blNextitem: True"}, d.Scenes())
            Assert.Single(d.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub AddedScenesAreMovedOutOfOverlapsAndIntoTheirFile()
        Using d As New FormDriver
            d.ImportVideos("clip one.mp4", "clip2.mp4")
            ' At index 0 the new scene must end before the one it pushes down, which starts at 0.
            d.Call("AddScene", New Long() {500, 1500, 0, 0, 100}, 0)
            ' After it, a start before the previous end moves past it, and both points stay in the file.
            d.Call("AddScene", New Long() {300, 400, 0, 0, 100}, 2)
            ' Within the file's order, only a point past the file's length is held, with its own message.
            d("intPositionY")(3) = 300
            d.Call("AddScene", New Long() {500, 3000, 0, 0, 100}, 4)
            Assert.Equal({"intPositionX: 0,0,2000,0,500", "intPositionY: 0,2000,2000,300,1000", "intSlowX: 0,0,0,0,0", "intSlowY: 0,0,0,0,0", "intSlowspeed: 100,100,100,100,100",
                          "blSlow: False,False,False,False,False", "strCaption: clip one,clip one,clip one,clip2,clip2", "intPlitem: 0,0,0,1,1", "blNextitem: False,False,True,False,True"}, d.Scenes())
            Assert.Equal(3, d.Messages.Count)
            Assert.All(d.Messages.Take(2), Sub(m) Assert.StartsWith("The new Scene overlaps", m))
            Assert.StartsWith("One of the Scene points is outside", d.Messages(2))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateReadsTheBoxesBackWithinEachFile()
        Using d As New FormDriver
            d.ImportVideos("clip one.mp4", "clip2.mp4")
            Dim boxes = d("TxtPoints")
            ' A slow scene: its end and slow end past the 2 second file are held to it.
            For Each box In {"0.1", "5", "0.2", "9", "50", "Intro"}.Select(Function(text, n) New With {text, n})
                boxes(box.n, 0).Text = box.text
            Next
            ' At 100% the slow points are not checked.
            boxes(2, 1).Text = "7"
            boxes(3, 1).Text = "8"
            d.Click("cmdUpdate")
            Dim updated = d.Scenes()
            Assert.Equal({"intPositionX: 100,0", "intPositionY: 2000,1000", "intSlowX: 200,7000", "intSlowY: 2000,8000", "intSlowspeed: 50,100",
                          "blSlow: True,False", "strCaption: Intro,clip2", "intPlitem: 0,1", "blNextitem: True,True"}, updated)
            Assert.Equal("2.0", boxes(1, 0).Text)

            boxes(0, 1).Text = ""
            d.Click("cmdUpdate")
            Assert.StartsWith("Error updating scenes", Assert.Single(d.Messages))
            Assert.Equal(updated, d.Scenes())
        End Using
    End Sub
End Class
