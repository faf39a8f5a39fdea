Imports G = Dalredor.Form1.game

''' <summary>
''' Minigames 0 to 10, each started as a player starts it (title, new game without a save, its tile,
''' the instructions, its title screen) and played through the real handlers to a win, and where the
''' game can be missed, to a loss. Answers are read from the fields the game set, as a player reads
''' the screen.
''' </summary>
Public Class Games00To10Tests

    <Fact>
    Public Sub Weigh2GoHeaviestColumnWins()
        Using p = Play.StartGame(G.WEIGH2GO)
            p.ClickOn(p.Pos(201 + p.GetF("correctAns")))
            p.Tick(20)
            p.Won(60)
        End Using
    End Sub

    'a wrong pick is judged at the end of the intermission, and the game is lost
    <Theory>
    <InlineData(G.WEIGH2GO)> <InlineData(G.MEMORYZONE)> <InlineData(G.RITECOLOR)>
    Public Sub WrongPickLoses(ByVal g As G)
        Using p = Play.StartGame(g)
            Dim c As Integer = p.GetF("correctAns")
            Select Case g
                Case G.WEIGH2GO : p.ClickOn(p.Pos(201 + (c + 1) Mod 4))
                Case G.MEMORYZONE
                    While p.Stuff(4) = 0 : p.Tick() : End While
                    p.ClickOn(p.Pos((c + 1) Mod p.GetF("numCorrect")))
                Case G.RITECOLOR : p.ClickOn(p.Pos(6 + (c + 1) Mod 3))
            End Select
            p.Lost(25)
        End Using
    End Sub

    <Fact>
    Public Sub MO3TrailToTheEdgeOnAMultipleWins()
        Using p = Play.StartGame(G.MO3)
            'up the column from the first card to the last one inside the top edge
            Dim x As Integer = p.Pos(0).X, y As Integer = p.Pos(0).Y
            p.ClickOn(p.Pos(0))
            While y > 73
                y -= 73
                p.ClickOn(p.Pos(Card(p, Function(r) r.X = x AndAlso r.Y = y)))
            End While
            'the card it spawned over the edge wins on an even sum; an odd card clicked first evens it
            Dim sum As Integer = p.GetF("numCorrect")
            Dim ids As Integer() = p.GetF("posID")
            Dim edge As Integer = Card(p, Function(r) r.Y <= 0)
            If (sum + ids(edge)) Mod 2 <> 0 Then
                Dim fix = -1
                For i = 0 To 30
                    If p.GetF("posExists")(i) AndAlso p.Pos(i).Y > 0 AndAlso ids(i) Mod 2 = 1 AndAlso (fix < 0 OrElse ids(i) < ids(fix)) Then fix = i
                Next
                p.ClickOn(p.Pos(fix))
            End If
            p.ClickOn(p.Pos(edge))
            p.Won(60)
        End Using
    End Sub

    'two cards under one click that each end the game: it ends, and is counted, once
    <Fact>
    Public Sub MO3OneClickEndsTheGameOnce()
        Using p = Play.StartGame(G.MO3)
            Dim pos As Rectangle() = p.GetF("pos"), exists As Boolean() = p.GetF("posExists"), ids As Integer() = p.GetF("posID")
            For i = 1 To 2
                pos(i) = New Rectangle(0, 250, 52, 72) : exists(i) = True : ids(i) = p.GetF("required")
            Next
            p.SetF("numCorrect", 0)
            p.ClickOn(pos(1))
            Assert.Equal(1, CType(p.GetF("attemptCount"), Integer())(G.MO3))
            p.Won(60)
        End Using
    End Sub

    'the index of a live card whose rectangle fits
    Private Shared Function Card(ByVal p As Play, ByVal fits As Func(Of Rectangle, Boolean)) As Integer
        For i = 0 To 30
            If p.GetF("posExists")(i) AndAlso fits(p.Pos(i)) Then Return i
        Next
        Return -1
    End Function

    <Fact>
    Public Sub MO3OverTheMaximumLoses()
        Using p = Play.StartGame(G.MO3)
            While p.Mode = Form1.mode.INGAME
                p.ClickOn(p.Pos(Card(p, Function(r) r.Y > 0 AndAlso r.X > 0 AndAlso r.Right < 800 AndAlso r.Bottom < 600)))
            End While
            Assert.True(p.GetF("numCorrect") > p.Stuff(0))
            p.Lost(400)
        End Using
    End Sub
    <Fact>
    Public Sub FinalFortuneGuessedWordWins()
        Using p = Play.StartGame(G.FINALFORTUNE)
            PickLetters(p)
            p.Answer(p.GetF("correctString"))
            p.Tick(20)
            p.Won(60)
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
        Using p = Play.StartGame(G.MASH2EGGS)
            'a missile fired inside each egg hits it on the next tick
            While p.Mode = Form1.mode.INGAME AndAlso Not p.GetF("wonGame")
                For i = 0 To 1
                    If p.GetF("posExists")(i) Then p.ClickOn(p.Pos(i))
                Next
                p.Tick()
            End While
            p.Won(60)
        End Using
    End Sub

    <Fact>
    Public Sub RiteColorAllRightWins()
        Using p = Play.StartGame(G.RITECOLOR)
            While Not p.GetF("wonGame")
                p.ClickOn(p.Pos(6 + p.GetF("correctAns")))
                p.Tick(20)
            End While
            p.Won(60)
        End Using
    End Sub

    'from echelon 6 the answer is the brightest channel, also when another channel holds 0 to 2
    <Fact>
    Public Sub RiteColorHighEchelonAnswerIsTheBrightest()
        Using p = Play.StartGame(G.RITECOLOR)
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
        Using p = Play.StartGame(G.THEMINEZ)
            For i = 0 To 63
                If p.GetF("posID")(i) = 0 AndAlso Not p.GetF("wonGame") Then p.ClickOn(p.Pos(i))
            Next
            p.Won(60)
        End Using
    End Sub

    'one mine past those allowed sets off the explosion, and the game is lost
    <Fact>
    Public Sub TheMinezOneMineTooManyLoses()
        Using p = Play.StartGame(G.THEMINEZ)
            For i = 0 To 63
                If p.GetF("posID")(i) = 1 AndAlso p.GetF("interm") = 0 Then p.ClickOn(p.Pos(i))
            Next
            Assert.Equal(-1, p.Stuff(1))
            p.Lost(25)
        End Using
    End Sub

    <Fact>
    Public Sub MemoryZoneRightSquareWins()
        Using p = Play.StartGame(G.MEMORYZONE)
            While p.Stuff(4) = 0 : p.Tick() : End While
            p.ClickOn(p.Pos(p.GetF("correctAns")))
            p.Tick(21)
            p.Won(60)
        End Using
    End Sub

    'typed answers: every query answered right until the game is won
    <Theory>
    <InlineData(G.THEELEMENTZ)> <InlineData(G.PHONOREVERSI)> <InlineData(G.AUDIOWORDS)>
    Public Sub TypedAnswersWin(ByVal g As G)
        Using p = Play.StartGame(g)
            While Not p.GetF("wonGame")
                If g = G.AUDIOWORDS Then
                    While p.Stuff(3) = 0 : p.Tick() : End While
                End If
                p.Answer(p.GetF("correctString"))
                p.Tick(15)
            End While
            p.Won(60)
        End Using
    End Sub

    'the clock runs out: oneSecondTimer's, or the per-tick one after a wrong answer that scores nothing
    <Theory>
    <InlineData(G.MASH2EGGS)> <InlineData(G.SCISSORS61)>
    <InlineData(G.THEELEMENTZ)> <InlineData(G.PHONOREVERSI)> <InlineData(G.AUDIOWORDS)> <InlineData(G.FINALFORTUNE)>
    Public Sub TimeOutLoses(ByVal g As G)
        Using p = Play.StartGame(g)
            If g = G.MASH2EGGS OrElse g = G.SCISSORS61 Then
                While p.GetF("timeLeft") > 0 : p.Second() : End While
            Else
                If g = G.FINALFORTUNE Then PickLetters(p)
                p.Answer("qqq")
                Assert.Equal(0, p.GetF("numCorrect"))
            End If
            p.Lost(500)
        End Using
    End Sub

    <Fact>
    Public Sub Scissors61SixtyOneWins()
        Using p = Play.StartGame(G.SCISSORS61)
            While Not p.GetF("wonGame")
                p.Tick(10)
                'press on an empty spot, then run the head over the blox one tick at a time
                Move(p, 400, 550, "MouseDown")
                For i = 1 To 20
                    Dim b As Rectangle = p.Pos(i)
                    If p.GetF("mDown") AndAlso p.GetF("posExists")(i) AndAlso p.GetF("posID")(i) <> 1000 AndAlso Not Scissor(p, b) Then
                        Move(p, b.X + b.Width \ 2, b.Y + b.Height \ 2, "MouseMove")
                        p.Tick()
                    End If
                Next
                Move(p, 400, 550, "MouseUp")
            End While
            p.Won(60)
        End Using
    End Sub

    'two blocks under the head in one tick that each reach 61: the game ends, and is counted, once
    <Fact>
    Public Sub Scissors61TwoHitsInOneTickEndTheGameOnce()
        Using p = Play.StartGame(G.SCISSORS61)
            Dim pos As Rectangle() = p.GetF("pos"), exists As Boolean() = p.GetF("posExists"), ids As Integer() = p.GetF("posID")
            For i = 1 To 20 : exists(i) = False : Next
            Move(p, 400, 300, "MouseDown")
            For i = 1 To 2
                pos(i) = pos(0) : exists(i) = True : ids(i) = 1
            Next
            p.SetF("numCorrect", 60)
            p.Tick()
            Assert.Equal(1, CType(p.GetF("attemptCount"), Integer())(G.SCISSORS61))
            p.Won(60)
        End Using
    End Sub

    Private Shared Sub Move(ByVal p As Play, ByVal x As Integer, ByVal y As Integer, ByVal handler As String)
        p.Mouse("MouseMove", New Point(x, y), MouseButtons.None)
        p.Mouse(handler, New Point(x, y))
    End Sub

    'would the head centred on this block also touch a scissor block
    Private Shared Function Scissor(ByVal p As Play, ByVal b As Rectangle) As Boolean
        Dim head As New Rectangle(b.X + b.Width \ 2 - 32, b.Y + b.Height \ 2 - 32, 64, 64)
        For i = 1 To 20
            If p.GetF("posExists")(i) AndAlso p.GetF("posID")(i) = 1000 AndAlso head.IntersectsWith(p.Pos(i)) Then Return True
        Next
        Return False
    End Function
End Class
