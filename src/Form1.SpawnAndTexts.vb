' Spawns one moving object (five for MO2) into a new slot of the form's parallel per-slot arrays,
' with setup chosen by gameClicked and mostly scaled by currentEchelon. The slot index ties
' together pos, posExists, posID, posString and the velocity and acceleration arrays, so every
' field for one object shares that index. ytxt and errText only store a message, a rectangle and a
' countdown of 20. drawYouText and drawErrText then draw that message and count down once per
' call, so a message stays on screen for 20 calls. drawInst shows one 600-pixel page of instBmp,
' chosen by selectedPg.
Partial Public Class Form1
    Inherits Form


    Private Sub spawnObject()
        Dim idx As Integer
        ' Every game but MO2 takes its slot from getIndex; MO2 uses stuff(22) as the first of five
        ' consecutive slots, so the arrays need room up to stuff(22)+4.
        If gameClicked <> game.MO2 Then idx = getIndex() Else If gameClicked = game.MO2 Then idx = stuff(22)
        ' The slot is marked live before its fields are set; for MO2 the loop below also marks the
        ' other four slots.
        posExists(idx) = True

        Select Case gameClicked

            Case game.THE316GAME

                ' Speed and acceleration scale with currentEchelon+1, so at echelon 2 a draw of 10
                ' gives a velocity of 30.
                posVelocity(idx) = randGen(5, 50) * (currentEchelon + 1)
                posAccel(idx) = randGen(0, 5) * (currentEchelon + 1)

                ' Draw 0 gives id 5, draw 1 gives id 10, and any other draw gives id 1.
                Select Case randGen(0, 3)
                    Case 0 : posID(idx) = 5
                    Case 1 : posID(idx) = 10
                    Case Else : posID(idx) = 1
                End Select

                ' The size range widens by 5 per echelon on each side, so at echelon 2 width and
                ' height fall between 22 and 74.
                pos(idx) = New Rectangle(randGen(0, 750), randGen(-100, 450), randGen(32 - currentEchelon * 5, 64 + currentEchelon * 5), randGen(32 - currentEchelon * 5, 64 + currentEchelon * 5))


            Case game.ITSGOING2BREAK
                posID(idx) = randGen(0, 199)
                posVelocity(idx) = randGen(1, 5) * (currentEchelon + 1)
                posAccel(idx) = randGen(0, currentEchelon)

                ' Size centres on 78 with a spread of 5 per echelon, and the lowest spawn height
                ' grows by 10 per echelon.
                pos(idx) = New Rectangle(randGen(0, 750), randGen(-100, 150 + currentEchelon * 10), randGen(78 - currentEchelon * 5, 78 + currentEchelon * 5), randGen(78 - currentEchelon * 5, 78 + currentEchelon * 5))


            Case game.OWNED
                ' The upper size bound comes from stuff(2); the rectangle below is 10 taller than
                ' it is wide, and its x keeps it inside 800.
                Dim ballSize As Integer = randGen(24, stuff(2))
                posID(idx) = randGen(0, 3)
                posVelocity(idx) = randGen(1, 4) * (currentEchelon + 1)
                posAccel(idx) = randGen(0, currentEchelon / 2)

                pos(idx) = New Rectangle(randGen(0, 800 - ballSize), randGen(0, 200 + currentEchelon * 10), ballSize, ballSize + 10)

            Case game.SWATMAN
                Dim blockSize As Integer = randGen(8, stuff(2))

                ' Both speeds have an upper bound of twice the echelon, so at echelon 0 blocks
                ' spawn standing still.
                posVelX(idx) = randGen(0, currentEchelon * 2)
                posVelY(idx) = randGen(0, currentEchelon * 2)

                pos(idx) = New Rectangle(randGen(0, 800 - blockSize), randGen(0, 600 - blockSize), blockSize, blockSize)


            Case game.MASH2EGGS

                ' The vertical speed window moves up by one per echelon, so echelon 3 gives 5 to
                ' 13.
                posVelY(idx) = randGen(2 + currentEchelon, 10 + currentEchelon)
                posAccel(idx) = randGen(0, stuff(3))

                ' Each egg starts from the same fixed 28x64 box at stuff(4), stuff(5).
                pos(idx) = New Rectangle(stuff(4), stuff(5), 28, 64)
                posID(idx) = 0

            Case game.MO2
                ' All five objects share one vertical speed and one acceleration, so they fall as
                ' a group; acceleration is never below 1.
                Dim velY As Integer = randGen((currentEchelon + 1) * 2, (currentEchelon + 1) * 3)
                Dim accel As Integer = Math.Max(randGen(0, currentEchelon / 2), 1)

                For i As Integer = 0 To 4
                    ' Horizontal speeds run from -2 to 2 times (echelon+1), fanning the group out;
                    ' at echelon 1 they are -4, -2, 0, 2, 4.
                    posVelX(idx + i) = (i - 2) * (currentEchelon + 1)
                    posVelY(idx + i) = velY
                    posAccel(idx + i) = accel
                    ' Only X and Y are set, so each rectangle keeps its existing width and height;
                    ' X runs 352, 367, 382, 397, 412.
                    pos(idx + i).X = 352 + 15 * i
                    pos(idx + i).Y = -20

                    posID(idx + i) = randGen(1, 13)
                    posExists(idx + i) = True
                Next

            Case game.ZWORDS
                ' Draws 0 and 1 allow any id from 65 to 90, while draws 2 and 3 pick from the two
                ' small fixed sets below.
                Select Case randGen(0, 3)
                    Case 0, 1 : posID(idx) = randGen(65, 90)
                    Case 2
                        Select Case randGen(0, 4)
                            Case 0 : posID(idx) = 65
                            Case 1 : posID(idx) = 69
                            Case 2 : posID(idx) = 73
                            Case 3 : posID(idx) = 79
                            Case 4 : posID(idx) = 85
                        End Select

                    Case 3
                        Select Case randGen(0, 5)
                            Case 0 : posID(idx) = 82
                            Case 1 : posID(idx) = 83
                            Case 2 : posID(idx) = 84
                            Case 3 : posID(idx) = 76
                            Case 4 : posID(idx) = 78
                            Case 5 : posID(idx) = 69
                        End Select
                End Select

                ' Acceleration is either 0 or echelon\2 by integer division, so echelon 5 gives 0
                ' or 2.
                posAccel(idx) = randGen(0, 1) * (currentEchelon \ 2)
                pos(idx) = New Rectangle(randGen(0, 800 - 80), randGen(0, 500 - 112), 80, 112)

                ' Velocity signs point toward the middle of the 800x500 field: a box centred in
                ' the left half gets a non-negative X speed, and the same holds vertically.
                If pos(idx).X + pos(idx).Width / 2 < 400 Then
                    posVelX(idx) = randGen(0, 2 * (currentEchelon + 1))
                Else : posVelX(idx) = randGen(-2 * (currentEchelon + 1), 0)
                End If
                If pos(idx).Y + pos(idx).Height / 2 < 500 / 2 Then
                    posVelY(idx) = randGen(0, 2 * (currentEchelon + 1))
                Else : posVelY(idx) = randGen(-2 * (currentEchelon + 1), 0)
                End If
                ' stuff is indexed by the slot here, so this clears the new slot's entry in that
                ' array.
                stuff(idx) = 0
            Case game.SCISSORS61
                Dim ballSize As Integer = randGen(24, 64)

                posID(idx) = randGen(0, 359)
                ' The chance of the special id 1000 grows with level out of 100, for
                ' example 6 in 100 at echelon 2.
                If randGen(0, 100) <= 2 * (currentEchelon + 1) Then posID(idx) = 1000

                posAccelX(idx) = 0
                posAccelY(idx) = 0

                pos(idx) = New Rectangle(randGen(0, 800 - ballSize), randGen(0, 500 - ballSize), ballSize, ballSize)

                ' The speed bound grows with the square of the echelon, for example 0 to 9 at
                ' echelon 3 and always 0 at echelon 0.
                posVelX(idx) = randGen(0, currentEchelon * currentEchelon)
                posVelY(idx) = randGen(0, currentEchelon * currentEchelon)

            Case game.SLOTS
                ' Objects spawn in a fixed band, x 224 to 592 and y 424 to 490, and always start
                ' moving down.
                pos(idx) = New Rectangle(randGen(7 * 32, 592), randGen(424, 490), 64, 64)
                posVelX(idx) = randGen(-2, 2)
                posVelY(idx) = randGen(2, 8)

            Case game.SLIME
                Dim slimeW As Integer = randGen(32, 64)
                Dim slimeH As Integer = randGen(24, 48)
                ' A coin flip picks the left or right edge; the spawn strip is (echelon+1)*5 wide,
                ' and the speed and acceleration on the right side are the mirror of the left.
                If randGen(0, 1) = 0 Then
                    pos(idx) = New Rectangle(randGen(0, (currentEchelon + 1) * 5), randGen(100, 500), slimeW, slimeH)
                    posVelX(idx) = randGen(1 * (currentEchelon + 1), 4 * (currentEchelon + 1))
                    posAccelX(idx) = randGen(0, currentEchelon)
                Else : pos(idx) = New Rectangle(randGen(600 - (currentEchelon + 1) * 5, 600), randGen(100, 500), slimeW, slimeH)
                    posVelX(idx) = randGen(-4 * (currentEchelon + 1), -1 * (currentEchelon + 1))
                    posAccelX(idx) = randGen(0 - currentEchelon, 0)
                End If
                posID(idx) = randGen(0, 199)

            Case game.DISHOUT
                Dim plateW As Integer = randGen(48, 72), plateH As Integer = randGen(24, 64)
                ' Positions are redrawn until the plate no longer overlaps pos(0).
                Do : pos(idx) = New Rectangle(randGen(0, 800 - plateW), randGen(0, 600 - plateH), plateW, plateH)
                Loop Until Not pos(idx).IntersectsWith(pos(0))

            Case game.SPACE3
                Select Case randGen(0, 9)
                    ' Size fixes the speed, and smaller objects move faster; each case also leaves
                    ' 24 pixels spare below the box.
                    Case 0, 1, 2, 3, 4, 5 : posVelX(idx) = 2 : pos(idx) = New Rectangle(randGen(0, 800 - 64), randGen(0, 600 - 88), 64, 64)
                    Case 6 : posVelX(idx) = 0 : pos(idx) = New Rectangle(randGen(0, 800 - 96), randGen(0, 600 - 120), 96, 96)
                    Case 7 : posVelX(idx) = 1 : pos(idx) = New Rectangle(randGen(0, 800 - 80), randGen(0, 600 - 104), 80, 80)
                    Case 8 : posVelX(idx) = 3 : pos(idx) = New Rectangle(randGen(0, 800 - 32), randGen(0, 600 - 56), 32, 32)
                    Case 9 : posVelX(idx) = 4 : pos(idx) = New Rectangle(randGen(0, 800 - 16), randGen(0, 600 - 40), 16, 16)
                End Select
                posID(idx) = randGen(0, 199)

            Case game.NUQULAR
                ' The font is used only to measure the word and is disposed once placement is
                ' done.
                Dim wordFont As New Font("Arial", 18, FontStyle.Regular)
                If randGen(0, 1) = 0 Then
                    ' About half the spawns are real words with id 0; the rest get id 1 and come
                    ' from misp or from a changed word.
                    posString(idx) = getWord(3, 12).ToUpper : posID(idx) = 0
                Else
                    If randGen(0, 1) = 0 Then
                        posString(idx) = misp(randGen(0, MAXMISP)).ToUpper
                    Else
                        Dim c As Char
                        ' The word is changed by a removal, an insertion or a replacement, and
                        ' this repeats while isWord still accepts it, so this path never yields a
                        ' string that isWord accepts.
                        Do
                            posString(idx) = getWord(3, 12).ToUpper
                            Select Case randGen(0, 2)
                                Case 0 : posString(idx) = posString(idx).Remove(randGen(0, posString(idx).Length - 1), 1)
                                Case 1 : posString(idx) = posString(idx).Insert(randGen(0, posString(idx).Length - 1), Chr(randGen(65, 90)))
                                ' Replace swaps every occurrence of the picked character, not just
                                ' the one at the chosen position.
                                Case 2 : c = posString(idx)(randGen(0, posString(idx).Length - 1)) : Dim d As Char = Chr(randGen(65, 90)) : posString(idx) = posString(idx).Replace(c, d)
                            End Select

                        Loop While isWord(posString(idx))

                    End If
                    posID(idx) = 1
                End If

                ' Width is the measured text plus 24 pixels of padding; height is fixed at 64.
                Dim sx As Integer = GFX.MeasureString(posString(idx), wordFont, 1024).Width + 12 + 12, sy As Integer = 64
                ' The word enters at one of the four edges and moves straight inward, away from
                ' that edge.
                Select Case randGen(0, 3)
                    Case 0
                        pos(idx) = New Rectangle(randGen(0, 800 - sx), 0, sx, sy)
                        posVelX(idx) = 0
                        posVelY(idx) = randGen(3, 6 * (currentEchelon + 1))

                    Case 1
                        pos(idx) = New Rectangle(randGen(0, 800 - sx), 600 - sy, sx, sy)
                        posVelX(idx) = 0
                        posVelY(idx) = -randGen(3, 6 * (currentEchelon + 1))

                    Case 2
                        pos(idx) = New Rectangle(0, randGen(0, 600 - sy), sx, sy)
                        posVelX(idx) = randGen(3, 6 * (currentEchelon + 1))
                        posVelY(idx) = 0

                    Case 3
                        pos(idx) = New Rectangle(800 - sx, randGen(0, 600 - sy), sx, sy)
                        posVelX(idx) = -randGen(3, 6 * (currentEchelon + 1))
                        posVelY(idx) = 0
                End Select

                wordFont.Dispose()
        End Select
    End Sub
