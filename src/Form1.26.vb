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
            ' games 0 to 10

            ' games 11 to 20
            Case game.Q3
                ' The arena the qube flies out of, and the eight answer boxes round it, numbered as
                ' getQuery and the click test number them: 1 = North, clockwise to 8 = Northwest.
                GFX.FillRectangle(Brushes.WhiteSmoke, pos(9))
                GFX.DrawRectangle(Pens.Black, pos(9))
                For i As Integer = 1 To 8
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
                ' Power, yourAns of 1000, fills the bar pos(4) from the bottom under the "Pow" label.
                GFX.FillRectangle(Brushes.Orange, pos(4).X, pos(4).Bottom - CInt(pos(4).Height * yourAns / 1000), pos(4).Width, CInt(pos(4).Height * yourAns / 1000))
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
                    GFX.DrawImageUnscaled(HUDBmp(8), pos(4).X + (pos(4).Width - HUDBmp(8).Width) \ 2, pos(4).Y + (pos(4).Height - HUDBmp(8).Height) \ 2)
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
                ' The falling cards. getCardInitial gives 10 a one-character glyph, so it is spelt.
                ' The value is in the corner too, which stays in sight where cards overlap.
                For i As Integer = 0 To maxAtOnce
                    If posExists(i) Then
                        RoundRectFill(Brushes.White, pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height, 6)
                        RoundRect(Pens.Black, pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height, 6)
                        GFX.DrawString(IIf(posID(i) = 10, "10", getCardInitial(posID(i))), New Font("Arial", 24, FontStyle.Bold), Brushes.Black, New RectangleF(pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height), centered)
                        GFX.DrawString(IIf(posID(i) = 10, "10", getCardInitial(posID(i))), New Font("Arial", 10, FontStyle.Bold), Brushes.Black, pos(i).X, pos(i).Y + 2)
                    End If
                Next i
                ' The 13 values, the called (magic) ones lit, in a row just above the player info box
                ' pos(101), where the penalty texts show.
                For i As Integer = 1 To 13
                    RoundRectFill(IIf(numberWasCalled(i), Brushes.Gold, Brushes.Gainsboro), pos(101).X + (i - 1) * 52 + 6, pos(101).Y - 32, 40, pos(101).Height, 6)
                    GFX.DrawString(IIf(i = 10, "10", getCardInitial(i)), instFont, IIf(numberWasCalled(i), Brushes.Black, Brushes.DarkGray), New RectangleF(pos(101).X + (i - 1) * 52 + 6, pos(101).Y - 32, 40, pos(101).Height), centered)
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

            ' games 21 to 31

            ' games 32 to 41

            ' games 42 to 52

            ' games 53 to 62

        End Select
        If isItemGame() Then drawItem()
        drawYouText()
        drawErrText()
        If wonGame Then drawWinScreen()
    End Sub

    'the value beside the "Time:" label of initTemplate(1), in tenths of a second; box is the game's time box
    Private Sub drawTime(ByVal box As Rectangle)
        GFX.DrawString((timeLeft / 10).ToString("0.0"), timeScoreFont, Brushes.Black, New RectangleF(box.X + 80, box.Y + 4, 80, 40), alignLeft)
    End Sub

    'the value beside the "Score:" label of initTemplate(2)
    Private Sub drawScore(ByVal value As String)
        GFX.DrawString(value, timeScoreFont, Brushes.Black, New RectangleF(568, 4, 224, 40), alignLeft)
    End Sub
End Class
