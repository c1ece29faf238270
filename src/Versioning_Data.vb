''' <summary>
''' Loads and saves the generator's data as text files holding one value per line, and cuts gradient
''' strips from a separate image. LoadGeneratorData peeks at the file's first line through
''' GetDataSaveVersion or GetDataMVSaveVersion and hands off to one reader per layout. Each reader
''' replaces shared lists such as myResources and myColors with freshly built ones. Every list is
''' stored as a count line followed by that many records, so each reader and its matching writer
''' must keep the same field order line for line. Resource file blocks hold one count per template,
''' so myTemplates must already be filled before resources are read or written.
''' </summary>
Module Versioning_Data

    ''' <summary>
    ''' Picks a loader from the generator mode and the data file's version. A missing file or
    ''' unknown version leaves empty lists, but for the MV templates, categories, parts and mask
    ''' colours of a missing data_mv.dat. Any mode other than Advanced or MV leaves the current
    ''' data unchanged.
    ''' </summary>
    Public Sub LoadGeneratorData()
        Select Case generatorMode
            Case gen2Mode.Advanced
                If IO.File.Exists(My.Application.Info.DirectoryPath & "\Resources\data.dat") Then
                    ' A first line of "v0.09" comes back as "0.09" and reaches LoadData_0_06, and
                    ' a file without a leading v counts as 0.05. A version not listed here, such
                    ' as one written under a newer myVersion, falls to Case Else and empties the
                    ' data rather than being read with a layout that may not match.
                    Select Case GetDataSaveVersion()
                        Case "0.05" : LoadData_0_05()
                        ' Every version from 0.06 to 0.09 shares the layout that SaveGeneratorData
                        ' writes today.
                        Case "0.06", "0.06a", "0.06b", "0.06c", "0.07", "0.07a", "0.08", "0.08a", "0.09" : LoadData_0_06() 'Nothing changed from 0.06 to 0.07
                        Case Else : EmptyGeneratorData()
                    End Select
                Else
                    EmptyGeneratorData()
                End If
            Case gen2Mode.MV
                If IO.File.Exists(My.Application.Info.DirectoryPath & "\Resources_mv\data_mv.dat") Then
                    ' Unlike the Advanced check, GetDataMVSaveVersion removes the first character
                    ' without testing for a v, so an MV file is expected to open with the version
                    ' line SaveGeneratorMVData writes.
                    Select Case GetDataMVSaveVersion()
                        Case "0.08", "0.08a", "0.09" : LoadDataMV_0_08()
                        Case Else : EmptyGeneratorData()
                    End Select
                Else
                    ' Before any import the MV templates, categories, parts and mask colours still
                    ' come from InitializeMVTemplates, as LoadDataMV_0_08 takes them.
                    EmptyGeneratorData()
                    InitializeMVTemplates()
                    AssociateSubPart()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Assigns new empty collections instead of clearing the old ones, so any code still holding a
    ''' previous list keeps its old contents. The gradient list is reset too, so no earlier
    ''' gradients survive a failed or unknown load.
    ''' </summary>
    Public Sub EmptyGeneratorData()
        myTemplates = New List(Of gen2Template)
        myCategories = New List(Of gen2Category)
        myParts = New List(Of gen2Part)
        myMasksColors = New List(Of gen3Mask)
        myResources = New List(Of gen2Resource)

        mySubParts = New Collection

        myColors = New List(Of Bitmap)
    End Sub

    ''' <summary>
    ''' Reads the oldest layout, which has no version line: the first line is already the template
    ''' count. This layout also lacks ElementsPerSheet, mask names, AffectAll flags and resource
    ''' credits, so the code below derives those values or fills them in.
    ''' </summary>
    Public Sub LoadData_0_05()
        Dim img As Image = GetImageFromStream(My.Application.Info.DirectoryPath & "\Resources\gradients.png")

        ' The image is a stack of 4-pixel-high strips. Int floors the division, so an image 10
        ' pixels tall gives 2 gradients and its last 2 rows are ignored. When GetImageFromStream
        ' gives Nothing, the count is 0 and the loop below is skipped.
        Dim GradientCount As Integer = If(img Is Nothing, 0, Int(img.Height / 4))

        myColors = New List(Of Bitmap)
        For i As Integer = 1 To GradientCount
            Dim GradientBitmap As Bitmap = New Bitmap(256, 4)

            Dim gr As Graphics = Graphics.FromImage(GradientBitmap)
            ' Copies strip i into its own 256 by 4 bitmap; for i = 3 the source rows are 8 to 11.
            gr.DrawImage(img, New Rectangle(0, 0, 256, 4), New Rectangle(0, 4 * (i - 1), 256, 4), GraphicsUnit.Pixel)
            gr.Dispose()

            myColors.Add(GradientBitmap)
        Next
        ' The source image is released only after every strip has been drawn into its own bitmap,
        ' so the bitmaps kept in myColors no longer need it.
        If img IsNot Nothing Then img.Dispose()

        Dim tempCount As Integer
        Dim catCount As Integer
        Dim partcount As Integer
        Dim maskcount As Integer
        Dim rscCount As Integer

        ' Each section starts with its count line, and the Using block closes the file even if a
        ' parse throws part way through. In that case the lists rebuilt so far stay replaced.
        Using sr As New IO.StreamReader(My.Application.Info.DirectoryPath & "\Resources\data.dat")
            myTemplates = New List(Of gen2Template)
            ' Val takes the leading number and gives 0 for a blank line, so an empty count means
            ' no templates rather than an error.
            tempCount = Val(sr.ReadLine)
            For i As Integer = 1 To tempCount
                Dim _template As gen2Template
                _template.Name = sr.ReadLine
                _template.Key = sr.ReadLine
                _template.Dimension.X = Val(sr.ReadLine)
                _template.Dimension.Y = Val(sr.ReadLine)
                _template.Dimension.Width = Val(sr.ReadLine)
                _template.Dimension.Height = Val(sr.ReadLine)

                ' With no stored sheet size, the key decides it: TV and FG give 4 by 2, which is 8
                ' elements per sheet; TVD gives 4 by 8, which is 32; any other key gives a single
                ' element.
                If _template.Key = "TV" Or _template.Key = "FG" Then
                    _template.ElementsPerSheet.X = 4
                    _template.ElementsPerSheet.Y = 2
                ElseIf _template.Key = "TVD" Then
                    _template.ElementsPerSheet.X = 4
                    _template.ElementsPerSheet.Y = 8
                Else
                    _template.ElementsPerSheet.X = 1
                    _template.ElementsPerSheet.Y = 1
                End If

                _template.Priorities = New List(Of String)
                ' The priorities are stored as a count followed by that many lines and are kept in
                ' file order.
                Dim ListCount As Integer = Val(sr.ReadLine)
                For j As Integer = 1 To ListCount
                    _template.Priorities.Add(sr.ReadLine)
                Next

                _template.Coloring = Val(sr.ReadLine)
                myTemplates.Add(_template)
            Next

            myCategories = New List(Of gen2Category)
            catCount = Val(sr.ReadLine)
            For i As Integer = 1 To catCount
                Dim _category As gen2Category
                _category.Name = sr.ReadLine
                Dim pCount As Integer = Val(sr.ReadLine)
                _category.Parts = New List(Of Integer)
                For j As Integer = 1 To pCount
                    _category.Parts.Add(Val(sr.ReadLine))
                Next

                myCategories.Add(_category)
            Next

            myParts = New List(Of gen2Part)
            partcount = Val(sr.ReadLine)
            For i As Integer = 1 To partcount
                Dim _part As gen2Part
                _part.Name = sr.ReadLine
                _part.Folder = sr.ReadLine

                Dim count As Integer = Val(sr.ReadLine)
                _part.Subparts = New List(Of String)
                For j As Integer = 1 To count
                    _part.Subparts.Add(sr.ReadLine)
                Next

                myParts.Add(_part)
            Next

            ' AssociateSubPart is called only after myParts has been rebuilt, and before the masks
            ' and resources are read.
            AssociateSubPart()

            myMasksColors = New List(Of gen3Mask)

            maskcount = Val(sr.ReadLine)
            For i As Integer = 1 To maskcount
                ' This layout stores only the RGB triple for each mask. Each component must lie
                ' between 0 and 255, or Color.FromArgb throws and the load stops with the earlier
                ' lists already replaced.
                Dim R As Integer = Val(sr.ReadLine)
                Dim G As Integer = Val(sr.ReadLine)
                Dim B As Integer = Val(sr.ReadLine)
                Dim RGB As Color = Color.FromArgb(R, G, B)

                Dim _mask As gen3Mask

                ' The name and AffectAll flag are recovered from the colour itself. Only the Skin,
                ' Eyes and Hair color 1 entries set AffectAll to True, and a colour missing from
                ' the table becomes "Unamed mask color" with AffectAll False.
                Select Case RGB
                    Case Color.FromArgb(249, 193, 157)
                        _mask.Name = "Skin color"
                        _mask.AffectAll = True
                    Case Color.FromArgb(44, 128, 203)
                        _mask.Name = "Eyes color"
                        _mask.AffectAll = True
                    Case Color.FromArgb(252, 203, 10)
                        _mask.Name = "Hair color 1"
                        _mask.AffectAll = True
                    Case Color.FromArgb(184, 146, 197)
                        _mask.Name = "Hair color 2"
                        _mask.AffectAll = False
                    Case Color.FromArgb(0, 146, 150)
                        _mask.Name = "Facial Mark color"
                        _mask.AffectAll = False
                    Case Color.FromArgb(211, 206, 199)
                        _mask.Name = "Beast Ear color"
                        _mask.AffectAll = False
                    Case Color.FromArgb(174, 134, 130)
                        _mask.Name = "Clothing color 1"
                        _mask.AffectAll = False
                    Case Color.FromArgb(254, 157, 30)
                        _mask.Name = "Clothing color 2"
                        _mask.AffectAll = False
                    Case Color.FromArgb(28, 118, 208)
                        _mask.Name = "Clothing color 3"
                        _mask.AffectAll = False
                    Case Color.FromArgb(217, 164, 4)
                        _mask.Name = "Clothing color 4"
                        _mask.AffectAll = False
                    Case Color.FromArgb(216, 172, 0)
                        _mask.Name = "Cloak color 1"
                        _mask.AffectAll = False
                    Case Color.FromArgb(163, 7, 8)
                        _mask.Name = "Cloak color 2"
                        _mask.AffectAll = False
                    Case Color.FromArgb(1, 1, 1)
                        ' A stored (1,1,1) is turned into the Cloak color 2 colour (163,7,8), so
                        ' both entries end up with the same RGB and name, and the next save writes
                        ' 163,7,8.
                        RGB = Color.FromArgb(163, 7, 8)
                        _mask.Name = "Cloak color 2"
                        _mask.AffectAll = False
                    Case Color.FromArgb(211, 206, 194)
                        _mask.Name = "Accessory A color 1"
                        _mask.AffectAll = False
                    Case Color.FromArgb(218, 52, 110)
                        _mask.Name = "Accessory A color 2"
                        _mask.AffectAll = False
                    Case Color.FromArgb(164, 201, 17)
                        _mask.Name = "Accessory A color 3"
                        _mask.AffectAll = False
                    Case Color.FromArgb(199, 132, 7)
                        _mask.Name = "Accessory B color 1"
                        _mask.AffectAll = False
                    Case Color.FromArgb(192, 211, 210)
                        _mask.Name = "Accessory B color 2"
                        _mask.AffectAll = False
                    Case Color.FromArgb(65, 85, 182)
                        _mask.Name = "Accessory B color 3"
                        _mask.AffectAll = False
                    Case Color.FromArgb(186, 59, 69)
                        _mask.Name = "Accessory B color 4"
                        _mask.AffectAll = False
                    Case Color.FromArgb(153, 153, 153)
                        _mask.Name = "Glasses color 1"
                        _mask.AffectAll = False
                    Case Color.FromArgb(204, 186, 210)
                        _mask.Name = "Glasses color 2"
                        _mask.AffectAll = False
                    Case Color.FromArgb(96, 126, 75)
                        _mask.Name = "Glasses color 3"
                        _mask.AffectAll = False
                    Case Color.FromArgb(230, 214, 189)
                        _mask.Name = "Tail color"
                        _mask.AffectAll = False
                    Case Color.FromArgb(167, 214, 214)
                        _mask.Name = "Wing color"
                        _mask.AffectAll = False
                    Case Else
                        _mask.Name = "Unamed mask color"
                        _mask.AffectAll = False
                End Select

                ' RGB is assigned after the Select so that the remapped colour is the one kept.
                _mask.RGB = RGB
                myMasksColors.Add(_mask)
            Next

            myResources = New List(Of gen2Resource)
            rscCount = Val(sr.ReadLine)

            For i As Integer = 1 To rscCount
                Dim _resource As gen2Resource
                _resource.Name = sr.ReadLine
                _resource.Category = sr.ReadLine
                ' This layout has no credits line, so every resource gets "---", and the next line
                ' read is Part. In later layouts that line position holds Credits.
                _resource.Credits = "---"
                _resource.Part = sr.ReadLine
                ' Any non-zero value counts as true. The savers write CInt(True), which is "-1",
                ' and that reads back as true.
                _resource.hasIcon = (Val(sr.ReadLine) <> 0)

                _resource.MaskColors = New List(Of Integer)
                Dim maskscount As Integer = Val(sr.ReadLine)
                For j As Integer = 1 To maskscount
                    _resource.MaskColors.Add(Val(sr.ReadLine))
                Next

                ' Files gets one list per template, in template order. ReDim to Count - 1 gives
                ' Count slots, and with no templates the array is empty and no file blocks are
                ' read. The file must have been written with the same template count, or every
                ' later line lands in the wrong field.
                ReDim _resource.Files(myTemplates.Count - 1)
                For j As Integer = 1 To myTemplates.Count
                    Dim filesCount As Integer = Val(sr.ReadLine)
                    _resource.Files(j - 1) = New List(Of gen2FileInfo)
                    For k As Integer = 1 To filesCount
                        Dim _file As gen2FileInfo
                        _file.Name = sr.ReadLine
                        _file.Template = sr.ReadLine
                        _file.SubPart = sr.ReadLine
                        _file.hasMaskFile = (Val(sr.ReadLine) <> 0)
                        _file.MaskID = Val(sr.ReadLine)
                        _resource.Files(j - 1).Add(_file)
                    Next
                Next

                myResources.Add(_resource)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Follows the same steps as LoadData_0_05 for the versioned layout. The differences are a
    ''' leading version line, ElementsPerSheet stored per template, a name and an AffectAll line for
    ''' each mask, and a credits line for each resource.
    ''' </summary>
    Public Sub LoadData_0_06()
        ' A generator whose data the wizard saved before it had any gradient has no gradients.png:
        ' it loads with none.
        Dim img As Image = GetImageFromStream(My.Application.Info.DirectoryPath & "\Resources\gradients.png")

        Dim GradientCount As Integer = If(img Is Nothing, 0, Int(img.Height / 4))

        myColors = New List(Of Bitmap)
        For i As Integer = 1 To GradientCount
            Dim GradientBitmap As Bitmap = New Bitmap(256, 4)

            Dim gr As Graphics = Graphics.FromImage(GradientBitmap)
            gr.DrawImage(img, New Rectangle(0, 0, 256, 4), New Rectangle(0, 4 * (i - 1), 256, 4), GraphicsUnit.Pixel)
            gr.Dispose()

            myColors.Add(GradientBitmap)
        Next
        If img IsNot Nothing Then img.Dispose()

        Dim tempCount As Integer
        Dim catCount As Integer
        Dim partcount As Integer
        Dim maskcount As Integer
        Dim rscCount As Integer

        Using sr As New IO.StreamReader(My.Application.Info.DirectoryPath & "\Resources\data.dat")
            sr.ReadLine() 'Save data version identify: Will be used in future projects
            myTemplates = New List(Of gen2Template)
            tempCount = Val(sr.ReadLine)
            For i As Integer = 1 To tempCount
                Dim _template As gen2Template
                _template.Name = sr.ReadLine
                _template.Key = sr.ReadLine
                _template.Dimension.X = Val(sr.ReadLine)
                _template.Dimension.Y = Val(sr.ReadLine)
                _template.Dimension.Width = Val(sr.ReadLine)
                _template.Dimension.Height = Val(sr.ReadLine)
                ' The sheet size is read from the file here, in place of the key-based choice the
                ' 0.05 reader makes.
                _template.ElementsPerSheet.X = Val(sr.ReadLine)
                _template.ElementsPerSheet.Y = Val(sr.ReadLine)

                _template.Priorities = New List(Of String)
                Dim ListCount As Integer = Val(sr.ReadLine)
                For j As Integer = 1 To ListCount
                    _template.Priorities.Add(sr.ReadLine)
                Next

                _template.Coloring = Val(sr.ReadLine)
                myTemplates.Add(_template)
            Next

            myCategories = New List(Of gen2Category)
            catCount = Val(sr.ReadLine)
            For i As Integer = 1 To catCount
                Dim _category As gen2Category
                _category.Name = sr.ReadLine
                Dim pCount As Integer = Val(sr.ReadLine)
                _category.Parts = New List(Of Integer)
                For j As Integer = 1 To pCount
                    _category.Parts.Add(Val(sr.ReadLine))
                Next

                myCategories.Add(_category)
            Next

            myParts = New List(Of gen2Part)
            partcount = Val(sr.ReadLine)
            For i As Integer = 1 To partcount
                Dim _part As gen2Part
                _part.Name = sr.ReadLine
                _part.Folder = sr.ReadLine

                Dim count As Integer = Val(sr.ReadLine)
                _part.Subparts = New List(Of String)
                For j As Integer = 1 To count
                    _part.Subparts.Add(sr.ReadLine)
                Next

                myParts.Add(_part)
            Next

            AssociateSubPart()

            myMasksColors = New List(Of gen3Mask)

            maskcount = Val(sr.ReadLine)
            For i As Integer = 1 To maskcount
                Dim _mask As gen3Mask
                _mask.Name = sr.ReadLine
                Dim R As Integer = Val(sr.ReadLine)
                Dim G As Integer = Val(sr.ReadLine)
                Dim B As Integer = Val(sr.ReadLine)
                _mask.RGB = Color.FromArgb(R, G, B)

                Dim _affectAll As Integer = Val(sr.ReadLine)
                ' Only exactly 1 sets AffectAll, so 0, 2, -1 or a blank line all give False;
                ' SaveGeneratorData writes 1 or 0 to match.
                _mask.AffectAll = (_affectAll = 1)

                myMasksColors.Add(_mask)
            Next

            myResources = New List(Of gen2Resource)
            rscCount = Val(sr.ReadLine)

            For i As Integer = 1 To rscCount
                Dim _resource As gen2Resource
                _resource.Name = sr.ReadLine
                ' Credits comes before Category here, matching the order both savers write.
                _resource.Credits = sr.ReadLine
                _resource.Category = sr.ReadLine
                _resource.Part = sr.ReadLine
                _resource.hasIcon = (Val(sr.ReadLine) <> 0)

                _resource.MaskColors = New List(Of Integer)
                Dim maskscount As Integer = Val(sr.ReadLine)
                For j As Integer = 1 To maskscount
                    _resource.MaskColors.Add(Val(sr.ReadLine))
                Next

                ' The same template-count rule as the 0.05 reader applies: one count line per
                ' entry of the myTemplates list read just above.
                ReDim _resource.Files(myTemplates.Count - 1)
                For j As Integer = 1 To myTemplates.Count
                    Dim filesCount As Integer = Val(sr.ReadLine)
                    _resource.Files(j - 1) = New List(Of gen2FileInfo)
                    For k As Integer = 1 To filesCount
                        Dim _file As gen2FileInfo
                        _file.Name = sr.ReadLine
                        _file.Template = sr.ReadLine
                        _file.SubPart = sr.ReadLine
                        _file.hasMaskFile = (Val(sr.ReadLine) <> 0)
                        _file.MaskID = Val(sr.ReadLine)
                        _resource.Files(j - 1).Add(_file)
                    Next
                Next

                myResources.Add(_resource)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' data_mv.dat holds only a version line and the resources. Templates and related lists are not
    ''' in the file; they are rebuilt by InitializeMVTemplates and AssociateSubPart. Gradients come
    ''' from Resources_mv\gradients.png in the same 4-pixel strips.
    ''' </summary>
    Public Sub LoadDataMV_0_08()
        ' With no gradient left there is no gradients.png: the generator loads with none.
        Dim img As Image = GetImageFromStream(My.Application.Info.DirectoryPath & "\Resources_mv\gradients.png")

        Dim GradientCount As Integer = If(img Is Nothing, 0, Int(img.Height / 4))

        myColors = New List(Of Bitmap)
        For i As Integer = 1 To GradientCount
            Dim GradientBitmap As Bitmap = New Bitmap(256, 4)

            Dim gr As Graphics = Graphics.FromImage(GradientBitmap)
            gr.DrawImage(img, New Rectangle(0, 0, 256, 4), New Rectangle(0, 4 * (i - 1), 256, 4), GraphicsUnit.Pixel)
            gr.Dispose()

            myColors.Add(GradientBitmap)
        Next
        If img IsNot Nothing Then img.Dispose()

        Dim rscCount As Integer

        Using sr As New IO.StreamReader(My.Application.Info.DirectoryPath & "\Resources_mv\data_mv.dat")
            sr.ReadLine() 'Save data version identify: Will be used in future projects
            ' InitializeMVTemplates must run before the resource loop, because each resource reads
            ' one file count per entry of myTemplates.
            InitializeMVTemplates()
            AssociateSubPart()
            myResources = New List(Of gen2Resource)
            rscCount = Val(sr.ReadLine)

            For i As Integer = 1 To rscCount
                Dim _resource As gen2Resource
                _resource.Name = sr.ReadLine
                _resource.Credits = sr.ReadLine
                _resource.Category = sr.ReadLine
                _resource.Part = sr.ReadLine
                _resource.hasIcon = (Val(sr.ReadLine) <> 0)

                _resource.MaskColors = New List(Of Integer)
                Dim maskscount As Integer = Val(sr.ReadLine)
                For j As Integer = 1 To maskscount
                    _resource.MaskColors.Add(Val(sr.ReadLine))
                Next

                ' The template count comes from InitializeMVTemplates, not from the file. Changing
                ' how many templates it sets up shifts every block in an existing data_mv.dat.
                ReDim _resource.Files(myTemplates.Count - 1)
                For j As Integer = 1 To myTemplates.Count
                    Dim filesCount As Integer = Val(sr.ReadLine)
                    _resource.Files(j - 1) = New List(Of gen2FileInfo)
                    For k As Integer = 1 To filesCount
                        Dim _file As gen2FileInfo
                        _file.Name = sr.ReadLine
                        _file.Template = sr.ReadLine
                        _file.SubPart = sr.ReadLine
                        _file.hasMaskFile = (Val(sr.ReadLine) <> 0)
                        _file.MaskID = Val(sr.ReadLine)
                        _resource.Files(j - 1).Add(_file)
                    Next
                Next

                myResources.Add(_resource)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Writes the layout LoadDataMV_0_08 reads: a v-prefixed version line, the resource count and
    ''' each resource. No templates, categories, parts or masks are written. Opening a StreamWriter
    ''' on a path replaces any existing file there.
    ''' </summary>
    Public Sub SaveGeneratorMVData()
        Using sw As New IO.StreamWriter(My.Application.Info.DirectoryPath & "\Resources_mv\data_mv.dat")

            ' GetDataMVSaveVersion later strips this leading v, so this line decides which reader
            ' LoadGeneratorData picks on the next start.
            sw.WriteLine("v" & myVersion)

            sw.WriteLine(myResources.Count.ToString)

            For Each rsc As gen2Resource In myResources
                sw.WriteLine(rsc.Name)
                sw.WriteLine(rsc.Credits)
                sw.WriteLine(rsc.Category)
                sw.WriteLine(rsc.Part)
                ' CInt(True) is -1 in VB, so this writes "-1" or "0", and the reader's non-zero
                ' test turns "-1" back into true.
                sw.WriteLine(CInt(rsc.hasIcon).ToString)

                sw.WriteLine(rsc.MaskColors.Count.ToString)
                For Each m As Integer In rsc.MaskColors
                    sw.WriteLine(m.ToString)
                Next

                ' Writes exactly one count per current template, so a reader looping over
                ' myTemplates.Count stays aligned. A slot left as Nothing is written as 0 and
                ' loads back as an empty list.
                For i As Integer = 1 To myTemplates.Count
                    If Not rsc.Files(i - 1) Is Nothing Then
                        sw.WriteLine(rsc.Files(i - 1).Count.ToString)
                        For Each file As gen2FileInfo In rsc.Files(i - 1)
                            sw.WriteLine(file.Name)
                            sw.WriteLine(file.Template)
                            sw.WriteLine(file.SubPart)
                            sw.WriteLine(CInt(file.hasMaskFile).ToString)
                            sw.WriteLine(file.MaskID)
                        Next
                    Else
                        sw.WriteLine("0")
                    End If
                Next
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Writes every list in the order LoadData_0_06 reads it: version, templates, categories,
    ''' parts, masks, resources. Because the first line starts with v, a saved file is never taken
    ''' as 0.05 again, so data loaded from a 0.05 file is re-saved with its derived sheet sizes,
    ''' mask names and "---" credits.
    ''' </summary>
    Public Sub SaveGeneratorData()
        Using sw As New IO.StreamWriter(My.Application.Info.DirectoryPath & "\Resources\data.dat")

            sw.WriteLine("v" & myVersion)

            sw.WriteLine(myTemplates.Count.ToString)

            For Each temp As gen2Template In myTemplates
                sw.WriteLine(temp.Name)
                sw.WriteLine(temp.Key)
                sw.WriteLine(temp.Dimension.X.ToString)
                sw.WriteLine(temp.Dimension.Y.ToString)
                sw.WriteLine(temp.Dimension.Width.ToString)
                sw.WriteLine(temp.Dimension.Height.ToString)
                sw.WriteLine(temp.ElementsPerSheet.X.ToString)
                sw.WriteLine(temp.ElementsPerSheet.Y.ToString)
                sw.WriteLine(temp.Priorities.Count.ToString)
                For Each prio As String In temp.Priorities
                    sw.WriteLine(prio)
                Next
                sw.WriteLine(CInt(temp.Coloring).ToString)
            Next

            sw.WriteLine(myCategories.Count.ToString)

            For Each cat As gen2Category In myCategories
                sw.WriteLine(cat.Name)
                sw.WriteLine(cat.Parts.Count.ToString)
                For Each part As Integer In cat.Parts
                    sw.WriteLine(part)
                Next
            Next

            sw.WriteLine(myParts.Count.ToString)

            For Each p As gen2Part In myParts
                sw.WriteLine(p.Name)
                sw.WriteLine(p.Folder)
                sw.WriteLine(p.Subparts.Count.ToString)
                For Each subp As String In p.Subparts
                    sw.WriteLine(subp)
                Next
            Next

            sw.WriteLine(myMasksColors.Count.ToString)

            For Each msk As gen3Mask In myMasksColors
                sw.WriteLine(msk.Name)
                sw.WriteLine(msk.RGB.R.ToString)
                sw.WriteLine(msk.RGB.G.ToString)
                sw.WriteLine(msk.RGB.B.ToString)
                ' The mask flag is written as 1 or 0 rather than through CInt, because the reader
                ' accepts only 1 as true and would read CInt(True), which is -1, as false.
                If msk.AffectAll Then
                    sw.WriteLine("1")
                Else
                    sw.WriteLine("0")
                End If
            Next

            sw.WriteLine(myResources.Count.ToString)

            For Each rsc As gen2Resource In myResources
                sw.WriteLine(rsc.Name)
                sw.WriteLine(rsc.Credits)
                sw.WriteLine(rsc.Category)
                sw.WriteLine(rsc.Part)
                sw.WriteLine(CInt(rsc.hasIcon).ToString)

                sw.WriteLine(rsc.MaskColors.Count.ToString)
                For Each m As Integer In rsc.MaskColors
                    sw.WriteLine(m.ToString)
                Next

                ' One count per template, with 0 for a missing slot, as in SaveGeneratorMVData.
                For i As Integer = 1 To myTemplates.Count
                    If Not rsc.Files(i - 1) Is Nothing Then
                        sw.WriteLine(rsc.Files(i - 1).Count.ToString)
                        For Each file As gen2FileInfo In rsc.Files(i - 1)
                            sw.WriteLine(file.Name)
                            sw.WriteLine(file.Template)
                            sw.WriteLine(file.SubPart)
                            sw.WriteLine(CInt(file.hasMaskFile).ToString)
                            sw.WriteLine(file.MaskID)
                        Next
                    Else
                        sw.WriteLine("0")
                    End If
                Next
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Opens data.dat only to peek at its first line, and closes it before the chosen loader
    ''' reopens the file from the start. Any line that does not start with v gives "0.05". That
    ''' covers the 0.05 layout, whose first line is the template count.
    ''' </summary>
    Private Function GetDataSaveVersion() As String
        Using sr As New IO.StreamReader(My.Application.Info.DirectoryPath & "\Resources\data.dat")
            Dim generatorSave As String = sr.ReadLine()

            If Mid(generatorSave, 1, 1) = "v" Then
                ' Returns everything after the v: "v0.08a" gives "0.08a", and a bare "v" gives "",
                ' which matches no listed version.
                Return Mid(generatorSave, 2, generatorSave.Length - 1)
            End If
            Return "0.05"
        End Using
    End Function

    ''' <summary>
    ''' Drops the first character whatever it is: "v0.08" gives "0.08", while a line without the v,
    ''' such as "0.08", gives ".08" and so matches no case in LoadGeneratorData.
    ''' </summary>
    Private Function GetDataMVSaveVersion() As String
        Using sr As New IO.StreamReader(My.Application.Info.DirectoryPath & "\Resources_mv\data_mv.dat")
            Dim generatorSave As String = sr.ReadLine()

            Return Mid(generatorSave, 2)
        End Using
    End Function

End Module
