Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Scene files"
    ''' <summary>
    ''' Writes the scenes to strScenesPath, asking for the path first with blSaveAs or when there is
    ''' no current file, and the playlist with the same name and .xspf beside it.
    ''' </summary>
    Private Sub SaveSMFile(blSaveAs As Boolean)
        ' A path of four characters or fewer counts as no current file, the same test
        ' menuOpen_Click uses. Cancelling the dialog leaves before anything is written, and
        ' strScenesPath stays unchanged.
        If blSaveAs Or Len(strScenesPath) <= 4 Then
            SaveFileDialog.Filter = "SceneMax files (*.zsm)|*.zsm"
            If SaveFileDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            strScenesPath = SaveFileDialog.FileName
        End If
        Try
            Dim XMLsm As New Xml.XmlDocument
            ' There is one "scenes" root with a "scene" child for each index from 0 to intScenes -
            ' 1. Each attribute reads one per-scene list at that index, so every list must hold at
            ' least intScenes entries.
            Dim XMLscenes = XMLsm.AppendChild(XMLsm.CreateElement("scenes"))
            For intLine As Integer = 0 To intScenes - 1
                Dim XMLscene As Xml.XmlElement = XMLscenes.AppendChild(XMLsm.CreateElement("scene"))
                XMLscene.SetAttribute("start", intPositionX(intLine))
                XMLscene.SetAttribute("end", intPositionY(intLine))
                XMLscene.SetAttribute("slowstart", intSlowX(intLine))
                XMLscene.SetAttribute("slowend", intSlowY(intLine))
                ' blSlow is not written. OpenSMFile rebuilds it from speed, so a speed of 100
                ' reads back as not slow.
                XMLscene.SetAttribute("speed", intSlowspeed(intLine))
                XMLscene.SetAttribute("caption", strCaption(intLine))
                XMLscene.SetAttribute("item", intPlitem(intLine))
                XMLscene.SetAttribute("next", blNextitem(intLine))
            Next
            ' The scene file is saved before the playlist and the recent list. If an exception
            ' occurs at any step, the message box shows and the later steps are skipped.
            XMLsm.Save(strScenesPath)
            ' ChangeExtension swaps only the extension, so "D:\v\My.zsm" pairs with
            ' "D:\v\My.xspf"; OpenSMFile looks for the playlist by the same rule.
            SavePlaylist(IO.Path.ChangeExtension(strScenesPath, ".xspf"), txtTitle.Text, txtDesc.Text, True)
            SaveRecentFile(strScenesPath)
        Catch ex As Exception
            MsgBox("Error saving scene file. The exception is: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the playlist beside the scene file, then replaces every per-scene list from the file.
    ''' </summary>
    Private Sub OpenSMFile(strPath As String)
        Try
            Dim XMLsm As New Xml.XmlDocument
            ' The XML is loaded first, so a file that will not load fails before the playlist or
            ' any scene list is touched.
            XMLsm.Load(strPath)
            blFromSM = True
            ' The playlist is loaded before the scenes, because each scene names its file through
            ' an intPlitem index into that playlist.
            LoadPlaylist(IO.Path.ChangeExtension(strPath, ".xspf"), True)
            ' All nine lists are cleared together, so a given index refers to the same scene in
            ' every list. A parse error part way through leaves only the scenes read so far.
            For Each lstScene As ArrayList In {intPositionX, intPositionY, intSlowX, intSlowY, intSlowspeed, blSlow, strCaption, intPlitem, blNextitem}
                lstScene.Clear()
            Next
            For Each XMLscene As Xml.XmlElement In XMLsm.GetElementsByTagName("scene")
                intPositionX.Add(CLng(XMLscene.GetAttribute("start")))
                intPositionY.Add(CLng(XMLscene.GetAttribute("end")))
                intSlowX.Add(CLng(XMLscene.GetAttribute("slowstart")))
                intSlowY.Add(CLng(XMLscene.GetAttribute("slowend")))
                intSlowspeed.Add(CLng(XMLscene.GetAttribute("speed")))
                ' The speed attribute is read twice; 100 means normal speed, and a value such as
                ' 50 marks the scene as slow.
                blSlow.Add(CLng(XMLscene.GetAttribute("speed")) <> 100)
                strCaption.Add(XMLscene.GetAttribute("caption"))
                ' CInt, CLng and CBool throw on a missing or non-numeric attribute, which the
                ' Catch below reports.
                intPlitem.Add(CInt(XMLscene.GetAttribute("item")))
                blNextitem.Add(CBool(XMLscene.GetAttribute("next")))
            Next
            ' The scene count comes from the number of scene elements read, not from any stored
            ' total.
            intScenes = intPositionX.Count
            SetControls()
            ' strScenesPath changes only after a successful load, so a failed open keeps the
            ' previous path for Save.
            strScenesPath = strPath
            menuSave.Enabled = True
            SaveRecentFile(strPath)
        Catch ex As Exception
            MsgBox("Error opening scene file. The exception is: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
#End Region

#Region "Menus and import"
    Private Sub menuExit_Click(sender As Object, e As EventArgs) Handles menuExit.Click
        Me.Close()
    End Sub

    Private Sub menuAbout_Click(sender As Object, e As EventArgs) Handles menuAbout.Click
        MsgBox(My.Application.Info.Title & " version " & My.Application.Info.Version.ToString, MsgBoxStyle.Information, "About")
    End Sub

    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click
        Help.ShowHelp(Me, HelpProvider.HelpNamespace)
    End Sub

    Private Sub cmdImportvideos_Click(sender As Object, e As EventArgs) Handles cmdImportvideos.Click, menuVideos.Click
        ImportVideos()
    End Sub
#End Region

#Region "Play and view options"
    Private Sub cmdPlay_Click(sender As Object, e As EventArgs) Handles cmdPlay.Click
        PlayScenes()
    End Sub

    Private Sub cmdNextscene_Click(sender As Object, e As EventArgs) Handles cmdNextscene.Click
        NextScene()
    End Sub

    Private Sub ckbFullscreen_CheckedChanged(sender As Object, e As EventArgs) Handles ckbFullscreen.CheckedChanged
        blFullscreen = ckbFullscreen.Checked
    End Sub

    ' radRes1 to radRes4 are 240p, 360p, 540p and 720p, which ChangeResolution numbers 0 to 3.
    Private Sub radRes_CheckedChanged(sender As Object, e As EventArgs) Handles radRes1.CheckedChanged, radRes2.CheckedChanged, radRes3.CheckedChanged, radRes4.CheckedChanged
        ' CheckedChanged fires on both the button being cleared and the one being set, so
        ' ChangeResolution runs once per switch. Array.IndexOf gives that button's position, 0 to
        ' 3.
        If sender.Checked Then ChangeResolution(Array.IndexOf({radRes1, radRes2, radRes3, radRes4}, sender))
    End Sub

    Private Sub chkMenu_CheckedChanged(sender As Object, e As EventArgs) Handles chkMenu.CheckedChanged
        ' Checking chkMenu shows both tab panels, their labels and cmdUpdate; unchecking it hides
        ' all five.
        For Each ctlPanel As Control In {lblTab1, TabControl1, lblTab2, TabControl2, cmdUpdate}
            ctlPanel.Visible = chkMenu.Checked
        Next
    End Sub
#End Region

End Class
