Public Class StartTests
    <Fact>
    Public Sub TitleMenuAnswersKeys()
        Using p As New Play
            Assert.Equal(Form1.mode.TITLESCREEN, p.Mode)
            p.Tick(60)
            Dim before = p.GetF("selectedOption")
            p.Key(Keys.Down)
            Assert.NotEqual(before, p.GetF("selectedOption"))
        End Using
    End Sub
End Class

Public Class DataTests
    <Fact>
    Public Sub LoadDataFillsTheTables()
        Using p As New Play
            Dim names As String() = p.GetF("shortName")
            Assert.All(names.Take(63), Sub(n) Assert.False(String.IsNullOrEmpty(n)))
            Assert.Equal(1, CType(p.GetF("phase"), Integer())(Form1.game.MZ2K5))
            Assert.True(p.Form.isWord("garden"))
            Assert.False(p.Form.isWord("gardnex"))
            p.Run("LoadMusixData")
            Assert.Equal("He", CType(p.GetF("sym"), String())(2))
            Assert.True(p.GetF("MAXHELLO") >= 65)
        End Using
    End Sub
End Class

Public Class FontTests
    'the sheet's letters come out in the asked colour, not saturated to white
    <Fact>
    Public Sub LettersTakeTheForegroundColour()
        Dim font As New cGraphicFont(New Bitmap("txtlarge.png"), Color.Black)
        font.Recolor = True
        font.Foreground = Color.Brown
        Dim word As Bitmap = font.getString("W")
        Dim ink = Enumerable.Range(0, word.Width * word.Height).Select(Function(i) word.GetPixel(i Mod word.Width, i \ word.Width)).First(Function(c) c.A > 128)
        Assert.True(Math.Abs(ink.R - 165) + Math.Abs(ink.G - 42) + Math.Abs(ink.B - 42) < 12, ink.ToString)
    End Sub
End Class
