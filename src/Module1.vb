' Holds the generator's shared state and helpers as module-level globals: the mode and folder
' paths, the template, part, category and mask-colour tables, and the resource list that other
' code reads and edits. InitializeMVTemplates fills the tables, and AssociateSubPart, GetPartName,
' GetMaskColorList and IsIconOrTemplateKey read them, so it has to run before those give useful
' answers. InitializeSoftware creates the mode's folder and a placeholder none.png there;
' ResourcesPath returns that same folder, and resource files in it are named Category_Name_....
' Recolouring works on 32-bit BGRA buffers: a pixel's grey level picks a colour from a ramp bitmap
' in myColors, either everywhere or only where a mask picture has a given colour. Other helpers
' convert between RGB and HSL, read and write PNGs through streams, and count or identify the
' colours in a mask picture.
Imports System.IO

Module Module1

    ''' <summary>
    ''' Application folder with a trailing backslash, so every path in this module is built by
    ''' appending a name straight onto it.
    ''' </summary>
    Public MyPath As String = My.Application.Info.DirectoryPath & "\"
    ''' <summary>
    ''' Starts in MV mode; ResourcesPath and InitializeSoftware both switch on this value, so it
    ''' must be set before either is called.
    ''' </summary>
    Public generatorMode As gen2Mode = gen2Mode.MV
    Public myVersion As String = "0.09"

    ''' <summary>
    ''' The current mode's folder, ending with a backslash: Resources_mv\ in MV mode, Resources\
    ''' in Advanced mode.
    ''' </summary>
    Public Function ResourcesPath() As String
        If generatorMode = gen2Mode.MV Then Return MyPath & "Resources_mv\"
        ' Physics mode also lands here, since only MV is tested.
        Return MyPath & "Resources\"
    End Function

    Public Enum gen2Mode
        Advanced = 1
        Physics = 2
        MV = 3
    End Enum

    ''' <summary>
    ''' Creates the current mode's folder and writes a 64x64 placeholder none.png into it.
    ''' CreateDirectory does nothing if the folder exists, and SaveImageToStream overwrites an
    ''' existing none.png. In Physics mode neither case matches and nothing is written.
    ''' </summary>
    Public Sub InitializeSoftware()
        Select Case generatorMode
            Case gen2Mode.Advanced
                Directory.CreateDirectory(MyPath & "Resources")
                Dim bmp As Image = New Bitmap(64, 64)
                Dim gra As Graphics = Graphics.FromImage(bmp)

                Using pen As New Pen(Brushes.Black, 3)
                    ' A 3-pixel black circle inside the box from (10,10) to (54,54), with a
                    ' diagonal stroke drawn over it.
                    gra.DrawEllipse(pen, New Rectangle(10, 10, 44, 44))
                    gra.DrawLine(pen, New Point(10, 10), New Point(44, 44))
                End Using

                ' The Graphics is released before the bitmap is saved, and the bitmap is disposed
                ' only after the save.
                gra.Dispose()

                SaveImageToStream(bmp, My.Application.Info.DirectoryPath & "\Resources\none.png")
                bmp.Dispose()
            Case gen2Mode.MV
                Directory.CreateDirectory(MyPath & "Resources_mv")
                Dim bmp As Image = New Bitmap(64, 64)
                Dim gra As Graphics = Graphics.FromImage(bmp)

                Using pen As New Pen(Brushes.Black, 3)
                    gra.DrawEllipse(pen, New Rectangle(10, 10, 44, 44))
                    gra.DrawLine(pen, New Point(10, 10), New Point(44, 44))
                End Using

                gra.Dispose()

                SaveImageToStream(bmp, My.Application.Info.DirectoryPath & "\Resources_mv\none.png")
                bmp.Dispose()
        End Select

    End Sub

    ''' <summary>
    ''' Maps a zoom level to a scale: 1 to 7 give 0.25, 0.5, 0.75, 1, 2, 4 and 8, so level 6 draws
    ''' at four times size. Any other level, including 0 or a negative one, falls back to 1.
    ''' </summary>
    Public Function ZoomFactor(ByVal level As Integer) As Double
        Select Case level
            Case 1
                Return 0.25
            Case 2
                Return 0.5
            Case 3
                Return 0.75
            Case 4
                Return 1
            Case 5
                Return 2
            Case 6
                Return 4
            Case 7
                Return 8
        End Select

        Return 1
    End Function

    ''' <summary>
    ''' Keyed by subpart name, with each value being the display name of the part that owns that
    ''' subpart; AssociateSubPart rebuilds it from myParts.
    ''' </summary>
    Public mySubParts As New Collection
    Public myTemplates As New List(Of gen2Template)
    Public myCategories As New List(Of gen2Category)
    Public myParts As New List(Of gen2Part)
    Public myMasks As New List(Of Color)
    ''' <summary>
    ''' The position of each entry is its mask-colour ID: GetMaskColorList returns these positions,
    ''' and InitializeMVTemplates fixes the order.
    ''' </summary>
    Public myMasksColors As New List(Of gen3Mask)
    Public myResources As New List(Of gen2Resource)

    ''' <summary>
    ''' Colour ramps for tinting. The col argument of TintBitmap and TintMaskedBitmap is a 1-based
    ''' index into this list, and row 0 of each ramp is read at x from 0 to 255, so every ramp needs
    ''' to be at least 256 pixels wide.
    ''' </summary>
    Public myColors As New List(Of Bitmap)


    Public isLoaded As Boolean = False

    Public chara_data() As gen2CharacterElement

    ''' <summary>
    ''' Recolours every pixel by its grey level through ramp myColors(col - 1) and returns a new
    ''' bitmap of the same size. When col is 0 or past the end of the list, the input bitmap itself
    ''' is returned rather than a copy, so a caller must not dispose both the input and the result.
    ''' </summary>
    Public Function TintBitmap(bmp As Bitmap, col As Integer) As Bitmap
        If col = 0 Or col > myColors.Count Then Return bmp

        ' Locking as Format32bppArgb converts any source format to 4 bytes per pixel in B, G, R, A
        ' order, which is why the loop reads blue at offset i and red at i+2.
        Dim bmpData As Imaging.BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), _
            Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
        Dim pixelBuffer((Math.Abs(bmpData.Stride) * bmpData.Height) - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(bmpData.Scan0, pixelBuffer, 0, pixelBuffer.Length)
        ' The source is unlocked as soon as its bytes are copied; all work is done on the buffer
        ' and the source is never changed.
        bmp.UnlockBits(bmpData)

        Dim mcol As Bitmap = myColors.Item(col - 1)

        ' Steps one pixel (4 bytes) at a time. The alpha byte at i+3 is never written, so
        ' transparency carries over unchanged.
        For i As Integer = 0 To pixelBuffer.Length - 4 Step 4
            Dim r As Double = pixelBuffer(i)
            Dim g As Double = pixelBuffer(i + 1)
            Dim b As Double = pixelBuffer(i + 2)

            ' r actually holds blue and b holds red here, but the average is the same either way.
            ' Example: bytes 30, 60, 90 give 60, so x = 255 - 60 = 195 on the ramp. White maps to
            ' x = 0 and black to x = 255, and since the average is at most 255, x stays within 0
            ' to 255.
            Dim col1 As Integer = Int((r + g + b) / 3)
            Dim col2 As Color = mcol.GetPixel(255 - col1, 0)

            pixelBuffer(i) = col2.B
            pixelBuffer(i + 1) = col2.G
            pixelBuffer(i + 2) = col2.R
        Next

        ' A new Bitmap is already 32bppArgb, so the buffer copies straight back in with the same
        ' layout and stride.
        Dim dstBmp As New Bitmap(bmp.Width, bmp.Height)
        Dim dstBmpData As Imaging.BitmapData = dstBmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), _
            Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format32bppArgb)
        Runtime.InteropServices.Marshal.Copy(pixelBuffer, 0, dstBmpData.Scan0, pixelBuffer.Length)
        dstBmp.UnlockBits(dstBmpData)

        Return dstBmp
    End Function

    ''' <summary>
    ''' Same recolouring as TintBitmap, but only where the mask picture mbmp has exactly the RGB of
    ''' mcol at the same byte offset; every other pixel keeps its original colour. mbmp must be at
    ''' least as large as bmp, because its buffer is indexed with bmp's offsets.
    ''' </summary>
    Public Function TintMaskedBitmap(bmp As Bitmap, mbmp As Bitmap, col As Integer, mcol As Color) As Bitmap
        If col = 0 Or col > myColors.Count Then Return bmp

        Dim bmpData As Imaging.BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), _
            Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
        Dim pixelBuffer((Math.Abs(bmpData.Stride) * bmpData.Height) - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(bmpData.Scan0, pixelBuffer, 0, pixelBuffer.Length)
        bmp.UnlockBits(bmpData)

        Dim mbmpData As Imaging.BitmapData = mbmp.LockBits(New Rectangle(0, 0, mbmp.Width, mbmp.Height), _
            Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
        Dim mpixelBuffer((Math.Abs(mbmpData.Stride) * mbmpData.Height) - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(mbmpData.Scan0, mpixelBuffer, 0, mpixelBuffer.Length)
        mbmp.UnlockBits(mbmpData)

        Dim tcol As Bitmap = myColors.Item(col - 1)

        For i As Integer = 0 To pixelBuffer.Length - 4 Step 4
            ' Mask alpha is not compared, so a mask pixel of the right RGB matches at any opacity.
            If mpixelBuffer(i) = mcol.B And mpixelBuffer(i + 1) = mcol.G And mpixelBuffer(i + 2) = mcol.R Then
                Dim r As Double = pixelBuffer(i)
                Dim g As Double = pixelBuffer(i + 1)
                Dim b As Double = pixelBuffer(i + 2)

                Dim col1 As Integer = Int((r + g + b) / 3)
                Dim col2 As Color = tcol.GetPixel(255 - col1, 0)

                pixelBuffer(i) = col2.B
                pixelBuffer(i + 1) = col2.G
                pixelBuffer(i + 2) = col2.R
            End If
        Next

        Dim dstBmp As New Bitmap(bmp.Width, bmp.Height)
        Dim dstBmpData As Imaging.BitmapData = dstBmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), _
            Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format32bppArgb)
        Runtime.InteropServices.Marshal.Copy(pixelBuffer, 0, dstBmpData.Scan0, pixelBuffer.Length)
        dstBmp.UnlockBits(dstBmpData)

        Return dstBmp
    End Function

    ''' <summary>
    ''' Parts holds indices into myParts, not part names.
    ''' </summary>
    Public Structure gen2Category
        Public Name As String
        Public Parts As List(Of Integer)
    End Structure


    ''' <summary>
    ''' Subparts are the name segments that AssociateSubPart and GetPartName map back to this part.
    ''' </summary>
    Public Structure gen2Part
        Public Name As String
        Public Folder As String
        Public Subparts As List(Of String)
    End Structure

    Public Enum gen2TemplateColoring
        SubFiles
        Mask
    End Enum

    ''' <summary>
    ''' Key is what SetDefaultPriorities and IsIconOrTemplateKey match on; Priorities is an ordered
    ''' list of subpart names chosen by that key.
    ''' </summary>
    Public Structure gen2Template
        Public Name As String
        Public Key As String
        Public Dimension As Rectangle
        Public Priorities As List(Of String)
        Public Coloring As gen2TemplateColoring
        Public ElementsPerSheet As Point
    End Structure


    Public Structure gen2CharacterElement
        Public Resource As gen2Resource
        Public FileID As Integer
        Public Colors As List(Of Integer)
    End Structure

    Public Structure gen3CharacterElement
        Public Category As Integer
        Public Part As Integer
        Public Index As Integer
        Public Colors As List(Of Integer)
        Public TemplateShift As List(Of Point)
        Public Resource As gen2Resource
    End Structure

    ''' <summary>
    ''' Rebuilds myTemplates, myParts, myCategories and myMasksColors from scratch. It creates 4
    ''' templates, 19 parts, 3 categories and 24 mask colours. Each list is replaced rather than
    ''' cleared, so a reference taken earlier keeps the old contents. mySubParts is not rebuilt
    ''' here; AssociateSubPart has to run afterwards.
    ''' </summary>
    Public Sub InitializeMVTemplates()
        myTemplates = New List(Of gen2Template)
        Dim a As gen2Template
        a.Name = "Face"
        a.Key = "FG"
        a.Dimension = New Rectangle(0, 0, 144, 144)
        a.ElementsPerSheet = New Point(4, 2)
        a.Priorities = New List(Of String)
        ' Key must be set before this call, because SetDefaultPriorities picks the list by Key
        ' and, being ByRef, writes it back into a.
        SetDefaultPriorities(a)
        a.Coloring = gen2TemplateColoring.SubFiles
        myTemplates.Add(a)

        ' Resetting the structure clears every field, so nothing from the previous template
        ' carries into the next one.
        a = Nothing
        a.Name = "Character"
        a.Key = "TV"
        a.Dimension = New Rectangle(0, 144, 144, 192)
        a.ElementsPerSheet = New Point(4, 2)
        a.Priorities = New List(Of String)
        SetDefaultPriorities(a)
        a.Coloring = gen2TemplateColoring.Mask
        myTemplates.Add(a)

        a = Nothing
        a.Name = "Damage"
        a.Key = "TVD"
        a.Dimension = New Rectangle(0, 336, 144, 48)
        a.ElementsPerSheet = New Point(4, 8)
        a.Priorities = New List(Of String)
        SetDefaultPriorities(a)
        a.Coloring = gen2TemplateColoring.Mask
        myTemplates.Add(a)

        a = Nothing
        a.Name = "Battler"
        a.Key = "SV"
        a.Dimension = New Rectangle(144, 0, 576, 384)
        a.ElementsPerSheet = New Point(1, 1)
        a.Priorities = New List(Of String)
        SetDefaultPriorities(a)
        a.Coloring = gen2TemplateColoring.Mask
        myTemplates.Add(a)

        myParts = New List(Of gen2Part)
        Dim b As gen2Part
        b.Name = "Body"
        b.Folder = "Body"
        ' Each part gets a fresh list. The structure copy stored by Add holds a reference to its
        ' list, so reusing one list would make every stored part share the same subparts.
        b.Subparts = New List(Of String)
        b.Subparts.Add("Body")
        b.Subparts.Add("body")
        myParts.Add(b)

        b.Name = "Face"
        b.Folder = "Face"
        b.Subparts = New List(Of String)
        b.Subparts.Add("Face")
        myParts.Add(b)

        b.Name = "Front Hair"
        b.Folder = "FrontHair"
        b.Subparts = New List(Of String)
        b.Subparts.Add("FrontHair")
        b.Subparts.Add("FrontHair1")
        b.Subparts.Add("FrontHair2")
        myParts.Add(b)

        b.Name = "Rear Hair"
        b.Folder = "RearHair"
        b.Subparts = New List(Of String)
        b.Subparts.Add("RearHair")
        b.Subparts.Add("RearHair1")
        b.Subparts.Add("RearHair2")
        myParts.Add(b)

        b.Name = "Beard"
        b.Folder = "Beard"
        b.Subparts = New List(Of String)
        b.Subparts.Add("Beard")
        b.Subparts.Add("Beard1")
        b.Subparts.Add("Beard2")
        myParts.Add(b)

        b.Name = "Ears"
        b.Folder = "Ears"
        b.Subparts = New List(Of String)
        b.Subparts.Add("Ears")
        myParts.Add(b)

        b.Name = "Eyes"
        b.Folder = "Eyes"
        b.Subparts = New List(Of String)
        b.Subparts.Add("Eyes")
        myParts.Add(b)

        b.Name = "Eyebrows"
        b.Folder = "Eyebrows"
        b.Subparts = New List(Of String)
        b.Subparts.Add("Eyebrows")
        myParts.Add(b)

        b.Name = "Nose"
        b.Folder = "Nose"
        b.Subparts = New List(Of String)
        b.Subparts.Add("Nose")
        myParts.Add(b)

        b.Name = "Mouth"
        b.Folder = "Mouth"
        b.Subparts = New List(Of String)
        b.Subparts.Add("Mouth")
        myParts.Add(b)

        b.Name = "Facial Mark"
        b.Folder = "FacialMark"
        b.Subparts = New List(Of String)
        b.Subparts.Add("FacialMark")
        myParts.Add(b)

        b.Name = "Beast Ears"
        b.Folder = "BeastEars"
        b.Subparts = New List(Of String)
        b.Subparts.Add("BeastEars")
        myParts.Add(b)

        b.Name = "Tail"
        b.Folder = "Tail"
        b.Subparts = New List(Of String)
        b.Subparts.Add("Tail")
        b.Subparts.Add("Tail1")
        b.Subparts.Add("Tail2")
        myParts.Add(b)

        b.Name = "Wings"
        b.Folder = "Wings"
        b.Subparts = New List(Of String)
        b.Subparts.Add("Wing")
        b.Subparts.Add("Wing1")
        b.Subparts.Add("Wing2")
        myParts.Add(b)

        b.Name = "Clothing"
        b.Folder = "Clothing"
        b.Subparts = New List(Of String)
        b.Subparts.Add("Clothing")
        b.Subparts.Add("Clothing1")
        b.Subparts.Add("Clothing2")
        myParts.Add(b)

        b.Name = "Cloak"
        b.Folder = "Cloak"
        b.Subparts = New List(Of String)
        b.Subparts.Add("Cloak")
        b.Subparts.Add("Cloak1")
        b.Subparts.Add("Cloak2")
        myParts.Add(b)

        b.Name = "Accessory A"
        b.Folder = "AccessoryA"
        b.Subparts = New List(Of String)
        b.Subparts.Add("AccA")
        myParts.Add(b)

        b.Name = "Accessory B"
        b.Folder = "AccessoryB"
        b.Subparts = New List(Of String)
        b.Subparts.Add("AccB")
        myParts.Add(b)

        b.Name = "Glasses"
        b.Folder = "Glasses"
        b.Subparts = New List(Of String)
        b.Subparts.Add("Glasses")
        myParts.Add(b)

        myCategories = New List(Of gen2Category)
        Dim c As gen2Category
        c.Name = "Male"
        c.Parts = New List(Of Integer)

        Dim c1 As gen2Category
        c1.Name = "Female"
        c1.Parts = New List(Of Integer)

        Dim c2 As gen2Category
        c2.Name = "Kid"
        c2.Parts = New List(Of Integer)
        ' Indices 0 to 18 cover all 19 parts added above, in the same order.
        For i As Integer = 0 To 18
            c.Parts.Add(i)
            c1.Parts.Add(i)
            c2.Parts.Add(i)
        Next
        ' Index 4 is Beard, so Female and Kid get every part except Beard.
        c1.Parts.RemoveAt(4)
        c2.Parts.RemoveAt(4)

        myCategories.Add(c)
        myCategories.Add(c1)
        myCategories.Add(c2)

        ' a1 is reused, but every field is reassigned before each Add and all of them are
        ' value-like, so the stored copies stay independent. The order of the Adds fixes each
        ' colour's ID, from 0 for Skin up to 23 for Wing. Only the first three colours have
        ' AffectAll set.
        Dim a1 As gen3Mask
        myMasksColors = New List(Of gen3Mask)
        a1.Name = "Skin color"
        a1.RGB = Color.FromArgb(249, 193, 157)
        a1.AffectAll = True
        myMasksColors.Add(a1)

        a1.Name = "Eyes color"
        a1.RGB = Color.FromArgb(44, 128, 203)
        a1.AffectAll = True
        myMasksColors.Add(a1)

        a1.Name = "Hair color 1"
        a1.RGB = Color.FromArgb(252, 203, 10)
        a1.AffectAll = True
        myMasksColors.Add(a1)

        a1.Name = "Hair color 2"
        a1.RGB = Color.FromArgb(184, 146, 197)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Facial Mark color"
        a1.RGB = Color.FromArgb(0, 146, 150)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Beast Ear color"
        a1.RGB = Color.FromArgb(211, 206, 199)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Clothing color 1"
        a1.RGB = Color.FromArgb(174, 134, 130)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Clothing color 2"
        a1.RGB = Color.FromArgb(254, 157, 30)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Clothing color 3"
        a1.RGB = Color.FromArgb(28, 118, 208)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Clothing color 4"
        a1.RGB = Color.FromArgb(217, 164, 4)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Cloak color 1"
        a1.RGB = Color.FromArgb(216, 172, 0)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Cloak color 2"
        a1.RGB = Color.FromArgb(163, 7, 8)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Accessory A color 1"
        a1.RGB = Color.FromArgb(211, 206, 194)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Accessory A color 2"
        a1.RGB = Color.FromArgb(218, 52, 110)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Accessory A color 3"
        a1.RGB = Color.FromArgb(164, 201, 17)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Accessory B color 1"
        a1.RGB = Color.FromArgb(199, 132, 7)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Accessory B color 2"
        a1.RGB = Color.FromArgb(192, 211, 210)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Accessory B color 3"
        a1.RGB = Color.FromArgb(65, 85, 182)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Accessory B color 4"
        a1.RGB = Color.FromArgb(186, 59, 69)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Glasses color 1"
        a1.RGB = Color.FromArgb(153, 153, 153)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Glasses color 2"
        a1.RGB = Color.FromArgb(204, 186, 210)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Glasses color 3"
        a1.RGB = Color.FromArgb(96, 126, 75)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Tail color"
        a1.RGB = Color.FromArgb(230, 214, 189)
        a1.AffectAll = False
        myMasksColors.Add(a1)

        a1.Name = "Wing color"
        a1.RGB = Color.FromArgb(167, 214, 214)
        a1.AffectAll = False
        myMasksColors.Add(a1)

    End Sub

    ''' <summary>
    ''' Replaces template.Priorities with the default subpart order for its Key; for any other key
    ''' the list is left as it was. ByRef is needed so the change reaches the caller's structure.
    ''' The names must match the subparts set in InitializeMVTemplates, so SV uses the lowercase
    ''' "body" and TVD the unnumbered names such as "Wing".
    ''' </summary>
    Public Sub SetDefaultPriorities(ByRef template As gen2Template)
        Select Case template.Key
            Case "FG"
                template.Priorities = New List(Of String)
                template.Priorities.Add("RearHair2")
                template.Priorities.Add("Cloak2")
                template.Priorities.Add("Body")
                template.Priorities.Add("Clothing2")
                template.Priorities.Add("Face")
                template.Priorities.Add("Mouth")
                template.Priorities.Add("Nose")
                template.Priorities.Add("FacialMark")
                template.Priorities.Add("Eyes")
                template.Priorities.Add("Eyebrows")
                template.Priorities.Add("RearHair1")
                template.Priorities.Add("Ears")
                template.Priorities.Add("Clothing1")
                template.Priorities.Add("Beard")
                template.Priorities.Add("BeastEars")
                template.Priorities.Add("AccA")
                template.Priorities.Add("Cloak1")
                template.Priorities.Add("FrontHair")
                template.Priorities.Add("Glasses")
                template.Priorities.Add("AccB")
            Case "TV"
                template.Priorities = New List(Of String)
                template.Priorities.Add("Wing2")
                template.Priorities.Add("Cloak2")
                template.Priorities.Add("Tail2")
                template.Priorities.Add("FrontHair2")
                template.Priorities.Add("Beard2")
                template.Priorities.Add("Body")
                template.Priorities.Add("FacialMark")
                template.Priorities.Add("RearHair2")
                template.Priorities.Add("Clothing2")
                template.Priorities.Add("Beard1")
                template.Priorities.Add("Clothing1")
                template.Priorities.Add("Tail1")
                template.Priorities.Add("Cloak1")
                template.Priorities.Add("BeastEars")
                template.Priorities.Add("Ears")
                template.Priorities.Add("Glasses")
                template.Priorities.Add("RearHair1")
                template.Priorities.Add("AccA")
                template.Priorities.Add("FrontHair1")
                template.Priorities.Add("AccB")
                template.Priorities.Add("Wing1")
            Case "TVD"
                template.Priorities = New List(Of String)
                template.Priorities.Add("Body")
                template.Priorities.Add("FacialMark")
                template.Priorities.Add("Clothing")
                template.Priorities.Add("Beard")
                template.Priorities.Add("Tail")
                template.Priorities.Add("Cloak")
                template.Priorities.Add("Glasses")
                template.Priorities.Add("Wing")
                template.Priorities.Add("RearHair")
                template.Priorities.Add("BeastEars")
                template.Priorities.Add("Ears")
                template.Priorities.Add("AccA")
                template.Priorities.Add("FrontHair")
                template.Priorities.Add("AccB")
            Case "SV"
                template.Priorities = New List(Of String)
                template.Priorities.Add("Wing")
                template.Priorities.Add("Cloak2")
                template.Priorities.Add("Tail")
                template.Priorities.Add("body")
                template.Priorities.Add("FacialMark")
                template.Priorities.Add("RearHair1")
                template.Priorities.Add("Clothing2")
                template.Priorities.Add("Beard")
                template.Priorities.Add("Clothing1")
                template.Priorities.Add("Cloak1")
                template.Priorities.Add("BeastEars")
                template.Priorities.Add("Ears")
                template.Priorities.Add("Glasses")
                template.Priorities.Add("AccA")
                template.Priorities.Add("FrontHair")
                template.Priorities.Add("AccB")
        End Select
    End Sub

    ''' <summary>
    ''' Builds a subpart-to-part-name map from myParts, so mySubParts("FrontHair1") gives "Front
    ''' Hair". The first part that lists a subpart wins. Collection keys compare case-insensitively,
    ''' so Body's second subpart "body" finds "Body" already present and is skipped.
    ''' </summary>
    Public Sub AssociateSubPart()
        mySubParts = New Collection
        For Each p As gen2Part In myParts
            For Each sp As String In p.Subparts
                If Not mySubParts.Contains(sp) Then
                    mySubParts.Add(p.Name, sp)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Deletes the file only if it exists, so a missing file is not an error. File.Exists is False
    ''' for a folder, so a directory path is ignored too.
    ''' </summary>
    Public Sub SafeDeleteFile(ByVal path As String)
        If File.Exists(path) Then
            My.Computer.FileSystem.DeleteFile(path)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file does not exist, instead of throwing. The picture reads from
    ''' a copy of the file in memory, which stays open with it, so the file itself is free again.
    ''' </summary>
    Public Function GetImageFromStream(ByVal path As String) As Image
        If File.Exists(path) Then
            Dim file As New MemoryStream(IO.File.ReadAllBytes(path))

            ' Bytes that are not a readable image make this throw rather than return Nothing.
            Dim pic As Image = Image.FromStream(file)

            Return pic
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Saves a picture as PNG through a FileStream, so that a path built with "\" reaches its
    ''' file under Mono as GetImageFromStream's does.
    ''' </summary>
    Public Sub SaveImageToStream(ByVal pic As Image, ByVal path As String)
        ' FileMode.Create truncates an existing file, and the Using block closes the stream even
        ' if Save throws. A missing folder makes the constructor throw.
        Using file As New FileStream(path, FileMode.Create)
            pic.Save(file, System.Drawing.Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>
    ''' Counts the distinct pixel colours in pic, leaving out opaque white. A mask on a white
    ''' background with skin and hair areas gives 2. Transparent pixels count as a colour of their
    ''' own, and near-white such as (255,254,255) is counted.
    ''' </summary>
    Public Function GetMaskColorCount(pic As Image) As Integer
        ' Copying into a new Bitmap gives a readable surface whatever pic's format is; pic itself
        ' is not disposed here.
        Dim b As New Bitmap(pic)

        Dim col As New List(Of Color)

        For ix As Integer = 1 To b.Width
            For iy As Integer = 1 To b.Height
                Dim pcol As Color = b.GetPixel(ix - 1, iy - 1)
                If Not col.Contains(pcol) Then col.Add(pcol)
            Next
        Next
        b.Dispose()

        Dim wcol As Color = Color.FromArgb(255, 255, 255, 255)
        If col.Contains(wcol) Then col.Remove(wcol)

        Return col.Count
    End Function

    ''' <summary>
    ''' Returns the myMasksColors IDs whose RGB equals a distinct non-white colour in pic. For
    ''' example, a region of (249,193,157) yields 0, the Skin colour. A colour with no entry adds
    ''' nothing, and IDs come in the order their colours are first met, scanning each column top to
    ''' bottom, left to right.
    ''' </summary>
    Public Function GetMaskColorList(pic As Image) As List(Of Integer)
        Dim b As New Bitmap(pic)

        Dim col As New List(Of Color)

        For ix As Integer = 1 To b.Width
            For iy As Integer = 1 To b.Height
                Dim pcol As Color = b.GetPixel(ix - 1, iy - 1)
                If Not col.Contains(pcol) Then col.Add(pcol)
            Next
        Next
        b.Dispose()

        Dim wcol As Color = Color.FromArgb(255, 255, 255, 255)
        If col.Contains(wcol) Then col.Remove(wcol)

        Dim con As New List(Of Integer)
        For Each c As Color In col
            For z As Integer = 1 To myMasksColors.Count
                ' The table colours are opaque, and Color equality compares alpha too, so a
                ' semi-transparent pixel with a table RGB does not match.
                If myMasksColors(z - 1).RGB = c Then con.Add(z - 1)
            Next
        Next

        Return con
    End Function

    Public Structure gen3Mask
        Public Name As String
        Public RGB As Color
        Public AffectAll As Boolean
    End Structure


    ''' <summary>
    ''' Converts hue in degrees with saturation and lightness from 0 to 1 into an opaque Color.
    ''' Example: H=0, S=1, L=0.5 gives p2=1 and p1=0; red uses hue 120 and gets 1, green uses hue 0
    ''' and gets 0, blue wraps -120 to 240 and gets p1=0, so the result is (255,0,0).
    ''' </summary>
    Public Function HSL_To_RGB(HSL_col As HSL_Color) As Color
        Dim H As Double = HSL_col.Hue
        Dim S As Double = HSL_col.Saturation
        Dim L As Double = HSL_col.Lightness

        Dim r As Double
        Dim g As Double
        Dim b As Double

        Dim p1 As Double
        Dim p2 As Double

        If L <= 0.5 Then
            p2 = L * (1.0 + S)
        Else
            p2 = L + S - (L * S)
        End If

        p1 = 2.0 * L - p2

        If S = 0 Then
            r = L
            g = L
            b = L
        Else
            r = QqhToRgb(p1, p2, H + 120.0)
            g = QqhToRgb(p1, p2, H)
            b = QqhToRgb(p1, p2, H - 120.0)
        End If

        ' Int floors, so a channel of 0.999 becomes 254; only exactly 1 reaches 255.
        Return Color.FromArgb(Int(r * 255), Int(g * 255), Int(b * 255))
    End Function

    ''' <summary>
    ''' Wraps the hue once into the 0 to 360 range, which is enough because callers shift H by at
    ''' most 120 degrees. It then returns the rising ramp below 60, the top value p2 up to 180, the
    ''' falling ramp up to 240, and p1 for the rest.
    ''' </summary>
    Private Function QqhToRgb(q1 As Double, q2 As Double, hue As Double) As Double
        If (hue > 360.0) Then
            hue -= 360.0
        ElseIf (hue < 0.0) Then
            hue += 360.0
        End If

        If hue < 60.0 Then
            Return q1 + (q2 - q1) * hue / 60.0
        ElseIf hue < 180.0 Then
            Return q2
        ElseIf hue < 240.0 Then
            Return (q1 + (q2 - q1) * (240.0 - hue) / 60.0)
        End If

        Return q1
    End Function

    ''' <summary>
    ''' GetHue gives degrees, while GetBrightness and GetSaturation give HSL lightness and
    ''' saturation from 0 to 1, so the result feeds back into HSL_To_RGB up to rounding.
    ''' </summary>
    Public Function RGB_To_HSL(RGBcol As Color) As HSL_Color
        Dim HSL_col As HSL_Color
        HSL_col.Hue = RGBcol.GetHue
        HSL_col.Lightness = RGBcol.GetBrightness
        HSL_col.Saturation = RGBcol.GetSaturation

        Return HSL_col
    End Function

    Public Structure HSL_Color
        Public Hue As Double
        Public Saturation As Double
        Public Lightness As Double
    End Structure

    ''' <summary>
    ''' True when no resource in myResources already has this category, part and name together; the
    ''' loop checks every entry.
    ''' </summary>
    Public Function ValidateResourceName(category As String, part As String, name As String) As Boolean
        Dim result As Boolean = True
        For Each r As gen2Resource In myResources
            If r.Category = category And r.Part = part And r.Name = name Then result = False
        Next
        Return result
    End Function

    ''' <summary>
    ''' Moves every resource of the category oldName to newName: its Category, and its icon and
    ''' pictures in the mode's folder, which are named Category_Name_..., so Kid_Bob_icon.png
    ''' becomes Child_Bob_icon.png. A picture the resource lists but the folder lacks is skipped.
    ''' </summary>
    Public Sub RenameCategoryResources(oldName As String, newName As String)
        For i As Integer = 1 To myResources.Count
            ' r is a copy of the structure, so it has to be written back into the list after its
            ' Category changes.
            Dim r As gen2Resource = myResources(i - 1)
            If r.Category = oldName Then
                Dim names As New List(Of String) From {"icon.png"}
                ' Every list in Files must exist, since each one is walked. The icon name is tried
                ' even when hasIcon is False, because the File.Exists check skips what is absent.
                For Each fileList In r.Files
                    For Each fi In fileList
                        names.Add(fi.Name & ".png")
                        If fi.hasMaskFile Then names.Add(fi.Name & "_c.png")
                    Next
                Next
                For Each n In names
                    Dim oldFile As String = ResourcesPath() & oldName & "_" & r.Name & "_" & n
                    ' RenameFile takes a bare new name, so the file stays in the same folder. If
                    ' the target already exists, it throws.
                    If File.Exists(oldFile) Then My.Computer.FileSystem.RenameFile(oldFile, newName & "_" & r.Name & "_" & n)
                Next
                r.Category = newName
                myResources(i - 1) = r
            End If
        Next
    End Sub

    ''' <summary>
    ''' True when the folder has at least one direct subfolder named exactly Face, SV, TV, TVD or
    ''' Variation. Deeper folders are not searched, and a missing path gives False.
    ''' </summary>
    Public Function CheckImportDirValidity(path As String) As Boolean
        Dim result As Boolean = False
        If Directory.Exists(path) Then
            ' A path already ending with "/" (the root "/" under Mono) takes no "\": "/\" is no folder.
            If Right(path, 1) <> "\" And Right(path, 1) <> "/" Then path &= "\"

            Dim part As String

            For Each p As String In Directory.GetDirectories(path)
                ' GetFileName on a folder path returns its last segment, so a folder at ...\imp\SV
                ' yields "SV".
                part = System.IO.Path.GetFileName(p)
                result = result Or part = "Face"
                result = result Or part = "SV"
                result = result Or part = "TV"
                result = result Or part = "TVD"
                result = result Or part = "Variation"
            Next
        End If
        Return result
    End Function

    Public Structure gen2PictureExport
        Public Template As String
        Public PicArea As Rectangle
    End Structure


    Public Structure gen2Resource
        Public Name As String
        Public Category As String
        Public Part As String
        Public Credits As String
        Public hasIcon As Boolean
        ''' <summary>
        ''' Each listed file is stored as Category_Name_FileName.png in the mode's folder, with a
        ''' Category_Name_FileName_c.png companion when hasMaskFile is set.
        ''' </summary>
        Public Files() As List(Of gen2FileInfo)
        Public MaskColors As List(Of Integer)

    End Structure

    Public Structure gen2Importer
        Public templates As List(Of gen2Template)
        Public ressources As List(Of gen2ImporterResource)
    End Structure

    Public Structure gen2ImporterResource
        Public Name As String
        Public Credits As String
        Public Category As String
        Public Part As String
        Public hasIcon As Boolean
        Public Files() As List(Of gen2FileInfo)
        Public MaskColors As List(Of gen3Mask)
        Public MaskColorsID As List(Of Integer)

        Public Pics() As List(Of Image)
        Public MaskPics() As List(Of Image)
        Public Icon As Image
    End Structure

    Public Structure gen2FileInfo
        Public Name As String
        Public Template As String
        Public SubPart As String
        Public hasMaskFile As Boolean
        Public MaskID As Integer
    End Structure

    ''' <summary>
    ''' Returns the display name and folder of the first part listing subpart: "Tail2" gives
    ''' {"Tail", "Tail"}, and "Wing1" gives {"Wings", "Wings"}. An unknown subpart gives a
    ''' two-element array holding Nothing twice, not Nothing itself.
    ''' </summary>
    Public Function GetPartName(subpart As String) As String()
        Dim a(1) As String

        For Each p As gen2Part In myParts
            For Each sp As String In p.Subparts
                If sp = subpart Then Return {p.Name, p.Folder}
            Next
        Next


        Return a

    End Function

    ''' <summary>
    ''' True when a picture name's first segment is "icon" or a template's key. The folder imports
    ''' skip any other picture, since no template's file list could hold it.
    ''' </summary>
    Public Function IsIconOrTemplateKey(segment As String) As Boolean
        ' OrElse skips the template search when the segment is "icon"; with myTemplates empty,
        ' only "icon" passes.
        Return segment = "icon" OrElse myTemplates.Exists(Function(t) t.Key = segment)
    End Function

End Module
