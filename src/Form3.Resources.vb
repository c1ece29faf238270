' Edits, adds and removes resources and duplicates categories, keeping the in-memory lists
' myResources and myCategories, the grid and lists that show them, and the PNG files in the
' Resources folder consistent with each other. Resource files are named Category_Name_FileName,
' with .png and _c.png variants, plus Category_Name_icon.png, so any rename or removal must also
' delete files under the old name. Each resource's Files array holds one list per template,
' matched by position to myTemplates. The handlers rebuild the list controls after changing the
' data, then restore a single selection. The resize handlers recompute control widths as fractions
' of the form size.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Private Sub btnUpdateResource_Click(sender As Object, e As EventArgs) Handles btnUpdateResource.Click
        If dataResources.SelectedRows.Count > 0 Then
            Dim tResource As gen2Resource
            ':::Getting the selected resource
            tResource = myResources(dataResources.SelectedRows(0).Index)
            ':::Store the current resource name, category and part in temp variables
            Dim tName As String = tResource.Name
            ' The old category, name and part are kept because existing files on disk are named
            ' from them and must still be found after the fields are overwritten.
            Dim tCat As String = tResource.Category
            Dim tPart As String = tResource.Part

            Dim tnName As String = txtResourceName.Text
            ' Both combo boxes need a selected item, because SelectedIndex -1 would raise here.
            Dim tnCat As String = cmbResourceCategory.Items(cmbResourceCategory.SelectedIndex).ToString
            Dim tnPart As String = cmbResourcePart.Items(cmbResourcePart.SelectedIndex).ToString
            ':::First
            ':::Check if the resource can be modified regarding its files no null length.meaning
            ':: If the resource have actual files linked to it then we must reset them before adapting the resource to the new file configuration
            Dim tLength As Integer = 0
            ' Sums the file counts across every template list. For example, lists of 2, 0 and 1
            ' files give tLength 3, which triggers the prompt below if any of name, category or
            ' part changed.
            For i As Integer = 1 To tResource.Files.Count
                tLength += tResource.Files(i - 1).Count
            Next
            Dim tSafeNeeded As Boolean = False
            If (tLength > 0 And ((tName <> tnName) Or tCat <> tnCat Or tnPart <> tPart)) Then
                '::We've got some files and the description we have changed on them
                'And we're gonna delete all of them
                '::Asking the user if he wants to do that
                Dim tMsg = "Modifying the category and parts of a resource containing files will incur the removal of the resource files. Do you still wish to proceed ?"
                ' Declining reloads the panel through UpdateResourceData and leaves the resource
                ' unchanged.
                If MessageBox.Show(tMsg, "Resource changes", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                    UpdateResourceData()
                    Exit Sub
                Else
                    tSafeNeeded = True

                End If

            End If
            '::Updating the resources data
            tResource.Name = txtResourceName.Text
            tResource.Category = cmbResourceCategory.Items(cmbResourceCategory.SelectedIndex).ToString
            tResource.Part = cmbResourcePart.Items(cmbResourcePart.SelectedIndex).ToString
            If tSafeNeeded Then '::Need to reset all files and related datas

                ' Files is indexed by template position, so it must hold at least
                ' myTemplates.Count lists.
                For i As Integer = 1 To myTemplates.Count 'For each template
                    ':Removing all the files related to the template
                    For j As Integer = tResource.Files(i - 1).Count To 1 Step -1
                        ' Uses the old category and name, because the files on disk were saved
                        ' under them.
                        Dim tFilename As String = tCat & "_" & tName & "_" & tResource.Files(i - 1)(j - 1).Name
                        'Deleting the files
                        SafeDeleteFile(My.Application.Info.DirectoryPath & "\Resources\" & tFilename & ".png")
                        SafeDeleteFile(My.Application.Info.DirectoryPath & "\Resources\" & tFilename & "_c.png")
                        tResource.Files(i - 1).RemoveAt(j - 1)

                    Next j
                Next

            End If
            Dim tIcon As String = tResource.Category & "_" & tResource.Name & "_icon.png"
            ' A renamed or recategorized resource leaves no icon under its old name.
            If tIcon <> tCat & "_" & tName & "_icon.png" Then SafeDeleteFile(My.Application.Info.DirectoryPath & "\Resources\" & tCat & "_" & tName & "_icon.png")
            ' The icon is written under the new name whenever the picture box holds an image,
            ' otherwise hasIcon is cleared.
            If picIcon.Image IsNot Nothing Then
                SaveImageToStream(picIcon.Image, My.Application.Info.DirectoryPath & "\Resources\" & tIcon)
                tResource.hasIcon = True
            Else
                tResource.hasIcon = False
            End If


            ' Inserting the edited value at the row index pushes the old entry to index + 1, which
            ' is then removed, so the list slot is replaced without changing its position.
            myResources.Insert(dataResources.SelectedRows(0).Index, tResource)
            myResources.RemoveAt(dataResources.SelectedRows(0).Index + 1)
            ' The index is captured before UpdateResourceList rebuilds the grid.
            Dim tIndex As Integer = dataResources.SelectedRows(0).Index
            UpdateResourceList()
            ' The rebuilt grid selects its first row itself: cleared, the edited row is the only one.
            dataResources.ClearSelection()
            dataResources.Rows(tIndex).Selected = True

        End If
    End Sub

    Private Sub btnRemoveResource_Click(sender As Object, e As EventArgs) Handles btnRemoveResource.Click
        'Removes a resource and its files from the list of resources
        Dim tMsg = "Removing a resource incur the removal of the files of the resource. Do you still wish to proceed ?"
        Dim tResource As gen2Resource

        If MessageBox.Show(tMsg, "Resource removal", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            UpdateResourceData()
            Exit Sub
        End If
        ' Uses the first selected row, so a row must be selected.
        tResource = myResources(dataResources.SelectedRows(0).Index)

        For i As Integer = 1 To myTemplates.Count 'For each template
            ':Removing all the files related to the template
            For j As Integer = tResource.Files(i - 1).Count To 1 Step -1

                ' The current category and name are used, since nothing has renamed the resource.
                Dim tFilename As String = tResource.Category & "_" & tResource.Name & "_" & tResource.Files(i - 1)(j - 1).Name

                SafeDeleteFile(My.Application.Info.DirectoryPath & "\Resources\" & tFilename & ".png")
                SafeDeleteFile(My.Application.Info.DirectoryPath & "\Resources\" & tFilename & "_c.png")

                tResource.Files(i - 1).RemoveAt(j - 1)
            Next j
        Next
        ' The icon file is deleted whether or not hasIcon is set.
        SafeDeleteFile(My.Application.Info.DirectoryPath & "\Resources\" & tResource.Category & "_" & tResource.Name & "_icon.png")
        myResources.RemoveAt(dataResources.SelectedRows(0).Index)
        UpdateResourceList()
        ' Once the list is empty there is no row to select, so the panel is refreshed directly.
        If dataResources.Rows.Count > 0 Then
            dataResources.Rows(0).Selected = True
        Else
            UpdateResourceData()
        End If

    End Sub

    Private Sub btnAddResource_Click(sender As Object, e As EventArgs) Handles btnAddResource.Click
        Dim tResource As New gen2Resource

        ' Needs a first category with at least one part.
        tResource.Category = myCategories(0).Name
        tResource.Credits = ""
        tResource.hasIcon = False
        tResource.MaskColors = New List(Of Integer)
        ' With 4 resources the new one is named NewResource5.
        tResource.Name = "NewResource" & (myResources.Count + 1).ToString
        ' A category's Parts holds indices into myParts, so the first index of the first category
        ' picks the part name.
        tResource.Part = myParts(myCategories(0).Parts(0)).Name

        ' Creates one empty file list per template, so Files(i) pairs with myTemplates(i).
        ReDim tResource.Files(0 To myTemplates.Count - 1)

        For i As Integer = 1 To myTemplates.Count
            tResource.Files(i - 1) = New List(Of gen2FileInfo)
        Next

        myResources.Add(tResource)
        UpdateResourceList()
        ' The new resource is the last row of the grid, and the only one selected.
        dataResources.ClearSelection()
        dataResources.Rows(dataResources.Rows.Count - 1).Selected = True
    End Sub
    Private Sub btnDuplicateCategory_Click(sender As Object, e As EventArgs) Handles btnDuplicateCategory.Click
        'Duplicate the selected category and place it in the last postion of the list
        Dim tCategory As gen2Category
        Dim tDuplicate As gen2Category

        tCategory = myCategories(lstCategories.SelectedIndex)
        ' A category named Hair is copied as Hair_Copy.
        tDuplicate.Name = tCategory.Name & "_Copy"
        tDuplicate.Parts = New List(Of Integer)
        ' The part indices are copied into a new list so later edits to the copy don't alter the
        ' original's list.
        For Each t As Integer In tCategory.Parts
            tDuplicate.Parts.Add(t)
        Next

        myCategories.Add(tDuplicate)
        UpdateCategoryList()
        ' Selects the copy, which UpdateCategoryList places last.
        lstCategories.SelectedIndex = lstCategories.Items.Count - 1
    End Sub

    Private Sub btnResetPriorities_Click(sender As Object, e As EventArgs) Handles btnResetPriorities.Click
        SetDefaultPriorities(myTemplates(lstTemplatePriority.SelectedIndex))
        UpdatePriorityData()
        ' Calls the update handler directly so the reset priorities are committed at once, as if
        ' the update button had been pressed.
        btnUpdateTemplatePriority_Click(btnResetPriorities, e)
    End Sub
    ''' <summary>
    ''' ResizeEnd covers drag resizing. It isn't raised when maximizing or restoring, which
    ''' Form3_Resize handles.
    ''' </summary>
    Private Sub Form3_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ResizeItems()
    End Sub
    Private Sub Form3_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' form_maximized_state records the last known state, so ResizeItems runs only on a change
        ' between maximized and normal, not on every Resize event.
        If form_maximized_state Then
            If WindowState = FormWindowState.Normal Then
                form_maximized_state = False
                ResizeItems()
            End If
        Else
            If WindowState = FormWindowState.Maximized Then
                form_maximized_state = True
                ResizeItems()
            End If
        End If
    End Sub


    Private Sub ResizeItems()
        ' Suspending layout batches the size and position changes below into one layout pass.
        Me.SuspendLayout()
        UpdateTemplatePreview()
        ' The grid takes 29.39% of the form width. A 1000-pixel form gives Int(293.9) = 293.
        dataResources.Size = New Size(Int(29.39 / 100 * Me.Width), dataResources.Height)

        grpResourceData.Location = New Point(dataResources.Location.X + dataResources.Size.Width + 6, grpResourceData.Location.Y)
        ' The resource panel fills the rest of the tab width minus a 27-pixel margin.
        grpResourceData.Size = New Size(TabControl1.Width - dataResources.Width - 27, grpResourceData.Height)

        grpGeneralInformation.Size = New Size(Int(36.585 / 100 * grpResourceData.Width), grpGeneralInformation.Height)

        ' Each right-hand group is placed 6 pixels after its left neighbour and takes the
        ' remaining width.
        grpFileInformation.Location = New Point(grpGeneralInformation.Location.X + grpGeneralInformation.Size.Width + 6, grpFileInformation.Location.Y)
        grpFileInformation.Size = New Size(grpResourceData.Width - grpGeneralInformation.Width - 24, grpFileInformation.Height)

        grpFileData.Size = New Size(Int(46.47 / 100 * grpFileInformation.Width), grpFileData.Height)
        grpMaskData.Location = New Point(grpFileData.Location.X + grpFileData.Size.Width + 6, grpMaskData.Location.Y)
        grpMaskData.Size = New Size(grpFileInformation.Width - grpFileData.Width - 19, grpMaskData.Height)

        btnRemoveResource.Location = New Point(dataResources.Location.X + dataResources.Width - btnRemoveResource.Width, btnRemoveResource.Location.Y)

        ' Centres the update button between the add button's right edge and the remove button's
        ' left edge. With add at X 10, width 80 (edge 90), remove at X 300 and update 80 wide: (90
        ' + 300 - 80) / 2 = 155, so update spans 155 to 235 with midpoint 195.
        btnUpdateResource.Location = New Point(Int((btnAddResource.Location.X + btnAddResource.Width + btnRemoveResource.Location.X - btnUpdateResource.Width) / 2), btnUpdateResource.Location.Y)
        Me.ResumeLayout()
    End Sub

    Private Sub txtSubPartName_TextChanged(sender As Object, e As EventArgs) Handles txtSubPartName.TextChanged
        ' A Tag of "Update" marks text set by code, so only user typing is validated and copied to
        ' the list.
        If txtSubPartName.Tag.ToString <> "Update" Then
            Dim tOffset As Integer = txtSubPartName.SelectionStart
            Dim tname As String = txtSubPartName.Text
            Dim tExist As Boolean = False
            ' Compares against the other subparts of the selected part, skipping the one being
            ' edited, so keeping its own name is not a duplicate.
            For i As Integer = 0 To myParts(lstParts.SelectedIndex).Subparts.Count - 1
                If i <> lstSubParts.SelectedIndex And myParts(lstParts.SelectedIndex).Subparts(i) = tname Then tExist = True
            Next
            If Not tExist Then
                txtSubPartName.ForeColor = SystemColors.ControlText
                ' Only the list box entry is renamed here; myParts is not changed by this handler.
                lstSubParts.Items(lstSubParts.SelectedIndex) = txtSubPartName.Text
                lblWrongSubPartName.Visible = False
            Else
                txtSubPartName.ForeColor = Color.Red
                lblWrongSubPartName.Visible = True
            End If
            ' Refocuses the box and restores the caret offset saved before the list entry was
            ' rewritten.
            txtSubPartName.Select()
            txtSubPartName.SelectionStart = tOffset
        End If
    End Sub

    Private Sub dataResources_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dataResources.CellContentClick

    End Sub
End Class
