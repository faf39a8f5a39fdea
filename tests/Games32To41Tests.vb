''' <summary>
''' Minigames 32 to 41, each started as a player starts it and played through the real handlers
''' to a win, and where the game can be missed or lost, to that too.
''' </summary>
Public Class Games32To41Tests

    'new game in slot 0, then the game's tile, its instructions and its title; a save far enough
    'on (act 7, beaten echelon times) so that the tile is open and the echelon is the one asked for
    Friend Shared Function Start(ByVal g As Form1.game, Optional ByVal echelon As Integer = 0) As Play
        Dim p As New Play
        p.Key(Keys.Space) : p.Tick() : p.Key(Keys.Space)
        p.TickUntil(Form1.mode.LOADGAME)
        Dim slot As Rectangle = p.GetF("pos")(100)
        p.Click(slot.X + 4, slot.Y + 4)
        Assert.Equal(Form1.mode.SELECTSCREEN, p.Mode)
        p.SetF("act", 7) : p.GetF("beat")(g) = echelon
        p.Run("Clock2ary_Tick", Nothing, EventArgs.Empty) 'the blink cycle, left at 4 by the title's fade, back in 0..3
        p.Click(112 + (g Mod 9) * 64 + 32, (g \ 9) * 64 + 32)
        p.TickUntil(Form1.mode.GAMEINST)
        p.Key(Keys.Space)
        Assert.Equal(Form1.mode.GAMETITLE, p.Mode)
        For i As Integer = 1 To 100
            If p.GetF("pressSpace2Play") Then Exit For
            p.Tick()
        Next
        p.Key(Keys.Space)
        Assert.Equal(Form1.mode.INGAME, p.Mode)
        Assert.Equal(echelon, p.GetF("currentEchelon"))
        Return p
    End Function

    'the win screen pays and leaves for the select screen
    Private Shared Sub Won(ByVal p As Play)
        Assert.True(p.GetF("wonGame"))
        Dim money As Integer = p.GetF("money")
        p.TickUntil(Form1.mode.SELECTSCREEN, 100)
        Assert.True(p.GetF("money") > money)
    End Sub

    Private Shared Sub Lost(ByVal p As Play)
        Assert.Equal(Form1.mode.SELECTSCREEN, p.Mode)
        Assert.False(p.GetF("wonGame"))
    End Sub

    'plays game g to a win and then to a loss, a turn at a time, until each game ends
    Private Shared Sub PlayBothWays(ByVal g As Form1.game, ByVal turn As Action(Of Play, Boolean))
        For Each play As Boolean In {True, False}
            Using p = Start(g)
                Do While p.Mode = Form1.mode.INGAME AndAlso Not p.GetF("wonGame")
                    turn(p, play)
                Loop
                If play Then Won(p) Else Lost(p)
            End Using
        Next
    End Sub

    Private Shared Function Stuff(ByVal p As Play, ByVal i As Integer) As Integer
        Return CInt(p.GetF("stuff")(i))
    End Function

    Private Shared Function Pos(ByVal p As Play, ByVal i As Integer) As Rectangle
        Return p.GetF("pos")(i)
    End Function

    Private Shared Sub ClickIn(ByVal p As Play, ByVal r As Rectangle, Optional ByVal button As MouseButtons = MouseButtons.Left)
        p.Click(r.X + r.Width \ 2, r.Y + r.Height \ 2, button)
    End Sub

    'ticks until the check holds, at most limit of them
    Private Shared Sub TickTill(ByVal p As Play, ByVal check As Func(Of Boolean), Optional ByVal limit As Integer = 400)
        For i As Integer = 1 To limit
            If check() Then Return
            p.Tick()
        Next
        Assert.True(check())
    End Sub

    <Fact>
    Public Sub Side2SideWinsOnTheBeat()
        Using p = Start(Form1.game.SIDE2SIDE)
            Do Until p.GetF("wonGame")
                TickTill(p, Function() Stuff(p, 5) <> 1)
                TickTill(p, Function() Stuff(p, 5) = 1)
                ClickIn(p, Pos(p, 0))
            Loop
            Won(p)
        End Using
    End Sub

    <Fact>
    Public Sub Side2SideLosesOffTheBeat()
        Using p = Start(Form1.game.SIDE2SIDE)
            TickTill(p, Function() Stuff(p, 5) = 2)
            ClickIn(p, Pos(p, 0))
            Lost(p)
        End Using
    End Sub

    'the real pointer, which the game polls, at (x, y) as the game reckons it from the form's corner
    Private Shared Sub Pointer(ByVal p As Play, ByVal x As Integer, ByVal y As Integer)
        Cursor.Position = New Point(p.Form.Left + x, p.Form.Top + 20 + y)
    End Sub

    <Fact>
    Public Sub FallingBloxWinsDodgingTheBlocks()
        Using p = Start(Form1.game.FALLINGBLOX)
            Do Until p.GetF("wonGame")
                ' the pointer waits on a spot that no block covers
                Dim spot As Point
                Do
                    spot = New Point(Rnd() * 790 + 5, Rnd() * 560 + 5)
                Loop While Enumerable.Range(0, Stuff(p, 2) + 1).Any(Function(i) Pos(p, i).Contains(spot))
                Pointer(p, spot.X, spot.Y)
                TickTill(p, Function() Stuff(p, 3) = 0 OrElse p.GetF("wonGame"), 60)
                TickTill(p, Function() Stuff(p, 3) <> 0 OrElse p.GetF("wonGame"), 60)
            Loop
            Won(p)
        End Using
    End Sub

    <Fact>
    Public Sub FallingBloxLosesUnderABlackBlock()
        Using p = Start(Form1.game.FALLINGBLOX)
            Pointer(p, Pos(p, 0).X + 8, Pos(p, 0).Y + 8)
            TickTill(p, Function() p.Mode = Form1.mode.SELECTSCREEN, 60)
            Assert.Equal(5, Stuff(p, 3))
            Lost(p)
        End Using
    End Sub

    'MO1: a card near the target pays when "Near" shows (numCorrect 0), a card far from it when "Far"
    Private Shared Function Mo1Pick(ByVal p As Play) As Integer
        Dim best As Integer = -1, bestD As Integer
        For i As Integer = 0 To 4
            Dim d As Integer = Math.Abs(Stuff(p, i) - Stuff(p, 11))
            d = Math.Min(d, 13 - d) * IIf(p.GetF("numCorrect") = 0, -1, 1)
            If Stuff(p, i) > 0 AndAlso (best < 0 OrElse d > bestD) Then best = i : bestD = d
        Next
        Return best
    End Function

    <Fact>
    Public Sub Mo1WinsOnHappinessAndLosesWithout()
        PlayBothWays(Form1.game.MO1, Sub(p, play)
            If play AndAlso Mo1Pick(p) >= 0 Then ClickIn(p, Pos(p, Mo1Pick(p)))
            p.Tick(4)
            p.Run("oneSecondTimer_Tick", Nothing, EventArgs.Empty)
        End Sub)
    End Sub

    <Fact>
    Public Sub Match22WinsPairByPair()
        Using p = Start(Form1.game.MATCH22)
            For i As Integer = 0 To 21
                ' with the tiles before it gone, each tile is the top one under its middle
                ClickIn(p, Pos(p, i))
                ClickIn(p, Pos(p, i + 22))
                p.Tick()
            Next
            Won(p)
        End Using
    End Sub

    <Fact>
    Public Sub Match22WrongTwinCostsTimeThenTimeRunsOut()
        Using p = Start(Form1.game.MATCH22)
            ClickIn(p, Pos(p, 0))
            Dim wrong As Rectangle = Enumerable.Range(23, 21).Select(Function(i) Pos(p, i)).First(Function(r) Not Pos(p, 22).Contains(r.X + r.Width \ 2, r.Y + r.Height \ 2))
            Dim time As Integer = p.GetF("timeLeft")
            ClickIn(p, wrong)
            Assert.Equal(time - 10, p.GetF("timeLeft"))
            Assert.True(p.GetF("posExists")(0))
            Do While p.Mode = Form1.mode.INGAME
                p.Run("oneSecondTimer_Tick", Nothing, EventArgs.Empty)
                p.Tick()
            Loop
            Lost(p)
        End Using
    End Sub

    <Fact>
    Public Sub WhereItsAtWinsFindingEachObject()
        Using p = Start(Form1.game.WHEREITSAT)
            Do Until p.GetF("wonGame")
                ClickIn(p, Pos(p, p.GetF("correctAns")))
                TickTill(p, Function() p.GetF("interm") = 0 OrElse p.GetF("wonGame"), 20)
            Loop
            Won(p)
        End Using
    End Sub

    <Fact>
    Public Sub WhereItsAtLosesOnAWrongObject()
        Using p = Start(Form1.game.WHEREITSAT)
            ClickIn(p, Pos(p, (p.GetF("correctAns") + 1) Mod Stuff(p, 0)))
            TickTill(p, Function() p.Mode = Form1.mode.SELECTSCREEN, 20)
            Lost(p)
        End Using
    End Sub

    'the total of the 105 distances Space would measure now
    Private Shared Function PenSpread(ByVal p As Play) As Integer
        For i As Integer = 0 To 13
            For j As Integer = i + 1 To 14
                PenSpread += p.Run("dist", Pos(p, i).X + 16, Pos(p, j).X + 16, Pos(p, i).Y, Pos(p, j).Y)
            Next
        Next
    End Function

    <Fact>
    Public Sub Pen15ClubWinsWideAndLosesNarrow()
        For Each echelon As Integer In {0, 9}
            Using p = Start(Form1.game.THEPEN15CLUB, echelon)
                Dim required As Integer = p.GetF("required")
                TickTill(p, Function() (PenSpread(p) >= required) = (echelon = 0), 200)
                p.Key(Keys.Space)
                If echelon = 0 Then
                    TickTill(p, Function() p.GetF("wonGame"), 20)
                    Won(p)
                Else
                    TickTill(p, Function() p.Mode = Form1.mode.SELECTSCREEN, 20)
                    Lost(p)
                End If
            End Using
        Next
    End Sub

    <Fact>
    Public Sub SimonSezWinsObeyingAndLosesIdle()
        PlayBothWays(Form1.game.SIMONSEZ, Sub(p, play)
            ' below echelon 2 every command counts: 1 is any click, 2 a left one, 3 a right one
            If play Then ClickIn(p, New Rectangle(400, 300, 1, 1), IIf(p.GetF("correctAns") = 3, MouseButtons.Right, MouseButtons.Left))
            TickTill(p, Function() p.GetF("interm") > 0, 200)
            TickTill(p, Function() p.GetF("interm") = 0, 30)
        End Sub)
    End Sub

    <Fact>
    Public Sub SimonSezTakesOnlyADoubleRightClickForATwoClick()
        ' commands 4 ("2-click") and 6 ("2-right-click") come from echelon 2; a game that ends
        ' before one comes up is started again
        Do
            Using p = Start(Form1.game.SIMONSEZ, 2)
                TickTill(p, Function() p.Mode <> Form1.mode.INGAME OrElse (p.GetF("interm") = 0 AndAlso p.GetF("correctAns") Mod 2 = 0 AndAlso p.GetF("correctAns") >= 4), 3000)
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
            TickTill(p, Function() Stuff(p, 6) = 1)
            ClickIn(p, Pos(p, (p.GetF("correctAns") + IIf(play, 0, 1)) Mod 3))
            TickTill(p, Function() p.GetF("interm") > 0)
            TickTill(p, Function() p.GetF("interm") = 0)
        End Sub)
    End Sub

    <Fact>
    Public Sub EieioWinsOnTheRightBoxAndLosesOnAWrongOne()
        Dim arrows() As Keys = {Keys.Up, Keys.Right, Keys.Down, Keys.Left}
        For Each play As Boolean In {True, False}
            Using p = Start(Form1.game.EIEIO)
                ' below echelon 4 the answer is box 1, 3, 5 or 7: north, east, south or west
                Dim k As Keys = arrows(((p.GetF("correctAns") \ 2) + IIf(play, 0, 1)) Mod 4)
                p.Run("dalredor_KeyDown", p.Form, New KeyEventArgs(k))
                TickTill(p, Function() p.GetF("interm") > 0 OrElse p.Mode <> Form1.mode.INGAME, 30)
                p.Run("dalredor_KeyUp", p.Form, New KeyEventArgs(k))
                If play Then
                    TickTill(p, Function() p.GetF("wonGame"), 30)
                    Won(p)
                Else
                    Lost(p)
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
        Using p = Start(Form1.game.SWATMAN)
            For i As Integer = 1 To 22
                p.Click(400, 300)
            Next
            Lost(p)
        End Using
        Using p = Start(Form1.game.SWATMAN)
            Do Until p.GetF("wonGame")
                p.Tick(10)
                p.Run("oneSecondTimer_Tick", Nothing, EventArgs.Empty)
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
            Won(p)
        End Using
    End Sub

End Class
