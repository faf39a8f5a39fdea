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
                        GFX.DrawString(getCardInitial(c), New Font("Arial", 32, FontStyle.Bold), IIf(c Mod 2 = 0, Brushes.Red, Brushes.Black), New RectangleF(card.X, card.Y, card.Width, card.Height), centered)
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
                GFX.DrawImageUnscaled(HUDBmp(8), pos(1).X + (pos(1).Width - HUDBmp(8).Width) \ 2, pos(1).Y + (pos(1).Height - HUDBmp(8).Height) \ 2)
                ' The points this round gained or lost.
                If interm > 0 Then GFX.DrawString(IIf(stuff(5) > 0, "+", "") & CInt(stuff(5)), timeScoreFont, IIf(stuff(5) > 0, Brushes.Green, Brushes.Red), pos(1).X, pos(1).Bottom)
                drawTime(New Rectangle(320, 0, 152, 48))
                drawScore(CInt(stuff(4)) & "/" & GAMEINTERVAL)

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
                For i As Integer = 1 To 8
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
