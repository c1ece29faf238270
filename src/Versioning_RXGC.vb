''' <summary>
''' Writes a character (a list of elements, each with a category, a part, a resource index, colors
''' and per-template shifts) to a line-based text file, and reads it back in either of two layouts.
''' LoadCharacterData reads the first line through GetRXGCSaveVersion and passes the path to the
''' matching reader. The current layout begins with "v" and the version, and the older one begins
''' directly with a category name. Both readers match names against the current myCategories,
''' myParts, myResources and myTemplates. They leave out entries whose category or part no longer
''' exists but still read past their lines, so the rest of the file stays aligned.
''' </summary>
Module Versioning_RXGC
    ''' <summary>
    ''' Resources from myResources whose category and part names match the element being loaded, in
    ''' myResources order. A saved resource index is a position in this filtered list, so both
    ''' readers rebuild it before each index lookup, and afterwards it holds the list of the last
    ''' element read.
    ''' </summary>
    Private locResources As List(Of gen2Resource)

    ''' <summary>
    ''' Writes one block per element: category name, part name, resource index, a color count with
    ''' that many color lines, then a template count with a key, X and Y line for each template.
    ''' LoadRXGC_0_06 reads back exactly this line order.
    ''' </summary>
    Public Sub SaveCharacterData(ByVal path As String, ByVal chara_data As List(Of gen3CharacterElement))
        Using writer As New System.IO.StreamWriter(path)
            ' The leading "v" marks the versioned layout. GetRXGCSaveVersion treats any first line
            ' without it as the older layout, which starts with a category name instead.
            writer.WriteLine("v" & myVersion)
            writer.WriteLine(chara_data.Count.ToString)
            For Each chara_element In chara_data
                ' Names from the element's indices, which an element with no resource keeps too.
                writer.WriteLine(myCategories(chara_element.Category).Name)
                writer.WriteLine(myParts(chara_element.Part).Name)
                ' Index is written as the element holds it. LoadRXGC_0_06 reads it as a zero-based
                ' position in locResources, and -1 or any value outside that list means no
                ' resource.
                writer.WriteLine(chara_element.Index)
                ' The color count comes from the resource's mask list, not from Colors, so Colors
                ' must hold at least that many entries. With no mask list a count of 0 is written
                ' and no color lines follow.
                If Not chara_element.Resource.MaskColors Is Nothing Then
                    writer.WriteLine(chara_element.Resource.MaskColors.Count.ToString)
                    For j As Integer = 1 To chara_element.Resource.MaskColors.Count
                        writer.WriteLine(chara_element.Colors(j - 1))
                    Next
                Else
                    writer.WriteLine(0)
                End If
                ' Shifts are written for every current template, taken from TemplateShift at the
                ' same position as in myTemplates. Each is tagged with its key, so the loader can
                ' match shifts by key even when the template list differs.
                writer.WriteLine(myTemplates.Count.ToString)
                For j As Integer = 1 To myTemplates.Count
                    writer.WriteLine(myTemplates(j - 1).Key)
                    writer.WriteLine(chara_element.TemplateShift(j - 1).X.ToString)
                    writer.WriteLine(chara_element.TemplateShift(j - 1).Y.ToString)
                Next
            Next
        End Using
    End Sub

    Public Function LoadCharacterData(ByVal path As String) As List(Of gen3CharacterElement)
        ' An unknown version string, including any newer one, falls through to the current reader
        ' below.
        Select Case GetRXGCSaveVersion(path)
            Case "0.05" : Return LoadRXGC_0_05(path)
            Case "0.06" : Return LoadRXGC_0_06(path)
        End Select
        Return LoadRXGC_0_06(path)
    End Function

    ''' <summary>
    ''' Older layout: one category for the whole file, then a part count and, for each part, its
    ''' name, a one-based resource index and a color count with its colors. No template shifts are
    ''' stored. Returns Nothing after showing a message when the category is unknown.
    ''' </summary>
    Private Function LoadRXGC_0_05(ByVal path As String) As List(Of gen3CharacterElement)
        Dim ret As New List(Of gen3CharacterElement)
        Using reader As New System.IO.StreamReader(path)
            'Define Indizes
            Dim category_name As String = reader.ReadLine
            Dim category_index As Integer = -1
            ' The loop does not stop on a match, so with duplicate names the last matching
            ' category wins. The same holds for the part searches below.
            For i As Integer = 1 To myCategories.Count
                If myCategories(i - 1).Name = category_name Then category_index = i - 1
            Next
            If category_index = -1 Then
                MessageBox.Show("This character was saved with a category which does not exist in the editor. The file cannot be loaded", "Unable to load character", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return Nothing
            End If
            Dim myCategory As gen2Category = myCategories(category_index)
            'Read per Part
            Dim part_count As Integer = Val(reader.ReadLine)
            For j As Integer = 1 To part_count
                'Search Part
                Dim part_name As String = reader.ReadLine
                Dim part_index As Integer = -1
                For k As Integer = 1 To myCategory.Parts.Count
                    If myParts(myCategory.Parts(k - 1)).Name = part_name Then part_index = k - 1
                Next
                'Part Exists
                If part_index > -1 Then
                    Dim charelem As gen3CharacterElement
                    charelem.Category = category_index
                    ' part_index is a position within the category's own part list, and the
                    ' element keeps the myParts index stored at that position.
                    charelem.Part = myCategory.Parts(part_index)
                    charelem.TemplateShift = New List(Of Point)
                    ' The older layout has no shifts, so every current template gets a zero shift.
                    ' This keeps TemplateShift the same length as myTemplates, as
                    ' SaveCharacterData expects.
                    For Each myTemp In myTemplates
                        charelem.TemplateShift.Add(New Point(0, 0))
                    Next
                    Dim myPart As gen2Part = myParts(myCategory.Parts(part_index))
                    'Load Resources
                    locResources = New List(Of gen2Resource)
                    For Each resource In myResources
                        If resource.Category = myCategory.Name And resource.Part = myPart.Name Then locResources.Add(resource)
                    Next
                    ' Saved indices here are one-based. For example, 3 selects locResources(2) and
                    ' is kept as Index 2, while 0 or anything past the list count means no
                    ' resource.
                    Dim resource_index As Integer = Val(reader.ReadLine)

                    'New Version: No more load in the save files, empty resources
                    If resource_index > locResources.Count Or resource_index < 1 Then
                        charelem.Resource = Nothing
                        charelem.Index = -1
                        charelem.Colors = New List(Of Integer)

                        ' The color lines are still read even though no resource keeps them, so
                        ' the next part's name comes from the right line.
                        Dim lim As Integer = Val(reader.ReadLine)
                        'Add Colors
                        For j1 As Integer = 1 To lim
                            reader.ReadLine()
                        Next
                        ret.Add(charelem)
                    Else
                        '/New Version

                        charelem.Resource = locResources(resource_index - 1)
                        charelem.Index = resource_index - 1
                        charelem.Colors = New List(Of Integer)
                        Dim lim As Integer = Val(reader.ReadLine)
                        'Add Colors
                        For j1 As Integer = 1 To lim
                            ' Only as many colors as the resource has masks are kept, and extra
                            ' saved colors are read and discarded. With 3 masks and 5 saved
                            ' colors, colors 1 to 3 are kept and the last two lines are skipped.
                            If j1 <= locResources(resource_index - 1).MaskColors.Count Then
                                Dim current_color As Integer = Val(reader.ReadLine)
                                ' A saved color above myColors.Count is replaced by 0, the same
                                ' value used for padding below.
                                If current_color <= myColors.Count Then
                                    charelem.Colors.Add(current_color)
                                Else
                                    charelem.Colors.Add(0)
                                End If
                            Else
                                reader.ReadLine()
                            End If
                        Next
                        ' Pads with 0 when the file stored fewer colors than the resource has
                        ' masks, so Colors ends with one entry per mask. For example, 3 masks and
                        ' 1 saved color give the saved color followed by two zeros. When lim is
                        ' larger, this loop does not run.
                        For j1 As Integer = lim + 1 To locResources(resource_index - 1).MaskColors.Count
                            charelem.Colors.Add(0)
                        Next
                        ret.Add(charelem)
                    End If

                    '/Part Exists
                Else
                    'Part Removed
                    reader.ReadLine()
                    ' The part is no longer in the category: its resource index line has just been
                    ' skipped, and the color count and colors are skipped too, so the reader lands
                    ' on the next part's name.
                    Dim lim As Integer = Val(reader.ReadLine)
                    'Add Colors
                    For j1 As Integer = 1 To lim
                        reader.ReadLine()
                    Next
                End If
            Next
        End Using
        Return ret
    End Function

    ''' <summary>
    ''' Current layout written by SaveCharacterData, with the version line skipped first. Each
    ''' element is rebuilt from names and keys against the current editor lists. Elements whose
    ''' category or part is gone are read past line by line and left out of the result.
    ''' </summary>
    Private Function LoadRXGC_0_06(ByVal path As String) As List(Of gen3CharacterElement)
        Dim ret As New List(Of gen3CharacterElement)
        Using reader As New System.IO.StreamReader(path)
            reader.ReadLine()
            Dim character_element_count As Integer = Val(reader.ReadLine)

            'Based on the amount of character elements to load
            For i As Integer = 1 To character_element_count
                'Define Category
                Dim category_name As String = reader.ReadLine
                Dim category_index As Integer = -1
                'Get current Category Index
                For j As Integer = 1 To myCategories.Count
                    If myCategories(j - 1).Name = category_name Then category_index = j - 1
                Next
                'Exists?
                If category_index > -1 Then
                    Dim myCategory As gen2Category = myCategories(category_index)

                    'Define Part
                    Dim part_name As String = reader.ReadLine
                    Dim part_index As Integer = -1
                    For j As Integer = 1 To myCategory.Parts.Count
                        If myParts(myCategory.Parts(j - 1)).Name = part_name Then part_index = j - 1
                    Next

                    'Exists
                    If part_index > -1 Then


                        'Fill the Dictionary
                        Dim charelem As gen3CharacterElement
                        charelem.Category = category_index
                        charelem.Part = myCategory.Parts(part_index)
                        Dim myPart As gen2Part = myParts(myCategory.Parts(part_index))

                        'Create Resource List
                        locResources = New List(Of gen2Resource)
                        For Each resource In myResources
                            If resource.Category = myCategory.Name And resource.Part = myPart.Name Then locResources.Add(resource)
                        Next

                        Dim resource_index As Integer = Val(reader.ReadLine)
                        ' Index is zero-based here. -1, as saved for an element without a
                        ' resource, and any value beyond the filtered list both lead to the
                        ' no-resource branch.
                        If resource_index >= 0 AndAlso resource_index <= locResources.Count - 1 Then

                            charelem.Resource = locResources(resource_index)
                            charelem.Index = resource_index
                            charelem.Colors = New List(Of Integer)
                            Dim color_count As Integer = Val(reader.ReadLine)
                            'Add Colors
                            For c As Integer = 1 To color_count
                                ' Same trimming and padding as the older reader: colors beyond the
                                ' resource's mask count are discarded and missing ones become 0,
                                ' giving exactly one color per mask.
                                If c <= locResources(resource_index).MaskColors.Count Then
                                    Dim current_color As Integer = Val(reader.ReadLine)
                                    If current_color <= myColors.Count Then
                                        charelem.Colors.Add(current_color)
                                    Else
                                        charelem.Colors.Add(0)
                                    End If
                                Else
                                    reader.ReadLine()
                                End If
                            Next
                            For c As Integer = color_count + 1 To locResources(resource_index).MaskColors.Count
                                charelem.Colors.Add(0)
                            Next
                        Else
                            charelem.Resource = Nothing
                            charelem.Index = -1
                            charelem.Colors = New List(Of Integer)
                            ' Without a resource the colors are read past and dropped, leaving
                            ' Colors empty and the reader on the template count line.
                            Dim lim As Integer = Val(reader.ReadLine)
                            'Add Colors
                            For j1 As Integer = 1 To lim
                                reader.ReadLine()
                            Next
                        End If

                        'We possibly included shifts
                        Dim template_count As Integer = Val(reader.ReadLine)

                        Dim template_keys As New List(Of String)
                        Dim template_shifts As New List(Of Point)
                        For j As Integer = 1 To template_count
                            Dim loc_key As String = reader.ReadLine
                            ' Arguments are evaluated left to right, so the first of the two lines
                            ' becomes X and the second Y, matching the save order.
                            Dim loc_shift As New Point(Val(reader.ReadLine), Val(reader.ReadLine))
                            template_keys.Add(loc_key)
                            template_shifts.Add(loc_shift)
                        Next

                        ' Rebuilds shifts in the order of the current myTemplates. Each template
                        ' takes the first saved shift whose key equals its own, templates with no
                        ' saved key get (0, 0), and saved keys no longer in myTemplates are
                        ' dropped. For example, saved keys B and A against current templates A, B,
                        ' C give A's shift, then B's shift, then (0, 0).
                        charelem.TemplateShift = New List(Of Point)
                        For j As Integer = 1 To myTemplates.Count
                            Dim added As Boolean = False
                            For k As Integer = 1 To template_keys.Count
                                If template_keys(k - 1) = myTemplates(j - 1).Key Then
                                    charelem.TemplateShift.Add(template_shifts(k - 1))
                                    added = True
                                    Exit For
                                End If
                            Next
                            If Not added Then
                                charelem.TemplateShift.Add(New Point(0, 0))
                            End If
                        Next

                        ret.Add(charelem)
                    Else
                        'Part Removed
                        reader.ReadLine()
                        ' The resource index was skipped above, then the colors and the key, X and
                        ' Y triplets are skipped in the counts the save wrote, so the next element
                        ' starts on its category line.
                        Dim color_count As Integer = Val(reader.ReadLine)
                        'Add Colors
                        For j As Integer = 1 To color_count
                            reader.ReadLine()
                        Next
                        Dim template_count As Integer = Val(reader.ReadLine)
                        'Possible Template Shifts
                        For j As Integer = 1 To template_count
                            reader.ReadLine()
                            reader.ReadLine()
                            reader.ReadLine()
                        Next
                    End If
                Else
                    'Name
                    reader.ReadLine()
                    ' Unknown category: the part name and resource index lines are skipped, then
                    ' the color and template blocks are skipped as in the removed-part case.
                    reader.ReadLine()
                    'Skip colors
                    Dim color_count As Integer = Val(reader.ReadLine)
                    For j As Integer = 1 To color_count
                        reader.ReadLine()
                    Next
                    'Skip Templates
                    Dim template_count As Integer = Val(reader.ReadLine)
                    'Possible Template Shifts
                    For j As Integer = 1 To template_count
                        reader.ReadLine()
                        reader.ReadLine()
                        reader.ReadLine()
                    Next
                End If
            Next
        End Using

        Return ret
    End Function

    ''' <summary>
    ''' Reads only the first line. "v0.06" gives "0.06", while a first line without the leading v,
    ''' such as the category name that starts the older layout, is reported as "0.05".
    ''' </summary>
    Private Function GetRXGCSaveVersion(ByVal path As String) As String
        Using reader As New System.IO.StreamReader(path)
            Dim first_line As String = reader.ReadLine
            If Mid(first_line, 1, 1) = "v" Then
                Return Mid(first_line, 2, first_line.Length - 1)
            Else
                Return "0.05"
            End If
        End Using
    End Function

End Module
