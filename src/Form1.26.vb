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

            ' games 21 to 31

            ' games 32 to 41

            ' games 42 to 52

            ' games 53 to 62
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
                GFX.DrawImage(objBmp, pos(1), (posID(1) Mod 10) * 64, (posID(1) \ 10) * 64, 63, 63, GraphicsUnit.Pixel, ia)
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
                GFX.FillRectangle(Brushes.Red, pos(24).X, pos(24).Y + 24, CInt(pos(24).Width * timeLeft / GAMEINTERVAL), 16)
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
                ' The objects with their class (spawnObject gives them all 64x64, so the size does
                ' not tell it) as a badge in colorCycle(class), the ball, and the bar in the colour of
                ' the class being collected.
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
            Case game.DEL33T
                ' The leet word in the box pos(1), the time in its sliding box pos(101), the panel
                ' pos(102) under the answer box; in the intermission the verdict on the panel.
                GFX.DrawImageUnscaled(HUDBmp(8), pos(1).X + (pos(1).Width - HUDBmp(8).Width) \ 2, pos(1).Y + (pos(1).Height - HUDBmp(8).Height) \ 2)
                draw3DRect(Pens.Black, Color.Lavender, Color.SlateBlue, pos(102), 10)
                If interm > 0 Then GFX.DrawString(IIf(String.Compare(yourString, correctString, True) = 0, "Right!", "It was " & correctString), timeScoreFont18, Brushes.White, pos(102), centered)
                drawTime(pos(101))
                drawScore(numCorrect & " / " & required)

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
