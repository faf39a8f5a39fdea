' Paints the title screen for whichever game gameClicked selects, onto the GFX surface the rest of
' the form also draws on. A single Select Case picks the game. Inside each branch a background
' fill comes first, then text, shapes or regions of miscBmp, many of them switched on by
' thresholds on progress, so the title builds up as progress changes between calls. Layout comes
' from the pos rectangles and from values in stuff, someColor1 and someColorArray, which this
' method only reads. Each branch that translates or rotates GFX resets the transform before it
' ends, and the shared tail after the Select draws the continue prompt last, on top of the title.
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Code Start "
#Region "Draw - Title Drawing"
    ''' <summary>
    ''' Takes no arguments and returns nothing; everything it draws is read from form state at the
    ''' moment of the call. Branches index pos, stuff and someColorArray up to fixed bounds, pos up
    ''' to 50 in the RITECOLOR branch, so those arrays must already hold enough entries for the
    ''' selected game or the indexing throws.
    ''' </summary>
    Private Sub gameTitleDraw()
        ' Exactly one branch runs per call; any game value without its own Case reaches Case Else
        ' at the bottom.
        Select Case gameClicked

            Case game.DEL33T

                ' White goes down first so that, if someColor1 is not fully opaque, it blends with
                ' white rather than with whatever the surface held from the previous draw. Several
                ' later branches open with the same white-then-someColor1 pair for the same
                ' reason.
                Dim titleBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                ' The word swaps at progress 5: values below 5 show the green upper-case form, 5
                ' and above the purple one, both drawn at the same point (152, 168), so the change
                ' happens in place.
                If progress < 5 Then
                    GFX.DrawString("DE-LETE", New Font("Arial", 64, FontStyle.Regular), Brushes.Green, 152, 168)
                Else
                    GFX.DrawString("de-l33t", New Font("Arial", 64, FontStyle.Regular), Brushes.Purple, 152, 168)
                End If
                titleBrush.Dispose()                     'delete the brush that we made

            Case game.NUQULAR

                Dim titleBrush As SolidBrush = New SolidBrush(someColor1)
                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                ' Same in-place swap as the branch above, also at progress 5; only the words and
                ' colours differ.
                If progress < 5 Then
                    GFX.DrawString("NUCLEAR", New Font("Arial", 64, FontStyle.Regular), Brushes.Black, 152, 168)
                Else
                    GFX.DrawString("NUQULAR", New Font("Arial", 64, FontStyle.Regular), Brushes.DarkOrange, 152, 168)
                End If
                titleBrush.Dispose()

            Case game.PHONOREVERSI

                Dim titleBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                ' Phono stays fixed; the seven green letters below it appear one at a time, two
                ' progress steps apart, each 56 pixels left of the one before.
                GFX.DrawString("Phono", New Font("Arial", 72, FontStyle.Regular), Brushes.DarkBlue, 232, 128)
                ' Trace: progress 2 shows only r at X 536; progress 8 has added e, v and e,
                ' reaching X 368; from 14 all seven are shown, down to X 200. Read left to right
                ' they give the word backwards, because r, the first letter of the blue string,
                ' appears first at the far right. Past 15 the single spaced blue string at X 230
                ' replaces them.
                If progress <= 15 Then
                    If progress > 1 Then GFX.DrawString("r", New Font("Arial", 48, FontStyle.Regular), Brushes.Green, 536, 288)
                    If progress > 3 Then GFX.DrawString("e", New Font("Arial", 48, FontStyle.Regular), Brushes.Green, 480, 288)
                    If progress > 5 Then GFX.DrawString("v", New Font("Arial", 48, FontStyle.Regular), Brushes.Green, 424, 288)
                    If progress > 7 Then GFX.DrawString("e", New Font("Arial", 48, FontStyle.Regular), Brushes.Green, 368, 288)
                    If progress > 9 Then GFX.DrawString("r", New Font("Arial", 48, FontStyle.Regular), Brushes.Green, 312, 288)
                    If progress > 11 Then GFX.DrawString("s", New Font("Arial", 48, FontStyle.Regular), Brushes.Green, 256, 288)
                    If progress > 13 Then GFX.DrawString("i", New Font("Arial", 48, FontStyle.Regular), Brushes.Green, 200, 288)
                Else
                    GFX.DrawString("r e v e r s i", New Font("Arial", 48, FontStyle.Regular), Brushes.Blue, 230, 288)
                End If
                titleBrush.Dispose()

            Case game.WEIGH2GO

                ' No brush is created in this branch, so nothing needs disposing; the three words
                ' appear at progress 1, 11 and 21, stacked at Y 72, 166 and 240, and at progress 0
                ' only the aquamarine fill shows.
                GFX.FillRectangle(Brushes.Aquamarine, Me.ClientRectangle)
                If progress >= 1 Then GFX.DrawString("Weigh", New Font("Arial", 72, FontStyle.Regular), Brushes.Black, 272, 72)
                If progress >= 11 Then GFX.DrawString("2", New Font("Arial", 72, FontStyle.Bold), Brushes.DarkOrange, 334, 166)
                If progress >= 21 Then GFX.DrawString("Go", New Font("Arial", 72, FontStyle.Regular), Brushes.Brown, 282, 240)

            Case game.SPACE3

                GFX.FillRectangle(Brushes.Wheat, Me.ClientRectangle)

                ' Each of the three boxes pos(0) to pos(2) takes its colour from someColorArray at
                ' the same index, through a fresh brush that is disposed before the next one is
                ' made.
                For i As Integer = 0 To 2
                    Dim boxBrush As New SolidBrush(someColorArray(i))
                    GFX.FillRectangle(boxBrush, pos(i))
                    boxBrush.Dispose()
                Next i
                ' The title is drawn after the boxes, so it lies on top of them where they
                ' overlap; it appears from progress 3.
                If progress >= 3 Then GFX.DrawString("3-space", New Font("Arial", 72, FontStyle.Regular), Brushes.DarkRed, 144, 216)

            Case game.EXTENDO

                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                ' The Shingle hatch covers the white base; it is disposed as soon as the fill is
                ' done because nothing later in the branch uses it.
                Dim extendoHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Shingle, Color.LightGray, Color.GhostWhite)
                GFX.FillRectangle(extendoHatch, Me.ClientRectangle)
                extendoHatch.Dispose()
                ' Up to progress 23 the title is assembled from X, 10 and DO, appearing at 1, 11
                ' and 21; from 24 all three give way to the single bold Extendo.
                If progress > 23 Then
                    GFX.DrawString("Extendo", New Font("Arial", 96, FontStyle.Bold), Brushes.DarkViolet, 96, 168)
                Else
                    If progress >= 1 Then GFX.DrawString("X", New Font("Arial", 72, FontStyle.Regular), Brushes.Red, 272, 72)
                    If progress >= 11 Then GFX.DrawString("10", New Font("Arial", 72, FontStyle.Bold), Brushes.Blue, 344, 216)
                    If progress >= 21 Then GFX.DrawString("DO", New Font("Arial", 72, FontStyle.Regular), Brushes.Green, 272, 360)
                End If

            Case game.CHOPTREE

                ' The gradient is sized to ClientRectangle, so it runs horizontally across the
                ' whole window, Chartreuse at the left edge and Lime at the right.
                Dim titleBrush As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, Color.Chartreuse, Color.Lime, LinearGradientMode.Horizontal)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                ' pos(0) is copied into a RectangleF because the DrawString overload that takes a
                ' layout rectangle and a format needs one; the word is laid out inside it with the
                ' centered format, so moving pos(0) moves the word.
                GFX.DrawString("Chop", New Font("Arial", 72, FontStyle.Regular), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawString("Tree", New Font("Arial", 72, FontStyle.Regular), Brushes.Brown, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                titleBrush.Dispose()

            Case game.DISHOUT

                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                ' These use the point overload, so only the top-left corners of pos(0) and pos(1)
                ' matter here; the size of pos(0) matters only to the pwnages line below, through
                ' pos(0).Bottom.
                GFX.DrawString("Dish", New Font("Arial", 72, FontStyle.Regular), Brushes.Gray, pos(0).X, pos(0).Y)
                GFX.DrawString("Out", New Font("Arial", 72, FontStyle.Regular), Brushes.Gray, pos(1).X, pos(1).Y)
                ' Once progress passes 20, this is placed 300 pixels right of the left
                ' edge of pos(0), on its bottom edge.
                If progress > 20 Then GFX.DrawString("pwnages", New Font("Verdana", 8, FontStyle.Regular), Brushes.Black, pos(0).X + 300, pos(0).Bottom)

            Case game.SAFEZONE

                Dim titleBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                ' The two boxes are filled white and outlined in black, so the letters drawn next
                ' sit on a plain background whatever someColor1 is.
                For i As Integer = 0 To 1
                    GFX.FillRectangle(Brushes.White, pos(i))
                    GFX.DrawRectangle(Pens.Black, pos(i))
                Next i
                ' Three bands of progress: 0 to 5 shows S in both boxes, 6 to 10 shows Z in both,
                ' and 11 onward shows S over Z in blue. Negative values fall into the first band,
                ' since only its upper bound is tested.
                If progress <= 5 Then
                    GFX.DrawString("S", New Font("Arial", 72, FontStyle.Regular), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                    GFX.DrawString("S", New Font("Arial", 72, FontStyle.Regular), Brushes.Maroon, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                ElseIf progress >= 6 AndAlso progress <= 10 Then
                    GFX.DrawString("Z", New Font("Arial", 72, FontStyle.Regular), Brushes.Green, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                    GFX.DrawString("Z", New Font("Arial", 72, FontStyle.Regular), Brushes.Green, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                Else
                    GFX.DrawString("S", New Font("Arial", 72, FontStyle.Regular), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                    GFX.DrawString("Z", New Font("Arial", 72, FontStyle.Regular), Brushes.Blue, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                End If
                ' Each word's tail starts at its box's right edge, pos(i).Right, in a fixed 250 by
                ' 96 area, so the box letter and its tail stay joined wherever pos places the box;
                ' a box at X 100 that is 96 wide puts afe at X 196.
                GFX.DrawString("afe", New Font("Arial", 72, FontStyle.Regular), Brushes.Black, New RectangleF(pos(0).Right, pos(0).Y, 250, 96), alignLeft)
                GFX.DrawString("one", New Font("Arial", 72, FontStyle.Regular), Brushes.Black, New RectangleF(pos(1).Right, pos(1).Y, 250, 96), alignLeft)
                titleBrush.Dispose()

            Case game.AUDIOWORDS

                GFX.FillRectangle(Brushes.Red, Me.ClientRectangle)
                ' Environment.NewLine splits the title onto two lines within one DrawString call,
                ' both lines starting from X 240.
                GFX.DrawString("Audio" & Environment.NewLine & "Words", New Font("Arial", 48, FontStyle.Regular), Brushes.Black, 240, 152)

            Case game.THEELEMENTZ

                GFX.FillRectangle(Brushes.PeachPuff, Me.ClientRectangle)
                GFX.DrawString("The" & Environment.NewLine & "Element", New Font("Arial", 48, FontStyle.Regular), Brushes.Orange, 192, 104)
                ' Only the X of the z comes from pos(0); its Y is fixed at 176, so the letter can
                ' only move sideways.
                GFX.DrawString("z", New Font("Arial", 48, FontStyle.Regular), Brushes.Orange, pos(0).X, 176)

            Case game.MO3

                ' Same layout as the MO1 and MO2 branches: a horizontal coral-to-tomato gradient,
                ' MO centred in pos(0), and the digit in pos(1) from progress 15.
                Dim titleBrush As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, Color.LightCoral, Color.Tomato, Drawing2D.LinearGradientMode.Horizontal)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                GFX.DrawString("MO", New Font("Arial", 100, FontStyle.Regular), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                If progress >= 15 Then GFX.DrawString("3", New Font("Arial", 72, FontStyle.Regular), Brushes.White, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                titleBrush.Dispose()

            Case game.ZPOINTER

                GFX.FillRectangle(Brushes.Thistle, Me.ClientRectangle)
                ' Both words sit at fixed points, leaving the band between them for the z letters.
                GFX.DrawString("Avoid", New Font("Arial", 72, FontStyle.Regular), Brushes.Black, 224, 8)
                GFX.DrawString("pointer", New Font("Arial", 72, FontStyle.Regular), Brushes.Black, 208, 228)
                ' Up to progress 15 two z letters are drawn at the corners of pos(0) and pos(1);
                ' from 16 they give way to a single z at (350, 114), between Avoid and pointer.
                If progress > 15 Then
                    GFX.DrawString("z", New Font("Arial", 96, FontStyle.Regular), Brushes.Green, 350, 114)
                Else
                    GFX.DrawString("z", New Font("Arial", 96, FontStyle.Regular), Brushes.Green, pos(0).X, pos(0).Y)
                    GFX.DrawString("z", New Font("Arial", 96, FontStyle.Regular), Brushes.Green, pos(1).X, pos(1).Y)
                End If
                ' The note is drawn in every state of this branch; the FALLINGBLOX branch draws
                ' the same note at the same place.
                GFX.DrawString("Note:  Make sure mouse pointer is in the window before starting!", New Font("Microsoft Sans Serif", 12, FontStyle.Bold), Brushes.Red, 206, 464)

            Case game.BLOBCHUNK

                GFX.FillRectangle(Brushes.Pink, Me.ClientRectangle)
                ' The five parts arrive five steps apart, at progress 2, 7, 12, 17 and 22, each
                ' lower on the screen than the last, so by 22 the whole line reads from top to
                ' bottom.
                If progress >= 2 Then GFX.DrawString("Blob", New Font("Arial", 48, FontStyle.Regular), Brushes.DarkBlue, 288, 16)
                If progress >= 7 Then GFX.DrawString("+", New Font("Arial", 96, FontStyle.Bold), Brushes.DarkOrange, 344, 64)
                If progress >= 12 Then GFX.DrawString("Chunk", New Font("Arial", 48, FontStyle.Regular), Brushes.Brown, 280, 200)
                If progress >= 17 Then GFX.DrawString("=", New Font("Arial", 96, FontStyle.Bold), Brushes.Black, 352, 248)
                If progress >= 22 Then GFX.DrawString("Gumb", New Font("Arial", 48, FontStyle.Regular), Brushes.Red, 300, 376)

            Case game.SLIME

                ' A single word centred in pos(0) on a green fill; progress plays no part in this
                ' branch.
                GFX.FillRectangle(Brushes.Green, Me.ClientRectangle)
                GFX.DrawString("Slime", New Font("Arial", 84, FontStyle.Regular), Brushes.GreenYellow, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)

            Case game.SQUAREZIA

                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DarkVertical, Color.LightGray, Color.MediumSpringGreen)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                ' progress Mod 4 < 2 is true for two steps and false for the next two: 0 and 1
                ' draw, 2 and 3 do not, 4 and 5 draw again. The square corners come from randGen
                ' on every call, so the squares land in new places each time they show.
                If progress Mod 4 < 2 Then
                    For i As Integer = 1 To 8
                        GFX.DrawRectangle(Pens.Blue, New Rectangle(randGen(0, 700), randGen(0, 500), 96, 96))
                    Next i
                End If
                ' The title is drawn after the squares, so they never cover it.
                GFX.DrawString("Squarezia", New Font("Arial", 72, FontStyle.Regular), Brushes.Black, 56, 152)
                titleHatch.Dispose()

            Case game.COLD2

                GFX.FillRectangle(Brushes.PaleTurquoise, Me.ClientRectangle)
                GFX.DrawString("2", New Font("Arial", 96, FontStyle.Regular), Brushes.DeepSkyBlue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawString("cold", New Font("Arial", 96, FontStyle.Regular), Brushes.DodgerBlue, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)

            Case game.SLOTS

                Dim titleBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                ' Five white, black-outlined boxes pos(0) to pos(4), one per reel, go down before
                ' any letters.
                For i As Integer = 0 To 4
                    GFX.FillRectangle(Brushes.White, pos(i))
                    GFX.DrawRectangle(Pens.Black, pos(i))
                Next i
                ' Until its own threshold each reel shows a character of correctString at an index
                ' from randGen(0, 4), then its fixed letter; the reels lock left to right at
                ' progress 4, 9, 14, 19 and 23. IIf is an ordinary function, so both arguments,
                ' Substring included, are evaluated on every call even after a reel locks;
                ' correctString must therefore be long enough for every index randGen(0, 4) can
                ' return.
                GFX.DrawString(IIf((progress < 4), correctString.Substring(randGen(0, 4), 1), "s"), New Font("Courier New", 72, FontStyle.Bold), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawString(IIf((progress < 9), correctString.Substring(randGen(0, 4), 1), "l"), New Font("Courier New", 72, FontStyle.Bold), Brushes.Blue, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                GFX.DrawString(IIf((progress < 14), correctString.Substring(randGen(0, 4), 1), "o"), New Font("Courier New", 72, FontStyle.Bold), Brushes.Violet, New RectangleF(pos(2).X, pos(2).Y, pos(2).Width, pos(2).Height), centered)
                GFX.DrawString(IIf((progress < 19), correctString.Substring(randGen(0, 4), 1), "t"), New Font("Courier New", 72, FontStyle.Bold), Brushes.Black, New RectangleF(pos(3).X, pos(3).Y, pos(3).Width, pos(3).Height), centered)
                GFX.DrawString(IIf((progress < 23), correctString.Substring(randGen(0, 4), 1), "s"), New Font("Courier New", 72, FontStyle.Bold), Brushes.Green, New RectangleF(pos(4).X, pos(4).Y, pos(4).Width, pos(4).Height), centered)
                titleBrush.Dispose()

            Case game.WHEREITSAT

                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.SmallConfetti, Color.PaleGreen, Color.Cornsilk)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                GFX.FillRectangle(Brushes.PaleGreen, pos(0))
                ' The font size is stuff(0), so the title grows or shrinks with that value; it
                ' must stay above zero, since Font rejects a size of zero or less.
                GFX.DrawString("Where it's at", New Font("Arial", stuff(0), FontStyle.Bold), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                For i As Integer = 1 To 5         'Draw interrogative boxes
                    GFX.DrawString("?", New Font("Arial", 96, FontStyle.Regular), Brushes.Green, New RectangleF(pos(i).X, pos(i).Y, pos(i).Width, pos(i).Height), centered)
                Next i
                titleHatch.Dispose()

            Case game.BRAINMASHER

                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DashedVertical, Color.Black, Color.Yellow)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                GFX.DrawString("Brain" & Environment.NewLine & "Masher", New Font("Arial", 72, FontStyle.Regular), Brushes.Black, 176, 176)
                titleHatch.Dispose()

            Case game.BURN3ZINES

                GFX.FillRectangle(Brushes.NavajoWhite, Me.ClientRectangle)
                ' Same three-word reveal as the WEIGH2GO branch, with thresholds 2, 10 and 18; the
                ' positions match MASH2EGGS except that Zines starts at X 252.
                If progress >= 2 Then GFX.DrawString("Burn", New Font("Arial", 72, FontStyle.Regular), Brushes.Black, 272, 72)
                If progress >= 10 Then GFX.DrawString("3", New Font("Arial", 72, FontStyle.Bold), Brushes.DarkOrange, 344, 216)
                If progress >= 18 Then GFX.DrawString("Zines", New Font("Arial", 72, FontStyle.Regular), Brushes.Magenta, 252, 360)

            Case game.BROKENVISAGE

                Dim titleBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                ' From progress 8 each word gains three spaces in its middle; the rectangle and
                ' format stay the same, so the two halves spread apart in place.
                GFX.DrawString(IIf((progress < 8), "Broken", "Bro   ken"), New Font("Microsoft Sans Serif", 48, FontStyle.Regular), Brushes.ForestGreen, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawString(IIf((progress < 8), "Visage", "Vis   age"), New Font("Microsoft Sans Serif", 48, FontStyle.Regular), Brushes.Blue, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                titleBrush.Dispose()

            Case game.SCISSORS61

                GFX.FillRectangle(Brushes.Yellow, Me.ClientRectangle)
                ' drawObj(13, ...) is drawn once into each of pos(0) to pos(4) before any text, so
                ' the words paint over those objects.
                For i As Integer = 0 To 4
                    drawObj(13, pos(i))
                Next i
                GFX.DrawString("Scissors", New Font("Arial", 96, FontStyle.Regular), Brushes.Brown, 102, 72)
                ' 61 appears only from progress 8, in a 200-point font below Scissors.
                If progress > 7 Then GFX.DrawString("61", New Font("Arial", 200, FontStyle.Regular), Brushes.ForestGreen, 184, 200)

            Case game.MEMORYZONE

                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                ' Four bands: below 6 shows the opening line, 6 to 12 an M in pos(0), 13 to 19 a Z
                ' in pos(1), and from 20 the two-word title. The bands do not overlap, so no more
                ' than one of them draws for any given progress.
                If progress < 6 Then GFX.DrawString("I'm Going", New Font("Arial", 36, FontStyle.Regular), Brushes.Black, 184, 112)
                If progress >= 6 AndAlso progress <= 12 Then GFX.DrawString("M", New Font("Arial", 96, FontStyle.Regular), Brushes.Red, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                If progress >= 13 AndAlso progress <= 19 Then GFX.DrawString("Z", New Font("Arial", 96, FontStyle.Regular), Brushes.Red, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                If progress > 19 Then GFX.DrawString("Mnemory", New Font("Arial", 48, FontStyle.Regular), Brushes.Red, 224, 152)
                If progress > 19 Then GFX.DrawString("Zone", New Font("Arial", 48, FontStyle.Regular), Brushes.DarkRed, 304, 240)

            Case game.FINALFORTUNE

                GFX.FillRectangle(Brushes.MistyRose, Me.ClientRectangle)
                Dim titlePen As New Pen(Color.Red, 8)
                ' The 8-pixel red ring sits on pos(0) up to progress 4, then on pos(1) from 5 to
                ' 10; the two-line title appears once progress passes 11.
                If progress <= 4 Then GFX.DrawEllipse(titlePen, pos(0))
                If progress >= 5 AndAlso progress <= 10 Then GFX.DrawEllipse(titlePen, pos(1))
                If progress > 11 Then GFX.DrawString("Final" & Environment.NewLine & "Fortune", New Font("Arial", 48, FontStyle.Regular), Brushes.Red, 200, 136)
                titlePen.Dispose()

            Case game.NUKELELE

                ' The hatch does not paint the background; it becomes the fill of the NUKE text
                ' below, so those letters carry the Sphere pattern.
                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Sphere, Color.DarkOrange, Color.Gold)
                GFX.FillRectangle(Brushes.NavajoWhite, Me.ClientRectangle)
                GFX.DrawString("The", New Font("Arial", 48, FontStyle.Regular), Brushes.Black, 168, 80)
                ' ukelele is laid out in pos(0) with the alignRight format and changes to lele at
                ' progress 20; as with the other IIf calls, both strings are built every call and
                ' only the chosen one is drawn.
                GFX.DrawString(IIf((progress < 20), "ukelele", "lele"), New Font("Arial", 72, FontStyle.Regular), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), alignRight)
                ' NUKE uses titleHatch as its brush and appears from progress 5.
                If progress >= 5 Then GFX.DrawString("NUKE", New Font("Arial", 96, FontStyle.Regular), titleHatch, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                titleHatch.Dispose()

            Case game.THEPEN15CLUB

                Dim titleBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                GFX.DrawString("The Pen", New Font("Microsoft Sans Serif", 48, FontStyle.Regular), Brushes.DarkBlue, 232, 56)
                ' drawObj(78, ...) adds one object at pos(0) after progress 7 and five more at
                ' pos(1) to pos(5) after 14, so from 15 six are shown between The Pen and Club.
                If progress > 7 Then drawObj(78, pos(0))
                If progress > 14 Then
                    For i As Integer = 1 To 5
                        drawObj(78, pos(i))
                    Next
                End If
                GFX.DrawString("Club", New Font("Microsoft Sans Serif", 48, FontStyle.Regular), Brushes.Black, 264, 392)
                titleBrush.Dispose()

            Case game.ZWORDS

                GFX.FillRectangle(Brushes.Green, Me.ClientRectangle)
                GFX.DrawString("Z", New Font("Arial", 200, FontStyle.Regular), Brushes.Wheat, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), alignLeft)
                GFX.DrawString("words", New Font("Arial", 72, FontStyle.Regular), Brushes.White, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), alignLeft)

            Case game.MI1

                GFX.FillRectangle(Brushes.Gainsboro, Me.ClientRectangle)
                GFX.FillEllipse(Brushes.Goldenrod, pos(0))
                If progress >= 1 Then GFX.DrawString("M     ", New Font("Courier New", 72, FontStyle.Regular), Brushes.DarkViolet, New RectangleF(pos(0).X + 50, pos(0).Y, pos(0).Width, pos(0).Height), alignLeft)
                If progress >= 3 Then GFX.DrawString("  I   ", New Font("Courier New", 72, FontStyle.Regular), Brushes.DarkViolet, New RectangleF(pos(0).X + 50, pos(0).Y, pos(0).Width, pos(0).Height), alignLeft)
                If progress >= 5 Then GFX.DrawString("    1 ", New Font("Courier New", 72, FontStyle.Regular), Brushes.DarkViolet, New RectangleF(pos(0).X + 50, pos(0).Y, pos(0).Width, pos(0).Height), alignLeft)
                If progress >= 8 Then GFX.DrawString("-or-", New Font("Arial", 72, FontStyle.Regular), Brushes.Gray, 300, 220)
                If progress >= 11 Then GFX.DrawString("  M   ", New Font("Courier New", 72, FontStyle.Regular), Brushes.Red, New RectangleF(pos(0).X, pos(0).Y + 250, pos(0).Width, pos(0).Height), alignLeft)
                If progress >= 13 Then GFX.DrawString("    I ", New Font("Courier New", 72, FontStyle.Regular), Brushes.Red, New RectangleF(pos(0).X, pos(0).Y + 250, pos(0).Width, pos(0).Height), alignLeft)
                If progress >= 15 Then GFX.DrawString("      6", New Font("Courier New", 72, FontStyle.Regular), Brushes.Red, New RectangleF(pos(0).X, pos(0).Y + 250, pos(0).Width, pos(0).Height), alignLeft)
                ' Same blink as the SQUAREZIA branch: on two steps of every four, eight question
                ' marks are drawn at fresh random points from randGen.
                If progress Mod 4 < 2 Then
                    For i As Integer = 1 To 8
                        GFX.DrawString("?", New Font("Courier New", 96, FontStyle.Regular), Brushes.Blue, randGen(0, 700), randGen(0, 500))
                    Next i
                End If

            Case game.VECTOR

                Dim titleHatch As Brush = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Horizontal, Color.Gray, Color.White)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                GFX.DrawString("Vector", New Font("Arial", 72, FontStyle.Regular), Brushes.ForestGreen, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                titleHatch.Dispose()

            Case game.THEMINEZ

                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Cross, Color.Red, Color.MistyRose)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                ' drawObj(77, ...) goes into each of pos(0) to pos(2); the title drawn over them
                ' appears from progress 10.
                For i As Integer = 0 To 2
                    drawObj(77, pos(i))
                Next i
                If progress >= 10 Then GFX.DrawString("The Minez", New Font("Arial", 72, FontStyle.Regular), Brushes.Brown, 140, 240)
                titleHatch.Dispose()

            Case game.RPS7

                GFX.FillRectangle(Brushes.LightCoral, Me.ClientRectangle)
                ' Bands of two or three steps walk through three pairs in pos(0), pos(1) and
                ' pos(2): first a miscBmp region, then a letter. Progress of 15 or more, or below
                ' 0, falls to Case Else, which draws all six items at once plus a large 7.
                Select Case progress
                    Case 0, 1
                        ' DrawImage copies the given source rectangle of miscBmp into pos(0),
                        ' scaling it to that rectangle's size; GraphicsUnit.Pixel makes the source
                        ' coordinates pixels.
                        GFX.DrawImage(miscBmp, pos(0), New Rectangle(266, 487, 77, 77), GraphicsUnit.Pixel)
                    Case 2, 3, 4
                        GFX.DrawString("R", New Font("Courier New", 100, FontStyle.Bold), Brushes.SaddleBrown, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                    Case 5, 6
                        GFX.DrawImage(miscBmp, pos(1), New Rectangle(124, 491, 71, 93), GraphicsUnit.Pixel)
                    Case 7, 8, 9
                        GFX.DrawString("P", New Font("Courier New", 100, FontStyle.Bold), Brushes.Purple, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                    Case 10, 11
                        GFX.DrawImage(miscBmp, pos(2), New Rectangle(196, 491, 69, 89), GraphicsUnit.Pixel)
                    Case 12, 13, 14
                        GFX.DrawString("S", New Font("Courier New", 100, FontStyle.Bold), Brushes.Green, New RectangleF(pos(2).X, pos(2).Y, pos(2).Width, pos(2).Height), centered)
                    Case Else
                        ' The same three source rectangles as the earlier cases, each with its
                        ' letter drawn over it, so the final frame combines every earlier one.
                        GFX.DrawImage(miscBmp, pos(0), New Rectangle(266, 487, 77, 77), GraphicsUnit.Pixel)
                        GFX.DrawString("R", New Font("Courier New", 100, FontStyle.Bold), Brushes.SaddleBrown, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                        GFX.DrawImage(miscBmp, pos(1), New Rectangle(124, 491, 71, 93), GraphicsUnit.Pixel)
                        GFX.DrawString("P", New Font("Courier New", 100, FontStyle.Bold), Brushes.Purple, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                        GFX.DrawImage(miscBmp, pos(2), New Rectangle(196, 491, 69, 89), GraphicsUnit.Pixel)
                        GFX.DrawString("S", New Font("Courier New", 100, FontStyle.Bold), Brushes.Green, New RectangleF(pos(2).X, pos(2).Y, pos(2).Width, pos(2).Height), centered)
                        GFX.DrawString("7", New Font("Arial", 270, FontStyle.Regular), Brushes.Black, 260, 178)
                End Select

            Case game.MO2

                Dim titleBrush As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, Color.LightCoral, Color.Tomato, Drawing2D.LinearGradientMode.Horizontal)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                GFX.DrawString("MO", New Font("Arial", 100, FontStyle.Regular), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                If progress >= 15 Then GFX.DrawString("2", New Font("Arial", 72, FontStyle.Regular), Brushes.White, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                titleBrush.Dispose()

            Case game.SOUPEY

                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.LightHorizontal, Color.PaleGreen, Color.GreenYellow)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                ' Below progress 10 three copies in light, mid and dark green stack at Y 80, 176
                ' and 272; from 10 only the middle one remains, in the place it already held.
                If progress < 10 Then
                    GFX.DrawString("Soupey!", New Font("Arial", 72, FontStyle.Regular), Brushes.LightGreen, 32, 80)
                    GFX.DrawString("Soupey!", New Font("Arial", 72, FontStyle.Regular), Brushes.Green, 32, 176)
                    GFX.DrawString("Soupey!", New Font("Arial", 72, FontStyle.Regular), Brushes.DarkGreen, 32, 272)
                Else
                    GFX.DrawString("Soupey!", New Font("Arial", 72, FontStyle.Regular), Brushes.Green, 32, 176)
                End If
                titleHatch.Dispose()

            Case game.MASH2EGGS

                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                ' The Percent50 hatch alternates someColor1 with white over a white base, so the
                ' background is a half-tone of someColor1.
                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent50, someColor1, Color.White)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                titleHatch.Dispose()
                If progress >= 3 Then GFX.DrawString("Mash", New Font("Arial", 72, FontStyle.Regular), Brushes.Black, 272, 72)
                If progress >= 13 Then GFX.DrawString("2", New Font("Arial", 72, FontStyle.Bold), Brushes.DarkOrange, 344, 216)
                If progress >= 23 Then GFX.DrawString("Eggs", New Font("Arial", 72, FontStyle.Regular), Brushes.Blue, 272, 360)

            Case game.FALLINGBLOX

                GFX.FillRectangle(Brushes.Cyan, Me.ClientRectangle)
                For i As Integer = 0 To 2
                    Dim boxBrush As New SolidBrush(someColorArray(0))
                    GFX.FillRectangle(boxBrush, pos(0))
                    GFX.FillRectangle(boxBrush, pos(1))
                    GFX.FillRectangle(boxBrush, pos(2))
                    boxBrush.Dispose()
                Next i
                ' Falling and Blox appear only after progress 15, over the boxes drawn above.
                If progress > 15 Then
                    GFX.DrawString("Falling", New Font("Arial", 72, FontStyle.Regular), Brushes.DarkOrange, 240, 168)
                    GFX.DrawString("Blox", New Font("Arial", 72, FontStyle.Regular), Brushes.DarkOrange, 304, 280)
                End If
                GFX.DrawString("Note:  Make sure mouse pointer is in the window before starting!", New Font("Microsoft Sans Serif", 12, FontStyle.Bold), Brushes.Red, 206, 464)

            Case game.PRESSZBUTTON

                GFX.FillRectangle(Brushes.DarkCyan, Me.ClientRectangle)
                GFX.DrawString("Press", New Font("Arial", 72, FontStyle.Regular), Brushes.Lime, 224, 8)
                GFX.DrawString("button", New Font("Arial", 72, FontStyle.Regular), Brushes.Lime, 208, 228)
                ' Same layout as the ZPOINTER branch: two z letters at pos(0) and pos(1) up to
                ' progress 15, then one fixed z at (350, 114).
                If progress > 15 Then
                    GFX.DrawString("z", New Font("Arial", 96, FontStyle.Regular), Brushes.DarkBlue, 350, 114)
                Else
                    GFX.DrawString("z", New Font("Arial", 96, FontStyle.Regular), Brushes.DarkBlue, pos(0).X, pos(0).Y)
                    GFX.DrawString("z", New Font("Arial", 96, FontStyle.Regular), Brushes.DarkBlue, pos(1).X, pos(1).Y)
                End If

            Case game.MATCH22

                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.LargeCheckerBoard, Color.Lavender, Color.Yellow)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                GFX.DrawString("Match", New Font("Arial", 96, FontStyle.Regular), Brushes.Black, 192, 72)
                ' 22 appears after progress 7, at the same place and size as 61 in the SCISSORS61
                ' branch.
                If progress > 7 Then GFX.DrawString("22", New Font("Arial", 200, FontStyle.Regular), Brushes.ForestGreen, 184, 200)
                titleHatch.Dispose()

            Case game.Q3

                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DottedGrid, Color.SkyBlue, Color.LightGray)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                ' Three bands: up to 10, Q3 sits at pos(0); 11 to 17 shows three Qs down the left
                ' edge; from 18 each Q becomes the first letter of a word on the same row, so the
                ' Qs stay put while the words fill out.
                If progress <= 10 Then GFX.DrawString("Q3", New Font("Arial", 72, FontStyle.Regular), Brushes.Blue, pos(0).X, pos(0).Y)
                If progress > 10 AndAlso progress <= 17 Then
                    GFX.DrawString("Q", New Font("Arial", 72, FontStyle.Regular), Brushes.Blue, 32, 80)
                    GFX.DrawString("Q", New Font("Arial", 72, FontStyle.Regular), Brushes.Black, 32, 176)
                    GFX.DrawString("Q", New Font("Arial", 72, FontStyle.Regular), Brushes.Black, 32, 272)
                End If
                If progress > 17 Then
                    GFX.DrawString("Quick", New Font("Arial", 72, FontStyle.Regular), Brushes.Blue, 32, 80)
                    GFX.DrawString("Qube", New Font("Arial", 72, FontStyle.Regular), Brushes.Blue, 32, 176)
                    GFX.DrawString("Quest", New Font("Arial", 72, FontStyle.Regular), Brushes.Blue, 32, 272)
                End If
                titleHatch.Dispose()

            Case game.P4

                GFX.FillRectangle(Brushes.Beige, Me.ClientRectangle)
                ' PPPP becomes P4 at progress 7, both drawn from the corner of pos(0).
                If progress < 7 Then
                    GFX.DrawString("PPPP", New Font("Arial", 96, FontStyle.Regular), Brushes.ForestGreen, pos(0).X, pos(0).Y)
                Else
                    GFX.DrawString("P4", New Font("Arial", 96, FontStyle.Regular), Brushes.ForestGreen, pos(0).X, pos(0).Y)
                End If

            Case game.RITECOLOR

                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                Dim drawBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(drawBrush, Me.ClientRectangle)
                drawBrush.Dispose()
                ' Fifty-one shapes, indexes 0 to 50, so someColorArray, stuff and pos must each
                ' hold at least 51 entries here. A stuff value of exactly 1 picks a rectangle; any
                ' other value, 0 included, picks an ellipse.
                For i As Integer = 0 To 50
                    Dim shapeBrush As New SolidBrush(someColorArray(i))
                    If stuff(i) = 1 Then
                        GFX.FillRectangle(shapeBrush, pos(i))
                    Else
                        GFX.FillEllipse(shapeBrush, pos(i))
                    End If
                    shapeBrush.Dispose()
                Next i
                ' The title builds in three steps, at progress 1, 4 and 9; the letters of Color
                ' are drawn one by one so each can take its own colour, with each X fixed per
                ' letter.
                If progress >= 1 Then GFX.DrawString("The", New Font("Arial", 24, FontStyle.Regular), Brushes.Black, 350, 150)
                If progress >= 4 Then GFX.DrawString("Rite", New Font("Arial", 36, FontStyle.Regular), Brushes.Black, 335, 210)
                If progress >= 9 Then
                    GFX.DrawString("C", New Font("Arial", 100, FontStyle.Regular), Brushes.Black, 215, 285)
                    GFX.DrawString("o", New Font("Arial", 100, FontStyle.Regular), Brushes.Green, 305, 285)
                    GFX.DrawString("l", New Font("Arial", 100, FontStyle.Regular), Brushes.Blue, 385, 285)
                    GFX.DrawString("o", New Font("Arial", 100, FontStyle.Regular), Brushes.Red, 415, 285)
                    GFX.DrawString("r", New Font("Arial", 100, FontStyle.Regular), Brushes.Black, 490, 285)
                End If

            Case game.INKEYS

                Dim drawBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                ' The origin moves to the centre of the client area and the axes turn by stuff(0)
                ' degrees, so drawing at (50, 0) puts the word 50 pixels out from the centre along
                ' the turned axis, and it swings around the centre as stuff(0) changes. At 90
                ' degrees, for example, it starts 50 pixels below the centre.
                GFX.TranslateTransform(ClientSize.Width / 2, ClientSize.Height / 2)
                GFX.RotateTransform(stuff(0))
                GFX.DrawString("Inkeys!", New Font("Arial", 48, FontStyle.Bold), drawBrush, 50, 0)
                ' The reset has to come before the branch ends; without it the prompt drawn after
                ' the Select, and any later drawing on GFX, would also be shifted and rotated.
                GFX.ResetTransform()
                drawBrush.Dispose()

            Case game.NUMBERCRAZE

                Dim titleBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                GFX.DrawString("Number", New Font("Arial", 36, FontStyle.Regular), Brushes.Black, 280, 72)
                GFX.DrawString("Craze", New Font("Arial", 36, FontStyle.Regular), Brushes.Black, 310, 432)
                GFX.FillRectangle(Brushes.White, New Rectangle(200, 130, 400, 300))
                GFX.DrawRectangle(Pens.Black, New Rectangle(200, 130, 400, 300))
                ' The number from stuff(0) is centred in the same fixed 400 by 300 box at (200,
                ' 130) that was just filled and outlined, so it always shows on white.
                GFX.DrawString(stuff(0).ToString, New Font("Arial", 150, FontStyle.Regular), Brushes.Black, New RectangleF(200, 130, 400, 300), centered)
                titleBrush.Dispose()

            Case game.UNSCRAMBLE

                Dim titleBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                ' scramble is called anew for each row on each draw; the rows appear at progress
                ' 0, 6 and 11, and the last one is the plain word in blue.
                GFX.DrawString(scramble("UNSCRAMBLE"), New Font("Arial", 64, FontStyle.Regular), Brushes.Gray, 10, 74)
                If progress > 5 Then GFX.DrawString(scramble("UNSCRAMBLE"), New Font("Arial", 64, FontStyle.Regular), Brushes.Black, 82, 194)
                If progress > 10 Then GFX.DrawString("UNSCRAMBLE", New Font("Arial", 64, FontStyle.Regular), Brushes.Blue, 138, 322)
                titleBrush.Dispose()

            Case game.ABCMANIA

                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent60, Color.Beige, Color.Brown)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                ' Up to progress 20 the three letters come from stuff(0) to stuff(2) through Chr,
                ' so those entries must be valid character codes; after 20 the fixed ABC takes
                ' their place at the same point, beside the constant -mania.
                If progress <= 20 Then GFX.DrawString(Chr(stuff(0)) & Chr(stuff(1)) & Chr(stuff(2)), New Font("Arial", 64, FontStyle.Regular), Brushes.Black, 160, 216)
                If progress > 20 Then GFX.DrawString("ABC", New Font("Arial", 64, FontStyle.Regular), Brushes.Green, 160, 216)
                GFX.DrawString("-mania", New Font("Arial", 64, FontStyle.Regular), Brushes.DodgerBlue, 350, 216)
                titleHatch.Dispose()

            Case game.PENCILGAME

                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                GFX.FillRectangle(Brushes.Blue, pos(0))
                GFX.DrawString("The", New Font("Arial", 20, FontStyle.Regular), Brushes.OrangeRed, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                GFX.DrawString("Pencil", New Font("Arial", 64, FontStyle.Regular), Brushes.Wheat, New RectangleF(pos(2).X, pos(2).Y, pos(2).Width, pos(2).Height), centered)
                GFX.DrawString("Game", New Font("Arial", 54, FontStyle.Regular), Brushes.Black, New RectangleF(pos(3).X, pos(3).Y, pos(3).Width, pos(3).Height), centered)
                ' To turn a drawObj image about its own centre: move the origin to the centre of
                ' pos(4), rotate by stuff(0) degrees, then draw into a rectangle of the same size
                ' centred on the new origin. For a pos(4) 100 wide and 40 tall, that rectangle is
                ' (-50, -20, 100, 40).
                GFX.TranslateTransform(CSng((pos(4).X + (pos(4).Width / 2))), CSng((pos(4).Y + (pos(4).Height / 2))))
                GFX.RotateTransform(stuff(0))
                drawObj(0, New Rectangle(-(pos(4).Width / 2), -(pos(4).Height / 2), pos(4).Width, pos(4).Height))
                ' The reset comes before the second object because TranslateTransform adds to the
                ' current transform rather than replacing it; without it the second centre would
                ' be offset by the first.
                GFX.ResetTransform()
                GFX.TranslateTransform(CSng((pos(5).X + (pos(5).Width / 2))), CSng((pos(5).Y + (pos(5).Height / 2))))
                GFX.RotateTransform(stuff(1))
                drawObj(0, New Rectangle(-(pos(5).Width / 2), -(pos(5).Height / 2), pos(5).Width, pos(5).Height))
                ' The final reset leaves GFX untransformed for the prompt drawn after the Select.
                GFX.ResetTransform()

            Case game.QUICKQUIZ

                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Shingle, Color.Plum, Color.LightSteelBlue)
                Dim titlePen As New Pen(Color.Blue, 8)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                GFX.FillRectangle(Brushes.Plum, pos(0))
                ' As in the WHEREITSAT branch, the title font size is stuff(0) and must be above
                ' zero.
                GFX.DrawString("Quick" & Environment.NewLine & "Quiz", New Font("Arial", stuff(0), FontStyle.Bold), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawString("?", New Font("Arial", 96, FontStyle.Regular), Brushes.Purple, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                GFX.DrawString("?", New Font("Arial", 96, FontStyle.Regular), Brushes.Green, New RectangleF(pos(2).X, pos(2).Y, pos(2).Width, pos(2).Height), centered)
                ' Two 8-pixel blue lines run from Y 0 to 600, one 15 pixels right of pos(1)'s
                ' right edge and one 15 pixels left of pos(2)'s left edge.
                GFX.DrawLine(titlePen, pos(1).Right + 15, 0, pos(1).Right + 15, 600)
                GFX.DrawLine(titlePen, pos(2).Left - 15, 0, pos(2).Left - 15, 600)
                titleHatch.Dispose()
                titlePen.Dispose()

            Case game.IN2IT

                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                Dim titleBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                titleBrush.Dispose()
                ' The three words appear at progress 1, 5 and 10, each lower and further right
                ' than the one before.
                If progress >= 1 Then GFX.DrawString("In", New Font("Arial", 72, FontStyle.Regular), Brushes.Black, 184, 96)
                If progress >= 5 Then GFX.DrawString("2", New Font("Arial", 72, FontStyle.Regular), Brushes.OrangeRed, 288, 224)
                If progress >= 10 Then GFX.DrawString("it", New Font("Arial", 72, FontStyle.Regular), Brushes.ForestGreen, 376, 336)

            Case game.SIDE2SIDE

                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                ' The Percent30 hatch puts someColor1 on a smaller share of the pattern than the
                ' Percent50 used in the MASH2EGGS branch, over the same white base; the word
                ' layout below matches that branch too.
                Dim titleBrush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent30, someColor1, Color.White)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                titleBrush.Dispose()
                If progress >= 3 Then GFX.DrawString("Side", New Font("Arial", 72, FontStyle.Regular), Brushes.Green, 272, 72)
                If progress >= 13 Then GFX.DrawString("2", New Font("Arial", 72, FontStyle.Bold), Brushes.DarkOrange, 344, 216)
                If progress >= 23 Then GFX.DrawString("Side", New Font("Arial", 72, FontStyle.Regular), Brushes.Green, 272, 360)

            Case game.THE316GAME

                ' A new opaque colour is made on every call, each channel from its own randGen(0,
                ' 255) call, so the number can change colour on each redraw.
                Dim randomBrush As New SolidBrush(Color.FromArgb(255, randGen(0, 255), randGen(0, 255), randGen(0, 255)))
                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalBrick, Color.Wheat, Color.SkyBlue)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                GFX.DrawString("The", New Font("Arial", 48, FontStyle.Regular), Brushes.LightSeaGreen, 304, 96)
                GFX.DrawString("Game", New Font("Arial", 48, FontStyle.Regular), Brushes.Black, 300, 376)
                GFX.DrawRectangle(Pens.Black, New Rectangle(172, 160, 448, 216))
                ' PadLeft(3, "0"c) keeps at least three digits: 7 becomes 007 and 42 becomes 042,
                ' while 316 or any longer number is left as it is.
                GFX.DrawString(stuff(0).ToString.PadLeft(3, "0"c), New Font("Arial", 150, FontStyle.Regular), randomBrush, New RectangleF(172, 160, 448, 216), centered)
                titleHatch.Dispose()
                randomBrush.Dispose()

            Case game.ITSGOING2BREAK

                Dim titleBrush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ZigZag, someColor1, Color.Wheat)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                ' Four words at progress 5, 10, 15 and 20, each further right and lower than the
                ' last.
                If progress >= 5 Then GFX.DrawString("It's", New Font("Arial", 36, FontStyle.Regular), Brushes.Violet, 88, 64)
                If progress >= 10 Then GFX.DrawString("Going", New Font("Arial", 48, FontStyle.Regular), Brushes.Black, 208, 136)
                If progress >= 15 Then GFX.DrawString("2", New Font("Arial", 72, FontStyle.Regular), Brushes.Green, 384, 224)
                If progress >= 20 Then GFX.DrawString("Break!", New Font("Arial", 56, FontStyle.Regular), Brushes.Black, 512, 344)
                titleBrush.Dispose()

            Case game.DICEGAME
                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent80, Color.Black, Color.White)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                ' Each of the three images is a 48 by 48 cell in a row of miscBmp at Y 371
                ' starting at X 228; a stuff value v picks the cell at 228 + (v - 1) * 48, so 1
                ' gives X 228 and 3 gives X 324.
                GFX.DrawImage(miscBmp, pos(2), New Rectangle(228 + ((stuff(0) - 1) * 48), 371, 48, 48), GraphicsUnit.Pixel)
                GFX.DrawImage(miscBmp, pos(3), New Rectangle(228 + ((stuff(1) - 1) * 48), 371, 48, 48), GraphicsUnit.Pixel)
                GFX.DrawImage(miscBmp, pos(4), New Rectangle(228 + ((stuff(2) - 1) * 48), 371, 48, 48), GraphicsUnit.Pixel)
                GFX.DrawString("Dice", New Font("Arial", 72, FontStyle.Regular), Brushes.MediumSeaGreen, pos(0).X, pos(0).Y)
                GFX.DrawString("Game", New Font("Arial", 72, FontStyle.Regular), Brushes.MediumSeaGreen, pos(1).X, pos(1).Y)
                titleHatch.Dispose()

            Case game.XL2

                Dim titleBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                ' 2, X and L are drawn separately at Y 104 with X fixed per character, so each can
                ' take its own colour.
                GFX.DrawString("2", New Font("Arial", 200, FontStyle.Regular), Brushes.DarkBlue, 128, 104)
                GFX.DrawString("X", New Font("Arial", 200, FontStyle.Regular), Brushes.DarkGreen, 292, 104)
                GFX.DrawString("L", New Font("Arial", 200, FontStyle.Regular), Brushes.Pink, 472, 104)
                titleBrush.Dispose()

            Case game.EIEIO

                GFX.FillRectangle(Brushes.PaleTurquoise, Me.ClientRectangle)
                GFX.DrawString("East", New Font("Arial", 24, FontStyle.Regular), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawString("Isn't", New Font("Arial", 24, FontStyle.Regular), Brushes.Black, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                GFX.DrawString("Even", New Font("Arial", 24, FontStyle.Regular), Brushes.Black, New RectangleF(pos(2).X, pos(2).Y, pos(2).Width, pos(2).Height), centered)
                GFX.DrawString("It's", New Font("Arial", 24, FontStyle.Regular), Brushes.Black, New RectangleF(pos(3).X, pos(3).Y, pos(3).Width, pos(3).Height), centered)
                GFX.DrawString("Odd", New Font("Arial", 24, FontStyle.Regular), Brushes.Black, New RectangleF(pos(4).X, pos(4).Y, pos(4).Width, pos(4).Height), centered)
                ' Each letter comes with its own drawObj(10, ...) drawn first in pos(5) to pos(9),
                ' the letter on top; they appear after progress 2, 7, 12, 17 and 22.
                If progress > 2 Then
                    drawObj(10, pos(5))
                    ' The font size is the box height less 20, so the letter scales with its box:
                    ' a 90-pixel-tall box gives a size of 70. Box heights must stay above 20,
                    ' since Font rejects sizes of zero or less.
                    GFX.DrawString("E", New Font("Arial", pos(5).Height - 20, FontStyle.Regular), Brushes.ForestGreen, New RectangleF(pos(5).X, pos(5).Y, pos(5).Width, pos(5).Height), centered)
                End If
                If progress > 7 Then
                    drawObj(10, pos(6))
                    GFX.DrawString("I", New Font("Arial", pos(6).Height - 20, FontStyle.Regular), Brushes.Maroon, New RectangleF(pos(6).X, pos(6).Y, pos(6).Width, pos(6).Height), centered)
                End If
                If progress > 12 Then
                    drawObj(10, pos(7))
                    GFX.DrawString("E", New Font("Arial", pos(7).Height - 20, FontStyle.Regular), Brushes.ForestGreen, New RectangleF(pos(7).X, pos(7).Y, pos(7).Width, pos(7).Height), centered)
                End If
                If progress > 17 Then
                    drawObj(10, pos(8))
                    GFX.DrawString("I", New Font("Arial", pos(8).Height - 20, FontStyle.Regular), Brushes.Maroon, New RectangleF(pos(8).X, pos(8).Y, pos(8).Width, pos(8).Height), centered)
                End If
                If progress > 22 Then
                    drawObj(10, pos(9))
                    GFX.DrawString("O", New Font("Arial", pos(9).Height - 20, FontStyle.Regular), Brushes.Black, New RectangleF(pos(9).X, pos(9).Y, pos(9).Width, pos(9).Height), centered)
                End If

            Case game.ZPICTURE

                Dim drawBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(drawBrush, Me.ClientRectangle)
                ' The line moves through three fixed places for progress 0 to 5, 6 to 10 and 11 to
                ' 15, and settles at a fourth above 15; negative progress draws none of them,
                ' leaving only the outlined box.
                If progress >= 0 AndAlso progress <= 5 Then GFX.DrawString("You Don't Know", New Font("Arial", 32, FontStyle.Regular), Brushes.Black, 144, 96)
                If progress >= 6 AndAlso progress <= 10 Then GFX.DrawString("You Don't Know", New Font("Arial", 32, FontStyle.Regular), Brushes.Black, 400, 192)
                If progress >= 11 AndAlso progress <= 15 Then GFX.DrawString("You Don't Know", New Font("Arial", 32, FontStyle.Regular), Brushes.Black, 240, 304)
                GFX.DrawRectangle(Pens.Black, New Rectangle(200, 130, 400, 300))
                If progress > 15 Then
                    GFX.DrawString("You Don't Know", New Font("Arial", 32, FontStyle.Regular), Brushes.Black, 144, 56)
                    ' The two black rectangles overlap between X 320 and 448 and Y 224 and 304;
                    ' the Z and Picture drawn after them sit on top.
                    GFX.FillRectangle(Brushes.Black, New Rectangle(320, 80, 352, 224))
                    GFX.FillRectangle(Brushes.Black, New Rectangle(96, 224, 352, 224))
                    GFX.DrawString("Z", New Font("Arial", 64, FontStyle.Bold), Brushes.DarkOrange, 248, 160)
                    GFX.DrawString("Picture", New Font("Arial", 48, FontStyle.Regular), Brushes.DarkOrange, 216, 368)
                End If
                drawBrush.Dispose()

            Case game.LETTER1

                GFX.FillRectangle(Brushes.LightCyan, Me.ClientRectangle)
                GFX.FillRectangle(Brushes.White, 136, 96, 520, 112)
                Dim fillString As String = ""
                ' Builds the shown word one position at a time: yourString's character where
                ' stuff(i) > 0, a space otherwise. With yourString ABC and stuff 1, 0, 2 the
                ' result is A C. stuff must hold at least yourString.Length entries, and the
                ' monospaced Courier New below keeps hidden letters from shifting the visible
                ' ones.
                For i As Integer = 0 To yourString.Length - 1
                    If stuff(i) > 0 Then
                        fillString &= yourString.Substring(i, 1)
                    Else
                        fillString &= " "
                    End If
                Next i
                GFX.DrawString(fillString, New Font("Courier New", 72, FontStyle.Bold), Brushes.Blue, 136, 96)
                ' @ and Time follow once progress passes 15 and 20.
                If progress > 15 Then GFX.DrawString("@", New Font("Arial", 72, FontStyle.Bold), Brushes.SandyBrown, 332, 224)
                If progress > 20 Then GFX.DrawString("Time", New Font("Arial", 72, FontStyle.Regular), Brushes.MediumSeaGreen, 264, 352)

            Case game.SIMONSEZ

                GFX.FillRectangle(Brushes.Magenta, Me.ClientRectangle)
                ' A miscBmp region fills pos(0) from the start; the two-line title joins it after
                ' progress 10.
                GFX.DrawImage(miscBmp, pos(0), New Rectangle(42, 491, 81, 85), GraphicsUnit.Pixel)
                If progress > 10 Then GFX.DrawString("Simon" & Environment.NewLine & "Sez", New Font("Arial", 64, FontStyle.Regular), Brushes.Blue, 296, 158)

            Case game.RPS

                GFX.FillRectangle(Brushes.SkyBlue, Me.ClientRectangle)
                ' Same sequence as the RPS7 branch with five-step bands: 0 to 5, then 6 to 10, 11
                ' to 15, 16 to 20, 21 to 25 and 26 to 30. From 31, or below 0, Case Else shows all
                ' six items, without the 7 that RPS7 adds.
                Select Case progress
                    Case 0, 1, 2, 3, 4, 5
                        GFX.DrawImage(miscBmp, pos(0), New Rectangle(266, 487, 77, 77), GraphicsUnit.Pixel)
                    Case 6, 7, 8, 9, 10
                        GFX.DrawString("R", New Font("Courier New", 100, FontStyle.Bold), Brushes.SaddleBrown, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                    Case 11, 12, 13, 14, 15
                        GFX.DrawImage(miscBmp, pos(1), New Rectangle(124, 491, 71, 93), GraphicsUnit.Pixel)
                    Case 16, 17, 18, 19, 20
                        GFX.DrawString("P", New Font("Courier New", 100, FontStyle.Bold), Brushes.Purple, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                    Case 21, 22, 23, 24, 25
                        GFX.DrawImage(miscBmp, pos(2), New Rectangle(196, 491, 69, 89), GraphicsUnit.Pixel)
                    Case 26, 27, 28, 29, 30
                        GFX.DrawString("S", New Font("Courier New", 100, FontStyle.Bold), Brushes.Green, New RectangleF(pos(2).X, pos(2).Y, pos(2).Width, pos(2).Height), centered)
                    Case Else
                        GFX.DrawImage(miscBmp, pos(0), New Rectangle(266, 487, 77, 77), GraphicsUnit.Pixel)
                        GFX.DrawString("R", New Font("Courier New", 100, FontStyle.Bold), Brushes.SaddleBrown, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                        GFX.DrawImage(miscBmp, pos(1), New Rectangle(124, 491, 71, 93), GraphicsUnit.Pixel)
                        GFX.DrawString("P", New Font("Courier New", 100, FontStyle.Bold), Brushes.Purple, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                        GFX.DrawImage(miscBmp, pos(2), New Rectangle(196, 491, 69, 89), GraphicsUnit.Pixel)
                        GFX.DrawString("S", New Font("Courier New", 100, FontStyle.Bold), Brushes.Green, New RectangleF(pos(2).X, pos(2).Y, pos(2).Width, pos(2).Height), centered)
                End Select

            Case game.OWNED

                GFX.FillRectangle(Brushes.White, Me.ClientRectangle)
                Dim titleBrush As New SolidBrush(someColor1)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                ' From progress 16 the word loses its O to three spaces, and a separate O is drawn
                ' at pos(2) in the same font, so that letter is placed by pos(2) rather than by
                ' the layout. The 3 at pos(1) shows from progress 6.
                GFX.DrawString(IIf((progress > 15), "   wned!", "Owned!"), New Font("Arial", 100, FontStyle.Regular), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                If progress >= 6 Then GFX.DrawString("3", New Font("Times New Roman", 120, FontStyle.Bold), Brushes.ForestGreen, pos(1).X, pos(1).Y)
                If progress > 15 Then GFX.DrawString("O", New Font("Arial", 100, FontStyle.Regular), Brushes.Blue, pos(2).X, pos(2).Y)
                titleBrush.Dispose()

            Case game.SWATMAN

                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Cross, Color.DodgerBlue, Color.LightBlue)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                GFX.DrawString("SWAT", New Font("Arial", 72, FontStyle.Regular), Brushes.Blue, pos(0).X, pos(0).Y)
                ' SWAT follows the corner of pos(0), while man appears from progress 10 at a fixed
                ' point.
                If progress >= 10 Then GFX.DrawString("man", New Font("Arial", 72, FontStyle.Regular), Brushes.Black, 360, 320)
                titleHatch.Dispose()

            Case game.MO1

                Dim titleBrush As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, Color.LightCoral, Color.Tomato, Drawing2D.LinearGradientMode.Horizontal)
                GFX.FillRectangle(titleBrush, Me.ClientRectangle)
                GFX.DrawString("MO", New Font("Arial", 100, FontStyle.Regular), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                If progress >= 15 Then GFX.DrawString("1", New Font("Arial", 72, FontStyle.Regular), Brushes.White, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
                titleBrush.Dispose()

            Case game.PICTOWORDS

                Dim titleHatch As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.OutlinedDiamond, Color.ForestGreen, Color.LightGreen)
                GFX.FillRectangle(titleHatch, Me.ClientRectangle)
                ' Each word gets its own translate and rotate with a reset between, because
                ' transforms on GFX accumulate; without the reset the second translate and the
                ' 45-degree turn would add to the first pair. Picto turns 315 degrees about a
                ' point a quarter across and halfway down.
                GFX.TranslateTransform(CSng(ClientSize.Width / 4), CSng(ClientSize.Height / 2))
                GFX.RotateTransform(315)
                GFX.DrawString("Picto", New Font("Arial", 72, FontStyle.Regular), Brushes.Blue, 0, 0)
                GFX.ResetTransform()
                GFX.TranslateTransform(CSng(ClientSize.Width / 2), CSng(ClientSize.Height / 2))
                GFX.RotateTransform(45)
                ' Words turns 45 degrees about the centre and is drawn at (-50, -250) in the
                ' turned coordinates, from progress 10; the reset after it runs whether or not it
                ' was drawn.
                If progress >= 10 Then GFX.DrawString("Words", New Font("Arial", 72, FontStyle.Regular), Brushes.Red, -50, -250)
                GFX.ResetTransform()
                titleHatch.Dispose()

            Case game.MZ2K5

                ' The pen colour is colorCycle at index cycleNum, so it follows whatever cycleNum
                ' holds at the moment of the call.
                Dim titlePen As New Pen(colorCycle(cycleNum), 16)
                Dim titleBoxPen As New Pen(Color.WhiteSmoke, 10)
                GFX.FillRectangle(Brushes.Black, Me.ClientRectangle)
                GFX.DrawImage(musixBmp, pos(0), New Rectangle(0, 0, 799, 148), GraphicsUnit.Pixel)
                titlePen.EndCap = LineCap.ArrowAnchor  'For the little HATs :o
                ' The arrow is drawn only once stuff(1) equals correctString.Length, the point at
                ' which the text below shows the whole string: a 22-pixel vertical line at X 736,
                ' from Y 328 to 350, ending in the arrow cap.
                If stuff(1) = correctString.Length Then GFX.DrawLine(titlePen, 736, 328, 736, 350)
                ' RoundRect is given the 10-pixel WhiteSmoke pen and the bounds of pos(1), the
                ' same rectangle the text below is drawn into.
                RoundRect(titleBoxPen, pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height, 3)
                GFX.DrawImage(miscBmp, pos(3), New Rectangle(806, 196, 107, 107), GraphicsUnit.Pixel)
                ' The prompt wording depends on pressSpace2Play; when it is set, the two choices
                ' drawn after the Select are the way forward.
                GFX.DrawString(IIf(pressSpace2Play, "[choose one to continue]", "[press space/click to continue]"), New Font("Arial", 14, FontStyle.Regular), Brushes.LightGray, New RectangleF(pos(2).X, pos(2).Y, pos(2).Width, pos(2).Height), centered)
                ' stuff(1) is the count of leading characters of correctString to show; the guard
                ' skips the draw at 0, and a value above correctString.Length would make Substring
                ' throw.
                If stuff(1) > 0 Then
                    GFX.DrawString(correctString.Substring(0, stuff(1)), New Font("Arial", 26, FontStyle.Regular), Brushes.White, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), alignLeft)
                End If
                ' While act is 1, stuff(0) values 4, 5 and 6 each pick a different 40 by 40 region
                ' of miscBmp for pos(4); any other value draws nothing there.
                If act = 1 Then
                    If stuff(0) = 4 Then GFX.DrawImage(miscBmp, pos(4), New Rectangle(806, 116, 40, 40), GraphicsUnit.Pixel)
                    If stuff(0) = 5 Then GFX.DrawImage(miscBmp, pos(4), New Rectangle(806, 156, 40, 40), GraphicsUnit.Pixel)
                    If stuff(0) = 6 Then GFX.DrawImage(miscBmp, pos(4), New Rectangle(846, 116, 40, 40), GraphicsUnit.Pixel)
                End If
                titlePen.Dispose()
                titleBoxPen.Dispose()

            Case Else
                ' A red fill and a fixed message, using neither progress nor pos.
                GFX.FillRectangle(Brushes.Red, Me.ClientRectangle)
                GFX.DrawString("This game isn't finished yet!", New Font("Verdana", 36, FontStyle.Regular), Brushes.Black, 50, 200)

        End Select
        ' Runs after every branch, so the prompt is drawn last and sits on top of the title.
        ' Outside MZ2K5 it is one 192 by 64 region of miscBmp copied into pressRect.
        If pressSpace2Play AndAlso gameClicked <> game.MZ2K5 Then
            GFX.DrawImage(miscBmp, pressRect, New Rectangle(256, 105, 192, 64), GraphicsUnit.Pixel)
        ElseIf pressSpace2Play AndAlso gameClicked = game.MZ2K5 Then
            drawObj(65, pos(5))
            drawObj(18, pos(5))
            ' The label brush follows the parity of progress, black on even values and gray on
            ' odd, so the labels blink as progress steps.
            GFX.DrawString("musix" & Environment.NewLine & "zone" & Environment.NewLine & "2005", New Font("Arial", 18, FontStyle.Regular), IIf(progress Mod 2 = 0, Brushes.Black, Brushes.Gray), New RectangleF(pos(5).X, pos(5).Y, pos(5).Width, pos(5).Height), centered)
            drawObj(85, pos(6))
            drawObj(86, pos(6))
            GFX.DrawString("metrix" & Environment.NewLine & "zone" & Environment.NewLine & "2005", New Font("Arial", 18, FontStyle.Regular), IIf(progress Mod 2 = 0, Brushes.Black, Brushes.Gray), New RectangleF(pos(6).X, pos(6).Y, pos(6).Width, pos(6).Height), centered)
        End If
    End Sub
#End Region
#End Region

End Class
