Imports Vlc.DotNet.Forms
Imports Vlc.DotNet.Core

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Enable/Disable buttons"
    ''' <summary>
    ''' Toggles between playing and paused. Playback time is driven by Timer2 while a recording runs
    ''' and by Timer otherwise, so only the matching timer is started or stopped. The button caption
    ''' and blPaused must change together because the next click reads blPaused to pick the branch.
    ''' </summary>
    Private Sub cmdPause_Click(sender As Object, e As EventArgs) Handles cmdPause.Click
        If blPaused Then
            Player.Play()

            If blRecording Then
                Timer2.Enabled = True
            Else
                Timer.Enabled = True
            End If
            blPaused = False
            cmdPause.Text = "Pause"

            ' Fullscreen is applied again after resuming whenever blFullscreen is set.
            If blFullscreen Then
                SetFullscreen(True)
            End If

        Else
            ' Pause is only sent to a player that is actually playing.
            If Player.IsPlaying = True Then Player.Pause()

            If blRecording Then
                Timer2.Enabled = False
            Else
                Timer.Enabled = False
            End If
            blPaused = True
            cmdPause.Text = "Resume"
        End If
    End Sub

    Private Sub cmdStop_Click(sender As Object, e As EventArgs) Handles cmdStop.Click
        If Player.IsPlaying = True Then Player.Stop()

        If Timer.Enabled = True Then Timer.Enabled = False

        ' Timer2 running, or a paused recording, means a recording is in progress, so its flags are
        ' cleared along with the timer.
        If Timer2.Enabled = True Or blRecording = True Then
            lblTime.Visible = False
            blRecording = False
            blRecordaddscene = False
            Timer2.Enabled = False
        End If

        ' With True, the Next scene, Pause and Stop buttons are all disabled until something
        ' re-enables them.
        DisableButtons(True)
    End Sub

    Private Sub menuOpen_Click(sender As Object, e As EventArgs) Handles menuOpen.Click, cmdLoad.Click
        With OpenFileDialog
            .Filter = "SceneMax files (*.zsm)|*.zsm"
            ' The dialog starts in the Music\Playlists folder of the user profile. It is prefilled
            ' with the last scenes path only when that path is longer than four characters,
            ' meaning more than a bare extension.
            .InitialDirectory() = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) & "\Music\Playlists"
            If Len(strScenesPath) > 4 Then
                .FileName() = strScenesPath
            Else
                .FileName() = "MyScenes"
            End If

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                strScenesPath = OpenFileDialog.FileName
                ' The comparison ignores case, so ".ZSM" is taken too.
                If LCase(Strings.Right(strScenesPath, 4)) = ".zsm" Then
                    ' Save is enabled only after a file with the right extension has been accepted
                    ' and opened.
                    menuSave.Enabled = True
                    OpenSMFile(strScenesPath)
                Else
                    MsgBox("The filename you selected does not have .zsm extension. Please try again", MsgBoxStyle.Information)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only flags are set here; Timer2_Tick reads blMediaended and blRecording on its next tick and
    ''' does the media switching. A plain, non-recording play with scenes remaining marks the media
    ''' as ended. Any other case sets blDisablebuttons.
    ''' </summary>
    Private Sub Player_EndReached(sender As Object, e As VlcMediaPlayerEndReachedEventArgs) Handles Player.EndReached
        If i < intScenes - 1 And Not blRecording Then
            blMediaended = True
        Else
            blDisablebuttons = True
        End If

        ' During a recording, the next scene is queued only while the current scene's playlist
        ' item index is below the last scene's. Otherwise the recording flags are cleared, and
        ' Timer2_Tick then shuts the recording down.
        If blRecording AndAlso intPlitem(intCurrentscene - 1) < intPlitem(intScenes - 1) Then
            AdvanceRecorder()
            blMediaended = True
        Else
            blRecording = False
            blRecordaddscene = False
        End If
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Shows the player time in whole seconds, rounded by FormatNumber. For example, 12600 ms
        ' displays as "13".
        lblTime.Text = FormatNumber(Convert.ToSingle(Player.Time) / 1000, 0)

        ' intCurrentscene has already been advanced by AdvanceRecorder, so intCurrentscene - 1 is
        ' the zero-based index of the scene to load. The bounds check keeps the playlist lookup
        ' inside strPLScenes.
        If blMediaended = True AndAlso intPlitem(intCurrentscene - 1) < strPLScenes.Count Then
            Player.SetMedia(New System.IO.FileInfo(strPLScenes(intPlitem(intCurrentscene - 1))))
            Player.Play()

            blMediaended = False
            cmdInclude.Text = "Include"
            cmdInclude.BackColor = Color.LimeGreen
        End If

        ' This is where a recording ends. Once Player_EndReached has cleared blRecording, the time
        ' label is hidden, the timer stops itself and the buttons are disabled.
        If Not blRecording Then
            lblTime.Visible = False
            Timer2.Enabled = False
            blMediaended = False
            DisableButtons(True)
        End If
    End Sub
