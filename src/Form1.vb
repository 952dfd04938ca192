' Keeps a scene list for a form that hosts a VLC player control, storing it as nine parallel
' ArrayLists with one entry per scene, next to the designer-declared controls and a set of layout
' and state fields. AddScene inserts one entry into every list at a chosen index and copies the
' caption and playlist item from the neighbouring scene. It then moves the new points so the
' sequence stays ordered, raises intScenes and calls AddBoxes. RemoveScene takes the same index
' out of every list, lowers intScenes and calls AddBoxes with False. Both catch any exception and
' report it in a message box instead of throwing.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "PARAMETERS SECTION"
    Private strScenesPath As String
    '==========================================================================================
    'GLOBAL DECLARATIONS'
    '==========================================================================================
    Dim intPositionX As ArrayList = New ArrayList
    Dim intPositionY As ArrayList = New ArrayList
    ''' <summary>
    ''' AddScene moves a True flag onto a scene inserted right after it, and RemoveScene hands it
    ''' back to the previous scene, so within a pair the flag sits on the later scene.
    ''' </summary>
    Dim blNextitem As ArrayList = New ArrayList
    Dim intPlitem As ArrayList = New ArrayList
    ''' <summary>
    ''' Derived from intSlowspeed: True whenever the slow speed is anything other than 100.
    ''' </summary>
    Dim blSlow As ArrayList = New ArrayList
    Dim intSlowX As ArrayList = New ArrayList
    Dim intSlowY As ArrayList = New ArrayList
    Dim intSlowspeed As ArrayList = New ArrayList
    Dim strCaption As ArrayList = New ArrayList
    Dim strPLScenes As ArrayList = New ArrayList
    Dim intPLScenes As ArrayList = New ArrayList
    Dim i, j As Integer
    ''' <summary>
    ''' Several counters and flags below are typed Object, so arithmetic and tests on them are
    ''' late-bound.
    ''' </summary>
    Dim intFiles As Object = 0
    Dim intScenes As Object = 0
    Dim lblClipinfo(1, 0) As Label
    Dim TxtPoints(1, 0) As TextBox
    Dim blBoxescreated As Object = False
    Dim intLabelwidth As Object = 100
    Dim intBoxwidth As Object = 40
    Dim intBoxgap As Object = 40
    Dim intVertspace As Object = 25
    Dim intLabelAleft As Object = 20
    Dim intBoxAleft As Object = 20
    Dim intVertstart As Object = 28
    Dim blFullscreen As Object = False
    Dim blRecordstart As Object = True
    Dim intCurrentscene As Object = 0
    Dim blRecordaddscene As Object = False
    ''' <summary>
    ''' Five entries in the same order AddScene reads from Values; a last entry of 100 is what
    ''' AddScene treats as no slow section.
    ''' </summary>
    Dim intScene() As Long = {0, 1000, 0, 0, 100}
    Dim blBox As Object = False
    Dim MRUlist As Queue(Of String) = New Queue(Of String)
    Public blCMCheck As Object = False
    Dim blPaused As Object = False
    Dim blPlaytoend As Object = False
    Dim blMediaended As Object = False
    Dim blRecording As Object = False
    Dim blDisablebuttons As Object = False
    Dim intResolution As Integer = 1
    Dim intDurationdetail As Integer
    Dim blHidecontrols As Boolean = False
    Dim blFromSM As Boolean
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdPlay As System.Windows.Forms.Button
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdLoad As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents txtXpoint As System.Windows.Forms.TextBox
    Friend WithEvents txtYpoint As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents ckbFullscreen As System.Windows.Forms.CheckBox
    Friend WithEvents dmRemove As System.Windows.Forms.DomainUpDown
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdPlayrec As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdInclude As System.Windows.Forms.Button
    Friend WithEvents cmdImportvideos As System.Windows.Forms.Button
    Friend WithEvents ckbLoop As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents radRes4 As System.Windows.Forms.RadioButton
    Friend WithEvents radRes3 As System.Windows.Forms.RadioButton
    Friend WithEvents radRes2 As System.Windows.Forms.RadioButton
    Friend WithEvents radRes1 As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents lblTab1 As System.Windows.Forms.Label
    Friend WithEvents lblTab2 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dmAdd As System.Windows.Forms.DomainUpDown
    Friend WithEvents cmdNextscene As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkMenu As System.Windows.Forms.CheckBox
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents menuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuVideos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPlaylist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuRecent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Player As Vlc.DotNet.Forms.VlcControl
    Friend WithEvents cmdPause As System.Windows.Forms.Button
    Friend WithEvents cmdStop As System.Windows.Forms.Button
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents menuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdFullscreen As System.Windows.Forms.Button
    Friend WithEvents cmdHide As System.Windows.Forms.Button
    Friend WithEvents chkSubtitles As System.Windows.Forms.CheckBox
    Friend WithEvents chkTitledes As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent assigns them, so it has
    ''' to be the first call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "FUNCTIONS SECTION"
