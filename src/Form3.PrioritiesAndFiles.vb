' Handles the Form3 controls that edit parts, template priorities, mask colours and the picture
' files of each resource, keeping the in-memory lists (myParts, myTemplates, myResources,
' myMasksColors, myCategories) in step with the list controls and with PNG files in the Resources
' folder beside the executable. List elements are read into locals, changed, and stored again by
' inserting at the same index and removing the entry that then sits one index further. After each
' change the Update* routines repopulate the controls, and saved selection indexes are restored.
' Files on disk are named Category_Resource_FileName.png, plus a _c.png mask copy, and file entry
' names follow Key_SubPart_N. Part and file edits therefore rename or delete disk files as well as
' list entries. Several handlers rely on selections that their buttons' enabled state guarantees.
Imports System.IO

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the edited part in several steps. It rejects a folder already used by another part
    ''' and asks for confirmation. It then replaces the selected part, points matching resources at
    ''' the new name, deletes files of removed subparts, and drops template priorities whose subpart
    ''' no longer exists in any part.
    ''' </summary>
    Private Sub btnUpdatePart_Click(sender As Object, e As EventArgs) Handles btnUpdatePart.Click
        Dim testFolder As String = txtPartFolder.Text
        Dim hasDuplicate As Boolean = False
        ' The folder text is compared against every other part, skipping the selected index; e.g.
        ' with part folders "a" and "b" and "b" selected, typing "a" counts as a duplicate.
        For k = 0 To myParts.Count - 1
            If Not k = lstParts.SelectedIndex Then
                If testFolder = myParts(k).Folder Then hasDuplicate = True
            End If
        Next
        If Not hasDuplicate = True Then
            Dim myMessage As String = "Modifying a part will incur the edition of all files currently associated to the category For any deleted subpart, the subsequent files will also be deleted. Do you still wish to proceed ?"
            ' Answering No discards the edits: UpdatePartData reloads the fields from the stored
            ' part. The subpart selection is then reset, or UpdateSubPartData is called directly
            ' when the list is empty, since no selection event would fire.
            If MessageBox.Show(myMessage, "Category removal", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                UpdatePartData()
                If lstSubParts.Items.Count > 0 Then
                    lstSubParts.SelectedIndex = 0
                Else
                    UpdateSubPartData()
                End If
            Else
                ' The new part is built only from the form fields, with subparts in the order
                ' shown in lstSubParts.
                Dim myNewPart As gen2Part
                myNewPart.Name = txtPartName.Text
                myNewPart.Folder = txtPartFolder.Text
                myNewPart.Subparts = New List(Of String)
                For Each subpart In lstSubParts.Items
                    myNewPart.Subparts.Add(subpart.ToString)
                Next
                Dim myOldPart As gen2Part
                myOldPart = myParts(lstParts.SelectedIndex)
                ' Resources are rewritten only when the name or folder differs or a subpart was
                ' removed. Files of removed subparts are pruned only inside this branch.
                If myOldPart.Folder <> myNewPart.Folder Or myOldPart.Name <> myNewPart.Name Or myOldPart.Subparts.Except(myNewPart.Subparts).Any() Then
                    For j = myResources.Count To 1 Step -1
                        Dim myRes As gen2Resource = myResources.Item(j - 1)
                        ' Only resources bound to the old part name are changed; the others are
                        ' stored back unchanged.
                        If myRes.Part = myOldPart.Name Then
                            myRes.Part = myNewPart.Name
                            ' myRes.Files holds one list per template in myTemplates order, so h
                            ' indexes both.
                            For h = 1 To myTemplates.Count
                                ' Files are walked from the end so that RemoveAt(k - 1) does not
                                ' shift entries not yet visited.
                                For k = myResources.Item(j - 1).Files(h - 1).Count To 1 Step -1
                                    Dim myFileInfo As gen2FileInfo = myResources.Item(j - 1).Files(h - 1).Item(k - 1)
                                    ' The subpart is the second underscore-separated token of the
                                    ' entry name, matching the Key_SubPart_N names built in
                                    ' btnAddFile_Click; e.g. "T1_head_2" gives "head".
                                    Dim subpart As String = Split(myFileInfo.Name, "_")(1)
                                    If Not myNewPart.Subparts.Contains(subpart) Then
                                        ' The picture and its _c mask copy are deleted from disk
                                        ' at once, and the entry is removed from the template's
                                        ' list.
                                        Dim deletedFile As String = myRes.Category & "_" & myRes.Name & "_" & myFileInfo.Name
                                        SafeDeleteFile(My.Application.Info.DirectoryPath & "\Resources\" & deletedFile & ".png")
                                        SafeDeleteFile(My.Application.Info.DirectoryPath & "\Resources\" & deletedFile & "_c.png")
                                        myRes.Files(h - 1).RemoveAt(k - 1)
                                    End If
                                Next k
                            Next h
                        End If
                        myResources.Insert(j - 1, myRes)
                        myResources.RemoveAt(j)
                    Next j
                End If
                Dim IndexPart As Integer = lstParts.SelectedIndex
                myParts.Insert(IndexPart, myNewPart)
                myParts.RemoveAt(IndexPart + 1)
                ' UpdatePartList repopulates the list, so the selection is restored by index
                ' before the category data is refreshed.
                UpdatePartList()
                lstParts.SelectedIndex = IndexPart
                UpdateCategoryData()
                ' Gathers every subpart of every part as the set of priorities still allowed.
                Dim totalpriority As New List(Of String)
                For Each prt In myParts
                    For Each priority In prt.Subparts
                        totalpriority.Add(priority)
                    Next
                Next
                Dim newTemplate As New List(Of gen2Template)
                ' Each template keeps only the priorities still in that set, in their old order;
                ' e.g. [head, arm, tail] becomes [head, tail] once no part has "arm".
                For k = 0 To myTemplates.Count - 1
                    Dim myTemp As gen2Template = myTemplates.Item(k)
                    myTemp.Priorities = New List(Of String)
                    ' The priorities are read from myTemplates.Item(k), not from myTemp, whose
                    ' list was just replaced by an empty one.
                    For Each priority In myTemplates.Item(k).Priorities
                        If totalpriority.Contains(priority) Then
                            myTemp.Priorities.Add(priority)
                        End If
                    Next
                    newTemplate.Add(myTemp)
                Next
                Call CopyTemplates(newTemplate, myTemplates)
                ' Both selections are saved because UpdateTemplateList repopulates the lists.
                Dim lstTemplateIndex As Integer = lstTemplates.SelectedIndex
                Dim lstPriorityIndex As Integer = lstTemplatePriority.SelectedIndex
                UpdateTemplateList()
                lstTemplates.SelectedIndex = lstTemplateIndex
                lstTemplatePriority.SelectedIndex = lstPriorityIndex

                UpdatePriorityData()
                UpdateResourceList()
                UpdateResourceData()

            End If
        Else
            MessageBox.Show("The selected key is already used by another Part. Please use a new key.", "Duplicate key", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' The stored part is left as it was and the fields are reloaded from it.
            UpdatePartData()
        End If
    End Sub

    ''' <summary>
    ''' The buttons follow the selection: Up is off on the first row and Down on the last; e.g. with
    ''' three rows, row 0 enables only Down, row 2 only Up, and row 1 both.
    ''' </summary>
    Private Sub lstTemplateSubParts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTemplateSubParts.SelectedIndexChanged
        If Not lstTemplateSubParts.SelectedIndex = -1 Then
            btnPriorityRemoveSubPart.Enabled = True
            btnPriorityUpSubPart.Enabled = lstTemplateSubParts.SelectedIndex > 0
            btnPriorityDownSubPart.Enabled = lstTemplateSubParts.SelectedIndex < lstTemplateSubParts.Items.Count - 1
        Else
            btnPriorityRemoveSubPart.Enabled = False
            btnPriorityUpSubPart.Enabled = False
            btnPriorityDownSubPart.Enabled = False
        End If

    End Sub


    Private Sub lstAvailableSubParts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAvailableSubParts.SelectedIndexChanged
        ' btnPriorityAddSubpart_Click reads SelectedIndex without checking for -1, so it depends
        ' on this button state.
        btnPriorityAddSubpart.Enabled = lstAvailableSubParts.SelectedIndex > -1
    End Sub

    ''' <summary>
    ''' Moves the selected available subpart to the end of the template's priority list. The source
    ''' list keeps the same index selected, so repeated clicks move the following rows; e.g. moving
    ''' row 2 of [A, B, C] leaves two rows and selects row 1.
    ''' </summary>
    Private Sub btnPriorityAddSubpart_Click(sender As Object, e As EventArgs) Handles btnPriorityAddSubpart.Click
        Dim my_index As Integer = lstAvailableSubParts.SelectedIndex
        lstTemplateSubParts.Items.Add(lstAvailableSubParts.Items.Item(my_index).ToString)
        lstAvailableSubParts.Items.RemoveAt(my_index)
        If lstAvailableSubParts.Items.Count > my_index Then
            lstAvailableSubParts.SelectedIndex = my_index
        ElseIf lstAvailableSubParts.Items.Count > 0 Then
            lstAvailableSubParts.SelectedIndex = my_index - 1
        Else
            lstAvailableSubParts.SelectedIndex = -1
        End If
        ' Selecting the appended row raises SelectedIndexChanged, which enables the remove and
        ' move buttons for it.
        lstTemplateSubParts.SelectedIndex = lstTemplateSubParts.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Reverses the add step: the selected priority goes back to the end of the available list and
    ''' is selected there, while the template list reselects a neighbour.
    ''' </summary>
    Private Sub btnPriorityRemoveSubPart_Click(sender As Object, e As EventArgs) Handles btnPriorityRemoveSubPart.Click
        Dim my_index As Integer = lstTemplateSubParts.SelectedIndex
        lstAvailableSubParts.Items.Add(lstTemplateSubParts.Items.Item(my_index).ToString)
        lstTemplateSubParts.Items.RemoveAt(my_index)
        If lstTemplateSubParts.Items.Count > my_index Then
            lstTemplateSubParts.SelectedIndex = my_index
        ElseIf lstTemplateSubParts.Items.Count > 0 Then
            lstTemplateSubParts.SelectedIndex = my_index - 1
        Else
            lstTemplateSubParts.SelectedIndex = -1
        End If
        lstAvailableSubParts.SelectedIndex = lstAvailableSubParts.Items.Count - 1
    End Sub

    ''' <summary>
    ''' A copy is inserted above the selected row, and the original, now at myIndex + 1, is removed;
    ''' e.g. [A, B, C] with C selected becomes [A, C, B, C] and then [A, C, B]. BeginUpdate and
    ''' EndUpdate hold repainting between the two steps.
    ''' </summary>
    Private Sub btnPriorityUpSubPart_Click(sender As Object, e As EventArgs) Handles btnPriorityUpSubPart.Click
        Dim myIndex As Integer = lstTemplateSubParts.SelectedIndex
        lstTemplateSubParts.BeginUpdate()
        lstTemplateSubParts.Items.Insert(myIndex - 1, lstTemplateSubParts.Items.Item(myIndex).ToString())
        lstTemplateSubParts.Items.RemoveAt(myIndex + 1)
        lstTemplateSubParts.EndUpdate()
        lstTemplateSubParts.SelectedIndex = myIndex - 1
    End Sub

    ''' <summary>
    ''' A copy is inserted at myIndex + 2 and the original at myIndex is removed; e.g. [A, B, C]
    ''' with A selected becomes [A, B, A, C] and then [B, A, C]. On the second-to-last row myIndex +
    ''' 2 equals the count, which Insert accepts as an append.
    ''' </summary>
    Private Sub btnPriorityDownSubPart_Click(sender As Object, e As EventArgs) Handles btnPriorityDownSubPart.Click
        Dim myIndex As Integer = lstTemplateSubParts.SelectedIndex
        lstTemplateSubParts.BeginUpdate()
        lstTemplateSubParts.Items.Insert(myIndex + 2, lstTemplateSubParts.Items.Item(myIndex).ToString())
        lstTemplateSubParts.Items.RemoveAt(myIndex)
        lstTemplateSubParts.EndUpdate()
        lstTemplateSubParts.SelectedIndex = myIndex + 1
    End Sub

    ''' <summary>
    ''' Stores the priority order exactly as shown in lstTemplateSubParts, with the first row as the
    ''' first priority. Only that template's caption in lstTemplatePriority is rewritten; the list
    ''' is not rebuilt.
    ''' </summary>
    Private Sub btnUpdateTemplatePriority_Click(sender As Object, e As EventArgs) Handles btnUpdateTemplatePriority.Click
        Dim myTemplateIndex As Integer = lstTemplatePriority.SelectedIndex
        Dim newTemplate As gen2Template = myTemplates.Item(myTemplateIndex)
        newTemplate.Priorities = New List(Of String)
        For j = 1 To lstTemplateSubParts.Items.Count
            newTemplate.Priorities.Add(lstTemplateSubParts.Items(j - 1).ToString)
        Next
        ' Write-back pattern: insert the edited template, then remove the old one now at
        ' myTemplateIndex + 1.
        myTemplates.Insert(myTemplateIndex, newTemplate)
        myTemplates.RemoveAt(myTemplateIndex + 1)
        Dim lstCount As Integer = myTemplates(myTemplateIndex).Priorities.Count
        ' The caption is singular only for one, e.g. "Name (1 priority)", "Name (0 priorities)" or
        ' "Name (3 priorities)".
        If lstCount = 1 Then
            lstTemplatePriority.Items(myTemplateIndex) = myTemplates(myTemplateIndex).Name & " (1 priority)"
        Else
            lstTemplatePriority.Items(myTemplateIndex) = myTemplates(myTemplateIndex).Name & " (" & lstCount.ToString & " priorities)"
        End If
    End Sub

    Private Sub dataResources_SelectionChanged(sender As Object, e As EventArgs) Handles dataResources.SelectionChanged
        ' The refresh is skipped while no row is selected, so UpdateResourceData is not called
        ' from here without one.
        If dataResources.SelectedRows.Count > 0 Then UpdateResourceData()
    End Sub

    Private Sub lstResourceFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstResourceFiles.SelectedIndexChanged
        UpdateFileData()
    End Sub

    ''' <summary>
    ''' Adds a black mask named "New mask" that does not affect all, then selects the last ListView
    ''' item, which is the new mask when UpdateMaskList lists the masks in myMasksColors order.
    ''' </summary>
    Private Sub btnAddMask_Click(sender As Object, e As EventArgs) Handles btnAddMask.Click
        Dim newMask As gen3Mask
        newMask.Name = "New mask"
        newMask.RGB = Color.FromArgb(0, 0, 0)
        newMask.AffectAll = False
        myMasksColors.Add(newMask)
        UpdateMaskList()
        lstMask.Items(lstMask.Items.Count - 1).Selected = True
        lstMask.Select()
    End Sub

    ''' <summary>
    ''' Changes only the colour of the first selected mask and keeps its name and AffectAll. The
    ''' dialog opens fully expanded on the current colour, and Cancel leaves everything as it was.
    ''' </summary>
    Private Sub btnEditMask_Click(sender As Object, e As EventArgs) Handles btnEditMask.Click
        If lstMask.SelectedIndices.Count > 0 Then
            Dim lstIndex As Integer = lstMask.SelectedIndices.Item(0)
            Dim myDialog As New ColorDialog()
            myDialog.AllowFullOpen = True
            ' gen3Mask is a structure, so the edited copy is written back in place.
            Dim currentMask As gen3Mask = myMasksColors.Item(lstIndex)
            myDialog.Color = currentMask.RGB
            myDialog.FullOpen = True
            myDialog.ShowHelp = False
            If myDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                currentMask.RGB = myDialog.Color
                myMasksColors.Insert(lstIndex, currentMask)
                myMasksColors.RemoveAt(lstIndex + 1)
                UpdateMaskList()
                ' The old selection is cleared so that only the edited mask is selected after the
                ' list is rebuilt.
                lstMask.SelectedIndices.Clear()
                lstMask.SelectedIndices.Add(lstIndex)
                lstMask.Select()
            End If
        End If
    End Sub

    Private Sub cmbFileTemplate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFileTemplate.SelectedIndexChanged
        UpdateFileList()
    End Sub

    Private Sub cmbResourceCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbResourceCategory.SelectedIndexChanged
        UpdateResourcePartList()
    End Sub

    Private Sub lstResourceFiles_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles lstResourceFiles.SelectedIndexChanged
        UpdateFileData()
    End Sub

    Private Sub txtTemplateX_TextChanged(sender As Object, e As EventArgs) Handles txtTemplateX.TextChanged
        UpdateTemplatePosition()
    End Sub

    Private Sub txtTemplateY_TextChanged(sender As Object, e As EventArgs) Handles txtTemplateY.TextChanged
        UpdateTemplatePosition()
    End Sub

    ''' <summary>
    ''' Moves and resizes the preview label of the selected template. The label is found by the name
    ''' "lblPreviewTemplate_" plus the template key, and its size and position come from the four
    ''' text boxes scaled by ScaleX and ScaleY. Every control in pnlPreviewForm must be a Label,
    ''' since DirectCast throws on any other type.
    ''' </summary>
    Private Sub UpdateTemplatePosition()
        If lstTemplates.SelectedIndex > -1 Then
            Dim lblName As String = "lblPreviewTemplate_" & myTemplates(lstTemplates.SelectedIndex).Key
            For Each ctrl In pnlPreviewForm.Controls
                If DirectCast(ctrl, Label).Name = lblName Then
                    With DirectCast(ctrl, Label)
                        ' Val reads the leading number and gives 0 for empty or non-numeric text,
                        ' so half-typed values do not throw; e.g. ScaleX 0.5 and the text "200"
                        ' give 100 pixels.
                        .Width = CInt(ScaleX * Val(txtTemplateWidth.Text))
                        .Height = CInt(ScaleY * Val(txtTemplateHeight.Text))
                        .Location = New Point(CInt(ScaleX * Val(txtTemplateX.Text)), CInt(ScaleY * Val(txtTemplateY.Text)))
                    End With
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only the shown icon is cleared; no resource data is changed here.
    ''' </summary>
    Private Sub btnRemoveIcon_Click(sender As Object, e As EventArgs) Handles btnRemoveIcon.Click
        If dataResources.SelectedRows.Count > 0 Then
            picIcon.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Icons get no size check, unlike file and mask pictures.
    ''' </summary>
    Private Sub btnImportIcon_Click(sender As Object, e As EventArgs) Handles btnImportIcon.Click
        Dim OpenDialog As New OpenFileDialog
        OpenDialog.CheckFileExists = True
        OpenDialog.CheckPathExists = True
        OpenDialog.Filter = "PNG Image (*.png)|*.png"
        OpenDialog.Multiselect = False
        OpenDialog.ReadOnlyChecked = False
        OpenDialog.ShowHelp = False
        OpenDialog.ShowReadOnly = False
        OpenDialog.Title = "Select the icon file"
        If OpenDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            picIcon.Image = GetImageFromStream(OpenDialog.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Accepts a PNG only if its pixel size equals the Dimension of the template chosen in
    ''' cmbFileTemplate; e.g. a 64x64 picture is refused for a 64x32 template. cmbFileTemplate must
    ''' have a selection.
    ''' </summary>
    Private Sub btnImportFile_Click(sender As Object, e As EventArgs) Handles btnImportFile.Click
        Dim OpenDialog As New OpenFileDialog
        OpenDialog.CheckFileExists = True
        OpenDialog.CheckPathExists = True
        OpenDialog.Filter = "PNG Image (*.png)|*.png"
        OpenDialog.Multiselect = False
        OpenDialog.ReadOnlyChecked = False
        OpenDialog.ShowHelp = False
        OpenDialog.ShowReadOnly = False
        OpenDialog.Title = "Select the graphics file"
        If OpenDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim tempImage As Image = GetImageFromStream(OpenDialog.FileName)
            Dim tempDimension As Rectangle = myTemplates(cmbFileTemplate.SelectedIndex).Dimension
            If tempImage.Width = tempDimension.Width And tempImage.Height = tempDimension.Height Then
                picFile.Image = GetImageFromStream(OpenDialog.FileName)
                ' The disk file is not written here; btnUpdateFileData_Click saves whatever
                ' picFile shows.
                picFile.Tag = "changed"
            Else
                MessageBox.Show("The selected picture does not match the dimensions of the template. Please select another picture.", "Wrong dimensions", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same dimension rule to the mask picture shown in picMaskFile.
    ''' </summary>
    Private Sub btnImportMaskFile_Click(sender As Object, e As EventArgs) Handles btnImportMaskFile.Click
        Dim OpenDialog As New OpenFileDialog
        OpenDialog.CheckFileExists = True
        OpenDialog.CheckPathExists = True
        OpenDialog.Filter = "PNG Image (*.png)|*.png"
        OpenDialog.Multiselect = False
        OpenDialog.ReadOnlyChecked = False
        OpenDialog.ShowHelp = False
        OpenDialog.ShowReadOnly = False
        OpenDialog.Title = "Select the mask file"
        If OpenDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim tempImage As Image = GetImageFromStream(OpenDialog.FileName)
            Dim tempDimension As Rectangle = myTemplates(cmbFileTemplate.SelectedIndex).Dimension
            If tempImage.Width = tempDimension.Width And tempImage.Height = tempDimension.Height Then
                picMaskFile.Image = GetImageFromStream(OpenDialog.FileName)
                picMaskFile.Tag = "changed"
            Else
                MessageBox.Show("The selected picture does not match the dimensions of the template. Please select another picture.", "Wrong dimensions", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub btnRemoveMaskFile_Click(sender As Object, e As EventArgs) Handles btnRemoveMaskFile.Click
        ' Nothing is deleted here; for a Mask-coloured template the next btnUpdateFileData_Click
        ' removes the _c.png file and clears hasMaskFile.
        picMaskFile.Image = Nothing
    End Sub

    Private Sub btnRemoveFile_Click(sender As Object, e As EventArgs) Handles btnRemoveFile.Click
        ' The grid row index is used directly as an index into myResources, so the grid rows must
        ' follow myResources order.
        If dataResources.SelectedRows.Count > 0 And cmbFileTemplate.SelectedIndex > -1 And lstResourceFiles.SelectedIndex > -1 Then
            Dim myRes As gen2Resource = myResources(dataResources.SelectedRows.Item(0).Index)
            Dim myTemp As Integer = cmbFileTemplate.SelectedIndex
            Dim myCat As gen2Category = myCategories(cmbResourceCategory.SelectedIndex)
            Dim myFile As gen2FileInfo = myRes.Files(myTemp)(lstResourceFiles.SelectedIndex)
            ' Both disk files are deleted at once, unlike edits, which reach the disk only through
            ' btnUpdateFileData_Click.
            Dim resourcefile As String = myCat.Name & "_" & myRes.Name & "_" & myFile.Name
            SafeDeleteFile(My.Application.Info.DirectoryPath & "\Resources\" & resourcefile & ".png")
            SafeDeleteFile(My.Application.Info.DirectoryPath & "\Resources\" & resourcefile & "_c.png")
            myRes.Files(myTemp).RemoveAt(lstResourceFiles.SelectedIndex)
            myResources.Insert(dataResources.SelectedRows.Item(0).Index, myRes)
            myResources.RemoveAt(dataResources.SelectedRows.Item(0).Index + 1)
            picMaskFile.Image = Nothing
            picFile.Image = Nothing
            ' The index is saved before UpdateFileList repopulates the list, and a neighbour is
            ' reselected; e.g. removing the last of three files selects row 1. When the list ends
            ' up empty no selection event fires, so UpdateFileData is called directly to clear the
            ' editor.
            Dim my_index As Integer = lstResourceFiles.SelectedIndex
            UpdateFileList()
            If lstResourceFiles.Items.Count > my_index Then
                lstResourceFiles.SelectedIndex = my_index
            ElseIf lstResourceFiles.Items.Count > 0 Then
                lstResourceFiles.SelectedIndex = my_index - 1
            Else
                UpdateFileData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected entry with the one above inside the current template's list: a copy goes
    ''' to myFile - 1 and the original is removed from myFile + 1. Only the order in the list
    ''' changes; no disk file is renamed.
    ''' </summary>
    Private Sub btnUpFile_Click(sender As Object, e As EventArgs) Handles btnUpFile.Click
        If dataResources.SelectedRows.Count > 0 And cmbFileTemplate.SelectedIndex > -1 And lstResourceFiles.SelectedIndex > -1 Then
            Dim myRes As gen2Resource = myResources(dataResources.SelectedRows.Item(0).Index)
            Dim myTemp As Integer = cmbFileTemplate.SelectedIndex
            Dim myFile As Integer = lstResourceFiles.SelectedIndex
            myRes.Files(myTemp).Insert(myFile - 1, myRes.Files(myTemp)(myFile))
            myRes.Files(myTemp).RemoveAt(myFile + 1)
            myResources.Insert(dataResources.SelectedRows.Item(0).Index, myRes)
            myResources.RemoveAt(dataResources.SelectedRows.Item(0).Index + 1)
            UpdateFileList()
            lstResourceFiles.SelectedIndex = myFile - 1
        End If
    End Sub

    ''' <summary>
    ''' The next entry is copied to myFile, which pushes the selected one to myFile + 1 and the old
    ''' next one to myFile + 2, where it is removed; e.g. [a, b, c] at 0 becomes [b, a, b, c] and
    ''' then [b, a, c].
    ''' </summary>
    Private Sub btnDownFile_Click(sender As Object, e As EventArgs) Handles btnDownFile.Click
        If dataResources.SelectedRows.Count > 0 And cmbFileTemplate.SelectedIndex > -1 And lstResourceFiles.SelectedIndex > -1 Then
            Dim myRes As gen2Resource = myResources(dataResources.SelectedRows.Item(0).Index)
            Dim myTemp As Integer = cmbFileTemplate.SelectedIndex
            Dim myFile As Integer = lstResourceFiles.SelectedIndex
            myRes.Files(myTemp).Insert(myFile, myRes.Files(myTemp)(myFile + 1))
            myRes.Files(myTemp).RemoveAt(myFile + 2)
            myResources.Insert(dataResources.SelectedRows.Item(0).Index, myRes)
            myResources.RemoveAt(dataResources.SelectedRows.Item(0).Index + 1)
            UpdateFileList()
            lstResourceFiles.SelectedIndex = myFile + 1
        End If
    End Sub

    ''' <summary>
    ''' Appends a new entry to the selected template's list of the selected resource, using the
    ''' first subpart of the part chosen in cmbResourcePart, where myCat.Parts holds indices into
    ''' myParts. No disk file exists until btnUpdateFileData_Click saves a picture.
    ''' </summary>
    Private Sub btnAddFile_Click(sender As Object, e As EventArgs) Handles btnAddFile.Click
        Dim myTemp As gen2Template = myTemplates(cmbFileTemplate.SelectedIndex)
        Dim myCat As gen2Category = myCategories(cmbResourceCategory.SelectedIndex)
        Dim myPart As gen2Part = myParts(myCat.Parts(cmbResourcePart.SelectedIndex))
        Dim myFile As New gen2FileInfo
        myFile = Nothing
        Dim myRes As gen2Resource = myResources.Item(dataResources.SelectedRows.Item(0).Index)
        ' hasMaskFile follows the template colouring: SubFiles entries use a MaskID instead, while
        ' Mask entries expect a _c.png mask picture.
        If myTemp.Coloring = gen2TemplateColoring.SubFiles Then
            myFile.hasMaskFile = False
        ElseIf myTemp.Coloring = gen2TemplateColoring.Mask Then
            myFile.hasMaskFile = True
        End If
        ' A MaskID of -1 means no mask colour; the mask colour lists skip it.
        myFile.MaskID = -1
        myFile.Template = myTemp.Key
        ' The part must have at least one subpart.
        myFile.SubPart = myPart.Subparts(0)
        ' The number is the file count plus one, e.g. with two files in this template the new name
        ' is Key_SubPart_3, or the next number that no file of the template ends with.
        Dim fileNumber As Integer = myRes.Files(cmbFileTemplate.SelectedIndex).Count + 1
        While myRes.Files(cmbFileTemplate.SelectedIndex).Exists(Function(f) f.Name.EndsWith("_" & fileNumber.ToString))
            fileNumber += 1
        End While
        myFile.Name = myTemp.Key & "_" & myPart.Subparts(0) & "_" & fileNumber.ToString
        myRes.Files(cmbFileTemplate.SelectedIndex).Add(myFile)
        myResources.Insert(dataResources.SelectedRows.Item(0).Index, myRes)
        myResources.RemoveAt(dataResources.SelectedRows.Item(0).Index + 1)
        UpdateFileList()
        lstResourceFiles.SelectedIndex = lstResourceFiles.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Saves the edited entry: it renames the entry for the chosen subpart while keeping its
    ''' number, and rewrites its picture and mask picture on disk under the new name. It then
    ''' rebuilds the resource's MaskColors from all of its files.
    ''' </summary>
    Private Sub btnUpdateFileData_Click(sender As Object, e As EventArgs) Handles btnUpdateFileData.Click
        If lstResourceFiles.SelectedIndex = -1 Then Exit Sub
        Dim myTemp As gen2Template = myTemplates(cmbFileTemplate.SelectedIndex)
        Dim myCat As gen2Category = myCategories(cmbResourceCategory.SelectedIndex)
        Dim myPart As gen2Part = myParts(myCat.Parts(cmbResourcePart.SelectedIndex))
        Dim myRes As gen2Resource = myResources(dataResources.SelectedRows(0).Index)
        Dim myFile As gen2FileInfo = myRes.Files(cmbFileTemplate.SelectedIndex)(lstResourceFiles.SelectedIndex)
        Dim oldsubpart As String = myFile.SubPart
        Dim oldname As String = myFile.Name
        ' The last underscore-separated token is the file number kept in the new name; e.g.
        ' "T1_head_3" with subpart "body" becomes "T1_body_3".
        Dim fileArray() As String = Split(myFile.Name, "_")
        myFile.SubPart = cmbFileSubPart.Items.Item(cmbFileSubPart.SelectedIndex).ToString
        myFile.Name = myTemp.Key & "_" & myFile.SubPart & "_" & fileArray(fileArray.Count - 1)
        Dim oldfilename As String = myCat.Name & "_" & myRes.Name & "_" & oldname
        Dim newfilename As String = myCat.Name & "_" & myRes.Name & "_" & myFile.Name
        ' The picture is first saved to temp.png because the old and new paths are equal whenever
        ' the subpart is unchanged, and both paths are deleted below before the copy.
        If Not picFile.Image Is Nothing Then
            SaveImageToStream(picFile.Image, My.Application.Info.DirectoryPath & "\Resources\" & "temp.png")
        End If
        GC.Collect()
        If File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & oldfilename & ".png") Then Kill(My.Application.Info.DirectoryPath & "\Resources\" & oldfilename & ".png")
        If File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & newfilename & ".png") Then Kill(My.Application.Info.DirectoryPath & "\Resources\" & newfilename & ".png")
        ' With no picture shown, the old file is deleted and nothing is written, so clearing the
        ' picture removes it from disk.
        If Not picFile.Image Is Nothing Then File.Copy(My.Application.Info.DirectoryPath & "\Resources\" & "temp.png", My.Application.Info.DirectoryPath & "\Resources\" & newfilename & ".png")
        If myTemp.Coloring = gen2TemplateColoring.Mask Then
            If Not picMaskFile.Image Is Nothing Then
                myFile.hasMaskFile = True
                SaveImageToStream(picMaskFile.Image, My.Application.Info.DirectoryPath & "\Resources\" & "temp.png")
                GC.Collect()
                If File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & oldfilename & "_c.png") Then File.Delete(My.Application.Info.DirectoryPath & "\Resources\" & oldfilename & "_c.png")
                If File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & newfilename & "_c.png") Then Kill(My.Application.Info.DirectoryPath & "\Resources\" & newfilename & "_c.png")
                File.Copy(My.Application.Info.DirectoryPath & "\Resources\" & "temp.png", My.Application.Info.DirectoryPath & "\Resources\" & newfilename & "_c.png")
                ' The colours are read back from the saved mask file and merged into MaskColors
                ' without duplicates.
                Dim tempMaskColors As List(Of Integer) = GetMaskColorList(GetImageFromStream(My.Application.Info.DirectoryPath & "\Resources\" & newfilename & "_c.png"))
                For Each item In tempMaskColors
                    If Not myRes.MaskColors.Contains(item) Then myRes.MaskColors.Add(item)
                Next
            Else
                myFile.hasMaskFile = False
                SafeDeleteFile(My.Application.Info.DirectoryPath & "\Resources\" & oldfilename & "_c.png")
                If File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & newfilename & "_c.png") Then Kill(My.Application.Info.DirectoryPath & "\Resources\" & newfilename & "_c.png")
            End If
        ElseIf myTemp.Coloring = gen2TemplateColoring.SubFiles Then
            myFile.hasMaskFile = False
            If lstFileMask.SelectedIndices.Count > 0 Then
                ' The first row of lstFileMask maps to -1, meaning no mask, and row i maps to mask
                ' i - 1; e.g. row 2 gives MaskID 1.
                myFile.MaskID = lstFileMask.SelectedIndices.Item(0) - 1
            Else
                myFile.MaskID = -1
            End If
            If Not myRes.MaskColors.Contains(myFile.MaskID) And myFile.MaskID > -1 Then myRes.MaskColors.Add(myFile.MaskID)
        End If
        myRes.Files(cmbFileTemplate.SelectedIndex).Insert(lstResourceFiles.SelectedIndex, myFile)
        myRes.Files(cmbFileTemplate.SelectedIndex).RemoveAt(lstResourceFiles.SelectedIndex + 1)
        ' MaskColors is rebuilt from scratch. Mask-file entries add every colour found in their
        ' _c.png, and other entries add their MaskID when it is above -1, each ID once in
        ' first-seen order. IDs no longer used by any file are dropped, including those merged
        ' above.
        Dim totalMaskID As New List(Of Integer)
        For j = 1 To myRes.Files.Count
            ' Every template's list of the resource is scanned, not only the edited one.
            For k = 1 To myTemplates.Count
                For m = 1 To myRes.Files(k - 1).Count
                    myFile = myRes.Files(k - 1)(m - 1)
                    If myFile.hasMaskFile Then
                        newfilename = myCat.Name & "_" & myRes.Name & "_" & myFile.Name
                        ' A file whose mask picture is not imported yet has no colours to read.
                        Dim MaskPicture As Image = GetImageFromStream(My.Application.Info.DirectoryPath & "\Resources\" & newfilename & "_c.png")
                        Dim ReadMaskList As List(Of Integer) = If(MaskPicture Is Nothing, New List(Of Integer), GetMaskColorList(MaskPicture))
                        For Each item In ReadMaskList
                            If Not totalMaskID.Contains(item) Then totalMaskID.Add(item)
                        Next
                    Else
                        If Not totalMaskID.Contains(myFile.MaskID) And myFile.MaskID > -1 Then totalMaskID.Add(myFile.MaskID)
                    End If
                Next
            Next
        Next
        myRes.MaskColors = New List(Of Integer)
        For Each item In totalMaskID
            myRes.MaskColors.Add(item)
        Next
        myResources.Insert(dataResources.SelectedRows(0).Index, myRes)
        myResources.RemoveAt(dataResources.SelectedRows(0).Index + 1)
        ' The selection is saved because UpdateFileList repopulates the list.
        Dim rIndex As Integer = lstResourceFiles.SelectedIndex
        UpdateFileList()
        lstResourceFiles.SelectedIndex = rIndex
    End Sub

End Class