#End Region

#Region "Save/load menu"
    Private Sub menuSave_Click(sender As Object, e As EventArgs) Handles menuSave.Click
        SaveSMFile(False)
    End Sub

    Private Sub menuSaveAs_Click(sender As Object, e As EventArgs) Handles menuSaveAs.Click, cmdSave.Click
        ' After a Save As there is a file to save to, so plain Save becomes available.
        If menuSave.Enabled = False Then menuSave.Enabled = True
        SaveSMFile(True)
    End Sub

    Private Sub menuPlaylist_Click(sender As Object, e As EventArgs) Handles menuPlaylist.Click, cmdImport.Click
        ImportPlaylist()
    End Sub

#End Region

#Region "Misc"
    Private Sub cmdFullscreen_Click(sender As Object, e As EventArgs) Handles cmdFullscreen.Click
        SetFullscreen(False)
    End Sub

    Private Sub SaveRecentFile(strPath As String)
        Dim recentListPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\SceneMaxVLC\Recent.txt"

        ' The list is reloaded from disk before the new path is added, so the menu and the file
        ' are rebuilt from the stored list and not from stale memory.
        menuRecent.DropDownItems.Clear()
        LoadRecentList()

        Try
            ' The queue holds the oldest entry first. A path already in the list is not moved or
            ' duplicated. A new path goes to the end, and the oldest entries are dropped until
            ' five remain; a sixth path removes the first one.
            If Not MRUlist.Contains(strPath) Then
                MRUlist.Enqueue(strPath)
            End If

            While MRUlist.Count > 5
                MRUlist.Dequeue()
            End While

            For Each straddedfile In MRUlist
                ' Each menu item's text is the full path, which RecentFile_click later opens.
                menuRecent.DropDownItems.Add(New ToolStripMenuItem(straddedfile, Nothing, RecentFileHandler()))
            Next

            ' The file is overwritten, not appended to, so it always mirrors the queue.
            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(recentListPath, False)
                'Write the full list out to the stream
                For Each straddedfile In MRUlist
                    sw.WriteLine(straddedfile)
                Next
                sw.Flush()
            End Using

        Catch ex As Exception
            MsgBox("Error saving recently used file list. The exception is: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub cmdHide_Click(sender As Object, e As EventArgs) Handles cmdHide.Click
        HideControls(True)
        ' Records the hidden state for other code; HideControls itself keeps no state.
        blHidecontrols = True
    End Sub

    Private Sub HideControls(hide As Boolean)
        If hide = True Then
            cmdNextscene.Visible = False
            cmdPause.Visible = False
            cmdStop.Visible = False
            cmdFullscreen.Visible = False
            cmdHide.Visible = False
        Else
            cmdNextscene.Visible = True
            cmdPause.Visible = True
            cmdStop.Visible = True
            cmdFullscreen.Visible = True
            cmdHide.Visible = True
        End If
    End Sub

    Private Sub LoadRecentList()
        Dim recentListPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\SceneMaxVLC\Recent.txt"
        Dim recfile As String

        ' The queue is cleared first, so a read failure leaves an empty list rather than a partial
        ' one.
        MRUlist.Clear()
        Try
            Using sr As System.IO.StreamReader = New System.IO.StreamReader(recentListPath)
                recfile = ""
                ' InlineAssignHelper lets the read line be stored and tested in one condition. The
                ' loop ends when ReadLine returns Nothing at the end of the stream.
                While InlineAssignHelper(recfile, sr.ReadLine()) IsNot Nothing
                    MRUlist.Enqueue(recfile)
                End While
            End Using

        Catch ex As Exception
            MsgBox("Error loading recently used file list. The exception is: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
#End Region

    Private Sub chkSubtitles_CheckedChanged(sender As Object, e As EventArgs) Handles chkSubtitles.CheckedChanged
        ' The title-description option is usable only while subtitles are on and a title has been
        ' entered.
        If chkSubtitles.Checked = True And Not String.IsNullOrEmpty(txtTitle.Text) Then
            chkTitledes.Enabled = True
        Else
            chkTitledes.Enabled = False
        End If
    End Sub

    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function


#Region "Startup"
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim appDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\SceneMaxVLC"
        Dim osinfo As System.OperatingSystem = System.Environment.OSVersion
        Dim rc As Int32
        Dim intScreenwidth = Screen.PrimaryScreen.Bounds.Width

        ' The protection check runs before anything else. A non-zero code shows its error, and End
        ' terminates the process immediately.
        rc = MicrocosmAPI.CM_CheckProtection(0)

        If (rc <> 0) Then
            MicrocosmAPI.DisplayCMError(rc)
            End
        End If

        If MicrocosmAPI.ChecksumDLLs = False Then
            MsgBox("Program files have been modified since installation. The program will terminate.", MsgBoxStyle.Critical)
            End
        End If

        ' Resolution choices are disabled by primary screen width. For example, a width of 1366
        ' disables only radRes4, while 1024 disables radRes4 and radRes3.
        If intScreenwidth < 1600 Then radRes4.Enabled = False
        If intScreenwidth < 1280 Then radRes3.Enabled = False
        If intScreenwidth < 960 Then radRes2.Enabled = False

        If IO.Directory.Exists(appDataPath) Then
            LoadRecentList()

            For Each straddedfile In MRUlist
                menuRecent.DropDownItems.Add(New ToolStripMenuItem(straddedfile, Nothing, RecentFileHandler()))
            Next
        Else
            ' On first run the folder and an empty Recent.txt are created, so a later
            ' LoadRecentList finds a readable file.
            IO.Directory.CreateDirectory(appDataPath)
            IO.File.Create(appDataPath & "\Recent.txt").Dispose()
        End If

        'Get system major and minor versions
        With osinfo
            ' intDurationdetail is used both as the column index passed to GetDetailsOf in
            ' GetDuration and, when 21 or 36, to select the playback-based duration path. Versions
            ' not listed leave it unchanged.
            Select Case .Version.Major
                Case = 5
                    intDurationdetail = 21
                Case = 6
                    Select Case .Version.Minor
                        Case = 0
                            intDurationdetail = 36
                        Case = 1
                            intDurationdetail = 27
                        Case = 2
                            intDurationdetail = 28
                        Case = 3
                            intDurationdetail = 28
                    End Select
                Case = 10
                    intDurationdetail = 27
            End Select
        End With
    End Sub
#End Region

#Region "MRU functions and events"
    Private Function RecentFileHandler() As System.EventHandler
        ' Every recent-file menu item gets its own delegate to RecentFile_click.
        Return New System.EventHandler(AddressOf Me.RecentFile_click)
    End Function

    Private Sub RecentFile_click(sender As Object, e As EventArgs)
        ' sender is late-bound; its text is the path shown in the menu.
        OpenSMFile(sender.text)
    End Sub
#End Region

#Region "Display"
    ''' <summary>
    ''' Clamps duration to the stored length of playlist item plitem minus backtime, floored at
    ''' zero, and returns True only when a clamp happened. For example, a length of 60000, a
    ''' duration of 65000 and a backtime of 5000 give 55000. With a backtime of 70000 the result is
    ''' 0.
    ''' </summary>
    Private Function CheckDuration(ByRef duration As Long, plitem As Integer, backtime As Long) As Boolean
        If duration > intPLScenes(plitem) Then
            Dim dblDuration As Double = intPLScenes(plitem) - backtime
            If dblDuration < 0 Then dblDuration = 0
            duration = CLng(dblDuration)
            CheckDuration = True
        Else
            CheckDuration = False
        End If
    End Function

    Private Sub EnableBoxes(sender As Object, e As EventArgs)
        Dim lineno As String
        Dim BoxCindex As Integer
        Dim BoxDindex As Integer

        lineno = Mid(sender.name(), 7, 1)
        BoxCindex = TabPage10.Controls.IndexOfKey("txtBox" & lineno & "C")
        BoxDindex = TabPage10.Controls.IndexOfKey("txtBox" & lineno & "D")

        ' A value of exactly 100 disables both boxes; any other number enables them. Text that is
        ' not numeric makes CInt throw.
        If CInt(sender.Text()) = 100 Then
            TabPage10.Controls(BoxCindex).Enabled = False
            TabPage10.Controls(BoxDindex).Enabled = False
        Else
            TabPage10.Controls(BoxCindex).Enabled = True
            TabPage10.Controls(BoxDindex).Enabled = True
        End If
    End Sub
#End Region

#Region "Duration Functions"
    Function GetDuration(MovieFullPath As String) As Long
        If System.IO.File.Exists(MovieFullPath) Then
            ' Here the video is played at triple speed while a modal message box is shown.
            ' Playback continues behind the box, so the time read afterwards is the position
            ' reached when the user clicks OK.
            If intDurationdetail = 21 Or intDurationdetail = 36 Then
                Dim osname = ""
                Player.Stop()
                Player.SetMedia(New System.IO.FileInfo(MovieFullPath))
                Player.Play()
                Player.Rate = 3.0
                If (intDurationdetail = 21) Then osname = "Windows XP"
                If (intDurationdetail = 36) Then osname = "Windows Vista"
                MsgBox("The operating system " & osname & " cannot read the duration of the video file." & vbCrLf & _
                            "SceneMax is manually seeking to the end to read the duration." & vbCrLf & _
                            "Please wait until it finishes then click OK", MsgBoxStyle.Information)
                GetDuration = Player.Time
            Else
                ' The Shell.Application COM object lists the folder's items. The one whose name
                ' matches the file is asked for its detail in column intDurationdetail.
                Dim shl As Object = CreateObject("Shell.Application")
                Dim oFolder As Object = shl.[Namespace](System.IO.Path.GetDirectoryName(MovieFullPath))

                For Each oItem In oFolder.Items
                    Dim intHours, intMins, intSecs As Integer

                    If oItem.Name = System.IO.Path.GetFileName(MovieFullPath) Then
                        Try
                            Dim lineData As String = oFolder.GetDetailsOf(oItem, intDurationdetail)

                            ' The detail text is parsed by fixed positions: characters 1-2 are
                            ' hours, 4-5 are minutes and 7-8 are seconds.
                            intHours = Convert.ToInt32(Strings.Left(lineData, 2))
                            intMins = Convert.ToInt32(Mid(lineData, 4, 2))
                            intSecs = Convert.ToInt32(Mid(lineData, 7, 2))
                            ' "01:23:45" gives 5025000 ms.
                            GetDuration = Convert.ToInt64(New TimeSpan(intHours, intMins, intSecs).TotalMilliseconds)
                            Exit Function
                        Catch ex As Exception
                            ' A parse failure is reported and the loop moves on. If no item
                            ' succeeds, the function falls through to return 0.
                            MsgBox("Error reading file duration for imported video files. The exception is: " & ex.Message, MsgBoxStyle.Critical)
                        End Try
                    End If
                Next
                GetDuration = 0
            End If
        Else
            ' A missing file gives 0 without touching the player.
            GetDuration = 0
        End If
    End Function

    Private Sub Player_VlcLibDirectoryNeeded(ByVal sender As Object, ByVal e As VlcLibDirectoryNeededEventArgs) Handles Player.VlcLibDirectoryNeeded
        Dim dir As String

        ' On a 64-bit OS the Program Files (x86) folder is searched, otherwise Program Files.
        If Environment.Is64BitOperatingSystem Then
            dir = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), "VideoLAN\VLC")
        Else
            dir = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "VideoLAN\VLC")
        End If

        ' If libvlc.dll is not in the default folder, the user picks the VLC folder. Cancelling
        ' leaves VlcLibDirectory unset.
        If Not System.IO.File.Exists(System.IO.Path.Combine(dir, "libvlc.dll")) Then
            Using fbd As FolderBrowserDialog = New FolderBrowserDialog()
                fbd.Description = "Select Path to installed VLC application"
                fbd.SelectedPath = dir

                If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    e.VlcLibDirectory = New System.IO.DirectoryInfo(fbd.SelectedPath)
                End If
            End Using
        Else
            e.VlcLibDirectory = New System.IO.DirectoryInfo(dir)
        End If
    End Sub

