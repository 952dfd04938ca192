Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Record scenes"
    Private Sub cmdPlayrec_Click(sender As Object, e As EventArgs) Handles cmdPlayrec.Click
        Timer.Enabled = False
        intCurrentscene = 1
        blRecording = True
        blRecordstart = True
        blRecordaddscene = False
        Player.SetMedia(New IO.FileInfo(strPLScenes(intPlitem(0))))
        Player.Play()
        cmdInclude.Text = "Include"
        cmdInclude.BackColor = Color.LimeGreen
        lblTime.Visible = True
        Timer2.Enabled = True
        cmdInclude.Enabled = True
        cmdNext.Enabled = True
        cmdPause.Enabled = True
        cmdStop.Enabled = True
    End Sub

    ''' <summary>
    ''' Green marks a scene start and turns red; red marks its end. The first scene on a file takes
    ''' the place of the file's scene, later ones are added after it.
    ''' </summary>
    Private Sub cmdInclude_Click(sender As Object, e As EventArgs) Handles cmdInclude.Click
        If Not blRecording Then Exit Sub
        If blRecordstart Then
            If blRecordaddscene Then
                intScene(0) = Player.Time
                intScene(1) = Player.Time
                AddScene(intScene, intCurrentscene)
                intCurrentscene += 1
            Else
                intPositionX(intCurrentscene - 1) = Player.Time
            End If
            blRecordstart = False
            cmdInclude.Text = "End"
            cmdInclude.BackColor = Color.Red
        Else
            intPositionY(intCurrentscene - 1) = Player.Time
            blRecordstart = True
            blRecordaddscene = True
            cmdInclude.Text = "Include"
            cmdInclude.BackColor = Color.LimeGreen
        End If
        WriteBoxes()
    End Sub

    ' Moves on as the end of the file does: Timer2 opens the next file, or recording ends.
    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
        If Not blRecording Then Exit Sub
        Player.Stop()
        Player_EndReached(sender, Nothing)
    End Sub
#End Region

#Region "Add, remove and update scenes"
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            intScene(0) = CDbl(txtXpoint.Text) * 1000
            intScene(1) = CDbl(txtYpoint.Text) * 1000
            AddScene(intScene, CInt(dmAdd.Text) - 1)
            WriteBoxes()
        Catch ex As Exception
            MsgBox("Error adding a new scene. The exception is: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub cmdRemove_Click(sender As Object, e As EventArgs) Handles cmdRemove.Click
        RemoveScene(Val(dmRemove.Text) - 1)
        WriteBoxes()
    End Sub

    ''' <summary>
    ''' Reads every scene row back from the boxes: times in seconds, speed in %, and the caption.
    ''' Nothing changes unless every box holds a number.
    ''' </summary>
    Private Sub cmdUpdate_Click(sender As Object, e As EventArgs) Handles cmdUpdate.Click
        Dim lngPoints(intScenes - 1, 4) As Long
        Try
            For intLine As Integer = 0 To intScenes - 1
                For intBox As Integer = 0 To 3
                    lngPoints(intLine, intBox) = CDbl(TxtPoints(intBox, intLine).Text) * 1000
                Next
                lngPoints(intLine, 4) = CDbl(TxtPoints(4, intLine).Text)
            Next
        Catch ex As Exception
            MsgBox("Error updating scenes. The exception is: " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        For intLine As Integer = 0 To intScenes - 1
            blSlow(intLine) = lngPoints(intLine, 4) <> 100
            ' As in AddScene: starts stay 5 ms inside the file, and slow points count only when slow.
            For intBox As Integer = 0 To 3
                If intBox < 2 Or blSlow(intLine) Then CheckDuration(lngPoints(intLine, intBox), intPlitem(intLine), 5 - 5 * (intBox Mod 2))
            Next
            intPositionX(intLine) = lngPoints(intLine, 0)
            intPositionY(intLine) = lngPoints(intLine, 1)
            intSlowX(intLine) = lngPoints(intLine, 2)
            intSlowY(intLine) = lngPoints(intLine, 3)
            intSlowspeed(intLine) = lngPoints(intLine, 4)
            strCaption(intLine) = TxtPoints(5, intLine).Text
        Next
        WriteBoxes()
    End Sub
#End Region

End Class
