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
