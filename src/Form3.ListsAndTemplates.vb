Imports System.IO

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    '================ FORM GENERATION ================
    'UpdateTemplatePreview is used to create a preview of the different templates assigned to the selected resource
    'The display is done as a set of colored reactangles, similar to the anchor display of a Panel or a Picture Box
    '-> UpdateTemplatePreview()
    '-> UpdateTemplateList()
    '-> UpdateCategoryList()
    '-> UpdatePartList()
    '-> UpdateResourcePartList()
    '-> UpdateMaskList()
    '-> UpdateResourceList()
    '-> UpdateFileList()

    Private Sub UpdateTemplatePreview()
        pnlPreviewForm.Controls.Clear()

        ' The preview covers the bounding box of all templates, from the smallest X and Y to the
        ' largest right and bottom edges.
        Dim MinX As Integer = Integer.MaxValue
        Dim MinY As Integer = Integer.MaxValue
        Dim MaxX As Integer = 0
        Dim MaxY As Integer = 0

        For Each tpl As gen2Template In myTemplates
            MinX = Math.Min(MinX, tpl.Dimension.X)
            MinY = Math.Min(MinY, tpl.Dimension.Y)
            MaxX = Math.Max(MaxX, tpl.Dimension.X + tpl.Dimension.Width)
            MaxY = Math.Max(MaxY, tpl.Dimension.Y + tpl.Dimension.Height)
        Next

        FormDimension.Width = MaxX - MinX
        FormDimension.Height = MaxY - MinY

        PreviewDimension.Width = pnlPreviewForm.Width
        PreviewDimension.Height = pnlPreviewForm.Height
        ' The box is stretched to fill the panel. Templates at (0,0,100,100) and (100,0,100,100)
        ' give a 200 × 100 box, so on a 400 × 200 panel both scales are 2 and the second label
        ' sits at X 200 with width 200.
        ScaleX = PreviewDimension.Width / FormDimension.Width
        ScaleY = PreviewDimension.Height / FormDimension.Height

        For Each tpl As gen2Template In myTemplates
            Dim lblDimension As Rectangle

            ' Offsetting by MinX and MinY puts the leftmost and topmost template on the panel
            ' edge. Int truncates the scaled value before CInt.
            lblDimension.X = CInt(Int(((tpl.Dimension.X - MinX) * ScaleX)))
            lblDimension.Y = CInt(Int(((tpl.Dimension.Y - MinY) * ScaleY)))
            lblDimension.Width = CInt(Int(tpl.Dimension.Width * ScaleX))
            lblDimension.Height = CInt(Int(tpl.Dimension.Height * ScaleY))

            AddPreviewTemplate(tpl, lblDimension)
        Next
    End Sub

    'UpdateTemplateList updates the template list in the form to match the myTemplates list
    Private Sub UpdateTemplateList()
        lstTemplates.BeginUpdate()
        lstTemplatePriority.BeginUpdate()
        cmbFileTemplate.BeginUpdate()

        lstTemplates.Items.Clear()
        lstTemplatePriority.Items.Clear()
        cmbFileTemplate.Items.Clear()

        ' The three lists are filled in myTemplates order. An index in lstTemplates,
        ' lstTemplatePriority or cmbFileTemplate is therefore also an index into myTemplates and
        ' into each resource's Files array.
        For Each tpl As gen2Template In myTemplates
            lstTemplates.Items.Add(tpl.Name & " (" & tpl.Key & ") - " & tpl.Dimension.Width.ToString & " × " & tpl.Dimension.Height.ToString)

            Dim PriorityCount As Integer = tpl.Priorities.Count

            If PriorityCount = 1 Then
                lstTemplatePriority.Items.Add(tpl.Name & " (1 priority)")
            Else
                lstTemplatePriority.Items.Add(tpl.Name & " (" & PriorityCount.ToString & " priorities)")
            End If

            cmbFileTemplate.Items.Add(tpl.Name)
        Next

        lstTemplates.EndUpdate()
        lstTemplatePriority.EndUpdate()
        cmbFileTemplate.EndUpdate()
    End Sub

    'UpdateCategoryList updates the category list in the form to match the myCategories list
    Private Sub UpdateCategoryList()
        lstCategories.BeginUpdate()
        cmbResourceCategory.BeginUpdate()

        lstCategories.Items.Clear()
        cmbResourceCategory.Items.Clear()

        For Each ct As gen2Category In myCategories
            Dim PartCount As Integer = ct.Parts.Count

            If PartCount = 1 Then
                lstCategories.Items.Add(ct.Name & " (1 part)")
            Else
                lstCategories.Items.Add(ct.Name & " (" & PartCount.ToString & " parts)")
            End If

            ' cmbResourceCategory indices match myCategories, which UpdateResourcePartList relies
            ' on.
            cmbResourceCategory.Items.Add(ct.Name)
        Next

        lstCategories.EndUpdate()
        cmbResourceCategory.EndUpdate()
    End Sub

    'UpdatePartList updates the part list in the form to match the myParts list
    Private Sub UpdatePartList()
        lstParts.BeginUpdate()

        lstParts.Items.Clear()
        For Each pt As gen2Part In myParts
            Dim SubPartCount As Integer = pt.Subparts.Count

            If SubPartCount = 1 Then
                lstParts.Items.Add(pt.Name & " (1 part)")
            Else
                lstParts.Items.Add(pt.Name & " (" & SubPartCount.ToString & " parts)")
            End If
        Next

        lstParts.EndUpdate()
    End Sub

    'UpdateResourcePartList updates the resource part list upon selection of a resource category
    Private Sub UpdateResourcePartList()
        cmbResourcePart.BeginUpdate()
        cmbResourcePart.Items.Clear()

        If cmbResourceCategory.SelectedIndex > -1 Then
            Dim ct As gen2Category = myCategories(cmbResourceCategory.SelectedIndex)
            ' A category's Parts holds indices into myParts, so cmbResourcePart item i is the part
            ' at ct.Parts(i), not myParts(i).
            For i As Integer = 1 To ct.Parts.Count
                Dim pt As gen2Part = myParts(ct.Parts(i - 1))
                cmbResourcePart.Items.Add(pt.Name)
            Next
        End If

        cmbResourcePart.EndUpdate()
    End Sub

    'UpdateMaskList updates the mask list and the mask file picker to display the current list of mask files
    Private Sub UpdateMaskList()
        lstMask.BeginUpdate()
        lstFileMask.BeginUpdate()
        lstMask.Items.Clear()
        imlMask.Images.Clear()
        lstFileMask.Items.Clear()
        ' "None" takes index 0 in lstFileMask, so mask i sits at item i there and at item i - 1 in
        ' lstMask.
        lstFileMask.Items.Add("None")

        For i As Integer = 1 To myMasksColors.Count
            Dim Preview As System.Drawing.Image = New Bitmap(16, 16)
            Dim g As Graphics = Graphics.FromImage(Preview)

            g.FillRectangle(New SolidBrush(myMasksColors(i - 1).RGB), New Rectangle(0, 0, 16, 16))
            g.Dispose()

            ' Image index i - 1 matches the order the swatches are added to imlMask.
            lstMask.Items.Add("Mask " & i.ToString, i - 1)
            lstFileMask.Items.Add("Mask " & i.ToString, i - 1)
            imlMask.Images.Add(Preview)
        Next

        lstMask.EndUpdate()
        lstFileMask.EndUpdate()

    End Sub

    'UpdateResourceList updates the DataGridView with each defined resource along with the matching file index in each template
    Private Sub UpdateResourceList()
        dataResources.Visible = False
        dataResources.Columns.Clear()
        Dim ColName As DataGridViewColumn

        ColName = New DataGridViewTextBoxColumn
        ColName.HeaderText = "Category"
        ' Columns are not sortable so grid row order stays equal to myResources order.
        ' UpdateFileList uses this to map the selected row back to a resource.
        ColName.SortMode = DataGridViewColumnSortMode.NotSortable
        dataResources.Columns.Add(ColName)

        ColName = New DataGridViewTextBoxColumn
        ColName.SortMode = DataGridViewColumnSortMode.NotSortable
        ColName.HeaderText = "Part"
        dataResources.Columns.Add(ColName)

        ColName = New DataGridViewTextBoxColumn
        ColName.SortMode = DataGridViewColumnSortMode.NotSortable
        ColName.HeaderText = "Name"
        dataResources.Columns.Add(ColName)

        For Each rc As gen2Resource In myResources
            ' The array has 4 plus the template count slots, and only the first three are filled,
            ' matching the three columns.
            Dim MyRowData(3 + myTemplates.Count) As Object
            MyRowData(0) = rc.Category
            MyRowData(1) = rc.Part
            MyRowData(2) = rc.Name
            dataResources.Rows.Add(MyRowData)
        Next

        dataResources.Visible = True
    End Sub

    'UpdateFileList to display the list of files for the selected template.
    Private Sub UpdateFileList()
        lstResourceFiles.BeginUpdate()
        lstResourceFiles.Items.Clear()

        If dataResources.SelectedRows.Count > 0 And cmbFileTemplate.SelectedIndex > -1 Then
            ' The cmbFileTemplate index selects this resource's file list for that template.
            Dim rc As gen2Resource = myResources(dataResources.SelectedRows(0).Index)

            For Each finfo As gen2FileInfo In rc.Files(cmbFileTemplate.SelectedIndex)
                lstResourceFiles.Items.Add(finfo.Name)
            Next

        End If

        lstResourceFiles.EndUpdate()

        If lstResourceFiles.Items.Count > 0 Then
            lstResourceFiles.SelectedIndex = 0
            btnUpdateFileData.Enabled = True
            btnImportFile.Enabled = True
            btnImportMaskFile.Enabled = True
        Else
            btnUpdateFileData.Enabled = False
            btnImportFile.Enabled = False
            btnImportMaskFile.Enabled = False
            UpdateFileData()
        End If

    End Sub

    '================ UTILITY FUNCTIONS ================
    'Various functions used for the manipulation of data in RAM only with no relevant SUBS
    '-> CopyTemplates(source, destination)
    '-> CopyCategories(source, destination)
    '-> CopyParts(source, destination)
    '-> CopyResources(source, destination)
    '-> CopyMasks(source, destination)
    '-> ValidateTemplateKeys(key, authorizedkey)

    'CopyTemplates is used to create a deep copy of all variables of a template
    'This is used to create a temp list
    Private Sub CopyTemplates(source As List(Of gen2Template), ByRef destination As List(Of gen2Template))
        ' destination is replaced by a new list, so the caller's variable ends up with a copy that
        ' can be edited without touching source.
        destination = New List(Of gen2Template)

        For Each tpl As gen2Template In source

            Dim ctpl As gen2Template
            ctpl.Dimension = New Rectangle(tpl.Dimension.X, tpl.Dimension.Y, tpl.Dimension.Width, tpl.Dimension.Height)
            ctpl.Name = tpl.Name
            ctpl.Key = tpl.Key

            ' The priority list is rebuilt so the copy does not share it with the source.
            ctpl.Priorities = New List(Of String)
            For Each pr As String In tpl.Priorities
                ctpl.Priorities.Add(pr)
            Next

            ctpl.Coloring = tpl.Coloring
            ctpl.ElementsPerSheet = tpl.ElementsPerSheet

            destination.Add(ctpl)
        Next
    End Sub

    'CopyCategories is used to create a deep copy of all variables of a category
    'This is used to create a temp list
    Private Sub CopyCategories(source As List(Of gen2Category), ByRef destination As List(Of gen2Category))
        destination = New List(Of gen2Category)

        For Each cat As gen2Category In source

            Dim ccat As gen2Category
            ccat.Name = cat.Name
            ccat.Parts = New List(Of Integer)
            For Each pid As Integer In cat.Parts
                ccat.Parts.Add(pid)
            Next

            destination.Add(ccat)
        Next
    End Sub

    'CopyParts is used to create a deep copy of all variables of a part
    'This is used to create a temp list
    Private Sub CopyParts(source As List(Of gen2Part), ByRef destination As List(Of gen2Part))
        destination = New List(Of gen2Part)

        For Each pt As gen2Part In source
            Dim cpt As gen2Part
            cpt.Name = pt.Name
            cpt.Folder = pt.Folder
            cpt.Subparts = New List(Of String)

            For Each subpt As String In pt.Subparts
                cpt.Subparts.Add(subpt)
            Next

            destination.Add(cpt)
        Next
    End Sub

    'CopyResources is used to create a deep copy of all variables of a resource
    'This is used to create a temp list
    Private Sub CopyResources(source As List(Of gen2Resource), ByRef destination As List(Of gen2Resource))
        destination = New List(Of gen2Resource)

        For Each rc As gen2Resource In source
            Dim crc As gen2Resource

            crc.Name = rc.Name
            crc.Part = rc.Part
            crc.Credits = rc.Credits
            crc.Category = rc.Category
            crc.hasIcon = rc.hasIcon

            ' The copy gets one file list per source list, so an empty source array gives an empty
            ' one.
            ReDim crc.Files(rc.Files.Count - 1)

            For i As Integer = 1 To rc.Files.Count
                crc.Files(i - 1) = New List(Of gen2FileInfo)

                For Each finfo As gen2FileInfo In rc.Files(i - 1)
                    ' Each entry is a new gen2FileInfo filled field by field, so editing a copied
                    ' entry leaves the source alone.
                    Dim cfinfo As New gen2FileInfo

                    cfinfo.Name = finfo.Name
                    cfinfo.SubPart = finfo.SubPart
                    cfinfo.Template = finfo.Template
                    cfinfo.hasMaskFile = finfo.hasMaskFile
                    cfinfo.MaskID = finfo.MaskID

                    crc.Files(i - 1).Add(cfinfo)
                Next

            Next

            crc.MaskColors = New List(Of Integer)

            For Each ccol As Integer In rc.MaskColors
                crc.MaskColors.Add(ccol)
            Next

            destination.Add(crc)
        Next
    End Sub

    'CopyMasks is used to create a deep copy of the mask list
    'This is used to create a temp list
    Private Sub CopyMasks(source As List(Of Color), ByRef destination As List(Of Color))
        destination = New List(Of Color)

        ' Color is a structure, so each Add stores a copy.
        For Each ccol As Color In source
            destination.Add(ccol)
        Next
    End Sub
    '================ TEMPLATE UI SUBS ================
    '-> UpdateTemplatePreview()
    '-> UpdateTemplateList()
    '-> lstTemplates_SelectedIndexChanged()
    '-> btnUpdateTemplate_Click() uses MyTemplates, MyResources, lstTemplates.SelectedIndex
    '-> btnRemoveTemplate_Click() uses MyTemplates, MyResources, lstTemplate.Selectedindex
    Private Sub btnAddTemplate_Click(sender As Object, e As EventArgs) Handles btnAddTemplate.Click
        Dim tpl As gen2Template
        Dim ckey As String = "Key1"
        Dim kn As Integer = 1

        ' Tries Key1, Key2 and so on and keeps the first key no template uses, e.g. with Key1 and
        ' Key2 taken the new template gets Key3.
        While Not ValidateTemplateKeys(ckey)
            kn += 1
            ckey = "Key" & kn.ToString
        End While

        tpl.Name = "New template"
        tpl.Key = ckey
        tpl.Dimension = New Rectangle(0, 0, 100, 100)
        tpl.ElementsPerSheet = New Point(1, 1)
        tpl.Priorities = New List(Of String)
        myTemplates.Add(tpl)

        'We need to increase the size of each resource's file array
        For ri As Integer = myResources.Count To 1 Step -1
            Dim cr As gen2Resource = myResources(ri - 1)
            ' ReDim Preserve with the old count as the upper bound grows the array by one. For
            ' example, 3 file lists become 4, and the new empty list sits at index 3, which is the
            ' index of the template just added at the end of myTemplates.
            ReDim Preserve cr.Files(cr.Files.Count)
            cr.Files(cr.Files.Count - 1) = New List(Of gen2FileInfo)
            ' cr is a copy of the resource, and ReDim Preserve gave it a new array. So the changed
            ' resource is written back by inserting it at its index and removing the old entry,
            ' which has moved to the next index.
            myResources.Insert(ri - 1, cr)
            myResources.RemoveAt(ri)
        Next

        UpdateTemplateList()
        ' Selecting the new last item raises lstTemplates_SelectedIndexChanged, which loads it
        ' into the fields.
        lstTemplates.SelectedIndex = lstTemplates.Items.Count - 1

    End Sub

    'ValidateTemplateKeys is used to make sure template keys are unique
    'It is also used when changing the key of a template to allow the currently key that nobody else is using while not
    'considering the used key a duplicate key.
    Private Function ValidateTemplateKeys(key As String, Optional authorizedkey As String = "") As Boolean
        ' Returns True when no template uses key, and always when key equals authorizedkey. A list
        ' with no templates also gives True.
        Dim Valid As Boolean = True

        For Each tpl As gen2Template In myTemplates
            If tpl.Key = key And key <> authorizedkey Then Valid = False
        Next

        Return Valid
    End Function

    'update the template data in the UI upon selection of another template in the listbox
    Private Sub lstTemplates_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTemplates.SelectedIndexChanged
        UpdateTemplateData()
    End Sub

    Private Sub btnSubPartUpdate_Click(sender As Object, e As EventArgs)
        Dim ProposedSubPartName As String = txtSubPartName.Text
        Dim DupeCheck As Boolean = False

        ' The selected subpart's own slot is skipped, so keeping its current name is not counted
        ' as a duplicate.
        For i As Integer = 0 To myParts(lstParts.SelectedIndex).Subparts.Count - 1
            If Not i = lstSubParts.SelectedIndex And
                myParts(lstParts.SelectedIndex).Subparts(i) = ProposedSubPartName Then
                DupeCheck = True
            End If
        Next

        If Not DupeCheck Then
            lstSubParts.Items(lstSubParts.SelectedIndex) = txtSubPartName.Text
        Else
            MessageBox.Show("The selected subpart name is already used by another subpart. Please use a new name.", "Duplicate name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            UpdateSubPartData()
        End If
    End Sub

    'Update the currently selected template
    Private Sub btnUpdateTemplate_Click(sender As Object, e As EventArgs) Handles btnUpdateTemplate.Click
        Dim tpl As gen2Template
        Dim exTpl As gen2Template

        ' Passing the template's current key lets it keep that key, while any key held by another
        ' template is refused.
        If ValidateTemplateKeys(txtTemplateKey.Text, myTemplates(lstTemplates.SelectedIndex).Key) Then
            exTpl = myTemplates(lstTemplates.SelectedIndex)

            tpl.Name = txtTemplateName.Text
            tpl.Key = txtTemplateKey.Text
            ' Val reads the leading number of the text and gives 0 when there is none, e.g. "12px"
            ' gives 12. CInt then rounds it to an integer.
            tpl.Dimension.Width = CInt(Val(txtTemplateWidth.Text))
            tpl.Dimension.Height = CInt(Val(txtTemplateHeight.Text))
            tpl.Dimension.X = CInt(Val(txtTemplateX.Text))
            tpl.Dimension.Y = CInt(Val(txtTemplateY.Text))
            ' The priority list object is shared with the stored template, not copied.
            tpl.Priorities = myTemplates(lstTemplates.SelectedIndex).Priorities
            tpl.ElementsPerSheet = myTemplates(lstTemplates.SelectedIndex).ElementsPerSheet

            Dim FileCount As Integer = 0

            ' Counts this template's files across all resources. With none, the colour type
            ' changes without any prompt.
            For i As Integer = 1 To myResources.Count
                FileCount += myResources(i - 1).Files(lstTemplates.SelectedIndex).Count
            Next

            Dim ConvertMask As Boolean = False

            'We need to make sure that we don't affect any file if the user wants to inverse the color handling method from mask/file or if the template key is manipulated without calling any file.
            If FileCount > 0 Then
                If optTemplateColorFiles.Checked Then
                    tpl.Coloring = gen2TemplateColoring.SubFiles

                    'In the case the user wants to switch from Mask to SubFiles, we need to remove all currently existing mask files first.
                    If exTpl.Coloring = gen2TemplateColoring.Mask Then
                        Dim Msg As String = "Changing the color type of the template to Files will incur the removal of all mask files currently associated to the template. All mask colors will have to be defined manually. Do you still wish to proceed ?"

                        ' Answering No leaves before any file or list is changed, and
                        ' UpdateTemplateData puts the stored values back into the fields.
                        If MessageBox.Show(Msg, "Change in the color type", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                            ConvertMask = True
                        Else
                            UpdateTemplateData()
                            Exit Sub
                        End If
                    End If

                Else
                    tpl.Coloring = gen2TemplateColoring.Mask

                    'If the user wants to switch from files to mask, all currently existing file parts will transform into mask files. We then warn the user that the color of each mask must be adjusted manually.
                    If exTpl.Coloring = gen2TemplateColoring.SubFiles Then
                        Dim Msg As String = "Changing the color type of the template to Mask will require the manual addition of all mask files for any resource associated to the template. Do you still wish to proceed ?"

                        If MessageBox.Show(Msg, "Change in the color type", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                            UpdateTemplateData()
                            Exit Sub
                        End If
                    End If
                End If
            Else
                'No files have been generated 
                If optTemplateColorFiles.Checked Then
                    tpl.Coloring = gen2TemplateColoring.SubFiles
                Else
                    tpl.Coloring = gen2TemplateColoring.Mask
                End If
            End If

            'If the key is different, we need to update all file names accordingly.
            If Not tpl.Key = exTpl.Key Then
                ' Every control in pnlPreviewForm is cast to Label, so the panel must hold only
                ' labels. Preview labels are named "lblPreviewTemplate_" plus the key, and
                ' template removal finds them by that name, so the label follows the key change.
                For Each Obj As Object In pnlPreviewForm.Controls
                    Dim Prev As Label = CType(Obj, Label)

                    If Prev.Name = "lblPreviewTemplate_" & exTpl.Key Then
                        Prev.Name = "lblPreviewTemplate_" & tpl.Key
                    End If
                Next

                Me.Text = "RPG Maker MV Extended Generator - Manage Assets - Renaming resource files..."
                ' The form stays disabled while files are renamed so no other action runs midway.
                Me.Enabled = False

                'We transform the file names and save them in reverse to not interfere with the upcoming
                For ri As Integer = myResources.Count To 1 Step -1
                    Dim crc As gen2Resource = myResources(ri - 1)
                    Dim newFilesArray As New List(Of gen2FileInfo)

                    For fileindex As Integer = 1 To crc.Files(lstTemplates.SelectedIndex).Count
                        Dim finfo As New gen2FileInfo

                        finfo.hasMaskFile = crc.Files(lstTemplates.SelectedIndex)(fileindex - 1).hasMaskFile
                        finfo.MaskID = crc.Files(lstTemplates.SelectedIndex)(fileindex - 1).MaskID
                        finfo.SubPart = crc.Files(lstTemplates.SelectedIndex)(fileindex - 1).SubPart
                        finfo.Template = tpl.Key
                        'We also remove the KEY_ prior to the subpart name which serves to prevent collision.
                        Dim nameParts() As String = Split(crc.Files(lstTemplates.SelectedIndex)(fileindex - 1).Name, "_")
                        finfo.Name = tpl.Key

                        For i As Integer = 1 To nameParts.Count - 1
                            finfo.Name &= "_" & nameParts(i)
                        Next

                        newFilesArray.Add(finfo)

                        ' Files live in the Resources folder under the application directory as
                        ' "Category_ResourceName_FileName.png". A mask file, if any, sits next to
                        ' it with "_c.png" in place of ".png".
                        Dim oldName As String = My.Application.Info.DirectoryPath & "\Resources\" & myResources(ri - 1).Category & "_" & myResources(ri - 1).Name & "_" & crc.Files(lstTemplates.SelectedIndex)(fileindex - 1).Name
                        Dim newName As String = My.Application.Info.DirectoryPath & "\Resources\" & myResources(ri - 1).Category & "_" & myResources(ri - 1).Name & "_" & finfo.Name
                        ' A stale file left under the new name gives way (unless it is the same file,
                        ' the key changing only in case), and a picture not imported yet has nothing
                        ' to move. File.Move, unlike RenameFile, also takes a change of case alone.
                        If Not String.Equals(oldName, newName, StringComparison.OrdinalIgnoreCase) Then
                            SafeDeleteFile(newName & ".png")
                            SafeDeleteFile(newName & "_c.png")
                        End If
                        If File.Exists(oldName & ".png") Then File.Move(oldName & ".png", newName & ".png")

                        If finfo.hasMaskFile And File.Exists(oldName & "_c.png") Then
                            File.Move(oldName & "_c.png", newName & "_c.png")
                        End If
                    Next

                    ' crc is a copy of the resource, but its Files array is the same array object
                    ' as in myResources. Replacing one element here changes the stored resource
                    ' without writing crc back.
                    crc.Files(lstTemplates.SelectedIndex) = newFilesArray
                Next

                Me.Text = "RPG Maker MV Extended Generator - Manage Assets..."
                Me.Enabled = True
            End If

            ' ConvertMask is only set when files exist, the template moves from Mask to SubFiles,
            ' and the user confirmed.
            If ConvertMask Then
                Me.Text = "RPG Maker MV Extended Generator - Manage Assets - Removing mask files..."
                Me.Enabled = False

                For ri As Integer = myResources.Count To 1 Step -1
                    Dim crc As gen2Resource = myResources(ri - 1)
                    Dim newFilesArray As New List(Of gen2FileInfo)

                    For fileindex As Integer = 1 To myResources(ri - 1).Files(lstTemplates.SelectedIndex).Count
                        ' This runs after the rename block, so the names read here already carry
                        ' the new key and match the files now on disk.
                        Dim oldName As String = My.Application.Info.DirectoryPath & "\Resources\" & myResources(ri - 1).Category & "_" & myResources(ri - 1).Name & "_" & myResources(ri - 1).Files(lstTemplates.SelectedIndex)(fileindex - 1).Name
                        Dim finfo As New gen2FileInfo

                        finfo.hasMaskFile = False
                        finfo.MaskID = myResources(ri - 1).Files(lstTemplates.SelectedIndex)(fileindex - 1).MaskID
                        finfo.SubPart = myResources(ri - 1).Files(lstTemplates.SelectedIndex)(fileindex - 1).SubPart
                        finfo.Template = myResources(ri - 1).Files(lstTemplates.SelectedIndex)(fileindex - 1).Template
                        finfo.Name = myResources(ri - 1).Files(lstTemplates.SelectedIndex)(fileindex - 1).Name

                        ' Only the "_c.png" mask file is deleted. The main ".png" stays, and its
                        ' entry is kept with hasMaskFile cleared and MaskID unchanged.
                        If IO.File.Exists(oldName & "_c.png") Then
                            My.Computer.FileSystem.DeleteFile(oldName & "_c.png")
                        End If

                        newFilesArray.Add(finfo)
                    Next

                    crc.Files(lstTemplates.SelectedIndex) = newFilesArray
                Next

                Me.Text = "RPG Maker MV Extended Generator - Manage Assets..."
                Me.Enabled = True
            End If

            ' The new template is inserted at the selected index and the old one, pushed to the
            ' next index, is removed, so the template is replaced at the same position.
            myTemplates.Insert(lstTemplates.SelectedIndex, tpl)
            myTemplates.RemoveAt(lstTemplates.SelectedIndex + 1)
            ' Same text format as UpdateTemplateList, so the entry reads the same after a full
            ' refresh.
            lstTemplates.Items(lstTemplates.SelectedIndex) = tpl.Name & " (" & tpl.Key & ") - " & tpl.Dimension.Width.ToString & " × " & tpl.Dimension.Height.ToString

        Else
            MessageBox.Show("The selected key Is already used by another template. Please use a New key.", "Duplicate key", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            UpdateTemplateData()
        End If
    End Sub

    'Remove a template and show an error message upon resource files existing
    Private Sub btnRemoveTemplate_Click(sender As Object, e As EventArgs) Handles btnRemoveTemplate.Click
        ' Selection is kept so the same position can be reselected after the list is rebuilt.
        Dim Selection As Integer = lstTemplates.SelectedIndex
        Dim Msg As String = "Removing a template will incur the removal of all files currently associated to the template. Do you still wish to proceed ?"
        Dim lblPreview As Label = Nothing

        If MessageBox.Show(Msg, "Template removal", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
            UpdateTemplateData()
        Else
            'Delete existing associated files to prevent colisions
            Me.Text = "RPG Maker MV Extended Generator - Manage Assets - Removing files..."
            Me.Enabled = False

            ' Files are deleted for the selected template in every resource before its slot is
            ' dropped.
            For i As Integer = 1 To myResources.Count
                For findex As Integer = 1 To myResources(i - 1).Files(lstTemplates.SelectedIndex).Count
                    Dim filebase As String = My.Application.Info.DirectoryPath & "\Resources\" & myResources(i - 1).Category & "_" & myResources(i - 1).Name & "_" & myResources(i - 1).Files(lstTemplates.SelectedIndex)(findex - 1).Name

                    SafeDeleteFile(filebase & ".png")

                    If myResources(i - 1).Files(lstTemplates.SelectedIndex)(findex - 1).hasMaskFile Then
                        SafeDeleteFile(filebase & "_c.png")
                    End If
                Next

                ' An array cannot shrink, so the file lists go through a List to drop the removed
                ' template's slot. This keeps one list per remaining template.
                Dim newFiles As List(Of List(Of gen2FileInfo)) = myResources(i - 1).Files.ToList
                newFiles.RemoveAt(lstTemplates.SelectedIndex)
                Dim cRc As gen2Resource = myResources(i - 1)
                cRc.Files = newFiles.ToArray
                ' cRc is a copy, so it is written back by inserting it at its index and removing
                ' the old entry behind it.
                myResources.Insert(i - 1, cRc)
                myResources.RemoveAt(i)
            Next

            'Update the preview window
            For Each Obj As Object In pnlPreviewForm.Controls
                Dim Prev As Label = CType(Obj, Label)

                ' The lookup needs the key before the template is removed from myTemplates further
                ' down. The label is removed after the loop because the Controls collection cannot
                ' change while it is enumerated.
                If Prev.Name = "lblPreviewTemplate_" & myTemplates(lstTemplates.SelectedIndex).Key Then
                    lblPreview = Prev
                End If
            Next

            If lblPreview IsNot Nothing Then
                pnlPreviewForm.Controls.Remove(lblPreview)
            End If

            Me.Text = "RPG Maker MV Extended Generator - Manage Assets..."
            Me.Enabled = True
            myTemplates.RemoveAt(Selection)
            UpdateTemplateList()
            UpdateResourceList()
            UpdateResourceData()

            ' UpdateTemplateList cleared the selection, so setting SelectedIndex raises
            ' lstTemplates_SelectedIndexChanged and refreshes the fields. The next template takes
            ' the removed one's place, or the previous one when the last was removed, e.g.
            ' removing index 2 of 3 selects index 1. With no templates left nothing can be
            ' selected, so UpdateTemplateData is called directly.
            If lstTemplates.Items.Count > Selection Then
                lstTemplates.SelectedIndex = Selection
            ElseIf lstTemplates.Items.Count > 0 Then
                lstTemplates.SelectedIndex = Selection - 1
            Else
                UpdateTemplateData()
            End If
        End If
    End Sub

End Class
