' Stand-in for opening an address through the shell (System.Diagnostics.Process.Start with a URL),
' which Debian's Mono cannot do ("Cannot find the specified file"): the address goes straight to
' the system's URL opener, xdg-open.
Namespace Global.System.Diagnostics

    Friend Class Process
        Public Shared Sub Start(ByVal url As String)
            Shell("xdg-open """ & url & """")
        End Sub
    End Class

End Namespace
