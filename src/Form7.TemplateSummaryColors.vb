' Runs several pages of a wizard form: assigning template parts to categories, summarizing
' templates, editing and removing templates, editing mask colors and gradients, and renaming
' categories. The handlers share form-level lists. Categories hold lists of part indices into
' myparts, each resource's Files array holds one file list per template position, myMasksColors
' holds the masks and myColors holds 256x4 gradient bitmaps. A list entry is edited by building
' the new value, inserting it at the old position and removing the old entry that shifted one
' place down; the matching list view is then rebuilt and the same row reselected. Setting a list's
' Tag to "Update" while a selection handler fills the edit controls tells the change handlers not
' to write those values back.
Imports System.IO, System.Globalization, System.Text.RegularExpressions
Imports System.Windows.Forms.ListView

Partial Public Class Form7
    Inherits Form

    ''' <summary>
    ''' Checks, in the parts list, exactly the parts whose index appears in the selected category's
    ''' Parts list.
    ''' </summary>
    Private Sub lstTemplateCategories_SelectedIndexChanged(sender As Object, e As EventArgs) _
    Handles lstTemplateCategories.SelectedIndexChanged

        Dim cat As gen2Category = myCategories.Item(lstTemplateCategories.SelectedIndex)
        lstTemplateParts.BeginUpdate()
        ' The loop is 1-based, so the item index is i - 1, and that is also the part index looked
        ' up in Parts.
        For i As Integer = 1 To lstTemplateParts.Items.Count
            lstTemplateParts.SetItemChecked(i - 1, cat.Parts.Contains(i - 1))
        Next
        lstTemplateParts.EndUpdate()

    End Sub

    ''' <summary>
    ''' Moves the selected part one place up and swaps its index in every category, so each category
    ''' still points at the same parts after the move.
    ''' </summary>
    Private Sub btnTemplatePartUp_Click(sender As Object, e As EventArgs) _
    Handles btnTemplatePartUp.Click

        Dim index As Integer = lstTemplateParts.SelectedIndex
        Dim new_index As Integer = lstTemplateParts.SelectedIndex - 1

        ' Example with index 3: a copy of part 3 is inserted at 2, the original slides to 4 and is
        ' removed there, leaving parts 2 and 3 swapped.
        myparts.Insert(new_index, myparts(index))
        myparts.RemoveAt(index + 1)

        ' Part positions are stored by index in every category, so the two swapped values must be
        ' exchanged in all of them; a category holding 3 ends up holding 2, and the reverse.
        For j As Integer = 0 To myCategories.Count - 1

            Dim index_list As New List(Of Integer)

            For Each v As Integer In myCategories.Item(j).Parts
                If v = index Then
                    index_list.Add(new_index)
                ElseIf v = new_index Then
                    index_list.Add(index)
                Else
                    index_list.Add(v)
                End If
            Next

            Dim cat As New gen2Category
            cat.Name = myCategories.Item(j).Name
            cat.Parts = index_list
            ' The rebuilt category takes the place of the old one at position j, keeping the
            ' category order unchanged.
            myCategories.Insert(j, cat)
            myCategories.RemoveAt(j + 1)

        Next

        ' The category selection is saved before the page is rebuilt, then restored afterwards.
        ' Restoring it re-checks the parts from the updated indices.
        Dim cindex As Integer = lstTemplateCategories.SelectedIndex

        InitializeTemplateCategoryPage()

        lstTemplateParts.SelectedIndex = new_index
        lstTemplateCategories.SelectedIndex = cindex

    End Sub

    ''' <summary>
    ''' Mirror of the up button: swaps the selected part with the one below it, and swaps their
    ''' indices in every category.
    ''' </summary>
    Private Sub btnTemplatePartDown_Click(sender As Object, e As EventArgs) _
    Handles btnTemplatePartDown.Click

        Dim index As Integer = lstTemplateParts.SelectedIndex
        Dim new_index As Integer = lstTemplateParts.SelectedIndex + 1

        ' Example with index 2: part 3 is copied in at 2, pushing the old parts 2 and 3 to 3 and
        ' 4; removing 4 leaves them swapped.
        myparts.Insert(index, myparts(new_index))
        myparts.RemoveAt(new_index + 1)

        For j As Integer = 0 To myCategories.Count - 1

            Dim index_list As New List(Of Integer)

            For Each v As Integer In myCategories.Item(j).Parts
                If v = index Then
                    index_list.Add(new_index)
                ElseIf v = new_index Then
                    index_list.Add(index)
                Else
                    index_list.Add(v)
                End If
            Next

            Dim cat As New gen2Category
            cat.Name = myCategories.Item(j).Name
            cat.Parts = index_list
            myCategories.Insert(j, cat)
            myCategories.RemoveAt(j + 1)

        Next

        Dim cindex As Integer = lstTemplateCategories.SelectedIndex

        InitializeTemplateCategoryPage()

        lstTemplateParts.SelectedIndex = new_index
        lstTemplateCategories.SelectedIndex = cindex

    End Sub

    ''' <summary>
    ''' Rebuilds the selected category's Parts from the indices currently checked in the parts list,
    ''' then stores it back at the same position.
    ''' </summary>
    Private Sub lstTemplateParts_SelectedIndexChanged(sender As Object, e As EventArgs) _
    Handles lstTemplateParts.SelectedIndexChanged

        Dim cat As gen2Category = myCategories.Item(lstTemplateCategories.SelectedIndex)
        cat.Parts = New List(Of Integer)
        ' CheckedIndices lists indices in ascending order, so Parts is stored sorted no matter
        ' which order the boxes were ticked in.
        For Each indexChecked In lstTemplateParts.CheckedIndices
            cat.Parts.Add(indexChecked)
        Next
        myCategories.Insert(lstTemplateCategories.SelectedIndex, cat)
        myCategories.RemoveAt(lstTemplateCategories.SelectedIndex + 1)

    End Sub

    ''' <summary>
    ''' Shows the summary of new_template and switches from the parts and categories groups to the
    ''' summary group.
    ''' </summary>
    Private Sub InitializeTemplateSummaryPage()

        lblTemplateSummaryData.Text = GetTemplateSummaryData(new_template)
        lblTemplateSummaryPriorities.Text = GetTemplateSummaryPriorities(new_template)

        grpPageTemplateSummary.Visible = True
        grpPageTemplateParts.Visible = False
        grpPageTemplateCategories.Visible = False

        btnBack.Enabled = True
        ' Only the caption depends on phase: above 150 the button reads "Next >>", otherwise "||
        ' Done ||".
        If phase > 150 Then
            btnNext.Text = "Next >>"
        Else
            btnNext.Text = "|| Done ||"
        End If
        btnNext.Enabled = True

    End Sub

    ''' <summary>
    ''' Builds a multi-line text with one "label : value" line per template setting, shared by the
    ''' summary page and the edit page.
    ''' </summary>
    Private Function GetTemplateSummaryData(template As gen2Template) As String

        Dim sb As New Text.StringBuilder

        sb.AppendLine("Name : " & template.Name)
        sb.AppendLine("Key : " & template.Key)
        ' The coordinates come from the X and Y of Dimension, and its Width and Height give the
        ' size on the next line.
        sb.AppendLine("Coordinates : (" & template.Dimension.X.ToString & " ; " & template.Dimension.Y.ToString & ")")
        sb.AppendLine("Dimensions : " & template.Dimension.Width.ToString & " x " & template.Dimension.Height.ToString)
        sb.AppendLine("Elements per Sheet : " & template.ElementsPerSheet.X.ToString & " x " & template.ElementsPerSheet.Y.ToString)
        ' Every coloring value other than Mask is reported as "Pictures".
        If template.Coloring = gen2TemplateColoring.Mask Then
            sb.AppendLine("Color Mode : Mask File")
        Else
            sb.AppendLine("Color Mode : Pictures")
        End If

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Lists each priority on its own line with a leading dash, in stored order; an empty
    ''' Priorities list gives an empty string.
    ''' </summary>
    Private Function GetTemplateSummaryPriorities(template As gen2Template) As String

        Dim sb As New Text.StringBuilder

        For Each prio As String In template.Priorities
            sb.AppendLine("- " & prio)
        Next

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Fills the edit list as "Name (Key)" in the same order as myTemplates, so a list index is
    ''' also the template index used for removal.
    ''' </summary>
    Private Sub InitializeTemplateEditPage()

        lstEditTemplateList.BeginUpdate()
        lstEditTemplateList.Items.Clear()
        For Each template In myTemplates
            lstEditTemplateList.Items.Add(template.Name & " (" & template.Key & ")")
        Next
        lstEditTemplateList.EndUpdate()
        If myTemplates.Count > 0 Then
            ' Selecting the first entry raises the selection handler, which fills the labels and
            ' enables the remove and next buttons.
            lstEditTemplateList.SelectedIndex = 0
        Else
            btnEditTemplateRemove.Enabled = False
        End If
        grpPageTemplateEdit.Visible = True
        grpPageStart.Visible = False
        btnBack.Enabled = True
        btnNext.Enabled = True

    End Sub

    ''' <summary>
    ''' A SelectedIndex of -1 means nothing is selected; the details are then cleared, and removing
    ''' or moving on is blocked.
    ''' </summary>
    Private Sub lstEditTemplateList_SelectedIndexChanged(sender As Object, e As EventArgs) _
    Handles lstEditTemplateList.SelectedIndexChanged

        If lstEditTemplateList.SelectedIndex > -1 Then
            lblEditTemplateData.Text = GetTemplateSummaryData(myTemplates.Item(lstEditTemplateList.SelectedIndex))
            lblEditTemplatePriorities.Text = GetTemplateSummaryPriorities(myTemplates.Item(lstEditTemplateList.SelectedIndex))
            btnEditTemplateRemove.Enabled = True
            btnNext.Enabled = True
        Else
            lblEditTemplateData.Text = ""
            lblEditTemplatePriorities.Text = ""
            btnEditTemplateRemove.Enabled = False
            btnNext.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Removes the selected template after confirmation: its files are deleted for every resource,
    ''' its slot is dropped from each resource's Files array, and the generator data is saved.
    ''' </summary>
    Private Sub btnEditTemplateRemove_Click(sender As Object, e As EventArgs) _
    Handles btnEditTemplateRemove.Click

        ' This one index addresses the list row, the template in myTemplates and the per-template
        ' slot in each resource's Files array.
        Dim global_index As Integer = lstEditTemplateList.SelectedIndex

        Dim chstr As String = "Removing a template will incur the removal of all files currently associated to the template, and this action cannot be cancelled. Do you still wish to proceed ?"
        If MessageBox.Show(chstr, "Template removal", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Me.Text = "RPG Maker MV Extended Generator - Manage Assets - Removing files..."
        ' The form is disabled while files are deleted, so no other handler can change the lists
        ' mid-loop.
        Me.Enabled = False
        For i As Integer = 1 To myResources.Count
            For j As Integer = 1 To myResources.Item(i - 1).Files(global_index).Count
                ' A resource file lives under Resources as Category_Name_FileName, with ".png"
                ' added for the picture and "_c.png" for its mask file.
                Dim filename As String = My.Application.Info.DirectoryPath & "\Resources\" & myResources.Item(i - 1).Category & "_" & myResources.Item(i - 1).Name & "_" & myResources.Item(i - 1).Files(global_index).Item(j - 1).Name
                SafeDeleteFile(filename & ".png")
                If myResources.Item(i - 1).Files(global_index).Item(j - 1).hasMaskFile Then
                    SafeDeleteFile(filename & "_c.png")
                End If
            Next
            ' Dropping the slot shifts later templates down by one, matching the RemoveAt on
            ' myTemplates below; removing template 1 of A, B and C leaves Files as [A files, C
            ' files].
            Dim file_list As List(Of List(Of gen2FileInfo)) = myResources.Item(i - 1).Files.ToList()
            file_list.RemoveAt(global_index)
            Dim r As gen2Resource = myResources.Item(i - 1)
            r.Files = file_list.ToArray
            myResources.Insert(i - 1, r)
            myResources.RemoveAt(i)
        Next
        Me.Text = "RPG Maker MV Extended Generator - Managing Assets Wizard"
        Me.Enabled = True

        myTemplates.RemoveAt(global_index)
        lstEditTemplateList.Items.RemoveAt(global_index)

        ' The same row is kept when a later one took its place; after the last row is removed, the
        ' new last row is selected. Example: with three rows, removing row 2 leaves two rows, so
        ' row 1 gets selected.
        If lstEditTemplateList.Items.Count > global_index Then
            lstEditTemplateList.SelectedIndex = global_index
        ElseIf lstEditTemplateList.Items.Count > 0 Then
            lstEditTemplateList.SelectedIndex = global_index - 1
        Else
            lblEditTemplateData.Text = ""
            lblEditTemplatePriorities.Text = ""
            btnEditTemplateRemove.Enabled = False
            btnNext.Enabled = False
        End If

        Versioning_Data.SaveGeneratorData()

    End Sub

    Private Sub InitializeColorPage()

        ' Both lists are rebuilt first, because selecting row 0 below relies on the items
        ' existing.
        UpdateMasks()
        UpdateGradients()

        If myMasksColors.Count > 0 Then
            ' Selecting the first mask raises its selection handler, which loads that mask into
            ' the edit controls.
            lstColorsMask.Items(0).Selected = True
        Else
            lblColorMaskColor.BackColor = SystemColors.Control
            txtColorsMaskName.Text = ""
            txtColorsMaskName.Enabled = False
            btnColorChangeMask.Enabled = False
            chkColorsApplyMask.Checked = False
            chkColorsApplyMask.Enabled = False
        End If

        If myColors.Count > 0 Then
            lstColorsGradients.Items(0).Selected = True
        Else
            btnColorGradientDown.Enabled = False
            btnColorGradientUp.Enabled = False
            btnColorRemoveGradient.Enabled = False
        End If

        ' The picker is reset to black. Adding is allowed only if no stored gradient has that same
        ' color at the probe pixel that IsGradientFileNew compares.
        lblColorGradientColor.BackColor = Color.FromArgb(0, 0, 0)
        Dim used_zone As New Bitmap(256, 4)
        Dim ug As Graphics = Graphics.FromImage(used_zone)
        ug.FillRectangle(New SolidBrush(lblColorGradientColor.BackColor), New Rectangle(0, 0, 256, 4))
        ug.Dispose()
        btnColorAddGradient.Enabled = IsGradientFileNew(used_zone)

        btnTemplatePriorityAddSubpart.Enabled = False
        btnTemplatePriorityRemoveSubPart.Enabled = False
        btnTemplatePriorityUpSubPart.Enabled = False
        btnTemplatePriorityDownSubPart.Enabled = False

        grpPageColors.Visible = True
        grpPageStart.Visible = False
        btnBack.Enabled = True
        btnNext.Text = "|| Done ||"
        btnNext.Enabled = True

    End Sub

    ''' <summary>
    ''' Rebuilds the mask list view and its image list together, so item x - 1 shows swatch x - 1;
    ''' an "x" in the second column marks masks with AffectAll set.
    ''' </summary>
    Private Sub UpdateMasks()

        lstColorsMask.BeginUpdate()
        lstColorsMask.Items.Clear()
        imlMask.Images.Clear()

        For x As Integer = 1 To myMasksColors.Count

            ' Each mask's swatch is a 16x16 square filled with its color.
            Dim ci As Image = New Bitmap(16, 16)
            Dim cg As Graphics = Graphics.FromImage(ci)
            cg.FillRectangle(New SolidBrush(myMasksColors.Item(x - 1).RGB), New Rectangle(0, 0, 16, 16))
            cg.Dispose()

            imlMask.Images.Add(ci)

            Dim item As New ListViewItem(myMasksColors.Item(x - 1).Name)
            item.ImageIndex = x - 1
            If myMasksColors.Item(x - 1).AffectAll Then
                item.SubItems.Add("x")
            Else
                item.SubItems.Add("")
            End If
            lstColorsMask.Items.Add(item)

        Next

        lstColorsMask.EndUpdate()

    End Sub

    ''' <summary>
    ''' Rebuilds the gradient list with the stored bitmaps as images, labeled "Color 1", "Color 2"
    ''' and so on in list order.
    ''' </summary>
    Private Sub UpdateGradients()

        lstColorsGradients.BeginUpdate()
        lstColorsGradients.Items.Clear()
        imlGradients.Images.Clear()
        For j As Integer = 1 To myColors.Count
            imlGradients.Images.Add(myColors.Item(j - 1))
            Dim item As New ListViewItem("Color " & j.ToString)
            item.ImageIndex = j - 1
            lstColorsGradients.Items.Add(item)
        Next
        lstColorsGradients.EndUpdate()

    End Sub

    ''' <summary>
    ''' Loads the selected mask into the edit controls, or clears and disables them when nothing is
    ''' selected.
    ''' </summary>
    Private Sub lstColorsMask_SelectedIndexChanged(sender As Object, e As EventArgs) _
    Handles lstColorsMask.SelectedIndexChanged

        Dim ok As Boolean = True

        If lstColorsMask.SelectedIndices.Count > 0 Then
            If lstColorsMask.SelectedIndices(0) > -1 Then

                Dim i As Integer = lstColorsMask.SelectedIndices(0)

                ' Filling the name box and checkbox raises their change handlers; the "Update" tag
                ' makes them skip writing the same values back and rebuilding the list.
                lstColorsMask.Tag = "Update"

                lblColorMaskColor.BackColor = myMasksColors(i).RGB
                txtColorsMaskName.Text = myMasksColors(i).Name
                chkColorsApplyMask.Checked = myMasksColors(i).AffectAll

                txtColorsMaskName.Enabled = True
                btnColorChangeMask.Enabled = True
                chkColorsApplyMask.Enabled = True

                lstColorsMask.Tag = ""

            Else
                ok = False
            End If
        Else
            ok = False
        End If

        If Not ok Then
            lblColorMaskColor.BackColor = SystemColors.Control
            txtColorsMaskName.Text = ""
            txtColorsMaskName.Enabled = False
            btnColorChangeMask.Enabled = False
            chkColorsApplyMask.Checked = False
            chkColorsApplyMask.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Stores the checkbox state in the selected mask, unless the change came from loading the
    ''' selection.
    ''' </summary>
    Private Sub chkColorsApplyMask_CheckedChanged(sender As Object, e As EventArgs) _
    Handles chkColorsApplyMask.CheckedChanged

        If lstColorsMask.Tag.ToString <> "Update" Then

            If lstColorsMask.SelectedIndices.Count > 0 Then
                If lstColorsMask.SelectedIndices(0) > -1 Then

                    Dim index As Integer = lstColorsMask.SelectedIndices(0)

                    Dim currentMask As gen3Mask = myMaskscolors.Item(index)
                    currentMask.AffectAll = chkColorsApplyMask.Checked
                    myMasksColors.Insert(index, currentMask)
                    myMasksColors.RemoveAt(index + 1)

                    ' Rebuilding the list drops the selection, so the same row is reselected and
                    ' focus goes back to the checkbox.
                    UpdateMasks()
                    lstColorsMask.Items(index).Selected = True
                    lstColorsMask.EnsureVisible(index)
                    chkColorsApplyMask.Select()

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Saves each edit of the name box into the selected mask and refreshes the list, so the new
    ''' name appears while typing.
    ''' </summary>
    Private Sub txtColorsMaskName_TextChanged(sender As Object, e As EventArgs) _
    Handles txtColorsMaskName.TextChanged

        If lstColorsMask.Tag.ToString <> "Update" Then

            If lstColorsMask.SelectedIndices.Count > 0 Then
                If lstColorsMask.SelectedIndices(0) > -1 Then

                    Dim index As Integer = lstColorsMask.SelectedIndices(0)

                    Dim currentMask As gen3Mask = myMaskscolors.Item(index)
                    currentMask.Name = txtColorsMaskName.Text
                    myMasksColors.Insert(index, currentMask)
                    myMasksColors.RemoveAt(index + 1)

                    ' The caret position is kept because rebuilding the list and moving focus back
                    ' to the box would otherwise move the caret; it is restored after the box is
                    ' selected again.
                    Dim selectStart As Integer = txtColorsMaskName.SelectionStart

                    UpdateMasks()
                    lstColorsMask.Items(index).Selected = True
                    lstColorsMask.EnsureVisible(index)
                    txtColorsMaskName.Select()
                    txtColorsMaskName.SelectionStart = selectStart

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick a new color for the selected mask, starting from its current color, and
    ''' stores it only when the dialog returns OK.
    ''' </summary>
    Private Sub btnColorChangeMask_Click(sender As Object, e As EventArgs) _
    Handles btnColorChangeMask.Click

        If lstColorsMask.SelectedIndices.Count > 0 Then
            If lstColorsMask.SelectedIndices(0) > -1 Then

                Dim index As Integer = lstColorsMask.SelectedIndices(0)
                Dim currentMask As gen3Mask = myMasksColors.Item(index)

                Dim colorDiag As New ColorDialog
                colorDiag.AllowFullOpen = True
                colorDiag.Color = currentMask.RGB
                colorDiag.FullOpen = True
                colorDiag.ShowHelp = False

                If colorDiag.ShowDialog = Windows.Forms.DialogResult.OK Then

                    currentMask.RGB = colorDiag.Color

                    myMaskscolors.Insert(index, currentMask)
                    myMaskscolors.RemoveAt(index + 1)

                    UpdateMasks()
                    lstColorsMask.Items(index).Selected = True
                    lstColorsMask.EnsureVisible(index)

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds a black mask named "New mask" that does not affect all, then selects it as the last
    ''' row.
    ''' </summary>
    Private Sub btnColorsAddNewMask_Click(sender As Object, e As EventArgs) _
    Handles btnColorsAddNewMask.Click

        Dim newMask As gen3Mask
        newMask.Name = "New mask"
        newMask.RGB = Color.FromArgb(0, 0, 0)
        newMask.AffectAll = False
        myMasksColors.Add(newMask)

        UpdateMasks()
        lstColorsMask.Items(myMaskscolors.Count - 1).Selected = True
        lstColorsMask.EnsureVisible(myMaskscolors.Count - 1)

    End Sub

    Private Sub lblColorMaskColor_Click(sender As Object, e As EventArgs) _
    Handles lblColorMaskColor.Click

        ' A click on the color swatch behaves like the change button.
        btnColorChangeMask_Click(lblColorMaskColor, e)

    End Sub

    ''' <summary>
    ''' With exactly one gradient selected, up is enabled unless it is the first row and down unless
    ''' it is the last; with several selected only removal stays available, and with none all three
    ''' are off.
    ''' </summary>
    Private Sub lstColorsGradients_SelectedIndexChanged(sender As Object, e As EventArgs) _
    Handles lstColorsGradients.SelectedIndexChanged

        Dim ok As Boolean = True

        If lstColorsGradients.SelectedIndices.Count = 1 Then

            If lstColorsGradients.SelectedIndices(0) > -1 Then
                btnColorRemoveGradient.Enabled = True
                btnColorGradientUp.Enabled = (lstColorsGradients.SelectedIndices(0) > 0)
                btnColorGradientDown.Enabled = (lstColorsGradients.SelectedIndices(0) < lstColorsGradients.Items.Count - 1)
            Else
                ok = False
            End If

        Else
            ok = False
        End If

        If Not ok Then
            btnColorGradientDown.Enabled = False
            btnColorGradientUp.Enabled = False
            btnColorRemoveGradient.Enabled = (lstColorsGradients.SelectedIndices.Count > 1)
        End If

    End Sub

    ''' <summary>
    ''' Removes every selected gradient, then selects the row that now sits where the first removed
    ''' one was, or the new last row if that position is past the end.
    ''' </summary>
    Private Sub btnColorRemoveGradient_Click(sender As Object, e As EventArgs) _
    Handles btnColorRemoveGradient.Click

        If lstColorsGradients.SelectedIndices.Count > 0 Then
            If lstColorsGradients.SelectedIndices(0) > -1 Then

                Dim index As Integer = lstColorsGradients.SelectedIndices(0)
                ' SelectedIndices is ascending, so removing from the last to the first keeps the
                ' earlier indices pointing at the right bitmaps.
                For i As Integer = lstColorsGradients.SelectedIndices.Count To 1 Step -1
                    myColors.RemoveAt(lstColorsGradients.SelectedIndices(i - 1))
                Next
                UpdateGradients()

                If index < lstColorsGradients.Items.Count Then
                    lstColorsGradients.Items.Item(index).Selected = True
                    lstColorsGradients.EnsureVisible(index)
                ElseIf lstColorsGradients.Items.Count > 0 Then
                    lstColorsGradients.Items.Item(index - 1).Selected = True
                    lstColorsGradients.EnsureVisible(index - 1)
                Else
                    btnColorGradientDown.Enabled = False
                    btnColorGradientUp.Enabled = False
                    btnColorRemoveGradient.Enabled = False
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' The button is enabled only when the selected row is not the first, so index - 1 is a valid
    ''' position.
    ''' </summary>
    Private Sub btnColorGradientUp_Click(sender As Object, e As EventArgs) _
    Handles btnColorGradientUp.Click

        If lstColorsGradients.SelectedIndices.Count > 0 Then
            If lstColorsGradients.SelectedIndices(0) > -1 Then

                Dim index As Integer = lstColorsGradients.SelectedIndices(0)

                ' Example with index 2: the bitmap is copied in at 1, the original slides to 3 and
                ' is removed there.
                myColors.Insert(index - 1, myColors.Item(index))
                myColors.RemoveAt(index + 1)

                UpdateGradients()
                lstColorsGradients.Items.Item(index - 1).Selected = True
                lstColorsGradients.EnsureVisible(index - 1)

            End If
        End If

    End Sub

    ''' <summary>
    ''' The button is enabled only when the selected row is not the last, so index + 2 is at most
    ''' the list count.
    ''' </summary>
    Private Sub btnColorGradientDown_Click(sender As Object, e As EventArgs) _
    Handles btnColorGradientDown.Click

        If lstColorsGradients.SelectedIndices.Count > 0 Then
            If lstColorsGradients.SelectedIndices(0) > -1 Then

                Dim index As Integer = lstColorsGradients.SelectedIndices(0)

                ' Example with index 2: the copy goes in at 4, after item 3; removing the original
                ' at 2 leaves the copy at 3.
                myColors.Insert(index + 2, myColors.Item(index))
                myColors.RemoveAt(index)

                UpdateGradients()
                lstColorsGradients.Items.Item(index + 1).Selected = True
                lstColorsGradients.EnsureVisible(index + 1)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Imports a gradient strip picture: each 4-pixel-high band of a 256-pixel-wide image becomes
    ''' one gradient, and duplicates are skipped.
    ''' </summary>
    Private Sub btnColorBrowseGradient_Click(sender As Object, e As EventArgs) _
    Handles btnColorBrowseGradient.Click

        Dim openFilediag As New OpenFileDialog
        openFilediag.CheckFileExists = True
        openFilediag.CheckPathExists = True
        openFilediag.Filter = "Gradients PNG files (*.png)|*.png"
        openFilediag.Multiselect = False
        openFilediag.ReadOnlyChecked = False
        openFilediag.ShowHelp = False
        openFilediag.ShowReadOnly = False
        openFilediag.Title = "Select a gradient file"

        If openFilediag.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dim ok As Boolean = False

            Try

                ' Any load failure, such as a file that is not a picture, lands in the Catch and
                ' shows the format message.
                Dim gradientFile As Image = Image.FromFile(openFilediag.FileName)

                If gradientFile.Height Mod 4 = 0 And gradientFile.Width = 256 Then
                    ok = True
                Else
                    MessageBox.Show("Please import a gradient file picture. It should be a 256 pixels wide picture, with 4-pixels high gradients.", _
                                    "Wrong picture format", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                ' The image is released after the check and loaded again below, so the file is not
                ' held open while the message box is shown.
                gradientFile.Dispose()

            Catch ex As Exception
                MessageBox.Show("Please select a gradient PNG file only.", _
                                "Wrong file format", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

            If ok Then

                Dim gradientFile As Image = Image.FromFile(openFilediag.FileName)
                ' The height is a multiple of 4 here, so max is exact; a 256x12 picture gives 3
                ' bands taken from rows 0, 4 and 8.
                Dim max As Integer = Int(gradientFile.Height / 4)

                For i As Integer = 1 To max

                    Dim gradientSliver As New Bitmap(256, 4)
                    Dim sliverG As Graphics = Graphics.FromImage(gradientSliver)

                    sliverG.DrawImage(gradientFile, _
                                      New Rectangle(0, 0, 256, 4), _
                                      New Rectangle(0, 4 * (i - 1), 256, 4), _
                                      GraphicsUnit.Pixel)

                    sliverG.Dispose()

                    ' Each band is compared with the gradients already stored, including bands
                    ' added earlier from the same file.
                    If IsGradientFileNew(gradientSliver) Then myColors.Add(gradientSliver)

                Next
                gradientFile.Dispose()

                UpdateGradients()
                ' Selects the last row, which is the last band added unless every band was skipped
                ' as a duplicate.
                lstColorsGradients.Items.Item(lstColorsGradients.Items.Count - 1).Selected = True
                lstColorsGradients.EnsureVisible(lstColorsGradients.Items.Count - 1)

            End If

        End If

    End Sub

    Private Function IsGradientFileNew(gradient_pic As Bitmap) As Boolean

        'This function just checks that the pixel corresponding to mid-value for lightness is different from
        'value already present in the gradient list.
        'It does not guarantee uniqueness, but it should be unique enough for testing purposes.

        Dim res As Boolean = True

        ' All stored gradients are compared; an empty list gives True.
        For Each bm As Bitmap In myColors
            If bm.GetPixel(127, 1) = gradient_pic.GetPixel(127, 1) Then
                res = False
            End If
        Next

        Return res

    End Function

    ''' <summary>
    ''' Picks the base color for a new gradient and enables Add only when the color would count as
    ''' new for IsGradientFileNew.
    ''' </summary>
    Private Sub btnColorChangeGradient_Click(sender As Object, e As EventArgs) _
    Handles btnColorChangeGradient.Click

        Dim colorDiag As New ColorDialog
        colorDiag.AllowFullOpen = True
        colorDiag.Color = lblColorGradientColor.BackColor
        colorDiag.FullOpen = True
        colorDiag.ShowHelp = False

        If colorDiag.ShowDialog = Windows.Forms.DialogResult.OK Then

            lblColorGradientColor.BackColor = colorDiag.Color

            ' A flat strip of the chosen color is built so that IsGradientFileNew can compare its
            ' pixel with the stored gradients.
            Dim used_zone As New Bitmap(256, 4)
            Dim ug As Graphics = Graphics.FromImage(used_zone)
            ug.FillRectangle(New SolidBrush(colorDiag.Color), New Rectangle(0, 0, 256, 4))
            ug.Dispose()
            btnColorAddGradient.Enabled = IsGradientFileNew(used_zone)

        End If

    End Sub

    ''' <summary>
    ''' A click on the color swatch behaves like the change button.
    ''' </summary>
    Private Sub lblColorGradientColor_Click(sender As Object, e As EventArgs) _
    Handles lblColorGradientColor.Click

        btnColorChangeGradient_Click(lblColorGradientColor, e)

    End Sub

    ''' <summary>
    ''' Builds a 256x4 gradient from the chosen color by keeping its hue and saturation and sweeping
    ''' lightness from white through the chosen color to black.
    ''' </summary>
    Private Sub btnColorAddGradient_Click(sender As Object, e As EventArgs) _
    Handles btnColorAddGradient.Click

        Dim rgb_color As Color = lblColorGradientColor.BackColor
        Dim hsl_color As HSL_Color = RGB_To_HSL(rgb_color)
        Dim originallightness As Double = hsl_color.Lightness
        ' Example for L = 0.5: column 0 gets 1, column 1 about 0.996, column 127 about 0.504,
        ' column 128 exactly 0.5 and column 255 reaches 0.
        Dim slopeL1 As Double = (originallightness - 1) / 128
        ' The second segment has 127 steps from column 128 to 255, so column 255 lands exactly on
        ' 0 for any starting lightness.
        Dim slopeL2 As Double = (-originallightness / 127)

        Dim newGradient As New Bitmap(256, 4)
        Dim g As Graphics = Graphics.FromImage(newGradient)

        'Each column of the 256x4 picture gets its own lightness:
        '     below column 128, it goes linearly from about 1 down to the original lightness,
        '     from column 128 on, it goes linearly from the original lightness down to 0.
        '
        'In short:             if L < 128 then L_new = slope_L1 * L + 1
        '                           else L_new = slope_L2 * (L - 128) + L_original

        For i As Integer = 0 To 255

            If i < 128 Then
                hsl_color.Lightness = (slopeL1 * i + 1)
            Else
                hsl_color.Lightness = (slopeL2 * (i - 128) + originallightness)
            End If

            'Keep the lightness within its range.
            If hsl_color.Lightness < 0 Then hsl_color.Lightness = 0
            If hsl_color.Lightness > 1 Then hsl_color.Lightness = 1

            ' Only the lightness differs between columns; each 1-pixel-wide column is filled over
            ' all 4 rows.
            rgb_color = HSL_To_RGB(hsl_color)
            g.FillRectangle(New SolidBrush(rgb_color), New Rectangle(i, 0, 1, 4))

        Next

        g.Dispose()
        myColors.Add(newGradient)

        UpdateGradients()
        lstColorsGradients.Items.Item(lstColorsGradients.Items.Count - 1).Selected = True
        lstColorsGradients.EnsureVisible(lstColorsGradients.Items.Count - 1)

    End Sub

    ''' <summary>
    ''' Fills the category and part lists for the manage page and selects the first category, or
    ''' disables editing when there is none.
    ''' </summary>
    Private Sub InitializeCategoryPage()

        UpdateCategoryList()
        UpdatePartList()
        ' Keeps each category's name as it stood when the page opened, in list order, before any
        ' rename on this page.
        category_old_names = myCategories.Select(Function(c) c.Name).ToList()
        If myCategories.Count > 0 Then
            lstManageCategories.SelectedIndex = 0
        Else
            btnManageDuplicateCategory.Enabled = False
            btnManageRemoveCategory.Enabled = False
            txtManageCategoryName.Text = ""
            txtManageCategoryName.Enabled = False
            lstManageParts.Items.Clear()
        End If
        grpPageManageCategories.Visible = True
        grpPageStart.Visible = False
        btnBack.Enabled = True
        btnNext.Text = "|| Done ||"
        btnNext.Enabled = True

    End Sub

    Private Sub UpdatePartList()

        lstManageParts.BeginUpdate()
        lstManageParts.Items.Clear()
        For Each cpart In myParts
            lstManageParts.Items.Add(cpart.Name)
        Next
        lstManageParts.EndUpdate()

    End Sub

    Private Sub UpdateCategoryList()

        lstManageCategories.BeginUpdate()
        lstManageCategories.Items.Clear()
        For Each cat In myCategories
            lstManageCategories.Items.Add(cat.Name)
        Next
        lstManageCategories.EndUpdate()

    End Sub

    ''' <summary>
    ''' Loads the selected category's name and part checks; the "Update" tag on the parts list stops
    ''' the name handler from treating the loaded name as an edit.
    ''' </summary>
    Private Sub lstManageCategories_SelectedIndexChanged(sender As Object, e As EventArgs) _
    Handles lstManageCategories.SelectedIndexChanged

        If lstManageCategories.SelectedIndex > -1 Then

            Dim index As Integer = lstManageCategories.SelectedIndex

            lstManageParts.BeginUpdate()
            lstManageParts.Tag = "Update"
            txtManageCategoryName.Text = myCategories.Item(index).Name
            ' Part i - 1 is checked when its index appears in the category's Parts list.
            For i As Integer = 1 To lstManageParts.Items.Count
                lstManageParts.SetItemChecked(i - 1, myCategories.Item(index).Parts.Contains(i - 1))
            Next
            lstManageParts.Tag = ""
            lstManageParts.EndUpdate()

            btnManageDuplicateCategory.Enabled = True
            btnManageRemoveCategory.Enabled = True
            txtManageCategoryName.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Accepts a typed name only if it is non-empty and not used by another category; otherwise it
    ''' shows the name in red and blocks Next.
    ''' </summary>
    Private Sub txtManageCategoryName_TextChanged(sender As Object, e As EventArgs) _
    Handles txtManageCategoryName.TextChanged

        If lstManageCategories.SelectedIndex > -1 And lstManageParts.Tag.ToString <> "Update" Then
            Dim catIndex As Integer = lstManageCategories.SelectedIndex
            Dim Duplicate As Boolean = False

            For i As Integer = 1 To myCategories.Count
                ' The selected category itself is skipped, so keeping its current name does not
                ' count as a duplicate.
                If Not (i - 1 = catIndex) And (myCategories.Item(i - 1).Name = txtManageCategoryName.Text) Then
                    Duplicate = True
                End If
            Next

            If txtManageCategoryName.Text = "" Then Duplicate = True
            If Duplicate Then
                lblManageCategoryName.ForeColor = Color.Red
                txtManageCategoryName.ForeColor = Color.Red
                btnNext.Enabled = False
            Else
                lblManageCategoryName.ForeColor = SystemColors.ControlText
                txtManageCategoryName.ForeColor = SystemColors.ControlText
                btnNext.Enabled = True
                ' The new name is stored and the list row updated at once. Example: with "Hair"
                ' and "Eyes", typing "Hair" into Eyes turns red and leaves the stored name "Eyes".
                Dim mcat As gen2Category = myCategories.Item(catIndex)
                mcat.Name = txtManageCategoryName.Text
                myCategories.Insert(catIndex, mcat)
                myCategories.RemoveAt(catIndex + 1)
                lstManageCategories.Items(catIndex) = txtManageCategoryName.Text
            End If
        End If

    End Sub

    Private Sub txtManageCategoryName_KeyPress(sender As Object, e As KeyPressEventArgs) _
    Handles txtManageCategoryName.KeyPress

        ' A typed space is replaced by a null character, which the text box does not insert, so
        ' names cannot be typed with spaces.
        If CStr(e.KeyChar) = " " Then e.KeyChar = ChrW(0)

    End Sub

End Class
