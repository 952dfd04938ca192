' Stand-in for the Vlc.DotNet player (Vlc.DotNet.Forms and Vlc.DotNet.Core), which is not served
' here. It renders nothing, but plays each media file on its own clock for the length that TagLib
' reads from the file; a file with no length, such as a photo, plays for 10 seconds.
Imports System.IO

Namespace Global.Vlc.DotNet.Core

    Public Class VlcMediaPlayerEndReachedEventArgs
        Inherits EventArgs
    End Class

    Public Class VlcMediaPlayer
        Private ReadOnly control As Vlc.DotNet.Forms.VlcControl

        Friend Sub New(control As Vlc.DotNet.Forms.VlcControl)
            Me.control = control
        End Sub

        Public Function IsPlaying() As Boolean
            Return control.IsPlaying
        End Function
    End Class

End Namespace

Namespace Global.Vlc.DotNet.Forms

    Public Class VlcLibDirectoryNeededEventArgs
        Inherits EventArgs
        Public Property VlcLibDirectory As DirectoryInfo
    End Class

    Public Class VlcControl
        Inherits Control
        Implements ComponentModel.ISupportInitialize

        Private Const StillImageLength As Long = 10000
        Private WithEvents clock As New System.Windows.Forms.Timer With {.Interval = 20}
        Private ReadOnly watch As New Diagnostics.Stopwatch
        Private startTime As Long
        Private mediaLength As Long
        Private playRate As Single = 1
        Private libDirectoryAsked As Boolean

        Public Event EndReached As EventHandler(Of Vlc.DotNet.Core.VlcMediaPlayerEndReachedEventArgs)
        Public Event VlcLibDirectoryNeeded As EventHandler(Of VlcLibDirectoryNeededEventArgs)

        ''' <summary>
        ''' Spu is only stored here; in Vlc.DotNet, setting it picks the subtitle track.
        ''' </summary>
        Public Property Spu As Integer
        Public Property VlcLibDirectory As DirectoryInfo
        Public Property VlcMediaplayerOptions As String()
        Public ReadOnly Property VlcMediaPlayer As New Vlc.DotNet.Core.VlcMediaPlayer(Me)
        Public ReadOnly Property IsPlaying As Boolean

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' Does nothing here; in Vlc.DotNet, EndInit loads libvlc and raises VlcLibDirectoryNeeded
        ''' when VlcLibDirectory is unset, which this stub does instead on the first SetMedia.
        ''' </summary>
        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Sub SetMedia(file As FileInfo)
            If VlcLibDirectory Is Nothing AndAlso Not libDirectoryAsked Then
                libDirectoryAsked = True
                Dim args As New VlcLibDirectoryNeededEventArgs
                RaiseEvent VlcLibDirectoryNeeded(Me, args)
                VlcLibDirectory = args.VlcLibDirectory
            End If
            [Stop]()
            Try
                mediaLength = CLng(TagLib.File.Create(file.FullName, If(file.Extension.Equals(".mov", StringComparison.OrdinalIgnoreCase), "taglib/mp4", Nothing), TagLib.ReadStyle.Average).Properties.Duration.TotalMilliseconds)
            Catch ex As Exception
                mediaLength = 0
            End Try
            If mediaLength <= 0 Then mediaLength = StillImageLength
        End Sub

        Public Sub Play()
            If mediaLength = 0 Then Return
            watch.Start()
            _IsPlaying = True
            clock.Start()
        End Sub

        Public Sub Pause()
            startTime = Time
            watch.Reset()
            _IsPlaying = False
        End Sub

        Public Sub [Stop]()
            watch.Reset()
            startTime = 0
            _IsPlaying = False
        End Sub

        ''' <summary>The play position in milliseconds; setting it seeks.</summary>
        Public Property Time As Long
            Get
                Return Math.Min(mediaLength, startTime + CLng(watch.ElapsedMilliseconds * playRate))
            End Get
            Set(value As Long)
                startTime = Math.Max(0, Math.Min(mediaLength, value))
                If watch.IsRunning Then watch.Restart() Else watch.Reset()
            End Set
        End Property

        Public Property Rate As Single
            Get
                Return playRate
            End Get
            Set(value As Single)
                Time = Time
                playRate = value
            End Set
        End Property

        ''' <summary>
        ''' Here EndReached is raised on the UI thread by a WinForms timer, whereas Vlc.DotNet
        ''' raises it from a libvlc thread.
        ''' </summary>
        Private Sub clock_Tick(sender As Object, e As EventArgs) Handles clock.Tick
            If IsPlaying AndAlso Time >= mediaLength Then
                [Stop]()
                startTime = mediaLength
                RaiseEvent EndReached(Me, New Vlc.DotNet.Core.VlcMediaPlayerEndReachedEventArgs)
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then clock.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
