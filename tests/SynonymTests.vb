''' <summary>
''' Checks the synonym and antonym buttons on the current word: synonyms list its category at the
''' same level, and antonyms list the category at the mirrored level. A search in between changes
''' which word the buttons start from, and a level with no match leaves the status at nothing new.
''' </summary>
Public Class SynonymTests
    <Fact>
    Public Sub SynonymsAndAntonymsListTheCategoryAtTheSameAndTheMirroredLevel()
        Run(Sub(form)
                Pick(form, 19)
                Assert.Equal("  安贫乐道  ", form.LabelCm.Text)
                form.ButtonJy.PerformClick()
                Assert.Equal({"安贫乐道", "高风亮节", "舍己为人", "忠心耿耿", "老吾老以及人之老，幼吾幼以及人之幼", "山高水长"}, Listed())
                form.ButtonFy.PerformClick()
                Assert.Equal({"暗室欺心", "口蜜腹剑", "落井下石", "自欺欺人"}, Listed())
                Search(form, "afsj")
                form.ButtonFy.PerformClick()
                Assert.Equal({"口是心非"}, Listed())
                ' Level 3 has no mirror and searches level 0, which 处事 lacks.
                Search(form, "abjb")
                form.ButtonFy.PerformClick()
                Assert.Equal("没找到新内容！", form.TextBoxGjc.Text)
                ' Level 0 searches nothing.
                Search(form, "anbz")
                form.ButtonJy.PerformClick()
                form.ButtonFy.PerformClick()
                Assert.Equal({"按捺不住"}, Listed())
            End Sub)
    End Sub
End Class
