' Advances whichever minigame gameClicked names by one tick: the matching Case counts down timers,
' moves rectangles in pos by their velocity and acceleration arrays, spawns and removes objects
' through posExists, tests collisions and input flags, and calls exitGame with a win flag, a point
' value and a bonus. All games share the same form fields with different meanings: stuff is
' per-game scratch, interm counts ticks of a closing or transition phase with 0 meaning play, and
' numCorrect, required, yourAns and correctAns hold progress and answers. Every delay is measured
' in calls. Option Compare Text makes the string comparisons below ignore case.
Option Compare Text

Imports Microsoft.VisualBasic.ControlChars   ' Provides ability to easily add carriage return, line feed, etc. to strings
Imports System.IO                            ' Used for reading in files, etc.
Imports System.Drawing.Drawing2D             ' Need this for advanced drawing properties!
Imports System.Drawing.Imaging               ' Need this for using the graphics object's color matrix

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "UPDATE"
    ''' <summary>
    ''' Advances the active minigame by one step per call. Nothing here waits on a clock: every
    ''' delay is a counter that this method changes by one, so the pace of every game depends only
    ''' on how often GameUpdate is called. Most branches guard their work with wonGame = False, so
    ''' once a game is won its objects stop moving and its counters stop scoring.
    ''' </summary>
    Private Sub GameUpdate()
        ' Scratch integers shared by all branches. i, j, k, n, q, c, d, g and x serve as loop
        ' indices, x and y also hold random picks, and numWilds is used only by the slot-machine
        ' branch. None of them keeps a value between calls, so no branch can rely on what another
        ' branch left in them.
        Dim i, j, k, y, x, n, q, numWilds, c, d, g As Integer

        'Hacked items
        If isItemGame() AndAlso wonGame = False Then
            ' Item handling runs ahead of the per-game logic on every tick of an item game until
            ' it is won, so anything it changes in the shared fields is already in place when the
            ' branch below reads them.
            handleItems()
        End If

        ' Exactly one Case runs per call, chosen by the game that was clicked. A gameClicked value
        ' with no matching Case makes the call do nothing beyond the item handling above.
        Select Case gameClicked
            Case game.PHONOREVERSI, game.DEL33T
                If wonGame = False Then
                    ' interm = 0 is normal play with the clock running; a positive value counts
                    ' ticks of the slide-out animation that follows an answer. This branch never
                    ' moves interm from 0 to 1; it only advances a value that is already positive.
                    If interm = 0 Then
                        ' The clock loses one per tick and is clamped at 0 before the test, so a
                        ' clock that was already 0 stays 0 and the loss path is taken on that tick
                        ' rather than going negative.
                        timeLeft -= 1
                        If timeLeft < 0 Then timeLeft = 0
                        If timeLeft = 0 Then
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)
                        End If
                        ' A warning sound plays once every 20 ticks within the last 100
                        ' ticks.
                        If timeLeft <= 100 AndAlso timeLeft Mod 20 = 0 Then playSFX("time.wav", 2)

                    ElseIf interm > 0 Then
                        ' Starting from interm = 1, the boxes move for 14 ticks before interm
                        ' reaches 15, so the query box rises 70 pixels and the edit box drops 210
                        ' pixels before both are snapped back to their parked rectangles.
                        pos(102).Y -= 5      'Move query box up
                        pos(101).Y += 15     'Move edit box down in sync with "enter" button
                        interm += 1
                        If interm = 15 Then
                            pos(101) = New Rectangle(320, 0, 152, 48)    'Put edit box far off screen
                            pos(102) = New Rectangle(256, 368, 280, 104)    'Put query box far off screen
                            ' The reward is built from the time still left. For example, timeLeft
                            ' = 235 at currentEchelon = 2 gives (235 \ 10) * 3 = 69 points and 235
                            ' \ 40 = 5 bonus. With fewer than required correct answers a new query
                            ' is loaded instead.
                            If numCorrect >= required Then
                                exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 40)   'Game is won!!
                            Else
                                getQuery()
                            End If
                            ' Clearing interm returns to normal play on the next tick, where the
                            ' clock resumes at the top of this branch.
                            interm = 0  ' No intermission
                        End If

                        ' During the animation the clock keeps falling unless the typed answer
                        ' matches, and under Option Compare Text that match ignores case. The
                        ' inner interm > 0 test skips the decrement on the tick where interm was
                        ' just cleared above, so that tick is not charged twice.
                        If yourString <> correctString Then    'Stop time when player is correct
                            If interm > 0 Then
                                timeLeft -= 1
                                If timeLeft < 0 Then timeLeft = 0
                                If timeLeft = 0 Then
                                    playSFX("wrong.mp3", 3)
                                    exitGame(False, 0, 0)
                                End If
                                If timeLeft <= 100 AndAlso timeLeft Mod 20 = 0 Then playSFX("time.wav", 2)
                            End If
                        End If

                    End If
                End If
            Case game.NUQULAR
                ' This branch never lowers timeLeft; it only reacts when the clock reads 0. And
                ' evaluates both operands here, which makes no difference because both are plain
                ' field reads.
                If timeLeft = 0 And wonGame = False Then
                    playSFX("wrong.mp3", 3)
                    exitGame(False, 0, 0)
                End If

                ' Objects spawn and move only during play; once interm is positive they stay
                ' frozen where they are.
                If interm = 0 AndAlso wonGame = False Then
                    'Make new objects
                    If roomformore() AndAlso randGen(0, 99) <= 8 Then
                        ' A new object spawns only when roomformore reports space and the roll
                        ' from randGen(0, 99) is 8 or less. The threshold sets how crowded the
                        ' screen gets, and AndAlso keeps the roll from being taken at all when
                        ' there is no room.
                        spawnObject()
                    End If

                    'Have objects fly by
                    For i = 1 To maxAtOnce
                        ' Slots 1 to maxAtOnce hold flying objects; slot 0 is not touched by this
                        ' loop. Each live object moves by its own velocity, and a slot whose
                        ' posExists flag is False is skipped without its rectangle being cleared.
                        If posExists(i) Then
                            pos(i).Offset(posVelX(i), posVelY(i))

                            'If object is offscreen, make it vanish
                            If pos(i).Top > 600 OrElse pos(i).Left < 0 OrElse pos(i).Top < 0 OrElse pos(i).Right > 800 Then
                                ' The bottom exit is judged by Top, so an object must fall fully
                                ' past 600 before it vanishes, while the other three edges remove
                                ' it as soon as any part crosses the boundary.
                                posExists(i) = False
                            End If
                        End If
                    Next
                End If


                ' A positive interm here is a short pause: from 1 it reaches 5 after four calls
                ' and then returns to play whether or not the target was met. Unlike the quiz
                ' games, no new query is loaded at the end of the pause.
                If interm > 0 Then
                    interm += 1

                    If interm >= 5 Then
                        interm = 0  ' No intermission
                        If numCorrect >= required Then
                            exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 40)   'Game is won!!
                        End If
                    End If
                End If


            Case game.WEIGH2GO
                If wonGame = False Then
                    If interm = 0 Then   'Playing
                        ' The clock is only watched here, never decremented, so the loss fires on
                        ' any play tick on which it reads 0.
                        If timeLeft = 0 Then
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)
                        End If
                    ElseIf interm > 0 Then
                        pos(102).Y -= 5      'Move query box up
                        pos(101).Y += 15     'Move edit box down in sync with "enter" button
                        interm += 1

                        ' The verdict comes once interm reaches 20: the boxes slide for the ticks
                        ' before it and the answer is then compared with correctAns. Time left
                        ' sets the reward, e.g. timeLeft = 300 at echelon 1 gives 30 * 2 = 60
                        ' points and 300 \ 50 = 6 bonus. The boxes are not parked again in this
                        ' branch.
                        If interm = 20 Then
                            If yourAns = correctAns Then
                                exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 50)   'Game is won!!
                            Else
                                exitGame(False, 0, 0)   'Game is lost
                            End If
                            interm = 0
                        End If
                    End If
                End If


            Case game.SPACE3

                ' Nothing in this game moves or scores once it is won.
                If wonGame = False Then

                    'Increase the platform speed every 50 game ticks!
                    If progress Mod 50 = 0 Then
                        ' On every 50th value of progress the speed of pos(1) grows by 1 on each
                        ' axis in the direction it already travels: 3 becomes 4 and -3 becomes -4.
                        ' A velocity of exactly 0 falls to the Else side and becomes -1, so it
                        ' starts moving left or up.
                        If posVelX(1) > 0 Then
                            posVelX(1) += 1
                        Else
                            posVelX(1) -= 1
                        End If
                        If posVelY(1) > 0 Then
                            posVelY(1) += 1
                        Else
                            posVelY(1) -= 1
                        End If
                    End If


                    'Make new objects
                    If roomformore() AndAlso randGen(0, 99) <= 10 Then
                        ' Spawn odds: roomformore must report space and the roll from randGen(0,
                        ' 99) must be 10 or less.
                        spawnObject()
                    End If


                    'Have objects fly by, and have platform catch them
                    For i = 2 To maxAtOnce
                        ' Objects start at slot 2 because slots 0 and 1 are the two rectangles
                        ' that bounce against each other below. An object touching pos(1) is
                        ' collected only if its horizontal velocity equals yourAns, so posVelX
                        ' doubles as the kind being searched for; every other object passes
                        ' through untouched and keeps flying.
                        If posExists(i) AndAlso pos(i).IntersectsWith(pos(1)) Then 'ball hits the platform
                            If posVelX(i) = yourAns Then     'Just the object for which you're searching
                                posExists(i) = False
                                playSFX("tap.wav")
                                ' Points scale with the collected object's weight: an objWeight of
                                ' 7 adds 70 to numCorrect.
                                numCorrect += objWeight(posID(i)) * 10 'Get points
                            End If
                        End If
                    Next

                    ' Example: numCorrect = 1450 against required = 1000 at currentEchelon = 1
                    ' gives (450 \ 100) * 2 = 8 points and 450 \ 300 = 1 bonus. The check runs
                    ' every tick, so the first tick that reaches required ends the game.
                    If numCorrect >= required Then
                        ' Points come from the overshoot: (numCorrect - required) \ 100 *
                        ' (currentEchelon + 1). The bonus is the overshoot \ 300.
                        exitGame(True, ((numCorrect - required) \ 100) * (currentEchelon + 1), (numCorrect - required) \ 300)  'Game is won!!
                    End If


                    'Bounce it?  Off of walls?
                    pos(1).Offset(posVelX(1), posVelY(1))
                    ' Each wall hit first pulls the rectangle back inside and then reverses the
                    ' matching velocity. Without the clamp a fast rectangle could remain past the
                    ' edge and flip direction again on the next tick, jittering in place.
                    If pos(1).Right > 800 Then
                        pos(1).X = 800 - pos(1).Width
                        posVelX(1) = -posVelX(1)
                    End If
                    If pos(1).Left < 0 Then
                        pos(1).X = 0
                        posVelX(1) = -posVelX(1)
                    End If
                    ' The bottom edge is not a wall: crossing 600 ends the game as a loss instead
                    ' of bouncing.
                    If pos(1).Bottom > 600 AndAlso wonGame = False Then
                        playSFX("wrong.mp3", 3)
                        exitGame(False, 0, 0)
                    End If
                    If pos(1).Top < 0 Then
                        pos(1).Y = 0
                        posVelY(1) = -posVelY(1)
                    End If

                    'Platform boing off of ball
                    If pos(0).IntersectsWith(pos(1)) Then
                        ' Overlap with pos(0) snaps pos(1) so its bottom sits at 579 minus
                        ' pos(0)'s height, then reverses its vertical speed. With heights 32 and
                        ' 16 that is Y = 531. Snapping out of the overlap keeps the reversal from
                        ' being undone by a second overlap on the next tick.
                        pos(1).Y = 579 - pos(1).Height - pos(0).Height
                        posVelY(1) = -posVelY(1)
                        playSFX("ball.wav")
                    End If
                End If


            Case game.EXTENDO
                If wonGame = False Then
                    'Make new objects and have them fly by
                    For i = 2 To maxAtOnce
                        ' Collectibles live in slots 2 to maxAtOnce; slot 1 is the growing
                        ' rectangle and slot 0 the one that ends the game on contact.
                        If posExists(i) Then
                            pos(i).Offset(0, -posVelY(i))   'Note the pos(i).offset is opposite sign of what you'd expect.
                            ' Subtracting posVelY moves the object up, and adding posAccelY each
                            ' tick makes that upward speed grow, so objects accelerate as they
                            ' rise.
                            posVelY(i) += posAccelY(i)

                            'If object is offscreen, make it vanish
                            If pos(i).Bottom < 0 Then
                                ' An object is dropped only after its bottom has passed above the
                                ' top edge, that is once it is fully out of view.
                                posExists(i) = False
                            End If

                            'Character collides with objects and adds to its width or height, based on direction
                            If pos(i).IntersectsWith(pos(1)) Then
                                ' A caught object is removed before pos(1) grows, so it cannot be
                                ' counted twice. Rectangle.Inflate adds its argument on both
                                ' sides: Inflate(0, 1) makes the height 2 taller and moves Y up by
                                ' 1, while Inflate(1, 0) widens by 2 and moves X left by 1. posID
                                ' 0 selects the height change.
                                posExists(i) = False
                                playSFX("blox2.wav")
                                If posID(i) = 0 Then
                                    pos(1).Inflate(0, 1) 'horizontal extension
                                Else
                                    pos(1).Inflate(1, 0) 'vertical extension
                                End If
                            End If
                        End If
                    Next

                    'Get score = area of platform!
                    numCorrect = (pos(1).Width * pos(1).Height)
                    ' The score is recomputed as width times height each tick, so a 40 by 30
                    ' rectangle scores 1200. The reward uses yourAns rather than time: yourAns =
                    ' 50 at echelon 2 gives 150 points and 25 bonus.
                    If numCorrect >= required Then
                        exitGame(True, yourAns * (currentEchelon + 1), yourAns \ 2)    'Game is won!!
                    End If


                    'Move
                    pos(1).Offset(posVelX(1), posVelY(1))

                    'Handle collisions - rebound off walls
                    If pos(1).Right > 800 Then
                        ' All four edges bounce in this game: the position is clamped back inside
                        ' first, then the velocity on that axis flips.
                        pos(1).X = 800 - pos(1).Width
                        posVelX(1) = -posVelX(1)
                    End If

                    If pos(1).Left < 0 Then
                        pos(1).X = 0
                        posVelX(1) = -posVelX(1)
                    End If

                    If pos(1).Bottom > 600 Then
                        pos(1).Y = 600 - pos(1).Height
                        posVelY(1) = -posVelY(1)
                    End If

                    If pos(1).Top < 0 Then
                        pos(1).Y = 0
                        posVelY(1) = -posVelY(1)
                    End If

                    'Lose if you ever crash into the big blox, which immediately grows to the max size blox allowed
                    If pos(0).IntersectsWith(pos(1)) AndAlso wonGame = False Then
                        ' Touching pos(0) at any moment during play is an immediate loss.
                        playSFX("wrong.mp3", 3)
                        exitGame(False, 0, 0)
                    End If
                End If


            Case game.MI1

                If wonGame = False Then

                    ' Same clock as the quiz games above, but the warning sound plays every 10
                    ' ticks from 80 down, and a timeout also hides and disables ComboBox1 so it
                    ' cannot take input after the game ends.
                    If interm = 0 AndAlso wonGame = False Then
                        timeLeft -= 1   'Count down!
                        If timeLeft < 0 Then timeLeft = 0
                        If timeLeft = 0 Then
                            playSFX("wrong.mp3", 3)
                            ComboBox1.Hide()
                            ComboBox1.Enabled = False
                            exitGame(False, 0, 0)  'You're out of time for this question
                        End If
                        If timeLeft <= 80 AndAlso timeLeft Mod 10 = 0 Then playSFX("time.wav", 2)

                    ElseIf interm > 0 Then
                        pos(102).Y -= 5      'Move query box up
                        pos(101).Y += 15     'Move edit box down in sync with "enter" button
                        interm += 1
                        ' This game's slide-out runs until interm reaches 20, longer than
                        ' PHONOREVERSI's 15, before the boxes are parked and the win or the next
                        ' query follows.
                        If interm = 20 Then
                            pos(101) = New Rectangle(320, 0, 152, 48)    'Put edit box far off screen
                            pos(102) = New Rectangle(256, 368, 280, 104)    'Put query box far off screen
                            If numCorrect >= required Then
                                exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 40)  'Game is won!!
                            Else
                                getQuery()   'Need to get a different query
                            End If
                            interm = 0  ' No intermission
                        End If

                        ' As in PHONOREVERSI, the clock keeps running during the animation unless
                        ' the answer matches, and the inner check avoids a decrement on the tick
                        ' interm was cleared.
                        If yourString <> correctString Then    'Stop time when player is correct
                            If interm > 0 Then
                                timeLeft -= 1
                                If timeLeft < 0 Then timeLeft = 0
                                If timeLeft = 0 Then
                                    playSFX("wrong.mp3", 3)
                                    ComboBox1.Hide()
                                    ComboBox1.Enabled = False
                                    exitGame(False, 0, 0)  'You're out of time for this question
                                End If
                                If timeLeft <= 80 AndAlso timeLeft Mod 10 = 0 Then playSFX("time.wav", 2)
                            End If
                        End If
                    End If
                End If

            Case game.CHOPTREE
                If interm = 0 AndAlso wonGame = False Then
                    timeLeft -= 1
                    ' <= here behaves the same as < elsewhere: any non-positive value becomes 0
                    ' before the loss test.
                    If timeLeft <= 0 Then timeLeft = 0
                    If timeLeft = 0 Then
                        playSFX("wrong.mp3", 3)
                        exitGame(False, 0, 0)
                    End If
                    ' Warnings play at 90, 75, 60, 45, 30 and 15 ticks remaining.
                    If timeLeft <= 100 AndAlso timeLeft Mod 15 = 0 Then playSFX("time.wav", 2)

                    ' stuff(4) keeps last tick's mouse x and stuff(3) the current one, so their
                    ' difference is the horizontal mouse movement over one tick. The order
                    ' matters: copying after the new read would make both equal. Subtracting
                    ' Me.Left turns the screen coordinate into one measured from the form's left
                    ' edge.
                    stuff(4) = stuff(3)
                    stuff(3) = Cursor.Position.X - Me.Left    'Mouse x coordinate
                    ' stuff(0) is the progress tally compared with required. The bonus uses
                    ' timeLeft \ 5, much larger than the quiz games: 200 ticks left gives 40 bonus
                    ' and, at echelon 0, 20 points.
                    If stuff(0) >= required Then exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 5)
                End If


            Case game.DISHOUT
                If interm = 0 AndAlso wonGame = False Then
                    ' The clock is not lowered in this branch; it only ends play when it reads 0.
                    If timeLeft = 0 Then
                        playSFX("wrong.mp3", 3)
                        exitGame(False, 0, 0)
                    End If

                    'Make new objects and have them fly by
                    If roomformore() AndAlso randGen(0, 99) <= 10 Then spawnObject()


                    'Move avatar
                    pos(0).X += posVelX(0)
                    ' The avatar moves by its velocity each tick and bounces off all four edges,
                    ' each clamp putting it back inside before the velocity on that axis flips.
                    pos(0).Y += posVelY(0)

                    'Collision off edge of screen
                    If pos(0).Right > 800 Then
                        pos(0).X = 800 - pos(0).Width
                        posVelX(0) = -posVelX(0)
                    End If
                    If pos(0).Left < 0 Then
                        pos(0).X = 0
                        posVelX(0) = -posVelX(0)
                    End If
                    If pos(0).Bottom > 600 Then
                        pos(0).Y = 600 - pos(0).Height
                        posVelY(0) = -posVelY(0)
                    End If
                    If pos(0).Top < 0 Then
                        pos(0).Y = 0
                        posVelY(0) = -posVelY(0)
                    End If

                    ' While the mouse is held and stuff(2) holds a plate (anything but -1), grip
                    ' strength stuff(0) drains by one per tick. Starting at 30 it lasts 30 ticks;
                    ' on reaching 0 the plate is dropped, stuff(2) becomes -1 and mDown is
                    ' cleared, so the drain stops until a new grab.
                    If mDown = True AndAlso stuff(2) <> -1 Then   'Mouse is down and holding a plate
                        stuff(0) -= 1   'Decrease strength
                        If stuff(0) <= 0 Then
                            errText("Lost grip on plate!", Me.ClientRectangle)
                            playSFX("break.mp3")
                            stuff(2) = -1
                            mDown = False           'They crashed
                        End If
                    End If

                ElseIf interm > 0 AndAlso wonGame = False Then
                    ' The positive-interm phase of this game always ends in a win 19 ticks later;
                    ' no loss is decided in this part.
                    interm += 1
                    If interm = 20 Then
                        exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 40)  'Game is won!!
                    End If
                End If

                'Continue improving strength!
                If stuff(6) > 0 Then
                    ' stuff(6) counts down on every tick regardless of interm or wonGame and stops
                    ' at 0, so it always runs out.
                    stuff(6) -= 1
                End If


            Case game.SAFEZONE
                ' pos(0) is a single full-height bar that moves left by posVelX(0) on each tick of
                ' play.
                If wonGame = False Then

                    'Update all squares to be moving new spot (each tick)
                    pos(0).X -= posVelX(0)


                    'When rightmost left block goes off the screen, remove it and add a dispensing block off the screen
                    If pos(0).X < 0 Then
                        ' When the bar passes the left edge it is recycled: a warning plays, its
                        ' speed rises by randGen(1, 4), and it reappears as a 48 by 600 bar at a
                        ' random x from 500 to 800. Each recycle counts in numCorrect, so the
                        ' speed keeps climbing until correctAns passes are done.
                        playSFX("warning.mp3")
                        posVelX(0) += randGen(1, 4)  'Add random acceleration
                        pos(0) = New Rectangle(randGen(500, 800), 0, 48, 600)
                        numCorrect += 1
                        ' After the last pass the outcome rests on yourAns alone. Example: yourAns
                        ' = 2350 with required = 2000 at echelon 0 gives 350 \ 100 = 3 points and
                        ' 0 bonus; anything below 2000 loses.
                        If numCorrect >= correctAns Then
                            If yourAns >= required Then
                                ' Points = (yourAns - required) \ 100 * (currentEchelon +
                                ' 1), with a bonus of the overshoot \ 1000.
                                exitGame(True, ((yourAns - required) \ 100) * (currentEchelon + 1), (yourAns - required) \ 1000) 'Game is won!!
                            Else
                                playSFX("wrong.mp3", 3)
                                exitGame(False, 0, 0)
                            End If
                        End If
                    End If

                End If

            Case game.AUDIOWORDS

                If wonGame = False Then

                    If interm = 0 AndAlso wonGame = False Then
                        ' stuff(3) = 0 is the listening phase and 1 the answering phase. While
                        ' listening, stuff(0) counts ticks to the next letter, stuff(1) is the
                        ' period it reloads to and stuff(5) is the index of the next letter in
                        ' correctString.
                        If stuff(3) = 0 Then
                            stuff(0) -= 1
                            If stuff(0) = 0 Then    'Time to speak!
                                x = randGen(1, 2)
                                ' The file name is the letter itself under the letters folder, and
                                ' the second argument alternates with the index: index 0 passes 2,
                                ' index 1 passes 3, index 2 passes 2 again.
                                playSFX("\letters\" & correctString.Substring(stuff(5), 1) & ".wav", (((stuff(5) Mod 2) + 2))) ' Speak the letters

                                stuff(0) = stuff(1)   'tPeriod (speed of game (i.e. time between reading next letter))
                                stuff(5) += 1
                            End If
                            ' Once every letter has been spoken the phase flips and the text box
                            ' is shown and focused; setting stuff(3) to 1 makes this happen on one
                            ' tick only.
                            If stuff(5) >= correctString.Length Then
                                stuff(3) = 1
                                TextBox1.Enabled = True
                                TextBox1.Show()
                                TextBox1.SelectAll()
                                TextBox1.Focus()
                            End If
                        Else
                            ' The answer clock only runs once all letters are spoken, so the
                            ' listening time costs nothing.
                            timeLeft -= 1
                            If timeLeft < 0 Then timeLeft = 0
                            If timeLeft = 0 Then
                                playSFX("wrong.mp3", 3)
                                exitGame(False, 0, 0)
                            End If
                            If timeLeft <= 100 AndAlso timeLeft Mod 20 = 0 Then playSFX("time.wav", 2)
                        End If
                    ElseIf interm > 0 Then
                        ' Slide-out and time handling match PHONOREVERSI: 14 ticks of motion, then
                        ' the boxes are parked and either the win or the next query follows.
                        pos(102).Y -= 5      'Move query box up
                        pos(101).Y += 15     'Move edit box down in sync with "enter" button
                        interm += 1
                        If interm = 15 Then
                            pos(101) = New Rectangle(320, 0, 152, 48)    'Put edit box far off screen
                            pos(102) = New Rectangle(256, 368, 280, 104)    'Put query box far off screen
                            If numCorrect >= required Then
                                exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 40)  'Game is won!!
                            Else
                                getQuery()   'Need to get a different query
                            End If
                            interm = 0  ' No intermission
                        End If

                        If yourString <> correctString Then    'Stop time when player is correct
                            If interm > 0 Then
                                timeLeft -= 1
                                If timeLeft < 0 Then timeLeft = 0
                                If timeLeft = 0 Then
                                    playSFX("wrong.mp3", 3)
                                    exitGame(False, 0, 0)  'You're out of time for this question
                                End If
                                If timeLeft <= 100 AndAlso timeLeft Mod 20 = 0 Then playSFX("time.wav", 2)
                            End If
                        End If
                    End If
                End If


            Case game.THEELEMENTZ

                If wonGame = False Then

                    If interm = 0 Then   'During interval, do nothing
                        ' In this game the clock runs throughout normal play.
                        timeLeft -= 1
                        If timeLeft < 0 Then timeLeft = 0
                        If timeLeft = 0 Then
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)
                        End If
                        If timeLeft <= 100 AndAlso timeLeft Mod 20 = 0 Then playSFX("time.wav", 2)
                    ElseIf interm > 0 Then
                        pos(102).Y -= 5      'Move query box up
                        pos(101).Y += 15     'Move edit box down in sync with "enter" button
                        interm += 1
                        If interm = 15 Then
                            pos(101) = New Rectangle(320, 0, 152, 48)    'Put edit box far off screen
                            pos(102) = New Rectangle(256, 368, 280, 104)    'Put query box far off screen
                            ' Winning needs two counts at once: numCorrect must reach required and
                            ' stuff(0) must reach stuff(1). If either falls short a new query is
                            ' loaded.
                            If numCorrect >= required AndAlso stuff(0) >= stuff(1) Then
                                exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 40)  'Game is won!!
                            Else
                                getQuery()
                            End If
                            interm = 0  ' No intermission
                        End If

                        If yourString <> correctString Then    'Stop time when player is correct
                            If interm > 0 Then
                                timeLeft -= 1
                                If timeLeft < 0 Then timeLeft = 0
                                If timeLeft = 0 Then
                                    playSFX("wrong.mp3", 3)
                                    exitGame(False, 0, 0)
                                End If
                                If timeLeft <= 100 AndAlso timeLeft Mod 20 = 0 Then playSFX("time.wav", 2)
                            End If
                        End If
                    End If
                End If


            Case game.MO3
                If wonGame = False Then   'Playing - hard to exceed estimate
                    ' Only the timeout is handled here; the clock is neither lowered nor any play
                    ' advanced in this branch.
                    If timeLeft = 0 Then
                        playSFX("wrong.mp3", 3)
                        exitGame(False, 0, 0)
                    End If
                End If


            Case game.BLOBCHUNK
                If wonGame = False Then
                    If interm = 0 Then   'Playing
                        ' During play the branch only watches for the clock reaching 0.
                        If timeLeft = 0 Then
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)
                        End If
                    Else
                        ' interm counts up on every tick after the answer phase begins, and the
                        ' verdict is taken when it equals exactly 75. Because it keeps rising
                        ' afterwards, the verdict runs once.
                        If interm = 75 AndAlso wonGame = False Then
                            ' The answer wins if it is within required of correctAns, with bonus
                            ' tiers by distance: exact gives 4, within required / 3 gives 3,
                            ' within required / 2 gives 2, else 0. The divisions are floating
                            ' point, so required = 10 allows a distance of 3 for tier 3. Points
                            ' shrink with distance: required = 30, distance 8, echelon 1 gives 44.
                            If Math.Abs(yourAns - correctAns) <= required Then
                                Dim p As Integer = 0
                                If Math.Abs(yourAns - correctAns) = 0 Then
                                    p = 4
                                ElseIf Math.Abs(yourAns - correctAns) <= required / 3 Then
                                    p = 3
                                ElseIf Math.Abs(yourAns - correctAns) <= required / 2 Then
                                    p = 2
                                End If
                                exitGame(True, (required - Math.Abs(yourAns - correctAns)) * (currentEchelon + 1), p)   'Game is won!!
                            Else
                                playSFX("wrong.mp3", 3)
                                exitGame(False, 0, 0)   'Game is lost
                            End If
                        End If
                        interm += 1
                    End If
                End If


            Case game.SLIME
                If wonGame = False Then

                    'Make new bad objects and have them fly horizontally
                    If roomformore() AndAlso randGen(0, 99) <= stuff(1) Then spawnObject()


                    'Change slime level... Update slime level
                    If GoDown = True Then
                        '-1 = slow down; 0 = no change; 1 = increase (speed up)
                        posAccelY(0) += 1
                        ' Holding a direction changes the acceleration by 1 per tick, and each
                        ' direction clamps it so it stays in the range -3 to 3.
                        If posAccelY(0) > 3 Then posAccelY(0) = 3 ' SPEED LIMIT
                    End If

                    If GoUp = True Then
                        '-1 = slow down; 0 = no change; 1 = increase (speed up)
                        posAccelY(0) -= 1
                        If posAccelY(0) < -3 Then posAccelY(0) = -3 ' SPEED LIMIT
                    End If

                    ' Velocity integrates the acceleration but is capped at 10 - numCorrect and
                    ' floored at 0, so the slime never shrinks and every hit it has taken lowers
                    ' its top speed: after 4 hits the cap is 6. Once numCorrect exceeds 10 the cap
                    ' is negative and the floor holds the speed at 0.
                    posVelY(0) += posAccelY(0)
                    If posVelY(0) > 10 - numCorrect Then
                        posVelY(0) = 10 - numCorrect
                    End If
                    If posVelY(0) < 0 Then
                        posVelY(0) = 0
                    End If

                    ' Only Height grows; Y stays fixed, so each tick moves the bottom edge by the
                    ' velocity.
                    pos(0).Height += posVelY(0)


                    'Float objects horizontally (accelerating if below the max speed)
                    For i = 1 To maxAtOnce
                        ' Objects fly horizontally, speeding up by their own acceleration, and
                        ' vanish when either side edge is crossed.
                        If posExists(i) Then
                            posVelX(i) += posAccelX(i)
                            pos(i).Offset(posVelX(i), 0)

                            If pos(i).X < 0 OrElse pos(i).Right > 800 Then
                                posExists(i) = False
                            End If
                        End If
                    Next

                    For g = 1 To maxAtOnce
                        ' A hit freezes the object by zeroing both its velocity and acceleration;
                        ' the posVelX <> 0 test then stops the same stuck object from scoring
                        ' again on later ticks. numCorrect counts hits, and reaching stuff(0)
                        ' loses and leaves the loop at once.
                        If pos(g).IntersectsWith(pos(0)) AndAlso posExists(g) = True AndAlso posVelX(g) <> 0 Then   ' & collision
                            posVelX(g) = 0
                            posAccelX(g) = 0
                            playSFX("goo.wav")
                            numCorrect += 1
                            If numCorrect >= stuff(0) Then
                                playSFX("wrong.mp3", 3)
                                exitGame(False, 0, 0) 'Game is lost
                                Exit For
                            End If
                        End If
                    Next


                    'Check for end of game (i.e. if slime's top is over the charger, it IS charged!!)
                    If pos(0).IntersectsWith(pos(101)) Then
                        ' Reaching pos(101) wins, rewarding hits to spare: stuff(0) = 5 with 2
                        ' hits at echelon 1 gives 3 * 20 * 2 = 120 points and 3 bonus.
                        exitGame(True, CInt((stuff(0) - numCorrect) * 20 * (currentEchelon + 1)), CInt(stuff(0) - numCorrect))
                    End If
                End If


            Case game.SQUAREZIA
                If wonGame = False Then
                    ' The clock only runs during play, but the clamp and the loss check apply in
                    ' any phase.
                    If interm = 0 Then   'Playing
                        timeLeft -= 1
                    End If

                    If timeLeft < 0 Then timeLeft = 0

                    If timeLeft = 0 Then
                        playSFX("wrong.mp3", 3)
                        exitGame(False, 0, 0)
                    End If


                    ' Warnings play at 20, 15, 10 and 5 remaining, and only during play.
                    If timeLeft <= 20 AndAlso timeLeft Mod 5 = 0 AndAlso interm = 0 Then playSFX("time.wav", 2)

                    ' Any intermission in this game ends as a loss after interm reaches 20; no win
                    ' is decided in this branch.
                    If interm > 0 Then
                        interm += 1
                        If interm >= 20 Then exitGame(False, 0, 0)
                    End If

                End If
            Case game.COLD2
                If wonGame = False Then
                    If timeLeft = 0 Then
                        playSFX("wrong.mp3", 3)
                        exitGame(False, 0, 0)
                    End If

                    'Move the player and the squares together
                    If GoUp = True Then
                        ' Each held direction moves the player and squares 1 to stuff(0) by 25
                        ' pixels, so they travel as one group. Holding opposite keys moves them
                        ' out and back within the same tick.
                        pos(0).Y -= 25
                        For i = 1 To stuff(0)
                            pos(i).Y -= 25
                        Next
                    End If

                    If GoDown = True Then
                        pos(0).Y += 25
                        For i = 1 To stuff(0)
                            pos(i).Y += 25
                        Next
                    End If

                    If GoLeft = True Then
                        pos(0).X -= 25
                        For i = 1 To stuff(0)
                            pos(i).X -= 25
                        Next
                    End If

                    If GoRight = True Then
                        pos(0).X += 25
                        For i = 1 To stuff(0)
                            pos(i).X += 25
                        Next
                    End If

                    ' Only the player is clamped to the 800 by 600 area. When the player is pushed
                    ' into an edge the squares still move, so pressing against a wall shifts the
                    ' squares relative to the player.
                    If pos(0).X < 0 Then pos(0).X = 0
                    If pos(0).Y < 0 Then pos(0).Y = 0

                    If pos(0).Right > 800 Then pos(0).X = 800 - pos(0).Width
                    If pos(0).Bottom > 600 Then pos(0).Y = 600 - pos(0).Height


                    'Check obstacle collisions...


                    For i = 1 To stuff(0) ' Each square...
                        ' Walls occupy slots 11 to 10 + stuff(1), and posID holds each wall's
                        ' remaining strength. On every tick a square overlaps a live wall, that
                        ' wall loses randGen(1, 2).
                        For j = 11 To 10 + stuff(1)  'For each wall...
                            If pos(i).IntersectsWith(pos(j)) AndAlso posID(j) > 0 Then
                                posID(j) -= randGen(1, 2)  'Get rid of the j-th hit block
                                ' The sound follows the remaining strength as a share of
                                ' correctAns; Case ranges overlap at their ends and the first
                                ' match wins. With correctAns = 48: 45 to 48 gives blox1, 32 to 45
                                ' blox2, 16 to 32 blox3, 1 to 16 blox4, and 0 or below blox5. Each
                                ' plays only when randGen(0, 4) returns 0.
                                Select Case posID(j) 'Speak lowest dropped block

                                    Case 15 * correctAns / 16 To correctAns
                                        If randGen(0, 4) = 0 Then playSFX("blox1.wav")
                                    Case 2 * correctAns / 3 To 15 * correctAns / 16
                                        If randGen(0, 4) = 0 Then playSFX("blox2.wav")
                                    Case correctAns / 3 To 2 * correctAns / 3
                                        If randGen(0, 4) = 0 Then playSFX("blox3.wav")
                                    Case 1 To correctAns / 3
                                        If randGen(0, 4) = 0 Then playSFX("blox4.wav")
                                    Case Else
                                        If randGen(0, 4) = 0 Then playSFX("blox5.wav")
                                End Select
                                ' A wall counts as destroyed once its strength reaches 0 or less,
                                ' and the posID(j) > 0 test above keeps it from being counted
                                ' again on later ticks.
                                If posID(j) <= 0 Then   '... and if block when it's over is all the way gone
                                    numCorrect += 1
                                    playSFX("blox5.wav")
                                End If
                            End If

                        Next
                    Next
                    If numCorrect >= required Then
                        exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 50)  'Game is won!!
                    End If
                    ' Any square touching the player starts the intermission, but the interm = 0
                    ' test lets only the first such square in a tick start it.
                    For n = 1 To stuff(0)
                        If pos(n).IntersectsWith(pos(0)) AndAlso interm = 0 Then
                            playSFX("ow.wav")
                            interm += 1
                            errText("OW!", New Rectangle(pos(0).X - 20, pos(0).Y, pos(0).Width + 20, pos(0).Height))
                        End If
                    Next
                    ' The counter also advances on the tick of the hit, so the loss comes on the
                    ' 19th call counting the one with the hit.
                    If interm > 0 Then
                        interm += 1
                        If interm >= 20 Then
                            exitGame(False, 0, 0)
                        End If
                    End If
                End If
            Case game.SLOTS
                If wonGame = False Then
                    If interm = 0 Then   ' Playing
                        ' While idle, every tick re-randomises the reels so they appear to spin.
                        spinReels()  'spin them!  (Randomize positions of each one)
                    Else
                        ' The two stop sounds mark interm 8 and 14.
                        If interm = 8 OrElse interm = 14 Then playSFX("blox1.wav") 'reel stops! (you want to hear it though - music may sound like dice)

                        ' Spins slow in steps: during interm 1 to 4 only odd values spin (1 and
                        ' 3), from 5 to 15 every third value spins (6, 9, 12, 15), and after 15
                        ' the reels stay put until the pay is judged.
                        If interm < 5 Then   'At first, the reels spin rapidly
                            If interm Mod 2 = 1 Then spinReels()
                        ElseIf interm >= 5 AndAlso interm <= 15 Then  'Starting up the final two reels
                            If interm Mod 3 = 0 Then spinReels()
                        End If

                        interm += 1
                        ' The result is judged once, when interm reaches 23; the three reels are
                        ' read from posID(1) to posID(3).
                        If interm = 23 Then ' Game has ended

                            ' numWilds counts wilds for the free-roll multiplier.
                            numWilds = 0  'The number of wilds in a row
                            For j = 1 To 3
                                If posID(j) = SYM_WILD Then numWilds += 1      'Add number of wilds to the pay
                            Next

                            ' The ElseIf chain runs from best to worst prize and the first match
                            ' wins; a wild counts as any symbol. For wild, seven, seven the
                            ' three-wild test fails and the seven test matches with numWilds = 1,
                            ' so stuff(11) = 30 and the pay is stuff(4) * (currentEchelon + 1) *
                            ' 2. stuff(0) to stuff(5) are the per-prize pay values and stuff(11)
                            ' the number of ting spawns released below.
                            If posID(1) = SYM_WILD AndAlso posID(2) = SYM_WILD AndAlso posID(3) = SYM_WILD Then 'JACKPOT!
                                playSFX("wow.mp3", 2)
                                playSFX("party.mp3")
                                ' The jackpot pays stuff(5) scaled by echelon only; it gets no
                                ' wild doubling even though all three reels are wild.
                                stuff(12) = stuff(5) * (currentEchelon + 1)
                                correctString = "OH YEAH!! WE HAVE A JACKPOT WINNER!!!"
                                stuff(11) = 35
                            ElseIf (posID(1) = SYM_WILD OrElse posID(1) = SYM_SVN) AndAlso (posID(2) = SYM_WILD OrElse posID(2) = SYM_SVN) AndAlso (posID(3) = SYM_WILD OrElse posID(3) = SYM_SVN) Then  ' 7777
                                playSFX("wow.mp3", 2)
                                playSFX("applause.mp3")
                                correctString = "7 7 7 !!!!!  Excellent!!!!"
                                stuff(11) = 20 + 10 * numWilds
                                If numWilds = 0 Then
                                    stuff(12) = stuff(4) * (currentEchelon + 1)
                                Else    'FREE ROLLS!! (really good)
                                    stuff(12) = stuff(4) * (currentEchelon + 1) * 2 * numWilds
                                End If
                            ElseIf (posID(1) = SYM_WILD OrElse posID(1) = SYM_BAR) AndAlso (posID(2) = SYM_WILD OrElse posID(2) = SYM_BAR) AndAlso (posID(3) = SYM_WILD OrElse posID(3) = SYM_BAR) Then ' BBBBBBBBBBBB
                                playSFX("wow.mp3", 2)
                                correctString = "Bar x3!!!!  Superb!!!!"
                                stuff(11) = 16 + 8 * numWilds
                                If numWilds = 0 Then
                                    stuff(12) = stuff(3) * (currentEchelon + 1)
                                Else    'FREE ROLLS!! (really good)
                                    stuff(12) = stuff(3) * (currentEchelon + 1) * 2 * numWilds
                                End If
                            ElseIf (posID(1) = SYM_WILD OrElse posID(1) = SYM_PLM) AndAlso (posID(2) = SYM_WILD OrElse posID(2) = SYM_PLM) AndAlso (posID(3) = SYM_WILD OrElse posID(3) = SYM_PLM) Then 'plums
                                playSFX("cool.mp3")
                                correctString = "3 Plums!!!  Wonderful!!!"
                                stuff(11) = 15 + 5 * numWilds
                                If numWilds = 0 Then
                                    stuff(12) = stuff(2) * (currentEchelon + 1)
                                Else 'FREE ROLLS!! (really good)
                                    stuff(12) = stuff(2) * (currentEchelon + 1) * 2 * numWilds
                                End If
                            ElseIf (posID(1) = SYM_WILD OrElse posID(1) = SYM_ORNG) AndAlso (posID(2) = SYM_WILD OrElse posID(2) = SYM_ORNG) AndAlso (posID(3) = SYM_WILD OrElse posID(3) = SYM_ORNG) Then 'oranges
                                playSFX("wingame.wav")
                                correctString = "3 Oranges!!  Great!!!"
                                stuff(11) = 10 + 3 * numWilds
                                If numWilds = 0 Then
                                    stuff(12) = stuff(1) * (currentEchelon + 1)
                                Else 'FREE ROLLS!! (really good)
                                    stuff(12) = stuff(1) * (currentEchelon + 1) * 2 * numWilds
                                End If
                            ElseIf (posID(1) = SYM_WILD OrElse posID(1) = SYM_CHRY) AndAlso (posID(2) = SYM_WILD OrElse posID(2) = SYM_CHRY) AndAlso (posID(3) = SYM_WILD OrElse posID(3) = SYM_CHRY) Then 'CHERRIES!
                                playSFX("wingame.wav")
                                correctString = "3 Cherries!  Nice!!"
                                stuff(11) = 5 + 2 * numWilds
                                If numWilds = 0 Then
                                    stuff(12) = stuff(0) * (currentEchelon + 1)
                                Else 'FREE ROLLS!! (really good)
                                    stuff(12) = stuff(0) * (currentEchelon + 1) * 2 * numWilds
                                End If
                            ElseIf ((posID(1) = SYM_WILD OrElse posID(1) = SYM_CHRY) AndAlso (posID(2) = SYM_WILD OrElse posID(2) = SYM_CHRY)) OrElse ((posID(1) = SYM_WILD OrElse posID(1) = SYM_CHRY) AndAlso (posID(3) = SYM_WILD OrElse posID(3) = SYM_CHRY)) OrElse ((posID(2) = SYM_WILD OrElse posID(2) = SYM_CHRY) AndAlso (posID(3) = SYM_WILD OrElse posID(3) = SYM_CHRY)) Then  'CHERRIES!
                                playSFX("correct.mp3")
                                correctString = "2 Cherries:  Good!"
                                stuff(11) = 2 + numWilds
                                If numWilds = 0 Then
                                    ' Pay here is a third of the cherry pay, scaled by echelon and
                                    ' doubled per wild as above.
                                    stuff(12) = (stuff(0) / 3) * (currentEchelon + 1)
                                Else 'FREE ROLLS!! (really good)
                                    stuff(12) = (stuff(0) / 3) * (currentEchelon + 1) * 2 * numWilds
                                End If
                            ElseIf (posID(1) = SYM_WILD OrElse posID(1) = SYM_CHRY) OrElse (posID(2) = SYM_WILD OrElse posID(2) = SYM_CHRY) OrElse (posID(3) = SYM_WILD OrElse posID(3) = SYM_CHRY) Then 'CHERRIES!
                                playSFX("saved.wav")
                                correctString = "1 Cherry: OK"
                                stuff(11) = 1 + numWilds
                                If numWilds = 0 Then
                                    stuff(12) = (stuff(0) / 15) * (currentEchelon + 1)
                                Else 'FREE ROLLS!! (really good)
                                    stuff(12) = (stuff(0) / 15) * (currentEchelon + 1) * 2 * numWilds
                                End If
                            Else  'LOST STUFF
                                ' A losing spin pays 0, and stuff(11) is left as it was.
                                playSFX("buzz.wav")
                                correctString = "Better luck next time!"
                                stuff(12) = 0
                            End If

                            ' numCorrect is the running total paid and yourAns the rolls left;
                            ' this runs once per spin because interm passes 23 only once.
                            numCorrect += stuff(12)  ' Add to the pay...
                            yourAns -= 1  'yourAns is the number of $ rolls Left

                            'Yes, a slot machine coin has left him (or his bank account... ha ha...)
                            scoreRect = New Rectangle(584, 80, 88, 32)    'Place score off the visible screen for now
                            ' stuff(13) drives the score rectangle upward by 2 pixels per tick for
                            ' 20 ticks below, 40 pixels in all.
                            stuff(13) = 20 ' Blink counter for score

                        ElseIf interm >= 35 Then  'Ok, is the game over?
                            ' The session is won only when numCorrect is positive. Example:
                            ' numCorrect = 450 at echelon 2 gives 450 points and 450 \ 300 = 1
                            ' bonus; the losing sound plays only for a session that paid nothing.
                            If yourAns <= 0 Then
                                If numCorrect = 0 Then
                                    playSFX("wrong.mp3", 3)
                                End If
                                ' The session is won only if some roll paid. The bonus is
                                ' numCorrect \ ((currentEchelon + 1) * 100).
                                exitGame(IIf(numCorrect > 0, True, False), numCorrect, numCorrect \ ((currentEchelon + 1) * 100))
                            Else
                                interm = 0
                                spinReels()
                                playSFX("dice.mp3")
                            End If
                        End If
                    End If
                End If
                ' Outside the wonGame guard, each pending stuff(11) effect is released on ticks
                ' where randGen(0, 3) returns 1: a ting plays, an object spawns if there is room,
                ' and the count drops by one. The sound and decrement happen even when no object
                ' fits.
                If stuff(11) > 0 Then
                    If randGen(0, 3) = 1 Then
                        playSFX("ting.wav")
                        If roomformore() Then
                            spawnObject()  'Just like his huge pay, the games will hold ever more stuff as he gets towards the end.  .... suckah!
                        End If
                        stuff(11) -= 1
                    End If
                End If
                ' Slots 11 upward are the objects from those releases; each moves by its velocity
                ' and is removed once its top passes 600.
                For q = 11 To maxAtOnce
                    If posExists(q) Then   ' Speed things up (faster number falloff)
                        pos(q).Offset(posVelX(q), posVelY(q))
                        If pos(q).Top > 600 Then
                            posExists(q) = False
                        End If
                    End If
                Next
                If stuff(13) > 0 Then
                    scoreRect.Y -= 2
                    stuff(13) -= 1        ' Blink
                End If
            Case game.WHEREITSAT
                If wonGame = False Then
                    ' The clock is only watched here, never lowered.
                    If interm = 0 Then
                        If timeLeft = 0 Then
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)
                        End If
                    Else
                        pos(102).Y -= 5      'Move query box up
                        pos(101).Y += 15     'Move edit box down in sync with "enter" button
                        interm += 1
                        If interm = 8 Then  'Choose whether they won or didn't pick their words correctly (doesn't matter if they got it wrong before)
                            ' After the boxes slide until interm reaches 8 they are parked, a
                            ' wrong yourAns ends the game, and the numCorrect test below decides
                            ' between winning and the next query.
                            pos(101) = New Rectangle(320, 0, 152, 48)    'Put edit box far off screen
                            pos(102) = New Rectangle(256, 368, 280, 104)    'Put query box far off screen
                            If yourAns <> correctAns Then  'IF they've lost (you can't be late with "yourAns")
                                exitGame(False, 0, 0)      'exit game... and that's that!
                            End If
                            ' The reward comes from stuff(2): stuff(2) = 300 at echelon 1 gives
                            ' (300 \ 15) * 2 = 40 points and 300 \ 40 = 7 bonus.
                            If numCorrect >= required Then
                                exitGame(True, CInt((stuff(2) \ 15) * (currentEchelon + 1)), CInt(stuff(2) \ 40))   'Game is won!!  - stuff(2) = the length of the original intro
                            Else
                                getQuery()   'Need to get a different query  
                            End If
                            interm = 0  ' No intermission
                        End If
                    End If
                End If


            Case game.BRAINMASHER
                If wonGame = False Then
                    If interm = 0 Then
                        ' stuff(3) = -1 marks the answer phase. Until then stuff(0) counts ticks
                        ' to the next spoken item, stuff(1) is its reload period, and stuff(4)
                        ' alternates between a number (0) and a plus sign (1).
                        If stuff(3) <> -1 Then 'Still reading out the numbers
                            stuff(0) -= 1
                            If stuff(0) = 0 Then    'Time to speak!
                                ' Each spoken number is 1 or 2 and is added to correctAns, so the
                                ' expected answer is the running sum: speaking 2, plus, 1 adds 3.
                                x = randGen(1, 2)
                                If stuff(4) = 0 Then  'Number and addition before it
                                    playSFX(x & ".wav")      'Speak the number
                                    correctAns += x          ' Add it to the answer
                                    stuff(4) = 1             ' Prepare to add the plus/minus sign next time 
                                Else
                                    playSFX("plus.mp3")
                                    ' The plus sign raises stuff(2) by one and the shared
                                    ' decrement below lowers it again, so only spoken numbers
                                    ' reduce stuff(2). Starting from 3: number 2, plus 2, number
                                    ' 1, plus 1, number 0, so three numbers are read and the
                                    ' sequence ends on a number.
                                    stuff(2) += 1
                                    stuff(4) = 0             'Prepare to speak next number next time
                                End If

                                stuff(0) = stuff(1)     'tPeriod (speed of game (i.e. time between reading next letter))

                                stuff(2) -= 1            'Lower number of letters to read
                            End If
                            ' When the count reaches 0 the reading stops and the text box opens;
                            ' setting stuff(3) to -1 keeps this from repeating.
                            If stuff(2) = 0 Then   ' All letters read, time to answer!!
                                stuff(3) = -1
                                TextBox1.Enabled = True
                                TextBox1.Show()
                                TextBox1.SelectAll()
                                TextBox1.Focus()
                            End If
                        Else
                            ' The answer clock runs only in the answer phase, with warnings every
                            ' 10 ticks from 40 down.
                            timeLeft -= 1
                            If timeLeft < 0 Then timeLeft = 0
                            If timeLeft = 0 Then
                                playSFX("wrong.mp3", 3)
                                exitGame(False, 0, 0)
                            End If
                            If timeLeft <= 40 AndAlso timeLeft Mod 10 = 0 Then playSFX("time.wav", 2)
                        End If
                    End If
                    ' This game slides pos(1) and pos(2) rather than pos(101) and pos(102). At
                    ' interm 20 a wrong answer loses; a right one parks the boxes and either wins
                    ' or loads a new query.
                    If interm > 0 Then
                        pos(2).Y -= 5      'Move query box up
                        pos(1).Y += 15     'Move edit box down in sync with "enter" button
                        interm += 1
                        If interm = 20 Then
                            If yourAns <> correctAns Then  'IF they've lost (you can't be late with "yourAns")
                                exitGame(False, 0, 0)      'exit game... and that's that!
                            Else
                                interm = 0  ' No intermission
                                pos(1) = New Rectangle(320, 0, 152, 48)    'Put edit box far off screen
                                pos(2) = New Rectangle(256, 368, 280, 104)    'Put query box far off screen
                                ' Example: stuff(5) = 200 at echelon 2 gives (200 \ 10) * 3 = 60
                                ' points and 200 \ 30 = 6 bonus.
                                If numCorrect >= required Then
                                    exitGame(True, CInt((stuff(5) \ 10) * (currentEchelon + 1)), CInt(stuff(5) \ 30))   'Game is won!!  - stuff(5) = the length of the original intro
                                Else
                                    getQuery()   'Need to get a different query
                                End If
                            End If
                        End If
                    End If
                End If
            Case game.BURN3ZINES
                ' The clock is watched outside any wonGame guard in this game.
                If timeLeft = 0 Then
                    playSFX("wrong.mp3", 3)
                    exitGame(False, 0, 0)
                End If
                ' stuff(0) is a relocation timer reloaded from stuff(1): when it expires, each
                ' target among slots 0 to 2 that still exists jumps to a random spot where its 116
                ' by 156 rectangle stays fully inside 800 by 600. A stuff(0) of 0 leaves
                ' relocation off.
                If stuff(0) > 0 Then
                    stuff(0) -= 1
                    If stuff(0) = 0 Then 'It's te bomb guy!
                        stuff(0) = stuff(1)
                        If posExists(0) = True Then
                            pos(0) = New Rectangle(randGen(0, 800 - 116), randGen(0, 600 - 156), 116, 156)
                        End If
                        If posExists(1) = True Then
                            pos(1) = New Rectangle(randGen(0, 800 - 116), randGen(0, 600 - 156), 116, 156)
                        End If
                        If posExists(2) = True Then
                            pos(2) = New Rectangle(randGen(0, 800 - 116), randGen(0, 600 - 156), 116, 156)
                        End If
                    End If
                End If
                If interm = 0 AndAlso wonGame = False Then   'Playing
                    ' Holding the mouse charges stuff(2) by one per tick up to stuff(4). cm's
                    ' Matrix00 follows the charge ratio from 1 to 2 and its Matrix11 from 1 to
                    ' 0.5, so at half charge they are 1.5 and 0.75; ia is then given the updated
                    ' cm. The divisions are floating point.
                    If mDown = True Then
                        stuff(2) += 1
                        If stuff(2) > stuff(4) Then
                            stuff(2) = stuff(4)
                        End If
                        cm.Matrix00 = 1 + (stuff(2) / stuff(4))
                        cm.Matrix11 = 1 - ((stuff(2) / stuff(4)) / 2)
                        ia.SetColorMatrix(cm)
                    End If

                    ' While piss is set, stuff(3) grows by one per tick up to stuff(5) and pos(3)
                    ' becomes a square of that side centred on pos(4). For pos(4) at (100, 200)
                    ' sized 64 by 64 and stuff(3) = 40, pos(3) is (112, 212, 40, 40).
                    If piss = True Then
                        stuff(3) += 1
                        If stuff(3) > stuff(5) Then
                            stuff(3) = stuff(5)
                        End If
                        pos(3) = New Rectangle(CInt(pos(4).X + (pos(4).Width / 2) - (stuff(3) / 2)), CInt(pos(4).Y + (pos(4).Height / 2) - (stuff(3) / 2)), stuff(3), stuff(3))

                    End If
                ElseIf interm > 0 AndAlso wonGame = False Then
                    ' Once released, pos(3) rises by posVelY(3), which grows by posAccelY(3) each
                    ' tick.
                    pos(3).Y -= posVelY(3)
                    posVelY(3) += posAccelY(3)
                    For i = 0 To 2
                        ' Each target overlapping pos(3) loses stuff(2), the charge, from its
                        ' health on every tick of overlap, so a fuller charge burns faster. A
                        ' target at 0 or less is removed, and removing the last of the three wins.
                        If pos(i).IntersectsWith(pos(3)) AndAlso posExists(i) Then
                            posID(i) -= stuff(2)
                            If posID(i) <= 0 Then
                                posExists(i) = False
                                playSFX("blox5.wav")
                                ytxt("Burnt!", pos(i))
                                If Not posExists(0) AndAlso Not posExists(1) AndAlso Not posExists(2) Then
                                    exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 60)
                                    Exit For
                                End If
                            End If
                        End If
                    Next


                    ' After the flight reaches interm 9 the shot resets: charge back to 1, size
                    ' back to 32 and pos(3) re-centred on pos(4), ready for the next charge.
                    interm += 1
                    If interm >= 9 Then
                        interm = 0 ' No intermission
                        stuff(2) = 1    'going to make a comeback
                        stuff(3) = 32

                        pos(3) = New Rectangle(pos(4).X + (pos(4).Width / 2) - 16, pos(4).Y + (pos(4).Height / 2) - 16, 32, 32)
                    End If
                End If
            Case game.BROKENVISAGE
                If wonGame = False Then
                    If interm = 0 Then   'Playing
                        ' stuff(3) = 0 is the reveal phase: stuff(1) counts down from the period
                        ' stuff(2), and each expiry advances stuff(4) by one step. With stuff(2) =
                        ' 10 and stuff(0) = 5 steps, the answer phase opens after about 50 ticks.
                        If stuff(3) = 0 Then
                            stuff(1) -= 1
                            If stuff(1) = 0 Then
                                stuff(4) += 1
                                stuff(1) = stuff(2)
                            End If
                            If stuff(4) >= stuff(0) Then
                                stuff(3) = 1
                                playSFX("warning.mp3")
                                TextBox1.Enabled = True
                                TextBox1.Show()
                                TextBox1.SelectAll()
                                TextBox1.Focus()
                            End If
                        Else
                            ' Only the answer phase is timed; warnings sound every 10 ticks from
                            ' 60 down.
                            timeLeft -= 1
                            If timeLeft < 0 Then timeLeft = 0
                            If timeLeft = 0 Then
                                playSFX("wrong.mp3", 3)
                                exitGame(False, 0, 0)
                            End If
                            If timeLeft <= 60 AndAlso timeLeft Mod 10 = 0 Then playSFX("time.wav", 2)
                        End If
                    End If
                    ' The boxes slide on every positive tick, and the verdict is taken when interm
                    ' equals 20 before it is incremented, so it runs once. The boxes are not
                    ' parked in this branch.
                    If interm > 0 Then
                        pos(3).Y -= 5      'Move query box up
                        pos(2).Y += 15     'Move edit box down in sync with "enter" button
                        If interm = 20 Then
                            If yourAns = correctAns Then
                                exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 40)
                            Else
                                exitGame(False, 0, 0)
                            End If
                        End If
                        interm += 1
                    End If
                End If
            Case game.SCISSORS61
                'Manage scissor power
                If timeLeft = 0 AndAlso wonGame = False Then
                    playSFX("wrong.mp3", 3)
                    exitGame(False, 0, 0) 'Game is lost
                End If
                ' stuff(2) is a cooldown that counts down to 0 every tick in any phase; hitting a
                ' scissor block below adds one to it.
                If stuff(2) > 0 Then
                    stuff(2) -= 1  'Scissor charging... used for missiles below
                End If
                If interm = 0 AndAlso wonGame = False Then
                    If roomformore() AndAlso randGen(0, 99) <= 15 AndAlso wonGame = False Then spawnObject() 'Spawn new blox
                    ' While the mouse is held, power stuff(1) drains by one per tick; at exactly 0
                    ' the player is told to release and mDown is cleared, so the drain stops.
                    ' Power depends only on time held, not on what is hit.
                    If mDown Then          'Put his head in the right spot to collide with "proper" blox
                        '   posID(0) = angle of the head
                        stuff(1) -= 1   'Scissor power - not dependant on blox like missiles (time-based)
                        If stuff(1) = 0 Then
                            errText("Out of power! Release mouse.", Me.ClientRectangle)
                            mDown = False
                        End If
                        If stuff(1) > 0 Then
                            ' posID(0) is the head angle in degrees, 0 to 359. It picks where the
                            ' 200 by 150 zone pos(101) sits around pos(0); exact 0, 90, 180 and
                            ' 270 get their own placements, and each range between them another.
                            ' Rotation steps the angle by 10, so a start on a multiple of 10 lands
                            ' on those exact values.
                            j = posID(0)
                            'Head turned towards shot direction
                            If j = 0 Then          ' Left direction
                                pos(101) = New Rectangle(pos(0).X - 68, pos(0).Bottom, 200, 150) 'It amazed me that VB.net accepts unscaled values in this!
                            ElseIf j >= 1 AndAlso j <= 45 Then 'Left-up
                                pos(101) = New Rectangle(pos(0).X + pos(0).Width / 2 - 200, pos(0).Bottom, 200, 150)
                            ElseIf j >= 46 AndAlso j <= 89 Then 'Up-left
                                pos(101) = New Rectangle(pos(0).X - 200, pos(0).Y + pos(0).Height / 2, 200, 150)
                            ElseIf j = 90 Then  'Up
                                pos(101) = New Rectangle(pos(0).X - 200, pos(0).Y - 43, 200, 150)
                            ElseIf j >= 91 AndAlso j <= 135 Then 'Up-right
                                pos(101) = New Rectangle(pos(0).X - 200, pos(0).Y + pos(0).Height / 2 - 150, 200, 150)
                            ElseIf j >= 136 AndAlso j <= 179 Then 'Right-up
                                pos(101) = New Rectangle(pos(0).X + pos(0).Width / 2 - 200, pos(0).Y - 150, 200, 150)
                            ElseIf j = 180 Then  'Right
                                pos(101) = New Rectangle(pos(0).X - 68, pos(0).Y - 150, 200, 150)
                            ElseIf j >= 181 AndAlso j <= 225 Then 'Right-down
                                pos(101) = New Rectangle(pos(0).X + pos(0).Width / 2, pos(0).Y - 150, 200, 150)
                            ElseIf j >= 226 AndAlso j <= 269 Then 'Down-right
                                pos(101) = New Rectangle(pos(0).Right, pos(0).Y + pos(0).Height / 2 - 150, 200, 150)
                            ElseIf j = 270 Then 'Down
                                pos(101) = New Rectangle(pos(0).Right, pos(0).Y - 43, 200, 150)
                            ElseIf j >= 271 AndAlso j <= 315 Then 'Down-left
                                pos(101) = New Rectangle(pos(0).Right, pos(0).Y + pos(0).Height / 2, 200, 150)
                            Else
                                pos(101) = New Rectangle(pos(0).X + pos(0).Width / 2, pos(0).Bottom, 200, 150)
                            End If

                            'Bend shots away from head (velocity and acceleration direction change)
                            For i = 1 To maxAtOnce
                                ' Every live object inside the zone gets new random accelerations
                                ' of 2 to 8 on each axis, with signs set by the quadrant around
                                ' the head's centre it lies in. An object up and to the left gets
                                ' positive X and Y, one down and to the right negative X and Y, so
                                ' each axis points toward the head's centre.
                                If pos(101).IntersectsWith(pos(i)) AndAlso posExists(i) = True Then
                                    If pos(i).X + pos(i).Width / 2 <= pos(0).X + pos(0).Width / 2 AndAlso pos(i).Y + pos(i).Height / 2 <= pos(0).Y + pos(0).Height / 2 Then ' UL
                                        posAccelX(i) = randGen(2, 8)
                                        posAccelY(i) = randGen(2, 8)
                                    ElseIf pos(i).X + pos(i).Width / 2 <= pos(0).X + pos(0).Width / 2 AndAlso pos(i).Y + pos(i).Height / 2 > pos(0).Y + pos(0).Height / 2 Then ' DL
                                        posAccelX(i) = randGen(2, 8)
                                        posAccelY(i) = randGen(-8, -2)
                                    ElseIf pos(i).X + pos(i).Width / 2 > pos(0).X + pos(0).Width / 2 AndAlso pos(i).Y + pos(i).Height / 2 <= pos(0).Y + pos(0).Height / 2 Then ' UR
                                        posAccelX(i) = randGen(-8, -2)
                                        posAccelY(i) = randGen(2, 8)
                                    ElseIf pos(i).X + pos(i).Width / 2 > pos(0).X + pos(0).Width / 2 AndAlso pos(i).Y + pos(i).Height / 2 > pos(0).Y + pos(0).Height / 2 Then ' DR
                                        posAccelX(i) = randGen(-8, -2)
                                        posAccelY(i) = randGen(-8, -2)
                                    End If
                                End If
                            Next

                            'Collision check
                            For i = 1 To maxAtOnce
                                ' A normal block adds 1 plus a combo: yourAns counts hits, and
                                ' from the second hit onward yourAns - 1 extra is added, so the
                                ' third hit scores 1 + 2 = 3. yourAns is not reset in this branch.
                                If pos(0).IntersectsWith(pos(i)) AndAlso posExists(i) = True Then   ' Collision
                                    If posID(i) <> 1000 Then            'You always hit left scissor blox (so long as it's not the scissor box)
                                        playSFX("ting.wav")
                                        numCorrect += 1
                                        yourAns += 1  'Counting combos
                                        If yourAns > 1 Then  '*combo!* sign; yourAns is a combo multiplier
                                            ytxt(yourAns & " combo!", scoreRect)
                                            numCorrect += (yourAns - 1)
                                        End If
                                        posExists(i) = False
                                        If numCorrect >= required Then exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 40) : Exit For 'Game is won!!
                                    Else  'Scissor blox key (green with small scissor in it)
                                        ' A posID of 1000 is the scissor block: it costs
                                        ' (currentEchelon \ 2) + 1 points, e.g. 3 at echelon 5,
                                        ' and never takes numCorrect below 0.
                                        Dim loseNum As Integer = (currentEchelon \ 2) + 1
                                        playSFX("blox5.wav")
                                        stuff(2) += 1
                                        errText("Ouch! Lost " & loseNum & " scissors!", Me.ClientRectangle)
                                        posExists(i) = False
                                        numCorrect -= loseNum
                                        If numCorrect < 0 Then numCorrect = 0
                                    End If
                                End If
                            Next
                        End If
                    Else
                        ' With the mouse up the head turns 10 degrees per tick, wrapping at 360.
                        posID(0) = (posID(0) + 10) Mod 360
                    End If

                    'Update missile position based on accel and velocity
                    For i = 1 To maxAtOnce
                        ' Acceleration feeds velocity and velocity feeds position each tick, and
                        ' any object whose edge crosses a screen boundary is dropped. The zone
                        ' only changes accelerations, so bent objects curve over several ticks.
                        If posExists(i) AndAlso wonGame = False Then
                            posVelX(i) += posAccelX(i)
                            posVelY(i) += posAccelY(i)
                            pos(i).X += posVelX(i)
                            pos(i).Y += posVelY(i)

                            'If it's off the screen, remove it
                            If pos(i).Top > 600 OrElse pos(i).Left < 0 OrElse pos(i).Top < 0 OrElse pos(i).Right > 800 Then
                                posExists(i) = False
                            End If
                        End If
                    Next
                End If
            Case game.MEMORYZONE
                If wonGame = False Then
                    If interm = 0 Then
                        ' stuff(4) = 0 is the memorising phase, lasting until stuff(2) counts down
                        ' to 0; only then does the answer clock start.
                        If stuff(4) = 0 Then
                            stuff(2) -= 1
                            If stuff(2) = 0 Then
                                stuff(4) = 1
                            End If
                        Else
                            timeLeft -= 1
                            If timeLeft < 0 Then timeLeft = 0
                            If timeLeft = 0 Then
                                playSFX("wrong.mp3", 3)
                                exitGame(False, 0, 0)
                            End If
                            If timeLeft <= 80 AndAlso timeLeft Mod 10 = 0 Then playSFX("time.wav", 2)
                        End If
                    End If

                    If interm > 0 Then
                        pos(102).Y -= 5      'Move query box up
                        pos(101).Y += 15     'Move edit box down in sync with "enter" button
                        ' Same verdict timing as BROKENVISAGE, but points divide timeLeft by 15:
                        ' 300 left at echelon 1 gives 40 points and 7 bonus.
                        If interm = 20 Then
                            If yourAns = correctAns Then
                                exitGame(True, (timeLeft \ 15) * (currentEchelon + 1), timeLeft \ 40)
                            Else
                                exitGame(False, 0, 0)
                            End If
                        End If
                        interm += 1
                    End If
                End If
            Case game.FINALFORTUNE
                If wonGame = False Then
                    If interm = 0 Then   'First phase: r - s - t - l - n - e
                        ' In phase one the letters R, S, T, L, N and E are spoken at progress 1,
                        ' 4, 7, 10, 13 and 16, three ticks apart.
                        Select Case progress

                            Case 1 : playSFX("\letters\r.wav")
                            Case 4 : playSFX("\letters\s.wav")
                            Case 7 : playSFX("\letters\t.wav")
                            Case 10 : playSFX("\letters\l.wav")
                            Case 13 : playSFX("\letters\n.wav")
                            Case 16 : playSFX("\letters\e.wav")
                        End Select
                        ' From progress 18 the matching letters are revealed left to right, one
                        ' more position per tick: the loop stops when progress = d + 18, so at
                        ' progress 20 positions 0 to 2 are checked. Option Compare Text lets
                        ' lower-case letters match. required is used as the number of positions,
                        ' so it must not exceed correctString's length.
                        If progress >= 18 Then   'Finished RSTLNE phase - show them all
                            For d = 0 To required - 1
                                If (correctString.Substring(d, 1) = "R" OrElse correctString.Substring(d, 1) = "S" OrElse correctString.Substring(d, 1) = "T" OrElse correctString.Substring(d, 1) = "L" OrElse correctString.Substring(d, 1) = "N" OrElse correctString.Substring(d, 1) = "E") AndAlso posExists(d) = False Then
                                    posExists(d) = True
                                    playSFX("skill.wav")
                                End If
                                If progress = d + 18 Then Exit For
                            Next
                            ' Phase one ends once progress has reached the last position,
                            ' correctString.Length - 1 + 18, by moving interm to 1.
                            If progress >= correctString.Length - 1 + 18 Then interm += 1 'end of phase 1
                        End If
                    Else
                        ' interm 1 to 4 is a silent gap before the second phase starts at 5 with
                        ' new music.
                        If interm > 0 AndAlso interm < 5 Then
                            'do nothing - gap
                        ElseIf interm >= 5 Then 'Second phase: hangman!
                            If interm = 5 Then
                                playMusic("musix7.mp3")
                            End If
                            ' The second phase repeats the reveal for the letters whose character
                            ' codes are in posID(30) to posID(33), one more position per tick
                            ' while interm is at most correctString.Length - 1 + 5.
                            If interm <= correctString.Length - 1 + 5 Then   'Finished playing phase 2
                                For d = 0 To required - 1
                                    If (correctString.Substring(d, 1) = Chr(posID(30)) OrElse correctString.Substring(d, 1) = Chr(posID(31)) OrElse correctString.Substring(d, 1) = Chr(posID(32)) OrElse correctString.Substring(d, 1) = Chr(posID(33))) AndAlso posExists(d) = False Then
                                        posExists(d) = True
                                        playSFX("skill.wav")
                                    End If
                                    If interm = d + 5 Then Exit For
                                Next
                            End If

                            ' stuff(2) = 0 means the player is still answering and the clock runs.
                            ' A timeout records failure in stuff(3) and starts the closing count
                            ' by setting stuff(2) to 1.
                            If stuff(2) = 0 Then
                                timeLeft -= 1
                                If timeLeft < 0 Then timeLeft = 0
                                If timeLeft = 0 Then
                                    playSFX("wrong.mp3", 3)
                                    stuff(3) = 0
                                    stuff(2) = 1
                                    TextBox1.Hide()
                                    TextBox1.Enabled = False
                                End If
                                If timeLeft <= 80 AndAlso timeLeft Mod 20 = 0 Then playSFX("time.wav", 2)
                            Else
                                ' The closing count moves pos(16) down 15 per tick; at 20 the
                                ' result flag stuff(3) decides, 0 losing and 1 winning.
                                stuff(2) += 1
                                pos(16).Y += 15     'Move edit box down in sync with "enter" button
                                If stuff(2) = 20 AndAlso stuff(3) = 0 Then
                                    exitGame(False, 0, 0)
                                End If
                                If stuff(2) = 20 AndAlso stuff(3) = 1 Then
                                    exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 40)   'They won the game!
                                End If
                            End If
                            ' interm rises on every tick of phase two, so here it is a tick
                            ' counter for the reveal rather than an intermission.
                            interm += 1
                        End If
                    End If
                End If


            Case game.ZPOINTER
                If wonGame = False Then
                    If interm = 0 Then  'Waiting
                        ' A wait starts with stuff(0) equal to its reload value stuff(4); on that
                        ' tick the target pos(0) is placed at random with size stuff(1) by
                        ' stuff(2), kept fully inside 800 by 600.
                        If stuff(0) = stuff(4) Then
                            pos(0) = New Rectangle(randGen(0, 800 - stuff(1)), randGen(0, 600 - stuff(2)), stuff(1), stuff(2))
                        End If
                        stuff(0) -= 1
                        ' Matrix33 rises as the wait runs down: with stuff(4) = 20, stuff(0) = 15
                        ' gives 0.25 and stuff(0) = 0 gives 1.
                        cm.Matrix33 = 1 - ((stuff(0) / stuff(4))) 'Change transparency of matrix by tick...
                        ia.SetColorMatrix(cm)
                        ' When the wait ends the dash begins: interm becomes 1, one of twelve
                        ' sounds plays at random, and the target's velocity is chosen by echelon.
                        If stuff(0) <= 0 Then   'Start the z motion!
                            interm += 1
                            'Randomly do a sound (used to see how good people are at figuring it out)
                            Select Case randGen(0, 11)
                                Case 0 : playSFX("swoosh.mp3")
                                Case 1 : playSFX("wind.wav")   'WOWOWOW
                                Case 2 : playSFX("skill.wav") 'ZOOM
                                Case 3 : playSFX("ball.wav") 'BOING BOING BOING...
                                Case 4 : playSFX("pop.mp3")
                                Case 5 : playSFX("claw.mp3")
                                Case 6 : playSFX("blox5.wav")
                                Case 7 : playSFX("death1.wav")
                                Case 8 : playSFX("death2.wav")
                                Case 9 : playSFX("goo.wav")
                                Case 10 : playSFX("roxy.mp3")
                                Case 11 : playSFX("warning.mp3")
                            End Select
                            ' Speeds are 8 to 16 times (currentEchelon + 1) in either direction,
                            ' so echelon 2 moves 24 to 48 pixels per tick per axis. Echelons 0 to
                            ' 2 pick each sign at random, 3 and 4 pick at random half the time and
                            ' otherwise head toward the cursor, and 5 and 6 always head toward it.
                            ' Echelons 7 and above set no speed here.
                            Select Case currentEchelon
                                Case 0, 1, 2 'X - moves at set intervals away or to the mouse (away 80% of the time is always worse than 50% of the time...)
                                    If randGen(0, 1) = 0 Then
                                        posVelX(0) = randGen(8, 16) * (currentEchelon + 1)
                                    Else
                                        posVelX(0) = randGen(-16, -8) * (currentEchelon + 1)
                                    End If

                                    If randGen(0, 1) = 0 Then   'Y - moves only towards mouse
                                        posVelY(0) = randGen(8, 16) * (currentEchelon + 1)
                                    Else
                                        posVelY(0) = randGen(-16, -8) * (currentEchelon + 1)
                                    End If

                                Case 3, 4    'X - moves at set intervals ONLY away or to the mouse
                                    If randGen(0, 1) = 0 Then
                                        If randGen(0, 1) = 0 Then
                                            posVelX(0) = randGen(8, 16) * (currentEchelon + 1)
                                        Else
                                            posVelX(0) = randGen(-16, -8) * (currentEchelon + 1)
                                        End If
                                    Else
                                        ' Cursor.Position is in screen coordinates; subtracting
                                        ' Me.Left, and for Y Me.Top plus 20, converts it to the
                                        ' coordinates used for pos(0). Every cursor test in this
                                        ' method applies the same offsets.
                                        If Cursor.Position.X - Me.Left >= pos(0).Left + pos(0).Width / 2 Then
                                            posVelX(0) = randGen(8, 16) * (currentEchelon + 1)
                                        Else
                                            posVelX(0) = randGen(-16, -8) * (currentEchelon + 1)
                                        End If
                                    End If

                                    If randGen(0, 1) = 0 Then   'Y - moves only towards mouse
                                        If randGen(0, 1) = 0 Then
                                            posVelY(0) = randGen(8, 16) * (currentEchelon + 1)
                                        Else
                                            posVelY(0) = randGen(-16, -8) * (currentEchelon + 1)
                                        End If
                                    Else
                                        If Cursor.Position.Y - Me.Top - 20 >= pos(0).Top + pos(0).Height / 2 Then
                                            posVelY(0) = randGen(8, 16) * (currentEchelon + 1)
                                        Else
                                            posVelY(0) = randGen(-16, -8) * (currentEchelon + 1)
                                        End If
                                    End If
                                Case 5, 6 'X - random and is bad  Y - random and is good
                                    If Cursor.Position.X - Me.Left >= pos(0).Left + pos(0).Width / 2 Then
                                        posVelX(0) = randGen(8, 16) * (currentEchelon + 1) '(GOOD)
                                    Else
                                        posVelX(0) = randGen(-16, -8) * (currentEchelon + 1) '(BAD)
                                    End If

                                    If Cursor.Position.Y - Me.Top - 20 >= pos(0).Top + pos(0).Height / 2 Then
                                        posVelY(0) = randGen(8, 16) * (currentEchelon + 1) '(BAD)
                                    Else
                                        posVelY(0) = randGen(-16, -8) * (currentEchelon + 1) '(GOOD)
                                    End If
                            End Select
                        End If
                    End If
                    If interm > 0 Then
                        ' The target covering the cursor point, a 1 by 1 rectangle, loses at once.
                        If pos(0).IntersectsWith(New Rectangle(Cursor.Position.X - Me.Left, Cursor.Position.Y - Me.Top - 20, 1, 1)) Then
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)
                            Exit Select   'a lost game is over: no move, win or second exit this tick
                        End If
                    End If

                    'Continue to move!
                    If interm > 0 Then
                        'Snake or Pong mouse following
                        Select Case currentEchelon
                            ' Echelons 7 to 9 re-aim at the cursor on every tick of the dash with
                            ' speed 8 to 16 times (currentEchelon - 4), so echelon 9 moves 40 to
                            ' 80 pixels per tick per axis.
                            Case 7, 8, 9
                                If Cursor.Position.X - Me.Left >= pos(0).Left + pos(0).Width / 2 Then
                                    posVelX(0) = randGen(8, 16) * (currentEchelon - 4) '(GOOD) KEEP
                                Else
                                    posVelX(0) = randGen(-16, -8) * (currentEchelon - 4) '(BAD) KEEP
                                End If

                                If Cursor.Position.Y - Me.Top - 20 >= pos(0).Top + pos(0).Height / 2 Then
                                    posVelY(0) = randGen(8, 16) * (currentEchelon - 4) '(BAD) KEEP
                                Else
                                    posVelY(0) = randGen(-16, -8) * (currentEchelon - 4) '(GOOD) KEEP
                                End If
                        End Select
                        'Pos movement
                        pos(0).Offset(posVelX(0), posVelY(0))

                        ' A dash lasts stuff(3) ticks; then interm returns to 0 and stuff(0) is
                        ' reloaded to stuff(4), which makes the next call place a new target. Each
                        ' dash survived adds one to numCorrect.
                        interm += 1
                        If interm > stuff(3) Then
                            interm = 0
                            stuff(0) = stuff(4)

                            numCorrect += 1
                            If numCorrect >= required Then
                                exitGame(True, 0, 0) 'You win the game!
                                Exit Select   'no cursor check after the win
                            End If
                        End If
                    End If

                    'Mouse location check each time - just in case their speed makes them stick INTO it (will cause beep collision removal if you pause)
                    If Cursor.Position.X <= Me.Left OrElse Cursor.Position.X > Me.Right OrElse Cursor.Position.Y <= (Me.Top + 20) OrElse Cursor.Position.Y > Me.Bottom Then
                        ' The cursor leaving the window area, with the top 20 pixels excluded,
                        ' disqualifies the player.
                        playSFX("dq.mp3", 2)
                        exitGame(False, 0, 0)
                    End If

                End If
            Case game.ZWORDS
                If interm = 0 AndAlso wonGame = False Then  'Game is on!
                    If timeLeft = 0 Then    'Lose them by time
                        playSFX("wrong.mp3", 3)
                        exitGame(False, 0, 0)   'Piss poor, but lose!
                    End If
                    If roomformore() AndAlso randGen(0, 99) <= 15 Then spawnObject()  'Spawns in more Blox

                    ' This loop includes slot 0 and moves only slots whose stuff(i) is 0, so a
                    ' non-zero stuff entry holds that object still. Speed grows away from zero by
                    ' posAccel each tick in the current direction, and a velocity of 0 is pushed
                    ' negative.
                    For i = 0 To maxAtOnce
                        If posExists(i) AndAlso stuff(i) = 0 AndAlso wonGame = False Then
                            pos(i).Offset(posVelX(i), posVelY(i))

                            If posVelX(i) > 0 Then
                                posVelX(i) += posAccel(i)
                            Else
                                posVelX(i) -= posAccel(i)
                            End If
                            If posVelY(i) > 0 Then
                                posVelY(i) += posAccel(i)
                            Else
                                posVelY(i) -= posAccel(i)
                            End If

                            'If object is offscreen, make it vanish
                            If pos(i).Top > 600 OrElse pos(i).Left < 0 OrElse pos(i).Right > 800 Then
                                ' Leaving through the top does not remove an object; only the
                                ' bottom, left and right edges do.
                                posExists(i) = False
                            End If
                        End If
                    Next


                ElseIf interm > 0 AndAlso wonGame = False Then 'Play fancy animations here...
                    ' Two ticks into the ending, isWord's result for yourString is kept in piss;
                    ' at 20 that flag is the outcome, with reward yourAns and bonus yourAns \ 20,
                    ' so 140 gives 7.
                    If interm = 2 Then
                        piss = isWord(yourString)  'Calculate if a word is real (done when more time as well)
                    End If
                    If interm = 20 AndAlso piss = False Then
                        playSFX("wrong.mp3", 3)
                    End If
                    If interm = 20 Then
                        exitGame(piss, yourAns, yourAns \ 20)  'End game fast and dexterously
                    End If
                    interm += 1
                End If

            Case game.NUKELELE
                If wonGame = False Then
                    If interm = 0 Then
                        timeLeft -= 1
                    End If
                    If timeLeft < 0 Then timeLeft = 0
                    ' Running out of time does not end the game directly: it starts the closing
                    ' sequence, which plays the explosion and then loses.
                    If interm = 0 AndAlso timeLeft = 0 Then
                        playSFX("warning.mp3", 3)
                        interm += 1
                    End If
                    If interm = 0 AndAlso timeLeft <= 100 AndAlso timeLeft Mod 20 = 0 Then playSFX("time.wav", 2)

                    ' Every 10th tick slots 4 to 7 move right and down by stuff(8) each, stopping
                    ' at pos(12)'s right and bottom edges.
                    If progress Mod 10 = 0 Then
                        For i = 4 To 7  'Move charge to surface
                            pos(i).X += stuff(8)
                            pos(i).Y += stuff(8)
                            If pos(i).X > pos(12).Right Then pos(i).X = pos(12).Right
                            If pos(i).Y > pos(12).Bottom Then pos(i).Y = pos(12).Bottom
                        Next
                    End If

                    'Switch positions between waves
                    If stuff(2) > 0 Then   'Transistion state
                        ' stuff(2) counts down to a shuffle and then reloads from stuff(5). The
                        ' four values in posID(0) to posID(3) are saved in posID(10) to posID(13)
                        ' and dealt back in random order.
                        stuff(2) -= 1
                        If stuff(2) = 0 Then 'Switching now...
                            posID(10) = posID(0)
                            posID(11) = posID(1)
                            posID(12) = posID(2)
                            posID(13) = posID(3)
                            For c = 10 To 13
                                chosen(c) = False
                            Next
                            c = 0
                            Do
                                ' Every draw copies a saved value into posID(c), but c only
                                ' advances when the drawn slot is new, so an already-used value is
                                ' overwritten by the next draw. Drawing 12, 12, 10 fills posID(0)
                                ' from slot 12 and posID(1) from slot 10. The result is a
                                ' permutation of the four saved values.
                                d = randGen(10, 13)
                                posID(c) = posID(d)
                                If chosen(d) = False Then
                                    chosen(d) = True
                                    c += 1
                                    If c > 3 Then Exit Do
                                End If
                            Loop
                            stuff(2) = stuff(5)
                        End If
                    End If

                    ' stuff(4) counts down a spoken announcement: at 5 the file named by stuff(0),
                    ' at 3 the letter T, at 1 the file named by stuff(1).
                    If stuff(4) > 0 Then  'keep vanishing disabled (pause between normal & chaos modes of gameplay)
                        Select Case stuff(4)
                            Case 5 : playSFX(stuff(0) & ".wav")
                            Case 3 : playSFX("\letters\T.wav")
                            Case 1 : playSFX(stuff(1) & ".wav")
                        End Select
                        stuff(4) -= 1
                    End If

                    ' The closing sequence plays the bomb at interm 5 and loses at 20; no win is
                    ' decided in this branch.
                    If interm > 0 Then
                        interm += 1
                        If interm = 5 Then playSFX("bomb.mp3", 3)
                        If interm = 20 Then
                            exitGame(False, 0, 0)  'End game fast and dexterously  - nukelele!!!!  - bam bam bam
                        End If
                    End If
                End If
            Case game.THEPEN15CLUB

                'Resets by having stuff(0) only increase and cap at a different level (good to go!!) - then subtract back to zero and have a board wipe
                If stuff(0) = 0 Then   'Reset the timer, places, and combos
                    ' While stuff(0) is 0 the 15 targets in slots 0 to 14 are scattered each tick
                    ' as 32 by 64 rectangles, the limits 768 and 536 keeping them fully on screen.
                    ' This branch never moves stuff(0) away from 0.
                    For i = 0 To 14
                        pos(i) = New Rectangle(randGen(0, 768), randGen(0, 536), 32, 64)
                    Next
                Else
                    ' Once stuff(0) is non-zero it counts up each tick, interm counts to 10 and
                    ' then the round is judged. Example: numCorrect = 900 and required = 600 at
                    ' echelon 1 gives 300 \ 150 = 2 points and 300 \ 120 = 2 bonus.
                    If interm < 10 Then
                        interm += 1
                    ElseIf interm >= 10 AndAlso wonGame = False Then
                        If numCorrect >= required Then
                            exitGame(True, (numCorrect - required) \ (75 * (currentEchelon + 1)), (numCorrect - required) \ 120)   'Game is won!!
                        Else
                            exitGame(False, 0, 0)   'Game is lost
                            playSFX("wrong.mp3", 3)
                        End If
                    End If
                    stuff(0) += 1
                End If


            Case game.VECTOR
                'Vector ... character moves right or left            Ai loves trees and wants to sleep in them.  Money (represented by big shiny orbs) is laying all over the place.

                If interm = 0 AndAlso wonGame = False Then
                    ' pos(0) and pos(1) move together horizontally; the right limit is 710, 90
                    ' pixels short of the edge. The velocity flips without a clamp, and both move
                    ' by the same velocity, so they stay in step.
                    pos(0).Offset(posVelX(0), 0)  'no change in y
                    pos(1).Offset(posVelX(0), 0)  'no change in y
                    If pos(0).Right > (800 - 90) OrElse pos(0).Left < 0 Then
                        posVelX(0) = -posVelX(0)  'bouncing off walls
                    End If
                    ' Two sources feed yourAns up to MAXPOW: piss adds 10 to 16 per tick and
                    ' holding the mouse adds 1 or 2, with an occasional sound whose file follows
                    ' yourAns in bands of 200.
                    If piss Then
                        yourAns += randGen(10, 16)
                        If yourAns > MAXPOW Then yourAns = MAXPOW
                    End If
                    If mDown Then               'Increase timer to tree if they're charging it (Ai never really bends over - just spins around mostly)
                        If randGen(0, 50) = 0 Then
                            Select Case yourAns
                                Case 0 To 200 : playSFX("blox1.wav")
                                Case 201 To 400 : playSFX("blox2.wav")
                                Case 401 To 600 : playSFX("blox3.wav")
                                Case 601 To 800 : playSFX("blox4.wav")
                                Case Else : playSFX("blox5.wav")
                            End Select
                        End If
                        yourAns += randGen(1, 2)
                        If yourAns > MAXPOW Then yourAns = MAXPOW
                    End If
                ElseIf interm > 0 AndAlso wonGame = False Then
                    ' In the air, posID(0) turns by 8 to 24 degrees per tick and pos(1) rises by
                    ' posVelY(1). That speed drops by 1 on ticks where randGen(0, 2) returns 0 but
                    ' never below 1, so pos(1) always keeps rising.
                    interm += 1
                    posID(0) = (posID(0) + randGen(8, 24)) Mod 360  'Rotate each time the screen is updated
                    pos(1).Y -= posVelY(1)
                    If randGen(0, 2) = 0 Then
                        posVelY(1) -= 1
                    End If
                    If posVelY(1) < 1 Then
                        posVelY(1) = 1  ' acceleration towards self
                    End If
                    ' After 50 ticks of flight, overlap with pos(2) wins: numCorrect = 3 at
                    ' echelon 1 gives 90 points and 3 bonus.
                    If interm > 50 Then  '5 seconds in air is enough...
                        'AI attemps to jump into the tree.  Sometimes he makes it and sometimes he doesn't...  If he does, the level is won...
                        If pos(1).IntersectsWith(pos(2)) Then  'Win
                            exitGame(True, numCorrect * 15 * (currentEchelon + 1), numCorrect)    'Game is won!!
                        Else  'Lose
                            ' A miss costs one from numCorrect, which serves as remaining tries,
                            ' and resets the jump: pos(1) returns beside pos(0), yourAns and piss
                            ' are cleared, and reaching 0 tries loses.
                            playSFX("buzz.wav")
                            numCorrect -= 1
                            interm = 0 ' No intermission
                            posID(0) = 0
                            pos(1).X = pos(0).X - 16
                            pos(1).Y = pos(0).Y - 32
                            yourAns = 0  'Money stops coming!
                            piss = False  'Knocked out... because he missed, you could just play this JUST like the first game, all the time... the thing is... it isn't profitable that way.  People won't play.
                            If numCorrect = 0 Then
                                playSFX("wrong.mp3", 3)
                                exitGame(False, 0, 0)
                            End If
                        End If
                    End If
                End If

            Case game.THEMINEZ
                ' This branch handles only the explosion: the bomb sounds at interm 2 and the game
                ' is lost at 20.
                If interm > 0 AndAlso wonGame = False Then  'just a little intermission for EXPLOSIONS!
                    If interm = 2 Then playSFX("bomb.mp3") 'THROAT CHAINS...
                    interm += 1
                    If interm = 20 Then
                        exitGame(False, 0, 0)
                    End If
                End If

            Case game.RPS7
                If interm = 0 And wonGame = False Then
                    ' While the round runs both pieces slide right 20 pixels per tick and wrap
                    ' from past 432 back to 260, cycling 260, 280 and on up to 420.
                    pos(6).Offset(20, 0)  'rock
                    If pos(6).X > 432 Then pos(6).X = 260
                    pos(7).Offset(20, 0)  'paper
                    If pos(7).X > 432 Then pos(7).X = 260
                    ' stuff(4) counts ticks in the round. Tick 1 says one and picks correctAns
                    ' from RPS_ROCK to RPS_SPO, tick 11 says two, tick 21 says three, and from
                    ' tick 36 the round resolves. stuff(2) marks the end of the hint (stuff(3) =
                    ' 1) and stuff(5) the end of the opponent's wait (stuff(6) = 1).
                    stuff(4) += 1   'count down - Playing time
                    If stuff(4) = stuff(2) Then   ' End of My hint
                        stuff(3) = 1
                    End If
                    ' stuff(25) is drawn using the correctAns in place at that tick, and this test
                    ' comes before the pick at tick 1, so stuff(5) must be later than 1 for it to
                    ' read this round's choice.
                    If stuff(4) = stuff(5) Then   ' End of His waiting
                        stuff(6) = 1
                        stuff(25) = randGen(0, MAXRPSHINT(correctAns))   'This is how many taps he has to see if you got right
                    End If
                    If stuff(4) = 1 Then
                        playSFX("1.wav")
                        correctAns = randGen(RPS_ROCK, RPS_SPO)
                    End If
                    If stuff(4) = 11 Then
                        playSFX("2.wav")
                    End If
                    If stuff(4) = 21 Then
                        playSFX("3.wav")
                    End If
                    ' This resolves once, because it moves interm to 1 and the round code only
                    ' runs at interm 0. Both choices are voiced, then a True youWonRPS adds a win
                    ' to stuff(0) and otherwise a non-draw adds a loss to stuff(1); draws change
                    ' neither.
                    If stuff(4) > 35 Then
                        interm += 1
                        Select Case yourAns
                            Case 0
                                playSFX("buzz.wav")
                                errText("You didn't choose anything!", New Rectangle(pos(6).X, pos(6).Y, 300, 100))
                            Case RPS_ROCK
                                playSFX("death1.wav")
                            Case RPS_SCIS
                                playSFX("swoosh.mp3")
                            Case RPS_PAPER
                                playSFX("blox5.wav")
                            Case RPS_FIRE
                                playSFX("fire.mp3")
                            Case RPS_H2O
                                playSFX("drink.mp3")
                            Case RPS_AIR
                                playSFX("wind.wav")
                            Case RPS_SPO
                                playSFX("goo.wav")
                        End Select
                        Select Case correctAns
                            Case RPS_ROCK
                                playSFX("death1.wav", 2)
                            Case RPS_SCIS
                                playSFX("swoosh.mp3", 2)
                            Case RPS_PAPER
                                playSFX("blox5.wav", 2)
                            Case RPS_FIRE
                                playSFX("fire.mp3", 2)
                            Case RPS_H2O
                                playSFX("drink.mp3", 2)
                            Case RPS_AIR
                                playSFX("wind.wav", 2)
                            Case RPS_SPO
                                playSFX("goo.wav", 2)
                        End Select
                        If youWonRPS() Then
                            stuff(0) += 1  'WON
                        ElseIf RPSdraw() = False Then
                            stuff(1) += 1  'LOST (RPS function only determine outcome  IF the display of the opponent is correct- how the game works)
                        End If
                    End If
                End If
                ' The resolving tick also enters this block and advances interm to 2. From interm
                ' 11 the winner's piece takes the loser's column and slides 20 pixels per tick
                ' toward it; on a draw neither moves.
                If interm > 0 AndAlso wonGame = False Then
                    If interm > 10 Then   ' Manage the movement
                        If youWonRPS() Then
                            pos(6).X = pos(7).X
                            pos(6).Offset(0, -20)
                        ElseIf RPSdraw() = False Then
                            pos(7).X = pos(6).X
                            pos(7).Offset(0, 20)
                        End If
                    End If
                    interm += 1
                    If interm = 30 Then   ' Reset
                        ' At interm 30 non-draw rounds are counted in numCorrect and everything is
                        ' reset for the next round. Example: 3 wins and 1 loss at echelon 0 gives
                        ' (3 - 1) * 10 = 20 points and 1 bonus; the opponent reaching required
                        ' loses.
                        If RPSdraw() = False Then numCorrect += 1

                        pos(6) = New Rectangle(280, 416, 152, 152)
                        pos(7) = New Rectangle(312, 48, 152, 152)
                        interm = 0
                        stuff(4) = 0  'Playing time
                        stuff(3) = 0  'My hint
                        stuff(6) = 0  ' His waiting time... 
                        yourAns = 0
                        correctAns = 0
                        If stuff(0) >= required Then  'winning...  is the same equation as the other one
                            exitGame(True, CInt((stuff(0) - stuff(1)) * 10 * (currentEchelon + 1)), CInt(stuff(0) - stuff(1) - 1))
                        End If
                        If stuff(1) >= required Then   'He won... 
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)   'Game is lost
                        End If
                    End If
                End If

            Case game.MO2
                ' The clock is watched outside the wonGame guard.
                If timeLeft = 0 Then
                    playSFX("wrong.mp3", 3)
                    exitGame(False, 0, 0)
                End If
                If wonGame = False Then
                    ' stuff(20) times new spawns and reloads to 20 - currentEchelon, so spawns
                    ' come every 16 ticks at echelon 4. stuff(22) steps by 5, wrapping at
                    ' maxAtOnce.
                    If stuff(20) > 0 Then
                        stuff(20) -= 1
                        If stuff(20) = 0 Then   'Spawn a new charger
                            spawnObject()
                            stuff(22) = (stuff(22) + 5) Mod maxAtOnce
                            stuff(20) = 20 - currentEchelon   'Speed of spawn
                        End If
                    End If
                    ' stuff(21) times the calls: a rank 1 to 13 is drawn, voiced as A, J, Q or K
                    ' for 1, 11, 12 and 13 and as a number file otherwise, and marked in stuff(1)
                    ' to stuff(13). It reloads to 30 - 2 * currentEchelon, e.g. 24 at echelon 3.
                    If stuff(21) > 0 Then
                        stuff(21) -= 1
                        If stuff(21) = 0 Then  'Shoot down a magic number!
                            x = randGen(1, 13)
                            If x >= 2 AndAlso x <= 10 Then
                                playSFX(x & ".wav")   'Shut down that number!
                            ElseIf x = 1 Then
                                playSFX("letters\A.wav")  'Shut down that number!
                            ElseIf x = 11 Then
                                playSFX("letters\J.wav")  'Shut down that number!
                            ElseIf x = 12 Then
                                playSFX("letters\Q.wav")  'Shut down that number!
                            ElseIf x = 13 Then
                                playSFX("letters\K.wav")  'Shut down that number!
                            End If
                            stuff(x) = 1    'Found it!
                            stuff(21) = 30 - currentEchelon * 2  '0 to 10 = speed
                        End If
                    End If

                    For i = 0 To maxAtOnce
                        If posExists(i) Then
                            ' Objects fall with gravity: velocity grows by posAccel after each
                            ' move.
                            pos(i).Offset(posVelX(i), posVelY(i))
                            posVelY(i) += posAccel(i)

                            'If object is offscreen, make it vanish
                            If pos(i).Top > 600 OrElse pos(i).Left < 0 OrElse pos(i).Right > 800 Then
                                posExists(i) = False
                            End If

                            ' The penalty is checked in the same tick the object is removed, since
                            ' later ticks skip a slot whose posExists is False. A called number
                            ' that falls out the bottom between the side edges costs max(1,
                            ' Int(posID / (10 - currentEchelon))): 12 at echelon 2 costs 1, 25 at
                            ' echelon 5 costs 5.
                            If pos(i).Top > 600 AndAlso pos(i).Left >= 0 AndAlso pos(i).Right <= 800 AndAlso numberWasCalled(posID(i)) = True Then
                                playSFX("ow.wav")  'Ow, that hurt!
                                correctAns = correctAns - Math.Max(1, Int((posID(i) / (10 - currentEchelon))))
                                errText("Ow!  That was a magic number!  -" & Math.Max(1, Int(posID(i) / (10 - currentEchelon))) & " happiness", pos(101))
                            End If
                        End If
                    Next

                End If
            Case game.SOUPEY
                If timeLeft = 0 Then
                    playSFX("wrong.mp3", 3)
                    exitGame(False, 0, 0)
                End If
                ' stuff(3) relocates the 94 by 202 target pos(0) every 15 - currentEchelon ticks,
                ' keeping it fully on screen; after a win it stops moving but the timer keeps
                ' cycling.
                If stuff(3) > 0 Then
                    stuff(3) -= 1
                    If stuff(3) = 0 Then
                        stuff(3) = 15 - currentEchelon    'Delay
                        If Not wonGame Then
                            pos(0) = New Rectangle(randGen(0, 800 - 94), randGen(0, 600 - 202), 94, 202)
                        End If
                    End If
                End If


                ' The mouse position is saved each tick in form coordinates, using the same
                ' offsets as the other cursor tests.
                stuff(11) = Cursor.Position.X - Me.Left    'Mouse x coordinate
                stuff(12) = Cursor.Position.Y - Me.Top - 20     'Mouse y coordinate

                ' Holding the mouse raises stuff(1) by one per tick, capped at 20; nothing in this
                ' branch lowers it.
                If mDown Then    'sprang a leak!
                    stuff(1) += 1  'Speed up leaky
                    If stuff(1) > 20 Then
                        stuff(1) = 20  'Speed cap...
                    End If
                End If
            Case game.MASH2EGGS
                If timeLeft = 0 Then
                    playSFX("wrong.mp3", 3)
                    exitGame(False, 0, 0)
                End If
                ' Each egg still standing jumps to a random on-screen spot for its 112 by 176 size
                ' every 15 - currentEchelon ticks.
                If stuff(3) > 0 Then
                    stuff(3) -= 1
                    If stuff(3) = 0 Then
                        stuff(3) = 15 - currentEchelon    'Delay
                        If posExists(0) = True Then
                            pos(0) = New Rectangle(randGen(0, 800 - 112), randGen(0, 600 - 176), 112, 176)
                        End If
                        If posExists(1) = True Then
                            pos(1) = New Rectangle(randGen(0, 800 - 112), randGen(0, 600 - 176), 112, 176)
                        End If
                    End If
                End If

                'Update missile position based on accel and velocity
                For i = 2 To maxAtOnce
                    ' Missiles in slots 2 upward fly up, speeding by posAccel; posID counts each
                    ' missile's age in ticks and Inflate(0, 1) adds 2 to its height each tick. A
                    ' missile whose top passes 0 is removed.
                    If posExists(i) AndAlso wonGame = False Then
                        pos(i).Y -= posVelY(i)  '...      'reversed direction
                        posVelY(i) += posAccel(i)
                        posID(i) += 1
                        pos(i).Inflate(0, 1) 'missiles expand in exponential growth
                        If pos(i).Top < 0 Then  'hit the top
                            posExists(i) = False
                        End If

                        'Check impacts of each missile(i) (grown each tick)
                        For j = 0 To 1  'Collision! & check eggs
                            ' Damage equals age, so a missile that hits after 12 ticks takes 12
                            ' from that egg's health in stuff(0) or stuff(1), plays the claw sound
                            ' and may release some of slots 100 to 104. Each released item lands
                            ' from 40 left to 152 right of the egg's left edge and from 10 above
                            ' to 20 below its bottom.
                            If pos(j).IntersectsWith(pos(i)) AndAlso posExists(j) Then   ' Collision
                                posExists(i) = False
                                ' Damage equals the missile's age, so a later hit does more. Ages
                                ' of 25+, 10..24 and below 10 bring progressively fewer
                                ' counterattack items into 100..104.
                                stuff(j) -= posID(i)
                                Select Case posID(i)
                                    Case Is >= 25
                                        playSFX("death1.wav")  'Ow, ugh!
                                        For k = 100 To 104  'Give axes to the enemy
                                            posExists(k) = True
                                            pos(k).X = pos(j).Left + randGen(-40, 152)
                                            pos(k).Y = pos(j).Bottom + randGen(-10, 20)
                                        Next
                                    Case 10 To 24
                                        playSFX("claw.mp3")  'attacks!
                                        For k = 100 To 104  'Give claws to the enemy (some)
                                            ' In the middle band each of the five slots appears on
                                            ' a roll of 3 or less from randGen(0, 10); in the
                                            ' weakest band only a roll of 0 releases one.
                                            If randGen(0, 10) <= 3 Then
                                                posExists(k) = True
                                                pos(k).X = pos(j).Left + randGen(-40, 152)
                                                pos(k).Y = pos(j).Bottom + randGen(-10, 20)
                                            End If
                                        Next
                                    Case Else '1 - 9
                                        playSFX("blox1.wav")  'weak attacks!
                                        For k = 100 To 104  'Give claws to the enemy (few)
                                            If randGen(0, 10) <= 0 Then
                                                posExists(k) = True
                                                pos(k).X = pos(j).Left + randGen(-40, 152)
                                                pos(k).Y = pos(j).Bottom + randGen(-10, 20)
                                            End If
                                        Next
                                End Select
                                ' An egg at 0 health or less is removed; when both are gone the
                                ' game is won, and Exit Select leaves both loops and the rest of
                                ' this branch at once.
                                If stuff(j) <= 0 Then
                                    posExists(j) = False
                                    playSFX("blox5.wav")
                                    ytxt("Crax!", pos(j))
                                    If Not posExists(0) AndAlso Not posExists(1) Then   'both broken...
                                        exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 60)
                                        Exit Select
                                    End If
                                End If

                            End If
                        Next

                    End If
                Next
            Case game.FALLINGBLOX
                If wonGame = False Then
                    ' stuff(0) times each step of a drop and reloads to 8 - (currentEchelon + 1) \
                    ' 2, which is 6 ticks at echelon 3. stuff(3) is the step: 1 to 5 play blox1 to
                    ' blox5, and at 7 the drop ends.
                    stuff(0) -= 1     'Drop speed
                    If stuff(0) <= 0 Then  'The blox fall
                        stuff(3) += 1
                        stuff(0) = 8 - (currentEchelon + 1) \ 2
                        If stuff(3) <= 5 Then playSFX("blox" & stuff(3) & ".wav") ' Speak the answer
                        If stuff(3) = 7 Then

                            ' A finished drop places blocks 0 to stuff(2) anew at size 64 + 16 *
                            ' currentEchelon, counts one survived drop and resets the step. The
                            ' win pays stuff(1), the cake tally: 120 at echelon 2 gives 120 points
                            ' and 120 \ 30 = 4 bonus.
                            For i = 0 To stuff(2)
                                pos(i) = New Rectangle(randGen(0, 800 - (64 + (16 * currentEchelon))), randGen(0, 600 - (64 + (16 * currentEchelon))), (64 + (16 * currentEchelon)), (64 + (16 * currentEchelon)))
                            Next
                            numCorrect += 1
                            stuff(3) = 0   'Reset it to not win
                            If numCorrect >= required Then 'Game is won!! 
                                exitGame(True, stuff(1), CInt(stuff(1) \ (10 * (currentEchelon + 1))))
                            End If
                        End If
                    End If
                    For x = 50 To 54
                        ' Each cake slot from 50 to 54 reappears on ticks where randGen(0, 200) is
                        ' below 2, as a 32 by 32 square kept on screen.
                        If posExists(x) = False AndAlso randGen(0, 200) < 2 Then ' Speed of vanilla food item (THE CAKE!)
                            posExists(x) = True
                            pos(x) = New Rectangle(randGen(0, 768), randGen(0, 568), 32, 32)
                        End If
                    Next
                    For i = 0 To stuff(2)
                        ' Only at steps 5 and 6 are the blocks dangerous: the cursor inside any of
                        ' them then loses.
                        If stuff(3) >= 5 Then
                            If pos(i).IntersectsWith(New Rectangle(Cursor.Position.X - Me.Left, Cursor.Position.Y - Me.Top - 20, 1, 1)) Then
                                playSFX("wrong.mp3", 3)
                                exitGame(False, 0, 0)
                                Exit For
                            End If
                        End If
                    Next
                    For i = 50 To 54
                        If posExists(i) = True Then
                            If pos(i).IntersectsWith(New Rectangle(Cursor.Position.X - Me.Left, Cursor.Position.Y - Me.Top - 20, 1, 1)) Then
                                playSFX("saved.wav")
                                ' Cake is worth its slot number minus 49 times (currentEchelon +
                                ' 1), so slot 54 at echelon 1 adds 10.
                                stuff(1) += (i - 49) * (currentEchelon + 1)  'Bonus points
                                posExists(i) = False
                            End If
                        End If
                    Next

                    'Hand mouse position
                    If Cursor.Position.X <= Me.Left OrElse Cursor.Position.X > Me.Right OrElse Cursor.Position.Y <= (Me.Top + 20) OrElse Cursor.Position.Y > Me.Bottom Then
                        ' Leaving the window with the cursor disqualifies, as in ZPOINTER.
                        playSFX("dq.mp3", 2)
                        exitGame(False, 0, 0)
                    End If

                End If


            Case game.PRESSZBUTTON
                ' stuff(0) moves the 144 by 84 button pos(0) every 15 - currentEchelon ticks. From
                ' echelon 1, slots 1 to stuff(1) are also redrawn at 72 + 6 * currentEchelon by 42
                ' + 3 * currentEchelon, and pos(50) keeps a copy of the button's new place.
                If stuff(0) > 0 Then
                    stuff(0) -= 1
                    If stuff(0) = 0 Then
                        stuff(0) = 15 - currentEchelon    'New z location (use timer object)
                        pos(0) = New Rectangle(randGen(0, 800 - 144), randGen(0, 600 - 84), 144, 84)
                        If currentEchelon > 0 Then  'SHUFFLE the coulmn
                            For i = 1 To stuff(1)
                                pos(i) = New Rectangle(randGen(0, 800 - (currentEchelon * 6)), randGen(0, 600 - (currentEchelon * 3)), (72 + (currentEchelon * 6)), (42 + (currentEchelon * 3)))
                            Next
                        End If
                        pos(50) = pos(0)   'Save the position of pos(0) (the PRESS ME button)
                    End If
                End If
                ' stuff(2) is a plain countdown that stops at 0.
                If stuff(2) > 0 Then
                    stuff(2) -= 1
                End If

            Case game.MATCH22
                ' Only the timeout is decided in this branch.
                If timeLeft = 0 Then
                    playSFX("wrong.mp3", 3)
                    exitGame(False, 0, 0)
                End If

            Case game.Q3
                ' The answer slide moves pos(10) down 15 per tick; at interm 10 it is parked, a
                ' new query is loaded if more answers are needed, and reaching required wins with
                ' zero reward.
                If interm > 0 AndAlso wonGame = False Then
                    interm += 1
                    pos(10).Y += 15
                    If interm = 10 Then
                        interm = 0 ' No intermission
                        pos(10) = New Rectangle(320, 0, 280, 104) 'Put the query box far away
                        If numCorrect < required Then getQuery() 'Get a new query
                        If numCorrect >= required Then  'Game is won!!
                            exitGame(True, 0, 0)
                        End If
                    End If
                End If
                ' pos(0) moves by its velocity for as many ticks as stuff(0) holds, then stops.
                If stuff(0) > 0 Then
                    pos(0).Offset(posVelX(0), posVelY(0))  'Move the square
                    stuff(0) -= 1
                End If
            Case game.P4
                ' timeLeft here is a viewing period, not a loss clock: when it runs out the text
                ' box opens and a warning sounds, once.
                If timeLeft > 0 Then
                    timeLeft -= 1
                    If timeLeft = 0 Then
                        TextBox1.Enabled = True
                        TextBox1.Show()
                        TextBox1.SelectAll()
                        TextBox1.Focus()
                        playSFX("warning.mp3")
                    End If
                End If
                If interm > 0 Then
                    ' The verdict at interm 60 uses the same distance tiers as BLOBCHUNK: within
                    ' required of correctAns wins, with bonus 4, 3 or 2 for exact, within a third
                    ' and within half of required.
                    If interm = 60 AndAlso wonGame = False Then  'gives you a second to type in yourAns before you can't change it anymore
                        If Math.Abs(yourAns - correctAns) <= required Then
                            Dim p As Integer = 0
                            If Math.Abs(yourAns - correctAns) = 0 Then
                                p = 4
                            ElseIf Math.Abs(yourAns - correctAns) <= required / 3 Then
                                p = 3
                            ElseIf Math.Abs(yourAns - correctAns) <= required / 2 Then
                                p = 2
                            End If
                            exitGame(True, (required - Math.Abs(yourAns - correctAns)) * (currentEchelon + 1), p)   'Game is won!!
                        Else
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)   'Game is lost
                        End If
                    End If
                    interm += 1
                End If

            Case game.RITECOLOR   ' Flash the same thing thats to be answered ..... ie. if you see red at the start, flash red.
                ' Every 10 ticks the four colours are re-rolled, with an alpha that is a multiple
                ' of 32.
                If progress Mod 10 = 0 Then
                    For i = 1 To 4
                        someColorArray(i) = Color.FromArgb((r.Next(4) * 32), r.Next(255), r.Next(255), r.Next(255))
                    Next
                End If
                If interm > 0 AndAlso wonGame = False Then
                    ' The answer is graded on the first intermission tick only, adding to
                    ' numCorrect when right.
                    If interm = 1 Then
                        If yourAns = correctAns Then
                            playSFX("correct.mp3")
                            numCorrect += 1
                        Else
                            playSFX("wrong.mp3", 3)
                        End If
                    End If
                    interm += 1
                    pos(10).Y += 20
                    ' After the slide reaches interm 20 the box is parked; a wrong answer loses,
                    ' while fewer than required are right a new query is loaded, and reaching
                    ' required wins with zero reward.
                    If interm = 20 Then
                        interm = 0 ' No intermission
                        pos(10) = New Rectangle(320, 0, 152, 48) 'Put the query box far away
                        If yourAns <> correctAns Then exitGame(False, 0, 0)
                        If numCorrect < required Then getQuery() 'Get a new query
                        If numCorrect >= required Then  'Game is won!!
                            exitGame(True, 0, 0)
                        End If
                    End If
                End If

            Case game.INKEYS
                If interm = 0 AndAlso wonGame = False Then  'Game is on!
                    ' The clock runs only in play, but the clamp, the loss and the win check run
                    ' on every tick.
                    timeLeft -= 1
                End If

                If timeLeft < 0 Then timeLeft = 0

                If timeLeft = 0 Then
                    playSFX("wrong.mp3", 3)
                    exitGame(False, 0, 0) 'Time is up - you lose
                End If

                If timeLeft <= 80 AndAlso timeLeft Mod 20 = 0 AndAlso interm = 0 AndAlso wonGame = False Then playSFX("time.wav", 2)
                ' Example: 200 ticks left at echelon 1 gives 40 points and 200 \ 30 = 6 bonus.
                If numCorrect >= required AndAlso wonGame = False Then
                    exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 30) 'You win the game
                End If

                If interm > 0 AndAlso wonGame = False Then
                    ' An intermission here is a pause that ends with a tap once interm passes
                    ' maxInterm; it decides nothing.
                    interm += 1
                    If interm > maxInterm Then
                        interm = 0
                        playSFX("tap.wav")
                    End If
                End If
            Case game.NUMBERCRAZE
                ' During play every tick draws a new colour and a new yourAns from randGen(0, 99),
                ' so both keep changing; in an intermission they hold until interm passes
                ' maxInterm, when a fresh number is drawn.
                If interm = 0 Then   'Intermission is longer
                    someColor1 = Color.FromArgb((r.Next(4) * 32), r.Next(255), r.Next(255), r.Next(255)) ' Get a random color
                End If

                If interm = 0 Then   'Intermission is longer
                    yourAns = randGen(0, 99)
                End If

                If interm > 0 AndAlso wonGame = False Then
                    interm += 1
                    If interm > maxInterm Then
                        interm = 0
                        yourAns = randGen(0, 99)
                    End If
                End If
            Case game.UNSCRAMBLE
                If interm = 0 AndAlso wonGame = False Then   'Playing...
                    timeLeft -= 1
                End If

                If timeLeft < 0 Then timeLeft = 0

                ' A timeout hides and disables TextBox1 before ending the game, so no more input
                ' is taken.
                If timeLeft = 0 Then  ' Out of time!
                    playSFX("wrong.mp3", 3)
                    TextBox1.Hide()
                    TextBox1.Enabled = False
                    exitGame(False, 0, 0)
                End If
                If timeLeft <= 100 AndAlso timeLeft Mod 20 = 0 AndAlso interm = 0 AndAlso wonGame = False Then playSFX("time.wav", 2)

                If interm > 0 AndAlso wonGame = False Then
                    interm += 1
                    pos(10).Y += 10
                    ' After the slide of pos(10) at 10 pixels per tick reaches interm 20 the box
                    ' is parked; the win pays timeLeft \ 10 per echelon step with bonus timeLeft \
                    ' 150, so 300 left gives 2 bonus.
                    If interm = 20 Then
                        interm = 0 ' No intermission
                        pos(10) = New Rectangle(320, 0, 152, 48) 'Put the query box far away
                        If numCorrect < required Then
                            getQuery() 'Get a new query
                        End If
                        If numCorrect >= required Then  'Game is won!!
                            exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 150)
                        End If
                    End If
                End If
                ' stuff(0) forces a fresh query when it counts down to 0, whatever the answers so
                ' far.
                If stuff(0) > 0 Then
                    stuff(0) -= 1  'Ticking tock... ticking... tock...
                    If stuff(0) = 0 Then
                        getQuery() 'Time to change it up baby!
                    End If
                End If
            Case game.ABCMANIA
                If interm = 0 AndAlso wonGame = False Then   'Playing...
                    timeLeft -= 1
                End If

                If timeLeft < 0 Then timeLeft = 0

                If timeLeft = 0 Then
                    playSFX("wrong.mp3", 3)
                    exitGame(False, 0, 0)  'You took too long
                End If

                If timeLeft <= 100 AndAlso timeLeft Mod 20 = 0 AndAlso interm = 0 AndAlso wonGame = False Then playSFX("time.wav", 2)

                ' The slide moves pos(10) down 10 and pos(6) up 5 per tick; at 20, stuff(0) is
                ' cleared, both are parked and the next query or the win follows.
                If interm > 0 AndAlso wonGame = False Then
                    interm += 1
                    pos(10).Y += 10
                    pos(6).Y -= 5
                    If interm = 20 Then
                        stuff(0) = 0
                        interm = 0 ' No intermission
                        pos(10) = New Rectangle(320, 0, 152, 48)
                        pos(6) = New Rectangle(256, 368, 280, 104)     'Move the text box out of the way now
                        If numCorrect < required Then getQuery() 'Get a new query
                        If numCorrect >= required Then  'Game is won!!
                            exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 150)
                        End If
                    End If
                    ' While the slide runs, a wrong answer keeps the clock falling with its
                    ' warnings; a right one pauses it.
                    If yourAns <> correctAns AndAlso interm > 0 Then
                        timeLeft -= 1
                        If timeLeft < 0 Then timeLeft = 0
                        If timeLeft = 0 Then
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)
                        End If
                        If timeLeft <= 100 AndAlso timeLeft Mod 20 = 0 Then playSFX("time.wav", 2)
                    End If
                End If

            Case game.PENCILGAME   'Draw a triangle that takes up as much space on the mountain as possible - combination space and area
                ' With stuff(0) at 0 the three markers are placed at random as 64 by 128
                ' rectangles; this branch only counts stuff(0) up once it is non-zero.
                If stuff(0) = 0 Then   'Place the three points
                    For i = 0 To 2
                        pos(i) = New Rectangle(randGen(0, 800 - 64), randGen(0, 600 - 128), 64, 128)
                    Next
                Else
                    ' Every 10th value of stuff(0) one side of the triangle is measured with dist
                    ' between the markers' horizontal centres (Width >> 1 halves the width) and
                    ' top edges: first 0 to 1, then 0 to 2, then 1 to 2. numCorrect sums them, so
                    ' the sides are added at stuff(0) = 10, 20 and 30 and the result is judged
                    ' from the next tick.
                    If stuff(0) Mod 10 = 0 AndAlso interm < 3 Then
                        interm += 1
                        If interm = 1 Then
                            myVal(interm) = dist(pos(0).X + (pos(0).Width >> 1), pos(1).X + (pos(1).Width >> 1), pos(0).Y, pos(1).Y)
                        End If
                        If interm = 2 Then
                            myVal(interm) = dist(pos(0).X + (pos(0).Width >> 1), pos(2).X + (pos(2).Width >> 1), pos(0).Y, pos(2).Y)
                        End If
                        If interm = 3 Then
                            myVal(interm) = dist(pos(1).X + (pos(1).Width >> 1), pos(2).X + (pos(2).Width >> 1), pos(1).Y, pos(2).Y)
                        End If
                        numCorrect += myVal(interm)   'Add up the sides
                    ElseIf interm >= 3 AndAlso wonGame = False Then
                        ' Example: a perimeter of 1400 against required = 1000 at echelon 0 gives
                        ' 400 \ 50 = 8 points and 400 \ 100 = 4 bonus.
                        If numCorrect >= required Then
                            ' Points = (numCorrect - required) \ (50 * (currentEchelon + 1)), with
                            ' a bonus of the overshoot \ 100.
                            exitGame(True, (numCorrect - required) \ (50 * (currentEchelon + 1)), (numCorrect - required) \ 100)   'Game is won!!
                        Else
                            exitGame(False, 0, 0)   'Game is lost
                            playSFX("wrong.mp3", 3)
                        End If
                    End If
                    stuff(0) += 1
                End If

            Case game.QUICKQUIZ
                If interm = 0 AndAlso wonGame = False Then   'Playing...
                    timeLeft -= 1
                End If

                If timeLeft < 0 Then timeLeft = 0

                If timeLeft = 0 Then
                    playSFX("wrong.mp3", 3)
                    TextBox1.Hide()
                    TextBox1.Enabled = False
                    exitGame(False, 0, 0)  'You took too long
                End If

                If timeLeft <= 100 AndAlso timeLeft Mod 20 = 0 AndAlso interm = 0 AndAlso wonGame = False Then playSFX("time.wav", 2)

                ' stuff(3) slides three pieces in, 20 pixels per tick from three sides; when it
                ' reaches 0 the text box opens for the answer.
                If stuff(3) > 0 Then   'Slide the pieces in
                    pos(11).X += 20
                    pos(12).X -= 20
                    pos(13).Y -= 20
                    stuff(3) -= 1
                    If stuff(3) = 0 Then
                        TextBox1.Enabled = True
                        TextBox1.Show()
                        TextBox1.SelectAll()
                        TextBox1.Focus()
                    End If
                End If

                ' Same slide-out and answer-time handling as ABCMANIA.
                If interm > 0 AndAlso wonGame = False Then
                    interm += 1
                    pos(10).Y += 10
                    pos(6).Y -= 5
                    If interm = 20 Then
                        interm = 0 ' No intermission
                        pos(10) = New Rectangle(320, 0, 152, 48)
                        pos(6) = New Rectangle(256, 368, 280, 104)     'Move the text box out of the way now
                        If numCorrect < required Then getQuery() 'Get a new query
                        If numCorrect >= required Then  'Game is won!!
                            exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 150)
                        End If
                    End If
                    If yourAns <> correctAns AndAlso interm > 0 Then
                        timeLeft -= 1
                        If timeLeft < 0 Then timeLeft = 0
                        If timeLeft = 0 Then
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)
                        End If
                        If timeLeft <= 100 AndAlso timeLeft Mod 20 = 0 Then playSFX("time.wav", 2)
                    End If
                End If

            Case game.IN2IT
                If timeLeft > 0 Then
                    timeLeft -= 1
                    If timeLeft = 0 Then
                        TextBox1.Enabled = True
                        TextBox1.Show()
                        TextBox1.SelectAll()
                        TextBox1.Focus()
                        playSFX("warning.mp3")
                    End If
                End If
                If interm > 0 Then
                    If interm = 60 AndAlso wonGame = False Then
                        ' Same as P4, but the bonus tiers are one lower: 3 for exact, 2 within a
                        ' third of required, 1 within half.
                        If Math.Abs(yourAns - correctAns) <= required Then
                            Dim p As Integer = 0
                            If Math.Abs(yourAns - correctAns) = 0 Then
                                p = 3
                            ElseIf Math.Abs(yourAns - correctAns) <= required / 3 Then
                                p = 2
                            ElseIf Math.Abs(yourAns - correctAns) <= required / 2 Then
                                p = 1
                            End If
                            exitGame(True, (required - Math.Abs(yourAns - correctAns)) * (currentEchelon + 1), p)   'Game is won!!
                        Else
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)   'Game is lost
                        End If
                    End If
                    interm += 1
                End If

            Case game.SIDE2SIDE
                'Move avatar
                pos(0).X += posVelX(0)
                ' The avatar moves and bounces on all four edges in every phase, even after a win.
                pos(0).Y += posVelY(0)

                'Collision off edge of screen
                If pos(0).Right > 800 Then
                    pos(0).X = 800 - pos(0).Width
                    posVelX(0) = -posVelX(0)
                End If
                If pos(0).Left < 0 Then
                    pos(0).X = 0
                    posVelX(0) = -posVelX(0)
                End If
                If pos(0).Bottom > 600 Then
                    pos(0).Y = 600 - pos(0).Height
                    posVelY(0) = -posVelY(0)
                End If
                If pos(0).Top < 0 Then
                    pos(0).Y = 0
                    posVelY(0) = -posVelY(0)
                End If

                If wonGame = False Then
                    ' stuff(4) counts to the next cue and reloads to 10 - currentEchelon; stuff(5)
                    ' cycles 0, 1, 2 and picks the sound, so the cues repeat as 2, face, but.
                    stuff(4) -= 1
                    If stuff(4) = 0 Then
                        Select Case stuff(5)
                            Case 2 : playSFX("but.wav")
                            Case 0 : playSFX("2.wav")
                            Case 1 : playSFX("face.wav")
                        End Select
                        stuff(4) = 10 - currentEchelon
                        stuff(5) = (stuff(5) + 1) Mod 3
                    End If
                End If

                ' stuff(6) is a countdown that stops at 0.
                If stuff(6) > 0 Then
                    stuff(6) -= 1
                End If

            Case game.THE316GAME
                If roomformore() AndAlso randGen(0, 99) <= stuff(1) AndAlso wonGame = False Then spawnObject()

                For i = 0 To maxAtOnce
                    ' Items fall only during play, using posVelocity with posAccel added each
                    ' tick. An item whose top passes 580 adds its posID to numCorrect, the running
                    ' total, and is removed.
                    If posExists(i) AndAlso wonGame = False AndAlso interm = 0 Then
                        pos(i).Y += posVelocity(i)
                        posVelocity(i) += posAccel(i)
                        If pos(i).Top > 580 Then   'Landed - count it
                            numCorrect += posID(i)
                            posExists(i) = False
                        End If
                    End If
                Next

                If interm > 0 Then
                    ' At interm 60 the guess yourAns is judged against correctAns with tiers 3, 2
                    ' and 1 as in IN2IT.
                    If interm = 60 AndAlso wonGame = False Then
                        If Math.Abs(yourAns - correctAns) <= required Then
                            Dim p As Integer = 0
                            If Math.Abs(yourAns - correctAns) = 0 Then
                                p = 3
                            ElseIf Math.Abs(yourAns - correctAns) <= required / 3 Then
                                p = 2
                            ElseIf Math.Abs(yourAns - correctAns) <= required / 2 Then
                                p = 1
                            End If
                            exitGame(True, (required - Math.Abs(yourAns - correctAns)) * (currentEchelon + 1), p)   'Game is won!!
                        Else
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)   'Game is lost
                        End If
                    End If
                    interm += 1
                End If

            Case game.ITSGOING2BREAK
                If roomformore() AndAlso randGen(0, 99) <= stuff(1) AndAlso wonGame = False Then spawnObject()

                For i = 0 To maxAtOnce
                    If posExists(i) AndAlso wonGame = False Then
                        pos(i).Y += posVelocity(i)
                        posVelocity(i) += posAccel(i)
                        ' Each item reaching the floor costs one of correctAns, which counts how
                        ' many more may break; the broken item's name is shown, and at 0 the game
                        ' is lost and the loop left.
                        If pos(i).Top > 600 Then   'It hit the floor
                            correctAns -= 1
                            posExists(i) = False
                            errText(objName(posID(i)) & " has broken!", pos(103))
                            playSFX("death1.wav")
                            If correctAns <= 0 Then
                                playSFX("wrong.mp3", 3)
                                exitGame(False, 0, 0)
                                Exit For
                            End If
                        End If
                    End If
                Next

            Case game.DICEGAME
                If interm = 0 Then
                    ' During play three dice are re-rolled every 7 - currentEchelon \ 2 ticks: 7
                    ' at echelon 0, 5 at echelon 4.
                    If progress Mod (7 - currentEchelon \ 2) = 0 Then   'Roll the dice
                        stuff(0) = randGen(1, 6)
                        stuff(1) = randGen(1, 6)
                        stuff(2) = randGen(1, 6)
                    End If
                    ' Every 30 ticks each die gets a new speed on each axis, keeping its sign,
                    ' between half and all of 10 + 5 * currentEchelon: 10 to 20 at echelon 2. A
                    ' speed of 0 counts as negative.
                    If progress Mod 30 = 0 Then   'Change the speed of the dice
                        For i = 0 To 2
                            If posVelocity(i) > 0 Then
                                posVelocity(i) = randGen((10 + currentEchelon * 5) / 2, 10 + currentEchelon * 5)
                            Else
                                posVelocity(i) = randGen(-(10 + currentEchelon * 5), -((10 + currentEchelon * 5) / 2))
                            End If
                            If posVelocity(i + 3) > 0 Then
                                posVelocity(i + 3) = randGen((10 + currentEchelon * 5) / 2, 10 + currentEchelon * 5)
                            Else
                                posVelocity(i + 3) = randGen(-(10 + currentEchelon * 5), -((10 + currentEchelon * 5) / 2))
                            End If
                        Next
                    End If
                    ' posVelocity(i) is die i's horizontal speed and posVelocity(i + 3) its
                    ' vertical one; dice bounce off the sides, the top and a floor at 464.
                    For i = 0 To 2
                        pos(i).X += posVelocity(i)
                        pos(i).Y += posVelocity(i + 3)
                        If pos(i).Right > 800 Then
                            pos(i).X = 800 - pos(i).Width
                            posVelocity(i) = -posVelocity(i)
                        End If
                        If pos(i).Left < 0 Then
                            pos(i).X = 0
                            posVelocity(i) = -posVelocity(i)
                        End If
                        If pos(i).Bottom > 464 Then
                            pos(i).Y = 464 - pos(i).Width
                            posVelocity(i + 3) = -posVelocity(i + 3)
                        End If
                        If pos(i).Top < 0 Then
                            pos(i).Y = 0
                            posVelocity(i + 3) = -posVelocity(i + 3)
                        End If
                    Next
                Else
                    ' A positive interm is a 20-tick pause, after which the dice show a fresh
                    ' roll. Once numCorrect exceeds 5 the total yourAns is judged: 40 against
                    ' required 30 at echelon 1 gives 10 * 2 * 2 = 40 points and 3 bonus.
                    interm += 1
                    If interm > 20 Then
                        interm = 0
                        If wonGame = False Then
                            playSFX("dice.mp3")
                        End If
                        stuff(0) = randGen(1, 6)
                        stuff(1) = randGen(1, 6)
                        stuff(2) = randGen(1, 6)
                        If numCorrect > 5 Then
                            If yourAns >= required Then
                                exitGame(True, (yourAns - required) * 2 * (currentEchelon + 1), (yourAns - required) \ 3)   'Game is won!!
                            Else
                                exitGame(False, 0, 0)
                            End If
                        End If
                    End If
                End If

            Case game.XL2
                If interm = 0 AndAlso wonGame = False Then   'Playing...
                    timeLeft -= 1
                End If

                If timeLeft < 0 Then timeLeft = 0

                If timeLeft = 0 Then
                    playSFX("wrong.mp3", 3)
                    exitGame(False, 0, 0)
                End If

                ' Warnings every 5 ticks from 35 down, during play only.
                If timeLeft <= 35 AndAlso timeLeft Mod 5 = 0 AndAlso interm = 0 AndAlso wonGame = False Then playSFX("time.wav", 2)

                ' A right answer wins at interm 20 and a wrong one loses at 30. Example: 50 left
                ' at echelon 1 gives (50 \ 5) * 2 = 20 points and 5 bonus.
                If interm > 0 Then
                    If yourAns = correctAns Then
                        If interm = 20 Then
                            exitGame(True, (timeLeft \ 5) * (currentEchelon + 1), timeLeft \ 10)   'Game is won!!
                        End If
                    ElseIf interm = 30 Then
                        exitGame(False, 0, 0)
                    End If
                    interm += 1
                End If

            Case game.EIEIO
                If interm = 0 AndAlso wonGame = False Then   'Playing...
                    timeLeft -= 1
                End If

                If timeLeft < 0 Then timeLeft = 0

                If timeLeft = 0 Then
                    playSFX("wrong.mp3", 3)
                    exitGame(False, 0, 0)
                End If

                If timeLeft <= 35 AndAlso timeLeft Mod 5 = 0 AndAlso interm = 0 AndAlso wonGame = False Then playSFX("time.wav", 2)

                ' The direction flags move pos(0) 25 pixels per tick, after which it is clamped
                ' fully on screen.
                If GoUp = True Then
                    pos(0).Y -= 25
                End If
                If GoDown = True Then
                    pos(0).Y += 25
                End If
                If GoLeft = True Then
                    pos(0).X -= 25
                End If
                If GoRight = True Then
                    pos(0).X += 25
                End If
                If pos(0).X < 0 Then pos(0).X = 0
                If pos(0).Y < 0 Then pos(0).Y = 0
                If pos(0).Right > 800 Then pos(0).X = 800 - pos(0).Width
                If pos(0).Bottom > 600 Then pos(0).Y = 600 - pos(0).Height

                If interm = 0 Then
                    ' Touching one of the eight choices picks it. Odd slots can always be picked,
                    ' even slots only from echelon 4. A right pick scores, banks timeLeft \ 10 in
                    ' stuff(11) and starts the intermission; a wrong pick loses.
                    For i = 1 To 8
                        If pos(0).IntersectsWith(pos(i)) AndAlso wonGame = False Then
                            If i Mod 2 <> 0 OrElse currentEchelon >= 4 Then
                                yourAns = i
                                If yourAns = correctAns Then
                                    playSFX("correct.mp3")
                                    numCorrect += 1
                                    stuff(11) += timeLeft \ 10
                                    interm += 1
                                End If
                                If yourAns <> correctAns Then
                                    playSFX("wrong.mp3", 3)
                                    exitGame(False, 0, 0)
                                End If
                            End If
                        End If
                    Next
                End If

                If interm > 0 AndAlso wonGame = False Then
                    interm += 1
                    pos(9).Y += 15
                    ' The win pays stuff(11) per echelon step: 30 banked at echelon 1 gives 60
                    ' points and 7 bonus.
                    If interm = 20 Then
                        interm = 0 ' No intermission
                        pos(9) = New Rectangle(320, 0, 280, 104) 'Put the query box far away
                        If numCorrect < required Then getQuery() 'Get a new query
                        If numCorrect >= required Then  'Game is won!!
                            exitGame(True, CInt(stuff(11) * (currentEchelon + 1)), CInt(stuff(11) \ 4))
                        End If
                    End If
                End If

            Case game.ZPICTURE
                If interm = 0 AndAlso wonGame = False Then   'Playing...
                    timeLeft -= 1
                End If

                If timeLeft < 0 Then timeLeft = 0

                If timeLeft = 0 Then
                    playSFX("wrong.mp3", 3)
                    ComboBox1.Hide()
                    ComboBox1.Enabled = False
                    exitGame(False, 0, 0)  'You took too long
                End If

                If timeLeft <= 50 AndAlso timeLeft Mod 5 = 0 AndAlso interm = 0 AndAlso wonGame = False Then playSFX("time.wav", 2)

                If interm > 0 AndAlso wonGame = False Then
                    interm += 1
                    pos(4).Y += 15
                    ' At interm 20 the combo box is closed and pos(4) parked; the entered string
                    ' decides, compared without regard to case under Option Compare Text.
                    If interm = 20 Then
                        ComboBox1.Hide()
                        ComboBox1.Enabled = False
                        interm = 0 ' No intermission
                        pos(4) = New Rectangle(272, 32, 240, 56) 'Move the text box out of the way now
                        If yourString = correctString Then  'Win!!
                            exitGame(True, (timeLeft \ 10) * (currentEchelon + 1), timeLeft \ 50)
                        Else  'You effed up, buddy boy
                            exitGame(False, 0, 0)
                        End If
                    End If
                End If


            Case game.LETTER1

                ' The clock runs only once all required clues have been given and while the word
                ' is still unsolved.
                If yourAns = required AndAlso wonGame = False AndAlso yourString <> correctString Then
                    timeLeft -= 1
                End If

                If timeLeft < 0 Then timeLeft = 0

                If timeLeft = 0 Then
                    playSFX("wrong.mp3", 3)
                    TextBox1.Hide()
                    TextBox1.Enabled = False
                    exitGame(False, 0, 0)  'You took too long
                End If

                If timeLeft <= 80 AndAlso timeLeft Mod 10 = 0 AndAlso interm = 0 AndAlso wonGame = False Then playSFX("time.wav", 2)

                If interm > 0 AndAlso wonGame = False Then
                    interm += 1
                    pos(24).Y += 15
                    pos(25).Y -= 7 'Rotate this globe....
                    ' At interm 10 the boxes are parked; a wrong word reopens the text box, a
                    ' right one pays for unused clues. Length 8 with 3 clues at echelon 1 gives 5
                    ' * 2 * 15 = 150 points and 4 bonus.
                    If interm = 10 Then
                        interm = 0 ' No intermission
                        pos(24) = New Rectangle(272, 32, 240, 56)
                        pos(25) = New Rectangle(256, 368, 280, 104)
                        If yourString <> correctString Then   'get it together, sonny...
                            TextBox1.Enabled = True
                            TextBox1.Show()
                            TextBox1.Focus()
                            TextBox1.SelectAll()
                        End If
                        If yourString = correctString Then  'WIN!!
                            exitGame(True, (correctString.Length - yourAns) * (currentEchelon + 1) * 15, correctString.Length - yourAns - 1)
                        End If
                    End If
                End If

                ' Every 10 ticks, until required clues are out, one letter whose stuff entry is
                ' still 0 is picked at random and marked. The retry loop only ends on such a
                ' letter, so required must not exceed the number of letters that start unmarked.
                If progress Mod 10 = 0 AndAlso yourAns < required AndAlso wonGame = False Then   'Give him clues...
                    Do
                        y = randGen(0, correctString.Length - 1)
                    Loop Until stuff(y) = 0
                    playSFX("tap.wav")
                    stuff(y) = 1
                    yourAns += 1
                End If


            Case game.SIMONSEZ
                If interm = 0 AndAlso wonGame = False Then   'Playing... (regardless of increase or decrease)
                    timeLeft -= 1
                End If

                If timeLeft < 0 Then timeLeft = 0
                If timeLeft <= 30 AndAlso timeLeft Mod 10 = 0 AndAlso interm = 0 AndAlso wonGame = False Then playSFX("time.wav", 2)

                ' When the clock runs out during play, 5 to 10 points are added to stuff(4) if
                ' stuff(3) is 0 or correctAns is 7, and taken away otherwise; stuff(5) keeps the
                ' signed amount and the intermission starts.
                If timeLeft = 0 AndAlso interm = 0 Then    '0 = posit points, 1 = negative points
                    If stuff(3) = 0 Then  ' Simon POSITIVE points now
                        y = randGen(5, 10)
                        playSFX("correct.mp3")   'GOTTA lift that PRESSURE!  Always!
                        stuff(4) += y
                        stuff(5) = y  'How many points gone in a row.
                        interm += 1
                    ElseIf correctAns = 7 Then   'HUGE! All around positive
                        y = randGen(5, 10)
                        playSFX("correct.mp3")   'GOTTA lift that PRESSURE!  Always!
                        stuff(4) += y
                        stuff(5) = y  'How many points gone in a row.
                        interm += 1
                    Else   ' Simon NEGATIVE points now
                        y = randGen(5, 10)
                        playSFX("wrong.mp3", 3)
                        stuff(4) -= y
                        stuff(5) = -y  'How many points gone in a row.
                        interm += 1
                    End If
                End If

                If interm > 0 AndAlso wonGame = False Then
                    interm += 1
                    ' Example: stuff(4) = 108 at echelon 1 gives 8 * 2 = 16 points and 54 bonus.
                    If interm = 20 Then
                        interm = 0 ' No intermission
                        ' At interm 20, reaching 100 wins; otherwise a new query is
                        ' loaded. A total of 0 or below loses.
                        If stuff(4) >= 100 Then  'Win!!
                            exitGame(True, CInt((stuff(4) - 100) * (currentEchelon + 1)), CInt(stuff(4) \ 2))
                        Else
                            getQuery()
                        End If
                        If stuff(4) <= 0 Then ' all points... gone
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)
                        End If
                    End If
                End If

            Case game.RPS

                ' Same round flow as RPS7, but the opponent's choice is drawn from RPS_ROCK to
                ' RPS_SCIS and only three choices are voiced.
                If interm = 0 And wonGame = False Then

                    pos(6).Offset(20, 0)  'rock
                    If pos(6).X > 432 Then pos(6).X = 260
                    pos(7).Offset(20, 0)  'paper
                    If pos(7).X > 432 Then pos(7).X = 260

                    stuff(4) += 1   'count down - Playing time
                    If stuff(4) = stuff(2) Then   ' End of My hint
                        stuff(3) = 1
                    End If
                    If stuff(4) = stuff(5) Then   ' End of His waiting
                        stuff(6) = 1
                        stuff(25) = randGen(0, MAXRPSHINT(correctAns))   'This is how many taps he has to see if you got right
                    End If
                    If stuff(4) = 1 Then
                        playSFX("1.wav")
                        correctAns = randGen(RPS_ROCK, RPS_SCIS)
                    End If
                    If stuff(4) = 11 Then
                        playSFX("2.wav")
                    End If
                    If stuff(4) = 21 Then
                        playSFX("3.wav")
                    End If
                    If stuff(4) > 35 Then
                        interm += 1
                        Select Case yourAns
                            Case 0
                                playSFX("buzz.wav")
                                errText("You didn't choose anything!", New Rectangle(pos(6).X, pos(6).Y, 300, 100))
                            Case RPS_ROCK
                                playSFX("death1.wav")
                            Case RPS_SCIS
                                playSFX("swoosh.mp3")
                            Case RPS_PAPER
                                playSFX("blox5.wav")
                        End Select
                        Select Case correctAns
                            Case RPS_ROCK
                                playSFX("death1.wav", 2)
                            Case RPS_SCIS
                                playSFX("swoosh.mp3", 2)
                            Case RPS_PAPER
                                playSFX("blox5.wav", 2)
                        End Select
                        If youWonRPS() Then
                            stuff(0) += 1  'WON
                        ElseIf RPSdraw() = False Then
                            stuff(1) += 1  'LOST (RPS function only determine outcome  IF the display of the opponent is correct- how the game works)
                        End If
                    End If
                End If

                If interm > 0 AndAlso wonGame = False Then
                    If interm > 10 Then   ' Manage the movement
                        If youWonRPS() Then
                            pos(6).X = pos(7).X
                            pos(6).Offset(0, -20)
                        ElseIf RPSdraw() = False Then
                            pos(7).X = pos(6).X
                            pos(7).Offset(0, 20)
                        End If
                    End If
                    interm += 1
                    If interm = 30 Then   ' Reset
                        If RPSdraw() = False Then numCorrect += 1

                        pos(6) = New Rectangle(280, 416, 152, 152)
                        pos(7) = New Rectangle(312, 48, 152, 152)
                        interm = 0
                        stuff(4) = 0  'Playing time
                        stuff(3) = 0  'My hint
                        stuff(6) = 0  ' His waiting time... 
                        yourAns = 0
                        correctAns = 0
                        If stuff(0) >= required Then  'winning...
                            exitGame(True, CInt((stuff(0) - stuff(1)) * 10 * (currentEchelon + 1)), CInt(stuff(0) - stuff(1) - 1))
                        End If
                        If stuff(1) >= required Then   'He won... 
                            playSFX("wrong.mp3", 3)
                            exitGame(False, 0, 0)   'Game is lost
                        End If
                    End If
                End If

            Case game.OWNED
                'Hammock dodge... items keep getting blasted at the player.
                'arrows keys move hammock position, which he is subject to
                If timeLeft = 0 And wonGame = False Then
                    ' Surviving until the clock reads 0 wins with no reward; this branch never
                    ' lowers the clock.
                    exitGame(True, 0, 0)   'Game is won!!
                End If

                If GoUp = True Then
                    pos(0).Y -= 25
                End If
                If GoDown = True Then
                    pos(0).Y += 25
                End If
                If GoLeft = True Then
                    pos(0).X -= 25
                End If
                If GoRight = True Then
                    pos(0).X += 25
                End If
                If pos(0).X < 0 Then pos(0).X = 0
                If pos(0).Y < 0 Then pos(0).Y = 0
                If pos(0).Right > 800 Then pos(0).X = 800 - pos(0).Width
                ' The player's floor is 580, not 600.
                If pos(0).Bottom > 580 Then pos(0).Y = 580 - pos(0).Height

                If interm = 0 AndAlso wonGame = False Then   'Playing
                    If roomformore() AndAlso randGen(0, 99) <= stuff(1) AndAlso wonGame = False Then spawnObject()
                    'Check move blox
                    For i = 1 To maxAtOnce
                        If posExists(i) AndAlso wonGame = False Then
                            ' Items jitter sideways by up to stuff(0) each tick and fall with
                            ' growing speed; they are removed only past the bottom.
                            pos(i).X += randGen(-stuff(0), stuff(0))
                            pos(i).Y += posVelocity(i)
                            posVelocity(i) += posAccel(i)  'constant for all Blox

                            'If it's beyond screen, gone forever
                            If pos(i).Top > 600 Then
                                posExists(i) = False
                            End If
                        End If
                    Next
                    For i = 1 To maxAtOnce
                        ' The first item touching the player starts the intermission that ends in
                        ' a loss when interm reaches 20.
                        If pos(0).IntersectsWith(pos(i)) AndAlso posExists(i) Then
                            playSFX("ow.wav")  ' make sound
                            interm += 1 ' go into intermission
                            errText("3wned!", New Rectangle(pos(0).X - 20, pos(0).Y, pos(0).Width + 20, pos(0).Height)) ' post error
                            Exit For
                        End If
                    Next
                End If

                If interm > 0 AndAlso wonGame = False Then
                    interm += 1
                    If interm = 20 Then exitGame(False, 0, 0)
                End If
            Case game.SWATMAN
                If timeLeft = 0 And wonGame = False Then   'Game is won!!
                    ' Example: yourAns = 1500 against 1000 at echelon 1 gives 500 \ 10 = 50 points
                    ' and 500 \ 400 = 1 bonus. (currentEchelon + 1) ^ 2 is a Double, so CLng turns
                    ' it into an integer divisor for \.
                    If yourAns >= required Then
                        exitGame(True, (yourAns - required) \ 10, CInt((yourAns - required) \ CLng((((currentEchelon + 1) ^ 2) * 100))))
                    Else
                        playSFX("wrong.mp3", 3)
                        exitGame(False, 0, 0)
                    End If
                End If

                If interm = 0 AndAlso wonGame = False Then   'Give Blox something new...
                    If roomformore() AndAlso randGen(0, 99) <= stuff(1) AndAlso wonGame = False Then spawnObject()

                    'Check move blox
                    For i = 1 To maxAtOnce
                        If posExists(i) AndAlso wonGame = False Then
                            pos(i).X += posVelX(i)
                            pos(i).Y += posVelY(i)
                            'If it's beyond screen, gone forever
                            If pos(i).Top > 600 OrElse pos(i).Left < 0 OrElse pos(i).Top < 0 OrElse pos(i).Right > 800 Then
                                posExists(i) = False
                            End If
                        End If
                    Next
                End If
                ' stuff(0) lifts the score rectangle 2 pixels per tick, and stuff(5) is a window
                ' that counts down to 0.
                If stuff(0) > 0 Then
                    scoreRect.Y -= 2        ' Blink
                    stuff(0) -= 1
                End If
                If stuff(5) > 0 Then stuff(5) -= 1   'combo interval... incremented on hits!

            Case game.MO1
                If timeLeft = 0 And wonGame = False Then
                    ' Integer division ranks below multiplication in Visual Basic, so the points
                    ' are (correctAns - required) \ (10 * (currentEchelon + 1)): 80 over required
                    ' at echelon 2 gives 80 \ 30 = 2 points and 8 bonus.
                    If correctAns >= required Then
                        exitGame(True, (correctAns - required) \ 10 * (currentEchelon + 1), (correctAns - required) \ 10)   'Game is won!!
                    Else
                        playSFX("wrong.mp3", 3)
                        exitGame(False, 0, 0)   'Game is lost
                    End If
                End If
                ' Every 4th tick each empty slot among stuff(0) to stuff(4) refills with a rank 1
                ' to 13 when randGen(0, 3) returns 0.
                If progress Mod 4 = 0 Then  '5 = slowest, 0 = fastest speed (Number respawn)
                    For i = 0 To 4 ' Spawn a new number if it vanished... also randomize something in first 4
                        If stuff(i) = 0 AndAlso randGen(0, 3) = 0 Then
                            stuff(i) = randGen(1, 13)
                        End If
                    Next
                End If


            Case game.PICTOWORDS
                If interm = 0 AndAlso wonGame = False Then
                    timeLeft -= 1
                End If

                If timeLeft < 0 Then timeLeft = 0

                ' Warnings every 20 ticks from 200 down, during play only.
                If timeLeft <= 200 AndAlso timeLeft Mod 20 = 0 AndAlso interm = 0 AndAlso wonGame = False Then playSFX("time.wav", 2)

                If timeLeft = 0 Then
                    playSFX("wrong.mp3", 3)
                    TextBox1.Hide()
                    TextBox1.Enabled = False
                    exitGame(False, 0, 0)
                End If
                If interm > 0 AndAlso wonGame = False Then
                    interm += 1
                    pos(5).Y += 10
                    ' At interm 20 the box is parked. Example win: 400 left at echelon 0 gives 20
                    ' points and 2 bonus, with TextBox1 closed first.
                    If interm = 20 Then
                        interm = 0 ' No intermission
                        pos(5) = New Rectangle(320, 0, 152, 48)
                        If numCorrect < required Then
                            getQuery() 'Get a new query
                        End If
                        If numCorrect >= required Then  'Game is won!!
                            TextBox1.Hide()
                            TextBox1.Enabled = False
                            exitGame(True, (timeLeft \ 20) * (currentEchelon + 1), timeLeft \ 200)
                        End If
                    End If
                End If

            Case game.MZ2K5
                ' stuff(11) = 0 is play and 1 the closing text. A timeout does not lose directly:
                ' guarded by stuff(13) = 0 it buzzes once and starts a 20-tick countdown to the
                ' closing text.
                If stuff(11) = 0 Then
                    If timeLeft = 0 AndAlso stuff(13) = 0 Then
                        playSFX("buzz2.mp3", 3)
                        stuff(13) = 20
                    End If
                    ' At act 3 the drop is 1 to 5 per tick; at act 6 it is 1 to 15.
                    If interm = 0 AndAlso stuff(0) = 0 Then    'Game is playing
                        ' stuff(2) falls by up to 5 * max(1, act \ 2) per tick (up to 10 at act
                        ' 5), but never below 100.
                        stuff(2) -= randGen(1, (5 * Math.Max(1, act \ 2)))   'The more acts you've finished, the faster the time goes
                        If stuff(2) < 100 Then stuff(2) = 100  'Can't go past a speed limit...
                    End If

                    ' The slide of pos(17) lasts until interm reaches 15, at 17 pixels per tick,
                    ' and then a new query is loaded.
                    If interm > 0 AndAlso wonGame = False Then
                        interm += 1
                        pos(17).Y += 17   ' move edit box down in sync with "enter" button
                        If interm = 15 Then
                            interm = 0  ' No intermission
                            pos(17) = New Rectangle(285, 0, 200, 64) 'Put the textbox far away (off the screen of course)
                            getQuery()   'Need to get a different query
                        End If
                    End If

                    ' While stuff(8) is above 1, each tick adds 3 to one product stock: the right
                    ' one, stuff(21 + correctAns), when the roll is at most 85 - 7 * act (50 at
                    ' act 5), otherwise another product 1 to 5 in stuff(22) to stuff(26). stuff(8)
                    ' stops at 1.
                    If stuff(8) > 1 Then  'Add new products
                        y = randGen(1, 100)
                        If y >= 1 AndAlso y <= (85 - (7 * act)) Then  'Right value(s)
                            stuff(21 + correctAns) += 3
                        Else  'Wrong value: any of the 5 possible
                            y = randGen(1, 5)
                            ' Redrawing until y differs from correctAns keeps the wrong branch
                            ' from ever feeding the right product.
                            Do
                                y = randGen(1, 5)
                            Loop While y = correctAns
                            stuff(21 + y) += 3
                        End If
                        stuff(8) -= 1
                    End If

                    ' stuff(0) runs a message: pos(18) rises 5 per tick and at 0 a new query is
                    ' loaded and the box parked. While it runs, stuff(2) is not lowered.
                    If stuff(0) > 0 Then
                        stuff(0) -= 1
                        pos(18).Y -= 5   'Warning message moves up each time
                        If stuff(0) = 0 Then   'You spit out an answer! Then get confirmation...
                            getQuery()
                            pos(18) = New Rectangle(256, 368, 280, 104)     'Move the text box out of the way for now
                        End If
                    End If
                    ' When the countdown ends, play switches to the closing phase: stuff(11) = 1
                    ' stops all the play logic above, new music starts and correctString takes the
                    ' text from getAswanText.
                    If stuff(13) > 0 Then
                        stuff(13) -= 1
                        If stuff(13) = 0 Then
                            stuff(11) = 1

                            playMusic("outroMusix.mp3")
                            correctString = getAswanText()
                        End If
                    End If
                Else   'a stuff given = 1 at the end of the final MZ level to cause this result
                    ' The closing text is revealed one character per tick by counting stuff(21) up
                    ' to its length, after which it stays fully shown.
                    If stuff(21) < correctString.Length AndAlso wonGame = False Then
                        stuff(21) += 1   'Need to show as many letters out as it is long!!
                    End If
                End If

        End Select
    End Sub
#End Region

End Class
