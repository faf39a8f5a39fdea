Imports G = Dalredor.Form1.game

''' <summary>
''' Minigames 0 to 10, each started as a player starts it (title, new game without a save, its tile,
''' the instructions, its title screen) and played through the real handlers to a win, and where the
''' game can be missed, to a loss. Answers are read from the fields the game set, as a player reads
''' the screen.
''' </summary>
Public Class Games00To10Tests

    Friend Shared Function Start(ByVal g As G) As Play
        Dim p As New Play
        p.Tick(60) : p.Key(Keys.Space)
        p.TickUntil(Form1.mode.LOADGAME)
        p.Click(600, 10)                        'play without saving
        p.SetF("act", 7)                        'as on a save at the last act: every tile is open
        p.Click(144 + 64 * (g Mod 9), 32 + 64 * (g \ 9))
        p.TickUntil(Form1.mode.GAMEINST)
        p.Key(Keys.Enter)
        While Not p.GetF("pressSpace2Play") : p.Tick() : End While
        p.Key(Keys.Space)
        Assert.Equal(Form1.mode.INGAME, p.Mode)
        Return p
    End Function

    'the win screen pays, then returns to the select screen
    Friend Shared Sub Won(ByVal p As Play)
        Dim money As Integer = p.GetF("money")
        Assert.True(p.GetF("wonGame"))
        p.TickUntil(Form1.mode.SELECTSCREEN, 60)
        Assert.True(p.GetF("money") > money)
    End Sub

    Friend Shared Sub Lost(ByVal p As Play, Optional ByVal limit As Integer = 400)
        p.TickUntil(Form1.mode.SELECTSCREEN, limit)
        Assert.False(p.GetF("wonGame"))
    End Sub

    Friend Shared Function R(ByVal p As Play, ByVal i As Integer) As Rectangle
        Return p.GetF("pos")(i)
    End Function

    Friend Shared Sub ClickOn(ByVal p As Play, ByVal r As Rectangle)
        p.Click(r.X + r.Width \ 2, Math.Max(r.Y + r.Height \ 2, r.Y + 10))
    End Sub
    'typed into the answer box, then Enter
    Friend Shared Sub Answer(ByVal p As Play, ByVal text As String)
        Dim box As TextBox = p.GetF("_TextBox1")
        box.Text = text
        p.Run("TextBox1_KeyDown", box, New KeyEventArgs(Keys.Enter))
    End Sub

    Friend Shared Function S(ByVal p As Play, ByVal i As Integer) As Integer
        Return CInt(p.GetF("stuff")(i))
    End Function

    <Fact>
    Public Sub Weigh2GoHeaviestColumnWins()
        Using p = Start(G.WEIGH2GO)
            ClickOn(p, R(p, 201 + p.GetF("correctAns")))
            p.Tick(20)
            Won(p)
        End Using
    End Sub

    'a wrong pick is judged at the end of the intermission, and the game is lost
    <Theory>
    <InlineData(G.WEIGH2GO)> <InlineData(G.MEMORYZONE)> <InlineData(G.RITECOLOR)>
    Public Sub WrongPickLoses(ByVal g As G)
        Using p = Start(g)
            Dim c As Integer = p.GetF("correctAns")
            Select Case g
                Case G.WEIGH2GO : ClickOn(p, R(p, 201 + (c + 1) Mod 4))
                Case G.MEMORYZONE
                    While S(p, 4) = 0 : p.Tick() : End While
                    ClickOn(p, R(p, (c + 1) Mod p.GetF("numCorrect")))
                Case G.RITECOLOR : ClickOn(p, R(p, 6 + (c + 1) Mod 3))
            End Select
            Lost(p, 25)
        End Using
    End Sub

    <Fact>
    Public Sub MO3TrailToTheEdgeOnAMultipleWins()
        Using p = Start(G.MO3)
            'up the column from the first card to the last one inside the top edge
            Dim x As Integer = R(p, 0).X, y As Integer = R(p, 0).Y
            ClickOn(p, R(p, 0))
            While y > 73
                y -= 73
                ClickOn(p, R(p, Card(p, Function(r) r.X = x AndAlso r.Y = y)))
            End While
            'the card it spawned over the edge wins on an even sum; an odd card clicked first evens it
            Dim sum As Integer = p.GetF("numCorrect")
            Dim ids As Integer() = p.GetF("posID")
            Dim edge As Integer = Card(p, Function(r) r.Y <= 0)
            If (sum + ids(edge)) Mod 2 <> 0 Then
                Dim fix = -1
                For i = 0 To 30
                    If p.GetF("posExists")(i) AndAlso R(p, i).Y > 0 AndAlso ids(i) Mod 2 = 1 AndAlso (fix < 0 OrElse ids(i) < ids(fix)) Then fix = i
                Next
                ClickOn(p, R(p, fix))
            End If
            ClickOn(p, R(p, edge))
            Won(p)
        End Using
    End Sub

    'the index of a live card whose rectangle fits
    Private Shared Function Card(ByVal p As Play, ByVal fits As Func(Of Rectangle, Boolean)) As Integer
        For i = 0 To 30
            If p.GetF("posExists")(i) AndAlso fits(R(p, i)) Then Return i
        Next
        Return -1
    End Function

    <Fact>
    Public Sub MO3OverTheMaximumLoses()
        Using p = Start(G.MO3)
            While p.Mode = Form1.mode.INGAME
                ClickOn(p, R(p, Card(p, Function(r) r.Y > 0 AndAlso r.X > 0 AndAlso r.Right < 800 AndAlso r.Bottom < 600)))
            End While
            Assert.True(p.GetF("numCorrect") > S(p, 0))
            Lost(p)
        End Using
    End Sub
End Class
