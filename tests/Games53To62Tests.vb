''' <summary>
''' Minigames 53 to 62 through the real Form1: each is started as a player starts it (its tile,
''' its instructions, its title), played to a win that pays and returns to the select screen, and,
''' where the game has one, to a wrong answer or a loss. Rnd is seeded at the start, and the answers are
''' read from the form's state as a player reads them from the screen.
''' </summary>
Public Class Games53To62Tests

    'Rnd seeded, then a new game in act 5 (all tiles open), game g at echelon
    Private Function Start(ByVal g As Form1.game, Optional ByVal echelon As Integer = 0) As Play
        Rnd(-1) : Randomize(53)
        Return Play.StartGame(g, echelon, 5)
    End Function

    'a move, then a tick, until the game is won or over; then the end asked for (won or lost)
    Private Sub PlayOut(ByVal p As Play, ByVal won As Boolean, ByVal move As Action, Optional ByVal limit As Integer = 3000)
        For i As Integer = 1 To limit
            If p.Mode <> Form1.mode.INGAME OrElse p.GetF("wonGame") Then Exit For
            move()
            p.Tick()
        Next
        p.Ends(won)
    End Sub

    'the first live piece from a to b that fits, or -1
    Private Function Live(ByVal p As Play, ByVal a As Integer, ByVal b As Integer, ByVal fits As Func(Of Integer, Boolean)) As Integer
        For i As Integer = a To b
            If p.GetF("posExists")(i) AndAlso fits(i) Then Return i
        Next
        Return -1
    End Function

    <Fact>
    Public Sub ChopTreeWins()
        Using p = Start(Form1.game.CHOPTREE)
            'a swipe of 80 px toward the trunk that ends on the branch is one chop
            PlayOut(p, True, Sub()
                                     Dim b As Rectangle = p.Pos(3), x As Integer = b.X + b.Width \ 2
                                     Cursor.Position = New Point(p.Form.Left + x + IIf(b.X < 400, -80, 80), 100) : p.Tick()
                                     Cursor.Position = New Point(p.Form.Left + x, 100) : p.Tick()
                                     p.Mouse("MouseMove", New Point(x, b.Y + b.Height \ 2), MouseButtons.None)
                                 End Sub, 100)
        End Using
    End Sub

    <Fact>
    Public Sub ChopTreeLosesOnTime()
        Using p = Start(Form1.game.CHOPTREE)
            p.Ends(False)
        End Using
    End Sub

    <Fact>
    Public Sub NuqularWins()
        Using p = Start(Form1.game.NUQULAR)
            PlayOut(p, True, Sub()
                                     Dim w As Integer = Live(p, 1, 20, Function(k) p.GetF("posID")(k) = 1)
                                     If w >= 0 AndAlso p.GetF("interm") = 0 Then p.ClickOn(p.Pos(w))
                                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub NuqularRealWordCostsAndTimeRunsOut()
        Using p = Start(Form1.game.NUQULAR)
            'a real word alone under the crosshair takes its length off the points
            Dim before As Integer = -1
            For i As Integer = 1 To 3000
                Dim want As Integer = IIf(p.GetF("numCorrect") > 0, 0, 1)
                Dim w As Integer = Live(p, 1, 20, Function(k) p.GetF("posID")(k) = want AndAlso Live(p, 1, 20, Function(j) j <> k AndAlso p.Pos(j).IntersectsWith(Rectangle.Inflate(p.Pos(k), 32, 32))) < 0)
                If w >= 0 AndAlso p.GetF("interm") = 0 Then
                    before = p.GetF("numCorrect")
                    p.ClickOn(p.Pos(w))
                    If want = 0 Then
                        Assert.Equal(Math.Max(before - p.GetF("posString")(w).Length, 0), p.GetF("numCorrect"))
                        Exit For
                    End If
                End If
                p.Tick()
            Next
            Assert.True(before > 0)
            p.Tick(5)
            For i As Integer = 1 To 30 : p.Second() : Next
            p.Ends(False)
        End Using
    End Sub

    <Fact>
    Public Sub ExtendoWins()
        Using p = Start(Form1.game.EXTENDO)
            'the shot leaves 27 px left of the mouse; aim where the block will be when it arrives
            PlayOut(p, True, Sub()
                                     p.Click(p.Pos(1).X + p.Pos(1).Width \ 2 + 27 + p.GetF("posVelX")(1) * 12, 300)
                                     p.Tick()
                                 End Sub, 200)
        End Using
    End Sub

    <Fact>
    Public Sub ExtendoLosesOnAClickWithNoAmmo()
        Using p = Start(Form1.game.EXTENDO)
            For i As Integer = 1 To 70 : p.Click(0, 300) : Next
            Assert.Equal(0, p.GetF("yourAns"))
            Assert.Equal(Form1.mode.INGAME, p.Mode)
            p.Click(0, 300)
            p.Ends(False)
        End Using
    End Sub

    <Fact>
    Public Sub SlimeWins()
        Using p = Start(Form1.game.SLIME)
            p.Run("dalredor_KeyDown", p.Form, New KeyEventArgs(Keys.Down))
            p.Ends(True)
        End Using
    End Sub

    <Fact>
    Public Sub SlimeLosesToHits()
        Using p = Start(Form1.game.SLIME)
            'grow halfway, then stop it and let the objects hit it
            p.Run("dalredor_KeyDown", p.Form, New KeyEventArgs(Keys.Down))
            While p.Pos(0).Bottom < 300 : p.Tick() : End While
            p.Run("dalredor_KeyUp", p.Form, New KeyEventArgs(Keys.Down))
            p.Run("dalredor_KeyDown", p.Form, New KeyEventArgs(Keys.Up))
            p.Ends(False, 5000)
            Assert.Equal(p.GetF("stuff")(0), p.GetF("numCorrect"))
        End Using
    End Sub

    <Fact>
    Public Sub PressZButtonWins()
        Using p = Start(Form1.game.PRESSZBUTTON)
            PlayOut(p, True, Sub() p.ClickOn(p.Pos(0)), 100)
        End Using
    End Sub

    <Fact>
    Public Sub PressZButtonLosesOnAFake()
        Using p = Start(Form1.game.PRESSZBUTTON, 1)
            'a corner of the fake that the real button does not cover
            PlayOut(p, False, Sub()
                                        Dim f As Rectangle = p.Pos(1)
                                        For Each c As Point In {New Point(f.Left + 1, f.Top + 1), New Point(f.Right - 2, f.Top + 1), New Point(f.Left + 1, f.Bottom - 2), New Point(f.Right - 2, f.Bottom - 2)}
                                            If Not p.Pos(0).Contains(c) Then p.Click(c.X, c.Y) : Exit For
                                        Next
                                    End Sub, 100)
        End Using
    End Sub

    <Fact>
    Public Sub Letter1Wins()
        Using p = Start(Form1.game.LETTER1)
            p.Tick(20)
            p.Answer(p.GetF("correctString"))
            p.Ends(True)
        End Using
    End Sub

    <Fact>
    Public Sub Letter1WrongGuessReopensTheBoxThenTimeRunsOut()
        Using p = Start(Form1.game.LETTER1)
            p.Answer("zzzz")
            p.Tick(9)
            'the verdict panels slid apart in the intermission and are back in place
            Assert.Equal(New Rectangle(272, 32, 240, 56), p.Pos(24))
            Assert.Equal(New Rectangle(256, 368, 280, 104), p.Pos(25))
            Assert.True(GetType(Form1).GetProperty("TextBox1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(p.Form).Visible)
            p.Ends(False)
        End Using
    End Sub

    'drags tile t onto answer slot s, or lets it go when another tile lies on top of it
    Private Sub Drop(ByVal p As Play, ByVal t As Integer, ByVal s As Integer)
        Dim a As Rectangle = p.Pos(t), b As Rectangle = p.Pos(101 + s)
        p.Mouse("MouseDown", New Point(a.X + 40, a.Y + 56))
        Dim held As Boolean = p.GetF("stuff")(200) = t
        If held Then p.Mouse("MouseMove", New Point(b.X + 40, b.Y + 56))
        p.Mouse("MouseUp", New Point(b.X + 40, IIf(held, b.Y + 56, 0)))
        'a tile that filled a slot is used up
        If held Then Assert.False(p.GetF("posExists")(t))
    End Sub

    'spells a real word (from the word list) or a non-word out of the tiles flying now
    Private Sub Spell(ByVal p As Play, ByVal real As Boolean)
        Dim word As String = Nothing, n As Integer = p.GetF("required")
        For i As Integer = 1 To 3000
            If p.GetF("interm") > 0 Then Exit For
            p.Tick()
            Dim letters As String = ""
            For t As Integer = 0 To 50
                If p.GetF("posExists")(t) Then letters &= ChrW(p.GetF("posID")(t))
            Next
            If word Is Nothing AndAlso real Then
                word = Array.Find(Of String)(p.GetF("myword"), Function(w) w IsNot Nothing AndAlso w.Length = n AndAlso w.ToUpper.All(Function(c) w.ToUpper.Count(Function(d) d = c) <= letters.Count(Function(d) d = c)))
            ElseIf word Is Nothing AndAlso letters.Length >= n AndAlso Not p.Run("isWord", letters.Substring(0, n)) Then
                word = letters.Substring(0, n)
            End If
            If word IsNot Nothing Then
                Dim k As Integer = p.GetF("numCorrect")
                Dim t As Integer = Live(p, 0, 50, Function(j) ChrW(p.GetF("posID")(j)) = Char.ToUpper(word(k)))
                If t >= 0 Then Drop(p, t, k)
            End If
        Next
    End Sub

    <Fact>
    Public Sub ZWordsWins()
        Using p = Start(Form1.game.ZWORDS)
            Spell(p, True)
            p.Ends(True)
        End Using
    End Sub

    <Fact>
    Public Sub ZWordsLosesOnANonWord()
        Using p = Start(Form1.game.ZWORDS)
            Spell(p, False)
            Assert.Equal(1, p.GetF("interm"))
            p.Ends(False)
        End Using
    End Sub

    <Fact>
    Public Sub BlobChunkWins()
        Using p = Start(Form1.game.BLOBCHUNK)
            p.Answer(p.GetF("correctAns").ToString)
            p.Ends(True)
        End Using
    End Sub

    <Fact>
    Public Sub BlobChunkLosesOnAFarGuess()
        Using p = Start(Form1.game.BLOBCHUNK)
            p.Answer((p.GetF("correctAns") + p.GetF("required") + 1).ToString)
            p.Ends(False)
        End Using
    End Sub

    <Fact>
    Public Sub Space3Wins()
        Using p = Start(Form1.game.SPACE3)
            'the bar under the ball; class 2, the one set at the start, is the commonest. Each object
            'is sized by its class: 96, 80, 64, 32 or 16 px for classes 0 to 4
            PlayOut(p, True, Sub()
                                 p.Mouse("MouseMove", New Point(p.Pos(1).X + 16, 560), MouseButtons.None)
                                 For i As Integer = 2 To p.GetF("maxAtOnce")
                                     If p.GetF("posExists")(i) Then Assert.Equal(CInt(Choose(p.GetF("posVelX")(i) + 1, 96, 80, 64, 32, 16)), p.Pos(i).Width)
                                 Next
                             End Sub, 5000)
        End Using
    End Sub

    <Fact>
    Public Sub Space3ClicksSetTheClassAndTheBallFalls()
        Using p = Start(Form1.game.SPACE3)
            p.Click(0, 560, MouseButtons.Right) : p.Click(0, 560, MouseButtons.Right) : p.Click(0, 560, MouseButtons.Right)
            Assert.Equal(4, p.GetF("yourAns"))
            p.Click(0, 560)
            Assert.Equal(3, p.GetF("yourAns"))
            'the bar kept on the far side from the ball
            PlayOut(p, False, Sub() p.Mouse("MouseMove", New Point(IIf(p.Pos(1).X < 400, 780, 20), 560), MouseButtons.None), 500)
        End Using
    End Sub

    <Fact>
    Public Sub Del33tWins()
        Using p = Start(Form1.game.DEL33T)
            'the "Decode this!" label of initTemplate(5) is on the background at (48, 448)
            Dim bg As Bitmap = p.GetF("BGBmp"), marked As Boolean = False
            For x As Integer = 48 To 200
                If bg.GetPixel(x, 456) <> bg.GetPixel(40, 500) Then marked = True
            Next
            Assert.True(marked)
            For i As Integer = 1 To p.GetF("required")
                p.Answer(p.GetF("correctString"))
                p.Tick(15)
            Next
            p.Ends(True)
        End Using
    End Sub

    <Fact>
    Public Sub Del33tWrongAnswerMovesOnThenTimeRunsOut()
        Using p = Start(Form1.game.DEL33T)
            p.Answer("x")
            p.Tick(15)
            Assert.Equal(0, p.GetF("numCorrect"))
            Assert.Equal(0, p.GetF("interm"))
            p.Ends(False)
        End Using
    End Sub
End Class
