' Turns mouse movement into per-screen state, driven first by gameMode and, during play, by
' gameClicked. A 1x1 rectangle at the cursor is hit-tested against stored rectangles, and the
' hover results are written as flags into the shared stuff array or into mOverEsc. During play,
' the cursor can instead reposition pieces held in pos. Many games check interm = 0 and wonGame =
' False first, so pieces follow the cursor only during live play. Flag values differ by screen (1,
' 500 or 1000), and each index is cleared when the cursor leaves its rectangle.
Option Strict Off
Option Explicit On
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler keeps no state of its own; everything it reads or writes lives in Form1's shared
    ''' fields. Expressions such as e.X - Width / 2 produce Double, and Option Strict Off lets them
    ''' land in Integer fields with banker's rounding: e.X = 100, Width = 25 gives 87.5, stored as
    ''' 88.
    ''' </summary>
    Private Sub dalredor_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' A 1x1 rectangle makes IntersectsWith act as a point-in-rectangle test for the cursor.
        Dim mRect As New Rectangle(e.X, e.Y, 1, 1)

        Select Case gameMode
            Case mode.INGAME
                Select Case gameClicked
                    Case game.SQUAREZIA
                        If interm = 0 Then
                            If wonGame = False Then
                                ' Centres pos(0) on the cursor before clamping.
                                pos(0).X = e.X - pos(0).Width / 2
                                pos(0).Y = e.Y - pos(0).Height / 2
                                ' Clamps the piece inside an 800x600 area. For example, Width 40
                                ' and e.X 790 give X 770 and Right 810, which is pulled back to X
                                ' 760.
                                If pos(0).X < 0 Then pos(0).X = 0
                                If pos(0).Y < 0 Then pos(0).Y = 0
                                If pos(0).Right > 800 Then pos(0).X = 800 - pos(0).Width
                                If pos(0).Bottom > 600 Then pos(0).Y = 600 - pos(0).Height
                            End If
                        End If

                    Case game.DISHOUT
                        If interm = 0 Then
                            If mDown Then
                                ' stuff(2) holds the index of the dragged pos entry, and -1 means
                                ' nothing is held.
                                If stuff(2) <> -1 Then
                                    If wonGame = False Then
                                        pos(stuff(2)).X = e.X - pos(stuff(2)).Width / 2
                                        pos(stuff(2)).Y = e.Y - pos(stuff(2)).Height / 2
                                        ' pos(103) and pos(104) trail the cursor at fixed offsets,
                                        ' 70 and 14 pixels left and 10 below, so they move with
                                        ' the dragged item.
                                        pos(103).X = e.X - 70
                                        pos(103).Y = e.Y + 10
                                        pos(104).X = e.X - 14
                                        pos(104).Y = e.Y + 10
                                    End If
                                End If
                            End If
                        End If

                    Case game.CHOPTREE
                        If interm = 0 Then
                            If wonGame = False Then
                                pos(0).X = e.X - pos(0).Width / 2
                                pos(0).Y = e.Y - pos(0).Height / 2
                                ' Scoring runs on every move event while pos(0) overlaps pos(3),
                                ' so one sweep can score several times.
                                If pos(0).IntersectsWith(pos(3)) Then
                                    ' The side of the screen pos(3) is on decides which difference
                                    ' is measured, stuff(3) - stuff(4) on the left half and the
                                    ' reverse otherwise.
                                    If pos(3).X < 400 Then
                                        ' Differences below 50 score nothing. For example,
                                        ' stuff(3) = 250 and stuff(4) = 100 give 150, which adds 2
                                        ' to stuff(0) and plays tap.wav.
                                        Select Case stuff(3) - stuff(4)
                                            Case 50 To 100
                                                stuff(0) = stuff(0) + 1
                                                playSFX("blox1.wav")
                                                getQuery()
                                            Case 101 To 300
                                                stuff(0) = stuff(0) + 2
                                                playSFX("tap.wav")
                                                getQuery()
                                            Case Is >= 301
                                                stuff(0) = stuff(0) + 3
                                                playSFX("claw.mp3")
                                                getQuery()
                                        End Select
                                    Else
                                        ' Mirror of the left-side scoring with the operands
                                        ' swapped.
                                        Select Case stuff(4) - stuff(3)
                                            Case 50 To 100
                                                stuff(0) = stuff(0) + 1
                                                playSFX("blox1.wav")
                                                getQuery()
                                            Case 101 To 300
                                                stuff(0) = stuff(0) + 2
                                                playSFX("tap.wav")
                                                getQuery()
                                            Case Is >= 301
                                                stuff(0) = stuff(0) + 3
                                                playSFX("claw.mp3")
                                                getQuery()
                                        End Select
                                    End If
                                End If
                            End If
                        End If
                    Case game.SCISSORS61
                        ' Fixed 32-pixel offsets place the cursor 32 pixels right of and below the
                        ' piece's top-left corner.
                        pos(0).X = e.X - 32
                        pos(0).Y = e.Y - 32
                        ' Each move with the button down drains stuff(1) by one, and the next line
                        ' keeps it from going negative.
                        If mDown Then stuff(1) -= 1
                        If stuff(1) < 0 Then stuff(1) = 0
                    Case game.SWATMAN, game.NUQULAR
                        pos(0).X = e.X - 32
                        pos(0).Y = e.Y - 32
                    Case game.EXTENDO
                        ' Only the horizontal position follows the cursor; Y is left as it is.
                        pos(0).X = e.X - 80
                    Case game.MZ2K5
                        For a As Integer = 1 To 5
                            ' The hit area is pos(a) shifted 30 pixels left at the same size, and
                            ' the result goes to stuff(31) through stuff(35).
                            If New Rectangle(pos(a).X - 30, pos(a).Y, pos(a).Width, pos(a).Height).IntersectsWith(mRect) Then
                                stuff(30 + a) = 1
                            Else
                                stuff(30 + a) = 0
                            End If
                        Next a
                        For b As Integer = 11 To 13
                            ' Hover flags for pos(11) to pos(13) go to stuff(37) to stuff(39).
                            If pos(b).IntersectsWith(mRect) Then
                                stuff(26 + b) = 1
                            Else
                                stuff(26 + b) = 0
                            End If
                        Next b
                    Case game.ZWORDS
                        If interm = 0 AndAlso mDown = True Then
                            ' stuff(200) holds the index of the dragged piece; a negative value
                            ' means none is dragged.
                            If stuff(200) >= 0 Then
                                If wonGame = False Then
                                    pos(stuff(200)).X = e.X - 40
                                    pos(stuff(200)).Y = e.Y - 56
                                End If
                            End If
                        End If
                    Case game.BURN3ZINES
                        ' pos(4) tracks the cursor horizontally even outside live play.
                        pos(4).X = e.X - 80
                        If interm = 0 Then
                            ' Rebuilds pos(3) as a square of side stuff(3) centred on pos(4). For
                            ' example, pos(4).X = 100, Width 160 and stuff(3) = 40 give X = 100 +
                            ' 80 - 20 = 160.
                            pos(3) = New Rectangle(pos(4).X + pos(4).Width / 2 - stuff(3) / 2, pos(4).Y + pos(4).Height / 2 - stuff(3) / 2, stuff(3), stuff(3))
                        End If
                    Case game.SPACE3
                        pos(0).X = e.X - 56
                    ' The games listed here take no action on mouse movement.
                    Case game.Q3, game.INKEYS, game.NUMBERCRAZE, game.OWNED, game.VECTOR, game.BROKENVISAGE, game.SAFEZONE, _
                        game.MO2, game.DICEGAME, game.ZPOINTER, game.QUICKQUIZ, game.UNSCRAMBLE, game.IN2IT, _
                        game.RPS7, game.BRAINMASHER, game.MI1, game.ABCMANIA, game.PENCILGAME, game.ITSGOING2BREAK, _
                        game.SIDE2SIDE, game.FALLINGBLOX, game.MO1, game.MATCH22, _
                        game.WHEREITSAT, game.THEPEN15CLUB, game.SIMONSEZ, game.RPS, game.EIEIO, game.XL2, game.P4, game.SLOTS, _
                        game.COLD2, game.SOUPEY, game.ZPICTURE, game.THE316GAME, game.PICTOWORDS, game.NUKELELE, game.SLIME, _
                        game.PRESSZBUTTON, game.LETTER1, game.BLOBCHUNK
                End Select
            Case mode.SHOP
                ' The shop's common buttons pos(10) to pos(12) set the matching stuff index to 1
                ' while hovered.
                For a As Integer = 10 To 12
                    If pos(a).IntersectsWith(mRect) Then
                        stuff(a) = 1
                    Else
                        stuff(a) = 0
                    End If
                Next a
                Select Case shopMode
                    Case sm.SM_BUYLETTERS
                        ' The letter grid covers pos(100) to pos(135), 36 entries, each flagged at
                        ' the same stuff index.
                        For f As Integer = 100 To 135
                            If pos(f).IntersectsWith(mRect) Then
                                stuff(f) = 1
                            Else
                                stuff(f) = 0
                            End If
                        Next f
                    Case sm.SM_WISH2BUYSKILL, sm.SM_WISH2BUYLETTER
                        ' Only pos(7) and pos(8) are tracked while a purchase is being confirmed.
                        For f As Integer = 7 To 8
                            If pos(f).IntersectsWith(mRect) Then
                                stuff(f) = 1
                            Else
                                stuff(f) = 0
                            End If
                        Next f
                    Case sm.SM_BUYSKILLS
                        ' Skill screens track two groups, pos(21) to pos(23) and pos(61) to
                        ' pos(65).
                        For f As Integer = 21 To 23
                            If pos(f).IntersectsWith(mRect) Then
                                stuff(f) = 1
                            Else
                                stuff(f) = 0
                            End If
                        Next f
                        For sz As Integer = 61 To 65
                            If pos(sz).IntersectsWith(mRect) Then
                                stuff(sz) = 1
                            Else
                                stuff(sz) = 0
                            End If
                        Next sz
                End Select
            Case mode.LOADGAME
                ' Slots pos(0) to pos(5) flag stuff(0) to stuff(5).
                For b As Integer = 0 To 5
                    If pos(b).IntersectsWith(mRect) Then
                        stuff(b) = 1
                    Else
                        stuff(b) = 0
                    End If
                Next b
                ' pos(100) is never highlighted while selectedOption is 1, even under the cursor.
                If pos(100).IntersectsWith(mRect) AndAlso selectedOption <> 1 Then
                    stuff(100) = 1
                Else
                    stuff(100) = 0
                End If
            Case mode.SELECTSCREEN
                ' The loop runs to MAXGAMES inclusive, so MAXGAMES + 1 selection rectangles are
                ' checked, and hovered entries get 1000.
                For a As Integer = 0 To MAXGAMES
                    If selRect(a).IntersectsWith(mRect) Then
                        stuff(a) = 1000
                    Else
                        stuff(a) = 0
                    End If
                Next a
                ' The four screen buttons use fixed flag slots stuff(70) to stuff(73), in a
                ' different order from their listing.
                If buttonShop.IntersectsWith(mRect) Then
                    stuff(71) = 1000
                Else
                    stuff(71) = 0
                End If
                If buttonStatus.IntersectsWith(mRect) Then
                    stuff(70) = 1000
                Else
                    stuff(70) = 0
                End If
                If buttonExit.IntersectsWith(mRect) Then
                    stuff(72) = 1000
                Else
                    stuff(72) = 0
                End If
                If buttonOption.IntersectsWith(mRect) Then
                    stuff(73) = 1000
                Else
                    stuff(73) = 0
                End If
            Case mode.GAMEINST
                ' The two instruction-screen buttons are hard-coded 84x32 rectangles at x = 288
                ' and x = 428, and they flag 500.
                If New Rectangle(288, 410, 84, 32).IntersectsWith(mRect) Then
                    stuff(0) = 500
                Else
                    stuff(0) = 0
                End If

                If New Rectangle(428, 410, 84, 32).IntersectsWith(mRect) Then
                    stuff(1) = 500
                Else
                    stuff(1) = 0
                End If
            Case mode.TITLESCREEN
                ' selectedOption changes only when the cursor is over an option and is never reset
                ' when it leaves, so the last hovered option stays selected. If rectangles
                ' overlap, the highest index wins.
                For opt As Integer = 0 To NUMTITLEOPTIONS - 1
                    If menuLoc(opt).IntersectsWith(mRect) Then
                        selectedOption = opt
                    End If
                Next opt
            Case mode.INGAMEESC
                For btn As Integer = 0 To 1
                    ' Both escape-menu buttons are tracked in mOverEsc(0) and mOverEsc(1).
                    If ESCrect(btn).IntersectsWith(mRect) Then
                        mOverEsc(btn) = True
                    Else
                        mOverEsc(btn) = False
                    End If
                Next btn
            Case mode.OPTIONSCREEN, mode.CREDITS
                ' Only ESCrect(1) applies on these screens, so mOverEsc(0) keeps its previous
                ' value.
                If ESCrect(1).IntersectsWith(mRect) Then
                    mOverEsc(1) = True
                Else
                    mOverEsc(1) = False
                End If
            Case mode.STATUSSCREEN
                ' The status screen tests a fixed 72x24 rectangle at (80, 440) but reuses
                ' mOverEsc(0) as its hover flag.
                If New Rectangle(80, 440, 72, 24).IntersectsWith(mRect) Then
                    mOverEsc(0) = True
                Else
                    mOverEsc(0) = False
                End If
        End Select

    End Sub

End Class
