Imports G = Dalredor.Form1.game

''' <summary>
''' Minigames 0 to 10, each started as a player starts it (title, new game without a save, its tile,
''' the instructions, its title screen) and played through the real handlers to a win, and where the
''' game can be missed, to a loss. Answers are read from the fields the game set, as a player reads
''' the screen.
''' </summary>
Public Class Games00To10Tests

    Friend Shared Function Start(ByVal g As G) As Play
        Dim p As New Play
        p.Tick(60) : p.Key(Keys.Space)
        p.TickUntil(Form1.mode.LOADGAME)
        p.Click(600, 10)                        'play without saving
        p.SetF("act", 7)                        'as on a save at the last act: every tile is open
        p.Click(144 + 64 * (g Mod 9), 32 + 64 * (g \ 9))
        p.TickUntil(Form1.mode.GAMEINST)
        p.Key(Keys.Enter)
        While Not p.GetF("pressSpace2Play") : p.Tick() : End While
        p.Key(Keys.Space)
        Assert.Equal(Form1.mode.INGAME, p.Mode)
        Return p
    End Function

    'the win screen pays, then returns to the select screen
    Friend Shared Sub Won(ByVal p As Play)
        Dim money As Integer = p.GetF("money")
        Assert.True(p.GetF("wonGame"))
        p.TickUntil(Form1.mode.SELECTSCREEN, 60)
        Assert.True(p.GetF("money") > money)
    End Sub

    Friend Shared Sub Lost(ByVal p As Play, Optional ByVal limit As Integer = 400)
        p.TickUntil(Form1.mode.SELECTSCREEN, limit)
        Assert.False(p.GetF("wonGame"))
    End Sub

    Friend Shared Function R(ByVal p As Play, ByVal i As Integer) As Rectangle
        Return p.GetF("pos")(i)
    End Function

    Friend Shared Sub ClickOn(ByVal p As Play, ByVal r As Rectangle)
        p.Click(r.X + r.Width \ 2, Math.Max(r.Y + r.Height \ 2, r.Y + 10))
    End Sub
    'typed into the answer box, then Enter
    Friend Shared Sub Answer(ByVal p As Play, ByVal text As String)
        Dim box As TextBox = p.GetF("_TextBox1")
        box.Text = text
        p.Run("TextBox1_KeyDown", box, New KeyEventArgs(Keys.Enter))
    End Sub

    Friend Shared Function S(ByVal p As Play, ByVal i As Integer) As Integer
        Return CInt(p.GetF("stuff")(i))
    End Function

    <Fact>
    Public Sub Weigh2GoHeaviestColumnWins()
        Using p = Start(G.WEIGH2GO)
            ClickOn(p, R(p, 201 + p.GetF("correctAns")))
            p.Tick(20)
            Won(p)
        End Using
    End Sub

    'a wrong pick is judged at the end of the intermission, and the game is lost
    <Theory>
    <InlineData(G.WEIGH2GO)> <InlineData(G.MEMORYZONE)> <InlineData(G.RITECOLOR)>
    Public Sub WrongPickLoses(ByVal g As G)
        Using p = Start(g)
            Dim c As Integer = p.GetF("correctAns")
            Select Case g
                Case G.WEIGH2GO : ClickOn(p, R(p, 201 + (c + 1) Mod 4))
                Case G.MEMORYZONE
                    While S(p, 4) = 0 : p.Tick() : End While
                    ClickOn(p, R(p, (c + 1) Mod p.GetF("numCorrect")))
                Case G.RITECOLOR : ClickOn(p, R(p, 6 + (c + 1) Mod 3))
            End Select
            Lost(p, 25)
        End Using
    End Sub

    <Fact>
    Public Sub MO3TrailToTheEdgeOnAMultipleWins()
        Using p = Start(G.MO3)
            'up the column from the first card to the last one inside the top edge
            Dim x As Integer = R(p, 0).X, y As Integer = R(p, 0).Y
            ClickOn(p, R(p, 0))
            While y > 73
                y -= 73
                ClickOn(p, R(p, Card(p, Function(r) r.X = x AndAlso r.Y = y)))
            End While
            'the card it spawned over the edge wins on an even sum; an odd card clicked first evens it
            Dim sum As Integer = p.GetF("numCorrect")
            Dim ids As Integer() = p.GetF("posID")
            Dim edge As Integer = Card(p, Function(r) r.Y <= 0)
            If (sum + ids(edge)) Mod 2 <> 0 Then
                Dim fix = -1
                For i = 0 To 30
                    If p.GetF("posExists")(i) AndAlso R(p, i).Y > 0 AndAlso ids(i) Mod 2 = 1 AndAlso (fix < 0 OrElse ids(i) < ids(fix)) Then fix = i
                Next
                ClickOn(p, R(p, fix))
            End If
            ClickOn(p, R(p, edge))
            Won(p)
        End Using
    End Sub

    'the index of a live card whose rectangle fits
    Private Shared Function Card(ByVal p As Play, ByVal fits As Func(Of Rectangle, Boolean)) As Integer
        For i = 0 To 30
            If p.GetF("posExists")(i) AndAlso fits(R(p, i)) Then Return i
        Next
        Return -1
    End Function

    <Fact>
    Public Sub MO3OverTheMaximumLoses()
        Using p = Start(G.MO3)
            While p.Mode = Form1.mode.INGAME
                ClickOn(p, R(p, Card(p, Function(r) r.Y > 0 AndAlso r.X > 0 AndAlso r.Right < 800 AndAlso r.Bottom < 600)))
            End While
            Assert.True(p.GetF("numCorrect") > S(p, 0))
            Lost(p)
        End Using
    End Sub
    <Fact>
    Public Sub FinalFortuneGuessedWordWins()
        Using p = Start(G.FINALFORTUNE)
            PickLetters(p)
            Answer(p, p.GetF("correctString"))
            p.Tick(20)
            Won(p)
        End Using
    End Sub

    'after the common letters are shown: a vowel refused, three consonants, then a vowel
    Private Shared Sub PickLetters(ByVal p As Play)
        While p.GetF("interm") = 0 : p.Tick() : End While
        p.Type("a"c)
        Assert.Equal(1, p.GetF("interm"))
        For Each c As Char In "bcda"
            p.Type(c)
        Next
        Assert.Equal(5, p.GetF("interm"))
    End Sub

    <Fact>
    Public Sub Mash2EggsBothBrokenWins()
        Using p = Start(G.MASH2EGGS)
            'a missile fired inside each egg hits it on the next tick
            While p.Mode = Form1.mode.INGAME AndAlso Not p.GetF("wonGame")
                For i = 0 To 1
                    If p.GetF("posExists")(i) Then ClickOn(p, R(p, i))
                Next
                p.Tick()
            End While
            Won(p)
        End Using
    End Sub

    <Fact>
    Public Sub RiteColorAllRightWins()
        Using p = Start(G.RITECOLOR)
            While Not p.GetF("wonGame")
                ClickOn(p, R(p, 6 + p.GetF("correctAns")))
                p.Tick(20)
            End While
            Won(p)
        End Using
    End Sub

    'from echelon 6 the answer is the brightest channel, also when another channel holds 0 to 2
    <Fact>
    Public Sub RiteColorHighEchelonAnswerIsTheBrightest()
        Using p = Start(G.RITECOLOR)
            p.SetF("currentEchelon", 9)
            For k = 1 To 1000
                p.Run("getQuery")
                Dim v As Integer() = p.GetF("myVal")
                Assert.Equal(Math.Max(Math.Max(v(0), v(1)), v(2)), v(p.GetF("correctAns")))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub TheMinezSafeSquaresWin()
        Using p = Start(G.THEMINEZ)
            For i = 0 To 63
                If p.GetF("posID")(i) = 0 AndAlso Not p.GetF("wonGame") Then ClickOn(p, R(p, i))
            Next
            Won(p)
        End Using
    End Sub

    'one mine past those allowed sets off the explosion, and the game is lost
    <Fact>
    Public Sub TheMinezOneMineTooManyLoses()
        Using p = Start(G.THEMINEZ)
            For i = 0 To 63
                If p.GetF("posID")(i) = 1 AndAlso p.GetF("interm") = 0 Then ClickOn(p, R(p, i))
            Next
            Assert.Equal(-1, S(p, 1))
            Lost(p, 25)
        End Using
    End Sub

    <Fact>
    Public Sub MemoryZoneRightSquareWins()
        Using p = Start(G.MEMORYZONE)
            While S(p, 4) = 0 : p.Tick() : End While
            ClickOn(p, R(p, p.GetF("correctAns")))
            p.Tick(21)
            Won(p)
        End Using
    End Sub

    'typed answers: every query answered right until the game is won
    <Theory>
    <InlineData(G.THEELEMENTZ)> <InlineData(G.PHONOREVERSI)> <InlineData(G.AUDIOWORDS)>
    Public Sub TypedAnswersWin(ByVal g As G)
        Using p = Start(g)
            While Not p.GetF("wonGame")
                If g = G.AUDIOWORDS Then
                    While S(p, 3) = 0 : p.Tick() : End While
                End If
                Answer(p, p.GetF("correctString"))
                p.Tick(15)
            End While
            Won(p)
        End Using
    End Sub

    'the clock runs out: oneSecondTimer's, or the per-tick one after a wrong answer that scores nothing
    <Theory>
    <InlineData(G.MASH2EGGS)> <InlineData(G.SCISSORS61)>
    <InlineData(G.THEELEMENTZ)> <InlineData(G.PHONOREVERSI)> <InlineData(G.AUDIOWORDS)> <InlineData(G.FINALFORTUNE)>
    Public Sub TimeOutLoses(ByVal g As G)
        Using p = Start(g)
            If g = G.MASH2EGGS OrElse g = G.SCISSORS61 Then
                While p.GetF("timeLeft") > 0 : p.Run("oneSecondTimer_Tick", Nothing, EventArgs.Empty) : End While
            Else
                If g = G.FINALFORTUNE Then PickLetters(p)
                Answer(p, "qqq")
                Assert.Equal(0, p.GetF("numCorrect"))
            End If
            Lost(p, 500)
        End Using
    End Sub

    <Fact>
    Public Sub Scissors61SixtyOneWins()
        Using p = Start(G.SCISSORS61)
            While Not p.GetF("wonGame")
                p.Tick(10)
                'press on an empty spot, then run the head over the blox one tick at a time
                Move(p, 400, 550, "dalredor_MouseDown")
                For i = 1 To 20
                    Dim b As Rectangle = R(p, i)
                    If p.GetF("mDown") AndAlso p.GetF("posExists")(i) AndAlso p.GetF("posID")(i) <> 1000 AndAlso Not Scissor(p, b) Then
                        Move(p, b.X + b.Width \ 2, b.Y + b.Height \ 2, "dalredor_MouseMove")
                        p.Tick()
                    End If
                Next
                Move(p, 400, 550, "dalredor_MouseUp")
            End While
            Won(p)
        End Using
    End Sub

    Private Shared Sub Move(ByVal p As Play, ByVal x As Integer, ByVal y As Integer, ByVal handler As String)
        p.Run("dalredor_MouseMove", p.Form, New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
        p.Run(handler, p.Form, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    'would the head centred on this block also touch a scissor block
    Private Shared Function Scissor(ByVal p As Play, ByVal b As Rectangle) As Boolean
        Dim head As New Rectangle(b.X + b.Width \ 2 - 32, b.Y + b.Height \ 2 - 32, 64, 64)
        For i = 1 To 20
            If p.GetF("posExists")(i) AndAlso p.GetF("posID")(i) = 1000 AndAlso head.IntersectsWith(R(p, i)) Then Return True
        Next
        Return False
    End Function
End Class
