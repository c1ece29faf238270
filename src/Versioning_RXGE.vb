''' <summary>
''' Reads an exported package from a binary file into a gen2Importer holding its templates and
''' resources with their images. LoadExportPackage gets the version from GetRXGESaveVersion, which
''' looks for a header of a maximum UInt32, the text "RXGE", another maximum UInt32 and a version
''' string, and reports files without that header as "0.05". Both readers take templates first, then
''' resources, each resource followed by its icon and, for every template in order, its file entries
''' with pictures and optional mask pictures. The later layout adds the header, each template's
''' elements per sheet, credits, and named mask colors with an AffectAll flag.
''' ExtractImageFromStream decodes each length-prefixed picture.
''' </summary>
Module Versioning_RXGE
    Public Function LoadExportPackage(ByVal path As String) As gen2Importer
        ' Any version other than the two known ones is read with the current layout.
        Select Case GetRXGESaveVersion(path)
            Case "0.05" : Return LoadRXGE_0_05(path)
            Case "0.06" : Return LoadRXGE_0_06(path)
        End Select
        Return LoadRXGE_0_06(path)
    End Function

    Private Function GetRXGESaveVersion(ByVal path As String) As String
        Dim isRXGEPackage As Boolean = False
        Dim locVersion As String = ""
        ' The header is read on its own stream, so the loaders reopen the file and LoadRXGE_0_06
        ' reads past the same four fields again. A file shorter than four bytes makes ReadUInt32
        ' throw instead of giving "0.05".
        Using fs As New System.IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            Using reader1 As New System.IO.BinaryReader(fs)
                Dim check1 As UInt32 = reader1.ReadUInt32
                ' Each check must pass before the next field is read. If the first field is not
                ' the maximum value, nothing more is read here and the file counts as having no
                ' header.
                If check1 = UInt32.MaxValue Then
                    Dim check2 As String = reader1.ReadString
                    If check2 = "RXGE" Then
                        Dim check3 As UInt32 = reader1.ReadUInt32
                        If check3 = UInt32.MaxValue Then
                            isRXGEPackage = True
                            locVersion = reader1.ReadString
                        End If
                    End If
                End If
            End Using
        End Using
        If isRXGEPackage Then
            Return locVersion
        Else
            Return "0.05"
        End If
    End Function

    ''' <summary>
    ''' Older layout with no header: the file starts with the template count. Credits default to
    ''' "---", each template's ElementsPerSheet to (1, 1), and each mask color is named "Unnamed"
    ''' with AffectAll off, since the file stores none of these.
    ''' </summary>
    Private Function LoadRXGE_0_05(ByVal path As String) As gen2Importer
        Dim ret As gen2Importer
        ret.templates = New List(Of gen2Template)
        ret.ressources = New List(Of gen2ImporterResource)
        Using fs As New System.IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            Using reader As New System.IO.BinaryReader(fs)
                Dim amountTemp As Integer = reader.ReadInt32
                For i As Integer = 1 To amountTemp
                    Dim locTemp As gen2Template
                    locTemp.Name = reader.ReadString
                    locTemp.Key = reader.ReadString
                    Dim locRect As Rectangle
                    With locRect
                        .X = reader.ReadInt32
                        .Y = reader.ReadInt32
                        .Width = reader.ReadInt32
                        .Height = reader.ReadInt32
                    End With
                    locTemp.Dimension = locRect
                    locTemp.ElementsPerSheet = New Point(1, 1)

                    locTemp.Priorities = New List(Of String)

                    Dim amountPrio As Integer = reader.ReadInt32
                    For j As Integer = 1 To amountPrio
                        locTemp.Priorities.Add(reader.ReadString)
                    Next
                    locTemp.Coloring = reader.ReadInt32
                    ret.templates.Add(locTemp)
                Next
                Dim amountRes As Integer = reader.ReadInt32
                For i As Integer = 1 To amountRes
                    Dim locRes As gen2ImporterResource
                    locRes.Category = reader.ReadString
                    locRes.hasIcon = reader.ReadBoolean
                    locRes.Name = reader.ReadString
                    locRes.Credits = "---"
                    locRes.Part = reader.ReadString
                    locRes.MaskColors = New List(Of gen3Mask)
                    locRes.MaskColorsID = New List(Of Integer)
                    Dim amountColors As Integer = reader.ReadInt32
                    For j As Integer = 1 To amountColors
                        ' A mask id of -1 or below has no color data after it, so nothing more is
                        ' read for it and it appears in neither list. For other ids, MaskColorsID
                        ' and MaskColors grow together and stay index-aligned.
                        Dim curMask As Integer = reader.ReadInt32
                        If curMask > -1 Then
                            locRes.MaskColorsID.Add(curMask)
                            Dim mColor As gen3Mask
                            mColor.AffectAll = False
                            mColor.Name = "Unnamed"
                            ' The first of the four bytes is read to keep the stream aligned but
                            ' is not used. Color.FromArgb with three components gives a fully
                            ' opaque color.
                            Dim a As Byte = reader.ReadByte
                            Dim r As Byte = reader.ReadByte
                            Dim g As Byte = reader.ReadByte
                            Dim b As Byte = reader.ReadByte
                            mColor.RGB = Color.FromArgb(r, g, b)
                            locRes.MaskColors.Add(mColor)
                        End If
                    Next
                    locRes.Icon = ExtractImageFromStream(reader)
                    ' One list per template, indexed by the template's position in ret.templates.
                    ' With amountTemp 0 the upper bound -1 gives empty arrays and the loop below
                    ' does not run.
                    locRes.Files = New List(Of gen2FileInfo)(amountTemp - 1) {}
                    locRes.Pics = New List(Of Image)(amountTemp - 1) {}
                    locRes.MaskPics = New List(Of Image)(amountTemp - 1) {}
                    For j As Integer = 1 To amountTemp
                        locRes.Files(j - 1) = New List(Of gen2FileInfo)
                        locRes.Pics(j - 1) = New List(Of Image)
                        locRes.MaskPics(j - 1) = New List(Of Image)
                        Dim amountFiles As Integer = reader.ReadInt32
                        For k As Integer = 1 To amountFiles
                            Dim locFInfo As gen2FileInfo
                            locFInfo.hasMaskFile = reader.ReadBoolean
                            locFInfo.MaskID = reader.ReadInt32
                            locFInfo.Name = reader.ReadString
                            locFInfo.SubPart = reader.ReadString
                            locFInfo.Template = reader.ReadString

                            locRes.Files(j - 1).Add(locFInfo)
                            locRes.Pics(j - 1).Add(ExtractImageFromStream(reader))
                            ' MaskPics gets Nothing when there is no mask picture, so Files, Pics
                            ' and MaskPics keep the same index for the same file entry.
                            If locFInfo.hasMaskFile Then
                                locRes.MaskPics(j - 1).Add(ExtractImageFromStream(reader))
                            Else
                                locRes.MaskPics(j - 1).Add(Nothing)
                            End If
                        Next
                    Next
                    ret.ressources.Add(locRes)
                Next
            End Using
        End Using
        Return ret
    End Function

    ''' <summary>
    ''' Current layout: the older one plus the header in front, elements per sheet after each
    ''' template's rectangle, credits after the resource name, and for each mask color a name, an
    ''' AffectAll flag and three color bytes.
    ''' </summary>
    Private Function LoadRXGE_0_06(ByVal path As String) As gen2Importer
        Dim ret As gen2Importer
        ret.templates = New List(Of gen2Template)
        ret.ressources = New List(Of gen2ImporterResource)
        Using fs As New System.IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            Using reader As New System.IO.BinaryReader(fs)
                ' Skips the four header fields already checked by GetRXGESaveVersion: marker,
                ' "RXGE" text, marker and version string.
                reader.ReadUInt32()
                reader.ReadString()
                reader.ReadUInt32()
                reader.ReadString()

                Dim amountTemp As Integer = reader.ReadInt32
                For i As Integer = 1 To amountTemp
                    Dim locTemp As gen2Template
                    locTemp.Name = reader.ReadString
                    locTemp.Key = reader.ReadString
                    Dim locRect As Rectangle
                    With locRect
                        .X = reader.ReadInt32
                        .Y = reader.ReadInt32
                        .Width = reader.ReadInt32
                        .Height = reader.ReadInt32
                    End With
                    locTemp.Dimension = locRect
                    Dim locDim As Point
                    With locDim
                        .X = reader.ReadInt32
                        .Y = reader.ReadInt32
                    End With
                    locTemp.ElementsPerSheet = locDim
                    locTemp.Priorities = New List(Of String)

                    Dim amountPrio As Integer = reader.ReadInt32
                    For j As Integer = 1 To amountPrio
                        locTemp.Priorities.Add(reader.ReadString)
                    Next
                    locTemp.Coloring = reader.ReadInt32
                    ret.templates.Add(locTemp)
                Next
                Dim amountRes As Integer = reader.ReadInt32
                For i As Integer = 1 To amountRes
                    Dim locRes As gen2ImporterResource
                    locRes.Category = reader.ReadString
                    locRes.hasIcon = reader.ReadBoolean
                    locRes.Name = reader.ReadString
                    locRes.Credits = reader.ReadString
                    locRes.Part = reader.ReadString
                    locRes.MaskColors = New List(Of gen3Mask)
                    locRes.MaskColorsID = New List(Of Integer)
                    Dim amountColors As Integer = reader.ReadInt32
                    For j As Integer = 1 To amountColors
                        Dim curMask As Integer = reader.ReadInt32
                        If curMask > -1 Then
                            locRes.MaskColorsID.Add(curMask)
                            Dim mColor As gen3Mask
                            ' Field order matters: name, flag, then red, green and blue, with no
                            ' leading unused byte as in the older layout.
                            mColor.Name = reader.ReadString
                            mColor.AffectAll = reader.ReadBoolean
                            Dim r As Byte = reader.ReadByte
                            Dim g As Byte = reader.ReadByte
                            Dim b As Byte = reader.ReadByte
                            mColor.RGB = Color.FromArgb(r, g, b)
                            locRes.MaskColors.Add(mColor)
                        End If
                    Next
                    ' An icon block is read whether or not hasIcon is set. A stored length of 0 or
                    ' below gives Nothing.
                    locRes.Icon = ExtractImageFromStream(reader)
                    locRes.Files = New List(Of gen2FileInfo)(amountTemp - 1) {}
                    locRes.Pics = New List(Of Image)(amountTemp - 1) {}
                    locRes.MaskPics = New List(Of Image)(amountTemp - 1) {}
                    For j As Integer = 1 To amountTemp
                        locRes.Files(j - 1) = New List(Of gen2FileInfo)
                        locRes.Pics(j - 1) = New List(Of Image)
                        locRes.MaskPics(j - 1) = New List(Of Image)
                        ' Each file entry is read as info, then picture, then a mask picture only
                        ' when the hasMaskFile flag read first is set, since that flag decides
                        ' whether the extra block exists.
                        Dim amountFiles As Integer = reader.ReadInt32
                        For k As Integer = 1 To amountFiles
                            Dim locFInfo As gen2FileInfo
                            locFInfo.hasMaskFile = reader.ReadBoolean
                            locFInfo.MaskID = reader.ReadInt32
                            locFInfo.Name = reader.ReadString
                            locFInfo.SubPart = reader.ReadString
                            locFInfo.Template = reader.ReadString

                            locRes.Files(j - 1).Add(locFInfo)
                            locRes.Pics(j - 1).Add(ExtractImageFromStream(reader))
                            If locFInfo.hasMaskFile Then
                                locRes.MaskPics(j - 1).Add(ExtractImageFromStream(reader))
                            Else
                                locRes.MaskPics(j - 1).Add(Nothing)
                            End If
                        Next
                    Next
                    ret.ressources.Add(locRes)
                Next
            End Using
        End Using
        Return ret
    End Function

    ''' <summary>
    ''' Reads an Int32 length, then that many bytes of encoded picture data, and decodes them with
    ''' Image.FromStream. A length of 0 or below consumes only the length and returns Nothing.
    ''' </summary>
    Private Function ExtractImageFromStream(ByRef strmb As System.IO.BinaryReader) As Image
        Dim ret As Image = Nothing

        Dim dim1 As Integer = strmb.ReadInt32
        If dim1 > 0 Then
            ' A length larger than the bytes left in the stream throws before any buffer is
            ' allocated, so the array size is bounded by the remaining file length.
            If dim1 > strmb.BaseStream.Length - strmb.BaseStream.Position Then
                Throw New System.IO.EndOfStreamException()
            End If
            ' VB array bounds are upper indices, so dim1 - 1 gives exactly dim1 bytes, e.g. a
            ' length of 4 gives indices 0 to 3.
            Dim bts((dim1 - 1)) As Byte
            strmb.BaseStream.Read(bts, 0, dim1)

            Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream
            ms.Write(bts, 0, dim1)

            ' The picture reads from ms, from its start, as long as it lives, so ms stays open.
            ms.Position = 0
            ret = Image.FromStream(ms)
        Else
            ret = Nothing
        End If
        Return ret
    End Function

End Module
