''' <summary>
''' Minigames 42 to 52, each started as a player starts it (title, unsaved new game, select tile,
''' instructions, title screen) and played through the form's own handlers and ticks.
''' </summary>
Public Class Games42To52Tests
    ''' <summary>
    ''' Centre of a rectangle by integer halving, so odd sizes round down: Rectangle(10, 20, 31, 40)
    ''' gives (25, 40).
    ''' </summary>
    Private Shared Function Mid(ByVal r As Rectangle) As Point
        Return New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2)
    End Function

    'what the player must hit or watch is painted over the background
    <Theory>
    <InlineData(Form1.game.SLOTS, 8)>
    <InlineData(Form1.game.DISHOUT, 0)>
    <InlineData(Form1.game.COLD2, 0)>
    <InlineData(Form1.game.SOUPEY, 0)>
    <InlineData(Form1.game.ZPICTURE, 10)>
    <InlineData(Form1.game.PICTOWORDS, 0)>
    <InlineData(Form1.game.NUKELELE, 0)>
    <InlineData(Form1.game.SQUAREZIA, 0)>
    Public Sub PaintsWhatThePlayerHits(ByVal g As Form1.game, ByVal i As Integer)
        Using p = Play.StartGame(g)
            ' One tick so the form has painted a frame into the back buffer before the two bitmaps
            ' are compared.
            p.Tick()
            ' Each row's i names the rectangle of the thing drawn over the background, such as 8
            ' for Slots, the same one the Slots test clicks.
            Dim c As Point = Mid(p.Pos(i))
            Assert.NotEqual(CType(p.GetF("BGBmp"), Bitmap).GetPixel(c.X, c.Y), CType(p.GetF("Backbuffer"), Bitmap).GetPixel(c.X, c.Y))
        End Using
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub XL2ClickTheLargest(ByVal right As Boolean)
        Using p = Play.StartGame(Form1.game.XL2)
            ' Right answer: the centre of the rectangle at index correctAns.
            Dim target As Rectangle = p.Pos(p.GetF("correctAns"))
            Dim at As Point = Mid(target)
            If Not right Then
                ' Wrong answer: the top-left corner of the first of the numCorrect rectangles
                ' whose corner lies outside the target.
                For i As Integer = 0 To p.GetF("numCorrect") - 1
                    If Not target.Contains(p.Pos(i).Location) Then at = p.Pos(i).Location : Exit For
                Next
            End If
            p.Click(at.X, at.Y)
            p.Ends(right)
        End Using
    End Sub

    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    Public Sub P4CountTheLetters(ByVal missBy As Integer)
        Using p = Play.StartGame(Form1.game.P4)
            ' Ticks until the watch phase's timeLeft reaches zero, so the answer is given only
            ' after the watching ends.
            While p.GetF("timeLeft") > 0
                p.Tick()
            End While
            ' With missBy 1 the guess is off by required + 1, which the test expects to lose:
            ' correctAns 12 and required 2 give 15.
            p.Answer(p.GetF("correctAns") + missBy * (p.GetF("required") + 1))
            p.Ends(missBy = 0)
        End Using
    End Sub

    <Fact>
    Public Sub P4PauseInTheWatchPhaseKeepsTheAnswerBoxShut()
        Using p = Play.StartGame(Form1.game.P4)
            ' Two Escapes pause and then resume; the assertions check that the game is back in
            ' INGAME and that resuming did not show the answer box early.
            p.Key(Keys.Escape)
            p.Key(Keys.Escape)
            Assert.Equal(Form1.mode.INGAME, p.Mode)
            Assert.False(p.Form.Controls("TextBox1").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SlotsPullTheLeverUntilTheSpinsRunOut()
        Using p = Play.StartGame(Form1.game.SLOTS)
            While p.Mode = Form1.mode.INGAME AndAlso Not p.GetF("wonGame")
                ' Pos(8) is clicked for each spin, and 36 ticks let the spin play out before the
                ' loop checks for a win or a return to the menu.
                p.ClickOn(p.Pos(8))
                p.Tick(36)
            End While
            'at echelon 0 all ten spins miss only about once in a million games
            p.Ends(True)
        End Using
    End Sub

    <Fact>
    Public Sub DishOutKnockOutTheTarget()
        Using p = Play.StartGame(Form1.game.DISHOUT)
            For i As Integer = 1 To 2000
                If p.GetF("wonGame") Then Exit For
                p.Tick()
                For j As Integer = 1 To 20
                    ' Rechecked for every j, so once a drag starts an intermission, no further
                    ' drags are made in that tick.
                    If p.GetF("posExists")(j) AndAlso p.GetF("interm") = 0 Then
                        ' Each live piece 1 to 20 is dragged from its centre onto the centre of
                        ' Pos(0).
                        p.Mouse("MouseDown", Mid(p.Pos(j)))
                        p.Mouse("MouseMove", Mid(p.Pos(0)))
                        p.Mouse("MouseUp", Mid(p.Pos(0)))
                    End If
                Next
            Next
            p.Ends(True)
        End Using
    End Sub

    <Theory>
    <InlineData(Form1.game.DISHOUT)>
    <InlineData(Form1.game.COLD2)>
    <InlineData(Form1.game.SOUPEY)>
    Public Sub OutOfTimeLoses(ByVal g As Form1.game)
        Using p = Play.StartGame(g)
            While p.GetF("timeLeft") > 0
                ' Whole seconds only, with no ticks or input, until the clock runs out.
                p.Second()
            End While
            p.Ends(False)
        End Using
    End Sub

    'walks the skull so one nose sits on one block, for two blocks, and keeps it there until it breaks
    <Fact>
    Public Sub Cold2BreakTheBlocksWithTheNoses()
        For tries As Integer = 1 To 10
            Using p = Play.StartGame(Form1.game.COLD2)
                Dim broken As Integer = 0
                Do
                    ' Searches 25-px grid offsets of the player, Pos(0), within x 0 to 724 and y 0
                    ' to 480, for the first that lays a nose Pos(1..s(0)) over a block
                    ' Pos(11..10+s(1)) still marked by posID > 0; player.X 100 gives mx from -4 to
                    ' 24.
                    Dim s As Object() = p.GetF("stuff"), player As Rectangle = p.Pos(0), move As Point, found As Boolean = False
                    For i As Integer = 1 To s(0)
                        For j As Integer = 11 To 10 + s(1)
                            For mx As Integer = -player.X \ 25 To (724 - player.X) \ 25
                                For my As Integer = -player.Y \ 25 To (480 - player.Y) \ 25
                                    Dim nose As Rectangle = p.Pos(i)
                                    nose.Offset(25 * mx, 25 * my)
                                    If Not found AndAlso p.GetF("posID")(j) > 0 AndAlso nose.IntersectsWith(p.Pos(j)) Then move = New Point(mx, my) : found = True
                                Next
                            Next
                        Next
                    Next
                    If Not found Then Exit Do
                    ' Horizontal then vertical, each key held one tick per 25-px step that the
                    ' search counted.
                    Walk(p, If(move.X < 0, Keys.Left, Keys.Right), Math.Abs(move.X))
                    Walk(p, If(move.Y < 0, Keys.Up, Keys.Down), Math.Abs(move.Y))
                    ' Waits for numCorrect to rise past the last count, that is, for the block
                    ' under the nose to break.
                    While p.GetF("numCorrect") = broken
                        p.Tick()
                    End While
                    broken = p.GetF("numCorrect")
                Loop Until p.GetF("wonGame")
                ' A layout with no reachable block ends the inner loop without a win, so up to ten
                ' fresh games are tried.
                If p.GetF("wonGame") Then p.Ends(True) : Return
            End Using
        Next
        Assert.True(False, "no layout in ten let two blocks be reached")
    End Sub

    'right-button charge to a full sip, then a left click on the can wherever it has jumped
    <Fact>
    Public Sub SoupeyDrinkTheSoup()
        Using p = Play.StartGame(Form1.game.SOUPEY)
            While Not p.GetF("wonGame")
                ' The right button is held for 20 ticks to charge, then released before the left
                ' click on wherever Pos(0) now is.
                p.Mouse("MouseDown", New Point(0, 0), MouseButtons.Right)
                p.Tick(20)
                p.Mouse("MouseUp", New Point(0, 0), MouseButtons.Right)
                p.ClickOn(p.Pos(0))
            End While
            p.Ends(True)
        End Using
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub ZPictureNameThePicture(ByVal right As Boolean)
        Using p = Play.StartGame(Form1.game.ZPICTURE)
            Dim box As ComboBox = p.Form.Controls("ComboBox1")
            Dim answer As String = p.GetF("correctString")
            ' Setting SelectedItem fires the combo box's selection handler, which takes the choice
            ' as the answer; the wrong case picks the first item that differs.
            box.SelectedItem = If(right, answer, box.Items.Cast(Of String).First(Function(n) n <> answer))
            p.Ends(right)
        End Using
    End Sub

    'the total so far is what a player adds up from the tags of the landed objects
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub The316GameStopAt316(ByVal right As Boolean)
        Using p = Play.StartGame(Form1.game.THE316GAME)
            ' Ticks until the running total reaches 316 - required \ 2, so required 10 stops at
            ' 311; the losing case presses Space at once.
            While right AndAlso p.GetF("numCorrect") < 316 - p.GetF("required") \ 2
                p.Tick()
            End While
            p.Key(Keys.Space)
            p.Ends(right)
        End Using
    End Sub

    <Fact>
    Public Sub PictowordsNameThePictures()
        Using p = Play.StartGame(Form1.game.PICTOWORDS)
            While Not p.GetF("wonGame")
                ' The first entry of correctPicto is taken as the answer, then 20 ticks pass for
                ' the next picture to come up.
                p.Answer(p.GetF("correctPicto")(0))
                p.Tick(20)
            End While
            p.Ends(True)
        End Using
    End Sub

    <Fact>
    Public Sub PictowordsWrongAnswersOnlyBuzzUntilTimeRunsOut()
        Using p = Play.StartGame(Form1.game.PICTOWORDS)
            ' The wrong answer must leave numCorrect and interm at zero, so play goes on until
            ' time runs out, within 1000 ticks.
            p.Answer("not it")
            Assert.Equal(0, p.GetF("numCorrect"))
            Assert.Equal(0, p.GetF("interm"))
            p.TickUntil(Form1.mode.SELECTSCREEN, 1000)
            p.Ends(False)
        End Using
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub NukeleleClickTheCalledString(ByVal right As Boolean)
        Using p = Play.StartGame(Form1.game.NUKELELE)
            While p.Mode = Form1.mode.INGAME AndAlso Not p.GetF("wonGame")
                Dim s As Object() = p.GetF("stuff"), id As Integer() = p.GetF("posID")
                ' Of the four strings, the first whose ID matches s(0) or s(1) when right, or
                ' matches neither when wrong.
                Dim hit As Integer = Enumerable.Range(0, 4).First(Function(i) (id(i) = s(0) OrElse id(i) = s(1)) = right)
                p.ClickOn(p.Pos(hit))
                p.Tick()
            End While
            p.Ends(right)
        End Using
    End Sub

    'each square goes to the first free spot, scanning rows from the top left
    <Fact>
    Public Sub SquareziaFillTheFloor()
        For tries As Integer = 1 To 10
            Using p = Play.StartGame(Form1.game.SQUAREZIA)
                While Not p.GetF("wonGame")
                    ' The test rectangle is side + 1 wide, so it keeps a one-pixel gap from the
                    ' placed squares Pos(1..numCorrect); scanning runs in 8-px steps, rows first.
                    Dim side As Integer = p.Pos(0).Width, spot As Rectangle = Rectangle.Empty
                    For y As Integer = 0 To 600 - side Step 8
                        For x As Integer = 0 To 800 - side Step 8
                            Dim r As New Rectangle(x, y, side + 1, side + 1)
                            If spot.IsEmpty AndAlso Enumerable.Range(1, p.GetF("numCorrect")).All(Function(i) Not p.Pos(i).IntersectsWith(r)) Then spot = r
                        Next
                    Next
                    ' With no free spot the deal cannot be packed, and the outer loop tries a new
                    ' game.
                    If spot.IsEmpty Then Exit While
                    ' Clicks the centre of the spot plus one, so side 64 at (0, 0) clicks (33,
                    ' 33).
                    p.Click(spot.X + side \ 2 + 1, spot.Y + side \ 2 + 1)
                End While
                If p.GetF("wonGame") Then p.Ends(True) : Return
            End Using
        Next
        Assert.True(False, "no deal in ten could be packed")
    End Sub

    'echelon 0: the second square dropped on the first; echelon 1: the first square dropped on an obstacle
    <Theory>
    <InlineData(0, 1)>
    <InlineData(1, 101)>
    Public Sub SquareziaOverlapLoses(ByVal echelon As Integer, ByVal onto As Integer)
        Using p = Play.StartGame(Form1.game.SQUAREZIA, echelon)
            ' At echelon 0 a first square is placed at (100, 100), so the next click lands on it
            ' at Pos(1); at echelon 1 the click lands on Pos(101).
            If echelon = 0 Then p.Click(100, 100)
            p.ClickOn(p.Pos(onto))
            Assert.Equal(1, p.GetF("interm"))
            p.Ends(False)
        End Using
    End Sub

    Private Shared Sub Walk(ByVal p As Play, ByVal k As Keys, ByVal steps As Integer)
        ' The form's own key handlers are called directly, holding the key for the given number of
        ' ticks before releasing it.
        p.Run("dalredor_KeyDown", p.Form, New KeyEventArgs(k))
        p.Tick(steps)
        p.Run("dalredor_KeyUp", p.Form, New KeyEventArgs(k))
    End Sub
End Class
