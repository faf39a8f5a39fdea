' Paints the whole shop screen onto GFX on each call: the stretched shop backdrop, fixed panels,
' the Cool counter and three menu entries, then a layer chosen by shopMode, and finally
' drawErrText and drawHUD on top. Every element is placed by the shared pos array of rectangles,
' and the stuff array uses the same indices, so a positive stuff(i) draws the text at pos(i) with
' brushCycle(cycleNum) or outlines it with penCycle(cycleNum). Letters sit at pos(100 + j), skill
' toggles at 21–23, skill names at 41–43, levels at 51–53, size choices at 61–65, the two buttons
' at 7 and 8 and the price tag at 9. Later draws cover earlier ones, so the order of steps sets
' what ends up visible.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    'Graphic objects 


#Region "shop varibles"
#End Region

    ''' <summary>
    ''' GFX, shopBmp, miscBmp, the string formats and the brush and pen cycles must be ready, and
    ''' pos and stuff need at least 136 entries because the letter loop reaches index 135.
    ''' </summary>
    Private Sub drawShop()
        'Draw's the shop bitmaps and provides the shop objects with cursors
        Dim shopPen As New Pen(Color.White, 3)
        Dim shopPen2 As New Pen(Color.FromArgb(190, 245, 132, 119), 6)
        ' Drawn first so every later panel and string lands over the backdrop.
        GFX.DrawImage(shopBmp, Me.ClientRectangle)
        draw3DRect(shopPen, Color.FromArgb(178, 0, 0, 192), Color.FromArgb(178, 64, 64, 255), pos(0), 10)
        draw3DRect(shopPen2, Color.FromArgb(178, 245, 175, 173), Color.FromArgb(178, 243, 231, 209), pos(1), 4)
        ' The text goes in after the panel at pos(1) so it is not covered by it.
        GFX.DrawString(correctString, New Font("Arial", 20, FontStyle.Regular), Brushes.Black, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
        GFX.DrawImage(miscBmp, pos(2), New Rectangle(0, 491, 42, 94), GraphicsUnit.Pixel)
        GFX.DrawString("Cool", New Font("Verdana", 24, FontStyle.Bold), Brushes.Black, New RectangleF(pos(5).X, pos(5).Y, pos(5).Width, pos(5).Height), centered)
        draw3DRect(Pens.Black, Color.FromArgb(170, 255, 224, 192), Color.FromArgb(140, 255, 255, 192), pos(6), 4)
        ' PadLeft keeps short values right-aligned in a fixed width, so 7 becomes "  7"; values of
        ' 1000 or more are not padded or cut.
        GFX.DrawString(cool.ToString.PadLeft(3, " "c), New Font("Verdana", 28), Brushes.Blue, New RectangleF(pos(6).X, pos(6).Y, pos(6).Width, pos(6).Height), alignRight)


        ' IIf evaluates both branches and returns Object, so CType is needed to get a Brush back;
        ' a positive stuff(10) switches the entry to the cycling brush.
        GFX.DrawString("Buy Letters", New Font("Microsoft Sans Serif", 28, FontStyle.Bold), CType(IIf(stuff(10) > 0, brushCycle(cycleNum), Brushes.White), Brush), New RectangleF(pos(10).X, pos(10).Y, pos(10).Width, pos(10).Height), alignLeft)
        GFX.DrawString("Skills", New Font("Microsoft Sans Serif", 28, FontStyle.Bold), CType(IIf(stuff(11) > 0, brushCycle(cycleNum), Brushes.White), Brush), New RectangleF(pos(11).X, pos(11).Y, pos(11).Width, pos(11).Height), alignLeft)
        GFX.DrawString("Exit Shop", New Font("Microsoft Sans Serif", 28, FontStyle.Bold), CType(IIf(stuff(12) > 0, brushCycle(cycleNum), Brushes.White), Brush), New RectangleF(pos(12).X, pos(12).Y, pos(12).Width, pos(12).Height), alignLeft)

        ' Modes not named here draw no extra layer beyond the common items.
        Select Case shopMode
            Case sm.SM_BUYLETTERS
                ' The green outline marks the Buy Letters entry as the open section.
                GFX.DrawRectangle(Pens.LightGreen, pos(10))
                GFX.DrawImage(miscBmp, pos(3), 800, 0, 77, 115, GraphicsUnit.Pixel)
                Dim j As Integer
                ' Letter j uses cost(j), letter(j), stuff(j + 100) and pos(j + 100). The loop bound
                ' of 35 must match the 36 characters of LTRSTR.
                For j = 0 To 35
                    ' Only letters whose letter(j) is 0 get a price line; for cost 250 the text is
                    ' the letter plus ": $ 250", while a cost of 12000 drops the space and gives
                    ' ":$12000".
                    If letter(j) = 0 Then
                        GFX.DrawString(LTRSTR.Substring(j, 1) & IIf(cost(j) < 10000, ": $", ":$") & cost(j).ToString.PadLeft(4, " "c), letterFont, CType(IIf(stuff(j + 100) > 0, brushCycle(cycleNum), Brushes.Indigo), Brush), New RectangleF(pos(j + 100).X, pos(j + 100).Y, pos(j + 100).Width, pos(j + 100).Height), alignLeft)
                    End If
                    ' This check does not depend on letter(j), so a positive stuff entry still
                    ' shows its price tag; if several are positive, the last one drawn ends up on
                    ' top.
                    If stuff(j + 100) > 0 Then
                        GFX.DrawImage(miscBmp, pos(9), New Rectangle(708, 140, 97, 75), GraphicsUnit.Pixel)
                        GFX.DrawString("$" & cost(j), New Font("Verdana", 14, FontStyle.Bold), Brushes.Black, New RectangleF(pos(9).X, pos(9).Y, pos(9).Width, pos(9).Height), centered)
                    End If
                Next
            ' yourAns is used as a letter index here and must be 0 to 35; its line is always drawn
            ' with the cycling brush, whatever letter(yourAns) holds.
            Case sm.SM_WISH2BUYLETTER
                GFX.DrawRectangle(Pens.LightGreen, pos(10))
                GFX.DrawImage(miscBmp, pos(3), 800, 0, 77, 115, GraphicsUnit.Pixel)
                GFX.DrawImage(miscBmp, pos(9), New Rectangle(708, 140, 97, 75), GraphicsUnit.Pixel)
                GFX.DrawString("$" & cost(yourAns), New Font("Verdana", 14, FontStyle.Bold), Brushes.Black, New RectangleF(pos(9).X, pos(9).Y, pos(9).Width, pos(9).Height), centered)
                GFX.DrawString(LTRSTR.Substring(yourAns, 1) & IIf(cost(yourAns) < 10000, ": $", ":$") & cost(yourAns).ToString.PadLeft(4, " "c), letterFont, brushCycle(cycleNum), New RectangleF(pos(yourAns + 100).X, pos(yourAns + 100).Y, pos(yourAns + 100).Width, pos(yourAns + 100).Height), alignLeft)
                GFX.DrawImage(miscBmp, pos(7), New Rectangle(662, 216, 143, 83), GraphicsUnit.Pixel)
                GFX.DrawImage(miscBmp, pos(8), New Rectangle(662, 300, 143, 83), GraphicsUnit.Pixel)
                If stuff(7) > 0 Then GFX.DrawRectangle(penCycle(cycleNum), pos(7))
                If stuff(8) > 0 Then GFX.DrawRectangle(penCycle(cycleNum), pos(8))
            ' Both skill modes share this listing; only the wish mode adds the price tag and the
            ' two buttons further down.
            Case sm.SM_BUYSKILLS, sm.SM_WISH2BUYSKILL
                Dim sBrush As New SolidBrush(Color.FromArgb(120, 0, 200, 0))
                GFX.DrawRectangle(Pens.LightGreen, pos(11))
                GFX.DrawImage(miscBmp, pos(3), 800, 0, 77, 115, GraphicsUnit.Pixel)
                ' The fill has alpha 120, so it tints the image at pos(3) rather than hiding it.
                GFX.FillRectangle(sBrush, pos(3))
                ' The label switches to the cycling brush when any one of the three skill toggles
                ' has a positive stuff entry.
                GFX.DrawString("Set Active:", New Font("Verdana", 10, FontStyle.Bold), CType(IIf(stuff(21) > 0 OrElse stuff(22) > 0 OrElse stuff(23) > 0, brushCycle(cycleNum), Brushes.Black), Brush), New RectangleF(pos(20).X, pos(20).Y, pos(20).Width, pos(20).Height), centered)
                GFX.DrawString("Skill level:", New Font("Verdana", 10, FontStyle.Bold), Brushes.Black, New RectangleF(pos(50).X, pos(50).Y, pos(50).Width, pos(50).Height), centered)
                GFX.DrawImage(miscBmp, pos(31), New Rectangle(614, 200, 48, 48), GraphicsUnit.Pixel)
                GFX.DrawImage(miscBmp, pos(32), New Rectangle(614, 248, 48, 48), GraphicsUnit.Pixel)
                GFX.DrawImage(miscBmp, pos(33), New Rectangle(614, 296, 48, 48), GraphicsUnit.Pixel)

                ' Slot 1 is always drawn, slots 2 and 3 only once act reaches 2 and 3; the slot
                ' equal to activeSkill takes the source image at x 398, the others the one at x
                ' 430.
                GFX.DrawImage(miscBmp, pos(21), CType(IIf(activeSkill = 1, New Rectangle(398, 64, 32, 32), New Rectangle(430, 64, 32, 32)), Rectangle), GraphicsUnit.Pixel)
                If act >= 2 Then _
                GFX.DrawImage(miscBmp, pos(22), CType(IIf(activeSkill = 2, New Rectangle(398, 64, 32, 32), New Rectangle(430, 64, 32, 32)), Rectangle), GraphicsUnit.Pixel)
                If act >= 3 Then _
                GFX.DrawImage(miscBmp, pos(23), CType(IIf(activeSkill = 3, New Rectangle(398, 64, 32, 32), New Rectangle(430, 64, 32, 32)), Rectangle), GraphicsUnit.Pixel)

                GFX.DrawString(SKILLSTR(1), New Font("Verdana", 18, FontStyle.Regular), CType(IIf(stuff(21) > 0, brushCycle(cycleNum), Brushes.MediumBlue), Brush), New RectangleF(pos(41).X, pos(41).Y, pos(41).Width, pos(41).Height), alignLeft)
                GFX.DrawString(CStr(numer), New Font("Verdana", 18, FontStyle.Bold), Brushes.Black, New RectangleF(pos(51).X, pos(51).Y, pos(51).Width, pos(51).Height), alignRight)

                ' Below act 2 the name shows as question marks and AndAlso keeps it unhighlighted
                ' even with a positive stuff(22); the level value beside it is drawn in every
                ' case.
                GFX.DrawString(CStr(IIf(act >= 2, SKILLSTR(2), "??????????")), New Font("Verdana", 18, FontStyle.Regular), CType(IIf(stuff(22) > 0 AndAlso act >= 2, brushCycle(cycleNum), Brushes.Firebrick), Brush), New RectangleF(pos(42).X, pos(42).Y, pos(42).Width, pos(42).Height), alignLeft)
                GFX.DrawString(CStr(aspir), New Font("Verdana", 18, FontStyle.Bold), Brushes.Black, New RectangleF(pos(52).X, pos(52).Y, pos(52).Width, pos(52).Height), alignRight)

                GFX.DrawString(CStr(IIf(act >= 3, SKILLSTR(3), "????????")), New Font("Verdana", 18, FontStyle.Regular), CType(IIf(stuff(23) > 0 AndAlso act >= 3, brushCycle(cycleNum), Brushes.DarkViolet), Brush), New RectangleF(pos(43).X, pos(43).Y, pos(43).Width, pos(43).Height), alignLeft)
                GFX.DrawString(CStr(vox), New Font("Verdana", 18, FontStyle.Bold), Brushes.Black, New RectangleF(pos(53).X, pos(53).Y, pos(53).Width, pos(53).Height), alignRight)

                ' Size choices appear only with an active skill: the first three always, the
                ' fourth from act 3 and the fifth from act 5.
                If activeSkill > 0 Then
                    GFX.DrawString(SIZESTR(0), New Font("Arial", 36), CType(IIf(stuff(61) > 0, brushCycle(cycleNum), Brushes.ForestGreen), Brush), New RectangleF(pos(61).X, pos(61).Y, pos(61).Width, pos(61).Height), centered)
                    GFX.DrawString(SIZESTR(1), New Font("Arial", 36), CType(IIf(stuff(62) > 0, brushCycle(cycleNum), Brushes.CadetBlue), Brush), New RectangleF(pos(62).X, pos(62).Y, pos(62).Width, pos(62).Height), centered)
                    GFX.DrawString(SIZESTR(2), New Font("Arial", 36), CType(IIf(stuff(63) > 0, brushCycle(cycleNum), Brushes.IndianRed), Brush), New RectangleF(pos(63).X, pos(63).Y, pos(63).Width, pos(63).Height), centered)
                    If act >= 3 Then _
                    GFX.DrawString(SIZESTR(3), New Font("Arial", 36), CType(IIf(stuff(64) > 0, brushCycle(cycleNum), Brushes.Blue), Brush), New RectangleF(pos(64).X, pos(64).Y, pos(64).Width, pos(64).Height), centered)
                    If act >= 5 Then _
                    GFX.DrawString(SIZESTR(4), New Font("Arial", 36), CType(IIf(stuff(65) > 0, brushCycle(cycleNum), Brushes.DarkOrange), Brush), New RectangleF(pos(65).X, pos(65).Y, pos(65).Width, pos(65).Height), centered)
                End If

                If shopMode = sm.SM_WISH2BUYSKILL Then
                    GFX.DrawImage(miscBmp, pos(9), New Rectangle(708, 140, 97, 75), GraphicsUnit.Pixel)
                    ' The cost offset depends on the skill, 41, 51 or 61, so activeSkill 2 with
                    ' yourAns 3 shows cost(54); any other activeSkill leaves the tag with no
                    ' price.
                    Select Case activeSkill
                        Case 1
                            GFX.DrawString(CStr(cost(yourAns + 41)), New Font("Verdana", 18, FontStyle.Bold), Brushes.Black, New RectangleF(pos(9).X, pos(9).Y, pos(9).Width, pos(9).Height), centered)
                        Case 2
                            GFX.DrawString(CStr(cost(yourAns + 51)), New Font("Verdana", 18, FontStyle.Bold), Brushes.Black, New RectangleF(pos(9).X, pos(9).Y, pos(9).Width, pos(9).Height), centered)
                        Case 3
                            GFX.DrawString(CStr(cost(yourAns + 61)), New Font("Verdana", 18, FontStyle.Bold), Brushes.Black, New RectangleF(pos(9).X, pos(9).Y, pos(9).Width, pos(9).Height), centered)
                    End Select
                    GFX.DrawImage(miscBmp, pos(7), New Rectangle(662, 216, 143, 83), GraphicsUnit.Pixel)
                    GFX.DrawImage(miscBmp, pos(8), New Rectangle(662, 300, 143, 83), GraphicsUnit.Pixel)
                    If stuff(7) > 0 Then GFX.DrawRectangle(penCycle(cycleNum), pos(7))
                    If stuff(8) > 0 Then GFX.DrawRectangle(penCycle(cycleNum), pos(8))
                End If

                ' sBrush is made inside this branch, so it is disposed here before the branch
                ' ends.
                sBrush.Dispose()
        End Select
        shopPen.Dispose()
        shopPen2.Dispose()
        ' Called last so the error text and HUD overlay everything the shop drew.
        drawErrText()
        drawHUD()
    End Sub

End Class
