' Declares three integer enums and the form's input and timer handlers for the minigames. The
' enums hold the game ids, the screen modes and the shop sub-screens. Every handler first checks
' gameMode and gameClicked, then changes shared form state: the stuff array, the
' pos/posExists/posID slots, interm, numCorrect, yourAns or yourString, and timeLeft. In most
' games interm is the round phase. Input counts only while interm is 0 and wonGame is False, and
' an answer moves interm up by one, which blocks further input until other code moves it on. For
' numeric answers, TextBox1_KeyDown sets nonNumberEntered and TextBox1_KeyPress then reads it,
' relying on WinForms raising KeyDown before KeyPress.
Imports System.Resources
Imports System.Media
Imports System.Text


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values run from 0 to 62 with no gaps. playTime and beat use gameClicked as an index, so
    ''' renumbering a member would move those per-game entries.
    ''' </summary>
    Public Enum game As Integer
        WEIGH2GO = 0
        MO3 = 1
        FINALFORTUNE = 2
        MASH2EGGS = 3
        RITECOLOR = 4
        THEMINEZ = 5
        MEMORYZONE = 6
        THEELEMENTZ = 7
        PHONOREVERSI = 8
        AUDIOWORDS = 9
        SCISSORS61 = 10
        Q3 = 11
        INKEYS = 12
        NUMBERCRAZE = 13
        OWNED = 14
        VECTOR = 15
        BROKENVISAGE = 16
        SAFEZONE = 17
        BURN3ZINES = 18
        MO2 = 19
        DICEGAME = 20
        ZPOINTER = 21
        QUICKQUIZ = 22
        UNSCRAMBLE = 23
        IN2IT = 24
        RPS7 = 25
        BRAINMASHER = 26
        MI1 = 27
        ABCMANIA = 28
        PENCILGAME = 29
        ITSGOING2BREAK = 30
        MZ2K5 = 31
        SIDE2SIDE = 32
        FALLINGBLOX = 33
        MO1 = 34
        MATCH22 = 35
        WHEREITSAT = 36
        THEPEN15CLUB = 37
        SIMONSEZ = 38
        RPS = 39
        EIEIO = 40
        SWATMAN = 41
        XL2 = 42
        P4 = 43
        SLOTS = 44
        DISHOUT = 45
        COLD2 = 46
        SOUPEY = 47
        ZPICTURE = 48
        THE316GAME = 49
        PICTOWORDS = 50
        NUKELELE = 51
        SQUAREZIA = 52
        CHOPTREE = 53
        NUQULAR = 54
        EXTENDO = 55
        SLIME = 56
        PRESSZBUTTON = 57
        LETTER1 = 58
        ZWORDS = 59
        BLOBCHUNK = 60
        SPACE3 = 61
        DEL33T = 62
    End Enum

    ''' <summary>
    ''' gameMode holds one of these values. Nearly every handler below does anything only when
    ''' gameMode is INGAME.
    ''' </summary>
    Public Enum mode As Integer
        TITLESCREEN = 0
        TITLE2SELECT = 1
        SELECTSCREEN = 2
        SELECTSCREEN_XITION = 3
        GAMEINST = 4
        GAMETITLE = 5
        INGAME = 6
        SHOP = 7
        SHOPX = 8
        XSHOP = 9
        LOADGAME = 10
        STATUSSCREEN = 11
        TITLEINST = 12
        OPTIONSCREEN = 13
        INGAMEESC = 14
        ENDING = 15
        CREDITS = 16
    End Enum

    Public Enum sm As Integer
        SM_MAINMENU = 0
        SM_BUYLETTERS = 1
        SM_BUYSKILLS = 2
        SM_WISH2BUYLETTER = 3
        SM_WISH2BUYSKILL = 4
    End Enum

    ''' <summary>
    ''' Mouse-release handler, active only in INGAME. Games that track a held button clear mDown
    ''' here, so a release always ends the drag or charge that the press started.
    ''' </summary>
    Private Sub dalredor_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If gameMode = mode.INGAME Then
            Select Case gameClicked
                Case game.SCISSORS61
                    mDown = False
                    ' Restores stuff(1) from stuff(3), zeroes yourAns and zeroes the acceleration
                    ' of entries 1 through maxAtOnce. Entry 0 is left as it is.
                    stuff(1) = stuff(3)
                    yourAns = 0
                    For i = 1 To maxAtOnce
                        posAccelX(i) = 0
                        posAccelY(i) = 0
                    Next
                Case game.SOUPEY
                    mDown = False
                Case game.VECTOR
                    ' Fires once per round, because interm goes from 0 to 1. Only a left release
                    ' with progress at least 10 counts.
                    If interm = 0 And (wonGame = False) Then
                        If e.Button = MouseButtons.Left And progress >= 10 Then
                            mDown = False
                            interm += 1
                            posID(0) = 0
                            ' The Integer assignment rounds, not truncates. A weight of 7 gives
                            ' 2.33, so 2. A weight of 1 gives 0.33, so 0, which the next line
                            ' raises to 1 so that the division below never divides by zero. With
                            ' yourAns 300 and arrowVel 2, posVelY(1) is 300, which picks
                            ' skill.wav.
                            Dim arrowVel As Integer = objWeight(stuff(0)) / 3
                            If arrowVel = 0 Then arrowVel = 1
                            posVelY(1) = (yourAns / arrowVel) * 2
                            Select Case posVelY(1)
                                Case 0 To 250
                                    playSFX("ball.wav")
                                Case 251 To 500
                                    playSFX("skill.wav")
                                ' Any value above 500, and any negative value, plays claw.mp3.
                                Case Else
                                    playSFX("claw.mp3")
                            End Select
                        End If
                        ' A right release clears piss without touching interm, so the round stays
                        ' open.
                        If e.Button = MouseButtons.Right And progress >= 10 Then
                            piss = False
                        End If
                    End If
                Case game.ZWORDS
                    ' stuff(200) holds the index of the dragged tile, or -1 when no tile is held.
                    ' Slots are pos(101) through pos(100 + required).
                    If interm = 0 And (wonGame = False) Then
                        mDown = False
                        ' Only a release at y 448 or lower on screen can land in a slot. Exit For
                        ' stops after the first empty slot under the 1x1 cursor rectangle, so one
                        ' tile fills at most one slot.
                        If e.Y >= 448 Then
                            For i = 0 To required - 1
                                If pos(101 + i).IntersectsWith(New Rectangle(e.X, e.Y, 1, 1)) Then
                                    ' An occupied slot, or a release with nothing held (stuff(200)
                                    ' = -1), is ignored.
                                    If posExists(101 + i) = False And stuff(200) >= 0 Then
                                        playSFX("saved.wav")
                                        posExists(101 + i) = True
                                        ' The slot takes the held tile's character code, and its
                                        ' letterScore value is added to the running answer. The
                                        ' tile is used up.
                                        posID(101 + i) = posID(stuff(200))
                                        yourAns += letterScore(posID(stuff(200)))
                                        numCorrect += 1
                                        posExists(stuff(200)) = False
                                        Exit For
                                    End If
                                End If
                            Next
                            ' Once every slot is filled, the slot character codes are joined in
                            ' index order. yourString is appended to, not reset, so whatever it
                            ' already held stays in front.
                            If numCorrect >= required Then
                                For i = 0 To required - 1
                                    yourString = yourString & Chr(posID(101 + i))
                                Next
                                ' The relative path resolves against the process's current
                                ' directory. The font and its bitmap are created for this single
                                ' render and disposed right after it.
                                Dim fontBmp As Bitmap = New Bitmap("txt.png")
                                fntFromBmp = New cGraphicFont(fontBmp, System.Drawing.Color.Black)

                                fntFromBmp.Recolor = True
                                fntFromBmp.Foreground = Color.Black
                                fntFromBmp.RenderSize = 1.5
                                HUDBmp(7) = fntFromBmp.getString(yourString)
                                fntFromBmp.Dispose()
                                fontBmp.Dispose()
                                ' Moving interm on ends input for the round, because the whole
                                ' case requires interm = 0.
                                interm += 1
                            End If
                        Else
                            ' A release above the slot row with a tile held just plays a sound.
                            ' The tile keeps its posExists flag.
                            If stuff(200) <> -1 Then
                                playSFX("pop.mp3")
                            End If
                        End If
                        ' The dragged tile's stuff entry is cleared and the drag index reset
                        ' whether or not it landed in a slot.
                        If stuff(200) <> -1 Then stuff(stuff(200)) = 0
                        stuff(200) = -1
                    End If

                ' A left release with progress above 3 launches entry 3. stuff(2) = 4 gives a
                ' starting velocity of 13 and an acceleration of 4. stuff(2) = 0 still gives a
                ' velocity of 1 with no acceleration.
                Case game.BURN3ZINES
                    If interm = 0 And (wonGame = False) Then
                        If e.Button = MouseButtons.Left And progress > 3 Then
                            mDown = False
                            interm += 1
                            playSFX("fire.mp3")
                            posVelY(3) = (3 * stuff(2)) + 1
                            posAccelY(3) = stuff(2)
                        End If
                        ' The right button clears piss without checking progress and without
                        ' advancing interm.
                        If e.Button = MouseButtons.Right Then
                            piss = False
                        End If
                    End If
                ' stuff(2) holds the index of the held item, or -1. Dropping it inside pos(0)
                ' plays one of nine sounds picked by randGen(0, 8). Dropping it outside plays
                ' break.mp3. Either way the item is removed.
                Case game.DISHOUT
                    If interm = 0 And (wonGame = False) Then
                        mDown = False
                        If pos(0).IntersectsWith(New Rectangle(e.X, e.Y, 1, 1)) Then
                            If stuff(2) <> -1 Then
                                Select Case randGen(0, 8)
                                    Case 0
                                        playSFX("saved.wav")
                                    Case 1
                                        playSFX("claw.mp3")
                                    Case 2
                                        playSFX("blox5.wav")
                                    Case 3
                                        playSFX("bomb.mp3")
                                    Case 4
                                        playSFX("doh.wav")
                                    Case 5
                                        playSFX("ting.wav")
                                    Case 6
                                        playSFX("ow.wav")
                                    Case 7
                                        playSFX("death1.wav")
                                    Case 8
                                        playSFX("death2.wav")
                                End Select
                                posExists(stuff(2)) = False
                                ' numCorrect acts as a budget here. It drops by the distance from
                                ' (stuff(3), stuff(4)) to the centre of pos(0), integer-divided by
                                ' 10. With pos(0) at X 100 and width 40 the centre X is 120. A
                                ' drop point 35 away costs 3.
                                numCorrect -= dist(stuff(3), pos(0).X + (pos(0).Width / 2), stuff(4), pos(0).Y + (pos(0).Height / 2)) \ 10
                            End If
                        Else
                            If stuff(2) <> -1 Then
                                playSFX("break.mp3")
                                posExists(stuff(2)) = False
                            End If
                        End If
                        stuff(2) = -1
                        ' This check runs on every release, even one with nothing held. A budget
                        ' at 0 or below ends the round.
                        If numCorrect <= 0 Then
                            playSFX("ow.wav")
                            interm += 1
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Each tick adds 1 to totalPlayTime. During play it also adds 1 to playTime for the current
    ''' game, using the game enum value as the index.
    ''' </summary>
    Private Sub oneSecondTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oneSecondTimer.Tick
        totalPlayTime += 1

        If gameMode = mode.INGAME Then playTime(gameClicked) += 1

        ' In the timed games below, timeLeft drops by 10 per tick and is clamped at 0. MZ2K5
        ' counts down only while stuff(13) is 0. Its warning sound starts at 120 and plays on
        ' multiples of 20, so 130 to 120 sounds, 110 is silent and 100 sounds. A nonzero stuff(11)
        ' silences it.
        If gameMode = mode.INGAME And gameClicked = game.MZ2K5 Then
            If stuff(13) = 0 Then
                If interm = 0 And (wonGame = False) Then
                    timeLeft -= 10
                End If
                ' The clamp runs even when interm or wonGame has paused the countdown. Because 0
                ' Mod 20 is 0, the warning repeats every tick at zero until the round ends.
                If timeLeft < 0 Then timeLeft = 0
                If timeLeft <= 120 Then
                    If timeLeft Mod 20 = 0 Then
                        If interm = 0 And (wonGame = False) Then
                            If stuff(11) = 0 Then
                                playSFX("time.wav", 2)
                            End If
                        End If
                    End If
                End If
            End If
        ElseIf gameMode = mode.INGAME And gameClicked = game.MATCH22 Then
            ' MATCH22 ignores interm, so only a win stops its countdown and its warning.
            If wonGame = False Then
                timeLeft -= 10
            End If
            If timeLeft < 0 Then timeLeft = 0
            If timeLeft <= 100 Then
                If timeLeft Mod 20 = 0 Then
                    If wonGame = False Then
                        playSFX("time.wav", 2)
                    End If
                End If
            End If
        ElseIf (gameMode = mode.INGAME And (gameClicked = game.SWATMAN Or gameClicked = game.SOUPEY Or gameClicked = game.MO1 Or gameClicked = game.MO2 Or gameClicked = game.SCISSORS61 Or gameClicked = game.BURN3ZINES Or gameClicked = game.COLD2 Or gameClicked = game.BLOBCHUNK Or gameClicked = game.MO3 Or gameClicked = game.DISHOUT Or gameClicked = game.WEIGH2GO Or gameClicked = game.NUQULAR)) Then
            ' All the games listed above count down the same way and warn on every tick from 100
            ' down. A timeLeft that is not a multiple of 10 never hits the Mod test until it is
            ' clamped to 0.
            If interm = 0 And (wonGame = False) Then
                timeLeft -= 10
            End If
            If timeLeft < 0 Then timeLeft = 0
            If timeLeft <= 100 Then
                If timeLeft Mod 10 = 0 Then
                    If interm = 0 And (wonGame = False) Then
                        playSFX("time.wav", 2)
                    End If
                End If
            End If
        ElseIf gameMode = mode.INGAME And gameClicked = game.MASH2EGGS Then
            If interm = 0 And (wonGame = False) Then
                timeLeft -= 10
            End If
            If timeLeft < 0 Then timeLeft = 0
            If timeLeft <= 100 Then
                If timeLeft Mod 10 = 0 Then
                    If interm = 0 And (wonGame = False) Then
                        playSFX("time.wav", 2)
                    End If
                End If
            End If

            ' Besides the countdown, stuff(2) climbs by 1 per tick and stops at 3.
            If stuff(2) < 3 Then
                stuff(2) += 1
            End If
            ' Each slot from 100 through 104 is cleared when randGen(0, 4) returns 1.
            For i = 100 To 104
                If randGen(0, 4) = 1 Then posExists(i) = False
            Next


        ElseIf gameMode = mode.INGAME And gameClicked = game.OWNED Then
            ' OWNED counts down with no warning sound.
            If interm = 0 And (wonGame = False) Then
                timeLeft -= 10
            End If
            If timeLeft < 0 Then timeLeft = 0
        ElseIf gameMode = mode.INGAME And gameClicked = game.ZWORDS Then
            ' Counts like MZ2K5, but warnings start from 100 and play on every other tick.
            If interm = 0 And (wonGame = False) Then
                timeLeft -= 10
            End If
            If timeLeft < 0 Then timeLeft = 0
            If timeLeft <= 100 Then
                If timeLeft Mod 20 = 0 Then
                    If interm = 0 And (wonGame = False) Then
                        playSFX("time.wav", 2)
                    End If
                End If
            End If
        ElseIf gameMode = mode.INGAME And gameClicked = game.WHEREITSAT Then
            If interm = 0 And (wonGame = False) Then
                timeLeft -= 10
            End If
            If timeLeft < 0 Then timeLeft = 0
            ' This game warns only in its final 30 units, every tick, rather than from 100.
            If timeLeft <= 30 Then
                If timeLeft Mod 10 = 0 Then
                    If interm = 0 And (wonGame = False) Then
                        playSFX("time.wav", 2)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Form-level key handler, separate from TextBox1. In INKEYS, stuff(numCorrect) holds the
    ''' character code expected at the current position. KeyChar is compared without changing case,
    ''' so the letter's case must match. Wrong keys are ignored without a sound.
    ''' </summary>
    Private Sub dalredor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If gameClicked = game.INKEYS Then
            If gameMode = mode.INGAME Then
                If interm = 0 And (wonGame = False) Then
                    If e.KeyChar = Chr(stuff(numCorrect)) Then
                        playSFX("correct.mp3")
                        numCorrect += 1
                        getQuery()
                    End If
                End If
            End If
        ElseIf gameClicked = game.ABCMANIA Then
            If gameMode = mode.INGAME Then
                ' Space is ignored. Any other key is upper-cased and compared by character code
                ' with correctAns. stuff(0) records the outcome, 0 for right and 1 for wrong.
                ' interm advances either way, so each round takes one answer.
                If e.KeyChar <> " " Then
                    If interm = 0 And (wonGame = False) Then
                        yourAns = AscW(Char.ToUpper(e.KeyChar))
                        If yourAns = correctAns Then
                            playSFX("correct.mp3")
                            numCorrect += 1
                            stuff(0) = 0
                            interm += 1
                        Else
                            playSFX("buzz.wav")
                            stuff(0) = 1
                            interm += 1
                            ' numCorrect is never lowered in this branch. The clamp only matters
                            ' if other code left it negative.
                            If numCorrect < 0 Then numCorrect = 0
                        End If
                    End If
                End If
            End If
        ElseIf gameClicked = game.FINALFORTUNE Then
            ' Only interm 1 to 4 accept letters: three consonants at interm 1, 2 and 3, then one
            ' vowel at 4. Each accepted letter goes into posID(30) to posID(33), with the matching
            ' posExists set. chosen is indexed by the upper-case character code, which rejects a
            ' letter picked twice.
            If gameMode = mode.INGAME Then
                If interm > 0 And interm < 5 Then
                    If (wonGame = False) Then
                        If interm >= 1 And interm <= 3 Then
                            yourAns = AscW(Char.ToUpper(e.KeyChar))
                            ' The range starts at B, so A falls through to the vowel branch below,
                            ' and Y is accepted as a consonant. Typing "y" gives code 89, which
                            ' passes.
                            If (yourAns >= Asc("B") And yourAns <= Asc("Z")) And (yourAns <> Asc("E") And yourAns <> Asc("I") And yourAns <> Asc("O") And yourAns <> Asc("U")) Then
                                If chosen(yourAns) = False Then
                                    ' The sound path is built from the letter, so B plays
                                    ' \letters\B.wav.
                                    playSFX("\letters\" & Chr(yourAns) & ".wav")
                                    chosen(yourAns) = True
                                    posID(29 + interm) = yourAns
                                    posExists(29 + interm) = True
                                    interm += 1
                                Else
                                    playSFX("buzz.wav")
                                    errText("That letter has been chosen already!", pos(19))
                                End If

                            ElseIf yourAns = Asc("A") Or yourAns = Asc("E") Or yourAns = Asc("I") Or yourAns = Asc("O") Or yourAns = Asc("U") Then
                                playSFX("buzz.wav")
                                errText("Please choose a consonant, not a vowel", pos(19))
                            Else
                                playSFX("buzz.wav")
                                errText("That's not a letter!", pos(19))
                            End If
                        ElseIf interm = 4 Then
                            ' After the vowel, interm becomes 5, which shuts this handler out.
                            ' TextBox1 is then shown and focused for the final guess, which
                            ' TextBox1_KeyDown checks.
                            yourAns = AscW(Char.ToUpper(e.KeyChar))
                            If yourAns = Asc("A") Or yourAns = Asc("E") Or yourAns = Asc("I") Or yourAns = Asc("O") Or yourAns = Asc("U") Then
                                If chosen(yourAns) = False Then
                                    playSFX("\letters\" & Chr(yourAns) & ".wav")
                                    chosen(yourAns) = True
                                    posID(29 + interm) = yourAns
                                    posExists(29 + interm) = True
                                    interm += 1
                                    TextBox1.Enabled = True
                                    TextBox1.Show()
                                    TextBox1.SelectAll()
                                    TextBox1.Focus()
                                Else
                                    playSFX("buzz.wav")
                                    errText("That letter has been chosen already!", pos(19))
                                End If

                            ElseIf (yourAns >= Asc("A") And yourAns <= Asc("Z")) And (yourAns <> Asc("A") And yourAns <> Asc("E") And yourAns <> Asc("I") And yourAns <> Asc("O") And yourAns <> Asc("U")) Then
                                playSFX("buzz.wav")
                                errText("Please choose a vowel.", pos(19))
                            Else
                                playSFX("buzz.wav")
                                errText("That's not a letter!", pos(19))
                            End If

                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Escape calls pauseGame but does not return, so the game branch below still runs for that
    ''' key. Most branches act on Enter only: they read TextBox1, hide and disable it, and advance
    ''' interm.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If gameMode = mode.INGAME Then
            If e.KeyCode = Keys.Escape Then
                pauseGame()
            End If
            Select Case gameClicked
                ' Matching ignores case. Right and wrong answers both close the box and advance
                ' interm by one; only a right answer adds to numCorrect.
                Case game.PHONOREVERSI, game.AUDIOWORDS, game.DEL33T
                    If e.KeyCode = Keys.Enter Then
                        yourString = TextBox1.Text
                        If String.Compare(yourString, correctString, True) = 0 Then
                            playSFX("correct.mp3")
                            numCorrect += 1
                            interm += 1
                            TextBox1.Hide()
                            TextBox1.Enabled = False
                        Else
                            playSFX("buzz.wav")
                            interm += 1
                            TextBox1.Hide()
                            TextBox1.Enabled = False
                        End If
                    End If
                ' ToUpper makes no difference to the match, because the comparison already ignores
                ' case. stuff(2) decides which counter a right answer raises: numCorrect when it
                ' is 0, otherwise stuff(0).
                Case game.THEELEMENTZ
                    If e.KeyCode = Keys.Enter Then
                        yourString = TextBox1.Text.ToUpper
                        TextBox1.Hide()
                        TextBox1.Enabled = False
                        If String.Compare(yourString, correctString, True) = 0 Then
                            playSFX("correct.mp3")
                            If stuff(2) = 0 Then
                                numCorrect += 1
                            Else
                                stuff(0) += 1
                            End If
                        Else
                            playSFX("buzz.wav")
                        End If
                        interm += 1
                    End If
                ' A right guess raises stuff(2), sets stuff(3) to 1 and closes the box. A wrong
                ' guess only buzzes, leaving the box open for another try. interm is not changed
                ' here.
                Case game.FINALFORTUNE
                    If e.KeyCode = Keys.Enter Then
                        yourString = TextBox1.Text
                        If String.Compare(yourString, correctString, True) = 0 Then
                            playSFX("correct.mp3")
                            stuff(2) += 1
                            stuff(3) = 1
                            TextBox1.Hide()
                            TextBox1.Enabled = False
                        Else
                            playSFX("buzz.wav")
                        End If

                    End If

                ' The box closes on either outcome, but only a right answer advances interm. A
                ' wrong answer sets stuff(0) to 15 instead of 0.
                Case game.UNSCRAMBLE
                    If e.KeyCode = Keys.Enter Then
                        yourString = TextBox1.Text.ToUpper
                        TextBox1.Hide()
                        TextBox1.Enabled = False
                        If String.Compare(yourString, correctString, True) = 0 Then
                            playSFX("correct.mp3")
                            numCorrect += 1
                            interm += 1
                            stuff(0) = 0
                        Else
                            playSFX("buzz.wav")
                            stuff(0) = 15
                        End If
                    End If

                ' Any key that is not a top-row digit, a numpad digit or Backspace sets
                ' nonNumberEntered, and TextBox1_KeyPress then swallows its character. The numpad
                ' minus (Keys.Subtract) is allowed only when the box is empty or all of its text
                ' is selected, so a minus can only come first. The top-row minus is always
                ' refused.
                Case game.QUICKQUIZ
                    nonNumberEntered = False
                    If ((e.KeyCode < Keys.D0) OrElse (e.KeyCode > Keys.D9)) Then
                        If ((e.KeyCode < Keys.NumPad0) OrElse (e.KeyCode > Keys.NumPad9)) Then
                            If e.KeyCode <> Keys.Back Then
                                nonNumberEntered = True
                                If e.KeyCode = Keys.Subtract Then
                                    If TextBox1.TextLength = 0 Or TextBox1.SelectedText = TextBox1.Text Then
                                        nonNumberEntered = False
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Enter also sets nonNumberEntered, so its character never reaches the box.
                    If e.KeyCode = Keys.Enter Then
                        ' Empty text, a lone minus or a number too long for an Integer reads as 0.
                        Integer.TryParse(TextBox1.Text, yourAns)
                        TextBox1.Hide()
                        TextBox1.Enabled = False

                        interm += 1
                        If yourAns = correctAns Then
                            playSFX("correct.mp3")
                            numCorrect += 1
                        Else
                            playSFX("buzz.wav")
                        End If
                    End If
                ' These games only parse and advance. Scoring the value left in yourAns happens
                ' elsewhere. A minus sign is never allowed here.
                Case game.IN2IT, game.P4
                    nonNumberEntered = False
                    If ((e.KeyCode < Keys.D0) OrElse (e.KeyCode > Keys.D9)) Then
                        If ((e.KeyCode < Keys.NumPad0) OrElse (e.KeyCode > Keys.NumPad9)) Then
                            If e.KeyCode <> Keys.Back Then
                                nonNumberEntered = True
                            End If
                        End If
                    End If
                    If e.KeyCode = Keys.Enter Then
                        Integer.TryParse(TextBox1.Text, yourAns)
                        TextBox1.Hide()
                        TextBox1.Enabled = False
                        interm += 1
                    End If

                ' Only a sound marks the outcome; numCorrect is not changed in this branch.
                Case game.LETTER1
                    If e.KeyCode = Keys.Enter Then
                        yourString = TextBox1.Text
                        TextBox1.Hide()
                        TextBox1.Enabled = False
                        interm += 1
                        If String.Compare(yourString, correctString, True) = 0 Then
                            playSFX("correct.mp3")
                        Else
                            playSFX("buzz.wav")
                        End If
                    End If
                ' Either of the two correctPicto strings counts, ignoring case. A wrong answer
                ' keeps the box visible and enabled for another try. This branch never hides the
                ' box, even after a right answer.
                Case game.PICTOWORDS
                    If e.KeyCode = Keys.Enter Then
                        If interm = 0 And (wonGame = False) Then
                            yourString = TextBox1.Text
                            If String.Compare(yourString, correctPicto(0), True) = 0 Or String.Compare(yourString, correctPicto(1), True) = 0 Then
                                playSFX("correct.mp3")
                                numCorrect += 1
                                interm += 1
                            Else
                                playSFX("buzz.wav")
                            End If
                        End If
                    End If

                ' The outcome is only sounded; numCorrect is not changed here.
                Case game.BROKENVISAGE
                    nonNumberEntered = False
                    If ((e.KeyCode < Keys.D0) OrElse (e.KeyCode > Keys.D9)) Then
                        If ((e.KeyCode < Keys.NumPad0) OrElse (e.KeyCode > Keys.NumPad9)) Then
                            If e.KeyCode <> Keys.Back Then
                                nonNumberEntered = True
                            End If
                        End If
                    End If
                    If e.KeyCode = Keys.Enter Then
                        Integer.TryParse(TextBox1.Text, yourAns)
                        If yourAns = correctAns Then
                            playSFX("correct.mp3")
                        Else
                            playSFX("buzz.wav")
                        End If
                        TextBox1.Hide()
                        TextBox1.Enabled = False
                        interm += 1
                    End If
                ' stuff(5) adds up the timeLeft remaining at each answer, right or wrong.
                Case game.BRAINMASHER
                    nonNumberEntered = False
                    If ((e.KeyCode < Keys.D0) OrElse (e.KeyCode > Keys.D9)) Then
                        If ((e.KeyCode < Keys.NumPad0) OrElse (e.KeyCode > Keys.NumPad9)) Then
                            If e.KeyCode <> Keys.Back Then
                                nonNumberEntered = True
                            End If
                        End If
                    End If
                    If e.KeyCode = Keys.Enter Then
                        Integer.TryParse(TextBox1.Text, yourAns)
                        If yourAns = correctAns Then
                            playSFX("correct.mp3")
                            numCorrect += 1
                        Else
                            playSFX("buzz.wav")
                        End If
                        TextBox1.Hide()
                        TextBox1.Enabled = False
                        interm += 1
                        stuff(5) += timeLeft
                    End If
                ' The typed number is scaled by the weight of the object in slot 101 and by 10.
                ' Typing 3 with a weight of 4 stores 120 in stuff(1).
                Case game.BLOBCHUNK
                    nonNumberEntered = False
                    If ((e.KeyCode < Keys.D0) OrElse (e.KeyCode > Keys.D9)) Then
                        If ((e.KeyCode < Keys.NumPad0) OrElse (e.KeyCode > Keys.NumPad9)) Then
                            If e.KeyCode <> Keys.Back Then
                                nonNumberEntered = True
                            End If
                        End If
                    End If
                    If e.KeyCode = Keys.Enter Then
                        Integer.TryParse(TextBox1.Text, yourAns)
                        stuff(1) = yourAns * objWeight(posID(101)) * 10
                        TextBox1.Hide()
                        TextBox1.Enabled = False
                        interm += 1
                    End If
            End Select


        End If

    End Sub

    ''' <summary>
    ''' cycleNum steps through 0, 1, 2, 3 and wraps. In any mode not listed it stays where it is. On
    ''' a game's title screen it advances only for MZ2K5.
    ''' </summary>
    Private Sub Clock2ary_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clock2ary.Tick
        If (gameMode = mode.INGAME Or gameMode = mode.SELECTSCREEN Or gameMode = mode.INGAMEESC Or gameMode = mode.GAMEINST Or gameMode = mode.SHOP Or gameMode = mode.LOADGAME Or gameMode = mode.OPTIONSCREEN Or gameMode = mode.ENDING Or gameMode = mode.CREDITS) Then
            cycleNum = (cycleNum + 1) Mod 4
        ElseIf gameMode = mode.GAMETITLE Then
            If gameClicked = game.MZ2K5 Then
                cycleNum = (cycleNum + 1) Mod 4
            End If
        End If


    End Sub

    ''' <summary>
    ''' KeyPress follows KeyDown for the same key. Setting Handled stops the character from entering
    ''' the box. This is done only in the games whose KeyDown branch set nonNumberEntered.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If gameMode = mode.INGAME Then
            Select Case gameClicked
                Case game.IN2IT, game.QUICKQUIZ, game.P4, game.BRAINMASHER, game.BROKENVISAGE, game.BLOBCHUNK
                    If nonNumberEntered = True Then e.Handled = True
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Changing SelectedIndex from code also raises this event, so only a change made while interm
    ''' is 0 is taken as an answer.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If gameMode = mode.INGAME Then
            Select Case gameClicked
                Case game.ZPICTURE
                    If interm = 0 Then
                        yourString = ComboBox1.SelectedItem
                        ' ZPICTURE disables the combo box but leaves it visible. It sounds the
                        ' result without changing numCorrect. MI1 hides the box and scores a right
                        ' answer.
                        ComboBox1.Enabled = False
                        If String.Compare(yourString, correctString, True) = 0 Then
                            playSFX("correct.mp3")
                        Else
                            playSFX("wrong.mp3", 3)
                        End If

                        interm += 1
                    End If

                Case game.MI1

                    If interm = 0 Then
                        yourString = ComboBox1.SelectedItem
                        ComboBox1.Enabled = False
                        ComboBox1.Hide()
                        If String.Compare(yourString, correctString, True) = 0 Then
                            playSFX("correct.mp3")
                            numCorrect += 1
                        Else
                            playSFX("buzz.wav")
                        End If
                        interm += 1
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The slider cannot pass beat for the current game, or act for MZ2K5. Math.Min also keeps the
    ''' value within Maximum, since a TrackBar throws when Value is set above it. With a limit of 5,
    ''' dragging to 7 snaps back to 5 and sets play4fun False, while dragging to 3 sets it True.
    ''' </summary>
    Private Sub slider_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles slider.Scroll
        If gameClicked <> game.MZ2K5 Then
            If slider.Value > beat(gameClicked) Then
                slider.Value = Math.Min(beat(gameClicked), slider.Maximum)
            End If
            If slider.Value < beat(gameClicked) Then
                play4fun = True
            Else
                play4fun = False
            End If
        Else
            If slider.Value > act Then
                slider.Value = Math.Min(act, slider.Maximum)
            End If
            If slider.Value < act Then
                play4fun = True
            Else
                play4fun = False
            End If
        End If
    End Sub

    Private Sub slider_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles slider.ValueChanged
        ' Focus goes back to the form after each change, so later keys reach the form's handlers,
        ' not the slider.
        Me.Focus()
    End Sub

    ''' <summary>
    ''' The checkbox state is stored as an integer flag, 1 when checked and 0 when not.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = False Then
            enableMusic = 0
        Else
            enableMusic = 1
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = False Then
            enableTitleScr = 0
        Else
            enableTitleScr = 1
        End If
    End Sub

    ''' <summary>
    ''' MM_MCINOTIFY arrives when an MCI command sent with NOTIFY completes. On success the BGM
    ''' alias is replayed from the start, with NOTIFY again and this window's handle, so the music
    ''' loops forever. Every message, this one included, still goes on to the base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case MM_MCINOTIFY
                If m.WParam.ToInt32 = MCI_NOTIFY_SUCCESSFUL Then
                    mciSendString("PLAY BGM FROM 0 NOTIFY", "", 0, Me.Handle.ToInt32)
                End If
        End Select
        MyBase.WndProc(m)
    End Sub

End Class
