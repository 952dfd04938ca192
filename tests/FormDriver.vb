Imports System.Reflection

''' <summary>
''' Drives a Form1 as the program joins it, without raising Load: reaches its members by name,
''' raises its controls' events, pumps its message loop, and answers each message box or dialog it
''' opens (Cancel), keeping the message texts.
''' </summary>
Public Class FormDriver
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Public ReadOnly Form As SceneMaxVLC.Form1
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>A new folder of this driver's own, which also holds its LocalApplicationData.</summary>
    Public ReadOnly TempDir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "SceneMaxVLC.Tests", Guid.NewGuid().ToString())).FullName
    Private WithEvents closer As New Timer With {.Interval = 50}

    Public Sub New()
        ' Load is not raised, so the folder and Recent.txt that it makes on a first run are made here.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", TempDir)
        IO.Directory.CreateDirectory(IO.Path.Combine(TempDir, "SceneMaxVLC"))
        IO.File.Create(IO.Path.Combine(TempDir, "SceneMaxVLC", "Recent.txt")).Dispose()
        Form = New SceneMaxVLC.Form1
        closer.Start()
        ' As after start-up, Timer2's first tick has run and stopped it.
        PumpUntil(Function() Not Item("Timer2").Enabled)
    End Sub

    ''' <summary>Shows the window with Load's handler, and so the licence check, left out.</summary>
    Public Sub ShowWithoutLoad()
        GetType(Form).GetEvent("Load").RemoveEventHandler(Form, [Delegate].CreateDelegate(GetType(EventHandler), Form, "Form1_Load"))
        Form.Show()
    End Sub

    ''' <summary>A field or property of Form1, such as intPositionX or cmdPlay.</summary>
    Default Public Property Item(name As String) As Object
        Get
            Dim prop = GetType(SceneMaxVLC.Form1).GetProperty(name, Flags)
            If prop IsNot Nothing Then Return prop.GetValue(Form)
            Return GetType(SceneMaxVLC.Form1).GetField(name, Flags).GetValue(Form)
        End Get
        Set(value As Object)
            GetType(SceneMaxVLC.Form1).GetField(name, Flags).SetValue(Form, value)
        End Set
    End Property

    Public Function [Call](name As String, ParamArray args() As Object) As Object
        Return GetType(SceneMaxVLC.Form1).GetMethod(name, Flags).Invoke(Form, args)
    End Function

    ''' <summary>Raises the Click of a button or menu item, as a user's click does.</summary>
    Public Sub Click(name As String)
        Dim target = Item(name)
        If TypeOf target Is ToolStripItem Then
            target.PerformClick()
        Else
            GetType(Control).GetMethod("OnClick", Flags).Invoke(target, {EventArgs.Empty})
        End If
    End Sub

    ''' <summary>Runs the message loop until the condition holds; False when the time runs out.</summary>
    Public Function PumpUntil(condition As Func(Of Boolean), Optional timeoutMs As Integer = 10000) As Boolean
        Dim watch = Diagnostics.Stopwatch.StartNew()
        While watch.ElapsedMilliseconds < timeoutMs
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(10)
        End While
        Return False
    End Function

    ''' <summary>A copy of a test media file in TempDir, where captions may be written beside it.</summary>
    Public Function Media(name As String) As String
        Media = IO.Path.Combine(TempDir, name)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "media", name), Media, True)
    End Function

    ''' <summary>ImportVideos' own work on copies of test media, without its dialog and licence check.</summary>
    Public Sub ImportVideos(ParamArray names() As String)
        ' The length column as Windows 10 numbers it; Load sets it from the Windows version.
        Item("intDurationdetail") = 27
        For Each video In names.Select(AddressOf Media)
            Item("strPLScenes").Add(video)
            Item("intPLScenes").Add([Call]("GetDuration", video))
        Next
        Dim strPath = IO.Path.Combine(TempDir, "SceneMaxVLC", "SceneMax.xspf")
        [Call]("SavePlaylist", strPath, "SceneMax Playlist", "My Scenes", False)
        [Call]("LoadPlaylist", strPath, Item("intFiles") = 0)
        [Call]("SetControls")
    End Sub

    ''' <summary>Each per-scene list as a line, to compare scenes whatever their number types.</summary>
    Public Function Scenes() As String()
        Return {"intPositionX", "intPositionY", "intSlowX", "intSlowY", "intSlowspeed", "blSlow", "strCaption", "intPlitem", "blNextitem"}.Select(Function(list) list & ": " & String.Join(",", CType(Item(list), ArrayList).ToArray())).ToArray()
    End Function

    Private Sub closer_Tick(sender As Object, e As EventArgs) Handles closer.Tick
        For Each dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot Form).ToList()
            Dim text = dialog.GetType().GetField("msgbox_text", Flags)
            Messages.Add(If(text Is Nothing, dialog.Text, text.GetValue(dialog)))
            dialog.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        Form.Dispose()
    End Sub
End Class
