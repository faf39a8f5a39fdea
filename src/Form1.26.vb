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
                drawBmpIn(HUDBmp(6), pos(11))
                drawBmpIn(HUDBmp(7), pos(13))
                drawBmpIn(HUDBmp(8), pos(12))
                If interm = 0 AndAlso stuff(3) = 0 Then GFX.DrawString("Answer:", instFont, Brushes.Black, New RectangleF(pos(2).X, pos(2).Y, pos(2).Width, pos(2).Height), alignRight)
                If interm > 0 Then drawReply(pos(6), yourAns = correctAns, "You: " & yourAns & vbCrLf & "Answer: " & correctAns)
                drawTime(pos(10))
                drawScore(numCorrect & " / " & required)

            Case game.UNSCRAMBLE

                drawBmpIn(HUDBmp(8), pos(2))
                ' The right word shows for the 15 ticks after a wrong answer (stuff(0)) and through
                ' the intermission after a right one.
                If stuff(0) > 0 OrElse interm > 0 Then
                    drawBmpIn(HUDBmp(6), pos(3))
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
                    drawBmpIn(HUDBmp(8), New Rectangle(0, 520, 800, 64))
                    GFX.FillRectangle(Brushes.Green, New Rectangle(100, 584, timeLeft * 8, 12))
                ElseIf interm = 0 Then
                    drawBmpIn(HUDBmp(6), New Rectangle(0, 96, 800, 48))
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
                drawBmpIn(IIf(stuff(3) <> -1, HUDBmp(8), HUDBmp(6)), pos(0))
                GFX.DrawString(numCorrect & " / " & required, timeScoreFont18, Brushes.White, New RectangleF(pos(0).X, pos(0).Bottom - 40, pos(0).Width, 32), centered)
                If stuff(3) = -1 Then drawTime(pos(1))
                If interm > 0 Then drawReply(pos(2), yourAns = correctAns, "You: " & yourAns & vbCrLf & "Sum: " & correctAns)

            Case game.MI1

                drawBmpIn(HUDBmp(8), pos(0))
                If interm > 0 Then drawReply(pos(102), String.Compare(yourString, correctString, True) = 0, correctString)
                drawTime(pos(101))
                drawScore(numCorrect & " / " & required)

            Case game.ABCMANIA

                drawBmpIn(HUDBmp(8), pos(2))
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
                    drawBmpIn(IIf(stuff(9) = 0, HUDBmp(7), HUDBmp(6)), New Rectangle(pos(6).X, pos(6).Y - 40, pos(6).Width, 40))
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

            ' games 32 to 41

            ' games 42 to 52

            ' games 53 to 62

        End Select
        If isItemGame() Then drawItem()
        drawYouText()
        drawErrText()
        If wonGame Then drawWinScreen()
    End Sub

    'a prepared text bitmap (HUDBmp) centred in box
    Private Sub drawBmpIn(ByVal bmp As Bitmap, ByVal box As Rectangle)
        GFX.DrawImageUnscaled(bmp, box.X + (box.Width - bmp.Width) \ 2, box.Y + (box.Height - bmp.Height) \ 2)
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
End Class
