''' <summary>
''' Starts the built program as a separate mono process in a copied folder, finds its window named
''' 退出 with xdotool, clicks it, and checks that the program ends and that both temp folders are
''' gone. The windows named 退出 that already exist before the start are recorded and subtracted, so
''' an older window on the same display is never the one clicked.
''' </summary>
Public Class ExitTests
    ''' <summary>
    ''' Starts a process. The program's assembly holds a stand-in named Process, so the real one is
    ''' reached through its assembly.
    ''' </summary>
    Private Shared Function Start(ByVal command As String, ByVal arguments As String) As Object
        Dim info As New ProcessStartInfo(command, arguments)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        ' GetType(ProcessStartInfo) is resolved from the framework's assembly, so asking that
        ' assembly for the name finds the framework's Process and not the program's class of the
        ' same name.
        Dim real As Type = GetType(ProcessStartInfo).Assembly.GetType("System.Diagnostics.Process")
        Return real.GetMethod("Start", New Type() {GetType(ProcessStartInfo)}).Invoke(Nothing, New Object() {info})
    End Function

    ''' <summary>
    ''' The shown X windows named 退出 on this display.
    ''' </summary>
    Private Shared Function ExitButtons() As String()
        Dim shell As Object = Start("bash", "-c ""for w in $(xdotool search --onlyvisible --name .); do [ \""$(xdotool getwindowname $w)\"" = 退出 ] && echo $w; done""")
        Return shell.StandardOutput.ReadToEnd().Split(New Char() {ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Public Sub ExitRemovesTheTempFoldersAndEndsTheProgram()
        Dim folder As String = CopyProgram()
        Dim before As String() = ExitButtons()
        Directory.SetCurrentDirectory(folder)
        Dim program As Object = Start("mono", "part.exe")
        Dim button As String = Nothing
        ' The loop polls up to 300 times at 100 ms, about 30 seconds, for the new window; if none
        ' appears, button stays Nothing.
        For i As Integer = 1 To 300
            button = ExitButtons().Except(before).FirstOrDefault()
            If button IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The temp folder must exist before the click, or its absence afterwards would prove
        ' nothing.
        Assert.True(Directory.Exists(AppGlobals.TempDirectory))
        Start("xdotool", "mousemove --window " & button & " 5 5 click 1").WaitForExit()
        Assert.True(program.WaitForExit(30000))
        Assert.False(Directory.Exists(AppGlobals.TempDirectory))
        Assert.False(Directory.Exists(AppGlobals.UpTempDirectory))
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Directory.Delete(folder, True)
    End Sub
End Class
