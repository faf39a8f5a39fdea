' Sets up the main form and the data behind its shop, save-slot and mini-game screens. The
' constructor sizes the shared arrays, builds the drawing objects and wires every input handler.
' Later screens then reuse the same `pos` rectangles and `stuff` counters, so each init routine
' overwrites the entries it needs. `saveGame` writes one slot's progress as a fixed sequence of
' values. `initLoadVars` reads the same sequence back for all five slots to build the slot
' summaries. `initLargeQtyBmp` prerenders sprite copies onto an 800x600 bitmap for whichever game
' is selected.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.ClockMain = New System.Windows.Forms.Timer(Me.components)
        Me.oneSecondTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Clock2ary = New System.Windows.Forms.Timer(Me.components)
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.slider = New System.Windows.Forms.TrackBar
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        CType(Me.slider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'oneSecondTimer
        '
        Me.oneSecondTimer.Enabled = True
        Me.oneSecondTimer.Interval = 1000
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.Yellow
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.Enabled = False
        Me.TextBox1.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(276, 304)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(240, 35)
        Me.TextBox1.TabIndex = 33
        Me.TextBox1.Text = "Type answer here"
        Me.TextBox1.Visible = False
        '
        'Clock2ary
        '
        Me.Clock2ary.Enabled = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownWidth = 200
        Me.ComboBox1.Enabled = False
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.Location = New System.Drawing.Point(304, 216)
        Me.ComboBox1.MaxDropDownItems = 10
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(200, 24)
        Me.ComboBox1.TabIndex = 88
        Me.ComboBox1.Text = "Select Answer"
        Me.ComboBox1.Visible = False
        '
        'slider
        '
        Me.slider.BackColor = System.Drawing.Color.RosyBrown
        Me.slider.Enabled = False
        Me.slider.LargeChange = 1
        Me.slider.Location = New System.Drawing.Point(608, 160)
        Me.slider.Maximum = 9
        Me.slider.Name = "slider"
        Me.slider.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.slider.Size = New System.Drawing.Size(42, 200)
        Me.slider.TabIndex = 89
        Me.slider.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.BackColor = System.Drawing.Color.DimGray
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.CheckBox1.Location = New System.Drawing.Point(152, 184)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(152, 24)
        Me.CheckBox1.TabIndex = 90
        Me.CheckBox1.Text = "Enable Music"
        Me.CheckBox1.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.BackColor = System.Drawing.Color.DimGray
        Me.CheckBox2.Enabled = False
        Me.CheckBox2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.CheckBox2.Location = New System.Drawing.Point(456, 160)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(232, 72)
        Me.CheckBox2.TabIndex = 91
        Me.CheckBox2.Text = "Display title screen for mini-games above echelon 0"
        Me.CheckBox2.Visible = False
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(794, 575)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.slider)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 600)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Quixotic Mayhem"
        CType(Me.slider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Must run before any init routine, because those routines index into arrays that only get
    ''' their sizes here.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The controls keep the places the designer gave them, over the unscaled 800x600 picture.
        AutoScaleMode = AutoScaleMode.None
        ' Lets the form's key handlers receive keys before a focused child control does, so the
        ' dalredor key events still fire while TextBox1 or ComboBox1 has focus.
        KeyPreview = True
        AddHandler Me.Load, AddressOf dalredor_Load
        AddHandler Me.Closed, AddressOf dalredor_Closed
        AddHandler Me.KeyDown, AddressOf dalredor_KeyDown
        AddHandler Me.KeyUp, AddressOf dalredor_KeyUp
        AddHandler Me.KeyPress, AddressOf dalredor_KeyPress
        AddHandler Me.MouseMove, AddressOf dalredor_MouseMove
        AddHandler Me.MouseDown, AddressOf dalredor_MouseDown
        AddHandler Me.MouseUp, AddressOf dalredor_MouseUp

        ' ReDim takes the upper bound, so each array gets MAXPOSITIONS + 1 elements and index
        ' MAXPOSITIONS is valid.
        ReDim stuff(MAXPOSITIONS), pos(MAXPOSITIONS), posExists(MAXPOSITIONS), posID(MAXPOSITIONS)
        ReDim posVelocity(MAXPOSITIONS), posAccel(MAXPOSITIONS), posAccelX(MAXPOSITIONS), posAccelY(MAXPOSITIONS)
        ReDim posVelX(MAXPOSITIONS), posVelY(MAXPOSITIONS), posString(MAXPOSITIONS), chosen(MAXPOSITIONS)
        ReDim myVal(MAXOBJECTS), someColorArray(MAXGAMES)
        ' Starts every counter at zero so nothing depends on leftover values before the first
        ' screen sets its own entries.
        For i As Integer = 0 To MAXPOSITIONS
            stuff(i) = 0
        Next
        ReDim selRect(MAXGAMES), beat(MAXGAMES), playTime(MAXGAMES), attemptCount(MAXGAMES), phase(MAXGAMES)
        ReDim shortName(MAXGAMES), gameName(MAXGAMES), music1(MAXGAMES), BGpict(MAXGAMES), inst1(MAXGAMES), inst2(MAXGAMES)
        ReDim objName(MAXOBJECTS), objWeight(MAXOBJECTS), objType(MAXOBJECTS)
        ReDim diff(MAXTOTALQUERY), artist(MAXTOTALQUERY), song(MAXTOTALQUERY), sym(MAXOBJECTS), elem(MAXOBJECTS)
        ReDim hello(MAXTOTALHELLO), lang(MAXTOTALHELLO), diffMet(MAXTOTALMETRIX), quan(MAXTOTALMETRIX), meas(MAXTOTALMETRIX)
        ReDim artistF(MAXTOTALFAKE), songF(MAXTOTALFAKE), quanF(MAXTOTALFAKEMETRIX), measF(MAXTOTALFAKEMETRIX)
        ReDim misp(MAXTOTALMISP), rpsHint(RPS_SPO, MAXTOTALRPSHINT), MAXRPSHINT(RPS_SPO)
        ReDim myword(20000), pictoWord(MAXPICTO, 1)
        ' The highest index set in initShopVars is cost(65), so the bound here must be at least
        ' that. letter gets exactly one slot per character of LTRSTR.
        ReDim cost(65), letter(LTRSTR.Length - 1), HUDBmp(11), ESCbmp(2), ESCrect(2), mOverEsc(1), menuLoc(NUMTITLEOPTIONS - 1)
        ReDim itemLoc(MAXITEMS), itemExists(MAXITEMS), itemID(MAXITEMS), itemTime(MAXITEMS), award(COOL_AWARD)
        ' choiceString and oldchoiceString each hold six entries, indices 0 to 5.
        ReDim choiceString(5), oldchoiceString(5), correctPicto(1), invWORDLEN(50), invMUSIX(10), invMETRIX(10)

        centered = New StringFormat : alignTopCenter = New StringFormat : alignLeft = New StringFormat
        alignRight = New StringFormat : alignRightCenter = New StringFormat
        ia = New Imaging.ImageAttributes
        cm = New Imaging.ColorMatrix
        ' A single shared Random serves every call to r.Next in this form.
        r = New Random

        ' All four cycle arrays have five entries, so one cycling index from 0 to 4 can pick a
        ' matching pen, thick pen and brush.
        penCycle = New Pen() {New Pen(Color.Yellow, 3), New Pen(Color.Orange, 3), New Pen(Color.Red, 3), New Pen(Color.Magenta, 3), New Pen(Color.Cyan, 3)}
        penCycleThick = New Pen() {New Pen(Color.Yellow, 6), New Pen(Color.Orange, 6), New Pen(Color.Red, 6), New Pen(Color.Magenta, 6), New Pen(Color.Cyan, 6)}
        brushCycle = New Brush() {Brushes.Yellow, Brushes.Orange, Brushes.Red, Brushes.Magenta, Brushes.Cyan}
        colorCycle = New Brush() {Brushes.Gold, Brushes.OrangeRed, Brushes.DeepPink, Brushes.LimeGreen, Brushes.DeepSkyBlue}

        SIZESTR = New String() {"S", "M", "L", "XL", "XXL"}
        SKILLSTR = New String() {"", "numerals", "aspiration", "vocality"}
        RANKSTR_MONEY = New String() {"[pocket change]", "[1000000aire]"}
        RANKSTR_COOL = New String() {"[lukewarm]", "[pretty chill]", "[2 cool like scorpio!]"}
        RANKSTR_RATE = New String() {"[button masher]", "[trier]", "[half and half]", "[sharpshooter]", "[never misses]"}

        ' Left-column menu buttons. The first three are stacked 40 pixels apart, and exit sits
        ' lower at y 400.
        buttonStatus = New Rectangle(14, 176, 84, 32)
        buttonShop = New Rectangle(14, 216, 84, 32)
        buttonOption = New Rectangle(14, 256, 84, 32)
        buttonExit = New Rectangle(14, 400, 84, 32)
    End Sub


    'Shop
#End Region

#Region "Shop"


    ''' <summary>
    ''' Leaves the shop by picking a new random tint, saving progress, and then switching gameMode.
    ''' </summary>
    Private Sub exitShop()

        ' The alpha is r.Next(4) * 32, so it is one of 0, 32, 64 or 96. Each colour channel comes
        ' from r.Next(255), which gives 0 to 254.
        someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))

        playSFX("ball.wav")
        progress = 0
        ' progress is reset before the save. When no slot is selected (selectedSlot = 0), saveGame
        ' writes nothing.
        saveGame()
        gameMode = mode.SHOPX

    End Sub


    ''' <summary>
    ''' Prepares the shop: it loads the backdrop, lays out clickable rectangles in pos, prices the
    ''' items in cost and clears the stuff counters.
    ''' </summary>
    Private Sub initShopVars()

        someColor1 = Color.FromArgb(r.Next(4) * 32, r.Next(255), r.Next(255), r.Next(255))

        playMusic(IIf(act < 4, "title.mp3", "title.mp3"))
        shopMode = sm.SM_MAINMENU
        shopBmp = New Bitmap(IO.Path.Combine(Application.StartupPath, "shop.jpg"))
        ' Matrix33 scales alpha, so images drawn later with ia appear at 70% opacity.
        cm.Matrix33 = 0.7F
        ia.SetColorMatrix(cm)

        ' Indices 0 to 12 are the fixed regions of the shop main menu. Later loops here fill other
        ' index ranges, and those ranges do not overlap these.
        pos(0) = New Rectangle(8, 8, 232, 296)        'Character picture
        pos(1) = New Rectangle(56, 328, 712, 120)      'Character chatter box
        pos(2) = New Rectangle(8, 344, 42, 94)      'guageing slider
        pos(3) = New Rectangle(376, 0, 408, 304)      'candies
        pos(4) = New Rectangle(248, 32, 128, 136)      'tea            
        pos(5) = New Rectangle(241, 195, 105, 32)      'bulb
        pos(6) = New Rectangle(248, 224, 96, 48)      'satchel 
        pos(7) = New Rectangle(280, 280, 144, 84)      'screen 
        pos(8) = New Rectangle(448, 280, 144, 84)      'keyboard
        pos(9) = New Rectangle(608, 288, 168, 76)      'ipod
        pos(10) = New Rectangle(16, 24, 216, 48)      'cat1
        pos(11) = New Rectangle(16, 88, 216, 48)      'cat2
        pos(12) = New Rectangle(16, 232, 216, 48)      'exit


        ' Builds a 3-column by 12-row list at pos(100) to pos(135). For example, i = 13 gives
        ' column 13 \ 12 = 1 and row 13 Mod 12 = 1, so the cell is at (520, 32).
        For i As Integer = 0 To 35
            pos(100 + i) = New Rectangle(384 + 136 * (i \ 12), 8 + 24 * (i Mod 12), 130, 24)
        Next

        ' Each music price is its base times 15 times act. For example, with act = 2, cost(4) =
        ' 130 * 15 * 2 = 3900. Prices therefore grow in step with act.
        Dim mul As Integer = 15
        cost(4) = 130 * mul * act 'music 1
        cost(19) = 93 * mul * act 'music 2
        cost(13) = 78 * mul * act 'music 3
        cost(17) = 77 * mul * act 'music 4
        cost(8) = 74 * mul * act 'music 5
        cost(14) = 74 * mul * act 'music 6
        cost(0) = 73 * mul * act 'music 7
        cost(18) = 63 * mul * act 'music 8
        cost(3) = 44 * mul * act 'music 9
        cost(7) = 35 * mul * act 'music 10
        cost(11) = 35 * mul * act 'music 11
        cost(2) = 30 * mul * act 'music 12
        cost(5) = 28 * mul * act 'music 13
        cost(15) = 27 * mul * act 'music 14
        cost(20) = 27 * mul * act 'music 15
        cost(12) = 25 * mul * act 'music 16
        cost(24) = 19 * mul * act 'music 17
        cost(6) = 16 * mul * act 'music 18
        cost(22) = 16 * mul * act 'music 19
        cost(21) = 13 * mul * act 'music 20
        cost(1) = 9 * mul * act 'music 21
        cost(23) = 5 * mul * act 'music 22
        cost(10) = 3 * mul * act 'music 23
        cost(16) = 3 * mul * act 'music 24
        cost(9) = 2 * mul * act 'music 25
        cost(25) = 1 * mul * act 'music 26

        cost(26) = 8 * mul * act 'misc song 1
        cost(27) = 11 * mul * act 'misc song 2
        cost(28) = 13 * mul * act 'misc song 3
        cost(29) = 7 * mul * act 'misc song 4
        cost(30) = 5 * mul * act 'misc song 5
        cost(31) = 6 * mul * act 'misc song 6
        cost(32) = 4 * mul * act 'misc song 7
        cost(33) = 3 * mul * act 'misc song 8
        cost(34) = 2.5 * mul * act 'misc song 9
        cost(35) = 1.5 * mul * act 'misc song 10

        ' The groups at 41 to 45, 51 to 55 and 61 to 65 are fixed amounts that do not scale with
        ' act.
        cost(41) = 1 'shape matcher $
        cost(42) = 3
        cost(43) = 5
        cost(44) = 10
        cost(45) = 18

        cost(51) = 2 'sequence solver $
        cost(52) = 5
        cost(53) = 10
        cost(54) = 15
        cost(55) = 25

        cost(61) = 3 'new games $
        cost(62) = 7
        cost(63) = 12
        cost(64) = 20
        cost(65) = 30

        ' Skill rows are spaced 48 pixels apart. Index groups 21, 31, 41 and 51 each hold three
        ' rows, one per column.
        pos(20) = New Rectangle(408, 8, 64, 32)      'game skill
        For index As Integer = 0 To 2
            pos(21 + index) = New Rectangle(416, 56 + index * 48, 32, 32)
        Next
        For index As Integer = 0 To 2
            pos(31 + index) = New Rectangle(456, 48 + index * 48, 48, 48)
        Next
        For index As Integer = 0 To 2
            pos(41 + index) = New Rectangle(512, 56 + index * 48, 186, 32)
        Next
        pos(50) = New Rectangle(686, 8, 48, 32)     'game skill select col
        For index As Integer = 0 To 2
            pos(51 + index) = New Rectangle(676, 56 + index * 48, 64, 32)
        Next
        pos(61) = New Rectangle(400, 208, 48, 48)
        pos(62) = New Rectangle(464, 208, 48, 48)
        pos(63) = New Rectangle(528, 208, 48, 48)
        pos(64) = New Rectangle(584, 208, 80, 48)
        pos(65) = New Rectangle(672, 208, 108, 48)


        ' Clears stuff 0 to 135, which covers every pos index assigned above.
        For i As Integer = 0 To 135
            stuff(i) = 0
        Next


        eText2DrawTime = 0
        youText2DrawTime = 0

        correctString = "Welcome to my shop.  Please select from the menu on the left."

    End Sub

