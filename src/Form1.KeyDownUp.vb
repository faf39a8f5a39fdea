' Routes keyboard input for the form's title screens, menus, shop, save-slot picker and minigames,
' all through shared form state such as gameMode, progress, the stuff array, interm and wonGame.
' Key-down first branches on the key, then on gameMode, and for in-game keys on which minigame
' gameClicked names. A second pass after that Select handles typed letters and digits for the
' MZ2K5 answers, shop letter buying and save-slot picking, so one key press can reach both parts.
' Key-down sets the GoUp/GoDown/GoLeft/GoRight flags, and key-up clears them, so a direction stays
' active only while its key is held.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a press in two stages: the Select on e.KeyCode covers navigation and action keys,
    ''' and the If chain after it covers letter and digit entry. Modes listed with an empty Case
    ''' deliberately swallow the key in the first stage; several of them, such as SHOP and LOADGAME,
    ''' are then served by the second stage.
    ''' </summary>
    Private Sub dalredor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape backs out one level, and each mode decides where it lands.
                Select Case gameMode
                    Case mode.LOADGAME
                    ' Leaving the game instructions restores the normal timer interval and hides
                    ' the slider before redrawing the select screen.
                    Case mode.GAMEINST : ClockMain.Interval = GAMEINTERVAL : slider.Hide() : slider.Enabled = False : drawSelectScreen() : gameMode = mode.SELECTSCREEN
                    ' Settings are saved before leaving the options screen; the music stop is the
                    ' only part guarded by the If on this line.
                    Case mode.OPTIONSCREEN : saveGame() : If enableMusic = 0 Then mciSendString("STOP BGM", "", 0, 0)
                                                           ' Runs unconditionally, whether or not music was
                                                           ' stopped, tearing down the option checkboxes and
                                                           ' resetting progress.
                                                           CheckBox1.Hide() : CheckBox1.Enabled = False : CheckBox2.Hide() : CheckBox2.Enabled = False : dispOptionScreen() : drawSelectScreen() : progress = 0 : gameMode = mode.SELECTSCREEN
                    ' Escape pauses only an unfinished game; MZ2K5 and won games ignore it.
                    Case mode.INGAME : If Not wonGame AndAlso gameClicked <> game.MZ2K5 Then pauseGame()
                    ' The key's character is dropped, or the resumed game would read the Esc as typed.
                    Case mode.INGAMEESC : resumeGame() : e.SuppressKeyPress = True
                    ' The ending cannot be skipped until progress passes 30; the whole chain after
                    ' Then belongs to the single-line If.
                    Case mode.ENDING : If progress > 30 Then dispEnding() : initHUD() : progress = 0 : drawSelectScreen() : gameMode = mode.SELECTSCREEN
                    Case mode.STATUSSCREEN : drawSelectScreen() : progress = 0 : gameMode = mode.SELECTSCREEN
                    ' Shop Escape steps back one menu: a purchase prompt returns to its list, a
                    ' list returns to the main menu, and the main menu leaves the shop;
                    ' correctString carries the shop's dialogue text.
                    Case mode.SHOP : Select Case shopMode
                        Case sm.SM_WISH2BUYLETTER : shopMode = sm.SM_BUYLETTERS : correctString = "We have some nice letters here.  Would you like to buy a vowel?  Click or type your selection."
                        Case sm.SM_WISH2BUYSKILL : shopMode = sm.SM_BUYSKILLS : correctString = "Time to train skills.  Select a skill under the 'Set Active' column above, then select an upgrade size."
                        Case sm.SM_BUYLETTERS, sm.SM_BUYSKILLS : shopMode = sm.SM_MAINMENU : correctString = "Welcome to my shop.  Please select from the menu on the left."
                        Case sm.SM_MAINMENU : exitShop()
                    End Select
                    ' Releases the instructions bitmap that Space or Enter loaded when this mode
                    ' was entered.
                    Case mode.TITLEINST : instBmp.Dispose() : back2title()
                    Case mode.CREDITS : dispCredits() : back2title()
                End Select
                '### space key
            Case Keys.Space
                Select Case gameMode
                    Case mode.TITLESCREEN
                        ' A press while progress is below 47 only skips the title animation and
                        ' snaps the menu items to their final X positions. Selection needs
                        ' progress of at least 48, so a single press never both skips and selects.
                        If progress < 47 Then progress = 47 : menuLoc(0).X = 272 : menuLoc(1).X = 272 : menuLoc(2).X = 368
                        ' Options 0 and 1 take the same path to the select-screen transition, with
                        ' titleXparency reset to 1.
                        If progress >= 48 AndAlso selectedOption = 0 Then progress = 0 : titleXparency = 1 : gameMode = mode.TITLE2SELECT
                        If progress >= 48 AndAlso selectedOption = 1 Then progress = 0 : titleXparency = 1 : gameMode = mode.TITLE2SELECT
                        ' The instructions image is read from the application folder each time
                        ' this menu entry is chosen.
                        If progress >= 48 AndAlso selectedOption = 2 Then instBmp = New Bitmap(IO.Path.Combine(Application.StartupPath, "inst.gif")) : gameMode = mode.TITLEINST
                        If progress >= 48 AndAlso selectedOption = 3 Then initCredits() : gameMode = mode.CREDITS
                    Case mode.LOADGAME
                    Case mode.SHOP, mode.SHOPX, mode.XSHOP
                    Case mode.STATUSSCREEN
                    Case mode.OPTIONSCREEN
                    Case mode.TITLEINST
                    Case mode.CREDITS
                    Case mode.INGAMEESC
                    ' Takes focus back from the slider so later keys reach the form, then starts
                    ' the game.
                    Case mode.GAMEINST : slider.Hide() : slider.Enabled = False : Me.Focus() : progress = 0 : enterGame()
                    Case mode.GAMETITLE
                        ' For every game but MZ2K5, Space starts play once pressSpace2Play is set.
                        If pressSpace2Play AndAlso gameClicked <> game.MZ2K5 Then progress = 0 : GameInit() : gameMode = mode.INGAME
                        ' MZ2K5 title text works in two presses: stuff(1) counts the characters
                        ' shown, so a first press while it is short reveals the whole string, and
                        ' a press when it equals the length moves to the next page (stuff(0)) and
                        ' fetches new text.
                        If gameClicked = game.MZ2K5 AndAlso stuff(1) = correctString.Length AndAlso Not pressSpace2Play Then
                            stuff(0) += 1 : stuff(1) = 0 : correctString = getAswanText()
                        ElseIf gameClicked = game.MZ2K5 AndAlso stuff(1) < correctString.Length AndAlso Not pressSpace2Play Then
                            stuff(1) = correctString.Length
                        End If
                    Case mode.ENDING : If progress > 30 Then dispEnding() : initHUD() : progress = 0 : drawSelectScreen() : gameMode = mode.SELECTSCREEN
                    Case mode.INGAME
                        ' Space locks in the current Number Craze value; interm going from 0 to 1
                        ' stops a held key from recording it twice.
                        If gameClicked = game.NUMBERCRAZE AndAlso interm = 0 AndAlso Not wonGame Then
                            maxInterm = currentEchelon + 2
                            interm += 1
                            ' numCorrect is a 1-based round counter, so round 1 stores its value
                            ' in stuff(0) while the running total builds in correctAns.
                            stuff(numCorrect - 1) = yourAns : correctAns += yourAns
                            ' The sound grows with the score; a negative value matches no case and
                            ' plays nothing.
                            Select Case yourAns
                                Case Is >= 90 : playSFX("wow.mp3")
                                Case 80 To 89 : playSFX("wingame.wav")
                                Case 70 To 79 : playSFX("correct.mp3")
                                Case 60 To 69 : playSFX("tap.wav")
                                Case 45 To 59 : playSFX("ball.wav")
                                Case 30 To 44 : playSFX("buzz.wav")
                                Case 0 To 29 : playSFX("wrong.mp3", 3)
                            End Select
                            numCorrect += 1
                            ' Rounds are stored in stuff(0) to stuff(7), so the game ends after
                            ' the eighth value, when numCorrect reaches 9.
                            If numCorrect > 8 Then
                                ClockMain.Interval = GAMEINTERVAL
                                If correctAns >= required Then
                                    ' Rewards use integer division of the surplus: for example,
                                    ' correctAns 560 against required 500 gives 60 \ 25 = 2 times
                                    ' (currentEchelon + 1), which is 4 at echelon 1, plus 60 \ 50
                                    ' = 1 for the third argument.
                                    exitGame(True, ((correctAns - required) \ 25) * (currentEchelon + 1), (correctAns - required) \ 50)
                                Else
                                    playSFX("wrong.mp3", 3)
                                    exitGame(False, 0, 0)
                                End If
                            End If
                        ElseIf gameClicked = game.PENCILGAME AndAlso stuff(0) = 0 AndAlso Not wonGame Then
                            ClockMain.Interval = GAMEINTERVAL
                            playSFX("claw.mp3")
                            stuff(0) += 1
                        ElseIf gameClicked = game.THEPEN15CLUB AndAlso stuff(0) = 0 AndAlso Not wonGame Then
                            ' Sums the distances between every pair of the 15 rectangles pos(0) to
                            ' pos(14), which gives 14+13+…+1 = 105 pairs stored in myVal(0) to
                            ' myVal(104). Each point uses the horizontal centre (X plus half the
                            ' width, via >> 1) and the top Y.
                            Dim joe, i, p As Integer
                            joe = 0 : playSFX("skill.wav")
                            stuff(0) += 1
                            For i = 0 To 13
                                For p = i + 1 To 14
                                    myVal(joe) = dist(pos(i).X + (pos(i).Width >> 1), pos(p).X + (pos(p).Width >> 1), pos(i).Y, pos(p).Y)
                                    numCorrect += myVal(joe)
                                    joe += 1
                                Next
                            Next
                        ElseIf gameClicked = game.THE316GAME AndAlso interm = 0 AndAlso Not wonGame Then
                            ' Snapshots the current numCorrect as the answer and blocks further
                            ' presses through interm.
                            playSFX("death1.wav") : yourAns = numCorrect : interm += 1
                        ElseIf gameClicked = game.DICEGAME AndAlso interm = 0 AndAlso Not wonGame Then
                            ' A roll is disqualified when any edge of the three dice rectangles
                            ' pos(0) to pos(2) lies outside the tray rectangle pos(4).
                            piss = False
                            If pos(0).X < pos(4).Left OrElse pos(1).X < pos(4).Left OrElse pos(2).X < pos(4).Left OrElse _
                                    pos(0).Right > pos(4).Right OrElse pos(1).Right > pos(4).Right OrElse pos(2).Right > pos(4).Right Then piss = True
                            If pos(0).Y < pos(4).Top OrElse pos(1).Y < pos(4).Top OrElse pos(2).Y < pos(4).Top OrElse _
                                    pos(0).Bottom > pos(4).Bottom OrElse pos(1).Bottom > pos(4).Bottom OrElse pos(2).Bottom > pos(4).Bottom Then piss = True
                            If Not piss Then
                                ' For roll n = numCorrect, the three dice go to stuff(10+3(n-1))
                                ' to stuff(12+3(n-1)) and the score to stuff(24+n); roll 2, for
                                ' example, uses stuff(13) to stuff(15) and stuff(26).
                                correctAns = get3DiceScore(stuff(0), stuff(1), stuff(2))
                                stuff(10 + (numCorrect - 1) * 3) = stuff(0)
                                stuff(11 + (numCorrect - 1) * 3) = stuff(1)
                                stuff(12 + (numCorrect - 1) * 3) = stuff(2)
                                stuff(25 + numCorrect - 1) = correctAns
                                yourAns += correctAns
                            Else
                                ' -100 marks a disqualified roll in its score slot, and yourAns is
                                ' left unchanged.
                                playSFX("DQ.mp3", 2) : stuff(25 + numCorrect - 1) = -100
                            End If
                            numCorrect += 1 : interm += 1
                        ElseIf gameClicked = game.MZ2K5 AndAlso stuff(21) = correctString.Length AndAlso stuff(11) > 0 AndAlso Not wonGame Then
                            stuff(20) += 1 : stuff(21) = 0 : correctString = getAswanText()
                        ElseIf gameClicked = game.MZ2K5 AndAlso stuff(21) < correctString.Length AndAlso stuff(11) > 0 AndAlso Not wonGame Then
                            stuff(21) = correctString.Length
                        ElseIf gameClicked = game.SLOTS AndAlso interm = 0 AndAlso Not wonGame Then
                            interm += 1
                        End If
                End Select
            Case Keys.A, Keys.Left
                Select Case gameMode
                    Case mode.LOADGAME
                    Case mode.SHOP, mode.SHOPX, mode.XSHOP
                    Case mode.STATUSSCREEN
                    ' VB's Mod keeps the sign of the dividend, so going back from page 0 gives -1,
                    ' which the check wraps to the last page.
                    Case mode.TITLEINST : selectedPg = (selectedPg - 1) Mod INSTPAGES : If selectedPg < 0 Then selectedPg = INSTPAGES - 1
                    Case mode.INGAME
                        ' Left and right steer only these three games; SLIME reacts to up and down
                        ' alone.
                        If gameClicked = game.EIEIO OrElse gameClicked = game.OWNED OrElse gameClicked = game.COLD2 Then
                            ' The flag is set only while input is open, but key-up clears it
                            ' unconditionally.
                            If interm = 0 AndAlso Not wonGame Then GoLeft = True
                        End If
                End Select
            Case Keys.D, Keys.Right
                Select Case gameMode
                    Case mode.LOADGAME
                    Case mode.SHOP, mode.SHOPX, mode.XSHOP
                    Case mode.STATUSSCREEN
                    ' Mod wraps the last page forward to page 0.
                    Case mode.TITLEINST : selectedPg = (selectedPg + 1) Mod INSTPAGES
                    Case mode.INGAME
                        If gameClicked = game.EIEIO OrElse gameClicked = game.OWNED OrElse gameClicked = game.COLD2 Then
                            If interm = 0 AndAlso Not wonGame Then GoRight = True
                        End If
                End Select
            Case Keys.W, Keys.Up
                Select Case gameMode
                    Case mode.TITLE2SELECT
                    Case mode.TITLESCREEN
                        selectedOption -= 1
                        ' Moving up from the first option wraps to the last.
                        If selectedOption < 0 Then selectedOption = NUMTITLEOPTIONS - 1
                    Case mode.SELECTSCREEN
                    Case mode.SELECTSCREEN_XITION
                    Case mode.GAMEINST
                    Case mode.GAMETITLE
                    Case mode.INGAME
                        If gameClicked = game.EIEIO OrElse gameClicked = game.OWNED OrElse gameClicked = game.COLD2 OrElse gameClicked = game.SLIME Then
                            If interm = 0 AndAlso Not wonGame Then GoUp = True
                        End If
                End Select
            Case Keys.S, Keys.Down
                Select Case gameMode
                    Case mode.TITLE2SELECT
                    Case mode.TITLESCREEN
                        ' Moving down from the last option wraps to 0.
                        selectedOption = (selectedOption + 1) Mod NUMTITLEOPTIONS
                    Case mode.SELECTSCREEN
                    Case mode.SELECTSCREEN_XITION
                    Case mode.GAMEINST
                    Case mode.GAMETITLE
                    Case mode.INGAME
                        If gameClicked = game.EIEIO OrElse gameClicked = game.OWNED OrElse gameClicked = game.COLD2 OrElse gameClicked = game.SLIME Then
                            If interm = 0 AndAlso Not wonGame Then GoDown = True
                        End If
                End Select
            ' Enter mirrors Space on the menus, instructions, ending and game titles, but triggers
            ' no in-game actions.
            Case Keys.Enter
                Select Case gameMode
                    '### normal keypresses
                    Case mode.TITLESCREEN
                        If progress < 47 Then progress = 47 : menuLoc(0).X = 272 : menuLoc(1).X = 272 : menuLoc(2).X = 368
                        If progress >= 48 AndAlso selectedOption = 0 Then progress = 0 : titleXparency = 1 : gameMode = mode.TITLE2SELECT
                        If progress >= 48 AndAlso selectedOption = 1 Then progress = 0 : titleXparency = 1 : gameMode = mode.TITLE2SELECT
                        If progress >= 48 AndAlso selectedOption = 2 Then instBmp = New Bitmap(IO.Path.Combine(Application.StartupPath, "inst.gif")) : gameMode = mode.TITLEINST
                        If progress >= 48 AndAlso selectedOption = 3 Then initCredits() : gameMode = mode.CREDITS
                    Case mode.SHOP, mode.SHOPX, mode.XSHOP
                    Case mode.LOADGAME
                    Case mode.STATUSSCREEN
                    Case mode.TITLEINST
                    Case mode.CREDITS
                    Case mode.OPTIONSCREEN
                    Case mode.INGAMEESC
                    Case mode.GAMEINST : slider.Hide() : slider.Enabled = False : Me.Focus() : progress = 0 : enterGame()
                    Case mode.ENDING : If progress > 30 Then dispEnding() : initHUD() : progress = 0 : drawSelectScreen() : gameMode = mode.SELECTSCREEN
                    Case mode.SELECTSCREEN
                    Case mode.SELECTSCREEN_XITION
                    Case mode.GAMETITLE
                        If pressSpace2Play AndAlso gameClicked <> game.MZ2K5 Then progress = 0 : GameInit() : gameMode = mode.INGAME
                        If gameClicked = game.MZ2K5 AndAlso stuff(1) = correctString.Length AndAlso Not pressSpace2Play Then
                            stuff(0) += 1 : stuff(1) = 0 : correctString = getAswanText()
                        ElseIf gameClicked = game.MZ2K5 AndAlso stuff(1) < correctString.Length AndAlso Not pressSpace2Play Then
                            stuff(1) = correctString.Length
                        End If
                End Select
                '### F keys
            Case Keys.F11
            Case Keys.F12
        End Select

        '### submenu
        If gameMode = mode.INGAME AndAlso gameClicked = game.MZ2K5 Then
            ' MZ2K5 answers are keys A to E mapped to 1 to 5, so C gives 3. They are accepted only
            ' while stuff(11), interm, stuff(0) and stuff(13) are all 0.
            If e.KeyCode >= Keys.A AndAlso e.KeyCode <= Keys.E AndAlso stuff(11) = 0 AndAlso interm = 0 AndAlso stuff(0) = 0 AndAlso stuff(13) = 0 Then
                yourAns = e.KeyCode - Keys.A + 1
                If yourAns = correctAns Then
                    ' A right answer adds stuff(2) to stuff(1) and advances interm; a wrong one
                    ' subtracts it and sets stuff(0) to 15, which keeps this branch shut until
                    ' stuff(0) is 0 again. Both paths reset stuff(4), stuff(6) and stuff(8).
                    playSFX("correct.mp3") : numCorrect += 1 : interm += 1 : stuff(0) = 0 : stuff(1) += stuff(2) : stuff(4) = 0 : stuff(6) = 0 : stuff(8) = 0
                Else
                    playSFX("buzz.wav") : stuff(0) = 15 : stuff(1) -= stuff(2) : stuff(4) = 0 : stuff(6) = 0 : stuff(8) = 0
                End If
            End If
        ElseIf gameMode = mode.SHOP Then
            Select Case shopMode
                Case sm.SM_BUYLETTERS
                    ' Letters index 0 to 25 into cost, letter and LTRSTR, so K is index 10.
                    If e.KeyCode >= Keys.A AndAlso e.KeyCode <= Keys.Z Then
                        yourAns = e.KeyCode - Keys.A : 'note xA = 65, xZ = 90, xNumNumberPad0 = 96
                        ' The prompt appears only for an affordable, unowned item; ownership is
                        ' tested before money, so an owned, unaffordable item reports that it is
                        ' already owned.
                        If money >= cost(yourAns) AndAlso letter(yourAns) = 0 Then
                            ' The confirmation state is left through Escape, which returns to the
                            ' letter list.
                            shopMode = sm.SM_WISH2BUYLETTER : correctString = "Wish to buy *" & LTRSTR.Substring(yourAns, 1) & "* for $" & cost(yourAns) & " ?"
                        ElseIf letter(yourAns) > 0 Then
                            playSFX("buzz.wav") : errText("You have that letter already!", pos(4))
                        ElseIf money < cost(yourAns) Then
                            playSFX("buzz.wav") : errText("Not enough money.", pos(4))
                        End If
                    ElseIf e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9 Then
                        ' Top-row digits take indices 26 to 35, so 7 is index 33.
                        yourAns = e.KeyCode - Keys.D0 + 26 : 'note xD0 == 48, xD9 = 57, xA = 65, xM = 77
                        If money >= cost(yourAns) AndAlso letter(yourAns) = 0 Then
                            shopMode = sm.SM_WISH2BUYLETTER : correctString = "Wish to buy *" & LTRSTR.Substring(yourAns, 1) & "* for $" & cost(yourAns) & " ?"
                        ElseIf letter(yourAns) > 0 Then
                            playSFX("buzz.wav") : errText("You have that letter already!", pos(4))
                        ElseIf money < cost(yourAns) Then
                            playSFX("buzz.wav") : errText("Not enough money.", pos(4))
                        End If
                    ElseIf e.KeyCode >= Keys.NumPad0 AndAlso e.KeyCode <= Keys.NumPad9 Then
                        ' Keypad digits share the same 26 to 35 indices as the top row.
                        yourAns = e.KeyCode - Keys.NumPad0 + 26 : 'note xA = 65, xM = 77, xNumpad0 = 96, xNumpad9 = 105
                        If money >= cost(yourAns) AndAlso letter(yourAns) = 0 Then
                            shopMode = sm.SM_WISH2BUYLETTER : correctString = "Wish to buy *" & LTRSTR.Substring(yourAns, 1) & "* for $" & cost(yourAns) & " ?"
                        ElseIf letter(yourAns) > 0 Then
                            playSFX("buzz.wav") : errText("You have that letter already!", pos(4))
                        ElseIf money < cost(yourAns) Then
                            playSFX("buzz.wav") : errText("Not enough money.", pos(4))
                        End If
                    End If
            End Select
        ElseIf gameMode = mode.LOADGAME Then
            ' Keys 1 to 5 select slots 1 to 5 by their offset from D0.
            If e.KeyCode >= Keys.D1 AndAlso e.KeyCode <= Keys.D5 Then
                selectedSlot = e.KeyCode - Keys.D0
                If selectedOption = 0 Then
                    ' Each slot is read at stuff(selectedSlot * 10 + 1), so slot 3 reads
                    ' stuff(31); a positive value under option 0 needs confirmation, and answering
                    ' No leaves the mode unchanged.
                    If stuff(selectedSlot * 10 + 1) > 0 Then
                        If MsgBox("Really wish to overwrite this save slot?", MsgBoxStyle.YesNo, "Confirm New Game") = MsgBoxResult.Yes Then LoadGame()
                    Else
                        LoadGame()
                    End If
                Else
                    ' Any other title option loads the chosen slot without asking.
                    LoadGame()
                End If

            ElseIf e.KeyCode >= Keys.NumPad1 AndAlso e.KeyCode <= Keys.NumPad5 Then
                ' Keypad slot keys behave exactly like the top-row digits.
                selectedSlot = e.KeyCode - Keys.NumPad0
                If selectedOption = 0 Then
                    If stuff(selectedSlot * 10 + 1) > 0 Then
                        If MsgBox("Really wish to overwrite this save slot?", MsgBoxStyle.YesNo, "Confirm New Game") = MsgBoxResult.Yes Then LoadGame()
                    Else
                        LoadGame()
                    End If
                Else
                    LoadGame()
                End If

            ElseIf e.KeyCode = Keys.Escape Then
                ' Escape on the slot picker is handled here because its Case in the first stage is
                ' empty.
                back2title()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Releases the direction flags with no check on interm or wonGame, so a flag set before a
    ''' round ended is still cleared.
    ''' </summary>
    Private Sub dalredor_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.W, Keys.Up
                Select Case gameMode
                    Case mode.INGAME
                        ' Up and down release covers SLIME as well, matching the games that
                        ' key-down sets the flag for.
                        If gameClicked = game.EIEIO OrElse gameClicked = game.OWNED OrElse gameClicked = game.COLD2 OrElse gameClicked = game.SLIME Then
                            GoUp = False
                        End If
                End Select
            Case Keys.S, Keys.Down
                Select Case gameMode
                    Case mode.INGAME
                        If gameClicked = game.EIEIO OrElse gameClicked = game.OWNED OrElse gameClicked = game.COLD2 OrElse gameClicked = game.SLIME Then
                            GoDown = False
                        End If
                End Select
            Case Keys.A, Keys.Left
                Select Case gameMode
                    Case mode.INGAME
                        ' Left and right release is limited to the three games that steer
                        ' sideways.
                        If gameClicked = game.EIEIO OrElse gameClicked = game.OWNED OrElse gameClicked = game.COLD2 Then
                            GoLeft = False
                        End If
                End Select
            Case Keys.D, Keys.Right
                Select Case gameMode
                    Case mode.INGAME
                        If gameClicked = game.EIEIO OrElse gameClicked = game.OWNED OrElse gameClicked = game.COLD2 Then
                            GoRight = False
                        End If
                End Select
        End Select
    End Sub

End Class
