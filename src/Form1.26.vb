Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The in-game frame that render calls for mode.INGAME. GFX is never cleared, so the game's
    ''' picture (with the labels initTemplate stamped on it) is laid down first, then the game's
    ''' own pieces, the items, the you/error texts, and the win screen last: drawWinScreen pays the
    ''' awards, saves and leaves the game, disposing BGBmp and the HUD bitmaps as it goes.
    ''' </summary>
    Private Sub GameDraw()
        GFX.DrawImageUnscaled(BGBmp, 0, 0)
        Select Case gameClicked
            ' games 0 to 10

            ' games 11 to 20

            ' games 21 to 31

            ' games 32 to 41

            ' games 42 to 52

            ' games 53 to 62

        End Select
        If isItemGame() Then drawItem()
        drawYouText()
        drawErrText()
        If wonGame Then drawWinScreen()
    End Sub

    'the value beside the "Time:" label of initTemplate(1), in tenths of a second; box is the game's time box
    Private Sub drawTime(ByVal box As Rectangle)
        GFX.DrawString((timeLeft / 10).ToString("0.0"), timeScoreFont, Brushes.Black, New RectangleF(box.X + 80, box.Y + 4, 80, 40), alignLeft)
    End Sub

    'the value beside the "Score:" label of initTemplate(2)
    Private Sub drawScore(ByVal value As String)
        GFX.DrawString(value, timeScoreFont, Brushes.Black, New RectangleF(568, 4, 224, 40), alignLeft)
    End Sub
End Class
