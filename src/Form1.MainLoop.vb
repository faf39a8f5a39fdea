' Runs the game's timer-driven main loop and draws the title and save/load screens. Every
' ClockMain tick calls updateVars and then render, so each frame advances state once and then
' draws that state. updateVars increments the per-mode frame counter progress and switches
' gameMode, resetting progress to 0 so each mode times its animation from its own start. render
' draws the current mode into GFX and then calls DrawOnForm. The two passes share progress,
' cycleNum, titleXparency, the cm/ia colour matrix, menuLoc and the pos/stuff/posExists arrays,
' and some drawing code moves menuLoc itself.
Imports System.Math, System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "drawing"
    ''' <summary>
    ''' pos(0) is the back button and pos(100) the play-without-saving button. Each slot I (0 to 4)
    ''' uses pos(I+1) as its background and the indices I*10+11 to I*10+20 of pos and stuff for its
    ''' fields. For example, slot 2 (I=1) uses 21 to 30.
    ''' </summary>
    Private Sub drawLoadScreen()
        Dim nBr As Drawing2D.LinearGradientBrush
        Dim I, J As Integer
        Dim K As Single, L As Single
        Dim nPen As New Pen(Color.Black, 6)
        GFX.DrawImage(titleBmp, ClientRectangle, New Rectangle(0, 0, 800, 600), GraphicsUnit.Pixel)
        ' When stuff(0) is 1, the back button's outline takes the pen for the current cycleNum, so
        ' it flashes; otherwise it is plain light green.
        draw3DRect(IIf(stuff(0) = 1, penCycle(cycleNum), Pens.LightGreen), Color.White, Color.Lime, pos(0), 4)
        GFX.DrawString("<<Back", New Font("Verdana", 18, FontStyle.Regular), Brushes.ForestGreen, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)

        ' A selectedOption of 1 gives the load heading; any other value gives the save heading and
        ' shows the play-without-saving button on the next line.
        GFX.DrawString(IIf(selectedOption = 1, "Select a file to load:", "Select a save slot:"), New Font("Verdana", 18, FontStyle.Bold), Brushes.Yellow, 272, 0)
        If selectedOption <> 1 Then draw3DRect(IIf(stuff(100) = 1, penCycle(cycleNum), Pens.Red), Color.MistyRose, Color.LightCoral, IIf(selectedOption = 1, New Rectangle(pos(100).X + 100, pos(100).Y, pos(100).Width - 100, pos(100).Height), pos(100)), 4)
        GFX.DrawString(IIf(selectedOption = 1, "", "Play without saving"), New Font("Verdana", 18, FontStyle.Regular), Brushes.Red, New RectangleF(pos(100).X, pos(100).Y, pos(100).Width, pos(100).Height), alignRight)
        For I = 0 To 4
            'save 1-5
            Select Case I
                Case 0
                    nBr = New Drawing2D.LinearGradientBrush(pos(I + 1), Color.PaleGreen, Color.LimeGreen, Drawing2D.LinearGradientMode.Horizontal)
                Case 1
                    nBr = New Drawing2D.LinearGradientBrush(pos(I + 1), Color.PowderBlue, Color.Turquoise, Drawing2D.LinearGradientMode.Horizontal)
                Case 2
                    nBr = New Drawing2D.LinearGradientBrush(pos(I + 1), Color.LemonChiffon, Color.Yellow, Drawing2D.LinearGradientMode.Horizontal)
                Case 3
                    nBr = New Drawing2D.LinearGradientBrush(pos(I + 1), Color.LightCoral, Color.Red, Drawing2D.LinearGradientMode.Horizontal)
                Case 4
                    nBr = New Drawing2D.LinearGradientBrush(pos(I + 1), Color.NavajoWhite, Color.Orange, Drawing2D.LinearGradientMode.Horizontal)
            End Select
            GFX.FillRectangle(nBr, pos(I + 1))
            ' The slot number is drawn whether or not the slot is empty.
            GFX.DrawString(I + 1, New Font("Verdana", 48, FontStyle.Regular), Brushes.Black, New RectangleF(pos(I * 10 + 11).X, pos(I * 10 + 11).Y, pos(I * 10 + 11).Width, pos(I * 10 + 11).Height), centered)
            ' A positive stuff(I*10+11) marks a used slot. Only then are its progress bar, act,
            ' money, play time, rates and clear badges drawn.
            If stuff(I * 10 + 11) > 0 Then
                'if not an empty save, draw this stuff
                GFX.DrawRectangle(Pens.Black, pos(I * 10 + 11))
                ' The bar width scales completion against TOTALCOMP using slot 1's bar width
                ' pos(12).Width. For example, a completion of 30 with TOTALCOMP 60 and a 200 px
                ' bar gives J = 100.
                J = stuff(I * 10 + 12) / TOTALCOMP * pos(12).Width
                GFX.FillRectangle(Brushes.DimGray, New Rectangle(pos(I * 10 + 12).X, pos(I * 10 + 12).Y, J, pos(I * 10 + 12).Height))
                GFX.DrawRectangle(Pens.Black, pos(I * 10 + 12))
                GFX.DrawString(stuff(I * 10 + 12), New Font("Arial", 12, FontStyle.Bold), Brushes.Black, New RectangleF(pos(I * 10 + 12).X, pos(I * 10 + 12).Y, pos(I * 10 + 12).Width, pos(I * 10 + 12).Height), centered)
                GFX.DrawString("act: " & stuff(I * 10 + 13), New Font("Verdana", 14, FontStyle.Bold), Brushes.Blue, New RectangleF(pos(I * 10 + 13).X, pos(I * 10 + 13).Y, pos(I * 10 + 13).Width, pos(I * 10 + 13).Height), centered)
                GFX.DrawString("$" & stuff(I * 10 + 14).ToString.PadLeft(6, " "c), New Font("Courier New", 18, FontStyle.Bold), Brushes.DarkGreen, New RectangleF(pos(I * 10 + 14).X, pos(I * 10 + 14).Y, pos(I * 10 + 14).Width, pos(I * 10 + 14).Height), centered)
                ' Play time is stored in seconds and shown as hh:mm:ss. For example, 3725 gives
                ' 01:02:05; hours above 99 print as more than two digits.
                GFX.DrawString("play time:  " & (stuff(I * 10 + 15) \ 3600).ToString.PadLeft(2, "0"c) & ":" & (stuff(I * 10 + 15) \ 60 Mod 60).ToString.PadLeft(2, "0"c) & ":" & (stuff(I * 10 + 15) Mod 60).ToString.PadLeft(2, "0"c), New Font("Arial", 10, FontStyle.Bold), Brushes.Black, New RectangleF(pos(I * 10 + 15).X, pos(I * 10 + 15).Y, pos(I * 10 + 15).Width, pos(I * 10 + 15).Height), centered)
                ' The success rate is stored as a fraction and the P2 format prints it as a
                ' percentage, so 0.875 shows about 87.50 %.
                K = stuff(I * 10 + 16)
                GFX.DrawString("success rate:  " & K.ToString("P2"), New Font("Arial", 10, FontStyle.Bold), Brushes.Black, New RectangleF(pos(I * 10 + 16).X, pos(I * 10 + 16).Y, pos(I * 10 + 16).Width, pos(I * 10 + 16).Height), centered)
                ' This is the same completion ratio as the bar, shown as a percentage.
                L = stuff(I * 10 + 12) / TOTALCOMP
                GFX.DrawString("completion:  " & L.ToString("P2"), New Font("Arial", 10, FontStyle.Bold), Brushes.Black, New RectangleF(pos(I * 10 + 17).X, pos(I * 10 + 17).Y, pos(I * 10 + 17).Width, pos(I * 10 + 17).Height), centered)
                ' A value of 1 or more in stuff(I*10+18) shows the Cleared badge; 2 or more also
                ' shows Perfect below it.
                If stuff(I * 10 + 18) >= 1 Then
                    drawObj(10, pos(I * 10 + 18))
                    GFX.DrawString("Cleared", New Font("Arial", 18, FontStyle.Regular), Brushes.DarkViolet, New RectangleF(pos(I * 10 + 18).X, pos(I * 10 + 18).Y, pos(I * 10 + 18).Width, pos(I * 10 + 18).Height), centered)
                End If
                If stuff(I * 10 + 18) >= 2 Then
                    drawObj(41, pos(I * 10 + 20))
                    GFX.DrawString("Perfect!", New Font("Arial", 18, FontStyle.Regular), Brushes.DarkBlue, New RectangleF(pos(I * 10 + 19).X, pos(I * 10 + 19).Y, pos(I * 10 + 19).Width, pos(I * 10 + 19).Height), centered)
                End If
            Else
                ' Empty slots print fixed-position text, with rows 104 px apart starting at y =
                ' 48.
                GFX.DrawString("*Empty Slot*", New Font("Verdana", 48, FontStyle.Regular), Brushes.Brown, 152, 48 + I * 104)
            End If
            nBr.Dispose()
        Next I
        ' Borders are drawn in a second pass after all five slots are filled, so no later fill
        ' paints over an earlier border. Used slots get the thick cycling pen; empty ones get the
        ' 6 px black pen.
        For I = 0 To 4
            GFX.DrawRectangle(IIf(stuff(I + 1) > 0, penCycleThick(cycleNum), nPen), pos(I + 1))
        Next I
        nPen.Dispose()
    End Sub
    Private Sub drawTitleScreen()
        ' Matrix33 is the alpha term, so titleXparency sets the background's opacity. The
        ' attributes are applied only while it is below 1.
        cm.Matrix33 = titleXparency
        ia.SetColorMatrix(cm)
        GFX.FillRectangle(Brushes.White, ClientRectangle)
        If titleXparency < 1 Then
            GFX.DrawImage(titleBmp, New Rectangle(0, 0, Width, Height), 0, 0, Width, Height, GraphicsUnit.Pixel, ia)
        Else
            GFX.DrawImage(titleBmp, New Rectangle(0, 0, Width, Height), 0, 0, Width, Height, GraphicsUnit.Pixel)
        End If
        ' Until progress passes 8, only the background and the version string are drawn.
        If progress > 8 Then
            If progress > 16 Then GFX.DrawImageUnscaled(HUDBmp(0), 210, 165)

            ' The "62" text bounces in. It rises 12 px per frame from y=168 at frame 11 to y=0 at
            ' 25, drops from 24 to 72 over frames 26 to 30, rises again from 48 to 0 over frames
            ' 31 to 35, and then rests at y=34.
            Select Case progress
                Case 11 To 25
                    GFX.DrawString("62", New Font("Microsoft Sans Serif", 64, FontStyle.Bold), colorCycle(cycleNum), 450, 300 - progress * 12)
                Case 26 To 30
                    GFX.DrawString("62", New Font("Microsoft Sans Serif", 64, FontStyle.Bold), colorCycle(cycleNum), 450, 24 + (progress - 26) * 12)
                Case 31 To 35
                    GFX.DrawString("62", New Font("Microsoft Sans Serif", 64, FontStyle.Bold), colorCycle(cycleNum), 450, 300 - (progress - 10) * 12)
                Case Is >= 36
                    GFX.DrawString("62", New Font("Microsoft Sans Serif", 64, FontStyle.Bold), colorCycle(cycleNum), 450, 34)
            End Select

            ' The logo slides left 5 px per frame, from x=272 at frame 8 to x=132 at frame 36, and
            ' stays at 132 after that.
            If progress >= 8 And progress <= 36 Then GFX.DrawImage(titleBmp2, New Rectangle(272 - (progress - 8) * 5, 80, 316, 94), New Rectangle(0, 0, 316, 94), GraphicsUnit.Pixel) Else If progress > 36 Then GFX.DrawImage(titleBmp2, New Rectangle(132, 80, 316, 94), New Rectangle(0, 0, 316, 94), GraphicsUnit.Pixel)
            ' Drawing moves menuLoc here, 48 px left on each of 11 frames, so this must run
            ' exactly once per tick. TITLE2SELECT later moves the items back right by the same
            ' step. Alpha rises from 0.70 to 0.80; the three items start two frames apart with
            ' matching offsets.
            If progress >= 35 And progress <= 45 Then
                'start
                cm.Matrix33 = 0.35F + progress / 100
                ia.SetColorMatrix(cm)
                menuLoc(0).Offset(-48, 0)
                GFX.DrawImage(miscBmp, menuLoc(0), 0, 0, 127, 64, GraphicsUnit.Pixel, ia)
            ElseIf progress >= 46 Then
                ' Once the items are in place, the selected item swaps to the sprite at x=128 on
                ' every third frame, which makes it blink.
                If selectedOption = 0 AndAlso progress Mod 3 = 0 Then GFX.DrawImage(miscBmp, menuLoc(0), 128, 0, 127, 64, GraphicsUnit.Pixel) Else GFX.DrawImage(miscBmp, menuLoc(0), 0, 0, 127, 64, GraphicsUnit.Pixel)
            End If
            If progress >= 37 And progress <= 47 Then
                'options
                cm.Matrix33 = 0.33F + progress / 100
                ia.SetColorMatrix(cm)
                menuLoc(1).Offset(-48, 0)
                GFX.DrawImage(miscBmp, menuLoc(1), 0, 64, 127, 64, GraphicsUnit.Pixel, ia)
            ElseIf progress >= 48 Then
                If selectedOption = 1 AndAlso progress Mod 3 = 0 Then GFX.DrawImage(miscBmp, menuLoc(1), 128, 64, 127, 64, GraphicsUnit.Pixel) Else GFX.DrawImage(miscBmp, menuLoc(1), 0, 64, 127, 64, GraphicsUnit.Pixel)
            End If
            If progress >= 39 And progress <= 49 Then
                'end
                cm.Matrix33 = 0.31F + progress / 100
                ia.SetColorMatrix(cm)
                menuLoc(2).Offset(-48, 0)
                GFX.DrawImage(miscBmp, menuLoc(2), 0, 128, 127, 64, GraphicsUnit.Pixel, ia)
            ElseIf progress >= 50 Then
                If selectedOption = 2 AndAlso progress Mod 3 = 0 Then GFX.DrawImage(miscBmp, menuLoc(2), 128, 128, 127, 64, GraphicsUnit.Pixel) Else GFX.DrawImage(miscBmp, menuLoc(2), 0, 128, 127, 64, GraphicsUnit.Pixel)
                ' Item 3 uses a smaller 84x32 sprite from x=256, with its highlighted version 32
                ' px lower.
                If selectedOption = 3 AndAlso progress Mod 3 = 0 Then GFX.DrawImage(miscBmp, menuLoc(3), 256, 32, 84, 32, GraphicsUnit.Pixel) Else GFX.DrawImage(miscBmp, menuLoc(3), 256, 0, 84, 32, GraphicsUnit.Pixel)
            End If
            ' After frame 40, up to five objects are drawn, each with the type in stuff(I).
            ' updateVars moves them and drops any that leave the window.
            If progress > 40 Then
                For I As Integer = 0 To 4
                    If posExists(I) Then drawObj(CInt(stuff(I)), pos(I))
                Next I
            End If
        End If
        ' The version string is drawn last on every title frame, so it stays on top.
        GFX.DrawString(VERSTRING, New Font("Microsoft Sans Serif", 18), Brushes.Lime, 4, 4)
    End Sub
#End Region
#Region "updating"
    Private Sub updateVars()
        Select Case gameMode
            Case mode.TITLESCREEN
                ' Opacity rises by 0.1 on every second tick, so a full fade-in from 0 takes about
                ' 20 ticks.
                If titleXparency < 1 AndAlso progress Mod 2 = 0 Then titleXparency += 0.1
                progress += 1
                ' cycleNum wraps through 0 to 4, which is the range of indices used on penCycle,
                ' penCycleThick and colorCycle.
                cycleNum = (cycleNum + 1) Mod 5
                ' Sounds are keyed to exact frames. progress only grows in this mode, so each
                ' sound plays once.
                If progress = 9 Then playSFX("tap.wav")
                If progress = 16 Then playSFX("ball.wav")
                If progress = 48 Then playSFX("death2.wav")
                If progress > 47 Then
                    For I As Integer = 0 To 4
                        If posExists(I) Then
                            pos(I).Offset(posVelX(I), posVelY(I))
                            ' Contains needs the whole rectangle inside, so an object is dropped
                            ' as soon as any edge crosses the window border. Nothing here sets
                            ' posExists back to true.
                            If Not ClientRectangle.Contains(pos(I)) Then posExists(I) = False
                        End If
                    Next I
                End If
            Case mode.TITLE2SELECT
                progress += 1
                cycleNum = (cycleNum + 1) Mod 5
                If titleXparency > 0 Then titleXparency -= 0.1
                If progress = 1 Then playSFX("claw.mp3")
                ' The three menu items slide right 48 px per tick, starting two ticks apart,
                ' reversing the title-screen slide-in.
                menuLoc(0).Offset(48, 0)
                If progress > 2 Then menuLoc(1).Offset(48, 0)
                If progress > 4 Then menuLoc(2).Offset(48, 0)
                ' At progress 13, a selectedOption of 0 or 1 switches to the load screen with a
                ' fresh counter and GAMEINTERVAL timing. Option 0 also sets the shared alpha to
                ' 0.7. Any other option leaves the mode unchanged here.
                If progress > 12 Then
                    If selectedOption = 0 Then
                        cm.Matrix33 = 0.7F
                        ia.SetColorMatrix(cm)
                        progress = 0
                        ClockMain.Interval = GAMEINTERVAL
                        initLoadVars()
                        gameMode = mode.LOADGAME
                    ElseIf selectedOption = 1 Then
                        progress = 0
                        ClockMain.Interval = GAMEINTERVAL
                        initLoadVars()
                        gameMode = mode.LOADGAME
                    End If
                End If
            Case mode.LOADGAME
                progress += 1
            Case mode.SELECTSCREEN
                progress += 1
                If progress = 1 Then playMusic("select.mp3")
                ' The new-act display counts down one per tick and stops at 0.
                If dispNewActNum > 0 Then dispNewActNum -= 1
            Case mode.SELECTSCREEN_XITION
                progress += 1
                ' The cursor rectangle moves by deltaX/deltaY for 8 ticks and then snaps to (368,
                ' 0) as the mode ends.
                If progress <= 8 Then
                    pos(0).Offset(deltaX, deltaY)
                Else
                    pos(0).X = 368 : pos(0).Y = 0
                    ClockMain.Interval = GAMEINTERVAL
                    play4fun = False
                    ' The level slider appears only for games already beaten. Most games use 0 to
                    ' 9, capped at 9; MZ2K5 uses 1 to 7 set from act. For example, a beat count of
                    ' 12 gives slider value 9 and turns play4fun on.
                    If beat(gameClicked) > 0 Then
                        slider.Show()
                        slider.Enabled = True
                        If gameClicked <> game.MZ2K5 Then
                            slider.Minimum = 0
                            slider.Maximum = 9
                            slider.Value = Math.Min(beat(gameClicked), slider.Maximum)
                        Else
                            slider.Minimum = 1
                            slider.Maximum = 7
                            slider.Value = act
                        End If
                    End If
                    ' This must come after the line above, which clears play4fun. A count over 9
                    ' turns it back on.
                    If beat(gameClicked) > 9 Then play4fun = True
                    gameMode = mode.GAMEINST
                End If
            Case mode.GAMEINST
                progress += 1
            Case mode.GAMETITLE
                progress += 1
                gameTitleUpdate()
            Case mode.INGAME
                progress += 1
                GameUpdate()
            Case mode.XSHOP
                progress += 1
                ' On every second tick the screen colour gets a random alpha of 0, 32, 64 or 96
                ' and random RGB. After 10 ticks the mode becomes SHOP.
                If progress Mod 2 = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress = 10 Then progress = 0 : gameMode = mode.SHOP
            Case mode.SHOP
                progress += 1
            Case mode.SHOPX
                progress += 1
                If progress Mod 2 = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                ' Leaving the shop redraws the select screen before switching mode and then
                ' disposes shopBmp, so shopBmp must be recreated before it is drawn again.
                If progress = 10 Then drawSelectScreen() : progress = 0 : gameMode = mode.SELECTSCREEN : shopBmp.Dispose()
            Case mode.ENDING
                progress += 1
                If randGen(0, 2) = 1 Then someColor1 = Color.FromArgb(randGen(0, 255), randGen(0, 255), randGen(0, 255), randGen(0, 255))
                ' Each effect rectangle grows on every side by a tenth of its height, at least 1
                ' px. For example, a height of 100 becomes 120. The rectangle respawns small at a
                ' random spot once it passes its limit.
                pos(21).Inflate(Max(1, pos(21).Height \ 10), Max(1, pos(21).Height \ 10))
                If pos(21).Height > 1600 Then pos(21) = New Rectangle(randGen(0, 500), randGen(0, 500), 1, 1)
                pos(22).Inflate(Max(1, pos(22).Height \ 10), Max(1, pos(22).Height \ 10))
                If pos(22).Height > 400 Then pos(22) = New Rectangle(randGen(0, 500), randGen(0, 500), 32, 32)
                pos(23).Inflate(Max(1, pos(23).Height \ 10), Max(1, pos(23).Height \ 10))
                ' The third rectangle also falls 10 to 15 px per tick and respawns when its bottom
                ' passes y=600.
                pos(23).Y += randGen(10, 15)
                If pos(23).Bottom > 600 Then pos(23) = New Rectangle(randGen(0, 500), randGen(0, 200), 16, 16)
        End Select
    End Sub
#End Region
#Region "render"
    ''' <summary>
    ''' Every listed mode draws its screen into GFX and then calls DrawOnForm. Modes that updateVars
    ''' does not handle, such as INGAMEESC or CREDITS, are still drawn here, but their progress does
    ''' not advance.
    ''' </summary>
    Private Sub render()
        Select Case gameMode
            Case mode.TITLESCREEN
                drawTitleScreen()
                DrawOnForm()
            Case mode.TITLE2SELECT
                'global fade yay
                cm.Matrix33 = titleXparency
                ia.SetColorMatrix(cm)
                GFX.FillRectangle(Brushes.White, ClientRectangle)
                GFX.DrawImage(titleBmp, New Rectangle(0, 0, Width, Height), 0, 0, Width, Height, GraphicsUnit.Pixel, ia)
                GFX.DrawString("62", New Font("Microsoft Sans Serif", 64, FontStyle.Bold), colorCycle(cycleNum), 300, 34)
                GFX.DrawImage(miscBmp, menuLoc(0), 0, 0, 127, 64, GraphicsUnit.Pixel)
                GFX.DrawImage(miscBmp, menuLoc(1), 0, 64, 127, 64, GraphicsUnit.Pixel)
                GFX.DrawImage(miscBmp, menuLoc(2), 0, 128, 127, 64, GraphicsUnit.Pixel)
                DrawOnForm()
            Case mode.LOADGAME
                drawLoadScreen()
                DrawOnForm()
            Case mode.SELECTSCREEN
                drawSelectScreenMain()
                DrawOnForm()
            Case mode.SELECTSCREEN_XITION
                drawSelectScreenX()
                DrawOnForm()
            Case mode.GAMEINST
                drawPreGameInst()
                DrawOnForm()
            Case mode.GAMETITLE
                gameTitleDraw()
                DrawOnForm()
            Case mode.INGAME
                GameDraw()
                DrawOnForm()
            Case mode.INGAMEESC
                drawEscMenu()
                DrawOnForm()
            Case mode.XSHOP, mode.SHOPX
                ' someColor1 has an alpha of 96 or less, so the fill tints over whatever GFX
                ' already holds instead of hiding it.
                Dim nSB As New SolidBrush(someColor1)
                GFX.FillRectangle(nSB, ClientRectangle)
                nSB.Dispose()
                DrawOnForm()
            Case mode.SHOP
                drawShop()
                DrawOnForm()
            Case mode.STATUSSCREEN
                drawStatusScreen()
                DrawOnForm()
            Case mode.OPTIONSCREEN
                drawOptionScreen()
                DrawOnForm()
            Case mode.TITLEINST
                drawInst()
                DrawOnForm()
            Case mode.ENDING
                drawEnding()
                DrawOnForm()
            Case mode.CREDITS
                drawCredits()
                DrawOnForm()
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Updating comes before rendering, so each frame shows the state produced on the same tick.
    ''' </summary>
    Private Sub ClockMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClockMain.Tick
        updateVars()
        render()
    End Sub
End Class
