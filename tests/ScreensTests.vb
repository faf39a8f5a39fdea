''' <summary>
''' The screens around the games, played through the real handlers from the title menu on. Save
''' files land in the test folder (StartupPath), so each test that writes one clears them first.
''' </summary>
Public Class ScreensTests

    ''' <summary>
    ''' Deletes the five slot files, save1.s62 to save5.s62, beside the test binary. File.Delete
    ''' does nothing for a file that is not there, so this also runs on a folder with no saves.
    ''' </summary>
    Private Shared Sub ClearSaves()
        For i As Integer = 1 To 5
            IO.File.Delete(IO.Path.Combine(Application.StartupPath, "save" & i & ".s62"))
        Next
    End Sub

    'title menu past its intro, option chosen by Enter, then a slot key (1-5) or "Play without saving" (0)
    Private Shared Function ToSelect(ByVal slot As Integer, Optional ByVal opt As Integer = 0) As Play
        Dim p As New Play
        ' Fifty ticks take the menu past its intro before it answers Enter. Setting selectedOption
        ' directly skips the arrow keys; SavedGameLoadsBack passes 1 here to load a slot.
        p.Tick(50)
        p.SetF("selectedOption", opt)
        p.Key(Keys.Enter)
        p.TickUntil(Form1.mode.LOADGAME)
        ' Keys.D0 + slot names the digit key, so slot 2 gives Keys.D2. Slot 0 instead clicks (700,
        ' 10), in the same top strip where Play.StartGame clicks "Play without saving".
        If slot = 0 Then p.Click(700, 10) Else p.Key(Keys.D0 + slot)
        Assert.Equal(Form1.mode.SELECTSCREEN, p.Mode)
        'Clock2ary, which runs by itself in the program, brings cycleNum from the title's 0-4 into 0-3
        p.Run("Clock2ary_Tick", Nothing, EventArgs.Empty)
        ' One main tick after Clock2ary, so the select screen has updated once before the test
        ' acts on it.
        p.Tick()
        Return p
    End Function

    'a click on game g's tile, through the move to its instructions
    Private Shared Sub OpenGame(ByVal p As Play, ByVal g As Integer)
        ' Tiles sit in rows of nine, 64 px square, starting at x = 112, and the +32 aims at a
        ' tile's centre. For example, g = 10 gives (208, 96), the first tile of the second row.
        p.Click(112 + (g Mod 9) * 64 + 32, (g \ 9) * 64 + 32)
        p.TickUntil(Form1.mode.GAMEINST)
    End Sub

    'from the instructions: Play, the game's title screen, then Space (or the MZ2K5 talk and its first zone)
    Private Shared Sub StartGame(ByVal p As Play)
        ' The Play button of the instructions screen; OptionsTurnOffMusicAndTitleScreens clicks
        ' the same point.
        p.Click(470, 425)
        p.TickUntil(Form1.mode.GAMETITLE)
        If p.GetF("gameClicked") = Form1.game.MZ2K5 Then
            ' MZ2K5's title is paged by Space, so Space is pressed instead of ticking. Both loops
            ' stop at 60, so a title that never asks for Space falls through to the mode check
            ' below.
            For i As Integer = 1 To 60
                If p.GetF("pressSpace2Play") Then Exit For
                p.Key(Keys.Space)
            Next
            ' The same point Play.StartGame clicks to enter MZ2K5's play.
            p.Click(288, 480)
        Else
            For i As Integer = 1 To 60
                If p.GetF("pressSpace2Play") Then Exit For
                p.Tick()
            Next
            p.Key(Keys.Space)
        End If
        Assert.Equal(Form1.mode.INGAME, p.Mode)
        p.Tick()
    End Sub

    Private Shared Function Ctl(ByVal p As Play, ByVal name As String) As Control
        ' Controls(name) finds a control by its Name and gives Nothing for an unknown one, so a
        ' caller's Visible or Bounds check would then throw.
        Return p.Form.Controls(name)
    End Function

    <Fact>
    Public Sub TitleMenuReachesEachScreenAndBack()
        Using p As New Play
            p.Tick(5)
            ' Space during the first ticks is expected to jump past the intro straight to the
            ' menu.
            p.Key(Keys.Space)
            Assert.Equal(Form1.mode.TITLESCREEN, p.Mode)
            Assert.Equal(47, p.GetF("progress"))
            p.Tick(3)
            ' Two Downs from the first option reach the instructions entry.
            p.Key(Keys.Down) : p.Key(Keys.Down)
            p.Key(Keys.Enter)
            Assert.Equal(Form1.mode.TITLEINST, p.Mode)
            p.Key(Keys.Right) : p.Tick()
            Assert.Equal(1, p.GetF("selectedPg"))
            ' After Left, the click at (300, 550) is expected to leave page 2 selected, and the
            ' one at (480, 550) to go back to the title.
            p.Key(Keys.Left) : p.Click(300, 550)
            Assert.Equal(2, p.GetF("selectedPg"))
            p.Click(480, 550)
            Assert.Equal(Form1.mode.TITLESCREEN, p.Mode)
            ' Each return to the title is followed by 50 ticks before the next click, just as
            ' ToSelect waits before its Enter.
            p.Tick(50)
            p.Click(390, 540)
            Assert.Equal(Form1.mode.CREDITS, p.Mode)
            p.Tick()
            p.Key(Keys.Escape)
            Assert.Equal(Form1.mode.TITLESCREEN, p.Mode)
            p.Tick(50)
            p.Click(400, 416)
            p.TickUntil(Form1.mode.LOADGAME)
            Assert.Equal(1, p.GetF("selectedOption"))
            ' The top-left point of the load screen leads back to the title.
            p.Click(60, 12)
            Assert.Equal(Form1.mode.TITLESCREEN, p.Mode)
            p.Tick(50)
            p.Click(400, 352)
            p.TickUntil(Form1.mode.LOADGAME)
            Assert.Equal(0, p.GetF("selectedOption"))
        End Using
    End Sub

    <Fact>
    Public Sub NewGameStartsFresh()
        ClearSaves()
        ' Stale money, act and beat values are planted before the menu, so the new game is seen to
        ' reset them. Both a slot (1) and no slot (0) are tried, each on a fresh form.
        For Each slot As Integer In {1, 0}
            Using p As New Play
                p.SetF("money", 900) : p.SetF("act", 5)
                CType(p.GetF("beat"), Integer())(4) = 3
                p.Tick(50)
                p.Key(Keys.Enter)
                p.TickUntil(Form1.mode.LOADGAME)
                If slot = 0 Then p.Click(700, 10) Else p.Key(Keys.D1)
                Assert.Equal(Form1.mode.SELECTSCREEN, p.Mode)
                Assert.Equal(slot, p.GetF("selectedSlot"))
                Assert.Equal(0, p.GetF("money"))
                Assert.Equal(1, p.GetF("act"))
                Assert.Equal(0, CType(p.GetF("beat"), Integer())(4))
                p.Tick(3)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub SavedGameLoadsBack()
        ' Saves are cleared first, so slot 2's file comes only from this test.
        ClearSaves()
        Using p = ToSelect(2)
            p.SetF("money", 1234) : p.SetF("cool", 7) : p.SetF("numer", 5) : p.SetF("activeSkill", 1)
            CType(p.GetF("letter"), Integer())(3) = 1
            CType(p.GetF("beat"), Integer())(Form1.game.MZ2K5) = 2
            CType(p.GetF("beat"), Integer())(4) = 6
            ' The click at (50, 270) opens the options screen, as in
            ' OptionsTurnOffMusicAndTitleScreens. The click at (390, 420) is expected to leave it
            ' for the select screen; slot 2's file is then read back by a fresh form below.
            p.Click(50, 270)
            p.Click(390, 420)
            Assert.Equal(Form1.mode.SELECTSCREEN, p.Mode)
        End Using
        Using p = ToSelect(2, 1)
            Assert.Equal(1234, p.GetF("money"))
            Assert.Equal(7, p.GetF("cool"))
            Assert.Equal(5, p.GetF("numer"))
            Assert.Equal(1, CType(p.GetF("letter"), Integer())(3))
            Assert.Equal(6, CType(p.GetF("beat"), Integer())(4))
            ' act is never set here, yet it is expected to be 3 after the load.
            Assert.Equal(3, p.GetF("act"))
        End Using
        Using p As New Play
            p.Tick(50)
            p.SetF("selectedOption", 1)
            p.Key(Keys.Enter)
            p.TickUntil(Form1.mode.LOADGAME)
            ' Reaching the load screen with option 1 fills stuff. The money saved in slot 2, 1234,
            ' is expected at index 24.
            Dim stuff = CType(p.GetF("stuff"), Object())
            Assert.Equal(0, CInt(stuff(11)))
            Assert.Equal(1, CInt(stuff(21)))
            Assert.Equal(1234, CInt(stuff(24)))
        End Using
        ClearSaves()
    End Sub

    <Fact>
    Public Sub SelectScreenLeadsIntoAGame()
        Using p = ToSelect(0)
            ' Hovering over a select-screen point is expected to set the RPS entry of stuff to
            ' 1000.
            p.Run("dalredor_MouseMove", p.Form, New MouseEventArgs(MouseButtons.None, 0, 330, 290, 0))
            Assert.Equal(1000, CInt(CType(p.GetF("stuff"), Object())(Form1.game.RPS)))
            OpenGame(p, Form1.game.RPS)
            ' A game never beaten shows no echelon slider.
            Assert.False(Ctl(p, "slider").Visible)
            p.Tick()
            p.Key(Keys.Escape)
            Assert.Equal(Form1.mode.SELECTSCREEN, p.Mode)
            CType(p.GetF("beat"), Integer())(Form1.game.RPS) = 3
            OpenGame(p, Form1.game.RPS)
            Dim slider = CType(Ctl(p, "slider"), TrackBar)
            Assert.True(slider.Visible)
            Assert.Equal(3, slider.Value)
            ' Setting Value by code does not raise Scroll, so slider_Scroll is fired by hand, as a
            ' user's drag would raise it. Picking echelon 1 below the beaten 3 turns on play4fun.
            slider.Value = 1
            p.Run("slider_Scroll", slider, EventArgs.Empty)
            Assert.True(p.GetF("play4fun"))
            StartGame(p)
            Assert.Equal(1, p.GetF("currentEchelon"))
            ' exitGame with False ends the game as a loss without playing it.
            p.Run("exitGame", False, 0, 0)
            Assert.Equal(Form1.mode.SELECTSCREEN, p.Mode)
            'a game never beaten is played for real, whatever the last one was
            OpenGame(p, Form1.game.SIMONSEZ)
            Assert.False(p.GetF("play4fun"))
        End Using
    End Sub

    <Fact>
    Public Sub ShopSellsLettersForMoneyAndSkillsForCool()
        Using p = ToSelect(0)
            p.SetF("money", 100)
            p.Click(50, 230)
            p.TickUntil(Form1.mode.SHOP)
            p.Click(100, 40)
            ' With 100 money, the purchase picked by A is refused with the message.
            p.Key(Keys.A)
            Assert.Equal("Not enough money.", p.GetF("eText2Draw"))
            p.Tick()
            p.SetF("money", 5000)
            p.Key(Keys.A)
            p.Click(350, 320)
            Assert.Equal(1, CType(p.GetF("letter"), Integer())(0))
            ' The letter is expected to cost 1095, taken from the 5000.
            Assert.Equal(5000 - 1095, p.GetF("money"))
            p.Click(100, 110)
            p.Click(430, 70)
            ' The clicks at (100, 110) and (430, 70) move to a skill. With cool at 0 it is
            ' refused; with 5 it is bought for one cool, leaving 4.
            p.Click(420, 230)
            Assert.Equal("You aren't cool enough!", p.GetF("eText2Draw"))
            p.SetF("cool", 5)
            p.Click(420, 230)
            p.Click(350, 320)
            Assert.Equal(1, p.GetF("numer"))
            Assert.Equal(4, p.GetF("cool"))
            p.Tick()
            p.Key(Keys.Escape) : p.Key(Keys.Escape)
            p.TickUntil(Form1.mode.SELECTSCREEN)
        End Using
    End Sub

    <Fact>
    Public Sub StatusScreenListsTheGames()
        Using p = ToSelect(0)
            p.Click(50, 190)
            Assert.Equal(Form1.mode.STATUSSCREEN, p.Mode)
            p.Tick()
            p.Click(100, 450)
            Assert.Equal(Form1.mode.SELECTSCREEN, p.Mode)
            p.Tick()
        End Using
    End Sub

    <Fact>
    Public Sub OptionsTurnOffMusicAndTitleScreens()
        ClearSaves()
        ' Slot 3's file is written when the options screen is left, which is why it can be read
        ' below.
        Using p = ToSelect(3)
            p.Click(50, 270)
            Assert.Equal(Form1.mode.OPTIONSCREEN, p.Mode)
            Assert.Equal(New Rectangle(456, 160, 232, 72), Ctl(p, "CheckBox2").Bounds)
            p.Tick()
            CType(Ctl(p, "CheckBox1"), CheckBox).Checked = False
            CType(Ctl(p, "CheckBox2"), CheckBox).Checked = False
            p.Key(Keys.Escape)
            Assert.Equal(Form1.mode.SELECTSCREEN, p.Mode)
            Assert.False(Ctl(p, "CheckBox1").Visible)
            Dim saved = IO.File.ReadAllBytes(IO.Path.Combine(Application.StartupPath, "save3.s62"))
            ' The file is read as 32-bit integers; with both boxes unchecked, the words at 236 and
            ' 237 are expected to be 0.
            Assert.Equal(0, BitConverter.ToInt32(saved, 236 * 4))
            Assert.Equal(0, BitConverter.ToInt32(saved, 237 * 4))
            'with title screens off, a game beaten before starts straight from its instructions
            CType(p.GetF("beat"), Integer())(Form1.game.RPS) = 1
            OpenGame(p, Form1.game.RPS)
            p.Click(470, 425)
            ' Play leads straight to INGAME, with no GAMETITLE step.
            Assert.Equal(Form1.mode.INGAME, p.Mode)
        End Using
        ClearSaves()
    End Sub

    <Fact>
    Public Sub PauseContinuesOrGivesUp()
        Using p = ToSelect(0)
            p.SetF("act", 2)
            OpenGame(p, Form1.game.ZPICTURE)
            StartGame(p)
            ' timeLeft is kept so the test can show that pausing, even over five ticks, leaves the
            ' game clock where it was.
            Dim timeLeft = p.GetF("timeLeft")
            p.Key(Keys.Escape)
            Assert.Equal(Form1.mode.INGAMEESC, p.Mode)
            Assert.False(Ctl(p, "ComboBox1").Visible)
            p.Tick(5)
            p.Click(400, 250)
            Assert.Equal(Form1.mode.INGAME, p.Mode)
            Assert.Equal(timeLeft, p.GetF("timeLeft"))
            Assert.True(Ctl(p, "ComboBox1").Visible)
            Assert.True(Ctl(p, "ComboBox1").Enabled)
            p.Tick()
            p.Key(Keys.Escape)
            p.Click(400, 305)
            Assert.Equal(Form1.mode.SELECTSCREEN, p.Mode)
            ' Giving up counts an attempt but no echelon.
            Assert.Equal(1, CType(p.GetF("attemptCount"), Integer())(Form1.game.ZPICTURE))
            Assert.Equal(0, CType(p.GetF("beat"), Integer())(Form1.game.ZPICTURE))
        End Using
        'the Esc that continues leaves its character unjudged; the next letter is judged as before
        Using p = Play.StartGame(Form1.game.ABCMANIA)
            ' Press goes through WndProc, so the key-down, character and key-up messages reach the
            ' form as in play. The first Esc pauses and the second continues.
            p.Press(Keys.Escape, ChrW(27))
            p.Press(Keys.Escape, ChrW(27))
            Assert.Equal(Form1.mode.INGAME, p.Mode)
            Assert.Equal(0, p.GetF("interm"))
            ' Keys.A plus the letter's offset from "A" gives its key. For example, correctAns 67
            ' ("C") gives Keys.A + 2, which is Keys.C.
            p.Press(Keys.A + p.GetF("correctAns") - AscW("A"), ChrW(p.GetF("correctAns")))
            Assert.Equal(1, p.GetF("numCorrect"))
        End Using
    End Sub

    <Fact>
    Public Sub WinPaysCountsAndSaves()
        ClearSaves()
        Using p = ToSelect(4)
            OpenGame(p, Form1.game.RPS)
            StartGame(p)
            ' exitGame(True, 50, 3) ends the game as a win at once. Starting from 0 money, the win
            ' is expected to pay 150 and 1 cool.
            p.Run("exitGame", True, 50, 3)
            p.TickUntil(Form1.mode.SELECTSCREEN)
            Assert.Equal(150, p.GetF("money"))
            Assert.Equal(1, p.GetF("cool"))
            Assert.Equal(1, CType(p.GetF("beat"), Integer())(Form1.game.RPS))
            Assert.Equal(1, p.GetF("succ"))
            Dim saved = IO.File.ReadAllBytes(IO.Path.Combine(Application.StartupPath, "save4.s62"))
            ' The beat count is expected at byte RPS * 12 and the money at word 225 of the slot
            ' file.
            Assert.Equal(1, BitConverter.ToInt32(saved, Form1.game.RPS * 12))
            Assert.Equal(150, BitConverter.ToInt32(saved, 225 * 4))
        End Using
        ClearSaves()
    End Sub

    <Fact>
    Public Sub LastActLeadsToTheEnding()
        Using p = ToSelect(0)
            Dim beat = CType(p.GetF("beat"), Integer())
            ' Act 7, MZ2K5 beaten 6 times and all 36 letters owned are the state the ending is
            ' reached from here.
            beat(Form1.game.MZ2K5) = 6 : p.SetF("act", 7)
            Dim letter = CType(p.GetF("letter"), Integer())
            For i As Integer = 0 To 35 : letter(i) = 1 : Next
            'a replay of an earlier act for fun neither clears the game nor counts
            OpenGame(p, Form1.game.MZ2K5)
            Dim slider = CType(Ctl(p, "slider"), TrackBar)
            slider.Value = 3
            p.Run("slider_Scroll", slider, EventArgs.Empty)
            StartGame(p)
            p.Run("exitGame", True, 0, 0)
            p.TickUntil(Form1.mode.SELECTSCREEN)
            Assert.Equal(0, p.GetF("cleared"))
            Assert.Equal(6, beat(Form1.game.MZ2K5))
            OpenGame(p, Form1.game.MZ2K5)
            ' Played this time without moving the slider, the same win is expected to reach ENDING
            ' and set cleared.
            StartGame(p)
            p.Run("exitGame", True, 0, 0)
            p.TickUntil(Form1.mode.ENDING)
            Assert.Equal(1, p.GetF("cleared"))
            ' After 31 ticks of the ending, Space is expected to lead back to the select screen.
            p.Tick(31)
            p.Key(Keys.Space)
            Assert.Equal(Form1.mode.SELECTSCREEN, p.Mode)
            p.Tick()
        End Using
    End Sub
End Class
