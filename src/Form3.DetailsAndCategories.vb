' Keeps the editor's detail panels in step with the selections in its list boxes and grid, and
' applies adds, edits, removals and reorders to the in-memory lists of templates, categories,
' parts, masks and resources. Each UpdateXData method reads a selected index. With nothing
' selected it blanks and disables its controls; otherwise it copies the selected entry into them
' and enables them. Selection-changed handlers call these methods, and action handlers change a
' list, refresh its control, then set a SelectedIndex so the matching update runs through the
' event, calling it directly when nothing is left to select. List position is the shared key:
' control indices index straight into myTemplates, myCategories, myParts and myResources,
' categories hold part indices and files hold mask indices, so reorders and removals renumber
' those references.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the template editor from lstTemplates; the preview update comes before the early
    ''' exit, so it runs whether or not a template is selected.
    ''' </summary>
    Private Sub UpdateTemplateData()
        UpdateTemplatePreview()

        If lstTemplates.SelectedIndex = -1 Then
            ' If there is no selected template, we null all data for template updates
            txtTemplateHeight.Text = ""
            txtTemplateWidth.Text = ""
            txtTemplateX.Text = ""
            txtTemplateY.Text = ""
            txtTemplateName.Text = ""
            txtTemplateKey.Text = ""
            optTemplateColorFiles.Checked = False
            optTemplateColorMask.Checked = False
            txtTemplateHeight.Enabled = False
            txtTemplateWidth.Enabled = False
            txtTemplateX.Enabled = False
            txtTemplateY.Enabled = False
            txtTemplateName.Enabled = False
            txtTemplateKey.Enabled = False
            optTemplateColorMask.Enabled = False
            optTemplateColorFiles.Enabled = False
            btnUpdateTemplate.Enabled = False
            btnRemoveTemplate.Enabled = False
            Exit Sub
        End If

        ' lstTemplates rows match myTemplates positions, so the selected index reads the template
        ' directly.
        Dim tmp As gen2Template = myTemplates(lstTemplates.SelectedIndex)

        ' Update the values of the controls to the selected template
        txtTemplateHeight.Enabled = True
        txtTemplateWidth.Enabled = True
        txtTemplateX.Enabled = True
        txtTemplateY.Enabled = True
        txtTemplateName.Enabled = True
        txtTemplateKey.Enabled = True
        btnUpdateTemplate.Enabled = True
        btnRemoveTemplate.Enabled = True
        optTemplateColorFiles.Enabled = True
        optTemplateColorMask.Enabled = True
        txtTemplateName.Text = tmp.Name
        txtTemplateWidth.Text = tmp.Dimension.Width.ToString
        txtTemplateHeight.Text = tmp.Dimension.Height.ToString
        txtTemplateX.Text = tmp.Dimension.X.ToString
        txtTemplateY.Text = tmp.Dimension.Y.ToString
        txtTemplateKey.Text = tmp.Key

        ' Only two option buttons exist: Mask checks the mask option and any other Coloring value
        ' checks the files option.
        If tmp.Coloring = gen2TemplateColoring.Mask Then
            optTemplateColorMask.Checked = True
        Else
            optTemplateColorFiles.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Shows the selected category's name and marks its parts in lstParts; when the selection
    ''' clears, lstParts is left as it was, so the last category's checks stay until another is
    ''' chosen.
    ''' </summary>
    Private Sub UpdateCategoryData()
        If lstCategories.SelectedIndex = -1 Then
            txtCategoryName.Text = ""
            txtCategoryName.Enabled = False
            btnUpdateCategoryName.Enabled = False
            btnRemoveCategory.Enabled = False
            Exit Sub
        End If

        Dim tmp As gen2Category = myCategories(lstCategories.SelectedIndex)
        txtCategoryName.Enabled = True
        txtCategoryName.Text = tmp.Name
        btnUpdateCategoryName.Enabled = True
        btnRemoveCategory.Enabled = True

        ' A part row is checked when its zero-based index appears in the category's Parts list:
        ' for Parts {0, 2} and three rows, rows 0 and 2 are checked and row 1 is cleared.
        ' BeginUpdate and EndUpdate hold repainting until every row is set.
        lstParts.BeginUpdate()
        For i As Integer = 1 To lstParts.Items.Count
            lstParts.SetItemChecked(i - 1, tmp.Parts.Contains(i - 1))
        Next
        lstParts.EndUpdate()
    End Sub
    ''' <summary>
    ''' Fills the part editor and its subpart list from the selected part.
    ''' </summary>
    Private Sub UpdatePartData()
        ' Up needs a row above and Down a row below: with five parts and index 4 selected, Up is
        ' enabled and Down is not; with no selection both are off.
        btnPartUp.Enabled = lstParts.SelectedIndex > 0
        btnPartDown.Enabled = lstParts.SelectedIndex > -1 And lstParts.SelectedIndex < lstParts.Items.Count - 1

        If lstParts.SelectedIndex = -1 Then
            txtPartName.Text = ""
            txtPartFolder.Text = ""
            lstSubParts.Items.Clear()
            txtSubPartName.Text = ""
            txtPartName.Enabled = False
            txtPartFolder.Enabled = False
            lstSubParts.Enabled = False
            btnSubPartAdd.Enabled = False
            btnRemovePart.Enabled = False
            btnUpdatePart.Enabled = False
            ' lstSubParts was just cleared, so this call finds no subpart selected and disables
            ' the subpart controls.
            UpdateSubPartData()
            Exit Sub
        End If

        Dim tmp As gen2Part = myParts(lstParts.SelectedIndex)
        txtPartName.Text = tmp.Name
        txtPartFolder.Text = tmp.Folder

        ' The previous part's subparts are replaced by this part's Subparts, in their stored
        ' order.
        lstSubParts.BeginUpdate()
        lstSubParts.Items.Clear()
        For Each subpart_tmp As String In tmp.Subparts
            lstSubParts.Items.Add(subpart_tmp)
        Next
        lstSubParts.EndUpdate()
        txtPartName.Enabled = True
        txtPartFolder.Enabled = True
        lstSubParts.Enabled = True
        btnSubPartAdd.Enabled = True
        btnRemovePart.Enabled = True
        btnUpdatePart.Enabled = True
        If lstSubParts.Items.Count > 0 Then
            'Will Trigger subpartdataUpdate if successful
            lstSubParts.SelectedIndex = 0
        Else
            ' An empty subpart list raises no selection change, so the subpart controls are
            ' refreshed directly.
            UpdateSubPartData()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the selected subpart's text into txtSubPartName and enables its editing.
    ''' </summary>
    Private Sub UpdateSubPartData()
        If lstSubParts.SelectedIndex = -1 Then
            txtSubPartName.Enabled = False
            btnSubPartRemove.Enabled = False
            Exit Sub
        End If
        ' Tag holds "Update" only for the duration of this assignment and is emptied right after,
        ' marking this text change as one made by this method rather than by typing.
        txtSubPartName.Tag = "Update"
        txtSubPartName.Text = lstSubParts.Items(lstSubParts.SelectedIndex).ToString
        txtSubPartName.Tag = ""
        txtSubPartName.Enabled = True
        btnSubPartRemove.Enabled = True
    End Sub
    ''' <summary>
    ''' Splits the subparts for the template chosen in lstTemplatePriority into its ordered
    ''' priorities and those still available to add.
    ''' </summary>
    Private Sub UpdatePriorityData()
        If lstTemplatePriority.SelectedIndex = -1 Then
            'There is no selected template
            lstTemplateSubParts.Items.Clear()
            lstTemplateSubParts.Enabled = False
            btnPriorityUpSubPart.Enabled = False
            btnPriorityDownSubPart.Enabled = False
            lstAvailableSubParts.Items.Clear()
            lstAvailableSubParts.Enabled = False
            btnPriorityAddSubpart.Enabled = False
            btnPriorityRemoveSubPart.Enabled = False
            btnUpdateTemplatePriority.Enabled = False
            btnResetPriorities.Enabled = False
            Exit Sub
        End If


        lstTemplateSubParts.BeginUpdate()
        lstAvailableSubParts.BeginUpdate()

        ' The pool gathers every subpart of every part in myParts order; a name used by two parts
        ' appears twice.
        Dim listSubParts As New List(Of String)

        For Each prt As gen2Part In myParts
            For Each sub_tmp As String In prt.Subparts
                listSubParts.Add(sub_tmp)
            Next
        Next

        lstTemplateSubParts.Items.Clear()
        lstAvailableSubParts.Items.Clear()

        'Fill the template subpart listbox with the current priorities
        For Each sub_pri As String In myTemplates(lstTemplatePriority.SelectedIndex).Priorities
            ' Each priority removes one matching pool entry, the first occurrence; a priority with
            ' no match is still listed but removes nothing. With pool [A, B, A] and priorities
            ' [A], the available list becomes [B, A].
            lstTemplateSubParts.Items.Add(sub_pri)
            'Remove the current priority from the array of available parts
            listSubParts.Remove(sub_pri)
        Next

        'Fill the Available Subpart Listbox with the remaining subparts
        For Each sub_remain As String In listSubParts
            ' Whatever the priorities did not consume is offered in pool order.
            lstAvailableSubParts.Items.Add(sub_remain)
        Next

        lstTemplateSubParts.EndUpdate()
        lstAvailableSubParts.EndUpdate()

        lstTemplateSubParts.Enabled = True
        lstAvailableSubParts.Enabled = True

        ' The button is disabled first so a previous template's state never carries over; only the
        ' keys FG, TV, TVD and SV turn it back on.
        btnResetPriorities.Enabled = False
        If myTemplates(lstTemplatePriority.SelectedIndex).Key = "FG" Then btnResetPriorities.Enabled = True
        If myTemplates(lstTemplatePriority.SelectedIndex).Key = "TV" Then btnResetPriorities.Enabled = True
        If myTemplates(lstTemplatePriority.SelectedIndex).Key = "TVD" Then btnResetPriorities.Enabled = True
        If myTemplates(lstTemplatePriority.SelectedIndex).Key = "SV" Then btnResetPriorities.Enabled = True

        ' Clearing both lists dropped any selection, so add, remove and move start disabled until
        ' a subpart is picked.
        btnPriorityAddSubpart.Enabled = False
        btnPriorityRemoveSubPart.Enabled = False
        btnPriorityUpSubPart.Enabled = False
        btnPriorityDownSubPart.Enabled = False
        btnUpdateTemplatePriority.Enabled = True
    End Sub
    ''' <summary>
    ''' Loads the resource selected in dataResources into the resource panel, then its file list; it
    ''' needs both a selected row and at least one file template.
    ''' </summary>
    Private Sub UpdateResourceData()
        If dataResources.SelectedRows.Count > 0 And cmbFileTemplate.Items.Count > 0 Then

            ' Each newly shown resource starts on the first file template.
            cmbFileTemplate.SelectedIndex = 0
            ' Grid row indices match positions in myResources.
            Dim rsc_id As Integer = dataResources.SelectedRows(0).Index
            Dim rsc As gen2Resource = myResources(rsc_id)
            Dim category_id As Integer = -1


            'Getting the tags of the resource
            txtResourceName.Text = rsc.Name

            ' The category is found by name; if two categories share the name, the last match
            ' supplies category_id and the combo selection.
            For i As Integer = 1 To myCategories.Count
                If myCategories(i - 1).Name = rsc.Category Then
                    cmbResourceCategory.SelectedIndex = i - 1
                    category_id = i - 1
                End If
            Next

            UpdateResourcePartList()

            ' cmbResourcePart positions are taken to follow the category's Parts list, whose
            ' entries index myParts; the position whose part name equals the resource's part is
            ' selected and cmbFileSubPart is refilled with that part's subparts.
            For i As Integer = 1 To myCategories(category_id).Parts.Count
                If myParts(myCategories(category_id).Parts(i - 1)).Name = rsc.Part Then
                    cmbResourcePart.SelectedIndex = i - 1
                    cmbFileSubPart.BeginUpdate()
                    cmbFileSubPart.Items.Clear()
                    For j As Integer = 1 To myParts(myCategories(category_id).Parts(i - 1)).Subparts.Count
                        cmbFileSubPart.Items.Add(myParts(myCategories(category_id).Parts(i - 1)).Subparts(j - 1))
                    Next
                    cmbFileSubPart.EndUpdate()
                End If
            Next

            'Getting the icon file (all file are actually png)
            If myResources(rsc_id).hasIcon Then
                ' Icons sit in the Resources folder beside the application as
                ' Category_Name_icon.png, so category "Hats" and name "Cap" give
                ' "Hats_Cap_icon.png". A missing file shows no icon even when hasIcon is set.
                Dim filename As String = rsc.Category & "_" & rsc.Name & "_icon.png"
                If IO.File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & filename) Then
                    picIcon.Image = GetImageFromStream(My.Application.Info.DirectoryPath & "\Resources\" & filename)
                Else
                    picIcon.Image = Nothing
                End If
            Else
                picIcon.Image = Nothing
            End If

            btnUpdateResource.Enabled = True
            btnRemoveResource.Enabled = True
            txtResourceName.Enabled = True
            cmbResourceCategory.Enabled = True
            cmbResourcePart.Enabled = True
            btnImportIcon.Enabled = True
            ' Remove Icon is enabled when an icon image was actually loaded.
            btnRemoveIcon.Enabled = Not picIcon.Image Is Nothing
            cmbFileTemplate.Enabled = True
            lstResourceFiles.Enabled = True
            UpdateFileList()

            If lstResourceFiles.Items.Count > 0 Then
                'Will Trigger file file update if successful
                lstResourceFiles.SelectedIndex = 0
            Else
                ' With no files, no selection event fires, so the file panel is cleared directly.
                UpdateFileData()
            End If

        Else

            ' No selected row or no templates: blank the panel. Clearing lstResourceFiles leaves
            ' it unselected, so UpdateFileData takes its reset branch.
            btnUpdateResource.Enabled = False
            btnRemoveResource.Enabled = False
            txtResourceName.Text = ""
            txtResourceName.Enabled = False
            cmbResourceCategory.SelectedIndex = -1
            cmbResourceCategory.Enabled = False
            cmbResourcePart.SelectedIndex = -1
            cmbResourcePart.Enabled = False
            picIcon.Image = Nothing
            btnImportIcon.Enabled = False
            btnRemoveIcon.Enabled = False
            cmbFileTemplate.SelectedIndex = -1
            cmbFileTemplate.Enabled = False
            lstResourceFiles.Items.Clear()
            lstResourceFiles.Enabled = False
            UpdateFileData()
        End If
    End Sub
    ''' <summary>
    ''' Edit and Remove need at least one selected mask.
    ''' </summary>
    Private Sub UpdateMaskData()
        If lstMask.SelectedIndices.Count > 0 Then
            btnEditMask.Enabled = True
            btnRemoveMask.Enabled = True
        Else
            btnEditMask.Enabled = False
            btnRemoveMask.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Shows the file selected in lstResourceFiles under the template selected in cmbFileTemplate:
    ''' its subpart, its picture and either its mask image or its mask color.
    ''' </summary>
    Private Sub UpdateFileData()
        Dim basefile As String
        If lstResourceFiles.SelectedIndex > -1 And cmbFileTemplate.SelectedIndex > -1 Then
            ' The resource comes from the grid's first selected row, the same lookup
            ' UpdateResourceData uses.
            Dim rsc As gen2Resource = myResources(dataResources.SelectedRows(0).Index)
            ' Files is indexed first by template, then by file position, matching the two
            ' selections.
            Dim file As gen2FileInfo = rsc.Files(cmbFileTemplate.SelectedIndex)(lstResourceFiles.SelectedIndex)

            'Select the subpart of the current file
            For i As Integer = 1 To cmbFileSubPart.Items.Count
                ' The subpart is matched by text; with duplicate names the last is selected, and
                ' no match leaves the current selection unchanged.
                If cmbFileSubPart.Items(i - 1).ToString = file.SubPart Then
                    cmbFileSubPart.SelectedIndex = i - 1
                End If
            Next

            ' Names join category, resource name and file name with underscores: file "front" of
            ' resource "Cap" in "Hats" gives "Hats_Cap_front", to which ".png" is added for the
            ' picture and "_c.png" for the mask image.
            basefile = rsc.Category & "_" & rsc.Name & "_" & file.Name
            'Getting the main picture
            If file.hasMaskFile Then
                ' The group caption is written only when it differs, so showing another file of
                ' the same kind does not reassign it.
                If Not grpMaskData.Text = "Mask file" Then grpMaskData.Text = "Mask file"
                lstFileMask.Visible = False
                pnlMask.Visible = True
                btnImportMaskFile.Visible = True
                btnRemoveMaskFile.Visible = True
                btnImportMaskFile.Enabled = True
                btnRemoveMaskFile.Enabled = True

                Dim maskfile As String = basefile & "_c.png"
                basefile &= ".png"

                ' A missing picture or mask image just empties its box; the mask-file layout stays
                ' visible so an image can be imported.
                If IO.File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & basefile) Then
                    Dim strm As New IO.FileStream(My.Application.Info.DirectoryPath & "\Resources\" & basefile, IO.FileMode.Open, IO.FileAccess.Read)
                    picFile.Image = Drawing.Image.FromStream(strm)
                    strm.Close()
                    picFile.Tag = "init"
                Else
                    picFile.Image = Nothing
                    picFile.Tag = "init"
                End If

                If IO.File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & maskfile) Then
                    Dim strm As New IO.FileStream(My.Application.Info.DirectoryPath & "\Resources\" & maskfile, IO.FileMode.Open, IO.FileAccess.Read)
                    picMaskFile.Image = Drawing.Image.FromStream(strm)
                    strm.Close()
                    picMaskFile.Tag = "init"
                Else
                    picMaskFile.Image = Nothing
                    picMaskFile.Tag = "init"
                End If
            Else
                If Not grpMaskData.Text = "Mask color" Then grpMaskData.Text = "Mask color"
                lstFileMask.Visible = True
                pnlMask.Visible = False
                btnImportMaskFile.Visible = False
                btnRemoveMaskFile.Visible = False
                ' Mask list rows are offset by one from MaskID: MaskID -1, the value given to
                ' files whose mask was removed, selects row 0, and MaskID 2 selects row 3.
                lstFileMask.Items(file.MaskID + 1).Selected = True
                lstFileMask.Select()
                basefile &= ".png"

                'Getting the focused picture
                If IO.File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & basefile) Then
                    picFile.Image = GetImageFromStream(My.Application.Info.DirectoryPath & "\Resources\" & basefile)
                Else
                    picFile.Image = Nothing
                End If
            End If

            ' Up is enabled from the second file on and Down up to the second-to-last; with one
            ' file both are disabled.
            btnUpFile.Enabled = lstResourceFiles.SelectedIndex > 0
            btnDownFile.Enabled = lstResourceFiles.SelectedIndex < lstResourceFiles.Items.Count - 1
            btnRemoveFile.Enabled = True
            cmbFileSubPart.Enabled = True
        Else

            ' Falls back to the mask-file layout with its buttons disabled, the state shown when
            ' no file or no template is selected.
            btnUpFile.Enabled = False
            btnDownFile.Enabled = False
            btnRemoveFile.Enabled = False
            cmbFileSubPart.SelectedIndex = -1
            cmbFileSubPart.Enabled = False
            grpMaskData.Text = "Mask file"
            lstFileMask.Visible = False
            pnlMask.Visible = True
            btnImportMaskFile.Visible = True
            btnRemoveMaskFile.Visible = True
            btnImportMaskFile.Enabled = False
            btnRemoveMaskFile.Enabled = False
            picFile.Image = Nothing
            picMaskFile.Image = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Generator data is saved before the form closes.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Versioning_Data.SaveGeneratorData()
        Close()
    End Sub
    ''' <summary>
    ''' Names the category from the new count, so three existing categories give "New Category 4";
    ''' names are not checked against existing ones, so after a removal one can repeat. Selecting
    ''' the new last row runs UpdateCategoryData through the selection event.
    ''' </summary>
    Private Sub btnAddCategory_Click(sender As Object, e As EventArgs) Handles btnAddCategory.Click
        Dim newCategory As gen2Category
        newCategory.Name = "New Category " & (myCategories.Count + 1).ToString
        newCategory.Parts = New List(Of Integer)
        myCategories.Add(newCategory)
        UpdateCategoryList()
        lstCategories.SelectedIndex = lstCategories.Items.Count - 1
    End Sub
    ''' <summary>
    ''' Name and folder are both numbered from the new count: with two parts, "New Part 3" in folder
    ''' "NewPart3". UpdateCategoryData reapplies the selected category's checks to the refilled
    ''' list; the new index is in no category, so its row stays unchecked.
    ''' </summary>
    Private Sub btnAddNewPart_Click(sender As Object, e As EventArgs) Handles btnAddNewPart.Click
        Dim newPart As gen2Part
        newPart.Name = "New Part " & (myParts.Count + 1).ToString
        newPart.Folder = "NewPart" & (myParts.Count + 1).ToString
        newPart.Subparts = New List(Of String)
        myParts.Add(newPart)
        UpdatePartList()
        UpdateCategoryData()
        lstParts.SelectedIndex = lstParts.Items.Count - 1
    End Sub
    ''' <summary>
    ''' Proposes a subpart name from the part name and the next position with spaces removed: "New
    ''' Part 2" with one subpart gives "NewPart22". The name goes into lstSubParts only; myParts is
    ''' not changed by this method.
    ''' </summary>
    Private Sub btnSubPartAdd_Click(sender As Object, e As EventArgs) Handles btnSubPartAdd.Click
        Dim part_id As Integer = lstParts.SelectedIndex
        Dim subpartName As String = myParts(part_id).Name & (lstSubParts.Items.Count + 1).ToString
        lstSubParts.Items.Add(Replace(subpartName, " ", ""))
        lstSubParts.SelectedIndex = lstSubParts.Items.Count - 1
    End Sub
    ''' <summary>
    ''' Each selection handler below only reruns the matching Update method.
    ''' </summary>
    Private Sub lstCategories_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstCategories.SelectedIndexChanged
        UpdateCategoryData()
    End Sub
    Private Sub lstParts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstParts.SelectedIndexChanged
        UpdatePartData()
    End Sub
    Private Sub lstSubParts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSubParts.SelectedIndexChanged
        UpdateSubPartData()
    End Sub
    Private Sub lstTemplatePriority_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTemplatePriority.SelectedIndexChanged
        UpdatePriorityData()
    End Sub
    Private Sub lstMask_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstMask.SelectedIndexChanged
        UpdateMaskData()
    End Sub
    ''' <summary>
    ''' Stores the edited name and rebuilds the category's Parts from the checked rows of lstParts,
    ''' so checks changed in the part list take effect here.
    ''' </summary>
    Private Sub btnUpdateCategoryName_Click(sender As Object, e As EventArgs) Handles btnUpdateCategoryName.Click
        Dim tmp As gen2Category
        Dim partCount As Integer
        If lstCategories.SelectedIndex > -1 Then
            tmp = myCategories(lstCategories.SelectedIndex)
            Dim oldName As String = tmp.Name
            tmp.Name = txtCategoryName.Text
            ' A fresh list replaces the old Parts outright, holding the checked row indices in
            ' list order.
            tmp.Parts = New List(Of Integer)
            For Each checked_id As Object In lstParts.CheckedIndices
                tmp.Parts.Add(CInt(checked_id))
            Next
            ' Inserting at the same index and removing the entry pushed to index + 1 replaces the
            ' stored category with the edited value without changing its position.
            myCategories.Insert(lstCategories.SelectedIndex, tmp)
            myCategories.RemoveAt(lstCategories.SelectedIndex + 1)
            ' Resources name their category, so a renamed category takes its resources along.
            If oldName <> tmp.Name Then
                ' cmbResourceCategory rows follow myCategories order, so the same index is renamed
                ' there.
                cmbResourceCategory.Items(lstCategories.SelectedIndex) = tmp.Name
                RenameCategoryResources(oldName, tmp.Name)
                UpdateResourceList()
            End If
            partCount = tmp.Parts.Count
            ' The caption carries the part count: one part gives "Name (1 part)", zero or several
            ' give "Name (0 parts)" or "Name (3 parts)".
            If partCount = 1 Then
                lstCategories.Items(lstCategories.SelectedIndex) = txtCategoryName.Text & " (1 part)"
            Else
                lstCategories.Items(lstCategories.SelectedIndex) = txtCategoryName.Text & " (" & partCount.ToString & " parts)"
            End If
        End If
    End Sub
    ''' <summary>
    ''' After confirmation, deletes each resource of the category with its picture and mask image
    ''' files, then removes the category and reselects a neighbor.
    ''' </summary>
    Private Sub btnRemoveCategory_Click(sender As Object, e As EventArgs) Handles btnRemoveCategory.Click
        Dim category_id As Integer = lstCategories.SelectedIndex
        Dim msg As String = "Removing a category will incur the removal of all files currently associated to the category. Do you still wish to proceed ?"
        If MessageBox.Show(msg, "Category removal", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            ' Answering No changes nothing; the details are just refreshed.
            UpdateCategoryData()
        Else
            Dim categoryName As String = myCategories(lstCategories.SelectedIndex).Name
            ' Resources are walked from the end so RemoveAt never shifts an entry not yet visited.
            For i As Integer = myResources.Count To 1 Step -1
                If myResources(i - 1).Category = categoryName Then
                    ' Each resource holds one file list per template, so j runs over the template
                    ' count; each file loses its .png, and its _c.png when it has a mask file.
                    For j As Integer = 1 To myTemplates.Count
                        For k As Integer = 1 To myResources(i - 1).Files(j - 1).Count
                            Dim basefile As String = My.Application.Info.DirectoryPath & "\Resources\" & myResources(i - 1).Category & "_" & myResources(i - 1).Name & "_" & myResources(i - 1).Files(j - 1)(k - 1).Name
                            SafeDeleteFile(basefile & ".png")
                            If myResources(i - 1).Files(j - 1)(k - 1).hasMaskFile Then SafeDeleteFile(basefile & "_c.png")
                        Next
                    Next
                    myResources.RemoveAt(i - 1)
                End If
            Next
            ' Resources refer to categories by name, not index, so removing a category renumbers
            ' nothing else.
            myCategories.RemoveAt(category_id)
            UpdateCategoryList()
            ' The same index is reselected when a category moved into it, else the previous one:
            ' removing the last of three selects index 1, and removing the only one leaves nothing
            ' to select, so the panel is cleared directly.
            If lstCategories.Items.Count > category_id Then
                lstCategories.SelectedIndex = category_id
            ElseIf lstCategories.Items.Count > 0 Then
                lstCategories.SelectedIndex = category_id - 1
            Else
                UpdateCategoryData()
            End If
            UpdateResourceList()
            ' The first remaining resource is selected; with no rows left, UpdateResourceData is
            ' called directly and takes its cleared branch.
            If dataResources.Rows.Count > 0 Then
                dataResources.Rows(0).Selected = True
            Else
                UpdateResourceData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes the subpart from lstSubParts only and selects the entry that moved into its place,
    ''' or the previous one when the last was removed.
    ''' </summary>
    Private Sub btnSubPartRemove_Click(sender As Object, e As EventArgs) Handles btnSubPartRemove.Click
        Dim subpart_id As Integer = lstSubParts.SelectedIndex
        lstSubParts.Items.RemoveAt(subpart_id)
        If lstSubParts.Items.Count > subpart_id Then
            lstSubParts.SelectedIndex = subpart_id
        ElseIf lstSubParts.Items.Count > 0 Then
            lstSubParts.SelectedIndex = subpart_id - 1
        Else
            UpdateSubPartData()
        End If
    End Sub
    ''' <summary>
    ''' Removing a mask renumbers every mask reference that follows it.
    ''' </summary>
    Private Sub btnRemoveMask_Click(sender As Object, e As EventArgs) Handles btnRemoveMask.Click
        If lstMask.SelectedIndices.Count > 0 Then
            Dim mask_id As Integer = lstMask.SelectedIndices(0)
            myMasksColors.RemoveAt(mask_id)
            ' Files and resources name masks by index: a file of the removed mask gets none, and
            ' the masks after it move down one.
            For Each rc As gen2Resource In myResources
                For Each fl As List(Of gen2FileInfo) In rc.Files
                    For k As Integer = 0 To fl.Count - 1
                        Dim fi As gen2FileInfo = fl(k)
                        ' With mask 2 removed, MaskID 2 becomes -1, 3 becomes 2 and 1 stays 1.
                        If fi.MaskID >= mask_id Then fi.MaskID = If(fi.MaskID = mask_id, -1, fi.MaskID - 1)
                        ' fi was read out of the list, so the changed entry is written back into
                        ' its slot.
                        fl(k) = fi
                    Next
                Next
                ' mask_id is dropped from the resource's MaskColors and larger values shift down
                ' one, the same renumbering as the files.
                rc.MaskColors.Remove(mask_id)
                For k As Integer = 0 To rc.MaskColors.Count - 1
                    If rc.MaskColors(k) > mask_id Then rc.MaskColors(k) -= 1
                Next
            Next
            UpdateMaskList()
            ' Selects the mask that took the removed one's place, else the previous one, else
            ' clears the buttons.
            If lstMask.Items.Count > mask_id Then
                lstMask.SelectedIndices.Clear()
                lstMask.SelectedIndices.Add(mask_id)
            ElseIf lstMask.Items.Count > 0 Then
                lstMask.SelectedIndices.Clear()
                lstMask.SelectedIndices.Add(mask_id - 1)
            Else
                UpdateMaskData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes the part and renumbers the part indices held by every category.
    ''' </summary>
    Private Sub btnRemovePart_Click(sender As Object, e As EventArgs) Handles btnRemovePart.Click
        Dim part_id As Integer = lstParts.SelectedIndex
        myParts.RemoveAt(part_id)
        UpdatePartList()
        Dim selectedCategory As Integer
        Dim newParts As List(Of Integer)
        Dim tmp As gen2Category
        'Shift the part indices of every category
        For i As Integer = 0 To myCategories.Count - 1
            newParts = New List(Of Integer)
            For Each prt As Integer In myCategories(i).Parts
                If prt < part_id Then
                    newParts.Add(prt)
                ElseIf prt > part_id Then
                    newParts.Add(prt - 1)
                End If
            Next
            tmp.Name = myCategories(i).Name
            tmp.Parts = newParts
            myCategories.Insert(i, tmp)
            myCategories.RemoveAt(i + 1)
        Next
        ' The category selection is read before UpdateCategoryList refills the list and set again
        ' after, keeping the same category selected.
        selectedCategory = lstCategories.SelectedIndex
        UpdateCategoryList()
        lstCategories.SelectedIndex = selectedCategory
        ' Selects the part that took the removed one's place, else the previous one; with none
        ' left the part panel is cleared directly.
        If lstParts.Items.Count > part_id Then
            lstParts.SelectedIndex = part_id
        ElseIf lstParts.Items.Count > 0 Then
            lstParts.SelectedIndex = part_id - 1
        Else
            UpdatePartData()
        End If
    End Sub
    ''' <summary>
    ''' Swaps the selected part with the one above; UpdatePartData enables this only when
    ''' SelectedIndex is above 0, so new_id is at least 0.
    ''' </summary>
    Private Sub btnPartUp_Click(sender As Object, e As EventArgs) Handles btnPartUp.Click
        Dim part_id As Integer = lstParts.SelectedIndex
        Dim new_id As Integer = lstParts.SelectedIndex - 1
        ' Insert then remove performs the swap: with [A, B, C] and C selected, inserting C at 1
        ' gives [A, C, B, C] and removing index 3 leaves [A, C, B].
        myParts.Insert(new_id, myParts(part_id))
        myParts.RemoveAt(part_id + 1)
        Dim selectedCategory As Integer
        Dim newParts As List(Of Integer)
        Dim tmp As gen2Category
        'Swap the part indices in every category
        For i As Integer = 0 To myCategories.Count - 1
            newParts = New List(Of Integer)
            For Each prt As Integer In myCategories(i).Parts
                If prt = part_id Then
                    newParts.Add(new_id)
                ElseIf prt = new_id Then
                    newParts.Add(part_id)
                Else
                    newParts.Add(prt)
                End If
            Next
            tmp.Name = myCategories(i).Name
            tmp.Parts = newParts
            myCategories.Insert(i, tmp)
            myCategories.RemoveAt(i + 1)
        Next
        ' The category selection is saved before the lists are refilled and restored after; the
        ' moved part stays selected at its new index.
        selectedCategory = lstCategories.SelectedIndex
        UpdatePartList()
        lstParts.SelectedIndex = new_id
        UpdateCategoryList()
        lstCategories.SelectedIndex = selectedCategory
    End Sub
    ''' <summary>
    ''' Mirror of btnPartUp for the part below; UpdatePartData enables it only when a row below
    ''' exists.
    ''' </summary>
    Private Sub btnPartDown_Click(sender As Object, e As EventArgs) Handles btnPartDown.Click
        Dim part_id As Integer = lstParts.SelectedIndex
        Dim new_id As Integer = lstParts.SelectedIndex + 1
        ' With [A, B, C] and A selected, inserting B at 0 gives [B, A, B, C] and removing index 2
        ' leaves [B, A, C].
        myParts.Insert(part_id, myParts(new_id))
        myParts.RemoveAt(new_id + 1)
        Dim selectedCategory As Integer
        Dim newParts As List(Of Integer)
        Dim tmp As gen2Category
        'Swap the part indices in every category
        For i As Integer = 0 To myCategories.Count - 1
            newParts = New List(Of Integer)
            For Each prt As Integer In myCategories(i).Parts
                If prt = part_id Then
                    newParts.Add(new_id)
                ElseIf prt = new_id Then
                    newParts.Add(part_id)
                Else
                    newParts.Add(prt)
                End If
            Next
            tmp.Name = myCategories(i).Name
            tmp.Parts = newParts
            myCategories.Insert(i, tmp)
            myCategories.RemoveAt(i + 1)
        Next
        selectedCategory = lstCategories.SelectedIndex
        UpdatePartList()
        lstParts.SelectedIndex = new_id
        UpdateCategoryList()
        lstCategories.SelectedIndex = selectedCategory
    End Sub
End Class
