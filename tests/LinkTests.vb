''' <summary>
''' Checks that clicking each link label hands its address to xdg-open, in the order clicked, by
''' putting a recording script of that name first on PATH.
''' </summary>
Public Class LinkTests
    <Fact>
    Public Sub EachLinkOpensItsAddressWithTheUrlOpener()
        Run(Sub(form)
                ' An opener first on PATH records each address it is handed.
                File.WriteAllText("xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" >> opened" & vbLf)
                Shell("chmod +x xdg-open", AppWinStyle.Hide, True)
                Environment.SetEnvironmentVariable("PATH", Directory.GetCurrentDirectory() & ":" & Environment.GetEnvironmentVariable("PATH"))
                For Each link As Label In {form.LabelZc, form.Label3}
                    ' Counting lines before each click lets the loop wait, up to 100 times 50 ms,
                    ' until that click's own line is written, since the opener runs in a separate
                    ' process.
                    Dim count As Integer = If(File.Exists("opened"), File.ReadAllLines("opened").Length, 0)
                    Click(link)
                    For i As Integer = 1 To 100
                        If File.Exists("opened") AndAlso File.ReadAllLines("opened").Length > count Then Exit For
                        Threading.Thread.Sleep(50)
                    Next
                Next
                Assert.Equal({"http://www.softreg.com.cn/shareware_view.asp?id=/YOUR-SOFTREG-ID/", "http://www.vocab-author.example"}, File.ReadAllLines("opened"))
            End Sub)
    End Sub
End Class
