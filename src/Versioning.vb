Imports System.ComponentModel
Imports System.IO

''' <summary>
''' These constants are compared against the version floats stored at the head of the data file.
''' </summary>
Module Versioning
#Region "Version and program information management"

    ' The current version of the program with which the data can be loaded
    Friend Const currProgramVersion As Single = 1.3!

    'Current version of the data file
    Friend Const currVersion As Single = 1.4!

    ' Minimum data version that can be loaded with the current data file version
    Friend Const prevVersion As Single = 1.4!

#End Region
End Module

    ''' <summary>
    ''' Reads and writes character files: a version float, then for each category its name, key
    ''' char, part count and one Int32 per part.
    ''' </summary>
    Public Class Versioning_RXGC

        Public Shared Function SaveCharacterData(ByVal path As String) As Integer
            Dim fs As FileStream = New FileStream(path, FileMode.Create)
            ' Strings are written length-prefixed and chars as two bytes, in UTF-16, because of
            ' this encoding. The reader must be built with the same encoding, or every later field
            ' shifts.
            Dim bw As BinaryWriter = New BinaryWriter(fs, System.Text.UnicodeEncoding.Unicode)

            ' The version float comes first so a reader can check it before parsing anything else.
            bw.Write(currVersion)

            'Number of categories
            bw.Write(myCategories.Count)

            Dim currCatID As Integer
            For currCatID = 1 To myCategories.Count
                bw.Write(myCategories(currCatID - 1).Name)
                ' The key is stored as a single char and read back with ReadChar.
                bw.Write(CChar(myCategories(currCatID - 1).Key))

                'Number of parts in the category
                bw.Write(myCategories(currCatID - 1).Parts.Count)

                Dim currPartID As Integer
                For currPartID = 1 To myCategories(currCatID - 1).Parts.Count
                    ' The 1-based position is written, not a stored element id. The reader expects
                    ' one Int32 per part.
                    bw.Write(currPartID)
                Next
            Next

            ' Closing the writer flushes it and closes fs as well, so the later fs.Close has no
            ' further effect.
            bw.Close()
            fs.Close()

            Return ERR_OK
        End Function

        ''' <summary>
        ''' Fields are read in exactly the order SaveCharacterData writes them. Each read advances
        ''' the stream, so dropping or reordering one misaligns everything after it.
        ''' </summary>
        Public Shared Function LoadCharacterData(ByVal path As String) As Integer
            ' FileMode.Open throws when the path does not exist.
            Dim fs As FileStream = New FileStream(path, FileMode.Open)
            Dim br As BinaryReader = New BinaryReader(fs, System.Text.UnicodeEncoding.Unicode)

            Dim catCount As Integer
            Dim currCatID As Integer
            Dim tmpString As String
            Dim tmpChar As Char
            Dim tmpInt As Integer
            Dim fileVersion = br.ReadSingle

            catCount = br.ReadInt32

            For currCatID = 1 To catCount

                tmpString = br.ReadString

                tmpChar = br.ReadChar

                tmpInt = br.ReadInt32()

                Dim currPartID As Integer
                Dim currFileID As Integer
                For currPartID = 1 To tmpInt

                    currFileID = br.ReadInt32


                Next
            Next

            br.Close()
            fs.Close()

            GeneratePicture()
            Return ERR_OK
        End Function

    End Class

    ''' <summary>
    ''' Reads and writes data.rxgd. The writer emits, in order: two version floats, a header,
    ''' sub-parts, templates, categories, parts, resources, color bitmaps and mask colors.
    ''' </summary>
    Public Class Versioning_Data


        ''' <summary>
        ''' The SaveGeneratorData function writes the data.rxgd file used by the software 
        ''' to store the resources information.
        ''' </summary>
        ''' <param name="path">The full path of the data file.</param>
        ''' <returns>If successful, the function returns ERR_OK (=0) or, in the event of an error, an integer equal to the corresponding error code.</returns>
        Public Shared Function SaveGeneratorData(Optional ByVal path As String = Nothing) As Integer
            Dim fs As FileStream
            ' In Visual Basic an empty string compares equal to Nothing, so both Nothing and ""
            ' select the default file.
            If path = Nothing Then
                ' FileMode.Create truncates an existing data file before anything is written.
                fs = New FileStream(My.Application.Info.DirectoryPath & "\Resources\data.rxgd", FileMode.Create)
            Else
                fs = New FileStream(path, FileMode.Create)
            End If
            Dim bw As BinaryWriter = New BinaryWriter(fs, System.Text.UnicodeEncoding.Unicode)

            'Current data structure version
            bw.Write(currVersion)

            'Lowest program version required to load the data.dat file safely
            bw.Write(1.3!)

            '==================================EXPORT HEADER AT THIS POINT
            'Header size
            bw.Write(4)

            'Number of categories
            bw.Write(myCategories.Count)

            'Number of parts
            bw.Write(myParts.Count)

            'Number of resources
            bw.Write(myResources.Count)

            'Number of colors
            bw.Write(myColors.Count)

            'Number of masks
            bw.Write(myMasks.Count)
            ''=================================END OF HEADER

            'Exporting sub-parts first
            Dim currSubPartID As Integer
            For currSubPartID = 1 To mySubParts.Count
                bw.Write(mySubParts.GetKey(currSubPartID - 1))
                bw.Write(CType(mySubParts.GetByIndex(currSubPartID - 1), String))
            Next

            'Exporting templates here
            Dim currTemplateID As Integer
            For currTemplateID = 1 To myTemplates.Count
                bw.Write(myTemplates(currTemplateID - 1).Name)
                bw.Write(myTemplates(currTemplateID - 1).Dimension.X)
                bw.Write(myTemplates(currTemplateID - 1).Dimension.Y)
                bw.Write(myTemplates(currTemplateID - 1).Dimension.Width)
                bw.Write(myTemplates(currTemplateID - 1).Dimension.Height)
            Next

            'Exporting categories afterwards
            Dim currCatID As Integer
            For currCatID = 1 To myCategories.Count
                bw.Write(myCategories(currCatID - 1).Name)
                bw.Write(CChar(myCategories(currCatID - 1).Key))
            Next

            'Then comes the parts
            For i = 1 To myParts.Count
                bw.Write(myParts(i - 1).Name)
            Next

            'Now we write the resources
            Dim currFileID As Integer
            For currFileID = 1 To myResources.Count
                With myResources(currFileID - 1)
                    bw.Write(CStr(.Category))
                    bw.Write(CStr(.Name))
                    bw.Write(CStr(.Part))
                    bw.Write(CBool(.hasIcon))

                    bw.Write(.MaskColors.Count)
                    Dim currMaskColorID As Integer
                    For currMaskColorID = 1 To .MaskColors.Count
                        bw.Write(CInt(.MaskColors(currMaskColorID - 1)))
                    Next

                    'In order to easily export templates... besides no one wants to read 65 536 values without end... ;)
                    'On écrit la liste des templates utilisés par chaque ensemble de pièces de la catégorie courante
                    For currResConfigID = 0 To myTemplates.Count - 1
                        ' The file count is written for every template, even when zero, so the
                        ' reader takes one Int32 per template before its entries.
                        bw.Write(CInt(.Files(currResConfigID).Count))

                        'Nombre de pieces de l'element
                        Dim currSubPartsCount As Integer
                        For currSubPartsCount = 1 To .Files(currResConfigID).Count
                            bw.Write(CStr(.Files(currResConfigID)(currSubPartsCount - 1).Name))
                            ' Each file entry is its name, then either "Mask" with per-color
                            ' flags, a mask ARGB string or "None", and finally its sub-part name.
                            If .Files(currResConfigID)(currSubPartsCount - 1).hasMaskFile Then
                                bw.Write("Mask")
                                Dim currMaskCount As Integer
                                For currMaskCount = 1 To .MaskColors.Count
                                    ' Inside this branch hasMaskFile is True, so one True is
                                    ' written per mask color. The loader clears hasMaskFile if any
                                    ' of these flags reads False.
                                    bw.Write(CBool(.Files(currResConfigID)(currSubPartsCount - 1).hasMaskFile))
                                Next
                            Else
                                If .Files(currResConfigID)(currSubPartsCount - 1).MaskID > -1 Then
                                    ' The mask is stored as its ARGB value in decimal text, not as
                                    ' an index. Opaque red (255, 255, 0, 0) becomes "-65536", and
                                    ' the loader maps it back by searching myMasks for the same
                                    ' ToArgb.
                                    bw.Write(CStr(myMasks(.Files(currResConfigID)(currSubPartsCount - 1).MaskID).ToArgb))
                                Else
                                    bw.Write("None")
                                End If
                            End If

                            bw.Write(CStr(.Files(currResConfigID)(currSubPartsCount - 1).SubPart))
                        Next
                    Next
                    ' The transparency flag closes each resource record.
                    bw.Write(.Transparent)
                End With
            Next

            For i = 1 To myColors.Count
                Dim ms As New MemoryStream
                myColors.Item(i - 1).Save(ms, Imaging.ImageFormat.Bmp)

                ' GetBuffer returns the whole internal buffer, which can be longer than the BMP
                ' data. The length prefix comes from the same buffer, so the reader takes back
                ' exactly the bytes written.
                bw.Write(CInt(ms.GetBuffer.Length))

                bw.Write(ms.GetBuffer)
                ms.Close()
            Next

            For i = 1 To myMasks.Count
                bw.Write(CInt(myMasks.Item(i - 1).ToArgb))
            Next

            bw.Close()
            fs.Close()

            Return ERR_OK
        End Function

        ''' <summary>
        ''' The LoadGeneratorData function loads the information contained in the data.rxgd file.
        ''' </summary>
        ''' <returns>If successful, the function returns ERR_OK (=0) or, in the event of an error, an integer equal to the corresponding error code.</returns>
        Public Shared Function LoadGeneratorData() As Integer
            Dim fs As FileStream
            Dim path As String
            path = My.Application.Info.DirectoryPath & "\Resources\data.rxgd"
            ' A missing file returns before any global collection is replaced, so the data already
            ' in memory stays in place.
            If Not File.Exists(path) Then
                Return ERR_FILEMISSING
            End If

            fs = New FileStream(path, FileMode.Open)
            Dim br As BinaryReader = New BinaryReader(fs, System.Text.UnicodeEncoding.Unicode)

            'Current data version
            Dim dataVersion = CSng(br.ReadSingle)

            If currProgramVersion < prevVersion Then
                Return ERR_OUTDATED
            End If

            'Lowest program version required to load the data.dat file safely
            Dim minVers = CSng(br.ReadSingle)

            ' minVers is the second float in the file, and SaveGeneratorData always writes 1.3
            ' there.
            If minVers > currVersion Then
                Return ERR_TOOOLD
            End If

            Dim numCats As Integer
            Dim numParts As Integer
            Dim numFiles As Integer
            Dim numTemplates As Integer
            Dim numColors As Integer

            numCats = CInt(br.ReadInt32)
            numParts = CInt(br.ReadInt32)
            numFiles = CInt(br.ReadInt32)
            numColors = CInt(br.ReadInt32)

            ' From here the global collections are replaced. A read that throws further down
            ' leaves them partly filled and isLoaded unset.
            myCategories = New List(Of gen2Category)

            myResources = New List(Of gen2Resource)

            myTemplates = New List(Of gen2Template)

            mySubParts = New Hashtable

            myColors = New List(Of Bitmap)

            myMasks = New List(Of Color)

            Dim currSubPartID As Integer
            Dim currParts As Integer
            Dim currResourceID As Integer
            Dim currCatID As Integer
            Dim tmpString As String
            Dim tmpChar As Char
            Dim tmpObj As Object
            Dim tmpInt As Integer
            Dim tmpBool As Boolean

            For currSubPartID = 1 To numParts
                ' Arguments are evaluated left to right, so the first string read is the key and
                ' the second the value, as written. Hashtable.Add throws on a duplicate key.
                mySubParts.Add(br.ReadString(), br.ReadString)
            Next

            For currOthParts = 1 To numTemplates
                Dim tmpTemplate As gen2Template
                ' Fields come in the order SaveGeneratorData writes them: name, X, Y, Width,
                ' Height.
                tmpTemplate.Name = br.ReadString
                tmpTemplate.Dimension.X = br.ReadInt32
                tmpTemplate.Dimension.Y = br.ReadInt32

                'Can be ignored

                tmpTemplate.Dimension.Width = br.ReadInt32
                tmpTemplate.Dimension.Height = br.ReadInt32

                myTemplates.Add(tmpTemplate)
            Next

            For currCatID = 1 To numCats

                tmpString = br.ReadString

                tmpChar = br.ReadChar

                Dim myTmpCat As gen2Category

                myTmpCat.Name = tmpString
                myTmpCat.Key = tmpChar
                myTmpCat.Parts = New List(Of Integer)

                myCategories.Add(myTmpCat)
            Next

            Dim tmpArr As New List(Of Integer)

            Dim currTest As Integer
            For i = 1 To numParts

                tmpString = br.ReadString

                If myCategories IsNot Nothing Then
                    ' Part i-1 is attached to category i-1, so this loop needs at least as many
                    ' categories as parts. With fewer, the indexer throws
                    ' ArgumentOutOfRangeException.
                    myCategories(i - 1).Parts.Add(i - 1)
                End If

                Dim myTmpPart As gen2Part

                myTmpPart.Name = tmpString
                currTest = i - 1
                myParts.Add(myTmpPart)

            Next

            Dim anotherInt As Integer

            'Reading resources, etc.
            For currResourceID = 1 To numFiles

                Dim myTmpRes As New gen2Resource

                myTmpRes.Category = br.ReadString
                myTmpRes.Name = br.ReadString
                myTmpRes.Part = br.ReadString
                myTmpRes.hasIcon = br.ReadBoolean
                Dim maskCount = br.ReadInt32
                myTmpRes.MaskColors = New List(Of Integer)
                Dim currMaskColorID As Integer
                For currMaskColorID = 1 To maskCount
                    myTmpRes.MaskColors.Add(br.ReadInt32())
                Next

                myTmpRes.Files = New List(Of List(Of gen2FileInfo))
                Dim currTemplateCount As Integer
                For currTemplateCount = 0 To myTemplates.Count - 1
                    myTmpRes.Files.Add(New List(Of gen2FileInfo))

                    'In order to easily export templates...
                    'We write the list of templates used by each part in the current category

                    anotherInt = br.ReadInt32

                    ' A zero or negative count leaves this template's file list empty and moves on
                    ' to the next template.
                    If anotherInt < 1 Then GoTo next1

                    Dim currSubPart As Integer
                    For currSubPart = 1 To anotherInt
                        Dim myTmpFile As New gen2FileInfo
                        myTmpFile.Name = br.ReadString
                        currTest = currTemplateCount
                        tmpObj = br.ReadString
                        If tmpObj <> "Mask" Then
                            myTmpFile.hasMaskFile = False
                            Dim myTmpMask As Integer = 0
                            For i = 0 To myMasks.Count - 1
                                If myMasks(i).ToArgb = CInt(tmpObj) Then Exit For
                                myTmpMask = myTmpMask + 1
                            Next
                            ' When no mask has that ARGB value the search runs off the end and
                            ' myTmpMask equals Count. With 3 masks and no match it is 3, and
                            ' MaskID becomes -1.
                            If myTmpMask = myMasks.Count Then
                                myTmpFile.MaskID = -1
                            Else
                                myTmpFile.MaskID = myTmpMask
                            End If
                        Else
                            myTmpFile.hasMaskFile = True
                            Dim maskCount1 As Integer
                            ' One boolean is read per mask color, the same number the writer
                            ' emits, and any False turns hasMaskFile off.
                            For maskCount1 = 1 To myTmpRes.MaskColors.Count
                                tmpObj = CBool(br.ReadBoolean)
                                Dim myBoolean = CBool(tmpObj)
                                If Not myBoolean Then
                                    myTmpFile.hasMaskFile = False
                                End If
                            Next
                        End If


                        tmpObj = br.ReadString
                        myTmpFile.SubPart = CType(tmpObj, String)
                        myTmpRes.Files(currTemplateCount).Add(myTmpFile)
                    Next
next1:
                Next

                tmpObj = br.ReadBoolean
                myTmpRes.Transparent = CBool(tmpObj)

                myResources.Add(myTmpRes)
            Next

            For currColID = 1 To numColors
                'Reading image length
                tmpInt = br.ReadInt32
                'Reading image itself

                Dim tmpBitmap As Bitmap = New Bitmap(New MemoryStream(br.ReadBytes(tmpInt)))
                ' The MemoryStream stays open because a Bitmap created from a stream needs that
                ' stream for its whole lifetime.
                myColors.Add(tmpBitmap)
            Next

            For currMaskID = 1 To numColors

                myMasks.Add(Color.FromArgb(br.ReadInt32))

            Next

            'Préparation du tableau des données de personnage
            ReDim chara_data(0 To numParts - 1)
            Dim currElementID As Integer
            ' Every part entry gets an empty color list, so code indexing chara_data(part).Colors
            ' never meets Nothing.
            For currElementID = 0 To UBound(chara_data)
                chara_data(currElementID).Colors = New List(Of Integer)
            Next

            br.Close()
            fs.Close()

            ' isLoaded is set only after every read succeeded. While it is False, GeneratePicture
            ' returns early and ReloadUI hides the generator.
            isLoaded = True

            Return ERR_OK

        End Function

    End Class
