' Handles leaving a minigame: pausing into and resuming from the escape menu, scoring a finished
' game, animating the win screen and releasing per-game bitmaps. exitGame runs when a game ends. A
' loss goes straight back to the select screen. A win fills award() and builds the win screen,
' which drawWinScreen then steps through by the progress counter until frame 45 banks the awards
' and opens the select screen or the ending. pauseGame and resumeGame work as a pair around
' mode.INGAMEESC, with TextBox1.Tag carrying the box's visibility between them.
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Score that getComp() is checked against when MZ2K5's final act is won: at or above it
    ''' cleared becomes 2, below it 1.
    ''' </summary>
    Private Const TOTALCOMP As Integer = 627


    ''begin utility functions

    Private Sub dispExtraBmp()
        ' Frees the extra bitmaps each game holds. It runs on a loss from exitGame and at frame 45
        ' of the win screen, so a game's extras are released on whichever path it leaves by.
        Select Case gameClicked
            Case game.NUMBERCRAZE, game.WEIGH2GO, game.Q3, game.RPS7, game.MATCH22, game.ZPICTURE, _
                    game.RPS, game.XL2, game.SLIME, game.LETTER1
                HUDBmp(6).Dispose()
            Case game.UNSCRAMBLE, game.IN2IT, game.BRAINMASHER, game.P4, game.MEMORYZONE, game.AUDIOWORDS, game.BROKENVISAGE
                HUDBmp(6).Dispose()
                HUDBmp(8).Dispose()
            Case game.ZWORDS
                HUDBmp(6).Dispose()
                HUDBmp(7).Dispose()
            Case game.FINALFORTUNE, game.THEELEMENTZ, game.QUICKQUIZ
                HUDBmp(6).Dispose()
                HUDBmp(7).Dispose()
                HUDBmp(8).Dispose()
            Case game.RITECOLOR
                HUDBmp(6).Dispose()
                HUDBmp(7).Dispose()
                HUDBmp(8).Dispose()
                HUDBmp(9).Dispose()
            Case game.ABCMANIA, game.EIEIO, game.DEL33T, game.PHONOREVERSI, game.SIMONSEZ, game.MI1, game.MO1
                HUDBmp(8).Dispose()
            Case game.SLOTS
                tempBmp.Dispose()
            Case game.MZ2K5
                HUDBmp(6).Dispose()
                HUDBmp(7).Dispose()
                musixBmp.Dispose()
                musixTex.Dispose()

        End Select
        ' These six games also release HUDBmp(0), on top of anything their case above released.
        If gameClicked = game.WEIGH2GO OrElse gameClicked = game.BLOBCHUNK OrElse gameClicked = game.WHEREITSAT OrElse _
                gameClicked = game.MEMORYZONE OrElse gameClicked = game.IN2IT OrElse gameClicked = game.XL2 Then
            HUDBmp(0).Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Hides the typing or combo controls so keys reach the escape menu, and brings the cursor back
    ''' for aiming games. The mode switches only after initEscMenu has built the menu.
    ''' </summary>
    Private Sub pauseGame()
        Select Case gameClicked
            Case game.ZPICTURE, game.MI1
                ComboBox1.Hide()
                ComboBox1.Enabled = False
            Case game.AUDIOWORDS, game.BROKENVISAGE, game.UNSCRAMBLE, game.P4, game.BRAINMASHER, game.IN2IT, _
                    game.THEELEMENTZ, game.FINALFORTUNE, game.QUICKQUIZ, game.PHONOREVERSI, _
                    game.LETTER1, game.PICTOWORDS, game.BLOBCHUNK, game.DEL33T
                TextBox1.Tag = TextBox1.Visible   'whether resumeGame gives the box back
                TextBox1.Hide()
                TextBox1.Enabled = False
                Me.Focus()   'the hidden box would keep the keys
            Case game.SCISSORS61, game.SWATMAN, game.CHOPTREE, game.NUQULAR 'mouse-aiming games
                Cursor.Show()
        End Select

        playSFX("ball.wav")
        initEscMenu()
        gameMode = mode.INGAMEESC
    End Sub

    ''' <summary>
    ''' Undoes pauseGame game by game, then releases the menu with dispEscMenu before the mode
    ''' returns to INGAME.
    ''' </summary>
    Private Sub resumeGame()
        Select Case gameClicked
            Case game.ZPICTURE, game.MI1
                ComboBox1.Enabled = True
                ComboBox1.Show()
            Case game.AUDIOWORDS, game.BROKENVISAGE, game.UNSCRAMBLE, game.P4, game.BRAINMASHER, game.IN2IT, _
                    game.THEELEMENTZ, game.FINALFORTUNE, game.QUICKQUIZ, game.PHONOREVERSI, _
                    game.LETTER1, game.PICTOWORDS, game.BLOBCHUNK, game.DEL33T
                ' P4's box stays shut in the watch phase; GameUpdate opens it when timeLeft runs out.
                If gameClicked = game.P4 AndAlso timeLeft > 0 Then Exit Select
                ' The box is enabled and shown before Focus, because a disabled or hidden control
                ' cannot take focus. A box that was closed (an answer being judged, a watch or
                ' listen phase) stays closed, or its last answer could be entered again.
                If TextBox1.Tag Then
                    TextBox1.Enabled = True
                    TextBox1.Show()
                    TextBox1.SelectAll()
                    TextBox1.Focus()
                End If
            Case game.SCISSORS61, game.SWATMAN, game.CHOPTREE, game.NUQULAR  'mouse-aiming games
                Cursor.Hide()
        End Select


        dispEscMenu()


        gameMode = mode.INGAME
    End Sub

    ''' <summary>
    ''' The cool-point cap depends on the game's phase and the echelon. For example, phase 3 at
    ''' currentEchelon 5 gives 5\2+1 = 3, so a coolPt of 4 is cut to 3 unless the game is MZ2K5. A
    ''' phase outside 1 to 5 leaves the cap at 0.
    ''' </summary>
    Private Sub exitGame(ByVal won As Boolean, ByVal extra As Integer, ByVal coolPt As Integer)
        Cursor.Show()

        TextBox1.Enabled = False
        TextBox1.Hide()

        Dim maxCPAward As Integer

        Select Case phase(CInt(gameClicked))
            Case 1
                maxCPAward = (currentEchelon \ 4) + 1
            Case 2
                maxCPAward = (currentEchelon \ 3) + 1
            Case 3
                maxCPAward = (currentEchelon \ 2) + 1
            Case 4
                maxCPAward = currentEchelon
            Case 5
                maxCPAward = currentEchelon + 1
        End Select

        Me.Focus()

        ' Negative cool points, and any cool points in play4fun, become 0 before the cap is
        ' applied.
        If (coolPt < 0) OrElse play4fun Then coolPt = 0

        If (coolPt > maxCPAward) AndAlso Not gameClicked = game.MZ2K5 Then coolPt = maxCPAward

        ' progress is reset here so the win screen's frame count starts at 0.
        ClockMain.Interval = GAMEINTERVAL
        progress = 0
        ' Attempts are counted on both wins and losses, but only outside play4fun.
        If Not play4fun Then
            attempts += 1
            attemptCount(gameClicked) += 1
        End If
        dispNewActNum = 0

        If won Then
            winRect = New Rectangle(320, 144, 165, 56)
            wonGame = True
            ' At echelon 2 the money award is 300, or 1500 for MZ2K5.
            award(MONEY_AWARD) = CInt(IIf(gameClicked <> game.MZ2K5, (currentEchelon + 1) * 100, (currentEchelon + 1) * 500))

            award(BONUS_AWARD) = extra
            award(COOL_AWARD) = coolPt

            If play4fun Then
                award(MONEY_AWARD) = 0
                If gameClicked <> game.MZ2K5 Then
                    ' play4fun pays no money and shrinks the bonus: 250 becomes 25, or for MZ2K5
                    ' 250/100 = 2.5, which CInt rounds to 2.
                    award(BONUS_AWARD) = CInt(award(BONUS_AWARD) / 10)
                Else
                    award(BONUS_AWARD) = CInt(award(BONUS_AWARD) / 100)
                End If
            End If

            ' Once MZ2K5 has been cleared, its money is a tenth: at echelon 2, 1500 becomes 150.
            If cleared > 0 AndAlso gameClicked = game.MZ2K5 Then award(MONEY_AWARD) = CInt(award(MONEY_AWARD) / 10)

            If Not play4fun Then
                ' Every other game, and every MZ2K5 act but the last, counts its win here.
                If gameClicked <> game.MZ2K5 OrElse act <> 7 Then beat(gameClicked) += 1
            End If

            ' The final act of MZ2K5 adds a win only outside play4fun and while cleared is 0. Frame
            ' 45 of the win screen sets cleared, so later wins there are not counted.
            If gameClicked = game.MZ2K5 AndAlso act = 7 AndAlso cleared = 0 AndAlso Not play4fun Then beat(gameClicked) += 1

            playSFX("wingame.wav")
            initWinScreen()
            ' Only a non-final MZ2K5 act sets the new-act display. dispNewActNum was zeroed above
            ' for every other exit.
            If gameClicked = game.MZ2K5 AndAlso Not play4fun AndAlso act <> 7 Then
                dispNewActNum = 20
                pos(1) = New Rectangle(236, 170, 320, 104)
            End If
        Else
            ' Loss path: no awards. Resources are released and the game is saved before the select
            ' screen is drawn.
            stopMusic()
            dispExtraBmp()
            saveGame()
            Me.Text = "Quixotic Mayhem"
            initHUD()
            drawSelectScreen()
            gameMode = mode.SELECTSCREEN
            BGBmp.Dispose()
        End If


    End Sub

    ''' <summary>
    ''' Draws the "gained" and "bonus" labels once into HUDBmp(10) and HUDBmp(11) so each frame can
    ''' just copy them. Only these rendered bitmaps are kept, so the font and its source image are
    ''' disposed here; drawWinScreen disposes the labels at frame 45.
    ''' </summary>
    Private Sub initWinScreen()
        Dim fontBmp As Bitmap
        fontBmp = New Bitmap("txt.png")
        fntFromBmp = New cGraphicFont(fontBmp, Color.Black)
        fntFromBmp.Shadow = True
        fntFromBmp.Background = Color.Transparent

        fntFromBmp.Recolor = True
        fntFromBmp.Foreground = Color.Green
        HUDBmp(10) = fntFromBmp.getString("gained")

        fntFromBmp.Recolor = True
        fntFromBmp.Foreground = Color.Orange
        HUDBmp(11) = fntFromBmp.getString("bonus")

        fontBmp.Dispose()
        fntFromBmp.Dispose()
    End Sub

    ''' <summary>
    ''' Reads progress as a frame counter. It only resets it or jumps it forward and never
    ''' increments it, so each call draws the state for one frame.
    ''' </summary>
    Private Sub drawWinScreen()
        Dim mp3 As String

        ' The banner grows 4 by 2 pixels per call: 165x56 becomes 205x76 after 10 calls.
        winRect.Inflate(2, 1)

        draw3DRect(Pens.Transparent, Color.FromArgb(175, 75, 75, 75), Color.FromArgb(175, 0, 0, 0), New Rectangle(200, 130, 400, 300), 10)

        ' Odd and even frames take two source strips 56 pixels apart, which makes the banner
        ' flicker.
        GFX.DrawImage(miscBmp, winRect, New Rectangle(256, 169 + ((progress Mod 2) * 56), 164, 55), GraphicsUnit.Pixel)


        If progress > 5 Then GFX.DrawImageUnscaled(HUDBmp(10), 272, 232)
        If Not play4fun Then
            If progress > 10 Then GFX.DrawString("$" + award(MONEY_AWARD).ToString.PadLeft(4, " "c), New Font("Verdana", 24), Brushes.Chartreuse, New RectangleF(416, 232, 132, 32), centered)
        Else
            If progress > 10 Then GFX.DrawString("4-fun", New Font("Verdana", 24), Brushes.Yellow, New RectangleF(416, 232, 112, 32), centered)
        End If

        ' With no bonus, frame 11 jumps progress to 25, which skips the bonus reveal and goes
        ' straight on to the cool-point step.
        If progress > 15 AndAlso award(BONUS_AWARD) > 0 Then
            If progress = 16 Then playSFX("applause.mp3")
            GFX.DrawImageUnscaled(HUDBmp(11), 272, 280)
        ElseIf progress = 11 AndAlso award(BONUS_AWARD) = 0 Then
            progress = 25
        End If

        If progress > 20 AndAlso award(BONUS_AWARD) > 0 Then GFX.DrawString("$" + award(BONUS_AWARD).ToString.PadLeft(4, " "c), New Font("Verdana", 24), Brushes.Orange, New RectangleF(416, 280, 132, 32), centered)

        If progress > 25 AndAlso award(COOL_AWARD) > 0 Then
            ' A cheer is chosen on every frame of this step, but only frame 26 plays one.
            Select Case randGen(0, 6)
                Case 0
                    mp3 = "cool.mp3"
                Case 1
                    mp3 = "cool2.mp3"
                Case 2
                    mp3 = "yeah.mp3"
                Case 3
                    mp3 = "great.mp3"
                Case 4
                    mp3 = "great2.mp3"
                Case 5
                    mp3 = "welldone.mp3"
                Case 6
                    mp3 = "roxy.mp3"
            End Select
            If progress = 26 Then playSFX(mp3, 2)
            GFX.DrawString(award(COOL_AWARD).ToString.PadLeft(2, " "c), New Font("Verdana", 48, FontStyle.Bold), Brushes.Orchid, New RectangleF(280, 326, 120, 72), alignRight)
            GFX.DrawString("Cool!", New Font("Verdana", 24, FontStyle.Bold), IIf(progress Mod 2 = 0, Brushes.LightSeaGreen, Brushes.Cyan), New RectangleF(400, 352, 96, 32), centered)
        End If

        ' Frame 45 adds money, bonus and cool into both the current and the lifetime totals. succ
        ' counts only outside play4fun, where the money award is nonzero.
        If progress = 45 Then
            Me.Text = "Quixotic Mayhem"
            progress = 0
            If Not play4fun Then succ += 1
            money += award(MONEY_AWARD)
            totalMoney += award(MONEY_AWARD)
            money += award(BONUS_AWARD)
            totalMoney += award(BONUS_AWARD)
            cool += award(COOL_AWARD)
            totalCool += award(COOL_AWARD)

            ' Setting cleared here also stops later final-act wins from adding to beat in
            ' exitGame.
            If gameClicked = game.MZ2K5 AndAlso act = 7 AndAlso Not play4fun Then
                If getComp() >= TOTALCOMP Then
                    cleared = 2
                Else
                    cleared = 1
                End If
            End If

            ' Moving to the next MZ2K5 act clears letter(0..35) and loads that act's select
            ' background.
            If gameClicked = game.MZ2K5 AndAlso Not play4fun AndAlso act <> 7 Then
                For i As Integer = 0 To 35
                    letter(i) = 0
                Next
                act += 1
                getSelectScreenBG()
            End If
            saveGame()
            dispExtraBmp()
            HUDBmp(10).Dispose()
            HUDBmp(11).Dispose()
            BGBmp.Dispose()

            ' A nonzero cleared, from this frame or an earlier win, sends MZ2K5 to the ending
            ' instead of the select screen.
            If cleared > 0 AndAlso gameClicked = game.MZ2K5 AndAlso Not play4fun Then
                progress = 0
                initEnding()
                gameMode = mode.ENDING
            Else
                initHUD()
                drawSelectScreen()
                gameMode = mode.SELECTSCREEN
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts puzzles by difficulty into invMUSIX and invMETRIX (indices 0 to 10) and words by
    ''' length into invWORDLEN (0 to 50); a word of 5 letters adds one to invWORDLEN(5). The tables
    ''' are zeroed first so calling this again does not double the counts.
    ''' </summary>
    Private Sub inventory()
        Dim i As Integer

        For i = 0 To 50
            invWORDLEN(i) = 0
        Next

        For i = 0 To 10
            invMUSIX(i) = 0
        Next

        For i = 0 To 10
            invMETRIX(i) = 0
        Next

        LoadMusixData()
        For i = 0 To MAXQUERY
            invMUSIX(diff(i)) += 1
        Next i
        For i = 0 To MAXMETRIX
            invMETRIX(CInt(diffMet(i))) += 1
        Next i
        For i = 0 To wordcount - 1
            invWORDLEN(myword(i).Length) += 1
        Next i

    End Sub

    ''' <summary>
    ''' Returns True as soon as any slot up to maxAtOnce inclusive is free in posExists. For
    ''' MASH2EGGS the scan starts at 2, so slots 0 and 1 never count as free.
    ''' </summary>
    Public Function roomformore() As Boolean

        If gameClicked = game.MASH2EGGS Then
            For i As Integer = 2 To maxAtOnce
                If Not posExists(i) Then
                    roomformore = True
                    Exit Function
                End If
            Next
        Else
            For i As Integer = 0 To maxAtOnce
                If Not posExists(i) Then
                    roomformore = True
                    Exit Function
                End If
            Next
        End If
        roomformore = False

    End Function

    ''' <summary>
    ''' Returns the first free slot by the same scan. When no slot is free it returns the Integer
    ''' default 0, which for most games looks the same as slot 0, so roomformore tells the two cases
    ''' apart.
    ''' </summary>
    Public Function getIndex() As Integer
        If gameClicked = game.MASH2EGGS Then
            For i As Integer = 2 To maxAtOnce
                If Not posExists(i) Then
                    getIndex = i
                    Exit Function
                End If
            Next
        Else
            For i As Integer = 0 To maxAtOnce
                If Not posExists(i) Then
                    getIndex = i
                    Exit Function
                End If
            Next
        End If
    End Function

End Class
