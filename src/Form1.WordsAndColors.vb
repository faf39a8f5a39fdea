' Supplies the form's lookup and drawing helpers: two colour palettes keyed by the value beat
' gives for an index, the host dialogue and end-of-round verdict for the MZ2K5 mode, an
' act-dependent tiled background brush, random word picking and scrambling, and sprite drawing
' from a grid sheet. getAswanText is driven by shared counters in stuff: stuff(0) steps through
' intro lines while stuff(11) is zero, and stuff(20) steps through the verdict once stuff(11) is
' positive, its last step ending the game through exitGame. The word helpers draw from myword
' through randGen and retry until a candidate fits their limits. getSelectScreenBG replaces
' selectScrTex and drawObj paints onto GFX, so those shared objects must exist first.
Imports System.Drawing.Imaging

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Public Function getBGcolor(ByVal num As Integer) As Color
        ' Maps the value of beat(num) to a named colour; only 0 to 9 have colours, and anything
        ' else gives Transparent.
        Select Case beat(num)
            Case 0 : Return Color.Yellow
            Case 1 : Return Color.LightGreen
            Case 2 : Return Color.MediumSeaGreen
            Case 3 : Return Color.Aqua
            Case 4 : Return Color.DodgerBlue
            Case 5 : Return Color.Orange
            Case 6 : Return Color.OrangeRed
            Case 7 : Return Color.Crimson
            Case 8 : Return Color.Violet
            Case 9 : Return Color.DarkViolet
            Case Else : Return Color.Transparent
        End Select
    End Function

    ''' <summary>
    ''' A second fixed RGB palette for the same 0 to 9 values, with the same Transparent fallback
    ''' outside that range.
    ''' </summary>
    Public Function getBGcolor2(ByVal num As Integer) As Color
        Select Case beat(num)
            Case 0 : Return Color.FromArgb(210, 202, 82)
            Case 1 : Return Color.FromArgb(0, 192, 0)
            Case 2 : Return Color.FromArgb(0, 118, 0)
            Case 3 : Return Color.FromArgb(0, 192, 192)
            Case 4 : Return Color.FromArgb(0, 0, 128)
            Case 5 : Return Color.FromArgb(218, 160, 84)
            Case 6 : Return Color.FromArgb(192, 0, 0)
            Case 7 : Return Color.FromArgb(128, 0, 0)
            Case 8 : Return Color.FromArgb(192, 0, 192)
            Case 9 : Return Color.FromArgb(72, 0, 72)
            Case Else : Return Color.Transparent
        End Select
    End Function
    
    ''' <summary>
    ''' Matches the highest value that both colour lookups handle, so raising it without adding
    ''' cases would give Transparent for the new top values.
    ''' </summary>
    Public Function getMaxEchelon() As Integer
        Return 9
    End Function

    ''' <summary>
    ''' Returns the host's line for the current step, or an empty string when the mode is not MZ2K5
    ''' or no branch matches. Callers advance stuff(0) or stuff(20) between calls; this function
    ''' only reads them, apart from setting pressSpace2Play and possibly ending the game.
    ''' </summary>
    Private Function getAswanText() As String
        Dim aswanText As String = ""
        ' stuff(11) being zero selects the intro dialogue and a positive value selects the
        ' verdict, so the same counters mean different things depending on this flag.
        If gameClicked = game.MZ2K5 AndAlso stuff(11) = 0 Then
            If Not play4fun Then
                Select Case act
                    Case 1
                        Select Case stuff(0)
                            Case 0 : aswanText = "Hello, I'm Aswan Dynamic, phonologist extraordinaire.  Welcome to the game."
                            Case 1 : aswanText = "We call this event 'Musix Zone 2005'.  Your goal is to guess who made a given song, or vice versa."
                            Case 2 : aswanText = "After the question appears, you will select 1 of 5 choices.  Type or click the letter of the correct answer."
                            Case 3 : aswanText = "There are 3 umm.. 'effects' that you can use.  Click one of the boxes at the bottom to use these."
                            Case 4 : aswanText = "First is the 50-50.  When this is used, all answers except 2 will be eliminated, 1 of which is correct."
                            Case 5 : aswanText = "Next is RSTLNE.  When this is used, the letters RSTLNE will be revealed even if you haven't bought them."
                            Case 6 : aswanText = "Finally, you can ask the audience.  When this is used, a percent will be displayed next to each response which represents the portion of the audience who would've selected it."
                            Case 7 : aswanText = "Keep in mind that only the letters you bought will be shown!  Otherwise, they'll be displayed as *'s."
                            Case 8 : aswanText = "You'll play this for 60 seconds, then I shall evaluate your performance."
                            Case 9 : aswanText = "If you succeed, you'll be granted passage to the next act.  Fail, and you will have to do better next time!"
                            Case 10 : aswanText = "That's all I'll say.  Okay, good luck!"
                            ' Once act 1's eleven scripted lines (0 to 10) are passed, every later
                            ' step repeats this prompt and sets pressSpace2Play so play can start.
                            Case Else : aswanText = "What'll it be:  Musix Zone or Metrix Zone?  Click below to select." : pressSpace2Play = True
                        End Select
                    ' Acts 2 to 6 share a shorter script that reaches the start prompt at step 6;
                    ' act 7 reaches it at step 5.
                    Case 2, 3, 4, 5, 6
                        Select Case stuff(0)
                            Case 0 : aswanText = "Hello again.  Welcome back."
                            Case 1 : aswanText = "Hope you have bought enough letters, the questions will be tougher."
                            Case 2 : aswanText = "You'll still have, as always, those 3 effects you can use."
                            Case 3 : aswanText = "You'll play this for 60 seconds, then I shall evaluate your performance."
                            Case 4 : aswanText = "If you succeed, you'll be granted passage to the next act.  Fail, and you will have to do better next time!"
                            Case 5 : aswanText = "That's all I'll say.  Okay, good luck!"
                            Case Else : aswanText = "What'll it be:  Musix Zone or Metrix Zone?  Click below to select." : pressSpace2Play = True
                        End Select
                    Case 7
                        Select Case stuff(0)
                            Case 0 : aswanText = "Oh my.  Still going at it, eh?"
                            Case 1 : aswanText = "This is the final stage.  The questions are at their toughest!"
                            Case 2 : aswanText = "You'll play this for 60 seconds, then I shall evaluate your performance."
                            Case 3 : aswanText = "If you succeed, you'll be the newest MZ2K5 champion!!  Fail, and you will have to do better next time!"
                            Case 4 : aswanText = "That's all I'll say.  Okay, good luck!"
                            Case Else : aswanText = "What'll it be:  Musix Zone or Metrix Zone?  Click below to select." : pressSpace2Play = True
                        End Select
                End Select
            Else
                ' In play-for-fun mode only one line precedes the start prompt, regardless of act.
                Select Case stuff(0)
                    Case 0 : aswanText = "I see you're just playing for fun now."
                    Case Else : aswanText = "Good luck." : pressSpace2Play = True
                End Select
            End If
        ElseIf gameClicked = game.MZ2K5 AndAlso stuff(11) > 0 Then
            ' The verdict uses three score bands against required: above 1.5 times, at least
            ' equal, and below. With required 1000, a score of 1600 is top, 1500 is middle (not
            ' strictly above 1500) and 999 is low.
            Select Case stuff(20)
                Case 0
                    If stuff(1) > required * 1.5 Then
                        aswanText = stuff(1) & " EP!!!!!  Wow!"
                    ElseIf stuff(1) >= required Then
                        aswanText = "Hmmm.... " & stuff(1) & " EP... "
                    ElseIf stuff(1) < required Then
                        aswanText = "Uhhhh, only " & stuff(1) & " EP, eh?"
                    End If
                Case 1
                    If stuff(1) > required * 1.5 Then
                        aswanText = "That's superb!  Never seen anything like that!"
                    ElseIf stuff(1) >= required Then
                        aswanText = "Pretty good, but not the best."
                    ElseIf stuff(1) < required Then
                        aswanText = "You'll need to brush up on your musix skills."
                    End If
                Case 2
                    If play4fun Then
                        If stuff(1) > required * 1.5 Then
                            aswanText = "Congrats, you did well, but this was just a trial run."
                        ElseIf stuff(1) >= required Then
                            aswanText = "You did ok, but this was just a trial run."
                        ElseIf stuff(1) < required Then
                            aswanText = "It was just a trial run, maybe next time you'll do better."
                        End If
                    Else
                        ' Before act 7 a pass names the next act, e.g. act 3 gives "On to act 4";
                        ' act 7 has no top band and only distinguishes pass from fail.
                        If act < 7 Then
                            If stuff(1) > required * 1.5 Then
                                aswanText = "You definitely pass this act!  On to act " & act + 1 & "!"
                            ElseIf stuff(1) >= required Then
                                aswanText = "Okay, I guess you pass this act.  On to act " & act + 1 & "."
                            ElseIf stuff(1) < required Then
                                aswanText = "Maybe next time you'll do better."
                            End If
                        Else
                            If stuff(1) >= required Then
                                aswanText = "Well done!  You are the best!  You've completed all acts!"
                            ElseIf stuff(1) < required Then
                                aswanText = "Maybe next time you'll do better."
                            End If
                        End If
                    End If
                Case 3
                    If play4fun Then
                        aswanText = "TT4N."
                    Else
                        ' Steps 3 describe what happens to bought letters after a pass; a fail or
                        ' play-for-fun only says goodbye.
                        If act < 7 Then
                            If stuff(1) >= required Then
                                aswanText = "I will now take posession of your letters!  Good luck getting 'em back, they're pricier now."
                            ElseIf stuff(1) < required Then
                                aswanText = "TT4N."
                            End If
                        Else
                            If stuff(1) >= required Then
                                aswanText = "Anyway, I'll let you keep those letters and let you play for fun now.  Laters!"
                            ElseIf stuff(1) < required Then
                                aswanText = "TT4N."
                            End If
                        End If
                    End If
                ' Every call that reaches this step plays the win sound on a pass and calls
                ' exitGame, so how often it fires depends on how callers advance stuff(20).
                Case Else
                    aswanText = ""
                    If stuff(1) >= required Then
                        playSFX("winmusix.mp3", 3)
                        ' The reward adds one point per full 50 over required times the act, plus
                        ' 100 times the act for each of stuff(3), stuff(5) and stuff(7). Example:
                        ' score 1250, required 1000, act 2, stuff(3)=1 and the others 0 gives
                        ' (250\50)*2 + 200 = 210. The last argument is half of 36 minus
                        ' numLetters, truncated: 10 gives 13.
                        exitGame(True, (((stuff(1) - required) \ 50) * act) + stuff(3) * 100 * act + stuff(5) * 100 * act + stuff(7) * 100 * act, (36 - numLetters()) \ 2)
                    Else
                        exitGame(False, 0, 0)
                    End If
            End Select
        End If
        Return aswanText
    End Function

    ''' <summary>
    ''' Copies one tile of miscBmp, chosen by act, into its own bitmap and builds selectScrTex from
    ''' it so the select screen can be filled by repeating that tile.
    ''' </summary>
    Private Sub getSelectScreenBG()
        Dim imgWide As Integer
        Dim imgHigh As Integer
        Dim tmpImgSection As Bitmap
        Dim tmpImgSectionGFX As Graphics
        Select Case act
            Case 1
                imgWide = 64
                imgHigh = 64
                tmpImgSection = New Bitmap(imgWide, imgHigh)
                tmpImgSectionGFX = Graphics.FromImage(tmpImgSection)
                ' DrawImage with a source rectangle copies just that region of the sheet to the
                ' tile's top-left corner at pixel scale.
                tmpImgSectionGFX.DrawImage(miscBmp, 0, 0, New Rectangle(414, 0, imgWide, imgHigh), GraphicsUnit.Pixel)
            Case 2
                ' Act 2 uses a smaller 48 by 48 tile; every other act except the fallback uses 64
                ' by 64.
                imgWide = 48
                imgHigh = 48
                tmpImgSection = New Bitmap(imgWide, imgHigh)
                tmpImgSectionGFX = Graphics.FromImage(tmpImgSection)
                tmpImgSectionGFX.DrawImage(miscBmp, 0, 0, New Rectangle(542, 0, imgWide, imgHigh), GraphicsUnit.Pixel)
            Case 3
                imgWide = 64
                imgHigh = 64
                tmpImgSection = New Bitmap(imgWide, imgHigh)
                tmpImgSectionGFX = Graphics.FromImage(tmpImgSection)
                tmpImgSectionGFX.DrawImage(miscBmp, 0, 0, New Rectangle(462, 64, imgWide, imgHigh), GraphicsUnit.Pixel)
            Case 4
                imgWide = 64
                imgHigh = 64
                tmpImgSection = New Bitmap(imgWide, imgHigh)
                tmpImgSectionGFX = Graphics.FromImage(tmpImgSection)
                tmpImgSectionGFX.DrawImage(miscBmp, 0, 0, New Rectangle(478, 0, imgWide, imgHigh), GraphicsUnit.Pixel)
            Case 5
                imgWide = 64
                imgHigh = 64
                tmpImgSection = New Bitmap(imgWide, imgHigh)
                tmpImgSectionGFX = Graphics.FromImage(tmpImgSection)
                tmpImgSectionGFX.DrawImage(miscBmp, 0, 0, New Rectangle(526, 64, imgWide, imgHigh), GraphicsUnit.Pixel)
            Case 6
                imgWide = 64
                imgHigh = 64
                tmpImgSection = New Bitmap(imgWide, imgHigh)
                tmpImgSectionGFX = Graphics.FromImage(tmpImgSection)
                tmpImgSectionGFX.DrawImage(miscBmp, 0, 0, New Rectangle(549, 128, imgWide, imgHigh), GraphicsUnit.Pixel)
            Case 7
                imgWide = 64
                imgHigh = 64
                tmpImgSection = New Bitmap(imgWide, imgHigh)
                tmpImgSectionGFX = Graphics.FromImage(tmpImgSection)
                tmpImgSectionGFX.DrawImage(miscBmp, 0, 0, New Rectangle(485, 128, imgWide, imgHigh), GraphicsUnit.Pixel)
            ' Any act outside 1 to 7 uses a 64 by 32 tile.
            Case Else
                imgWide = 64
                imgHigh = 32
                tmpImgSection = New Bitmap(imgWide, imgHigh)
                tmpImgSectionGFX = Graphics.FromImage(tmpImgSection)
                tmpImgSectionGFX.DrawImage(miscBmp, 0, 0, New Rectangle(485, 192, imgWide, imgHigh), GraphicsUnit.Pixel)
        End Select
        'the good stuff
        selectScrTex = New TextureBrush(tmpImgSection)
        'cleanup
        tmpImgSection.Dispose()
        ' The brush is created from the tile before the tile and its Graphics are disposed;
        ' building the brush after disposal would pass a disposed image.
        tmpImgSectionGFX.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the share of characters in s that are R, S, T, L, N or E, compared
    ''' case-insensitively. Example: "Music" has one S in five letters, giving 20; "street" gives
    ''' 100. An empty string divides zero by zero, so callers should pass non-empty words.
    ''' </summary>
    Private Function RSTLNEpercent(ByVal s As String) As Integer
        Dim count As Integer = 0
        For a As Integer = 0 To s.Length - 1
            If String.Compare(s.Substring(a, 1), "R", True) = 0 OrElse String.Compare(s.Substring(a, 1), "S", True) = 0 OrElse String.Compare(s.Substring(a, 1), "T", True) = 0 OrElse String.Compare(s.Substring(a, 1), "L", True) = 0 OrElse String.Compare(s.Substring(a, 1), "N", True) = 0 OrElse String.Compare(s.Substring(a, 1), "E", True) = 0 Then
                count += 1
            End If
        Next
        ' The division is floating point and the result is rounded when returned. Example: 3 of 7
        ' letters in RSTLNE gives 42.857, returned as 43.
        Return (count / s.Length) * 100
    End Function
    
    ''' <summary>
    ''' Draws random words until one has an RSTLNE percentage between minR and maxR inclusive and at
    ''' most 12 characters; if no word in myword qualifies the loop never ends.
    ''' </summary>
    Private Function getWordRSTLNE(ByVal minR As Integer, ByVal maxR As Integer) As String
        Dim word As String = ""
        Dim percent As Integer

        Do
            ' The index range 0 to wordcount-1 assumes wordcount matches the number of entries
            ' loaded into myword.
            word = myword(randGen(0, wordcount - 1))
            percent = RSTLNEpercent(word)
        Loop Until percent >= minR AndAlso percent <= maxR AndAlso word.Length <= 12

        Return word
    End Function

    ''' <summary>
    ''' Same retry pattern by length only, inclusive at both ends; minLen greater than maxLen, or a
    ''' list with no word in range, loops forever.
    ''' </summary>
    Private Function getWord(ByVal minLen As Integer, ByVal maxLen As Integer) As String
        Dim word As String = ""
        Do
            word = myword(randGen(0, wordcount - 1))
        Loop Until word.Length >= minLen AndAlso word.Length <= maxLen

        Return word
    End Function

    ''' <summary>
    ''' Builds a permutation by appending or prepending each letter on a coin toss. Example "ABC": A
    ''' goes in alone, B prepended gives "BA", C appended gives "BAC". The first letter's toss has
    ''' no effect, so a word of n letters has at most 2^(n-1) outcomes, and the original order can
    ''' come back.
    ''' </summary>
    Private Function scramble(ByVal word As String) As String
        Dim jumbled As String = ""
        For a As Integer = 0 To word.Length - 1
            If randGen(0, 1) = 0 Then
                jumbled = jumbled & word.Substring(a, 1)
            Else
                jumbled = word.Substring(a, 1) & jumbled
            End If
        Next
        Return jumbled
    End Function

    Private Sub drawObj(ByVal oNum As Integer, ByVal where As Rectangle)
        ' objBmp is read as a grid of 64-pixel cells, OBJECTS_PER_ROW per row: oNum Mod gives the
        ' column and integer division the row. If OBJECTS_PER_ROW were 8, oNum 10 would read the
        ' cell at (128, 64). Only 63 by 63 pixels of each cell are taken, and they are scaled to
        ' fill where.
        GFX.DrawImage(objBmp, where, New Rectangle((oNum Mod OBJECTS_PER_ROW) * 64, (oNum \ OBJECTS_PER_ROW) * 64, 63, 63), GraphicsUnit.Pixel)
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is only disposed on an explicit dispose, not during finalisation, and the
        ' base class runs afterwards in both cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
