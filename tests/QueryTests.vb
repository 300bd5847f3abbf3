''' <summary>
''' Exercises each way the program fills the list: initials in the tree, typed searches under each
''' mode, the category nodes, usage examples, the search set and registration. Most checks read the
''' rows through Listed, which decodes AppGlobals.mytable, so they compare the query result and not
''' what the list box shows; under the trial some list items stay encoded. A mode is picked with its
''' radio button before a node is chosen or a keyword is searched, because the same node text or
''' keyword is read according to the active mode.
''' </summary>
Public Class QueryTests
    <Fact>
    Public Sub AnInitialListsItsRows()
        Run(Sub(form)
                Choose(form, "B")
                Assert.Equal({"比比皆是", "白雪皑皑", "不到黄河心不死", "不以规矩，不能成方圆", "不患人之不己知，患不知人也"}, Listed())
                ' The trial decodes only 'A' lists, and five rows are too few for a search set.
                Assert.Equal(AppGlobals.EncodeText("比比皆是", 20), form.ListBoxCmlb.Items(0))
                Assert.False(form.RadioButtonJgz.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub APhoneticCodeSearchesItsPrefixAndBadKeywordsAreRefused()
        Run(Sub(form)
                ' The two letters act as a prefix of syllable initials: ab lists the words whose
                ' first two syllables begin with a and b.
                Search(form, "ab")
                Assert.Equal({"爱不释手", "按部就班", "安步当车"}, Listed())
                ' An empty keyword, an all-digit keyword and a keyword with a quote all get the
                ' invalid-keyword message.
                For Each keyword As String In {"", "123", "a'b"}
                    Search(form, keyword)
                    Assert.Equal("无效关键词！", form.TextBoxGjc.Text)
                Next
                ' These keywords get the wrong-letter message instead of the invalid-keyword one,
                ' so the two checks are distinct.
                For Each keyword As String In {"u", "中"}
                    Search(form, keyword)
                    Assert.Equal("字母不对！", form.TextBoxGjc.Text)
                Next
                ' Uppercase SS followed by Enter finds the same kind of initials match as the
                ' button does, so the Enter key runs the same search and the case of the letters
                ' does not matter.
                form.TextBoxGjc.Text = "SS"
                Raise(form.TextBoxGjc, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Assert.Equal({"世上无难事", "世上没有不散的筵席"}, Listed())
            End Sub)
    End Sub

    <Fact>
    Public Sub EachPositionNodeSearchesItsCharacters()
        Run(Sub(form)
                form.RadioButtonCm.PerformClick()
                ' The character mode replaces the tree's 23 start nodes with 11 position nodes.
                Assert.Equal(11, form.TreeView1.Nodes.Count)
                ' Each line holds a node, a keyword and then the expected rows; for example, 第一三字
                ' with 自欺 needs 自 in the first place and 欺 in the third, as in 自欺欺人.
                For Each line As String In {"第一个字 傲 傲然挺立 傲雪凌霜", "第二个字 然 傲然挺立 安然无恙", "第三个字 及 爱屋及乌", "第四个字 手 爱不释手", _
                                            "最后一字 面 碍于情面", "包含某字 牙 以牙还牙", "第一二字 安然 安然无恙", "第一三字 自欺 自欺欺人", _
                                            "第一四字 以毒 以毒攻毒", "第二三字 欺欺 自欺欺人", "第三四字 攻毒 以毒攻毒"}
                    Dim parts As String() = line.Split(" "c)
                    Choose(form, parts(0))
                    Search(form, parts(1))
                    Assert.Equal(parts.Skip(2), Listed())
                Next
                ' In this mode a keyword must begin with a Chinese character, so a letter keyword
                ' is refused.
                Search(form, "abc")
                Assert.Equal("请以汉字开头！", form.TextBoxGjc.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AMeaningSearchFindsTheKeywordInTheMeaning()
        Run(Sub(form)
                ' In meaning mode the keyword is looked for inside the meaning, so the listed
                ' words need not contain it themselves.
                form.RadioButtonCy.PerformClick()
                Search(form, "精神饱满")
                Assert.Equal({"昂首挺胸", "容光焕发"}, Listed())
            End Sub)
    End Sub

    ''' <summary>
    ''' Each case is a mode, a node and the rows it lists.
    ''' </summary>
    <Theory>
    <InlineData("字数", "三个字", "爱面子 开夜车")>
    <InlineData("字数", "七个字", "不到黄河心不死")>
    <InlineData("字数", "其它字", "人不可貌相海水不可斗量")>
    <InlineData("句子", "六字句", "有志者，事竟成")>
    <InlineData("句子", "十二字句", "不患人之不己知，患不知人也")>
    <InlineData("句子", "其它句", "老吾老以及人之老，幼吾幼以及人之幼")>
    <InlineData("叠字", "AABC", "安安静静 比比皆是 头头是道 干干净净 唯唯诺诺 高高兴兴")>
    <InlineData("叠字", "ABAC", "碍手碍脚 自说自话 老吾老以及人之老，幼吾幼以及人之幼")>
    <InlineData("叠字", "ABCA", "人外有人")>
    <InlineData("叠字", "ABBC", "自欺欺人")>
    <InlineData("叠字", "ABCB", "以毒攻毒 以牙还牙")>
    <InlineData("叠字", "ABCC", "安安静静 忠心耿耿 白雪皑皑 干干净净 唯唯诺诺 高高兴兴")>
    <InlineData("叠字", "AABB", "安安静静 干干净净 唯唯诺诺 高高兴兴")>
    <InlineData("分类", "写景", "暗淡无光")>
    <InlineData("分类", "天文", "月白风清")>
    <InlineData("结构", "中补", "安如泰山 按捺不住")>
    Public Sub ANodeListsItsRows(ByVal mode As String, ByVal node As String, ByVal rows As String)
        Run(Sub(form)
                Dim button As RadioButton = form.GroupBox1.Controls.OfType(Of RadioButton)().Single(Function(b) b.Text = mode)
                ' 结构 is disabled in the designer; the program's code still checks it.
                If button.Enabled Then button.PerformClick() Else button.Checked = True
                Choose(form, node)
                ' A row can appear under several patterns, as 安安静静 does under AABC, ABCC and AABB,
                ' and each list is compared in order.
                Assert.Equal(rows.Split(" "c), Listed())
            End Sub)
    End Sub

    <Fact>
    Public Sub UsageListsItsExamplesInOrderOnceAndTheTrialBlanksRowsPast92()
        Run(Sub(form)
                ' 88 extra rows are written straight into the working SJK.mdb in UpTempDirectory,
                ' the copy the program queries, which brings the usage list to 100 items.
                Using db As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & AppGlobals.UpTempDirectory & "SJK.mdb")
                    db.Open()
                    For n As Integer = 13 To 100
                        Dim insert As New Mono.Data.Sqlite.SqliteCommand("INSERT INTO CHYY (CM, YY, LB) VALUES (@cm, @yy, @lb)", db)
                        insert.Parameters.AddWithValue("@cm", "例" & n)
                        ' The usage text is stored through EncodeText with 1, the same routine the
                        ' program decodes it with.
                        insert.Parameters.AddWithValue("@yy", AppGlobals.EncodeText("例句", 1))
                        insert.Parameters.AddWithValue("@lb", n)
                        insert.ExecuteNonQuery()
                    Next
                End Using
                ' Leaving the usage mode and coming back must not list the examples twice: the
                ' count stays at 100, not 200.
                form.RadioButtonYy.PerformClick()
                form.RadioButtonYm.PerformClick()
                form.RadioButtonYy.PerformClick()
                Assert.Equal(100, form.ListBoxCmlb.Items.Count)
                ' In this mode the list shows category labels such as 描写春天 rather than words, in
                ' their stored order.
                Assert.Equal({"描写春天", "描写夏天", "描写秋天"}, form.ListBoxCmlb.Items.Cast(Of String)().Take(3))
                Pick(form, 0)
                ' The text follows FormatSemicolonLines: two leading line breaks, then a break
                ' after each ；.
                Assert.Equal(vbCrLf & vbCrLf & "春风又绿江南岸；" & vbCrLf & "草长莺飞二月天；" & vbCrLf & "等闲识得东风面，万紫千红总是春", form.LabelCy.Text)
                Assert.Equal(AppGlobals.TempDirectory & "y0101.mid", form.AMPlayer.URL)
                ' Row 92 is still shown in full; from row 93 on, the trial blanks the text and
                ' plays the fixed w0031.swf, as in EntryTests.
                Pick(form, 92)
                Assert.Equal(vbCrLf & vbCrLf & "例句", form.LabelCy.Text)
                Pick(form, 93)
                Assert.Equal("", form.LabelCy.Text & form.LabelCm.Text)
                Assert.Equal(AppGlobals.TempDirectory & "w0031.swf", form.AMPlayer.URL)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheSearchSetKeepsTheRowsAndLaterQueriesReadIt()
        Run(Sub(form)
                ' With the 28 rows listed at start, the search set is enabled, unlike the five
                ' rows of B.
                Assert.True(form.RadioButtonJgz.Enabled)
                form.RadioButtonJgz.PerformClick()
                Choose(form, "B")
                ' Querying inside the kept start rows, B matches none of them and the status
                ' reports nothing new, while ab below still finds three rows.
                Assert.Equal("没找到新内容！", form.TextBoxGjc.Text)
                Search(form, "ab")
                Assert.Equal({"爱不释手", "按部就班", "安步当车"}, Listed())
            End Sub)
    End Sub

    <Fact>
    Public Sub RegistrationStoresTheCodeAndRebuildsTheDatabase()
        Run(Sub(form)
                ' The box keeps 300000 unchanged, while 12345 is accepted and the box then asks
                ' for a restart.
                form.TextBoxGjc.Text = "300000"
                form.ButtonZc.PerformClick()
                Assert.Equal("300000", form.TextBoxGjc.Text)
                form.TextBoxGjc.Text = "12345"
                form.ButtonZc.PerformClick()
                Assert.Equal(" 已注入，请重启。", form.TextBoxGjc.Text)
                ' The rebuilt SJK.db is what the next start restores.
                AppGlobals.RestoreDatabaseFile()
                ' After the restore, the stored code reads back as 12345 and the registration
                ' state as 100.
                Assert.Equal(12345, AppGlobals.LoadZcmbValue())
                Assert.Equal(100, AppGlobals.RegistrationState)
            End Sub)
    End Sub
End Class
