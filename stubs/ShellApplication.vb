' Stand-in for the Windows shell's Shell.Application object, which GetDuration creates with
' CreateObject to read a video's length. It holds only what GetDuration calls; the length comes
' from the file itself through TagLib.
Imports System.IO

<Runtime.InteropServices.ProgId("Shell.Application")>
Public Class ShellApplication
    Public Function [Namespace](folder As Object) As ShellFolder
        Return New ShellFolder(CStr(folder))
    End Function
End Class

Public Class ShellFolder
    ''' <summary>The column that holds a media file's length, as Windows 7 and later number it.</summary>
    Private Const LengthColumn As Integer = 27
    Private ReadOnly folderPath As String

    Friend Sub New(folderPath As String)
        Me.folderPath = folderPath
    End Sub

    Public Function Items() As List(Of ShellFolderItem)
        Items = New List(Of ShellFolderItem)
        For Each filePath In Directory.GetFiles(folderPath)
            Items.Add(New ShellFolderItem(filePath))
        Next
    End Function

    Public Function GetDetailsOf(item As ShellFolderItem, column As Integer) As String
        Select Case column
            Case 0
                Return item.Name
            Case LengthColumn
                Dim length = TagLib.File.Create(item.FilePath, If(item.FilePath.EndsWith(".mov", StringComparison.OrdinalIgnoreCase), "taglib/mp4", Nothing), TagLib.ReadStyle.Average).Properties.Duration
                Return New TimeSpan(length.Hours, length.Minutes, length.Seconds).ToString("hh\:mm\:ss")
            Case Else
                Return ""
        End Select
    End Function
End Class

Public Class ShellFolderItem
    Friend ReadOnly FilePath As String

    Friend Sub New(filePath As String)
        Me.FilePath = filePath
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return Path.GetFileName(FilePath)
        End Get
    End Property
End Class
