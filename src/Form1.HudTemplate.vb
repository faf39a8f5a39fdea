' Bakes the fixed text labels of the game HUD into shared bitmaps, using a font built from the
' glyph image txt.png. The caller passes one template index per call. Index 0 draws the echelon
' label; indexes 1 to 4 draw the Time, Score, Size and Round captions; index 5 draws labels
' specific to whichever game gameClicked names. Most labels are painted straight onto BGBmp at
' fixed pixel positions and then disposed. A few are left in the HUDBmp array for use after the
' call, and the MZ2K5 branch draws onto musixBmp instead of BGBmp.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " HUD templates "

    ''' <summary>
    ''' HUDBmp slots 0 to 4 line up with the template indexes that fill them. Slot 5 is scratch
    ''' space: each label is drawn and disposed at once, so one branch can reuse it several times in
    ''' a row. Slots 6 to 9 are assigned and not disposed, so those bitmaps outlive the call. Any
    ''' whatTem outside 0 to 5 matches no Case, so nothing is drawn and only the setup and cleanup
    ''' run.
    ''' </summary>
    Private Sub initTemplate(ByVal whatTem As Integer)
        'whatTem says which hud do I need to look through?
        'HUDTemplates's position is which tile do I need?
        Dim g As Graphics = Graphics.FromImage(BGBmp)
        ' The glyph image is loaded from a relative path, so it resolves against the process's
        ' current directory. It is opened again on every call and freed at the end of the sub.
        Dim fontie As New Bitmap("txt.png")
        ' The font object is rebuilt on each call, so settings such as Shadow, RenderSize or
        ' Foreground never carry over between calls. Within one call they do carry over: each
        ' property stays as last set until a later line changes it.
        fntFromBmp = New cGraphicFont(fontie, Color.Black)
        ' High-quality smoothing and a reset transform apply to the g drawing into BGBmp. The
        ' MZ2K5 branch later replaces g with a new Graphics object, which starts with its own
        ' default settings.
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        g.ResetTransform()
        ' The branch for each index sets Background, Recolor and Foreground before calling
        ' getString. Branches that never set a property, such as Shadow in case 0, get whatever
        ' value the freshly built font has.
        Select Case whatTem
            ' Case 0 never sets Shadow, so the echelon text is drawn with the font's initial
            ' shadow setting.
            Case 0
                fntFromBmp.Background = Color.Transparent
                fntFromBmp.Recolor = True
                fntFromBmp.Foreground = Color.Black
                ' MZ2K5 gets no echelon label at all, because that game draws its HUD onto
                ' musixBmp in case 5.
                If gameClicked <> game.MZ2K5 Then
                    ' For example, with currentEchelon = 3 the label reads "echelon: 3". It is
                    ' drawn near the top-left corner at (2, 4) with DrawImage, not
                    ' DrawImageUnscaled.
                    HUDBmp(0) = fntFromBmp.getString("echelon: " + CStr(currentEchelon))
                    g.DrawImage(HUDBmp(0), 2, 4)
                    HUDBmp(0).Dispose()
                End If
            ' The Time caption is drawn at (320, 8). EIEIO, CHOPTREE, MO1 and MZ2K5 draw their own
            ' Time caption at other positions in case 5.
            Case 1
                'time
                fntFromBmp.Shadow = True
                fntFromBmp.Background = Color.Transparent
                fntFromBmp.Recolor = True
                fntFromBmp.Foreground = Color.Red
                HUDBmp(1) = fntFromBmp.getString("Time:")
                g.DrawImageUnscaled(HUDBmp(1), 320, 8)
                HUDBmp(1).Dispose()
            ' Case 2 draws the Score caption at (488, 8), then an optional unit word for games
            ' that count something other than points.
            Case 2
                'score
                fntFromBmp.Shadow = True
                fntFromBmp.Background = Color.Transparent
                fntFromBmp.Recolor = True
                fntFromBmp.Foreground = Color.Cyan
                HUDBmp(2) = fntFromBmp.getString("Score:")
                g.DrawImageUnscaled(HUDBmp(2), 488, 8)
                HUDBmp(2).Dispose()
                ' The unit words sit at x = 640 plus or minus a small offset. For SPACE3, for
                ' instance, 640 + 56 and 0 + 48 give (696, 48), which is one row lower than the y
                ' = 8 used by the other units.
                Select Case gameClicked
                    ' SPACE3 uses slot 3 as scratch here. The bitmap is disposed right away, so
                    ' case 3 can fill slot 3 again later.
                    Case game.SPACE3 : fntFromBmp.Recolor = True : fntFromBmp.Foreground = Color.Red : HUDBmp(3) = fntFromBmp.getString("grams") : g.DrawImageUnscaled(HUDBmp(3), (640 + 56), (0 + 48)) : HUDBmp(3).Dispose()
                    Case game.SLOTS : fntFromBmp.Recolor = True : fntFromBmp.Foreground = Color.Green : HUDBmp(3) = fntFromBmp.getString("bux") : g.DrawImageUnscaled(HUDBmp(3), (640 + 40), (0 + 8)) : HUDBmp(3).Dispose()
                    Case game.SQUAREZIA : fntFromBmp.Recolor = True : fntFromBmp.Foreground = Color.Orange : HUDBmp(3) = fntFromBmp.getString("placed") : g.DrawImageUnscaled(HUDBmp(3), (640 + 32), (0 + 8)) : HUDBmp(3).Dispose()
                    ' COLD2's word goes 8 pixels left of 640, at (632, 8), while SLOTS uses 640 +
                    ' 40, so each word sits at its own spot.
                    Case game.COLD2 : fntFromBmp.Recolor = True : fntFromBmp.Foreground = Color.Blue : HUDBmp(3) = fntFromBmp.getString("broken") : g.DrawImageUnscaled(HUDBmp(3), (640 - 8), (0 + 8)) : HUDBmp(3).Dispose()
                    ' Shadow is switched off for this word. Because the font is rebuilt on each
                    ' call, this affects only the rest of this call.
                    Case game.SCISSORS61 : fntFromBmp.Recolor = True : fntFromBmp.Foreground = Color.Black : fntFromBmp.Shadow = False : HUDBmp(3) = fntFromBmp.getString("scissors") : g.DrawImageUnscaled(HUDBmp(3), (640 - 16), (0 + 8)) : HUDBmp(3).Dispose()
                    ' PENCILGAME and THEPEN15CLUB share the unshadowed "px" unit at (712, 8).
                    Case game.PENCILGAME, game.THEPEN15CLUB : fntFromBmp.Recolor = True : fntFromBmp.Foreground = Color.Black : fntFromBmp.Shadow = False : HUDBmp(3) = fntFromBmp.getString("px") : g.DrawImageUnscaled(HUDBmp(3), (640 + 72), (0 + 8)) : HUDBmp(3).Dispose()
                    ' These games get the Score caption but no unit word. A game that appears in
                    ' none of the Cases also gets no unit word.
                    Case game.Q3, game.INKEYS, game.NUMBERCRAZE, game.OWNED, game.VECTOR, game.BROKENVISAGE, game.SAFEZONE, game.BURN3ZINES, game.MO2, game.DICEGAME, game.ZPOINTER, game.QUICKQUIZ, game.UNSCRAMBLE, game.IN2IT, game.RPS7, game.BRAINMASHER, game.MI1, game.ABCMANIA, game.MZ2K5, game.SIDE2SIDE, game.FALLINGBLOX, game.MO1, game.MATCH22, game.WHEREITSAT, game.SIMONSEZ, game.RPS, game.EIEIO, game.SWATMAN, game.XL2, game.P4, game.DISHOUT, game.SOUPEY, game.ZPICTURE, game.THE316GAME, game.PICTOWORDS, game.NUKELELE, game.CHOPTREE, game.NUQULAR, game.EXTENDO, game.SLIME, game.PRESSZBUTTON, game.LETTER1, game.ZWORDS, game.BLOBCHUNK
                        'nothing here
                    Case game.ITSGOING2BREAK
                        ' "Res-Q" is drawn in yellow at (667, 8), with the shadow still on from
                        ' the start of case 2.
                        fntFromBmp.Recolor = True : fntFromBmp.Foreground = Color.Yellow : HUDBmp(3) = fntFromBmp.getString("Res-Q") : g.DrawImageUnscaled(HUDBmp(3), (640 + 27), (0 + 8)) : HUDBmp(3).Dispose()

                End Select
                '"Grams" for space3
            Case 3
                'size
                fntFromBmp.Shadow = True
                ' The Size caption is purple and drawn at (336, 40). Slot 3 is reused here after
                ' case 2 may already have used and disposed it.
                fntFromBmp.Background = Color.Transparent
                fntFromBmp.Recolor = True
                fntFromBmp.Foreground = Color.Purple
                ' getString gives back a bitmap that is drawn unscaled and then freed. Nothing
                ' keeps this label past the call.
                HUDBmp(3) = fntFromBmp.getString("Size:")
                g.DrawImageUnscaled(HUDBmp(3), 336, 40)
                HUDBmp(3).Dispose()
            ' The Round caption goes on the second row at (472, 40), below and left of the Score
            ' caption.
            Case 4
                'round
                fntFromBmp.Shadow = True
                fntFromBmp.Background = Color.Transparent
                fntFromBmp.Recolor = True
                fntFromBmp.Foreground = Color.LimeGreen
                HUDBmp(4) = fntFromBmp.getString("Round:")
                g.DrawImageUnscaled(HUDBmp(4), 472, 40)
                HUDBmp(4).Dispose()
            ' Case 5 holds the game-specific labels. Each branch either bakes text into the
            ' background or leaves prompt bitmaps in slots 6 to 9, and some do both.
            Case 5
                ' Games not listed here fall to Case Else, which draws nothing.
                Select Case gameClicked
                    ' EIEIO gets its Time caption at x = 170 instead of the usual 320. It is
                    ' written through slot 1 and disposed the same way as in case 1.
                    Case game.EIEIO
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Red
                        HUDBmp(1) = fntFromBmp.getString("Time:")
                        g.DrawImageUnscaled(HUDBmp(1), 170, 8)
                        HUDBmp(1).Dispose()
                    ' PHONOREVERSI and DEL33T share one gray caption near the bottom-left corner,
                    ' at (48, 448).
                    Case game.PHONOREVERSI, game.DEL33T
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Gray
                        HUDBmp(5) = fntFromBmp.getString("Decode this!")
                        g.DrawImageUnscaled(HUDBmp(5), 48, 448)
                        HUDBmp(5).Dispose()
                    ' WEIGH2GO draws nothing onto the background. Its instruction is left in slot
                    ' 6.
                    Case game.WEIGH2GO
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Yellow
                        HUDBmp(6) = fntFromBmp.getString("Click on the column you think is the heaviest.")
                    ' EXTENDO's Ammo caption is drawn at (304, 8), which is 16 pixels left of the
                    ' usual Time position.
                    Case game.EXTENDO
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Purple
                        HUDBmp(5) = fntFromBmp.getString("Ammo:")
                        g.DrawImageUnscaled(HUDBmp(5), 304, 8)
                        HUDBmp(5).Dispose()
                    ' The MI1 caption starts at (32, 418), near the bottom of the play area.
                    Case game.MI1
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Yellow
                        HUDBmp(5) = fntFromBmp.getString("is hello in what language?")
                        g.DrawImageUnscaled(HUDBmp(5), 32, 418)
                        HUDBmp(5).Dispose()
                    ' CHOPTREE's Time caption goes to the far right at (584, 8). It is written
                    ' through scratch slot 5 instead of slot 1.
                    Case game.CHOPTREE
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Red
                        HUDBmp(5) = fntFromBmp.getString("Time:")
                        g.DrawImageUnscaled(HUDBmp(5), 584, 8)
                        HUDBmp(5).Dispose()
                    ' DISHOUT's HP caption lands at (302, 48), given by 264 + 38.
                    Case game.DISHOUT
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Red
                        HUDBmp(5) = fntFromBmp.getString("HP:")
                        g.DrawImageUnscaled(HUDBmp(5), 264 + 38, 48)
                        HUDBmp(5).Dispose()
                    ' Two bitmaps are kept for AUDIOWORDS: the question in slot 6 and a "Listen
                    ' Phase" banner in slot 8.
                    Case game.AUDIOWORDS
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Yellow
                        HUDBmp(6) = fntFromBmp.getString("What did that spell?")
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Green
                        ' The question is rendered before RenderSize is set, so only the banner
                        ' gets the size of 2.
                        fntFromBmp.RenderSize = 2
                        HUDBmp(8) = fntFromBmp.getString("Listen Phase")
                    ' THEELEMENTZ draws both prompts small (0.75) onto the background at the Score
                    ' column, at (488, 8) and (488, 40). It then renders full-size copies for
                    ' later use.
                    Case game.THEELEMENTZ
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Brown
                        fntFromBmp.RenderSize = 0.75
                        HUDBmp(5) = fntFromBmp.getString("Name the symbol:")
                        g.DrawImageUnscaled(HUDBmp(5), 488, 8)
                        HUDBmp(5).Dispose()
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Orange
                        HUDBmp(5) = fntFromBmp.getString("Name the element:")
                        g.DrawImageUnscaled(HUDBmp(5), 488, 40)
                        HUDBmp(5).Dispose()

                        'for display
                        fntFromBmp.Recolor = True
                        ' These full-size copies in slots 6 and 7 repeat the brown and orange
                        ' colours of the baked labels above.
                        fntFromBmp.Foreground = Color.Brown
                        fntFromBmp.RenderSize = 1
                        HUDBmp(6) = fntFromBmp.getString("Name the symbol:")
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Orange
                        HUDBmp(7) = fntFromBmp.getString("Name the element:")
                    ' MO3 writes three captions through scratch slot 5. "Your value:" is nudged 8
                    ' pixels right, to 496, while "Max allowed:" starts at 488, and "Multiple:" is
                    ' at (288, 40).
                    Case game.MO3
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Blue
                        HUDBmp(5) = fntFromBmp.getString("Your value:")
                        ' The extra 8 pixels put "Your value:" at 496 while "Max allowed:" below
                        ' it starts at 488.
                        g.DrawImageUnscaled(HUDBmp(5), 488 + 8, 8)
                        HUDBmp(5).Dispose()
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Red
                        HUDBmp(5) = fntFromBmp.getString("Max allowed:")
                        g.DrawImageUnscaled(HUDBmp(5), 488, 40)
                        HUDBmp(5).Dispose()
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Black
                        HUDBmp(5) = fntFromBmp.getString("Multiple:")
                        g.DrawImageUnscaled(HUDBmp(5), 288, 40)
                        HUDBmp(5).Dispose()
                    ' SLIME keeps a green "goal" label at size 1.5 in slot 6 and draws nothing
                    ' onto the background.
                    Case game.SLIME
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Green
                        fntFromBmp.RenderSize = 1.5
                        HUDBmp(6) = fntFromBmp.getString("goal")
                    ' The SLOTS spin counter caption is black, at (488, 70), below the Round row.
                    Case game.SLOTS
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Black
                        HUDBmp(5) = fntFromBmp.getString("spins:")
                        g.DrawImageUnscaled(HUDBmp(5), 488, 70)
                        HUDBmp(5).Dispose()
                    ' As with AUDIOWORDS, the instruction is rendered at the default size and only
                    ' the plum "Listen Phase" banner is rendered at size 2.
                    Case game.BRAINMASHER
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Yellow
                        HUDBmp(6) = fntFromBmp.getString("Enter your answer below.")
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Plum
                        fntFromBmp.RenderSize = 2
                        HUDBmp(8) = fntFromBmp.getString("Listen Phase")
                    ' BURN3ZINES draws its Pow caption at (330, 64), given by 336 - 6.
                    Case game.BURN3ZINES
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Black
                        HUDBmp(5) = fntFromBmp.getString("Pow:")
                        g.DrawImageUnscaled(HUDBmp(5), (336 - 6), 64)
                        HUDBmp(5).Dispose()
                    ' BROKENVISAGE keeps its question in slot 6 and a "Watch Phase" banner at 1.5
                    ' in slot 8.
                    Case game.BROKENVISAGE
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Orange
                        HUDBmp(6) = fntFromBmp.getString("How many broken visages were there?")

                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Green
                        fntFromBmp.RenderSize = 1.5
                        HUDBmp(8) = fntFromBmp.getString("Watch Phase")
                    ' MEMORYZONE never sets Background, so the prompt uses the font's initial
                    ' background.
                    Case game.MEMORYZONE
                        fntFromBmp.Shadow = True
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Yellow
                        ' The prompt names an object: stuff(3) indexes objName, so stuff and
                        ' objName must already hold this round's values before case 5 runs.
                        HUDBmp(6) = fntFromBmp.getString("Select the square that had the " + objName(stuff(3)) + "!")
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Green
                        fntFromBmp.RenderSize = 1.5
                        HUDBmp(8) = fntFromBmp.getString("Watch Phase")
                    ' FINALFORTUNE keeps three prompts in slots 6 to 8 and bakes two small column
                    ' captions into the background. Slots 6 and 7 share the default size and
                    ' yellow colour.
                    Case game.FINALFORTUNE
                        fntFromBmp.Shadow = True
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Yellow
                        HUDBmp(6) = fntFromBmp.getString("Choose 3 consonants.")
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Yellow
                        HUDBmp(7) = fntFromBmp.getString("Choose a vowel.")
                        fntFromBmp.RenderSize = 1.5
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Green
                        HUDBmp(8) = fntFromBmp.getString("Guess the word!")
                        ' The 0.75 size carries over to "Your letters" as well, because nothing
                        ' resets it between the two captions. Both are drawn on row y = 321.
                        fntFromBmp.RenderSize = 0.75
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Black
                        HUDBmp(5) = fntFromBmp.getString("Common letters")
                        g.DrawImageUnscaled(HUDBmp(5), 112, 321)
                        HUDBmp(5).Dispose()
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Blue
                        HUDBmp(5) = fntFromBmp.getString("Your letters")
                        g.DrawImageUnscaled(HUDBmp(5), 576, 321)
                        HUDBmp(5).Dispose()
                    ' ZWORDS never sets Shadow or Background, so it uses the font's initial values
                    ' for both. It draws nothing onto the background.
                    Case game.ZWORDS
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Black
                        ' At 0.6 this is among the smallest sizes used here. It also applies to
                        ' the placeholder rendered next.
                        fntFromBmp.RenderSize = 0.6
                        HUDBmp(6) = fntFromBmp.getString("Drag letters from above to the tiles below")
                        ' Slot 7 is filled with a bitmap of a single space, so that slot holds a
                        ' bitmap and is not left empty.
                        HUDBmp(7) = fntFromBmp.getString(" ")
                    ' VECTOR's Pow label goes past x = 640 at (700, 20). Its "tries left:" caption
                    ' sits at (280, 8).
                    Case game.VECTOR
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.PaleGreen
                        HUDBmp(5) = fntFromBmp.getString("Pow")
                        g.DrawImageUnscaled(HUDBmp(5), 640 + 60, 20)
                        HUDBmp(5).Dispose()
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Cyan
                        HUDBmp(5) = fntFromBmp.getString("tries left:")
                        g.DrawImageUnscaled(HUDBmp(5), 280, 8)
                        HUDBmp(5).Dispose()
                    ' THEMINEZ bakes two captions into the left column: a 0.75-size counter
                    ' caption at (8, 48) and a full-size "Mines allowed:" at (8, 256).
                    Case game.THEMINEZ
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.PaleGreen
                        fntFromBmp.RenderSize = 0.75
                        HUDBmp(5) = fntFromBmp.getString("Remaining squares to pick:")
                        g.DrawImageUnscaled(HUDBmp(5), 8, 48)
                        HUDBmp(5).Dispose()
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Gainsboro
                        fntFromBmp.RenderSize = 1
                        HUDBmp(5) = fntFromBmp.getString("Mines allowed:")
                        g.DrawImageUnscaled(HUDBmp(5), 8, 256)
                        HUDBmp(5).Dispose()
                    ' MATCH22 keeps a dark blue " mo" label at 1.5 in slot 6. The leading space is
                    ' part of the string passed to getString.
                    Case game.MATCH22
                        fntFromBmp.Shadow = True
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.DarkBlue
                        fntFromBmp.RenderSize = 1.5
                        HUDBmp(6) = fntFromBmp.getString(" mo")
                    ' RPS and RPS7 share one layout. YOU is at (632, 376), CPU at (632, 16), and
                    ' the win target between them at (646, 224). A "Select:" prompt is kept in
                    ' slot 6.
                    Case game.RPS, game.RPS7
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Blue
                        fntFromBmp.RenderSize = 1.25
                        HUDBmp(5) = fntFromBmp.getString("YOU")
                        ' Each position is written as a base plus an offset. For example, 304 +
                        ' 328 gives x = 632 and 200 + 176 gives y = 376.
                        g.DrawImageUnscaled(HUDBmp(5), 304 + 328, 200 + 176)
                        HUDBmp(5).Dispose()
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Red
                        HUDBmp(5) = fntFromBmp.getString("CPU")
                        g.DrawImageUnscaled(HUDBmp(5), 304 + 328, 16)
                        HUDBmp(5).Dispose()
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Orange
                        fntFromBmp.RenderSize = 1
                        ' The win target comes from required. For example, required = 3 renders "3
                        ' to win" at the normal size of 1.
                        HUDBmp(5) = fntFromBmp.getString(CStr(required) + " to win")
                        g.DrawImageUnscaled(HUDBmp(5), 304 + 342, 112 + 112)
                        HUDBmp(5).Dispose()
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Yellow
                        HUDBmp(6) = fntFromBmp.getString("Select:")
                    ' Q3 keeps a blue question in slot 6 and draws nothing onto the background.
                    Case game.Q3
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Blue
                        fntFromBmp.RenderSize = 1
                        HUDBmp(6) = fntFromBmp.getString("Which way did the quick qube go?")
                    ' IN2IT and P4 share the styling, the Watch Phase banner in slot 8, and the
                    ' question in slot 6. They differ only in how stuff(0) becomes the counted
                    ' item's name.
                    Case game.IN2IT, game.P4
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.White
                        fntFromBmp.RenderSize = 1
                        ' For P4, stuff(0) is treated as a character code and passed through Chr.
                        ' For IN2IT it is an index into objName.
                        If gameClicked = game.P4 Then
                            ' For example, if stuff(0) holds 65, Chr gives "A" and the prompt
                            ' reads "How many A's were there?".
                            HUDBmp(6) = fntFromBmp.getString("How many " + Chr(stuff(0)) + "'s were there?")
                        Else
                            HUDBmp(6) = fntFromBmp.getString("How many " + objName(stuff(0)) + "s were there?")
                        End If
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Green
                        fntFromBmp.RenderSize = 2
                        HUDBmp(8) = fntFromBmp.getString("Watch Phase")
                    ' RITECOLOR keeps four bitmaps: the question in slot 6 and the three answer
                    ' words in slots 7 to 9, each in a colour of its own.
                    Case game.RITECOLOR
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.White
                        HUDBmp(6) = fntFromBmp.getString("Is this color more red, green, or blue?")
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Red
                        ' The 0.8 size is set once before "red" and stays in effect for "green"
                        ' and "blue". The question above was rendered at the default size.
                        fntFromBmp.RenderSize = 0.8
                        HUDBmp(7) = fntFromBmp.getString("red")
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Green
                        HUDBmp(8) = fntFromBmp.getString("green")
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Black
                        HUDBmp(9) = fntFromBmp.getString("blue")
                    ' NUMBERCRAZE keeps its instruction in slot 6 and bakes a black "Results"
                    ' caption at the left edge at (0, 56).
                    Case game.NUMBERCRAZE
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Yellow
                        HUDBmp(6) = fntFromBmp.getString("Press space to stop.")
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Black
                        HUDBmp(5) = fntFromBmp.getString("Results")
                        g.DrawImageUnscaled(HUDBmp(5), 0, 56)
                        HUDBmp(5).Dispose()
                    ' THE316GAME centres its instruction around x = 400 by using the rendered
                    ' bitmap's own width.
                    Case game.THE316GAME
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Orange
                        HUDBmp(5) = fntFromBmp.getString("Press space when you think 316 " + objName(stuff(0)) + "s have fallen.")
                        ' Width / 2 is floating-point division, and the result is converted back
                        ' to an integer position. For example, a width of 301 gives 400 - 150.5 =
                        ' 249.5, which VB rounds to the even value 250.
                        g.DrawImageUnscaled(HUDBmp(5), 400 - (HUDBmp(5).Width / 2), 26)
                        HUDBmp(5).Dispose()
                    ' ITSGOING2BREAK's caption sits at (404, 36), given by 400 + 4 and 32 + 4. It
                    ' pairs with the "Res-Q" unit drawn by case 2.
                    Case game.ITSGOING2BREAK
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.White
                        HUDBmp(5) = fntFromBmp.getString("Allowed2Break:")
                        g.DrawImageUnscaled(HUDBmp(5), 400 + 4, 32 + 4)
                        HUDBmp(5).Dispose()
                    ' XL2 builds its slot 6 prompt from objName(stuff(0)), so stuff(0) must
                    ' already be set for this round.
                    Case game.XL2
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Cyan
                        HUDBmp(6) = fntFromBmp.getString("Click on the largest " + objName(stuff(0)) + "!")
                    ' ZPICTURE keeps a small (0.6) yellow question in slot 6.
                    Case game.ZPICTURE
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Yellow
                        fntFromBmp.RenderSize = 0.6
                        HUDBmp(6) = fntFromBmp.getString("What do you think the picture is?")
                    ' LETTER1 keeps only a green "Solve:" prompt in slot 6.
                    Case game.LETTER1
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Green
                        HUDBmp(6) = fntFromBmp.getString("Solve:")
                    ' OWNED bakes its red "Survive for:" caption at (240, 8).
                    Case game.OWNED
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Red
                        HUDBmp(5) = fntFromBmp.getString("Survive for:")
                        g.DrawImageUnscaled(HUDBmp(5), 240, 8)
                        HUDBmp(5).Dispose()
                    ' SWATMAN's "Swats left:" caption sits on the second row at (432, 40).
                    Case game.SWATMAN
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Green
                        HUDBmp(5) = fntFromBmp.getString("Swats left:")
                        g.DrawImageUnscaled(HUDBmp(5), 432, 40)
                        HUDBmp(5).Dispose()
                    ' MO1 draws its own small threshold caption plus its own Time and Score
                    ' captions. The Time and Score go at (130, 8) and (538, 8), away from the
                    ' positions used by cases 1 and 2.
                    Case game.MO1
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True

                        fntFromBmp.Foreground = Color.Blue
                        fntFromBmp.RenderSize = 0.75
                        HUDBmp(5) = fntFromBmp.getString("threshold:")
                        ' The threshold caption is drawn at (620, 48) and rendered at 0.75. The
                        ' size is set back to 1 before the Time caption.
                        g.DrawImageUnscaled(HUDBmp(5), 640 - 20, 40 + 8)
                        HUDBmp(5).Dispose()
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Red
                        fntFromBmp.RenderSize = 1
                        ' Slots 1 and 2 are reused here as scratch, in the same way cases 1 and 2
                        ' use them, and are disposed right after drawing.
                        HUDBmp(1) = fntFromBmp.getString("Time:")
                        g.DrawImageUnscaled(HUDBmp(1), 130, 8)
                        HUDBmp(1).Dispose()
                        'score
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Cyan
                        HUDBmp(2) = fntFromBmp.getString("Score:")
                        g.DrawImageUnscaled(HUDBmp(2), 538, 8)
                        HUDBmp(2).Dispose()
                    ' MZ2K5 is the only branch that switches drawing targets. It builds the
                    ' musixTex texture brush from miscBmp, then draws its labels onto musixBmp
                    ' instead of BGBmp.
                    Case game.MZ2K5
                        ' thex is a 48 by 48 scratch bitmap that holds the tile copied from
                        ' miscBmp.
                        Dim thex As New Bitmap(48, 48)
                        Dim graphite As Graphics = Graphics.FromImage(thex)
                        ' The 48 by 48 pixel block whose top-left corner is at (421, 233) in
                        ' miscBmp is copied to the origin of thex.
                        graphite.DrawImage(miscBmp, 0, 0, New Rectangle(0 + 421, 0 + 233, 48, 48), GraphicsUnit.Pixel)

                        ' musixTex is rebuilt from the copied tile each time this branch runs.
                        musixTex = New TextureBrush(thex)
                        ' The BGBmp graphics object is disposed before g is reassigned. Without
                        ' this it would stay open, and the final g.Dispose at the end of the sub
                        ' would only release the musixBmp graphics.
                        g.Dispose()
                        'gotta drsgamentally change g to new graphics for musixbmp
                        g = Graphics.FromImage(musixBmp)
                        ' This starts from 0.75 for the two mode-dependent prompts. The size is
                        ' set back to 1 before the labels are drawn onto musixBmp.
                        fntFromBmp.Shadow = True
                        fntFromBmp.Background = Color.Transparent
                        fntFromBmp.Recolor = True
                        fntFromBmp.RenderSize = 0.75
                        fntFromBmp.Foreground = Color.Blue
                        ' stuff(12) selects the question mode. 0 gives the song and artist wording
                        ' in slots 6 and 7, and any other value gives the quantity wording.
                        If stuff(12) = 0 Then
                            HUDBmp(6) = fntFromBmp.getString("Name the song made by")
                        Else
                            HUDBmp(6) = fntFromBmp.getString("This quantity represents")
                        End If
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Red
                        If stuff(12) = 0 Then
                            HUDBmp(7) = fntFromBmp.getString("Who made the song")
                        Else
                            HUDBmp(7) = fntFromBmp.getString("Select the quantity")
                        End If

                        fntFromBmp.Shadow = False
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Black
                        fntFromBmp.RenderSize = 1
                        HUDBmp(5) = fntFromBmp.getString("EP")
                        ' EP is drawn at (165, 540) on musixBmp, in that bitmap's own coordinates
                        ' and not BGBmp's.
                        g.DrawImageUnscaled(HUDBmp(5), 165, 540)
                        HUDBmp(5).Dispose()

                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.Black
                        fntFromBmp.RenderSize = 0.8
                        HUDBmp(5) = fntFromBmp.getString("rite")
                        g.DrawImageUnscaled(HUDBmp(5), 80, 448)
                        HUDBmp(5).Dispose()
                        'time
                        fntFromBmp.Shadow = True
                        fntFromBmp.Recolor = True
                        fntFromBmp.Foreground = Color.White
                        fntFromBmp.RenderSize = 1
                        HUDBmp(5) = fntFromBmp.getString("Time:")
                        g.DrawImageUnscaled(HUDBmp(5), 528, 24)
                        HUDBmp(5).Dispose()

                        ' The scratch tile and its graphics object are released at the end of the
                        ' branch, after every musixBmp label has been drawn.
                        thex.Dispose()
                        graphite.Dispose()
                    ' A game with no case 5 labels falls through here, and nothing is drawn for
                    ' this template.
                    Case Else
                        'do nfin
                End Select
        End Select
        ' The glyph image is disposed only here, after every getString call has run, because the
        ' font object was built from it.
        fontie.Dispose()
        fntFromBmp.Dispose()
        ' At this point g refers to the BGBmp graphics, or to the musixBmp graphics if the MZ2K5
        ' branch ran, so only the graphics currently in use is released here.
        g.Dispose()
    End Sub

#End Region

End Class
