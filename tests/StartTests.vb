''' <summary>
''' Quick checks that the program starts, each on a real Form1 built through Play or on a
''' cGraphicFont alone. The title menu must answer Down once its intro has ticked by. The data
''' tables, word list and music tables must be filled. Bitmap fonts must recolour their letters and
''' trim each one to its ink.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub TitleMenuAnswersKeys()
        Using p As New Play
            Assert.Equal(Form1.mode.TITLESCREEN, p.Mode)
            ' Sixty ticks carry the menu past its intro before Down is sent.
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
        ' Pixels are scanned row by row, with index i giving x = i Mod Width and y = i \ Width.
        ' The first mostly opaque pixel, with alpha over 128, is taken as ink.
        Dim ink = Enumerable.Range(0, word.Width * word.Height).Select(Function(i) word.GetPixel(i Mod word.Width, i \ word.Width)).First(Function(c) c.A > 128)
        ' Brown is (165, 42, 42). The summed channel distance must stay under 12, while a white
        ' pixel would be 90 + 213 + 213 = 516 away.
        Assert.True(Math.Abs(ink.R - 165) + Math.Abs(ink.G - 42) + Math.Abs(ink.B - 42) < 12, ink.ToString)
    End Sub

    'a letter keeps its first ink column, and empty text still gives a bitmap
    <Fact>
    Public Sub LettersKeepTheirInkAndEmptyTextDraws()
        Dim sheet As New Bitmap(160, 96)                       '16 by 6 cells of 10 by 16 px
        Using g = Graphics.FromImage(sheet)
            g.FillRectangle(Brushes.Red, 12, 32, 6, 16)        '"A", cell 33: ink in its columns 2 to 7
        End Using
        Dim font As New cGraphicFont(sheet, Color.Black)
        Dim a As Bitmap = font.getString("A")
        Assert.Equal(6, a.Width)
        Assert.True(a.GetPixel(0, 8).R > 200, a.GetPixel(0, 8).ToString)
        Assert.Equal(1, font.getString("").Width)
    End Sub
End Class
