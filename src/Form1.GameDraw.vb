Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The in-game frame that render calls for mode.INGAME. GFX is never cleared, so the game's
    ''' picture (with the labels initTemplate stamped on it) is laid down first, then the game's
    ''' own pieces, the items, the you/error texts, and the win screen last: drawWinScreen pays the
    ''' awards, saves and leaves the game, disposing BGBmp and the HUD bitmaps as it goes.
    ''' </summary>
    Private Sub GameDraw()
        GFX.DrawImageUnscaled(BGBmp, 0, 0)
        Select Case gameClicked
            Case game.WEIGH2GO
                ' the objects were painted once into HUDBmp(0); the columns meet at 200, 400 and 600
                GFX.DrawImageUnscaled(HUDBmp(0), 0, 0)
                For i As Integer = 1 To 3 : GFX.DrawLine(Pens.Black, 200 * i, 0, 200 * i, 600) : Next
                If interm > 0 Then
                    drawVerdict(pos(201 + correctAns), pos(201 + yourAns))
                    For i As Integer = 0 To 3 : GFX.DrawString(CStr(stuff(i)), timeScoreFont, Brushes.Black, New RectangleF(pos(201 + i).X, 496, 200, 48), centered) : Next
                End If
                drawCentered(HUDBmp(6), pos(102))
                drawTime(pos(101))
            Case game.MO3
                For i As Integer = 0 To maxAtOnce
                    If posExists(i) Then
                        RoundRectFill(Brushes.White, pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height, 6)
                        RoundRect(Pens.Maroon, pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height, 6)
                        GFX.DrawString(cardFace(posID(i)), timeScoreFont, Brushes.Maroon, New RectangleF(pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height), centered)
                    End If
                Next
                ' "Your value:" turns red with the warning sound, 15 or less under the maximum
                GFX.DrawString(CStr(numCorrect), timeScoreFont, IIf(stuff(0) - numCorrect <= 15, Brushes.Red, Brushes.Black), 572, 4)
                GFX.DrawString(CStr(stuff(0)), timeScoreFont, Brushes.Black, 572, 36)
                GFX.DrawString(CStr(required), timeScoreFont, Brushes.Black, 336, 36)
                drawTime(New Rectangle(320, 0, 152, 48))
            Case game.FINALFORTUNE
                ' the word's tiles show their revealed letters, and the whole word once it is decided
                For i As Integer = 0 To required - 1
                    draw3DRect(Pens.Black, Color.White, Color.LightSteelBlue, pos(i), 6)
                    If posExists(i) OrElse stuff(2) > 0 Then GFX.DrawString(Chr(posID(i)), timeScoreFont, IIf(stuff(2) = 0, Brushes.Black, IIf(stuff(3) = 1, Brushes.Green, Brushes.Red)), New RectangleF(pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height), centered)
                Next
                ' the common letters and the player's four; translucent, for the labels above them
                For i As Integer = 0 To 9
                    draw3DRect(Pens.Gray, Color.FromArgb(160, Color.White), Color.FromArgb(160, Color.LightGray), pos(IIf(i < 6, 20 + i, 24 + i)), 6)
                    If i < 6 Then GFX.DrawString("RSTLNE".Substring(i, 1), timeScoreFont, Brushes.Black, New RectangleF(pos(20 + i).X, pos(20 + i).Y, 64, 84), centered)
                    If i >= 6 AndAlso posExists(24 + i) Then GFX.DrawString(Chr(posID(24 + i)), timeScoreFont, Brushes.Blue, New RectangleF(pos(24 + i).X, pos(24 + i).Y, 64, 84), centered)
                Next
                If interm > 0 AndAlso stuff(2) = 0 Then drawCentered(IIf(interm < 4, HUDBmp(6), IIf(interm = 4, HUDBmp(7), HUDBmp(8))), pos(18))
                drawTime(pos(16))
            Case game.MASH2EGGS
                For i As Integer = 0 To 1
                    If posExists(i) Then
                        GFX.FillEllipse(Brushes.Ivory, pos(i))
                        GFX.DrawEllipse(Pens.SaddleBrown, pos(i))
                        ' strength left of the starting value (required holds the same number)
                        GFX.FillRectangle(Brushes.Red, pos(i).X, pos(i).Y - 12, CInt(pos(i).Width * Math.Max(stuff(i), 0) / required), 8)
                    End If
                Next
                For i As Integer = 2 To maxAtOnce
                    If posExists(i) Then GFX.FillEllipse(Brushes.OrangeRed, pos(i))
                Next
                For i As Integer = 100 To 104
                    If posExists(i) Then GFX.FillRectangle(Brushes.Purple, pos(i))
                Next
                drawTime(New Rectangle(320, 0, 152, 48))
            Case game.RITECOLOR
                ' four flashing quarters, then the colour to judge on top
                Dim b As New SolidBrush(Color.White)
                For i As Integer = 0 To 4
                    b.Color = someColorArray((i + 1) Mod 5)
                    GFX.FillRectangle(b, pos(i))
                Next
                b.Dispose()
                GFX.DrawRectangle(Pens.Black, pos(4))
                drawCentered(HUDBmp(6), pos(5))
                For i As Integer = 0 To 2
                    RoundRectFill(Brushes.White, pos(6 + i).X, pos(6 + i).Y, pos(6 + i).Width, pos(6 + i).Height, 8)
                    RoundRect(Pens.Black, pos(6 + i).X, pos(6 + i).Y, pos(6 + i).Width, pos(6 + i).Height, 8)
                    drawCentered(HUDBmp(7 + i), pos(6 + i))
                Next
                If interm > 0 Then drawVerdict(pos(6 + correctAns), pos(6 + yourAns))
                drawScore(numCorrect & "/" & required)
            Case game.THEMINEZ
                ' closed tiles in their colours; opened ones show a mine, or the count of mines beside them
                Dim b As New SolidBrush(Color.White)
                For i As Integer = 0 To 63
                    If posID(i) = 1 AndAlso (posVelY(i) = 1 OrElse interm > 0) Then
                        drawObj(77, pos(i))
                    ElseIf posVelY(i) = 1 Then
                        GFX.FillRectangle(Brushes.White, pos(i))
                        GFX.DrawString(IIf(posVelX(i) = 0, ":)", CStr(posVelX(i))), timeScoreFont18, Brushes.Black, New RectangleF(pos(i).X, pos(i).Y, 64, 64), centered)
                    Else
                        b.Color = someColorArray(i)
                        GFX.FillRectangle(b, pos(i))
                    End If
                    GFX.DrawRectangle(Pens.Gray, pos(i))
                Next
                GFX.DrawString(CStr(required - numCorrect), timeScoreFont, Brushes.Black, New RectangleF(pos(102).X, pos(102).Y, pos(102).Width, pos(102).Height), centered)
                GFX.DrawString(CStr(stuff(1)), timeScoreFont, Brushes.Black, New RectangleF(pos(104).X, pos(104).Y, pos(104).Width, pos(104).Height), centered)
                ' the explosion grows through the intermission
                If interm > 0 Then
                    b.Color = Color.FromArgb(160, Color.OrangeRed)
                    GFX.FillEllipse(b, 396 - 24 * interm, 286 - 24 * interm, 48 * interm, 48 * interm)
                End If
                b.Dispose()
            Case game.MEMORYZONE
                ' numCorrect is the number of cells here; their objects (HUDBmp(0)) show while watching and at the verdict
                Dim b As New SolidBrush(Color.White)
                For i As Integer = 0 To numCorrect - 1
                    b.Color = someColorArray(i)
                    GFX.FillRectangle(b, pos(i))
                    GFX.DrawRectangle(Pens.Black, pos(i))
                Next
                b.Dispose()
                If stuff(4) = 0 OrElse interm > 0 Then GFX.DrawImageUnscaled(HUDBmp(0), 0, 0)
                If interm > 0 Then drawVerdict(pos(correctAns), pos(yourAns))
                ' above the grid: the query box pos(102) would cover its lower rows
                drawCentered(IIf(stuff(4) = 0, HUDBmp(8), HUDBmp(6)), New Rectangle(0, 64, 800, 48))
                drawTime(pos(101))
            Case game.THEELEMENTZ
                drawCentered(HUDBmp(8), pos(1))
                GFX.DrawImageUnscaled(IIf(stuff(2) = 0, HUDBmp(6), HUDBmp(7)), pos(2).X, pos(2).Y)
                GFX.DrawString(numCorrect & "/" & required, timeScoreFont18, Brushes.Black, 690, 4)
                GFX.DrawString(stuff(0) & "/" & stuff(1), timeScoreFont18, Brushes.Black, 690, 36)
                If interm > 0 Then drawAnswer()
                drawTime(pos(101))
            Case game.PHONOREVERSI, game.DEL33T
                drawCentered(HUDBmp(8), pos(1))
                If interm > 0 Then drawAnswer()
                drawTime(pos(101))
                drawScore(numCorrect & "/" & required)
            Case game.AUDIOWORDS
                ' the phase in the picture box, with a dot for each letter of the word, filled once spoken
                draw3DRect(Pens.Black, Color.White, Color.LightGray, pos(0), 12)
                drawCentered(IIf(stuff(3) = 0, HUDBmp(8), HUDBmp(6)), New Rectangle(pos(0).X, pos(0).Y, pos(0).Width, 120))
                For i As Integer = 0 To correctString.Length - 1
                    If i < stuff(5) Then
                        GFX.FillEllipse(Brushes.Green, pos(0).X + 8 + 20 * i, pos(0).Bottom - 40, 16, 16)
                    Else
                        GFX.DrawEllipse(Pens.Black, pos(0).X + 8 + 20 * i, pos(0).Bottom - 40, 16, 16)
                    End If
                Next
                If interm > 0 Then drawAnswer()
                drawTime(pos(101))
                drawScore(numCorrect & "/" & required)
            Case game.SCISSORS61
                ' while the mouse is held, the zone pos(101) where blox are bent away
                If mDown Then
                    Dim zone As New SolidBrush(Color.FromArgb(64, Color.Cyan))
                    GFX.FillRectangle(zone, pos(101))
                    zone.Dispose()
                End If
                For i As Integer = 1 To maxAtOnce
                    If posExists(i) AndAlso posID(i) = 1000 Then
                        GFX.FillRectangle(Brushes.Green, pos(i))
                        drawObj(13, New Rectangle(pos(i).X + pos(i).Width \ 4, pos(i).Y + pos(i).Height \ 4, pos(i).Width \ 2, pos(i).Height \ 2))
                    ElseIf posExists(i) Then
                        GFX.FillRectangle(brushCycle(posID(i) Mod 5), pos(i))
                    End If
                    If posExists(i) Then GFX.DrawRectangle(Pens.Black, pos(i))
                Next
                ' the head (the cursor is hidden), turned by posID(0)
                GFX.TranslateTransform(pos(0).X + 32, pos(0).Y + 32)
                GFX.RotateTransform(posID(0))
                drawObj(13, New Rectangle(-32, -32, 64, 64))
                GFX.ResetTransform()
                ' the scissor power bar
                GFX.FillRectangle(Brushes.Gray, pos(102))
                GFX.FillRectangle(Brushes.Orange, pos(102).X, pos(102).Y, pos(102).Width * stuff(1) \ stuff(3), pos(102).Height)
                GFX.DrawRectangle(Pens.Black, pos(102))
                drawTime(New Rectangle(320, 0, 152, 48))
                drawScore(CStr(numCorrect))

            Case game.Q3
                ' The arena the qube flies out of, and the eight answer boxes round it, numbered as
                ' getQuery and the click test number them: 1 = North, clockwise to 8 = Northwest.
                GFX.FillRectangle(Brushes.WhiteSmoke, pos(9))
                GFX.DrawRectangle(Pens.Black, pos(9))
                For i As Integer = DIR_N To DIR_NW
                    Dim boxBrush As New SolidBrush(someColorArray(i))
                    GFX.FillRectangle(boxBrush, pos(i))
                    boxBrush.Dispose()
                    GFX.DrawString(getDirString(i), instFont, Brushes.White, New RectangleF(pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height), centered)
                Next i
                ' The qube shows only while it moves, stuff(0) ticks; then the player answers.
                If stuff(0) > 0 Then GFX.FillRectangle(Brushes.Blue, pos(0))
                ' A right answer lights its box while pos(10) slides down with the prompt and score.
                If interm > 0 Then GFX.DrawRectangle(penCycleThick(cycleNum), pos(yourAns))
                ' pos(10) overlaps answer box 1 (332, 0, 128, 88), so the prompt goes just under it
                ' and the score to its right.
                GFX.DrawImageUnscaled(HUDBmp(6), pos(10).X + (pos(10).Width - HUDBmp(6).Width) \ 2, pos(10).Y + 88)
                GFX.DrawString(numCorrect & "/" & required, timeScoreFont, Brushes.Black, New RectangleF(pos(10).X + 144, pos(10).Y + 8, 136, 40), alignLeft)

            Case game.INKEYS
                drawTime(New Rectangle(320, 0, 152, 48))
                drawScore(numCorrect & "/" & required)
                ' Each key to type has a numbered tag pos(i) and a key cap pos(i + 20). Typed keys
                ' turn green; the next one lights up at the tap, when interm is back to 0.
                For i As Integer = 0 To required - 1
                    GFX.DrawString((i + 1) & ".", letterFont, Brushes.Black, New RectangleF(pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height), alignRightCenter)
                    GFX.FillRectangle(IIf(i < numCorrect, Brushes.PaleGreen, Brushes.White), pos(i + 20))
                    GFX.DrawRectangle(Pens.Black, pos(i + 20))
                    ' Code 32 is the space bar, whose glyph is blank, so its cap reads SPC.
                    If stuff(i) = 32 Then
                        GFX.DrawString("SPC", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, New RectangleF(pos(i + 20).X, pos(i + 20).Y, pos(i + 20).Width, pos(i + 20).Height), centered)
                    Else
                        GFX.DrawString(Chr(stuff(i)), letterFont, Brushes.Black, New RectangleF(pos(i + 20).X, pos(i + 20).Y, pos(i + 20).Width, pos(i + 20).Height), centered)
                    End If
                Next i
                If interm = 0 AndAlso numCorrect < required Then GFX.DrawRectangle(penCycle(cycleNum), pos(numCorrect + 20))

            Case game.NUMBERCRAZE
                ' The number box as on the title: white under the flashing someColor1, with the
                ' number Space keeps. It blinks while a kept number is frozen (interm > 0).
                Dim crazeBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(Brushes.White, pos(3))
                GFX.FillRectangle(crazeBrush, pos(3))
                crazeBrush.Dispose()
                GFX.DrawRectangle(IIf(interm > 0, penCycleThick(cycleNum), Pens.Black), pos(3))
                GFX.DrawString(yourAns.ToString, New Font("Arial", 150, FontStyle.Regular), Brushes.Black, New RectangleF(pos(3).X, pos(3).Y, pos(3).Width, pos(3).Height), centered)
                GFX.DrawImageUnscaled(HUDBmp(6), pos(4).X + (pos(4).Width - HUDBmp(6).Width) \ 2, pos(4).Y)
                ' Under "Results", one row per kept number (numCorrect - 1 of them) in its colour.
                For i As Integer = 0 To numCorrect - 2
                    Dim rowBrush As New SolidBrush(someColorArray(i))
                    GFX.FillRectangle(rowBrush, pos(10 + i))
                    rowBrush.Dispose()
                    GFX.DrawString(stuff(i).ToString, timeScoreFont, Brushes.Black, New RectangleF(pos(10 + i).X, pos(10 + i).Y, pos(10 + i).Width, pos(10 + i).Height), centered)
                Next i
                GFX.DrawString("Total", instFont, Brushes.Black, New RectangleF(pos(6).X, pos(6).Y, pos(6).Width, pos(6).Height), alignLeft)
                GFX.DrawString(correctAns.ToString, timeScoreFont, IIf(correctAns >= required, Brushes.Green, Brushes.Black), New RectangleF(pos(7).X, pos(7).Y, pos(7).Width, pos(7).Height), alignLeft)
                GFX.DrawString("Goal: " & required, timeScoreFont18, Brushes.Black, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                ' the round beside the "Round:" label of initTemplate(4), under the score
                GFX.DrawString(Math.Min(numCorrect, 8) & "/8", timeScoreFont, Brushes.Black, New RectangleF(568, 36, 224, 40), alignLeft)

            Case game.OWNED
                ' "Survive for:" is stamped at (240, 8); the echelon's word floats behind the play.
                drawTime(New Rectangle(250, 0, 152, 48))
                Dim wordBrush As New SolidBrush(Color.FromArgb(40, Color.Blue))
                GFX.DrawString(correctString, New Font("Arial", 72, FontStyle.Bold), wordBrush, New RectangleF(0, 200, 800, 120), centered)
                wordBrush.Dispose()
                ' The balls, one colour per kind posID 0 to 3.
                Dim ballBrush() As Brush = {Brushes.Red, Brushes.Blue, Brushes.DarkOrange, Brushes.Purple}
                For i As Integer = 1 To maxAtOnce
                    If posExists(i) Then GFX.FillEllipse(ballBrush(posID(i)), pos(i))
                Next i
                ' The player lying in his hammock; once hit he flashes until the loss at interm 20.
                Dim hammockPen As New Pen(Color.DarkGreen, 6)
                Dim meBrush As Brush = IIf(interm > 0, brushCycle(cycleNum), Brushes.SaddleBrown)
                GFX.FillEllipse(meBrush, pos(0).X + 22, pos(0).Y + 8, 32, 32)
                GFX.FillRectangle(meBrush, pos(0).X + 26, pos(0).Y + 40, 24, 48)
                GFX.DrawArc(hammockPen, pos(0).X, pos(0).Y + 20, pos(0).Width, pos(0).Height - 24, 0, 180)
                hammockPen.Dispose()

            Case game.VECTOR
                ' Tries left beside the stamped label, and the name of what is launched in pos(5).
                GFX.DrawString(numCorrect.ToString, timeScoreFont, Brushes.Black, New RectangleF(360, 4, 64, 40), alignLeft)
                GFX.DrawString(objName(stuff(0)), instFont, Brushes.Black, New RectangleF(pos(5).X, pos(5).Y, pos(5).Width, pos(5).Height), centered)
                ' The tree square to land in.
                GFX.FillRectangle(Brushes.ForestGreen, pos(2))
                GFX.DrawRectangle(Pens.DarkGreen, pos(2))
                ' Power, yourAns of MAXPOW, fills the bar pos(4) from the bottom under the "Pow" label.
                GFX.FillRectangle(Brushes.Orange, pos(4).X, pos(4).Bottom - CInt(pos(4).Height * yourAns / MAXPOW), pos(4).Width, CInt(pos(4).Height * yourAns / MAXPOW))
                GFX.DrawRectangle(Pens.Black, pos(4))
                draw3DRect(Pens.Black, Color.LightSteelBlue, Color.SteelBlue, pos(0), 10)
                ' The object spins by posID(0) degrees about its centre in flight.
                GFX.TranslateTransform(CSng(pos(1).X + pos(1).Width / 2), CSng(pos(1).Y + pos(1).Height / 2))
                GFX.RotateTransform(posID(0))
                drawObj(stuff(0), New Rectangle(-(pos(1).Width \ 2), -(pos(1).Height \ 2), pos(1).Width, pos(1).Height))
                GFX.DrawRectangle(Pens.Black, New Rectangle(-(pos(1).Width \ 2), -(pos(1).Height \ 2), pos(1).Width, pos(1).Height))
                GFX.ResetTransform()

            Case game.BROKENVISAGE
                drawTime(pos(2))
                If stuff(3) = 0 Then
                    drawCentered(HUDBmp(8), pos(4))
                    ' stuff(4) ends one past the last face, at stuff(0), so no face is read there.
                    If stuff(4) < stuff(0) Then
                        ' Face kinds 0 to 3 differ in colour and mouth; a broken one is cracked.
                        Dim faceBrush() As Brush = {Brushes.Gold, Brushes.PeachPuff, Brushes.LightGreen, Brushes.LightSkyBlue}
                        Dim facePen As New Pen(Color.Black, 6)
                        GFX.FillEllipse(faceBrush(posID(stuff(4))), pos(0))
                        GFX.DrawEllipse(facePen, pos(0))
                        GFX.FillEllipse(Brushes.Black, pos(0).X + 64, pos(0).Y + 72, 32, 40)
                        GFX.FillEllipse(Brushes.Black, pos(0).X + 160, pos(0).Y + 72, 32, 40)
                        GFX.DrawArc(facePen, pos(0).X + 64, pos(0).Y + 136 + 24 * (posID(stuff(4)) Mod 2), 128, 64, IIf(posID(stuff(4)) Mod 2 = 0, 0, 180), 180)
                        If posVelX(stuff(4)) = 1 Then
                            GFX.DrawLines(facePen, New Point() {New Point(pos(0).X + 112, pos(0).Y), New Point(pos(0).X + 144, pos(0).Y + 64), New Point(pos(0).X + 104, pos(0).Y + 120), New Point(pos(0).X + 152, pos(0).Y + 176), New Point(pos(0).X + 120, pos(0).Y + 256)})
                        End If
                        facePen.Dispose()
                    End If
                Else
                    ' The question sits atop the query box pos(3), over TextBox1; once answered the
                    ' box floats up with the count there was.
                    GFX.DrawImageUnscaled(HUDBmp(6), pos(3).X + (pos(3).Width - HUDBmp(6).Width) \ 2, pos(3).Y + 4)
                    If interm > 0 Then GFX.DrawString("There were " & correctAns & ".", instFont, IIf(yourAns = correctAns, Brushes.Green, Brushes.Red), New RectangleF(pos(3).X, pos(3).Y + 40, pos(3).Width, 40), centered)
                End If

            Case game.SAFEZONE
                ' Left of the blaster is safe to click; the blaster and right of it cost points.
                Dim safeBrush As New SolidBrush(Color.FromArgb(80, Color.Lime))
                Dim zapBrush As New SolidBrush(Color.FromArgb(80, Color.Red))
                GFX.FillRectangle(safeBrush, 0, 0, pos(0).X, 600)
                GFX.FillRectangle(zapBrush, pos(0).X, 0, 800 - pos(0).X, 600)
                safeBrush.Dispose()
                zapBrush.Dispose()
                draw3DRect(Pens.Black, Color.OrangeRed, Color.DarkRed, pos(0), 5)
                drawScore(yourAns & "/" & required)
                GFX.DrawString(Math.Min(numCorrect + 1, correctAns) & "/" & correctAns, timeScoreFont, Brushes.Black, New RectangleF(568, 36, 224, 40), alignLeft)

            Case game.BURN3ZINES
                drawTime(New Rectangle(320, 0, 152, 48))
                ' Size: the shot's side stuff(3) of stuff(5). Pow: its charge stuff(2) of stuff(4).
                GFX.FillRectangle(Brushes.Purple, pos(101).X, pos(101).Y, CInt(pos(101).Width * stuff(3) / stuff(5)), pos(101).Height)
                GFX.DrawRectangle(Pens.Black, pos(101))
                GFX.FillRectangle(Brushes.Red, pos(102).X, pos(102).Y, CInt(pos(102).Width * stuff(2) / stuff(4)), pos(102).Height)
                GFX.DrawRectangle(Pens.Black, pos(102))
                ' Each zine left, with a bar of its strength posID(i) of required.
                For i As Integer = 0 To 2
                    If posExists(i) Then
                        draw3DRect(Pens.Black, Color.LightYellow, Color.Khaki, pos(i), 4)
                        GFX.DrawString("ZINE", New Font("Arial", 24, FontStyle.Bold), Brushes.DarkBlue, New RectangleF(pos(i).X, pos(i).Y + 8, pos(i).Width, 40), alignTopCenter)
                        GFX.FillRectangle(Brushes.Red, pos(i).X + 8, pos(i).Bottom - 16, CInt((pos(i).Width - 16) * posID(i) / required), 8)
                    End If
                Next i
                draw3DRect(Pens.Black, Color.DimGray, Color.Black, pos(4), 10)
                ' The shot glows from yellow to red as it charges.
                Dim shotBrush As New SolidBrush(Color.FromArgb(255, 255, 255 - CInt(200 * stuff(2) / stuff(4)), 0))
                GFX.FillEllipse(shotBrush, pos(3))
                shotBrush.Dispose()

            Case game.MO2
                drawTime(New Rectangle(320, 0, 152, 48))
                drawScore(correctAns & "/" & required)
                ' The falling cards. The value is in the corner too, which stays in sight where cards overlap.
                For i As Integer = 0 To maxAtOnce
                    If posExists(i) Then
                        RoundRectFill(Brushes.White, pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height, 6)
                        RoundRect(Pens.Black, pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height, 6)
                        GFX.DrawString(cardFace(posID(i)), New Font("Arial", 24, FontStyle.Bold), Brushes.Black, New RectangleF(pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height), centered)
                        GFX.DrawString(cardFace(posID(i)), New Font("Arial", 10, FontStyle.Bold), Brushes.Black, pos(i).X, pos(i).Y + 2)
                    End If
                Next i
                ' The 13 values, the called (magic) ones lit, in a row just above the player info box
                ' pos(101), where the penalty texts show.
                For i As Integer = 1 To 13
                    RoundRectFill(IIf(numberWasCalled(i), Brushes.Gold, Brushes.Gainsboro), pos(101).X + (i - 1) * 52 + 6, pos(101).Y - 32, 40, pos(101).Height, 6)
                    GFX.DrawString(cardFace(i), instFont, IIf(numberWasCalled(i), Brushes.Black, Brushes.DarkGray), New RectangleF(pos(101).X + (i - 1) * 52 + 6, pos(101).Y - 32, 40, pos(101).Height), centered)
                Next i

            Case game.DICEGAME
                ' The box all three dice must be inside at Space; it shrinks by echelon.
                Dim boxPen As New Pen(Color.Gold, 4)
                GFX.DrawRectangle(boxPen, pos(4))
                boxPen.Dispose()
                GFX.DrawString("Press SPACE to stop the dice", instFont2, Brushes.Black, New RectangleF(pos(7).X, pos(7).Y, pos(7).Width, pos(7).Height), centered)
                For i As Integer = 0 To 2
                    GFX.DrawImage(miscBmp, pos(i), New Rectangle(228 + ((stuff(i) - 1) * 48), 371, 48, 48), GraphicsUnit.Pixel)
                    GFX.DrawRectangle(Pens.Black, pos(i))
                Next i
                If interm > 0 AndAlso piss Then GFX.DrawString("DQ", New Font("Arial", 72, FontStyle.Bold), Brushes.Red, New RectangleF(212, 160, 368, 160), centered)
                ' The history panel: three small dice per roll (0 is empty or DQ), each roll's
                ' score under them, -100 being a DQ, then the total and the goal.
                draw3DRect(Pens.Black, Color.DarkGreen, Color.Black, pos(6), 10)
                For i As Integer = 10 To 24
                    If stuff(i) > 0 Then GFX.DrawImage(miscBmp, pos(i), New Rectangle(228 + ((stuff(i) - 1) * 48), 371, 48, 48), GraphicsUnit.Pixel)
                    GFX.DrawRectangle(Pens.White, pos(i))
                Next i
                For i As Integer = 25 To 23 + numCorrect
                    GFX.DrawString(IIf(stuff(i) = -100, "DQ", stuff(i).ToString), timeScoreFont18, IIf(stuff(i) = -100, Brushes.Red, Brushes.White), New RectangleF(pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height), centered)
                Next i
                GFX.DrawString("Total: " & yourAns, instFont, Brushes.White, New RectangleF(pos(8).X, pos(8).Y, pos(8).Width, pos(8).Height), alignLeft)
                GFX.DrawString("Need: " & required, instFont, Brushes.White, New RectangleF(pos(9).X, pos(9).Y, pos(9).Width, pos(9).Height), alignLeft)
                drawScore(yourAns.ToString)
                GFX.DrawString(Math.Min(numCorrect, 5) & "/5", timeScoreFont, Brushes.Black, New RectangleF(568, 36, 224, 40), alignLeft)

            Case game.ZPOINTER
                ' While waiting (interm = 0) the z fades in with the alpha GameUpdate keeps in
                ' cm.Matrix33; DrawString cannot take ia, so the alpha goes into the brush. It is
                ' opaque while it moves. pos(0) is the box the cursor must stay out of.
                Dim zBrush As New SolidBrush(Color.FromArgb(IIf(interm = 0, CInt(cm.Matrix33 * 255), 255), Color.Green))
                GFX.DrawString("z", New Font("Arial", stuff(2), FontStyle.Regular, GraphicsUnit.Pixel), zBrush, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                zBrush.Dispose()
                GFX.DrawString(numCorrect & " / " & required, timeScoreFont, Brushes.Black, 560, 32)

            Case game.QUICKQUIZ
                ' The left operand, the operator and the right operand slide in from three sides
                ' while stuff(3) counts down. A trig operator reads "a sin b", i.e. a * sin(b deg).
                drawCentered(HUDBmp(6), pos(11))
                drawCentered(HUDBmp(7), pos(13))
                drawCentered(HUDBmp(8), pos(12))
                If interm = 0 AndAlso stuff(3) = 0 Then GFX.DrawString("Answer:", instFont, Brushes.Black, New RectangleF(pos(2).X, pos(2).Y, pos(2).Width, pos(2).Height), alignRight)
                If interm > 0 Then drawReply(pos(6), yourAns = correctAns, "You: " & yourAns & vbCrLf & "Answer: " & correctAns)
                drawTime(pos(10))
                drawScore(numCorrect & " / " & required)

            Case game.UNSCRAMBLE
                drawCentered(HUDBmp(8), pos(2))
                ' The right word shows for the 15 ticks after a wrong answer (stuff(0)) and through
                ' the intermission after a right one.
                If stuff(0) > 0 OrElse interm > 0 Then
                    drawCentered(HUDBmp(6), pos(3))
                    GFX.DrawString(IIf(interm > 0, "Right!", "Wrong!"), New Font("Verdana", 18, FontStyle.Bold), IIf(interm > 0, Brushes.Green, Brushes.Red), New RectangleF(pos(5).X, pos(5).Y, pos(5).Width, pos(5).Height), centered)
                End If
                drawTime(pos(10))
                drawScore(numCorrect & " / " & required)

            Case game.IN2IT
                ' Watch phase: the prebuilt picture of the objects with a bar for the time left.
                ' Answer phase: the objects are gone and the question sits above the box. In the
                ' intermission they come back beside the verdict.
                If timeLeft > 0 OrElse interm > 0 Then GFX.DrawImageUnscaled(HUDBmp(0), 0, 0)
                If timeLeft > 0 Then
                    drawCentered(HUDBmp(8), New Rectangle(0, 520, 800, 64))
                    GFX.FillRectangle(Brushes.Green, New Rectangle(100, 584, timeLeft * 8, 12))
                ElseIf interm = 0 Then
                    drawCentered(HUDBmp(6), New Rectangle(0, 96, 800, 48))
                Else
                    drawReply(New Rectangle(256, 200, 288, 120), Math.Abs(yourAns - correctAns) <= required, "You: " & yourAns & vbCrLf & "There were: " & correctAns)
                End If

            Case game.RPS7
                ' The seven move buttons, grey until stuff(3) opens the choice; the picked one
                ' blinks. pos(4) counts 1-2-3 with the sounds of ticks 1, 11 and 21.
                Dim moves() As Rectangle = {pos(0), pos(1), pos(2), pos(20), pos(21), pos(22), pos(23)}
                For i As Integer = 0 To 6
                    draw3DRect(Pens.Black, IIf(stuff(3) = 0, Color.Silver, Color.LightYellow), IIf(stuff(3) = 0, Color.Gray, Color.Goldenrod), moves(i), 8)
                    drawRPSMove(i + 1, moves(i))
                    If yourAns = i + 1 Then GFX.DrawRectangle(penCycleThick(cycleNum), moves(i))
                Next
                If stuff(3) = 1 AndAlso interm = 0 Then GFX.DrawImageUnscaled(HUDBmp(6), pos(3).X, pos(3).Y)
                If interm = 0 AndAlso stuff(4) > 0 Then GFX.DrawString(IIf(stuff(4) < 11, "1", IIf(stuff(4) < 21, "2", "3")), New Font("Arial", 48, FontStyle.Bold), Brushes.DarkOrange, New RectangleF(pos(4).X, pos(4).Y, pos(4).Width, pos(4).Height), centered)
                ' The hands shake while the round runs and show both moves in the intermission.
                drawRPSMove(IIf(interm = 0, RPS_ROCK, yourAns), pos(6))
                drawRPSMove(IIf(interm = 0, RPS_ROCK, correctAns), pos(7))
                ' The CPU's tell, once his waiting time is over.
                If stuff(6) = 1 AndAlso interm = 0 Then
                    GFX.FillEllipse(Brushes.White, pos(5))
                    RoundRectFill(Brushes.White, pos(5).X - 344, pos(5).Y + 24, 368, 40, 8)
                    GFX.DrawString(rpsHint(correctAns, stuff(25)), New Font("Arial", 12, FontStyle.Italic), Brushes.Black, New RectangleF(pos(5).X - 344, pos(5).Y + 24, 368, 40), centered)
                End If
                GFX.DrawString(stuff(0), New Font("Verdana", 36, FontStyle.Bold), Brushes.Blue, New RectangleF(pos(10).X, pos(10).Y + 40, pos(10).Width, 64), centered)
                GFX.DrawString(stuff(1), New Font("Verdana", 36, FontStyle.Bold), Brushes.Red, New RectangleF(pos(11).X, pos(11).Y + 40, pos(11).Width, 64), centered)
                GFX.DrawString("Round " & numCorrect, timeScoreFont18, Brushes.Black, New RectangleF(pos(25).X, pos(25).Y, pos(25).Width, pos(25).Height), centered)

            Case game.BRAINMASHER
                ' The numbers are only heard: the listen phase shows no digit, and the answer
                ' (sum of what was heard) appears only in the intermission.
                draw3DRect(Pens.White, Color.SlateBlue, Color.MidnightBlue, pos(0), 10)
                drawCentered(IIf(stuff(3) <> -1, HUDBmp(8), HUDBmp(6)), pos(0))
                GFX.DrawString(numCorrect & " / " & required, timeScoreFont18, Brushes.White, New RectangleF(pos(0).X, pos(0).Bottom - 40, pos(0).Width, 32), centered)
                If stuff(3) = -1 Then drawTime(pos(1))
                If interm > 0 Then drawReply(pos(2), yourAns = correctAns, "You: " & yourAns & vbCrLf & "Sum: " & correctAns)

            Case game.MI1
                drawCentered(HUDBmp(8), pos(0))
                If interm > 0 Then drawReply(pos(102), String.Compare(yourString, correctString, True) = 0, correctString)
                drawTime(pos(101))
                drawScore(numCorrect & " / " & required)

            Case game.ABCMANIA
                drawCentered(HUDBmp(8), pos(2))
                If interm = 0 Then GFX.DrawString("Type the missing first letter!", instFont, Brushes.Black, New RectangleF(pos(3).X, pos(3).Y, pos(3).Width, pos(3).Height), centered)
                ' stuff(0) is 0 for a right key and 1 for a wrong one.
                If interm > 0 Then drawReply(pos(6), stuff(0) = 0, ChrW(correctAns) & scrambled.Substring(1))
                drawTime(pos(10))
                drawScore(numCorrect & " / " & required)

            Case game.PENCILGAME
                ' Three pencils; once Space stops them, one side is measured every 10 ticks
                ' (interm 1 to 3) from tip to tip, and numCorrect sums the sides.
                For i As Integer = 0 To 2
                    drawObj(0, pos(i))
                Next
                Dim tips() As Point = {New Point(pos(0).X + 32, pos(0).Y), New Point(pos(1).X + 32, pos(1).Y), New Point(pos(2).X + 32, pos(2).Y)}
                Dim sides(,) As Integer = {{0, 1}, {0, 2}, {1, 2}}
                For i As Integer = 1 To interm
                    GFX.DrawLine(penCycleThick(cycleNum), tips(sides(i - 1, 0)), tips(sides(i - 1, 1)))
                    GFX.DrawString(myVal(i), instFont, Brushes.Black, (tips(sides(i - 1, 0)).X + tips(sides(i - 1, 1)).X) \ 2, (tips(sides(i - 1, 0)).Y + tips(sides(i - 1, 1)).Y) \ 2)
                Next
                If stuff(0) = 0 Then GFX.DrawString("Press SPACE to stop the pencils!", instFont, Brushes.Black, New RectangleF(pos(3).X, pos(3).Y, pos(3).Width, pos(3).Height), centered)
                GFX.DrawString("Goal: " & required & " px", instFont, Brushes.Black, New RectangleF(pos(4).X, pos(4).Y, pos(4).Width, pos(4).Height), centered)
                drawScore(numCorrect)

            Case game.ITSGOING2BREAK
                For i As Integer = 0 To maxAtOnce
                    If posExists(i) Then drawObj(posID(i), pos(i))
                Next
                GFX.DrawString(numCorrect & "/" & required, timeScoreFont18, Brushes.Black, New RectangleF(pos(101).X, pos(101).Y, 90, pos(101).Height), alignLeft)
                GFX.DrawString(correctAns, timeScoreFont, Brushes.Black, New RectangleF(pos(102).X, 28, 160, 40), alignLeft)

            Case game.MZ2K5
                ' Its labels are on musixBmp, not BGBmp.
                GFX.DrawImageUnscaled(musixBmp, 0, 0)
                If stuff(11) = 0 Then
                    ' The prompt (stuff(9) picks which side is asked) over the masked query, the
                    ' value of the question as a bar, and the five answers lettered A to E 30 px
                    ' left of their platforms, where the click boxes are.
                    drawCentered(IIf(stuff(9) = 0, HUDBmp(7), HUDBmp(6)), New Rectangle(pos(6).X, pos(6).Y - 40, pos(6).Width, 40))
                    GFX.DrawString(queryString, instFont, Brushes.White, New RectangleF(pos(6).X - 120, pos(6).Y, pos(6).Width + 400, pos(6).Height), centered)
                    GFX.FillRectangle(musixTex, New Rectangle(pos(0).X, pos(0).Y, pos(0).Width * stuff(2) \ 1000, pos(0).Height))
                    GFX.DrawRectangle(Pens.White, pos(0))
                    Dim polled As Integer = stuff(22) + stuff(23) + stuff(24) + stuff(25) + stuff(26)
                    For i As Integer = 1 To 5
                        ' The 50-50 (stuff(6) = 1) leaves only correctAns and stuff(27).
                        If stuff(6) = 0 OrElse i = correctAns OrElse i = stuff(27) Then
                            RoundRectFill(IIf(stuff(30 + i) = 1, Brushes.DarkSlateBlue, Brushes.MidnightBlue), pos(i).X - 30, pos(i).Y, pos(i).Width, pos(i).Height, 4)
                            GFX.DrawString(ChrW(64 + i) & ":  " & choiceString(i), New Font("Arial", 12, FontStyle.Bold), Brushes.White, pos(i).X - 26, pos(i).Y + 2)
                            ' The audience poll shows while stuff(8) adds votes.
                            If stuff(8) > 0 AndAlso polled > 0 Then GFX.DrawString(stuff(21 + i) * 100 \ polled & "%", New Font("Arial", 12, FontStyle.Bold), Brushes.Yellow, pos(i).X + pos(i).Width - 24, pos(i).Y + 2)
                        End If
                    Next
                    ' The helpers: RSTLNE, 50-50 and audience, grey once used.
                    Dim icons() As Rectangle = {New Rectangle(806, 156, 40, 40), New Rectangle(806, 116, 40, 40), New Rectangle(846, 116, 40, 40)}
                    For i As Integer = 11 To 13
                        GFX.DrawImage(miscBmp, pos(i), icons(i - 11), GraphicsUnit.Pixel)
                        If stuff(2 * i - 19) = 0 Then GFX.FillRectangle(New SolidBrush(Color.FromArgb(160, 64, 64, 64)), pos(i))
                        If stuff(26 + i) = 1 Then GFX.DrawRectangle(penCycle(cycleNum), pos(i))
                    Next
                    GFX.DrawImage(miscBmp, pos(19), New Rectangle(806, 196, 107, 107), GraphicsUnit.Pixel)
                    GFX.DrawString(stuff(1) & " / " & required, New Font("Arial", 14, FontStyle.Bold), Brushes.Black, New RectangleF(pos(10).X, pos(10).Y, pos(10).Width + 8, pos(10).Height), alignRight)
                    GFX.DrawString(numCorrect, timeScoreFont18, Brushes.Black, New RectangleF(pos(9).X, pos(9).Y + 16, pos(9).Width, 32), centered)
                    GFX.DrawString(timeLeft \ 10, timeScoreFont, Brushes.White, New RectangleF(pos(7).X, pos(7).Y, pos(7).Width, pos(7).Height + 8), alignRight)
                    If interm > 0 Then drawReply(pos(17), True, "+" & stuff(2) & " EP")
                    If stuff(0) > 0 Then drawReply(pos(18), False, "-" & stuff(2) & " EP")
                    If stuff(13) > 0 Then
                        draw3DRect(Pens.White, Color.Orange, Color.DarkRed, pos(22), 8)
                        GFX.DrawString("Time's up!", New Font("Arial", 16, FontStyle.Bold), Brushes.White, New RectangleF(pos(22).X, pos(22).Y, pos(22).Width, pos(22).Height), centered)
                    End If
                Else
                    ' The closing talk, laid out as the title's talk: header strip, text box typed
                    ' out to stuff(21), caption, portrait and the arrow once the text is all out.
                    Dim talkPen As New Pen(colorCycle(cycleNum), 16)
                    Dim talkBoxPen As New Pen(Color.WhiteSmoke, 10)
                    talkPen.EndCap = Drawing2D.LineCap.ArrowAnchor
                    GFX.FillRectangle(Brushes.Black, Me.ClientRectangle)
                    GFX.DrawImage(musixBmp, New Rectangle(0, 0, 800, 148), New Rectangle(0, 0, 799, 148), GraphicsUnit.Pixel)
                    If stuff(21) = correctString.Length Then GFX.DrawLine(talkPen, 736, 328, 736, 350)
                    RoundRect(talkBoxPen, pos(21).X, pos(21).Y, pos(21).Width, pos(21).Height, 3)
                    GFX.DrawImage(miscBmp, pos(23), New Rectangle(806, 196, 107, 107), GraphicsUnit.Pixel)
                    GFX.DrawString("[press space/click to continue]", New Font("Arial", 14, FontStyle.Regular), Brushes.LightGray, New RectangleF(pos(22).X, pos(22).Y, pos(22).Width, pos(22).Height), centered)
                    If stuff(21) > 0 Then GFX.DrawString(correctString.Substring(0, stuff(21)), New Font("Arial", 26, FontStyle.Regular), Brushes.White, New RectangleF(pos(21).X, pos(21).Y, pos(21).Width, pos(21).Height), alignLeft)
                    talkPen.Dispose()
                    talkBoxPen.Dispose()
                End If

            Case game.SIDE2SIDE
                ' The avatar flashes red for the 2 ticks after a hit; pos(1) shows the last cue
                ' heard, since a click scores only after "2" and before "face".
                draw3DRect(Pens.Black, IIf(stuff(6) > 0, Color.Red, Color.PeachPuff), IIf(stuff(6) > 0, Color.DarkRed, Color.SandyBrown), pos(0), 20)
                GFX.DrawString(Choose(CInt(stuff(5)) + 1, "but", "2", "face"), timeScoreFont, IIf(stuff(5) = 1, Brushes.DarkOrange, Brushes.SteelBlue), New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                drawScore(numCorrect & "/" & required)

            Case game.FALLINGBLOX
                ' The fall step goes up to 6, past the six shades 0 to 5; from 5 on they are black.
                Dim blox As New SolidBrush(someColorArray(Math.Min(CInt(stuff(3)), 5)))
                For i As Integer = 0 To stuff(2)
                    GFX.FillRectangle(blox, pos(i))
                Next i
                blox.Dispose()
                For i As Integer = 50 To 54
                    ' The bonus items, each labelled with what it pays.
                    If posExists(i) Then
                        RoundRectFill(Brushes.Gold, pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height, 8)
                        GFX.DrawString("+" & (i - 49) * (currentEchelon + 1), New Font("Arial", 10, FontStyle.Bold), Brushes.DarkRed, New RectangleF(pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height), centered)
                    End If
                Next i
                GFX.DrawString(numCorrect & "/" & required, timeScoreFont, Brushes.Black, 552, 32)

            Case game.MO1
                ' The hand of five cards, the target card with "Near"/"Far", and the cards to come.
                RoundRectFill(Brushes.Beige, pos(11).X, pos(11).Y, pos(11).Width, pos(11).Height, 10)
                GFX.DrawImageUnscaled(HUDBmp(8), pos(11).X + 16, pos(11).Y + (pos(11).Height - HUDBmp(8).Height) \ 2)
                For i As Integer = 0 To 5
                    ' Cards 0 to 4 are the hand (a value of 0 is an empty slot); card 5 is the target stuff(11).
                    Dim card As Rectangle = IIf(i < 5, pos(i Mod 5), New Rectangle(pos(11).Right - 87, pos(11).Y, 71, 96))
                    Dim c As Integer = IIf(i < 5, stuff(i Mod 5), stuff(11))
                    If c > 0 Then
                        RoundRectFill(Brushes.White, card.X, card.Y, card.Width, card.Height, 8)
                        RoundRect(Pens.Black, card.X, card.Y, card.Width, card.Height, 8)
                        GFX.DrawString(cardFace(c), New Font("Arial", 32, FontStyle.Bold), IIf(c Mod 2 = 0, Brushes.Red, Brushes.Black), New RectangleF(card.X, card.Y, card.Width, card.Height), centered)
                    End If
                Next i
                GFX.DrawString("next: " & correctString.Substring(1), New Font("Courier New", 20, FontStyle.Bold), Brushes.Maroon, pos(13).X, pos(13).Y + 48)
                drawTime(New Rectangle(130, 0, 152, 48))
                GFX.DrawString(correctAns & "/" & required, timeScoreFont, Brushes.Black, 618, 4)
                GFX.DrawString(stuff(31), timeScoreFont18, Brushes.Blue, 740, 40)

            Case game.MATCH22
                ' Drawn from the last tile back, so the tile on top is the one a click takes.
                For i As Integer = 43 To 0 Step -1
                    If posExists(i) Then
                        drawObj(posID(i), pos(i))
                        GFX.DrawRectangle(Pens.Black, pos(i))
                    End If
                Next i
                GFX.DrawLine(Pens.Black, 0, 286, 800, 286)
                GFX.DrawString((required - numCorrect).ToString, timeScoreFont18, Brushes.DarkBlue, New RectangleF(pos(50).X, pos(50).Y, 56, pos(50).Height), alignRightCenter)
                GFX.DrawImageUnscaled(HUDBmp(6), pos(50).X + 56, pos(50).Y + (pos(50).Height - HUDBmp(6).Height) \ 2)
                If stuff(0) = 1 Then GFX.DrawString("Find the twin of the " & objName(posID(yourAns)), instFont, Brushes.Black, New RectangleF(pos(51).X, pos(51).Y, pos(51).Width, pos(51).Height), centered)
                GFX.DrawString(IIf(stuff(0) = 0, "Pick a tile in the top half", "then its twin in the bottom half"), instFont2, Brushes.DarkSlateGray, New RectangleF(pos(52).X, pos(52).Y, pos(52).Width, pos(52).Height), centered)
                drawTime(New Rectangle(320, 0, 152, 48))

            Case game.WHEREITSAT
                ' The objects were drawn once into HUDBmp(0); the query box is see-through, so
                ' nothing under it is hidden.
                GFX.DrawImageUnscaled(HUDBmp(0), 0, 0)
                draw3DRect(Pens.DarkGreen, Color.FromArgb(110, Color.PaleGreen), Color.FromArgb(110, Color.ForestGreen), pos(102), 10)
                GFX.DrawString("Where's the" & Environment.NewLine & objName(stuff(1)) & "?", instFont, Brushes.Black, New RectangleF(pos(102).X, pos(102).Y, pos(102).Width, pos(102).Height), centered)
                If interm > 0 Then
                    GFX.DrawRectangle(penCycleThick(1), pos(correctAns))
                    If yourAns <> correctAns Then GFX.DrawRectangle(penCycleThick(2), pos(yourAns))
                End If
                drawTime(pos(101))
                drawScore(numCorrect & "/" & required)

            Case game.THEPEN15CLUB
                For i As Integer = 0 To 14
                    drawObj(78, pos(i))
                Next i
                If stuff(0) = 0 Then
                    GFX.DrawString("Press SPACE to stop the pens!", instFont, Brushes.DarkBlue, New RectangleF(pos(20).X, pos(20).Y, pos(20).Width, pos(20).Height), centered)
                    GFX.DrawString("Goal: " & required & " px", instFont2, Brushes.Black, New RectangleF(pos(21).X, pos(21).Y, pos(21).Width, pos(21).Height), centered)
                Else
                    ' The 105 distances are drawn a ninth more each tick of the intermission,
                    ' pair by pair in the order Space measured them.
                    Dim joe As Integer = 0
                    For i As Integer = 0 To 13
                        For p As Integer = i + 1 To 14
                            If joe < 12 * interm Then GFX.DrawLine(Pens.DarkBlue, pos(i).X + (pos(i).Width >> 1), pos(i).Y, pos(p).X + (pos(p).Width >> 1), pos(p).Y)
                            joe += 1
                        Next p
                    Next i
                End If
                drawScore(numCorrect)

            Case game.SIMONSEZ
                GFX.DrawImage(miscBmp, pos(0), New Rectangle(42, 491, 81, 85), GraphicsUnit.Pixel)
                Dim bubble As New SolidBrush(someColor1)
                RoundRectFill(bubble, pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height, 16)
                bubble.Dispose()
                RoundRect(Pens.White, pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height, 16)
                drawCentered(HUDBmp(8), pos(1))
                ' The points this round gained or lost.
                If interm > 0 Then GFX.DrawString(IIf(stuff(5) > 0, "+", "") & CInt(stuff(5)), timeScoreFont, IIf(stuff(5) > 0, Brushes.Green, Brushes.Red), pos(1).X, pos(1).Bottom)
                drawTime(New Rectangle(320, 0, 152, 48))
                drawScore(CInt(stuff(4)) & "/" & 100)

            Case game.RPS
                ' Rock, paper and scissors in miscBmp, as yourAns and correctAns number them.
                Dim rps() As Rectangle = {New Rectangle(266, 487, 77, 77), New Rectangle(124, 491, 71, 93), New Rectangle(196, 491, 69, 89)}
                For i As Integer = 0 To 2
                    ' The buttons are grey until input opens (stuff(3) = 1); the pick is ringed.
                    draw3DRect(Pens.Black, IIf(stuff(3) = 1, Color.White, Color.Gray), IIf(stuff(3) = 1, Color.SkyBlue, Color.DimGray), pos(i), 8)
                    GFX.DrawImage(miscBmp, pos(i), rps(i), GraphicsUnit.Pixel)
                    If yourAns = i + 1 Then GFX.DrawRectangle(penCycleThick(cycleNum), pos(i))
                Next i
                If stuff(3) = 1 AndAlso interm = 0 Then GFX.DrawImageUnscaled(HUDBmp(6), pos(3).X, pos(3).Y)
                ' Both hands shake as a fist while counting 1-2-3 and show their moves after.
                If interm = 0 Then
                    GFX.DrawImage(miscBmp, pos(7), rps(0), GraphicsUnit.Pixel)
                    GFX.DrawImage(miscBmp, pos(6), rps(0), GraphicsUnit.Pixel)
                    GFX.DrawString(Math.Min((CInt(stuff(4)) - 1) \ 10 + 1, 3), New Font("Arial", 48, FontStyle.Bold), Brushes.DarkOrange, New RectangleF(pos(4).X, pos(4).Y, pos(4).Width, pos(4).Height), centered)
                Else
                    GFX.DrawImage(miscBmp, pos(7), rps(correctAns - 1), GraphicsUnit.Pixel)
                    If yourAns > 0 Then GFX.DrawImage(miscBmp, pos(6), rps(yourAns - 1), GraphicsUnit.Pixel)
                End If
                ' The CPU's tell, once stuff(6) is set.
                If stuff(6) = 1 Then
                    RoundRectFill(Brushes.White, pos(5).X - 152, pos(5).Y + 4, 352, 40, 10)
                    GFX.DrawString(rpsHint(correctAns, stuff(25)), New Font("Arial", 12, FontStyle.Italic), Brushes.Black, New RectangleF(pos(5).X - 152, pos(5).Y + 4, 352, 40), centered)
                End If
                GFX.DrawString(stuff(0), timeScoreFont, Brushes.Blue, New RectangleF(pos(10).X, pos(10).Y + 40, pos(10).Width, 48), centered)
                GFX.DrawString(stuff(1), timeScoreFont, Brushes.Red, New RectangleF(pos(11).X, pos(11).Y + 40, pos(11).Width, 48), centered)

            Case game.EIEIO
                ' Below echelon 4 only the odd boxes (N, E, S, W) take part.
                For i As Integer = DIR_N To DIR_NW
                    If i Mod 2 <> 0 OrElse currentEchelon >= 4 Then
                        Dim box As New SolidBrush(someColorArray(i))
                        GFX.FillRectangle(box, pos(i))
                        box.Dispose()
                        GFX.DrawRectangle(IIf(interm > 0 AndAlso i = correctAns, penCycleThick(cycleNum), Pens.Black), pos(i))
                        GFX.DrawString(stuff(i), timeScoreFont, Brushes.Black, New RectangleF(pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height), centered)
                    End If
                Next i
                draw3DRect(Pens.Black, Color.White, Color.SteelBlue, pos(0), 12)
                ' The direction word rides in pos(9), just under the north box so its number shows.
                GFX.DrawImageUnscaled(HUDBmp(8), pos(9).X + (pos(9).Width - HUDBmp(8).Width) \ 2, pos(9).Y + pos(1).Height)
                drawTime(New Rectangle(170, 0, 152, 48))
                drawScore(numCorrect & "/" & required)

            Case game.SWATMAN
                For i As Integer = 1 To maxAtOnce
                    If posExists(i) Then
                        GFX.FillRectangle(Brushes.Maroon, pos(i))
                        GFX.DrawRectangle(Pens.Black, pos(i))
                    End If
                Next i
                ' The swatter stands in for the hidden cursor; it goes red for the 10 ticks after
                ' a swat.
                Dim swatter As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Cross, IIf(stuff(5) > 0, Color.Red, Color.Black), Color.Transparent)
                GFX.FillRectangle(swatter, pos(0))
                swatter.Dispose()
                GFX.DrawRectangle(Pens.Black, pos(0))
                GFX.DrawLine(penCycleThick(4), pos(0).X + 32, pos(0).Bottom, pos(0).X + 32, pos(0).Bottom + 40)
                If stuff(0) > 0 Then GFX.DrawString(correctString, timeScoreFont18, brushCycle(cycleNum), New RectangleF(scoreRect.X, scoreRect.Y, scoreRect.Width, scoreRect.Height), centered)
                drawTime(New Rectangle(320, 0, 152, 48))
                drawScore(yourAns & "/" & required)
                GFX.DrawString(numCorrect, timeScoreFont18, Brushes.Black, 512, 36)

            Case game.XL2
                GFX.DrawImageUnscaled(HUDBmp(0), 0, 0)
                GFX.DrawImageUnscaled(HUDBmp(6), 400 - HUDBmp(6).Width \ 2, 592 - HUDBmp(6).Height)
                ' After a click the wrong pick is ringed red and the largest one blinks.
                If interm > 0 Then
                    If yourAns <> correctAns Then GFX.DrawRectangle(penCycleThick(2), pos(yourAns))
                    If progress Mod 2 = 0 Then GFX.DrawRectangle(penCycleThick(cycleNum), pos(correctAns))
                End If
                drawTime(New Rectangle(320, 0, 152, 48))

            Case game.P4
                ' stuff(1) is the letter size in pixels, so the run fills about the same area at every
                ' echelon. Rows are cut here rather than wrapped, so no row ends in a hyphen.
                If timeLeft > 0 Then
                    GFX.DrawImageUnscaled(HUDBmp(8), 400 - HUDBmp(8).Width \ 2, 24)
                    Dim n As Integer = 1200 \ stuff(1)
                    Dim runFont As New Font("Courier New", CInt(stuff(1)), FontStyle.Bold, GraphicsUnit.Pixel), letterBrush As New SolidBrush(someColor1)
                    For row As Integer = 0 To (correctAns - 1) \ n
                        GFX.DrawString(correctString.Substring(row * n, Math.Min(n, correctAns - row * n)), runFont, letterBrush, 8, 96 + row * stuff(1))
                    Next
                    runFont.Dispose() : letterBrush.Dispose()
                Else
                    GFX.DrawImageUnscaled(HUDBmp(6), 400 - HUDBmp(6).Width \ 2, 96)
                End If
                If interm > 0 Then
                    draw3DRect(Pens.Black, Color.LightYellow, Color.Goldenrod, New Rectangle(200, 224, 400, 128), 10)
                    GFX.DrawString("You said " & yourAns & vbCrLf & "There were " & correctAns, timeScoreFont, Brushes.Black, New RectangleF(200, 224, 400, 128), centered)
                End If

            Case game.SLOTS
                GFX.DrawImageUnscaled(tempBmp, pos(4).X, pos(4).Y)
                draw3DRect(Pens.Black, Color.Silver, Color.DimGray, pos(0), 10)
                ' Each reel shows the pay table's icon for its symbol: cherry, orange, plum, bar and
                ' seven from misc.gif, the wild from objects.gif, and nothing for a blank.
                Dim reelIcon() As Rectangle = {New Rectangle(590, 72, 22, 21), New Rectangle(590, 94, 31, 25), New Rectangle(366, 80, 31, 18), New Rectangle(542, 48, 23, 15), New Rectangle(448, 128, 26, 28)}
                For i As Integer = 1 To 3
                    GFX.FillRectangle(Brushes.White, pos(i))
                    If posID(i) < SYM_WILD Then GFX.DrawImage(miscBmp, Rectangle.Inflate(pos(i), -16, -16), reelIcon(posID(i)), GraphicsUnit.Pixel)
                    If posID(i) = SYM_WILD Then drawObj(17, Rectangle.Inflate(pos(i), -16, -16))
                    GFX.DrawRectangle(Pens.Black, pos(i))
                Next
                ' The lever is the click target; it blinks while it waits for a pull.
                draw3DRect(Pens.Black, Color.Gold, Color.DarkGoldenrod, pos(8), 10)
                GFX.DrawString("PULL", timeScoreFont18, Brushes.Maroon, New RectangleF(pos(8).X, pos(8).Y, pos(8).Width, pos(8).Height), centered)
                If interm = 0 AndAlso Not wonGame Then GFX.DrawRectangle(penCycle(cycleNum), pos(8))
                draw3DRect(Pens.Black, Color.LightYellow, Color.Khaki, pos(7), 10)
                GFX.DrawString(IIf(interm >= 23, correctString, IIf(interm = 0, "Pull the lever or press Space!", "Spinning...")), timeScoreFont18, Brushes.DarkRed, New RectangleF(pos(7).X, pos(7).Y, pos(7).Width, pos(7).Height), centered)
                If interm >= 23 Then GFX.DrawString("+" & stuff(12), timeScoreFont, Brushes.DarkGreen, New RectangleF(pos(6).X, pos(6).Y, pos(6).Width, pos(6).Height), centered)
                For i As Integer = 11 To maxAtOnce
                    If posExists(i) Then
                        GFX.FillEllipse(Brushes.Gold, Rectangle.Inflate(pos(i), -16, -16))
                        GFX.DrawString("$", timeScoreFont18, Brushes.DarkGoldenrod, New RectangleF(pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height), centered)
                    End If
                Next
                drawScore(numCorrect)
                GFX.DrawString(yourAns, timeScoreFont, Brushes.Black, 568, 62)
                If stuff(13) > 0 Then GFX.DrawString("+" & stuff(12), timeScoreFont, Brushes.Green, New RectangleF(scoreRect.X, scoreRect.Y, scoreRect.Width, scoreRect.Height), centered)

            Case game.DISHOUT
                ' The target; it is knocked out when its HP (numCorrect) runs out.
                draw3DRect(Pens.Black, Color.Khaki, IIf(interm > 0 AndAlso progress Mod 2 = 0, Color.Red, Color.Peru), pos(0), 20)
                GFX.DrawString(IIf(interm > 0, "x_x", "o_o"), New Font("Arial", 36, FontStyle.Bold), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, 96), centered)
                For i As Integer = 1 To maxAtOnce
                    If posExists(i) Then
                        GFX.FillEllipse(Brushes.White, pos(i))
                        GFX.DrawEllipse(IIf(i = stuff(2), penCycle(cycleNum), Pens.Gray), pos(i))
                        GFX.DrawEllipse(Pens.LightGray, Rectangle.Inflate(pos(i), -pos(i).Width \ 5, -pos(i).Height \ 5))
                    End If
                Next
                GFX.FillRectangle(Brushes.DarkRed, pos(102))
                GFX.FillRectangle(Brushes.Red, New Rectangle(pos(102).X, pos(102).Y, pos(102).Width * Math.Max(numCorrect, 0) \ required, pos(102).Height))
                GFX.DrawString(Math.Max(numCorrect, 0) & " / " & required, timeScoreFont18, Brushes.White, New RectangleF(pos(102).X, pos(102).Y, pos(102).Width, pos(102).Height), centered)
                ' While a plate is held, its grip gauge follows the cursor.
                If stuff(2) <> -1 Then
                    GFX.FillRectangle(Brushes.Gray, pos(103))
                    GFX.FillRectangle(Brushes.Lime, New Rectangle(pos(103).X, pos(103).Y, pos(103).Width * stuff(0) \ stuff(1), pos(103).Height))
                    GFX.DrawString("grip " & stuff(0), New Font("Arial", 12, FontStyle.Bold), Brushes.Black, New RectangleF(pos(104).X, pos(104).Y, pos(104).Width, pos(104).Height), alignLeft)
                End If
                drawTime(New Rectangle(320, 0, 152, 48))

            Case game.COLD2
                ' Each block shows one more crack per third of its strength lost.
                For j As Integer = 11 To 10 + stuff(1)
                    If posID(j) > 0 Then
                        draw3DRect(Pens.White, Color.AliceBlue, Color.SteelBlue, pos(j), 4)
                        For k As Integer = 1 To 3 - (3 * posID(j)) \ correctAns
                            GFX.DrawLine(Pens.Navy, pos(j).X + pos(j).Width * k \ 4, pos(j).Y, pos(j).Right - pos(j).Width * k \ 4, pos(j).Bottom)
                        Next
                    End If
                Next
                For i As Integer = 1 To stuff(0)
                    draw3DRect(Pens.DarkRed, Color.Salmon, Color.OrangeRed, pos(i), 20)
                Next
                draw3DRect(Pens.Navy, Color.White, IIf(interm > 0 AndAlso progress Mod 2 = 0, Color.Red, Color.LightBlue), pos(0), 30)
                GFX.DrawString("o o", New Font("Arial", 24, FontStyle.Bold), Brushes.Navy, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, 64), centered)
                drawTime(New Rectangle(320, 0, 152, 48))
                drawScore(numCorrect & "/" & required)

            Case game.SOUPEY
                ' The can shows the soup left; the sip size, charged with the right button, rides
                ' beside the cursor.
                draw3DRect(Pens.Black, Color.Silver, Color.Gray, pos(0), 10)
                GFX.FillRectangle(Brushes.OrangeRed, New Rectangle(pos(0).X + 8, pos(0).Bottom - 8 - 186 * Math.Max(CInt(stuff(0)), 0) \ required, 78, 186 * Math.Max(CInt(stuff(0)), 0) \ required))
                GFX.DrawString("SOUP", timeScoreFont18, Brushes.White, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, 48), centered)
                GFX.FillRectangle(Brushes.Gold, New Rectangle(stuff(11) + 16, stuff(12) + 16, 4 * stuff(1), 12))
                GFX.DrawString("sip " & stuff(1), New Font("Arial", 12, FontStyle.Bold), Brushes.Black, stuff(11) + 16, stuff(12) + 28)
                drawTime(New Rectangle(320, 0, 152, 48))

            Case game.ZPICTURE
                ' The covers hide the picture until a name is chosen.
                drawObj(correctAns, pos(0))
                GFX.DrawRectangle(Pens.Black, pos(0))
                If interm = 0 Then
                    For i As Integer = 10 To 9 + required
                        draw3DRect(Pens.Black, Color.SlateGray, Color.DarkSlateGray, pos(i), 4)
                    Next
                Else
                    draw3DRect(Pens.Black, Color.LightYellow, Color.Goldenrod, pos(4), 10)
                    GFX.DrawString(IIf(yourString = correctString, "Right!", "Wrong!"), timeScoreFont, Brushes.Black, New RectangleF(pos(4).X, pos(4).Y, pos(4).Width, pos(4).Height), centered)
                    GFX.DrawString("It was: " & correctString, timeScoreFont18, Brushes.Yellow, New RectangleF(pos(3).X, pos(3).Y, pos(3).Width, pos(3).Height), alignLeft)
                End If
                GFX.DrawImageUnscaled(HUDBmp(6), pos(2).X, pos(2).Y)
                drawTime(New Rectangle(320, 0, 152, 48))

            Case game.THE316GAME
                ' Each falling object carries the amount it adds when it lands.
                RoundRect(Pens.Orange, pos(101).X, pos(101).Y, pos(101).Width, pos(101).Height, 10)
                For i As Integer = 0 To maxAtOnce
                    If posExists(i) Then
                        drawObj(stuff(0), pos(i))
                        GFX.DrawString(posID(i), timeScoreFont18, IIf(posID(i) = 1, Brushes.Black, IIf(posID(i) = 5, Brushes.Blue, Brushes.Red)), pos(i).X, pos(i).Y)
                    End If
                Next
                If interm > 0 Then
                    draw3DRect(Pens.Black, Color.LightYellow, Color.Goldenrod, New Rectangle(200, 224, 400, 128), 10)
                    GFX.DrawString("You stopped at " & yourAns & vbCrLf & "of " & correctAns, timeScoreFont, Brushes.Black, New RectangleF(200, 224, 400, 128), centered)
                End If

            Case game.PICTOWORDS
                draw3DRect(Pens.Black, Color.White, Color.LightGray, pos(0), 10)
                drawPicto()
                GFX.DrawString(IIf(interm > 0, "Right! " & correctPicto(0), "Name the picture, then press Enter."), New Font("Arial", 14, FontStyle.Bold), IIf(interm > 0, Brushes.DarkGreen, Brushes.Black), New RectangleF(pos(3).X, pos(3).Y, pos(3).Width, pos(3).Height), centered)
                ' The time box slides down after a right answer; up to 180.0 s, so the smaller font.
                GFX.DrawString((timeLeft / 10).ToString("0.0"), timeScoreFont18, Brushes.Black, New RectangleF(pos(5).X + 80, pos(5).Y + 8, 88, 40), alignLeft)
                drawScore(numCorrect & "/" & required)

            Case game.NUKELELE
                ' The uke: body, neck and the four numbered strings to click.
                GFX.FillEllipse(Brushes.SaddleBrown, pos(10))
                GFX.FillEllipse(Brushes.Black, Rectangle.Inflate(pos(10), -112, -112))
                draw3DRect(Pens.Black, Color.Peru, Color.Sienna, pos(11), 10)
                For i As Integer = 0 To 3
                    GFX.DrawLine(Pens.Silver, pos(10).X + 152, pos(i).Y + 12, pos(i).Right, pos(i).Y + 12)
                    GFX.DrawString(posID(i), timeScoreFont18, Brushes.Yellow, New RectangleF(pos(i).X, pos(i).Y - 2, 32, 28), centered)
                Next
                ' The charge creeps down the box toward the bomb; the bomb goes off from interm 5.
                draw3DRect(Pens.Black, Color.DimGray, Color.Black, pos(12), 10)
                For i As Integer = 4 To 7
                    GFX.FillEllipse(brushCycle(cycleNum), pos(i).X - 6, pos(i).Y - 6, 12, 12)
                Next
                If interm >= 5 Then GFX.FillEllipse(colorCycle(cycleNum), pos(12).Right - interm * 30, pos(12).Bottom - interm * 30, interm * 60, interm * 60)
                GFX.DrawString(stuff(0) & " T " & stuff(1), New Font("Arial", 48, FontStyle.Bold), Brushes.White, New RectangleF(200, 24, 400, 88), centered)
                GFX.DrawString(numCorrect & "/" & required, timeScoreFont, Brushes.White, 680, 8)

            Case game.SQUAREZIA
                For i As Integer = 1 To stuff(1)
                    GFX.FillRectangle(Brushes.DimGray, pos(100 + i))
                Next
                For i As Integer = 1 To numCorrect
                    draw3DRect(Pens.Black, Color.LightGreen, Color.SeaGreen, pos(i), 4)
                Next
                ' The square in hand; after a collision it is cut to the overlap and flashes red.
                If interm > 0 Then
                    GFX.FillRectangle(brushCycle(2 * (progress Mod 2)), pos(0))
                Else
                    GFX.FillRectangle(New SolidBrush(Color.FromArgb(128, Color.Orange)), pos(0))
                    GFX.DrawRectangle(Pens.OrangeRed, pos(0))
                End If
                drawTime(New Rectangle(320, 0, 152, 48))
                drawScore(numCorrect & "/" & required)

            Case game.CHOPTREE
                ' The trunk, its crown and the branch to chop, then the axe at pos(0) in place of the
                ' hidden cursor. There is no Score label, so the chops are written under the echelon.
                GFX.FillRectangle(Brushes.SaddleBrown, pos(1))
                GFX.FillEllipse(Brushes.ForestGreen, pos(2))
                GFX.FillRectangle(Brushes.Peru, pos(3))
                GFX.DrawRectangle(penCycle(cycleNum), pos(3))
                GFX.FillRectangle(Brushes.Sienna, pos(0).X + 28, pos(0).Y + 16, 8, 48)
                GFX.FillPie(Brushes.Silver, pos(0).X, pos(0).Y + 4, 56, 40, 90, 180)
                GFX.DrawString("chops: " & stuff(0) & " / " & required, timeScoreFont18, Brushes.Maroon, 8, 40)
                drawTime(New Rectangle(584, 0, 152, 48))
            Case game.NUQULAR
                ' The flying words (whether one is misspelt is for the player to see), the blast of
                ' the last click at pos(101), and the crosshair at pos(0) in place of the hidden cursor.
                For i As Integer = 1 To maxAtOnce
                    If posExists(i) Then
                        RoundRectFill(Brushes.Khaki, pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height, 12)
                        RoundRect(Pens.DarkOrange, pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height, 12)
                        GFX.DrawString(posString(i), New Font("Arial", 18, FontStyle.Regular), Brushes.Black, pos(i), centered)
                    End If
                Next
                If interm > 0 Then GFX.FillEllipse(brushCycle(cycleNum), Rectangle.Inflate(pos(101), interm * 8, interm * 8))
                GFX.DrawEllipse(penCycle(2), pos(0))
                GFX.DrawLine(penCycle(2), pos(0).X + 32, pos(0).Y, pos(0).X + 32, pos(0).Bottom)
                GFX.DrawLine(penCycle(2), pos(0).X, pos(0).Y + 32, pos(0).Right, pos(0).Y + 32)
                drawTime(New Rectangle(320, 0, 152, 48))
                drawScore(numCorrect & " / " & required)
            Case game.EXTENDO
                ' The shooter, the bouncing block (its sprite through ia, green doubled) and the
                ' shots: blue ones (left click) make it taller, red ones wider.
                draw3DRect(Pens.Black, Color.LightSteelBlue, Color.SteelBlue, pos(0), 10)
                GFX.FillRectangle(Brushes.DimGray, pos(0).X + 45, pos(0).Y - 12, 16, 24)
                GFX.DrawImage(objBmp, pos(1), (posID(1) Mod OBJECTS_PER_ROW) * 64, (posID(1) \ OBJECTS_PER_ROW) * 64, 63, 63, GraphicsUnit.Pixel, ia)
                GFX.DrawRectangle(Pens.DarkGreen, pos(1))
                For i As Integer = 2 To maxAtOnce
                    If posExists(i) Then GFX.FillRectangle(IIf(posID(i) = 0, Brushes.Blue, Brushes.Red), pos(i))
                Next
                GFX.DrawString(yourAns, timeScoreFont, Brushes.Black, 392, 4)
                GFX.DrawString(numCorrect & " / " & required, timeScoreFont, Brushes.Black, 416, 36)
            Case game.SLIME
                ' The goal bar with its label, the slime growing down from the top, the flying
                ' objects (dimmed once they have hit it), and the hits taken of those allowed.
                GFX.FillRectangle(Brushes.Gold, pos(101))
                GFX.DrawImageUnscaled(HUDBmp(6), pos(101).X + (pos(101).Width - HUDBmp(6).Width) \ 2, pos(101).Y - HUDBmp(6).Height)
                RoundRectFill(Brushes.LimeGreen, pos(0).X, pos(0).Y - 16, pos(0).Width, pos(0).Height + 16, 16)
                For i As Integer = 1 To maxAtOnce
                    If posExists(i) Then
                        drawObj(posID(i), pos(i))
                        If posVelX(i) = 0 Then GFX.FillRectangle(New SolidBrush(Color.FromArgb(150, 0, 80, 0)), pos(i))
                    End If
                Next
                GFX.DrawString("hits: " & numCorrect & " / " & stuff(0), timeScoreFont, Brushes.DarkGreen, 560, 4)
            Case game.PRESSZBUTTON
                ' The fake buttons in gray, then the real one on top (a press on both counts for the
                ' real one), with its halo pos(50) growing by the clicks and a flash while pressed.
                For i As Integer = 1 To stuff(1)
                    draw3DRect(Pens.Black, Color.Gainsboro, Color.DimGray, pos(i), 8)
                    GFX.DrawString("PRESS ME", selectScrFont, Brushes.DarkGray, pos(i), centered)
                Next
                RoundRect(penCycle(cycleNum), pos(50).X, pos(50).Y, pos(50).Width, pos(50).Height, 12)
                draw3DRect(Pens.Black, IIf(stuff(2) > 0, Color.Yellow, Color.Tomato), Color.DarkRed, pos(0), 12)
                GFX.DrawString("PRESS ME", timeScoreFont18, Brushes.White, pos(0), centered)
                drawScore(numCorrect & " / " & required)
            Case game.LETTER1
                ' The word's tiles with the letters given so far, the time bar pos(24), and the
                ' panel pos(25) under the answer box; in the intermission the two slide apart and the
                ' panel shows the verdict.
                GFX.DrawImageUnscaled(HUDBmp(6), 8, pos(0).Y - HUDBmp(6).Height - 8)
                For i As Integer = 0 To correctString.Length - 1
                    draw3DRect(Pens.Black, Color.White, Color.LightGray, pos(i), 6)
                    If stuff(i) = 1 Then GFX.DrawString(correctString.Substring(i, 1).ToUpper, New Font("Arial", 32, FontStyle.Bold), Brushes.DarkGreen, pos(i), centered)
                Next
                GFX.DrawRectangle(Pens.Black, pos(24).X, pos(24).Y + 24, pos(24).Width, 16)
                GFX.FillRectangle(Brushes.Red, pos(24).X, pos(24).Y + 24, CInt(pos(24).Width * timeLeft / 100), 16)
                drawTime(New Rectangle(320, 0, 152, 48))
                draw3DRect(Pens.Black, Color.PaleGreen, Color.SeaGreen, pos(25), 10)
                If interm = 0 Then
                    GFX.DrawString("answer:", instFont, Brushes.Black, pos(22), centered)
                Else
                    GFX.DrawString(IIf(String.Compare(yourString, correctString, True) = 0, "Right!", "Wrong, try again"), timeScoreFont18, Brushes.White, pos(25), centered)
                End If
            Case game.ZWORDS
                ' The answer slots with the letters dropped on them, the flying letter tiles (the one
                ' held flashes), and in the intermission the word spelled and, once judged, the verdict.
                GFX.DrawImageUnscaled(HUDBmp(6), 400 - HUDBmp(6).Width \ 2, 424)
                For i As Integer = 101 To 100 + required
                    draw3DRect(Pens.Black, Color.LightYellow, Color.Goldenrod, pos(i), 8)
                    If posExists(i) Then GFX.DrawString(Chr(posID(i)), New Font("Arial", 48, FontStyle.Bold), Brushes.Black, pos(i), centered)
                Next
                For i As Integer = 0 To maxAtOnce
                    If posExists(i) Then
                        draw3DRect(IIf(stuff(i) = 1, penCycle(cycleNum), Pens.Black), Color.White, Color.Tan, pos(i), 8)
                        GFX.DrawString(Chr(posID(i)), New Font("Arial", 48, FontStyle.Bold), Brushes.Maroon, pos(i), centered)
                    End If
                Next
                drawTime(New Rectangle(320, 0, 152, 48))
                drawScore(yourAns)
                If interm > 0 Then
                    draw3DRect(Pens.Black, Color.Lavender, Color.SlateBlue, New Rectangle(200, 200, 400, 136), 10)
                    GFX.DrawImageUnscaled(HUDBmp(7), 400 - HUDBmp(7).Width \ 2, 216)
                    If interm > 2 Then GFX.DrawString(IIf(piss, "a real word!", "not a word..."), timeScoreFont, brushCycle(cycleNum), New RectangleF(200, 280, 400, 48), centered)
                End If
            Case game.BLOBCHUNK
                ' The pile of the dear item (HUDBmp(0)) under its panel pos(103), the cheap item
                ' pos(101) and the question pos(102); in the intermission the panel compares the value
                ' of the answer, stuff(1), with the value of the pile, stuff(0).
                GFX.DrawImageUnscaled(HUDBmp(0), 0, 0)
                draw3DRect(Pens.Black, Color.LightYellow, Color.Khaki, pos(102), 10)
                GFX.DrawString("How many " & objName(posID(101)) & " cost the same as the pile?", instFont, Brushes.Black, pos(102), centered)
                drawObj(posID(101), pos(101))
                draw3DRect(Pens.Black, Color.Lavender, Color.SlateBlue, pos(103), 10)
                If interm = 0 Then
                    GFX.DrawString("the pile: " & numCorrect & " x " & objName(posID(1)), instFont, Brushes.White, pos(103), centered)
                Else
                    GFX.FillRectangle(Brushes.Orange, pos(103).X + 16, pos(103).Y + 48, CInt(340 * stuff(1) / Math.Max(stuff(0), stuff(1))), 40)
                    GFX.FillRectangle(Brushes.Gold, pos(103).X + 16, pos(103).Y + 120, CInt(340 * stuff(0) / Math.Max(stuff(0), stuff(1))), 40)
                    GFX.DrawString("yours: " & yourAns, instFont, Brushes.Black, pos(103).X + 24, pos(103).Y + 56)
                    GFX.DrawString("the pile: " & correctAns, instFont, Brushes.Black, pos(103).X + 24, pos(103).Y + 128)
                End If
                drawTime(New Rectangle(320, 0, 152, 48))
            Case game.SPACE3
                ' The objects with their class as a badge in colorCycle(class), the ball, and the bar
                ' in the colour of the class being collected.
                For i As Integer = 2 To maxAtOnce
                    If posExists(i) Then
                        drawObj(posID(i), pos(i))
                        GFX.FillEllipse(colorCycle(posVelX(i)), pos(i).Right - 24, pos(i).Y, 24, 24)
                        GFX.DrawString(posVelX(i), instFont, Brushes.Black, New RectangleF(pos(i).Right - 24, pos(i).Y, 24, 24), centered)
                    End If
                Next
                drawObj(posID(1), pos(1))
                GFX.DrawEllipse(Pens.Black, pos(1))
                RoundRectFill(colorCycle(yourAns), pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height, 8)
                GFX.DrawString("class " & yourAns, instFont, Brushes.Black, pos(0), centered)
                drawScore(numCorrect & " / " & required)
        End Select
        If isItemGame() Then drawItem()
        drawYouText()
        drawErrText()
        If wonGame Then drawWinScreen()
    End Sub

    'the answer panel of the question games in their intermission: green when right, red when wrong
    Private Sub drawReply(ByVal box As Rectangle, ByVal right As Boolean, ByVal txt As String)
        draw3DRect(Pens.White, IIf(right, Color.PaleGreen, Color.LightPink), IIf(right, Color.DarkGreen, Color.DarkRed), box, 10)
        GFX.DrawString(IIf(right, "Right!", "Wrong!") & vbCrLf & txt, New Font("Verdana", 14, FontStyle.Bold), Brushes.White, New RectangleF(box.X, box.Y, box.Width, box.Height), centered)
    End Sub

    'one move of RPS/RPS7 (the RPS_ numbers) in where: rock, paper and scissors have sprites; every move is named
    Private Sub drawRPSMove(ByVal m As Integer, ByVal where As Rectangle)
        Select Case m
            Case RPS_ROCK : GFX.DrawImage(miscBmp, where, New Rectangle(266, 487, 77, 77), GraphicsUnit.Pixel)
            Case RPS_PAPER : GFX.DrawImage(miscBmp, where, New Rectangle(124, 491, 71, 93), GraphicsUnit.Pixel)
            Case RPS_SCIS : GFX.DrawImage(miscBmp, where, New Rectangle(196, 491, 69, 89), GraphicsUnit.Pixel)
        End Select
        If m >= RPS_ROCK AndAlso m <= RPS_SPO Then GFX.DrawString(Choose(m, "rock", "paper", "scissors", "fire", "water", "air", "sponge"), New Font("Arial", 11, FontStyle.Bold), Brushes.Black, New RectangleF(where.X, where.Bottom - 20, where.Width, 20), centered)
    End Sub

    'the value beside the "Time:" label of initTemplate(1), in tenths of a second; box is the game's time box
    Private Sub drawTime(ByVal box As Rectangle)
        GFX.DrawString((timeLeft / 10).ToString("0.0"), timeScoreFont, Brushes.Black, New RectangleF(box.X + 80, box.Y + 4, 80, 40), alignLeft)
    End Sub

    'the value beside the "Score:" label of initTemplate(2)
    Private Sub drawScore(ByVal value As String)
        GFX.DrawString(value, timeScoreFont, Brushes.Black, New RectangleF(568, 4, 224, 40), alignLeft)
    End Sub

    'a card's value for a system font: getCardInitial's one-character 10 is spelt out
    Private Function cardFace(ByVal c As Integer) As String
        Return IIf(c = 10, "10", getCardInitial(c))
    End Function

    'a prepared label or query bitmap, centred on the box
    Private Sub drawCentered(ByVal bmp As Bitmap, ByVal box As Rectangle)
        GFX.DrawImageUnscaled(bmp, box.X + (box.Width - bmp.Width) \ 2, box.Y + (box.Height - bmp.Height) \ 2)
    End Sub

    'the verdict of a pick: the right target outlined green, a wrong pick outlined red
    Private Sub drawVerdict(ByVal right As Rectangle, ByVal picked As Rectangle)
        Dim p As New Pen(Color.Lime, 6)
        GFX.DrawRectangle(p, right)
        p.Color = Color.Red
        If picked <> right Then GFX.DrawRectangle(p, picked)
        p.Dispose()
    End Sub

    'the typed answer's verdict in the query box pos(102) as it floats up: the right word, green when it was typed
    Private Sub drawAnswer()
        draw3DRect(Pens.Black, Color.White, Color.LightGray, pos(102), 10)
        GFX.DrawString(correctString, timeScoreFont, IIf(String.Compare(yourString, correctString, True) = 0, Brushes.Green, Brushes.Red), New RectangleF(pos(102).X, pos(102).Y, pos(102).Width, pos(102).Height), centered)
    End Sub
End Class
