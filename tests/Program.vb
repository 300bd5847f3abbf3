<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program through AppGlobals.Main in a fresh copy of its folder, and hands its
''' window to a test once the window is idle; the message loop ends when the test returns.
''' </summary>
Module Program
    Public Sub Run(ByVal test As Action(Of ForQcmd))
        Dim source As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
        Dim folder As String = Path.Combine(Path.GetTempPath(), "qcmd-" & Guid.NewGuid().ToString("N"))
        For Each f As String In Directory.GetFiles(source, "*", SearchOption.AllDirectories)
            Dim target As String = folder & f.Substring(source.Length)
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.Copy(f, target)
        Next
        Directory.SetCurrentDirectory(folder)
        Dim failure As Exception = Nothing
        Dim idle As EventHandler = Nothing
        idle = Sub(sender, e)
                   RemoveHandler Application.Idle, idle
                   Try
                       test(Application.OpenForms.OfType(Of ForQcmd)().Single())
                   Catch ex As Exception
                       failure = ex
                   End Try
                   Application.ExitThread()
               End Sub
        AddHandler Application.Idle, idle
        AppGlobals.Main()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub
End Module
