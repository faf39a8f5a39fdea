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
