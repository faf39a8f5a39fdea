' Sets up one round of the mini-game chosen in gameClicked: it titles the window, loads the
' background picture and music, fixes the difficulty level currentEchelon, clears shared counters,
' and then runs a Select Case with one branch per game. Every branch writes into the same
' form-wide arrays (pos, posExists, posID, the velocity arrays, stuff, someColorArray, chosen) and
' scalars (required, timeLeft, correctAns, yourAns, numCorrect), so a slot such as stuff(0) or
' pos(101) means something different in each game. Rectangles are laid out for an 800 by 600 area,
' as the random placement bounds show. Branches call initTemplate, LoadMusixData, initLargeQtyBmp
' and getQuery in a game-specific order, mostly after their own values are set. A game with no
' branch goes straight to exitGame.
Imports System.Media, System.IO, System.Text, System.Xml, System.Runtime.Serialization.Formatters.Binary, System.Math
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and reads everything from form fields, chiefly gameClicked, play4fun,
    ''' slider, beat and act. It only overwrites the slots the chosen game uses, so any slot a
    ''' branch does not set keeps whatever an earlier round left in it. The order inside each branch
    ''' matters where a later line reads a value set earlier in that branch, as noted at those
    ''' lines.
    ''' </summary>
    Private Sub GameInit()

        ' Frees slot 2 of HUDBmp at the start of every round. The array entry still refers to the
        ' disposed bitmap afterwards, and nothing later in this method draws from it.
        HUDBmp(2).Dispose()

        ' The caption, the background file and the music are all looked up by the same gameClicked
        ' index, in gameName, BGpict and music1, so those arrays must stay aligned with the game
        ' enumeration.
        Text = "Quixotic Mayhem:  " & gameName(gameClicked)
        ' The picture path is joined to Application.StartupPath, so BGpict holds paths relative to
        ' the program folder; if the file is not there the Bitmap constructor throws before any
        ' game state is set.
        BGBmp = New Bitmap(IO.Path.Combine(Application.StartupPath, BGpict(gameClicked)))
        playMusic(music1(gameClicked))
        ' currentEchelon is the level every branch scales by. In normal play it comes from beat
        ' for this game, in free play from the slider. Most branches handle echelons 0 to 9 in
        ' explicit Select Case tables; a level outside that range matches no row and leaves those
        ' fields as they were.
        If play4fun = False Then
            currentEchelon = beat(gameClicked)
        Else
            currentEchelon = slider.Value
        End If
        ' MZ2K5 is the only game whose normal-play level is replaced: act overrides the beat
        ' value, while free play keeps the slider value. This check has to follow the general
        ' assignment above, or act would be overwritten.
        If gameClicked = game.MZ2K5 Then
            If play4fun = False Then
                currentEchelon = act
            End If
        End If

        ' These per-round fields are reset for every game before any branch runs. Branches rely on
        ' it: MEMORYZONE, for one, uses numCorrect as a running index from 0 while it builds its
        ' grid.
        wonGame = False

        numCorrect = 0
        interm = 0
        youText2DrawTime = 0
        eText2DrawTime = 0
        mDown = False

        GFX.ResetTransform() 'undo any coordinate system transforms

        ' Loop counters and scratch integers shared by all branches; tempInt and tempInteger
        ' usually hold a random width and height drawn just before a rectangle is built from them,
        ' and tempInt also serves as a running slot index in THEMINEZ.
        Dim i As Integer, j As Integer, x As Integer, y As Integer
        Dim tempInt As Integer, tempInteger As Integer
        Dim tempBrush As LinearGradientBrush
        Dim tempGraphics As Graphics


        ' A VB For includes its upper bound, so indexes 0 through MAXITEMS are all cleared and the
        ' array must hold MAXITEMS + 1 entries.
        For i = 0 To MAXITEMS
            itemExists(i) = False
        Next i

        dizzyTime = 0

        ' Template 0 is set up for every game; each branch then adds its own initTemplate numbers,
        ' so template 0 always comes first.
        initTemplate(0)

        ' One Case per game. Several branches repeat the same two boxes, (320, 0, 152, 48) and
        ' (256, 368, 280, 104), which the first branch marks as time left and instructions; the
        ' slot numbers holding them differ between games.
        Select Case gameClicked
            Case game.PHONOREVERSI, game.DEL33T
                initTemplate(1)
                initTemplate(2)
                initTemplate(5)

                ' pos(101) and pos(102) are the shared timer and instruction boxes described at
                ' the Select Case.
                pos(101) = New Rectangle(320, 0, 152, 48) 'time left
                pos(102) = New Rectangle(256, 368, 280, 104) 'instructions

                ' Only X and Y of pos(0) are set here; its Width and Height keep their earlier
                ' values, and this branch uses the point only to place TextBox1.
                pos(0).X = 296 : pos(0).Y = 440 'initial position for typing text
                pos(1) = New Rectangle(0, 72, 800, 352) 'destination box
                pos(2) = New Rectangle(48, 448, 224, 24) 'zeta text


                TextBox1.Location = New Point(pos(0).X, pos(0).Y)
                TextBox1.Text = "Type answer here"

                ' Goal and tuning grow linearly with level: at echelon 3, required = 5 and
                ' stuff(11) = 50 + 24 = 74.
                required = 2 + currentEchelon
                timeLeft = 300
                stuff(11) = 50 + 8 * currentEchelon

                ' LoadMusixData runs before getQuery, so the first question of the round is drawn
                ' after the music data is loaded; the same order is kept in MI1 and THEELEMENTZ.
                LoadMusixData()
                getQuery()

                'nuq/phether
            Case game.NUQULAR
                initTemplate(1)

                initTemplate(2)

                ' Twenty dynamic slots follow the player slot: pos(0) is a 64 by 64 box and the
                ' only one marked live, and slots 1 to maxAtOnce are cleared so nothing from an
                ' earlier game counts as present.
                maxAtOnce = 20
                pos(0) = New Rectangle(0, 0, 64, 64)
                For i = 1 To maxAtOnce : posExists(i) = False : Next i
                posExists(0) = True
                stuff(0) = 0

                ' At echelon 5 the goal is 30 + 40 = 70.
                required = 30 + currentEchelon * 8

                timeLeft = 300
                ' The system cursor is hidden for this game, as it is in CHOPTREE, SCISSORS61 and
                ' SWATMAN; nothing in this method shows it again.
                Cursor.Hide()

                LoadMusixData()


            Case game.WEIGH2GO
                initTemplate(1) : initTemplate(5)

                ' The shared timer and instruction boxes, as in the first branch.
                pos(101) = New Rectangle(320, 0, 152, 48)
                pos(102) = New Rectangle(256, 368, 280, 104)

                ' Four 200 by 600 columns, pos(201) to pos(204), tile the full 800-pixel width
                ' side by side at x = 0, 200, 400 and 600.
                For i = 0 To 3
                    pos(201 + i) = New Rectangle(200 * i, 0, 200, 600)
                Next i

                ' The round is 220 ticks at echelon 0 and 130 at echelon 9.
                timeLeft = 220 - 10 * currentEchelon

                ' The random count rises with echelon and is capped at 100.
                stuff(11) = System.Math.Min(randGen(7 * (currentEchelon + 1), 15 * (currentEchelon + 1)), 100)
                ' maxAtOnce follows the object count, but the loops below run to stuff(11)
                ' inclusive, so stuff(11) + 1 objects are placed in slots 0 to stuff(11).
                maxAtOnce = stuff(11)

                ' Rejection loop: the whole scene is rebuilt until exactly one column is heaviest,
                ' so the round has a single right answer. Every pass redraws sizes, positions and
                ' object IDs.
                Do
                    For i = 0 To 3
                        ' Column totals are cleared at the start of each pass because the weighing
                        ' loop adds into them with +=.
                        stuff(i) = 0
                    Next i

                    For i = 0 To stuff(11)
                        ' Each object gets its own random width and height of 32 to 64, and its
                        ' corner is limited by that size so the box stays inside 800 by 600; a
                        ' 50-wide box gets X from 0 to 750.
                        tempInt = randGen(32, 64) : tempInteger = randGen(32, 64)
                        posExists(i) = True
                        posID(i) = randGen(0, 199)
                        pos(i) = New Rectangle(randGen(0, 800 - tempInt), randGen(0, 600 - tempInteger), tempInt, tempInteger)
                    Next i

                    For i = 0 To 3
                        For j = 0 To stuff(11)
                            ' An object is weighed in every column its rectangle touches, so a box
                            ' straddling x = 200 adds its full objWeight to both columns 0 and 1.
                            If pos(201 + i).IntersectsWith(pos(j)) Then stuff(i) += objWeight(posID(j))
                        Next j
                    Next i

                    correctAns = 0
                    ' correctAns is the index of the largest total, and the strict > keeps the
                    ' lower index on a tie. With totals 12, 40, 40, 7 correctAns becomes 1,
                    ' stuff(1) equals stuff(2), and the Loop While sends the scene back to be
                    ' rebuilt; with 12, 40, 35, 7 it stops with correctAns = 1.
                    For i = 1 To 3
                        If CBool(stuff(i) > stuff(correctAns)) Then correctAns = i
                    Next i
                Loop While CBool(stuff(correctAns) = stuff((correctAns + 1) Mod 4)) OrElse CBool(stuff(correctAns) = stuff((correctAns + 2) Mod 4)) OrElse CBool(stuff(correctAns) = stuff((correctAns + 3) Mod 4))

                ' The large-quantity bitmap is built only after the loop has settled on a final
                ' layout.
                initLargeQtyBmp()

            Case game.SPACE3
                initTemplate(2)
                maxAtOnce = 20
                ' pos(0) is the timer box in this game; its existence flag is set by hand below.
                pos(0) = New Rectangle(0, 552, 112, 24) 'time
                pos(1) = New Rectangle(360, 40, 32, 32)
                ' Only slots 2 to maxAtOnce are cleared; slots 0 and 1 are then marked live
                ' explicitly.
                For i = 2 To maxAtOnce : posExists(i) = False : Next i

                posExists(0) = True
                posExists(1) = True
                posID(1) = randGen(0, 199)
                ' Slot 1 starts moving up and left at equal speed, 16 plus 4 per level on each
                ' axis: at echelon 2 both velocities are -24.
                posVelX(1) = -(16 + 4 * currentEchelon)
                posVelY(1) = -(16 + 4 * currentEchelon)
                yourAns = 2

                ' The goal rises 1500 per level from 1000, reaching 14500 at echelon 9.
                required = 1000 + currentEchelon * 1500

            Case game.EXTENDO

                initTemplate(3) : initTemplate(5)

                ' On a ColorMatrix the diagonal entries scale red, green, blue and alpha in that
                ' order, so Matrix11 = 2 doubles green while the others stay at 1. All four
                ' entries are set before the matrix is handed to ia.
                cm.Matrix00 = 1
                cm.Matrix11 = 2
                cm.Matrix22 = 1
                cm.Matrix33 = 1
                ia.SetColorMatrix(cm)

                maxAtOnce = 20
                pos(0) = New Rectangle(0, 494, 106, 106)
                ' The moving square shrinks by 2 pixels per level: 32 at echelon 0, 14 at echelon
                ' 9.
                pos(1) = New Rectangle(360, 40, 32 - currentEchelon * 2, 32 - currentEchelon * 2)
                For i = 2 To maxAtOnce : posExists(i) = False : Next i

                posExists(0) = True
                posExists(1) = True
                posID(1) = randGen(0, 199)
                ' Horizontal speed starts at 1 and vertical at 0, so at echelon 0 slot 1 moves
                ' only sideways; at echelon 4 its velocities are 9 across and 8 down.
                posVelX(1) = 1 + 2 * currentEchelon
                posVelY(1) = 2 * currentEchelon
                ' yourAns starts at 70 and loses 2 per level, 52 at echelon 9, while the goal
                ' rises 500 per level from 3000.
                yourAns = 70 - currentEchelon * 2

                required = 3000 + currentEchelon * 500

            Case game.MI1
                initTemplate(1) : initTemplate(2) : initTemplate(5)

                ' The shared timer and instruction boxes, as in the first branch.
                pos(101) = New Rectangle(320, 0, 152, 48)
                pos(102) = New Rectangle(256, 368, 280, 104)

                ' Only X and Y of pos(1) are set; the point places ComboBox1 below.
                pos(1).X = 328 : pos(1).Y = 440
                pos(0) = New Rectangle(72, 72, 632, 352)

                ' stuff(0) is 10 plus 10 per level, but is clamped to MAXHELLO further down, after
                ' LoadMusixData and before getQuery reads game state.
                stuff(0) = 10 + 10 * currentEchelon

                ' Integer division \ rounds down, so required runs 2, 3, 3, 4, 4, 5, 5, 6, 6, 7
                ' over echelons 0 to 9.
                required = 2 + (currentEchelon + 1) \ 2
                timeLeft = 250 - currentEchelon * 10
                ComboBox1.Location = New Point(pos(1).X, pos(1).Y)

                LoadMusixData()
                If stuff(0) > MAXHELLO Then stuff(0) = MAXHELLO
                getQuery()

            Case game.CHOPTREE
                ' pos(0), pos(1) and pos(2) are the tree, hand and blade boxes per their comments;
                ' this branch calls only template 5.
                initTemplate(5)
                pos(1) = New Rectangle(352, 136, 88, 432) 'hand
                pos(2) = New Rectangle(236, 0, 320, 176) 'blade
                pos(0) = New Rectangle(0, 0, 64, 64) 'tree
                stuff(0) = 0
                required = 10 + 2 * currentEchelon
                timeLeft = 300 - 20 * currentEchelon
                ' stuff(1) drops 5 per level from 72 (27 at echelon 9) and stuff(2) drops 4 per
                ' level from 96 (60 at echelon 9).
                stuff(1) = 72 - currentEchelon * 5
                stuff(2) = 96 - currentEchelon * 4
                ' stuff(3) is the cursor's screen X made relative to the form's outer left edge,
                ' which includes the window border, and stuff(4) starts equal to it, so both begin
                ' at the mouse position at the moment the round is set up.
                stuff(3) = Cursor.Position.X - Me.Left
                stuff(4) = stuff(3)
                Cursor.Hide()
                getQuery()

            Case game.DISHOUT
                initTemplate(1) : initTemplate(5)
                ' Same diagonal ColorMatrix rule as in EXTENDO, but here Matrix00 = 2 doubles red
                ' while green, blue and alpha stay at 1.
                cm.Matrix33 = 1
                cm.Matrix00 = 2
                cm.Matrix11 = 1
                cm.Matrix22 = 1
                ia.SetColorMatrix(cm)
                maxAtOnce = 20
                ' The round is 400 ticks at echelon 0 and 310 at echelon 9.
                timeLeft = 400 - 10 * currentEchelon

                pos(0) = New Rectangle(302, 136, 188, 300) 'player
                pos(101) = New Rectangle(312, 48, 48, 32)
                pos(102) = New Rectangle(340, 38, 200, 32) 'HUD
                ' Only the size of pos(104) is set; its X and Y keep their earlier values.
                pos(104).Width = 112 : pos(104).Height = 24

                ' Dynamic slots 1 to 20 are cleared and their IDs zeroed, leaving slot 0 for the
                ' player box set above.
                For i = 1 To maxAtOnce
                    posExists(i) = False
                    posID(i) = 0
                Next i


                required = 100 + currentEchelon * 20
                ' numCorrect starts equal to required, 100 plus 20 per level, instead of the 0 set
                ' at the top of the method.
                numCorrect = required
                stuff(6) = 0

                ' Player drift by level: none at 0, horizontal only at 1 and 2, diagonal (2, 2) at
                ' 3, and from 4 upward 2 per level on both axes, so the speed jumps from 2 to 8
                ' between echelons 3 and 4.
                Select Case currentEchelon
                    Case 0
                        posVelX(0) = 0
                        posVelY(0) = 0
                    Case 1
                        posVelX(0) = 1
                        posVelY(0) = 0
                    Case 2
                        posVelX(0) = 3
                        posVelY(0) = 0
                    Case 3
                        posVelX(0) = 2
                        posVelY(0) = 2
                    Case Else
                        posVelX(0) = currentEchelon * 2
                        posVelY(0) = currentEchelon * 2
                End Select

                ' stuff(0) counts down from 10 by level but never below 3: echelon 8 gives 10 - 8
                ' = 2, raised to 3. stuff(1) starts with the same value and stuff(2) starts at -1.
                stuff(0) = System.Math.Max(10 - currentEchelon, 3)
                stuff(1) = stuff(0)
                stuff(2) = -1

                posExists(0) = True

                mDown = False


            Case game.SAFEZONE

                initTemplate(2) : initTemplate(4)

                ' A full-height strip 48 wide starts at a random X from 500 to 800, on the right
                ' side of the screen.
                pos(0) = New Rectangle(randGen(500, 800), 0, 48, 600) 'new blaster
                ' correctAns is the level plus 2, and yourAns starts at 0.
                correctAns = currentEchelon + 2
                yourAns = 0
                required = 1000 + currentEchelon * 300

                ' Horizontal speed rises 3 per level from 8, 35 at echelon 9.
                posVelX(0) = 8 + currentEchelon * 3

                'audio words
            Case game.AUDIOWORDS
                initTemplate(1) : initTemplate(2) : initTemplate(5)
                ' The shared timer and instruction boxes, as in the first branch; pos(0) holds the
                ' picture and pos(1) the answer point.
                pos(101) = New Rectangle(320, 0, 152, 48)
                pos(102) = New Rectangle(256, 368, 280, 104)
                pos(0) = New Rectangle(224, 88, 344, 184) 'pict
                pos(1).X = 264 : pos(1).Y = 296

                ' Per-level table for required, stuff(2), stuff(4) and timeLeft; stuff(4) = 999 at
                ' echelon 9 stands far above the 3 to 12 used by the other levels.
                Select Case currentEchelon
                    Case 0
                        required = 3
                        stuff(2) = 3
                        stuff(4) = 3
                        timeLeft = 250
                    Case 1
                        required = 4
                        stuff(2) = 3
                        stuff(4) = 4
                        timeLeft = 270
                    Case 2
                        required = 4
                        stuff(2) = 4
                        stuff(4) = 5
                        timeLeft = 250
                    Case 3
                        required = 5
                        stuff(2) = 4
                        stuff(4) = 6
                        timeLeft = 300
                    Case 4
                        required = 6
                        stuff(2) = 5
                        stuff(4) = 6
                        timeLeft = 300
                    Case 5
                        required = 6
                        stuff(2) = 6
                        stuff(4) = 8
                        timeLeft = 270
                    Case 6
                        required = 7
                        stuff(2) = 7
                        stuff(4) = 9
                        timeLeft = 250
                    Case 7
                        required = 8
                        stuff(2) = 8
                        stuff(4) = 10
                        timeLeft = 250
                    Case 8
                        required = 9
                        stuff(2) = 8
                        stuff(4) = 12
                        timeLeft = 250
                    Case 9
                        required = 10
                        stuff(2) = 9
                        stuff(4) = 999
                        timeLeft = 230
                End Select

                ' stuff(0) = Max(5 - (level + 1) \ 2, 1): 5 at echelon 0, 4 at 1 and 2, 3 at 3 and
                ' 4, 2 at 5 and 6, and 1 from echelon 7, where the subtraction gives 1 or 0 and
                ' the floor holds it at 1. stuff(1) starts equal to it.
                stuff(0) = System.Math.Max(5 - (currentEchelon + 1) \ 2, 1)
                stuff(1) = stuff(0)
                stuff(3) = 0

                ' TextBox1 is moved to the point stored in pos(1) and given its prompt text before
                ' the first question is drawn.
                TextBox1.Location = New Point(pos(1).X, pos(1).Y)
                TextBox1.Text = "Type answer here"
                getQuery()

                'the element z
            Case game.THEELEMENTZ
                initTemplate(1) : initTemplate(5)

                pos(101) = New Rectangle(320, 0, 152, 48)
                pos(102) = New Rectangle(256, 368, 280, 104)
                ' Only X and Y of pos(0) are set; the point places TextBox1 below.
                pos(0).X = 296 : pos(0).Y = 440
                pos(1) = New Rectangle(72, 72, 632, 352)
                pos(2) = New Rectangle(48, 448, 224, 24) 'zeta

                TextBox1.Location = New Point(pos(0).X, pos(0).Y)
                TextBox1.Text = "Type answer here"

                stuff(0) = 0 'number of strings currently in pointer
                ' Per-level table for required, stuff(1) and timeLeft. The time is not monotonic:
                ' it goes 200, 250, 250, 350, 250, 350, 330, 400, 450, 400.
                Select Case currentEchelon
                    Case 0
                        required = 2 : stuff(1) = 0
                        timeLeft = 200

                    Case 1
                        required = 2 : stuff(1) = 1
                        timeLeft = 250
                    Case 2
                        required = 3 : stuff(1) = 1
                        timeLeft = 250
                    Case 3
                        required = 2 : stuff(1) = 2
                        timeLeft = 350
                    Case 4
                        required = 3 : stuff(1) = 2
                        timeLeft = 250

                    Case 5
                        required = 5 : stuff(1) = 3
                        timeLeft = 350
                    Case 6
                        required = 6 : stuff(1) = 3
                        timeLeft = 330
                    Case 7
                        required = 8 : stuff(1) = 4
                        timeLeft = 400
                    Case 8
                        required = 9 : stuff(1) = 5
                        timeLeft = 450
                    Case 9
                        required = 9 : stuff(1) = 6
                        timeLeft = 400
                End Select
                LoadMusixData()
                getQuery()

            Case game.MO3

                initTemplate(1) : initTemplate(5)
                maxAtOnce = 30
                ' All 31 slots, 0 to maxAtOnce inclusive, get a 52 by 72 rectangle at the origin
                ' and are marked absent; slot 0 is then moved to (370, 250) and made live.
                For i = 0 To maxAtOnce : pos(i) = New Rectangle(0, 0, 52, 72) : posExists(i) = False : Next i
                required = 2 + currentEchelon
                timeLeft = 300
                ' stuff(0) rises 12 per level from 50, 158 at echelon 9.
                stuff(0) = 50 + 12 * currentEchelon
                posExists(0) = True
                pos(0).X = 370 : pos(0).Y = 250
                posID(0) = randGen(1, 13) 'M-50

            Case game.BLOBCHUNK
                initTemplate(1)
                pos(102) = New Rectangle(16, 88, 360, 168) 'buy me
                pos(101) = New Rectangle(168, 336, 64, 64) 'blob thing
                pos(103) = New Rectangle(432, 56, 380, 208)

                ' Only X and Y of pos(0) are set; the point places TextBox1 below.
                pos(0).X = 296 : pos(0).Y = 424 'answer box

                ' numCorrect is drawn from a level band: 2 to 3 at echelon 0, 3 to 4 at 1, level +
                ' 4 to level + 8 for 2 to 5 (6 to 10 at echelon 2), and level + 5 to level + 12
                ' above that (11 to 18 at echelon 6).
                Select Case currentEchelon
                    Case 0
                        numCorrect = randGen(2, 3)
                    Case 1
                        numCorrect = randGen(3, 4)
                    Case 2, 3, 4, 5
                        numCorrect = randGen(currentEchelon + 4, currentEchelon + 8)
                    Case Else
                        numCorrect = randGen(currentEchelon + 5, currentEchelon + 12)
                End Select

                required = 30 + currentEchelon * 3
                ' Rejection loop: object IDs are drawn until one weighs inside a band that rises
                ' with level, 100 + 50 per level to 200 + 100 per level; at echelon 2 that is 200
                ' to 400.
                Do
                    posID(1) = randGen(0, 199) 'something good
                Loop While objWeight(posID(1)) < 100 + 50 * currentEchelon OrElse objWeight(posID(1)) > 200 + 100 * currentEchelon
                ' numCorrect square tiles of 32 to 84 pixels are scattered in the lower-right
                ' area, X from 432 and Y from 304, each limited by its own size so it stays on
                ' screen.
                For i = 1 To numCorrect
                    tempInt = randGen(32, 84)
                    pos(i) = New Rectangle(randGen(432, 800 - tempInt), randGen(304, 600 - tempInt), tempInt, tempInt)
                Next i

                ' A second item is drawn until it weighs less than half the first: the test 2 *
                ' weight >= first-item weight sends the draw round again.
                Do
                    posID(101) = randGen(0, 199)
                Loop While 2 * objWeight(posID(101)) >= objWeight(posID(1))
                ' Because the second item weighs under half the first, their ratio is above 2 and
                ' correctAns exceeds 2 * numCorrect. Example: weights 300 and 100 with numCorrect
                ' = 6 give correctAns = 1800 / 100 = 18 and stuff(0) = 6 * 300 * 10 = 18000. The /
                ' is floating-point division.
                stuff(0) = numCorrect * objWeight(posID(1)) * 10
                correctAns = objWeight(posID(1)) * numCorrect / objWeight(posID(101)) 'how many blobs does one BMW cost...?
                timeLeft = 300 - 10 * currentEchelon
                initLargeQtyBmp()

                TextBox1.Location = New Point(pos(0).X, pos(0).Y)
                ' The text ends as "000"; the first assignment is replaced at once.
                TextBox1.Text = "00" : TextBox1.Text = "000"
                ' The box is shown, its text selected, enabled and focused, so typing replaces the
                ' "000" straight away.
                TextBox1.Show() : TextBox1.SelectAll() : TextBox1.Enabled = True : TextBox1.Focus()

            Case game.SLIME
                initTemplate(5)
                maxAtOnce = 20
                pos(0) = New Rectangle(368, 0, 56, 32) 'hunk of green chunk
                ' stuff(0) = Max(8 - level \ 2, 4): 8 at echelons 0 and 1, then one less every two
                ' levels, reaching the floor of 4 at echelons 8 and 9.
                stuff(0) = System.Math.Max(8 - currentEchelon \ 2, 4)
                stuff(1) = 4 + 2 * currentEchelon

                posExists(0) = True
                posExists(101) = True

                For i = 1 To maxAtOnce : posExists(i) = False : Next i
                posVelX(0) = 0 : posVelY(0) = 0 : posAccelY(0) = 0

                ' required also sets the height of pos(101), whose top is 600 - required so its
                ' bottom sits on the screen edge: 112 tall at echelon 0, 22 at echelon 9.
                required = 112 - currentEchelon * 10
                pos(101) = New Rectangle(340, 600 - required, 112, required)

                ' Movement flags are cleared so no key state from an earlier round carries over.
                GoDown = False
                GoUp = False


            Case game.SQUAREZIA
                initTemplate(1) : initTemplate(2)
                ' Only X and Y of pos(0) are set.
                pos(0).X = 0 : pos(0).Y = 0

                ' stuff(1) is the number of obstacle rectangles this level writes from pos(101)
                ' onward, and it must match the rows in the case; echelon 0 has none. stuff(3) and
                ' stuff(4) are per-level values. Cases 7 and 6 appear out of order, which Select
                ' Case allows since each matches one value.
                Select Case currentEchelon
                    Case 0 'classic
                        stuff(1) = 0 : stuff(3) = 64 : stuff(4) = 208
                    Case 1
                        stuff(1) = 2 : stuff(3) = 56 : stuff(4) = 164
                        pos(101) = New Rectangle(320, 126, 32, 320)
                        pos(102) = New Rectangle(188, 270, 416, 32)
                        'real differences:
                    Case 2
                        stuff(1) = 2 : stuff(3) = 56 : stuff(4) = 132
                        pos(101) = New Rectangle(600, 128, 32, 320)
                        pos(102) = New Rectangle(120, 296, 416, 32)
                    Case 3
                        stuff(1) = 3 : stuff(3) = 64 : stuff(4) = 128
                        pos(101) = New Rectangle(600, 128, 32, 320)
                        pos(102) = New Rectangle(72, 416, 416, 32)
                        pos(103) = New Rectangle(80, 128, 416, 32)
                    Case 4
                        stuff(1) = 4 : stuff(3) = 72 : stuff(4) = 160
                        pos(101) = New Rectangle(176, 112, 32, 320)
                        pos(102) = New Rectangle(560, 112, 32, 320)
                        pos(103) = New Rectangle(176, 112, 416, 32)
                        pos(104) = New Rectangle(176, 400, 416, 32)
                    Case 5
                        stuff(1) = 5 : stuff(3) = 84 : stuff(4) = 128
                        pos(101) = New Rectangle(112, 144, 32, 272)
                        pos(102) = New Rectangle(256, 144, 32, 272)
                        pos(103) = New Rectangle(392, 144, 32, 272)
                        pos(104) = New Rectangle(536, 144, 32, 272)
                        pos(105) = New Rectangle(664, 144, 32, 272)
                    Case 7
                        stuff(1) = 4 : stuff(3) = 64 : stuff(4) = 96
                        pos(101) = New Rectangle(228, 0, 72, 600)
                        pos(102) = New Rectangle(492, 0, 72, 600)
                        pos(103) = New Rectangle(0, 142, 800, 72)
                        pos(104) = New Rectangle(0, 358, 800, 72)
                    Case 6
                        stuff(1) = 3 : stuff(3) = 48 : stuff(4) = 128
                        pos(101) = New Rectangle(160, 0, 128, 280)
                        pos(102) = New Rectangle(504, 240, 128, 280)
                        pos(103) = New Rectangle(288, 168, 216, 280)
                    Case 8
                        stuff(1) = 4 : stuff(3) = 32 : stuff(4) = 112
                        pos(101) = New Rectangle(0, 0, 256, 248)
                        pos(102) = New Rectangle(120, 328, 256, 248)
                        pos(103) = New Rectangle(464, 56, 256, 248)
                        pos(104) = New Rectangle(568, 416, 256, 248)
                    Case 9
                        stuff(1) = 5 : stuff(3) = 36 : stuff(4) = 80
                        pos(101) = New Rectangle(72, 40, 256, 248)
                        pos(102) = New Rectangle(448, 80, 256, 248)
                        pos(103) = New Rectangle(96, 352, 184, 184)
                        pos(104) = New Rectangle(512, 376, 144, 144)
                        pos(105) = New Rectangle(336, 320, 64, 64)
                End Select

                ' The goal rises 5 per level from 10.
                required = 10 + 5 * currentEchelon
                ' stuff(2) starts at 800 * 600 = 480000, the full screen area, and the loop below
                ' turns it into the area left free of obstacles.
                stuff(0) = 0 : stuff(2) = 480000

                ' Areas are subtracted one rectangle at a time, not as a union. At echelon 1 the
                ' bars cover 10240 + 13312 = 23552, so stuff(2) = 456448, although they share a 32
                ' by 32 square counted twice; parts off screen, such as pos(104) at echelon 8
                ' reaching x = 824, are subtracted too. Slots past stuff(1) are never read.
                If stuff(1) > 0 Then 'calculate neefull stuff for combin control regions
                    ' This subtracts the area of pos(101) through pos(100 + stuff(1)), one
                    ' rectangle at a time.
                    For i = 1 To stuff(1) : stuff(2) -= pos(100 + i).Width * pos(100 + i).Height : Next i
                End If

                getQuery()

            Case game.COLD2
                initTemplate(1) : initTemplate(2)
                ' pos(0) is the player box at the bottom centre; its top edge, y = 480, bounds the
                ' warm-nose boxes below.
                pos(0) = New Rectangle(358, 480, 76, 120) 'coldskulll

                ' Per-level table: stuff(0) counts the first group of boxes, stuff(1) the second,
                ' stuff(2) and stuff(3) give the second group's width and height, and required is
                ' the goal.
                Select Case currentEchelon
                    Case 0
                        stuff(0) = 4
                        stuff(1) = 5
                        stuff(2) = 64 : stuff(3) = 128
                        required = 2
                    Case 1
                        stuff(0) = 4
                        stuff(1) = 5
                        stuff(2) = 64 : stuff(3) = 64
                        required = 3
                    Case 2
                        stuff(0) = 3
                        stuff(1) = 6
                        stuff(2) = 48 : stuff(3) = 64
                        required = 4
                    Case 3
                        stuff(0) = 3
                        stuff(1) = 7
                        stuff(2) = 48 : stuff(3) = 48
                        required = 4
                    Case 4
                        stuff(0) = 3
                        stuff(1) = 6
                        stuff(2) = 36 : stuff(3) = 48
                        required = 4
                    Case 5
                        stuff(0) = 2
                        stuff(1) = 4
                        stuff(2) = 64 : stuff(3) = 64
                        required = 3
                    Case 6
                        stuff(0) = 2
                        stuff(1) = 5
                        stuff(2) = 36 : stuff(3) = 36
                        required = 3
                    Case 7
                        stuff(0) = 2
                        stuff(1) = 4
                        stuff(2) = 32 : stuff(3) = 36
                        required = 3
                    Case 8
                        stuff(0) = 1
                        stuff(1) = 6
                        stuff(2) = 32 : stuff(3) = 32
                        required = 5
                    Case 9
                        stuff(0) = 1
                        stuff(1) = 7
                        stuff(2) = 24 : stuff(3) = 24
                        required = 6
                End Select

                ' Warm-nose boxes are 42 by 94; X up to 758 keeps them within 800, and Y up to 386
                ' keeps their bottom at or above 480, the top of pos(0).
                For i = 1 To stuff(0)
                    pos(i) = New Rectangle(randGen(0, 758), randGen(0, 386), 42, 94) 'warm noses
                Next i

                ' The second group fills pos(11) to pos(10 + stuff(1)) with boxes of stuff(2) by
                ' stuff(3), clamped to the screen. Starting at 11 keeps it apart from the first
                ' group while stuff(0) is at most 10; the table's largest is 4.
                For i = 11 To 10 + stuff(1)
                    pos(i) = New Rectangle(randGen(0, 800 - stuff(2)), randGen(0, 600 - stuff(3)), stuff(2), stuff(3))
                    ' Every box in the second group gets the same posID, 40 plus 10 per level, and
                    ' correctAns copies it from slot 11.
                    posID(i) = 40 + 10 * currentEchelon
                Next i

                correctAns = posID(11)
                ' The round is 300 ticks at echelon 0 and 210 at echelon 9.
                timeLeft = 300 - 10 * currentEchelon

                GoLeft = False : GoRight = False : GoFast = False : GoDown = False : GoUp = False


            Case game.SLOTS
                initTemplate(2) : initTemplate(5)
                maxAtOnce = 40
                ' pos(0) is the slot machine frame, 456 by 211.
                pos(0) = New Rectangle(200, 200, 456, 211)

                ' The three reel windows are 128 pixels square and 148 apart, all inside the frame
                ' pos(0).
                pos(1) = New Rectangle(216, 240, 128, 128)
                pos(2) = New Rectangle(364, 240, 128, 128)
                pos(3) = New Rectangle(512, 240, 128, 128)

                ' The board box is 176 by 452, the same size as the pay-table bitmap built below.
                pos(4) = New Rectangle(8, 56, 176, 452) 'board
                pos(5) = New Rectangle(448, 0, 320, 40) 'HUD
                pos(6) = New Rectangle(680, 56, 96, 64) 'what you win
                pos(7) = New Rectangle(200, 120, 456, 72) 'where curtain can be
                pos(8) = New Rectangle(672, 144, 104, 256) 'money pile

                ' These are base payouts; every value printed on the pay table below is multiplied
                ' by currentEchelon + 1.
                stuff(0) = 30 '3 of a kind
                stuff(1) = 40 ' 4 of a kind
                stuff(2) = 50 ' 5 of a kind
                stuff(3) = 75 '6 of a kind
                stuff(4) = 100 '7 of a kind
                stuff(5) = 1000 '8 of a kind
                stuff(6) = 0 'player's money

                ' Slots 0 to 10 are live from the start and slots 11 to 40 are cleared.
                For x = 0 To 10 : posExists(x) = True : Next x
                For y = 11 To maxAtOnce : posExists(y) = False : Next y

                ' yourAns = 10 - level \ 2: 10 at echelons 0 and 1, falling to 6 at echelons 8 and
                ' 9.
                yourAns = 10 - currentEchelon \ 2
                correctString = ""

                ' spinReels runs after the payouts, yourAns and correctString are set, and before
                ' scoreRect and the curtain fields stuff(11) to stuff(13) are assigned.
                spinReels()

                scoreRect = New Rectangle(584, 80, 112, 38)

                stuff(11) = 0 'where curtain is
                stuff(12) = 0 'what curtain is covering
                stuff(13) = 0 'control variable

                'build slot picture
                tempBmp = New Bitmap(176, 452)
                ' The pay table is drawn once here into tempBmp. Only the Graphics and the brush
                ' are disposed at the end of the branch; the bitmap itself stays in the field.
                tempGraphics = Graphics.FromImage(tempBmp)

                ' A vertical sky-blue to dodger-blue gradient fills the whole bitmap as the
                ' background.
                tempBrush = New LinearGradientBrush(New Rectangle(0, 0, tempBmp.Width, tempBmp.Height), Color.SkyBlue, Color.DodgerBlue, LinearGradientMode.Vertical)
                tempGraphics.FillRectangle(tempBrush, New Rectangle(0, 0, tempBmp.Width, tempBmp.Height))

                ' Rows are drawn for y = 5 down to 0, and each row's top is 8 + (5 - y) * 40, so
                ' the stuff(5) row sits at the top (y = 8) and the stuff(0) row lowest (y = 208).
                ' Each row shows its symbol three times at x = 3, 41 and 79.
                For y = 5 To 0 Step -1
                    Select Case y
                        Case 5
                            tempGraphics.DrawImage(objBmp, New Rectangle(3, 8 + (5 - y) * 40, 32, 32), New Rectangle(448, 64, 63, 63), GraphicsUnit.Pixel)
                            tempGraphics.DrawImage(objBmp, New Rectangle(41, 8 + (5 - y) * 40, 32, 32), New Rectangle(448, 64, 63, 63), GraphicsUnit.Pixel)
                            tempGraphics.DrawImage(objBmp, New Rectangle(79, 8 + (5 - y) * 40, 32, 32), New Rectangle(448, 64, 63, 63), GraphicsUnit.Pixel)
                            ' The top row pays 1000 times the level multiplier, up to 10000 at
                            ' echelon 9, so it gets a wider box from x = 98 and a 14-point font at
                            ' that level so the five digits fit.
                            tempGraphics.DrawString(CStr(stuff(y) * (currentEchelon + 1)), New Font("Courier New", IIf(currentEchelon = 9, 14, 18)), Brushes.Black, New RectangleF(98, 15 + (5 - y) * 40, 78, 25), alignRight)
                        Case 4 'triple bar
                            tempGraphics.DrawImage(miscBmp, New Rectangle(3, 8 + (5 - y) * 40, 32, 32), New Rectangle(448, 128, 26, 28), GraphicsUnit.Pixel)
                            tempGraphics.DrawImage(miscBmp, New Rectangle(41, 8 + (5 - y) * 40, 32, 32), New Rectangle(448, 128, 26, 28), GraphicsUnit.Pixel)
                            tempGraphics.DrawImage(miscBmp, New Rectangle(79, 8 + (5 - y) * 40, 32, 32), New Rectangle(448, 128, 26, 28), GraphicsUnit.Pixel)
                        Case 0 '7
                            tempGraphics.DrawImage(miscBmp, New Rectangle(3, 8 + (5 - y) * 40, 32, 32), New Rectangle(590, 72, 22, 21), GraphicsUnit.Pixel)
                            tempGraphics.DrawImage(miscBmp, New Rectangle(41, 8 + (5 - y) * 40, 32, 32), New Rectangle(590, 72, 22, 21), GraphicsUnit.Pixel)
                            tempGraphics.DrawImage(miscBmp, New Rectangle(79, 8 + (5 - y) * 40, 32, 32), New Rectangle(590, 72, 22, 21), GraphicsUnit.Pixel)
                        Case 1 '$
                            tempGraphics.DrawImage(miscBmp, New Rectangle(3, 8 + (5 - y) * 40, 32, 32), New Rectangle(590, 94, 31, 25), GraphicsUnit.Pixel)
                            tempGraphics.DrawImage(miscBmp, New Rectangle(41, 8 + (5 - y) * 40, 32, 32), New Rectangle(590, 94, 31, 25), GraphicsUnit.Pixel)
                            tempGraphics.DrawImage(miscBmp, New Rectangle(79, 8 + (5 - y) * 40, 32, 32), New Rectangle(590, 94, 31, 25), GraphicsUnit.Pixel)
                        Case 3 'van (it's AKA)
                            tempGraphics.DrawImage(miscBmp, New Rectangle(3, 8 + (5 - y) * 40, 32, 32), New Rectangle(542, 48, 23, 15), GraphicsUnit.Pixel)
                            tempGraphics.DrawImage(miscBmp, New Rectangle(41, 8 + (5 - y) * 40, 32, 32), New Rectangle(542, 48, 23, 15), GraphicsUnit.Pixel)
                            tempGraphics.DrawImage(miscBmp, New Rectangle(79, 8 + (5 - y) * 40, 32, 32), New Rectangle(542, 48, 23, 15), GraphicsUnit.Pixel)
                        Case 2 'car/truck (like the AKA but drawn differently
                            tempGraphics.DrawImage(miscBmp, New Rectangle(3, 8 + (5 - y) * 40, 32, 32), New Rectangle(366, 80, 31, 18), GraphicsUnit.Pixel)
                            tempGraphics.DrawImage(miscBmp, New Rectangle(41, 8 + (5 - y) * 40, 32, 32), New Rectangle(366, 80, 31, 18), GraphicsUnit.Pixel)
                            tempGraphics.DrawImage(miscBmp, New Rectangle(79, 8 + (5 - y) * 40, 32, 32), New Rectangle(366, 80, 31, 18), GraphicsUnit.Pixel)
                    End Select
                    ' Every other row prints its payout right-aligned in a 58-wide box at x = 118;
                    ' at echelon 2 the three-of-a-kind row shows 30 * 3 = 90.
                    If y <> 5 Then tempGraphics.DrawString(CStr(stuff(y) * (currentEchelon + 1)), New Font("Courier New", 18), Brushes.Black, New RectangleF(118, 15 + (5 - y) * 40, 58, 25), alignRight)
                Next y

                'draw pay table
                tempGraphics.DrawImage(miscBmp, New Rectangle(79, 248, 32, 32), New Rectangle(590, 72, 22, 21), GraphicsUnit.Pixel)
                ' The two extra rows pay a fraction of stuff(0): with stuff(0) = 30 they show 10
                ' and 2 times the multiplier. The / is floating-point, so a stuff(0) not divisible
                ' by 3 or 15 would print decimals.
                tempGraphics.DrawString("any 2", New Font("Arial", 18), Brushes.Black, 10, 252)
                tempGraphics.DrawString(CStr((stuff(0) / 3) * (currentEchelon + 1)), New Font("Courier New", 18), Brushes.Black, New RectangleF(118, 255, 58, 25), alignRight)
                tempGraphics.DrawImage(miscBmp, New Rectangle(79, 288, 32, 32), New Rectangle(590, 72, 22, 21), GraphicsUnit.Pixel)
                tempGraphics.DrawString("any 1", New Font("Arial", 18), Brushes.Black, 10, 292)
                tempGraphics.DrawString(CStr((stuff(0) / 15) * (currentEchelon + 1)), New Font("Courier New", 18), Brushes.Black, New RectangleF(118, 295, 58, 25), alignRight)

                'draw chreturn text & pic
                tempGraphics.DrawLine(Pens.Black, 0, 323, tempBmp.Width, 323)
                ' Below the divider at y = 323 the same objBmp tile as the top row is shown with
                ' two centred lines of explanation.
                tempGraphics.DrawImage(objBmp, New Rectangle(9, 328, 32, 32), New Rectangle(448, 64, 63, 63), GraphicsUnit.Pixel)
                tempGraphics.DrawString("substitutes for any symbol", New Font("Arial", 14), Brushes.Black, New RectangleF(43, 324, 128, 50), centered)

                tempGraphics.DrawString("and doubles the value of a winning spin containing it.", New Font("Arial", 14), Brushes.Black, New RectangleF(3, 366, 171, 81), centered)

                ' The Graphics and the brush are released here; the Font objects made inline above
                ' are not kept.
                tempGraphics.Dispose() : tempBrush.Dispose()

                'whereisit
            Case game.WHEREITSAT
                initTemplate(1) : initTemplate(2)
                ' The shared timer and instruction boxes, as in the first branch.
                pos(101) = New Rectangle(320, 0, 152, 48)
                pos(102) = New Rectangle(256, 368, 280, 104)

                ' stuff(0) is the object count, 8 per level plus 8, 40 at echelon 4.
                stuff(0) = 8 * (currentEchelon + 1) : stuff(2) = 0

                ' The goal rises 2 per level from 3.
                required = 3 + currentEchelon * 2

                ' Slots 0 to stuff(0) first get a 1 by 1 box at (-1, -1), outside the screen, so
                ' unplaced slots hold that box instead of rectangles from an earlier game while
                ' the layout is built.
                For i = 0 To stuff(0) : pos(i) = New Rectangle(-1, -1, 1, 1) : Next i
                For i = 0 To stuff(0) - 1
                    ' Width is 16 to 96 minus 4 per level, and height lies within 8 below to 16
                    ' above that width; the Y bound 580 - height keeps every box at least 20
                    ' pixels above the bottom.
                    tempInt = randGen(16, 96 - 4 * currentEchelon) : tempInteger = randGen(tempInt - 8, tempInt + 16)
                    pos(i) = New Rectangle(randGen(0, 800 - tempInt), randGen(0, 580 - tempInteger), tempInt, tempInteger)

                    ' When iSectsWOthers(i) is True, i -= 1 cancels the coming For increment, so
                    ' the same slot is rolled again; posExists is set only for a slot that passed.
                    If iSectsWOthers(i) Then
                        i -= 1
                    Else : posExists(i) = True
                    End If
                Next i

                ' Each object gets a distinct ID from 0 to 199 by rejection against chosen; this
                ' needs stuff(0) at most 200, and echelon 9 uses 80.
                For i = 0 To 199 : chosen(i) = False : Next i
                For i = 0 To stuff(0) - 1
                    Do
                        tempInt = randGen(0, 199)
                    Loop While chosen(tempInt)
                    chosen(tempInt) = True
                    posID(i) = tempInt
                Next i
                For i = 0 To stuff(0) - 1 : chosen(i) = False : Next i

                ' The bitmap and the first question are prepared only after all positions and IDs
                ' are final.
                initLargeQtyBmp()
                getQuery()
            Case game.BRAINMASHER
                initTemplate(1) : initTemplate(5)

                ' pos(4) is only a point for TextBox1; pos(1) and pos(2) hold the shared timer and
                ' instruction boxes here.
                pos(4).X = 304 : pos(4).Y = 424
                pos(0) = New Rectangle(268, 158, 384, 256)
                pos(1) = New Rectangle(320, 0, 152, 48)
                pos(2) = New Rectangle(256, 368, 280, 104)
                ' stuff(0) = 6 - level \ 2, 6 at echelons 0 and 1 down to 2 at 8 and 9, and
                ' stuff(1) starts equal to it.
                stuff(0) = 6 - currentEchelon \ 2
                stuff(1) = stuff(0)
                stuff(3) = 0 : stuff(5) = 0
                ' The goal is 2 plus the level, capped at 7 from echelon 5.
                required = System.Math.Min(2 + currentEchelon, 7)

                TextBox1.Location = New Point(pos(4).X, pos(4).Y)
                TextBox1.Text = "00"

                getQuery()

            Case game.BURN3ZINES
                initTemplate(1)
                initTemplate(3)
                initTemplate(5)
                ' All four diagonal entries are 1, an identity scale on red, green, blue and
                ' alpha.
                cm.Matrix00 = 1
                cm.Matrix11 = 1
                cm.Matrix22 = 1
                cm.Matrix33 = 1

                pos(4) = New Rectangle(0, 494, 106, 106)

                pos(101) = New Rectangle(390, 40, 112, 16)
                pos(102) = New Rectangle(390, 64, 112, 16)

                ' pos(3) is a 32 by 32 square centred in pos(4): 0 + 106 / 2 - 16 = 37 across and
                ' 494 + 53 - 16 = 531 down.
                pos(3) = New Rectangle(pos(4).X + pos(4).Width / 2 - 16, _
                                       pos(4).Y + pos(4).Height / 2 - 16, 32, 32)

                ' The round is 450 ticks at echelon 0 and 360 at echelon 9.
                timeLeft = 450 - 10 * currentEchelon

                ' Three 116 by 156 targets are placed fully on screen (684 + 116 = 800, 444 + 156
                ' = 600), each starting with posID equal to the goal, 100 plus 20 per level.
                For i = 0 To 2
                    pos(i) = New Rectangle(randGen(0, 684), randGen(0, 444), 116, 156)
                    posID(i) = 100 + currentEchelon * 20
                    posExists(i) = True
                Next i
                required = 100 + currentEchelon * 20

                ' stuff(0) falls 1 per level from 20 and stuff(1) starts equal to it; stuff(2) to
                ' stuff(5) are fixed starting values.
                stuff(0) = 20 - currentEchelon
                stuff(1) = stuff(0)
                stuff(2) = 1
                stuff(3) = 32 : stuff(4) = 20 : stuff(5) = 112

                mDown = False
                piss = False

            Case game.BROKENVISAGE
                initTemplate(1) : initTemplate(5)
                ' Only X and Y of pos(1) are set; the point places TextBox1 below. pos(2) and
                ' pos(3) hold the shared timer and instruction boxes.
                pos(1).X = 304 : pos(1).Y = 424
                pos(0) = New Rectangle(268, 158, 256, 256)
                pos(4) = New Rectangle(0, 192, 128, 128)
                pos(2) = New Rectangle(320, 0, 152, 48)
                pos(3) = New Rectangle(256, 368, 280, 104)

                timeLeft = 200 - currentEchelon * 10
                ' stuff(0) is the sequence length, 2 per level plus 2.
                stuff(0) = 2 * (currentEchelon + 1)

                correctAns = 0

                ' stuff(10) holds the previous posID and starts at -1, so the first draw is always
                ' accepted and each later one is redrawn until it differs from the one before. No
                ' two neighbours match, though values can repeat further apart.
                stuff(10) = -1
                For i = 0 To stuff(0) - 1
                    Do
                        posID(i) = randGen(0, 3)
                    Loop While posID(i) = stuff(10)
                    stuff(10) = posID(i)
                    ' posVelX is used here as a 0-or-1 flag, not a speed, and correctAns counts
                    ' the 1s: at echelon 0 two entries flagged 1 and 0 give correctAns = 1.
                    posVelX(i) = randGen(0, 1)
                    If posVelX(i) = 1 Then correctAns += 1

                Next i

                ' stuff(1) = Max(10 - level, 3), reaching the floor at echelon 7, and stuff(2)
                ' starts equal to it.
                stuff(1) = System.Math.Max(10 - currentEchelon, 3)
                stuff(2) = stuff(1)

                stuff(3) = 0 : stuff(4) = 0

                TextBox1.Location = New Point(pos(1).X, pos(1).Y)
                TextBox1.Text = "00"

            Case game.SCISSORS61

                initTemplate(1) : initTemplate(2)
                maxAtOnce = 20
                mDown = False
                pos(0) = New Rectangle(0, 0, 64, 64)
                pos(102) = New Rectangle(360, 88, 112, 16)

                ' Slots 1 to 20 are cleared along with their accelerations; slot 0 is made live
                ' with ID 0 just after.
                For i = 1 To maxAtOnce
                    posExists(i) = False
                    posAccelX(i) = 0
                    posAccelY(i) = 0
                Next i
                posExists(0) = True
                posID(0) = 0
                required = 61
                timeLeft = 350 - currentEchelon * 10
                ' stuff(3) = 75 minus 6 per level, 21 at echelon 9, and stuff(1) starts at that
                ' value.
                stuff(3) = 75 - currentEchelon * 6
                stuff(0) = 0
                stuff(1) = stuff(3)
                stuff(2) = 0
                yourAns = 0
                Cursor.Hide()


            Case game.MEMORYZONE
                initTemplate(1)
                ' The shared timer and instruction boxes, as in the first branch.
                pos(101) = New Rectangle(320, 0, 152, 48)
                pos(102) = New Rectangle(256, 368, 280, 104)

                ' Per-level grid size: stuff(0) is the number of columns and stuff(1) the number
                ' of rows, from 2 by 1 at echelon 0 to 7 by 5 at echelon 9.
                Select Case currentEchelon
                    Case 0
                        stuff(0) = 2
                        stuff(1) = 1
                    Case 1
                        stuff(0) = 2
                        stuff(1) = 2
                    Case 2
                        stuff(0) = 3
                        stuff(1) = 2
                    Case 3
                        stuff(0) = 3
                        stuff(1) = 3
                    Case 4
                        stuff(0) = 4
                        stuff(1) = 3
                    Case 5
                        stuff(0) = 4
                        stuff(1) = 4
                    Case 6
                        stuff(0) = 5
                        stuff(1) = 4
                    Case 7
                        stuff(0) = 5
                        stuff(1) = 5
                    Case 8
                        stuff(0) = 6
                        stuff(1) = 5
                    Case 9
                        stuff(0) = 7
                        stuff(1) = 5
                End Select

                ' stuff(2) is 50 at echelon 0 and otherwise 80 plus 10 per level, so it jumps from
                ' 50 to 90 between echelons 0 and 1.
                If currentEchelon = 0 Then stuff(2) = 50 Else stuff(2) = 80 + 10 * currentEchelon
                timeLeft = 250 - 10 * currentEchelon

                ' Builds a grid of 64-pixel cells centred near (396, 286): the first column is at
                ' 364 - 32 * (columns - 1), so 3 columns start at 300 and span 300 to 492.
                ' numCorrect, zeroed at the top of the method, is the running slot index and ends
                ' as the cell count, 6 for a 3 by 2 grid.
                For i = 0 To stuff(0) - 1
                    For j = 0 To stuff(1) - 1
                        pos(numCorrect) = New Rectangle((364 - 32 * (stuff(0) - 1)) + i * 64, (254 - 32 * (stuff(1) - 1)) + j * 64, 64, 64)
                        numCorrect += 1
                    Next j
                Next i
                For i = 0 To numCorrect - 1 : posExists(i) = True : Next i

                For i = 0 To 199 : chosen(i) = False : Next i
                ' Each cell gets a distinct object ID from 0 to 199 by rejection; the largest
                ' grid, 35 cells, stays well below 200.
                For i = 0 To numCorrect - 1
                    Do
                        tempInt = randGen(0, 199)
                    Loop While chosen(tempInt)
                    chosen(tempInt) = True
                    posID(i) = tempInt
                Next i

                ' One cell is picked as the answer and stuff(3) keeps that cell's object ID.
                correctAns = randGen(0, numCorrect - 1)
                stuff(3) = posID(correctAns)
                stuff(4) = 0

                ' Colours fill indexes 0 through numCorrect, one more than there are cells; each
                ' channel is 175 to 255, so all of them are light.
                For i = 0 To numCorrect : someColorArray(i) = Color.FromArgb(255, randGen(175, 255), randGen(175, 255), randGen(175, 255)) : Next i

                initLargeQtyBmp() : initTemplate(5)

            Case game.FINALFORTUNE
                initTemplate(1) : initTemplate(5)

                ' pos(17) is only a point for TextBox1; pos(16), pos(18) and pos(19) are text and
                ' timer boxes.
                pos(17).X = 280 : pos(17).Y = 240
                pos(16) = New Rectangle(320, 0, 152, 48)
                pos(18) = New Rectangle(16, 64, 770, 40)
                pos(19) = New Rectangle(88, 240, 616, 32)

                ' Six 64 by 84 boxes along the left from x = 8 in pos(20) to pos(25), and four
                ' along the right from x = 536 in pos(30) to pos(33), the latter marked absent.
                For i = 0 To 5
                    pos(20 + i) = New Rectangle(8 + 64 * i, 328, 64, 84)
                Next i

                For i = 0 To 3
                    pos(30 + i) = New Rectangle(536 + 64 * i, 328, 64, 84)
                    posExists(30 + i) = False
                Next i

                ' Per-level pair passed to getWordRSTLNE: both numbers fall as the level rises,
                ' from 60 and 85 at echelon 0 to 0 and 25 above echelon 8.
                Select Case currentEchelon
                    Case 0
                        stuff(0) = 60 : stuff(1) = 85
                    Case 1
                        stuff(0) = 60 : stuff(1) = 75
                    Case 2
                        stuff(0) = 50 : stuff(1) = 75
                    Case 3
                        stuff(0) = 38 : stuff(1) = 67
                    Case 4
                        stuff(0) = 33 : stuff(1) = 50
                    Case 5
                        stuff(0) = 25 : stuff(1) = 40
                    Case 6
                        stuff(0) = 15 : stuff(1) = 35
                    Case 7
                        stuff(0) = 10 : stuff(1) = 34
                    Case 8
                        stuff(0) = 10 : stuff(1) = 30
                    Case Else
                        stuff(0) = 0 : stuff(1) = 25
                End Select

                ' Integer division makes the time fall only 1 tick per two levels, from 250 to
                ' 246.
                timeLeft = 250 - currentEchelon \ 2
                stuff(2) = 0

                ' The word is uppercased before its length becomes the goal, so the tiles and
                ' codes below all use capitals.
                correctString = getWordRSTLNE(stuff(0), stuff(1)).ToUpper
                required = correctString.Length

                For i = 0 To required - 1 : posExists(i) = False : Next i

                TextBox1.Location = New Point(pos(17).X, pos(17).Y)
                TextBox1.Text = "Type answer here"

                ' Tiles are centred on x = 396: a 5-letter word gives tempInt = 364 - 128 = 236
                ' and tiles covering 236 to 556.
                tempInt = 364 - 32 * (required - 1)

                For i = 0 To required - 1
                    ' posID keeps each letter as its AscW character code, and each tile starts
                    ' hidden.
                    posID(i) = AscW(correctString.Substring(i, 1))
                    posExists(i) = False
                    pos(i) = New Rectangle(tempInt + i * 64, 144, 64, 84)
                Next i

                ' chosen is indexed by the same character codes stored in posID; the range 65 to
                ' 90 is cleared and six of those codes are marked before play begins.
                For i = 65 To 90 : chosen(i) = False : Next i
                'take out some common symbols
                chosen(82) = True : chosen(83) = True : chosen(84) = True
                chosen(76) = True : chosen(78) = True : chosen(69) = True
            Case game.ZPOINTER
                initTemplate(4)

                cm.Matrix00 = 1
                cm.Matrix11 = 1
                cm.Matrix22 = 1
                cm.Matrix33 = 1

                ' Per-level table for stuff(0), falling from 20 at echelon 0 to 2 at echelon 9;
                ' stuff(4) starts equal to it.
                Select Case currentEchelon
                    Case 0 : stuff(0) = 20
                    Case 1 : stuff(0) = 15
                    Case 2 : stuff(0) = 13
                    Case 3 : stuff(0) = 10
                    Case 4 : stuff(0) = 9
                    Case 5 : stuff(0) = 7
                    Case 6 : stuff(0) = 5
                    Case 7 : stuff(0) = 4
                    Case 8 : stuff(0) = 3
                    Case 9 : stuff(0) = 2
                End Select

                ' stuff(1) and stuff(2) rise with level, and stuff(3) = 10 plus 2 per level capped
                ' at 18 from echelon 4.
                stuff(1) = 40 + 8 * currentEchelon
                stuff(2) = 68 + 14 * currentEchelon
                stuff(4) = stuff(0)
                required = currentEchelon + 5
                stuff(3) = System.Math.Min(10 + 2 * currentEchelon, 18)

            Case game.ZWORDS
                initTemplate(1) : initTemplate(2) : initTemplate(5)

                maxAtOnce = 50
                ' posExists and stuff are cleared for indexes 0 to 50; stuff(200), set to -1
                ' below, lies outside that range.
                For i = 0 To maxAtOnce : posExists(i) = False : stuff(i) = 0 : Next i

                ' Per-level table for round length and goal; the time is not monotonic, rising
                ' again at echelons 7 and 9.
                Select Case currentEchelon
                    Case 0
                        timeLeft = 600
                        required = 3
                    Case 1
                        timeLeft = 450
                        required = 4
                    Case 2
                        timeLeft = 400
                        required = 4
                    Case 3
                        timeLeft = 350
                        required = 5
                    Case 4
                        timeLeft = 300
                        required = 5
                    Case 5
                        timeLeft = 300
                        required = 6
                    Case 6
                        timeLeft = 250
                        required = 7
                    Case 7
                        timeLeft = 300
                        required = 8
                    Case 8
                        timeLeft = 250
                        required = 8
                    Case 9
                        timeLeft = 300
                        required = 9
                End Select

                ' Answer tiles 80 wide go in pos(101) onward, centred on x = 396: 5 tiles start at
                ' 356 - 160 = 196 and end at 596.
                tempInt = 356 - 40 * (required - 1)

                For i = 0 To required - 1
                    posID(i + 101) = 0
                    posExists(i + 101) = False
                    pos(i + 101) = New Rectangle(tempInt + i * 80, 448, 80, 112)
                Next i
                yourAns = 0 : yourString = ""
                stuff(200) = -1

            Case game.NUKELELE
                ' pos(10) and pos(11) are two 304-pixel squares side by side, and pos(12) is a
                ' small box on the left.
                pos(10) = New Rectangle(92, 134, 304, 304)
                pos(11) = New Rectangle(396, 134, 304, 304)
                pos(12) = New Rectangle(8, 128, 112, 168)

                ' Four points along pos(12): its top-left corner, its centre (8 + 56, 128 + 84 =
                ' 64, 212), the three-quarter point (92, 254) and its bottom-right corner (120,
                ' 296).
                pos(4).X = pos(12).X : pos(4).Y = pos(12).Top
                pos(5).X = pos(12).X + pos(12).Width / 2 : pos(5).Y = pos(12).Top + pos(12).Height / 2
                pos(6).X = pos(12).X + 3 * pos(12).Width / 4 : pos(6).Y = pos(12).Top + 3 * pos(12).Height / 4
                pos(7).X = pos(12).Right : pos(7).Y = pos(12).Bottom

                For i = 1 To 9 : chosen(i) = False : Next i
                ' Four 296 by 24 rows stacked 24 apart from y = 232, each given a distinct number
                ' from 1 to 9 by rejection against chosen(1) to chosen(9).
                For i = 0 To 3
                    pos(i) = New Rectangle(400, 232 + 24 * i, 296, 24)
                    Do : tempInt = randGen(1, 9)
                        posID(i) = tempInt
                    Loop While chosen(tempInt)
                    chosen(tempInt) = True
                Next i

                ' Per-level table: timeLeft falls from 400 to 110, required rises from 3 to 7, and
                ' stuff(2) falls from 999 to 18.
                Select Case currentEchelon
                    Case 0
                        timeLeft = 400 : required = 3 : stuff(2) = 999
                    Case 1
                        timeLeft = 400 : required = 4 : stuff(2) = 50
                    Case 2
                        timeLeft = 300 : required = 4 : stuff(2) = 40
                    Case 3
                        timeLeft = 250 : required = 5 : stuff(2) = 35
                    Case 4
                        timeLeft = 220 : required = 5 : stuff(2) = 30
                    Case 5
                        timeLeft = 200 : required = 5 : stuff(2) = 27
                    Case 6
                        timeLeft = 170 : required = 6 : stuff(2) = 25
                    Case 7
                        timeLeft = 150 : required = 6 : stuff(2) = 23
                    Case 8
                        timeLeft = 130 : required = 7 : stuff(2) = 20
                    Case 9
                        timeLeft = 110 : required = 7 : stuff(2) = 18
                End Select

                ' stuff(5) copies the level's stuff(2) and stuff(3) keeps the starting timeLeft,
                ' so both must follow the Select above.
                stuff(5) = stuff(2) : stuff(4) = 0 : stuff(3) = timeLeft
                ' stuff(8) divides the dist value over pos(12)'s edges by timeLeft \ 10, which is
                ' 40 at echelon 0 and 11 at echelon 9.
                stuff(8) = dist(pos(12).X, pos(12).Right, pos(12).Y, pos(12).Bottom) / (timeLeft \ 10)
                getQuery()


            Case game.THEPEN15CLUB

                initTemplate(2)
                ' Fifteen 32 by 64 boxes are placed fully on screen (768 + 32 = 800, 536 + 64 =
                ' 600).
                For i = 0 To 14
                    pos(i) = New Rectangle(randGen(0, 768), randGen(0, 536), 32, 64)
                Next i

                pos(20) = New Rectangle(176, 32, 392, 48)
                pos(21) = New Rectangle(224, 80, 296, 40)

                ' This game changes ClockMain.Interval by level, from 750 down to 300 at echelon
                ' 9; PENCILGAME and NUMBERCRAZE also change it.
                ClockMain.Interval = 750 - currentEchelon * 50
                ' The goal rises 3200 per level from 10000, 38800 at echelon 9.
                required = 10000 + currentEchelon * 3200
                stuff(0) = 0
                stuff(1) = 13 - currentEchelon

            Case game.VECTOR

                initTemplate(5)
                pos(0) = New Rectangle(312, 472, 100, 100)
                pos(1) = New Rectangle(296, 440, 64, 64)
                pos(3) = New Rectangle(712, 24, 56, 16)
                pos(4) = New Rectangle(712, 48, 56, 500)
                pos(5) = New Rectangle(512, 16, 184, 32)
                ' stuff(0) is a random object ID; posID(0) is set to 0 here and again after the
                ' table.
                stuff(0) = randGen(0, 199)
                yourAns = 0
                posID(0) = 0

                ' Per-level table: stuff(1) is the side of the target square, falling from 256 to
                ' 16, and numCorrect falls from 10 to 2.
                Select Case currentEchelon
                    Case 0
                        stuff(1) = 256 : numCorrect = 10
                    Case 1
                        stuff(1) = 200 : numCorrect = 8
                    Case 2
                        stuff(1) = 176 : numCorrect = 6
                    Case 3
                        stuff(1) = 148 : numCorrect = 5
                    Case 4
                        stuff(1) = 112 : numCorrect = 4
                    Case 5
                        stuff(1) = 96 : numCorrect = 4
                    Case 6
                        stuff(1) = 78 : numCorrect = 3
                    Case 7
                        stuff(1) = 48 : numCorrect = 3
                    Case 8
                        stuff(1) = 32 : numCorrect = 2
                    Case 9
                        stuff(1) = 16 : numCorrect = 2
                End Select

                ' The target square is kept inside the 712 by 470 area left of the HUD column at x
                ' = 712: at echelon 0 its X is 0 to 456.
                pos(2) = New Rectangle(randGen(0, 712 - stuff(1)), randGen(0, 470 - stuff(1)), stuff(1), stuff(1))
                posVelX(0) = 10 : posID(0) = 0

                piss = False

            Case game.THEMINEZ

                initTemplate(5)

                ' tempInt is the running slot index for the grid below and starts at 0.
                tempInt = 0

                pos(101) = New Rectangle(8, 48, 112, 72)
                pos(103) = New Rectangle(8, 256, 112, 72)
                pos(102) = New Rectangle(32, 128, 96, 48)
                pos(104) = New Rectangle(32, 336, 96, 48)


                ' An 8 by 8 grid of 64-pixel cells from (140, 30), stored row by row as slot i * 8
                ' + j: slot 10 is row 1, column 2 at (268, 94).
                For i = 0 To 7
                    For j = 0 To 7
                        pos(tempInt) = New Rectangle(j * 64 + 140, i * 64 + 30, 64, 64)
                        posID(tempInt) = 0
                        posVelY(tempInt) = 0
                        tempInt += 1
                    Next j
                Next i

                ' Per-level table: required is the goal, stuff(0) the number of cells to mark and
                ' stuff(1) a second tuning value.
                Select Case currentEchelon
                    Case 0
                        required = 6
                        stuff(0) = 4
                        stuff(1) = 2
                    Case 1
                        required = 9
                        stuff(0) = 7
                        stuff(1) = 3
                    Case 2
                        required = 12
                        stuff(0) = 10
                        stuff(1) = 3
                    Case 3
                        required = 15
                        stuff(0) = 15
                        stuff(1) = 3
                    Case 4
                        required = 18
                        stuff(0) = 20
                        stuff(1) = 4
                    Case 5
                        required = 20
                        stuff(0) = 23
                        stuff(1) = 4
                    Case 6
                        required = 21
                        stuff(0) = 25
                        stuff(1) = 3
                    Case 7
                        required = 22
                        stuff(0) = 27
                        stuff(1) = 3
                    Case 8
                        required = 24
                        stuff(0) = 28
                        stuff(1) = 2
                    Case 9
                        required = 25
                        stuff(0) = 30
                        stuff(1) = 2
                End Select

                ' Marks exactly stuff(0) distinct cells with posID = 1: a repeated pick is skipped
                ' and only a new mark lowers the count, which ends the loop at 0. This relies on
                ' the table asking for at most 64 cells; the largest is 30.
                Do
                    tempInt = randGen(0, 63)
                    If posID(tempInt) <> 1 Then
                        posID(tempInt) = 1
                        stuff(0) -= 1
                        If CBool(stuff(0) <= 0) Then Exit Do
                    End If
                Loop

                ' Each of the 64 cells gets its own light colour, every channel 175 to 255.
                For i = 0 To 63
                    someColorArray(i) = Color.FromArgb(255, randGen(175, 255), randGen(175, 255), randGen(175, 255))
                Next i

            Case game.RPS7
                '************** RPS *****************
                pos(0) = New Rectangle(112, 328, 72, 72)
                ' Seven move buttons 80 pixels apart: slots 0 to 2 and then 20 to 23, leaving
                ' slots 3 to 11 for the other parts of the screen.
                pos(1) = New Rectangle(192, 328, 72, 72)
                pos(2) = New Rectangle(272, 328, 72, 72)
                pos(20) = New Rectangle(352, 328, 72, 72)
                pos(21) = New Rectangle(432, 328, 72, 72)
                pos(22) = New Rectangle(512, 328, 72, 72)
                pos(23) = New Rectangle(592, 328, 72, 72)

                pos(3) = New Rectangle(10, 344, 88, 32) 'go to menu

                pos(4) = New Rectangle(352, 216, 72, 72) 'computer's hand 
                pos(5) = New Rectangle(352, 0, 48, 48) 'enemy emotion balloon 
                pos(6) = New Rectangle(280, 416, 152, 152) 'player emotion balloon 
                pos(7) = New Rectangle(312, 48, 152, 152) 'enemy picture 
                pos(9) = New Rectangle(616, 224, 168, 32) 'move name 
                pos(10) = New Rectangle(632, 376, 128, 136) 'rps picture for move name 
                pos(11) = New Rectangle(632, 16, 128, 136) 'uv index score 
                pos(25) = New Rectangle(400, 8, 216, 64) 'duel scores 

                yourAns = 0 : correctAns = 0 'duel scores
                stuff(0) = 0 'CPU hand , die stuff(2)=3*(currentEchelon+1) , 3-(die rolled)=die value 
                stuff(1) = 0 'player hand 
                ' stuff(2) is 3 plus 3 per level and stuff(5) is 2 more: 3 and 5 at echelon 0, 30
                ' and 32 at echelon 9.
                stuff(2) = 3 * (currentEchelon + 1)
                stuff(3) = 0 'cpu move 
                stuff(4) = 0 'player move
                stuff(5) = 3 * (currentEchelon + 1) + 2 'other die 
                stuff(6) = 0 'count what digit you are typing 
                numCorrect = 1 'which factor type you are typing in, (move or die combo) 
                ' Integer division makes the goal rise 1 every two levels, from 2 to 6.
                required = 2 + currentEchelon \ 2
                LoadMusixData()
                initTemplate(5)


            Case game.MO2
                initTemplate(1) : initTemplate(2)
                maxAtOnce = 50
                ' pos(100) and pos(101) are set before the reset loop, which only reaches
                ' maxAtOnce = 50, so they survive it.
                pos(100) = New Rectangle(375, 464, 42, 96) 'first stage
                pos(101) = New Rectangle(56, 496, 680, 28) 'player info text box
                For i = 0 To maxAtOnce
                    posExists(i) = False
                    pos(i) = New Rectangle(0, 0, 52, 72)
                Next i

                ' stuff(0) to stuff(13) are cleared; stuff(20) and stuff(21) are set separately
                ' below.
                For i = 0 To 13 : stuff(i) = 0 : Next i
                correctAns = 0

                required = 50 + 15 * currentEchelon
                timeLeft = 550 - currentEchelon * 20


                ' stuff(20) = 20 minus the level, except echelon 0, where the override just below
                ' raises it to 30; the override must follow this line. stuff(21) = 30 minus 2 per
                ' level, 12 at echelon 9.
                stuff(20) = 20 - currentEchelon 'How many seconds It activates (what is the correct teleport button)
                stuff(21) = 30 - currentEchelon * 2 'when it activates
                If currentEchelon = 0 Then stuff(20) = 30

            Case game.SOUPEY
                initTemplate(1)
                timeLeft = 300 - 10 * currentEchelon
                stuff(0) = 50 + currentEchelon * 10
                stuff(1) = 1
                required = 50 + currentEchelon * 10
                stuff(3) = 15 - currentEchelon
                ' A 94 by 202 box placed fully on screen (706 + 94 = 800, 398 + 202 = 600).
                pos(0) = New Rectangle(randGen(0, 706), randGen(0, 398), 94, 202)

            Case game.MASH2EGGS
                initTemplate(1)
                maxAtOnce = 22
                timeLeft = 450 - 10 * currentEchelon
                ' Slots 2 to 22 get boxes of 72 plus 6 per level by 42 plus 3 per level, with
                ' zeroed motion, all starting inactive.
                For i = 2 To maxAtOnce
                    pos(i) = New Rectangle(randGen(0, 800 - currentEchelon * 6), randGen(0, 600 - currentEchelon * 3), _
                                          72 + currentEchelon * 6, 42 + currentEchelon * 3)
                    posID(i) = 0
                    posVelX(i) = 0 : posVelY(i) = 0 : posAccel(i) = 0
                    posExists(i) = False
                Next i

                ' Slots 100 to 104 hold 25x10 bullets, all inactive at the start.
                For i = 100 To 104
                    posExists(i) = False
                    pos(i) = New Rectangle(0, 0, 25, 10) 'plasma bullet
                Next i

                ' Slots 0 and 1 are the two live ships; their boxes are set a few lines below.
                posExists(0) = True : posExists(1) = True
                stuff(0) = 100 + currentEchelon * 20 'player exp
                stuff(1) = 100 + currentEchelon * 20 'enemy exp
                required = 100 + currentEchelon * 20 'enemy shoot speed
                stuff(3) = 15 - currentEchelon 'enemy aim
                ' Both 112 by 176 ships are placed fully on screen (688 + 112 = 800, 424 + 176 =
                ' 600), independently, so they may overlap.
                pos(0) = New Rectangle(randGen(0, 688), randGen(0, 424), 112, 176)
                pos(1) = New Rectangle(randGen(0, 688), randGen(0, 424), 112, 176) 'play ship & enemy ship

                stuff(2) = 3 '# of phases enemy ship can transform into

            Case game.FALLINGBLOX
                ' The goal rises 2 per level from 4.
                initTemplate(4) : required = 4 + currentEchelon * 2
                stuff(2) = 3 + currentEchelon

                ' A six-step ramp from faint grey to solid black: alpha rises 75, 100, 130, 160,
                ' 190, 255 while the grey darkens.
                someColorArray(0) = Color.FromArgb(75, 125, 125, 125)
                someColorArray(1) = Color.FromArgb(100, 75, 75, 75)
                someColorArray(2) = Color.FromArgb(130, 50, 50, 50)
                someColorArray(3) = Color.FromArgb(160, 35, 35, 35)
                someColorArray(4) = Color.FromArgb(190, 25, 25, 25)
                someColorArray(5) = Color.Black

                ' The loop runs 0 to stuff(2), so 4 plus the level squares are placed, each 64
                ' plus 16 per level on a side (208 at echelon 9) and clamped to the screen.
                For i = 0 To stuff(2)
                    pos(i) = New Rectangle(randGen(0, 800 - (64 + 16 * currentEchelon)), _
                                           randGen(0, 600 - (64 + 16 * currentEchelon)), _
                                           64 + 16 * currentEchelon, 64 + 16 * currentEchelon)
                Next i

                For i = 50 To 54 : posExists(i) = False : Next i

                ' stuff(0) = 8 - (level + 1) \ 2 runs 8, 7, 7, 6, 6, 5, 5, 4, 4, 3 over echelons 0
                ' to 9.
                stuff(0) = 8 - (currentEchelon + 1) \ 2 'each echelon, make it stay longer (# of timer intervals)
                stuff(1) = 0 'which block do i highlight (the switch)
                stuff(3) = 0 'has the player hit the switch

            Case game.PRESSZBUTTON
                initTemplate(2)
                required = 10 + currentEchelon * 3
                ' stuff(1) equals the level and counts the extra boxes placed below, so echelon 0
                ' has none.
                stuff(1) = 0 + currentEchelon
                stuff(2) = 0
                stuff(0) = 15 - currentEchelon
                pos(0) = New Rectangle(randGen(0, 656), randGen(0, 516), 144, 84)
                posExists(0) = True
                If currentEchelon > 0 Then
                    For i = 1 To stuff(1)
                        pos(i) = New Rectangle(randGen(0, 800 - currentEchelon * 6), randGen(0, 600 - currentEchelon * 3), _
                                              72 + currentEchelon * 6, 42 + currentEchelon * 3)
                        posExists(i) = True
                    Next i
                End If

                ' Rectangle is a structure, so pos(50) keeps a copy of the starting button box
                ' that later changes to pos(0) do not touch.
                pos(50) = pos(0)


            Case game.MATCH22

                initTemplate(1) : initTemplate(5)

                pos(50) = New Rectangle(320, 264, 152, 40) 'command window
                pos(51) = New Rectangle(228, 240, 336, 24) 'character text
                pos(52) = New Rectangle(56, 304, 680, 24) 'display

                For i = 0 To 199 : chosen(i) = False : Next i

                ' Twenty-two distinct object IDs are drawn by rejection for the upper half.
                For i = 0 To 21
                    Do : tempInt = randGen(0, 199)
                    Loop While chosen(tempInt)

                    chosen(tempInt) = True 'better not have a duplicate
                    ' Sides shrink 5 per level from 64, to 19 at echelon 9; upper boxes keep their
                    ' bottom at or above y = 282.
                    pos(i) = New Rectangle(randGen(0, 800 - (64 - currentEchelon * 5)), randGen(0, 282 - (64 - currentEchelon * 5)), 64 - currentEchelon * 5, 64 - currentEchelon * 5)
                    posID(i) = tempInt
                    posExists(i) = True
                Next i

                ' Slots 22 to 43 repeat the IDs of slots 0 to 21 in the lower half, from y = 290,
                ' so each ID appears exactly twice, once in each half, and required = 22 is the
                ' number of pairs.
                For i = 22 To 43
                    pos(i) = New Rectangle(randGen(0, 800 - (64 - currentEchelon * 5)), randGen(290, 600 - (64 - currentEchelon * 5)), 64 - currentEchelon * 5, 64 - currentEchelon * 5)
                    posID(i) = posID(i - 22)
                    posExists(i) = True
                Next i

                required = 22
                timeLeft = 850 - currentEchelon * 30
                stuff(0) = 0

            Case game.Q3

                initTemplate(5)

                pos(9) = New Rectangle(204, 186, 384, 200) 'center of admin prbs
                pos(10) = New Rectangle(320, 0, 280, 104) 'time & Instructions
                ' Eight 128 by 88 boxes ring the screen: slot 1 at top middle, then round the
                ' corners and edge middles clockwise to slot 8 at top left.
                pos(1) = New Rectangle(332, 0, 128, 88) '8
                pos(2) = New Rectangle(664, 0, 128, 88) '1
                pos(3) = New Rectangle(664, 242, 128, 88) '2
                pos(4) = New Rectangle(664, 480, 128, 88) '3
                pos(5) = New Rectangle(332, 480, 128, 88) '4
                pos(6) = New Rectangle(0, 480, 128, 88) '5
                pos(7) = New Rectangle(0, 242, 128, 88) '6
                pos(8) = New Rectangle(0, 0, 128, 88) '7

                stuff(0) = 0 'action circle
                required = 4 + currentEchelon \ 2

                ' Each of the eight boxes gets a dark colour, every channel 0 to 125.
                For i = 1 To 8 : someColorArray(i) = Color.FromArgb(255, randGen(0, 125), randGen(0, 125), randGen(0, 125)) : Next i
                getQuery()

            Case game.P4

                someColor1 = Color.FromArgb(255, randGen(0, 255), randGen(0, 255), randGen(0, 255))
                timeLeft = 75 - currentEchelon * 4
                ' correctAns is drawn from 40 to 75 at echelon 0 and from 355 to 1155 at echelon
                ' 9.
                correctAns = randGen(40 + 35 * currentEchelon, 75 + 120 * currentEchelon)
                required = 15 + currentEchelon * 5
                correctString = ""
                ' stuff(0) is a random code between Asc("A") and Asc("Z").
                stuff(0) = randGen(Asc("A"), Asc("Z"))
                stuff(1) = 40 - currentEchelon * 4

                TextBox1.Location = New Point(264, 148)
                TextBox1.Text = "0000"
                ' PadLeft on an empty string returns correctAns copies of that letter: correctAns
                ' = 50 gives a 50-character run of one letter.
                correctString = correctString.PadLeft(correctAns, Chr(stuff(0)))

                initTemplate(5)

            Case game.RITECOLOR

                initTemplate(2) : initTemplate(5)

                ' The four quadrants of the screen, each 400 by 300, plus a fifth box of the same
                ' size near the centre.
                pos(0) = New Rectangle(0, 0, 400, 300)
                pos(1) = New Rectangle(400, 0, 400, 300)
                pos(2) = New Rectangle(0, 300, 400, 300)
                pos(3) = New Rectangle(400, 300, 400, 300)
                pos(4) = New Rectangle(196, 136, 400, 300)

                pos(5) = New Rectangle(200, 88, 392, 24)

                pos(6) = New Rectangle(248, 472, 64, 56)
                pos(7) = New Rectangle(364, 472, 64, 56)
                pos(8) = New Rectangle(480, 472, 64, 56)

                pos(9) = New Rectangle(640, 536, 144, 24)

                ' Timebar
                pos(10) = New Rectangle(320, 0, 152, 48)

                ' Make it easier/harder
                Select Case currentEchelon
                    ' The goal rises 1 every two levels from 3 to 8.
                    Case 0 : required = 3
                    Case 1, 2 : required = 4
                    Case 3, 4 : required = 5
                    Case 5, 6 : required = 6
                    Case 7, 8 : required = 7
                    Case 9 : required = 8
                End Select


                getQuery()

            Case game.INKEYS

                initTemplate(1) : initTemplate(2)
                ' Two columns of seven rows, 60 pixels apart: slots 0 to 13 are the letter boxes
                ' and slots 20 to 33 the key boxes beside them.
                For i = 0 To 6
                    pos(i) = New Rectangle(120, 72 + 60 * i, 56, 24) 'letter
                    pos(i + 20) = New Rectangle(184, 60 + 60 * i, 32, 48) 'key
                Next i
                For i = 7 To 13
                    pos(i) = New Rectangle(420, 72 + 60 * (i - 7), 56, 24) 'letter
                    pos(i + 20) = New Rectangle(484, 60 + 60 * (i - 7), 32, 48) 'key
                Next i
                required = currentEchelon + 4

                timeLeft = 200 - currentEchelon * 10
                ' Only the first required entries of stuff get random codes from 32 to 126.
                For i = 0 To required - 1 : stuff(i) = randGen(32, 126) : Next i

                getQuery()

            Case game.NUMBERCRAZE

                initTemplate(4) : initTemplate(5)
                ' Eight 72 by 48 rows down the left edge in pos(10) to pos(17); stuff(0) to
                ' stuff(7) are cleared and each row gets a semi-transparent colour, alpha 170.
                For i = 10 To 17 : pos(i) = New Rectangle(0, 80 + 48 * (i - 10), 72, 48) : stuff(i - 10) = 0 : someColorArray(i - 10) = Color.FromArgb(170, randGen(100, 255), randGen(100, 255), randGen(100, 255)) : Next i
                pos(1) = New Rectangle(320, 48, 160, 40)
                pos(2) = New Rectangle(320, 96, 160, 24)
                pos(3) = New Rectangle(200, 130, 400, 300)
                pos(4) = New Rectangle(264, 440, 320, 24)

                pos(5) = New Rectangle(0, 56, 72, 24)
                pos(6) = New Rectangle(0, 472, 96, 24)
                pos(7) = New Rectangle(0, 496, 104, 48)

                numCorrect = 1 : correctAns = 0 : yourAns = randGen(0, 99)

                required = 400 + currentEchelon * 20
                ' The goal rises 20 per level and ClockMain.Interval falls 100 per level, from
                ' 1000 to 100.
                ClockMain.Interval = 1000 - currentEchelon * 100

            Case game.UNSCRAMBLE

                initTemplate(1)
                initTemplate(2)
                pos(1) = New Rectangle(240, 8, 192, 32) 'strawberry
                pos(2) = New Rectangle(0, 128, 800, 104) 'choices
                pos(3) = New Rectangle(172, 264, 448, 24) 'answer
                pos(5) = New Rectangle(276, 304, 240, 35)
                pos(4) = New Rectangle(248, 56, 184, 40)
                pos(6) = New Rectangle(256, 368, 280, 104)
                pos(10) = New Rectangle(320, 0, 152, 48)

                ' TextBox1 is placed at the corner of pos(5) and given its prompt text.
                TextBox1.Location = New Point(pos(5).X, pos(5).Y)
                TextBox1.Text = "Type answer here"

                timeLeft = 600
                yourString = "" : correctString = "" : scrambled = "" : stuff(0) = 0

                ' The goal rises 1 every two levels, from 3 to 7.
                Select Case currentEchelon
                    Case 0, 1
                        required = 3
                    Case 2, 3
                        required = 4
                    Case 4, 5
                        required = 5
                    Case 6, 7
                        required = 6
                    Case 8, 9
                        required = 7
                End Select
                getQuery()

            Case game.ABCMANIA

                initTemplate(1) : initTemplate(2)
                pos(1) = New Rectangle(240, 8, 192, 32)
                pos(2) = New Rectangle(0, 128, 800, 104)
                pos(3) = New Rectangle(172, 264, 448, 24)
                pos(4) = New Rectangle(248, 56, 184, 40)
                pos(6) = New Rectangle(256, 368, 280, 104)
                pos(10) = New Rectangle(320, 0, 152, 48)

                timeLeft = 600
                ' The goal is 3 plus the level.
                scrambled = "" : stuff(0) = 0 : required = 3 + currentEchelon
                getQuery()

            Case game.PENCILGAME
                initTemplate(2)
                ' Three 64 by 128 boxes placed fully on screen (736 + 64 = 800, 472 + 128 = 600).
                For i = 0 To 2 : pos(i) = New Rectangle(randGen(0, 736), randGen(0, 472), 64, 128) : Next i
                pos(3) = New Rectangle(176, 32, 392, 48)
                pos(4) = New Rectangle(124, 80, 396, 40)
                ' ClockMain.Interval falls 50 per level from 750, and the goal rises 100 per level
                ' from 1000.
                ClockMain.Interval = 750 - currentEchelon * 50
                required = 1000 + currentEchelon * 100
                stuff(0) = 0


            Case game.QUICKQUIZ

                initTemplate(1) : initTemplate(2)
                pos(1) = New Rectangle(240, 8, 192, 32)
                pos(4) = New Rectangle(248, 56, 184, 40)
                pos(6) = New Rectangle(256, 368, 280, 104)
                pos(10) = New Rectangle(320, 0, 152, 48)
                pos(2) = New Rectangle(232, 336, 160, 23)
                pos(3) = New Rectangle(400, 328, 176, 35)
                pos(11) = New Rectangle(16, 128, 280, 136)
                pos(12) = New Rectangle(520, 128, 280, 136)
                pos(13) = New Rectangle(296, 128, 224, 136)

                TextBox1.Location = New Point(pos(3).X, pos(3).Y)
                TextBox1.Text = "000"
                timeLeft = 600 : stuff(0) = 0 : stuff(1) = 0 : stuff(2) = 0
                ' The goal rises 1 every two levels from 5.
                required = 5 + currentEchelon \ 2

                getQuery()

            Case game.IN2IT

                ' Per-level table: the round falls from 75 to 50 ticks.
                Select Case currentEchelon
                    Case 0 : timeLeft = 75
                    Case 1 : timeLeft = 70
                    Case 2 : timeLeft = 67
                    Case 3 : timeLeft = 65
                    Case 4 : timeLeft = 62
                    Case 5 : timeLeft = 60
                    Case 6 : timeLeft = 57
                    Case 7 : timeLeft = 55
                    Case 8 : timeLeft = 52
                    Case 9 : timeLeft = 50
                End Select

                ' correctAns is both the answer and the number of squares drawn: 25 to 50 at
                ' echelon 0 and 160 to 500 at echelon 9, so pos must hold that many slots.
                correctAns = randGen(25 + 15 * currentEchelon, 50 + 50 * currentEchelon)
                required = 10 + currentEchelon * 5
                stuff(0) = randGen(0, 199)

                TextBox1.Location = New Point(264, 148)
                TextBox1.Text = "000"
                ' Each of the correctAns squares gets a random side of 16 to 64.
                For i = 0 To correctAns - 1
                    tempInt = randGen(16, 64)
                    pos(i) = New Rectangle(randGen(0, 770), randGen(0, 570), tempInt, tempInt)
                Next i
                initLargeQtyBmp() : initTemplate(5)

            Case game.SIDE2SIDE

                initTemplate(2)

                ' Same diagonal ColorMatrix as DISHOUT: Matrix00 = 2 doubles red.
                cm.Matrix33 = 1
                cm.Matrix00 = 2
                cm.Matrix11 = 1
                cm.Matrix22 = 1
                ia.SetColorMatrix(cm)
                pos(0) = New Rectangle(302, 136, 188, 300)
                pos(1) = New Rectangle(584, 266, 200, 40)
                required = 15 + currentEchelon * 3
                ' stuff(4) falls 1 per level from 10; stuff(5) and stuff(6) are fixed starting
                ' values.
                stuff(4) = 10 - currentEchelon : stuff(5) = 2 : stuff(6) = 0

                ' Same drift table as DISHOUT: none at 0, horizontal at 1 and 2, (2, 2) at 3, and
                ' 2 per level on both axes from 4.
                Select Case currentEchelon
                    Case 0
                        posVelX(0) = 0 : posVelY(0) = 0
                    Case 1
                        posVelX(0) = 1 : posVelY(0) = 0
                    Case 2
                        posVelX(0) = 3 : posVelY(0) = 0
                    Case 3
                        posVelX(0) = 2 : posVelY(0) = 2
                    Case Else
                        posVelX(0) = currentEchelon * 2
                        posVelY(0) = currentEchelon * 2
                End Select

            Case game.THE316GAME

                pos(101) = New Rectangle(8, 16, 760, 56)
                correctAns = 316
                maxAtOnce = 50
                stuff(0) = randGen(0, 199)
                stuff(1) = 50 + currentEchelon * 5
                ' stuff(1) rises 5 per level from 50 while the goal falls 5 per level, to 5 at
                ' echelon 9.
                required = 50 - currentEchelon * 5
                For i = 0 To maxAtOnce
                    posExists(i) = False
                Next i
                initTemplate(5)


            Case game.ITSGOING2BREAK

                initTemplate(2)
                initTemplate(5)
                pos(101) = New Rectangle(576, 8, 212, 40)
                pos(102) = New Rectangle(500, 56, 304, 40)
                pos(103) = New Rectangle(124, 520, 544, 32)
                maxAtOnce = 50
                ' The goal rises 3 per level, correctAns falls 1 per level from 20 and stuff(1)
                ' rises 2 per level from 10.
                required = 20 + currentEchelon * 3
                correctAns = 20 - currentEchelon
                stuff(1) = 10 + currentEchelon * 2

                For i = 0 To maxAtOnce : posExists(i) = False : Next i

            Case game.DICEGAME


                initTemplate(2)
                initTemplate(4)

                ' Three 48-pixel dice start at random spots, and six speeds are drawn, two per
                ' die, between half of 10 plus 5 per level and the full value: 5 to 10 at echelon
                ' 0.
                For i = 0 To 2
                    pos(i) = New Rectangle(randGen(0, 552), randGen(0, 640), 48, 48)
                    posVelocity(i) = randGen((10 + currentEchelon * 5) / 2, 10 + currentEchelon * 5)
                    posVelocity(i + 3) = randGen((10 + currentEchelon * 5) / 2, 10 + currentEchelon * 5)
                Next i

                pos(4) = New Rectangle(16, 16, 768, 432)

                pos(5) = New Rectangle(48, 32, 704, 400)
                pos(6) = New Rectangle(0, 464, 800, 112)
                pos(7) = New Rectangle(196, 48, 400, 40)
                pos(8) = New Rectangle(584, 472, 144, 24)
                pos(9) = New Rectangle(584, 504, 144, 24)

                ' Five groups of three 24-pixel boxes, 32 apart within a group, with groups
                ' starting at x = 16, 128, 240, 352 and 464.
                For i = 10 To 12 : pos(i) = New Rectangle(16 + (i - 10) * 32, 472, 24, 24) : Next i
                For i = 13 To 15 : pos(i) = New Rectangle(128 + (i - 13) * 32, 472, 24, 24) : Next i
                For i = 16 To 18 : pos(i) = New Rectangle(240 + (i - 16) * 32, 472, 24, 24) : Next i
                For i = 19 To 21 : pos(i) = New Rectangle(352 + (i - 19) * 32, 472, 24, 24) : Next i
                For i = 22 To 24 : pos(i) = New Rectangle(464 + (i - 22) * 32, 472, 24, 24) : Next i

                ' Five 84 by 40 buttons 112 apart from x = 24 in pos(25) to pos(29).
                For i = 25 To 29 : pos(i) = New Rectangle(24 + (i - 25) * 112, 504, 84, 40) : Next i

                For i = 10 To 29 : stuff(i) = 0 : Next i
                numCorrect = 1 : yourAns = 0

                required = 4 + currentEchelon * 2

                ' Inflate with negative amounts shrinks pos(4) by 5 per level on every side: at
                ' echelon 4 it becomes (36, 36, 728, 392). It must follow the assignment of pos(4)
                ' above.
                pos(4).Inflate(-currentEchelon * 5, -currentEchelon * 5)

                'initial random dice rolls
                stuff(0) = randGen(1, 6)
                stuff(1) = randGen(1, 6)
                stuff(2) = randGen(1, 6)


            Case game.XL2

                initTemplate(1)

                timeLeft = 70 - currentEchelon * 5
                ' numCorrect is the number of squares, and correctAns picks which one is the odd
                ' one out.
                numCorrect = randGen(10 + 10 * currentEchelon, 30 + 10 * currentEchelon)
                correctAns = randGen(0, numCorrect - 1)
                stuff(0) = randGen(0, 199) 'what type of gewing [blue pen?] is it 
                stuff(1) = 64 + currentEchelon * 16 'what is the maximum growth that it can grow to

                ' Per-level table for the random size margin given to the odd square; it narrows
                ' from 30 to 50 at echelon 0 to 1 to 2 at echelon 9.
                Select Case currentEchelon
                    Case 0
                        required = randGen(30, 50)
                    Case 1
                        required = randGen(20, 40)
                    Case 2
                        required = randGen(15, 30)
                    Case 3
                        required = randGen(10, 20)
                    Case 4
                        required = randGen(5, 12)
                    Case 5
                        required = randGen(4, 10)
                    Case 6
                        required = randGen(4, 8)
                    Case 7
                        required = randGen(3, 7)
                    Case 8
                        required = randGen(2, 5)
                    Case 9
                        required = randGen(1, 2)
                End Select


                ' Every square first gets a side from randGen(16, stuff(1)) and a position that
                ' keeps it on screen.
                For i = 0 To numCorrect - 1
                    tempInt = randGen(16, stuff(1))
                    pos(i) = New Rectangle(randGen(0, 800 - tempInt), randGen(0, 600 - tempInt), tempInt, tempInt)
                Next i
                ' The odd square is then enlarged to stuff(1) + required, past the upper bound
                ' used for the others, and moved again so the larger box still fits on screen: at
                ' echelon 9 that is 209 or 210 against at most 208.
                pos(correctAns).Width = stuff(1) + required
                pos(correctAns).Height = stuff(1) + required
                pos(correctAns).X = randGen(0, 800 - pos(correctAns).Width)
                pos(correctAns).Y = randGen(0, 600 - pos(correctAns).Height)
                initLargeQtyBmp() : initTemplate(5)

            Case game.EIEIO

                initTemplate(2)
                initTemplate(5)

                pos(0) = New Rectangle(358, 226, 76, 120)

                ' The same ring of eight 128 by 88 boxes as in Q3, but with colours drawn from the
                ' full 0 to 255 range.
                pos(1) = New Rectangle(332, 0, 128, 88)
                pos(2) = New Rectangle(664, 0, 128, 88)
                pos(3) = New Rectangle(664, 242, 128, 88)
                pos(4) = New Rectangle(664, 480, 128, 88)
                pos(5) = New Rectangle(332, 480, 128, 88)
                pos(6) = New Rectangle(0, 480, 128, 88)
                pos(7) = New Rectangle(0, 242, 128, 88)
                pos(8) = New Rectangle(0, 0, 128, 88)

                For i = 1 To 8
                    someColorArray(i) = Color.FromArgb(255, randGen(0, 255), randGen(0, 255), randGen(0, 255))
                Next i

                pos(10) = New Rectangle(520, 8, 128, 24)
                pos(11) = New Rectangle(520, 32, 96, 24)

                pos(12) = New Rectangle(280, 136, 256, 72) ' move back 1 box to hide

                pos(9) = New Rectangle(320, 0, 280, 104)

                ' stuff(10) = 100 - level \ 2, 100 to 96, and the round starts with exactly that
                ' time.
                stuff(10) = 100 - currentEchelon \ 2
                timeLeft = stuff(10)
                stuff(11) = 0

                ' The goal is 1 plus the level.
                required = 1 + currentEchelon

                GoLeft = False : GoRight = False : GoFast = False : GoDown = False : GoUp = False

                getQuery()


            Case game.ZPICTURE
                initTemplate(1) : initTemplate(5)
                pos(0) = New Rectangle(40, 72, 432, 432) 'big pic
                pos(1) = New Rectangle(240, 8, 200, 32) 'your item
                pos(2) = New Rectangle(480, 96, 318, 128) 'other items area
                pos(3) = New Rectangle(496, 208, 248, 24) 'space for actual answer
                pos(4) = New Rectangle(272, 32, 240, 56)
                pos(5) = New Rectangle(496, 248, 256, 88)

                timeLeft = 300 - currentEchelon * 10
                ' numCorrect is the number of names put in the list, 10 plus 10 per level.
                numCorrect = 10 + 10 * currentEchelon
                ' The formula reaches 100 at echelon 9. The cap is MAXOBJECTS, the number of object
                ' IDs.
                If numCorrect > MAXOBJECTS Then numCorrect = MAXOBJECTS

                ' Per-level table of picture regions in pos(10) onward and the goal for that
                ' level.
                Select Case currentEchelon
                    Case 0
                        pos(10) = New Rectangle(216, 24, 72, 504) 'where to draw pics
                        pos(11) = New Rectangle(8, 264, 528, 88) 'where to draw pics
                        required = 2
                    Case 1
                        pos(10) = New Rectangle(16, 56, 248, 272) 'where to draw pics
                        pos(11) = New Rectangle(200, 248, 288, 264) 'where to draw pics
                        required = 2
                    Case 2
                        pos(10) = New Rectangle(16, 56, 112, 472) 'where to draw pics
                        pos(11) = New Rectangle(192, 56, 192, 472) 'where to draw pics
                        pos(12) = New Rectangle(384, 56, 120, 472) 'where to draw pics
                        required = 3
                    Case 3
                        pos(10) = New Rectangle(32, 56, 184, 472) 'where to draw pics
                        pos(11) = New Rectangle(296, 56, 176, 472) 'where to draw pics
                        pos(12) = New Rectangle(8, 192, 480, 184) 'where to draw pics
                        required = 3
                    Case 4
                        pos(10) = New Rectangle(32, 56, 184, 472) 'where to draw pics
                        pos(11) = New Rectangle(296, 56, 176, 472) 'where to draw pics
                        pos(12) = New Rectangle(8, 112, 480, 120) 'where to draw pics
                        pos(13) = New Rectangle(8, 272, 480, 120) 'where to draw pics
                        pos(14) = New Rectangle(8, 424, 480, 120) 'where to draw pics
                        required = 5
                    Case 5
                        pos(10) = New Rectangle(32, 56, 184, 472) 'where to draw pics
                        pos(11) = New Rectangle(8, 64, 480, 280) 'where to draw pics
                        pos(12) = New Rectangle(240, 360, 248, 168) 'where to draw pics
                        required = 3
                    Case 6
                        pos(10) = New Rectangle(88, 56, 344, 472) 'where to draw pics
                        pos(11) = New Rectangle(8, 140, 440, 336) 'where to draw pics
                        required = 2
                    Case 7
                        pos(10) = New Rectangle(8, 64, 128, 392) 'where to draw pics
                        pos(11) = New Rectangle(162, 54, 328, 448) 'where to draw pics
                        pos(12) = New Rectangle(120, 112, 52, 174) 'where to draw pics
                        pos(13) = New Rectangle(80, 336, 88, 176) 'where to draw pics
                        required = 4
                    Case 8
                        pos(10) = New Rectangle(8, 64, 304, 446) 'where to draw pics
                        pos(11) = New Rectangle(272, 64, 88, 96) 'where to draw pics
                        pos(12) = New Rectangle(344, 64, 136, 448) 'where to draw pics
                        pos(13) = New Rectangle(264, 184, 88, 328) 'where to draw pics
                        pos(14) = New Rectangle(40, 448, 184, 72) 'where to draw pics
                        required = 5
                    Case 9
                        pos(10) = New Rectangle(8, 64, 136, 448) 'where to draw pics
                        pos(11) = New Rectangle(136, 64, 48, 96) 'where to draw pics
                        pos(12) = New Rectangle(168, 64, 312, 448) 'where to draw pics
                        pos(13) = New Rectangle(144, 176, 24, 336) 'where to draw pics
                        required = 4
                End Select
                ' The list is emptied and moved to pos(5) before it is refilled for this round.
                ComboBox1.Items.Clear()
                ComboBox1.Location = New Point(pos(5).X, pos(5).Y)

                correctAns = randGen(0, 199)

                For i = 0 To 199 : chosen(i) = False : Next i
                ' numCorrect distinct names are added by rejection on object IDs 0 to 199, so
                ' numCorrect must stay at most 200.
                For i = 0 To numCorrect - 1
                    Do : tempInt = randGen(0, 199)
                    Loop While chosen(tempInt)
                    chosen(tempInt) = True

                    ComboBox1.Items.Add(objName(tempInt))
                Next i

                ''throw in correct answer as well
                If Not (ComboBox1.Items.Contains(objName(correctAns))) Then ComboBox1.Items.Insert(randGen(0, numCorrect - 1), objName(correctAns))
                ' Setting Sorted to True sorts the items, so the random insert position above does
                ' not decide where the answer ends up.
                ComboBox1.Sorted = True
                correctString = objName(correctAns)
                ComboBox1.Text = "Select answer"
                ComboBox1.Enabled = True
                ComboBox1.SelectedItem = 0
                ComboBox1.Show()

            Case game.LETTER1

                initTemplate(1) : initTemplate(5)
                ' The word length range widens with level: getWord(level \ 3 + 4, level + 5) gives
                ' 4 and 5 at echelon 0, 7 and 14 at echelon 9.
                correctString = getWord(currentEchelon \ 3 + 4, currentEchelon + 5)
                ' One 56 by 64 tile per letter, 64 pixels apart from x = 8; each letter's stuff
                ' entry starts at 0.
                For i = 0 To correctString.Length - 1
                    stuff(i) = 0
                    pos(i) = New Rectangle(8 + i * 64, 168, 56, 64)
                Next i
                pos(21) = New Rectangle(240, 8, 200, 32)
                pos(22) = New Rectangle(144, 368, 96, 32) 'type answer here
                pos(23) = New Rectangle(256, 368, 200, 40) 'center of text box

                pos(24) = New Rectangle(272, 32, 240, 56) 'center of time bar
                pos(25) = New Rectangle(256, 368, 280, 104) 'instructions &timebar

                ' The answer box is placed, shown, cleared for typing and focused before play
                ' starts.
                TextBox1.Location = New Point(pos(23).X, pos(23).Y)
                TextBox1.Text = "Type answer here"
                TextBox1.Show()
                TextBox1.SelectAll()
                TextBox1.Enabled = True
                TextBox1.Focus()
                yourAns = 0
                yourString = ""


                timeLeft = 100
                ' The goal is the word length minus 1 below echelon 5 and minus 2 from there on: a
                ' 10-letter word needs 9 or 8.
                If currentEchelon < 5 Then
                    required = correctString.Length - 1
                Else : required = correctString.Length - 2
                End If

            Case game.SIMONSEZ
                initTemplate(1) : initTemplate(2)
                pos(2) = New Rectangle(240, 8, 200, 32) 'your score
                pos(3) = New Rectangle(272, 328, 328, 72) 'sentence
                pos(4) = New Rectangle(272, 250, 248, 72) 'ready speakkk

                ' Time falls 5 per level from 110, the goal rises 1 per level from 4, and stuff(4)
                ' falls 5 per level from 75.
                timeLeft = 110 - currentEchelon * 5
                required = 4 + currentEchelon
                stuff(4) = 75 - currentEchelon * 5
                getQuery()

            ' The same state layout as RPS7, but with three move buttons at x = 272, 352 and 432
            ' and the menu button pos(3) moved in to x = 176 beside them.
            Case game.RPS
                '************** RPS *****************
                pos(0) = New Rectangle(272, 328, 72, 72)
                pos(1) = New Rectangle(352, 328, 72, 72)
                pos(2) = New Rectangle(432, 328, 72, 72)
                pos(3) = New Rectangle(176, 344, 88, 32) 'go to menu

                pos(4) = New Rectangle(352, 216, 72, 72) 'computer's hand 
                pos(5) = New Rectangle(352, 0, 48, 48) 'enemy emotion balloon 
                pos(6) = New Rectangle(280, 416, 152, 152) 'player emotion balloon 
                pos(7) = New Rectangle(312, 48, 152, 152) 'enemy picture 
                pos(9) = New Rectangle(616, 224, 168, 32) 'move name 
                pos(10) = New Rectangle(632, 376, 128, 136) 'rps picture for move name 
                pos(11) = New Rectangle(632, 16, 128, 136) 'uv index score 
                pos(25) = New Rectangle(400, 8, 216, 64) 'duel scores 
                yourAns = 0 : correctAns = 0 'duel scores
                stuff(0) = 0 '3-(die rolled)=die value 
                stuff(1) = 0 'player hand 
                stuff(2) = 3 * (currentEchelon + 1)
                stuff(3) = 0 'cpu move 
                stuff(4) = 0 'player move 
                stuff(5) = 3 * (currentEchelon + 1) + 2 'other die 
                stuff(6) = 0 'count what digit you are typing 
                numCorrect = 1 'which factor type you are typing in, (move or die combo) 
                ' The goal rises 1 every two levels from 2.
                required = 2 + currentEchelon \ 2
                LoadMusixData()
                initTemplate(5)

            Case game.OWNED

                initTemplate(5)
                ' Each level fixes one answer word in correctString.
                Select Case currentEchelon
                    Case 0 : correctString = "3cord"
                    Case 1 : correctString = "3alize"
                    Case 2 : correctString = "3quency"
                    Case 3 : correctString = "3peat"
                    Case 4 : correctString = "3wind"
                    Case 5 : correctString = "3construct"
                    Case 6 : correctString = "3turn"
                    Case 7 : correctString = "3quirement"
                    Case 8 : correctString = "3volve"
                    Case 9 : correctString = "3linquish"
                End Select

                pos(0) = New Rectangle(358, 426, 76, 120) 'me picture 

                ' stuff(0), stuff(1) and stuff(2) all grow with level: 0, 5 and 36 at echelon 0,
                ' 27, 23 and 126 at echelon 9.
                stuff(0) = currentEchelon * 3 'wet death
                stuff(1) = 5 + currentEchelon * 2 'small bubbles, large bubbles
                stuff(2) = 36 + 10 * currentEchelon 'bullet speed 

                maxAtOnce = 30
                ' All 31 slots are cleared and slot 0 is then made live as the player.
                For i = 0 To maxAtOnce : posExists(i) = False : Next i

                timeLeft = 150 + currentEchelon * 30
                GoLeft = False : GoRight = False : GoFast = False : GoDown = False : GoUp = False
                posExists(0) = True

            Case game.SWATMAN
                initTemplate(1) : initTemplate(2) : initTemplate(5)

                'for now a simple limit for max enemies/screen
                maxAtOnce = 40 + 10 * (currentEchelon + 1)

                timeLeft = 600 - currentEchelon * 20

                pos(0) = New Rectangle(0, 0, 64, 64)
                ' The reset runs to the level-scaled maxAtOnce, 50 at echelon 0 and 140 at echelon
                ' 9, so it clears more slots than the fixed-size games do.
                For i = 0 To maxAtOnce
                    posExists(i) = False
                Next i
                posExists(0) = True
                numCorrect = 22 - currentEchelon
                yourAns = 0
                ' ^ gives a Double, so the goal grows with the square of the level: 300 at echelon
                ' 0, 1200 at echelon 3, 8400 at echelon 9.
                required = 300 + currentEchelon ^ 2 * 100
                stuff(1) = 15 + currentEchelon * 5
                stuff(2) = 16 + 12 * currentEchelon
                stuff(0) = 0
                stuff(5) = 0
                scoreRect = New Rectangle(0, 0, 300, 100)
                Cursor.Hide()

            Case game.MO1
                initTemplate(5)
                ' Five 71 by 96 card boxes 104 apart from x = 153, each with a random value from 1
                ' to 13 in stuff(0) to stuff(4).
                For i = 0 To 4
                    pos(i) = New Rectangle(153 + 104 * i, 416, 71, 96)
                    stuff(i) = randGen(1, 13)
                Next i
                pos(11) = New Rectangle(204, 178, 384, 96) 'enemy me
                pos(14) = New Rectangle(248, 352, 288, 32) 'time bar
                pos(12) = New Rectangle(16, 16, 42, 94)
                pos(13) = New Rectangle(64, 16, 524, 96) 'stage & sum & practice machine stuff or somthing
                yourAns = 0 : correctAns = 0 'sum
                required = 100 + 25 * currentEchelon
                ' The round falls 30 per level from 600.
                timeLeft = 600 - currentEchelon * 30 'enemy bullet cooldown
                For i = 12 To 20 : stuff(i) = randGen(1, 13) : Next i 'enemies
                ' stuff(31) = 5 - level \ 3: 5 at echelons 0 to 2, then 4, 3, and 2 at echelon 9.
                stuff(31) = 5 - currentEchelon \ 3 '(the bomb sum), random stage # does not show
                getQuery()

            Case game.PICTOWORDS

                initTemplate(1)
                initTemplate(2)
                pos(0) = New Rectangle(80, 88, 632, 352) 'picture up space
                pos(5) = New Rectangle(320, 0, 152, 48) 'time bar part 1
                pos(3) = New Rectangle(176, 512, 456, 32) 'instructions
                pos(1) = New Rectangle(240, 8, 200, 32) 'show user input here
                pos(2) = New Rectangle(176, 456, 416, 40) 'type answer here
                pos(4) = New Rectangle(464, 8, 168, 32) 'time bar part 2

                TextBox1.Location = New Point(pos(2).X, pos(2).Y)
                TextBox1.Text = "Type answer here"

                ' Longer rounds go with higher goals: 900 ticks for 2 at echelons 0 and 1, up to
                ' 1800 for 4 at echelons 8 and 9.
                Select Case currentEchelon
                    Case 0, 1
                        required = 2 : timeLeft = 900
                    Case 2, 3, 4
                        required = 3 : timeLeft = 1200
                    Case 5, 6, 7
                        required = 4 : timeLeft = 1500
                    Case 8, 9
                        required = 4 : timeLeft = 1800
                End Select
                getQuery()

            Case game.MZ2K5

                initTemplate(5)
                pos(0) = New Rectangle(0, 192, 728, 24) 'time bar
                For i = 0 To 4
                    ' Five 512 by 22 platforms in pos(1) to pos(5), 32 apart from y = 246.
                    pos(i + 1) = New Rectangle(275, 246 + 32 * i, 512, 22) 'each of 5 platforms { each of 4 platforms, 1/5 movement}
                Next i
                pos(6) = New Rectangle(200, 155, 280, 32) ' answers
                pos(7) = New Rectangle(582, 16, 182, 32) 'instructions
                pos(8) = New Rectangle(80, 432, 32, 16) 'ball start-ish area
                pos(9) = New Rectangle(56, 448, 80, 48) 'radar thing
                pos(10) = New Rectangle(40, 512, 120, 24) 'score
                pos(11) = New Rectangle(260, 510, 40, 40) 'move left on map
                pos(12) = New Rectangle(344, 510, 40, 40) 'move right
                pos(13) = New Rectangle(432, 510, 40, 40) 'drop ball
                pos(14) = New Rectangle(595, 216, 192, 240) 'slide show
                pos(19) = New Rectangle(88, 112, 108, 108) 'poke bot background rectangle
                ' pos(20) sits wholly above the screen, from y = -150 to -2.
                pos(20) = New Rectangle(0, -150, 800, 148) ' warp point
                pos(21) = New Rectangle(120, 176, 664, 200) ' warp point replacement
                pos(22) = New Rectangle(236, 384, 320, 32) 'time out box
                pos(23) = New Rectangle(8, 216, 108, 108) 'wrong answer punishment button
                pos(16) = New Rectangle(595, 216, 192, 240)
                pos(18) = New Rectangle(256, 368, 280, 104)
                pos(17) = New Rectangle(285, 0, 200, 64)
                timeLeft = 600

                'stuff 1-4 is the positions that the platfroms will be cycling thu
                'stuff 5 which position it is currently in
                'stuff 6 after a certain amount of ticks in which kvalitey to cycle???
                'stuff 7 what part of the code to dexicite
                'stuff 12 what x pos button should be going to (?)

                For i = 0 To 40 : If Not i = 12 Then stuff(i) = 0
                Next i
                ' The loop above zeroes stuff(0) to stuff(40) except stuff(12), which keeps its
                ' earlier value; stuff(3), stuff(5) and stuff(7) then start at 1.
                stuff(3) = 1 : stuff(5) = 1 : stuff(7) = 1

                ' The goal rises 1500 per level from 500; the level here is act in normal play, as
                ' set at the top of the method.
                required = 500 + 1500 * currentEchelon

                LoadMusixData()
                getQuery()

            Case Else
                ' A game with no branch gets no setup and is ended at once through exitGame.
                exitGame(False, 0, 0)
        End Select

    End Sub


End Class
