''' <summary>
''' Drives the main window through list clicks, tree choices, timer ticks and button clicks, and
''' checks what a picked row puts on screen: the text labels, the picture bounds, the sound file and
''' the status text. Each test runs inside Run, which gives it a fresh copy of the program folder,
''' so growing SJK.db or writing into TempDirectory does not carry over to another test. Pick sets
''' SelectedIndex before raising the list's Click. The assertions read the form straight after each
''' call, so every check relies on the handlers having finished synchronously.
''' </summary>
Public Class EntryTests
    <Fact>
    Public Sub ARowShowsItsTextPicturesAndSound()
        Run(Sub(form)
                Pick(form, 0)
                ' Row 0 pads the word and its pinyin with two spaces on each side, and the meaning
                ' starts after three line breaks and four spaces.
                Assert.Equal("  爱不释手  ", form.LabelCm.Text)
                Assert.Equal("  ài bù shì shǒu  ", form.LabelPy.Text)
                Assert.Equal(vbCrLf & vbCrLf & vbCrLf & "    喜爱得舍不得放手。", form.LabelCy.Text)
                Assert.Equal("【拼音】：" & vbCrLf & "ài bù shì shǒu" & vbCrLf & "【出处】：" & vbCrLf & "南朝梁·萧统《陶渊明集序》", form.TextBoxCc.Text)
                Assert.Equal(Color.Green, form.LabelCy.ForeColor)
                Assert.Equal(New Size(392, 140), form.LabelCy.Image.Size)
                ' 146,270 for a 100 by 60 picture is the point that ComputeAnchorPoint gives for
                ' position 0 in TextRuleTests.
                Assert.Equal(New Rectangle(146, 270, 100, 60), form.PictureBoxBj1.Bounds)
                Assert.False(form.PictureBoxBj2.Visible)
                ' The sound is copied into TempDirectory under a y-prefixed four-digit name, and
                ' the copy must begin with the MIDI header MThd, so an empty or wrong copy fails
                ' here.
                Assert.Equal(AppGlobals.TempDirectory & "y0001.mid", form.AMPlayer.URL)
                Assert.StartsWith("MThd", File.ReadAllText(form.AMPlayer.URL))
                ' This is the same status text that is shown at start in StartTests, so picking a
                ' row leaves it in place.
                Assert.Equal("请下载最新版本！", form.TextBoxGjc.Text)

                ' Two pictures scaled by their digits on an X background: 31bird1 halves, 92sun4 doubles.
                Pick(form, 1)
                Assert.Equal(Color.OrangeRed, form.LabelCy.BackColor)
                Assert.Equal(Color.SlateBlue, form.LabelCy.ForeColor)
                Assert.Equal(ContentAlignment.BottomLeft, form.LabelCy.ImageAlign)
                ' 31bird1 halves to 32 by 24, and 360 + 32 = 392 puts the box flush with the right
                ' edge; 92sun4 doubles to 160 by 160, and 232 + 160 also ends at 392.
                Assert.Equal(New Rectangle(360, 220, 32, 24), form.PictureBoxBj1.Bounds)
                Assert.Equal(New Rectangle(232, 220, 160, 160), form.PictureBoxBj2.Bounds)
                Assert.True(form.PictureBoxBj2.Visible)
                ' A row with no sound of its own leaves the URL unset rather than keeping row 0's
                ' file.
                Assert.Null(form.AMPlayer.URL)

                ' No picture code: the fallback background and no pictures.
                Pick(form, 6)
                Assert.Equal("  哀鸿遍野  ", form.LabelCm.Text)
                ' The fallback background is still written to TempDirectory even though no picture
                ' box is shown.
                Assert.True(File.Exists(AppGlobals.TempDirectory & "ugxsd.jpg"))
                Assert.False(form.PictureBoxBj1.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub ARowTheTrialHidesShowsBlankTextAndTheFixedPictureAndSound()
        Run(Sub(form)
                ' Choosing G under the trial blanks all four text fields and swaps in a fixed
                ' background and the fixed w0031.swf, the same sound that QueryTests expects for
                ' rows past 92.
                Choose(form, "G")
                Pick(form, 0)
                Assert.Equal("", form.LabelCm.Text & form.LabelPy.Text & form.LabelCy.Text & form.TextBoxCc.Text)
                Assert.True(File.Exists(AppGlobals.TempDirectory & "uwzct.jpg"))
                Assert.Equal(AppGlobals.TempDirectory & "w0031.swf", form.AMPlayer.URL)
            End Sub)
    End Sub

    <Fact>
    Public Sub TimerTicksMoveThePicturesAndWrapThemAtTheEdge()
        Run(Sub(form)
                Pick(form, 1)
                Assert.True(form.Timer1.Enabled)
                ' Raise calls OnTick through reflection, which runs the form's Tick handler at
                ' once instead of waiting for the interval.
                Raise(form.Timer1, "OnTick", EventArgs.Empty)
                ' One tick moves the first box 4 pixels left (360 to 356) and the second box 4
                ' pixels right (232 to 236).
                Assert.Equal(356, form.PictureBoxBj1.Left)
                Assert.Equal(236, form.PictureBoxBj2.Left)
                ' From -28, one move left gives -32, which is minus the box's 32 width, so the box
                ' wraps to 392; from 388, one move right reaches 392, so the 160-wide box wraps to
                ' -160.
                form.PictureBoxBj1.Left = -28
                form.PictureBoxBj2.Left = 388
                Raise(form.Timer1, "OnTick", EventArgs.Empty)
                Assert.Equal(392, form.PictureBoxBj1.Left)
                Assert.Equal(-160, form.PictureBoxBj2.Left)

                ' 22cloud8 moves down, 73fish stays; 12tree7 moves up.
                Pick(form, 3)
                ' The starting Top is read rather than assumed, because the row's own layout
                ' decides where the vertical picture begins.
                Dim top As Integer = form.PictureBoxBj1.Top
                Raise(form.Timer1, "OnTick", EventArgs.Empty)
                Assert.Equal(top + 4, form.PictureBoxBj1.Top)
                Pick(form, 2)
                top = form.PictureBoxBj1.Top
                Raise(form.Timer1, "OnTick", EventArgs.Empty)
                Assert.Equal(top - 4, form.PictureBoxBj1.Top)
                ' A tick that finds start at 1 moves once more and stops the timer.
                AppGlobals.start = 1
                Raise(form.Timer1, "OnTick", EventArgs.Empty)
                Assert.Equal(top - 8, form.PictureBoxBj1.Top)
                Assert.False(form.Timer1.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub SourceAndHelpOpenAndCloseThePanel()
        Run(Sub(form)
                Pick(form, 0)
                ' The source button toggles: the first click grows the box to 392 by 380 at y 4,
                ' and the second click hides it and returns it to the 40-high strip at y 342.
                form.ButtonCc.PerformClick()
                Assert.True(form.TextBoxCc.Visible)
                Assert.Equal(New Rectangle(220, 4, 392, 380), form.TextBoxCc.Bounds)
                Assert.Contains("萧统", form.TextBoxCc.Text)
                form.ButtonCc.PerformClick()
                Assert.False(form.TextBoxCc.Visible)
                Assert.Equal(New Rectangle(220, 342, 392, 40), form.TextBoxCc.Bounds)
                ' The help button uses the same panel but fills it with help.txt from the program
                ' folder.
                form.ButtonBc.PerformClick()
                Assert.True(form.TextBoxCc.Visible)
                Assert.Equal(File.ReadAllText("help.txt"), form.TextBoxCc.Text)
                form.ButtonBc.PerformClick()
                Assert.False(form.TextBoxCc.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub SoundEffectsSwitchThePlayerOffAndOn()
        Run(Sub(form)
                Pick(form, 0)
                ' Switching sound off clears the URL and disables the player; switching it on
                ' again restores the current row's file, so the row choice survives the toggle.
                Click(form.LabelYx)
                Assert.Equal("音效关", form.LabelYx.Text)
                Assert.Null(form.AMPlayer.URL)
                Assert.False(form.AMPlayer.Enabled)
                Click(form.LabelYx)
                Assert.Equal("音效开", form.LabelYx.Text)
                Assert.Equal(AppGlobals.TempDirectory & "y0001.mid", form.AMPlayer.URL)
                Assert.True(form.AMPlayer.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub ADatabaseOfTheWrongSizeIsRefused()
        Run(Sub(form)
                ' 4866048 bytes: the largest accepted size is 16 bytes more.
                Using db As New FileStream("SJK.db", FileMode.Append)
                    ' Adding exactly 16 bytes reaches the largest accepted size, so the next pick
                    ' still works; the single byte added after it gets the file refused.
                    db.Write(New Byte(15) {}, 0, 16)
                End Using
                Pick(form, 0)
                Assert.Equal("请下载最新版本！", form.TextBoxGjc.Text)
                Using db As New FileStream("SJK.db", FileMode.Append)
                    db.WriteByte(0)
                End Using
                ' The refusal appears on the pick after the extra byte, and it disables both the
                ' list and the tree.
                Pick(form, 1)
                Assert.Equal("数据库有错！", form.TextBoxGjc.Text)
                Assert.False(form.ListBoxCmlb.Enabled)
                Assert.False(form.TreeView1.Enabled)
            End Sub)
    End Sub
End Class
