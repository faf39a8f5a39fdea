''' <summary>
''' Minigames 21 to 31: each is started as a player starts it (title, new game without saving,
''' select tile, instructions, title, play) and played through the real handlers. Where a game is
''' random, the answer is read from the form's fields, as a player reads it off the screen.
''' </summary>
Public Class Games21To31Tests

    'the cursor stays at screen point (320, 240); the window is moved so that it lies on (x, y) of the game field
    Private Shared Sub MouseAt(ByVal p As Play, ByVal x As Integer, ByVal y As Integer)
        p.Form.Location = New Point(320 - x, 220 - y)
        Cursor.Position = New Point(320, 240)
    End Sub

    <Fact>
    Public Sub ZpointerWonByKeepingClearOfTheZ()
        Using p = Play.StartGame(Form1.game.ZPOINTER)
            For i As Integer = 1 To 400
                If p.Mode <> Form1.mode.INGAME OrElse p.GetF("wonGame") Then Exit For
                Dim z = p.Pos(0)
                MouseAt(p, IIf(z.X > 400, 40, 760), IIf(z.Y > 300, 40, 560))
                p.Tick()
            Next
            p.Won(60)
        End Using
    End Sub

    'touching the z on the tick the last motion ends loses, and the same tick does not also win
    <Fact>
    Public Sub ZpointerLostOnTheLastMotion()
        Using p = Play.StartGame(Form1.game.ZPOINTER)
            Dim required As Integer = p.GetF("required")
            For i As Integer = 1 To 400
                If p.Mode <> Form1.mode.INGAME Then Exit For
                Dim z = p.Pos(0)
                If p.GetF("numCorrect") = required - 1 AndAlso p.GetF("interm") = p.Stuff(3) Then
                    MouseAt(p, z.X + z.Width \ 2, z.Y + z.Height \ 2)
                Else
                    MouseAt(p, IIf(z.X > 400, 40, 760), IIf(z.Y > 300, 40, 560))
                End If
                p.Tick()
            Next
            p.Lost(1)
        End Using
    End Sub

    'the question games: each question answered right until the game is won
    <Fact>
    Public Sub QuestionGamesWon()
        For Each g In {Form1.game.QUICKQUIZ, Form1.game.UNSCRAMBLE, Form1.game.MI1, Form1.game.ABCMANIA}
            Using p = Play.StartGame(g)
                While Not p.GetF("wonGame")
                    Reply(p, g, True)
                    p.Tick(19)
                End While
                p.Won(60)
            End Using
        Next
    End Sub

    'a wrong reply scores nothing, and the clock runs on to the end
    <Fact>
    Public Sub QuestionGamesWrongReplyThenOutOfTime()
        For Each g In {Form1.game.QUICKQUIZ, Form1.game.UNSCRAMBLE, Form1.game.MI1, Form1.game.ABCMANIA}
            Using p = Play.StartGame(g)
                Reply(p, g, False)
                Assert.Equal(1, IIf(g = Form1.game.UNSCRAMBLE, Math.Sign(p.Stuff(0)), p.GetF("interm")))
                Assert.Equal(0, p.GetF("numCorrect"))
                p.Lost(700)
            End Using
        Next
    End Sub

    'one reply to the question on screen, right or wrong, the way each question game takes it
    Private Shared Sub Reply(ByVal p As Play, ByVal g As Form1.game, ByVal right As Boolean)
        Select Case g
            Case Form1.game.QUICKQUIZ
                p.Tick(15)                                 '(the pieces slide in)
                p.Answer(IIf(right, p.GetF("correctAns"), IIf(p.GetF("correctAns") = 0, 1, "")))   '(an empty box is a wrong reply)
            Case Form1.game.UNSCRAMBLE
                p.Answer(IIf(right, p.GetF("correctString"), "Q"))
            Case Form1.game.MI1
                Dim box As ComboBox = p.Form.Controls("ComboBox1")
                box.SelectedItem = box.Items.Cast(Of String).First(Function(l) (l = p.GetF("correctString")) = right)
            Case Form1.game.ABCMANIA
                p.Type(ChrW(p.GetF("correctAns") + IIf(right, 0, IIf(p.GetF("correctAns") = AscW("Z"), -1, 1))))
        End Select
    End Sub

    <Fact>
    Public Sub In2itWonAndLost()
        For Each miss As Integer In {0, 1}
            Using p = Play.StartGame(Form1.game.IN2IT)
                p.Tick(p.GetF("timeLeft"))
                p.Answer(p.GetF("correctAns") + miss * (p.GetF("required") + 1))
                p.Tick(61)
                If miss = 0 Then p.Won(60) Else p.Lost(1)
            End Using
        Next
    End Sub

    'RPS7: pick a move that beats the CPU's (won) or that it beats (lost), round after round
    <Fact>
    Public Sub Rps7WonAndLost()
        Dim beats()() As Integer = {Nothing, New Integer() {3, 4, 7}, New Integer() {6, 1, 5}, New Integer() {6, 2, 7}, New Integer() {3, 2, 7}, New Integer() {1, 4, 3}, New Integer() {4, 1, 5}, New Integer() {6, 2, 5}}
        Dim buttons() As Integer = {0, 1, 2, 20, 21, 22, 23}
        For Each lose As Boolean In {False, True}
            Using p = Play.StartGame(Form1.game.RPS7)
                For round As Integer = 1 To 10
                    If p.Mode <> Form1.mode.INGAME OrElse p.GetF("wonGame") Then Exit For
                    p.Tick(p.Stuff(2))
                    Dim cpu As Integer = p.GetF("correctAns")
                    Dim move = Enumerable.Range(1, 7).First(Function(m) IIf(lose, beats(cpu).Contains(m), beats(m).Contains(cpu)))
                    Dim b = p.Pos(buttons(move - 1))
                    p.Click(b.X + 36, b.Y + 36)
                    Assert.Equal(move, p.GetF("yourAns"))
                    p.Tick(36 - p.Stuff(2) + 28)                '(to the reset at interm 30)
                Next
                If lose Then p.Lost(1) Else p.Won(60)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub BrainmasherWonAndLost()
        For Each miss As Integer In {0, 1}
            Using p = Play.StartGame(Form1.game.BRAINMASHER)
                While Not p.GetF("wonGame") AndAlso p.Mode = Form1.mode.INGAME
                    While p.Stuff(3) <> -1 : p.Tick() : End While
                    p.Answer(IIf(miss = 0, p.GetF("correctAns"), IIf(p.GetF("correctAns") = 0, 1, "99999999999")))   '(a miss too long for an Integer)
                    p.Tick(20)
                End While
                If miss = 0 Then p.Won(60) Else p.Lost(1)
            End Using
        Next
    End Sub

    'Space stops the pencils: a triangle of at least required px wins, a smaller one loses
    <Fact>
    Public Sub PencilgameWonAndLost()
        For Each small As Boolean In {False, True}
            Using p = Play.StartGame(Form1.game.PENCILGAME)
                Dim required As Integer = p.GetF("required")
                For i As Integer = 1 To 500
                    p.Tick()
                    Dim t = Enumerable.Range(0, 3).Select(Function(k) New Point(p.Pos(k).X + 32, p.Pos(k).Y)).ToArray()
                    Dim sides = Math.Sqrt((t(0).X - t(1).X) ^ 2 + (t(0).Y - t(1).Y) ^ 2) + Math.Sqrt((t(0).X - t(2).X) ^ 2 + (t(0).Y - t(2).Y) ^ 2) + Math.Sqrt((t(1).X - t(2).X) ^ 2 + (t(1).Y - t(2).Y) ^ 2)
                    If (sides >= required + 10) <> small AndAlso Math.Abs(sides - required) > 10 Then Exit For
                Next
                p.Key(Keys.Space)
                p.Tick(32)
                If small Then p.Lost(1) Else p.Won(60)
            End Using
        Next
    End Sub

    'click every falling object in the field to win; let them all fall to lose
    <Fact>
    Public Sub Itsgoing2breakWonAndLost()
        For Each save As Boolean In {True, False}
            Using p = Play.StartGame(Form1.game.ITSGOING2BREAK)
                For i As Integer = 1 To 2000
                    If p.Mode <> Form1.mode.INGAME OrElse p.GetF("wonGame") Then Exit For
                    p.Tick()
                    For k As Integer = 0 To 50
                        Dim o = p.Pos(k)
                        If save AndAlso p.GetF("posExists")(k) AndAlso o.Y + o.Height \ 2 >= 0 AndAlso o.Y + o.Height \ 2 < 600 Then p.Click(o.X + o.Width \ 2, o.Y + o.Height \ 2)
                    Next
                Next
                If save Then p.Won(60) Else p.Lost(1)
            End Using
        Next
    End Sub

    'a pause gives back the answer box or list only if it was open: not the box of a word being
    'judged (it could be entered again), but MI1's open list
    <Fact>
    Public Sub PauseGivesBackOnlyAnOpenBox()
        Using p = Play.StartGame(Form1.game.UNSCRAMBLE)
            p.Answer(p.GetF("correctString"))
            p.Key(Keys.Escape) : p.Key(Keys.Escape)
            Assert.Equal(Form1.mode.INGAME, p.Mode)
            Assert.False(p.Form.Controls("TextBox1").Visible)
        End Using
        Using p = Play.StartGame(Form1.game.MI1)
            p.Key(Keys.Escape) : p.Key(Keys.Escape)
            Assert.True(p.Form.Controls("ComboBox1").Visible)
        End Using
    End Sub

    'MZ2K5's last act: answer every question with its key until time is up, page through Aswan's
    'closing talk; the win screen then leads to the ending
    <Fact>
    Public Sub Mz2k5LastActWonLeadsToEnding()
        Using p = Play.StartGame(Form1.game.MZ2K5)
            Dim required As Integer = p.GetF("required")
            While p.Stuff(1) < required
                p.Key(Keys.A + p.GetF("correctAns") - 1)
                p.Tick(15)
            End While
            Timeout(p)
            p.Won(60, Form1.mode.ENDING)
            Assert.Equal(1, p.GetF("cleared"))
        End Using
    End Sub

    <Fact>
    Public Sub Mz2k5WrongAnswerThenTooFewPointsLoses()
        Using p = Play.StartGame(Form1.game.MZ2K5, , 1)
            p.Key(Keys.A + p.GetF("correctAns") Mod 5)
            Assert.Equal(15, p.Stuff(0))
            Assert.True(p.Stuff(1) < 0)
            Timeout(p)
            p.Lost(1)
        End Using
    End Sub

    'the minute runs out, the time-out box shows for 20 ticks, then each page of the talk is shown whole and passed
    Private Shared Sub Timeout(ByVal p As Play)
        For i As Integer = 1 To 60 : p.Second() : Next
        p.Tick(21)
        Assert.Equal(1, p.Stuff(11))
        For i As Integer = 1 To 10
            If p.GetF("wonGame") OrElse p.Mode <> Form1.mode.INGAME Then Exit For
            p.Key(Keys.Space)
            p.Key(Keys.Space)
            p.Tick()
        Next
    End Sub
End Class
