' Reads the program's text data files from the application's startup folder into the form's shared
' arrays and count fields, and fills a two-column phrase table in code. LoadMusixData reads
' musix.txt and then musix2.txt. Each file is a series of sections that end with a line holding
' only "*". One StreamReader walks each file, so every section loop starts right where the
' previous one stopped, and the sections must appear in the order the loops expect. LoadData reads
' games.txt, objects.txt, inst.txt and wordlist.txt line by line and then sets pictoWord. Each
' file has its own Try block, so a failure skips only the rest of that file.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    'Load musix.txt, musix2.txt
    Private Sub LoadMusixData()
        ' Starts as Nothing so the Finally block can tell whether File.OpenText ever returned a
        ' reader before closing it.
        Dim mySR As StreamReader = Nothing
        Dim sData As String
        Dim s() As String
        Dim lineNo As Integer = 0
        'First song file name
        Try
            ' Application.StartupPath carries no trailing separator, so a backslash is added. A
            ' missing file throws here and jumps to the Catch, and then no musix.txt array or
            ' count is touched.
            mySR = File.OpenText(Application.StartupPath & "\musix.txt")
            ' Peek returns -1 once the stream is exhausted, so the loop runs while at least one
            ' more character is left to read.
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                ' With ignoreCase True, Compare returns 0 only for a line that is exactly "*". A
                ' "*" with surrounding spaces is treated as data and split. The terminator line is
                ' never stored, but it still advances lineNo below.
                If (String.Compare(sData, "*", True) <> 0) Then
                    ' A song line is "number~artist~title". Fewer than three fields throws
                    ' IndexOutOfRangeException, which reaches the Catch and abandons every later
                    ' section of musix.txt. Extra fields are ignored.
                    s = sData.Split("~"c)
                    ' Int converts the text to a number and rounds it down, so "3" gives 3 and
                    ' "2.7" gives 2. Non-numeric text throws and ends the load of this file.
                    diff(lineNo) = Int(s(0))
                    artist(lineNo) = s(1)
                    song(lineNo) = s(2)
                End If
                lineNo += 1
                If (String.Compare(sData, "*", True) = 0) Then
                    Exit While
                End If
            End While
            ' lineNo also counted the closing "*" line, so subtracting 2 gives the index of
            ' the last entry, not a count. For example, three song lines and then "*" give
            ' lineNo 4 and MAXQUERY 2. If a section instead runs to the end of the file with
            ' no "*", the result is one lower than the last index.
            MAXQUERY = lineNo - 2
            ' Resets the index so the next section fills its arrays from 0. The reader itself
            ' keeps its place on the line after the first "*".
            lineNo = 0
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                If (String.Compare(sData, "*", True) <> 0) Then
                    ' This section splits on a single space and skips the first token, so a line
                    ' needs at least three tokens. Two adjacent spaces produce an empty token that
                    ' shifts the fields. No count field is set for this section.
                    s = sData.Split(" "c)
                    sym(lineNo) = s(1)
                    elem(lineNo) = s(2)
                End If
                lineNo += 1
                If (String.Compare(sData, "*", True) = 0) Then
                    Exit While
                End If
            End While
            lineNo = 0
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                If (String.Compare(sData, "*", True) <> 0) Then
                    s = sData.Split("~"c)
                    ' Two "~"-separated fields per line go into parallel arrays at the same index.
                    hello(lineNo) = s(0)
                    lang(lineNo) = s(1)
                End If
                lineNo += 1
                If (String.Compare(sData, "*", True) = 0) Then
                    Exit While
                End If
            End While
            ' Uses the same minus-two rule as MAXQUERY. If an earlier section ran to the end of
            ' the file without a "*", this loop never runs, lineNo stays 0 and MAXHELLO becomes
            ' -2.
            MAXHELLO = lineNo - 2
            lineNo = 0
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                ' This loop has no "*" test, so every remaining line is parsed as
                ' "number~text~text", and a stray "*" line would throw at Int.
                s = sData.Split("~"c)
                diffMet(lineNo) = Int(s(0))
                quan(lineNo) = s(1)
                meas(lineNo) = s(2)
                lineNo += 1
            End While
            ' This last section has no "*" terminator and reads to the end of the file, so only 1
            ' is subtracted. For example, five lines give lineNo 5 and MAXMETRIX 4. A
            ' trailing blank line also counts as a line, and its empty first field throws in Int.
            MAXMETRIX = lineNo - 1

        Catch oop As Exception
            ' Arrays filled before the failure keep their new entries. Count fields assigned
            ' before it keep their new values, and later ones keep whatever they held before this
            ' call.
            MsgBox("File could not be opened or read." & vbNewLine _
                   & "Please verify that the filename is correct, and " _
                   & "that you have read permissions for the desired directory." _
                   & vbNewLine & vbNewLine _
                   & "Exception: " & oop.Message)
        Finally
            ' Runs whether reading succeeded or failed, so the file handle is released before
            ' musix2.txt is opened into the same variable.
            If Not (mySR Is Nothing) Then
                mySR.Close()
            End If
        End Try
        ' musix2.txt holds eleven "*"-terminated sections that are read in a fixed order:
        ' two-field pairs, two more pairs, whole lines, then seven groups of whole lines.
        lineNo = 0
        'Second song file name
        Try
            ' If this open fails, mySR still refers to the reader from musix.txt, which is already
            ' closed. Calling Close on a closed StreamReader has no further effect.
            mySR = File.OpenText(Application.StartupPath & "\musix2.txt")
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                If (String.Compare(sData, "*", True) <> 0) Then
                    s = sData.Split("~"c)
                    ' Stores fields 0 and 1 of the "~" split, unlike the musix.txt song section,
                    ' which stores fields 1 and 2 after a leading number.
                    artistF(lineNo) = s(0)
                    songF(lineNo) = s(1)
                End If
                lineNo += 1
                If (String.Compare(sData, "*", True) = 0) Then
                    Exit While
                End If
            End While
            ' Gives the last filled index of artistF and songF, using the same minus-two rule. For
            ' example, two pairs and then "*" give lineNo 3 and MAXFAKE 1.
            MAXFAKE = lineNo - 2
            lineNo = 0
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                If (String.Compare(sData, "*", True) <> 0) Then
                    s = sData.Split("~"c)
                    ' Each line is a "~"-separated pair kept in parallel arrays at one shared
                    ' index.
                    quanF(lineNo) = s(0)
                    measF(lineNo) = s(1)
                End If
                lineNo += 1
                If (String.Compare(sData, "*", True) = 0) Then
                    Exit While
                End If
            End While
            MAXFAKEMETRIX = lineNo - 2
            lineNo = 0
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                If (String.Compare(sData, "*", True) <> 0) Then
                    ' The whole line is stored without splitting, so these entries may themselves
                    ' contain "~".
                    misp(lineNo) = sData
                End If
                lineNo += 1
                If (String.Compare(sData, "*", True) = 0) Then
                    Exit While
                End If
            End While
            MAXMISP = lineNo - 2

            'This file has a bunch in it 
            lineNo = 0
            ' The next seven sections go into rows 1 to 7 of rpsHint, one row per section, with
            ' the line position as the column. Row 0 is not filled here.
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                If (String.Compare(sData, "*", True) <> 0) Then
                    rpsHint(1, lineNo) = sData
                End If
                lineNo += 1
                If (String.Compare(sData, "*", True) = 0) Then
                    Exit While
                End If
            End While
            ' MAXRPSHINT(k) holds the last filled column of row k. A section made of only "*"
            ' gives lineNo 1 and a value of -1.
            MAXRPSHINT(1) = lineNo - 2
            lineNo = 0
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                If (String.Compare(sData, "*", True) <> 0) Then
                    rpsHint(2, lineNo) = sData
                End If
                lineNo += 1
                If (String.Compare(sData, "*", True) = 0) Then
                    Exit While
                End If
            End While
            MAXRPSHINT(2) = lineNo - 2
            lineNo = 0
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                If (String.Compare(sData, "*", True) <> 0) Then
                    rpsHint(3, lineNo) = sData
                End If
                lineNo += 1
                If (String.Compare(sData, "*", True) = 0) Then
                    Exit While
                End If
            End While
            MAXRPSHINT(3) = lineNo - 2
            lineNo = 0
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                If (String.Compare(sData, "*", True) <> 0) Then
                    rpsHint(4, lineNo) = sData
                End If
                lineNo += 1
                If (String.Compare(sData, "*", True) = 0) Then
                    Exit While
                End If
            End While
            MAXRPSHINT(4) = lineNo - 2
            lineNo = 0
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                If (String.Compare(sData, "*", True) <> 0) Then
                    rpsHint(5, lineNo) = sData
                End If
                lineNo += 1
                If (String.Compare(sData, "*", True) = 0) Then
                    Exit While
                End If
            End While
            MAXRPSHINT(5) = lineNo - 2
            lineNo = 0
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                If (String.Compare(sData, "*", True) <> 0) Then
                    rpsHint(6, lineNo) = sData
                End If
                lineNo += 1
                If (String.Compare(sData, "*", True) = 0) Then
                    Exit While
                End If
            End While
            MAXRPSHINT(6) = lineNo - 2
            lineNo = 0
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                If (String.Compare(sData, "*", True) <> 0) Then
                    rpsHint(7, lineNo) = sData
                End If
                lineNo += 1
                If (String.Compare(sData, "*", True) = 0) Then
                    Exit While
                End If
            End While
            ' The seventh hint group also needs a closing "*". If it runs to the end of the file
            ' instead, this value is one lower than its last filled column.
            MAXRPSHINT(7) = lineNo - 2
        Catch oop As Exception
            ' Hint rows read before a failure stay filled. Each row whose section was not reached
            ' keeps its previous MAXRPSHINT value.
            MsgBox("File could not be opened or read." & vbNewLine _
                   & "Please verify that the filename is correct, and " _
                   & "that you have read permissions for the desired directory." _
                   & vbNewLine & vbNewLine _
                   & "Exception: " & oop.Message)
        Finally
            ' Closes the musix2.txt reader, or the already closed musix.txt reader if the second
            ' open failed.
            If Not (mySR Is Nothing) Then
                mySR.Close()
            End If
        End Try
    End Sub
    'Load various text files
    Private Sub LoadData()
        Dim mySR As StreamReader = Nothing

        Dim sData As String
        Dim s() As String
        Dim idx As Integer
        ' lineNo starts at 1, but the games loop ignores it and indexes by the first field
        ' instead.
        Dim lineNo As Integer = 1
        'NOTE: adjust these counts accordingly
        'Games
        Try
            ' Each line of games.txt is "index,short name,full name,number,text,text". Splitting
            ' on commas means no field can contain a comma.
            mySR = File.OpenText(Application.StartupPath & "\games.txt")
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                s = sData.Split(","c)
                ' The position comes from the first field rather than from the line order. Lines
                ' may appear in any order, a repeated index overwrites the earlier one, and an
                ' index outside the array bounds throws and stops the rest of this file.
                idx = Int(s(0))
                shortName(idx) = s(1)
                gameName(idx) = s(2)
                ' A full name of "~" is a placeholder that reuses the short name. For example,
                ' "3,Quiz,~,2,x,y" leaves gameName(3) equal to "Quiz".
                If (gameName(idx) = "~") Then
                    gameName(idx) = shortName(idx)
                End If
                ' Like diff, this uses Int and rounds down, so a non-numeric fourth field throws
                ' and ends the games load.
                phase(idx) = Int(s(3))
                music1(idx) = s(4)
                BGpict(idx) = s(5)
            End While
        Catch oop As Exception
            MsgBox("File could not be opened or read." & vbNewLine _
                   & "Please verify that the filename is correct, and " _
                   & "that you have read permissions for the desired directory." _
                   & vbNewLine & vbNewLine _
                   & "Exception: " & oop.Message)
        Finally
            ' Closes games.txt even after a parse failure, so the same variable can be reopened on
            ' objects.txt below.
            If Not (mySR Is Nothing) Then
                mySR.Close()
            End If
        End Try
        ' Objects in scene
        lineNo = 0
        Try
            ' Each line is "name,number,number", stored in file order from index 0. No count field
            ' is set for this file.
            mySR = File.OpenText(Application.StartupPath & "\objects.txt")
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                s = sData.Split(","c)
                objName(lineNo) = s(0)
                ' Weight and type both pass through Int, so "12.9" stores 12. Missing or
                ' non-numeric fields throw and stop the rest of objects.txt.
                objWeight(lineNo) = Int(s(1))
                objType(lineNo) = Int(s(2))
                lineNo += 1
            End While
        Catch oop As Exception
            MsgBox("File could not be opened or read." & vbNewLine _
                   & "Please verify that the filename is correct, and " _
                   & "that you have read permissions for the desired directory." _
                   & vbNewLine & vbNewLine _
                   & "Exception: " & oop.Message)
        Finally
            If Not (mySR Is Nothing) Then
                mySR.Close()
            End If
        End Try
        lineNo = 0
        Try
            'Instrumental names
            mySR = File.OpenText(Application.StartupPath & "\inst.txt")
            ' inst.txt lines are "text~text" pairs kept in inst1 and inst2 at the same index,
            ' starting from 0.
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                s = sData.Split("~"c)
                inst1(lineNo) = s(0)
                ' A line with no "~" has only one field, so reading s(1) throws and ends the load
                ' of inst.txt.
                inst2(lineNo) = s(1)
                lineNo += 1
            End While
        Catch oop As Exception
            MsgBox("File could not be opened or read." & vbNewLine _
                   & "Please verify that the filename is correct, and " _
                   & "that you have read permissions for the desired directory." _
                   & vbNewLine & vbNewLine _
                   & "Exception: " & oop.Message)
        Finally
            If Not (mySR Is Nothing) Then
                mySR.Close()
            End If
        End Try
        lineNo = 0
        ' Reset before the open, so a missing wordlist.txt leaves it at 0. On success it ends
        ' equal to the number of lines read, blank lines included, which makes it a count rather
        ' than a last index like the MAX fields.
        wordcount = 0
        Try
            mySR = File.OpenText(Application.StartupPath & "\wordlist.txt")
            While mySR.Peek >= 0
                sData = mySR.ReadLine()
                myword(lineNo) = sData
                ' Trim removes only leading and trailing percent signs and keeps any inside the
                ' word. For example, "%%cat%" becomes "cat" and "50%off" stays "50%off".
                myword(lineNo) = myword(lineNo).Trim("%"c)
                lineNo += 1
                wordcount += 1
            End While
        Catch oop As Exception
            MsgBox("File could not be opened or read." & vbNewLine _
                   & "Please verify that the filename is correct, and " _
                   & "that you have read permissions for the desired directory." _
                   & vbNewLine & vbNewLine _
                   & "Exception: " & oop.Message)
        Finally
            If Not (mySR Is Nothing) Then
                mySR.Close()
            End If
        End Try
        lineNo = 0
        ' MAXPICTO is treated as an inclusive last row. Every row from 0 through MAXPICTO gets "~"
        ' in column 1 before the alternate wordings below are written.
        While lineNo <= MAXPICTO
            pictoWord(lineNo, 1) = "~"
            lineNo += 1
        End While
        ' Column 0 holds each row's main phrase at a fixed index. The indexes are not contiguous:
        ' rows 10, 99, 100 and 191 to 200 get no column 0 value here, and the highest row set is
        ' 269.
        pictoWord(0, 0) = "4 wheel drive"
        pictoWord(1, 0) = "tricycle"
        pictoWord(2, 0) = "6 feet underground"
        pictoWord(3, 0) = "sandbox"
        pictoWord(4, 0) = "mind over matter"
        pictoWord(5, 0) = "I understand"
        pictoWord(6, 0) = "man overboard"
        pictoWord(7, 0) = "YMCA"
        pictoWord(8, 0) = "ready"
        pictoWord(9, 0) = "upstairs"
        pictoWord(11, 0) = "I before E except after C"
        pictoWord(12, 0) = "Searching high and low"
        pictoWord(13, 0) = "split level"
        pictoWord(14, 0) = "a little misunderstanding"
        pictoWord(15, 0) = "scrambled egg"
        pictoWord(16, 0) = "banana split"
        pictoWord(17, 0) = "rock around the clock"
        pictoWord(18, 0) = "life after death"
        pictoWord(19, 0) = "an afterthought"
        pictoWord(20, 0) = "just between you and me"
        pictoWord(21, 0) = "crossover bridge"
        pictoWord(22, 0) = "long underwear"
        pictoWord(23, 0) = "jack in the box"
        pictoWord(24, 0) = "head over heels"
        pictoWord(25, 0) = "split personality"
        pictoWord(26, 0) = "a little bit underdressed"
        pictoWord(27, 0) = "we all have our ups and downs"
        pictoWord(28, 0) = "railroad crossing"
        pictoWord(29, 0) = "going around in circles"
        pictoWord(30, 0) = "right between the eyes"
        pictoWord(31, 0) = "go stand in the corner"
        pictoWord(32, 0) = "touchdown"
        pictoWord(33, 0) = "2 peas in a pod"
        pictoWord(34, 0) = "downtown"
        pictoWord(35, 0) = "backward glance"
        pictoWord(36, 0) = "backward flip"
        pictoWord(37, 0) = "singing in the rain"
        pictoWord(38, 0) = "falling in love"
        pictoWord(39, 0) = "growing pains"
        pictoWord(40, 0) = "shadow boxing"
        pictoWord(41, 0) = "reading between the lines"
        pictoWord(42, 0) = "Niagara Falls"
        pictoWord(43, 0) = "brownies"
        pictoWord(44, 0) = "trip around the world"
        pictoWord(45, 0) = "1st lady"
        pictoWord(46, 0) = "falling asleep"
        pictoWord(47, 0) = "driving in reverse"
        pictoWord(48, 0) = "1 if by land 2 if by sea"
        pictoWord(49, 0) = "hurry up"
        pictoWord(50, 0) = "multivitamins"
        pictoWord(51, 0) = "hop up and down"
        pictoWord(52, 0) = "overnight trip"
        pictoWord(53, 0) = "running around in circles"
        pictoWord(54, 0) = "close relatives"
        pictoWord(55, 0) = "3 ring circus"
        pictoWord(56, 0) = "too little too late"
        pictoWord(57, 0) = "shop til you drop"
        pictoWord(58, 0) = "pipe down"
        pictoWord(59, 0) = "evergreen"
        pictoWord(60, 0) = "a dime a dozen"
        pictoWord(61, 0) = "cornerstone"
        pictoWord(62, 0) = "unfinished business"
        pictoWord(63, 0) = "crossroads"
        pictoWord(64, 0) = "flatlands"
        pictoWord(65, 0) = "check's in the mail"
        pictoWord(66, 0) = "travel overseas"
        pictoWord(67, 0) = "little league"
        pictoWord(68, 0) = "long legs"
        pictoWord(69, 0) = "long johns"
        pictoWord(70, 0) = "left hand"
        pictoWord(71, 0) = "top hat"
        pictoWord(72, 0) = "back door"
        pictoWord(73, 0) = "too good to be true"
        pictoWord(74, 0) = "waterfall"
        pictoWord(75, 0) = "go play outside"
        pictoWord(76, 0) = "almost empty"
        pictoWord(77, 0) = "crossfire"
        pictoWord(78, 0) = "you're under arrest"
        pictoWord(79, 0) = "ice cube"
        pictoWord(80, 0) = "blanket"
        pictoWord(81, 0) = "crossbow"
        pictoWord(82, 0) = "go for it"
        pictoWord(83, 0) = "square meal"
        pictoWord(84, 0) = "tripod"
        pictoWord(85, 0) = "falling star"
        pictoWord(86, 0) = "coffee break"
        pictoWord(87, 0) = "2 faced"
        pictoWord(88, 0) = "multiple choice"
        pictoWord(89, 0) = "a cut above the rest"
        pictoWord(90, 0) = "odds are overwhelming"
        pictoWord(91, 0) = "2 car garage"
        pictoWord(92, 0) = "3rd world"
        pictoWord(93, 0) = "see for yourself"
        pictoWord(94, 0) = "nothing good on TV"
        pictoWord(95, 0) = "benign"
        pictoWord(96, 0) = "2 eggs over easy"
        pictoWord(97, 0) = "watermelon"
        pictoWord(98, 0) = "look before you leap"
        pictoWord(101, 0) = "tiptoe through the tulips"
        pictoWord(102, 0) = "mixed nuts"
        pictoWord(103, 0) = "circles beneath the eyes"
        pictoWord(104, 0) = "once upon a time"
        pictoWord(105, 0) = "he's beside himself"
        pictoWord(106, 0) = "paradise"
        pictoWord(107, 0) = "neon light"
        pictoWord(108, 0) = "that's the last straw"
        pictoWord(109, 0) = "teacup"
        pictoWord(110, 0) = "leftovers"
        pictoWord(111, 0) = "you go before me"
        pictoWord(112, 0) = "x marks the spot"
        pictoWord(113, 0) = "midnight"
        pictoWord(114, 0) = "adding machines"
        pictoWord(115, 0) = "I forgot to call"
        pictoWord(116, 0) = "parakeet"
        pictoWord(117, 0) = "hollow tree"
        pictoWord(118, 0) = "toothaches"
        pictoWord(119, 0) = "get up and go"
        pictoWord(120, 0) = "dinner's ready"
        pictoWord(121, 0) = "no U turn"
        pictoWord(122, 0) = "you are in for it now"
        pictoWord(123, 0) = "finally"
        pictoWord(124, 0) = "2ndhand car"
        pictoWord(125, 0) = "tea for 2"
        pictoWord(126, 0) = "the last roundup"
        pictoWord(127, 0) = "solar energy"
        pictoWord(128, 0) = "bookends"
        pictoWord(129, 0) = "keyrings"
        pictoWord(130, 0) = "oddballs"
        pictoWord(131, 0) = "sleepyhead"
        pictoWord(132, 0) = "location"
        pictoWord(133, 0) = "outnumbered"
        pictoWord(134, 0) = "hubcaps"
        pictoWord(135, 0) = "tomatoes"
        pictoWord(136, 0) = "beef stew"
        pictoWord(137, 0) = "tea for 2"
        pictoWord(138, 0) = "exterminate"
        pictoWord(139, 0) = "blood is thicker than water"
        pictoWord(140, 0) = "count dracula"
        pictoWord(141, 0) = "2 in the afternoon"
        pictoWord(142, 0) = "hole in 1"
        pictoWord(143, 0) = "assassinate"
        pictoWord(144, 0) = "split pea soup"
        pictoWord(145, 0) = "no hitting below the belt"
        pictoWord(146, 0) = "goatee"
        pictoWord(147, 0) = "square root"
        pictoWord(148, 0) = "too funny for words"
        pictoWord(149, 0) = "inside job"
        pictoWord(150, 0) = "pretty please"
        pictoWord(151, 0) = "broken promises"
        pictoWord(152, 0) = "side show"
        pictoWord(153, 0) = "empty glass"
        pictoWord(154, 0) = "sick in bed"
        pictoWord(155, 0) = "are these too easy"
        pictoWord(156, 0) = "middle aged"
        pictoWord(157, 0) = "go up in smoke"
        pictoWord(158, 0) = "outer space"
        pictoWord(159, 0) = "midday"
        pictoWord(160, 0) = "no excuses"
        pictoWord(161, 0) = "shut up and sit down"
        pictoWord(162, 0) = "changing your tune"
        pictoWord(163, 0) = "what goes up must come down"
        pictoWord(164, 0) = "bad dreams"
        pictoWord(165, 0) = "excuse me"
        pictoWord(166, 0) = "point blank range"
        pictoWord(167, 0) = "ready for more"
        pictoWord(168, 0) = "1 in million"
        pictoWord(169, 0) = "free for all"
        pictoWord(170, 0) = "day in day out"
        pictoWord(171, 0) = "easy on the eyes"
        pictoWord(172, 0) = "platinum"
        pictoWord(173, 0) = "3 strikes and you're out"
        pictoWord(174, 0) = "tuesday"
        pictoWord(175, 0) = "lowest power"
        pictoWord(176, 0) = "a round of applause"
        pictoWord(177, 0) = "2 wrongs don't make a right"
        pictoWord(178, 0) = "forgive and forget"
        pictoWord(179, 0) = "equal rights"
        pictoWord(180, 0) = "too sweet to be forgotten"
        pictoWord(181, 0) = "sailing the 7 seas"
        pictoWord(182, 0) = "downtime"
        pictoWord(183, 0) = "but on 2nd thought"
        pictoWord(184, 0) = "music to one's ears"
        pictoWord(185, 0) = "tennis"
        pictoWord(186, 0) = "too wise you are too wise you be I see you are too wise for me"
        pictoWord(187, 0) = "skate on thin ice"
        pictoWord(188, 0) = "asinine"
        pictoWord(189, 0) = "quinine"
        pictoWord(190, 0) = "physics"
        pictoWord(201, 0) = "missing the point"
        pictoWord(202, 0) = "capitalize"
        pictoWord(203, 0) = "wet behind the ears"
        pictoWord(204, 0) = "ready for a good time"
        pictoWord(205, 0) = "10 little indians"
        pictoWord(206, 0) = "morons"
        pictoWord(207, 0) = "out of the frying pan and into the fire"
        pictoWord(208, 0) = "look both ways before you cross the street"
        pictoWord(209, 0) = "gone but not forgotten"
        pictoWord(210, 0) = "no one is indispensable"
        pictoWord(211, 0) = "once in a blue moon"
        pictoWord(212, 0) = "eisenhower"
        pictoWord(213, 0) = "spring fever"
        pictoWord(214, 0) = "heavenly"
        pictoWord(215, 0) = "differently"
        pictoWord(216, 0) = "togetherness"
        pictoWord(217, 0) = "emergency"
        pictoWord(218, 0) = "nevertheless"
        pictoWord(219, 0) = "word to the wise"
        pictoWord(220, 0) = "every little bit counts"
        pictoWord(221, 0) = "cute as a button"
        pictoWord(222, 0) = "elongate"
        pictoWord(223, 0) = "beyond a shadow of a doubt"
        pictoWord(224, 0) = "his initials"
        pictoWord(225, 0) = "dipstick"
        pictoWord(226, 0) = "you are out of your mind"
        pictoWord(227, 0) = "up in arms"
        pictoWord(228, 0) = "matinee"
        pictoWord(229, 0) = "singing the blues"
        pictoWord(230, 0) = "bear in the woods"
        pictoWord(231, 0) = "lost in space"
        pictoWord(232, 0) = "tennessee"
        pictoWord(233, 0) = "I'm walking behind you"
        pictoWord(234, 0) = "a long time ago"
        pictoWord(235, 0) = "dive in the pool"
        pictoWord(236, 0) = "split second timing"
        pictoWord(237, 0) = "he came out of nowhere"
        pictoWord(238, 0) = "safety in numbers"
        pictoWord(239, 0) = "seven eleven"
        pictoWord(240, 0) = "big time operator"
        pictoWord(241, 0) = "take a step backward"
        pictoWord(242, 0) = "count on us"
        pictoWord(243, 0) = "long time no see"
        pictoWord(244, 0) = "H2O"
        pictoWord(245, 0) = "up for grabs"
        pictoWord(246, 0) = "no 2 ways about it"
        pictoWord(247, 0) = "quit following me"
        pictoWord(248, 0) = "without a 2nd glance"
        pictoWord(249, 0) = "1 right after another"
        pictoWord(250, 0) = "odds are against you"
        pictoWord(251, 0) = "foot in the door"
        pictoWord(252, 0) = "ambiguous"
        pictoWord(253, 0) = "2 in 1"
        pictoWord(254, 0) = "paradox"
        pictoWord(255, 0) = "close quarters"
        pictoWord(256, 0) = "getting up at the crack of dawn"
        pictoWord(257, 0) = "odds and ends"
        pictoWord(258, 0) = "50 yard line"
        pictoWord(259, 0) = "forever and ever"
        pictoWord(260, 0) = "comedy"
        pictoWord(261, 0) = "for instance"
        pictoWord(262, 0) = "back to square 1"
        pictoWord(263, 0) = "beaten black and blue"
        pictoWord(264, 0) = "for once in my life"
        pictoWord(265, 0) = "forgotten heroes"
        pictoWord(266, 0) = "escargot"
        pictoWord(267, 0) = "6 of 1 or half a dozen of another"
        pictoWord(268, 0) = "3 degrees below zero"
        pictoWord(269, 0) = "innuendo"

        'first word replacements
        pictoWord(14, 1) = "a small misunderstanding"
        ' These assignments come after the "~" fill loop, so they are not overwritten by it. Any
        ' row not listed keeps "~" in column 1. Each assignment targets a different row, so their
        ' order among themselves does not matter.
        pictoWord(33, 1) = "2 peas in the pod"
        pictoWord(35, 1) = "backwards glance"
        pictoWord(36, 1) = "backwards flip"
        pictoWord(45, 1) = "first lady"
        pictoWord(48, 1) = "one if by land two if by sea"
        pictoWord(50, 1) = "multi vitamins"
        pictoWord(57, 1) = "shop till you drop"
        pictoWord(60, 1) = "dime a dozen"
        pictoWord(65, 1) = "checks in the mail"
        pictoWord(68, 1) = "stretch your legs"
        pictoWord(72, 1) = "backdoor"
        pictoWord(90, 1) = "the odds are overwhelming"
        pictoWord(92, 1) = "third world"
        pictoWord(94, 1) = "nothing good on television"
        pictoWord(108, 1) = "the last straw"
        pictoWord(120, 1) = "dinner is ready"
        pictoWord(101, 1) = "tiptoe thru the tulips"
        pictoWord(103, 1) = "circles under the eyes"
        pictoWord(124, 1) = "secondhand car"
        pictoWord(126, 1) = "last roundup"
        pictoWord(129, 1) = "key rings"
        pictoWord(130, 1) = "odd balls"
        pictoWord(131, 1) = "sleepy head"
        pictoWord(135, 1) = "tomato"
        pictoWord(142, 1) = "hole in one"
        pictoWord(152, 1) = "sideshow"
        pictoWord(173, 1) = "3 strikes you're out"
        pictoWord(176, 1) = "round of applause"
        pictoWord(177, 1) = "2 wrongs do not make a right"
        pictoWord(233, 1) = "I am walking behind you"
        pictoWord(234, 1) = "long time ago"
        pictoWord(239, 1) = "7-11"
        pictoWord(256, 1) = "getting up at the break of dawn"

        ' These rows continue the column 1 wordings. They are written as separate statements, but
        ' they follow the same rule as the group above: each overwrites a "~" placed by the fill
        ' loop.
        pictoWord(181, 1) = "sailing over the 7 seas"
        pictoWord(183, 1) = "but on second thought"
        pictoWord(184, 1) = "music to 1's ears"
        pictoWord(187, 1) = "skating on thin ice"
        ' A row's column 1 wording does not have to be a close spelling variant of column 0. Here,
        ' and at row 244, it is a different phrase for the same row.
        pictoWord(201, 1) = "pointless"
        pictoWord(207, 1) = "out of the frying pan into the fire"
        pictoWord(241, 1) = "take a step backwards"
        pictoWord(244, 1) = "water"
        pictoWord(248, 1) = "without a second glance"
        pictoWord(250, 1) = "the odds are against you"
        pictoWord(267, 1) = "6 of one or half a dozen of another"
        pictoWord(268, 1) = "3 degrees below 0"


    End Sub

    ''' <summary>
    ''' Sends the MCI command string "CLOSE ALL", which closes every MCI device opened by this
    ''' process. The empty return buffer with length 0 asks for no reply text, and the final 0 means
    ''' no callback window is notified.
    ''' </summary>
    Private Sub dalredor_Closed(ByVal sender As Object, ByVal e As System.EventArgs)
        mciSendString("CLOSE ALL", "", 0, 0)
    End Sub

End Class
