Public Class StartTests
    <Fact>
    Public Sub StartOpensTheWindowWithTheAList()
        Run(Sub(form)
                Assert.True(File.Exists(AppGlobals.UpTempDirectory & "SJK.mdb"))
                Assert.Equal(23, form.TreeView1.Nodes.Count)
                Assert.Equal("爱不释手", form.ListBoxCmlb.Items(0))
                Assert.Equal(-1, form.ListBoxCmlb.SelectedIndex)
                Assert.True(form.ButtonZc.Enabled)
                Assert.Equal("请下载最新版本！", form.TextBoxGjc.Text)
                Assert.False(form.ListBoxCmlb.Enabled)
                Assert.False(form.TreeView1.Enabled)
            End Sub)
    End Sub
End Class
