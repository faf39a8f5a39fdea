''' <summary>
''' Renders a string by cutting each letter from a grid-shaped sheet, trimming its blank side
''' columns and joining the letters left to right. Dispose frees only the sheet; bitmaps returned by
''' getCell and getString belong to the caller.
''' </summary>
Public Class cGraphicFont : Implements IDisposable
    Private debug
    Private grfFont As Bitmap       'Font Bitmap
    Private grfCell As SizeF        'Size of one character in cells
    Private ScanLines
    Public LetterSpacing As Integer 'Space between letters
    Public Offset As Integer        'Number of Cells to offset the first letter by
    Public RenderSize As Single     'Size to render Relative to one
    Public ShadowOffset As Integer  'Size in pixels of the shadow
    Public Shadow                   'Put a shadow around the text
    Public Recolor                  'Swap the text's colour
    Public Foreground As Color      'Colour to make the text
    Public Background As Color      'Colour of background
    Public SpaceSize As Integer     'For trimming of seperate letters
    Public LeftPadding As Integer   'Padding to apply to the left of the text
    Public RightPadding As Integer  'Padding to apply to the right of the text
    Public FirstLetter As Char      'What the first letter of the font is (if not space)

    'Take the sheet: 16 cells across and 6 down, from space to tilde. mask is the sheet's blank colour,
    'which the trim scan reads as transparent black; Background starts transparent (Color.Empty)
    Public Sub New(ByVal fontSheet As Bitmap, ByVal mask As Color)
        grfFont = fontSheet
        CellsAcross = 16
        CellsDown = 6
        FirstLetter = " "c
        ScanLines = fontSheet.Height / CellsDown - 1
        SpaceSize = fontSheet.Width / CellsAcross / 2
        RenderSize = 1
    End Sub

    'Properties (Why can't you just be normal VB6 variables)
    Public Property CellsAcross() As Integer
        Get
            Return grfCell.Width
        End Get
        Set(ByVal Value As Integer)
            ' The cell counts are cells across and down the sheet, not pixels; getCell divides the
            ' sheet size by them to get one cell's pixel size.
            grfCell = New SizeF(Value, grfCell.Height)
        End Set
    End Property

    Public Property CellsDown() As Integer
        Get
            Return grfCell.Height
        End Get
        Set(ByVal Value As Integer)
            grfCell = New SizeF(grfCell.Width, Value)
        End Set
    End Property

    'Dispose of this Cell (Destructor)
    Public Sub Dispose() Implements IDisposable.Dispose
        grfFont.Dispose()
    End Sub

    'Trim a given rectangle
    Private Function returnTrim(ByRef image As Bitmap, ByVal srcRect As RectangleF) As RectangleF
        ' Columns left unvisited stay Nothing, and Nothing reads as ink when the trim string is
        ' built, so only columns scanned from either edge before the first ink can be trimmed.
        Dim trimBlock(srcRect.Width) As Object
        Dim i = 0
        Dim j As Integer
        Dim EndScanCount = 0
        Dim trimStartFast As Boolean = False
        Dim trimEndFast As Boolean = False
        Dim quickX As Integer
        Dim ScanCount = 0
        Dim scanImage As Color
        Dim trimString As String
        Dim trimSize As Point
        Do      'Scan until both have been found or we've gone half-way
            quickX = srcRect.Width - 1 - i                              'Do a fast scan from the far end too
            trimBlock(quickX) = True
            trimBlock(i) = True
            ' Samples only some rows of each column, spread over the cell height, so each column
            ' costs a few GetPixel calls rather than one per row.
            For j = 0 To (srcRect.Height - 1) Step (srcRect.Height - 1) / ScanLines   'Scan the verticle part
                If Not trimStartFast Then           'Only trim the start if we're _sure polite_
                    ScanCount += 1                       'Increment the number of times we see this particular pixel
                    scanImage = image.GetPixel((i + srcRect.X), (j + srcRect.Y))  'For purposes of not assuming formats, save image in a var
                    'I know, I know, my converting colour object to string is teh f00l but whatever, this was quick, dirty and unportable
                    If scanImage.ToString <> "Color [A=0, R=0, G=0, B=0]" Then         'Masked areas MUST be BLACK
                        trimBlock(i) = False             'Any colour but BLACK in this spot and we're cool
                        trimStartFast = True             'This tells us where we're getting more pixels from
                    End If
                End If
                If Not trimEndFast Then             'Only trim the start if we're _sure polite_
                    EndScanCount += 1                       'Increment the number of times we see this particular pixel
                    scanImage = image.GetPixel((quickX + srcRect.X), (j + srcRect.Y))  'For purposes of not assuming formats, save image in a var
                    'I know, I know, my converting colour object to string is teh f00l but whatever, this was quick, dirty and unportable
                    If scanImage.ToString <> "Color [A=0, R=0, G=0, B=0]" Then         'Masked areas MUST be BLACK
                        trimBlock(quickX) = False             'Any colour but BLACK in this spot and we're cool
                        trimEndFast = True             'This tells us where we're getting more pixels from
                    End If
                End If
            Next
            i += 1
        Loop Until i >= (srcRect.Width - 1) / 2 Or (trimStartFast And trimEndFast)
        If debug Then Console.WriteLine("Forward Quick Scan: " & trimStartFast & " Backward Quick Scan: " & trimEndFast & ", (" & ScanCount & ", " & EndScanCount & ")")
        For j = 0 To srcRect.Width - 1 Step 1
            If trimBlock(j) Then trimString &= "." Else trimString &= "x"
        Next
        ' InStr and InStrRev are 1-based. For "..xxx.." X = 2 and Y = 5, so the rectangle starts 2
        ' columns in and is 3 wide.
        trimSize.X = InStr(trimString, "x") - 1   'Find out how many pixels to chop off from the left
        trimSize.Y = InStrRev(trimString, "x") 'Find out how many pixels to chop off from the right
        ' Y is 0 only when no column reads as ink. The cell is then given SpaceSize width so
        ' blanks such as a space still take up room.
        If trimSize.Y = 0 Then          'Single pixel sized blocks have no visability.  This will screw with EVERYTHING else.  <Hack>
            trimSize.X = 0
            trimSize.Y = SpaceSize
        End If
        If debug Then Console.WriteLine("Size: " & trimSize.X & ", " & trimSize.Y)
        ' Math.Max keeps the width at 1 or more, because copyRect builds a Bitmap of this size and
        ' Bitmap rejects a zero width.
        returnTrim = New RectangleF((trimSize.X + srcRect.X), srcRect.Y, Math.Max((trimSize.Y - trimSize.X), 1), srcRect.Height)     'Fine toss er
        If debug Then Console.WriteLine("")
        If debug Then Console.WriteLine("Trim results " & trimString)
    End Function

    'Trim a given rectangle
    Private Function copyRect(ByVal src As Bitmap, ByVal sentRect As RectangleF) As Bitmap
        Dim srcGRF As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(src)     'Moves the image into a canvas
        Dim srcRect As RectangleF = returnTrim(src, sentRect)               'Trim the region down
        Dim DestBMP As New Bitmap(srcRect.Width, srcRect.Height, Imaging.PixelFormat.Format32bppPArgb)   'Create a temporary bitmap to hold the given image
        Dim DestGRF As Graphics = Graphics.FromImage(DestBMP)               'Create a temporary graphics to enable us to do work
        DestGRF.DrawImage(src, New RectangleF(0, 0, srcRect.Width, srcRect.Height), srcRect, GraphicsUnit.Pixel)   'Copy the features needed from source into destination
        copyRect = DestBMP.Clone()  'Finally, fine toss er
        srcGRF.Dispose()            'Clean up the mess that we made to ensure that our mess handover is verry clean
        DestBMP.Dispose()           'Clean up the mess that we made to ensure that our mess handover is verry clean
        DestGRF.Dispose()           'Clean up the mess that we made to ensure that our mess handover is verry clean
    End Function

    Public Function getCell(ByVal cellNumber As Integer) As Bitmap
        Dim cellSize As New SizeF(grfFont.Width / grfCell.Width, grfFont.Height / grfCell.Height)
        ' Cells are numbered row by row. On a 160x64 sheet with 16 across and 4 down, each cell is
        ' 10x16, and cell 35 is row 2, column 3, at (30,32).
        Dim cellY = Int(cellNumber / grfCell.Width)
        Dim cellX = cellNumber - (cellY * grfCell.Width)
        Dim cellMask As New RectangleF(cellX * cellSize.Width, cellY * cellSize.Height, cellSize.Width, cellSize.Height)
        If debug Then Console.WriteLine("Cell at X: " & cellX & " Y: " & cellY & "(" & cellMask.X & "," & cellMask.Y & ")")
        getCell = copyRect(grfFont, cellMask)   'Toss that baby out
    End Function

    'Override the first letter offset so we can call this by the letter rather than the position
    Private Function getChar(ByVal letter As Char) As Bitmap
        ' With FirstLetter "A" and Offset 0, "C" maps to cell 2. Offset moves the start when the
        ' sheet does not begin with FirstLetter.
        getChar = getCell((Offset + (Asc(letter) - Asc(FirstLetter))))
    End Function

    'Recolour an image with the asked colour by shearing the colour matrix and setting the new one
    'Note that I hijacked God's Code for this bit rather than attempting to figure out this bit of sorcery myself.
    Private Function colorImage(ByVal bmp As Bitmap, ByVal recolor As Color) As Bitmap
        Dim ia As New System.Drawing.Imaging.ImageAttributes
        Dim rect As New Rectangle(0, 0, bmp.Width, bmp.Height)
        Dim cm_recolor As Imaging.ColorMatrix
        'Make a new reformatted copy of the existing bitmap
        Dim newReformedSprite As New Bitmap(bmp.Width, bmp.Height, Imaging.PixelFormat.Format32bppPArgb)
        Dim grfxTarget As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(newReformedSprite)
        ' create a color matrix object 
        Dim colorMatrix As Single()() = {New Single() {0.0!, 0.0!, 0.0!, 1.0!, 0.0!}, New Single() {0.0!, 0.0!, 0.0!, 1.0!, 0.0!}, New Single() {0.0!, 0.0!, 0.0!, 1.0!, 0.0!}, New Single() {0.0!, 0.0!, 0.0!, 1.0!, 0.0!}, New Single() {recolor.R / 255, recolor.G / 255, recolor.B / 255, 0.0!, 1.0!}}
        ' create a color matrix object 
        cm_recolor = New System.Drawing.Imaging.ColorMatrix(colorMatrix)
        ' set the color matrix attribute 
        ia.SetColorMatrix(cm_recolor)

        ' draw the original image on the new image 
        ' using the color matrix 
        grfxTarget.DrawImage(bmp, rect, 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel, ia)

        colorImage = newReformedSprite.Clone
        newReformedSprite.Dispose()
        grfxTarget.Dispose()
        ia.Dispose()

    End Function

    'Write some text
    Public Function getString(ByVal fntText As String) As Bitmap
        'ScaleWidth = Max character width * length of string * scale
        'ScaleHeight = Max character height * scale
        Dim fntLength As Integer = 0
        Dim fntHeight As Integer = 0
        ' Index 0 is unused so the indices match Mid, which starts at 1.
        Dim fntBuffer(Len(fntText)) As Bitmap   'Collect the letters up and create a buffer table to store them in
        Dim this_char As Integer
        For this_char = 1 To Len(fntText)
            fntBuffer(this_char) = getChar(CChar(Mid(fntText, this_char, 1)))    'Actually get the letter from the bitmap
            ' Spacing goes only between letters, never after the last. Every cell is the same
            ' height, so the last letter's height serves for all. An empty string leaves both at
            ' 0, so the buffer below is kept at 1 by 1 or more, since Bitmap rejects that size.
            If this_char <> Len(fntText) Then
                fntLength = fntLength + fntBuffer(this_char).Width + LetterSpacing
            Else
                fntLength = fntLength + fntBuffer(this_char).Width
                fntHeight = fntBuffer(this_char).Height
            End If
        Next
        Dim TextBuffer As New Bitmap(Math.Max(fntLength, 1), Math.Max(fntHeight, 1), Imaging.PixelFormat.Format32bppPArgb)  'Create a temp bitmap buffer for the string
        Dim grfBuffer As Graphics = Graphics.FromImage(TextBuffer)              'Create a graphics of said bitmap buffer
        Dim posX = 0
        For this_char = 1 To Len(fntText)
            If Recolor Then                                                     'Add colours (if wanted)
                Dim tinted As Bitmap = colorImage(fntBuffer(this_char), Foreground)
                grfBuffer.DrawImage(tinted, New Point(posX, 0))
                tinted.Dispose()
            Else
                grfBuffer.DrawImage(fntBuffer(this_char), New Point(posX, 0))
            End If
            ' This step matches the width sum above, so the last letter ends exactly at the
            ' buffer's right edge.
            posX = posX + fntBuffer(this_char).Width + LetterSpacing    'Try to not leak out memory so much
            fntBuffer(this_char).Dispose()
        Next
        Dim shadowBMP
        Dim ShadowBuffer As Bitmap, ShadowGRF As Graphics
        grfBuffer.Dispose()
        If Shadow Then
            shadowBMP = colorImage(TextBuffer, Color.Black)       'Create a black copy of this string
            ShadowBuffer = New Bitmap(TextBuffer.Width + ShadowOffset, TextBuffer.Height + ShadowOffset, Imaging.PixelFormat.Format32bppPArgb)  'Create a temp bitmap buffer for the string
            ShadowGRF = System.Drawing.Graphics.FromImage(ShadowBuffer)     'Create a temp graphics for the temp bitmap
            ' The shadow is drawn first so the text lands on top of it.
            ShadowGRF.DrawImage(shadowBMP, New Point(ShadowOffset, ShadowOffset))
            ShadowGRF.DrawImage(TextBuffer, New Point(0, 0))
            TextBuffer.Dispose()
            TextBuffer = ShadowBuffer.Clone     'Buffer has been made into the text to be shown
            shadowBMP.Dispose()                 'Get rid of that messy string
            ShadowBuffer.Dispose()              'Get rid of that messy string
            ShadowGRF.Dispose()                 'Get rid of that messy string
        End If
        ' Padding is added before scaling. Text 50 wide with 2 and 2 padding at RenderSize 2 gives
        ' a width of 108.
        getString = New Bitmap((TextBuffer.Width + LeftPadding + RightPadding) * RenderSize, TextBuffer.Height * RenderSize, Imaging.PixelFormat.Format32bppPArgb)
        Dim grfStrBuf As Graphics = System.Drawing.Graphics.FromImage(getString)   'Create a temp graphics for the temp bitmap
        ' The background must be filled first, because DrawImage blends the text over whatever is
        ' already there.
        Dim groundBrush As New SolidBrush(Background)
        grfStrBuf.FillRectangle(groundBrush, 0, 0, (TextBuffer.Width + LeftPadding + RightPadding) * RenderSize, TextBuffer.Height * RenderSize)
        grfStrBuf.DrawImage(TextBuffer, New RectangleF(LeftPadding * RenderSize, 0, TextBuffer.Width * RenderSize, TextBuffer.Height * RenderSize))
        groundBrush.Dispose()
        grfStrBuf.Dispose()
        TextBuffer.Dispose()
    End Function
End Class