#End Region

#Region "Initializations"


    ''' <summary>
    ''' Fills the slot-select screen for save1 to save5. Slot i uses pos and stuff indices i * 10 +
    ''' 11 to i * 10 + 20, and its display row starts 104 pixels below the previous one. For
    ''' example, slot i = 2 puts its game name at pos(32), at y 256.
    ''' </summary>
    Private Sub initLoadVars()
        stuff(0) = 0
        stuff(100) = 0
        pos(0) = New Rectangle(8, 0, 124, 24)       'name
        pos(100) = New Rectangle(534, 0, 258, 28)      'money
        For i As Integer = 0 To 4
            pos(i + 1) = New Rectangle(0, 32 + i * 104, 792, 100)    'display
            pos(i * 10 + 11) = New Rectangle(16, 48 + i * 104, 56, 64) 'game pic
            pos(i * 10 + 12) = New Rectangle(80, 48 + i * 104, 512, 32) 'game name
            pos(i * 10 + 13) = New Rectangle(70, 88 + i * 104, 84, 24)   'game diff bar
            pos(i * 10 + 14) = New Rectangle(156, 88 + i * 104, 120, 24)  ' time play
            pos(i * 10 + 15) = New Rectangle(280, 88 + i * 104, 136, 24) ' attempts
            pos(i * 10 + 16) = New Rectangle(424, 88 + i * 104, 172, 24) 'winrate
            pos(i * 10 + 17) = New Rectangle(600, 56 + i * 104, 144, 24)  'exp
            pos(i * 10 + 18) = New Rectangle(600, 80 + i * 104, 104, 24)  'aspir
            pos(i * 10 + 19) = New Rectangle(600, 104 + i * 104, 104, 24)  'echelon
            pos(i * 10 + 20) = New Rectangle(704, 80 + i * 104, 48, 48)    'free play


            ' Resets the beaten total before summing, so results from an earlier pass do not
            ' accumulate.
            stuff(i + 1) = 0
            stuff(i * 10 + 12) = 0

            ' When the file is missing, stuff(i * 10 + 11) = 0 marks the slot as empty.
            If System.IO.File.Exists(Application.StartupPath & "\save" & i + 1 & ".s62") Then

                Dim f As New System.IO.FileStream(Application.StartupPath & "\save" & i + 1 & ".s62", IO.FileMode.Open)
                Dim reader As New System.IO.BinaryReader(f)


                Dim x1 As Integer
                Dim q1 As Integer
                Dim attCon As Integer

                ' Reads 63 records of three integers each, matching saveGame's first loop. The
                ' beaten flags are summed into stuff(i * 10 + 12). Record 31's flag plus one,
                ' capped at 7, goes to stuff(i * 10 + 13): a flag of 3 gives 4, and a flag of 9
                ' gives 7.
                For j As Integer = 0 To 62

                    x1 = reader.ReadInt32 'beaten flag
                    stuff(i * 10 + 12) += x1
                    If j = 31 Then stuff(i * 10 + 13) = Math.Min(x1 + 1, 7)
                    attCon = reader.ReadInt32 'att count
                    q1 = reader.ReadInt32  'play time count
                Next

                ' Letters are read only to move the stream past them.
                For j As Integer = 0 To 35
                    x1 = reader.ReadInt32 'letters earned
                Next
                stuff(i * 10 + 14) = reader.ReadInt32 'money
                q1 = reader.ReadInt32  'total money
                x1 = reader.ReadInt32 'succs

                attCon = reader.ReadInt32
                ' The win rate is successes divided by attempts, so 3 successes in 4 attempts
                ' gives 0.75. When there are zero attempts the division is skipped and the rate is
                ' 0.
                If attCon > 0 Then
                    stuff(i * 10 + 16) = x1 / attCon
                Else
                    stuff(i * 10 + 16) = 0
                End If


                Dim c As Integer
                Dim tcc As Integer

                ' These values are read only to advance through the stream, which keeps the later
                ' fields aligned with saveGame's write order.
                tcc = reader.ReadInt32 'act
                tcc = reader.ReadInt32  'numer
                tcc = reader.ReadInt32 'aspir
                tcc = reader.ReadInt32  'vox
                c = reader.ReadInt32  'cool
                tcc = reader.ReadInt32  'total cool
                stuff(i * 10 + 15) = reader.ReadInt32 'play time
                q1 = reader.ReadInt32 'enable music
                q1 = reader.ReadInt32 'enable title scr
                stuff(i * 10 + 18) = reader.ReadInt32  'cleared

                reader.Close()
                f.Close()

                ' Reached only after the full read, so a slot marked 1 has had all of its fields
                ' loaded.
                stuff(i * 10 + 11) = 1
            Else
                'no file data
                stuff(i * 10 + 11) = 0
            End If
        Next


    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' FileMode.Create replaces any existing file for the slot. The write order must stay identical
    ''' to the read order in initLoadVars, and each field is read back as a 32-bit integer.
    ''' </summary>
    Private Sub saveGame()

        ' Slot 0 means no slot is chosen, so nothing is written.
        If selectedSlot = 0 Then Exit Sub


        Dim f As New System.IO.FileStream(Application.StartupPath & "\save" & selectedSlot & ".s62", IO.FileMode.Create)
        Dim writer As New System.IO.BinaryWriter(f)

        For i As Integer = 0 To 62

            writer.Write(beat(i)) 'beaten flag
            writer.Write(attemptCount(i)) 'att count
            writer.Write(playTime(i))  'play time count
        Next

        For i As Integer = 0 To 35

            writer.Write(letter(i)) 'letters earned
        Next
        writer.Write(money) 'money
        writer.Write(totalMoney) 'total money
        writer.Write(succ)

        writer.Write(attempts)
        writer.Write(activeSkill)
        writer.Write(numer)
        writer.Write(aspir)
        writer.Write(vox)
        writer.Write(cool)
        writer.Write(totalCool)
        writer.Write(totalPlayTime)
        writer.Write(enableMusic)
        writer.Write(enableTitleScr)
        writer.Write(cleared)

        writer.Close()
        f.Close()
    End Sub

    ''' <summary>
    ''' Draws sprites from the objBmp sheet into HUDBmp(0). A sprite id maps to a 64-pixel cell at
    ''' column id Mod OBJECTS_PER_ROW and row id \ OBJECTS_PER_ROW, and 63x63 pixels of that cell
    ''' are copied. For example, id = OBJECTS_PER_ROW + 2 starts at (128, 64).
    ''' </summary>
    Private Sub initLargeQtyBmp()

        HUDBmp(0) = New Bitmap(800, 600)

        Dim gr As Graphics = Graphics.FromImage(HUDBmp(0))

        Select Case gameClicked
            Case game.WEIGH2GO
                ' The upper bound stuff(11) is inclusive, so stuff(11) + 1 sprites are drawn.
                For i As Integer = 0 To stuff(11)
                    gr.DrawImage(objBmp, pos(i), New Rectangle((posID(i) Mod OBJECTS_PER_ROW) * 64, (posID(i) \ OBJECTS_PER_ROW) * 64, 63, 63), GraphicsUnit.Pixel)
                Next
            Case game.BLOBCHUNK
                ' Indices start at 1, and every copy uses posID(1), so all numCorrect copies show
                ' the same sprite.
                For i As Integer = 1 To numCorrect
                    gr.DrawImage(objBmp, pos(i), New Rectangle((posID(1) Mod OBJECTS_PER_ROW) * 64, (posID(1) \ OBJECTS_PER_ROW) * 64, 63, 63), GraphicsUnit.Pixel)
                Next

            Case game.WHEREITSAT
                For i As Integer = 0 To stuff(0) - 1
                    gr.DrawImage(objBmp, pos(i), New Rectangle((posID(i) Mod OBJECTS_PER_ROW) * 64, (posID(i) \ OBJECTS_PER_ROW) * 64, 63, 63), GraphicsUnit.Pixel)
                Next

            Case game.MEMORYZONE
                For i As Integer = 0 To numCorrect - 1
                    gr.DrawImage(objBmp, pos(i), New Rectangle((posID(i) Mod OBJECTS_PER_ROW) * 64, (posID(i) \ OBJECTS_PER_ROW) * 64, 63, 63), GraphicsUnit.Pixel)
                Next
            Case game.IN2IT
                ' Every copy takes its sprite id from stuff(0) rather than from posID.
                For i As Integer = 0 To correctAns - 1
                    gr.DrawImage(objBmp, pos(i), New Rectangle((stuff(0) Mod OBJECTS_PER_ROW) * 64, (stuff(0) \ OBJECTS_PER_ROW) * 64, 63, 63), GraphicsUnit.Pixel)
                Next
            Case game.XL2

                For i As Integer = 0 To numCorrect - 1
                    gr.DrawImage(objBmp, pos(i), New Rectangle((stuff(0) Mod OBJECTS_PER_ROW) * 64, (stuff(0) \ OBJECTS_PER_ROW) * 64, 63, 63), GraphicsUnit.Pixel)
                Next

        End Select

        ' Only the Graphics object is released. The finished bitmap stays in HUDBmp(0) for later
        ' drawing.
        gr.Dispose()

    End Sub


#End Region


End Class
