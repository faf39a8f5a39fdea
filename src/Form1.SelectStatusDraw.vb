' Renders two menu screens. drawSelectScreen builds a fresh 800x600 bitmap in HUDBmp(1) containing
' a 9x7 grid of game tiles, the buttons and a caption drawn with a bitmap font. drawStatusScreen
' draws through the form-level GFX surface rather than a local one, so GFX must already target the
' frame being built. It lays a translucent table of per-game progress over that frame and then
' calls drawHUD. Both read the same per-game arrays (phase, beat, shortName/gameName) indexed 0 to
' 62.
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub drawSelectScreen()
        Dim bmpSelectTxt As New Bitmap("txt.png")
        ' The font is built from txt.png on every call and disposed at the end, so fntFromBmp
        ' cannot be used after this method returns.
        fntFromBmp = New cGraphicFont(bmpSelectTxt, Color.Black)

        HUDBmp(1) = New Bitmap(800, 600)
        Dim GFX As Graphics = Graphics.FromImage(HUDBmp(1))
        GFX.SmoothingMode = SmoothingMode.AntiAlias

        Dim counter As Integer = 0
        GFX.FillRectangle(selectScrTex, New Rectangle(0, 0, 800, 600))

        ' The 7 rows by 9 columns give 63 tiles, and counter walks them row by row; for example,
        ' counter 10 is y=1, x=1, drawn at (176, 64).
        For y As Integer = 0 To 6
            For x As Integer = 0 To 8
                ' A game is unlocked once the current act reaches its phase; locked games get the
                ' 32x32 lock graphic scaled up to the 64x64 cell.
                If phase(counter) <= act Then
                    Dim penCur As New Pen(getBGcolor2(counter))
                    penCur.Width = 1
                    draw3DRectSEL(penCur, getBGcolor(counter), getBGcolor2(counter), selRect(counter), 10, GFX)
                    ' A beat value above 9 counts as completed (the status screen prints DONE for
                    ' it), so a marker from objBmp is overlaid on the tile.
                    If beat(counter) > 9 Then GFX.DrawImage(objBmp, selRect(counter), New Rectangle(0, 64, 63, 63), GraphicsUnit.Pixel)
                    GFX.DrawString(shortName(counter), selectScrFont, Brushes.Black, New RectangleF(x * 64 + 112, y * 64, 64, 64), centered)
                    penCur.Dispose()
                Else
                    GFX.DrawImage(miscBmp, New Rectangle(x * 64 + 112, y * 64, 64, 64), New Rectangle(768, 0, 32, 32), GraphicsUnit.Pixel)
                End If
                counter += 1
            Next x
        Next y

        'draw titles
        GFX.DrawImage(miscBmp, New Rectangle(368, 212, 65, 44), New Rectangle(421, 169, 64, 64), GraphicsUnit.Pixel)

        'draw buttons
        GFX.DrawImage(miscBmp, buttonStatus, New Rectangle(624, 72, 84, 32), GraphicsUnit.Pixel)
        GFX.DrawImage(miscBmp, buttonShop, New Rectangle(624, 104, 84, 32), GraphicsUnit.Pixel)
        GFX.DrawImage(miscBmp, buttonExit, New Rectangle(624, 136, 84, 32), GraphicsUnit.Pixel)
        GFX.DrawImage(miscBmp, buttonOption, New Rectangle(722, 527, 84, 32), GraphicsUnit.Pixel)

        'draw text
        fntFromBmp.Offset = 0
        ' These properties are set before any getString call, so all three caption lines share the
        ' same cyan, shadowed style.
        fntFromBmp.Shadow = True
        fntFromBmp.RenderSize = 1
        fntFromBmp.Background = Color.Transparent
        fntFromBmp.Recolor = True
        fntFromBmp.Foreground = Color.Cyan

        GFX.DrawImageUnscaled(fntFromBmp.getString("Select a"), 4, 16)
        GFX.DrawImageUnscaled(fntFromBmp.getString("game to"), 4, 48)
        GFX.DrawImageUnscaled(fntFromBmp.getString("play:"), 4, 84)

        GFX.Dispose()
        bmpSelectTxt.Dispose()
        fntFromBmp.Dispose()
    End Sub

    Private Sub drawStatusScreen()
        Dim maskBrush As New SolidBrush(Color.FromArgb(35, 40, 40, 40))
        Dim headFont As New Font("Microsoft Sans Serif", 12, FontStyle.Underline)
        Dim rowFont As New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        Dim footFont As New Font("Arial", 14, FontStyle.Bold)
        ' The dim overlay covers only the top 464 pixels, which leaves the bottom strip uncovered.
        GFX.FillRectangle(maskBrush, New Rectangle(0, 0, 800, 464))

        GFX.DrawString("Game", headFont, Brushes.YellowGreen, 48, 0)
        GFX.DrawString("Game", headFont, Brushes.YellowGreen, 448, 0)
        GFX.DrawString("Echelon", headFont, Brushes.YellowGreen, 144, 0)
        GFX.DrawString("Echelon", headFont, Brushes.YellowGreen, 544, 0)
        GFX.DrawString("Attempts", headFont, Brushes.YellowGreen, 224, 0)
        GFX.DrawString("Attempts", headFont, Brushes.YellowGreen, 624, 0)
        GFX.DrawString("play time", headFont, Brushes.YellowGreen, 304, 0)
        GFX.DrawString("play time", headFont, Brushes.YellowGreen, 704, 0)
        GFX.DrawLine(Pens.Gray, 400, 0, 400, 464)

        ' gCount \ 32 picks the half of the screen, offset by 400 pixels, and gCount Mod 32 picks
        ' the 12-pixel row; for example, gCount 40 lands at x+400, y=24+96=120.
        For gCount As Integer = 0 To 62
            ' A locked name is masked with the same number of question marks, so its length still
            ' shows.
            GFX.DrawString(IIf(act >= phase(gCount), gameName(gCount), "".PadLeft(gameName(gCount).Length, "?")), rowFont, IIf(gCount Mod 2 = 0, Brushes.PaleTurquoise, Brushes.MistyRose), 8 + 400 * (gCount \ 32), 24 + 12 * (gCount Mod 32))
            GFX.DrawString(IIf(beat(gCount) < 10, beat(gCount), "DONE"), rowFont, IIf(gCount Mod 2 = 0, Brushes.PaleTurquoise, Brushes.MistyRose), 176 + 400 * (gCount \ 32), 24 + 12 * (gCount Mod 32))
            GFX.DrawString(attemptCount(gCount).ToString.PadLeft(3, " "c), rowFont, IIf(gCount Mod 2 = 0, Brushes.PaleTurquoise, Brushes.MistyRose), 256 + 400 * (gCount \ 32), 24 + 12 * (gCount Mod 32))
            ' playTime is in seconds and is shown as mm:ss; for example, 125 becomes 02:05.
            GFX.DrawString((playTime(gCount) \ 60).ToString.PadLeft(2, "0"c) & ":" & (playTime(gCount) Mod 60).ToString.PadLeft(2, "0"c), rowFont, IIf(gCount Mod 2 = 0, Brushes.PaleTurquoise, Brushes.MistyRose), 320 + 400 * (gCount \ 32), 24 + 12 * (gCount Mod 32))
        Next gCount

        ' The total is split into hours, minutes and seconds; for example, 3725 gives 01:02:05.
        GFX.DrawString("Total play time: " & (totalPlayTime \ 3600).ToString.PadLeft(2, "0"c) & ":" & ((totalPlayTime \ 60) Mod 60).ToString.PadLeft(2, "0"c) & ":" & (totalPlayTime Mod 60).ToString.PadLeft(2, "0"c), footFont, Brushes.LimeGreen, 410, 420)

        GFX.FillRectangle(Brushes.Beige, New Rectangle(80, 440, 72, 24))
        GFX.DrawRectangle(Pens.Yellow, New Rectangle(80, 440, 72, 24))
        GFX.DrawString("back", footFont, Brushes.Black, New RectangleF(80, 440, 72, 24), centered)
        ' While the pointer is over back, the animated pen penCycle(cycleNum) outlines the button.
        If mOverEsc(0) = True Then GFX.DrawRectangle(penCycle(cycleNum), New Rectangle(80, 440, 72, 24))

        maskBrush.Dispose()
        headFont.Dispose() : rowFont.Dispose() : footFont.Dispose()
        drawHUD()
    End Sub

End Class
