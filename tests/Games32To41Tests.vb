''' <summary>
''' Minigames 32 to 41, each started as a player starts it and played through the real handlers
''' to a win, and where the game can be missed or lost, to that too.
''' </summary>
Public Class Games32To41Tests

    'plays game g to a win and then to a loss, a turn at a time, until each game ends
    Private Shared Sub PlayBothWays(ByVal g As Form1.game, ByVal turn As Action(Of Play, Boolean))
        For Each toWin As Boolean In {True, False}
            Using p = Play.StartGame(g)
                Do While p.Mode = Form1.mode.INGAME AndAlso Not p.GetF("wonGame")
                    turn(p, toWin)
                Loop
                If toWin Then p.Won() Else p.Lost()
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Side2SideWinsOnTheBeat()
        Using p = Play.StartGame(Form1.game.SIDE2SIDE)
            Do Until p.GetF("wonGame")
                p.TickWhile(Function() p.Stuff(5) = 1)
                p.TickWhile(Function() p.Stuff(5) <> 1)
                p.ClickOn(p.Pos(0))
            Loop
            p.Won()
        End Using
    End Sub

    <Fact>
    Public Sub Side2SideLosesOffTheBeat()
        Using p = Play.StartGame(Form1.game.SIDE2SIDE)
            p.TickWhile(Function() p.Stuff(5) <> 2)
            p.ClickOn(p.Pos(0))
            p.Lost()
        End Using
    End Sub

    'the real pointer, which the game polls, at (x, y) as the game reckons it from the form's corner
    Private Shared Sub Pointer(ByVal p As Play, ByVal x As Integer, ByVal y As Integer)
        Cursor.Position = New Point(p.Form.Left + x, p.Form.Top + 20 + y)
    End Sub

    <Fact>
    Public Sub FallingBloxWinsDodgingTheBlocks()
        Using p = Play.StartGame(Form1.game.FALLINGBLOX)
            Do Until p.GetF("wonGame")
                ' the pointer waits on a spot that no block covers
                Dim spot As Point
                Do
                    spot = New Point(Rnd() * 790 + 5, Rnd() * 560 + 5)
                Loop While Enumerable.Range(0, p.Stuff(2) + 1).Any(Function(i) p.Pos(i).Contains(spot))
                Pointer(p, spot.X, spot.Y)
                p.TickWhile(Function() Not (p.Stuff(3) = 0 OrElse p.GetF("wonGame")), 60)
                p.TickWhile(Function() Not (p.Stuff(3) <> 0 OrElse p.GetF("wonGame")), 60)
            Loop
            p.Won()
        End Using
    End Sub

    <Fact>
    Public Sub FallingBloxLosesUnderABlackBlock()
        Using p = Play.StartGame(Form1.game.FALLINGBLOX)
            Pointer(p, p.Pos(0).X + 8, p.Pos(0).Y + 8)
            p.TickUntil(Form1.mode.SELECTSCREEN, 60)
            Assert.Equal(5, p.Stuff(3))
            p.Lost()
        End Using
    End Sub

    'MO1: a card near the target pays when "Near" shows (numCorrect 0), a card far from it when "Far"
    Private Shared Function Mo1Pick(ByVal p As Play) As Integer
        Dim best As Integer = -1, bestD As Integer
        For i As Integer = 0 To 4
            Dim d As Integer = Math.Abs(p.Stuff(i) - p.Stuff(11))
            d = Math.Min(d, 13 - d) * IIf(p.GetF("numCorrect") = 0, -1, 1)
            If p.Stuff(i) > 0 AndAlso (best < 0 OrElse d > bestD) Then best = i : bestD = d
        Next
        Return best
    End Function

    <Fact>
    Public Sub Mo1WinsOnHappinessAndLosesWithout()
        PlayBothWays(Form1.game.MO1, Sub(p, play)
            If play AndAlso Mo1Pick(p) >= 0 Then p.ClickOn(p.Pos(Mo1Pick(p)))
            p.Tick(4)
            p.Second()
        End Sub)
    End Sub

    <Fact>
    Public Sub Match22WinsPairByPair()
        Using p = Play.StartGame(Form1.game.MATCH22)
            For i As Integer = 0 To 21
                ' with the tiles before it gone, each tile is the top one under its middle
                p.ClickOn(p.Pos(i))
                p.ClickOn(p.Pos(i + 22))
                p.Tick()
            Next
            p.Won()
        End Using
    End Sub

    <Fact>
    Public Sub Match22WrongTwinCostsTimeThenTimeRunsOut()
        Using p = Play.StartGame(Form1.game.MATCH22)
            p.ClickOn(p.Pos(0))
            Dim wrong As Rectangle = Enumerable.Range(23, 21).Select(Function(i) p.Pos(i)).First(Function(r) Not p.Pos(22).Contains(r.X + r.Width \ 2, r.Y + r.Height \ 2))
            Dim time As Integer = p.GetF("timeLeft")
            p.ClickOn(wrong)
            Assert.Equal(time - 10, p.GetF("timeLeft"))
            Assert.True(p.GetF("posExists")(0))
            Do While p.Mode = Form1.mode.INGAME
                p.Second()
                p.Tick()
            Loop
            p.Lost()
        End Using
    End Sub

    <Fact>
    Public Sub WhereItsAtWinsFindingEachObject()
        Using p = Play.StartGame(Form1.game.WHEREITSAT)
            Do Until p.GetF("wonGame")
                p.ClickOn(p.Pos(p.GetF("correctAns")))
                p.TickWhile(Function() Not (p.GetF("interm") = 0 OrElse p.GetF("wonGame")), 20)
            Loop
            p.Won()
        End Using
    End Sub

    <Fact>
    Public Sub WhereItsAtLosesOnAWrongObject()
        Using p = Play.StartGame(Form1.game.WHEREITSAT)
            p.ClickOn(p.Pos((p.GetF("correctAns") + 1) Mod p.Stuff(0)))
            p.TickUntil(Form1.mode.SELECTSCREEN, 20)
            p.Lost()
        End Using
    End Sub

    'the total of the 105 distances Space would measure now
    Private Shared Function PenSpread(ByVal p As Play) As Integer
        For i As Integer = 0 To 13
            For j As Integer = i + 1 To 14
                PenSpread += p.Run("dist", p.Pos(i).X + 16, p.Pos(j).X + 16, p.Pos(i).Y, p.Pos(j).Y)
            Next
        Next
    End Function

    <Fact>
    Public Sub Pen15ClubWinsWideAndLosesNarrow()
        For Each echelon As Integer In {0, 9}
            Using p = Play.StartGame(Form1.game.THEPEN15CLUB, echelon)
                Dim required As Integer = p.GetF("required")
                p.TickWhile(Function() Not ((PenSpread(p) >= required) = (echelon = 0)), 200)
                p.Key(Keys.Space)
                If echelon = 0 Then
                    p.TickWhile(Function() Not p.GetF("wonGame"), 20)
                    p.Won()
                Else
                    p.TickUntil(Form1.mode.SELECTSCREEN, 20)
                    p.Lost()
                End If
            End Using
        Next
    End Sub

    <Fact>
    Public Sub SimonSezWinsObeyingAndLosesIdle()
        PlayBothWays(Form1.game.SIMONSEZ, Sub(p, play)
            ' below echelon 2 every command counts: 1 is any click, 2 a left one, 3 a right one
            If play Then p.ClickOn(New Rectangle(400, 300, 1, 1), IIf(p.GetF("correctAns") = 3, MouseButtons.Right, MouseButtons.Left))
            p.TickWhile(Function() Not (p.GetF("interm") > 0), 200)
            p.TickWhile(Function() p.GetF("interm") <> 0, 30)
        End Sub)
    End Sub

    <Fact>
    Public Sub SimonSezTakesOnlyADoubleRightClickForATwoClick()
        ' commands 4 ("2-click") and 6 ("2-right-click") come from echelon 2; a game that ends
        ' before one comes up is started again
        Do
            Using p = Play.StartGame(Form1.game.SIMONSEZ, 2)
                p.TickWhile(Function() Not (p.Mode <> Form1.mode.INGAME OrElse (p.GetF("interm") = 0 AndAlso p.GetF("correctAns") Mod 2 = 0 AndAlso p.GetF("correctAns") >= 4)), 3000)
                If p.Mode = Form1.mode.INGAME Then
                    p.Click(400, 300, MouseButtons.Right)
                    Assert.Equal(0, p.GetF("interm"))
                    p.Run("dalredor_MouseDown", p.Form, New MouseEventArgs(MouseButtons.Right, 2, 400, 300, 0))
                    Assert.Equal(1, p.GetF("interm"))
                    Return
                End If
            End Using
        Loop
    End Sub

    <Fact>
    Public Sub RpsWinsOnTheTellAndLosesAgainstIt()
        PlayBothWays(Form1.game.RPS, Sub(p, play)
            ' the tell shows the CPU's move; (cpu Mod 3) is the button that beats it
            p.TickWhile(Function() p.Stuff(6) <> 1)
            p.ClickOn(p.Pos((p.GetF("correctAns") + IIf(play, 0, 1)) Mod 3))
            p.TickWhile(Function() Not (p.GetF("interm") > 0))
            p.TickWhile(Function() p.GetF("interm") <> 0)
        End Sub)
    End Sub

    <Fact>
    Public Sub EieioWinsOnTheRightBoxAndLosesOnAWrongOne()
        Dim arrows() As Keys = {Keys.Up, Keys.Right, Keys.Down, Keys.Left}
        For Each toWin As Boolean In {True, False}
            Using p = Play.StartGame(Form1.game.EIEIO)
                ' below echelon 4 the answer is box 1, 3, 5 or 7: north, east, south or west
                Dim k As Keys = arrows(((p.GetF("correctAns") \ 2) + IIf(toWin, 0, 1)) Mod 4)
                p.Run("dalredor_KeyDown", p.Form, New KeyEventArgs(k))
                p.TickWhile(Function() Not (p.GetF("interm") > 0 OrElse p.Mode <> Form1.mode.INGAME), 30)
                p.Run("dalredor_KeyUp", p.Form, New KeyEventArgs(k))
                If toWin Then
                    p.TickWhile(Function() Not p.GetF("wonGame"), 30)
                    p.Won()
                Else
                    p.Lost()
                End If
            End Using
        Next
    End Sub

    'SWATMAN: the points a swat with the swatter's corner at (x, y) would make, as the handler counts them
    Private Shared Function SwatPoints(ByVal p As Play, ByVal x As Integer, ByVal y As Integer) As Integer
        Dim targets() As Rectangle = p.GetF("pos"), alive() As Boolean = p.GetF("posExists"), n As Integer = 0
        For i As Integer = 1 To p.GetF("maxAtOnce")
            If alive(i) AndAlso New Rectangle(x, y, 64, 64).IntersectsWith(targets(i)) Then n += 1 : SwatPoints += targets(i).Width * n
        Next
    End Function

    <Fact>
    Public Sub SwatmanWinsOnCombosAndLosesSwattingAir()
        Using p = Play.StartGame(Form1.game.SWATMAN)
            For i As Integer = 1 To 22
                p.Click(400, 300)
            Next
            p.Lost()
        End Using
        Using p = Play.StartGame(Form1.game.SWATMAN)
            Do Until p.GetF("wonGame")
                p.Tick(10)
                p.Second()
                ' after half a minute, swat where the most points are until the score is reached
                Do While p.GetF("timeLeft") <= 300 AndAlso p.GetF("yourAns") < p.GetF("required") AndAlso p.GetF("numCorrect") > 0
                    Dim best As Point, most As Integer = 0
                    For x As Integer = -32 To 768 Step 16
                        For y As Integer = -32 To 568 Step 16
                            If SwatPoints(p, x, y) > most Then most = SwatPoints(p, x, y) : best = New Point(x, y)
                        Next
                    Next
                    If most < 36 AndAlso p.GetF("timeLeft") > 100 Then Exit Do
                    p.Click(best.X + 32, best.Y + 32)
                Loop
            Loop
            p.Won()
        End Using
    End Sub

End Class
