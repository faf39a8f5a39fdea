' Switches gameMode either straight into play, after stopping music and resetting progress, or to
' the clicked game's title screen.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub enterGame()
        ' Any nonzero enableTitleScr, a beat value of zero or less, or MZ2K5 sends control to the
        ' title screen instead.
        If enableTitleScr = 0 AndAlso beat(gameClicked) > 0 AndAlso gameClicked <> Form1.game.MZ2K5 Then
            stopMusic()
            pressSpace2Play = False
            progress = 0
            GameInit()
            gameMode = Form1.mode.INGAME
        Else
            gameTitleInit()
            gameMode = Form1.mode.GAMETITLE
        End If
    End Sub

End Class
