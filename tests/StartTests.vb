''' <summary>
''' Checks the window right after start: the database copy, the tree and list contents, the status
''' text, the disabled list and tree, the playing intro movie, the start sound and the machine-code
''' label. The working SJK.mdb must equal SJK.db in length, and the sound copied into TempDirectory
''' must equal its Music original in length.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartOpensTheWindowWithTheAList()
        Run(Sub(form)
                Assert.Equal(New FileInfo("SJK.db").Length, New FileInfo(AppGlobals.UpTempDirectory & "SJK.mdb").Length)
                Assert.Equal(23, form.TreeView1.Nodes.Count)
                Assert.Equal(28, form.ListBoxCmlb.Items.Count)
                Assert.Equal("爱不释手", form.ListBoxCmlb.Items(0))
                Assert.Equal(-1, form.ListBoxCmlb.SelectedIndex)
                Assert.True(form.ButtonZc.Enabled)
                Assert.Equal("请下载最新版本！", form.TextBoxGjc.Text)
                Assert.False(form.ListBoxCmlb.Enabled)
                Assert.False(form.TreeView1.Enabled)
                Assert.True(form.ASFlash.Visible)
                Assert.Equal(Directory.GetCurrentDirectory() & "/Music/f0001.swf", form.ASFlash.Movie)
                Assert.True(form.ASFlash.Playing)
                ' Any two-digit m00 name is accepted, because the start sound is not fixed.
                Assert.Matches("^" & AppGlobals.TempDirectory & "m00[0-9]{2}[.]mid$", form.AMPlayer.URL)
                Assert.Equal(New FileInfo("Music/" & Path.GetFileName(form.AMPlayer.URL)).Length, New FileInfo(form.AMPlayer.URL).Length)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheWindowShowsTheMachineCodeBeforeItsDigitSum()
        Run(Sub(form)
                Dim code As String = AppGlobals.GetMachineCode()
                ' The label shows the part before the last hyphen; the part after it is the sum of
                ' the numbers made from the even-index and odd-index characters, so 1234 gives 13
                ' + 24 = 37.
                Dim signature As String = code.Substring(0, code.LastIndexOf("-"))
                Assert.Equal(signature, form.LabelTzm.Text)
                Dim odd As String = "", even As String = ""
                For i As Integer = 0 To signature.Length - 1
                    If i Mod 2 = 0 Then odd &= signature(i) Else even &= signature(i)
                Next
                Assert.Equal(CStr(Val(odd) + Val(even)), code.Substring(code.LastIndexOf("-") + 1))
            End Sub)
    End Sub
End Class
