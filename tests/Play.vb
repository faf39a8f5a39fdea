Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the real Form1 as a player would: the form is built and shown as Main builds it, then
''' its own timer and input handlers are called by name, one tick or event at a time.
''' </summary>
Public Class Play
    Implements IDisposable

    Public ReadOnly Form As Form1
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Public Sub New()
        Form = New Form1
        Form.Show()
    End Sub

    Public Function GetF(ByVal name As String) As Object
        Return GetType(Form1).GetField(name, Flags).GetValue(Form)
    End Function

    Public Sub SetF(ByVal name As String, ByVal value As Object)
        GetType(Form1).GetField(name, Flags).SetValue(Form, value)
    End Sub

    Public Function Run(ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(Form1).GetMethod(name, Flags).Invoke(Form, args)
    End Function

    Public ReadOnly Property Mode As Form1.mode
        Get
            Return GetF("gameMode")
        End Get
    End Property

    'ClockMain's ticks: updateVars then render
    Public Sub Tick(Optional ByVal count As Integer = 1)
        For i As Integer = 1 To count
            Run("ClockMain_Tick", Nothing, EventArgs.Empty)
        Next
    End Sub

    'ticks until the mode is reached, at most limit of them
    Public Sub TickUntil(ByVal wanted As Form1.mode, Optional ByVal limit As Integer = 400)
        For i As Integer = 1 To limit
            If Mode = wanted Then Return
            Tick()
        Next
        Assert.Equal(wanted, Mode)
    End Sub

    Public Sub Key(ByVal k As Keys)
        Run("dalredor_KeyDown", Form, New KeyEventArgs(k))
        Run("dalredor_KeyUp", Form, New KeyEventArgs(k))
    End Sub

    Public Sub Type(ByVal c As Char)
        Run("dalredor_KeyPress", Form, New KeyPressEventArgs(c))
    End Sub

    'a key as the keyboard sends it: its key-down, its character and its key-up, through the form's own message handling
    Public Sub Press(ByVal k As Keys, ByVal c As Char)
        For Each msg In {Message.Create(Form.Handle, &H100, k, 0), Message.Create(Form.Handle, &H102, AscW(c), 0), Message.Create(Form.Handle, &H101, k, 0)}
            Run("WndProc", msg)
        Next
    End Sub

    Public Sub Click(ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Dim e As New MouseEventArgs(button, 1, x, y, 0)
        Run("dalredor_MouseMove", Form, New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
        Run("dalredor_MouseDown", Form, e)
        Run("dalredor_MouseUp", Form, e)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub
End Class

''' <summary>The steps every minigame test takes: into a game, its fields, the end of it.</summary>
Partial Public Class Play
    Public Echelon As Integer                          'the beat() count StartGame set

    'title menu, a new game without a save, every tile open (act), the game's echelon set through
    'beat(), its tile, its instructions and its title, then play (MZ2K5: its letters, a click)
    Public Shared Function StartGame(ByVal g As Form1.game, Optional ByVal echelon As Integer = 0, Optional ByVal act As Integer = 7) As Play
        Dim p As New Play
        p.Tick(60) : p.Key(Keys.Enter)
        p.TickUntil(Form1.mode.LOADGAME)
        p.Click(600, 10)                               '"Play without saving"
        p.TickUntil(Form1.mode.SELECTSCREEN)
        p.SetF("act", act) : p.GetF("beat")(g) = echelon
        If g = Form1.game.MZ2K5 Then
            Dim letters = p.GetF("letter")
            For i As Integer = 0 To 35 : letters(i) = 1 : Next
        End If
        p.Click(144 + 64 * (g Mod 9), 32 + 64 * (g \ 9))
        p.TickUntil(Form1.mode.GAMEINST)
        p.Key(Keys.Space)
        Assert.Equal(Form1.mode.GAMETITLE, p.Mode)
        For i As Integer = 1 To 100
            If p.GetF("pressSpace2Play") Then Exit For
            If g = Form1.game.MZ2K5 Then p.Key(Keys.Space) '(Aswan's pages)
            p.Tick()
        Next
        If g = Form1.game.MZ2K5 Then p.Click(288, 480) Else p.Key(Keys.Space)
        Assert.Equal(Form1.mode.INGAME, p.Mode)
        Assert.Equal(If(g = Form1.game.MZ2K5, act, echelon), p.GetF("currentEchelon"))
        p.Echelon = echelon
        Return p
    End Function

    'the win screen pays, counts the echelon beaten and returns to the select screen (or after)
    Public Sub Won(Optional ByVal limit As Integer = 100, Optional ByVal after As Form1.mode = Form1.mode.SELECTSCREEN)
        Dim money As Integer = GetF("money")
        Assert.True(GetF("wonGame"))
        TickUntil(after, limit)
        Assert.True(GetF("money") > money)
        Assert.Equal(Echelon + 1, GetF("beat")(GetF("gameClicked")))
    End Sub

    'a loss (within limit ticks) neither pays nor counts an echelon
    Public Sub Lost(Optional ByVal limit As Integer = 0)
        Dim money As Integer = GetF("money")
        TickUntil(Form1.mode.SELECTSCREEN, limit)
        Assert.False(GetF("wonGame"))
        Assert.Equal(money, GetF("money"))
        Assert.Equal(Echelon, GetF("beat")(GetF("gameClicked")))
    End Sub

    'ticks on until the game is won or given up, then the win or the loss asked for
    Public Sub Ends(ByVal win As Boolean, Optional ByVal limit As Integer = 1500)
        TickWhile(Function() Mode = Form1.mode.INGAME AndAlso Not GetF("wonGame"), limit)
        If win Then Won(limit) Else Lost(limit)
    End Sub

    Public Function Stuff(ByVal i As Integer) As Integer
        Return CInt(GetF("stuff")(i))
    End Function

    Public Function Pos(ByVal i As Integer) As Rectangle
        Return GetF("pos")(i)
    End Function

    Public Sub ClickOn(ByVal r As Rectangle, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Click(r.X + r.Width \ 2, r.Y + r.Height \ 2, button)
    End Sub

    'one mouse event, by its handler's name ("MouseDown", "MouseMove", "MouseUp"), at a point
    Public Sub Mouse(ByVal handler As String, ByVal at As Point, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Run("dalredor_" & handler, Form, New MouseEventArgs(button, 1, at.X, at.Y, 0))
    End Sub

    'oneSecondTimer's tick: a second off the game's clock
    Public Sub Second()
        Run("oneSecondTimer_Tick", Nothing, EventArgs.Empty)
    End Sub

    'ticks while cond holds, at most limit of them
    Public Sub TickWhile(ByVal cond As Func(Of Boolean), Optional ByVal limit As Integer = 400)
        For i As Integer = 1 To limit
            If Not cond() Then Return
            Tick()
        Next
        Assert.False(cond())
    End Sub

    'typed into the answer box, then Enter
    Public Sub Answer(ByVal text As String)
        Dim box As TextBox = Form.Controls("TextBox1")
        box.Text = text
        Run("TextBox1_KeyDown", box, New KeyEventArgs(Keys.Enter))
    End Sub
End Class
