' Sets up and draws the screens shown around a minigame's start: the per-game title setup, the
' instruction screen, a bare tile view and the main selection screen. gameTitleInit stops the
' music and, depending on gameClicked, fills the shared arrays pos, stuff, posVelY and posAccel
' plus someColor1 and someColorArray with that game's starting layout and random values, sometimes
' also starting a sound or music. The drawing methods paint with GFX and read the same shared
' state: pos(0) as the selected game's tile, pos(1) as the act banner, and stuff slots as hover
' flags (500 on the instruction screen, 1000 on the main screen). Each drawing method paints from
' the background up and calls drawHUD last, so the HUD sits above everything else.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.IO
Imports Microsoft.Win32.Registry
Imports System.Math


Partial Public Class Form1
	Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Each Case only touches the slots its own title screen uses; games with no Case, and slots a
    ''' Case leaves alone, keep whatever pos, stuff and colour values were set before.
    ''' </summary>
    Private Sub gameTitleInit()

		stopMusic()
        pressSpace2Play = False
        ' The press rectangle spans x 300 to 492 and y 488 to 552 for every game.
        pressRect = New Rectangle(300, 488, 192, 64)

		Select Case gameClicked

			Case game.PHONOREVERSI, game.NUQULAR, game.DEL33T
				' Alpha is r.Next(4) * 32, so it is 0, 32, 64 or 96, which leaves the colour at
				' most about 38% opaque (96 of 255); r.Next(255) returns 0 to 254, so no colour
				' channel reaches 255.
				someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))

			Case game.SPACE3
				' Three 240x208 rectangles that overlap: the first spans x 104 to 344 and the
				' second starts at x 320.
				pos(0) = New Rectangle(104, 96, 240, 208)
				pos(1) = New Rectangle(320, 120, 240, 208)
				pos(2) = New Rectangle(208, 264, 240, 208)
				For i As Integer = 0 To 2
					someColorArray(i) = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
				Next

			Case game.CHOPTREE
				' Two 288x88 strips at x 256, one at the top edge (y 0) and one at y 480.
				pos(0) = New Rectangle(8 * 32, 0, 9 * 32, 88)
				pos(1) = New Rectangle(8 * 32, 15 * 32, 9 * 32, 88)

            Case game.DISHOUT
                playSFX("swoosh.mp3")
                pos(0) = New Rectangle(8, 154, 240, 120)
                pos(1) = New Rectangle(480, 298, 304, 120)

            Case game.SAFEZONE
                pos(0) = New Rectangle(240, 152, 80, 88)
                pos(1) = New Rectangle(240, 256, 80, 88)

                someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))

            Case game.THEELEMENTZ
                ' Only X is set here, so Y and the size come from whatever pos(0) already held.
                pos(0).X = 526

            Case game.ZPOINTER
                pos(0).X = 0
                pos(0).Y = 114
                pos(1).X = 800 - 96
                pos(1).Y = 114

            Case game.SLIME
                ' The rectangle starts 100 pixels above the top edge, with zero vertical velocity
                ' and an acceleration of 1.
                pos(0) = New Rectangle(6 * 32 + 8, -100, 12 * 32, 15 * 8)

                posVelY(0) = 0
                posAccel(0) = 1

            Case game.SQUAREZIA
                playSFX("intro1.mp3")

            Case game.COLD2
                pos(0) = New Rectangle(17 * 8, 14 * 8, 4 * 32, 15 * 8)
                pos(1) = New Rectangle(46 * 8, 14 * 8, 36 * 8, 15 * 8)

            Case game.SLOTS
                For i As Integer = 0 To 4
                    ' The columns start at x = 176, 276, 376, 476, 576. Each slot is 80 wide, leaving a
                    ' 20-pixel gap.
                    pos(i) = New Rectangle(176 + i * 100, 234, 80, 104)
                Next
                ' The fixed string "slots" is stored in correctString.
                correctString = "slots"
                someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))

            Case game.WHEREITSAT
				pos(0) = New Rectangle(160, 40, 184, 152)

                ' Only slots 1 to 5 get random positions, and each one has a fixed 94x130 size;
                ' pos(0) stays fixed at (160, 40).
                For i As Integer = 1 To 5
                    pos(i).X = randGen(0, 700)
                    pos(i).Y = randGen(0, 500)
                    pos(i).Width = 94
                    pos(i).Height = 130
                Next


                stuff(0) = 8
                playSFX("intro1.mp3")

            Case game.BROKENVISAGE
                someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                pos(0) = New Rectangle(176, 176, 432, 72)
                pos(1) = New Rectangle(176, 272, 432, 72)

            Case game.SCISSORS61
                For i As Integer = 0 To 4
                    ' Position and size are both random: widths run from 40 to 100 and heights
                    ' from 40 to 200.
                    pos(i) = New Rectangle(randGen(0, 700), randGen(0, 400), randGen(40, 100), randGen(40, 200))
                Next

            Case game.MEMORYZONE
                pos(0) = New Rectangle(24, 32, 152, 120)
                pos(1) = New Rectangle(600, 32, 152, 120)
            Case game.FINALFORTUNE
                pos(0) = New Rectangle(212, 144, 368, 96)
                pos(1) = New Rectangle(144, 104, 544, 192)

            Case game.NUKELELE
                pos(0) = New Rectangle(176, 208, 368, 96)
                ' With X at -324 and width 416, the right edge is at 92, so most of this rectangle
                ' starts off the left side.
                pos(1) = New Rectangle(-324, 206, 416, 120)

            Case game.THEPEN15CLUB
                someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                pos(0) = New Rectangle(232, 136, 32, 248)
                pos(1) = New Rectangle(352, 136, 116, 33)
                pos(2) = New Rectangle(320, 136, 32, 94)
                pos(3) = New Rectangle(336, 224, 116, 33)
                pos(4) = New Rectangle(440, 256, 32, 94)
                pos(5) = New Rectangle(336, 344, 116, 33)
            Case game.ZWORDS
                ' X of -100 with width 224 puts the right edge at 124, partly off screen.
                pos(0) = New Rectangle(-100, 162, 7 * 32, 248)
                pos(1) = New Rectangle(22 * 32 - 4, 240, 336, 96)
            Case game.MI1
                pos(0) = New Rectangle(80, 13 * 8, 79 * 8, 44 * 8)

            Case game.VECTOR
				' The rectangle starts at y 500 with vertical velocity 30 and acceleration -1.
				pos(0) = New Rectangle(200, 500, 392, 112)

				posVelY(0) = 30
				posAccel(0) = -1

            Case game.THEMINEZ
                pos(0) = New Rectangle(19 * 8, 6 * 8, 8 * 8, 8 * 8)
                pos(1) = New Rectangle(45 * 8, 8 * 8, 8 * 8, 8 * 8)
                pos(2) = New Rectangle(75 * 8, 6 * 8, 8 * 8, 8 * 8)

            Case game.RPS7
                pos(0) = New Rectangle(15 * 8, 6 * 8, 16 * 8, 16 * 8)
                pos(1) = New Rectangle(332, 6 * 8, 16 * 8, 16 * 8)
                pos(2) = New Rectangle(68 * 8, 6 * 8, 16 * 8, 16 * 8)

            Case game.FALLINGBLOX
                pos(0) = New Rectangle(21 * 8, 10 * 8, 20 * 8, 20 * 8)
                pos(1) = New Rectangle(58 * 8, 15 * 8, 20 * 8, 20 * 8)
                pos(2) = New Rectangle(31 * 8, 37 * 8, 20 * 8, 20 * 8)
                someColorArray(0) = Color.FromArgb(50, 75, 75, 75)

            Case game.PRESSZBUTTON
                pos(0).X = 0
                pos(0).Y = 114
                pos(1).X = 800 - 96
                pos(1).Y = 114


            Case game.Q3
                pos(0).X = 200
                pos(0).Y = 200

            Case game.P4
                pos(0) = New Rectangle(232, 192, 304, 96)


            Case game.RITECOLOR
                someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))

            Case game.INKEYS
                stuff(0) = 0

            Case game.NUMBERCRAZE, game.UNSCRAMBLE
                ' Unlike the other random colours, this one has alpha 255, so it is fully opaque.
                someColor1 = Color.FromArgb(255, r.Next(255), r.Next(255), r.Next(255))
                stuff(0) = randGen(0, 99)

            Case game.ABCMANIA
                ' The codes 65 to 90 are the ASCII uppercase letters A to Z, giving three random
                ' capitals.
                stuff(0) = randGen(65, 90)
                stuff(1) = randGen(65, 90)
                stuff(2) = randGen(65, 90)

            Case game.PENCILGAME
                pos(0) = New Rectangle(120, 11 * 8, 69 * 8, 41 * 8)

                pos(1) = New Rectangle(25 * 8, 13 * 8, 10 * 8, 5 * 8)
                pos(2) = New Rectangle(25 * 8, 19 * 8, 37 * 8, 15 * 8)
                pos(3) = New Rectangle(25 * 8, 35 * 8, 32 * 8, 15 * 8)

                pos(4) = New Rectangle(82, 128, 10 * 8, 36 * 8)
                pos(5) = New Rectangle(78 * 8 + 6, 128, 10 * 8, 36 * 8)

                ' Only pos(0) to pos(3) are lifted by 400, so for example pos(0) goes from y 88 to
                ' y -312; the side rectangles pos(4) and pos(5) stay where they are.
                For i As Integer = 0 To 3
                    pos(i).Y -= 400
                Next

                stuff(0) = 0
                stuff(1) = 0

            Case game.QUICKQUIZ
                pos(0) = New Rectangle(160, 40, 184, 152)
                pos(1) = New Rectangle(3 * 8, 0, 10 * 8, 16 * 8)
                pos(2) = New Rectangle(696, 49 * 8, 10 * 8, 16 * 8)

                stuff(0) = 8
                playSFX("intro1.mp3")


            Case game.MASH2EGGS, game.IN2IT, game.ITSGOING2BREAK, game.SIDE2SIDE, game.XL2
                someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))

            Case game.THE316GAME
                stuff(0) = 0

            Case game.DICEGAME
                playSFX("dice.mp3")
                pos(0) = New Rectangle(8, 154, 240, 120)
                pos(1) = New Rectangle(480, 298, 304, 120)

                pos(2) = New Rectangle(372, 227, 48, 48)
                pos(3) = New Rectangle(342, 297, 48, 48)
                pos(4) = New Rectangle(402, 297, 48, 48)

                'random dice number
                stuff(0) = randGen(1, 6)
                stuff(1) = randGen(1, 6)
                stuff(2) = randGen(1, 6)

            Case game.EIEIO
                For i As Integer = 0 To 4
                    ' Five 128-pixel squares at x 28, 180, 332, 484 and 636, spaced 152 apart.
                    pos(i) = New Rectangle(28 + 152 * i, 168, 128, 128)
                Next
                For i As Integer = 5 To 9
                    ' Five 48-pixel squares at x 72, 224, 376, 528 and 680, each placed inside the
                    ' matching large square (44 across, 40 down).
                    pos(i) = New Rectangle(72 + 152 * (i - 5), 168 + 40, 48, 48)
                Next


            Case game.ZPICTURE
                ' Opaque colour with every channel between 175 and 255.
                someColor1 = Color.FromArgb(255, randGen(175, 255), randGen(175, 255), randGen(175, 255))

            Case game.LETTER1
                ' Clears stuff(0) to stuff(7).
                For i As Integer = 0 To 7
                    stuff(i) = 0
                Next
                yourString = "1 letter"

            Case game.SIMONSEZ
                pos(0) = New Rectangle(380, 270, 4 * 8, 4 * 8)

            Case game.RPS
                pos(0) = New Rectangle(15 * 8, 7 * 8, 16 * 8, 16 * 8)
                pos(1) = New Rectangle(41 * 8, 25 * 8, 16 * 8, 16 * 8)
                pos(2) = New Rectangle(68 * 8, 41 * 8, 16 * 8, 16 * 8)
            Case game.OWNED
                someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                pos(0) = New Rectangle(15 * 8, 25 * 8 + 2, 73 * 8, 21 * 8)

                pos(1).X = 6 * 32 - 6
                pos(1).Y = 0
                pos(2).X = 6 * 32 - 6
                pos(2).Y = 294

            Case game.SWATMAN
                pos(0) = New Rectangle(3 * 8, 0, 42 * 8, 13 * 8)

            Case game.MO1, game.MO2, game.MO3
                pos(0) = New Rectangle(23 * 8, 26 * 8, 35 * 8, 18 * 8)
                pos(1) = New Rectangle(55 * 8, 23 * 8, 9 * 8, 11 * 8)



            Case game.MZ2K5
                ' Inside this branch gameClicked is always MZ2K5, so outside fun mode the value
                ' taken from beat is replaced by act; in fun mode the slider value is used.
                If Not play4fun Then currentEchelon = beat(gameClicked)
                If play4fun Then currentEchelon = slider.Value
                If gameClicked = game.MZ2K5 AndAlso Not play4fun Then currentEchelon = act

                someColor1 = Color.FromArgb(255, randGen(170, 255), randGen(170, 255), randGen(170, 255))
                ' New Bitmap throws if bgmusix.jpg is not in the startup folder.
                musixBmp = New Bitmap(IO.Path.Combine(Application.StartupPath, "bgmusix.jpg"))


                playMusic("intromusix.mp3")

                ' A full-width 800x148 strip that starts entirely above the screen, at y -150.
                pos(0) = New Rectangle(0, -150, 800, 148)
                pos(1) = New Rectangle(15 * 8, 22 * 8, 83 * 8, 200)
                pos(2) = New Rectangle(29 * 8 + 4, 48 * 8, 20 * 16, 16 * 2)
                pos(3) = New Rectangle(1 * 8, 27 * 8, 108, 108)
                pos(4) = New Rectangle(54 * 8, 16 * 8, 5 * 8, 5 * 8)
                pos(5) = New Rectangle(7 * 32, 13 * 32, 128, 128)
                pos(6) = New Rectangle(55 * 8, 13 * 32, 128, 128)


                ' Slots 0, 1, 11 and 12 are cleared; the other stuff slots keep their values.
                stuff(0) = 0
                stuff(1) = 0
                stuff(11) = 0
                stuff(12) = 0
                correctString = getAswanText()

        End Select

    End Sub


    ''' <summary>
    ''' Paints the instruction screen. It draws the textured background, the game tile at pos(0), a
    ''' name panel, instruction and tip boxes, a progress line, two buttons, and the fun-mode slider
    ''' panel once the player has some progress.
    ''' </summary>
    Private Sub drawPreGameInst()
        Dim penX As Pen

        penX = New Pen(getBGcolor2(gameClicked))
        penX.Width = 1
        GFX.FillRectangle(selectScrTex, New Rectangle(0, 0, 800, 600))


        draw3DRect(penX, getBGcolor(gameClicked), getBGcolor2(gameClicked), pos(0), 10)
        ' Object 10 is drawn over the tile only once beat is 10 or more.
        If beat(gameClicked) > 9 Then drawObj(10, pos(0))


        ' The short name is drawn in a 64x64 box at the tile's top-left corner, whatever pos(0)'s
        ' size is.
        GFX.DrawString(shortName(gameClicked), selectScrFont, Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, 64, 64), centered)

        draw3DRect(penX, Color.FromArgb(138, 114, 106), Color.FromArgb(74, 52, 40), New Rectangle(212, 64, 47 * 8, 48 * 8), 10)
        GFX.DrawString(gameName(gameClicked), instFont, Brushes.Silver, New RectangleF(212, 64, 47 * 8, 36), centered)

        draw3DRect(penX, Color.FromArgb(250, 247, 139), Color.FromArgb(189, 192, 2), New Rectangle(262, 100, 276, 180), 10)
        draw3DRect(penX, Color.FromArgb(250, 247, 139), Color.FromArgb(189, 192, 2), New Rectangle(262, 290, 276, 70), 10)

        ' The completion threshold is 10 for ordinary games and 7 for MZ2K5. For example, MZ2K5
        ' with beat 6 shows "act " & act, and with beat 7 it shows "complete!".
        If (beat(gameClicked) < 10 AndAlso Not gameClicked = game.MZ2K5) OrElse _
            (beat(gameClicked) < 7 AndAlso gameClicked = game.MZ2K5) Then
            ' IIf evaluates both arguments, so getMaxEchelon() runs even when the MZ2K5 text is
            ' the one shown.
            GFX.DrawString(IIf(Not gameClicked = game.MZ2K5, "echelon: " & beat(gameClicked) & " / " & getMaxEchelon(), "act " & act), instFont, Brushes.White, New RectangleF(210, 360, 376, 30), centered)
        Else
            GFX.DrawString("complete!", instFont, Brushes.Plum, New RectangleF(210, 360, 376, 30), centered)
        End If

        GFX.DrawString(inst1(gameClicked), instFont2, Brushes.Blue, New RectangleF(262, 100, 276, 180), centered)
        ' This font is created and disposed on every frame.
        Dim tipFont As New Font("Verdana", 10, FontStyle.Regular)
        GFX.DrawString("Tip:  " & inst2(gameClicked), tipFont, Brushes.Black, New RectangleF(262, 290, 276, 70), centered)
        tipFont.Dispose()

        ' The two button images are cut from miscBmp at source x 600 and 684 (83x32 each) and
        ' drawn into 84x32 boxes at x 288 and 428.
        GFX.DrawImage(miscBmp, New Rectangle(36 * 8, 410, 84, 32), 600, 0, 83, 32, GraphicsUnit.Pixel)
        GFX.DrawImage(miscBmp, New Rectangle(54 * 8 - 4, 410, 84, 32), 684, 0, 83, 32, GraphicsUnit.Pixel)
        ' The tint shows only on frames where progress is a multiple of 4, which makes it flash.
        If progress Mod 4 = 0 Then GFX.FillRectangle(New SolidBrush(Color.FromArgb(100, 200, 0, 0)), New Rectangle(36 * 8, 410, 84, 32))
        If progress Mod 4 = 0 Then GFX.FillRectangle(New SolidBrush(Color.FromArgb(100, 0, 200, 0)), New Rectangle(54 * 8 - 4, 410, 84, 32))


        ' The fun-mode panel appears only after at least one echelon of this game has been beaten.
        If beat(gameClicked) > 0 Then
            draw3DRect(Pens.Transparent, Color.MediumVioletRed, Color.RosyBrown, New Rectangle(592, 80, 10 * 8, 41 * 8), 5)


            GFX.DrawString("You may play a lower echelon for fun:", New Font("Arial", 10, FontStyle.Regular), Brushes.Black, New RectangleF(600, 88, 64, 72), centered)

            ' The slider value is drawn in blue when it is below the player's beat, and in black
            ' when it equals or exceeds it.
            GFX.DrawString(slider.Value, New Font("Verdana", 24, FontStyle.Regular), IIf(slider.Value < beat(gameClicked), Brushes.Blue, Brushes.Black), 616, 45 * 8)
        End If

        ' The "4 fun" label takes its colour from the brush cycle indexed by cycleNum.
        If play4fun Then GFX.DrawString("4 fun", New Font("Verdana", 18, FontStyle.Regular), brushCycle(cycleNum), 64 * 8, 410)

        ' A button outline is drawn only when its stuff slot holds exactly 500, so other values
        ' left in stuff(0) or stuff(1) draw no outline.
        If stuff(0) = 500 Then GFX.DrawRectangle(penCycle(cycleNum), New Rectangle(36 * 8, 410, 84, 32))
        If stuff(1) = 500 Then GFX.DrawRectangle(penCycle(cycleNum), New Rectangle(54 * 8 - 4, 410, 84, 32))

        drawHUD()
        penX.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the same background, tile, short name and HUD as drawPreGameInst, without any of the
    ''' panels or buttons.
    ''' </summary>
    Private Sub drawSelectScreenX()

        Dim penX As Pen

        penX = New Pen(getBGcolor2(gameClicked))
        penX.Width = 1
        GFX.FillRectangle(selectScrTex, New Rectangle(0, 0, 800, 600))


        draw3DRect(penX, getBGcolor(gameClicked), getBGcolor2(gameClicked), pos(0), 10)
        If beat(gameClicked) > 9 Then drawObj(10, pos(0))


        GFX.DrawString(shortName(gameClicked), selectScrFont, Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, 64, 64), centered)

        drawHUD()
        penX.Dispose()
	End Sub

    ''' <summary>
    ''' Draws the main selection image and outlines each item whose stuff slot holds exactly 1000.
    ''' Slots 0 to MAXGAMES map to selRect(i) and slots 70 to 73 map to the four buttons, so these
    ''' ranges stay separate only while MAXGAMES is below 70.
    ''' </summary>
    Private Sub drawSelectScreenMain()

        GFX.DrawImageUnscaled(HUDBmp(1), 0, 0)

        For i As Integer = 0 To MAXGAMES
            If stuff(i) = 1000 Then GFX.DrawRectangle(penCycle(cycleNum), selRect(i))
        Next

        If stuff(70) = 1000 Then GFX.DrawRectangle(penCycle(cycleNum), buttonStatus)
        If stuff(71) = 1000 Then GFX.DrawRectangle(penCycle(cycleNum), buttonShop)
        If stuff(72) = 1000 Then GFX.DrawRectangle(penCycle(cycleNum), buttonExit)
        If stuff(73) = 1000 Then GFX.DrawRectangle(penCycle(cycleNum), buttonOption)

        ' The act banner shows while dispNewActNum is positive. A half-transparent panel and a
        ' gray copy of the text are drawn 3 pixels right and down, then the cycling-colour text is
        ' drawn at pos(1), which gives a drop-shadow effect.
        If dispNewActNum > 0 Then
            draw3DRect(Pens.Transparent, Color.FromArgb(170, 0, 255, 200), Color.FromArgb(170, 0, 255, 0), New Rectangle(pos(1).X + 3, pos(1).Y + 3, pos(1).Width, pos(1).Height), 8)

            Dim actFont As New Font("Verdana", 72, FontStyle.Regular)
            GFX.DrawString("Act " & act, actFont, Brushes.Gray, New RectangleF(pos(1).X + 3, pos(1).Y + 3, pos(1).Width, pos(1).Height), centered)
            GFX.DrawString("Act " & act, actFont, brushCycle(cycleNum), New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
            actFont.Dispose()

        End If


        ' The HUD is drawn last so it stays on top of the highlights and the banner.
        drawHUD()
	End Sub

End Class