#Region "display Subs"
    ''' <summary>
    ''' Only stores the text; drawYouText draws it for the next 20 calls.
    ''' </summary>
    Private Sub ytxt(ByVal ttxt As String, ByVal yRect As Rectangle)
        youText2Draw = ttxt
        youText2DrawTime = 20
        youText2DrawRect = yRect
    End Sub
    Private Sub errText(ByVal ttxt As String, ByVal eRect As Rectangle)
        eText2Draw = ttxt
        eText2DrawTime = 20
        eText2DrawRect = eRect
    End Sub


    ''' <summary>
    ''' Each call draws and decrements once, and cycleNum picks the brush, so it must stay between 0
    ''' and 3.
    ''' </summary>
    Private Sub drawYouText()
        If youText2DrawTime > 0 Then
            Dim bs() As Brush = {Brushes.Black, Brushes.White, Brushes.Green, Brushes.Chartreuse}
            Dim youFont As New Font("Microsoft Sans Serif", 14, FontStyle.Bold)
            GFX.DrawString(youText2Draw, youFont, bs(cycleNum), New RectangleF(CSng(youText2DrawRect.X), CSng(youText2DrawRect.Y), CSng(youText2DrawRect.Width), CSng(youText2DrawRect.Height)), alignTopCenter)
            youFont.Dispose()
            youText2DrawTime = youText2DrawTime - 1
        End If
    End Sub
    ''' <summary>
    ''' Same countdown as drawYouText, but with a larger font, red tones and centred alignment.
    ''' </summary>
    Private Sub drawErrText()
        If eText2DrawTime > 0 Then
            Dim bs() As Brush = {Brushes.Black, Brushes.White, Brushes.Red, Brushes.Pink}
            Dim errFont As New Font("Microsoft Sans Serif", 18, FontStyle.Bold)
            GFX.DrawString(eText2Draw, errFont, bs(cycleNum), New RectangleF(CSng(eText2DrawRect.X), CSng(eText2DrawRect.Y), CSng(eText2DrawRect.Width), CSng(eText2DrawRect.Height)), centered)
            errFont.Dispose()
            eText2DrawTime = eText2DrawTime - 1
        End If
    End Sub

    Private Sub drawInst()
        ' Each page is a 600-pixel strip of instBmp, so selectedPg 2 reads from y 1200 and is
        ' stretched to the client area.
        GFX.DrawImage(instBmp, Me.ClientRectangle, New Rectangle(0, selectedPg * 600, 799, 599), GraphicsUnit.Pixel)
    End Sub
#End Region
End Class
