''' <summary>
''' Calls the program's shared text and layout helpers directly, with no window. Usage text gets two
''' leading line breaks and a break after each ；, but only up to six semicolons: seven leave the
''' text unbroken. Position 0 lands where position 5 does, and positions 1 to 9 fill a grid with
''' columns at 0, 146 and 292 and rows 50 pixels apart below the 220 offset. The string helpers
''' count from 1 and return 0 when nothing is found.
''' </summary>
Public Class TextRuleTests
    <Fact>
    Public Sub UsageTextBreaksAfterEachSemicolonUpToSix()
        Dim ch As String = vbCrLf
        Assert.Equal(ch & ch & "甲", AppGlobals.FormatSemicolonLines("甲"))
        Assert.Equal(ch & ch & "甲；" & ch & "乙", AppGlobals.FormatSemicolonLines("甲；乙"))
        Assert.Equal(ch & ch & String.Join("；" & ch, "1234567".ToCharArray()), AppGlobals.FormatSemicolonLines(String.Join("；", "1234567".ToCharArray())))
        Assert.Equal(ch & ch & String.Join("；", "12345678".ToCharArray()), AppGlobals.FormatSemicolonLines(String.Join("；", "12345678".ToCharArray())))
    End Sub

    <Fact>
    Public Sub PicturesArePlacedAtTheirPositionBelowTheOffset()
        Dim expected As Point() = {New Point(146, 270), New Point(0, 220), New Point(146, 220), New Point(292, 220), New Point(0, 270), _
                                   New Point(146, 270), New Point(292, 270), New Point(0, 320), New Point(146, 320), New Point(292, 320)}
        For position As Short = 0 To 9
            Assert.Equal(expected(position), AppGlobals.ComputeAnchorPoint(position, 392, 380, 220, 100, 60))
        Next
    End Sub

    <Fact>
    Public Sub StringPositionsCountFromOneAndReturnZeroWhenMissing()
        Assert.Equal(4, AppGlobals.IndexStr("a,b,c", ",", 2))
        Assert.Equal(0, AppGlobals.IndexStr("a,b,c", ",", 3))
        Assert.Equal(2, AppGlobals.CountStr("a,b,c", ","))
        Assert.Equal("b", AppGlobals.GetStr("a,b,c", 2))
        Assert.Equal(4, AppGlobals.FindLastIndex("a-b-c  ", "-"))
        Assert.Equal(0, AppGlobals.FindLastIndex("abc", "-"))
    End Sub
End Class
