' Advances the title-screen animation of the selected mini-game by one step, keyed on the shared
' progress counter. A single Select Case on gameClicked runs one branch per game. Each branch
' moves rectangles in pos, rerolls colours in someColor1 or someColorArray, steps values in stuff,
' and fires sound effects through playSFX at fixed progress values. Every branch except MZ2K5 sets
' pressSpace2Play once progress passes a per-game threshold. After the switch, a set flag makes
' pressRect shrink and reset each call, producing a pulsing prompt. Progress is only read here, so
' the timed effects depend on the caller moving it forward between calls.
Imports System, System.Drawing, System.Collections, System.ComponentModel
Imports System.Windows.Forms, System.Drawing.Drawing2D, System.Drawing.Text
Imports System.Threading, System.Security.Cryptography, System.Text, System.IO
Imports System.Runtime.InteropServices.Marshal, System.Math
Partial Public Class Form1 : Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each "progress = n" test fires on a single call as long as progress rises by one per call.
    ''' The Mod tests repeat on a fixed period, and the range tests bound how many calls a movement
    ''' lasts. Positions and counters are changed relative to the values they already hold, so their
    ''' starting layout comes from outside this method.
    ''' </summary>
    Private Sub gameTitleUpdate()
        ' Within each branch the order of the If lines does not matter, because every test reads
        ' progress, which none of them changes.
        Select Case gameClicked
            Case game.DEL33T
                ' Rerolls someColor1 when progress is 0, 5, 10 and so on, so the title colour
                ' flickers on a five-tick period, independent of the sound and prompt timings.
                If (progress Mod 5) = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress > 10 Then pressSpace2Play = True
                If progress = 5 Then playSFX("skill.wav")
            Case game.NUQULAR
                If (progress Mod 5) = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress > 10 Then pressSpace2Play = True
                If progress = 5 Then playSFX("ball.wav")
                If progress = 7 Then playSFX("fire.mp3")
            Case game.PHONOREVERSI
                If (progress Mod 5) = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress > 10 Then pressSpace2Play = True
            Case game.WEIGH2GO
                If progress > 10 Then pressSpace2Play = True
                ' The three sounds are spaced ten ticks apart at 1, 11 and 21. The last one plays
                ' after the prompt has already been enabled at progress 11.
                If progress = 1 Then playSFX("\letters\w.wav")
                If progress = 11 Then playSFX("2.wav")
                If progress = 21 Then playSFX("\letters\o.wav")
            Case game.SPACE3
                If (progress Mod 5) = 0 Then
                    ' All three colours are rerolled together on the same five-tick period, so
                    ' they change in step.
                    For I = 0 To 2
                        someColorArray(I) = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                    Next
                End If
                If progress = 5 Then playSFX("3.wav")
                If progress > 7 Then pressSpace2Play = True
            Case game.EXTENDO
                If progress > 12 Then pressSpace2Play = True
                If progress = 1 Then playSFX("\letters\x.wav")
                If progress = 11 Then playSFX("10.wav")
                If progress = 21 Then playSFX("\letters\o.wav")
            Case game.CHOPTREE
                If progress = 4 Then playSFX("blox1.wav")
                If progress = 9 Then playSFX("blox2.wav")
                ' Only progress 4 and 9 satisfy both tests, the same ticks as the two block
                ' sounds. Each rectangle therefore jumps twice, by 96 px, for 192 px in total,
                ' pos(0) down and pos(1) up.
                If (progress Mod 5) = 4 AndAlso progress <= 10 Then
                    pos(0).Y += 96 : pos(1).Y -= 96
                End If
                If progress > 7 Then pressSpace2Play = True
            Case game.DISHOUT
                ' Slides the rectangles 20 px per tick in opposite directions. At progress 21 they
                ' snap to fixed final rectangles, and after that this branch no longer moves them.
                If progress <= 20 Then
                    pos(0).X += 20 : pos(1).X -= 20
                ElseIf progress = 21 Then
                    pos(0) = New System.Drawing.Rectangle(8, 154, 240, 120)
                    pos(1) = New System.Drawing.Rectangle(480, 298, 304, 120)
                End If
                If progress > 10 Then pressSpace2Play = True
            Case game.SAFEZONE
                If progress Mod 7 = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress > 7 Then pressSpace2Play = True
            Case game.AUDIOWORDS
                If progress = 1 Then playSFX("\letters\a.wav")
                If progress = 3 Then playSFX("\letters\u.wav")
                If progress = 5 Then playSFX("\letters\d.wav")
                If progress = 7 Then playSFX("\letters\i.wav")
                If progress = 9 Then playSFX("\letters\o.wav")
                If progress > 7 Then pressSpace2Play = True
            Case game.THEELEMENTZ
                ' The rectangle drifts left 7 px per tick for each progress value below 15.
                If progress < 15 Then pos(0).X -= 7
                If progress > 7 Then pressSpace2Play = True
            Case game.MO3
                If progress = 1 Then playSFX("mo.mp3", 2)
                If progress = 15 Then playSFX("3.wav")
                If progress > 7 Then pressSpace2Play = True
            Case game.ZPOINTER
                If progress = 1 Then playSFX("swoosh.mp3")
                ' Only odd progress values below 15 move the rectangles: 1, 3, ..., 13, which is
                ' seven steps. Each rectangle travels 7 × 45 = 315 px, in opposite directions.
                If progress < 15 AndAlso progress Mod 2 = 1 Then
                    pos(0).X += 45 : pos(1).X -= 45
                End If
                If progress > 10 Then pressSpace2Play = True
            Case game.BLOBCHUNK
                If progress > 10 Then pressSpace2Play = True
                If progress = 2 Then playSFX("goo.wav")
                If progress = 7 Then playSFX("plus.mp3")
                If progress = 12 Then playSFX("claw.mp3")
                If progress = 17 Then playSFX("\letters\s.wav")
                If progress = 22 Then playSFX("skill.wav")
            Case game.SLIME
                ' Falls by the current velocity, then adds the acceleration, so the drop speeds up
                ' each tick. Only the position is clamped at Y = 400; the velocity keeps growing.
                pos(0).Offset(0, posVelY(0)) : posVelY(0) += posAccel(0)
                If pos(0).Y > 400 Then pos(0).Y = 400
                If progress = 5 Then playSFX("goo.wav")
                If progress >= 7 Then pressSpace2Play = True
            Case game.SQUAREZIA
                If progress > 7 Then pressSpace2Play = True
            Case game.COLD2
                ' In VB a single-line If covers every statement after Then, so both rectangles
                ' move together. +35 at Mod 1 and −35 at Mod 3 make them bob back to the start
                ' every four ticks.
                If progress Mod 4 = 1 Then pos(0).Y += 35 : pos(1).Y += 35
                If progress Mod 4 = 3 Then pos(0).Y -= 35 : pos(1).Y -= 35
                If progress > 7 Then pressSpace2Play = True
            Case game.SLOTS
                If progress Mod 5 = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress > 12 Then pressSpace2Play = True
            Case game.WHEREITSAT
                ' Counts stuff(0) up by 3 per tick and stops at the first value of 96 or more.
                ' Starting from 0, it ends exactly at 96 after 32 ticks.
                If stuff(0) < 96 Then stuff(0) += 3
                If (progress Mod 5) = 0 Then
                    For I = 1 To 5
                        pos(I).X = randGen(0, 700)
                        pos(I).Y = randGen(0, 500)
                    Next
                End If
                ' Inflate(7, 3) moves X left 7 and Y up 3 while growing the size by 14 × 6. The +3
                ' offsets then leave a net change of X −4, Y 0, width +14 and height +6 per tick,
                ' so the box grows mostly to the right.
                If progress < 30 Then pos(0).Inflate(7, 3) : pos(0).X += 3 : pos(0).Y += 3
                If progress > 12 Then pressSpace2Play = True
            Case game.BRAINMASHER
                If progress > 7 Then pressSpace2Play = True
                If progress = 2 Then playSFX("\letters\a.wav")
                If progress = 7 Then playSFX("mash.wav")
                If progress = 11 Then playSFX("\letters\r.wav")
            Case game.BURN3ZINES
                If progress > 10 Then pressSpace2Play = True
                If progress = 2 Then playSFX("burn.mp3")
                If progress = 10 Then playSFX("3.wav")
                If progress = 18 Then playSFX("\letters\z.wav")
            Case game.BROKENVISAGE
                If (progress Mod 10) = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress > 7 Then pressSpace2Play = True
            Case game.SCISSORS61
                ' Every seventh tick, replaces the five rectangles with new random ones. This
                ' replaces, rather than moves, whatever they held before.
                If (progress Mod 7) = 0 Then
                    For I = 0 To 4
                        pos(I) = New System.Drawing.Rectangle(randGen(0, 700), randGen(0, 400), randGen(40, 100), randGen(40, 200))
                    Next
                End If
                If progress = 7 Then playSFX("6.wav")
                If progress = 10 Then playSFX("\letters\T.wav")
                If progress = 14 Then playSFX("1.wav")
                If progress >= 7 Then pressSpace2Play = True
            Case game.MEMORYZONE
                ' Progress 6–12 gives seven ticks, moving pos(0) by a total of (350, 280).
                ' Progress 13–19 then moves pos(1) by (−350, 280), so the two movements run one
                ' after the other.
                If progress >= 6 AndAlso progress <= 12 Then pos(0).Offset(50, 40)
                If progress >= 13 AndAlso progress <= 19 Then pos(1).Offset(-50, 40)
                If progress = 18 Then playSFX("DZ.mp3")
                If progress >= 10 Then pressSpace2Play = True
            Case game.NUKELELE
                ' Progress 5 through 20 is sixteen ticks, so pos(1) moves 320 px to the right in
                ' total.
                If progress >= 5 AndAlso progress <= 20 Then pos(1).X += 20
                If progress = 15 Then playSFX("fire.mp3")
                If progress >= 10 Then pressSpace2Play = True
            Case game.THEPEN15CLUB
                If (progress Mod 4) = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress = 8 Then playSFX("tap.wav")
                If progress = 15 Then playSFX("tap.wav")
                If progress >= 7 Then pressSpace2Play = True
            Case game.ZWORDS
                If progress = 2 Then playSFX("swoosh.mp3")
                ' Both rectangles slide 20 px per tick in opposite directions while progress is 15
                ' or less.
                If progress <= 15 Then
                    pos(0).X += 20 : pos(1).X -= 20
                End If
                If progress >= 7 Then pressSpace2Play = True
            Case game.MI1
                If progress >= 7 Then pressSpace2Play = True
                If progress = 1 Then playSFX("\letters\m.wav")
                If progress = 3 Then playSFX("\letters\i.wav")
                If progress = 5 Then playSFX("1.wav")
                If progress = 8 Then playSFX("\letters\r.wav")
                If progress = 11 Then playSFX("\letters\m.wav")
                If progress = 13 Then playSFX("\letters\i.wav")
                If progress = 15 Then playSFX("6.wav")
            Case game.VECTOR
                ' Moves up by the velocity, then adds the acceleration. Flooring the velocity at 0
                ' means a negative acceleration slows the rectangle to a stop instead of reversing
                ' it.
                pos(0).Offset(0, -posVelY(0)) : posVelY(0) += posAccel(0)
                If posVelY(0) < 0 Then posVelY(0) = 0
                If progress = 12 Then playSFX("ball.wav")
                If progress >= 7 Then pressSpace2Play = True
            Case game.THEMINEZ
                If progress = 10 Then playSFX("blox1.wav")
                ' Through progress 15 the three rectangles spread apart as they drop: one goes
                ' down-right, one straight down and one down-left.
                If progress <= 15 Then
                    pos(0).Offset(25, 30)
                    pos(1).Offset(0, 35)
                    pos(2).Offset(-20, 30)
                End If
                If progress >= 10 Then pressSpace2Play = True
            Case game.RPS7
                If progress = 2 Then playSFX("letters\r.wav")
                If progress = 7 Then playSFX("letters\p.wav")
                If progress = 12 Then playSFX("letters\s.wav")
                If progress = 19 Then playSFX("7.wav")
                If progress > 12 Then pressSpace2Play = True
            Case game.MO2
                If progress = 1 Then playSFX("mo.mp3", 2)
                If progress = 15 Then playSFX("2.wav")
                If progress > 7 Then pressSpace2Play = True
            Case game.FINALFORTUNE, game.SOUPEY
                If progress > 7 Then pressSpace2Play = True
            Case game.MASH2EGGS
                If progress Mod 10 = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress > 12 Then pressSpace2Play = True
                If progress = 3 Then playSFX("mash.wav")
                If progress = 13 Then playSFX("2.wav")
                If progress = 23 Then playSFX("\letters\x.wav")
            Case game.FALLINGBLOX
                ' Darkens the overlay in five steps every three ticks. Alpha rises 100, 130, 160,
                ' 190, 255 while the grey falls to black, ending fully opaque at 15, the same tick
                ' the tap sound plays.
                If progress = 3 Then someColorArray(0) = Color.FromArgb(100, 75, 75, 75)
                If progress = 6 Then someColorArray(0) = Color.FromArgb(130, 50, 50, 50)
                If progress = 9 Then someColorArray(0) = Color.FromArgb(160, 35, 35, 35)
                If progress = 12 Then someColorArray(0) = Color.FromArgb(190, 25, 25, 25)
                If progress = 15 Then someColorArray(0) = Color.FromArgb(255, 0, 0, 0)
                If progress > 10 Then pressSpace2Play = True
                If progress = 15 Then playSFX("tap.wav")
            Case game.PRESSZBUTTON
                If progress = 1 Then playSFX("swoosh.mp3")
                If progress < 15 AndAlso progress Mod 2 = 1 Then
                    pos(0).X += 45 : pos(1).X -= 45
                End If
                If progress > 10 Then pressSpace2Play = True
            Case game.MATCH22
                If progress >= 7 Then pressSpace2Play = True
                If progress = 7 Then playSFX("2.wav")
                If progress = 10 Then playSFX("\letters\T.wav")
                If progress = 14 Then playSFX("2.wav")
            Case game.Q3
                ' Below progress 10 the rectangle moves 15 px left and 2 px up per tick. The
                ' prompt and the ball sound both begin at 10, where the movement stops.
                If progress < 10 Then
                    pos(0).X -= 15 : pos(0).Y -= 2
                End If
                If progress >= 10 Then pressSpace2Play = True
                If progress = 10 Then playSFX("ball.wav")
            Case game.P4
                If progress < 7 Then pos(0).X -= 10
                If progress >= 7 Then pressSpace2Play = True
                If progress = 7 Then playSFX("\letters\P.wav")
                If progress = 10 Then playSFX("4.wav")
            Case game.RITECOLOR
                If progress Mod 10 = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress Mod 7 = 0 Then
                    ' Every seventh tick, rebuilds indices 0 to 50 of stuff, someColorArray and
                    ' pos, which is 51 entries each. All three arrays must hold at least that
                    ' many. The rectangle positions are drawn against the current client size, and
                    ' the sizes are at least 1.
                    For I = 0 To 50
                        stuff(I) = randGen(0, 1)
                        someColorArray(I) = Color.FromArgb(r.Next(8) * 32, r.Next(255), r.Next(255), r.Next(255))
                        pos(I) = New System.Drawing.Rectangle(r.Next(ClientRectangle.Width), r.Next(ClientRectangle.Height), 1 + r.Next(200), 1 + r.Next(200))
                    Next
                End If
                If progress >= 12 Then pressSpace2Play = True
            Case game.INKEYS
                If progress Mod 5 = 0 Then someColor1 = Color.FromArgb(255, r.Next(255), r.Next(255), r.Next(255))
                ' stuff(0) steps 10 per tick and stays within 0 to 359.
                stuff(0) = (stuff(0) + 10) Mod 360
                If progress >= 7 Then pressSpace2Play = True
            Case game.NUMBERCRAZE
                If progress Mod 10 = 0 Then someColor1 = Color.FromArgb(255, r.Next(255), r.Next(255), r.Next(255))
                ' Every seventh tick, stuff(0) takes a new value from randGen(0, 99).
                If progress Mod 7 = 0 Then stuff(0) = randGen(0, 99)
                If progress >= 7 Then pressSpace2Play = True
            Case game.UNSCRAMBLE
                If progress Mod 10 = 0 Then someColor1 = Color.FromArgb(255, r.Next(255), r.Next(255), r.Next(255))
                If progress > 10 Then pressSpace2Play = True
            Case game.ABCMANIA, game.ZPICTURE
                If progress Mod 5 = 0 Then
                    ' Stores character codes, not characters, taking the bounds from AscW of A and
                    ' Z. All three values are rerolled together every fifth tick.
                    stuff(0) = randGen(AscW("A"c), AscW("Z"c))
                    stuff(1) = randGen(AscW("A"c), AscW("Z"c))
                    stuff(2) = randGen(AscW("A"c), AscW("Z"c))
                End If
                If progress > 15 Then pressSpace2Play = True
            Case game.PENCILGAME
                ' Moves four rectangles, pos(0) to pos(3), down 20 px per tick while progress is
                ' below 20.
                If progress < 20 Then
                    For I = 0 To 3
                        pos(I).Y += 20
                    Next
                End If
                ' Both angles turn 15 degrees per tick and wrap at 360, so a full turn takes 24
                ' ticks.
                stuff(0) = (stuff(0) + 15) Mod 360
                stuff(1) = (stuff(1) + 15) Mod 360
                If progress > 12 Then pressSpace2Play = True
            Case game.QUICKQUIZ
                If stuff(0) < 96 Then stuff(0) += 3
                ' Both move 20 px per tick. pos(1) wraps within 0 to 599. pos(2) rises and
                ' restarts at 600 once its bottom passes the top.
                pos(1).Y = (pos(1).Y + 20) Mod 600
                pos(2).Y -= 20
                If pos(2).Bottom < 0 Then pos(2).Y = 600
                ' Inflate(5, 5) moves the origin by −5, −5 and then the offsets add 4 and 2. The
                ' net change is X −1, Y −3 and size +10 × 10 per tick for the first 30 ticks.
                If progress < 30 Then pos(0).Inflate(5, 5) : pos(0).X += 4 : pos(0).Y += 2
                If progress > 12 Then pressSpace2Play = True
            Case game.IN2IT
                If progress Mod 10 = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress > 7 Then pressSpace2Play = True
            Case game.SIDE2SIDE
                If progress Mod 10 = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress > 12 Then pressSpace2Play = True
                If progress = 3 Then playSFX("but.wav")
                If progress = 13 Then playSFX("2.wav")
                If progress = 23 Then playSFX("face.wav")
            Case game.THE316GAME
                ' Climbs by a random step between 5 and 15 per tick. The second test clamps any
                ' overshoot, so stuff(0) settles at exactly 316. For example, 310 + 12 = 322
                ' becomes 316.
                If (stuff(0) < 316) Then stuff(0) += randGen(5, 15)
                If (stuff(0) > 316) Then stuff(0) = 316
                If progress > 15 Then pressSpace2Play = True
            Case game.ITSGOING2BREAK
                If progress Mod 10 = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress > 12 Then pressSpace2Play = True
                If progress = 5 Then playSFX("tap.wav")
                If progress = 10 Then playSFX("pop.mp3")
                If progress = 15 Then playSFX("claw.mp3")
                If progress = 20 Then playSFX("death1.wav")
            Case game.DICEGAME
                ' Every fifth tick, rerolls three values between 1 and 6.
                If progress Mod 5 = 0 Then
                    stuff(0) = randGen(1, 6)
                    stuff(1) = randGen(1, 6)
                    stuff(2) = randGen(1, 6)
                End If
                If progress <= 20 Then
                    ' While progress is 20 or less, the two rectangles move 10 px per tick in
                    ' opposite directions.
                    pos(0).X += 10 : pos(1).X -= 10
                End If
                If progress > 12 Then pressSpace2Play = True
            Case game.XL2
                If progress Mod 10 = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                If progress = 2 Then playSFX("2XL.wav")
                If progress > 5 Then pressSpace2Play = True
            Case game.EIEIO
                If progress = 3 Then playSFX("letters\e.wav")
                If progress = 8 Then playSFX("letters\i.wav")
                If progress = 13 Then playSFX("letters\e.wav")
                If progress = 18 Then playSFX("letters\i.wav")
                If progress = 23 Then playSFX("letters\o.wav")
                ' Each of pos(5) to pos(9) starts growing five ticks after the previous one,
                ' matching the letter sounds at 3, 8, 13, 18 and 23. Inflate(8, 8) adds 16 to the
                ' width, so a width that started at 0 stops at 128 after eight ticks.
                If progress > 2 AndAlso pos(5).Width < 128 Then pos(5).Inflate(8, 8)
                If progress > 7 AndAlso pos(6).Width < 128 Then pos(6).Inflate(8, 8)
                If progress > 12 AndAlso pos(7).Width < 128 Then pos(7).Inflate(8, 8)
                If progress > 17 AndAlso pos(8).Width < 128 Then pos(8).Inflate(8, 8)
                If progress > 22 AndAlso pos(9).Width < 128 Then pos(9).Inflate(8, 8)
                If progress > 15 Then pressSpace2Play = True
            Case game.LETTER1
                If progress Mod 3 = 0 AndAlso progress <= 24 Then
                    ' Marks one random unmarked slot every third tick, for progress values that
                    ' are multiples of 3 up to 24. The Do loop only exits when it finds a slot
                    ' still at 0, so at least one index below yourString.Length must still be 0.
                    Do : Dim slot As Integer = randGen(0, yourString.Length - 1)
                        If stuff(slot) = 0 Then stuff(slot) = 1 : Exit Do
                    Loop
                End If
                If progress > 15 Then pressSpace2Play = True
            Case game.SIMONSEZ
                ' Grows 13 px on each side per tick, which is 26 px in width and in height, for
                ' progress values below 15.
                If progress < 15 Then pos(0).Inflate(13, 13)
                If progress = 10 Then playSFX("pop.mp3")
                If progress > 10 Then pressSpace2Play = True
            Case game.RPS
                If progress = 5 Then playSFX("letters\r.wav")
                If progress = 15 Then playSFX("letters\p.wav")
                If progress = 25 Then playSFX("letters\s.wav")
                If progress > 15 Then pressSpace2Play = True
            Case game.OWNED
                If progress Mod 10 = 0 Then someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))
                ' pos(1) drops 17 px per tick over progress 6–15, 170 px in total. From progress
                ' 16 on, pos(2) keeps moving diagonally (+25, +15) with no stopping condition in
                ' this branch.
                If progress >= 6 AndAlso progress <= 15 Then
                    pos(1).Y += 17
                End If
                If progress > 15 Then
                    pos(2).X += 25 : pos(2).Y += 15
                End If
                If progress = 15 Then playSFX("pop.mp3")
                If progress > 10 Then pressSpace2Play = True
            Case game.SWATMAN
                If progress = 1 Then playSFX("death1.wav")
                If progress <= 10 Then
                    pos(0).Y += 40
                End If
                If progress > 7 Then pressSpace2Play = True
            Case game.MO1
                If progress = 1 Then playSFX("mo.mp3", 2)
                If progress = 15 Then playSFX("1.wav")
                If progress > 7 Then pressSpace2Play = True
            Case game.PICTOWORDS
                If progress > 7 Then pressSpace2Play = True
            Case game.MZ2K5
                ' Every second tick, picks a light opaque colour, since each component is drawn
                ' from 170 to 255.
                If progress Mod 2 = 0 Then someColor1 = Color.FromArgb(255, randGen(170, 255), randGen(170, 255), randGen(170, 255))
                If progress <= 10 Then
                    pos(0).Y += 15
                End If
                ' After progress 10, stuff(1) counts up by one per tick until it equals
                ' correctString.Length. This branch never sets pressSpace2Play, so the pulse code
                ' after the switch runs for it only when that flag is already true.
                If progress > 10 AndAlso stuff(1) < correctString.Length Then stuff(1) += 1
            ' Any game without its own branch enables the prompt on the first call.
            Case Else : pressSpace2Play = True
        End Select
        ' This method only ever sets pressSpace2Play and never clears it, so once a game reaches
        ' its threshold the prompt keeps pulsing on every later call.
        If pressSpace2Play Then
            pressRect.Inflate(-2, -1)
            ' Inflate(-2, -1) takes 4 off the width and 2 off the height each tick. From 192x64
            ' the height reaches 48 after eight ticks and is then reset, so the prompt pulses on
            ' an eight-tick cycle.
            If pressRect.Height <= 48 Then pressRect.Height = 64 : pressRect.Width = 192 : pressRect.X = 300 : pressRect.Y = 488
            ' A single-line If includes everything after Then, so both replacements depend on
            ' pos(5).Height < 96. Each tick both boxes shrink by 4 in each dimension. From 128 the
            ' height goes 124, ..., 96, then 92 on the ninth tick, which triggers the reset of
            ' both to 128 × 128.
            If gameClicked = game.MZ2K5 Then pos(5).Inflate(-2, -2) : pos(6).Inflate(-2, -2) : If pos(5).Height < 96 Then pos(5) = New System.Drawing.Rectangle(224, 416, 128, 128) : pos(6) = New System.Drawing.Rectangle(440, 416, 128, 128)
        End If
    End Sub

End Class
