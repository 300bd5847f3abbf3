Public Class ExitTests
    ''' <summary>
    ''' The X windows named 退出 on this display.
    ''' </summary>
    Private Shared Function ExitButtons() As String()
        Dim shell As New ProcessStartInfo("bash", "-c ""for w in $(xdotool search --name .); do [ \""$(xdotool getwindowname $w)\"" = 退出 ] && echo $w; done""")
        shell.UseShellExecute = False
        shell.RedirectStandardOutput = True
        Using p As Process = Process.Start(shell)
            Return p.StandardOutput.ReadToEnd().Split(New Char() {ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    <Fact>
    Public Sub ExitRemovesTheTempFoldersAndEndsTheProgram()
        Dim folder As String = CopyProgram()
        Dim before As String() = ExitButtons()
        Dim start As New ProcessStartInfo("mono", "part.exe")
        start.WorkingDirectory = folder
        start.UseShellExecute = False
        Using program As Process = Process.Start(start)
            Dim button As String = Nothing
            For i As Integer = 1 To 300
                button = ExitButtons().Except(before).FirstOrDefault()
                If button IsNot Nothing Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.True(Directory.Exists(Path.Combine(folder, AppGlobals.TempDirectory)))
            Process.Start("xdotool", "mousemove --window " & button & " 5 5 click 1").WaitForExit()
            Assert.True(program.WaitForExit(30000))
        End Using
        Assert.False(Directory.Exists(Path.Combine(folder, AppGlobals.TempDirectory)))
        Assert.False(Directory.Exists(Path.Combine(folder, AppGlobals.UpTempDirectory)))
    End Sub
End Class
