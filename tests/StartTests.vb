''' <summary>
''' Launches the built program under mono with MONO_IOMAP set and polls xdotool for a window titled
''' exactly Error, making up to 60 tries half a second apart. The test passes only if that window
''' appears while the process is still running, and the process is killed afterwards either way.
''' </summary>
Public Class StartTests
    ''' <summary>Started as the README starts it, the program comes up with the licence refusal.</summary>
    <Fact>
    Public Sub StartEndsInTheLicenceRefusal()
        Dim exe = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/bin/Debug/net48/SceneMaxVLC.exe"))
        Dim start As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .WorkingDirectory = IO.Path.GetDirectoryName(exe)}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Using program = Process.Start(start)
            Try
                Dim found = False
                For tries = 1 To 60
                    Using search = Process.Start(New ProcessStartInfo("xdotool", "search --name ^Error$") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                        found = search.StandardOutput.ReadToEnd().Trim() <> ""
                    End Using
                    ' Stops early on a match or an exit, so a crash fails fast.
                    If found Or program.HasExited Then Exit For
                    Threading.Thread.Sleep(500)
                Next
                Assert.True(found)
                Assert.False(program.HasExited)
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub
End Class
