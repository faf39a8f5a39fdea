' Draws one of a numbered set of pictures built from text, lines, ellipses and bitmap pieces onto
' the GFX drawing surface, choosing the picture from the value in stuff(0). drawPicto is a single
' Select Case in which each branch makes its own DrawString, DrawLine, DrawEllipse, DrawImage or
' GraphicsPath calls and then leaves. The branches share only form-level state: GFX, the rectangle
' pos(0), the StringFormat objects centered, alignLeft and alignTopCenter, and miscBmp. Many
' branches lay their main text out inside pos(0) but place extra marks at fixed pixel coordinates,
' so those marks line up only for the layout pos(0) has when the call is made. Every branch that
' rotates the surface resets its transform before it leaves.
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Paints straight onto GFX without clearing it, so anything the caller painted earlier stays
    ''' underneath. stuff(0) must be set before the call, and for most branches pos(0) must be set
    ''' too, because it is the layout box for the main text. Each Pen, brush or GraphicsPath that a
    ''' branch creates is disposed at the end of that branch. The stock Pens and Brushes members are
    ''' shared, so they are never disposed here.
    ''' </summary>
    Private Sub drawPicto()
        ' Only stuff(0) chooses the drawing. The cases cover 0 to 269, except 10, 99, 100 and 191
        ' to 200. There is no Case Else, so those values, negative values and anything above 269
        ' fall through without drawing anything.
        Select Case stuff(0)
            Case 0
                'WALL'
                For i = 0 To 3
                    ' With an x,y pair, DrawString puts the top-left corner of the text's layout
                    ' box at that point, not the baseline. The loop stacks four copies 48 pixels
                    ' apart: i = 0 to 3 gives y = 176, 224, 272 and 320. The word drawn after the
                    ' loop sits to their right at y 248, the midpoint of those four tops.
                    GFX.DrawString("WHEEL", New Font("Arial", 36), Brushes.Black, 176, 176 + i * 48)
                Next
                GFX.DrawString("DRIVE", New Font("Arial", 36), Brushes.Black, 416, 248)
            Case 1
                'CYCLE'
                For i = 0 To 2
                    ' Three copies at the same x, 60 pixels apart: i = 0, 1 and 2 give y = 208,
                    ' 268 and 328.
                    GFX.DrawString("cycle", New Font("Verdana", 36), Brushes.Black, 296, 208 + i * 60)
                Next
            Case 2
                'GROUND FLOOR'
                GFX.DrawString("GROUND", New Font("Arial", 48), Brushes.Brown, 248, 128)
                For i = 0 To 5
                    ' IIf splits the six copies into two columns: i = 0 to 2 go to x 264 and i = 3
                    ' to 5 go to x 456. Because i Mod 3 restarts the row count for the second
                    ' column, both columns use y = 240, 288 and 336.
                    GFX.DrawString("FEET", New Font("Verdana", 24), Brushes.Black, IIf(i < 3, 264, 456), 240 + ((i Mod 3)) * 48)
                Next
            Case 3
                'SAND'
                GFX.DrawString("SAND", New Font("Arial", 48, FontStyle.Bold), Brushes.Brown, New RectangleF(248, 216, 328, 96), centered)
                ' The frame uses the same 328 by 96 rectangle as the text's layout box. It
                ' therefore outlines exactly the area in which the StringFormat in centered places
                ' the word. If one rectangle changes and the other does not, the word and its
                ' frame drift apart.
                GFX.DrawRectangle(Pens.Black, New Rectangle(248, 216, 328, 96))
            Case 4
                'MINDMATTER'
                GFX.DrawString("Mind", New Font("Verdana", 48), Brushes.Black, 296, 168)
                ' The second word starts 20 pixels left of the first (x 276 against 296) and 104
                ' pixels lower. Nothing here measures the text, so a change to either font size
                ' needs both points placed again by hand.
                GFX.DrawString("Matter", New Font("Verdana", 48), Brushes.Black, 276, 272)
            Case 5
                'STAND-I"
                GFX.DrawString("stand", New Font("Verdana", 48), Brushes.Black, 256, 176)
                ' The single letter uses a larger 64-point font than the 48-point word above it,
                ' and it starts at a fixed x of 316, not at a position worked out from the word's
                ' width.
                GFX.DrawString("I", New Font("Verdana", 64), Brushes.Black, 316, 280)
            Case 6
                'BOARDMAN'
                GFX.DrawString("man", New Font("Verdana", 48), Brushes.Black, 280, 176)
                GFX.DrawString("board", New Font("Verdana", 48), Brushes.Black, 270, 272)
            Case 7
                'WHY EM C A Y'
                GFX.DrawString("WHYEMCEEAY", New Font("Arial", 48), Brushes.Black, 142, 208)
            Case 8
                'E'
                GFX.DrawString("E", New Font("Arial", 172), Brushes.Red, 304, 144)
            ' The loop bound comes from the literal's own Length, so editing the word changes how
            ' many steps are drawn, with no other change needed.
            Case 9
                'STAIRS'
                For i As Integer = 0 To "STAIRS".Length - 1
                    ' Each character is drawn on its own, stepping 64 pixels right and 40 up for
                    ' each index. The first S lands at (168, 320) and the sixth letter at (488,
                    ' 120), so the letters climb toward the upper right.
                    GFX.DrawString("STAIRS".Substring(i, 1), New Font("Arial", 48), Brushes.Black, 168 + i * 64, 320 - i * 40)
                Next
                'MISC'
            Case 11
                'EYE E/ SEE EXCEPT'
                GFX.DrawString("Eye E", New Font("Verdana", 36), Brushes.Black, 304, 184)
                GFX.DrawString("See Except", New Font("Verdana", 36), Brushes.Black, 248, 280)
            Case 12
                'SEARCHING'
                GFX.DrawString("SEARCHING", New Font("Verdana", 32), Brushes.Black, 240, 96)
                ' Same string, font and x as the line above, but 280 pixels lower (y 376 against
                ' 96). The two copies sit one above the other, and nothing else is drawn in this
                ' case.
                GFX.DrawString("SEARCHING", New Font("Verdana", 32), Brushes.Black, 240, 376)
            ' The run of spaces inside the literal is part of the picture. The whole string is a
            ' single DrawString call, so adding or removing a space directly widens or narrows the
            ' gap between the two halves.
            Case 13
                'LEVEL'
                GFX.DrawString("lev   el", New Font("Verdana", 48), Brushes.Black, 232, 200)
            Case 14
                'STANDING MISS'
                GFX.DrawString("STANDING", New Font("Verdana", 48), Brushes.Black, 208, 168)
                ' The second word is set in 18 points, against 48 for the first, and starts at x
                ' 360 under it. It is positioned by fixed coordinates, not measured against the
                ' larger word.
                GFX.DrawString("miss", New Font("Verdana", 18), Brushes.Black, 360, 272)
            Case 15
                'GEG'
                GFX.DrawString("geg", New Font("Verdana", 48), Brushes.Black, 296, 200)
            Case 16
                'BANANA'
                GFX.DrawString("ban   ana", New Font("Verdana", 48), Brushes.Black, 200, 200)
            Case 17
                'CLOCK'
                GFX.DrawString("clock", New Font("Times New Roman", 36), Brushes.Black, 304, 232)
                ' Four single letters surround the word at fixed points: above at (336, 144),
                ' right at (464, 232), below at (336, 312) and left at (232, 232). The word itself
                ' starts at (304, 232), so the left and right letters share its top edge.
                GFX.DrawString("O", New Font("Times New Roman", 36), Brushes.Black, 336, 144)
                GFX.DrawString("C", New Font("Times New Roman", 36), Brushes.Black, 464, 232)
                GFX.DrawString("R", New Font("Times New Roman", 36), Brushes.Black, 336, 312)
                GFX.DrawString("K", New Font("Times New Roman", 36), Brushes.Black, 232, 232)
            Case 18
                'DEATHLIFE'
                GFX.DrawString("Death/Life", New Font("Verdana", 48), Brushes.Black, 208, 216)
            Case 19
                'THOUGHTAN'
                GFX.DrawString("THOUGHTAN", New Font("Verdana", 48), Brushes.Black, 208, 216)
            ' Environment.NewLine inside the literal makes DrawString lay the text out as several
            ' lines inside the 304 by 216 rectangle. A line wider than 304 pixels would wrap again
            ' within that width.
            Case 20
                'YOUJUSTME'
                GFX.DrawString("YOU" & Environment.NewLine & "JUST" & Environment.NewLine & "ME", New Font("Verdana", 48), Brushes.Black, New RectangleF(248, 152, 304, 216), centered)
                'other'
            Case 21
                'BAND+'
                GFX.DrawString("+", New Font("Verdana", 64), Brushes.Black, 336, 120)
                ' The plus sign is drawn 64 points tall at (336, 120), and the word sits about 100
                ' pixels below it at (312, 224).
                GFX.DrawString("bridge", New Font("Verdana", 36), Brushes.Black, 312, 224)
            Case 22
                'WEAR LONG'
                GFX.DrawString("Wear" & Environment.NewLine & "Long", New Font("Verdana", 48), Brushes.Black, New RectangleF(248, 152, 304, 216), centered)
            Case 23
                'JACK SAND'
                GFX.DrawString("Jack", New Font("Arial", 48, FontStyle.Bold), Brushes.Brown, New RectangleF(248, 216, 328, 96), centered)
                ' Same box-and-frame pattern as Case 3, with the identical 328 by 96 rectangle
                ' used twice; keep the two rectangles equal so the frame still encloses the text.
                GFX.DrawRectangle(Pens.Black, New Rectangle(248, 216, 328, 96))
            Case 24
                'HEAL HEEL'
                GFX.DrawString("Head" & Environment.NewLine & "Heel" & Environment.NewLine & "Heel", New Font("Verdana", 48), Brushes.Black, New RectangleF(248, 152, 304, 216), centered)
            Case 25
                'PERSONALITY'
                GFX.DrawString("Person" & Environment.NewLine & "ality", New Font("Verdana", 48), Brushes.Black, New RectangleF(248, 152, 304, 216), centered)
            Case 26
                'DRESSED BIT'
                GFX.DrawString("DRESSED", New Font("Verdana", 48), Brushes.Black, 208, 168)
                ' Same small-label layout as Case 14: a 48-point word with an 18-point word under
                ' it, here placed at x 370.
                GFX.DrawString("bit", New Font("Verdana", 18), Brushes.Black, 370, 272)
            Case 27
                'WE ALL HAVE RUO'
                GFX.DrawString("WE", New Font("Arial", 36), Brushes.Black, New RectangleF(248, 144, 56, 112), centered)
                ' The four boxes are each 56 pixels wide and start 80 pixels apart (x 248, 328,
                ' 408 and 488), all at y 144, with heights of 112, 160, 216 and 160. Each word is
                ' wider than its box at 36 points, so DrawString wraps it down the box. This gives
                ' columns of different lengths side by side.
                GFX.DrawString("LLA", New Font("Arial", 36), Brushes.Black, New RectangleF(328, 144, 56, 160), centered)
                GFX.DrawString("HAVE", New Font("Arial", 36), Brushes.Black, New RectangleF(408, 144, 56, 216), centered)
                GFX.DrawString("RUO", New Font("Arial", 36), Brushes.Black, New RectangleF(488, 144, 56, 160), centered)
            Case 28
                'RAILROAD'
                For i As Integer = 0 To "RAILROAD".Length - 1
                    ' Each letter steps 40 pixels right and 40 down per index, so the eight
                    ' letters run diagonally from (168, 96) to (448, 376).
                    GFX.DrawString("RAILROAD".Substring(i, 1), New Font("Arial", 36), Brushes.Black, 168 + i * 40, 96 + i * 40)
                Next
                ' The second diagonal runs down and to the left from (408, 96), while the first
                ' runs down and to the right from (168, 96). At i = 3 both place a character at
                ' (288, 216): the first string has L there and this string has a space. Only one
                ' visible letter therefore lands where the two lines cross, and removing the space
                ' would print a second letter over it.
                For i As Integer = 0 To "RAI ROAD".Length - 1
                    GFX.DrawString("RAI ROAD".Substring(i, 1), New Font("Arial", 36), Brushes.Black, 408 - i * 40, 96 + i * 40)
                Next
            Case 29
                'RING'
                GFX.DrawString("going", New Font("Arial", 36), Brushes.Black, New RectangleF(328, 224, 156, 64), centered)
                ' The innermost ellipse reuses the text's layout box. The two drawn after it are
                ' 252 by 128 and 380 by 208. Their centres drift slightly, from (406, 256) to
                ' (414, 248) to (422, 240), so the rings nest but are not exactly concentric.
                GFX.DrawEllipse(Pens.Black, New RectangleF(328, 224, 156, 64))
                GFX.DrawEllipse(Pens.Black, New RectangleF(288, 184, 252, 128))
                GFX.DrawEllipse(Pens.Black, New RectangleF(232, 136, 380, 208))
            Case 30
                'I RIGHT I'
                GFX.DrawString("I Right I", New Font("Verdana", 48), Brushes.Black, 272, 200)
            ' The text below is placed 5 pixels in from the top-left corner of pos(0), using the
            ' point overload with no StringFormat, so it moves with pos(0) but is not centred in
            ' it.
            Case 31
                'GO STAND'
                GFX.DrawString("GO STAND", New Font("Verdana", 24), Brushes.Black, pos(0).X + 5, pos(0).Y + 5)
                'POD'
            Case 32
                ' The 40-pixel-wide box is narrower than the word at 36 points, so DrawString
                ' wraps the word down a narrow column inside the 280-pixel height.
                GFX.DrawString("touch", New Font("Arial", 36), Brushes.Black, New RectangleF(376, 112, 40, 280), centered)
            Case 33
                ' Both strings use the same pos(0) box and the same StringFormat. The small
                ' 14-point bold text therefore lands on the middle of the 150-point word, and
                ' because it is drawn second it paints over it.
                GFX.DrawString("POD", New Font("Arial", 150), Brushes.ForestGreen, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawString("pp", New Font("Verdana", 14, FontStyle.Bold), Brushes.ForestGreen, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'STADIUM TOWN'
            Case 34
                ' Same narrow-column layout as Case 32, in a 232-pixel-tall box starting at y 136.
                GFX.DrawString("town", New Font("Arial", 36), Brushes.Black, New RectangleF(376, 136, 40, 232), centered)
            ' From here on, many cases copy pos(0) into a RectangleF and let the StringFormat in
            ' centered place the text within it. Those texts move whenever pos(0) changes, while
            ' any fixed-coordinate extras in the same case do not.
            Case 35
                'ECNALG'
                GFX.DrawString("ECNALG", New Font("Arial", 64), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'PILF'
            Case 36
                GFX.DrawString("PILF", New Font("Arial", 64), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'RISE'
            Case 37
                GFX.DrawString("RASINGINGIN", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'LOFALLING'
            Case 38
                GFX.DrawString("LOFALLINGVE", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 39
                'PAINS'
                GFX.DrawString("PAINS", New Font("Arial", 28), Brushes.Black, 336, 152)
                ' Three copies at 28, 48 and 72 points, each starting further left and lower
                ' ((336, 152), (288, 216), (224, 296)), so they widen as they go down.
                GFX.DrawString("PAINS", New Font("Arial", 48), Brushes.Black, 288, 216)
                GFX.DrawString("PAINS", New Font("Arial", 72), Brushes.Black, 224, 296)
            Case 40
                'BOXING'
                GFX.DrawString("boxing", New Font("Verdana", 64), Brushes.DarkGray, 240, 232)
                ' The grey copy is drawn first, 14 pixels left of and 14 pixels below the black
                ' copy. The black copy, drawn second, covers most of it and leaves the grey
                ' showing as an offset edge.
                GFX.DrawString("boxing", New Font("Verdana", 64), Brushes.Black, 254, 218)
            Case 41
                'READ'
                GFX.DrawString("r|e|a|d|i|n|g", New Font("Verdana", 64), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 42
                'NIAGARA'
                For i As Integer = 0 To "NIAGARA".Length - 1
                    ' Same diagonal stepping as Case 28's first loop; the seven letters run from
                    ' (168, 96) to (408, 336).
                    GFX.DrawString("NIAGARA".Substring(i, 1), New Font("Arial", 36), Brushes.Black, 168 + i * 40, 96 + i * 40)
                Next
            Case 43
                'EEE'
                GFX.DrawString("EEE", New Font("Arial", 120), Brushes.Brown, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 44
                'TRANSIP'
                GFX.DrawString("trworldip", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 45
                'LADY'
                Dim p As New Pen(Color.Black, 16)
                ' ArrowAnchor on EndCap puts the arrowhead at the second point passed to DrawLine.
                ' The line runs from (264, 352) up to (264, 304), so the head points upward.
                ' Anchor caps scale with pen width, so the 16-pixel pen also makes a large head.
                p.EndCap = LineCap.ArrowAnchor
                GFX.DrawString("lady lady lady", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawLine(p, 264, 352, 264, 304)
                p.Dispose()
                'ASLEEP'
            Case 46
                For i As Integer = 0 To "ASLEEP".Length - 1
                    ' Same 40-pixel diagonal step as Case 42; the six letters end at (368, 296).
                    GFX.DrawString("ASLEEP".Substring(i, 1), New Font("Arial", 36), Brushes.Black, 168 + i * 40, 96 + i * 40)
                Next
            Case 47
                'GNIVIRD'
                GFX.DrawString("GNIVIRD", New Font("Arial", 64), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 48
                'IF LAND'
                GFX.DrawString("IF", New Font("Arial", 36), Brushes.Black, 208, 216)
                ' The IF and LAND texts share y 216, and the second row of IF texts sits at y 304.
                ' The 64-point C starts a little higher, at y 288, because it is larger than the
                ' 36-point text around it.
                GFX.DrawString("LAND", New Font("Arial", 36), Brushes.Black, 368, 216)
                GFX.DrawString("IF", New Font("Arial", 36), Brushes.Black, 168, 304)
                GFX.DrawString("IF", New Font("Arial", 36), Brushes.Black, 248, 304)
                GFX.DrawString("C", New Font("Arial", 64), Brushes.Black, 400, 288)
            Case 49
                'HURRY'
                For i As Integer = 0 To "HURRY".Length - 1
                    ' Same climbing layout as Case 9: 64 pixels right and 40 up per letter. The
                    ' five letters end at (424, 160).
                    GFX.DrawString("HURRY".Substring(i, 1), New Font("Arial", 48), Brushes.Black, 168 + i * 64, 320 - i * 40)
                Next
            Case 50
                'VITAMINS'
                GFX.DrawString("vitamins" & Environment.NewLine & "vitamins" & Environment.NewLine & "vitamins", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 51
                'HOP' 'MISC'
                GFX.DrawString("HOP", New Font("Arial", 36), Brushes.Black, 316, 96)
                ' Repeats the line above at the same x, 296 pixels lower (y 392 against 96).
                GFX.DrawString("HOP", New Font("Arial", 36), Brushes.Black, 316, 392)
            ' This case positions its text from ClientSize, not pos(0), so it follows the form's
            ' client size. VB's / operator divides in floating point, so an odd width or height
            ' gives a half-pixel origin.
            Case 52
                'TRIP NIGHT'
                GFX.DrawString("trip", New Font("Verdana", 48), Brushes.Black, ClientSize.Width / 2, ClientSize.Height / 2)
                ' The origin moves to the centre before rotating, so the 180-degree turn pivots
                ' there. The second word, drawn at (0, 0), then reads upside down and extends up
                ' and to the left of the centre. It meets the corner where the first word, drawn
                ' unrotated from the same point, begins. For an 800 by 600 client area the pivot
                ' is (400, 300).
                GFX.TranslateTransform(ClientSize.Width / 2, ClientSize.Height / 2)
                GFX.RotateTransform(180)
                GFX.DrawString("night", New Font("Verdana", 48), Brushes.Black, 0, 0)
                ' ResetTransform restores the identity matrix so that later drawing is not
                ' rotated. It also drops any transform GFX carried before drawPicto was called.
                GFX.ResetTransform()
            Case 53
                'RUN'
                GFX.DrawString("run", New Font("Arial", 48), Brushes.Black, New RectangleF(184, 144, 176, 72), centered)
                GFX.DrawString("run", New Font("Arial", 48), Brushes.Black, New RectangleF(432, 208, 176, 72), centered)
                GFX.DrawString("run", New Font("Arial", 48), Brushes.Black, New RectangleF(232, 320, 176, 72), centered)
                ' Each ellipse reuses the layout rectangle of one of the texts above, so every
                ' copy of the word gets its own outline.
                GFX.DrawEllipse(Pens.Black, New RectangleF(184, 144, 176, 72))
                GFX.DrawEllipse(Pens.Black, New RectangleF(432, 208, 176, 72))
                GFX.DrawEllipse(Pens.Black, New RectangleF(232, 320, 176, 72))
            Case 54
                'RELATIVES'
                GFX.DrawString("relativesrelatives" & Environment.NewLine & "relativesrelatives", New Font("Verdana", 36), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 55
                'CIRCUS'
                GFX.DrawString("CI", New Font("Arial", 48), Brushes.Black, New RectangleF(176, 232, 120, 72), centered)
                GFX.DrawString("RC", New Font("Arial", 48), Brushes.Black, New RectangleF(320, 232, 120, 72), centered)
                GFX.DrawString("US", New Font("Arial", 48), Brushes.Black, New RectangleF(464, 232, 120, 72), centered)
                ' Same text-then-outline pattern as Case 53. The three 120-pixel-wide boxes start
                ' 144 pixels apart (x 176, 320 and 464), which leaves 24-pixel gaps between the
                ' outlines.
                GFX.DrawEllipse(Pens.Black, New RectangleF(176, 232, 120, 72))
                GFX.DrawEllipse(Pens.Black, New RectangleF(320, 232, 120, 72))
                GFX.DrawEllipse(Pens.Black, New RectangleF(464, 232, 120, 72))
            ' The runs of spaces inside each line set the gap between the two words, so they must
            ' be kept as they are for the layout to hold.
            Case 56
                'LITTLE'
                GFX.DrawString("little   late" & Environment.NewLine & "little   late", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 57
                'SHOP'
                GFX.DrawString("shopshopshop", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' This extra word is placed at fixed (576, 268) in a different colour, while the
                ' main text is centred in pos(0); it stays beside that text only while pos(0)
                ' keeps its usual position.
                GFX.DrawString("you", New Font("Verdana", 48), Brushes.ForestGreen, 576, 268)
            Case 58
                'PIPE'
                GFX.DrawString("pipe", New Font("Arial", 36), Brushes.Black, New RectangleF(376, 136, 40, 232), centered)
            Case 59
                'EVER'
                GFX.DrawString("ever", New Font("Verdana", 64, FontStyle.Bold), Brushes.Lime, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            ' The cent sign is a non-ASCII character stored directly in the literal. The source
            ' file must stay in an encoding that keeps it, and the same applies to the other
            ' symbols used further down (√, →, Ø, °, ¼).
            Case 60
                'PHONE'
                GFX.DrawString("10¢", New Font("Arial", 72, FontStyle.Bold), Brushes.Black, 200, 128)
                GFX.DrawString("12", New Font("Verdana", 48), Brushes.Brown, 304, 282)
            Case 61
                'ST ONE'
                GFX.DrawString("ST", New Font("Arial", 36), Brushes.Black, New RectangleF(88, 288, 48, 96), centered)
                ' The two letters share a box only 48 pixels wide, so they stack vertically. The
                ' second word's box starts at y 384, exactly at the bottom edge of that box (288 +
                ' 96). It uses alignLeft, the only case that does, so changing that StringFormat
                ' affects this line alone.
                GFX.DrawString("ONE", New Font("Arial", 36), Brushes.Black, New RectangleF(88, 384, 136, 48), alignLeft)
            Case 62
                'BUSINES
                GFX.DrawString("BUSINES", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 63
                'ROADS
                GFX.DrawString("ROADS", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The second copy goes into a 48-pixel-wide, 352-pixel-tall column, so it wraps
                ' vertically and crosses the horizontal copy centred in pos(0).
                GFX.DrawString("ROADS", New Font("Verdana", 48), Brushes.Black, New RectangleF(376, 88, 48, 352), centered)
                ' OTHER PUZZLE TILES
            Case 64
                'SUN'
                GFX.DrawImage(miscBmp, New Rectangle(88, 232, 624, 48), New Rectangle(662, 200, 39, 15), GraphicsUnit.Pixel)
            Case 65
                'MAIL'
                GFX.DrawString("MA√IL", New Font("Arial", 64), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            ' The 12-pixel line at y 256 runs from x 272 to 504, between the upper word starting
            ' at y 184 and the lower one starting at y 288.
            Case 66
                'SLIT CCCCCCC'
                Dim p As New Pen(Color.Black, 12)
                GFX.DrawString("travel", New Font("Verdana", 48), Brushes.Black, 288, 184)
                GFX.DrawString("CCCCC", New Font("Verdana", 48), Brushes.Black, 272, 288)
                GFX.DrawLine(p, 272, 256, 504, 256)
                p.Dispose()
            Case 67
                'PART 2'
                GFX.DrawString("league", New Font("Verdana", 12), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            ' Two identical 24-pixel-wide columns, 168 pixels apart at x 288 and 456. At 24 points
            ' the string wraps down each 336-pixel-tall box.
            Case 68
                'LEGS'
                GFX.DrawString("LEGGGGGGS", New Font("Arial", 24), Brushes.Black, New RectangleF(288, 96, 24, 336), centered)
                GFX.DrawString("LEGGGGGGS", New Font("Arial", 24), Brushes.Black, New RectangleF(456, 96, 24, 336), centered)
            Case 69
                'JOHNS'
                GFX.DrawString("johhhhnnnsss" & Environment.NewLine & "johhhhnnnsss", New Font("Verdana", 28), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 70
                'HAND'
                GFX.DrawString("HAND", New Font("Arial", 36), Brushes.Black, New RectangleF(88, 152, 40, 216), centered)
            ' This is the only case that passes alignTopCenter, so editing that StringFormat
            ' affects this picture only.
            Case 71
                'HAT'
                GFX.DrawString("HAT", New Font("Verdana", 36), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), alignTopCenter)
            Case 72
                'ROOD'
                GFX.DrawString("ROOD", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            ' The extra spaces between repeated words in the first two lines set their horizontal
            ' spacing inside the centred block.
            Case 73
                'GOOD BE'
                GFX.DrawString("GOOD  GOOD" & Environment.NewLine & "BE    BE" & Environment.NewLine & "true", New Font("Verdana", 48), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 74
                'WATER'
                For i = 0 To "WATER".Length - 1
                    ' The loop variable i is not declared with As Integer here, unlike most loops
                    ' in this method; the letters still follow the same 40-pixel diagonal, from
                    ' (168, 96) to (328, 256).
                    GFX.DrawString("WATER".Substring(i, 1), New Font("Arial", 36), Brushes.Black, 168 + i * 40, 96 + i * 40)
                Next
            Case 75
                'GO PLAY'
                GFX.DrawString("GO PLAY", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The narrow 40 by 224 column at x 712 sits far to the right of the centred text
                ' and wraps the word vertically.
                GFX.DrawString("SIDE", New Font("Arial", 36), Brushes.Black, New RectangleF(712, 144, 40, 224), centered)
            Case 76
                'EMPTY'
                GFX.DrawString("EMPT_", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 77
                'FIRE'
                For i = 0 To "FIRE".Length - 1
                    ' The four letters step down and to the right from (320, 160) to (440, 280).
                    GFX.DrawString("FIRE".Substring(i, 1), New Font("Arial", 36), Brushes.Black, 320 + i * 40, 160 + i * 40)
                Next
                'STORY OF VOOO'
                For i = 0 To "F RE".Length - 1
                    ' This diagonal runs down and to the left from (400, 160). At i = 1 both loops
                    ' place a character at (360, 200): the first string has its second letter
                    ' there and this string has a space. Only one letter is drawn at the crossing.
                    GFX.DrawString("F RE".Substring(i, 1), New Font("Arial", 36), Brushes.Black, 400 - i * 40, 160 + i * 40)
                Next
            ' The two consecutive NewLine values leave an empty line between the two words, which
            ' pushes them further apart inside the centred block.
            Case 78
                'ARREST YOU'VE'
                GFX.DrawString("arrest" & Environment.NewLine & Environment.NewLine & "you're", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 79
                'ICE 3'
                GFX.DrawString("ICE", New Font("Verdana", 150), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The small digit is placed at fixed (552, 144) against 150-point text that is
                ' centred in pos(0); it lines up with that text only for the usual pos(0).
                GFX.DrawString("3", New Font("Verdana", 36), Brushes.DarkBlue, 552, 144)

            Case 80
                'QUIT IT'
                GFX.DrawString("_____it", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 81
                'BC BOW'
                GFX.DrawString("BOW", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The two single letters sit at the same x of 368, 96 pixels apart vertically, one
                ' above and one below the centred word.
                GFX.DrawString("B", New Font("Verdana", 48), Brushes.Black, 368, 172)
                GFX.DrawString("W", New Font("Verdana", 48), Brushes.Black, 368, 268)
                'GO IT IT it IT'
            Case 82
                ' The larger word starts at (240, 224). The four smaller copies form a 2 by 2 grid
                ' at x 376 and 464, y 200 and 256.
                GFX.DrawString("go", New Font("Verdana", 48), Brushes.Black, 240, 224)
                GFX.DrawString("it", New Font("Verdana", 36), Brushes.Black, 376, 200)
                GFX.DrawString("it", New Font("Verdana", 36), Brushes.Black, 464, 200)
                GFX.DrawString("it", New Font("Verdana", 36), Brushes.Black, 376, 256)
                GFX.DrawString("it", New Font("Verdana", 36), Brushes.Black, 464, 256)
            Case 83
                'MEAL'
                GFX.DrawString("meal", New Font("Times New Roman", 36), Brushes.Black, New RectangleF(328, 160, 128, 48), centered)
                ' Together the four layout boxes make a frame. The top box is (328, 160, 128, 48),
                ' the bottom box is (328, 366, 128, 48), and the two 32-pixel-wide side columns at
                ' x 296 and 456 span y 168 to 368. The side copies wrap vertically because their
                ' boxes are so narrow.
                GFX.DrawString("meal", New Font("Times New Roman", 36), Brushes.Black, New RectangleF(328, 366, 128, 48), centered)
                GFX.DrawString("meal", New Font("Times New Roman", 36), Brushes.Black, New RectangleF(296, 168, 32, 200), centered)
                GFX.DrawString("meal", New Font("Times New Roman", 36), Brushes.Black, New RectangleF(456, 168, 32, 200), centered)
            Case 84
                'POD'
                GFX.DrawString("pod" & Environment.NewLine & "pod" & Environment.NewLine & "pod", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'STAR'
            Case 85
                For i = 0 To "STAR".Length - 1
                    ' The four letters step 40 down and 40 right, from (248, 144) to (368, 264).
                    GFX.DrawString("STAR".Substring(i, 1), New Font("Arial", 36), Brushes.Black, 248 + i * 40, 144 + i * 40)
                Next
            Case 86
                'COFFEE'
                GFX.DrawString("cof  fee", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 87
                'FACE'
                GFX.DrawString("faced" & Environment.NewLine & "faced", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 88
                'CHOICE'
                GFX.DrawString("choice" & Environment.NewLine & "choice" & Environment.NewLine & "choice", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 89
                'CUT REST'
                GFX.DrawString("cut" & Environment.NewLine & "rest", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 90
                'OVERLAP'
                GFX.DrawString("13579R" & Environment.NewLine & "whelming", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 91
                'GARAGE'
                GFX.DrawString("garage", New Font("Times New Roman", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' Four 72-point letters are placed at fixed points in a 2 by 2 grid, x 300 and 380
                ' by y 150 and 252, over the word that is centred in pos(0).
                GFX.DrawString("c", New Font("Times New Roman", 72), Brushes.Black, 300, 150)
                GFX.DrawString("c", New Font("Times New Roman", 72), Brushes.Black, 380, 150)
                GFX.DrawString("r", New Font("Times New Roman", 72), Brushes.Black, 300, 252)
                GFX.DrawString("r", New Font("Times New Roman", 72), Brushes.Black, 380, 252)
            Case 92
                'WORLD'
                Dim p As New Pen(Color.Blue, 16)
                GFX.DrawString("world" & Environment.NewLine & "world" & Environment.NewLine & "world", New Font("Times New Roman", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' EndCap must be set before DrawLine runs. The line goes from (240, 330) to (312,
                ' 320), so the head points right and slightly upward.
                p.EndCap = LineCap.ArrowAnchor
                GFX.DrawLine(p, 240, 330, 312, 320)
                p.Dispose()
            Case 93
                'C YOURSELF'
                GFX.DrawString("C", New Font("Arial", 144), Brushes.Black, 112, 160)
                ' Four copies form a 2 by 2 grid at x 304 and 512, y 176 and 280, to the right of
                ' the 144-point letter drawn at (112, 160).
                GFX.DrawString("yourself", New Font("Verdana", 36), Brushes.Black, 304, 176)
                GFX.DrawString("yourself", New Font("Verdana", 36), Brushes.Black, 512, 176)
                GFX.DrawString("yourself", New Font("Verdana", 36), Brushes.Black, 304, 280)
                GFX.DrawString("yourself", New Font("Verdana", 36), Brushes.Black, 512, 280)

            ' FontStyle.Strikeout makes GDI+ draw the line through the glyphs itself; no separate
            ' DrawLine is needed.
            Case 94
                'NO GOOD TV'
                GFX.DrawString("Ø GOOD", New Font("Arial", 72, FontStyle.Strikeout), Brushes.Maroon, 152, 160)
                GFX.DrawString("TV", New Font("Arial", 72, FontStyle.Bold), Brushes.Blue, 312, 264)
            Case 95
                'B 9'
                GFX.DrawString("B9", New Font("Verdana", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 96
                'EEG'
                GFX.DrawString("egg" & Environment.NewLine & "egg" & Environment.NewLine & "EZ", New Font("Arial", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'WATERMELON'
            Case 97
                GFX.DrawString("H2O melon", New Font("Arial", 72), Brushes.Green, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'LOOK LEAP '
            Case 98
                GFX.DrawString("LOOK ULEAP", New Font("Arial", 48), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'MISC'
                'LIP TIPTOE'
            Case 101
                ' Two identical 72-point words at y 144 and 328, with the 36-point word between
                ' them at y 256.
                GFX.DrawString("LIP", New Font("Arial", 72), Brushes.Red, 288, 144)
                GFX.DrawString("LIP", New Font("Arial", 72), Brushes.Red, 288, 328)
                GFX.DrawString("tiptoe", New Font("Verdana", 36), Brushes.Black, 320, 256)
            Case 102
                'S T U N'
                GFX.DrawString("s" & Environment.NewLine & "t        u" & Environment.NewLine & "n", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 103
                'IIIO, 0'
                GFX.DrawString("ii        ii" & Environment.NewLine & "o        o", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            ' The first line uses a strikeout font in red; the second line starts 96 pixels lower
            ' at (224, 264).
            Case 104
                'SUDOKU'
                GFX.DrawString("1111", New Font("Verdana", 72, FontStyle.Strikeout), Brushes.Red, 288, 168)
                GFX.DrawString("2:30 am", New Font("Arial", 72), Brushes.Red, 224, 264)
            Case 105
                'HE/HIMSEL'
                GFX.DrawString("He's/Himself", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'DICE'
            Case 106
                GFX.DrawString("dice" & Environment.NewLine & "dice", New Font("Verdana", 48), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'KNEE'
            Case 107
                GFX.DrawString("Knee" & Environment.NewLine & "Light", New Font("Verdana", 48), Brushes.Green, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 108
                'STRAW'
                GFX.DrawString("straw" & Environment.NewLine & "straw" & Environment.NewLine & "→   straw", New Font("Times New Roman", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            ' Rotating by 270 degrees about the client-area centre makes the word read from bottom
            ' to top, starting at the centre and extending upward.
            Case 109
                'TEAK'
                GFX.TranslateTransform(ClientSize.Width / 2, ClientSize.Height / 2)
                GFX.RotateTransform(270)
                GFX.DrawString("TEAK", New Font("Times New Roman", 48), Brushes.Black, 0, 0)
                GFX.ResetTransform()
            Case 110
                'OVER'
                For i As Integer = 0 To 3
                    ' Four copies at x 88, 48 pixels apart: y = 192, 240, 288 and 336.
                    GFX.DrawString("over", New Font("Verdana", 48), Brushes.Black, 88, 192 + i * 48)
                Next
            Case 111
                'USEME'
                GFX.DrawString("UGOME", New Font("Verdana", 64), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            ' drawObj is called first with the same rectangle used for the X below, so the X
            ' paints on top of whatever drawObj puts there.
            Case 112
                'X SPACE'
                drawObj(10, New Rectangle(288, 168, 264, 232))
                GFX.DrawString("X", New Font("Times New Roman", 100), Brushes.Red, New RectangleF(288, 168, 264, 232), centered)
            Case 113
                'NIGHT DAY'
                Dim p As New Pen(Color.DarkBlue, 12)
                ' The 12-pixel line at y 312, from x 352 to 416, is drawn before the text, so the
                ' text paints over it where they overlap.
                GFX.DrawLine(p, 352, 312, 416, 312)
                GFX.DrawString("NIGHT", New Font("Times New Roman", 72), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                p.Dispose()
                'MACHINES'
            Case 114
                GFX.DrawString("machines" & Environment.NewLine & "+ machines" & Environment.NewLine & "+ machines", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'GET CALL'
            Case 115
                ' The 144-point letter starts at (160, 208). The loop puts four copies at x 264,
                ' 72 pixels apart (y = 152, 224, 296 and 368), and the two last words sit to their
                ' right at y 224 and 284.
                GFX.DrawString("I", New Font("Verdana", 144), Brushes.Black, 160, 208)
                For i As Integer = 0 To 3
                    GFX.DrawString("got", New Font("Verdana", 48), Brushes.Black, 264, 152 + i * 72)
                Next
                GFX.DrawString("call", New Font("Verdana", 48), Brushes.Black, 440, 224)
                GFX.DrawString("call", New Font("Verdana", 48), Brushes.Black, 440, 284)
            Case 116
                'KEET' 'MISC'
                GFX.DrawString("keet" & Environment.NewLine & "keet", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 117
                'TREE'
                Dim gp As New GraphicsPath
                ' Unlike New Font, whose size is in points, GraphicsPath.AddString takes emSize in
                ' the path's pixel units. So 64 here gives smaller glyphs than a 64-point Font
                ' would at the usual 96 DPI. The style must be passed as an Integer, hence CInt.
                gp.AddString("TREE", New FontFamily("Times New Roman"), CInt(FontStyle.Regular), 64, pos(0), centered)
                ' DrawPath strokes only the outline of each glyph, so the word appears hollow;
                ' FillPath would be needed to fill it.
                GFX.DrawPath(Pens.YellowGreen, gp)
                gp.Dispose()

            Case 118
                'THAKE'
                GFX.DrawString("THAKE" & Environment.NewLine & "THAKE", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 119
                'GET'
                GFX.DrawString("GO", New Font("Times New Roman", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The word is rotated 270 degrees about (220, 320), so it reads upward from that
                ' point, to the left of the centred text.
                GFX.TranslateTransform(220, 320)
                GFX.RotateTransform(270)
                GFX.DrawString("GET", New Font("Times New Roman", 72), Brushes.Black, 0, 0)
                GFX.ResetTransform()
            Case 120
                'RIDER'
                GFX.DrawString("dinn  r's", New Font("Times New Roman", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The single letter is drawn in a fixed 48 by 48 box at (416, 241) over the
                ' centred text. It fits into the gap only while pos(0) keeps its usual position.
                GFX.DrawString("e", New Font("Times New Roman", 72), Brushes.Red, New RectangleF(416, 241, 48, 48), centered)
            Case 121
                'UOY'
                Dim p As New Pen(Color.Red, 24)
                GFX.DrawString("uoy", New Font("Times New Roman", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The line runs from the top-right corner of the ellipse's bounding box (272 + 264
                ' = 536, 200) to its bottom-left corner (272, 200 + 168 = 368), crossing the whole
                ' circle and the text.
                GFX.DrawEllipse(p, New Rectangle(272, 200, 264, 168))
                GFX.DrawLine(p, 536, 200, 272, 368)
                p.Dispose()
            Case 122
                'IT IT IT'
                GFX.DrawString("IT IT UR IT IT" & Environment.NewLine & "NOW", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'EEEEE MISC'
            Case 123
                Dim p As New Pen(Color.DarkBlue, 12)
                ' As in Case 113, the line is drawn before the text so the glyphs cover it; here
                ' it spans x 488 to 552 at y 312.
                GFX.DrawLine(p, 488, 312, 552, 312)
                GFX.DrawString("EEEEE", New Font("Verdana", 72), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                p.Dispose()
            Case 124
                'HAND'
                GFX.DrawString("hand hand", New Font("Times New Roman", 72), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The two letters sit at the same x of 444, 114 pixels apart (y 138 and 252), over
                ' the centred text.
                GFX.DrawString("c", New Font("Times New Roman", 72), Brushes.Maroon, 444, 138)
                GFX.DrawString("r", New Font("Times New Roman", 72), Brushes.Maroon, 444, 252)
            Case 125
                'TT TT'
                GFX.DrawString("T" & Environment.NewLine & "2222", New Font("Verdana", 72), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 126
                'ROUND'
                GFX.DrawString("round round", New Font("Times New Roman", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The third copy is rotated 270 degrees about (576, 344), so it reads upward at
                ' the right edge of the horizontal text.
                GFX.TranslateTransform(576, 344)
                GFX.RotateTransform(270)
                GFX.DrawString("round", New Font("Times New Roman", 48), Brushes.Black, 0, 0)
                GFX.ResetTransform()
            Case 127
                'SOLAR'
                GFX.DrawString("E R SOLAR GY", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 128
                'BOOK'
                Dim p As New Pen(Color.Black, 16)
                p.EndCap = LineCap.ArrowAnchor
                GFX.DrawString("BOOK", New Font("Times New Roman", 72), Brushes.ForestGreen, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' Two upward arrows of the same length, from y 384 up to 320, at x 280 and 488.
                ' The EndCap set above applies to both because they share the same pen.
                GFX.DrawLine(p, 280, 384, 280, 320)
                GFX.DrawLine(p, 488, 384, 488, 320)
                p.Dispose()
            Case 129
                'LOVE'
                GFX.DrawString("key", New Font("Arial", 36), Brushes.Black, New RectangleF(328, 224, 136, 64), centered)
                ' Same nested-ellipse layout as Case 29, with a narrower inner box of 136 pixels
                ' and outer rings of 232 by 128 and 360 by 208.
                GFX.DrawEllipse(Pens.Black, New RectangleF(328, 224, 136, 64))
                GFX.DrawEllipse(Pens.Black, New RectangleF(288, 184, 232, 128))
                GFX.DrawEllipse(Pens.Black, New RectangleF(232, 136, 360, 208))
            Case 130
                'ZZZZ'
                GFX.DrawString("3 5 7 9", New Font("Times New Roman", 72), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' Four 72 by 88 outlines at x 248, 328, 400 and 472, all at y 212, ring the
                ' characters of the centred text.
                GFX.DrawEllipse(Pens.Black, New RectangleF(248, 212, 72, 88))
                GFX.DrawEllipse(Pens.Black, New RectangleF(328, 212, 72, 88))
                GFX.DrawEllipse(Pens.Black, New RectangleF(400, 212, 72, 88))
                GFX.DrawEllipse(Pens.Black, New RectangleF(472, 212, 72, 88))
                'SOUND'
            Case 131
                GFX.DrawString("head", New Font("Times New Roman", 72), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.TranslateTransform(424, 224)
                ' In GDI+ a positive angle turns clockwise because y grows downward. 315 degrees
                ' is therefore a 45-degree counter-clockwise tilt, and the text rises to the right
                ' from (424, 224).
                GFX.RotateTransform(315)
                GFX.DrawString("zzzz", New Font("Times New Roman", 36), Brushes.Black, 0, 0)
                GFX.ResetTransform()
            ' Only one short word is drawn, low on the surface at (296, 390); this case draws
            ' nothing else.
            Case 132
                'ANS'
                GFX.DrawString("cation", New Font("Verdana", 36), Brushes.Black, 296, 390)
                'LIST'
            Case 133
                ' The four numbered lines are one string joined with NewLine, so the whole list is
                ' centred as a single block in pos(0).
                GFX.DrawString("1.  out" & Environment.NewLine & "2.  out" & Environment.NewLine & "3.  out" & Environment.NewLine & "4.  out", New Font("Verdana", 36), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'HUB'
            Case 134
                GFX.DrawString("hub" & Environment.NewLine & "→ HUB", New Font("Times New Roman", 72), Brushes.DarkBlue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 135
                'TOM'
                GFX.DrawString("TOM" & Environment.NewLine & "OOO" & Environment.NewLine & "OOOOO", New Font("Times New Roman", 72), Brushes.Red, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 136
                'BEEF'
                GFX.DrawString("BEEFBEEF" & Environment.NewLine & "2", New Font("Verdana", 72), Brushes.Brown, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'STORY OF VOOO/T42'
            Case 137
                GFX.DrawString("T42", New Font("Verdana", 144), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'SIGNTERM'
            Case 138
                ' The 270-point digit fills pos(0). The two smaller words, drawn after it at fixed
                ' points, sit over its upper and lower parts.
                GFX.DrawString("8", New Font("Arial", 270), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawString("X", New Font("Times New Roman", 36), Brushes.Blue, 364, 140)
                GFX.DrawString("term", New Font("Times New Roman", 36), Brushes.Blue, 340, 260)
            Case 139
                'BLOODWATER'
                GFX.DrawString("BLOOD", New Font("Arial", 48, FontStyle.Bold), Brushes.Red, 280, 184)
                GFX.DrawString("WATER", New Font("Arial", 36), Brushes.Blue, 296, 296)
            ' Courier New is monospaced, so the runs of spaces line the three rows up into
            ' columns. With a proportional font the columns would no longer line up.
            Case 140
                'ADC'
                GFX.DrawString("1 D   4 C      " & Environment.NewLine & "2 R   5 U   7 A" & Environment.NewLine & "3 A   6 L      ", New Font("Courier New", 48), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'NOON'
            Case 141
                GFX.DrawString("noon t2he", New Font("Verdana", 64), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'SIGNSTOP'
            Case 142
                GFX.DrawString("1", New Font("Arial", 270, FontStyle.Bold), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The white disc is painted after the large digit, so it hides part of the digit.
                ' If the two calls are swapped, the disc is covered and has no effect.
                GFX.FillEllipse(Brushes.White, New Rectangle(400, 248, 32, 32))
            Case 143
                'STORY OF VOOO'
                GFX.DrawString("8", New Font("Arial", 270), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' As in Case 138, the small words are placed at fixed points over the 270-point
                ' digit, at (384, 160) and (360, 280).
                GFX.DrawString("a", New Font("Times New Roman", 36), Brushes.Brown, 384, 160)
                GFX.DrawString("sas", New Font("Times New Roman", 36), Brushes.Brown, 360, 280)
            Case 144
                'SOUP'
                Dim p As New Pen(Color.Gray, 10)
                GFX.DrawString("SOUP", New Font("Arial", 124, FontStyle.Bold), Brushes.ForestGreen, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The 10-pixel grey line is vertical, at x 584 from y 191 to 267, beside the large
                ' bold word.
                GFX.DrawLine(p, 584, 191, 584, 267)
                p.Dispose()
            Case 145
                'BELT HITTING'
                Dim p As New Pen(Color.Red, 24)
                GFX.DrawString("belt" & Environment.NewLine & "hitting", New Font("Times New Roman", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawEllipse(p, New Rectangle(256, 168, 296, 208))
                ' The ellipse's bounding box spans x 256 to 552 and y 168 to 376. The line starts
                ' at its top-right corner (552, 168) but ends at (296, 376), 40 pixels right of
                ' the bottom-left corner.
                GFX.DrawLine(p, 552, 168, 296, 376)
                p.Dispose()
            Case 146
                'GOGOGO'
                GFX.DrawString("GO GO GO" & Environment.NewLine & "GO" & Environment.NewLine & "GO" & Environment.NewLine & "GO", New Font("Times New Roman", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'ROOT TOOR'
            Case 147
                GFX.DrawString("R", New Font("Times New Roman", 72), Brushes.Brown, 224, 136)
                GFX.DrawString("O", New Font("Times New Roman", 72), Brushes.Brown, 496, 136)
                GFX.DrawString("O", New Font("Times New Roman", 72), Brushes.Brown, 496, 344)
                ' Rotating 180 degrees about (284, 444) draws the letter upside down, occupying
                ' the area above and to the left of that point; the other three letters are drawn
                ' unrotated at fixed points.
                GFX.TranslateTransform(284, 444)
                GFX.RotateTransform(180)
                GFX.DrawString("T", New Font("Times New Roman", 72), Brushes.Brown, 0, 0)
                GFX.ResetTransform()
            Case 148
                'FUNNY WORDS'
                GFX.DrawString("funny", New Font("Verdana", 48), Brushes.Black, 176, 224)
                GFX.DrawString("funny", New Font("Verdana", 48), Brushes.Black, 176, 288)
                For i = 0 To 3
                    ' Four copies at x 392, 64 pixels apart (y 160, 224, 288 and 352), to the
                    ' right of the two copies at x 176.
                    GFX.DrawString("words", New Font("Verdana", 48), Brushes.Black, 392, 160 + 64 * i)
                Next
            Case 149
                'JOB'
                GFX.DrawString("job", New Font("Arial", 48), Brushes.Black, New RectangleF(248, 216, 328, 96), centered)
                ' Same text-and-frame rectangle as Case 3, so the frame still encloses the word's
                ' layout box exactly.
                GFX.DrawRectangle(Pens.Black, New Rectangle(248, 216, 328, 96))
            ' DrawImage copies the source rectangle in miscBmp pixels and stretches it to the
            ' destination. In Case 150 that is 79 by 27 scaled up to 304 by 96, about 3.8 times
            ' wider and 3.6 times taller.
            Case 150
                'TRISO'
                GFX.DrawImage(miscBmp, New Rectangle(264, 240, 304, 96), New Rectangle(628, 168, 79, 27), GraphicsUnit.Pixel)
            ' Same destination box as Case 150, but the 75 by 17 source is stretched about 4.1
            ' times across and 5.6 times down, so the image looks taller than its source.
            Case 151
                'OLEO' '[slit]'
                GFX.DrawImage(miscBmp, New Rectangle(264, 240, 304, 96), New Rectangle(846, 156, 75, 17), GraphicsUnit.Pixel)
            Case 152
                'TELL AGENT'
                GFX.TranslateTransform(640, 200)
                ' A 90-degree clockwise turn about (640, 200) makes the word read from top to
                ' bottom, starting at that point.
                GFX.RotateTransform(90)
                GFX.DrawString("SHOW", New Font("Arial", 48), Brushes.Black, 0, 0)
                GFX.ResetTransform()
            Case 153
                'GLASS'
                Dim gp As New GraphicsPath
                ' Same outline-path technique as Case 117, stroked in black with Arial.
                gp.AddString("GLASS", New FontFamily("Arial"), CInt(FontStyle.Regular), 64, pos(0), centered)
                GFX.DrawPath(Pens.Black, gp)
                gp.Dispose()
            Case 154
                'HIDDEN'
                GFX.DrawString("BSIECKD", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'NGE ALX Z'
            Case 155
                GFX.DrawString("R THESE" & Environment.NewLine & Environment.NewLine & "EEE E" & Environment.NewLine & "EEE E", New Font("Verdana", 48), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'AGED'
            Case 156
                ' The arrow is part of the middle line, and the leading spaces in that line shift
                ' it relative to the lines above and below.
                GFX.DrawString("aged" & Environment.NewLine & "→  aged" & Environment.NewLine & "aged", New Font("Times New Roman", 48), Brushes.Brown, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 157
                'SMOKE'
                GFX.DrawString("SMOKE" & Environment.NewLine & "G", New Font("Times New Roman", 48), Brushes.DimGray, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'SPACE'
            Case 158
                ' Same narrow right-edge column as Case 75, taller, running from y 124 to 408.
                GFX.DrawString("SPACE", New Font("Arial", 36), Brushes.Black, New RectangleF(712, 124, 40, 284), centered)
            Case 159
                'DAY'
                Dim p As New Pen(Color.DarkBlue, 12)
                ' Same line-then-text order as Case 113, here from x 368 to 432 at y 312.
                GFX.DrawLine(p, 368, 312, 432, 312)
                GFX.DrawString("DAY", New Font("Times New Roman", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                p.Dispose()
            Case 160
                'E_CUSES'
                GFX.DrawString("e_cuses", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'SUB'
            Case 161
                ' Two words only, one near the top (y 104) and one near the bottom (y 390).
                GFX.DrawString("shut", New Font("Verdana", 36), Brushes.Black, 312, 104)
                GFX.DrawString("sit", New Font("Verdana", 36), Brushes.Black, 344, 390)
                'TUNE'
            Case 162
                ' The same word in four fonts and colours, stacked 64 pixels apart at x 296 (y
                ' 144, 208, 272 and 336).
                GFX.DrawString("TUNE", New Font("Times New Roman", 48), Brushes.Black, 296, 144)
                GFX.DrawString("tune", New Font("Arial", 48), Brushes.Blue, 296, 208)
                GFX.DrawString("TUNE", New Font("Microsoft Sans Serif", 48), Brushes.Red, 296, 272)
                GFX.DrawString("tune", New Font("Courier New", 48), Brushes.Green, 296, 336)
            Case 163
                'MUST WHAT'
                GFX.TranslateTransform(256, 352)
                GFX.RotateTransform(270)
                GFX.DrawString("WHAT", New Font("Times New Roman", 48), Brushes.Black, 0, 0)
                ' The reset is needed before the next TranslateTransform. Without it the second
                ' translation would be applied in the already-rotated coordinates, and the second
                ' word would land somewhere else.
                GFX.ResetTransform()
                GFX.TranslateTransform(496, 176)
                ' The first word is turned 270 degrees and reads upward from (256, 352); this one
                ' is turned 90 degrees and reads downward from (496, 176).
                GFX.RotateTransform(90)
                GFX.DrawString("MUST", New Font("Times New Roman", 48), Brushes.Black, 0, 0)
                GFX.ResetTransform()
            Case 164
                'DREAMS'
                Dim br As New SolidBrush(Color.FromArgb(150, 70, 70, 70))
                ' The text is drawn first so the translucent ellipses below lie over it. The
                ' brush's alpha of 150 out of 255 lets the blue text show through the grey. The
                ' three ellipses step right by 88 and down by 24 and then 16.
                GFX.DrawString("DREAMS", New Font("Times New Roman", 48), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.FillEllipse(br, New Rectangle(218, 210, 144, 32))
                GFX.FillEllipse(br, New Rectangle(306, 234, 144, 32))
                GFX.FillEllipse(br, New Rectangle(394, 250, 144, 32))
                br.Dispose()

            Case 165
                'MR QQQ'
                GFX.DrawString("X QQQ ME", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 166
                '_____RANGE'
                GFX.DrawString(".___range", New Font("Verdana", 64), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 167
                'MORE'
                GFX.DrawString("more" & Environment.NewLine & "more" & Environment.NewLine & "more" & Environment.NewLine & "more", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The 144-point letter at (136, 200) is drawn after the centred block, so it sits
                ' to its left and covers it wherever the two overlap.
                GFX.DrawString("E", New Font("Verdana", 144), Brushes.Red, 136, 200)
                'MORE'
            Case 168
                GFX.DrawString("millio1n", New Font("Verdana", 64), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 169
                '$0'
                GFX.DrawString("all" & Environment.NewLine & "all" & Environment.NewLine & "all" & Environment.NewLine & "all", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' Same pattern as Case 167: a large fixed-position text at (88, 150) drawn after
                ' the centred lines.
                GFX.DrawString("$0", New Font("Verdana", 144), Brushes.Green, 88, 150)
            Case 170
                'DAYDAY'
                GFX.DrawString("DAYDAYOUT", New Font("Verdana", 64), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 171
                'EZ'
                GFX.DrawString("EZ" & Environment.NewLine & "iiiiii", New Font("Verdana", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)

            Case 172
                'MAT'
                GFX.DrawString("uPLATm", New Font("Arial", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 173
                'YOUROUT'
                GFX.DrawString("You're" & Environment.NewLine & "out", New Font("Times New Roman", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' Three copies 80 pixels apart (x 296, 376 and 456) at y 214, over the centred
                ' two-line text.
                GFX.DrawString("X", New Font("Times New Roman", 72), Brushes.Red, 296, 214)
                GFX.DrawString("X", New Font("Times New Roman", 72), Brushes.Red, 376, 214)
                GFX.DrawString("X", New Font("Times New Roman", 72), Brushes.Red, 456, 214)
            Case 174
                '22222'
                GFX.DrawString("22222" & Environment.NewLine & "day", New Font("Verdana", 72), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 175
                'POWER'
                GFX.DrawString("power" & Environment.NewLine & "power" & Environment.NewLine & "→  power", New Font("Times New Roman", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 176
                'APPLAUSE'
                GFX.DrawString("a", New Font("Times New Roman", 48), Brushes.Blue, 368, 144)
                ' The eight letters are placed one by one around a loop, starting near the top at
                ' (368, 144) and going clockwise back to (296, 176).
                GFX.DrawString("p", New Font("Times New Roman", 48), Brushes.Blue, 432, 184)
                GFX.DrawString("p", New Font("Times New Roman", 48), Brushes.Blue, 496, 232)
                GFX.DrawString("l", New Font("Times New Roman", 48), Brushes.Blue, 480, 312)
                GFX.DrawString("a", New Font("Times New Roman", 48), Brushes.Blue, 408, 344)
                GFX.DrawString("u", New Font("Times New Roman", 48), Brushes.Blue, 328, 312)
                GFX.DrawString("s", New Font("Times New Roman", 48), Brushes.Blue, 256, 248)
                GFX.DrawString("e", New Font("Times New Roman", 48), Brushes.Blue, 296, 176)
                'RIGHTWRONG'
            Case 177
                GFX.DrawString("wrong wrong", New Font("Verdana", 48, FontStyle.Strikeout), Brushes.Red, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The strikeout and underline styles are part of each Font, so the lines come from
                ' GDI+ and follow the glyph widths.
                GFX.DrawString("right", New Font("Verdana", 48, FontStyle.Underline), Brushes.Green, 328, 320)
            Case 178
                'GIVEGET'
                GFX.DrawString("give   get" & Environment.NewLine & "give   get" & Environment.NewLine & "give   get" & Environment.NewLine & "give   get", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)

            Case 179
                'RIGHIG'
                GFX.DrawString("right=right", New Font("Verdana", 64), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)

            Case 180
                'GOTTEN'
                GFX.DrawString("sweet   sweet" & Environment.NewLine & "B     B" & Environment.NewLine & "gotten" & Environment.NewLine & "gotten" & Environment.NewLine & "gotten" & Environment.NewLine & "gotten", New Font("Verdana", 36), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 181
                '<cc>'
                GFX.DrawString("sailing" & Environment.NewLine & "ccccccc", New Font("Verdana", 48), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 182
                'MIL'
                GFX.DrawString("3:42", New Font("Verdana", 48), Brushes.Black, New RectangleF(376, 120, 40, 296), centered)
            Case 183
                'THOUGHT BUT'
                GFX.DrawString("thought thought", New Font("Times New Roman", 48), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawString("but", New Font("Times New Roman", 48), Brushes.Black, 464, 192)
            Case 184
                'MUSICEARS'
                GFX.DrawString("MUSIC11EARS", New Font("Arial", 48, FontStyle.Bold), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 185
                'ISLIST'
                Dim s As String = ""
                For i = 0 To 4
                    ' Each pass appends one line and a line break, so s ends with five lines
                    ' followed by a trailing NewLine.
                    s += "is  is" & Environment.NewLine
                Next
                GFX.DrawString(s, New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 186
                'YYMEUR'
                GFX.DrawString("YY UR" & Environment.NewLine & "YY UB" & Environment.NewLine & "IC UR" & Environment.NewLine & "YY4ME", New Font("Verdana", 48), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 187
                'SK8'
                GFX.DrawString("SK8", New Font("Arial", 48, FontStyle.Strikeout), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawLine(Pens.DarkBlue, 352, 320, 352, 384)
                GFX.DrawLine(Pens.DarkBlue, 384, 320, 384, 384)
                GFX.DrawLine(Pens.DarkBlue, 416, 320, 416, 384)
                GFX.DrawLine(Pens.DarkBlue, 448, 320, 448, 384)
            Case 188
                'STORY OF VOOO'
                GFX.DrawString("9", New Font("Arial", 270), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' A small overlay word at fixed (364, 140) on the 270-point digit, the same point
                ' used in Case 138.
                GFX.DrawString("as", New Font("Times New Roman", 36), Brushes.Blue, 364, 140)
            Case 189
                'LOGO'
                GFX.DrawString("K", New Font("Microsoft Sans Serif", 144), Brushes.Gray, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' Both strings share the pos(0) box, so the smaller blue text is centred over the
                ' 144-point grey letter drawn before it.
                GFX.DrawString("WHY 9?", New Font("Times New Roman", 48), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 190
                'FIZ6'
                GFX.DrawString("Fiz 6", New Font("Verdana", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'VERTICAL LINE PUZZLE'
            Case 201
                Dim p As New Pen(Color.Black, 20)
                Dim p2 As New Pen(Color.Blue, 16)
                For i As Integer = 0 To 3
                    ' The same pen is reused for all four lines, so EndCap must be set on every
                    ' pass. The row with i = 2 (y 288) gets no arrowhead, while rows at y 192, 240
                    ' and 336 do.
                    If (i <> 2) Then p.EndCap = LineCap.ArrowAnchor Else p.EndCap = LineCap.NoAnchor
                    GFX.DrawLine(p, 208, 192 + 48 * i, 480, 192 + 48 * i)
                Next
                p2.EndCap = LineCap.ArrowAnchor
                ' The blue arrow runs from x 632 back to 512, so its head points left, along the y
                ' 288 row that has no head.
                GFX.DrawLine(p2, 632, 288, 512, 288)
                p.Dispose()
                p2.Dispose()
                'HORZONTAL LINE  PUZZLE'
            Case 202
                GFX.DrawString("I I I" & Environment.NewLine & "I I I I", New Font("Verdana", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'WET EAR'
            Case 203
                GFX.DrawString("WET", New Font("Times New Roman", 144), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' Three small red copies at scattered fixed points, over the 144-point text
                ' centred in pos(0).
                GFX.DrawString("EAR", New Font("Arial", 36), Brushes.Red, 232, 192)
                GFX.DrawString("EAR", New Font("Arial", 36), Brushes.Red, 448, 216)
                GFX.DrawString("EAR", New Font("Arial", 36), Brushes.Red, 288, 264)
            Case 204
                'MAN MAGNET'
                GFX.DrawString("a good  a good" & Environment.NewLine & "a good  a good" & Environment.NewLine & "7:45 PM", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The large letter at (66, 186) sits left of the centred block, as in Case 167.
                GFX.DrawString("E", New Font("Arial", 124), Brushes.Red, 66, 186)
                'NDN'
            Case 205
                ' The 18-point size keeps the three rows small inside pos(0); the middle row has
                ' one more group than the others.
                GFX.DrawString("ndn ndn ndn" & Environment.NewLine & "ndn ndn ndn ndn" & Environment.NewLine & "ndn ndn ndn", New Font("Verdana", 18), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'RON'
            Case 206
                Dim phantomRonPen As New Pen(Color.Maroon, 20)
                phantomRonPen.EndCap = LineCap.ArrowAnchor
                GFX.DrawString("RON", New Font("Arial", 36), Brushes.Black, 328, 136)
                GFX.DrawString("RON", New Font("Arial", 36), Brushes.Black, 328, 184)
                GFX.DrawString("RON", New Font("Arial", 36), Brushes.Black, 328, 272)
                GFX.DrawString("RON", New Font("Arial", 36), Brushes.Black, 328, 320)
                GFX.DrawString("RON", New Font("Arial", 36), Brushes.Black, 328, 368)
                ' The thick arrow points right, from x 136 to 256 at y 328. The two thin lines
                ' below it run from its tip area up to (328, 272) and down to (328, 408), between
                ' the copies of the word.
                GFX.DrawLine(phantomRonPen, 136, 328, 256, 328)
                GFX.DrawLine(Pens.Black, 328, 272, 256, 334)
                GFX.DrawLine(Pens.Black, 256, 344, 328, 408)
                phantomRonPen.Dispose()
                'FRY NG PAN'
            Case 207
                Dim brokenPan As New Pen(Color.Red, 16)
                ' The red text uses a fixed box, while the orange text below it uses pos(0), so
                ' they overlap only while pos(0) has its usual position.
                GFX.DrawString("FRY NG PAN", New Font("Arial", 48), Brushes.Red, New RectangleF(200, 152, 440, 96), centered)
                GFX.DrawString("F RE", New Font("Times New Roman", 48), Brushes.Orange, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The thick red line is almost vertical, from (356, 200) to (368, 288), across the
                ' red text.
                GFX.DrawLine(brokenPan, 356, 200, 368, 288)
                brokenPan.Dispose()

            Case 208
                'STREET'
                GFX.DrawString("LOOK", New Font("Times New Roman", 36), Brushes.Black, 240, 208)
                GFX.DrawString("KOOL", New Font("Times New Roman", 36), Brushes.Black, 240, 256)
                GFX.DrawString("YOU", New Font("Times New Roman", 36), Brushes.Green, 464, 256)
                ' The word is placed in a 40-pixel-wide, 336-pixel-tall column, so it wraps
                ' vertically at x 488, right of the two stacked words.
                GFX.DrawString("STREET", New Font("Arial", 36), Brushes.Violet, New RectangleF(488, 112, 40, 336), centered)
                'GONE'
            Case 209
                GFX.DrawString("gone" & Environment.NewLine & "gotten" & Environment.NewLine & "gotten" & Environment.NewLine & "gotten" & Environment.NewLine & "!gotten", New Font("Verdana", 36), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 210
                'DISAPPEAR'
                GFX.DrawString("di2s3p4e5n6s7a8b9le", New Font("Verdana", 48), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'SUN'
            Case 211
                Dim br = New HatchBrush(HatchStyle.LargeConfetti, Color.DodgerBlue, Color.Cyan)
                ' Fill first and then outline with the same rectangle, so the black edge lies on
                ' the hatched disc, with the centred text painted on top of both.
                GFX.FillEllipse(br, New Rectangle(288, 168, 216, 216))
                GFX.DrawEllipse(Pens.Black, New Rectangle(288, 168, 216, 216))
                GFX.DrawString("1111", New Font("Times New Roman", 48), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                br.Dispose()
            Case 212
                'MESS'
                GFX.DrawString("hioiwieir", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'MATTER ENERGY'
            Case 213
                GFX.DrawString("3/21 - 6/21" & Environment.NewLine & "105°", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 214
                'LEVEL'
                GFX.DrawString("LEHEVE", New Font("Verdana", 48), Brushes.Orange, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'LEE'
            Case 215
                GFX.DrawString("LEE" & Environment.NewLine & "LEE" & Environment.NewLine & "→  lee", New Font("Times New Roman", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 216
                'NESS'
                GFX.DrawString("N  E  S  S" & Environment.NewLine & "→  NESS", New Font("Times New Roman", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 217
                'SEA'
                GFX.DrawString("SEA", New Font("Times New Roman", 72), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The second copy of the letter is drawn in a different colour at fixed (358, 150)
                ' over the 72-point word.
                GFX.DrawString("E", New Font("Times New Roman", 72), Brushes.ForestGreen, 358, 150)
                'MORE LESS'
            Case 218
                For i = 0 To 2
                    ' Each pass draws a pair of lines, with "less" 40 pixels under "more", and the
                    ' pairs repeat every 80 pixels: "more" at y 144, 224 and 304, "less" at 184,
                    ' 264 and 344.
                    GFX.DrawString("more", New Font("Verdana", 36), Brushes.ForestGreen, 336, 144 + i * 80)
                    GFX.DrawString("less", New Font("Verdana", 36, FontStyle.Underline), Brushes.Red, 336, 184 + i * 80)
                Next
            Case 219
                'WORD'
                GFX.DrawString("WORD", New Font("Times New Roman", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The smaller text is placed at fixed (544, 304), low and to the right of the
                ' centred word.
                GFX.DrawString("YYYY", New Font("Times New Roman", 36), Brushes.Orange, 544, 304)
            Case 220
                'BOOOO'
                GFX.DrawImage(miscBmp, New Rectangle(224, 192, 42, 38), New Rectangle(878, 0, 42, 38), GraphicsUnit.Pixel)
                GFX.DrawImage(miscBmp, New Rectangle(328, 224, 42, 38), New Rectangle(878, 0, 42, 38), GraphicsUnit.Pixel)
                GFX.DrawImage(miscBmp, New Rectangle(440, 264, 42, 38), New Rectangle(878, 0, 42, 38), GraphicsUnit.Pixel)
            Case 221
                Dim p As New Pen(Color.Black, 20)
                ' drawObj draws into the 144 by 144 square first. The 20-pixel line from (362,
                ' 314) to (410, 362) at 45 degrees and the letter are then painted over it.
                drawObj(74, New Rectangle(256, 216, 144, 144))
                GFX.DrawLine(p, 362, 314, 410, 362)
                GFX.DrawString("t", New Font("Arial", 72), Brushes.Black, 400, 256)
                p.Dispose()
            Case 222
                'GATE'
                GFX.DrawString("G A T E", New Font("Times New Roman", 96, FontStyle.Bold), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' A small 36-point letter at fixed (136, 200), to the left of the wide bold text.
                GFX.DrawString("e", New Font("Times New Roman", 36), Brushes.Maroon, 136, 200)
            ' The 58 by 38 source is stretched to 296 by 128, about 5.1 times wider and 3.4 times
            ' taller.
            Case 223
                'CHASM'
                GFX.DrawImage(miscBmp, New Rectangle(256, 224, 296, 128), New Rectangle(866, 520, 58, 38), GraphicsUnit.Pixel)
            Case 224
                'ISLAND'
                GFX.DrawString("ITHISIALS", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 225
                'S K T I C'
                GFX.DrawString("S", New Font("Arial", 72), Brushes.Black, 184, 224)
                ' The letter sizes shrink toward the middle: the outer pair is 72 points, the next
                ' pair 48, and the single centre letter 36.
                GFX.DrawString("K", New Font("Arial", 72), Brushes.Black, 528, 224)
                GFX.DrawString("T", New Font("Arial", 48), Brushes.Black, 288, 264)
                GFX.DrawString("C", New Font("Arial", 48), Brushes.Black, 448, 264)
                GFX.DrawString("I", New Font("Arial", 36), Brushes.Black, 384, 280)
            Case 226
                'YO MIND'
                GFX.DrawString("YO__ MIND", New Font("Verdana", 48), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'GRUMPS'
            Case 227
                GFX.DrawString("ARUMPS", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'APOSTROPHE'
            Case 228
                GFX.DrawString("A", New Font("Arial", 224), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The small blue word is placed at fixed (366, 210) so it falls inside the
                ' 224-point letter centred in pos(0).
                GFX.DrawString("mat", New Font("Times New Roman", 24), Brushes.Blue, 366, 210)
                'SKY FORGOT'
            Case 229
                ' The four boxes form a frame around the central word. The top box is 136 by 40 at
                ' y 152, the bottom box 136 by 45 at y 360, and two 24-pixel-wide side columns at
                ' x 304 and 464 span y 152 to 400, each side word wrapping vertically.
                GFX.DrawString("ocean", New Font("Times New Roman", 36), Brushes.Aqua, New RectangleF(328, 152, 136, 40), centered)
                GFX.DrawString("navy", New Font("Times New Roman", 36), Brushes.Navy, New RectangleF(328, 360, 136, 45), centered)
                GFX.DrawString("sky", New Font("Times New Roman", 36), Brushes.SkyBlue, New RectangleF(304, 152, 24, 248), centered)
                GFX.DrawString("royal", New Font("Times New Roman", 36), Brushes.RoyalBlue, New RectangleF(464, 152, 24, 248), centered)
                GFX.DrawString("sing", New Font("Arial", 36), Brushes.Black, 344, 256)
                'WAVEFORM'
            Case 230
                GFX.DrawString("WBOEAORDS", New Font("Verdana", 48), Brushes.Brown, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 231
                'TOPOLOGY'
                GFX.DrawString("SLPAOSTCE", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 232
                'SE'
                GFX.DrawString("SE SE SE" & Environment.NewLine & "SE SE SE SE" & Environment.NewLine & "SE SE SE", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 233
                'IM'
                GFX.DrawString("I'm   U   ", New Font("Arial", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' Two thin lines start just below the text, near x 288 and 304 at y 320, and
                ' spread downward to (256, 392) and (344, 400).
                GFX.DrawLine(Pens.Black, 288, 320, 256, 392)
                GFX.DrawLine(Pens.Black, 304, 320, 344, 400)
            Case 234
                'TIMING'
                GFX.DrawString("TIMEEEEEE" & Environment.NewLine & "GO", New Font("Verdana", 48), Brushes.Green, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'SHIFT'
            Case 235
                GFX.DrawString("pdoivoel", New Font("Verdana", 48), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'CRAM'
            Case 236
                GFX.DrawString("TIMING" & Environment.NewLine & "TIM ING", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'SKATE BOARD'
            Case 237
                GFX.DrawString("now  re", New Font("Arial", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawString("he", New Font("Times New Roman", 36), Brushes.Blue, 424, 176)
                'NUM'
            Case 238
                GFX.DrawString("7s0a1f6e3ty4", New Font("Verdana", 48), Brushes.ForestGreen, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'SEVPON CRAM'
            Case 239
                GFX.DrawString("sev", New Font("Times New Roman", 72), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' Two 144-point bold digits at x 216 and 392, both at y 128, drawn over the
                ' 72-point word centred in pos(0).
                GFX.DrawString("1", New Font("Arial", 144, FontStyle.Bold), Brushes.ForestGreen, 216, 128)
                GFX.DrawString("1", New Font("Arial", 144, FontStyle.Bold), Brushes.ForestGreen, 392, 128)
                'OPER'
            Case 240
                GFX.DrawString("operator", New Font("Times New Roman", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The large time string starts very high, at y 47, above the word centred in
                ' pos(0).
                GFX.DrawString("8:45", New Font("Arial", 144, FontStyle.Bold), Brushes.Blue, 192, 47)
                'PETS'
            Case 241
                GFX.DrawString("take  pets", New Font("Verdana", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'POWER WILL'
            Case 242
                GFX.DrawString("12345" & Environment.NewLine & "us", New Font("Verdana", 72), Brushes.Green, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'TIME'
            Case 243
                GFX.DrawString("t i m e" & Environment.NewLine & "ab de", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 244
                'HIJKLMNO'
                GFX.DrawString("HIJKLMNO", New Font("Verdana", 48), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'GLANCE'
            Case 245
                ' Four 56-pixel-wide columns, 100 pixels apart (x 216, 316, 416 and 516), each
                ' wrapping the same word down a 280-pixel height.
                For i As Integer = 0 To 3
                    GFX.DrawString("SBARG", New Font("Times New Roman", 36), Brushes.Blue, New RectangleF(216 + 100 * i, 144, 56, 280), centered)
                Next
                'NO WAY'
            Case 246
                GFX.DrawString("no" & Environment.NewLine & "ways  it  ways", New Font("Verdana", 48), Brushes.Green, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'ME Q'
            Case 247
                GFX.DrawString("ME QUIT", New Font("Verdana", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'GLANCE'
            Case 248
                ' The second line is its number followed only by spaces. Whether trailing spaces
                ' count when the line is centred depends on the MeasureTrailingSpaces flag of the
                ' StringFormat in centered.
                GFX.DrawString("1.  glance" & Environment.NewLine & "2.                 " & Environment.NewLine & "3.  glance" & Environment.NewLine & "4.  glance", New Font("Verdana", 48), Brushes.Green, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'ANOTHER'
            Case 249
                GFX.DrawString("another1", New Font("Verdana", 72), Brushes.Maroon, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'VS U'
            Case 250
                GFX.DrawString("13579" & Environment.NewLine & "vs." & Environment.NewLine & "U", New Font("Verdana", 72), Brushes.Red, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'DO OR DO'
            Case 251
                GFX.DrawString("DO12''OR", New Font("Verdana", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'US'
            Case 252
                ' The small words at (232, 304) and (488, 304) lie either side of the 244-point
                ' letter's lower part.
                GFX.DrawString("U", New Font("Times New Roman", 244), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawString("am", New Font("Times New Roman", 36), Brushes.Black, 232, 304)
                GFX.DrawString("us", New Font("Times New Roman", 36), Brushes.Black, 488, 304)
                'NEO
            Case 253
                GFX.DrawString("O2NE", New Font("Arial", 144), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'DOX'
            Case 254
                GFX.DrawString("DOX" & Environment.NewLine & "DOX", New Font("Verdana", 64), Brushes.Green, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'BEES'
            Case 255
                GFX.DrawString("¼¼¼" & Environment.NewLine & "¼¼¼" & Environment.NewLine & "¼¼¼", New Font("Times New Roman", 48), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'DAWN'
            Case 256
                ' This Pen is built from a brush, not a Color, and is 6 pixels wide.
                Dim PlusPen As New Pen(Brushes.SkyBlue, 6)
                GFX.DrawString("dawn", New Font("Times New Roman", 36), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The two short segments form a shallow V meeting around x 400 to 408, y 260,
                ' below the centred word.
                GFX.DrawLine(PlusPen, 352, 252, 400, 260)
                GFX.DrawLine(PlusPen, 408, 260, 440, 252)
                ' The 16-pixel-wide box is narrower than any pair of 18-point letters, so the word
                ' wraps into a vertical column of single letters from y 80 down.
                GFX.DrawString("gnitteg", New Font("Times New Roman", 18), Brushes.ForestGreen, New RectangleF(392, 80, 16, 192), centered)
                PlusPen.Dispose()
                'NUMBER GRID'
            Case 257
                ' Verdana is proportional, so the spaces only roughly align the digits and letters
                ' into a grid; changing the font moves them.
                GFX.DrawString("N  3  N" & Environment.NewLine & "1 N    5" & Environment.NewLine & "  9  7    N" & Environment.NewLine & "N  N  1", New Font("Verdana", 48), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'FOOT'
            Case 258
                GFX.DrawString("FOOT" & Environment.NewLine & "FOOT" & Environment.NewLine & "FOOT", New Font("Verdana", 36), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The 144-point letter at (184, 154) and the bold underscore at (504, 184) sit
                ' either side of the centred three-line text.
                GFX.DrawString("L", New Font("Arial", 144), Brushes.Green, 184, 154)
                GFX.DrawString("_", New Font("Times New Roman", 72, FontStyle.Bold), Brushes.Blue, 504, 184)
                'EVERVISE'
            Case 259
                ' The double NewLine before the last line leaves an empty row, separating it from
                ' the four lines above.
                GFX.DrawString("ever" & Environment.NewLine & "ever" & Environment.NewLine & "ever" & Environment.NewLine & "ever" & Environment.NewLine & Environment.NewLine & "ever", New Font("Verdana", 36), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)

            Case 260
                'D GO'
                GFX.DrawString("D", New Font("Times New Roman", 144), Brushes.Green, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                GFX.DrawString(",", New Font("Arial", 36), Brushes.Black, 382, 230)
                'STANCE'
            Case 261
                GFX.DrawString("STA4NCE", New Font("Arial", 72), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'SWITCHBOARD'
            Case 262
                ' The digit is rotated 90 degrees about (296, 256). ResetTransform runs before the
                ' square and the second digit, so both of those use plain screen coordinates.
                GFX.TranslateTransform(296, 256)
                GFX.RotateTransform(90)
                GFX.DrawString("2", New Font("Times New Roman", 72), Brushes.Green, 0, 0)
                GFX.ResetTransform()
                GFX.DrawRectangle(Pens.Black, New Rectangle(344, 264, 80, 80))
                GFX.DrawString("1", New Font("Times New Roman", 72), Brushes.Green, 464, 248)
                'B10'
            Case 263
                ' The gradient brush is built over pos(0) at 45 degrees, so the colour blend spans
                ' the same rectangle the text is centred in. False means the angle is not adjusted
                ' for the rectangle's aspect ratio.
                Dim BlackBlue As New LinearGradientBrush(pos(0), Color.Black, Color.Blue, 45, False)
                GFX.DrawString("B10", New Font("Verdana", 200), BlackBlue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                BlackBlue.Dispose()
                'MILE'
            Case 264
                GFX.DrawString("M1Y L1I1F1E", New Font("Arial", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                'HEROES COMBINE'
            Case 265
                GFX.DrawString("got    heroes heroes" & Environment.NewLine & "got    heroes heroes" & Environment.NewLine & "got    heroes heroes" & Environment.NewLine & "got    heroes heroes" & Environment.NewLine & "        heroes heroes", New Font("Verdana", 36), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)

            ' The 57 by 31 source is stretched into the same 296 by 128 box as Case 223, about 5.2
            ' times wider and 4.1 times taller.
            Case 266
                'LAMP LIGHT'
                GFX.DrawImage(miscBmp, New Rectangle(256, 224, 296, 128), New Rectangle(452, 419, 57, 31), GraphicsUnit.Pixel)
            Case 267
                'OR'
                GFX.DrawString("or", New Font("Verdana", 48), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
                ' The large blue digits start at fixed (264, 130), and three identical rows follow
                ' 48 pixels apart (y 294, 342 and 390) below the centred word.
                GFX.DrawString("111111", New Font("Verdana", 72), Brushes.Blue, 264, 130)
                GFX.DrawString("another     another", New Font("Verdana", 36), Brushes.Maroon, 224, 294)
                GFX.DrawString("another     another", New Font("Verdana", 36), Brushes.Maroon, 224, 342)
                GFX.DrawString("another     another", New Font("Verdana", 36), Brushes.Maroon, 224, 390)
                'E.E.'
            Case 268
                ' The double NewLine after the first word leaves an empty row between it and the
                ' three lines below.
                GFX.DrawString("zero" & Environment.NewLine & Environment.NewLine & "M.D." & Environment.NewLine & "Ph.D." & Environment.NewLine & "DDS", New Font("Verdana", 48), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
            Case 269
                'UOND'
                GFX.DrawString("DNUO", New Font("Verdana", 72), Brushes.Blue, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
        End Select
    End Sub

End Class
