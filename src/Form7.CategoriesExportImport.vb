' Edits the category list, exports checked templates and resources to a binary .rxge package, and
' imports such packages or resource folders into the form's lists. Categories, templates,
' resources, parts and mask colours live in form-level lists that these handlers edit in place.
' Each resource holds one file list per template, indexed by template position, so adding a
' template means growing every resource's Files array. Export writes a header, then the checked
' templates, then each checked resource with its masks, icon and per-template images, all in one
' fixed order. Import loads a package, maps its ticked templates to local ones by key, then
' rebuilds each ticked resource against local categories, parts, masks and names, and writes its
' images under the Resources folder.
Partial Public Class Form7
    Inherits Form

    'Category management page
    Private Sub lstManageParts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstManageParts.SelectedIndexChanged
        ' Runs only with a category selected and while the parts list's Tag is not "Update", so
        ' the list being refilled by code doesn't overwrite stored parts. Parts becomes the list
        ' positions of all checked items; checking items 0 and 3 stores {0, 3}, so list positions
        ' must line up with myParts.
        If lstManageCategories.SelectedIndex > -1 And lstManageParts.Tag.ToString <> "Update" Then
            Dim cat As gen2Category = myCategories(lstManageCategories.SelectedIndex)
            cat.Parts = New List(Of Integer)
            For Each ch As Integer In lstManageParts.CheckedIndices
                cat.Parts.Add(ch)
            Next
            ' Writes cat back into myCategories: inserting at the selected index pushes the old
            ' entry to index+1, which the next line removes, so the count and order stay
            ' unchanged.
            myCategories.Insert(lstManageCategories.SelectedIndex, cat)
            myCategories.RemoveAt(lstManageCategories.SelectedIndex + 1)
        End If
    End Sub

    Private Sub btnManageAddCategory_Click(sender As Object, e As EventArgs) Handles btnManageAddCategory.Click
        Dim buffercat As gen2Category
        buffercat.Name = GetNewCategoryName()
        buffercat.Parts = New List(Of Integer)
        myCategories.Add(buffercat)
        ' category_old_names runs parallel to myCategories: every add pushes a Nothing slot and
        ' every removal drops the slot at the same index, so both lists must always change
        ' together.
        category_old_names.Add(Nothing)
        UpdateCategoryList()
        lstManageCategories.SelectedIndex = (lstManageCategories.Items.Count - 1)
    End Sub

    Private Sub btnManageDuplicateCategory_Click(sender As Object, e As EventArgs) Handles btnManageDuplicateCategory.Click
        If lstManageCategories.SelectedIndex > -1 Then
            Dim selid As Integer = lstManageCategories.SelectedIndex
            Dim buffercat As gen2Category
            buffercat.Name = GetNewCategoryName()
            buffercat.Parts = New List(Of Integer)
            ' Part indices are copied into a new list, so later edits to either category's parts
            ' leave the other unchanged.
            For Each i As Integer In myCategories(selid).Parts
                buffercat.Parts.Add(i)
            Next
            myCategories.Add(buffercat)
            category_old_names.Add(Nothing)
            UpdateCategoryList()
            lstManageCategories.SelectedIndex = (lstManageCategories.Items.Count - 1)
        End If
    End Sub

    ''' <summary>
    ''' Tries Category1, Category2 and so on, and returns the first name no category uses. With
    ''' Category1 and Category3 present it returns Category2; with no categories it returns
    ''' Category1.
    ''' </summary>
    Private Function GetNewCategoryName() As String
        Dim categorynames As New List(Of String)
        For Each cgr As gen2Category In myCategories
            categorynames.Add(cgr.Name)
        Next

        Dim int As Integer = 0
        Dim proposedname As String = ""
        Do
            int += 1
            proposedname = "Category" & int.ToString
        Loop While categorynames.Contains(proposedname)

        Return proposedname
    End Function

    Private Sub btnManageRemoveCategory_Click(sender As Object, e As EventArgs) Handles btnManageRemoveCategory.Click
        If lstManageCategories.SelectedIndex > -1 Then
            ' The index is kept before removal so the selection can be restored afterwards.
            Dim selindex As Integer = lstManageCategories.SelectedIndex
            myCategories.RemoveAt(lstManageCategories.SelectedIndex)
            category_old_names.RemoveAt(selindex)
            UpdateCategoryList()
            ' Keeps the same position, which now shows the following category. Removing index 3 of
            ' four selects index 2. Removing the only category clears and disables the editor
            ' instead.
            If selindex < lstManageCategories.Items.Count Then
                lstManageCategories.SelectedIndex = selindex
            ElseIf lstManageCategories.Items.Count > 0 Then
                lstManageCategories.SelectedIndex = selindex - 1
            Else
                btnManageDuplicateCategory.Enabled = False
                btnManageRemoveCategory.Enabled = False
                txtManageCategoryName.Text = ""
                txtManageCategoryName.Enabled = False
                lstManageParts.Items.Clear()
            End If
        End If
    End Sub

    'Export page
    Private Sub InitializeExportPage()
        ' Every template is listed as "Name (Key)" and checked by default. Resources are listed
        ' unchecked. Both lists follow the order of myTemplates and myResources, so list positions
        ' index those lists directly.
        chkExportTemplates.BeginUpdate()
        chkExportTemplates.Items.Clear()
        For Each tmp As gen2Template In myTemplates
            chkExportTemplates.Items.Add(tmp.Name & " (" & tmp.Key & ")")
            chkExportTemplates.SetItemChecked(chkExportTemplates.Items.Count - 1, True)
        Next
        chkExportTemplates.EndUpdate()

        chkExportResources.BeginUpdate()
        chkExportResources.Items.Clear()
        For Each res As gen2Resource In myResources
            chkExportResources.Items.Add(res.Category & " - " & res.Name)
        Next
        chkExportResources.EndUpdate()

        ' The resource list was just cleared, so this blanks the icon and details.
        UpdateExportData()
        ' Export controls are enabled only when at least one resource and one template exist.
        If myResources.Count > 0 And myTemplates.Count > 0 Then
            btnExportSelectAll.Enabled = True
            btnExportSelectNone.Enabled = True
            btnExport.Enabled = True
        Else
            btnExportSelectAll.Enabled = False
            btnExportSelectNone.Enabled = False
            btnExport.Enabled = False
        End If

        grpPageExportResources.Visible = True
        grpPageStart.Visible = False
        btnBack.Enabled = True
        btnNext.Text = "|| Done ||"
        btnNext.Enabled = True
    End Sub

    Private Sub UpdateExportData()
        ' Shows the first highlighted resource, whatever its check state. The icon comes from
        ' Resources\<Category>_<Name>_icon.png; a resource without an icon shows the built-in
        ' missing icon.
        If chkExportResources.SelectedIndices.Count > 0 Then
            Dim res As gen2Resource = myResources(chkExportResources.SelectedIndices(0))
            If res.hasIcon Then
                Dim buffer As String = My.Application.Info.DirectoryPath & "\Resources\"
                buffer &= res.Category & "_" & res.Name & "_icon.png"
                picExportIcon.Image = GetImageFromStream(buffer)
            Else
                picExportIcon.Image = My.Resources.missingicon
            End If
            lblExportResourceData.Text = "Part : " & res.Part & vbCrLf & "Credits : " & res.Credits
        Else
            lblExportResourceData.Text = ""
            picExportIcon.Image = Nothing
        End If
    End Sub

    Private Sub btnExportSelectAll_Click(sender As Object, e As EventArgs) Handles btnExportSelectAll.Click
        For i As Integer = 0 To chkExportResources.Items.Count - 1
            chkExportResources.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnExportSelectNone_Click(sender As Object, e As EventArgs) Handles btnExportSelectNone.Click
        For i As Integer = 0 To chkExportResources.Items.Count - 1
            chkExportResources.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub chkExportResources_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkExportResources.SelectedIndexChanged
        UpdateExportData()
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Dim svd As New SaveFileDialog With {
            .CheckPathExists = True,
            .Filter = "RPG Maker MV Extended Generator Export File (*.rxge)|*.rxge",
            .OverwritePrompt = True,
            .Title = "Enter the export filename"
        }

        If svd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The form is disabled while the file is written.
            Me.Enabled = False

            Using cw As New IO.FileStream(svd.FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Using bw As New IO.BinaryWriter(cw)
                    ' Header: a UInteger all-ones marker, the length-prefixed string "RXGE", the
                    ' marker again, then myVersion. Every field after this must be read back in
                    ' exactly the order it is written here.
                    bw.Write(UInteger.MaxValue)
                    bw.Write("RXGE")
                    bw.Write(UInteger.MaxValue)
                    bw.Write(myVersion)

                    'Templates
                    bw.Write(chkExportTemplates.CheckedIndices.Count)
                    ' Each checked template is written as name, key, the four Dimension values,
                    ' the two ElementsPerSheet values, a count-prefixed list of priority strings,
                    ' and Coloring.
                    For Each c In chkExportTemplates.CheckedIndices
                        Dim index As Integer = CInt(c)
                        bw.Write(myTemplates(index).Name)
                        bw.Write(myTemplates(index).Key)
                        bw.Write(myTemplates(index).Dimension.X)
                        bw.Write(myTemplates(index).Dimension.Y)
                        bw.Write(myTemplates(index).Dimension.Width)
                        bw.Write(myTemplates(index).Dimension.Height)
                        bw.Write(myTemplates(index).ElementsPerSheet.X)
                        bw.Write(myTemplates(index).ElementsPerSheet.Y)

                        bw.Write(myTemplates(index).Priorities.Count)
                        For Each p As String In myTemplates(index).Priorities
                            bw.Write(p)
                        Next

                        bw.Write(myTemplates(index).Coloring)
                    Next

                    'Resources
                    bw.Write(chkExportResources.CheckedIndices.Count)
                    ' Each checked resource follows with category, icon flag, name, credits and
                    ' part.
                    For Each c In chkExportResources.CheckedIndices
                        Dim res As gen2Resource = myResources(CInt(c))
                        bw.Write(res.Category)
                        bw.Write(res.hasIcon)
                        bw.Write(res.Name)
                        bw.Write(res.Credits)
                        bw.Write(res.Part)

                        ' Each mask entry is its myMasksColors index. For -1 nothing follows.
                        ' Otherwise the mask's name, AffectAll flag and R, G, B are written
                        ' inline, so the package carries the colours themselves and not only local
                        ' indices.
                        bw.Write(res.MaskColors.Count)
                        For Each mc As Integer In res.MaskColors
                            bw.Write(mc)
                            If mc > -1 Then
                                bw.Write(myMasksColors(mc).Name)
                                bw.Write(myMasksColors(mc).AffectAll)
                                bw.Write(myMasksColors(mc).RGB.R)
                                bw.Write(myMasksColors(mc).RGB.G)
                                bw.Write(myMasksColors(mc).RGB.B)
                            End If
                        Next

                        'Icon
                        AddFileToStream(bw, My.Application.Info.DirectoryPath & "\Resources\" & res.Category & "_" & res.Name & "_icon.png")

                        'Files
                        For Each c2 In chkExportTemplates.CheckedIndices
                            ' The resource's file blocks follow the checked templates in the same
                            ' order as the template section, so the i-th block belongs to the i-th
                            ' exported template. res.Files is indexed by local template position.
                            Dim index As Integer = CInt(c2)
                            ' Each block is its file count, then per file its mask flag, mask ID,
                            ' name, subpart, template, and image data.
                            bw.Write(res.Files(index).Count)

                            For Each fil As gen2FileInfo In res.Files(index)
                                bw.Write(fil.hasMaskFile)
                                bw.Write(fil.MaskID)
                                bw.Write(fil.Name)
                                bw.Write(fil.SubPart)
                                bw.Write(fil.Template)

                                ' The image path is Resources\<Category>_<Name>_<FileName>.png,
                                ' and the mask image uses the same stem plus "_c.png". The mask
                                ' block is written only when hasMaskFile is set, so a reader must
                                ' check that flag first.
                                Dim pathbuffer As String = My.Application.Info.DirectoryPath & "\Resources\"
                                pathbuffer &= res.Category & "_" & res.Name & "_" & fil.Name
                                AddFileToStream(bw, pathbuffer & ".png")
                                If fil.hasMaskFile Then AddFileToStream(bw, pathbuffer & "_c.png")
                            Next
                        Next
                    Next
                End Using
            End Using

            Me.Enabled = True
            MessageBox.Show("Exportation complete.", "Exportation complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Writes an Int32 byte length followed by the raw bytes. A missing file is written as length 0
    ''' with no bytes, the same as an empty file. The length goes through the BinaryWriter, but the
    ''' bytes go straight to its base stream.
    ''' </summary>
    Private Sub AddFileToStream(ByRef strmb As IO.BinaryWriter, path As String)
        If IO.File.Exists(path) Then
            Dim cw As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            ' New Byte(n - 1) holds exactly Length bytes; an empty file gives a zero-length array.
            Dim bufferarray As Byte() = New Byte(CInt(cw.Length - 1)) {}
            cw.Read(bufferarray, 0, CInt(cw.Length))
            strmb.Write(bufferarray.Length)
            strmb.BaseStream.Write(bufferarray, 0, bufferarray.Length)
            cw.Close()
        Else
            strmb.Write(0)
        End If
    End Sub

    'Import package page
    Private Sub InitializeRXGEImportPage()
        ' Resets the package page. Start stays disabled until a package is loaded, and Next stays
        ' disabled until an import completes.
        chkImportRXGEResources.Items.Clear()
        chkImportRXGETemplates.Items.Clear()
        lblImportRXGEFile.Text = "Please select a file."
        picImportRXGEIcon.Image = Nothing
        lblImportRXGECredits.Text = ""
        btnImportRXGEStart.Enabled = False

        grpPageImportRXGE.Visible = True
        grpPageAddNewResources.Visible = False
        btnBack.Enabled = True
        btnNext.Text = "|| Done ||"
        btnNext.Enabled = False
    End Sub

    Private Sub btnImportRXGESelectFile_Click(sender As Object, e As EventArgs) Handles btnImportRXGESelectFile.Click
        Dim ofd As New OpenFileDialog With {
            .CheckFileExists = True,
            .CheckPathExists = True,
            .Filter = "RPG Maker MV Extended Generator Export File (*.rxge)|*.rxge",
            .Multiselect = False,
            .ReadOnlyChecked = False,
            .ShowHelp = False,
            .ShowReadOnly = False
        }

        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblImportRXGEFile.Text = ofd.FileName
            chkImportRXGETemplates.BeginUpdate()
            chkImportRXGEResources.BeginUpdate()
            chkImportRXGETemplates.Items.Clear()
            chkImportRXGEResources.Items.Clear()
            ' ress_import holds the whole loaded package. Its templates and ressources are listed
            ' in order and all ticked, so list positions index them directly in the handlers
            ' below.
            ress_import = Versioning_RXGE.LoadExportPackage(ofd.FileName)
            For Each t As gen2Template In ress_import.templates
                chkImportRXGETemplates.Items.Add(t.Name & " (" & t.Key & ")")
                chkImportRXGETemplates.SetItemChecked(chkImportRXGETemplates.Items.Count - 1, True)
            Next
            For Each r As gen2ImporterResource In ress_import.ressources
                chkImportRXGEResources.Items.Add(r.Category & " - " & r.Name)
                chkImportRXGEResources.SetItemChecked(chkImportRXGEResources.Items.Count - 1, True)
            Next
            chkImportRXGETemplates.EndUpdate()
            chkImportRXGEResources.EndUpdate()

            btnImportRXGEStart.Enabled = True
        End If
    End Sub

    Private Sub chkImportRXGEResources_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkImportRXGEResources.SelectedIndexChanged
        If chkImportRXGEResources.SelectedIndex > -1 Then
            ' Icon and credits are picked by list position from the loaded package.
            picImportRXGEIcon.Image = ress_import.ressources(chkImportRXGEResources.SelectedIndex).Icon
            lblImportRXGECredits.Text = "Credits : " & vbCrLf & ress_import.ressources(chkImportRXGEResources.SelectedIndex).Credits
        End If
    End Sub


    Private Sub btnImportRXGEStart_Click(sender As Object, e As EventArgs) Handles btnImportRXGEStart.Click
        ' Needs at least one ticked resource and one ticked template; otherwise the click does
        ' nothing.
        If chkImportRXGEResources.CheckedIndices.Count > 0 And chkImportRXGETemplates.CheckedIndices.Count > 0 Then
            Me.Enabled = False
            ' Collects the path of every image written during this import.
            new_copied_files = New List(Of String)
            ' Entry i holds the local myTemplates index for the i-th ticked package template, in
            ' CheckedIndices order. For example, with five local templates, package template 0
            ' matching local key index 4, and package template 2 new and appended at index 5, the
            ' table is {4, 5}.
            Dim indextranslationtable As New List(Of Integer)

            For Each z In chkImportRXGETemplates.CheckedIndices
                'Iterating through selected templates
                Dim index As Integer = CInt(z)
                ' Package templates are matched to local ones by Key only; name and dimensions are
                ' not compared.
                Dim buffer As gen2Template = ress_import.templates(index)
                Dim templatefound As Boolean = False
                For i As Integer = 0 To myTemplates.Count - 1
                    'Checking if template exists in my library
                    If myTemplates(i).Key = buffer.Key Then
                        indextranslationtable.Add(i)
                        templatefound = True
                    End If
                Next
                If Not templatefound Then
                    'Template does not exist and is added
                    Dim copyint As Integer = 1
                    Dim finalkey As String = buffer.Key
                    While ValidateTemplateKeys(buffer.Key, "") = False
                        finalkey = buffer.Key & "-" & copyint.ToString
                        copyint += 1
                    End While
                    ' A template with no local match is appended with its fields copied, and its
                    ' new index goes into the table.
                    Dim template As gen2Template
                    template.Coloring = buffer.Coloring
                    template.Dimension = buffer.Dimension
                    template.Key = finalkey
                    template.Name = buffer.Name
                    template.Priorities = buffer.Priorities
                    template.ElementsPerSheet = buffer.ElementsPerSheet
                    myTemplates.Add(template)
                    indextranslationtable.Add(myTemplates.Count - 1)
                    ' Every existing resource gets one more Files slot, holding an empty list for
                    ' the new template, so Files.Length keeps matching myTemplates.Count. ReDim to
                    ' upper bound Files.Count grows the length by one: 5 slots become 6, and slot
                    ' 5 lines up with the template just added at index 5. The changed resource is
                    ' written back with the insert-then-remove swap.
                    For i As Integer = myResources.Count To 1 Step -1
                        Dim resource As gen2Resource = myResources(i - 1)
                        ReDim Preserve resource.Files(resource.Files.Count)
                        resource.Files(resource.Files.Count - 1) = New List(Of gen2FileInfo)
                        myResources.Insert(i - 1, resource)
                        myResources.RemoveAt(i)
                    Next
                End If
                'Template is correctly indexed

            Next

            'Adding resources 
            For Each c In chkImportRXGEResources.CheckedIndices
                Dim index As Integer = CInt(c)
                Dim buffer As gen2ImporterResource = ress_import.ressources(index)
                Dim newressource As gen2Resource

                'Category creation if needed
                Dim categoryindex As Integer = -1
                Dim foundcat As Boolean = False
                Dim catname As String = buffer.Category
                For i As Integer = 1 To myCategories.Count
                    If myCategories(i - 1).Name = catname Then
                        foundcat = True
                        categoryindex = i - 1
                    End If
                Next
                If Not foundcat Then
                    Dim nc As gen2Category
                    nc.Name = catname
                    nc.Parts = New List(Of Integer)
                    myCategories.Add(nc)
                    categoryindex = myCategories.Count - 1
                End If
                newressource.Category = catname

                'Part creation if needed
                Dim partname As String = buffer.Part
                Dim foundpart As Boolean = False
                Dim partindex As Integer = -1
                ' The part is found by exact name. A new part uses its name as its folder and
                ' starts with no subparts.
                For i As Integer = 1 To myParts.Count
                    If myParts(i - 1).Name = partname Then
                        foundpart = True
                        partindex = i - 1
                    End If
                Next
                If Not foundpart Then
                    Dim part As gen2Part
                    part.Folder = partname
                    part.Name = partname
                    part.Subparts = New List(Of String)
                    myParts.Add(part)
                    partindex = myParts.Count - 1
                End If
                newressource.Part = partname
                ' Registers the part under the category once. Adding to the Parts list changes the
                ' list object the stored category refers to, so no write-back is needed here.
                If Not myCategories(categoryindex).Parts.Contains(partindex) Then myCategories(categoryindex).Parts.Add(partindex)

                ' Maps the package's mask ID, stored as a string key, to a local myMasksColors
                ' index. A package mask whose RGB equals a local one reuses that index; otherwise
                ' it is appended. Package ID 7 matching local mask 2 stores "7" → 2.
                Dim maskcolortranslator As New Collection

                'Masks
                newressource.MaskColors = New List(Of Integer)
                ' maskindex keeps MaskColors and MaskColorsID in step, since both are walked by
                ' the same position.
                Dim maskindex As Integer = 0
                For Each msk As gen3Mask In buffer.MaskColors
                    Dim maskfound As Boolean = False
                    For i As Integer = 1 To myMasksColors.Count
                        If myMasksColors(i - 1).RGB = msk.RGB Then
                            maskfound = True
                            newressource.MaskColors.Add(i - 1)
                            maskcolortranslator.Add(i - 1, buffer.MaskColorsID(maskindex).ToString)
                        End If
                    Next
                    If Not maskfound Then
                        myMasksColors.Add(msk)
                        newressource.MaskColors.Add(myMasksColors.Count - 1)
                        maskcolortranslator.Add(myMasksColors.Count - 1, buffer.MaskColorsID(maskindex).ToString)
                    End If
                    maskindex += 1
                Next

                'Naming
                Dim resourcename As String = buffer.Name
                Dim copynumber As Integer = 1
                ' "Hero" becomes "Hero-1", then "Hero-2", until ValidateResourceName accepts it
                ' for this category and part. The final name is also the stem of every image file
                ' written below.
                While ValidateResourceName(catname, partname, resourcename) = False
                    resourcename = buffer.Name & "-" & copynumber.ToString
                    copynumber += 1
                End While
                newressource.Name = resourcename
                newressource.Credits = buffer.Credits
                newressource.hasIcon = buffer.hasIcon

                'Icon importation
                If buffer.Icon IsNot Nothing Then
                    Dim basepath As String = My.Application.Info.DirectoryPath & "\Resources\" & catname & "_" & resourcename & "_icon.png"
                    If IsInResourcesFolder(basepath) Then
                        If IO.File.Exists(basepath) Then IO.File.Delete(basepath)
                        SaveImageToStream(buffer.Icon, basepath)
                        new_copied_files.Add(basepath)
                    End If
                End If

                'Files
                ReDim newressource.Files(myTemplates.Count - 1)
                ' Local templates that no ticked package template fills keep an empty list.
                For i As Integer = 1 To myTemplates.Count
                    newressource.Files(i - 1) = New List(Of gen2FileInfo)
                Next
                ' The package's file blocks follow its own templates: the i-th ticked template's
                ' block is read at its package index k and stored at the translated local
                ' template index.
                For i As Integer = 1 To indextranslationtable.Count
                    ' CheckedIndices is in the same order used to build the table, so i - 1 pairs
                    ' package index k with its local template.
                    Dim k As Integer = chkImportRXGETemplates.CheckedIndices(i - 1)
                    newressource.Files(indextranslationtable(i - 1)) = New List(Of gen2FileInfo)
                    For z As Integer = 1 To buffer.Files(k).Count
                        With buffer
                            Dim newfileinfo As gen2FileInfo
                            Dim fileinfo As gen2FileInfo = .Files(k)(z - 1)

                            newfileinfo.hasMaskFile = fileinfo.hasMaskFile
                            ' Mask IDs are translated through maskcolortranslator: with the
                            ' mapping above, 7 becomes 2. A -1, or an ID absent from the package's
                            ' mask list, becomes -1.
                            If fileinfo.MaskID = -1 Then
                                newfileinfo.MaskID = -1
                            ElseIf maskcolortranslator.Contains(fileinfo.MaskID.ToString) Then
                                newfileinfo.MaskID = CInt(maskcolortranslator(fileinfo.MaskID.ToString))
                            Else
                                newfileinfo.MaskID = -1
                            End If
                            newfileinfo.Name = fileinfo.Name
                            newfileinfo.Template = fileinfo.Template
                            newfileinfo.SubPart = fileinfo.SubPart
                            ' Each file's subpart is added to the part's Subparts if the part
                            ' doesn't already have it.
                            If Not myParts(partindex).Subparts.Contains(fileinfo.SubPart) Then myParts(partindex).Subparts.Add(fileinfo.SubPart)
                            'Files Image importation
                            If buffer.Pics(k)(z - 1) IsNot Nothing Then
                                ' The image goes to
                                ' Resources\<Category>_<FinalName>_<FileName>.png, and only when
                                ' that path resolves under Resources. An existing file is
                                ' replaced, and the path is recorded.
                                Dim basepath As String = My.Application.Info.DirectoryPath & "\Resources\" & catname & "_" & resourcename & "_" & fileinfo.Name + ".png"
                                If IsInResourcesFolder(basepath) Then
                                    If IO.File.Exists(basepath) Then IO.File.Delete(basepath)
                                    SaveImageToStream(buffer.Pics(k)(z - 1), basepath)
                                    new_copied_files.Add(basepath)
                                End If
                            End If

                            'Files Mask Image importation
                            If buffer.MaskPics(k)(z - 1) IsNot Nothing Then
                                ' The mask image uses the same stem plus "_c.png", with the same
                                ' folder check, replacement and recording.
                                Dim basepath As String = My.Application.Info.DirectoryPath & "\Resources\" & catname & "_" & resourcename & "_" & fileinfo.Name + "_c.png"
                                If IsInResourcesFolder(basepath) Then
                                    If IO.File.Exists(basepath) Then IO.File.Delete(basepath)
                                    SaveImageToStream(buffer.MaskPics(k)(z - 1), basepath)
                                    new_copied_files.Add(basepath)
                                End If
                            End If
                            newressource.Files(indextranslationtable(i - 1)).Add(newfileinfo)
                        End With
                    Next
                Next
                ' The resource holds one file list per local template, including templates no
                ' ticked package template filled.
                myResources.Add(newressource)
            Next
            Me.Enabled = True
            ' Next is enabled only after an import has run, letting the wizard finish.
            btnNext.Enabled = True
            MessageBox.Show("Importation complete.", "Importation complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Both paths are resolved to absolute form, collapsing any ".." segments, and compared
    ''' case-insensitively. The trailing backslash on basedir makes a sibling folder such as
    ''' "ResourcesOld" fail the test.
    ''' </summary>
    Private Function IsInResourcesFolder(path As String) As Boolean
        Dim basedir As String = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\Resources\")
        Return IO.Path.GetFullPath(path).StartsWith(basedir, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Returns False when any template already uses key. Passing the same value as authorizedkey
    ''' always returns True, so a caller can exempt one key from the check.
    ''' </summary>
    Private Function ValidateTemplateKeys(key As String, Optional authorizedkey As String = "") As Boolean
        Dim vt = True
        For Each t As gen2Template In myTemplates
            If t.Key = key And key <> authorizedkey Then vt = False
        Next
        Return vt
    End Function

    'Directory import page
    Private Sub InitializeDirImportPage()
        ' Resets the folder import page. Start stays disabled until a valid folder and non-blank
        ' credits are given.
        btnImportDirStart.Enabled = False
        txtImportDirCredits.Text = ""
        txtImportDirFolder.Text = ""
        txtImportDirName.Text = ""
        pBarImportDir.Visible = False
        lblImportDirStatus.Text = ""
        grpPageImportDirectory.Visible = True
        grpPageAddNewResources.Visible = False
        btnBack.Enabled = True
        btnNext.Text = "|| Done ||"
        btnNext.Enabled = False
    End Sub

    Private Sub btnImportDirBrowse_Click(sender As Object, e As EventArgs) Handles btnImportDirBrowse.Click
        Dim fd As New FolderBrowserDialog With {
            .ShowNewFolderButton = False,
            .Description = "Select a folder with files organized like RPG Maker MV Generator"
        }

        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' A folder that passes CheckImportDirValidity fills the name from the folder name with
            ' spaces turned into underscores, so "My Pack" becomes "My_Pack". Start also needs
            ' non-blank credits.
            If CheckImportDirValidity(fd.SelectedPath) Then
                txtImportDirFolder.Text = fd.SelectedPath
                txtImportDirName.Text = Replace(IO.Path.GetFileName(fd.SelectedPath), " ", "_")
                btnImportDirStart.Enabled = Trim(txtImportDirCredits.Text) <> ""
            Else
                btnImportDirStart.Enabled = False
                MessageBox.Show("Please select a folder with the same hierarchical structure as RPG Maker MV default folder. You must have subfolder for Face, SV, TV, TVD or Variation.", "Incorrect folder selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub

    Private Sub txtImportDirFolder_TextChanged(sender As Object, e As EventArgs) Handles txtImportDirFolder.TextChanged
        Dim path As String = txtImportDirFolder.Text
        ' The same folder-and-credits rule is checked again whenever the folder path is typed.
        If CheckImportDirValidity(path) Then
            txtImportDirName.Text = Replace(IO.Path.GetFileName(path), " ", "_")
            btnImportDirStart.Enabled = Trim(txtImportDirCredits.Text) <> ""
        Else
            btnImportDirStart.Enabled = False
        End If
    End Sub

    Private Sub txtImportDirCredits_TextChanged(sender As Object, e As EventArgs) Handles txtImportDirCredits.TextChanged
        Dim path As String = txtImportDirFolder.Text
        ' Typing credits re-checks the folder and also refreshes the name from the folder name.
        If CheckImportDirValidity(path) Then
            txtImportDirName.Text = Replace(IO.Path.GetFileName(path), " ", "_")
            btnImportDirStart.Enabled = Trim(txtImportDirCredits.Text) <> ""
        Else
            btnImportDirStart.Enabled = False
        End If
    End Sub

    Private Sub txtImportDirName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImportDirName.KeyPress
        ' A typed space is replaced by a null character, keeping spaces out of the name just as
        ' the underscore substitution does.
        If CStr(e.KeyChar) = " " Then e.KeyChar = Chr(0)
    End Sub
End Class
