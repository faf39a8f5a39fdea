Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Color
Imports System.Windows.Forms.Cursor
Imports System.Math
Imports System.Text.RegularExpressions
Imports System.Drawing.Drawing2D
Imports System.Media

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "ESCMENU"
    Private Sub drawOptionScreen()
        Dim shadeBrush As New SolidBrush(Color.FromArgb(35, 40, 40, 40))
        ' The translucent shade stops at y 464, just above the HUD band at 468, and the HUD is
        ' redrawn on top afterwards.
        GFX.FillRectangle(shadeBrush, New Rectangle(0, 0, 800, 464))
        GFX.DrawImageUnscaled(ESCbmp(0), ESCrect(0).X, ESCrect(0).Y)
        draw3DRect(Pens.Gray, Color.FromArgb(175, 25, 192, 25), Color.FromArgb(175, 25, 255, 25), ESCrect(1), 8)
        GFX.DrawImageUnscaled(ESCbmp(1), ESCrect(1).X + 15, ESCrect(1).Y - 8)
        If mOverEsc(1) = True Then GFX.DrawRectangle(penCycle(cycleNum), ESCrect(1))
        shadeBrush.Dispose()
        drawHUD()
    End Sub
    Private Sub initEscMenu()
        ' The image is loaded by a relative path, so it is resolved against the working directory.
        Dim bmpFont As Bitmap = New Bitmap("txtlarge.png")
        'set font bmp
        fntFromBmp = New cGraphicFont(bmpFont, Color.Black)
        fntFromBmp.Shadow = True
        fntFromBmp.RenderSize = 1
        fntFromBmp.Background = Transparent
        fntFromBmp.Recolor = True
        fntFromBmp.Foreground = White
        ESCbmp(2) = fntFromBmp.getString("Pause Screen")
        ' The title renders at full size and the two options at three quarters.
        fntFromBmp.RenderSize = 0.75
        'green option
        fntFromBmp.Recolor = True
        fntFromBmp.Foreground = Green
        ESCbmp(0) = fntFromBmp.getString("Continue playing")
        'red option
        fntFromBmp.Foreground = Red
        ESCbmp(1) = fntFromBmp.getString("Give up")
        'calc click rectangles
        ESCrect(2) = New Rectangle(218, 120, 360, 64)
        ESCrect(0) = New Rectangle(232, 224, 328, 50)
        ESCrect(1) = New Rectangle(312, 280, 168, 50)
        'clean up
        bmpFont.Dispose()
        fntFromBmp.Dispose()
    End Sub
    ''' <summary>
    ''' This is only valid after initEscMenu, because all three bitmaps must exist.
    ''' </summary>
    Private Sub dispEscMenu()
        ESCbmp(0).Dispose()
        ESCbmp(1).Dispose()
        ESCbmp(2).Dispose()
    End Sub
    Private Sub drawEscMenu()
        'draw outline and fill menu body
        GFX.FillRectangle(Brushes.Black, Me.ClientRectangle)
        'rect for quit option: red
        draw3DRect(Pens.Gray, Color.FromArgb(107, 37, 37), Color.FromArgb(113, 49, 49), ESCrect(1), 15)
        'rect for return option: green
        draw3DRect(Pens.Gray, Color.FromArgb(45, 91, 64), Color.FromArgb(69, 123, 92), ESCrect(0), 15)
        'draw bitmap text
        For i As Integer = 0 To 2
            ' The title at index 2 relies on ESCrect(2) having been set in initEscMenu.
            GFX.DrawImageUnscaled(ESCbmp(i), ESCrect(i).X + 30, ESCrect(i).Y)
        Next i
        'title underline
        GFX.DrawLine(Pens.White, ESCrect(2).X, ESCrect(2).Bottom, ESCrect(2).Right, ESCrect(2).Bottom)
        'mouse over detection
        If mOverEsc(0) = True Then
            ' The pen is built and disposed each frame. cycleNum must stay within the bounds of
            ' brushCycle.
            Dim pCopy As Pen = New Pen(brushCycle(cycleNum), 3)
            ' The transparent fills mean only the outline is drawn over the existing button.
            draw3DRect(pCopy, Transparent, Transparent, ESCrect(0), 15)
            pCopy.Dispose()
        ElseIf mOverEsc(1) = True Then
            Dim pCopy As Pen = New Pen(brushCycle(cycleNum), 3)
            draw3DRect(pCopy, Transparent, Transparent, ESCrect(1), 15)
            pCopy.Dispose()
        End If
    End Sub
#End Region
#Region "HUD"
    Private Sub initHUD()
        'Calculate letter inventory string creation
        Dim skillR As New Rectangle(620, 12, 152, 34), bmpFont As Bitmap = New Bitmap("txt.png"), str As String = "", successRate As Single
        Dim hudGfx As Graphics
        ' The loop runs 0 to 35 to match the 36 characters of LTRSTR, so letter needs at least 36
        ' entries. Each slot yields its letter or a space, which keeps every character at a fixed
        ' position.
        For i As Integer = 0 To 35
            If letter(i) > 0 Then
                str &= LTRSTR.Substring(i, 1)
            Else
                str &= " "
            End If
        Next i
        'add number of completed gamez
        comp = getComp()
        'calculate success rate
        If attempts > 0 Then successRate = succ / attempts Else successRate = 0
        'draw help-text to backGr_HUD (juuust to save ~3-4mb of memory)
        fntFromBmp = New cGraphicFont(bmpFont, Color.Black)
        fntFromBmp.Shadow = True
        fntFromBmp.RenderSize = 1
        fntFromBmp.Background = Transparent
        'act counter
        fntFromBmp.Recolor = True
        fntFromBmp.Foreground = White
        HUDBmp(2) = New Bitmap(800, 112)
        hudGfx = Graphics.FromImage(HUDBmp(2))
        With hudGfx
            .SmoothingMode = SmoothingMode.HighQuality
            .DrawImageUnscaled(fntFromBmp.getString("act: " & act), 7, 8)
            'dollar sign
            fntFromBmp.Recolor = True
            fntFromBmp.Foreground = Green
            ' Padding to 6 characters keeps the width steady, so 42 shows as "money: $    42".
            If money > 0 Then .DrawImageUnscaled(fntFromBmp.getString("money: $" & money.ToString.PadLeft(6, " ")), 86, 8)
            'completed games
            fntFromBmp.Recolor = True
            fntFromBmp.Foreground = Cyan
            ' Zero padding gives a fixed width, so 7 shows as "comp: 007".
            If comp > 0 Then .DrawImageUnscaled(fntFromBmp.getString("comp: " & comp.ToString.PadLeft(3, "0")), 292, 8)
            'success rate
            fntFromBmp.Recolor = True
            fntFromBmp.Foreground = Yellow
            ' successRate is succ / attempts, so 3 of 4 shows about "75.00 %". The guard matches
            ' the one that set successRate.
            If attempts > 0 Then .DrawImageUnscaled(fntFromBmp.getString("rate: " & successRate.ToString("P2")), 432, 8)
            If numLetters() > 0 Then
                fntFromBmp.Recolor = True
                fntFromBmp.Foreground = White
                .DrawImageUnscaled(fntFromBmp.getString("letter inventory:"), 4, 52)
                ' A monospaced font keeps each inventory character in the same column whatever
                ' else is held.
                Dim inventoryFont As New Font("Courier New", 18, FontStyle.Bold)
                .DrawString(str, inventoryFont, Brushes.White, New RectangleF(198, 60, 562, 23), alignLeft)
                inventoryFont.Dispose()
            End If
            'active skill bar fill
            If activeSkill > 0 Then
                Dim lb As New LinearGradientBrush(skillR, FromArgb(255, 128, 128, 128), FromArgb(255, 192, 192, 192), LinearGradientMode.Horizontal)
                Dim drawPen As New Pen(lb, 2)
                'rect, skill icon, total mass
                Dim len As Integer
                Select Case activeSkill
                    ' VB "/" divides as floating point, so the meter is a percentage of the 152 px
                    ' bar. For example, numer 50 gives 0.5 * 152 = 76 px. Values over 100 draw
                    ' past the frame.
                    Case 1 : len = numer / 100 * skillR.Width
                    Case 2 : len = aspir / 100 * skillR.Width
                    Case 3 : len = vox / 100 * skillR.Width
                End Select
                ' The source tiles are stacked in 48 px rows: skill 1 reads y 200, skill 2 reads y
                ' 248, and skill 3 reads y 296. The icon overlaps skillR and is drawn first, so
                ' the fill and outline paint over it.
                .DrawImage(miscBmp, New Rectangle(674, 4, 48, 48), New Rectangle(614, 200 + 48 * (activeSkill - 1), 48, 48), GraphicsUnit.Pixel)
                'draw 3d rectangle
                If len > 0 Then
                    ' The fill is skipped at zero length so no zero-width rectangle is drawn.
                    draw3DRectSEL(Pens.Transparent, FromArgb(170, 164, 255, 164), FromArgb(170, 0, 128, 0), New Rectangle(skillR.X, skillR.Y, len, skillR.Height), 4, hudGfx)
                End If
                draw3DRectSEL(drawPen, Transparent, Transparent, skillR, 4, hudGfx)
                lb.Dispose()
                drawPen.Dispose()
            End If
        End With
        'clean up
        hudGfx.Dispose()
        bmpFont.Dispose()
        fntFromBmp.Dispose()
    End Sub
    Private Sub drawHUD()
        Dim myPen As New Pen(White, 3)
        ' The HUD band is 100 pixels high and starts at y 468.
        draw3DRect(myPen, DarkBlue, DodgerBlue, New Rectangle(0, 468, 794, 100), 10)
        ' initHUD must have built HUDBmp(2) before this runs.
        GFX.DrawImageUnscaled(HUDBmp(2), 0, 468)
        myPen.Dispose()
    End Sub
    Private Sub getQueryBMP()
        Dim bmpFont As Bitmap = New Bitmap("txtlarge.png")
        'set font bmp
        fntFromBmp = New cGraphicFont(bmpFont, Color.Black)
        fntFromBmp.Recolor = True
        ' There is no Case Else, so an unlisted game leaves HUDBmp(8) as it was.
        Select Case gameClicked
            Case game.PHONOREVERSI 'replace algebra w/ P+RVRSI
                'query: phonetically reversed word
                fntFromBmp.Shadow = True
                fntFromBmp.Foreground = Color.LightGreen
                fntFromBmp.RenderSize = 1.5
                HUDBmp(8) = fntFromBmp.getString(posString(0))
            Case game.DEL33T '1337
                'query: leetified letter
                fntFromBmp.Shadow = True
                fntFromBmp.Foreground = Color.Blue
                fntFromBmp.RenderSize = 1.5
                HUDBmp(8) = fntFromBmp.getString(posString(0))
            Case game.MI1
                'query: from memory
                fntFromBmp.Shadow = True
                fntFromBmp.Foreground = someColor1
                ' 48 is the base size, so stuff(2) = 72 gives RenderSize 1.5.
                fntFromBmp.RenderSize = stuff(2) / 48
                HUDBmp(8) = fntFromBmp.getString(hello(stuff(1)))
            Case game.THEELEMENTZ
                'query: periodic table element/element symbol
                fntFromBmp.Shadow = True
                ' IIf evaluates both branches, so stuff(3) must be a valid index into both elem
                ' and sym, even though only one is shown.
                fntFromBmp.Foreground = IIf(stuff(2) = 0, Color.Brown, Color.Orange)
                ' Element names render at size 1 in brown, and symbols at size 5 in orange.
                fntFromBmp.RenderSize = IIf(stuff(2) = 0, 1, 5)
                HUDBmp(8) = fntFromBmp.getString(IIf(stuff(2) = 0, elem(stuff(3)), sym(stuff(3))))
            Case game.MO1
                'query: near means this letter is closer than last, else farther
                fntFromBmp.Shadow = True
                fntFromBmp.Foreground = IIf(numCorrect = 0, Aquamarine, Green)
                fntFromBmp.RenderSize = 1
                ' "Near" in aquamarine is shown when numCorrect is 0, and "Far" in green
                ' otherwise.
                HUDBmp(8) = fntFromBmp.getString(IIf(numCorrect = 0, "Near", "Far"))
            Case game.UNSCRAMBLE '"fight to unscramble the words!"
                'query scrambled word and the correct letters so far
                fntFromBmp.Shadow = True
                fntFromBmp.Foreground = Black
                fntFromBmp.RenderSize = 1.5
                HUDBmp(8) = fntFromBmp.getString(scrambled)
                fntFromBmp.Foreground = Blue
                fntFromBmp.RenderSize = 1.5
                ' Only UNSCRAMBLE and QUICKQUIZ write HUDBmp(6), and only QUICKQUIZ writes
                ' HUDBmp(7).
                HUDBmp(6) = fntFromBmp.getString(correctString)
            Case game.ABCMANIA '"iz [scrambld] jumbo mixd up n sum letters miss some. fix it! z-A"
                fntFromBmp.Shadow = True
                fntFromBmp.Foreground = Black
                fntFromBmp.RenderSize = 1.5
                HUDBmp(8) = fntFromBmp.getString(scrambled)
            Case game.QUICKQUIZ '"Hello type 3"
                fntFromBmp.Shadow = True
                fntFromBmp.Foreground = Green
                fntFromBmp.RenderSize = 1.5
                HUDBmp(8) = fntFromBmp.getString(stuff(1))
                fntFromBmp.Foreground = DarkBlue
                HUDBmp(7) = fntFromBmp.getString(opString(stuff(2)))
                'show this before selecting new word for next trial
                fntFromBmp.Foreground = DarkRed
                HUDBmp(6) = fntFromBmp.getString(stuff(0))
            Case game.EIEIO
                'query: num_NORTH as string...
                fntFromBmp.Shadow = True
                fntFromBmp.Foreground = Thistle
                fntFromBmp.RenderSize = 1
                HUDBmp(8) = fntFromBmp.getString(getDirString(stuff(0)))
            Case game.SIMONSEZ 'replace simon says
                'query: match color phase
                fntFromBmp.Shadow = True
                ' Cases 0 to 3 each pick a colour. Any other result leaves Foreground as it was.
                Select Case randGen(0, 3)
                    Case 0
                        fntFromBmp.Foreground = Yellow
                    Case 1
                        fntFromBmp.Foreground = Brown
                    Case 2
                        fntFromBmp.Foreground = Green
                    Case 3
                        fntFromBmp.Foreground = Gray
                End Select
                fntFromBmp.RenderSize = 0.5
                HUDBmp(8) = fntFromBmp.getString(correctString)
        End Select
        'clean up
        fntFromBmp.Dispose()
        bmpFont.Dispose()
    End Sub
#End Region

End Class
