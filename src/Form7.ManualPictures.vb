' Builds and drives the wizard pages that import hand-made pictures for a part and its subparts.
' It also fills the resource management page. One group box per subpart is created at run time,
' and each handler finds its controls again by rebuilding names from a prefix, the subpart name
' and a file number. The subpart index reaches a handler through the button Tag. Every handler
' indexes available_subparts, so InitializeManualFilesPage must fill that list before any of these
' buttons can be clicked. Imported images are accepted only when they match the current template's
' dimensions exactly, and UpdateMaskLabel recounts the picture boxes to enable or disable Next.
Partial Public Class Form7
    Inherits System.Windows.Forms.Form

    Private Sub btnImportPictureMask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The Tag holds a plain subpart index; Val reads its leading digits, so a Tag of "2"
        ' selects available_subparts(2).
        Dim btn As Button = CType(sender, Button)
        Dim subpart_id As Integer = Val(btn.Tag)
        ' This placeholder is used if no child of pnlAddManualMask has the expected name; its
        ' Controls collection is then empty, so the searches below change only unattached
        ' placeholder controls.
        Dim current_subpart_group_box As New GroupBox
        For Each ctr As Control In Me.pnlAddManualMask.Controls
            ' The loop never exits early, so if two controls share the name, the last one wins.
            If ctr.Name = "grpSubpart_" & available_subparts(subpart_id) Then
                ' This is an implicit narrowing from Control to GroupBox, which compiles only with
                ' Option Strict Off and throws at run time if the named control is not a GroupBox.
                current_subpart_group_box = ctr
            End If
        Next
        Dim current_pic As New PictureBox
        Dim current_btn As New Button
        ' One pass finds both the mask picture box and its Remove button inside the subpart group
        ' box.
        For Each ctr As Control In current_subpart_group_box.Controls
            If ctr.Name = "picPicMask_" & available_subparts(subpart_id) Then
                current_pic = ctr
            End If
            If ctr.Name = "btnPicMaskRemove_" & available_subparts(subpart_id) Then
                current_btn = ctr
            End If
        Next
        Dim ofd As New OpenFileDialog
        With ofd
            .CheckFileExists = True
            .CheckPathExists = True
            .Filter = "PNG Image (*.png)|*.png"
            .Multiselect = False
            .ReadOnlyChecked = False
            .ShowHelp = False
            .ShowReadOnly = False
            .Title = "Select the mask file for subpart " & available_subparts(subpart_id)
        End With
        ' Nothing changes if the dialog is cancelled.
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim new_img As Image = GetImageFromStream(ofd.FileName)
            ' The width and height must equal the currently selected template's Dimension exactly;
            ' for a 200 x 300 template, a 200 x 301 image is rejected.
            Dim valid_w As Boolean = (new_img.Width = myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Width)
            Dim valid_h As Boolean = (new_img.Height = myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Height)
            If valid_w And valid_h Then
                current_pic.Image = new_img
                ' The Remove button becomes usable only once a mask is actually shown.
                current_btn.Enabled = True
                UpdateMaskLabel()
            Else
                MessageBox.Show("The selected picture does not match the dimension of the " & _
                                myTemplates.Item(selected_templates(cpt_add_template)).Name & _
                                " template. It should be " & _
                                myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Width.ToString & " x " & _
                                myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Height.ToString & ".", _
                                 "Wrong dimensions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            ' The label is refreshed after a rejected image too, so the completion counts always
            ' reflect what the picture boxes hold.
            UpdateMaskLabel()
        End If
    End Sub

    ''' <summary>
    ''' Clears the normal picture of the subpart named by the Tag index, disables the clicked
    ''' button, and then recounts completion.
    ''' </summary>
    Private Sub btnRemovePictureNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = CType(sender, Button)
        Dim subpart_id As Integer = Val(btn.Tag)
        Dim current_subpart_group_box As New GroupBox
        For Each ctr As Control In Me.pnlAddManualMask.Controls
            If ctr.Name = "grpSubpart_" & available_subparts(subpart_id) Then
                current_subpart_group_box = ctr
            End If
        Next
        Dim current_pic As New PictureBox
        For Each ctr As Control In current_subpart_group_box.Controls
            If ctr.Name = "picPicNormal_" & available_subparts(subpart_id) Then
                current_pic = ctr
            End If
        Next
        current_pic.Image = Nothing
        ' The clicked button is disabled itself, so it can be pressed again only after a new
        ' picture is loaded.
        btn.Enabled = False
        UpdateMaskLabel()
    End Sub

    ''' <summary>
    ''' This handler mirrors btnRemovePictureNormal_Click but targets the mask picture box of the
    ''' same subpart.
    ''' </summary>
    Private Sub btnRemovePictureMask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = CType(sender, Button)
        Dim subpart_id As Integer = Val(btn.Tag)
        Dim current_subpart_group_box As New GroupBox
        For Each ctr As Control In Me.pnlAddManualMask.Controls
            If ctr.Name = "grpSubpart_" & available_subparts(subpart_id) Then
                current_subpart_group_box = ctr
            End If
        Next
        Dim current_pic As New PictureBox
        For Each ctr As Control In current_subpart_group_box.Controls
            If ctr.Name = "picPicMask_" & available_subparts(subpart_id) Then
                current_pic = ctr
            End If
        Next
        current_pic.Image = Nothing
        btn.Enabled = False
        UpdateMaskLabel()
    End Sub

    ''' <summary>
    ''' Counts the subparts whose normal picture and mask picture boxes hold an image. It writes
    ''' those counts into lblAddManualMask and enables Next only when every subpart has both.
    ''' </summary>
    Private Sub UpdateMaskLabel()
        Dim selected_pictures As Integer = 0
        Dim selected_pictures_mask As Integer = 0
        ' The loop runs from 1 to Count, and each lookup uses i - 1 to index the zero-based list.
        For i As Integer = 1 To Me.available_subparts.Count
            Dim current_subpart_group_box As New GroupBox
            For Each ctr As Control In Me.pnlAddManualMask.Controls
                If ctr.Name = "grpSubpart_" & available_subparts(i - 1) Then
                    current_subpart_group_box = ctr
                End If
            Next
            ' current_pic is reused for the mask search below, and that search replaces it only
            ' when a mask picture box with the expected name exists.
            Dim current_pic As New PictureBox
            For Each ctr As Control In current_subpart_group_box.Controls
                If ctr.Name = "picPicNormal_" & available_subparts(i - 1) Then
                    current_pic = ctr
                End If
            Next
            ' A box counts as filled whenever its Image is not Nothing, whatever that image
            ' contains.
            If Not current_pic.Image Is Nothing Then
                selected_pictures = selected_pictures + 1
            End If
            For Each ctr As Control In current_subpart_group_box.Controls
                If ctr.Name = "picPicMask_" & available_subparts(i - 1) Then
                    current_pic = ctr
                End If
            Next
            If Not current_pic.Image Is Nothing Then
                selected_pictures_mask = selected_pictures_mask + 1
            End If
        Next
        ' The singular or plural noun is chosen first, and then the names are joined as English
        ' text.
        Dim str_subparts As String = ""
        If available_subparts.Count = 1 Then
            str_subparts = "subpart "
        Else
            str_subparts = "subparts "
        End If
        For i As Integer = 1 To Me.available_subparts.Count
            str_subparts = str_subparts & available_subparts(i - 1)
            ' For A, B and C (Count 3), i = 1 adds "A, ", i = 2 equals Count - 1 and adds "B and
            ' ", and i = 3 adds only "C", giving "subparts A, B and C". With one subpart, neither
            ' branch fires.
            If i = available_subparts.Count - 1 Then
                str_subparts = str_subparts & " and "
            ElseIf i < available_subparts.Count - 1 Then
                str_subparts = str_subparts & ", "
            End If
        Next
        ' The two messages differ only in the plural of "picture" in the completion line.
        If available_subparts.Count > 1 Then
            Me.lblAddManualMask.Text = "Please select the files you want to import for the " & myTemplates.Item(selected_templates(cpt_add_template)).Name & " template. You need to select the pictures for the " & str_subparts & ". Also, you need to add the mask pictures for each element. " & vbCrLf & vbCrLf & "Completion : " & selected_pictures.ToString & "/" & available_subparts.Count.ToString & " pictures, " & selected_pictures_mask.ToString & " / " & available_subparts.Count.ToString & " mask pictures."
        Else
            Me.lblAddManualMask.Text = "Please select the files you want to import for the " & myTemplates.Item(selected_templates(cpt_add_template)).Name & " template. You need to select the pictures for the " & str_subparts & ". Also, you need to add the mask pictures for each element. " & vbCrLf & vbCrLf & "Completion : " & selected_pictures.ToString & "/" & available_subparts.Count.ToString & " picture, " & selected_pictures_mask.ToString & " / " & available_subparts.Count.ToString & " mask picture."
        End If

        ' With no subparts at all, both counts are 0 and equal Count, so Next is enabled.
        If selected_pictures = available_subparts.Count And selected_pictures_mask = available_subparts.Count Then
            'all files and all masks selected
            Me.btnNext.Enabled = True
        Else
            Me.btnNext.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the list of subparts to import and one colour swatch per mask colour. It then builds
    ''' one stacked group box with an Add file button for each subpart on pnlAddManualFiles, and
    ''' shows this page.
    ''' </summary>
    Private Sub InitializeManualFilesPage()
        ' A new list replaces the old one on each call, so earlier Tag indices refer to the new
        ' list.
        Me.available_subparts = New List(Of String)
        For Each s As String In myParts.Item(new_manual_part_id).Subparts
            ' A subpart is kept only if the selected template lists it in Priorities, and the
            ' part's own order is kept, which fixes the index carried in every Tag.
            If myTemplates.Item(selected_templates(cpt_add_template)).Priorities.Contains(s) Then
                Me.available_subparts.Add(s)
            End If
        Next

        ' The swatch at position k - 1 matches myMasksColors(k - 1), so the list views below can
        ' use the same index as ImageIndex.
        Me.imlMaskFile.Images.Clear()
        For k As Integer = 1 To myMasksColors.Count
            Dim new_image As Image = New Bitmap(16, 16)
            Dim g As Graphics = Graphics.FromImage(new_image)
            ' Each swatch is a 16 x 16 bitmap filled entirely with that mask colour.
            Using b As New SolidBrush(myMasksColors.Item(k - 1).RGB)
                g.FillRectangle(b, New Rectangle(0, 0, 16, 16))
            End Using
            g.Dispose()
            Me.imlMaskFile.Images.Add(new_image)
        Next

        ' The panel is cleared so the page can be rebuilt when the wizard returns to it.
        Me.pnlAddManualFiles.Controls.Clear()
        Dim page_width As Integer = myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Width
        Dim page_height As Integer = myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Height
        ' page_top stacks the boxes vertically with a 5 pixel gap; for a template 200 high, each
        ' box is 300 high, so boxes sit at 5, 310, 615 and so on.
        Dim page_top As Integer = 5
        For i As Integer = 0 To available_subparts.Count - 1
            Dim new_group_box As New GroupBox
            With new_group_box
                .Parent = Me.pnlAddManualFiles
                ' The name built here is the key every handler later searches for.
                .Name = "grpSubpart_" & available_subparts.Item(i)
                .Text = "Subpart : " & Me.available_subparts.Item(i) & " ; File : " & Me.new_manual_ressource.Name
                .Tag = i
                ' Each box starts 80 wide, just enough for the Add file button, and widens by one
                ' file box each time a file is added.
                .Size = New Size(80, (page_height + 100))
                .Location = New Point(5, page_top)
                page_top = page_top + (.Size.Height + 5)
            End With
            Dim new_add_btn As New Button
            With new_add_btn
                .Parent = new_group_box
                .Name = "btnAddFile_" & Me.available_subparts.Item(i)
                .Text = "Add file"
                ' The Tag "index_0" holds the subpart index and the number of files added so far,
                ' which btnAddFile_Click reads and advances.
                .Tag = i.ToString & "_0"
                .Size = New Size(65, 30)
                ' This centres the button vertically; for a height of 200 it is placed at Int(270
                ' / 2) = 135.
                .Location = New Point(5, Int((page_height + 70) / 2))
                AddHandler .Click, New EventHandler(AddressOf Me.btnAddFile_Click)
            End With
        Next

        ' Only this page stays visible, and Next is enabled at once without checking whether any
        ' picture was imported.
        Me.grpPageAddManualFiles.Visible = True
        Me.grpPageAddManualMask.Visible = False
        Me.grpPageAddManualResources.Visible = False
        Me.grpManageResources.Visible = False
        Me.btnBack.Enabled = True
        Me.btnNext.Enabled = True
    End Sub

    ''' <summary>
    ''' Adds one file box to a subpart, holding a picture box, Import and Remove buttons, and a mask
    ''' colour list. It then advances the file counter kept in the clicked button's Tag.
    ''' </summary>
    Private Sub btnAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = CType(sender, Button)
        Dim Tab_btn_id() As String = Split(btn.Tag.ToString, "_")
        Dim subpart_id As Integer = Val(Tab_btn_id(0))
        ' The new file number is one more than the count in the Tag; a Tag of "1_2" adds file 3 to
        ' subpart 1.
        Dim file_id As Integer = CInt(Val(Tab_btn_id(1))) + 1

        Dim page_width As Integer = myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Width
        Dim page_height As Integer = myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Height
        Dim current_subpart_group_box As New GroupBox
        For Each ctr As Control In Me.pnlAddManualFiles.Controls
            If ctr.Name = "grpSubpart_" & available_subparts(subpart_id) Then
                current_subpart_group_box = ctr
            End If
        Next
        Dim new_file_group_box As New GroupBox
        With new_file_group_box
            .Parent = current_subpart_group_box
            .Name = "grpFile_" & Me.available_subparts(subpart_id) & "_" & file_id.ToString
            .Text = "File " & file_id.ToString
            .Tag = file_id.ToString
            .Size = New Size(page_width + 160, page_height + 50)
            ' File boxes sit side by side after the 75 pixel button column; with a template 100
            ' wide, file 3 starts at 75 + 2 * 260 = 595.
            .Location = New Point(75 + (file_id - 1) * (page_width + 160), 15)
        End With
        ' The subpart box widens by exactly one file box, so its right edge follows the newest
        ' file.
        current_subpart_group_box.Size = New Size(current_subpart_group_box.Size.Width + new_file_group_box.Width, current_subpart_group_box.Size.Height)
        Dim pic_file As New PictureBox
        With pic_file
            .Parent = new_file_group_box
            .Name = "picFile_" & Me.available_subparts(subpart_id) & "_" & file_id.ToString
            .Size = New Size(page_width, page_height)
            .Image = Nothing
            .BorderStyle = BorderStyle.FixedSingle
            .Location = New Point(5, 15)
        End With
        Dim btn_import_file As New Button
        With btn_import_file
            .Parent = new_file_group_box
            .Name = "btnPicImport_" & Me.available_subparts(subpart_id) & "_" & file_id.ToString
            .Text = "Import..."
            ' The Tag "subpart_file" lets the Import and Remove handlers rebuild the names of this
            ' file's controls.
            .Tag = subpart_id.ToString & "_" & file_id.ToString
            .Size = New Size(65, 30)
            .Location = New Point(5, page_height + 15)
            AddHandler .Click, New EventHandler(AddressOf Me.btnImportPictureFile_Click)
        End With
        Dim btn_remove_file As New Button
        With btn_remove_file
            .Parent = new_file_group_box
            .Name = "btnPicRemove_" & Me.available_subparts(subpart_id) & "_" & file_id.ToString
            .Text = "Remove"
            .Tag = subpart_id.ToString & "_" & file_id.ToString
            .Size = New Size(65, 30)
            .Location = New Point(page_width - 60, page_height + 15)
            ' Remove stays disabled until an image is accepted for this file.
            .Enabled = False
            AddHandler .Click, New EventHandler(AddressOf Me.btnRemovePictureFile_Click)
        End With
        Dim lbl_mask As New Label
        With lbl_mask
            .Parent = new_file_group_box
            .Name = "lblMask_" & Me.available_subparts(subpart_id) & "_" & file_id.ToString
            .Text = "Mask color"
            .AutoSize = True
            .Location = New Point(page_width + 10, 15)
        End With
        Dim lsv_mask As New ListView
        With lsv_mask
            .Parent = new_file_group_box
            .Name = "lsvMask_" & Me.available_subparts(subpart_id) & "_" & file_id.ToString
            .Size = New Size(145, page_height + 15)
            .Location = New Point(page_width + 10, 30)
            .Tag = subpart_id.ToString & "_" & file_id.ToString
            .View = View.SmallIcon
            ' All list views share imlMaskFile, so the swatches built in InitializeManualFilesPage
            ' must exist before any file is added.
            .SmallImageList = Me.imlMaskFile
            .AllowColumnReorder = False
            .FullRowSelect = True
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .HideSelection = False
            .LabelEdit = False
            .MultiSelect = False

            .BeginUpdate()
            .Items.Clear()
            ' "None" takes position 0, so the item for myMasksColors(k - 1) sits at position k,
            ' while its ImageIndex stays k - 1.
            .Items.Add("None")
            For k As Integer = 1 To myMasksColors.Count
                Dim newlstitem As New ListViewItem(myMasksColors.Item(k - 1).Name)
                newlstitem.ImageIndex = k - 1
                .Items.Add(newlstitem)
            Next
            .EndUpdate()
            ' Each new file starts with no mask colour selected.
            .Items.Item(0).Selected = True
        End With
        ' Writing the new number back makes the next click create file_id + 1 rather than reuse a
        ' name.
        btn.Tag = subpart_id.ToString & "_" & file_id.ToString
    End Sub

    ''' <summary>
    ''' Loads a PNG into one file's picture box after the same exact size check used for masks. It
    ''' does not call UpdateMaskLabel.
    ''' </summary>
    Private Sub btnImportPictureFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = CType(sender, Button)
        Dim Tab_btn_id() As String = Split(btn.Tag.ToString, "_")
        Dim subpart_id As Integer = Val(Tab_btn_id(0))
        ' The Tag here already holds the real file number, so unlike the Add handler it is not
        ' incremented.
        Dim file_id As Integer = Val(Tab_btn_id(1))

        Dim current_subpart_group_box As New GroupBox
        For Each ctr As Control In Me.pnlAddManualFiles.Controls
            If ctr.Name = "grpSubpart_" & available_subparts(subpart_id) Then
                current_subpart_group_box = ctr
            End If
        Next
        Dim current_file_group_box As New GroupBox
        For Each ctr As Control In current_subpart_group_box.Controls
            ' The file box is found inside the subpart box, so both names must match the ones
            ' btnAddFile_Click created.
            If ctr.Name = "grpFile_" & available_subparts(subpart_id) & "_" & file_id.ToString Then
                current_file_group_box = ctr
            End If
        Next
        Dim pic_file As New PictureBox
        Dim btn_remove_file As New Button
        For Each ctr As Control In current_file_group_box.Controls
            If ctr.Name = "picFile_" & available_subparts(subpart_id) & "_" & file_id.ToString Then
                pic_file = ctr
            End If
            If ctr.Name = "btnPicRemove_" & available_subparts(subpart_id) & "_" & file_id.ToString Then
                btn_remove_file = ctr
            End If
        Next

        Dim ofd As New OpenFileDialog
        With ofd
            .CheckFileExists = True
            .CheckPathExists = True
            .Filter = "PNG Image (*.png)|*.png"
            .Multiselect = False
            .ReadOnlyChecked = False
            .ShowHelp = False
            .ShowReadOnly = False
            .Title = "Select the picture file for subpart " & available_subparts(subpart_id)
        End With
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim new_img As Image = GetImageFromStream(ofd.FileName)
            Dim valid_w As Boolean = (new_img.Width = myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Width)
            Dim valid_h As Boolean = (new_img.Height = myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Height)
            If valid_w And valid_h Then
                pic_file.Image = new_img
                btn_remove_file.Enabled = True
            Else
                MessageBox.Show("The selected picture does not match the dimension of the " & _
                                myTemplates.Item(selected_templates(cpt_add_template)).Name & _
                                " template. It should be " & _
                                myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Width.ToString & " x " & _
                                myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Height.ToString & ".", _
                                 "Wrong dimensions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' A rejected image is disposed here, and the picture box keeps its previous image.
                new_img.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears one file's picture and disables the clicked Remove button, which this handler
    ''' receives as sender.
    ''' </summary>
    Private Sub btnRemovePictureFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = CType(sender, Button)
        Dim Tab_btn_id() As String = Split(btn.Tag.ToString, "_")
        Dim subpart_id As Integer = Val(Tab_btn_id(0))
        Dim file_id As Integer = Val(Tab_btn_id(1))

        Dim current_subpart_group_box As New GroupBox
        For Each ctr As Control In Me.pnlAddManualFiles.Controls
            If ctr.Name = "grpSubpart_" & available_subparts(subpart_id) Then
                current_subpart_group_box = ctr
            End If
        Next
        Dim current_file_group_box As New GroupBox
        For Each ctr As Control In current_subpart_group_box.Controls
            If ctr.Name = "grpFile_" & available_subparts(subpart_id) & "_" & file_id.ToString Then
                current_file_group_box = ctr
            End If
        Next
        Dim pic_file As New PictureBox
        Dim btn_remove_file As New Button
        For Each ctr As Control In current_file_group_box.Controls
            If ctr.Name = "picFile_" & available_subparts(subpart_id) & "_" & file_id.ToString Then
                pic_file = ctr
            End If
            If ctr.Name = "btnPicRemove_" & available_subparts(subpart_id) & "_" & file_id.ToString Then
                btn_remove_file = ctr
            End If
        Next
        pic_file.Image = Nothing
        btn.Enabled = False
    End Sub

    ''' <summary>
    ''' Refills the category, part and author checklists with every entry checked, ensures the
    ''' pending deletion list exists, refreshes the resource list and shows the page.
    ''' </summary>
    Private Sub InitializeManageResourcesPage()
        ' The Tag reads "Update" only while the three checklists are refilled, and it is reset
        ' before UpdateResourcesList runs.
        Me.grpManageResources.Tag = "Update"

        'Categories
        Me.chkManageResourcesCategories.BeginUpdate()
        Me.chkManageResourcesCategories.Items.Clear()
        For Each category As gen2Category In myCategories
            Me.chkManageResourcesCategories.Items.Add(category.Name)
            ' Each category is checked as soon as it is added, so every category starts selected.
            Me.chkManageResourcesCategories.SetItemChecked(Me.chkManageResourcesCategories.Items.Count - 1, True)
        Next
        Me.chkManageResourcesCategories.EndUpdate()

        'Parts
        Me.chkManageResourcesParts.BeginUpdate()
        Me.chkManageResourcesParts.Items.Clear()
        For Each part As gen2Part In myParts
            Me.chkManageResourcesParts.Items.Add(part.Name)
            Me.chkManageResourcesParts.SetItemChecked(Me.chkManageResourcesParts.Items.Count - 1, True)
        Next
        Me.chkManageResourcesParts.EndUpdate()

        'Authors
        Dim list_authors As New List(Of String)
        Me.chkManageResourcesAuthors.BeginUpdate()
        Me.chkManageResourcesAuthors.Items.Clear()
        For Each rsc As gen2Resource In myResources
            ' Authors are deduplicated by exact, case-sensitive match on Credits and appear in the
            ' order they are first met.
            If Not list_authors.Contains(rsc.Credits) Then
                list_authors.Add(rsc.Credits)
                Me.chkManageResourcesAuthors.Items.Add(rsc.Credits)
                Me.chkManageResourcesAuthors.SetItemChecked(Me.chkManageResourcesAuthors.Items.Count - 1, True)
            End If
        Next
        Me.chkManageResourcesAuthors.EndUpdate()

        Me.grpManageResources.Tag = ""
        ' The list is created only when missing, so file names already queued for deletion survive
        ' a return to this page.
        If resource_files_to_delete Is Nothing Then
            resource_files_to_delete = New List(Of String)
        End If
        UpdateResourcesList()
        Me.grpPageStart.Visible = False
        Me.grpPageEditResources.Visible = False
        Me.grpManageResources.Visible = True
        Me.btnBack.Enabled = True
        Me.btnNext.Enabled = True
        ' This page ends the wizard, so Next is relabelled as the finishing button.
        Me.btnNext.Text = "|| Done ||"

    End Sub

End Class
