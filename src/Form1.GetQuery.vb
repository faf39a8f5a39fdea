' Builds the next question for whichever mini-game gameClicked names, scaling its difficulty by
' currentEchelon, which the graded Select Case tables here cover from 0 to 9. Each branch writes
' the expected answer into shared form fields such as correctString, correctAns or correctPicto.
' Game-specific state goes into the stuff array, whose slot meanings differ per game; some slots
' are read back from earlier calls, as EIEIO reads stuff(10) and MO1 shifts stuff(11) to
' stuff(20). Many branches call getQueryBMP only after those fields are set, then enable the
' answer control, TextBox1 or ComboBox1. Random values come from randGen, and several branches
' re-draw in loops until a condition holds, so their tables need at least one acceptable entry.
Imports System
Imports System.Math
Imports System.Drawing.Bitmap
Imports System.Drawing
Imports Microsoft.VisualBasic

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    'Get next question/form
    Private Sub getQuery()




        ' minLen and maxLen are the getWord bounds for UNSCRAMBLE and ABCMANIA, i, j and m are
        ' loop counters, and rN1 and rN2 index the mz2k5 and metric tables.
        Dim minLen, maxLen, i, j, m As Integer
        ' a, b (del33t) and c, d (phonoreversi) are word length bounds for getWord; like all
        ' locals they start at 0 on every call, so an echelon matching no Case leaves them at 0.
        Dim a, b, c, d, rN1, rN2 As Integer
        ' A gameClicked value that matches no Case leaves every shared field exactly as the
        ' previous question left it.
        Select Case gameClicked
            Case game.DEL33T    '0 ==> del33t
                ' Length bounds widen as the echelon rises: echelon 0 passes a, b = 4, 5 and
                ' echelon 9 passes 8, 99, while echelons 2 and 3 share 5, 7.
                Select Case currentEchelon
                    Case 0
                        a = 4
                        b = 5
                    Case 1
                        a = 4
                        b = 6
                    Case 2, 3
                        a = 5
                        b = 7
                    Case 4
                        a = 5
                        b = 8
                    Case 5
                        a = 6
                        b = 8
                    Case 6
                        a = 7
                        b = 9
                    Case 7
                        a = 7
                        b = 10
                    Case 8
                        a = 8
                        b = 11
                    Case 9
                        a = 8
                        b = 99
                End Select
                ' correctString keeps the word as getWord returned it, while posString(0) receives
                ' makeLeet's rewrite of it in upper case.
                correctString = getWord(a, b)
                posString(0) = makeLeet(correctString).ToUpper()
                ' getQueryBMP runs only after correctString and posString(0) hold this question's
                ' values.
                getQueryBMP()
                ' Enabling, showing, selecting all and focusing TextBox1 in this order lets the
                ' player type at once, and because the old text is selected the first keystroke
                ' replaces the previous answer instead of appending to it.
                TextBox1.Enabled = True
                TextBox1.Show()
                TextBox1.SelectAll()
                TextBox1.Focus()

            Case game.PHONOREVERSI

                ' Same scheme as del33t with shorter words: echelon 0 gives c, d = 3, 4, and
                ' echelons 8 and 9 both raise d to 99.
                Select Case currentEchelon
                    Case 0
                        c = 3
                        d = 4
                    Case 1
                        c = 3
                        d = 5
                    Case 2
                        c = 4
                        d = 5
                    Case 3
                        c = 4
                        d = 6
                    Case 4
                        c = 5
                        d = 6
                    Case 5
                        c = 5
                        d = 7
                    Case 6
                        c = 6
                        d = 8
                    Case 7
                        c = 6
                        d = 9
                    Case 8
                        c = 6
                        d = 99
                    Case 9
                        c = 7
                        d = 99
                End Select


                correctString = getWord(c, d)
                ' makePhono's result goes into posString(0) as returned; unlike the del33t branch
                ' it is not upper-cased.
                posString(0) = makePhono(correctString)
                getQueryBMP()
                TextBox1.Enabled = True
                TextBox1.Show()
                TextBox1.SelectAll()
                TextBox1.Focus()


            Case game.MI1   '2 ==>  Verb Search (Multiple Indeterminate)
                'For MI1, stuff(0)= number of choices
                ' stuff(1) = correct choice ID
                ' stuff(2) = font size
                someColor1 = Color.FromArgb(255, randGen(0, 255), randGen(0, 255), randGen(0, 255))
                ' stuff(1) is the index of the correct entry; its window moves up and widens with
                ' echelon, from 0 to 2 at echelon 0 to 24 through MAXHELLO - 1 at echelon 9.
                Select Case currentEchelon
                    Case 0
                        stuff(1) = randGen(0, 2)
                    Case 1
                        stuff(1) = randGen(1, 4)
                    Case 2
                        stuff(1) = randGen(2, 7)
                    Case 3
                        stuff(1) = randGen(4, 12)
                    Case 4
                        stuff(1) = randGen(8, 20)
                    Case 5
                        stuff(1) = randGen(10, 35)
                    Case 6
                        stuff(1) = randGen(13, 48)
                    Case 7
                        stuff(1) = randGen(16, 55)
                    Case 8
                        stuff(1) = randGen(20, 65)
                    Case 9
                        stuff(1) = randGen(24, MAXHELLO - 1)
                End Select
                ' The font size stuff(2) shrinks as the hello entry gets longer: a 14-character
                ' entry falls in the 13 to 16 band and gets 48, and anything over 20 characters
                ' gets 24.
                If hello(stuff(1)).Length <= 9 Then 'horrible way to do it but meh
                    stuff(2) = 72
                ElseIf hello(stuff(1)).Length >= 10 AndAlso hello(stuff(1)).Length <= 12 Then
                    stuff(2) = 64
                ElseIf hello(stuff(1)).Length >= 13 AndAlso hello(stuff(1)).Length <= 16 Then
                    stuff(2) = 48
                ElseIf hello(stuff(1)).Length >= 17 AndAlso hello(stuff(1)).Length <= 20 Then
                    stuff(2) = 36
                Else
                    stuff(2) = 24
                End If

                ' correctString is the lang entry at the same index stuff(1) used to look up
                ' hello.
                correctString = lang(stuff(1))
                ComboBox1.Items.Clear()

                ' chosen is cleared for all MAXHELLO slots first, so marks left by earlier rounds
                ' or by WHEREITSAT, which shares the array, do not block picks here.
                For i = 0 To MAXHELLO - 1
                    chosen(i) = False
                Next

                ' stuff(0) distinct lang indices are drawn, each re-drawn until it lands on an
                ' unmarked slot, so stuff(0) must not exceed MAXHELLO or the inner loop never
                ' finishes.
                For i = 0 To stuff(0) - 1
                    j = randGen(0, MAXHELLO - 1)
                    While chosen(j) = True
                        j = randGen(0, MAXHELLO - 1)
                    End While
                    chosen(j) = True

                    ComboBox1.Items.Add(lang(j))
                Next
                ' If the random picks missed the answer, it is inserted at a random position,
                ' giving stuff(0) + 1 items; otherwise the answer is already among the stuff(0)
                ' items.
                If ComboBox1.Items.Contains(correctString) = False Then
                    ComboBox1.Items.Insert(randGen(0, stuff(0) - 1), correctString)
                End If

                getQueryBMP()

                ' Setting Sorted to True reorders the existing items alphabetically, so the random
                ' insertion position above does not decide where the answer is shown.
                ComboBox1.Sorted = True
                ComboBox1.Text = "Select answer"
                ComboBox1.Enabled = True
                ComboBox1.SelectedItem = 0
                ComboBox1.Show()

            Case game.CHOPTREE '3 == chop tree
                'assign maybe random position?
                Dim eggsternal, urmom As Integer
                ' eggsternal becomes the width and urmom the height of pos(3), each drawn around
                ' stuff(1): within 8 of it for the width and within 10 for the height.
                eggsternal = randGen(stuff(1) - 8, stuff(1) + 8)
                urmom = randGen(stuff(1) - 10, stuff(1) + 10)

                ' A coin flip puts the left edge at x = 440 or the right edge at x = 352 (left =
                ' 352 - eggsternal); when the top reaches its upper bound 580 - urmom, the bottom
                ' lands exactly on 580.
                If randGen(0, 1) = 0 Then
                    pos(3) = New Rectangle(440, randGen(176, 580 - urmom), eggsternal, urmom)

                Else
                    pos(3) = New Rectangle(352 - eggsternal, randGen(176, 580 - urmom), eggsternal, urmom)


                End If

            Case game.AUDIOWORDS

                ' The word length bounds come from stuff(2) and stuff(4); for each new word
                ' stuff(5) and stuff(3) restart at 0 and stuff(0) is reloaded from stuff(1).
                correctString = getWord(stuff(2), stuff(4))
                TextBox1.Enabled = True
                TextBox1.Show()
                TextBox1.SelectAll()
                TextBox1.Focus()
                stuff(5) = 0
                stuff(0) = stuff(1)
                stuff(3) = 0

            Case game.THEELEMENTZ

                ' stuff(3) indexes both sym and elem, and its window slides toward higher indices
                ' with echelon, e.g. 0 to 8 at echelon 0 and 56 to 118 at echelon 9.
                Select Case currentEchelon
                    Case 0
                        stuff(3) = randGen(0, 8)
                    Case 1
                        stuff(3) = randGen(0, 18)
                    Case 2
                        stuff(3) = randGen(11, 32)
                    Case 3
                        stuff(3) = randGen(11, 38)
                    Case 4
                        stuff(3) = randGen(19, 50)
                    Case 5
                        stuff(3) = randGen(19, 57)
                    Case 6
                        stuff(3) = randGen(31, 89)
                    Case 7
                        stuff(3) = randGen(37, 99)
                    Case 8
                        stuff(3) = randGen(47, 110)
                    Case 9
                        stuff(3) = randGen(56, 118)
                End Select

                ' stuff(2) decides whether the expected answer is the sym or the elem entry; the
                ' two overrides run in order, so when required - numCorrect and stuff(1) -
                ' stuff(0) are both 0 the second one wins and stuff(2) ends at 0.
                stuff(2) = randGen(0, 1)
                If stuff(2) = 0 AndAlso required - numCorrect = 0 Then stuff(2) = 1 'if 0 left, has to display symbol
                If stuff(2) = 1 AndAlso stuff(1) - stuff(0) = 0 Then stuff(2) = 0
                If stuff(2) = 0 Then
                    correctString = sym(stuff(3))
                Else
                    correctString = elem(stuff(3))
                End If
                getQueryBMP()

                TextBox1.Enabled = True
                TextBox1.Show()
                TextBox1.SelectAll()
                TextBox1.Focus()


            Case game.SQUAREZIA 'width of new square
                Dim width As Integer
                ' Width and Height get the same drawn value, between stuff(3) and stuff(4), so
                ' pos(0) stays square; the timer is 65 minus 3 per echelon, e.g. 38 at echelon 9.
                width = randGen(stuff(3), stuff(4))
                pos(0).Width = width
                pos(0).Height = width
                timeLeft = 65 - currentEchelon * 3


            Case game.WHEREITSAT 'pictures... show where they are from
                Dim posAns As Integer
                ' Re-draws until an index below stuff(0) not yet marked in chosen comes up; this
                ' branch never clears chosen, so each index is used once and at least one must
                ' still be free.
                Do

                    posAns = randGen(0, stuff(0) - 1)
                Loop While chosen(posAns) = True

                chosen(posAns) = True
                correctAns = posAns
                ' correctAns keeps the picture index and stuff(1) its posID value; the timer is
                ' 140 minus 10 per echelon with a floor of 50, so echelon 4 gives 100.
                stuff(1) = posID(correctAns)
                timeLeft = Max(140 - currentEchelon * 10, 50)

            Case game.BRAINMASHER 'stuff(2) = number of moving spheres allowed
                ' At echelon e, stuff(2) is drawn from e + 1 to e + 2, the counters stuff(3),
                ' stuff(4) and correctAns restart at 0, and the timer is 120 - 5e, e.g. 95 at
                ' echelon 5.
                stuff(2) = randGen(1 + currentEchelon, 2 + currentEchelon)

                'stuff(3) = number of correct choices
                'stuff(4) = number of rounds selected
                stuff(3) = 0
                stuff(4) = 0
                'stuff(5) = position [0; stuff(2)]
                timeLeft = 120 - 5 * currentEchelon
                correctAns = 0

            Case game.NUKELELE
                'stuff(0 or 1) = first important number
                'stuff(2 - x) = x would be the different suits
                'correctans = choosing right suit
                stuff(4) = 5
                Dim important As Integer
                ' important picks which of stuff(0) and stuff(1) carries a posID value; the other
                ' slot gets a plain number from 1 to 9.
                important = randGen(0, 1)
                ' IIf is an ordinary function, so both inner IIf calls and all three randGen calls
                ' run every time; the outer flip chooses the pair posID(0), posID(1) or the pair
                ' posID(2), posID(3), and that pair's own flip chooses one member.
                stuff(important) = IIf(randGen(0, 1) = 0, IIf(randGen(0, 1) = 0, posID(0), posID(1)), IIf(randGen(0, 1) = 0, posID(2), posID(3)))
                stuff(1 - important) = randGen(1, 9)

            Case game.Q3 'it should be easier than the original

                ' correctAns draws a direction and the matching case sets pos(0) to a 32 by 32 box
                ' with a velocity of 5 + 5 × echelon on each moving axis, e.g. 20 at echelon 3;
                ' diagonals use that speed on both axes.
                correctAns = randGen(DIR_N, DIR_NW)
                Select Case correctAns
                    Case DIR_N
                        posVelX(0) = 0
                        posVelY(0) = -(5 + 5 * currentEchelon)
                        pos(0) = New Rectangle(380, 128, 32, 32)
                    Case DIR_S
                        posVelX(0) = 0
                        posVelY(0) = (5 + 5 * currentEchelon)
                        pos(0) = New Rectangle(380, 392, 32, 32)
                    Case DIR_E
                        posVelX(0) = (5 + 5 * currentEchelon)
                        posVelY(0) = 0
                        pos(0) = New Rectangle(592, 270, 32, 32)
                    Case DIR_W
                        posVelX(0) = -(5 + 5 * currentEchelon)
                        posVelY(0) = 0
                        pos(0) = New Rectangle(176, 270, 32, 32)
                    Case DIR_NE
                        posVelX(0) = (5 + 5 * currentEchelon)
                        posVelY(0) = -(5 + 5 * currentEchelon)
                        pos(0) = New Rectangle(592, 152, 32, 32)
                    Case DIR_SE
                        posVelX(0) = (5 + 5 * currentEchelon)
                        posVelY(0) = (5 + 5 * currentEchelon)
                        pos(0) = New Rectangle(592, 392, 32, 32)
                    Case DIR_NW
                        posVelX(0) = -(5 + 5 * currentEchelon)
                        posVelY(0) = -(5 + 5 * currentEchelon)
                        pos(0) = New Rectangle(152, 152, 32, 32)
                    Case DIR_SW
                        posVelX(0) = -(5 + 5 * currentEchelon)
                        posVelY(0) = (5 + 5 * currentEchelon)
                        pos(0) = New Rectangle(152, 392, 32, 32)
                End Select

                ' The start box is then shifted sideways by up to 50 pixels, and stuff(0) is set
                ' to 10 minus the echelon.
                pos(0).X += randGen(-50, 50)
                stuff(0) = 10 - currentEchelon

            Case game.RITECOLOR


                ' Below echelon 6 the answer is the channel forced high: correctAns picks index 0
                ' to 2 and the other two are drawn low, e.g. at echelon 2 the others come from 20
                ' to 90 and the chosen one from 190 to 235.
                If currentEchelon < 6 Then
                    correctAns = randGen(0, 2) 'index for myval
                    ' The draw repeats until all three channel values differ, which also
                    ' guarantees a single largest channel in the later echelons.
                    Do
                        myVal(0) = randGen(0 + currentEchelon * 10, 50 + currentEchelon * 20)
                        myVal(1) = randGen(0 + currentEchelon * 10, 50 + currentEchelon * 20)
                        myVal(2) = randGen(0 + currentEchelon * 10, 50 + currentEchelon * 20)
                        myVal(correctAns) = randGen(230 - currentEchelon * 20, 255 - currentEchelon * 10)
                    Loop While myVal(0) = myVal(1) OrElse myVal(1) = myVal(2) OrElse myVal(0) = myVal(2)


                Else
                    ' From echelon 6 all three channels are random and the answer is whichever is
                    ' largest; echelon 8 narrows them to 170 to 255 and echelon 9 to 0 to 75,
                    ' bringing the values closer together.
                    If currentEchelon = 6 OrElse currentEchelon = 7 Then

                        Do
                            For i = 0 To 2
                                myVal(i) = randGen(0, 255)
                            Next
                        Loop While myVal(0) = myVal(1) OrElse myVal(1) = myVal(2) OrElse myVal(0) = myVal(2)

                        ' correctAns first holds the maximum value, then the loop replaces it with
                        ' the index of the channel that holds it; since the values are distinct,
                        ' exactly one index matches, e.g. 40, 200, 120 give 200 and then index 1.
                        correctAns = Math.Max(Math.Max(myVal(0), myVal(1)), myVal(2))

                        For i = 0 To 2
                            If correctAns = myVal(i) Then
                                correctAns = i : Exit For
                            End If
                        Next

                    ElseIf currentEchelon = 8 Then
                        Do
                            For i = 0 To 2
                                myVal(i) = randGen(170, 255)
                            Next
                        Loop While myVal(0) = myVal(1) OrElse myVal(1) = myVal(2) OrElse myVal(0) = myVal(2)

                        correctAns = Math.Max(Math.Max(myVal(0), myVal(1)), myVal(2))

                        For i = 0 To 2
                            If correctAns = myVal(i) Then
                                correctAns = i : Exit For
                            End If
                        Next

                    ElseIf currentEchelon = 9 Then
                        Do
                            For i = 0 To 2
                                myVal(i) = randGen(0, 75)
                            Next
                        Loop While myVal(0) = myVal(1) OrElse myVal(1) = myVal(2) OrElse myVal(0) = myVal(2)

                        correctAns = Math.Max(Math.Max(myVal(0), myVal(1)), myVal(2))

                        For i = 0 To 2
                            If correctAns = myVal(i) Then
                                correctAns = i : Exit For
                            End If
                        Next

                    End If
                End If

                ' myVal(0), myVal(1) and myVal(2) become red, green and blue of the displayed
                ' colour at full alpha, so correctAns 0, 1 or 2 names a colour channel.
                someColorArray(0) = Color.FromArgb(255, myVal(0), myVal(1), myVal(2))

            Case game.INKEYS
                ' interm grows by one on every call, and maxInterm gets a new random limit from 9
                ' to 40.
                interm += 1
                maxInterm = randGen(9, 40)

            Case game.UNSCRAMBLE
                ' Length bounds rise with echelon, from min and max both 3 at echelon 0 to 6 and
                ' 99 at echelon 9.
                Select Case currentEchelon
                    Case 0
                        minLen = 3
                        maxLen = 3
                    Case 1
                        minLen = 3
                        maxLen = 4
                    Case 2, 3
                        minLen = 3
                        maxLen = 5
                    Case 4
                        minLen = 4
                        maxLen = 4
                    Case 5
                        minLen = 4
                        maxLen = 5
                    Case 6
                        minLen = 5
                        maxLen = 5
                    Case 7
                        minLen = 5
                        maxLen = 6
                    Case 8
                        minLen = 5
                        maxLen = 7
                    Case 9
                        minLen = 6
                        maxLen = 99
                End Select
                ' scrambled is built from the already upper-cased word, and scramble's output is
                ' upper-cased again.
                correctString = getWord(minLen, maxLen).ToUpper
                scrambled = scramble(correctString).ToUpper
                getQueryBMP()
                TextBox1.Enabled = True
                TextBox1.Show()
                TextBox1.SelectAll()
                TextBox1.Focus()

            Case game.ABCMANIA
                Select Case currentEchelon
                    Case 0
                        minLen = 6
                        maxLen = 9
                    Case 1
                        minLen = 6
                        maxLen = 10
                    Case 2
                        minLen = 5
                        maxLen = 10
                    Case 3
                        minLen = 5
                        maxLen = 11
                    Case 4
                        minLen = 5
                        maxLen = 12
                    Case 5
                        minLen = 5
                        maxLen = 13
                    Case 6
                        minLen = 4
                        maxLen = 14
                    Case 7
                        minLen = 4
                        maxLen = 15
                    Case 8
                        minLen = 3
                        maxLen = 99
                    Case 9
                        minLen = 2
                        maxLen = 99
                End Select
                ' scrambled hides the first letter behind an underscore and shows the rest in
                ' upper case; AscW reads only the first character, so for apple scrambled is _PPLE
                ' and correctAns is 65.
                correctString = getWord(minLen, maxLen)
                scrambled = "_" + correctString.Substring(1, correctString.Length - 1).ToUpper()
                correctAns = AscW(correctString.ToUpper)
                getQueryBMP()
            Case game.QUICKQUIZ


                ' stuff(0) and stuff(1) are the operands and stuff(2) the operator code; operands
                ' grow with echelon and the code range widens from 0 to 1 at echelons 0 and 1 to 0
                ' to 9 at echelons 6, 8 and 9.
                Select Case currentEchelon
                    Case 0
                        stuff(0) = randGen(0, 9)
                        stuff(1) = randGen(0, 9)
                        stuff(2) = randGen(0, 1)
                    Case 1
                        stuff(0) = randGen(10, 99)
                        stuff(1) = randGen(0, 9)
                        stuff(2) = randGen(0, 1)
                    Case 2
                        stuff(0) = randGen(0, 99)
                        stuff(1) = randGen(0, 9)
                        stuff(2) = randGen(0, 3)
                    Case 3
                        stuff(0) = randGen(10, 99)
                        stuff(1) = randGen(10, 99)
                        stuff(2) = randGen(0, 3)
                    Case 4
                        stuff(0) = randGen(0, 9)
                        stuff(1) = randGen(10, 999)
                        stuff(2) = randGen(0, 6)
                    Case 5
                        stuff(0) = randGen(0, 999)
                        stuff(1) = randGen(10, 999)
                        stuff(2) = randGen(0, 6)
                    Case 6
                        stuff(0) = randGen(10, 99)
                        stuff(1) = randGen(10, 999)
                        stuff(2) = randGen(0, 9)
                    Case 7
                        stuff(0) = randGen(100, 999)
                        stuff(1) = randGen(100, 999)
                        stuff(2) = randGen(0, 6)
                    Case 8
                        stuff(0) = randGen(100, 9999)
                        stuff(1) = randGen(100, 999)
                        stuff(2) = randGen(0, 9)
                    Case 9
                        stuff(0) = randGen(1000, 9999)
                        stuff(1) = randGen(1000, 9999)
                        stuff(2) = randGen(0, 9)

                End Select

                Select Case stuff(2)
                    Case OP_PLUS 'addition
                        correctAns = stuff(0) + stuff(1)
                    Case OP_MINUS 'subtraction
                        correctAns = stuff(0) - stuff(1)
                    Case OP_TIMES 'multiplication
                        correctAns = stuff(0) * stuff(1)
                    Case OP_DIVIDE
                        ' A zero divisor becomes 1 first; the Double quotient is rounded when
                        ' assigned to the Integer correctAns, so 7 / 2 gives 4, not 3.
                        If stuff(1) = 0 Then stuff(1) = 1
                        correctAns = stuff(0) / stuff(1) 'division
                    Case OP_SIN
                        ' stuff(1) is an angle in degrees, converted with PI / 180 (Sin, Cos, Tan
                        ' and PI come from the imported System.Math), and Convert.ToInt32 rounds
                        ' the product, e.g. 10 × sin 30° = 5.
                        correctAns = Convert.ToInt32(stuff(0) * Sin(stuff(1) * (PI / 180)))
                    Case OP_COS
                        correctAns = Convert.ToInt32(stuff(0) * Cos(stuff(1) * (PI / 180)))
                    Case OP_TAN
                        ' Any multiple of 90 is moved down one degree to avoid the undefined
                        ' tangent at odd multiples, so a drawn 0 becomes -1 and 180 becomes 179.
                        If stuff(1) Mod 90 = 0 Then stuff(1) -= 1
                        correctAns = Convert.ToInt32(stuff(0) * Tan(stuff(1) * (PI / 180)))
                    Case OP_CSC
                        ' Like tan and cot, csc and sec have no finite value at some multiples of
                        ' 90 (csc at 180, sec at 90 and 270), so those are nudged down one degree.
                        If stuff(1) Mod 90 = 0 Then stuff(1) -= 1
                        ' stuff(0) * 1 / Sin(...) evaluates left to right, dividing stuff(0) by
                        ' the sine, so 10 at 30° gives 20.
                        correctAns = Convert.ToInt32(stuff(0) * 1 / Sin(stuff(1) * (PI / 180)))
                    Case OP_SEC
                        If stuff(1) Mod 90 = 0 Then stuff(1) -= 1
                        correctAns = Convert.ToInt32(stuff(0) * 1 / Cos(stuff(1) * (PI / 180)))
                    Case OP_COT
                        If stuff(1) Mod 90 = 0 Then stuff(1) -= 1
                        correctAns = Convert.ToInt32(stuff(0) * 1 / Tan(stuff(1) * (PI / 180)))
                End Select

                ' These shifts are relative, so every call moves pos(11) 300 pixels left, pos(12)
                ' 300 right and pos(13) 300 down from wherever they were; stuff(3) is then set to
                ' 15.
                pos(11).X -= 300
                pos(12).X += 300
                pos(13).Y += 300

                stuff(3) = 15
                getQueryBMP()
            Case game.EIEIO 'eastwood

                ' pos(0) is reset to a fixed 76 by 120 box, and the timer comes from stuff(10),
                ' which the loop below never touches because it writes only stuff(1) to stuff(8).
                pos(0) = New Rectangle(358, 226, 76, 120)
                timeLeft = stuff(10)

                ' Below echelon 4, stuff(0) and eastDir both come from 2k + 1 with k from 0 to 3,
                ' so only 1, 3, 5 or 7 can occur; from echelon 4 any value from DIR_N to DIR_NW
                ' can.
                If currentEchelon < 4 Then
                    stuff(0) = 2 * randGen(0, 3) + 1
                    eastDir = 2 * randGen(0, 3) + 1 'a question asked onscreen about moving toward another direction
                Else
                    stuff(0) = randGen(DIR_N, DIR_NW)
                    eastDir = randGen(DIR_N, DIR_NW)
                End If


                ' Each of stuff(1) to stuff(8) gets an even number from 10 to 98, and adding 1 at
                ' eastDir makes that slot the only odd one.
                For i = 1 To 8
                    stuff(i) = randGen(5, 49) * 2
                Next


                stuff(eastDir) += 1


                ' correctAns is eastDir plus an offset chosen by stuff(0), then wrapped into 1 to
                ' 8: eastDir 1 with DIR_N gives -1, which wraps to 7, and eastDir 7 with DIR_W
                ' gives 11, which wraps to 3.
                Select Case stuff(0)
                    Case DIR_N 'left arrow
                        correctAns = eastDir - 2
                    Case DIR_S 'right arrow
                        correctAns = eastDir + 2
                    Case DIR_E 'up arrow
                        correctAns = eastDir
                    Case DIR_W 'down arrow
                        correctAns = eastDir + 4
                    Case DIR_NW
                        correctAns = eastDir - 3
                    Case DIR_NE
                        correctAns = eastDir - 1
                    Case DIR_SE
                        correctAns = eastDir + 1
                    Case DIR_SW
                        correctAns = eastDir + 3

                End Select
                If correctAns <= 0 Then correctAns += 8
                If correctAns > 8 Then correctAns -= 8
                getQueryBMP()

            Case game.SIMONSEZ
                ' Each channel of the random colour stays at or below 164, so it never reaches
                ' full brightness.
                someColor1 = Color.FromArgb(255, randGen(0, 164), randGen(0, 164), randGen(0, 164))

                ' stuff(2) decides whether the instruction gets the simon sez prefix;
                ' correctString is emptied so the prefix and action text are built fresh.
                stuff(2) = randGen(0, 1)

                correctString = ""
                'stuff(0) = click, stuff(1) = simon sez , stuff(2) = decoys, stuff(3) = count on/off
                timeLeft = 100 - currentEchelon * 5

                ' Echelons 0 and 1 fix stuff(0) and stuff(1) at 1 and allow actions 1 to 3;
                ' echelons 2 to 5 let stuff(1) vary and allow 1 to 6; any other echelon lets both
                ' vary and adds action 7.
                Select Case currentEchelon
                    Case 0, 1
                        stuff(0) = 1
                        stuff(1) = 1
                        correctAns = randGen(1, 3)
                    Case 2, 3, 4, 5
                        stuff(0) = 1
                        stuff(1) = randGen(0, 1)
                        correctAns = randGen(1, 6)
                    Case Else
                        stuff(0) = randGen(0, 1)
                        stuff(1) = randGen(0, 1)
                        correctAns = randGen(1, 7)
                End Select

                ' stuff(3) becomes 1 whenever the prefix is present; without it, it is 1 only when
                ' stuff(0) and stuff(1) are both above 0, and 0 in the other three combinations.
                If stuff(2) > 0 Then
                    stuff(3) = 1
                    correctString = correctString + "simon sez "
                Else
                    If stuff(0) > 0 AndAlso stuff(1) > 0 Then stuff(3) = 1
                    If stuff(0) > 0 AndAlso stuff(1) = 0 Then stuff(3) = 0
                    If stuff(0) = 0 AndAlso stuff(1) > 0 Then stuff(3) = 0
                    If stuff(0) = 0 AndAlso stuff(1) = 0 Then stuff(3) = 0

                End If

                ' stuff(2) == simon sez.    stuff(0) == click? stuff(1) == number of times (odd and even relation with simon sez
                Select Case correctAns
                    Case 1
                        correctString = correctString + "click the mouse."
                    Case 2
                        correctString = correctString + "left-click the mouse."
                    Case 3
                        correctString = correctString + "right-click the mouse."
                    Case 4
                        correctString = correctString + "2-click the mouse."
                    Case 5
                        correctString = correctString + "2-left-click the mouse."
                    Case 6
                        correctString = correctString + "2-right-click the mouse."
                    Case 7
                        correctString = correctString + "do nothing!"
                End Select


                ' pos(0) is a 42 by 94 box at a random spot, and pos(1) is a 360 by 96 box
                ' starting at its right edge with the same top, so the two sit side by side.
                pos(0) = New Rectangle(randGen(0, 376), randGen(0, 500), 42, 94)
                pos(1) = New Rectangle(pos(0).Right, pos(0).Top, 360, 96)
                getQueryBMP()
                ' The pop sound plays only after getQueryBMP, once the new instruction is ready.
                playSFX("pop.mp3")
            Case game.MO1

                correctString = ""
                ' numCorrect is reused here to hold a random 0 or 1 rather than a running total.
                numCorrect = randGen(0, 1) '0 first, 1 second

                'storing the arrangement
                For m = 12 To 20
                    ' Copying upward from 12 moves each slot down before it is overwritten:
                    ' stuff(11) to stuff(19) take the old stuff(12) to stuff(20), the oldest value
                    ' is dropped, and stuff(20) gets a new card value from 1 to 13.
                    stuff(m - 1) = stuff(m)
                Next
                stuff(20) = randGen(1, 13)
                For m = 11 To 20
                    ' correctString concatenates getCardInitial for all ten slots, stuff(11)
                    ' through stuff(20), in order.
                    correctString = correctString + getCardInitial(stuff(m))
                Next m

                getQueryBMP()


            Case game.PICTOWORDS


                ' stuff(0) picks a pictoWord row from a band that moves up with echelon; the bands
                ' skip rows 10, 99, 100 and 191 to 200.
                Select Case currentEchelon
                    Case 0, 1
                        stuff(0) = randGen(0, 9)
                    Case 2, 3, 4
                        stuff(0) = randGen(11, 98)
                    Case 5, 6, 7
                        stuff(0) = randGen(101, 190)
                    Case 8, 9
                        stuff(0) = randGen(201, 269)
                End Select

                correctPicto(0) = pictoWord(stuff(0), 0)
                correctPicto(1) = pictoWord(stuff(0), 1)
                ' A ~ in column 1 means the row has no second form, so both accepted answers
                ' become the column 0 word.
                If correctPicto(1) = "~" Then correctPicto(1) = correctPicto(0)


                TextBox1.Enabled = True
                TextBox1.Show()
                TextBox1.SelectAll()
                TextBox1.Focus()

            Case game.MZ2K5
                Dim w As Integer
                w = 1
                ' usedDecoy records each decoy as it is placed, with w starting at 1; new decoys
                ' are checked against slots 1 to 3, which covers every earlier decoy because at
                ' most three come before the fourth.
                Dim usedDecoy(5) As String
                usedDecoy(1) = ""
                usedDecoy(2) = ""
                usedDecoy(3) = ""


                ' stuff(9) sets the question's direction: 0 asks with a song or measure and offers
                ' artists or quantities, 1 does the reverse; stuff(12) chooses between the mz2k5
                ' tables and the metric ones.
                stuff(9) = randGen(0, 1) 'need to think of harder

                If stuff(12) = 0 Then
                    'mz2k5
                    If stuff(9) = 0 Then
                        ' The query entry is re-drawn until its diff is within 1 of the echelon,
                        ' e.g. echelon 3 accepts 2, 3 or 4; at least one entry must qualify or the
                        ' loop never ends.
                        Do
                            rN1 = randGen(0, MAXQUERY)
                            queryString = song(rN1)
                        Loop While Abs(diff(rN1) - currentEchelon) > 1

                        ' correctAns is the slot, 1 to 5, that holds the right answer; the other
                        ' four slots get decoys.
                        correctAns = randGen(1, 5)
                        For i = 1 To 5
                            If i <> correctAns Then
                                ' A decoy is rejected and re-drawn if diff of its source index rN2
                                ' is more than 1 from the echelon (checked even when a fake
                                ' replaced it), if it repeats an earlier decoy, or if it matches
                                ' the correct answer ignoring case.
                                Do
                                    rN2 = randGen(0, MAXQUERY)
                                    While rN2 = rN1
                                        rN2 = randGen(0, MAXQUERY)
                                    End While
                                    choiceString(i) = artist(rN2)

                                    ' A fake entry replaces the real decoy when a draw from 1 to
                                    ' 100 is at most 24 - 2 × echelon, so the threshold falls from
                                    ' 24 at echelon 0 to 6 at echelon 9.
                                    If randGen(1, 100) <= 24 - currentEchelon * 2 Then
                                        choiceString(i) = artistF(randGen(0, MAXFAKE))
                                    End If
                                Loop While Abs(diff(rN2) - currentEchelon) > 1 OrElse choiceString(i) = usedDecoy(1) OrElse choiceString(i) = usedDecoy(2) OrElse choiceString(i) = usedDecoy(3) OrElse String.Compare(choiceString(i), artist(rN1), True) = 0
                                usedDecoy(w) = choiceString(i)
                                w += 1
                            Else
                                choiceString(i) = artist(rN1)
                            End If
                        Next
                    Else
                        Do
                            rN1 = randGen(0, MAXQUERY)
                            queryString = artist(rN1)
                        Loop While Abs(diff(rN1) - currentEchelon) > 1

                        correctAns = randGen(1, 5)
                        For i = 1 To 5
                            If i <> correctAns Then
                                Do
                                    rN2 = randGen(0, MAXQUERY)
                                    ' Here the inner loop also skips any entry by the queried
                                    ' artist, ignoring case, so a real decoy is never another song
                                    ' by that artist.
                                    While rN2 = rN1 OrElse String.Compare(artist(rN2), artist(rN1), True) = 0
                                        rN2 = randGen(0, MAXQUERY)
                                    End While
                                    choiceString(i) = song(rN2)


                                    If randGen(1, 100) <= 24 - currentEchelon * 2 Then
                                        choiceString(i) = songF(randGen(0, MAXFAKE))
                                    End If
                                Loop While Abs(diff(rN2) - currentEchelon) > 1 OrElse choiceString(i) = usedDecoy(1) OrElse choiceString(i) = usedDecoy(2) OrElse choiceString(i) = usedDecoy(3) OrElse String.Compare(choiceString(i), song(rN1), True) = 0
                                usedDecoy(w) = choiceString(i)
                                w += 1
                            Else
                                choiceString(i) = song(rN1)
                            End If
                        Next
                    End If

                Else 'metric
                    ' The metric branches mirror the song ones using meas, quan, diffMet and the
                    ' fake tables; Loop Until <= 1 is the same difficulty test as Loop While > 1,
                    ' with diffMet converted to Double first.
                    If stuff(9) = 0 Then
                        Do
                            rN1 = randGen(0, MAXMETRIX)
                            queryString = "The number of " + meas(rN1)
                        Loop Until Abs(CType(diffMet(rN1), Double) - currentEchelon) <= 1

                        correctAns = randGen(1, 5)
                        For i = 1 To 5
                            If i <> correctAns Then
                                Do
                                    rN2 = randGen(0, MAXMETRIX)
                                    While rN2 = rN1
                                        rN2 = randGen(0, MAXMETRIX)
                                    End While
                                    choiceString(i) = quan(rN2)

                                    If randGen(1, 100) <= 24 - currentEchelon * 2 Then
                                        choiceString(i) = quanF(randGen(0, MAXFAKEMETRIX))
                                    End If
                                Loop While Abs(CType(diffMet(rN2), Double) - currentEchelon) > 1 OrElse choiceString(i) = usedDecoy(1) OrElse choiceString(i) = usedDecoy(2) OrElse choiceString(i) = usedDecoy(3) OrElse String.Compare(choiceString(i), quan(rN1), True) = 0
                                usedDecoy(w) = choiceString(i)
                                w += 1
                            Else
                                choiceString(i) = quan(rN1)
                            End If
                        Next
                    Else
                        Do
                            rN1 = randGen(0, MAXMETRIX)
                            queryString = quan(rN1)
                        Loop Until Abs(CType(diffMet(rN1), Double) - currentEchelon) <= 1

                        correctAns = randGen(1, 5)
                        For i = 1 To 5
                            If i <> correctAns Then
                                Do
                                    rN2 = randGen(0, MAXMETRIX)
                                    ' As in the artist-query branch, entries with the same
                                    ' quantity text as the query are skipped, ignoring case,
                                    ' before a measure is taken as a decoy.
                                    While rN2 = rN1 OrElse String.Compare(quan(rN2), quan(rN1), True) = 0
                                        rN2 = randGen(0, MAXMETRIX)
                                    End While
                                    choiceString(i) = "The number of " + meas(rN2)

                                    If randGen(1, 100) <= 24 - currentEchelon * 2 Then
                                        choiceString(i) = "The number of " + measF(randGen(0, MAXFAKEMETRIX))
                                    End If
                                Loop While Abs(CType(diffMet(rN2), Double) - currentEchelon) > 1 OrElse choiceString(i) = usedDecoy(1) OrElse choiceString(i) = usedDecoy(2) OrElse choiceString(i) = usedDecoy(3) OrElse String.Compare(choiceString(i), "The number of " + meas(rN1), True) = 0
                                usedDecoy(w) = choiceString(i)
                                w += 1
                            Else
                                choiceString(i) = "The number of " + meas(rN1)
                            End If
                        Next
                    End If

                End If
                ' The plain query and choices are copied to oldqueryString and oldchoiceString
                ' before encode overwrites queryString and choiceString(1) to choiceString(5).
                oldqueryString = queryString
                For i = 1 To 5
                    oldchoiceString(i) = choiceString(i)

                Next

                'mp3 stuff remains, since i decide not to encrypt
                queryString = encode(queryString)
                For i = 1 To 5
                    choiceString(i) = encode(choiceString(i))
                Next


                stuff(2) = 1000 'song timer
        End Select


    End Sub
End Class