#Region "Add Scene"
    ''' <summary>
    ''' Values holds five numbers in this order: X point, Y point, slow X, slow Y and slow speed.
    ''' intLine is the index the new scene will take.
    ''' </summary>
    Private Sub AddScene(ByVal Values() As Long, ByVal intLine As Integer)
        Dim intVal As Integer
        Dim blValcheck As Boolean = False
        Dim blSwitched As Boolean = False
        Try
            ' Clamping to the count makes any larger index append at the end; blNextitem's count
            ' stands for all nine lists because they are kept equal.
            If intLine > blNextitem.Count Then intLine = blNextitem.Count
            intPositionX.Insert(intLine, Values(0))
            intPositionY.Insert(intLine, Values(1))
            intSlowX.Insert(intLine, Values(2))
            intSlowY.Insert(intLine, Values(3))
            intSlowspeed.Insert(intLine, Values(4))
            ' A slow speed of exactly 100 marks the scene as not slow, so the duration checks
            ' below skip its slow points.
            blSlow.Insert(intLine, Values(4) <> 100.0)
            If intLine > 0 Then
                ' The next-item flag moves onto the new scene when the previous scene had it. For
                ' example, inserting at 3 when scene 2 is True leaves scene 2 False and scene 3
                ' True.
                If blNextitem(intLine - 1) Then
                    blNextitem.Insert(intLine, True)
                    blNextitem(intLine - 1) = False
                Else
                    blNextitem.Insert(intLine, False)
                End If
                ' Caption and playlist item are inherited from the preceding scene; intVal is that
                ' playlist item and is passed to every CheckDuration call in this branch.
                strCaption.Insert(intLine, strCaption(intLine - 1))
                intVal = intPlitem(intLine - 1)
                intPlitem.Insert(intLine, intVal)
                ' The new X must not fall below the previous scene's Y. For example, with a
                ' previous Y of 500, a new X of 300 and Y of 400 become X 502 and Y 506, and
                ' blSwitched is set.
                If intPositionX(intLine) < intPositionY(intLine - 1) Then
                    intPositionX(intLine) = intPositionY(intLine - 1) + 2.0
                    blSwitched = True
                End If
                If intPositionY(intLine) < intPositionY(intLine - 1) Then
                    intPositionY(intLine) = intPositionY(intLine - 1) + 6.0
                    blSwitched = True
                End If
                ' A True result from CheckDuration only records that a point was out of range; the
                ' message for it is shown after AddBoxes runs.
                If CheckDuration(intPositionX(intLine), intVal, 5) Then blValcheck = True
                ' When the points were moved, X is held at or above the previous Y once more after
                ' the duration check.
                If blSwitched Then
                    If intPositionX(intLine) < intPositionY(intLine - 1) Then intPositionX(intLine) = intPositionY(intLine - 1)
                End If
                If CheckDuration(intPositionY(intLine), intVal, 0) Then blValcheck = True
                If blSlow(intLine) Then
                    If CheckDuration(intSlowX(intLine), intVal, 5) Then blValcheck = True
                    If CheckDuration(intSlowY(intLine), intVal, 0) Then blValcheck = True
                End If
            Else
                ' Inserting at the front gives the new scene no next-item flag and playlist item
                ' 0, but copies the caption of the current first scene. At least one scene must
                ' already exist, or that read throws into the catch.
                blNextitem.Insert(0, False)
                strCaption.Insert(0, strCaption(0))
                intPlitem.Insert(0, 0)
                ' Here the new scene is pulled below the old first scene, now at index 1, instead
                ' of being pushed past it. For example, an old X(1) of 8 and a new X of 20 give 8
                ' - 10 = -2, clamped to 0, and the slow point follows the moved point.
                If intPositionX(0) > intPositionX(1) Then
                    intPositionX(0) = intPositionX(1) - 10.0
                    If intPositionX(0) < 0.0 Then intPositionX(0) = 0.0
                    intSlowX(0) = intPositionX(0)
                    blSwitched = True
                End If
                ' Y is compared with the old first scene's X, not its Y, and placed 5 below it,
                ' floored at 0.
                If intPositionY(0) > intPositionX(1) Then
                    intPositionY(0) = intPositionX(1) - 5.0
                    If intPositionY(0) < 0.0 Then intPositionY(0) = 0.0
                    intSlowY(0) = intPositionY(0)
                    blSwitched = True
                End If
                ' The duration checks run only for a slow scene whose points were not moved, and
                ' they use playlist item 0.
                If Not blSwitched And blSlow(0) Then
                    If CheckDuration(intSlowX(0), 0, 5) Then blValcheck = True
                    If CheckDuration(intSlowY(0), 0, 0) Then blValcheck = True
                End If
            End If
            ' The increment is late-bound on an Object and keeps intScenes in step with the list
            ' lengths.
            intScenes += 1
            AddBoxes(1, True)
            ' The overlap message takes precedence: when points were moved, the out-of-duration
            ' message is suppressed even if blValcheck is set.
            If blValcheck And Not blSwitched Then
                MsgBox("One of the Scene points is outside the duration of the video file. It is reset to within the video duration.", MsgBoxStyle.Information)
            End If
            If blSwitched Then
                MsgBox("The new Scene overlaps an existing scene. It is reset according to its position in the sequence.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' Any exception, including a read at a missing index, ends here as a message; nothing
            ' is rethrown to the caller.
            MsgBox("Error adding a new scene. The exception is: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
#End Region
#Region "Remove Scene"
    ''' <summary>
    ''' Removes scene intLine from all nine lists so they keep the same length, then lowers
    ''' intScenes and calls AddBoxes with False. An index outside the lists makes RemoveAt throw,
    ''' and the catch turns that into a message.
    ''' </summary>
    Private Sub RemoveScene(ByVal intLine As Integer)

        Try
            intPositionX.RemoveAt(intLine)
            intPositionY.RemoveAt(intLine)

            ' This must be read before the entry is removed, so the flag passes back to the
            ' previous scene; the first scene has none.
            If intLine > 0 AndAlso blNextitem(intLine) Then blNextitem(intLine - 1) = True
            blNextitem.RemoveAt(intLine)

            intSlowX.RemoveAt(intLine)
            intSlowY.RemoveAt(intLine)
            intSlowspeed.RemoveAt(intLine)

            blSlow.RemoveAt(intLine)
            strCaption.RemoveAt(intLine)
            intPlitem.RemoveAt(intLine)
            ' Mirrors the late-bound increment in AddScene so intScenes tracks the list length.
            intScenes -= 1
            AddBoxes(1, False)

        Catch ex As Exception
            MsgBox("Error removing a scene. The exception is: " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub
#End Region
#End Region

End Class
