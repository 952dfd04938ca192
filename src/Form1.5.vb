Imports Vlc.DotNet.Forms
Imports Vlc.DotNet.Core

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

End Class