#End Region

    Private Function isPlaytoend(intScenenum As Integer) As Boolean
        ' Returns True when the scene's Y position equals the length stored for the playlist item
        ' selected by the field i.
        If intPositionY(intScenenum) = intPLScenes(intPlitem(i)) Then
            isPlaytoend = True
        Else
            isPlaytoend = False
        End If
    End Function

    Private Sub AdvanceRecorder()
        ' Steps forward until the scene at index intCurrentscene - 1 has blNextitem set, then
        ' moves one past it. For example, with current 2 and flags {F,F,F,T,F} it stops at 4 and
        ' ends at 5. The range test skips the search when the index is out of range.
        If intCurrentscene > 0 And blNextitem.Count > 0 And intCurrentscene <= blNextitem.Count Then
            Do Until blNextitem(intCurrentscene - 1) = True
                intCurrentscene += 1
            Loop
        End If

        intCurrentscene += 1
        blRecordaddscene = False
        ' blRecordstart is left for other code to start the next recorded scene.
        blRecordstart = True
    End Sub

    Private Sub DisableButtons(blConfig As Boolean)
        ' Neither branch enables anything: False disables only the Next scene button.
        If blConfig = True Then
            cmdNextscene.Enabled = False
            cmdPause.Enabled = False
            cmdStop.Enabled = False
        Else
            cmdNextscene.Enabled = False
        End If
    End Sub

    Public Shared Function GetPathFromUrl(ByVal url As String) As String
        ' Blank strings and strings without a dot return an empty string. Only %20 is decoded back
        ' to a space; other escapes stay as they are.
        If (Not String.IsNullOrEmpty(url.Trim) AndAlso url.Contains(".")) Then
            url = New Uri(url).AbsolutePath
            Return Replace(url, "%20", " ")
        End If
        Return String.Empty
    End Function

    Private Function WriteSRTs(isAdd As Boolean, isTitle As Boolean) As Boolean
        Dim EndTime As Integer
        Dim StartTime As Integer
        Dim intLine As Integer
        Dim srtList As ArrayList
        Dim strSRTString As String
        Dim strSRTpath As String

        Try
            ' Captions are written as SubRip entries, grouped until a scene with blNextitem set.
            ' That group goes to an .srt beside the scene's media file, found by replacing the
            ' last four characters of its path, so "clip.mp4" becomes "clip.srt". Numbering then
            ' restarts at 1.
            If isAdd = True Then
                srtList = New ArrayList
                intLine = 1
                StartTime = 2000
                EndTime = 6000
                For i = 0 To intScenes - 1
                    ' The title entry is numbered 1 and shown from 2000 to 6000 ms. Times then
                    ' shift to 8000 and 12000, so scene 0's caption follows the title at position
                    ' X + 8000 to position X + 12000.
                    If i = 0 And isTitle = True Then
                        strSRTString = "1" & vbCrLf & SubRipHelper(StartTime) & " --> " & SubRipHelper(EndTime) & vbCrLf
                        strSRTString = strSRTString & txtTitle.Text & vbCrLf
                        If Not String.IsNullOrEmpty(txtDesc.Text) Then
                            strSRTString = strSRTString & txtDesc.Text & vbCrLf
                        End If
                        srtList.Add(strSRTString)

                        StartTime += EndTime
                        EndTime *= 2
                        intLine += 1
                    End If

                    If blNextitem(i) Then
                        If Not String.IsNullOrEmpty(strCaption(i)) Then srtList.Add(intLine.ToString & vbCrLf & _
                            SubRipHelper(intPositionX(i) + StartTime) & " --> " & SubRipHelper(intPositionX(i) + EndTime) & vbCrLf & _
                            strCaption(i) & vbCrLf)
                        If srtList.Count > 0 Then
                            strSRTpath = Strings.Left(strPLScenes(intPlitem(i)), Len(strPLScenes(intPlitem(i))) - 4) & ".srt"
                            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(strSRTpath, False)
                                For j = 0 To srtList.Count - 1
                                    sw.WriteLine(srtList(j))
                                Next
                            End Using
                            srtList.Clear()
                        End If

                        intLine = 1
                    Else
                        If Not String.IsNullOrEmpty(strCaption(i)) Then
                            srtList.Add(intLine.ToString & vbCrLf & _
                                SubRipHelper(intPositionX(i) + StartTime) & " --> " & SubRipHelper(intPositionX(i) + EndTime) & vbCrLf & _
                                strCaption(i) & vbCrLf)

                            intLine += 1
                        End If
                    End If

                    ' Undoes the title shift after scene 0: EndTime returns to 6000 and StartTime
                    ' to 2000. Every later caption therefore spans position X + 2000 to position X
                    ' + 6000.
                    If i = 0 And isTitle = True Then
                        EndTime /= 2
                        StartTime -= EndTime
                    End If

                Next
                WriteSRTs = True
            Else
                ' With isAdd False, any .srt beside each playlist item is deleted.
                For i = 0 To strPLScenes.Count - 1
                    strSRTpath = Strings.Left(strPLScenes(i), Len(strPLScenes(i)) - 4) & ".srt"
                    If FileIO.FileSystem.FileExists(strSRTpath) Then
                        FileIO.FileSystem.DeleteFile(strSRTpath)
                    End If
                Next
                WriteSRTs = True
            End If
        Catch ex As Exception
            MsgBox("Error writing SubRip files. The exception is: " & ex.Message, MsgBoxStyle.Critical)
            WriteSRTs = False
        End Try
    End Function

    Public Function SubRipHelper(intMillis As Integer) As String
        ' Hours, minutes, seconds and milliseconds are zero-padded. For example, 8500 gives
        ' "00:00:08,500".
        Dim t As TimeSpan = TimeSpan.FromMilliseconds(intMillis)
        SubRipHelper = t.Hours.ToString("D2") + ":" + t.Minutes.ToString("D2") + ":" + t.Seconds.ToString("D2") + "," + t.Milliseconds.ToString("D3")
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose sits in Finally so it runs even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
