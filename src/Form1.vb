Imports System.IO
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents TextBox1 As TextBox

    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Clock2ary As Timer
    Friend WithEvents ComboBox1 As ComboBox

    Friend WithEvents slider As TrackBar
#End Region

#Region "Constants & Declarations"

    ''' <summary>
    '''Is a system lib function that we will need for the sound.
    ''' </summary>
    ''' <param name="lpstrCommand">String that specifies an MCI command.</param>
    ''' <param name="lpstrReturnString">Not used, specify null.</param>
    ''' <param name="uReturnLength">Not used, specify zero.</param>
    ''' <param name="hwndCallback">Not used, specify zero.</param>
    ''' <returns>Return zero if the command is successful, otherwise error.</returns>
    Private Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" _
    (ByVal lpstrCommand As String, ByVal lpstrReturnString As String,
    ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer

    ''' <summary>
    ''' Converts a long file name to short file name.
    ''' </summary>
    ''' <param name="lpszLongPath">use quotes to enclosed long file name, passed to
    '''  function by value.</param>
    ''' <param name="lpszShortPath">Stores short file name, passed to
    '''  function by reference.</param>
    ''' <param name="cchBuffer">Size of buffer, passed to
    '''  function by Value.</param>
    ''' <returns>Return zero if the command is successful, otherwise error.</returns>
    Private Declare Auto Function GetShortPathName Lib "kernel32.dll" (ByVal lpszLongPath As String,
           ByVal lpszShortPath As String, ByVal cchBuffer As Integer) As Integer

    ''' <summary>
    ''' The wParam of MM_MCINOTIFY when the command finished normally.
    ''' </summary>
    Public Const MCI_NOTIFY_SUCCESSFUL As Integer = 1
    ''' <summary>
    ''' The Windows message number MCI sends to the window passed as hwndCallback.
    ''' </summary>
    Public Const MM_MCINOTIFY As Integer = 953

    Private Const VERSTRING As String = "Version 1.0"

    Private Const MAXGAMES As Integer = 63
    Private Const MAXOBJECTS As Integer = 200 'how many possible?
    Private Const MAXPOSITIONS As Integer = 500
    Private Const MAXTOTALQUERY As Integer = 1000 'data file size!
    Private Const MAXTOTALMETRIX As Integer = 1000
    Private Const MAXTOTALHELLO As Integer = 300
    Private Const MAXTOTALFAKE As Integer = 200
    Private Const MAXTOTALFAKEMETRIX As Integer = 200
    Private Const MAXTOTALMISP As Integer = 500
    Private Const MAXTOTALRPSHINT As Integer = 10
    Private Const GAMEINTERVAL As Integer = 100 'effects diffculty.

    Private Const MAXPICTO As Integer = 270
    ''' <summary>
    ''' The highest item slot index; the slot loops run from 0 to MAXITEMS, giving six slots.
    ''' </summary>
    Private Const MAXITEMS As Integer = 5
    Private Const NUMTITLEOPTIONS As Integer = 4
    Private Const INSTPAGES As Integer = 3
    Private Const OBJECTS_PER_ROW As Integer = 10

#End Region

#Region "mode and Slug declarations"
    Private Const MAXPOW As Integer = 1000

#End Region

#Region "Op, Dir, S&R"
    Private Const MONEY_AWARD As Integer = 0
    Private Const BONUS_AWARD As Integer = 1
    Private Const COOL_AWARD As Integer = 2

    Private Const OP_PLUS As Integer = 0
    Private Const OP_MINUS As Integer = 1
    Private Const OP_TIMES As Integer = 2
    Private Const OP_DIVIDE As Integer = 3
    Private Const OP_SIN As Integer = 4
    Private Const OP_COS As Integer = 5
    Private Const OP_TAN As Integer = 6
    Private Const OP_CSC As Integer = 7
    Private Const OP_SEC As Integer = 8
    Private Const OP_COT As Integer = 9

    Private Const DIR_N As Integer = 1
    Private Const DIR_NE As Integer = 2
    Private Const DIR_E As Integer = 3
    Private Const DIR_SE As Integer = 4
    Private Const DIR_S As Integer = 5
    Private Const DIR_SW As Integer = 6
    Private Const DIR_W As Integer = 7
    Private Const DIR_NW As Integer = 8

    Private Const RPS_ROCK As Integer = 1
    Private Const RPS_PAPER As Integer = 2
    Private Const RPS_SCIS As Integer = 3
    Private Const RPS_FIRE As Integer = 4
    Private Const RPS_H2O As Integer = 5
    Private Const RPS_AIR As Integer = 6
    Private Const RPS_SPO As Integer = 7

    ''' <summary>
    ''' These are the posID codes for the reels. SYM_BAR is 3 and SYM_SVN is 4, which is not the
    ''' order they are listed in here.
    ''' </summary>
    Private Const SYM_CHRY As Integer = 0
    Private Const SYM_ORNG As Integer = 1
    Private Const SYM_PLM As Integer = 2
    Private Const SYM_SVN As Integer = 4
    Private Const SYM_BAR As Integer = 3
    Private Const SYM_WILD As Integer = 5
    Private Const SYM_NOTHING As Integer = 6

#End Region

#Region "paths, files, & games"
    ''' <summary>
    ''' The order matches letter(): A–Z at indices 0–25 and 0–9 at 26–35.
    ''' </summary>
    Private Const LTRSTR As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"

    Private SIZESTR As String()
    'constants used during loading for file 63 games.

    Private Const DZ As Integer = 0

    Private SKILLSTR As String()

    Private RANKSTR_MONEY As String()
    Private RANKSTR_COOL As String()
    Private RANKSTR_RATE As String()
    'constants used to show rankings in tokesat

#End Region

#Region "Generic GFX/Rectangle"
    '=Rectangle=======================================================
    Dim wrongGfx As Rectangle 'to blink the WRONG graphic!!! on GAMELOST divert
    Dim scoreRect As Rectangle 'to reflect dream dreams, from things
    Dim buttonStatus As Rectangle 'this rectangle indicates teh buttons.
    Dim buttonShop As Rectangle 'this rectangle indicates teh buttons.
    Dim buttonExit As Rectangle 'this rectangle indicates teh buttons.
    Dim buttonOption As Rectangle
    Dim selRect() As Rectangle 'this one shows you which option you've selected
    Dim ESCrect() As Rectangle 'for the escapist application

    '=PointF=========================================================

    Dim timePoint As PointF 'choice string of df will here for comp
    Dim scorePoint As PointF 'pointF for the score info.
    Dim roundPoint As PointF 'for rounds info


    Private MAXFAKE As Integer
    Private MAXQUERY As Integer
    Private MAXHELLO As Integer
    Private MAXMETRIX As Integer
    Private MAXFAKEMETRIX As Integer
    Private MAXMISP As Integer
    Private MAXRPSHINT() As Integer
    Private rpsHint(,) As String

    Private penCycle() As Pen
    Private penCycleThick() As Pen
    Private brushCycle() As Brush
    Private colorCycle() As Brush
    Private someColor1 As Color 'used for cooler palestteahz
    Private someColorArray() As Color
    'brushes for golorful fonts!

    Private myword() As String 'to hold the words read from file.
    'words to be fallin3'
    Private pictoWord(,) As String
    Private wordcount As Integer

    Private GFX As Graphics
    Private FormGFX As Graphics
    'graphics object to draw on.

    Private Backbuffer As Bitmap
    Private titleBmp As Bitmap
    Private titleBmp2 As Bitmap
    Private miscBmp As Bitmap
    Private objBmp As Bitmap
    Private BGBmp As Bitmap
    Private shopBmp As Bitmap
    Private musixBmp As Bitmap
    Private instBmp As Bitmap
    Private tempBmp As Bitmap
    'Bitmaps.
    Private HUDBmp() As Bitmap
    Private ESCbmp() As Bitmap

    Private fntFromBmp As cGraphicFont
    'font instance to use growing fonts.
    Private ia As Imaging.ImageAttributes
    Private cm As Imaging.ColorMatrix
    'this one would be good for blinking fonts or just fonts, use it to
    'change the alpha value or whatever color channel..

    Private selectScrFont As Font
    Private instFont As Font
    Private instFont2 As Font
    Private timeScoreFont As Font
    Private timeScoreFont18 As Font
    Private letterFont As Font
    Private centered As StringFormat
    Private alignTopCenter As StringFormat
    Private alignLeft As StringFormat
    Private alignRight As StringFormat
    Private alignRightCenter As StringFormat
    'Font objects!

    Private selectScrTex As TextureBrush
    Private musixTex As TextureBrush

    Private r As Random
    'Random number generator object named r.

    Private nonNumberEntered As Boolean
    Private pressSpace2Play As Boolean
    Private wonGame As Boolean
    Private piss As Boolean
    'game states. various, but all only use 5 key and no others.
    'Be careful though, pressZbutton is just like this so-frank.

    Private mDown As Boolean
    Private play4fun As Boolean
    Private mOverEsc() As Boolean
    'boolean for mouse down, play4fun and ESC mouse over.

    Private GoLeft As Boolean
    Private GoRight As Boolean
    Private GoFast As Boolean
    Private GoDown As Boolean
    Private GoUp As Boolean

    Private gameMode As mode
    Private gameClicked As game
    'mode used to keep track of how we got into the game.
    Private shopMode As sm 'The mode we got to the shop.

#End Region

#Region "main() game game"
    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread.
    ''' </summary>
    <STAThread()>
    Public Shared Sub Main()
        Application.Run(New Form1)
        'run the form.
    End Sub

    Private progress As Integer
    Private cycleNum As Integer
    Private dispNewActNum As Integer
    Private selectedOption As Integer
    'to hold what option is selected in title screen.

    Private currentEchelon As Integer
    'Keeps track of our current place, and also scales increases and diffculties.

    Private deltaX As Integer, deltaY As Integer
    Private eastDir As Integer
    'eastDir is 0 for true and 1 for west on any given page

    Private cost() As Integer
    'the cost of a thing in the shop.
    Private enableMusic As Integer 'allows you to turn off music
    Private enableTitleScr As Integer
    'gives you the option to query small letters before actual program

    Private cleared As Integer
    'Amount of lines you clear, enables the special selection of levels.

    '=Point===========================================================

    Private titleXparency As Single 'The transparency on the title screen.
    Private menuLoc() As Rectangle
    Private pos() As Rectangle

    '=Rectangle=======================================================

    Private pressRect As Rectangle 'press z to play or enter to start or whatNOT.
    Private winRect As Rectangle 'win points thingez!, used for superzzzz' stuff
    Private eText2DrawRect As Rectangle 'string being drawn by the teacher.
    Private youText2DrawRect As Rectangle 'string that you type, and its where to draw.
    Private itemLoc() As Rectangle 'item and location thingę

#End Region

#Region "Booleans"

    Private posExists() As Boolean 'Does the position exist??
    Private itemExists() As Boolean
    Private chosen() As Boolean
    'Does the item exist, has it been chosen. Used for shop items.

    Private maxAtOnce As Integer  'max chx exist at once value.

#End Region

#Region "The Int array section"

    '=Integer Arrays================================================

    Private posID() As Integer 'Determines picture number and used to specify distinctly different postions in our postion matrix.
    Private posVelocity() As Integer
    Private posAccel() As Integer
    Private posAccelX() As Integer 'acceleration in X axis.
    Private posAccelY() As Integer 'acceleration in Y axis.
    Private posVelX() As Integer 'velocity in X axis
    Private posVelY() As Integer 'velocity in Y Axis
    Private phase() As Integer 'the phase is more like states.
    'if you go from falling to smashing, phase changes,ww in smash you get an expand amount for explosions.

#End Region

#Region "The String section"

    '=String Arrays ================================================

    Private shortName() As String 'Short name
    Private gameName() As String
    'Array of Strings, holds the names and descriptions for the games


    Private music1() As String 'Holds the .mid file name for the songs.
    Private BGpict() As String 'Holds the images for the backdrops in the game.

    Private inst1() As String

    '2nd instruction for the 63 games, 1 large one for now.
    Private inst2() As String
    'another instruction array for the spinningcopsot.

    Private posString() As String
    'Holds the diagonal, orthogonal, and is treated like a matrix.
    'all the possible movements.

    '=Object Arrays=================================================

    Private objName() As String 'World of Objects
    Private objWeight() As Integer
    Private objType() As Integer 'to sort according to weight or object type.


#End Region

#Region "The MyVar section"

    '=The MyVar Mess section mess====================================
    Private act As Integer
    'the current act you are on. is used to calculate amount of money awarded for round (basically)

    Private aspir As Integer 'Your aspiration tank, if you go to 0 you suicide.
    Private attempts As Integer 'how many letters did you make so far, for guesses.
    Private beat() As Integer
    'which games have been beaten? 63 values to 1 or 0 to tell us if its beaten.

    Private comp As Integer
    'how many comps you record so far? how many times are you going to flick a card?
    'counts the number of times you beat a comp, thats all.

    Private cool As Integer
    'how many games are you "cool" and beat. think about how many games you beat in reality? Hardly any.
    Private letter() As Integer
    'stores the letters you've discovered and which ones you use.
    Private money As Integer
    'the money you read in from file and all.
    Private numer As Integer
    'how numerate you are.
    Private succ As Integer
    'num of tokes you've taken out for all the epickz reasons, do u go to college?

    Private totalCool As Integer
    'the top 63 cool scores for comps.
    Private vox As Integer 'vocabulary for e.
    Private totalPlayTime As Integer 'total time you played for the current echelon!

    Private activeSkill As Integer
    'which of the 4 skills you are testing this round. Boys vs girls, vehicles, weapons, elements, are explored.
    Private playTime() As Integer
    'last 4 times you played. if 4th .Greater(3rd), then increase. progress.

#End Region

#Region "Val Section For the games"

    'Values that are read into program, to specify operations to be performed.

    Private attemptCount() As Integer 'how many attempts have been made for each type of operation in current game.

    'correctAns as answer, yourAns as the guess.
    Private correctAns As Integer
    Private yourAns As Integer
    Private myVal() As Integer
    'many times the number of attempts has to be more than or equal to maxinterm when the codebreaker is playing with a composed code.)

#End Region

#Region "Interms and Corrects and such good numbers"

    '=The Good Plot Elks stuff ======================================

    Private numCorrect As Integer
    'This is defined in the subroutine of needs to be set there.

    Private required As Integer
    Private interm As Integer
    'Keep track of intermissions in the game, i.e. moving delta amounts, int halves, etc..
    Private maxInterm As Integer
    'It is a good idea to have a global max, especially since we can't capture these numbers.

    Private award() As Integer
    'We have 3 different awards ow we have different contexts.

#End Region

#Region "Timers, times and gameTimes"
    Friend WithEvents ClockMain As Timer

    Friend WithEvents oneSecondTimer As Timer

    Private timeLeft As Integer 'To hold the time left.
    'My own timer i wanna try

    Private eText2DrawTime As Integer
    Private youText2DrawTime As Integer
    'how many times have you guessed up till now.

    'Selected Slot is used when you chose your option, so it will look like you've chosen something
    Private selectedSlot As Integer
    'holds the current totalMoney so you can show the gain in money. :P

#End Region

#Region "The ,interesting stuffs with the strings and strings"

    Private totalMoney As Integer

    '=The strgz stuffz ===============================================
    Private correctString As String
    Private correctPicto() As String
    Private scrambled As String 'scrambled form of the word.
    Private yourString As String 'your concocted words to passively aggressively Destroy the hopes and dreams


    Private eText2Draw As String 'string being drawn by the teacher.
    Private youText2Draw As String 'sting that you type.

#End Region

#Region "Subjects per game"

    Private artist() As String
    Private artistF() As String
    Private song() As String
    Private songF() As String

    'picture and what word? Used in PicWIdService, fAKe3R and WhatWereUThinking.

    Private sym() As String
    'the symbols for SlotMashine.

    Private elem() As String
    Private hello() As String
    Private lang() As String
    'subject arrays for the different games.

    'Difficulty in meyatrix.
    Private diffMet() As String
    Private quan() As String
    Private meas() As String
    'stuffs for quantity inconsistency, whereas measured units are off.
    Private quanF() As String
    Private measF() As String
    ' for quantity/measured fakez


    Private misp() As String
    'these are the correct and misspelled words in MisPRONounced.

#End Region

#Region "Important, and i mean shit 2.2"

    'Long lived variables or whatever.
    Private choiceString() As String 'For now ill make a g global variable or arrays as choice strings..
    Private queryString As String
    'RE-Query String works but resets cursor to beginning.

    Private oldchoiceString() As String
    Private oldqueryString As String
    'a copy of the choicString and querysstring for re-query.

#End Region

#Region "Differences in the game"

    Private diff() As Integer 'to hold the current difference.
    Private itemID() As Integer 'to hold the ID for items.
    Private itemTime() As Integer 'to hold the timeout for items.
    Private dizzyTime As Integer 'amount of moves before you are undizzied
    Private selectedPg As Integer 'if you have many pages of games, the selected page.
    Private invWORDLEN() As Integer
    'word in inventory with certain letter. IF 0, nothing.
    'is for the spellcheck in game.
    Private invMUSIX() As Integer
    'Like WORDLEN, this is for the magic media player item.
    Private invMETRIX() As Integer
    '0 = count, 1 = dist, 2 = area, 3 = perimeter, numbers on those.
#End Region

#Region "Loading components"
    Private components As System.ComponentModel.IContainer
#End Region

#Region "Useful functions and subroutines"

    'function is a kind of subroutine.
    Public Function FindFormat(ByVal r_strFilePath As String) As String
        Dim m_strFormat As String
        Dim strExtension As String
        ' Only the last four characters are examined, case-insensitively, so a path shorter than
        ' four characters throws.
        strExtension = r_strFilePath.Substring(r_strFilePath.Length - 4).ToLower
        If strExtension = ".mid" Then
            m_strFormat = "SEQUENCER"
        ElseIf strExtension = ".mp3" Then
            m_strFormat = "MPEGVideo"
        ElseIf strExtension = ".wav" Then
            m_strFormat = "WAVEAUDIO"
        End If
        ' Any other extension leaves the result as Nothing, so the OPEN command gets no device
        ' type.
        Return m_strFormat
    End Function 'FindFormat

    'GetShortPath returns the short file name from the Long path
    Public Function GetShortPath(ByVal strFileName As String) As String
        Dim lngLen As Integer
        ' The buffer holds 100 characters, matching the size passed in the next call.
        Dim strShortPath As String = VB.Space(100)
        ' The return value is the number of characters written, or 0 on failure, which yields an
        ' empty string.
        lngLen = GetShortPathName(strFileName, strShortPath, 100)
        GetShortPath = Microsoft.VisualBasic.Left(strShortPath, lngLen)
    End Function

    'GEN A RANDOM NUMBER 
    Function randGen(ByVal lower, ByVal upper) As Integer

        'NOTE: Int turns into the highest integer such that the value stays the same.
        Return Int((upper - lower + 1) * Rnd()) + lower

    End Function

    ''' <summary>
    ''' Each character is XORed with the next password character, cycling through the password, so
    ''' running the result through again with the same password restores the input. For example, "A"
    ''' (65) with password "k" (107) gives Chr(42). Results can contain control characters.
    ''' </summary>
    Private Function VignereCode(ByVal InText As String, ByVal Password As String) As String
        Dim X As Long
        Dim Passwordlocation As Long = 0
        Dim Output As String

        ' An empty password XORs every character with 255 rather than leaving the text as it is.
        If Len(Password) = 0 Then
            For X = 1 To Len(InText)
                Output = Output & Chr(255 Xor Asc(Mid$(InText, X, 1)))
            Next
        Else
            For X = 1 To Len(InText)
                Output = Output & Chr(Asc(Mid$(InText, X, 1)) Xor
                                      Asc(Mid$(Password, Passwordlocation + 1, 1)))
                ' Passwordlocation is zero-based while Mid is one-based, hence the + 1 above; the
                ' Mod wraps it back to 0 after the last password character.
                Passwordlocation = (Passwordlocation + 1) Mod Len(Password)
            Next
        End If

        ' Output is never assigned when InText is empty, so the result is then Nothing rather than
        ' "".
        VignereCode = Output

    End Function 'ENDS 1:57 PM, Vignere'sCode

    ''' <summary>
    ''' A case-insensitive linear search of myword(0) to myword(wordcount - 1). It returns False
    ''' when wordcount is 0, and wordcount must not exceed the array's length.
    ''' </summary>
    Public Function isWord(ByVal w As String) As Boolean

        Dim answer As Boolean = False

        'SEARCHES the words vocabulary for w, and returns true or false

        For i As Integer = 0 To wordcount - 1
            If String.Compare(w, myword(i), True) = 0 Then
                'if they match
                answer = True
                Exit For
            End If
        Next i

        Return answer

    End Function 'ENDS 6:50 AM isWord

    ''' <summary>
    ''' Rarer letters score higher: E scores 1, A 27, S 37 and Z 99. Only the uppercase codes listed
    ''' score; any other code, including lowercase letters, falls through and returns 0.
    ''' </summary>
    Public Function letterScore(ByVal asciiCode As Integer) As Integer
        'assigns a score to a letter in the alphabet using the ascii character code.

        Dim score As Integer = 100 'base score value for a letter.

        Select Case asciiCode

            Case 69 : Return score - 99  ' E

            Case 84 : Return score - 97  'T

            Case 78 : Return score - 95  'N

            Case 82 : Return score - 92  'R

            Case 73 : Return score - 88  'I

            Case 79 : Return score - 82  'O

            Case 65 : Return score - 73  'A

            Case 83 : Return score - 63  'S

            Case 68 : Return score - 44  'D

            Case 72 : Return score - 35  'H

            Case 76 : Return score - 35  'L

            Case 67 : Return score - 30  'C

            Case 70 : Return score - 28  'F

            Case 80 : Return score - 27  'P

            Case 85 : Return score - 27  'U

            Case 77 : Return score - 25  'M

            Case 71 : Return score - 16  'G

            Case 87 : Return score - 16  'W

            Case 86 : Return score - 13  'V

            Case 66 : Return score - 9  'B

            Case 88 : Return score - 5  'X

            Case 75 : Return score - 3  'K

            Case 81 : Return score - 3  'Q

            Case 74 : Return score - 2  'J

            Case 90 : Return score - 1  'Z

        End Select

    End Function 'ENDS 7:25AM letterScore(asciiCode As Integer) As Integerh

    ''' <summary>
    ''' Returns a string as long as s, with each unowned letter or digit either kept or replaced by
    ''' "*". Owned characters (letter(index) &gt; 0) and anything outside A–Z and 0–9 are copied
    ''' unchanged, in their original case. Each unowned character gets a fresh roll, so the same
    ''' word can mask differently on every call. letter() needs indices 0–35.
    ''' </summary>
    Public Function encode(ByVal s As String) As String
        'encodes the incoming string with a * for every letter you don't have,according to vocab vox variable.
        Dim letters As String = ""

        For i As Integer = 0 To s.Length - 1

            If s.Substring(i, 1).ToUpper >= "A" AndAlso s.Substring(i, 1).ToUpper <= "Z" Then

                ' Letters map to letter(0) for A through letter(25) for Z; digits further down use
                ' letter(26) to letter(35), matching LTRSTR.
                If letter(AscW(s.Substring(i, 1).ToUpper) - 65) = 0 Then

                    'Coincidentally, we've added a new game with the letters REST, so dont screw up.
                    If stuff(4) > 0 Then

                        ' While stuff(4) is above 0, R, S, T, L, N and E always show, even when
                        ' not owned.
                        If s.Substring(i, 1).ToUpper = "R" OrElse s.Substring(i, 1).ToUpper = "S" OrElse s.Substring(i, 1).ToUpper = "T" OrElse _
                        s.Substring(i, 1).ToUpper = "L" OrElse s.Substring(i, 1).ToUpper = "N" OrElse s.Substring(i, 1).ToUpper = "E" Then

                            letters &= s.Substring(i, 1)
                            Continue For

                        End If

                    End If

                    If s.Substring(i, 1).ToUpper = "P" OrElse s.Substring(i, 1).ToUpper = "T" OrElse s.Substring(i, 1).ToUpper = "K" Then

                        ' randGen(1, 100) gives 1–100, so aspir is a percent chance. An
                        ' aspir of 30 shows about 30% of unowned P, T and K; 0 or less never shows
                        ' them, and 100 or more always does.
                        If randGen(1, 100) <= aspir Then
                            letters &= s.Substring(i, 1)
                        Else
                            letters &= "*"  'I dont have this letter. so I can't type it.
                        End If


                    Else

                        ' Each vowel tier ends in Continue For, so only one tier decides. A vox of
                        ' 70 or more reveals A, E, I, O, U, Y and W; 40 to 69 drops W; below 40
                        ' only A, E, I, O and U qualify. Each is revealed with a vox percent
                        ' chance. Consonants other than P, T and K are always masked.
                        If vox >= 70 Then

                            If s.Substring(i, 1).ToUpper = "A" OrElse s.Substring(i, 1).ToUpper = "E" OrElse s.Substring(i, 1).ToUpper = "I" OrElse s.Substring(i, 1).ToUpper = "O" OrElse s.Substring(i, 1).ToUpper = "U" OrElse s.Substring(i, 1).ToUpper = "Y" OrElse s.Substring(i, 1).ToUpper = "W" Then
                                If randGen(1, 100) <= vox Then
                                    letters &= s.Substring(i, 1)
                                    Continue For
                                Else
                                    letters &= "*"

                                    Continue For
                                End If

                                'if myString meets the required of vowel, then do the methods,
                                'Else continue with the next letter

                            End If

                        End If

                        If vox >= 40 Then

                            If s.Substring(i, 1).ToUpper = "A" OrElse s.Substring(i, 1).ToUpper = "E" OrElse s.Substring(i, 1).ToUpper = "I" OrElse s.Substring(i, 1).ToUpper = "O" OrElse s.Substring(i, 1).ToUpper = "U" OrElse s.Substring(i, 1).ToUpper = "Y" Then

                                If randGen(1, 100) <= vox Then
                                    letters &= s.Substring(i, 1)
                                    Continue For
                                Else
                                    letters &= "*"
                                    Continue For
                                End If

                            End If

                        End If

                        If s.Substring(i, 1).ToUpper = "A" OrElse s.Substring(i, 1).ToUpper = "E" OrElse s.Substring(i, 1).ToUpper = "I" OrElse s.Substring(i, 1).ToUpper = "O" OrElse s.Substring(i, 1).ToUpper = "U" Then

                            If randGen(1, 100) <= vox Then
                                letters &= s.Substring(i, 1)
                            Else
                                letters &= "*"
                            End If

                        Else
                            letters &= "*"  'consonants can be multiplied without degeneration of understanding.
                        End If

                    End If

                Else
                    letters &= s.Substring(i, 1)

                End If 'Ends if(letter weve found)


            ElseIf s.Substring(i, 1) >= "0" AndAlso s.Substring(i, 1) <= "9" Then
                'Insert numeric stuff.

                If (letter(Convert.ToInt32(s.Substring(i, 1)) + 26) = 0) Then

                    ' numer works as a percent chance for unowned digits, the same way aspir does
                    ' for P, T and K.
                    If randGen(1, 100) <= numer Then

                        letters &= s.Substring(i, 1)
                    Else
                        letters &= "*"

                    End If

                Else
                    letters &= s.Substring(i, 1) 'return the number 

                End If

            Else
                letters &= s.Substring(i, 1)

            End If 'IS A LETTER

        Next i 'doing all s letters

        Return letters

    End Function 'ENDS 6:32AM encode

#End Region

#Region "Is Item Function, for distinguishing between no-item-use games"
    '======================================================
    'is it a item game?
    '======================================================
    Public Function isItemGame() As Boolean
        ' Returns True only when gameClicked is one of these fifteen games, and False for every
        ' other game.
        If (gameClicked <> game.FALLINGBLOX AndAlso gameClicked <> game.MATCH22 AndAlso gameClicked <> game.MO2 AndAlso gameClicked <> game.SIDE2SIDE AndAlso gameClicked <> game.SWATMAN AndAlso gameClicked <> game.MASH2EGGS AndAlso gameClicked <> game.PRESSZBUTTON AndAlso gameClicked <> game.ITSGOING2BREAK AndAlso gameClicked <> game.SOUPEY AndAlso gameClicked <> game.SCISSORS61 AndAlso gameClicked <> game.THEMINEZ AndAlso gameClicked <> game.NUKELELE AndAlso gameClicked <> game.ZPOINTER AndAlso gameClicked <> game.ZWORDS AndAlso gameClicked <> game.SQUAREZIA) Then
            Return False
        End If
        Return True
    End Function 'ENDS 6:50 AM isItemGame

#End Region

#Region "Is Int 1 dist away from int 2 (wrappit!)"
    '======================================================
    'Is a number a certain distance away from another number?
    '======================================================

    Public Function dist(ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer, ByVal y2 As Integer) As Integer
        'Return the length of the side you want to find.

        'The sides of a triangle.
        Dim SOH As Integer = x1 - x2

        ' SOH is the x difference and CAH the y difference, so callers pass x1, x2, y1, y2 rather
        ' than one point and then the other.
        Dim CAH As Integer = y1 - y2

        ' The Integer square overflows once a difference passes 46340.
        SOH *= SOH

        CAH *= CAH

        ' CInt rounds halves to even. (0, 3, 0, 4) gives 5, and a one-step diagonal gives Sqrt(2),
        ' which rounds to 1.
        Return CInt(Math.Sqrt(SOH + CAH))
    End Function

#End Region

#Region "interSectWithOthers"
    ''' <summary>
    ''' Compares pos(p) only with pos(0) to pos(p - 1), so p = 0 always returns False.
    ''' </summary>
    Public Function iSectsWOthers(ByVal p As Integer) As Boolean

        If p > 0 Then
            For i As Integer = 0 To p - 1
                ' Rectangles that only touch along an edge do not count as intersecting.
                If pos(p).IntersectsWith(pos(i)) Then
                    Return True
                End If
            Next
        End If

        Return False

    End Function
#End Region

#Region "SurroundingMines"

    ''' <summary>
    ''' Counts only the up, down, left and right neighbours, never diagonals, so the result is at
    ''' most 2 on a corner, 3 on an edge and 4 inside. For sq = 9 it checks squares 1, 17, 8 and 10.
    ''' Valid sq runs from 0 to 63.
    ''' </summary>
    Public Function surroundingMines(ByVal sq As Integer) As Integer

        Dim mineCount As Integer

        mineCount = 0

        ' The board is 8 by 8, square sq sits at row sq \ 8 and column sq Mod 8, and posID 1 marks
        ' a mine. Corners are tested first, then the top and bottom rows, then the side columns.
        ' Otherwise 0 and 63 would reach the column branches and the general case, which index sq
        ' - 8 or sq + 8 off the board.
        If sq = 0 Then

            If (posID(8) = 1) Then
                mineCount += 1
            End If

            If (posID(1) = 1) Then
                mineCount += 1
            End If 'END sq = 0

        ElseIf sq = 7 Then

            If (posID(6) = 1) Then
                mineCount += 1
            End If

            If (posID(15) = 1) Then
                mineCount += 1
            End If

        ElseIf sq = 56 Then

            If (posID(57) = 1) Then
                mineCount += 1
            End If

            If (posID(48) = 1) Then
                mineCount += 1
            End If

        ElseIf sq = 63 Then

            If (posID(62) = 1) Then
                mineCount += 1
            End If

            If (posID(55) = 1) Then
                mineCount += 1
            End If

        ElseIf (sq >= 1 AndAlso sq <= 6) Then

            If (posID(sq - 1) = 1) Then
                mineCount += 1
            End If

            If (posID(sq + 1) = 1) Then
                mineCount += 1
            End If

            If (posID(sq + 8) = 1) Then
                mineCount += 1
            End If

        ElseIf (sq >= 57 AndAlso sq <= 62) Then

            If (posID(sq - 1) = 1) Then
                mineCount += 1
            End If

            If (posID(sq + 1) = 1) Then
                mineCount += 1
            End If

            If (posID(sq - 8) = 1) Then
                mineCount += 1
            End If

        ElseIf sq Mod 8 = 0 Then

            If (posID(sq - 8) = 1) Then
                mineCount += 1
            End If

            If (posID(sq + 8) = 1) Then
                mineCount += 1
            End If

            If (posID(sq + 1) = 1) Then
                mineCount += 1
            End If

        ElseIf sq Mod 8 = 7 Then

            If (posID(sq - 8) = 1) Then
                mineCount += 1
            End If

            If (posID(sq + 8) = 1) Then
                mineCount += 1
            End If

            If (posID(sq - 1) = 1) Then
                mineCount += 1
            End If

        Else
            'General Case for all other vertices.

            If (posID(sq - 8) = 1) Then
                mineCount += 1
            End If

            If (posID(sq + 8) = 1) Then
                mineCount += 1
            End If

            If (posID(sq - 1) = 1) Then
                mineCount += 1
            End If

            If (posID(sq + 1) = 1) Then
                mineCount += 1
            End If

        End If

        Return mineCount
    End Function
#End Region

#Region "Roomformoreitems"
    ''' <summary>
    ''' Slots run from 0 to MAXITEMS inclusive, six in all, so itemExists needs at least MAXITEMS +
    ''' 1 entries.
    ''' </summary>
    Public Function roomformoreitems() As Boolean
        For i As Integer = 0 To MAXITEMS
            If Not itemExists(i) Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region "getitemindex"
    ''' <summary>
    ''' Returns the first free slot. When none is free, the function falls off the end and returns
    ''' 0, the same as slot 0, so check roomformoreitems first.
    ''' </summary>
    Public Function getitemindex() As Integer
        For i As Integer = 0 To MAXITEMS
            If Not itemExists(i) Then
                Return i
            End If
        Next
    End Function
#End Region

#Region "playSFX for default and additional SFX"
    ''' <summary>
    ''' MCI will not open a device under an alias that is still in use, so the alias is closed
    ''' first. This also cuts off any sound still playing as "SFX". A failed close is ignored, like
    ''' every return code here.
    ''' </summary>
    Public Sub playSFX(ByVal whatSound As String)

        Dim CMD As String
        Dim info As String
        CMD = "CLOSE SFX"
        info = String.Empty
        mciSendString(CMD, info, 0, 0)

        ' The path goes unquoted into a space-separated command string, which is why the short
        ' form is used. A path GetShortPath cannot resolve becomes an empty string, and the open
        ' then fails.
        CMD = "OPEN " & GetShortPath(Application.StartupPath() & "\sounds\" & whatSound) & " TYPE " & FindFormat(whatSound) & " ALIAS SFX"
        info = String.Empty
        mciSendString(CMD, info, 0, 0) ' notify form
        CMD = "PLAY SFX FROM 0"
        info = String.Empty
        mciSendString(CMD, info, 0, 0) ' notify form
    End Sub

    ''' <summary>
    ''' ix gives each call its own alias, "SFX" followed by the number, so sounds with different ix
    ''' can overlap; the same ix cuts off its earlier sound.
    ''' </summary>
    Public Sub playSFX(ByVal whatSound As String, ByVal ix As Integer)

        Dim CMD As String
        Dim info As String
        CMD = "CLOSE SFX" & ix.ToString
        info = String.Empty
        mciSendString(CMD, info, 0, 0)

        CMD = "OPEN " & GetShortPath(Application.StartupPath() & "\sounds\" & whatSound) & " TYPE " & FindFormat(whatSound) & " ALIAS SFX" & ix.ToString
        info = String.Empty
        mciSendString(CMD, info, 0, 0) ' notify form
        CMD = "PLAY SFX" & ix.ToString & " FROM 0"
        info = String.Empty
        mciSendString(CMD, info, 0, 0) ' notify form
    End Sub

    Public Sub playMusic(ByVal whatSound As String)
        ' Only the value 1 enables music; any other value skips both the open and the play.
        If enableMusic = 1 Then

            Dim CMD As String
            Dim info As String
            CMD = "CLOSE BGM"
            info = String.Empty
            mciSendString(CMD, info, 0, 0)

            CMD = "OPEN " & GetShortPath(Application.StartupPath() & "\music\" & whatSound) & " TYPE " & FindFormat(whatSound) & " ALIAS BGM"
            info = String.Empty
            mciSendString(CMD, info, 0, 0) ' notify form
            CMD = "PLAY BGM FROM 0 NOTIFY"
            info = String.Empty
            ' With NOTIFY and the form's handle, Windows posts MM_MCINOTIFY to this form when
            ' playback ends or is interrupted.
            mciSendString(CMD, info, 0, Me.Handle.ToInt32)
        End If

    End Sub

    Public Sub stopMusic()
        If enableMusic = 1 Then
            Dim CMD As String
            Dim info As String
            ' STOP leaves BGM open; the next playMusic closes it before reopening.
            CMD = "STOP BGM"
            info = String.Empty
            mciSendString(CMD, info, 0, 0)
        End If
    End Sub


    Public Function numLetters() As Integer
        'counts how many letters ive categorizxed as being 1 or more i.e. enabled/authorihzed/existing/jammin.
        Dim count As Integer
        count = 0

        ' Indices 0–35 cover the 26 letters and 10 digits, so the count runs from 0 to 36.
        For q As Integer = 0 To 35

            If letter(q) > 0 Then
                count += 1
            End If

        Next q
        Return count
    End Function
#End Region


    ''' <summary>
    ''' 1 gives A, 2–9 give their digit, and 11–13 give J, Q and K; any other value returns Nothing.
    ''' </summary>
    Public Function getCardInitial(ByVal c As Integer) As String
        'translates a number into a card initial.

        If c >= 2 AndAlso c <= 9 Then
            'adds number 2 to 9 to a string.
            Return c.ToString()
        ElseIf c = 10 Then
            ' 10 maps to one character, so every initial is a single character wide.
            Return "Ю"
        ElseIf c = 11 Then
            Return "J"
        ElseIf c = 12 Then
            Return "Q"
        ElseIf c = 13 Then
            Return "K"
        ElseIf c = 1 Then
            Return "A"
        End If

    End Function

#Region "get Direction String"
    ''' <summary>
    ''' The numbers follow the DIR_ constants, clockwise from North as 1 to Northwest as 8; anything
    ''' else returns Nothing.
    ''' </summary>
    Public Function getDirString(ByVal d As Integer) As String
        Select Case d

            Case DIR_N
                Return "North"
            Case DIR_S
                Return "South"
            Case DIR_E
                Return "East"
            Case DIR_W
                Return "West"
            Case DIR_NW
                Return "Northwest"
            Case DIR_NE
                Return "Northeast"
            Case DIR_SW
                Return "Southwest"
            Case DIR_SE
                Return "Southeast"
            Case Else
                'do nothing

        End Select

    End Function
#End Region

    Public Sub spinReels()
        ' The roll comes from randGen, which uses Rnd, not the Random field r.
        Dim roll As Integer

        Dim firstReel As Integer

        ' Reels below firstReel keep their symbols. An interm of 0 to 6
        ' rerolls reels 1–3, 9 to 13 rerolls reels 2–3, and 14 or more rerolls only reel 3, so the
        ' reels settle one at a time as interm climbs.
        If interm = 0 Then
            firstReel = 1
        ElseIf interm > 0 AndAlso interm < 7 Then
            'only two reels
            firstReel = 1
        ElseIf interm > 8 AndAlso interm < 14 Then
            firstReel = 2
            'three reels
        ElseIf interm >= 14 Then
            firstReel = 3
        End If

        For i As Integer = firstReel To 3

            ' roll is uniform over 0–99, so the width of each band below is its percent chance.
            roll = randGen(0, 99)  'Deluge and wildz and nothingz curserz @#&#!

            ' Each band starts at a fixed value, and its top drops as currentEchelon rises, so the
            ' values freed up fall through to SYM_NOTHING. At echelon 0 the bands are 0–30, 31–54,
            ' 55–70, 71–83, 84–94 and 95–99, leaving no blanks. At echelon 4 they are 0–22, 31–48,
            ' 55–66, 71–79, 84–90 and 95–98, so 23–30, 49–54, 67–70, 80–83, 91–94 and 99 (27
            ' values in all) give nothing. CInt rounds halves to even, so echelon 1 gives an
            ' orange top of 52, not 53.
            If roll >= 0 AndAlso roll <= 30 - (currentEchelon * 2) Then

                posID(i) = SYM_CHRY  'Chrysanthamum
            ElseIf roll >= 31 AndAlso roll <= CInt(54 - currentEchelon * 1.5) Then

                posID(i) = SYM_ORNG  'orange
            ElseIf roll >= 55 AndAlso roll <= 70 - (currentEchelon) Then

                posID(i) = SYM_PLM    'Plum
            ElseIf roll >= 71 AndAlso roll <= 83 - (currentEchelon) Then

                posID(i) = SYM_BAR  'BAR
            ElseIf roll >= 84 AndAlso roll <= 94 - (currentEchelon) Then

                posID(i) = SYM_SVN  'Number 7.
            ElseIf roll >= 95 AndAlso roll <= 99 - currentEchelon \ 2 + 1 Then

                ' Integer division binds tighter than minus, so the top is 100 minus
                ' currentEchelon \ 2. While currentEchelon is 0 or 1, all of 95–99 is wild.
                posID(i) = SYM_WILD  'WILD!
            Else

                posID(i) = SYM_NOTHING  'NOTHING.

            End If

        Next

    End Sub


End Class
