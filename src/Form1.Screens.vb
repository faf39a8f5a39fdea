' Builds and draws the title, credits, ending and options screens and moves the game between the
' title and the level-select screen. dalredor_Load sets up the 800x600 back buffer, bitmaps,
' fonts, menu rectangles and flying title objects, then starts ClockMain; back2title later
' restores part of that title state. LoadGame either reads a binary save slot or calls newGame,
' then frees the title bitmaps and switches gameMode to SELECTSCREEN. Each of the credits, ending
' and options screens has an init routine that fills the shared ESCbmp and ESCrect slots and a
' disp routine that disposes those bitmaps, so init must run before drawing and disp after
' leaving.
Imports System.IO
Imports System.Math
Imports Microsoft.Win32.SafeHandles
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns to the title screen and resets the menu and the flying objects. It sets only part of
    ''' the state that dalredor_Load sets.
    ''' </summary>
    Private Sub back2title()
        gameMode = mode.TITLESCREEN
        titleXparency = 0.1
        progress = 0
        ' An x of 800 puts the title menu entries just past the right edge of the 800-pixel
        ' buffer. menuLoc(3) is not reset here and keeps the value set in dalredor_Load.
        menuLoc(0) = New Rectangle(800, 320, 256, 64)
        menuLoc(1) = New Rectangle(800, 384, 256, 64)
        menuLoc(2) = New Rectangle(800, 448, 256, 64)
        ' Every title object starts from the same 64x64 box at (350,250); only the velocities set
        ' below make them spread out.
        For i = 0 To 4
            posExists(i) = True
            pos(i) = New Rectangle(350, 250, 64, 64)
            stuff(i) = randGen(0, 199)
        Next
        ' Each pair gives one object its own direction, e.g. object 0 moves up-left at (-20,-20)
        ' and object 3 moves straight down at (0,25).
        posVelX(0) = -20 : posVelY(0) = -20
        posVelX(1) = 15 : posVelY(1) = -25
        posVelX(2) = 25 : posVelY(2) = 10
        posVelX(3) = 0 : posVelY(3) = 25
        posVelX(4) = -25 : posVelY(4) = 5
        selectedPg = 0
        ClockMain.Interval = GAMEINTERVAL
        ClockMain.Enabled = True
    End Sub
    ''' <summary>
    ''' Most shared resources are created here once, and the font bitmap and cGraphicFont are
    ''' disposed at the end after HUDBmp(0) has been produced from them.
    ''' </summary>
    Private Sub dalredor_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        enableMusic = 1
        Randomize()
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(0, 0)
        ' The 8 and 24 extra pixels leave room for the window border and caption around an 800x600
        ' drawing area, the same size as Backbuffer.
        Me.Size = New Size(8 + 800, 24 + 600)
        ' Drawing goes into Backbuffer through GFX, and DrawOnForm copies the finished frame to
        ' the window through FormGFX.
        Backbuffer = New Bitmap(800, 600)
        GFX = Graphics.FromImage(Backbuffer)
        FormGFX = Me.CreateGraphics
        titleBmp = New Bitmap(IO.Path.Combine(Application.StartupPath, "title.jpg"))
        titleBmp2 = New Bitmap(IO.Path.Combine(Application.StartupPath, "title2.gif"))
        ' Magenta pixels in these sprite sheets become transparent, so sprites drawn from them
        ' show what is beneath.
        titleBmp2.MakeTransparent(Color.Magenta)
        miscBmp = New Bitmap(IO.Path.Combine(Application.StartupPath, "misc.gif"))
        miscBmp.MakeTransparent(Color.Magenta)
        objBmp = New Bitmap(IO.Path.Combine(Application.StartupPath, "objects.gif"))
        objBmp.MakeTransparent(Color.Magenta)
        Dim bmpFont As New Bitmap("txtlarge.png")
        fntFromBmp = New cGraphicFont(bmpFont, Color.Black)
        fntFromBmp.Shadow = True
        fntFromBmp.Background = Color.Transparent
        fntFromBmp.Recolor = True
        fntFromBmp.Foreground = Color.Red
        fntFromBmp.RenderSize = 1.5
        HUDBmp(0) = fntFromBmp.getString("mayhem")
        selectScrFont = New Font("Verdana", 8, FontStyle.Regular)
        instFont = New Font("Arial", 16, FontStyle.Bold)
        instFont2 = New Font("Microsoft Sans Serif", 14, FontStyle.Regular)
        timeScoreFont = New Font("Verdana", 24, FontStyle.Regular)
        timeScoreFont18 = New Font("Verdana", 18, FontStyle.Regular)
        letterFont = New Font("Courier New", 16, FontStyle.Bold)
        centered.Alignment = StringAlignment.Center
        centered.LineAlignment = StringAlignment.Center
        alignLeft.Alignment = StringAlignment.Near
        alignRight.Alignment = StringAlignment.Far
        alignTopCenter.Alignment = StringAlignment.Center
        alignRightCenter.Alignment = StringAlignment.Far
        alignRightCenter.LineAlignment = StringAlignment.Center
        gameMode = mode.TITLESCREEN
        titleXparency = 0.1
        progress = 0
        cycleNum = 0
        selectedOption = 0
        playMusic("title.mp3")
        ' Matrix33 of a ColorMatrix scales alpha, so zero here makes any image drawn with ia fully
        ' transparent until another routine changes it.
        cm.Matrix33 = 0
        menuLoc(0) = New Rectangle(800, 320, 256, 64)
        menuLoc(1) = New Rectangle(800, 384, 256, 64)
        menuLoc(2) = New Rectangle(800, 448, 256, 64)
        ' menuLoc(3) is a fixed 128x40 box near the bottom centre, unlike the three entries that
        ' start off-screen.
        menuLoc(3) = New Rectangle(332, 520, 128, 40)
        Dim num As Integer = 0
        ' Builds 63 cells in a 9-wide, 7-high grid of 64-pixel squares starting at x=112; the
        ' index is y*9+x, so y=2, x=3 gives selRect(21) at (304,128).
        For y As Integer = 0 To 6
            For x As Integer = 0 To 8
                selRect(num) = New Rectangle((x * 64) + 112, y * 64, 64, 64)
                num += 1
            Next
        Next
        For i = 0 To 4
            posExists(i) = True
            pos(i) = New Rectangle(350, 250, 64, 64)
            stuff(i) = randGen(0, 199)
        Next
        posVelX(0) = -20 : posVelY(0) = -20
        posVelX(1) = 15 : posVelY(1) = -25
        posVelX(2) = 25 : posVelY(2) = 10
        posVelX(3) = 0 : posVelY(3) = 25
        posVelX(4) = -25 : posVelY(4) = 5
        selectedPg = 0
        dispNewActNum = 0
        mOverEsc(0) = False
        mOverEsc(1) = False
        play4fun = False
        ' LoadData runs after all title state is set and before the timer starts, so the first
        ' tick sees a complete title screen.
        LoadData()
        ClockMain.Interval = GAMEINTERVAL
        ClockMain.Enabled = True
        bmpFont.Dispose()
        fntFromBmp.Dispose()
    End Sub
    Private Sub DrawOnForm()
        ' Copies the whole back buffer to the form in one call.
        FormGFX.DrawImage(Backbuffer, 0, 0)
    End Sub
    Private Sub LoadGame()
        If selectedOption = 0 Then
            newGame()
        ElseIf selectedSlot > 0 AndAlso stuff(selectedSlot * 10 + 1) > 0 Then
            Dim savedGame As New FileStream(Application.StartupPath & "\save" & selectedSlot & ".s62", FileMode.Open)
            Dim reader As New BinaryReader(savedGame)
            ' The read order defines the save layout: 63 triples of beat, attemptCount and
            ' playTime, then 36 letter values, then 14 single values, all 32-bit integers.
            ' Changing this order or count makes old save files load into the wrong fields.
            For i = 0 To 62
                beat(i) = reader.ReadInt32()
                attemptCount(i) = reader.ReadInt32()
                playTime(i) = reader.ReadInt32()
            Next
            For i = 0 To 35
                letter(i) = reader.ReadInt32()
            Next
            money = reader.ReadInt32()
            totalMoney = reader.ReadInt32()
            succ = reader.ReadInt32()
            attempts = reader.ReadInt32()
            activeSkill = reader.ReadInt32()
            numer = reader.ReadInt32()
            aspir = reader.ReadInt32()
            vox = reader.ReadInt32()
            cool = reader.ReadInt32()
            totalCool = reader.ReadInt32()
            totalPlayTime = reader.ReadInt32()
            enableMusic = reader.ReadInt32()
            enableTitleScr = reader.ReadInt32()
            cleared = reader.ReadInt32()
            reader.Close()
            savedGame.Close()
            ' The act comes from beat(31) plus one, capped at 7, so beat(31)=3 gives act 4 and
            ' beat(31)=9 gives act 7.
            act = Min(beat(31) + 1, 7)
        Else
            newGame()
        End If
        ' The loaded music setting takes effect right away by stopping the MCI device opened under
        ' the alias BGM.
        If enableMusic = 0 Then
            mciSendString("STOP BGM", "", 0, 0)
        End If
        ' The title bitmaps and HUDBmp(0) are released here, so code that draws from them must not
        ' run after a game has been loaded.
        titleBmp.Dispose()
        titleBmp2.Dispose()
        HUDBmp(0).Dispose()
        getSelectScreenBG()
        initHUD()
        drawSelectScreen()
        progress = 0
        gameMode = mode.SELECTSCREEN
    End Sub
    ''' <summary>
    ''' Clears all per-level and total progress to zero and sets act 1; the settings are switched
    ''' back on instead of being kept from the previous game.
    ''' </summary>
    Private Sub newGame()
        For i = 0 To 62
            beat(i) = 0
            playTime(i) = 0
            attemptCount(i) = 0
        Next
        For i = 0 To 35
            letter(i) = 0
        Next
        money = 0 : comp = 0 : act = 1
        succ = 0 : attempts = 0
        activeSkill = 0 : numer = 0 : aspir = 0 : vox = 0 : cool = 0 : totalCool = 0
        totalMoney = 0 : totalPlayTime = 0 : cleared = 0
        ' A nonzero dispNewActNum, here 20, is the value this routine gives for a fresh start,
        ' while the load routine sets it to 0.
        dispNewActNum = 20
        pos(1) = New Rectangle(236, 170, 320, 104)
        enableMusic = 1 : enableTitleScr = 1
    End Sub
    Private Sub initCredits()
        ' Builds the two text bitmaps for the credits screen: a large white heading and a smaller
        ' green label for the back button.
        Dim bmpFont As New Bitmap("txtlarge.png")
        fntFromBmp = New cGraphicFont(bmpFont, Color.Black)
        fntFromBmp.Shadow = True
        fntFromBmp.RenderSize = 1.5
        fntFromBmp.Background = Color.Transparent
        fntFromBmp.Recolor = True
        fntFromBmp.Foreground = Color.White
        ' The heading is rendered at RenderSize 1.5; RenderSize is set back to 1 before the button
        ' label is rendered.
        ESCbmp(0) = fntFromBmp.getString("Credits")
        fntFromBmp.RenderSize = 1
        fntFromBmp.Recolor = True
        fntFromBmp.Foreground = Color.Green
        ESCbmp(1) = fntFromBmp.getString("back")
        ESCrect(0) = New Rectangle(248, 48, 200, 64)
        ' ESCrect(1) is both where the back button is drawn and the box that the hover highlight
        ' outlines.
        ESCrect(1) = New Rectangle(344, 470, 124, 68)
        bmpFont.Dispose()
        fntFromBmp.Dispose()
    End Sub
    Private Sub dispCredits()
        ' Frees the bitmaps that initCredits created; ESCrect values stay as they are.
        ESCbmp(0).Dispose()
        ESCbmp(1).Dispose()
    End Sub
    Private Sub drawCredits()
        ' The source and target rectangles have the same size, so titleBmp is copied 1:1 from its
        ' top-left corner without scaling.
        GFX.DrawImage(titleBmp, New Rectangle(0, 0, Me.Width, Me.Height), 0, 0, Me.Width, Me.Height, GraphicsUnit.Pixel)
        GFX.DrawImageUnscaled(ESCbmp(0), ESCrect(0).X, ESCrect(0).Y)
        draw3DRect(Pens.Gray, Color.FromArgb(175, 25, 192, 25), Color.FromArgb(175, 25, 255, 25), ESCrect(1), 8)
        GFX.DrawImageUnscaled(ESCbmp(1), ESCrect(1).X + 10, ESCrect(1).Y + 4)
        ' mOverEsc(1) turns on an outline around the back button whose colour follows cycleNum
        ' through penCycle.
        If mOverEsc(1) = True Then
            GFX.DrawRectangle(penCycle(cycleNum), ESCrect(1))
        End If
        GFX.DrawString("Backgrounds by Linden", New Font("Verdana", 24, FontStyle.Regular), Brushes.Plum, 148, 184)
        GFX.DrawString("Various sprites by corvin", New Font("Verdana", 24, FontStyle.Regular), Brushes.Lime, 148, 232)
        GFX.DrawString("Music composed by Peter Hollis (tunecraft)", New Font("Verdana", 24, FontStyle.Regular), Brushes.Cyan, 50, 280)
        GFX.DrawString("Other sounds by TALVAREN Games", New Font("Verdana", 24, FontStyle.Regular), Brushes.White, 148, 336)
        GFX.DrawString("© TALVAREN Games 2005", New Font("Courier New", 14, FontStyle.Regular), Brushes.Yellow, 316, 540)
    End Sub
    ''' <summary>
    ''' Prepares the ending screen: a heading bitmap, a faded layer of eight sprites, text boxes in
    ''' pos, random decoration, and rank indexes in stuff(7) to stuff(9) that drawEnding uses.
    ''' </summary>
    Private Sub initEnding()
        Dim bmpFont As New Bitmap("txtlarge.png")
        fntFromBmp = New cGraphicFont(bmpFont, Color.Black)
        fntFromBmp.Shadow = True
        fntFromBmp.RenderSize = 1.5
        fntFromBmp.Background = Color.Transparent
        fntFromBmp.Recolor = True
        fntFromBmp.Foreground = Color.Green
        ESCbmp(0) = fntFromBmp.getString("Congratulations!")
        ESCbmp(1) = New Bitmap(800, 600)
        Dim parallax As Graphics = Graphics.FromImage(ESCbmp(1))
        ' Colour channels keep a scale of 1 while alpha is scaled to 0.4, so the sprites drawn
        ' with ia below show at 40% opacity. The change stays in the shared cm and ia.
        cm.Matrix00 = 1 : cm.Matrix11 = 1 : cm.Matrix22 = 1 : cm.Matrix33 = 0.4
        ia.SetColorMatrix(cm)
        ' Each call scales a 63x63 cell of objBmp up to a 128x128 box on the 800x600 layer, which
        ' is drawn once per frame instead of drawing the eight sprites each time.
        parallax.DrawImage(objBmp, New Rectangle(332, 136, 128, 128), 576, 192, 63, 63, GraphicsUnit.Pixel, ia)
        parallax.DrawImage(objBmp, New Rectangle(200, 264, 128, 128), 64, 960, 63, 63, GraphicsUnit.Pixel, ia)
        parallax.DrawImage(objBmp, New Rectangle(464, 264, 128, 128), 0, 960, 63, 63, GraphicsUnit.Pixel, ia)
        parallax.DrawImage(objBmp, New Rectangle(332, 392, 128, 128), 128, 960, 63, 63, GraphicsUnit.Pixel, ia)
        parallax.DrawImage(objBmp, New Rectangle(64, 136, 128, 128), 576, 896, 63, 63, GraphicsUnit.Pixel, ia)
        parallax.DrawImage(objBmp, New Rectangle(592, 136, 128, 128), 192, 960, 63, 63, GraphicsUnit.Pixel, ia)
        parallax.DrawImage(objBmp, New Rectangle(64, 392, 128, 128), 0, 256, 63, 63, GraphicsUnit.Pixel, ia)
        parallax.DrawImage(objBmp, New Rectangle(592, 392, 128, 128), 64, 256, 63, 63, GraphicsUnit.Pixel, ia)
        ' These boxes set where drawEnding places each line of text; pos(0) to pos(6) hold the
        ' statistics and pos(7) to pos(9) hold the rank labels beside them.
        ESCrect(0) = New Rectangle(104, 16, 584, 120)
        pos(0) = New Rectangle(8, 168, 776, 32)
        pos(1) = New Rectangle(8, 216, 776, 80)
        pos(2) = New Rectangle(136, 320, 278, 24)
        pos(3) = New Rectangle(136, 360, 352, 24)
        pos(4) = New Rectangle(136, 400, 232, 24)
        pos(5) = New Rectangle(136, 440, 368, 24)
        pos(6) = New Rectangle(136, 480, 232, 24)
        pos(7) = New Rectangle(488, 360, 160, 24)
        pos(8) = New Rectangle(368, 400, 264, 24)
        pos(9) = New Rectangle(368, 480, 264, 24)
        ' The random colour includes a random alpha, so the brown fill drawn first shows through
        ' it by a different amount on each visit to the ending.
        someColor1 = Color.FromArgb(randGen(0, 255), randGen(0, 255), randGen(0, 255), randGen(0, 255))
        pos(21) = New Rectangle(randGen(0, 500), randGen(0, 500), 1, 1)
        pos(22) = New Rectangle(randGen(0, 500), randGen(0, 500), 32, 32)
        pos(23) = New Rectangle(randGen(0, 500), randGen(0, 200), 16, 16)
        ' Index 0 or 1 for RANKSTR_MONEY, with the step at exactly 1,000,000.
        If totalMoney < 1000000 Then
            stuff(7) = 0
        ElseIf totalMoney >= 1000000 Then
            stuff(7) = 1
        End If
        ' 300 maps to 0, 301 to 1 and 601 to 2; a negative total matches no case and leaves
        ' stuff(8) unchanged.
        Select Case totalCool
            Case 0 To 300
                stuff(8) = 0
            Case 301 To 600
                stuff(8) = 1
            Case Is > 600
                stuff(8) = 2
        End Select
        Dim successRate As Single
        If attempts > 0 Then
            successRate = succ / attempts
        Else
            successRate = 0
        End If
        ' Cases are checked in order, so a shared bound goes to the higher rank: 3 of 4 attempts
        ' gives 0.75 and rank 3, and 0.6 also gives rank 3. No attempts counts as 0, which is rank
        ' 0.
        Select Case successRate
            Case Is > 0.75
                stuff(9) = 4
            Case 0.6 To 0.75
                stuff(9) = 3
            Case 0.4 To 0.6
                stuff(9) = 2
            Case 0.25 To 0.4
                stuff(9) = 1
            Case Is < 0.25
                stuff(9) = 0
        End Select
        playSFX("misc.mid")
        playMusic("musix9.mp3")
        bmpFont.Dispose()
        fntFromBmp.Dispose()
        parallax.Dispose()
    End Sub
    Private Sub dispEnding()
        ESCbmp(0).Dispose()
        ESCbmp(1).Dispose()
    End Sub
    ''' <summary>
    ''' Redrawn every tick; the statistic lines appear one after another as progress passes 5, 10,
    ''' 15, 20, 25 and 30.
    ''' </summary>
    Private Sub drawEnding()
        Dim someBrush As New SolidBrush(someColor1)
        Dim compRate As Single
        Dim tah, tam As Integer
        GFX.FillRectangle(Brushes.Brown, Me.ClientRectangle)
        GFX.FillRectangle(someBrush, Me.ClientRectangle)
        GFX.DrawImageUnscaled(ESCbmp(1), 0, 0)
        GFX.DrawImage(miscBmp, pos(21), New Rectangle(485, 192, 31, 31), GraphicsUnit.Pixel)
        GFX.DrawImage(miscBmp, pos(22), New Rectangle(517, 192, 31, 31), GraphicsUnit.Pixel)
        GFX.DrawImage(miscBmp, pos(23), New Rectangle(382, 0, 31, 31), GraphicsUnit.Pixel)
        GFX.DrawImageUnscaled(ESCbmp(0), ESCrect(0).X, ESCrect(0).Y)
        ' Dividing by TOTALCOMP gives a fraction that P2 shows as a percentage. A getComp() of 627 gives
        ' 1, which is 100.00%, and shows the master message.
        compRate = getComp() / TOTALCOMP
        GFX.DrawString("You have completed " & compRate.ToString("P2") & " of Quixotic Mayhem.", New Font("Verdana", 18, FontStyle.Bold), Brushes.Black, New RectangleF(pos(0).X, pos(0).Y, pos(0).Width, pos(0).Height), centered)
        If compRate < 1 Then
            GFX.DrawString("That's pretty good..." & Environment.NewLine & "Now try for 100% !", New Font("Verdana", 24, FontStyle.Regular), Brushes.Yellow, New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
        Else
            GFX.DrawString("You are the true Quixotic Mayhem master!!!", New Font("Verdana", 24, FontStyle.Regular), brushCycle(cycleNum), New RectangleF(pos(1).X, pos(1).Y, pos(1).Width, pos(1).Height), centered)
        End If
        If progress > 5 Then
            ' Treats totalPlayTime as seconds: 7384 gives 2 hours and (7384\60) Mod 60 = 3
            ' minutes, shown as 02:03.
            tah = totalPlayTime \ 3600
            tam = (totalPlayTime \ 60) Mod 60
            GFX.DrawString("Total play time (h:m):  " & tah.ToString.PadLeft(2, "0"c) & ":" & tam.ToString.PadLeft(2, "0"c), New Font("Arial", 14, FontStyle.Regular), Brushes.YellowGreen, New RectangleF(pos(2).X, pos(2).Y, pos(2).Width, pos(2).Height), alignLeft)
        End If
        If progress > 10 Then
            GFX.DrawString("Total money accumulated:  $" & totalMoney, New Font("Arial", 14, FontStyle.Regular), Brushes.LimeGreen, New RectangleF(pos(3).X, pos(3).Y, pos(3).Width, pos(3).Height), alignLeft)
            ' stuff(7), stuff(8) and stuff(9) were fixed in initEnding, so the rank labels do not
            ' change while the screen is shown even if the totals do.
            GFX.DrawString(RANKSTR_MONEY(stuff(7)), New Font("Courier New", 12, FontStyle.Bold), brushCycle(cycleNum), New RectangleF(pos(7).X, pos(7).Y, pos(7).Width, pos(7).Height), alignLeft)
        End If
        If progress > 15 Then
            GFX.DrawString("Total cool points:  " & totalCool, New Font("Arial", 14, FontStyle.Regular), Brushes.Blue, New RectangleF(pos(4).X, pos(4).Y, pos(4).Width, pos(4).Height), alignLeft)
            GFX.DrawString(RANKSTR_COOL(stuff(8)), New Font("Courier New", 12, FontStyle.Bold), brushCycle(cycleNum), New RectangleF(pos(8).X, pos(8).Y, pos(8).Width, pos(8).Height), alignLeft)
        End If
        If progress > 20 Then
            GFX.DrawString("Total number of attempts:  " & attempts, New Font("Arial", 14, FontStyle.Regular), Brushes.Black, New RectangleF(pos(5).X, pos(5).Y, pos(5).Width, pos(5).Height), alignLeft)
        End If
        ' Recomputes the rate in the same way as initEnding, with zero attempts shown as 0.00%
        ' instead of dividing by zero.
        Dim successRate As Single
        If attempts > 0 Then
            successRate = succ / attempts
        Else
            successRate = 0
        End If
        If progress > 25 Then
            GFX.DrawString("Success rate:  " & successRate.ToString("P2"), New Font("Arial", 14, FontStyle.Regular), Brushes.Black, New RectangleF(pos(6).X, pos(6).Y, pos(6).Width, pos(6).Height), alignLeft)
            GFX.DrawString(RANKSTR_RATE(stuff(9)), New Font("Courier New", 12, FontStyle.Bold), brushCycle(cycleNum), New RectangleF(pos(9).X, pos(9).Y, pos(9).Width, pos(9).Height), alignLeft)
        End If
        If progress > 30 Then
            GFX.DrawString("[press space/click to proceed]", New Font("Arial", 14, FontStyle.Regular), Brushes.Gray, 320, 528)
        End If
        ' The brush is created for each frame and released here.
        someBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Shows the two option check boxes and matches them to the stored settings, where 1 means on
    ''' and any other value means off.
    ''' </summary>
    Private Sub initOptionScreen()
        Dim bmpFont As New Bitmap("txtlarge.png")
        fntFromBmp = New cGraphicFont(bmpFont, Color.Black)
        fntFromBmp.Shadow = True
        fntFromBmp.RenderSize = 1.5
        fntFromBmp.Background = Color.Transparent
        fntFromBmp.Recolor = True
        fntFromBmp.Foreground = Color.White
        ESCbmp(0) = fntFromBmp.getString("Options")
        fntFromBmp.RenderSize = 1
        fntFromBmp.Recolor = True
        fntFromBmp.Foreground = Color.Green
        ESCbmp(1) = fntFromBmp.getString("exit")
        ESCrect(0) = New Rectangle(248, 48, 200, 64)
        ' The exit button box is smaller than the back button on the credits screen because the
        ' label is shorter.
        ESCrect(1) = New Rectangle(344, 400, 104, 48)
        CheckBox1.Show() : CheckBox1.Enabled = True
        CheckBox2.Show() : CheckBox2.Enabled = True
        If enableMusic = 1 Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If
        If enableTitleScr = 1 Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If
        bmpFont.Dispose()
        fntFromBmp.Dispose()
    End Sub
    Private Sub dispOptionScreen()
        ' Frees only the heading and exit bitmaps; the check boxes are not hidden here.
        ESCbmp(0).Dispose()
        ESCbmp(1).Dispose()
    End Sub
End Class
