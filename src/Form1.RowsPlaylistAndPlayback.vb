Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' blBox Decides whether the disable buttons timer can check for required rewinds etc yet
    ' blPlaytoend Turns off timer checks for scene end times when the end of the scene never to occur i.e. going on until the end of the clip.
    ' blMediaended Register the end of a scene i.e. movie file  Goes true when ticks = current position and blPlayitem = false
    ' blDisablebuttons tells the timer to disable the buttons (very rough end-of playback go to stop position subroutine)

    Private Sub AddBoxes(ByVal intNumber As Integer, ByVal blAdd As Boolean)
        Dim intExistboxes As Integer
        ' Six cells means at least one column, and the highest column index is the last file row.
        ' A smaller array gives 0, so new rows start at column 1.
        If TxtPoints.Length >= 6 Then intExistboxes = TxtPoints.GetUpperBound(1) Else intExistboxes = 0
        Dim TxtBoxLocation As Point
        Dim BoxA, BoxB, BoxC, BoxD, BoxE, BoxF As TextBox
        Dim lblFile As Label
        Dim intBoxTop As Integer

        If blAdd Then
            Try
                ' ReDim Preserve may only resize the last dimension, so the first stays at 5
                ' (six rows, boxes A to F) and only the file count grows.
                ReDim Preserve TxtPoints(5, intExistboxes + intNumber)
                For i = 0 To intNumber - 1
                    BoxA = New TextBox
                    BoxB = New TextBox
                    BoxC = New TextBox
                    BoxD = New TextBox
                    BoxE = New TextBox
                    BoxF = New TextBox
                    lblFile = New Label
                    ' Rows stack downward from intVertstart; e.g. a start of 10, a spacing of 25
                    ' and row 3 give a top of 85.
                    intBoxTop = intVertstart + (intVertspace * (intExistboxes + 1 + i))
                    ' & binds looser than +, so the number is added first: 2 existing boxes and i
                    ' = 0 give "txtBox3A". The removal branch finds controls by this exact name.
                    BoxA.Name = "txtBox" & intExistboxes + 1 + i & "A"
                    TxtBoxLocation.X = intBoxAleft
                    TxtBoxLocation.Y = intBoxTop
                    BoxA.Location = TxtBoxLocation
                    BoxA.Width = intBoxwidth
                    Me.Controls.Add(BoxA)
                    ' A control has only one parent, so adding it to the tab page takes it out of
                    ' Me.Controls again; the box ends up on the tab page.
                    TabPage9.Controls.Add(BoxA)
                    TxtPoints(0, intExistboxes + 1 + i) = BoxA
                    BoxB.Name = "txtBox" & intExistboxes + 1 + i & "B"
                    TxtBoxLocation.X += intBoxwidth + intBoxgap
                    BoxB.Location = TxtBoxLocation
                    BoxB.Width = intBoxwidth
                    Me.Controls.Add(BoxB)
                    TabPage9.Controls.Add(BoxB)
                    TxtPoints(1, intExistboxes + 1 + i) = BoxB
                    lblFile.Name = "lblFile" & intExistboxes + 1 + i
                    Me.Controls.Add(lblFile)
                    TabPage9.Controls.Add(lblFile)
                    TxtBoxLocation.X += intBoxwidth + intBoxgap
                    lblFile.Location = TxtBoxLocation
                    lblFile.Width = 20
                    BoxC.Name = "txtBox" & intExistboxes + 1 + i & "C"
                    ' X goes back to the left edge but Y is kept, so boxes C to E sit at the same
                    ' height on TabPage10 as A and B on TabPage9.
                    TxtBoxLocation.X = intBoxAleft
                    BoxC.Location = TxtBoxLocation
                    BoxC.Width = intBoxwidth
                    BoxC.Enabled = False
                    Me.Controls.Add(BoxC)
                    TabPage10.Controls.Add(BoxC)
                    TxtPoints(2, intExistboxes + 1 + i) = BoxC
                    BoxD.Name = "txtBox" & intExistboxes + 1 + i & "D"
                    TxtBoxLocation.X += intBoxwidth + intBoxgap
                    BoxD.Location = TxtBoxLocation
                    BoxD.Width = intBoxwidth
                    BoxD.Enabled = False
                    Me.Controls.Add(BoxD)
                    TabPage10.Controls.Add(BoxD)
                    TxtPoints(3, intExistboxes + 1 + i) = BoxD
                    BoxE.Name = "txtBox" & intExistboxes + 1 + i & "E"
                    TxtBoxLocation.X += intBoxwidth + intBoxgap
                    BoxE.Location = TxtBoxLocation
                    BoxE.Width = intBoxwidth
                    AddHandler BoxE.Leave, AddressOf EnableBoxes
                    Me.Controls.Add(BoxE)
                    TabPage10.Controls.Add(BoxE)
                    TxtPoints(4, intExistboxes + 1 + i) = BoxE
                    BoxF.Name = "txtBox" & intExistboxes + 1 + i & "F"
                    TxtBoxLocation.X = intBoxAleft
                    BoxF.Location = TxtBoxLocation
                    BoxF.Width = 250
                    Me.Controls.Add(BoxF)
                    TabPage11.Controls.Add(BoxF)
                    TxtPoints(5, intExistboxes + 1 + i) = BoxF
                Next
                ' intBoxTop is the top of the last added row; the tab control only grows here, and
                ' cmdUpdate stays 5 pixels below it. With intNumber 0, intBoxTop stays 0 and
                ' nothing resizes.
                If intBoxTop + intVertspace > TabPage9.Size.Height Then
                    TabControl2.Size = New Size(300, intBoxTop + intVertspace + 20)
                    TxtBoxLocation = cmdUpdate.Location
                    TxtBoxLocation.Y = TabControl2.Location.Y + TabControl2.Size.Height + 5
                    cmdUpdate.Location = TxtBoxLocation
                End If
            Catch ex As Exception
                MsgBox("Error adding text boxes. The exception is: " & ex.Message, MsgBoxStyle.Critical)
            End Try

        Else
            Try
                ' Columns are dropped from the top end and the loop removes controls from the
                ' highest number down; e.g. 5 existing and 2 removed keep columns up to 3 and
                ' remove rows 5 and 4.
                ReDim Preserve TxtPoints(5, intExistboxes - intNumber)

                For i = 0 To intNumber - 1
                    TabPage9.Controls.RemoveByKey("txtBox" & intExistboxes - i & "A")
                    TabPage9.Controls.RemoveByKey("txtBox" & intExistboxes - i & "B")
                    TabPage9.Controls.RemoveByKey("lblFile" & intExistboxes - i)
                    TabPage10.Controls.RemoveByKey("txtBox" & intExistboxes - i & "C")
                    TabPage10.Controls.RemoveByKey("txtBox" & intExistboxes - i & "D")
                    TabPage10.Controls.RemoveByKey("txtBox" & intExistboxes - i & "E")
                    TabPage11.Controls.RemoveByKey("txtBox" & intExistboxes - i & "F")
                    ' RemoveByKey does nothing for a name it does not find, so both collections
                    ' can be tried.
                    Me.Controls.RemoveByKey("txtBox" & intExistboxes - i & "A")
                    Me.Controls.RemoveByKey("txtBox" & intExistboxes - i & "B")
                    Me.Controls.RemoveByKey("lblFile" & intExistboxes - i)
                    Me.Controls.RemoveByKey("txtBox" & intExistboxes - i & "C")
                    Me.Controls.RemoveByKey("txtBox" & intExistboxes - i & "D")
                    Me.Controls.RemoveByKey("txtBox" & intExistboxes - i & "E")
                    Me.Controls.RemoveByKey("txtBox" & intExistboxes - i & "F")
                Next
            Catch ex As Exception
                MsgBox("Error removing text boxes. The exception is: " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    Private Sub AddLabels(ByVal intNumber As Integer, ByVal blAdd As Boolean)
        Dim intExistlabels As Integer
        ' Two cells means one column; as in AddBoxes, new columns start at 1.
        If lblClipinfo.Length >= 2 Then intExistlabels = lblClipinfo.GetUpperBound(1) Else intExistlabels = 0

        If blAdd Then
            Try
                Dim lblTitle, lblLength As Label
                ReDim Preserve lblClipinfo(1, intExistlabels + intNumber)

                For i = 0 To intNumber - 1
                    lblTitle = New Label
                    lblLength = New Label

                    Dim intLabeltop As Integer
                    intLabeltop = intVertstart + (intVertspace * (intExistlabels + 1 + i))

                    lblTitle.Name = "lblFileinfo" & intExistlabels + 1 + i & "A"
                    lblTitle.Location = New Point(intLabelAleft, intLabeltop)
                    lblTitle.Width = intLabelwidth
                    lblTitle.Text = "Label" & intExistlabels + 1 + i & "A"
                    Me.Controls.Add(lblTitle)
                    TabPage8.Controls.Add(lblTitle)
                    lblClipinfo(0, intExistlabels + 1 + i) = lblTitle
                    lblLength.Name = "lblFileinfo" & intExistlabels + 1 + i & "B"
                    lblLength.Location = New Point(intLabelAleft + intLabelwidth + 20, intLabeltop)
                    lblLength.Width = intLabelwidth
                    lblLength.Text = "Label" & intExistlabels + 1 + i & "B"
                    Me.Controls.Add(lblLength)
                    TabPage8.Controls.Add(lblLength)
                    lblClipinfo(1, intExistlabels + 1 + i) = lblLength
                Next
            Catch ex As Exception
                MsgBox("Error adding labels. The exception is: " & ex.Message, MsgBoxStyle.Critical)
            End Try

        Else
            Try
                ReDim Preserve lblClipinfo(1, intExistlabels - intNumber)

                For i = 0 To intNumber - 1
                    TabPage8.Controls.RemoveByKey("lblFileinfo" & intExistlabels - i & "A")
                    Me.Controls.RemoveByKey("lblFileinfo" & intExistlabels - i & "A")
                    TabPage8.Controls.RemoveByKey("lblFileinfo" & intExistlabels - i & "B")
                    Me.Controls.RemoveByKey("lblFileinfo" & intExistlabels - i & "B")
                Next
            Catch ex As Exception
                MsgBox("Error removing labels. The exception is: " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    Private Sub PlayScenes()
        ' Use some VLCDotNet functions to play or continue playing through movie clips as a list of scenes
        Player.Stop()
        ' i must be 0 before the first tick, since Timer_Tick indexes every scene list with it.
        i = 0
        Player.SetMedia(New IO.FileInfo(strPLScenes(intPlitem(0))))
        blPlaytoend = isPlaytoend(0)  'If the clip is set to play until the end (dur = 0 or event non-existant)
        If blFullscreen Then SetFullscreen(True)
        Player.Play()  'Play current clip opens media of the 1st scene
        ' Positions are in milliseconds, like Player.Time.
        Player.Time = intPositionX(0)
        blBox = False  'Reset the timer disable so it works
        blDisablebuttons = False  'Reset the timer disable button code
        ' The flags above are cleared before the timer starts, so its first tick does not act on
        ' the previous run.
        Timer.Enabled = True
        cmdNextscene.Enabled = True
        cmdPause.Enabled = True
        cmdStop.Enabled = True
        blMediaended = False
    End Sub

    Private Sub NextScene()
        ' The guard keeps i + 1 inside the lists; on the last scene this does nothing.
        If i < intPositionX.Count - 1 Then
            If i = intPositionX.Count - 2 Then DisableButtons(False)
            ' The flag of the scene being left decides whether new media is opened or only the
            ' time is moved within the current one.
            If blNextitem(i) Then
                i += 1
                ' An item beyond the file list keeps the current media, but Play is still called.
                If intPlitem(i) < strPLScenes.Count Then Player.SetMedia(New IO.FileInfo(strPLScenes(intPlitem(i))))
                Player.Play()
                Player.Time = intPositionX(i)
            Else
                i += 1 : Player.Time = intPositionX(i)
            End If
            blPlaytoend = isPlaytoend(i)
            blMediaended = False
        End If
    End Sub

    Private Sub Timer_Tick(sender As Object, e As System.EventArgs) Handles Timer.Tick
        'The following lines are tested to check if the scene play duration has been reached (current position >= position to stop)
        If Player.Time >= intPositionY(i) And Not blPlaytoend Then  'If play item playback exceeds scene playback duration
            ' On the last scene playback stops, and with Loop checked PlayScenes restarts from
            ' scene 0 and enables the timer again.
            If i >= intScenes - 1 Then  'Stop playback if the end of the scene list is reached
                Timer.Enabled = False : Player.Stop() : DisableButtons(True) : If ckbLoop.Checked = True Then PlayScenes()
            Else
                If i = intPositionX.Count - 2 Then DisableButtons(False)  'If on the final item in the playlist
                If blNextitem(i) Then
                    ' The next scene's own item chooses the file, as in NextScene.
                    i += 1
                    If intPlitem(i) < strPLScenes.Count Then Player.SetMedia(New IO.FileInfo(strPLScenes(intPlitem(i))))
                    Player.Play()
                    Player.Time = intPositionX(i)
                Else
                    i += 1 : Player.Time = intPositionX(i)  'If still playing current item set media time without stopping playback
                End If
                blPlaytoend = isPlaytoend(i)
            End If
        ElseIf blSlow(i) Then  'Otherwise check if playback needs to be slowed down (or speed up)
            If Player.Time < intSlowY(i) Then
                ' The rate is only set inside the range from intSlowX up to intSlowY; e.g. a speed
                ' of 50 gives a rate of 0.5. Before the range the current rate is left as it is.
                If Player.Time >= intSlowX(i) Then Player.Rate = Convert.ToSingle(intSlowspeed(i)) / 100
            Else
                ' Past intSlowY the rate is set back to 1 on every tick.
                Player.Rate = 1
            End If
        End If

        'The following lines are tested to check if media has ended and playback previously scene moved on
        If blDisablebuttons Then  'Run this disable button code if media ends
            DisableButtons(True) : blDisablebuttons = False : Timer.Enabled = False : If ckbLoop.Checked = True Then PlayScenes() Else If blFullscreen Then SetFullscreen(False)
        ElseIf blMediaended Then
            NextScene()  'Reset the scene clip if it ends unintentionally
        End If
    End Sub

    Private Sub LoadPlaylist(ByVal strFilepath As String, ByVal blReset As Boolean)
        ' Load playlist and add media sources to the arraylist (all or just new ones)
        Dim intOldfiles = intFiles  'Detect if scenes have been added to a playlist
        Dim XMLfs As FileStream = Nothing
        Try
            Dim XMLpl As New Xml.XmlDataDocument
            Dim XMLnodes As Xml.XmlNodeList
            XMLfs = New FileStream(strFilepath, FileMode.Open, FileAccess.Read)

            ' With no resolver, external DTDs and entities referenced by the file are not fetched.
            XMLpl.XmlResolver = Nothing
            XMLpl.Load(XMLfs)
            XMLnodes = XMLpl.GetElementsByTagName("location")
            ' Both Clear calls belong to the If. Without a reset, every location in this file is
            ' appended after the existing ones.
            If blReset Then strPLScenes.Clear() : intPLScenes.Clear()

            If blFromSM Then  'If you are not using file xml
                For i = 0 To XMLnodes.Count - 1
                    strPLScenes.Add(XMLnodes(i).InnerText)
                Next
            Else
                For i = 0 To XMLnodes.Count - 1
                    strPLScenes.Add(GetPathFromUrl(XMLnodes(i).InnerText))  'Add each playlist file to the arraylist
                Next
            End If

            ' Durations are matched to locations by position; fewer durations than locations make
            ' intPLScenes(i) throw below, which jumps to the Catch.
            XMLnodes = XMLpl.GetElementsByTagName("duration")
            For i = 0 To XMLnodes.Count - 1
                intPLScenes.Add(Convert.ToInt64(XMLnodes(i).InnerText))  'Add each playlist duration to the arraylist
            Next

            XMLnodes = XMLpl.GetElementsByTagName("title")
            ' A file with no title element throws here, after the file lists are filled but before
            ' the scene lists are rebuilt.
            txtTitle.Text = XMLnodes(0).InnerText
            ' Both statements after Then belong to the single-line If, so desc is read only when
            ' blFromSM is set.
            If blFromSM Then XMLnodes = XMLpl.GetElementsByTagName("desc") : txtDesc.Text = XMLnodes(0).InnerText  'Desc only avaiable from SilentMax version
            XMLfs.Close()

            intCurrentscene = 1  'Set current scene to 1
            intFiles = strPLScenes.Count  'Changee intFiles (the count) to a new amount if more files are added or details are updated)
            If blReset Then
                intPositionX.Clear()
                intPositionY.Clear()
                blNextitem.Clear()
                blSlow.Clear()
                intSlowX.Clear()
                intSlowY.Clear()
                intSlowspeed.Clear()
                strCaption.Clear()
                intPlitem.Clear()

                For i = 0 To intFiles - 1
                    intPositionX.Add(0)
                    ' Each scene starts at 0 and stops at the full duration of its own file.
                    intPositionY.Add(intPLScenes(i))
                    If intPositionY(i) = 0 Then intPositionY(i) = 10000  'default to 10 seconds if no duration info is entered.
                    blNextitem.Add(True)
                    blSlow.Add(False)
                    intSlowX.Add(0)
                    intSlowY.Add(0)
                    intSlowspeed.Add(100)
                    strCaption.Add(System.IO.Path.GetFileNameWithoutExtension(strPLScenes(i)))
                    ' Scene i initially plays file i.
                    intPlitem.Add(i)
                Next

                intScenes = intFiles  'Set amount of scenes for Label updates in the next part of the code decision
            Else
                For i = intOldfiles To intFiles - 1
                    intPositionX.Add(0)
                    ' Unlike the reset branch, a zero duration is kept here, with no 10 second
                    ' default.
                    intPositionY.Add(intPLScenes(i))
                    blNextitem.Add(True)
                    blSlow.Add(False)
                    intSlowX.Add(0)
                    intSlowY.Add(0)
                    intSlowspeed.Add(100)
                    strCaption.Add(System.IO.Path.GetFileNameWithoutExtension(strPLScenes(i)))
                    intPlitem.Add(i)
                Next

                ' intScenes counts all scenes, old and new.
                intScenes = blNextitem.Count
            End If

            ' Only a load that went through enables these.
            cmdPlay.Enabled = True
            cmdPlayrec.Enabled = True
            cmdUpdate.Enabled = True
        Catch ex As Exception
            MsgBox("Error loading playlist file. The exception is: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            If XMLfs IsNot Nothing Then XMLfs.Close()
        End Try
    End Sub

    Private Sub WriteLabels()
        For i = 0 To intFiles - 1  'Write clip information
            lblClipinfo(0, i).Text = System.IO.Path.GetFileNameWithoutExtension(strPLScenes(i))  'Write the name of the file without the path and extension
            ' Milliseconds are shown as seconds with one decimal, e.g. 12345 becomes "12.3".
            lblClipinfo(1, i).Text = FormatNumber(Convert.ToDouble(intPLScenes(i)) / 1000, 1)
        Next
    End Sub

End Class
