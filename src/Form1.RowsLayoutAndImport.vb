Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Subroutines"

    ''' <summary>
    ''' Refreshes every per-scene row from the scene arrays and rebuilds both the insert and remove
    ''' drop-downs. Stored positions are in thousandths and shown with one decimal, so 12345 is
    ''' shown as 12.3. Any failure, such as a missing named control, is reported in a message box
    ''' rather than raised.
    ''' </summary>
    Private Sub WriteBoxes()

        Dim intCtr As Integer
        ' Becomes True once any scene can be removed. It decides whether the remove drop-down and
        ' its button end up enabled.
        Dim blDelete As Boolean = False
        Try
            ' Mono keeps a selection through Items.Clear and then throws on the next SelectedIndex,
            ' so both selections are cleared first.
            dmRemove.SelectedIndex = -1
            dmAdd.SelectedIndex = -1
            dmRemove.Items.Clear()
            dmAdd.Items.Clear()
            ' When intScenes is 0 the loop is skipped. The add list then holds only "1", and the
            ' remove controls are disabled.
            For i = 0 To intScenes - 1
                TxtPoints(0, i).Text = FormatNumber(Convert.ToDouble(intPositionX(i)) / 1000, 1)
                TxtPoints(1, i).Text = FormatNumber(Convert.ToDouble(intPositionY(i)) / 1000, 1)
                TxtPoints(2, i).Text = FormatNumber(Convert.ToDouble(intSlowX(i)) / 1000, 1)
                'tick for slow
                intCtr = TabPage10.Controls.IndexOfKey("txtBox" & i & "C")
                If blSlow(i) Then
                    TabPage10.Controls.Item(intCtr).Enabled = True
                End If
                TxtPoints(3, i).Text = FormatNumber(Convert.ToDouble(intSlowY(i)) / 1000, 1)
                intCtr = TabPage10.Controls.IndexOfKey("txtBox" & i & "D")
                If blSlow(i) Then
                    TabPage10.Controls.Item(intCtr).Enabled = True
                End If
                ' Slow speed is shown as a whole number, without the thousandths scaling used for
                ' the coordinates.
                TxtPoints(4, i).Text = FormatNumber(intSlowspeed(i), 0)
                TxtPoints(5, i).Text = strCaption(i)
                'Playlist beside relative playback start returns to 1st item, not playlist position
                intCtr = TabPage9.Controls.IndexOfKey("lblFile" & i)
                ' intPlitem is zero-based and the label shows it one-based, so item 0 appears as
                ' 1.
                TabPage9.Controls.Item(intCtr).Text = intPlitem(i) + 1
                'Remove box drop-down maintenance
                If Not blNextitem(i) Then
                    dmRemove.Items.Add(CStr(i + 1))
                    If i < intScenes - 1 Then
                        If blNextitem(i + 1) Then
                            dmRemove.Items.Add(CStr(i + 2))
                        End If
                    End If
                    blDelete = True
                End If
                'add box dropdown maintenance
                dmAdd.Enabled = True
                cmdAdd.Enabled = True
                ' Every scene number is offered as an insert position. The extra entry added after
                ' the loop allows inserting after the last scene, so 3 scenes give 1 to 4.
                dmAdd.Items.Add(CStr(i + 1))
                dmAdd.SelectedIndex = 0
            Next i
            dmAdd.Items.Add(CStr(intScenes + 1))
            If blDelete Then
                dmRemove.SelectedIndex = 0
                dmRemove.Enabled = True
                cmdRemove.Enabled = True
            Else
                dmRemove.SelectedIndex = -1
                dmRemove.Enabled = False
                cmdRemove.Enabled = False
            End If
        Catch e As Exception
            MsgBox("Error writing values to text boxes. The exception is: " & e.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a two-column grid of info labels on TabPage8, one row per line. Column A goes in
    ''' lblClipinfo(0, i) and column B in lblClipinfo(1, i).
    ''' </summary>
    Private Sub CreateLabels(Lines As Integer)

        Dim lblA, lblB As Label
        ' Sizes the label array to exactly Lines rows. With Lines = 0 the array has no columns and
        ' the loop adds nothing.
        ReDim lblClipinfo(1, Lines - 1)
        For i = 0 To Lines - 1
            lblA = New Label
            lblB = New Label
            lblA.Name = "lblFileinfo" & i & "A"
            Me.Controls.Add(lblA)
            TabPage8.Controls.Add(lblA)
            ' Each row sits intVertspace below the previous one. Column B starts 20 pixels to the
            ' right of column A's width.
            lblA.Location = New Point(intLabelAleft, intVertstart + (i * intVertspace))
            lblA.Width = intLabelwidth
            lblA.Height = 20
            lblA.Text = "Label " & i & "A"
            lblClipinfo(0, i) = lblA
            lblB.Name = "lblFileinfo" & i & "B"
            Me.Controls.Add(lblB)
            TabPage8.Controls.Add(lblB)
            lblB.Location = New Point(intLabelAleft + intLabelwidth + 20, intVertstart + (i * intVertspace))
            lblB.Width = intLabelwidth
            lblB.Height = 20
            lblB.Text = "Label " & i & "B"
            lblClipinfo(1, i) = lblB
        Next i
    End Sub

    ''' <summary>
    ''' Creates the six controls of each scene row and records them in TxtPoints by row index. Slots
    ''' 0 and 1 (timing) go on TabPage9 with a file-number label after them, slots 2 to 4 (slow
    ''' settings) on TabPage10, and slot 5 (caption) on TabPage11.
    ''' </summary>
    Private Sub CreateBoxes(Lines As Integer)

        Const intValsperscene As Integer = 6
        Dim txtA, txtB, txtC, txtD, txtE, txtF As TextBox    'text boxes
        Dim lblA As Label    'a file number label
        Dim ptA As Point     'box location
        Dim stA As String    'control names

        Try
            ' The first dimension is the value slot (0 to 5) and the second is the scene index.
            ' WriteBoxes and SetControls both rely on this layout.
            ReDim TxtPoints(intValsperscene - 1, Lines - 1)
            For i = 0 To Lines - 1
                stA = "txtBox" & i
                txtA = New TextBox
                txtB = New TextBox
                txtC = New TextBox
                txtD = New TextBox
                txtE = New TextBox
                txtF = New TextBox
                lblA = New Label
                'timing boxes
                txtA.Name = stA & "A"
                Me.Controls.Add(txtA)
                TabPage9.Controls.Add(txtA)
                ptA.X = intBoxAleft
                ' The row's Y is computed once and reused on all three tab pages, so scene i sits
                ' at the same height on each page.
                ptA.Y = intVertstart + (i * intVertspace)
                txtA.Location = ptA
                txtA.Width = intBoxwidth
                TxtPoints(0, i) = txtA
                txtB.Name = stA & "B"
                Me.Controls.Add(txtB)
                TabPage9.Controls.Add(txtB)
                ptA.X += intBoxwidth + intBoxgap
                txtB.Location = ptA
                txtB.Width = intBoxwidth
                TxtPoints(1, i) = txtB
                lblA.Name = "lblFile" & i
                Me.Controls.Add(lblA)
                TabPage9.Controls.Add(lblA)
                ptA.X += intBoxwidth + intBoxgap
                lblA.Location = ptA
                lblA.Width = 20
                'slow boxes
                txtC.Name = stA & "C"
                Me.Controls.Add(txtC)
                TabPage10.Controls.Add(txtC)
                ' X is reset because these boxes start a new row on a different tab page.
                ptA.X = intBoxAleft
                txtC.Location = ptA
                txtC.Width = intBoxwidth
                txtC.Enabled = False
                TxtPoints(2, i) = txtC
                txtD.Name = stA & "D"
                Me.Controls.Add(txtD)
                TabPage10.Controls.Add(txtD)
                ptA.X += intBoxwidth + intBoxgap
                txtD.Location = ptA
                txtD.Width = intBoxwidth
                txtD.Enabled = False
                TxtPoints(3, i) = txtD
                txtE.Name = stA & "E"
                Me.Controls.Add(txtE)
                TabPage10.Controls.Add(txtE)
                ptA.X += intBoxwidth + intBoxgap
                txtE.Location = ptA
                txtE.Width = intBoxwidth
                ' Leaving the slow-speed box calls EnableBoxes, which is wired per row here
                ' because the boxes are created at run time.
                AddHandler txtE.Leave, AddressOf EnableBoxes
                TxtPoints(4, i) = txtE
                'caption box
                txtF.Name = stA & "F"
                Me.Controls.Add(txtF)
                TabPage11.Controls.Add(txtF)
                ptA.X = intBoxAleft
                txtF.Location = ptA
                txtF.Width = 250         'Caption Box
                TxtPoints(5, i) = txtF
            Next i
            ' If the rows would run past the page, the tab control is made tall enough for
            ' intVertstart plus one intVertspace per row plus 20. The update button is then moved
            ' 5 pixels below the tab control.
            If intVertstart + Lines * intVertspace > TabPage9.Size.Height Then
                TabControl2.Size = New Size(300, intVertstart + Lines * intVertspace + 20)
                ptA = cmdUpdate.Location
                ptA.Y = TabControl2.Location.Y + TabControl2.Size.Height + 5
                cmdUpdate.Location = ptA
            End If
            ' Marks the grids as built, so later calls to SetControls resize them instead of
            ' creating them again.
            blBoxescreated = True
        Catch e As Exception
            MsgBox("Error creating text boxes. The exception is: " & e.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Switches between a borderless full-screen black layout and the windowed layout. The windowed
    ''' layout is rebuilt from the saved resolution choice.
    ''' </summary>
    Private Sub SetFullscreen(blFull As Boolean)

        Dim intScrW = Screen.PrimaryScreen.Bounds.Width
        Dim intScrH = Screen.PrimaryScreen.Bounds.Height
        Dim intRest As Integer
        Dim sz As New Size
        Dim pt As New Point

        If blFull Then
            'resize and locate form
            Me.WindowState = FormWindowState.Maximized
            Me.FormBorderStyle = FormBorderStyle.None
            Me.MainMenuStrip.Visible = False
            Me.BackColor = Color.Black
            'resize video area
            sz.Width = intScrW
            ' The player takes the full screen width at a 16:9 height. On a 1920x1200 screen that
            ' is 1080, leaving intRest = 120 pixels.
            sz.Height = Convert.ToInt32(Convert.ToSingle(intScrW) * 9.0F / 16.0F)
            intRest = intScrH - sz.Height
            pt.X = 8
            If intRest > 48 Then                       'if enough room, show 24 pixel wide band 24 from bottom, less 24 for band width
                ' The video is centred vertically when more than 48 pixels are spare. With 120
                ' spare, the top is at Y = 60.
                pt.Y = intRest / 2
            ElseIf intRest > 24 And intRest <= 48 Then
                ' With 25 to 48 spare pixels, the video is pushed down so 24 pixels remain below
                ' it. For example, 40 spare gives Y = 16.
                pt.Y = intRest - 24
            ElseIf intRest <= 24 Then                  'If less than 24 pixels bottom margin
                sz.Height = intScrH - 25               'Reduce by 9 for bottom margin and 16 for top
                ' On a 1920x1080 screen intRest is 0. The height becomes 1055, the width 1876
                ' (1055 × 16/9, rounded), and the video is centred horizontally at X = 22.
                sz.Width = Convert.ToInt32(Convert.ToSingle(sz.Height) * 16.0F / 9.0F)
                pt.Y = 0
                intRest = intScrW - sz.Width           'if enough room, show 24 pixel high band 24 from L&R
                pt.X = intRest / 2
            End If
            Player.Size = sz
            Player.Location = pt

            'Locate buttons on control band
            pt.X = intScrW / 2 - 150
            pt.Y = intScrH - 20
            cmdNextscene.Location = pt
            cmdNextscene.BackColor = SystemColors.ControlDarkDark
            pt.X += 65
            cmdPause.Location = pt
            cmdPause.BackColor = SystemColors.ControlDarkDark
            pt.X += 65
            cmdFullscreen.Location = pt
            cmdFullscreen.Visible = True
            pt.X += 92
            cmdHide.Location = pt
            cmdHide.Visible = True
            'Hide controls
            lblTab1.Visible = False
            cmdPlay.Visible = False
            cmdStop.Visible = False
            chkMenu.Visible = False
            TabControl1.Visible = False
            If blHidecontrols Then
                HideControls(True)
            End If
            blFullscreen = True
        Else
            ' Restores player size and windowed button positions from intResolution, which
            ' ChangeResolution stored on its last call.
            ChangeResolution(intResolution)
            Me.FormBorderStyle = FormBorderStyle.Sizable
            Me.WindowState = FormWindowState.Normal
            Me.MainMenuStrip.Visible = True
            Me.BackColor = SystemColors.Control
            cmdNextscene.BackColor = SystemColors.Control
            cmdPause.BackColor = SystemColors.Control
            cmdStop.BackColor = SystemColors.Control
            lblTab1.Visible = True
            cmdPlay.Visible = True
            cmdStop.Visible = True
            chkMenu.Visible = True
            TabControl1.Visible = True
            cmdFullscreen.Visible = False
            ckbFullscreen.Checked = False
            blFullscreen = False
            If blHidecontrols Then
                cmdNextscene.Visible = True
                cmdPause.Visible = True
                cmdStop.Visible = True
            Else
                cmdHide.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Brings the label and box grids in line with intFiles and intScenes, then fills them. The
    ''' first call creates the grids; later calls adjust them by the difference in counts.
    ''' </summary>
    Private Sub SetControls()

        Dim intCtr As Integer
        If blBoxescreated Then
            Dim intCurrLabs As Integer
            ' lblClipinfo has two rows per file, so a Length of at least 2 means at least one file
            ' column exists. The count is taken from the upper bound of the second dimension.
            If lblClipinfo.Length / 2 >= 1 Then
                intCurrLabs = lblClipinfo.GetUpperBound(1) + 1
            Else
                intCurrLabs = 0
            End If
            ' AddLabels receives the size of the gap and whether the target count is higher. For
            ' example, 5 files against 3 labels gives AddLabels(2, True), and 1 file gives
            ' AddLabels(2, False).
            intCtr = intFiles - intCurrLabs
            If intCtr > 0 Then
                AddLabels(intCtr, True)
            ElseIf intCtr < 0 Then
                AddLabels(intCtr * -1, False)
            End If
            Dim intCurrBoxes As Integer
            ' TxtPoints has six slots per scene, so the same test and count are applied to the box
            ' grid.
            If TxtPoints.Length / 6 >= 1 Then
                intCurrBoxes = TxtPoints.GetUpperBound(1) + 1
            Else
                intCurrBoxes = 0
            End If
            intCtr = intScenes - intCurrBoxes
            If intCtr > 0 Then
                AddBoxes(intCtr, True)
            ElseIf intCtr < 0 Then
                AddBoxes(intCtr * -1, False)
            End If
        Else
            CreateLabels(intFiles)
            CreateBoxes(intScenes)
        End If
        ' Filling runs after resizing, so WriteBoxes always finds a control for each scene index.
        WriteLabels()
        WriteBoxes()
    End Sub

    ''' <summary>
    ''' Writes strPLScenes and intPLScenes as an XSPF playlist and returns whether the file was
    ''' written. intPLScenes must hold at least as many entries as strPLScenes, because they are
    ''' read by the same index.
    ''' </summary>
    Private Function SavePlaylist(filepath As String, title As String, desc As String, isExternal As Boolean) As Boolean

        Dim strFinal As String

        strFinal = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf
        strFinal &= "<playlist xmlns=""http://xspf.org/ns/0/"" xmlns:vlc=""http://www.videolan.org/vlc/playlist/ns/0/"" version=""1"" >" & vbCrLf
        ' Title, description and each location are XML-escaped, so characters such as & or < in a
        ' path do not break the document.
        strFinal &= "<title>" & Security.SecurityElement.Escape(title) & "</title>" & vbCrLf
        strFinal &= "<desc>" & Security.SecurityElement.Escape(desc) & "</desc>" & vbCrLf
        strFinal &= "<trackList>" & vbCrLf
        Dim strEndList As String = "</trackList>" & vbCrLf
        strEndList &= "<extension application=""http://www.videolan.org/vlc/playlist/0"">" & vbCrLf
        Dim strEndFile As String = "</extension>" & vbCrLf & "</playlist>"
        Dim strTracks As String = ""
        Dim strExtension As String = ""

        For i = 0 To strPLScenes.Count - 1
            strTracks = strTracks & "<track>" & vbCrLf & "<location>" & Security.SecurityElement.Escape(strPLScenes.Item(i)) & "</location>" & vbCrLf
            strTracks &= "<duration>" & intPLScenes.Item(i).ToString & "</duration>" & vbCrLf
            strTracks &= "<extension application=""http://www.videolan.org/vlc/playlist/0"">" & vbCrLf
            ' Each track gets its index as an id. A matching item element with the same index is
            ' gathered for the trailing extension block, so both stay in track order.
            strTracks &= "<vlc:id>" & i.ToString & "</vlc:id>" & vbCrLf
            strTracks &= "</extension>" & vbCrLf & "</track>" & vbCrLf
            strExtension &= "<vlc:item tid=""" & i.ToString & """/>" & vbCrLf
        Next i

        strFinal &= strTracks & strEndList & strExtension & strEndFile

        Try
            ' The file is overwritten, not appended. StreamWriter's default UTF-8 encoding agrees
            ' with the XML declaration.
            Using outputfile As New StreamWriter(filepath, False)
                outputfile.Write(strFinal)
            End Using
            blFromSM = True
            SavePlaylist = True
            ' For an external save the subtitle files are written according to the two checkboxes.
            ' Otherwise the pending lists are emptied so the next import starts fresh. On failure,
            ' neither happens and the lists keep their contents.
            If isExternal Then
                WriteSRTs(chkSubtitles.Checked, chkTitledes.Checked)
            Else
                strPLScenes.Clear()
                intPLScenes.Clear()
            End If
        Catch e As Exception
            MsgBox("Error saving playlist file. The exception is: " & e.Message, MsgBoxStyle.Critical)
            SavePlaylist = False
        End Try

    End Function

    ''' <summary>
    ''' Lays out the windowed form for one of four 16:9 player sizes (0 to 3). Any other value
    ''' leaves the player at zero size and the button row at (7, 48).
    ''' </summary>
    Private Sub ChangeResolution(intBox As Object)

        Dim lblgap As Integer = 20
        Dim ptA As New Point
        Dim sz As New Size

        ptA.X = 7
        ptA.Y = 48
        Player.Location = ptA

        ' Each case gives the player size and where the button row starts. For choice 1, Play is
        ' at (140, 415), then Next at 245, Pause at 310, Stop at 375 and the menu checkbox at 440.
        Select Case intBox
            Case 0 '427 x 240
                sz.Width = 427
                sz.Height = 240
                ptA.X = 2
                ptA.Y = 295
            Case 1 '640 x 360
                sz.Width = 640
                sz.Height = 360
                ptA.X = 140
                ptA.Y = 415
            Case 2 '960 x 540
                sz.Width = 960
                sz.Height = 540
                ptA.X = 300
                ptA.Y = 595
            Case 3 '1280 x 720
                sz.Width = 1280
                sz.Height = 720
                ptA.X = 460
                ptA.Y = 775
        End Select

        Player.Size = sz
        'Non-full screen
        cmdPlay.Location = ptA
        ptA.X += 105
        cmdNextscene.Location = ptA
        ptA.X += 65
        cmdPause.Location = ptA
        ptA.X += 65
        cmdStop.Location = ptA
        ptA.X += 65
        chkMenu.Location = ptA
        ptA.X = sz.Width - 38
        lblTime.Location = ptA
        ' The tab column starts 20 pixels to the right of the player. For choice 1 that is X =
        ' 660.
        ptA.X = sz.Width + lblgap
        'controls Tab
        ptA.Y = 5
        lblTab1.Location = ptA
        ptA.Y = 26
        TabControl1.Location = ptA
        ptA.Y = 220
        lblTab2.Location = ptA
        ptA.Y = 240
        TabControl2.Location = ptA
        ptA.Y += TabControl2.Size.Height + 5
        cmdUpdate.Location = ptA
        ' Saved so that SetFullscreen can restore this layout when leaving full screen.
        intResolution = intBox

    End Sub

    ''' <summary>
    ''' Stops the timer and playback, checks the licence expiry call, then lets the user pick one
    ''' playlist file, loads it and rebuilds the scene rows.
    ''' </summary>
    Private Sub ImportPlaylist()

        If Timer.Enabled Then
            Timer.Enabled = False
        End If
        If Player.VlcMediaPlayer.IsPlaying() Then
            Player.Stop()
        End If
        Dim intReturn, intDays As Integer
        intReturn = MicrocosmAPI.CM_GetExpiryDate(intDays)
        ' A non-zero result shows the matching error, and End then terminates the whole
        ' application.
        If intReturn <> 0 Then
            MicrocosmAPI.DisplayCMError(intReturn)
            End
        End If
        Try
            OpenFileDialog.Multiselect = False
            OpenFileDialog.Filter = "VLC Playlist files (*.xspf)|*.xspf"
            OpenFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) & "\Music\Playlists"
            If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Marks the loaded playlist as coming from a chosen file. SavePlaylist sets this
                ' flag True after writing its own file.
                blFromSM = False
                LoadPlaylist(OpenFileDialog.FileName, True)
                SetControls()
            End If
        Catch e As Exception
            MsgBox("Error loading playlist file. The exception is: " & e.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the selected media files, with their durations, to the pending lists. It writes them to
    ''' a fixed playlist file under local application data, then loads that file and rebuilds the
    ''' scene rows.
    ''' </summary>
    Private Sub ImportVideos()

        Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\SceneMaxVLC\SceneMax.xspf"
        If Timer.Enabled Then
            Timer.Enabled = False
        End If
        If Player.VlcMediaPlayer.IsPlaying() Then
            Player.Stop()
        End If
        Dim intReturn, intDays As Integer
        intReturn = MicrocosmAPI.CM_GetExpiryDate(intDays)
        If intReturn <> 0 Then
            MicrocosmAPI.DisplayCMError(intReturn)
            End
        End If
        Try
            OpenFileDialog.Multiselect = True
            OpenFileDialog.Filter = "Video files (*.mp4,*.mov,*.avi)|*.mp4;*.mov;*.avi|Windows Media (*.wmv)|*.wmv|MPEG Video (*.mpg, *.mpeg)|*.mpg;*.mpeg|Photos (*.jpg, *.png, *.gif)|*.jpg; *.png; *.gif"
            OpenFileDialog.InitialDirectory = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Videos")
            OpenFileDialog.FileName = "MyVideos"
            If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                For i = 0 To OpenFileDialog.FileNames.Length - 1
                    ' Path and duration are added at the same index, which keeps the two lists
                    ' parallel as SavePlaylist requires.
                    strPLScenes.Add(OpenFileDialog.FileNames(i))
                    intPLScenes.Add(GetDuration(OpenFileDialog.FileNames(i)))
                Next i
                ' SavePlaylist has already reported any write error, so the import simply stops
                ' here.
                If Not SavePlaylist(strPath, "SceneMax Playlist", "My Scenes", False) Then Exit Sub
                ' The second argument to LoadPlaylist depends on whether any files are already
                ' loaded: False when intFiles is above zero, True otherwise.
                If intFiles > 0 Then
                    LoadPlaylist(strPath, False)
                Else
                    LoadPlaylist(strPath, True)
                End If
                SetControls()
            End If
        Catch e As Exception
            MsgBox("Error importing video files. The exception is: " & e.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

#End Region

End Class
