' Game helpers for the form: they settle rock-paper-scissors rounds in a three-choice and a
' seven-choice mode, score three dice, rewrite words with symbol and sound substitutions, and
' spawn, collect and draw items that shake the mouse cursor. They also draw rounded and
' gradient-shaded rectangles, map operator codes to text and total the beat array. Most of them
' read shared form state rather than parameters: yourAns, correctAns and gameClicked for the
' rounds, currentEchelon for difficulty scaling, GFX as the default drawing surface, and the
' parallel item arrays. handleItems creates items through createItem and consumes them, while
' drawItem only renders what those two leave in the arrays.
Partial Public Class Form1

    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Late-bound values indexed by position; numberWasCalled tests an entry for 1 and makeLeet
    ''' reads entry 11 as its conversion threshold, so the array must be allocated before either
    ''' runs.
    ''' </summary>
    Dim stuff() As Object

    '-------------------------------------------------------------
    'Returns true if PLAYER won in RPS. Returns false if EVIL won
    'or if it's a draw.
    Function youWonRPS() As Boolean
        ' Outcomes are decided only from the player's side: each branch lists the choices the
        ' player's answer beats, and anything else (loss, draw, unknown answer) falls through to
        ' False. A draw is therefore indistinguishable from a loss here, so callers must test
        ' RPSdraw first.
        If gameClicked = game.RPS Then
            If yourAns = RPS_ROCK Then  'rock
                If correctAns = RPS_SCIS Then Return True
            ElseIf yourAns = RPS_SCIS Then  'scissors
                If correctAns = RPS_PAPER Then Return True
            ElseIf yourAns = RPS_PAPER Then  'paper
                If correctAns = RPS_ROCK Then Return True
            End If
            ' Reached for a loss, a draw, or a yourAns outside the three classic choices.
            Return False

        ElseIf gameClicked = game.RPS7 Then
            ' In the seven-choice mode every choice beats exactly three others, e.g. rock beats
            ' scissors, fire and sponge but loses to paper, air and water; no branch lists its own
            ' choice, so equal answers yield False.
            Select Case yourAns
                Case RPS_ROCK  'rock
                    If correctAns = RPS_SCIS OrElse correctAns = RPS_FIRE OrElse correctAns = RPS_SPO Then
                        Return True
                    End If
                    Return False
                Case RPS_FIRE  'fire
                    If correctAns = RPS_SCIS OrElse correctAns = RPS_PAPER OrElse correctAns = RPS_SPO Then
                        Return True
                    End If
                    Return False
                Case RPS_SCIS  'scissors
                    If correctAns = RPS_AIR OrElse correctAns = RPS_PAPER OrElse correctAns = RPS_SPO Then
                        Return True
                    End If
                    Return False
                Case RPS_SPO  'sponge
                    If correctAns = RPS_AIR OrElse correctAns = RPS_PAPER OrElse correctAns = RPS_H2O Then
                        Return True
                    End If
                    Return False
                Case RPS_PAPER  'paper
                    If correctAns = RPS_AIR OrElse correctAns = RPS_ROCK OrElse correctAns = RPS_H2O Then
                        Return True
                    End If
                    Return False
                Case RPS_AIR  'air
                    If correctAns = RPS_FIRE OrElse correctAns = RPS_ROCK OrElse correctAns = RPS_H2O Then
                        Return True
                    End If
                    Return False
                Case RPS_H2O  'water
                    If correctAns = RPS_ROCK OrElse correctAns = RPS_FIRE OrElse correctAns = RPS_SCIS Then
                        Return True
                    End If
                    Return False
            End Select
        End If
    End Function

    '=============================================================
    'Returns true if it's a draw in any RPS game, false otherwise.
    Function RPSdraw() As Boolean
        ' Valid for both modes because a draw is simply identical answers, whatever the choice
        ' set.
        If yourAns = correctAns Then Return True
        Return False
    End Function

    Function numberWasCalled(ByVal whatNum As Integer) As Boolean
        ' The comparison is late-bound because stuff holds Objects; whatNum must be a valid index
        ' into stuff.
        If stuff(whatNum) = 1 Then Return True
        Return False
    End Function

    '============================================================
    'A method that returns positive or negative score given to
    'the variable score, based on the 3 dice.
    Function get3DiceScore(ByVal d1 As Object, ByVal d2 As Object, ByVal d3 As Object) As Integer
        ' Order matters: 1-1-1 is tested before the general triple branch, so it scores -10 rather
        ' than 1*5 = 5.
        If d1 = 1 AndAlso d2 = 1 AndAlso d3 = 1 Then
            playSFX("buzz.wav")
            errText("1-1-1, Very Bad!", New Rectangle(212, 240, 368, 32))
            Return -10
        ElseIf (d1 = 1 AndAlso d2 = 2 AndAlso d3 = 3) OrElse (d1 = 3 AndAlso d2 = 1 AndAlso d3 = 2) OrElse (d1 = 2 AndAlso d2 = 3 AndAlso d3 = 1) OrElse _
         (d1 = 2 AndAlso d2 = 1 AndAlso d3 = 3) OrElse (d1 = 3 AndAlso d2 = 2 AndAlso d3 = 1) OrElse (d1 = 1 AndAlso d2 = 3 AndAlso d3 = 2) Then
            playSFX("buzz.wav")
            errText("1-2-3, Bad!", New Rectangle(212, 240, 368, 32))
            Return -5
        ElseIf (d1 = 4 AndAlso d2 = 5 AndAlso d3 = 6) OrElse (d1 = 6 AndAlso d2 = 4 AndAlso d3 = 5) OrElse (d1 = 5 AndAlso d2 = 6 AndAlso d3 = 4) OrElse _
        (d1 = 4 AndAlso d2 = 6 AndAlso d3 = 5) OrElse (d1 = 6 AndAlso d2 = 5 AndAlso d3 = 4) OrElse (d1 = 5 AndAlso d2 = 4 AndAlso d3 = 6) Then
            playSFX("wow.mp3")
            errText("4-5-6, Great!", New Rectangle(212, 240, 368, 32))
            Return 10
        ElseIf d1 = d2 AndAlso d1 = d3 AndAlso d2 = d3 Then
            playSFX("cool.mp3")
            errText("3 of a kind, Excellent!", New Rectangle(212, 240, 368, 32))
            Return d1 * 5
        ElseIf d1 = d2 Then
            playSFX("correct.mp3")
            Return d3
        ElseIf d2 = d3 Then
            playSFX("correct.mp3")
            Return d1
        ElseIf d1 = d3 Then
            playSFX("correct.mp3")
            Return d2
        Else
            playSFX("pop.mp3")
            errText("No score.", New Rectangle(212, 240, 368, 32))
            Return 0
        End If
    End Function

    '=========================================================
    'Returns the 1337speak version of the passed string "wrd".
    Function makeLeet(ByVal wrd As String) As String
        ' The body runs once before the length test, so wrd must contain at least one character; i
        ' advances by exactly one per pass, so the output has one replacement per input letter.
        Dim msg As String = ""
        Dim i As Integer = 0
        Dim ltr As String
        Do
            ' This is a per-letter chance gate: a larger stuff(11) against the bound of 100
            ' converts more letters. Letters that fail the gate are copied unchanged.
            If randGen(0, 100) <= stuff(11) Then
                ltr = wrd.Substring(i, 1)
                ' Matching is case-sensitive, so only lowercase letters are ever converted;
                ' uppercase letters pass through as copies.
                If ltr = "a" Then
                    Select Case randGen(0, 1)
                        Case 0
                            msg &= "@"
                        Case Else
                            msg &= "4"
                    End Select
                    i += 1
                ElseIf ltr = "b" Then
                    ' The roll's upper bound is currentEchelon, so the alternative symbols need a
                    ' roll above 3 (above 4 for h and i, above 6 for <); low echelons therefore
                    ' keep to the first symbol.
                    Select Case randGen(0, currentEchelon)
                        Case 0, 1, 2, 3
                            msg &= "8"
                        Case Else
                            msg &= "6"
                    End Select
                    i += 1
                ElseIf ltr = "c" Then
                    Select Case randGen(0, currentEchelon)
                        Case 0, 1, 2, 3
                            msg &= "c"
                        Case 4, 5, 6
                            msg &= "("
                        Case Else
                            msg &= "<"
                    End Select
                    i += 1
                ElseIf ltr = "e" Then
                    msg &= "3"
                    i += 1
                ElseIf ltr = "g" Then
                    msg &= "9"
                    i += 1
                ElseIf ltr = "h" Then
                    Select Case randGen(0, currentEchelon)
                        Case 0, 1, 2, 3, 4
                            msg &= "h"
                        Case Else
                            msg &= "#"
                    End Select
                    i += 1
                ElseIf ltr = "l" Then
                    msg &= "1"
                    i += 1
                ElseIf ltr = "i" Then
                    Select Case randGen(0, currentEchelon)
                        Case 0, 1, 2, 3, 4
                            msg &= "1"
                        Case Else
                            msg &= "!"
                    End Select
                    i += 1
                ElseIf ltr = "o" Then
                    msg &= "0"
                    i += 1
                ElseIf ltr = "s" Then
                    Select Case randGen(0, currentEchelon)
                        Case 0, 1, 2, 3
                            msg &= "5"
                        Case Else
                            msg &= "$"
                    End Select
                    i += 1
                ElseIf ltr = "t" Then
                    Select Case randGen(0, currentEchelon)
                        Case 0, 1, 2, 3
                            msg &= "7"
                        Case Else
                            msg &= "+"
                    End Select
                    i += 1
                ElseIf ltr = "z" Then
                    msg &= "2"
                    i += 1
                Else
                    msg &= wrd.Substring(i, 1)
                    i += 1
                End If
            Else
                msg &= wrd.Substring(i, 1)
                i += 1
            End If
        Loop While i < wrd.Length
        Return msg
    End Function

    '========================================================================
    'Returns the gibberish version of the passed word "wrd".
    Function makePhono(ByVal wrd As String) As String
        ' Rewrites letters by swapping voiced and unvoiced consonants and respelling some pairs,
        ' e.g. "church" becomes "jurj" and "phase" becomes "vaze". As in makeLeet, the loop body
        ' runs before the test, so wrd must not be empty.
        Dim word As String = ""
        Dim ltr As String
        Dim nxtltr As String
        Dim i As Integer = 0
        Do
            ltr = wrd.Substring(i, 1)
            If ltr = "c" Then
                ' The remaining-length checks keep Substring in range near the end of the word.
                ' Only this three-letter test ignores case; all other tests are case-sensitive. It
                ' comes before the two-letter "ch" test so "christ" becomes "grizd" rather than
                ' starting with "j".
                If (wrd.Length - i) >= 3 AndAlso String.Compare(wrd.Substring(i, 3), "chr", True) = 0 Then
                    word &= "gr"
                    i += 3
                ElseIf (wrd.Length - i) >= 2 Then
                    nxtltr = wrd.Substring(i, 2)
                    If nxtltr = "ca" Then
                        word &= "ga"
                        i += 2
                    ElseIf nxtltr = "co" Then
                        word &= "go"
                        i += 2
                    ElseIf nxtltr = "cu" Then
                        word &= "gu"
                        i += 2
                    ElseIf nxtltr = "ce" Then
                        word &= "ze"
                        i += 2
                    ElseIf nxtltr = "ci" Then
                        word &= "zi"
                        i += 2
                    ElseIf nxtltr = "ch" Then
                        word &= "j"
                        i += 2
                    Else
                        word &= "g"
                        i += 1
                    End If
                Else
                    word &= "g"
                    i += 1
                End If
            ElseIf ltr = "p" Then
                If (wrd.Length - i) >= 2 Then
                    nxtltr = wrd.Substring(i, 2)
                    ' The pair is consumed as a unit so the h is not copied separately.
                    If nxtltr = "ph" Then
                        word &= "v"
                        i += 2
                    Else
                        word &= "b"
                        i += 1
                    End If
                Else
                    word &= "b"
                    i += 1
                End If
            ElseIf ltr = "s" Then
                If (wrd.Length - i) >= 2 Then
                    If wrd.Substring(i, 2) = "sh" Then
                        word &= "zh"
                        i += 2
                    Else
                        word &= "z"
                        i += 1
                    End If
                Else
                    word &= "z"
                    i += 1
                End If
            ElseIf ltr = "b" Then
                word &= "p"
                i += 1
            ElseIf ltr = "t" Then
                word &= "d"
                i += 1
            ElseIf ltr = "d" Then
                word &= "t"
                i += 1
            ElseIf ltr = "g" Then
                word &= "k"
                i += 1
            ElseIf ltr = "k" Then
                word &= "g"
                i += 1
            ElseIf ltr = "f" Then
                word &= "v"
                i += 1
            ElseIf ltr = "v" Then
                word &= "f"
                i += 1
            ElseIf ltr = "z" Then
                word &= "s"
                i += 1
            ElseIf ltr = "q" Then
                word &= "g"
                i += 1
            ElseIf ltr = "j" Then
                ' A single letter can expand to two, so the output may be longer than the input.
                word &= "ch"
                i += 1
            ElseIf ltr = "x" Then
                word &= "gz"
                i += 1
            Else
                word &= wrd.Substring(i, 1)
                i += 1
            End If
        Loop While i < wrd.Length
        Return word
    End Function

    '========================================================================================
    Private Sub handleItems()
        Dim i As Integer
        ' Spawn check once per call; a larger currentEchelon widens the accepted range of the 0 to
        ' 200 roll, so items appear more often at higher echelons.
        If randGen(0, 200) <= (currentEchelon + 1) Then
            createItem()
        End If
        ' The loop bound is inclusive, so the item arrays need MAXITEMS + 1 entries.
        For i = 0 To MAXITEMS
            If itemExists(i) = True Then
                ' Converts the screen cursor position to form-relative coordinates by subtracting
                ' the form's Left and Top and a further 20 pixels on Y, then tests a 1x1 rectangle
                ' against the item; merely hovering collects it.
                If itemLoc(i).IntersectsWith(New Rectangle((Me.Cursor.Position.X - Me.Left), (Me.Cursor.Position.Y - Me.Top - 20), 1, 1)) Then
                    Select Case itemID(i)
                        Case DZ
                            playSFX("dz.mp3", 3)
                            errText("DZ", New Rectangle(itemLoc(i).X - 32, itemLoc(i).Y, 96, 50))
                            ' Dizziness length scales with echelon, e.g. echelon 2 gives between
                            ' 45 and 90 calls of shaking.
                            dizzyTime = randGen(15 * (currentEchelon + 1), 30 * (currentEchelon + 1))
                    End Select
                    ' The item is cleared whatever its ID, so every touched item disappears after
                    ' one hit.
                    itemExists(i) = False
                End If
            End If
        Next i

        ' Each call spends one unit of dizzyTime and moves the real cursor by a random offset on
        ' each axis, up to 5*(currentEchelon+1) pixels, e.g. up to 15 pixels at echelon 2.
        If dizzyTime > 0 Then
            dizzyTime -= 1
            Me.Cursor.Position = New Point(Me.Cursor.Position.X + randGen(-5 * (currentEchelon + 1), 5 * (currentEchelon + 1)), Me.Cursor.Position.Y + randGen(-5 * (currentEchelon + 1), 5 * (currentEchelon + 1)))
        End If
    End Sub

    '==========================================================================================
    Sub RoundRect(ByVal p As Pen, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single, ByVal radius As Single)
        ' The path traces the shape clockwise from the top edge; each arc sits in a 2*radius
        ' square at one corner, and start angles 270, 0, 90 and 180 select the top-right,
        ' bottom-right, bottom-left and top-left quarters. GraphicsPath joins consecutive
        ' segments, and CloseFigure joins the last arc back to the first line.
        Dim round As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath
        round.AddLine(x + radius, y, x + width - (radius * 2), y)
        round.AddArc(x + width - (radius * 2), y, radius * 2, radius * 2, 270, 90)
        round.AddLine(x + width, y + radius, x + width, y + height - (radius * 2))
        round.AddArc(x + width - (radius * 2), y + height - (radius * 2), radius * 2, radius * 2, 0, 90)
        round.AddLine(x + width - (radius * 2), y + height, x + radius, y + height)
        round.AddArc(x, y + height - (radius * 2), radius * 2, radius * 2, 90, 90)
        round.AddLine(x, y + height - (radius * 2), x, y + radius)
        round.AddArc(x, y, radius * 2, radius * 2, 180, 90)
        round.CloseFigure()
        ' Always draws to the shared GFX surface; the path is disposed right after because it is
        ' rebuilt on every call.
        GFX.DrawPath(p, round)
        round.Dispose()
    End Sub

    '=============================================================================================
    Sub RoundRectFill(ByVal b As Brush, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single, ByVal radius As Single)
        Dim round As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath
        round.AddLine(x + radius, y, x + width - (radius * 2), y)
        round.AddArc(x + width - (radius * 2), y, radius * 2, radius * 2, 270, 90)
        round.AddLine(x + width, y + radius, x + width, y + height - (radius * 2))
        round.AddArc(x + width - (radius * 2), y + height - (radius * 2), radius * 2, radius * 2, 0, 90)
        round.AddLine(x + width - (radius * 2), y + height, x + radius, y + height)
        round.AddArc(x, y + height - (radius * 2), radius * 2, radius * 2, 90, 90)
        round.AddLine(x, y + height - (radius * 2), x, y + radius)
        round.AddArc(x, y, radius * 2, radius * 2, 180, 90)
        round.CloseFigure()
        ' Same outline as RoundRect, filled instead of stroked.
        GFX.FillPath(b, round)
        round.Dispose()
    End Sub

    '===============================================================================================================
    'A custom method for drawing rounded rectangles with two colors to create a 3D effect.
    Sub draw3DRect(ByVal p As Pen, ByVal c1 As Color, ByVal c2 As Color, ByVal rc As Rectangle, ByVal radius As Single)
        Dim round As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath
        ' The gradient runs top to bottom across rc, so c1 is the top colour and c2 the bottom
        ' colour.
        Dim lgb As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(rc, c1, c2, Drawing2D.LinearGradientMode.Vertical)
        Dim blend As Object
        blend = New Drawing2D.Blend
        ' Factors give the share of c2 at each position: the colour moves only 8% toward c2 by 44%
        ' of the height, then blends fully to c2 by the bottom, giving a mostly flat upper half
        ' and a sharper shading below.
        blend.Factors = New Single(2) {0.0!, 0.08!, 1.0!}
        blend.Positions = New Single(2) {0.0!, 0.44!, 1.0!}
        lgb.Blend = blend
        round.AddLine(rc.X + radius, rc.Y, rc.X + rc.Width - (radius * 2), rc.Y)
        round.AddArc(rc.X + rc.Width - (radius * 2), rc.Y, radius * 2, radius * 2, 270, 90)
        round.AddLine(rc.X + rc.Width, rc.Y + radius, rc.X + rc.Width, rc.Y + rc.Height - (radius * 2))
        round.AddArc(rc.X + rc.Width - (radius * 2), rc.Y + rc.Height - (radius * 2), radius * 2, radius * 2, 0, 90)
        round.AddLine(rc.X + rc.Width - (radius * 2), rc.Y + rc.Height, rc.X + radius, rc.Y + rc.Height)
        round.AddArc(rc.X, rc.Y + rc.Height - (radius * 2), radius * 2, radius * 2, 90, 90)
        round.AddLine(rc.X, rc.Y + rc.Height - (radius * 2), rc.X, rc.Y + radius)
        round.AddArc(rc.X, rc.Y, radius * 2, radius * 2, 180, 90)
        round.CloseFigure()
        ' Filled before outlining so the pen border is drawn on top of the gradient edge.
        GFX.FillPath(lgb, round)
        GFX.DrawPath(p, round)
        ' The brush and path are created per call and disposed here; the pen is the caller's and
        ' is left alone.
        lgb.Dispose()
        round.Dispose()
    End Sub

    'Same as above, but with an extra graphics object to allow this to work with
    'Suite 61s selection grid
    Sub draw3DRectSEL(ByVal p As Pen, ByVal c1 As Color, ByVal c2 As Color, ByVal rc As Rectangle, ByVal radius As Single, ByVal g2 As Graphics)
        ' Identical shape and blend to draw3DRect, but every draw goes to g2, so the caller owns
        ' that surface and can render off GFX.
        Dim round As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath
        Dim lgb As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(rc, c1, c2, Drawing2D.LinearGradientMode.Vertical)
        Dim blend As Object
        blend = New Drawing2D.Blend
        blend.Factors = New Single(2) {0.0!, 0.08!, 1.0!}
        blend.Positions = New Single(2) {0.0!, 0.44!, 1.0!}
        lgb.Blend = blend
        round.AddLine(rc.X + radius, rc.Y, rc.X + rc.Width - (radius * 2), rc.Y)
        round.AddArc(rc.X + rc.Width - (radius * 2), rc.Y, radius * 2, radius * 2, 270, 90)
        round.AddLine(rc.X + rc.Width, rc.Y + radius, rc.X + rc.Width, rc.Y + rc.Height - (radius * 2))
        round.AddArc(rc.X + rc.Width - (radius * 2), rc.Y + rc.Height - (radius * 2), radius * 2, radius * 2, 0, 90)
        round.AddLine(rc.X + rc.Width - (radius * 2), rc.Y + rc.Height, rc.X + radius, rc.Y + rc.Height)
        round.AddArc(rc.X, rc.Y + rc.Height - (radius * 2), radius * 2, radius * 2, 90, 90)
        round.AddLine(rc.X, rc.Y + rc.Height - (radius * 2), rc.X, rc.Y + radius)
        round.AddArc(rc.X, rc.Y, radius * 2, radius * 2, 180, 90)
        round.CloseFigure()
        g2.FillPath(lgb, round)
        g2.DrawPath(p, round)
        lgb.Dispose()
        round.Dispose()
    End Sub

    '============================================================
    'Returns the string representation of an operator's number.
    Function opString(ByVal opNum As Integer) As String
        Dim msg As String = ""
        ' Codes not listed leave msg empty, so an unknown operator displays as an empty string;
        ' multiplication is shown as "x".
        Select Case opNum
            Case OP_PLUS
                msg = "+"
            Case OP_MINUS
                msg = "-"
            Case OP_TIMES
                msg = "x"
            Case OP_DIVIDE
                msg = "/"
            Case OP_SIN
                msg = "sin"
            Case OP_COS
                msg = "cos"
            Case OP_TAN
                msg = "tan"
            Case OP_CSC
                msg = "csc"
            Case OP_SEC
                msg = "sec"
            Case OP_COT
                msg = "cot"
        End Select
        Return msg

    End Function

    'Utility to find out how many songs we've completed.
    Function getComp() As Integer
        Dim numComp As Integer = 0  'count to the total songs completed
        ' Adds beat entries 0 through 62 inclusive, so beat needs at least 63 elements, and the
        ' sum is a count only while each entry holds 0 or 1.
        For i As Integer = 0 To 62
            numComp += beat(i)
        Next

        Return numComp
    End Function

    '===================================================================================================
    Private Sub createItem()
        ' The slot is chosen at random with no check of itemExists, so a spawn can replace an item
        ' already on screen.
        Dim i As Integer = randGen(0, MAXITEMS)
        itemExists(i) = True
        ' The ID is always DZ, so every spawned item is the dizzy item.
        itemID(i) = DZ
        ' Size grows with echelon, e.g. echelon 4 gives a 44 by 44 item; the top-left corner is
        ' picked within 0 to 768 by 0 to 568.
        itemLoc(i) = New Rectangle(randGen(0, 768), randGen(0, 568), 32 + (currentEchelon * 3), 32 + (currentEchelon * 3))
        itemTime(i) = randGen(50, 100)
    End Sub

    Private Sub drawItem()
        ' Every live item is drawn as its sprite for its ID and then outlined with
        ' penCycle(cycleNum), so the outline colour follows cycleNum from frame to frame and is
        ' drawn even for IDs with no sprite case.
        For i As Integer = 0 To MAXITEMS
            If itemExists(i) = True Then
                Select Case itemID(i)
                    Case DZ
                        drawObj(17, itemLoc(i))
                End Select
                GFX.DrawRectangle(penCycle(cycleNum), itemLoc(i))
            End If
        Next i
    End Sub
End Class
