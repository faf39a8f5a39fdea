' Dispatches a mouse press on the form according to the current gameMode. It turns the click into
' a 1x1 rectangle and hit-tests that against menu rectangles, the shared pos() array or fixed
' screen areas. Menu branches move between screens by setting gameMode, usually after zeroing
' progress and calling the screen's init or dispose helpers. Inside INGAME a second switch on
' gameClicked hands the click to one minigame, and those branches share form-level fields:
' posExists and posID for live objects, the stuff() scratch array, yourAns, correctAns,
' numCorrect, required and timeLeft. Many minigames ignore clicks while interm is nonzero or
' wonGame is set, and those that finish here call exitGame with pay worked out from timeLeft,
' currentEchelon and the score.
Imports System.Drawing.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every hit test below uses a 1x1 Rectangle at the click. IntersectsWith is true when the
    ''' point lies inside the target, with left and top edges included and right and bottom edges
    ''' excluded: a rectangle at X 100 with width 64 answers clicks at x 100 through 163. An empty
    ''' Rectangle, such as an unset pos() entry, can never be hit.
    ''' </summary>
    Private Sub dalredor_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' These are client-area pixels of the form. Later branches mix clickx/clicky with e.X/e.Y,
        ' which hold the same values.
        Dim clickx As Integer = e.X
        Dim clicky As Integer = e.Y

        ''Main switch statement
        '###########DO NOT TOUCH#############################################################################################################################################################
        Select Case gameMode
            ' On the title menu a click can choose an option only once progress is 48 or more, and
            ' this handler never raises progress past 47 itself.
            Case mode.TITLESCREEN
                ' A click before progress reaches 47 skips the intro: progress jumps to 47 and the
                ' first three menu rectangles snap to their final X positions. Because the option
                ' tests need 48, that same click selects nothing. menuLoc(3) is not moved here.
                If progress < 47 Then
                    progress = 47
                    menuLoc(0).X = 272
                    menuLoc(1).X = 272
                    menuLoc(2).X = 368
                End If
                If (menuLoc(0).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) AndAlso (progress >= 48) Then
                    ' Options 0 and 1 lead to the same TITLE2SELECT transition and differ only in
                    ' selectedOption, which the LOADGAME branch reads later, with 0 meaning a new
                    ' game there.
                    selectedOption = 0
                    progress = 0
                    titleXparency = 1.0
                    gameMode = mode.TITLE2SELECT
                ElseIf (menuLoc(1).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) AndAlso (progress >= 48) Then
                    selectedOption = 1
                    progress = 0
                    titleXparency = 1.0
                    gameMode = mode.TITLE2SELECT
                ElseIf (menuLoc(2).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) AndAlso (progress >= 48) Then
                    ' A fresh Bitmap is opened from inst.gif in the startup folder each time the
                    ' instructions are entered. The TITLEINST back button disposes it before
                    ' returning to the title.
                    instBmp = New Bitmap(IO.Path.Combine(Application.StartupPath, "inst.gif"))
                    gameMode = mode.TITLEINST
                ElseIf (menuLoc(3).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) AndAlso (progress >= 48) Then
                    ' initCredits pairs with dispCredits, which the CREDITS branch calls on the
                    ' way back to the title.
                    initCredits()
                    gameMode = mode.CREDITS
                End If
            Case mode.LOADGAME
                ' pos(0) is the back area here. After back2title, the slot tests below still run
                ' on this same click against pos(100) and pos(1) to pos(5).
                If pos(0).IntersectsWith(New Rectangle(e.X, e.Y, 1, 1)) Then
                    back2title()
                End If
                ' Slot 0 at pos(100) can only be picked for a new game and never asks for
                ' confirmation.
                If pos(100).IntersectsWith(New Rectangle(e.X, e.Y, 1, 1)) AndAlso (selectedOption = 0) Then
                    selectedSlot = 0
                    LoadGame()
                End If
                ' Slots 1 to 5 sit in pos(1) to pos(5). selectedSlot is written before any
                ' LoadGame call and stays set even when the overwrite prompt is declined.
                For i As Integer = 1 To 5
                    If pos(i).IntersectsWith(New Rectangle(e.X, e.Y, 1, 1)) Then
                        selectedSlot = i
                        If selectedOption = 0 Then
                            ' Each slot has a block of ten entries in stuff(), and entry slot*10+1
                            ' above 0 marks the slot as used: slot 3 checks stuff(31). Only a new
                            ' game on a used slot asks first; an unused slot, or loading with
                            ' selectedOption not 0, goes straight to LoadGame.
                            If (stuff(selectedSlot * 10 + 1)) > 0 Then
                                If (MsgBox("Really wish to overwrite this save slot?", MsgBoxStyle.YesNo, "Confirm New Game") = MsgBoxResult.Yes) Then
                                    LoadGame()
                                End If
                            Else
                                LoadGame()
                            End If
                        Else
                            LoadGame()
                        End If
                    End If
                Next
            Case mode.SELECTSCREEN
                ' The select screen is a 9 by 7 grid of 64-pixel tiles whose left edge is at x
                ' 112. The bounds are inclusive, 112 to 687 across and 0 to 447 down, exactly 576
                ' by 448 pixels, so selx is 0 to 8, sely is 0 to 6 and gameClicked is 0 to 62.
                ' Clicks outside the grid fall through to the buttons.
                If (clickx >= 0 + 112 AndAlso clickx <= 575 + 112) AndAlso (clicky >= 0 AndAlso clicky <= 447) Then
                    Dim selx, sely As Integer
                    ' Worked example: a click at (300, 150) gives sely = 150 \ 64 = 2 and selx =
                    ' (300 - 112) \ 64 = 2, so gameClicked = 2 * 9 + 2 = 20.
                    sely = clicky \ 64
                    selx = (clickx - 112) \ 64
                    gameClicked = sely * 9 + selx
                    ' A game is playable once its phase() entry is at or below the current act. A
                    ' locked tile only buzzes and shows a message, and nothing else changes.
                    If phase(gameClicked) <= act Then
                        ' All three paths that start the transition set the same six fields in the
                        ' same order, and a change to that sequence must be repeated in each.
                        ' MZ2K5 differs only in asking for confirmation when numLetters() returns
                        ' 8 or fewer.
                        If gameClicked <> game.MZ2K5 Then
                            ' deltaX and deltaY are one eighth of the offset from the tile's
                            ' centre to the point (400, 32). For the tile at selx 2, sely 2 the
                            ' centre is (272, 160), giving (400 - 272) / 8 = 16 and (32 - 160) / 8
                            ' = -16.
                            deltaX = (400 - (selx * 64 + 32 + 112)) / 8
                            deltaY = (32 - (sely * 64 + 32)) / 8
                            progress = 0
                            ' pos(0) is overwritten with the clicked tile's rectangle, which
                            ' SELECTSCREEN_XITION starts from.
                            pos(0) = New Rectangle(selx * 64 + 112, sely * 64, 64, 64)
                            ClockMain.Interval = GAMEINTERVAL
                            ' Every branch that leaves the select screen disposes HUDBmp(1). Every
                            ' branch in this handler that returns to SELECTSCREEN calls
                            ' drawSelectScreen first, and a new exit or entry path should keep
                            ' that pairing.
                            HUDBmp(1).Dispose()
                            gameMode = mode.SELECTSCREEN_XITION
                        ElseIf numLetters() <= 8 Then
                            If MsgBox("It doesn't look like you bought enough letters.  Are you sure you wish to continue?", MsgBoxStyle.YesNo, "Musix Zone 2005") = MsgBoxResult.Yes Then
                                deltaX = (400 - (selx * 64 + 32 + 112)) / 8
                                deltaY = (32 - (sely * 64 + 32)) / 8
                                progress = 0
                                pos(0) = New Rectangle(selx * 64 + 112, sely * 64, 64, 64)
                                ClockMain.Interval = GAMEINTERVAL
                                HUDBmp(1).Dispose()
                                gameMode = mode.SELECTSCREEN_XITION
                            End If
                        Else
                            deltaX = (400 - (selx * 64 + 32 + 112)) / 8
                            deltaY = (32 - (sely * 64 + 32)) / 8
                            progress = 0
                            pos(0) = New Rectangle(selx * 64 + 112, sely * 64, 64, 64)
                            ClockMain.Interval = GAMEINTERVAL
                            HUDBmp(1).Dispose()
                            gameMode = mode.SELECTSCREEN_XITION
                        End If
                    Else
                        playSFX("buzz.wav")
                        MsgBox("Unlock this game by reaching a higher act!", MsgBoxStyle.OkOnly)
                    End If
                ElseIf buttonShop.IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) Then
                    initShopVars()
                    progress = 0
                    HUDBmp(1).Dispose()
                    gameMode = mode.XSHOP
                ElseIf buttonStatus.IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) Then
                    progress = 0
                    playMusic("status.mid")
                    HUDBmp(1).Dispose()
                    gameMode = mode.STATUSSCREEN
                ElseIf buttonOption.IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) Then
                    progress = 0
                    HUDBmp(1).Dispose()
                    initOptionScreen()
                    gameMode = mode.OPTIONSCREEN
                ElseIf buttonExit.IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) Then
                    ' The End statement stops the program at once without calling Dispose on
                    ' objects, so both HUD bitmaps are disposed by hand before it runs.
                    Beep()
                    If MsgBox("Really wish to quit game?", MsgBoxStyle.YesNo, "Confirm Exit") = MsgBoxResult.Yes Then
                        HUDBmp(1).Dispose()
                        HUDBmp(2).Dispose()
                        End
                    End If
                End If
            Case mode.STATUSSCREEN
                ' The status screen has one live area, the back button at x 80 to 151, y 440 to
                ' 463. Other clicks are ignored.
                If New Rectangle(80, 440, 72, 24).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) Then
                    drawSelectScreen()
                    progress = 0
                    gameMode = mode.SELECTSCREEN
                End If
            Case mode.OPTIONSCREEN
                If ESCrect(1).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) Then
                    ' Leaving the option screen always calls saveGame before anything else. When
                    ' enableMusic is 0, the MCI device opened under the alias BGM is also stopped
                    ' through mciSendString.
                    saveGame()
                    If enableMusic = 0 Then
                        mciSendString("STOP BGM", "", 0, 0)
                    End If
                    ' Both option check boxes are hidden and disabled so they take no input on the
                    ' screens that follow.
                    CheckBox1.Hide()
                    CheckBox1.Enabled = False
                    CheckBox2.Hide()
                    CheckBox2.Enabled = False
                    dispOptionScreen()
                    drawSelectScreen()
                    progress = 0
                    gameMode = mode.SELECTSCREEN
                End If
            Case mode.CREDITS
                If ESCrect(1).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) Then
                    dispCredits()
                    back2title()
                End If
            Case mode.GAMEINST
                ' These tests use <=, so each button answers an 85 by 33 area, one pixel wider and
                ' taller than a Rectangle built from the same numbers.
                If clickx >= 288 AndAlso clickx <= 288 + 84 AndAlso clicky >= 410 AndAlso clicky <= 410 + 32 Then 'clicked on the 'back' button
                    ' Going back restores ClockMain.Interval to GAMEINTERVAL before the select
                    ' screen is redrawn. Both buttons hide and disable the slider.
                    ClockMain.Interval = GAMEINTERVAL
                    slider.Hide()
                    slider.Enabled = False
                    drawSelectScreen()
                    gameMode = mode.SELECTSCREEN
                ElseIf clickx >= 428 AndAlso clickx <= 428 + 84 AndAlso clicky >= 410 AndAlso clicky <= 410 + 32 Then 'clicked on the 'play game' button
                    slider.Hide()
                    slider.Enabled = False
                    ' Me.Focus takes keyboard focus back from the slider before enterGame starts
                    ' play.
                    Me.Focus()
                    progress = 0
                    enterGame()
                End If
            Case mode.GAMETITLE
                ' The three start tests work only while pressSpace2Play is set. MZ2K5 ignores
                ' pressRect and offers pos(5) and pos(6) instead, writing 0 or 1 to stuff(12) so
                ' the value is in place when GameInit runs.
                If pressSpace2Play AndAlso (pressRect.IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) AndAlso (gameClicked <> game.MZ2K5) Then
                    progress = 0
                    GameInit()
                    gameMode = mode.INGAME
                ElseIf pressSpace2Play AndAlso pos(5).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso (gameClicked = game.MZ2K5) Then 'new game
                    progress = 0
                    stuff(12) = 0
                    GameInit()
                    gameMode = mode.INGAME
                ElseIf pressSpace2Play AndAlso pos(6).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso (gameClicked = game.MZ2K5) Then 'continue game
                    progress = 0
                    stuff(12) = 1
                    GameInit()
                    gameMode = mode.INGAME
                End If
                ' While pressSpace2Play is off, an MZ2K5 click works the text being typed out,
                ' where stuff(1) counts the characters of correctString reached so far. A click
                ' mid-text jumps to the full length. A click on fully shown text bumps stuff(0),
                ' resets the count to 0 and loads the next text from getAswanText.
                If (gameClicked = game.MZ2K5) AndAlso (stuff(1) = correctString.Length) AndAlso (Not pressSpace2Play) Then
                    stuff(0) += 1
                    stuff(1) = 0
                    correctString = getAswanText()
                ElseIf (gameClicked = game.MZ2K5) AndAlso (stuff(1) < correctString.Length) AndAlso (Not pressSpace2Play) Then
                    stuff(1) = correctString.Length
                End If
            Case mode.ENDING
                ' Clicks are ignored until progress exceeds 30. After that a click runs dispEnding
                ' and initHUD and returns to the select screen.
                If progress > 30 Then
                    dispEnding()
                    initHUD()
                    progress = 0
                    drawSelectScreen()
                    gameMode = mode.SELECTSCREEN
                End If

            Case mode.SHOP
                ' The tab areas pos(10), pos(11) and pos(12) are tested with separate Ifs, and
                ' shopMode changes before the inner Select. The same click is therefore also
                ' tested against the buttons of the newly chosen mode. correctString carries each
                ' mode's prompt line.
                If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(10)) Then
                    shopMode = sm.SM_BUYLETTERS
                    correctString = "We have some nice letters here.  Would you like to buy a vowel?  Click or type your selection."
                End If
                If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(11)) Then
                    shopMode = sm.SM_BUYSKILLS
                    correctString = "Time to train skills.  Select a skill under the 'Set Active' column above, then select an upgrade size."
                End If
                If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(12)) Then
                    exitShop()
                End If

                Select Case shopMode
                    Case sm.SM_BUYLETTERS
                        ' Letters are indexed 0 to 35 in letter(), cost() and LTRSTR, with buttons
                        ' at pos(100) to pos(135). A letter can be chosen only while letter(i) is
                        ' 0 and money covers cost(i). An owned letter ignores the click, and an
                        ' unowned one the player can't afford buzzes.
                        For i As Integer = 0 To 35
                            If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(100 + i)) Then
                                If (money >= cost(i)) AndAlso (letter(i) = 0) Then
                                    yourAns = i
                                    shopMode = sm.SM_WISH2BUYLETTER
                                    ' yourAns keeps the chosen letter index until
                                    ' SM_WISH2BUYLETTER confirms or cancels.
                                    ' LTRSTR.Substring(yourAns, 1) puts that single letter into
                                    ' the prompt.
                                    correctString = "Wish to buy *" & LTRSTR.Substring(yourAns, 1) & "* for $" & cost(i) & " ?"
                                ElseIf (letter(i) <= 0) AndAlso (money < cost(i)) Then
                                    playSFX("buzz.wav")
                                    errText("Not enough money.", pos(4))
                                End If
                            End If
                        Next
                    Case sm.SM_BUYSKILLS
                        ' Only as many skills as the act allows can be made active: act 1 offers
                        ' pos(21), act 2 adds pos(22), and act 3 or more adds pos(23). With act 0
                        ' the upper bound is -1 and the loop does not run.
                        For i As Integer = 0 To Math.Min(act - 1, 2)
                            If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(21 + i)) Then
                                activeSkill = i + 1
                                initHUD()
                            End If
                        Next
                        ' Upgrade sizes 0 to 4 sit in pos(61) to pos(65). Sizes 0 to 2 are always
                        ' offered, size 3 needs act 3 and size 4 needs act 5. The price is cost(i
                        ' + 41), cost(i + 51) or cost(i + 61) for skills 1, 2 and 3, so size 2 of
                        ' skill 2 costs cost(53).
                        For i As Integer = 0 To 4
                            If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(61 + i)) Then
                                Select Case activeSkill
                                    Case 1
                                        If (i < 3) OrElse (act >= 3) Then
                                            If (i < 4) OrElse (act >= 5) Then
                                                If (cool >= cost(i + 41)) Then
                                                    yourAns = i
                                                    shopMode = sm.SM_WISH2BUYSKILL
                                                    correctString = "Wish to buy " & SIZESTR(i) & " upgrade in " & SKILLSTR(activeSkill) & " for " & cost(i + 41) & " cool?"
                                                    ' Exit Select leaves the Select Case activeSkill
                                                    ' block, skipping this case's error lines. The For
                                                    ' loop then goes on to the next size.
                                                    Exit Select
                                                End If
                                            End If
                                        End If
                                        ' This line is reached when the size is locked by act or
                                        ' too dear. A locked size the player could afford gets no
                                        ' feedback, while one they can't afford buzzes with the
                                        ' cool message whether or not it is locked. Skills 2 and 3
                                        ' below repeat this pattern.
                                        If (cool >= cost(i + 41)) Then Exit Select
                                        playSFX("buzz.wav")
                                        errText("You aren't cool enough!", pos(4))
                                    Case 2
                                        If (i < 3) OrElse (act >= 3) Then
                                            If (i < 4) OrElse (act >= 5) Then
                                                If (cool >= cost(i + 51)) Then
                                                    yourAns = i
                                                    shopMode = sm.SM_WISH2BUYSKILL
                                                    correctString = "Wish to buy " & SIZESTR(i) & " upgrade in " & SKILLSTR(activeSkill) & " for " & cost(i + 51) & " cool?"
                                                    Exit Select
                                                End If
                                            End If
                                        End If
                                        If (cool >= cost(i + 51)) Then Exit Select
                                        playSFX("buzz.wav")
                                        errText("You aren't cool enough!", pos(4))
                                    Case 3
                                        If (i < 3) OrElse (act >= 3) Then
                                            If (i < 4) OrElse (act >= 5) Then
                                                If (cool >= cost(i + 61)) Then
                                                    yourAns = i
                                                    shopMode = sm.SM_WISH2BUYSKILL
                                                    correctString = "Wish to buy " & SIZESTR(i) & " upgrade in " & SKILLSTR(activeSkill) & " for " & cost(i + 61) & " cool?"
                                                    Exit Select
                                                End If
                                            End If
                                        End If
                                        If (cool >= cost(i + 61)) Then Exit Select
                                        playSFX("buzz.wav")
                                        errText("You aren't cool enough!", pos(4))
                                    ' With activeSkill not 1, 2 or 3, every size button buzzes
                                    ' instead.
                                    Case Else
                                        playSFX("buzz.wav")
                                        errText("No active skill has been set.", pos(4))
                                End Select
                            End If
                        Next
                    Case sm.SM_WISH2BUYLETTER
                        ' pos(7) confirms and pos(8) cancels. Both return to SM_BUYLETTERS with
                        ' its prompt restored.
                        If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(7)) Then
                            playSFX("buy.mp3")
                            ' Setting letter(yourAns) to 1 makes the buy loop above ignore this
                            ' letter from now on. Money drops by the price that the earlier test
                            ' checked against it.
                            letter(yourAns) = 1
                            money -= cost(yourAns)
                            initHUD()
                            shopMode = sm.SM_BUYLETTERS
                            correctString = "We have some nice letters here.  Would you like to buy a vowel?  Click or type your selection."
                        End If
                        If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(8)) Then
                            shopMode = sm.SM_BUYLETTERS
                            correctString = "We have some nice letters here.  Would you like to buy a vowel?  Click or type your selection."
                        End If
                    Case sm.SM_WISH2BUYSKILL
                        ' Buying goes ahead only while the active skill is below its cap,
                        ' 100. At the cap the press only reports that the skill is maxed.
                        If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(7)) AndAlso ((activeSkill <> 1) OrElse (numer <> 100)) AndAlso ((activeSkill <> 2) OrElse (aspir <> 100)) AndAlso ((activeSkill <> 3) OrElse (vox <> 100)) Then
                            ' yourAns is the size index 0 to 4 picked in SM_BUYSKILLS. The price
                            ' is read again here from the same cost() slot the prompt showed.
                            Select Case activeSkill
                                Case 1
                                    Select Case yourAns
                                        ' Gains per size are 1, 4, 7, 15 and 24 here, 1, 3, 8, 15
                                        ' and 28 for aspir, and 1, 3, 6, 11 and 18 for vox. Each
                                        ' result is clipped to 100 while the full price
                                        ' is still charged.
                                        Case 0 : numer += 1
                                        Case 1 : numer += 4
                                        Case 2 : numer += 7
                                        Case 3 : numer += 15
                                        Case 4 : numer += 24
                                    End Select
                                    ' Worked example: numer at 90 with size 3 becomes 105 and is
                                    ' cut back to 100, while cost(44) is still taken from cool.
                                    If (numer > 100) Then numer = 100
                                    cool -= cost(yourAns + 41)
                                Case 2
                                    Select Case yourAns
                                        Case 0 : aspir += 1
                                        Case 1 : aspir += 3
                                        Case 2 : aspir += 8
                                        Case 3 : aspir += 15
                                        Case 4 : aspir += 28
                                    End Select
                                    If (aspir > 100) Then aspir = 100
                                    cool -= cost(yourAns + 51)
                                Case 3
                                    Select Case yourAns
                                        Case 0 : vox += 1
                                        Case 1 : vox += 3
                                        Case 2 : vox += 6
                                        Case 3 : vox += 11
                                        Case 4 : vox += 18
                                    End Select
                                    If (vox > 100) Then vox = 100
                                    cool -= cost(yourAns + 61)
                            End Select
                            playSFX("skill.wav")
                            initHUD()

                            shopMode = sm.SM_BUYSKILLS
                            correctString = "Time to train skills.  Select a skill under the 'Set Active' column above, then select an upgrade size."
                        ElseIf New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(7)) Then
                            ' This branch runs only when pos(7) was hit and the guard above
                            ' failed, which happens only at a cap of 100. So this check always
                            ' matches for activeSkill 1 to 3, and shopMode stays on
                            ' SM_WISH2BUYSKILL.
                            If ((activeSkill = 1) AndAlso (numer = 100)) OrElse ((activeSkill = 2) AndAlso (aspir = 100)) OrElse ((activeSkill = 3) AndAlso (vox = 100)) Then
                                playSFX("buzz.wav")
                                errText("That skill is maxed!", pos(4))
                            End If
                        End If
                        ' Cancelling charges nothing and goes back to the size list with its
                        ' prompt.
                        If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(8)) Then
                            shopMode = sm.SM_BUYSKILLS
                            correctString = "Time to train skills.  Select a skill under the 'Set Active' column above, then select an upgrade size."
                        End If
                End Select


            Case mode.INGAME
                ' During play the click goes to the branch for gameClicked. Many branches do
                ' nothing while interm is nonzero or wonGame is set, and several raise interm
                ' after taking an answer, which blocks further clicks until interm is back to 0.
                Select Case gameClicked
                    Case game.NUQULAR
                        ' NUQULAR treats pos(0) as the blast area, and pos(101) keeps a copy of
                        ' it. Every live object from pos(1) to pos(maxAtOnce) overlapping pos(0)
                        ' is scored and removed on this one click.
                        If wonGame OrElse (interm <> 0) Then Exit Sub
                        pos(101) = pos(0)
                        For i As Integer = 1 To maxAtOnce
                            If (pos(i).IntersectsWith(pos(0)) AndAlso posExists(i)) Then
                                'BOMB
                                playSFX("bomb.mp3", 2)
                                If posID(i) = 1 Then
                                    playSFX("correct.mp3")
                                    ' An object with posID 1 gains its posString length in points,
                                    ' and any other posID loses it, floored at 0. Removing a wrong
                                    ' "cat" with numCorrect at 2 gives 2 - 3 = -1, clamped to 0.
                                    numCorrect += posString(i).Length
                                    ytxt("+" & posString(i).Length & " pts", pos(i))
                                Else
                                    playSFX("buzz.wav")
                                    numCorrect -= posString(i).Length
                                    errText("-" & posString(i).Length & " pts", pos(i))
                                    If (numCorrect < 0) Then numCorrect = 0
                                End If
                                posExists(i) = False
                            End If
                        Next
                        ' interm rises once per click whether or not anything was hit, so even a
                        ' miss blocks further NUQULAR clicks until interm is 0 again.
                        interm += 1
                    Case game.WEIGH2GO
                        If wonGame OrElse (interm <> 0) Then Exit Sub
                        ' The four answers are pos(201) to pos(204). The chosen index goes to
                        ' yourAns, and interm rises whether or not it matched correctAns, so only
                        ' the sound differs here.
                        For i As Integer = 0 To 3
                            If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(201 + i)) Then
                                yourAns = i
                                If (yourAns = correctAns) Then
                                    playSFX("correct.mp3")
                                Else
                                    playSFX("buzz.wav")
                                End If
                                interm += 1
                            End If
                        Next

                    Case game.SPACE3
                        If wonGame Then Exit Sub
                        ' A left press lowers yourAns and a right press raises it, clamped to 0
                        ' through 4. Other buttons do nothing.
                        If e.Button = MouseButtons.Left Then
                            playSFX("pop.mp3")
                            yourAns -= 1
                            If yourAns < 0 Then yourAns = 0
                        ElseIf e.Button = MouseButtons.Right Then
                            playSFX("skill.wav")
                            yourAns += 1
                            If yourAns > 4 Then yourAns = 4
                        End If
                    Case game.EXTENDO
                        If Not wonGame Then
                            ' yourAns counts down once per click, and the shot is used even when
                            ' roomformore() reports no free slot. When 3 or fewer are left after
                            ' the shot, warning.mp3 plays as well. Clicking with 0 left loses the
                            ' game.
                            If yourAns > 0 Then
                                yourAns -= 1
                                If yourAns <= 3 Then playSFX("warning.mp3")
                                playSFX("lazer.mp3")
                                If roomformore() Then
                                    Dim thisOne = getIndex()
                                    ' The new object is 10 by 22, centred on pos(0) horizontally
                                    ' and starting 11 pixels above its top. Width / 2 is a Double,
                                    ' so X is rounded back to Integer: pos(0) at X 100 with width
                                    ' 31 gives 110.5, which rounds to the even 110.
                                    pos(thisOne) = New Rectangle((pos(0).X + pos(0).Width / 2) - 5, pos(0).Y - 11, 10, 22)
                                    ' A left press makes posID 0 and any other button makes posID
                                    ' 1. Velocity and acceleration come from randGen(20, 30) and
                                    ' randGen(0, 2).
                                    If e.Button = MouseButtons.Left Then
                                        posID(thisOne) = 0
                                    Else
                                        posID(thisOne) = 1
                                    End If
                                    posExists(thisOne) = True
                                    posVelY(thisOne) = randGen(20, 30)
                                    posAccelY(thisOne) = randGen(0, 2)
                                End If
                            ElseIf yourAns <= 0 Then
                                playSFX("wrong.mp3", 3)
                                exitGame(False, 0, 0)
                            End If
                        End If

                    Case game.DISHOUT
                        ' mDown is set on any press while interm is 0, even one that hits nothing.
                        ' Only the first live object hit is taken: stuff(2) keeps its index,
                        ' stuff(3) and stuff(4) its centre, and stuff(0) a copy of stuff(1).
                        If (interm = 0) AndAlso (Not wonGame) Then
                            mDown = True

                            For i As Integer = 1 To maxAtOnce
                                If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(i)) AndAlso (posExists(i)) Then
                                    playSFX("tap.wav")
                                    stuff(0) = stuff(1)
                                    stuff(2) = i
                                    stuff(3) = pos(i).X + (pos(i).Width / 2)
                                    stuff(4) = pos(i).Y + (pos(i).Height / 2)
                                    ' Both boxes sit 10 pixels below the click, and pos(103) ends
                                    ' exactly where pos(104) begins, 14 pixels left of the click.
                                    ' A click at (400, 300) gives (330, 310, 56, 24) and (386,
                                    ' 310, 112, 24).
                                    pos(103) = New Rectangle((clickx) - 35 - 35, clicky + 10, 56, 24) 'pause
                                    pos(104) = New Rectangle((clickx) - 7 - 7, clicky + 10, 112, 24) 'display string
                                    Exit For
                                End If
                            Next
                        End If

                    Case game.SAFEZONE
                        If Not wonGame Then
                            Dim dist As Integer = Math.Abs(clickx - pos(0).X)
                            ' Pressing left of pos(0).X gains and pressing on or right of it
                            ' loses. The amount is 100 minus the distance, but at least
                            ' 1, so any press 99 or more pixels away moves the score by
                            ' exactly 1.
                            If clickx < pos(0).X Then
                                playSFX("saved.wav")
                                ' Worked example: with pos(0).X at 300, a press at x 260 is 40
                                ' away and adds 60, while one at 350 is 50 away and takes off 50.
                                yourAns += Math.Max(100 - dist, 1)
                                ytxt("Nice! +" & Math.Max((100 - dist), 1) & " pts", New Rectangle(clickx - 100, clicky + 16, 200, 120))
                            Else
                                playSFX("buzz.wav")
                                yourAns -= Math.Max(100 - dist, 1)
                                errText("Bzzt! -" & Math.Max((100 - dist), 1) & " pts", New Rectangle(clickx - 100, clicky - 50, 200, 120))
                            End If
                        End If

                    Case game.MO3
                        If Not wonGame Then
                            ' MO3 scans from index 0, so pos(0) counts as an object here. A hit
                            ' adds its posID to numCorrect. stuff(0) is the ceiling, and
                            ' warning.mp3 plays once 15 or fewer points remain below it.
                            For i As Integer = 0 To maxAtOnce
                                If pos(i).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso posExists(i) Then
                                    numCorrect += posID(i)
                                    playSFX("saved.wav")
                                    If stuff(0) - numCorrect <= 15 Then
                                        playSFX("warning.mp3")
                                    End If
                                    ' The clicked object spawns up to four neighbours, left,
                                    ' above, right and below, each one pixel clear of it, with
                                    ' posID from randGen(1, 13). Only X and Y are written, so each
                                    ' new entry keeps the Width and Height its pos() slot already
                                    ' had.
                                    For side As Integer = 0 To 3
                                        If roomformore() Then
                                            Dim thisOne = getIndex()
                                            posExists(thisOne) = True
                                            Select Case side
                                                Case 0
                                                    pos(thisOne).X = pos(i).X - pos(i).Width - 1
                                                    pos(thisOne).Y = pos(i).Y
                                                Case 1
                                                    pos(thisOne).X = pos(i).X
                                                    pos(thisOne).Y = pos(i).Y - pos(i).Height - 1
                                                Case 2
                                                    pos(thisOne).X = pos(i).X + pos(i).Width + 1
                                                    pos(thisOne).Y = pos(i).Y
                                                Case 3
                                                    pos(thisOne).X = pos(i).X
                                                    pos(thisOne).Y = pos(i).Y + pos(i).Height + 1
                                            End Select
                                            posID(thisOne) = randGen(1, 13)
                                        End If
                                    Next
                                    ' Winning needs a numCorrect that is an exact multiple of
                                    ' required and a clicked object touching the 800 by 600
                                    ' border. Otherwise, going past stuff(0) loses, and landing
                                    ' exactly on stuff(0) does neither.
                                    If (numCorrect Mod required = 0) AndAlso ((pos(i).X <= 0) OrElse (pos(i).Right >= 800) OrElse (pos(i).Y <= 0) OrElse (pos(i).Bottom >= 600)) Then
                                        ' Worked example: timeLeft 250, currentEchelon 1, stuff(0)
                                        ' 100 and numCorrect 80 give (25 * 2) + 20 = 70 and 5 +
                                        ' (20 \ 7) = 7.
                                        exitGame(True, CInt(((timeLeft \ 10) * (currentEchelon + 1)) + (stuff(0) - numCorrect)), CInt((timeLeft \ 50) + ((stuff(0) - numCorrect) \ 7)))
                                    ElseIf numCorrect > stuff(0) Then
                                        playSFX("wrong.mp3", 3)
                                        exitGame(False, 0, 0)
                                    End If
                                    ' The clicked object is removed only after its neighbours are
                                    ' placed and the end tests have read its position. The loop
                                    ' then stops if the game has ended, so no later hit is scored
                                    ' on the same click.
                                    posExists(i) = False
                                    If wonGame OrElse gameMode <> mode.INGAME Then Exit For   'the game has ended
                                End If
                            Next
                        End If
                    Case game.SQUAREZIA
                        Dim collided As Boolean = False
                        If (interm = 0) AndAlso (Not wonGame) Then
                            ' pos(1) to pos(numCorrect) are placed pieces, and the stuff(1)
                            ' obstacles start at pos(101).
                            For i As Integer = 1 To numCorrect
                                ' A press overlapping a placed piece leaves the handler at once
                                ' through Exit Sub, while an obstacle hit leaves only its loop.
                                ' Both raise interm, so the placement below is skipped.
                                ' Rectangle.Intersect shrinks pos(0) in place to the overlapping
                                ' area.
                                If pos(i).IntersectsWith(pos(0)) Then
                                    pos(0).Intersect(pos(i))
                                    playSFX("wrong.mp3", 3)
                                    collided = True
                                    interm += 1
                                    Exit Sub
                                End If
                            Next
                            If (stuff(1) > 0) Then
                                For i As Integer = 1 To stuff(1)
                                    If pos(i + 100).IntersectsWith(pos(0)) Then
                                        pos(0).Intersect(pos(i + 100))
                                        playSFX("wrong.mp3", 3)
                                        collided = True
                                        interm += 1
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                        If Not collided AndAlso (interm = 0) AndAlso (Not wonGame) Then
                            ' A clear spot is kept: numCorrect grows, the piece is copied into
                            ' pos(numCorrect), and stuff(0) adds the remaining time as score.
                            numCorrect += 1
                            pos(numCorrect) = pos(0)
                            stuff(0) += timeLeft
                            playSFX("saved.wav")
                            If (numCorrect >= required) Then
                                ' Worked example: stuff(0) at 1230 with currentEchelon 2 pays 123
                                ' * 3 = 369 and 1230 \ 50 = 24. Before the target is reached,
                                ' getQuery is called for the next round.
                                exitGame(True, CInt((stuff(0) \ 10) * (currentEchelon + 1)), CInt(stuff(0) \ 50))
                            Else
                                getQuery()
                            End If
                        End If


                    Case game.SLOTS
                        ' SLOTS reacts only to pos(8), and only by raising interm.
                        If (New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(8))) AndAlso (interm = 0) AndAlso (Not wonGame) Then
                            interm += 1
                        End If
                    Case game.WHEREITSAT
                        If (interm = 0) AndAlso (Not wonGame) Then
                            ' stuff(0) is the number of answers on screen, starting at pos(0). A
                            ' correct pick adds timeLeft to stuff(2) and one to numCorrect, and
                            ' any pick raises interm.
                            For i As Integer = 0 To (stuff(0) - 1)
                                If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(i)) Then
                                    yourAns = i
                                    If yourAns = correctAns Then
                                        playSFX("correct.mp3")
                                        stuff(2) += (timeLeft)
                                        numCorrect += 1
                                    Else
                                        playSFX("buzz.wav")
                                    End If
                                    interm += 1
                                End If
                            Next
                        End If
                    Case game.MEMORYZONE
                        ' MEMORYZONE takes answers only once stuff(4) is 1. The choices are pos(0)
                        ' to pos(numCorrect - 1), so numCorrect is the count of choices here
                        ' rather than a score.
                        If (interm = 0) AndAlso (Not wonGame) AndAlso stuff(4) = 1 Then
                            For i As Integer = 0 To (numCorrect - 1)
                                If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(i)) Then
                                    yourAns = i
                                    If yourAns = correctAns Then
                                        playSFX("correct.mp3")
                                    Else
                                        playSFX("buzz.wav")
                                    End If
                                    interm += 1
                                End If
                            Next
                        End If
                    Case game.BURN3ZINES
                        If (interm = 0) AndAlso (Not wonGame) Then
                            ' The two Ifs are independent: a left press sets mDown and a right
                            ' press sets piss. Neither flag is cleared here.
                            If e.Button = MouseButtons.Left Then mDown = True
                        End If
                        If (interm = 0) AndAlso (Not wonGame) Then
                            If e.Button = MouseButtons.Right Then piss = True
                        End If
                    Case game.SCISSORS61
                        If (interm = 0) AndAlso (Not wonGame) Then
                            ' mDown is set first and cleared again if pos(0) covers any live
                            ' object, after the occupied message is shown. scoreRect goes 100
                            ' pixels left of pos(0): below it for clicks above y 450, and 150
                            ' pixels above its top otherwise.
                            mDown = True
                            playSFX("electro.mp3")
                            scoreRect.X = pos(0).Left - 100
                            ' IIf evaluates both results and returns Object, which is converted
                            ' back to Integer for scoreRect.Y.
                            scoreRect.Y = IIf(clicky < 450, pos(0).Bottom, pos(0).Top - 150)
                            For i As Integer = 1 To maxAtOnce
                                If pos(0).IntersectsWith(pos(i)) AndAlso (posExists(i)) Then
                                    playSFX("buzz.wav")
                                    errText("That space is occupied!", New Rectangle(pos(0).X - 100, pos(0).Y, 300, 100))
                                    mDown = False
                                    Exit For
                                End If
                            Next
                        End If
                    Case game.ZWORDS
                        ' The loop stops at the first live object hit. stuff(i) becomes 1 for that
                        ' object and stuff(200) records its index, so these per-object entries
                        ' stay clear of stuff(200) only while maxAtOnce is below 200.
                        If (interm = 0) AndAlso (Not wonGame) Then
                            mDown = True
                            For i As Integer = 0 To maxAtOnce
                                If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(i)) AndAlso posExists(i) Then
                                    stuff(i) = 1
                                    playSFX("tap.wav")
                                    stuff(200) = i
                                    Exit For
                                End If
                            Next
                        End If
                    Case game.NUKELELE
                        If (interm = 0) AndAlso (Not wonGame) Then
                            ' The four buttons are pos(0) to pos(3). A button is right when its
                            ' posID equals stuff(0) or stuff(1), so two buttons can be right at
                            ' once, and button 2 plays uke2.wav. A wrong button raises interm.
                            For i As Integer = 0 To 3
                                If New Rectangle(clickx, clicky, 1, 1).IntersectsWith(pos(i)) Then
                                    If (posID(i) = stuff(0)) OrElse (posID(i) = stuff(1)) Then
                                        playSFX("uke" & i & ".wav", 2)
                                        numCorrect += 1
                                        If numCorrect >= required Then
                                            ' Worked example: timeLeft 95 at currentEchelon 0 pays
                                            ' 95 \ 10 = 9 and 95 \ 30 = 3.
                                            exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 30)
                                        Else
                                            getQuery()
                                        End If
                                    Else
                                        interm += 1
                                    End If
                                End If
                            Next
                        End If
                    Case game.VECTOR
                        ' Presses are refused until progress reaches 10. After that, a left press
                        ' sets mDown and a right press sets piss.
                        If (interm = 0) AndAlso (Not wonGame) AndAlso (e.Button = MouseButtons.Left) AndAlso (progress >= 10) Then mDown = True
                        If (interm = 0) AndAlso (Not wonGame) AndAlso (e.Button = MouseButtons.Right) AndAlso (progress >= 10) Then piss = True
                    Case game.THEMINEZ
                        If (wonGame = False) AndAlso (interm = 0) Then
                            For i As Integer = 0 To 63
                                ' posVelY(i) = 0 marks an unopened tile, and opening sets it to 1
                                ' so each tile is scored once.
                                If pos(i).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso (posVelY(i) = 0) Then
                                    If (posID(i) = 0) Then 'You clicked on a smiley face
                                        playSFX("saved.wav")
                                        numCorrect += 1
                                        ' Opening a safe tile stores surroundingMines(i) in
                                        ' posVelX(i) and counts the tile toward required.
                                        posVelX(i) = surroundingMines(i)
                                        If numCorrect >= required Then
                                            exitGame(True, CInt(stuff(1) * 20 * (currentEchelon + 1)), CInt(stuff(1)))
                                        End If
                                    Else 'You clicked on a mine
                                        playSFX("blox5.wav")
                                        ' stuff(1) is how many more mine hits are allowed.
                                        ' warning.mp3 plays when it reaches 0, and the next mine
                                        ' takes it below 0 and raises interm. The win pays
                                        ' stuff(1) * 20 * (currentEchelon + 1), so 2 left at
                                        ' currentEchelon 1 pays 80 and 2.
                                        stuff(1) -= 1
                                        If stuff(1) = 0 Then playSFX("warning.mp3")
                                        If stuff(1) < 0 Then interm += 1
                                    End If
                                    posVelY(i) = 1
                                End If
                            Next
                        End If
                    Case game.MO2
                        If Not wonGame Then
                            For i As Integer = 0 To maxAtOnce
                                If pos(i).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso posExists(i) Then
                                    ' A number that numberWasCalled accepts adds its posID to
                                    ' correctAns, and the game is won once correctAns reaches
                                    ' required. Every clicked object is removed, right or wrong.
                                    If numberWasCalled(posID(i)) Then
                                        correctAns += posID(i)
                                        playSFX("saved.wav")
                                        ytxt("Nice! +" & posID(i) & " happiness", New Rectangle(clickx - 100, clicky + 16, 200, 120))
                                        If correctAns >= required Then
                                            exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 50)
                                        End If
                                    Else
                                        ' The penalty is Int(posID / (10 - currentEchelon)), but
                                        ' at least 1. posID 25 at currentEchelon 3 gives Int(3.57)
                                        ' = 3, and posID 4 at currentEchelon 0 gives Int(0.4) = 0,
                                        ' raised to 1.
                                        correctAns -= Math.Max(1, Int(posID(i) / (10 - currentEchelon)))
                                        playSFX("buzz.wav")
                                        errText("That's not a magic number. -" & Math.Max(1, Int(posID(i) / (10 - currentEchelon))) & " happiness", New Rectangle(clickx - 100, clicky + 16, 200, 120))
                                    End If
                                    posExists(i) = False
                                    If wonGame Then Exit For
                                End If
                            Next
                        End If
                    Case game.SOUPEY
                        If (wonGame = False) AndAlso (e.Button = MouseButtons.Left) Then
                            If pos(0).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) Then
                                ' Only a left press on pos(0) counts here. The sound depends on
                                ' stuff(1): 20 or more plays drink.mp3, 6 to 19 plays blox5.wav,
                                ' and anything lower plays blox1.wav.
                                Select Case (stuff(1))
                                    Case Is >= 20
                                        playSFX("drink.mp3")
                                    Case 6 To 19
                                        playSFX("blox5.wav")
                                    Case Else
                                        playSFX("blox1.wav")
                                End Select
                                ' stuff(1) is taken from stuff(0) and reset to 1, so stuff(0) 30
                                ' with stuff(1) 12 leaves 18. The game is won when stuff(0)
                                ' reaches 0 or below. A right press only sets mDown.
                                stuff(0) -= stuff(1)
                                stuff(1) = 1
                                If stuff(0) <= 0 Then
                                    exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 40)
                                End If
                            End If
                        ElseIf (wonGame = False) AndAlso (e.Button = MouseButtons.Right) Then 'You right clicked
                            mDown = True
                        End If
                    Case game.MASH2EGGS
                        If Not wonGame Then
                            'make an egg drop there
                            stuff(4) = clickx
                            ' The click point reaches spawnObject through stuff(4) and stuff(5),
                            ' which are written before the call. With no free slot, the point is
                            ' stored and nothing appears.
                            stuff(5) = clicky
                            If roomformore() Then
                                spawnObject()
                            End If
                        End If
                    Case game.PRESSZBUTTON
                        If Not wonGame Then
                            ' pos(0) is the button, and pos(1) to pos(stuff(1)) are objects that
                            ' lose the game when clicked. e.Clicks is 2 on the second press of a
                            ' double click, so that press adds 2 and shows the combo text.
                            For i As Integer = 0 To stuff(1)
                                If pos(i).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso (posExists(i)) AndAlso (Not wonGame) Then
                                    If i = 0 Then
                                        numCorrect += e.Clicks
                                        playSFX("saved.wav")
                                        ' pos(50) grows by 3 pixels per click on each side, so a
                                        ' double click widens it by 12. The win pays e.Clicks *
                                        ' (currentEchelon + 1) and e.Clicks \ 3, which for a
                                        ' single click at currentEchelon 0 is 1 and 0.
                                        pos(50).Inflate(e.Clicks * 3, e.Clicks * 3)
                                        stuff(2) = 2
                                        scoreRect.X = pos(0).Left - 100
                                        scoreRect.Y = IIf(clicky < 450, pos(0).Bottom, pos(0).Top - 150)
                                        If e.Clicks > 1 Then
                                            ytxt(e.Clicks & " combo!", scoreRect)
                                        End If
                                        If numCorrect >= required Then
                                            exitGame(True, e.Clicks * (currentEchelon + 1), e.Clicks \ 3)
                                        End If
                                        Exit For
                                    Else
                                        playSFX("wrong.mp3", 3)
                                        exitGame(False, 0, 0)
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    Case game.MATCH22
                        If Not wonGame Then
                            ' Matching takes two steps, and stuff(0) at 0 means the first card is
                            ' still to be picked from pos(0) to pos(21). That card is hidden and
                            ' its partner is expected at index i + 22, so picking pos(5) makes
                            ' correctAns 27.
                            If stuff(0) = 0 Then
                                For i As Integer = 0 To 21
                                    If pos(i).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso (posExists(i)) AndAlso (Not wonGame) Then
                                        yourAns = i
                                        correctAns = i + 22
                                        posExists(i) = False
                                        stuff(0) = 1
                                        Exit For
                                    End If
                                Next
                            Else
                                For i As Integer = 22 To 43
                                    If pos(i).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso (posExists(i)) AndAlso (Not wonGame) Then
                                        If (i = correctAns) Then
                                            playSFX("saved.wav")
                                            ytxt("Nice!", New Rectangle(clickx - 100, clicky + 16, 200, 120))
                                            numCorrect += 1
                                            posExists(i) = False
                                            stuff(0) = 0
                                            If numCorrect >= required AndAlso (Not wonGame) Then
                                                exitGame(True, (timeLeft \ 15) * (currentEchelon + 1), timeLeft \ 40)
                                            End If
                                        Else
                                            playSFX("buzz.wav")
                                            errText("Sorry, that's not a match!", New Rectangle(clickx - 100, clicky + 16, 200, 120))
                                            ' A wrong second pick costs 10 from timeLeft and shows
                                            ' the first card again through yourAns. Either way
                                            ' stuff(0) goes back to 0 for a new pair.
                                            timeLeft -= 10
                                            posExists(yourAns) = True
                                            stuff(0) = 0
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    Case game.Q3
                        ' Each index from DIR_N to DIR_NW is tested as a clickable area, only
                        ' while stuff(0) is 0. A wrong pick loses the game at once rather than
                        ' raising interm.
                        For i As Integer = DIR_N To DIR_NW
                            If pos(i).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso (Not wonGame) AndAlso (interm = 0) AndAlso (stuff(0) = 0) Then
                                yourAns = i
                                If yourAns = correctAns Then
                                    playSFX("correct.mp3")
                                    numCorrect += 1
                                    interm += 1
                                Else
                                    playSFX("wrong.mp3", 3)
                                    exitGame(False, 0, 0)
                                End If
                            End If
                        Next
                    Case game.RITECOLOR
                        If wonGame Then Exit Sub
                        ' pos(6), pos(7) and pos(8) give yourAns 0, 1 and 2. The ElseIf chain
                        ' takes at most one answer per click.
                        If (interm = 0) AndAlso (pos(6).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                            yourAns = 0
                            interm += 1
                        ElseIf (interm = 0) AndAlso (pos(7).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                            yourAns = 1
                            interm += 1
                        ElseIf (interm = 0) AndAlso (pos(8).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                            yourAns = 2
                            interm += 1
                        End If
                    Case game.SIDE2SIDE
                        If pos(0).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) Then
                            ' A press on pos(0) scores only while stuff(5) is 1 and loses at any
                            ' other time. A score sets stuff(6) to 2, and reaching required wins
                            ' with zero pay.
                            If stuff(5) = 1 Then
                                If (Not wonGame) Then
                                    playSFX("doh.wav")
                                    numCorrect += 1
                                    stuff(6) = 2
                                    If (numCorrect >= required) Then
                                        exitGame(True, 0, 0)
                                    End If
                                End If
                            Else
                                If (Not wonGame) Then
                                    playSFX("wrong.mp3", 3)
                                    exitGame(False, 0, 0)
                                End If
                            End If
                        End If
                    Case game.ITSGOING2BREAK
                        For i As Integer = 0 To maxAtOnce
                            ' One click rescues every live object under it, each counting once.
                            ' The pay is correctAns * (currentEchelon + 1) * 5 and correctAns - 8,
                            ' and the second value is negative when correctAns is under 8.
                            If pos(i).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso posExists(i) AndAlso (Not wonGame) Then
                                posExists(i) = False
                                playSFX("saved.wav")
                                numCorrect += 1
                                ytxt("Rescued a " & objName(posID(i)), New Rectangle(clickx - 75, clicky + 16, 150, 50))
                                If numCorrect >= required Then exitGame(True, correctAns * (currentEchelon + 1) * 5, correctAns - 8)
                            End If
                        Next
                    Case game.XL2
                        If (Not wonGame) AndAlso (interm = 0) Then
                            ' The loop goes on after a wrong pick, so a later overlapping choice
                            ' can still be taken; only a correct pick stops it. interm rises on
                            ' each pick.
                            For i As Integer = 0 To (numCorrect - 1)
                                If pos(i).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso (Not wonGame) Then
                                    yourAns = i
                                    playSFX("claw.mp3")
                                    interm += 1
                                    If yourAns = correctAns Then
                                        playSFX("correct.mp3")
                                        Exit For
                                    Else
                                        playSFX("buzz.wav")
                                    End If
                                End If
                            Next
                        End If
                    ' These three games are played with the arrow keys, and a click only shows a
                    ' reminder.
                    Case game.EIEIO, game.COLD2, game.SLIME
                        If (Not wonGame) Then
                            playSFX("buzz.wav")
                            errText("Use the arrow keys for this game.", New Rectangle(clickx - 100, clicky + 16, 200, 120))
                        End If
                    Case game.SIMONSEZ
                        ' stuff(3) above 0 makes a matching press right, and stuff(3) at 0 makes
                        ' it wrong. A right press adds timeLeft / 10 to stuff(4) and a wrong one
                        ' takes it off, with stuff(5) keeping the signed change. Either way interm
                        ' rises.
                        If (interm <> 0) OrElse wonGame Then Exit Sub
                        Select Case e.Button
                            Case MouseButtons.Left
                                ' A left single click answers commands 1 and 2, and a left double
                                ' click answers 4 and 5. In a double click the first press arrives
                                ' with Clicks 1, so for command 1 or 2 that first press answers
                                ' and the second press finds interm set and returns.
                                If e.Clicks = 1 AndAlso (correctAns = 1 OrElse correctAns = 2) Then 'added 2/24/08
                                    If stuff(3) > 0 Then
                                        playSFX("correct.mp3")
                                        stuff(4) += (timeLeft / 10)
                                        stuff(5) = (timeLeft / 10)
                                        interm += 1
                                    End If
                                End If
                                If e.Clicks = 1 AndAlso (correctAns = 1 OrElse correctAns = 2) Then 'added 2/24/08
                                    If stuff(3) = 0 Then
                                        playSFX("wrong.mp3", 3)
                                        stuff(4) -= (timeLeft / 10)
                                        stuff(5) = -(timeLeft / 10)
                                        interm += 1
                                    End If
                                End If
                                If e.Clicks = 2 AndAlso (correctAns = 4 OrElse correctAns = 5) Then 'added 2/24/08
                                    If stuff(3) > 0 Then
                                        playSFX("correct.mp3")
                                        stuff(4) += (timeLeft / 10)
                                        stuff(5) = (timeLeft / 10)
                                        interm += 1
                                    End If
                                End If
                                If e.Clicks = 2 AndAlso (correctAns = 4 OrElse correctAns = 5) Then 'added 2/24/08
                                    If stuff(3) = 0 Then
                                        playSFX("wrong.mp3", 3)
                                        stuff(4) -= (timeLeft / 10)
                                        stuff(5) = -(timeLeft / 10)
                                        interm += 1
                                    End If
                                End If
                                ' Command 7 counts as a miss for a press of either button while
                                ' stuff(3) is above 0. When stuff(3) is 0, command 7 ignores the
                                ' press.
                                If (correctAns = 7) AndAlso (stuff(3) > 0) Then
                                    playSFX("wrong.mp3", 3)
                                    stuff(4) -= (timeLeft / 10)
                                    stuff(5) = -(timeLeft / 10)
                                    interm += 1
                                End If
                            ' Right button: a single click answers commands 1 and 3, and a double
                            ' click answers 4 and 6. So 1 takes either single click, 4 either
                            ' double click, and 5 needs the left double.
                            Case MouseButtons.Right
                                If e.Clicks = 1 AndAlso (correctAns = 1 OrElse correctAns = 3) Then 'added 2/24/08
                                    If stuff(3) > 0 Then
                                        playSFX("correct.mp3")
                                        stuff(4) += (timeLeft / 10)
                                        stuff(5) = (timeLeft / 10)
                                        interm += 1
                                    End If
                                End If
                                If e.Clicks = 1 AndAlso (correctAns = 1 OrElse correctAns = 3) Then 'added 2/24/08
                                    If stuff(3) = 0 Then
                                        playSFX("wrong.mp3", 3)
                                        stuff(4) -= (timeLeft / 10)
                                        stuff(5) = -(timeLeft / 10)
                                        interm += 1
                                    End If
                                End If
                                If e.Clicks = 2 AndAlso (correctAns = 4 OrElse correctAns = 6) Then 'added 2/24/08
                                    If stuff(3) > 0 Then
                                        playSFX("correct.mp3")
                                        stuff(4) += (timeLeft / 10)
                                        stuff(5) = (timeLeft / 10)
                                        interm += 1
                                    End If
                                End If
                                If e.Clicks = 2 AndAlso (correctAns = 4 OrElse correctAns = 6) Then 'added 2/24/08
                                    If stuff(3) = 0 Then
                                        playSFX("wrong.mp3", 3)
                                        stuff(4) -= (timeLeft / 10)
                                        stuff(5) = -(timeLeft / 10)
                                        interm += 1
                                    End If
                                End If
                                If (correctAns = 7) AndAlso stuff(3) > 0 Then
                                    playSFX("wrong.mp3", 3)
                                    stuff(4) -= (timeLeft / 10)
                                    stuff(5) = -(timeLeft / 10)
                                    interm += 1
                                End If
                        End Select
                    Case game.RPS
                        ' A choice is read only while stuff(3) is above 0. This branch only stores
                        ' yourAns and neither compares it nor raises interm.
                        If (stuff(3) > 0) AndAlso (interm = 0) AndAlso (Not wonGame) Then
                            If (pos(0).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                                yourAns = RPS_ROCK
                            ElseIf (pos(1).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                                yourAns = RPS_PAPER
                            ElseIf (pos(2).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                                yourAns = RPS_SCIS
                            End If
                        End If
                    Case game.RPS7
                        ' RPS7 adds four more choices at pos(20) to pos(23) beyond the three
                        ' shared with RPS.
                        If (stuff(3) > 0) AndAlso (interm = 0) AndAlso (Not wonGame) Then
                            If (pos(0).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                                yourAns = RPS_ROCK
                            ElseIf (pos(1).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                                yourAns = RPS_PAPER
                            ElseIf (pos(2).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                                yourAns = RPS_SCIS
                            ElseIf (pos(20).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                                yourAns = RPS_FIRE
                            ElseIf (pos(21).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                                yourAns = RPS_H2O
                            ElseIf (pos(22).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                                yourAns = RPS_AIR
                            ElseIf (pos(23).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                                yourAns = RPS_SPO
                            End If
                        End If
                    Case game.SWATMAN
                        If (interm = 0) AndAlso (Not wonGame) Then
                            ' Each swat resets its counters: stuff(3) counts hits, stuff(4) holds
                            ' the points, stuff(5) and stuff(0) are set to 10 and 20, and
                            ' correctString is rebuilt as the score text.
                            stuff(3) = 0
                            scoreRect.X = pos(0).Left - 100
                            scoreRect.Y = IIf(clicky < 450, pos(0).Bottom, pos(0).Top - 150)
                            stuff(4) = 0
                            stuff(5) = 10
                            correctString = ""
                            For i As Integer = 1 To maxAtOnce
                                If pos(0).IntersectsWith(pos(i)) AndAlso posExists(i) Then
                                    playSFX("goo.wav")
                                    stuff(3) += 1
                                    ' Each hit is worth its width times the running hit count, so
                                    ' later hits in one swat weigh more. Widths 30 then 20 give 30
                                    ' * 1 + 20 * 2 = 70, shown as "2 combo!" above "+70 points".
                                    stuff(4) += pos(i).Width * stuff(3)
                                    posExists(i) = False
                                End If
                            Next
                            If stuff(4) > 0 Then
                                If stuff(3) > 1 Then
                                    correctString = correctString & stuff(3) & " combo!" & Environment.NewLine
                                End If
                                correctString = correctString & "+" & stuff(4) & " points"
                            Else
                                playSFX("buzz.wav")
                                errText("You didn't swat anything!", New Rectangle(pos(0).X - 100, pos(0).Y, 300, 100))
                            End If
                            stuff(0) = 20
                            yourAns += stuff(4)
                            ' numCorrect counts down the swats left. Once it reaches 0, a total at
                            ' or above required wins. The ElseIf loss catches only totals below
                            ' required, since the win already takes the equal case.
                            numCorrect -= 1
                            If numCorrect <= 0 AndAlso yourAns >= required Then
                                ' Worked example: yourAns 1500, required 1000, timeLeft 200 and
                                ' currentEchelon 1 pay 500 \ 10 + (20 * 2) = 90 and 500 \ (4 *
                                ' 100) = 1.
                                exitGame(True, ((yourAns - required) \ 10) + ((timeLeft \ 10) * (currentEchelon + 1)), CInt((yourAns - required) \ ((currentEchelon + 1) ^ 2 * 100)))
                            ElseIf (numCorrect = 0) AndAlso (yourAns <= required) Then
                                playSFX("wrong.mp3", 3)
                                exitGame(False, 0, 0)
                            End If
                        End If

                    Case game.MO1
                        If (interm = 0) AndAlso (Not wonGame) Then
                            Dim tempus As Integer = 0
                            For i As Integer = 0 To 4
                                ' Five cards sit at pos(0) to pos(4); stuff(i) is a card's value,
                                ' and 0 means the card is used. stuff(11) is the target and
                                ' stuff(31) the tolerance. With numCorrect 0 a card should be
                                ' close to the target, otherwise far from it.
                                If pos(i).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso (stuff(i) > 0) Then
                                    If (numCorrect = 0) Then
                                        If stuff(i) = stuff(11) Then
                                            playSFX("wow.mp3")
                                            tempus = 15
                                            ytxt("Exact!  +" & tempus & " happiness", pos(14))
                                        Else
                                            ' The gap wraps around 13: a raw gap of 7 or more
                                            ' becomes 13 minus the gap. Target 12 with card 2
                                            ' gives 10, folded to 3.
                                            stuff(30) = Math.Abs(stuff(i) - stuff(11))
                                            If (stuff(30) >= 7) Then
                                                stuff(30) = 13 - stuff(30)
                                            End If
                                            ' In close mode an exact card pays 15, and a gap
                                            ' within stuff(31) pays 11 - 2 * gap. A wider gap
                                            ' costs the card's value. With stuff(31) 3, a gap of 3
                                            ' pays 5.
                                            If (stuff(30) <= stuff(31)) Then
                                                playSFX("saved.wav")
                                                tempus = 11 - stuff(30) * 2
                                                ytxt("Good!  +" & tempus & " happiness", pos(14))
                                            Else
                                                playSFX("buzz.wav")
                                                tempus = -stuff(i)
                                                errText("Too far off!  " & tempus & " happiness", New Rectangle(pos(14).X, pos(14).Bottom, 350, 32))
                                            End If
                                        End If
                                    Else
                                        stuff(30) = Math.Abs(stuff(i) - stuff(11))
                                        If (stuff(30) >= 7) Then
                                            stuff(30) = 13 - stuff(30)
                                        End If
                                        ' In far mode a gap of at least 7 - stuff(31) pays twice
                                        ' the gap, and a smaller one costs 15 minus the card's
                                        ' value. With stuff(31) 3, a gap of 3 falls short of 4,
                                        ' and card 2 costs 13.
                                        If stuff(30) >= 7 - stuff(31) Then
                                            playSFX("saved.wav")
                                            tempus = stuff(30) * 2
                                            ytxt("Good!  +" & tempus & " happiness", pos(14))
                                        Else
                                            playSFX("buzz.wav")
                                            tempus = -(15 - stuff(i))
                                            errText("Too close!  " & tempus & " happiness", New Rectangle(pos(14).X, pos(14).Bottom, 350, 32))
                                        End If
                                    End If
                                    ' Whatever the outcome, the card is spent, the change goes
                                    ' into correctAns, and getQuery is called for the next round.
                                    stuff(i) = 0
                                    correctAns += tempus
                                    getQuery()
                                End If
                            Next
                        End If
                    Case game.MZ2K5
                        ' Answers and aids are taken only while stuff(11) and stuff(13) are both
                        ' 0. With stuff(11) above 0, the click works the typing text instead.
                        If (interm = 0) AndAlso (Not wonGame) AndAlso (stuff(11) = 0) AndAlso (stuff(13) = 0) Then
                            For i As Integer = 1 To 5
                                ' Each choice's hit area is its pos(i) moved 30 pixels left at the
                                ' same size, so its rightmost 30 pixels do not respond. stuff(0)
                                ' must be 0, and a wrong answer sets it to 15, which blocks
                                ' answers while it stays nonzero.
                                If New Rectangle(pos(i).X - 30, pos(i).Y, pos(i).Width, pos(i).Height).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso (stuff(0) = 0) Then
                                    yourAns = i
                                    If yourAns = correctAns Then
                                        playSFX("correct.mp3")
                                        numCorrect += 1
                                        interm += 1
                                        stuff(0) = 0
                                        ' stuff(2) is added to stuff(1) for a right answer and
                                        ' taken off for a wrong one. Either way the three aid
                                        ' flags stuff(4), stuff(6) and stuff(8) are cleared.
                                        stuff(1) += stuff(2)
                                        stuff(4) = 0
                                        stuff(6) = 0
                                        stuff(8) = 0
                                    Else
                                        playSFX("buzz.wav")
                                        stuff(0) = 15
                                        stuff(1) -= stuff(2)
                                        stuff(4) = 0
                                        stuff(6) = 0
                                        stuff(8) = 0
                                    End If
                                End If
                            Next
                            For i As Integer = 11 To 13
                                If pos(i).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) AndAlso (stuff(13) = 0) Then
                                    Select Case i
                                        Case 11
                                            ' pos(11) to pos(13) are three aids, with remaining
                                            ' uses in stuff(3), stuff(5) and stuff(7), and an aid
                                            ' with none left does nothing. The first aid rebuilds
                                            ' queryString and choiceString(1 to 5) from the old
                                            ' copies through encode and sets stuff(4) to 1.
                                            If (stuff(3) > 0) Then
                                                stuff(3) -= 1
                                                playSFX("death2.wav")
                                                stuff(4) = 1
                                                queryString = encode(oldqueryString)
                                                For ctr As Integer = 1 To 5
                                                    choiceString(ctr) = encode(oldchoiceString(ctr))
                                                Next
                                            End If
                                        Case 12
                                            If stuff(5) > 0 Then
                                                stuff(5) -= 1
                                                playSFX("roxy.mp3")
                                                stuff(6) = 1
                                                ' The second aid sets stuff(6) and picks stuff(27)
                                                ' as a choice other than correctAns. The draw before
                                                ' Do is always overwritten, because the loop draws
                                                ' again until the pick differs.
                                                stuff(27) = randGen(1, 5)
                                                Do
                                                    stuff(27) = randGen(1, 5)
                                                Loop While stuff(27) = correctAns
                                            End If
                                        Case 13
                                            If stuff(7) > 0 Then
                                                stuff(7) -= 1
                                                playSFX("r2x.mp3")
                                                ' The third aid sets stuff(8) to 34.
                                                stuff(8) = 34
                                            End If
                                    End Select
                                End If
                            Next
                        ElseIf (stuff(11) > 0) AndAlso (Not wonGame) Then  'type it on the screen
                            ' This is the same reveal-or-advance step as on the game title screen,
                            ' with stuff(21) as the character count and stuff(20) as the text
                            ' counter.
                            If stuff(21) = correctString.Length Then
                                stuff(20) += 1
                                stuff(21) = 0
                                correctString = getAswanText()
                            Else
                                stuff(21) = correctString.Length
                            End If
                        End If
                End Select
            Case mode.INGAMEESC
                ' ESCrect(0) resumes play. ESCrect(1) runs dispEscMenu and then ends the game as a
                ' loss.
                If ESCrect(0).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) Then resumeGame()
                If ESCrect(1).IntersectsWith(New Rectangle(clickx, clicky, 1, 1)) Then
                    dispEscMenu()
                    exitGame(False, 0, 0)
                End If
            Case mode.TITLEINST
                ' Three buttons share one row, all at y 533 to 573: back at x 448 to 518, next at
                ' 363 to 433 and previous at 286 to 356. Back disposes the bitmap loaded on the
                ' title screen before returning.
                If (New Rectangle(448, 533, 71, 41).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                    instBmp.Dispose()
                    back2title()
                End If
                If (New Rectangle(363, 533, 71, 41).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                    selectedPg += 1
                    ' Next wraps from the last page back to 0 through Mod.
                    selectedPg = selectedPg Mod INSTPAGES
                End If
                If (New Rectangle(286, 533, 71, 41).IntersectsWith(New Rectangle(clickx, clicky, 1, 1))) Then
                    selectedPg -= 1
                    ' Previous needs the extra check because Mod keeps the sign of the dividend.
                    ' From page 0, -1 Mod INSTPAGES is -1, which is then set to INSTPAGES - 1.
                    selectedPg = selectedPg Mod INSTPAGES
                    If (selectedPg < 0) Then selectedPg = INSTPAGES - 1
                End If
        End Select
    End Sub

End Class
