''' <summary>
''' Minigames 11 to 20, each started as a player starts it and played through the real handlers:
''' one test plays it to a win, one misses or loses it. Where a game is random, the test reads
''' what it set (the answer, the positions) as a player reads the screen.
''' </summary>
Public Class Games11To20Tests
    'the next frame shows a piece of the game's own at (x, y), over the picture initTemplate stamped
    Private Shared Sub Shows(ByVal p As Play, ByVal x As Integer, ByVal y As Integer)
        p.Tick()
        Assert.NotEqual(CType(p.GetF("BGBmp"), Bitmap).GetPixel(x, y), CType(p.GetF("Backbuffer"), Bitmap).GetPixel(x, y))
    End Sub

    'Space, count times, each once the intermission is over and the game shows what is wanted
    Private Shared Sub SpaceWhen(ByVal p As Play, ByVal count As Integer, ByVal wanted As Func(Of Boolean))
        For i As Integer = 1 To count
            p.TickWhile(Function() p.GetF("interm") > 0 OrElse Not wanted())
            p.Key(Keys.Space)
        Next
    End Sub

    'one tick with a key held down
    Private Shared Sub Hold(ByVal p As Play, ByVal k As Keys)
        p.Run("dalredor_KeyDown", p.Form, New KeyEventArgs(k))
        p.Tick()
        p.Run("dalredor_KeyUp", p.Form, New KeyEventArgs(k))
    End Sub

    Private Shared Sub Seconds(ByVal p As Play, ByVal count As Integer)
        For i As Integer = 1 To count
            p.Second()
            p.Tick()
        Next
    End Sub

    <Fact>
    Public Sub Q3ClickTheWayTheQubeWentToWin()
        Using p = Play.StartGame(Form1.game.Q3)
            Shows(p, p.Pos(5).X + 4, p.Pos(5).Y + 4)
            For round As Integer = 1 To p.GetF("required")
                p.TickWhile(Function() p.Stuff(0) > 0 OrElse p.GetF("interm") > 0)
                p.ClickOn(p.Pos(p.GetF("correctAns")))
                Assert.Equal(round, p.GetF("numCorrect"))
            Next
            p.TickWhile(Function() Not p.GetF("wonGame"), 20)
            p.Won(80)
        End Using
    End Sub

    <Fact>
    Public Sub Q3WrongWayLoses()
        Using p = Play.StartGame(Form1.game.Q3)
            p.TickWhile(Function() p.Stuff(0) > 0)
            p.ClickOn(p.Pos(p.GetF("correctAns") Mod 8 + 1))
            p.Lost()
        End Using
    End Sub

    <Fact>
    Public Sub InkeysTypeEachKeyAtTheTapToWin()
        Using p = Play.StartGame(Form1.game.INKEYS)
            Shows(p, p.Pos(20).X + 2, p.Pos(20).Y + 2)
            For i As Integer = 0 To p.GetF("required") - 1
                p.TickWhile(Function() p.GetF("interm") > 0)
                p.Type(Chr(p.Stuff(i)))
            Next
            p.Tick()
            p.Won(80)
        End Using
    End Sub

    <Fact>
    Public Sub InkeysWrongKeyIsIgnoredAndTimeRunsOut()
        Using p = Play.StartGame(Form1.game.INKEYS)
            p.TickWhile(Function() p.GetF("interm") > 0)
            p.Type(Chr(IIf(p.Stuff(0) = 65, 66, 65)))
            Assert.Equal(0, p.GetF("numCorrect"))
            p.TickUntil(Form1.mode.SELECTSCREEN, 400)
            p.Lost()
        End Using
    End Sub

    'a space, which the key roll (32 to 126) can pick, shows on its cap and is typed with the bar
    <Fact>
    Public Sub InkeysSpaceKeyIsShownAndTyped()
        Using p = Play.StartGame(Form1.game.INKEYS)
            CType(p.GetF("stuff"), Object())(0) = 32
            p.TickWhile(Function() p.GetF("interm") > 0)
            Dim cap As Rectangle = p.Pos(20), frame As Bitmap = p.GetF("Backbuffer")
            Assert.True(Enumerable.Range(cap.X + 3, cap.Width - 6).Any(Function(x) Enumerable.Range(cap.Y + 3, cap.Height - 6).Any(Function(y) frame.GetPixel(x, y).R < 100)))
            p.Type(" "c)
            Assert.Equal(1, p.GetF("numCorrect"))
        End Using
    End Sub

    <Fact>
    Public Sub NumberCrazeKeepBigNumbersToWin()
        Using p = Play.StartGame(Form1.game.NUMBERCRAZE)
            Shows(p, p.Pos(3).X + 4, p.Pos(3).Y + 4)
            SpaceWhen(p, 8, Function() p.GetF("yourAns") >= 60)
            p.Won(80)
        End Using
    End Sub

    <Fact>
    Public Sub NumberCrazeSmallNumbersLose()
        Using p = Play.StartGame(Form1.game.NUMBERCRAZE)
            SpaceWhen(p, 8, Function() p.GetF("yourAns") < 40)
            p.Lost()
        End Using
    End Sub

    <Fact>
    Public Sub OwnedDodgeTheBallsToWin()
        Using p = Play.StartGame(Form1.game.OWNED)
            Shows(p, p.Pos(0).X + 38, p.Pos(0).Y + 24)
            For t As Integer = 1 To 150
                Dim pos() As Rectangle = p.GetF("pos"), live() As Boolean = p.GetF("posExists")
                ' the nearest spot, in the player's 25 px steps, that no ball above him is over, on
                ' a way under no ball that is already low
                Dim under = Function(a As Integer, b As Integer, top As Integer) Enumerable.Range(1, 30).Any( _
                    Function(i) live(i) AndAlso pos(i).Bottom > top AndAlso pos(i).Top < pos(0).Bottom AndAlso pos(i).Right > a - 10 AndAlso pos(i).Left < b + 86)
                Dim spot As Integer = Enumerable.Range(0, 32).SelectMany(Function(d) {pos(0).X - 25 * d, pos(0).X + 25 * d}).Where( _
                    Function(x) x >= 0 AndAlso x <= 724 AndAlso Not under(x, x, 0) AndAlso Not under(Math.Min(x, pos(0).X), Math.Max(x, pos(0).X), pos(0).Top - 60)).DefaultIfEmpty(pos(0).X).First()
                Hold(p, IIf(spot < pos(0).X, Keys.Left, IIf(spot > pos(0).X, Keys.Right, Keys.None)))
                If t Mod 10 = 0 Then p.Second()
                If p.GetF("interm") > 0 Then Console.WriteLine("HIT t=" & t & " me=" & pos(0).ToString & " spot=" & spot & " balls=" & String.Join(";", Enumerable.Range(1, 30).Where(Function(i) live(i)).Select(Function(i) pos(i).ToString))) : Exit For
            Next
            Assert.Equal(0, p.GetF("interm"))
            p.Tick()
            p.Won(80)
        End Using
    End Sub

    <Fact>
    Public Sub OwnedHitByABallLoses()
        Using p = Play.StartGame(Form1.game.OWNED)
            p.Run("dalredor_KeyDown", p.Form, New KeyEventArgs(Keys.Up))
            For t As Integer = 1 To 600
                If p.GetF("interm") > 0 Then Exit For
                Dim pos() As Rectangle = p.GetF("pos"), live() As Boolean = p.GetF("posExists")
                Dim ball As Integer = Enumerable.Range(1, 30).Where(Function(i) live(i)).DefaultIfEmpty(0).First()
                Hold(p, IIf(pos(ball).X < pos(0).X, Keys.Left, Keys.Right))
            Next
            p.TickUntil(Form1.mode.SELECTSCREEN, 25)
            p.Lost()
        End Using
    End Sub

    'a tap launches with no power, so the object rises 49 px to y 391; a restart rolls a new square
    'until one reaches down there, then the tap is made under it
    <Fact>
    Public Sub VectorLandInTheSquareToWin()
        Using p = Play.StartGame(Form1.game.VECTOR)
            Shows(p, p.Pos(2).X + 4, p.Pos(2).Y + 4)
            For i As Integer = 1 To 40
                If p.Pos(2).Bottom > 391 Then Exit For
                p.Run("GameInit")
            Next
            Dim tree As Rectangle = p.Pos(2)
            p.TickWhile(Function() p.GetF("progress") < 10 OrElse Math.Abs(p.Pos(1).X + 32 - tree.X - tree.Width \ 2) > tree.Width \ 2 - 8)
            p.Click(400, 300)
            p.TickWhile(Function() Not p.GetF("wonGame"), 60)
            p.Won(80)
        End Using
    End Sub

    <Fact>
    Public Sub VectorMissEveryTryLoses()
        Using p = Play.StartGame(Form1.game.VECTOR)
            Dim tree As Rectangle = p.Pos(2)
            For i As Integer = 1 To 10
                p.TickWhile(Function() p.GetF("progress") < 10 OrElse (p.Pos(1).Right > tree.X AndAlso p.Pos(1).X < tree.Right))
                p.Click(400, 300)
                p.TickWhile(Function() p.GetF("interm") > 0 AndAlso p.Mode = Form1.mode.INGAME, 60)
            Next
            p.Lost()
        End Using
    End Sub

    Private Shared Sub AnswerVisages(ByVal p As Play, ByVal count As Integer)
        p.TickWhile(Function() p.Stuff(3) = 0)
        Dim box As TextBox = p.GetF("_TextBox1")
        box.Text = count.ToString
        p.Run("TextBox1_KeyDown", box, New KeyEventArgs(Keys.Enter))
    End Sub

    <Fact>
    Public Sub BrokenVisageCountTheBrokenFacesToWin()
        Using p = Play.StartGame(Form1.game.BROKENVISAGE)
            Shows(p, p.Pos(0).X + 128, p.Pos(0).Y + 40)
            AnswerVisages(p, p.GetF("correctAns"))
            p.TickWhile(Function() Not p.GetF("wonGame"), 30)
            p.Won(80)
        End Using
    End Sub

    <Fact>
    Public Sub BrokenVisageWrongCountLoses()
        Using p = Play.StartGame(Form1.game.BROKENVISAGE)
            AnswerVisages(p, p.GetF("correctAns") + 1)
            p.TickUntil(Form1.mode.SELECTSCREEN, 30)
            p.Lost()
        End Using
    End Sub

    <Fact>
    Public Sub SafeZoneClickJustLeftOfTheBlasterToWin()
        Using p = Play.StartGame(Form1.game.SAFEZONE)
            Shows(p, 10, 300)
            For t As Integer = 1 To 400
                If p.GetF("wonGame") Then Exit For
                If p.Pos(0).X > 0 Then p.Click(p.Pos(0).X - 1, 300)
                p.Tick()
            Next
            p.Won(80)
        End Using
    End Sub

    <Fact>
    Public Sub SafeZoneClickOnTheBlasterLoses()
        Using p = Play.StartGame(Form1.game.SAFEZONE)
            p.Click(p.Pos(0).X + 10, 300)
            Assert.True(p.GetF("yourAns") < 0)
            p.TickUntil(Form1.mode.SELECTSCREEN, 400)
            p.Lost()
        End Using
    End Sub

    'full charge, fired just after the zines jump so they hold still in flight, from under the
    'first zine left (the launcher sits 80 px left of the mouse, its shot 27 px left)
    <Fact>
    Public Sub Burn3ZinesBurnAllThreeToWin()
        Using p = Play.StartGame(Form1.game.BURN3ZINES)
            Shows(p, p.Pos(0).X + 58, p.Pos(0).Y + 100)
            For shot As Integer = 1 To 40
                If p.GetF("wonGame") Then Exit For
                p.Mouse("MouseDown", New Point(400, 500))
                p.TickWhile(Function() p.Stuff(2) < p.Stuff(4) OrElse p.Stuff(0) < 10)
                Dim live() As Boolean = p.GetF("posExists")
                Dim zine As Rectangle = p.Pos(Enumerable.Range(0, 3).First(Function(i) live(i)))
                Dim x As Integer = zine.X + zine.Width \ 2 + 27
                p.Mouse("MouseMove", New Point(x, 500), MouseButtons.None)
                p.Mouse("MouseUp", New Point(x, 500))
                p.Tick()
                ' the shot speeds up by its charge each tick: 3 * 20 + 1, then 20 more
                Assert.Equal(81, CType(p.GetF("posVelY"), Integer())(3))
                p.TickWhile(Function() p.GetF("interm") > 0 AndAlso Not p.GetF("wonGame"), 20)
            Next
            p.Won(80)
        End Using
    End Sub

    <Fact>
    Public Sub Burn3ZinesTimeRunsOutLoses()
        Using p = Play.StartGame(Form1.game.BURN3ZINES)
            Seconds(p, 45)
            p.Tick()
            p.Lost()
        End Using
    End Sub

    'a card fully on screen whose value is (or is not) called, and a point on it that is on no
    'other card; -1 when there is none this tick
    Private Shared Function CardSpot(ByVal p As Play, ByVal called As Boolean) As Point
        Dim pos() As Rectangle = p.GetF("pos"), live() As Boolean = p.GetF("posExists"), id() As Integer = p.GetF("posID")
        For Each i As Integer In Enumerable.Range(0, 51).Where(Function(k) live(k) AndAlso pos(k).Y >= 0 AndAlso pos(k).Bottom < 600 AndAlso (p.Stuff(id(k)) = 1) = called)
            For Each pt As Point In {New Point(4, 4), New Point(26, 36), New Point(48, 68), New Point(48, 4), New Point(4, 68)}
                Dim spot As New Point(pos(i).X + pt.X, pos(i).Y + pt.Y)
                If Not Enumerable.Range(0, 51).Any(Function(k) k <> i AndAlso live(k) AndAlso pos(k).Contains(spot)) Then Return spot
            Next
        Next
        Return New Point(-1, -1)
    End Function

    <Fact>
    Public Sub Mo2ClickCalledCardsToWin()
        Using p = Play.StartGame(Form1.game.MO2)
            Shows(p, p.Pos(101).X + 10, p.Pos(101).Y - 28)
            For t As Integer = 1 To 3000
                If p.GetF("wonGame") Then Exit For
                Dim spot As Point = CardSpot(p, True)
                If spot.X >= 0 Then p.Click(spot.X, spot.Y)
                p.Tick()
            Next
            p.Won(80)
        End Using
    End Sub

    <Fact>
    Public Sub Mo2UncalledCardCostsAndTimeRunsOut()
        Using p = Play.StartGame(Form1.game.MO2)
            p.TickWhile(Function() CardSpot(p, False).X < 0)
            Dim spot As Point = CardSpot(p, False)
            p.Click(spot.X, spot.Y)
            Assert.True(p.GetF("correctAns") < 0)
            Seconds(p, 55)
            p.Tick()
            p.Lost()
        End Using
    End Sub

    'all three dice inside the box, and the three of them either scoring (a pair or better, not
    '1-1-1) or not (all different, not 4-5-6)
    Private Shared Function DiceShow(ByVal p As Play, ByVal scoring As Boolean) As Boolean
        Dim d() As Integer = {p.Stuff(0), p.Stuff(1), p.Stuff(2)}
        If Not Enumerable.Range(0, 3).All(Function(i) p.Pos(4).Contains(p.Pos(i))) Then Return False
        If scoring Then Return d.Distinct().Count() < 3 AndAlso d.Sum() > 3
        Return d.Distinct().Count() = 3 AndAlso d.Sum() <> 15
    End Function

    <Fact>
    Public Sub DiceGameStopOnPairsToWin()
        Using p = Play.StartGame(Form1.game.DICEGAME)
            Shows(p, p.Pos(4).X, p.Pos(4).Y + 100)
            SpaceWhen(p, 5, Function() DiceShow(p, True))
            p.TickWhile(Function() Not p.GetF("wonGame"), 30)
            p.Won(80)
        End Using
    End Sub

    <Fact>
    Public Sub DiceGameNoScoreLoses()
        Using p = Play.StartGame(Form1.game.DICEGAME)
            SpaceWhen(p, 5, Function() DiceShow(p, False))
            p.TickUntil(Form1.mode.SELECTSCREEN, 30)
            p.Lost()
        End Using
    End Sub
End Class
