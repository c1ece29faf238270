' Lets the user attach pictures to each subpart of a manual resource: a mask choice per file, a
' normal picture, a mask picture, and removal of either picture. Each handler reads a subpart
' index from its control's Tag and finds that subpart's gen2FileInfo in new_manual_ressource.Files
' for the template selected in lstEditResourceTemplates. The import handlers create that entry if
' it is missing. Each handler then finds the subpart's controls by name inside pnlEditResources.
' Imports and removals keep manual_src_pics and manual_dst_paths in step, each image with the
' destination name built for it. Removals queue already saved files in resource_files_to_delete,
' and nothing is written to disk here.
Imports System.ComponentModel
Imports System.IO

Partial Public Class Form7
    Inherits System.Windows.Forms.Form

#Region "Edit Resources"
    ''' <summary>
    ''' Stores the mask chosen for one file. The sender is one of the per-file mask lists, and its
    ''' selected item becomes the MaskID of the matching gen2FileInfo in the selected template's
    ''' file list.
    ''' </summary>
    Private Sub lsvEditResourceMask_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Selection changes raised while the form's Tag reads "Updating" are ignored, so refilling
        ' these lists in code leaves MaskIDs as they are. Me.Tag must not be Nothing here, since
        ' ToString is called on it.
        If Me.Tag.ToString = "Updating" Then
            Exit Sub
        End If

        Dim sender_lsv As ListView = CType(sender, ListView)
        ' The list's Tag has the form "subpartIndex_slot". Val gives 0 for a non-numeric part.
        Dim tag_parts() As String = Split(sender_lsv.Tag.ToString, "_")
        Dim subpart_index As Integer = Val(tag_parts(0))
        ' This is the file's slot number (from 1) among its subpart's files; the entry sits at
        ' file_index in the template's whole file list.
        Dim file_slot As Integer = Val(tag_parts(1))
        ' Files is indexed by the position selected in lstEditResourceTemplates, the same position
        ' used for myTemplates in this file, so these handlers assume a template is selected.
        Dim mask_file_list As List(Of gen2FileInfo) = new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex)
        Dim file_index As Integer = GetEditResourceFileIndex(subpart_index, file_slot)

        If sender_lsv.SelectedIndices.Count > 0 Then
            ' Item 0 ("None") sets MaskID -1, item n sets MaskID n - 1, so item 3 gives MaskID 2.
            If sender_lsv.SelectedIndices(0) > -1 Then
                Dim edited_fileinfo As gen2FileInfo = mask_file_list(file_index)
                edited_fileinfo.MaskID = sender_lsv.SelectedIndices(0) - 1
                ' Inserting the edited entry before the old one pushes the old one to
                ' file_index + 1, where it is removed. This replaces the entry in place whether
                ' gen2FileInfo is copied by value or shared by reference.
                mask_file_list.Insert(file_index, edited_fileinfo)
                mask_file_list.RemoveAt(file_index + 1)
            End If
            ' The list is stored back under the same template index only when the list has a
            ' selection; with no selection, nothing changes.
            new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex) = mask_file_list
        End If
    End Sub

    ''' <summary>
    ''' Imports the normal picture for one subpart. It makes sure the subpart has a file entry and
    ''' locates its picture box and remove button. It then accepts a PNG only if its size equals the
    ''' selected template's Dimension.
    ''' </summary>
    Private Sub btnEditResourcesImportPictureNormal_Click(sender As Object, e As EventArgs)
        Dim sender_btn As Button = CType(sender, Button)
        ' Val returns a Double that is narrowed to Integer here, so a Tag of "2" selects
        ' available_subparts(2), and a non-numeric Tag gives 0.
        Dim subpart_index As Integer = Val(sender_btn.Tag)

        Dim sub_file_info As New gen2FileInfo
        Dim already_listed As Boolean = False

        ' already_listed ends up True when an entry for this subpart already exists, and then no new
        ' entry is added. If several entries match, the last one wins.
        For Each cur_f_info As gen2FileInfo In new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex)
            If cur_f_info.SubPart = available_subparts(subpart_index) Then
                sub_file_info = cur_f_info
                already_listed = True
            End If
        Next

        ' A new entry starts with hasMaskFile True and MaskID -1, the same value the mask lists
        ' give for their "None" item.
        If Not already_listed Then
            sub_file_info.hasMaskFile = True
            sub_file_info.MaskID = -1
            sub_file_info.Template = myTemplates(lstEditResourceTemplates.SelectedIndex).Key
            sub_file_info.SubPart = available_subparts(subpart_index)
            ' Name joins the template key and the subpart, so key "T1" and subpart "A" give
            ' "T1_A". This Name ends the destination file name built below.
            sub_file_info.Name = sub_file_info.Template & "_" & sub_file_info.SubPart
            new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex).Add(sub_file_info)
        End If


        ' The group box is found by the name "grpSubpart_" plus the subpart. If no control
        ' matches, the unattached GroupBox created here remains and the inner loop finds no
        ' children. The later steps then act on the fresh PictureBox and Button, which are not on
        ' the form.
        Dim picturebox_groupbox As New GroupBox
        For Each ctrl As Control In pnlEditResources.Controls
            If ctrl.Name = "grpSubpart_" & available_subparts(subpart_index) Then
                picturebox_groupbox = ctrl
            End If
        Next

        Dim target_pic As New PictureBox
        Dim target_btn As New Button

        For Each subctrl As Control In picturebox_groupbox.Controls
            If subctrl.Name = "picPicNormal_" & available_subparts(subpart_index) Then
                target_pic = subctrl

            End If
            If subctrl.Name = "btnPicNormalRemove_" & available_subparts(subpart_index) Then
                target_btn = subctrl

            End If
        Next

        'get image dimension before putting the picture in the picturebox
        Dim Dialog_importPicNormal As New OpenFileDialog
        With Dialog_importPicNormal
            .CheckFileExists = True
            .CheckPathExists = True
            .Filter = "PNG Image (*.png)|*.png"
            .Multiselect = False
            .ReadOnlyChecked = False
            .ShowHelp = False
            .ShowReadOnly = False
            .Title = "Select the picture file for subpart " & available_subparts(subpart_index)
            ' Cancelling the dialog changes nothing more, but an entry added to Files above stays
            ' there.
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim src_image As Image = GetImageFromStream(.FileName)
                Dim image_Width As Integer = src_image.Width
                Dim template_Width As Integer = myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Width
                Dim image_Height As Integer = src_image.Height
                Dim template_Height As Integer = myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Height
                ' Both sides must match exactly, so a 256 x 128 template rejects a 256 x 129
                ' picture. And evaluates both comparisons, which does no harm here.
                If image_Width = template_Width And image_Height = template_Height Then
                    ' With Category "Roof", Name "Red" and file Name "T1_A", the destination is
                    ' "Roof_Red_T1_A.png". The mask handler ends the name with "_c.png" instead,
                    ' so a subpart's two pictures get distinct names.
                    Dim resource_dst_file_path As String = new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_" & sub_file_info.Name & ".png"
                    ' The picture shown in this box before, and this destination name, are dropped
                    ' first. Importing again into the same slot then replaces the pending pair
                    ' instead of adding a second pair for the same destination.
                    If manual_src_pics.Contains(target_pic.Image) Then
                        manual_src_pics.Remove(target_pic.Image)
                    End If
                    If manual_dst_paths.Contains(resource_dst_file_path) Then
                        manual_dst_paths.Remove(resource_dst_file_path)
                    End If
                    target_pic.Image = src_image
                    ' Enabling the matching remove button makes this import undoable; the remove
                    ' handler disables that button again.
                    target_btn.Enabled = True
                    manual_src_pics.Add(target_pic.Image)
                    manual_dst_paths.Add(resource_dst_file_path)
                Else
                    MessageBox.Show("The selected picture does not match the dimension of the " & myTemplates(lstEditResourceTemplates.SelectedIndex).Name & " template. " &
                                    "It should be " & myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Width.ToString & " x " & myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Height.ToString & ".", "Wrong dimensions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' The rejected image is disposed here because it was not stored anywhere.
                    src_image.Dispose()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Follows the same steps as the normal-picture import, but for the subpart's mask. It targets
    ''' the controls named picPicMask_ and btnPicMaskRemove_ and gives the destination name the
    ''' "_c.png" suffix.
    ''' </summary>
    Private Sub btnEditResourcesImportPictureMask_Click(sender As Object, e As EventArgs)
        Dim sender_btn As Button = CType(sender, Button)
        Dim subpart_index As Integer = Val(sender_btn.Tag)

        Dim sub_file_info As New gen2FileInfo
        Dim already_listed As Boolean = False

        For Each cur_f_info As gen2FileInfo In new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex)
            If cur_f_info.SubPart = available_subparts(subpart_index) Then
                sub_file_info = cur_f_info
                already_listed = True
            End If
        Next

        If Not already_listed Then
            sub_file_info.hasMaskFile = True
            sub_file_info.MaskID = -1
            sub_file_info.Template = myTemplates(lstEditResourceTemplates.SelectedIndex).Key
            sub_file_info.SubPart = available_subparts(subpart_index)
            sub_file_info.Name = sub_file_info.Template & "_" & sub_file_info.SubPart
            new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex).Add(sub_file_info)
        End If


        Dim picturebox_groupbox As New GroupBox
        For Each ctrl As Control In pnlEditResources.Controls
            If ctrl.Name = "grpSubpart_" & available_subparts(subpart_index) Then
                picturebox_groupbox = ctrl
            End If
        Next

        Dim target_pic As New PictureBox
        Dim target_btn As New Button

        For Each subctrl As Control In picturebox_groupbox.Controls
            If subctrl.Name = "picPicMask_" & available_subparts(subpart_index) Then
                target_pic = subctrl

            End If
            If subctrl.Name = "btnPicMaskRemove_" & available_subparts(subpart_index) Then
                target_btn = subctrl

            End If
        Next

        'get image dimension before putting the picture in the picturebox
        Dim Dialog_importPicMask As New OpenFileDialog
        With Dialog_importPicMask
            .CheckFileExists = True
            .CheckPathExists = True
            .Filter = "PNG Image (*.png)|*.png"
            .Multiselect = False
            .ReadOnlyChecked = False
            .ShowHelp = False
            .ShowReadOnly = False
            .Title = "Select the mask file for subpart " & available_subparts(subpart_index)
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim src_image As Image = GetImageFromStream(.FileName)
                Dim image_Width As Integer = src_image.Width
                Dim template_Width As Integer = myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Width
                Dim image_Height As Integer = src_image.Height
                Dim template_Height As Integer = myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Height
                If image_Width = template_Width And image_Height = template_Height Then
                    Dim resource_dst_file_path As String = new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_" & sub_file_info.Name & "_c.png"
                    If manual_src_pics.Contains(target_pic.Image) Then
                        manual_src_pics.Remove(target_pic.Image)
                    End If
                    If manual_dst_paths.Contains(resource_dst_file_path) Then
                        manual_dst_paths.Remove(resource_dst_file_path)
                    End If
                    target_pic.Image = src_image
                    target_btn.Enabled = True
                    manual_src_pics.Add(target_pic.Image)
                    manual_dst_paths.Add(resource_dst_file_path)
                Else
                    MessageBox.Show("The selected picture does not match the dimension of the " & myTemplates(lstEditResourceTemplates.SelectedIndex).Name & " template. " &
                                    "It should be " & myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Width.ToString & " x " & myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Height.ToString & ".", "Wrong dimensions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    src_image.Dispose()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Undoes a normal-picture import for one subpart. It looks up the subpart's entry only to
    ''' rebuild the destination name, and the entry itself stays in Files.
    ''' </summary>
    Private Sub btnEditResourcesRemovePictureNormal_Click(sender As Object, e As EventArgs)
        Dim sender_btn As Button = CType(sender, Button)
        Dim subpart_index As Integer = Val(sender_btn.Tag)

        ' If several entries match, the last one's Name is used, as in the import handlers.
        Dim sub_file_info As New gen2FileInfo
        For Each fileinfo In new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex)
            If fileinfo.SubPart = available_subparts(subpart_index) Then
                sub_file_info = fileinfo
            End If
        Next

        Dim picturebox_groupbox As New GroupBox
        For Each ctrl As Control In pnlEditResources.Controls
            If ctrl.Name = "grpSubpart_" & available_subparts(subpart_index) Then
                picturebox_groupbox = ctrl

            End If
        Next

        Dim target_pic As New PictureBox
        For Each subctrl As Control In picturebox_groupbox.Controls
            If subctrl.Name = "picPicNormal_" & available_subparts(subpart_index) Then
                target_pic = subctrl
            End If
        Next

        ' This must equal the name the import handler built, because the pending path is found by
        ' an exact string match.
        Dim resource_dst_file_path As String = new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_" & sub_file_info.Name & ".png"
        If manual_src_pics.Contains(target_pic.Image) Then
            manual_src_pics.Remove(target_pic.Image)
        End If
        If manual_dst_paths.Contains(resource_dst_file_path) Then
            manual_dst_paths.Remove(resource_dst_file_path)
        End If
        ' A file already saved under Resources beside the application is not deleted here. Its
        ' full path is queued in resource_files_to_delete, and only once, however often the
        ' picture is removed.
        If File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & resource_dst_file_path) Then
            If Not resource_files_to_delete.Contains(My.Application.Info.DirectoryPath & "\Resources\" & resource_dst_file_path) Then
                resource_files_to_delete.Add(My.Application.Info.DirectoryPath & "\Resources\" & resource_dst_file_path)
            End If
        End If
        ' The box is cleared only after its image has been removed from manual_src_pics. In the
        ' other order, the lookup above would search the list for Nothing and leave the old image
        ' in it.
        target_pic.Image = Nothing
        sender_btn.Enabled = False
    End Sub

    ''' <summary>
    ''' Mirrors the normal-picture removal for the mask. It clears the picPicMask_ box of the
    ''' subpart, drops the "_c.png" destination and queues that file for deletion if it exists.
    ''' </summary>
    Private Sub btnEditResourcesRemovePictureMask_Click(sender As Object, e As EventArgs)
        Dim sender_btn As Button = CType(sender, Button)
        Dim subpart_index As Integer = Val(sender_btn.Tag)

        Dim sub_file_info As New gen2FileInfo
        For Each fileinfo In new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex)
            If fileinfo.SubPart = available_subparts(subpart_index) Then
                sub_file_info = fileinfo
            End If
        Next

        Dim picturebox_groupbox As New GroupBox
        For Each ctrl As Control In pnlEditResources.Controls
            If ctrl.Name = "grpSubpart_" & available_subparts(subpart_index) Then
                picturebox_groupbox = ctrl

            End If
        Next

        Dim target_pic As New PictureBox
        For Each subctrl As Control In picturebox_groupbox.Controls
            If subctrl.Name = "picPicMask_" & available_subparts(subpart_index) Then
                target_pic = subctrl

            End If
        Next

        ' The "_c.png" suffix must match the one used by the mask import so the pending path is
        ' found.
        Dim resource_dst_file_path As String = new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_" & sub_file_info.Name & "_c.png"
        If manual_src_pics.Contains(target_pic.Image) Then
            manual_src_pics.Remove(target_pic.Image)
        End If
        If manual_dst_paths.Contains(resource_dst_file_path) Then
            manual_dst_paths.Remove(resource_dst_file_path)
        End If
        If File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & resource_dst_file_path) Then
            If Not resource_files_to_delete.Contains(My.Application.Info.DirectoryPath & "\Resources\" & resource_dst_file_path) Then
                resource_files_to_delete.Add(My.Application.Info.DirectoryPath & "\Resources\" & resource_dst_file_path)
            End If
        End If
        target_pic.Image = Nothing
        sender_btn.Enabled = False
    End Sub
#End Region

End Class
