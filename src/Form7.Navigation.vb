' Runs the wizard's Next and Back buttons, with the integer field phase choosing the page. Phase 0
' is the start choice, the 100s build a new template, the 150s edit templates, 200 is colours, 300
' categories, 400 export, the 500s add resources, and negative phases manage resources. Each Next
' either moves phase on and calls an Initialize page routine, or commits its work and ends in
' SaveAllChanges, which saves data.dat, resets phase to 0 and closes the form. Manual resource
' pages queue pictures in the parallel lists manual_src_pics and manual_dst_paths, with a per-page
' count in added_files, so Back can unwind them and SaveQueuedPictures can write them at the end.
' The default MV page borrows Form2's path check and importer.
Option Explicit On

Imports System.Resources
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Imaging

Partial Public Class Form7
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each Select case is the page that Next was pressed on. A phase with no case of its own, such
    ''' as 1, does nothing here; phase 1 keeps Next disabled until an import succeeds.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        Select Case (phase)
            Case 0 'Init
                ' The start options are tested one after another, and each sets phase and shows
                ' its first page.
                If (optImportDefault.Checked) Then
                    phase = 1
                    Dim DefaultPath As String
                    Try
                        ' If the key or value is missing, GetValue gives Nothing and ToString
                        ' throws, so the catch leaves the path box empty for the user to browse.
                        DefaultPath = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\KADOKAWA\RPGMV", "applicationpath", Nothing).ToString
                        txtPageDefaultMVPath.Text = DefaultPath & "\Generator"
                    Catch ex As Exception
                        txtPageDefaultMVPath.Text = ""
                    End Try
                    ' The check is also called here because assigning unchanged text does not
                    ' raise TextChanged, which would otherwise run it.
                    CheckGeneratorPathValidity()
                    grpPageDefaultMV.Visible = True
                    grpPageStart.Visible = False
                    btnBack.Enabled = True
                    ' Next stays off in phase 1; only a successful Begin Importation enables it,
                    ' with phase 2.
                    btnNext.Enabled = False
                    btnClose.Text = "Discard"
                End If
                If (optNewTemplate.Checked) Then
                    phase = 100
                    ' -1 marks a brand-new template; case 105 and cases 153/154 use
                    ' edited_template as an index into myTemplates.
                    edited_template = -1
                    btnClose.Text = "Discard"
                    InitializeTemplatePage()
                End If

                If (optManageTemplates.Checked) Then
                    phase = 150
                    edited_template = -1
                    ' On the manage page Next commits, so it is labelled Done.
                    btnNext.Text = "|| Done ||"
                    btnClose.Text = "Discard"
                    InitializeTemplateManagePage()
                End If

                If (optColors.Checked) Then
                    phase = 200
                    btnClose.Text = "Discard"
                    InitializeColorPage()
                End If
                If (optManageCategories.Checked) Then
                    phase = 300
                    btnClose.Text = "Discard"
                    InitializeCategoryPage()
                End If
                If (optExportResourcesTemplates.Checked) Then
                    phase = 400
                    btnClose.Text = "Close"
                    InitializeExportPage()
                End If

                If (optAddNewResources.Checked) Then
                    phase = 500
                    btnClose.Text = "Close"
                    ' The RXGE import is preselected, so the choice page never opens with nothing
                    ' checked.
                    optImportRXGE.Checked = True
                    ' Manual adding needs at least one category, template and part, because page
                    ' 520 indexes myCategories and myParts by combo position and gives every
                    ' resource one file list per template.
                    If myCategories.Count = 0 Or myTemplates.Count = 0 Or myParts.Count = 0 Then
                        optManuallyAddResources.Enabled = False
                    Else
                        optManuallyAddResources.Enabled = True
                    End If
                    grpPageAddNewResources.Visible = True
                    grpPageStart.Visible = False
                    btnBack.Enabled = True
                    btnNext.Enabled = True
                End If

                If (optManageResources.Checked) Then
                    phase = -100
                    btnClose.Text = "Discard"
                    InitializeManageResourcesPage()
                End If

            ' Reached only after btnPageDefaultMVBeginImport_Click succeeded; the import has
            ' already written Resources\, so only data.dat remains to save.
            Case 2 'Default MV path incomplete
                SaveAllChanges()

            Case 100 'End of initialization for new template
                phase = 101
                InitializeTemplatePartsPage()

            Case 101 'on part_page
                ' With no new parts or no categories, the categories page is skipped. Phase 104
                ' rather than 103 tells Back to return straight to the parts page.
                If (new_parts = 0 Or myCategories.Count = 0) Then
                    phase = 104
                    InitializeTemplateSummaryPage()
                Else
                    phase = 102
                    InitializeTemplateCategoryPage()
                End If

            Case 102
                phase = 103
                InitializeTemplateSummaryPage()

            Case 103, 104
                ' The new template goes last in myTemplates, so every resource needs one more file
                ' list at that same index.
                myTemplates.Add(new_template)

                ' Each resource is read out, given the extra slot, then written back by inserting
                ' it at i-1 and removing the old entry, now at i, so its position is unchanged.
                For i As Integer = myResources.Count To 1 Step -1
                    Dim tempResource As gen2Resource = myResources.Item(i - 1)
                    ' For example, Files(0 To 2) for three templates becomes Files(0 To 3), and
                    ' slot 3 gets an empty list for the new fourth template.
                    ReDim Preserve tempResource.Files(0 To tempResource.Files.Count)
                    tempResource.Files(tempResource.Files.Count - 1) = New List(Of gen2FileInfo)
                    myResources.Insert(i - 1, tempResource)
                    myResources.RemoveAt(i)
                Next

                SaveAllChanges()

            Case 105
                phase = 106
                ' The list box index picks the template that later pages edit.
                edited_template = lstEditTemplateList.SelectedIndex
                btnClose.Text = "Discard"
                InitializeTemplatePage()

            Case 150 'on managing template
                ' Files of deleted templates are deleted only here, so Discard keeps them.
                For Each n As String In resource_files_to_delete
                    SafeDeleteFile(n)
                Next
                SaveAllChanges()

            Case 151 'on part_page for modifying a template
                ' Same choice as phase 101, for an edited template: 154 skips the categories page
                ' and 152 goes through it.
                If (new_parts = 0 Or myCategories.Count = 0) Then
                    phase = 154
                    InitializeTemplateSummaryPage()
                Else
                    phase = 152
                    InitializeTemplateCategoryPage()
                End If

            Case 152
                phase = 153
                InitializeTemplateSummaryPage()

            Case 153, 154
                ' Inserting at edited_template pushes the old entry to edited_template + 1, which
                ' is then removed. For example, editing index 2 of five templates leaves five,
                ' with the new one at 2.
                myTemplates.Insert(edited_template, new_template)
                myTemplates.RemoveAt(edited_template + 1)
                ' After an edit the wizard returns to the template list rather than saving, so
                ' several templates can be changed before Done.
                phase = 150
                edited_template = -1
                btnNext.Text = "|| Done ||"
                btnClose.Text = "Discard"
                InitializeTemplateManagePage()

            Case 200 'Edit colors (update file)
                ' With no gradient left there is no strip to write: gradients.png goes, and the
                ' generator loads with none.
                If myColors.Count = 0 Then
                    SafeDeleteFile(My.Application.Info.DirectoryPath & "\Resources\gradients.png")
                    SaveAllChanges()
                    Exit Sub
                End If
                ' Each gradient takes a 4-pixel-high band of a 256-pixel-wide strip. With three
                ' colours the image is 256x12, and colour 2 fills rows 4 to 7.
                Dim palette_image As Image = New Bitmap(256, myColors.Count * 4)
                Dim g As Graphics = Graphics.FromImage(palette_image)

                For n As Integer = 1 To myColors.Count
                    ' Only the top 256x4 pixels of each gradient image are copied into its band.
                    g.DrawImage(myColors.Item(n - 1), New Rectangle(0, (n - 1) * 4, 256, 4), New Rectangle(0, 0, 256, 4), GraphicsUnit.Pixel)
                Next
                ' The Graphics object is released before the bitmap is saved, and the bitmap is
                ' released after.
                g.Dispose()
                SaveImageToStream(palette_image, My.Application.Info.DirectoryPath & "\Resources\gradients.png")
                palette_image.Dispose()
                SaveAllChanges()

            Case 300 'Edit Categories
                ' Resources name their category, so a renamed category takes its resources along.
                For i As Integer = 1 To myCategories.Count
                    ' An entry left Nothing in category_old_names is skipped; otherwise a
                    ' differing name triggers the rename.
                    If category_old_names(i - 1) IsNot Nothing And category_old_names(i - 1) <> myCategories(i - 1).Name Then
                        RenameCategoryResources(category_old_names(i - 1), myCategories(i - 1).Name)
                    End If
                Next
                SaveAllChanges()

            Case 400 'Export resources and templates
                SaveAllChanges()

            Case 500 'Select how to add resources
                If optImportRXGE.Checked Then
                    phase = 501
                    btnClose.Text = "Discard"
                    InitializeRXGEImportPage()
                End If
                If optImportFolder.Checked Then
                    phase = 510
                    btnClose.Text = "Discard"
                    InitializeDirImportPage()
                End If
                If optManuallyAddResources.Checked Then
                    phase = 520
                    btnClose.Text = "Discard"
                    InitializeManualPage()
                End If

            Case 501 'Import from RXGE
                SaveAllChanges()

            Case 510
                SaveAllChanges()
            Case 520 'On creating a manual resource
                ' The general page's fields are copied into new_manual_ressource; name and credits
                ' are trimmed, and category and part are stored by name.
                new_manual_ressource.Name = Trim(txtAddManualResourceName.Text)
                new_manual_ressource.Credits = Trim(txtAddManualCredits.Text)
                new_manual_ressource.Category = myCategories(cmbAddManualResourceCategory.SelectedIndex).Name
                new_manual_ressource.Part = myParts(cmbAddManualResourcePart.SelectedIndex).Name
                new_manual_ressource.hasIcon = True
                new_manual_ressource.MaskColors = New List(Of Integer)
                ' One file list per template, indexed like myTemplates. For example, three
                ' templates give Files(0 To 2), each starting empty.
                ReDim new_manual_ressource.Files(0 To myTemplates.Count - 1)
                For n As Integer = 1 To new_manual_ressource.Files.Count
                    new_manual_ressource.Files(n - 1) = New List(Of gen2FileInfo)
                Next

                ' The indices are kept because the template pages build file names from
                ' myCategories(new_manual_category_id).
                new_manual_category_id = cmbAddManualResourceCategory.SelectedIndex
                new_manual_part_id = cmbAddManualResourcePart.SelectedIndex

                ' added_files gets one count per page of pictures queued; this page queues one,
                ' the icon.
                added_files.Add(1)
                manual_src_pics.Add(picAddManualIcon.Image)
                ' Destination names are relative to Resources\, in the form
                ' Category_Name_icon.png.
                manual_dst_paths.Add(new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_icon.png")

                ' The checked templates are visited in CheckedIndices order, one page each.
                selected_templates = New List(Of Integer)
                For Each n As Integer In chkAddManualTemplates.CheckedIndices
                    selected_templates.Add(n)
                Next

                cpt_add_template = 0
                ' NextTemplatePage moves phase to 521, so every template page runs at phase 521 +
                ' cpt_add_template.
                NextTemplatePage()

            ' Reads the page of the template at cpt_add_template and appends its files to that
            ' template's list in new_manual_ressource.
            Case Is > 520

                If myTemplates(selected_templates(cpt_add_template)).Coloring = gen2TemplateColoring.Mask Then
                    Dim cpt As Integer = 0
                    For i1 As Integer = 1 To available_subparts.Count
                        Dim tempGroupBox As New GroupBox
                        ' The page's controls are found by the names its init routine gave them,
                        ' suffixed with the subpart.
                        For Each ctrl In pnlAddManualMask.Controls
                            If ctrl.name = "grpSubpart_" & available_subparts(i1 - 1) Then tempGroupBox = ctrl
                        Next

                        Dim tempPicture_n As New PictureBox
                        For Each ctrl In tempGroupBox.Controls
                            If ctrl.name = "picPicNormal_" & available_subparts(i1 - 1) Then tempPicture_n = ctrl
                        Next

                        Dim tempPicture_m As New PictureBox
                        For Each ctrl In tempGroupBox.Controls
                            If ctrl.name = "picPicMask_" & available_subparts(i1 - 1) Then tempPicture_m = ctrl
                        Next

                        Dim tempImageNormal As System.Drawing.Image = tempPicture_n.Image
                        Dim tempImageMask As System.Drawing.Image = tempPicture_m.Image

                        Dim tempFileInfo As gen2FileInfo

                        tempFileInfo.hasMaskFile = True
                        tempFileInfo.MaskID = -1
                        tempFileInfo.Template = myTemplates(selected_templates(cpt_add_template)).Key
                        tempFileInfo.SubPart = available_subparts(i1 - 1)
                        ' The number is one more than the files already listed for this template.
                        ' With two files already present for key K and subpart S, the name is
                        ' K_S_3.
                        tempFileInfo.Name = tempFileInfo.Template & "_" & tempFileInfo.SubPart & "_" & (new_manual_ressource.Files(selected_templates(cpt_add_template)).Count + 1).ToString


                        ' Colours found in the mask are merged into MaskColors, each kept once.
                        Dim colorlist As List(Of Integer) = GetMaskColorList(tempImageMask)
                        For Each n As Integer In colorlist
                            If Not new_manual_ressource.MaskColors.Contains(n) Then new_manual_ressource.MaskColors.Add(n)
                        Next
                        new_manual_ressource.Files(selected_templates(cpt_add_template)).Add(tempFileInfo)

                        ' cpt counts subparts; each one queues two pictures, the normal one and
                        ' the _c mask. Back relies on this when it doubles the count.
                        cpt += 1
                        manual_src_pics.Add(tempImageNormal)
                        manual_dst_paths.Add(myCategories(new_manual_category_id).Name & "_" & new_manual_ressource.Name & "_" & tempFileInfo.Name & ".png")
                        manual_src_pics.Add(tempImageMask)
                        manual_dst_paths.Add(myCategories(new_manual_category_id).Name & "_" & new_manual_ressource.Name & "_" & tempFileInfo.Name & "_c.png")
                    Next
                    added_files.Add(cpt)
                ElseIf myTemplates(selected_templates(cpt_add_template)).Coloring = gen2TemplateColoring.SubFiles Then
                    Dim cpt As Integer = 0

                    For i1 As Integer = 1 To available_subparts.Count

                        Dim tempGroupBox As New GroupBox
                        For Each ctrl In pnlAddManualFiles.Controls
                            If ctrl.name = "grpSubpart_" & available_subparts(i1 - 1) Then tempGroupBox = ctrl
                        Next

                        Dim tempButton As New Button
                        For Each ctrl In tempGroupBox.Controls
                            If ctrl.name = "btnAddFile_" & available_subparts(i1 - 1) Then tempButton = ctrl
                        Next
                        ' The add-file button's Tag holds "index_count": the subpart's position in
                        ' available_subparts and how many file slots its group shows. For example,
                        ' "1_3" means subpart 1 with three slots.
                        Dim tempstring() As String = Split(tempButton.Tag.ToString, "_")
                        Dim SubPart_ID As Integer = Val(tempstring(0))
                        Dim SubPart_File_Nb As Integer = Val(tempstring(1))

                        For i2 As Integer = 1 To SubPart_File_Nb

                            Dim tempFileGroupBox As New GroupBox
                            For Each ctrl In tempGroupBox.Controls
                                If ctrl.name = "grpFile_" & available_subparts(SubPart_ID) & "_" & i2.ToString Then tempFileGroupBox = ctrl
                            Next
                            Dim tempFilePicture As New PictureBox
                            For Each ctrl In tempFileGroupBox.Controls
                                If ctrl.name = "picFile_" & available_subparts(SubPart_ID) & "_" & i2.ToString Then tempFilePicture = ctrl
                            Next

                            ' Slots without a picture are skipped and not counted, so file numbers
                            ' stay consecutive.
                            If Not tempFilePicture.Image Is Nothing Then
                                Dim tempImage As Image = tempFilePicture.Image

                                Dim tempFileInfo As gen2FileInfo

                                Dim tempMaskListView As New ListView
                                For Each ctrl In tempFileGroupBox.Controls
                                    If ctrl.name = "lsvMask_" & available_subparts(SubPart_ID) & "_" & i2.ToString Then tempMaskListView = ctrl
                                Next
                                Dim tempMaskID As Integer = -1
                                ' The list view's first row means no mask, so row k gives MaskID
                                ' k-1. For example, row 2 gives 1, and no selection or row 0 gives
                                ' -1.
                                If tempMaskListView.SelectedIndices.Count > 0 Then tempMaskID = tempMaskListView.SelectedIndices(0) - 1

                                tempFileInfo.hasMaskFile = False
                                tempFileInfo.MaskID = tempMaskID
                                tempFileInfo.Template = myTemplates(selected_templates(cpt_add_template)).Key
                                tempFileInfo.SubPart = available_subparts(i1 - 1)
                                tempFileInfo.Name = tempFileInfo.Template & "_" & tempFileInfo.SubPart & "_" & (new_manual_ressource.Files(selected_templates(cpt_add_template)).Count + 1).ToString

                                If Not new_manual_ressource.MaskColors.Contains(tempMaskID) And tempMaskID > -1 Then new_manual_ressource.MaskColors.Add(tempMaskID)
                                new_manual_ressource.Files(selected_templates(cpt_add_template)).Add(tempFileInfo)

                                ' On a files page, cpt counts only the files with a picture, each
                                ' one queued picture.
                                cpt += 1
                                manual_src_pics.Add(tempImage)
                                manual_dst_paths.Add(myCategories(new_manual_category_id).Name & "_" & new_manual_ressource.Name & "_" & tempFileInfo.Name & ".png")
                            End If
                        Next
                    Next
                    added_files.Add(cpt)
                End If
                ' More templates remain, so the next page is shown; the last page's Next writes
                ' everything.
                If cpt_add_template < selected_templates.Count - 1 Then
                    cpt_add_template += 1
                    NextTemplatePage()
                Else
                    ' Pictures are written first, then the resource joins myResources, and
                    ' SaveAllChanges saves data.dat and closes.
                    SaveQueuedPictures()
                    myResources.Add(new_manual_ressource)

                    SaveAllChanges()
                End If

            Case -100 'Delete_resource
                ' Files queued for deletion while resources were managed are removed only on Done,
                ' so Discard keeps them.
                For Each n As String In resource_files_to_delete
                    If System.IO.File.Exists(n) Then IO.File.Delete(n)
                Next
                ' Form6.NewCharacter is called only when something was deleted; the list is reset
                ' at the same time.
                If resource_files_to_delete.Count > 0 Then
                    resource_files_to_delete = New List(Of String)
                    Form6.NewCharacter()
                End If
                ' Pictures queued by resource edits on page -300 stay queued until this Done
                ' writes them.
                SaveQueuedPictures()
                SaveAllChanges()

            Case -300 'Save changes to resource
                ' MaskColors is rebuilt from scratch, so colours of removed files or masks drop
                ' out.
                new_manual_ressource.MaskColors = New List(Of Integer)

                For n As Integer = 0 To myTemplates.Count - 1
                    If myTemplates(n).Coloring = gen2TemplateColoring.Mask Then
                        ' Each file's mask is scanned: the one queued in this edit, else its file in
                        ' Resources unless queued for deletion. Contains keeps each colour once.
                        For Each n2 As gen2FileInfo In new_manual_ressource.Files(n)
                            Dim mask_name As String = new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_" & n2.Name & "_c.png"
                            Dim mask_file As String = My.Application.Info.DirectoryPath & "\Resources\" & mask_name
                            ' The search is an exact match on the relative name, so a mask
                            ' replaced in this edit wins over the file on disk.
                            Dim p As Integer = manual_dst_paths.IndexOf(mask_name)
                            Dim mask_pic As Image = Nothing
                            If p > -1 Then
                                mask_pic = manual_src_pics(p)
                            ElseIf Not resource_files_to_delete.Contains(mask_file) Then
                                mask_pic = GetImageFromStream(mask_file)
                            End If
                            ' A file without its own mask file, or with no picture found, adds no
                            ' colours.
                            If n2.hasMaskFile And Not mask_pic Is Nothing Then
                                Dim colorlist As List(Of Integer) = GetMaskColorList(mask_pic)
                                For Each q As Integer In colorlist
                                    If Not new_manual_ressource.MaskColors.Contains(q) Then new_manual_ressource.MaskColors.Add(q)
                                Next
                            End If
                        Next
                    Else
                        For Each n2 As gen2FileInfo In new_manual_ressource.Files(n)
                            ' As on the manual add page, a MaskID of -1 (no mask) is not recorded.
                            Dim tempColor As Integer = n2.MaskID
                            If Not new_manual_ressource.MaskColors.Contains(tempColor) And tempColor > -1 Then new_manual_ressource.MaskColors.Add(tempColor)
                        Next
                    End If
                Next

                ' resource_list_id maps the selected list row to the resource's index in
                ' myResources, where the edited copy replaces the original.
                Dim source_resource_id As Integer = resource_list_id(lsvResourceList.SelectedIndices(0))
                myResources.Insert(source_resource_id, new_manual_ressource)
                myResources.RemoveAt(source_resource_id + 1)

                ' The edit goes back to the resource list instead of saving; its queued pictures
                ' are written by Done at phase -100.
                phase = -100
                btnBack.Enabled = True
                btnClose.Text = "Discard"
                InitializeManageResourcesPage()

        End Select

    End Sub

    ''' <summary>
    ''' Moves phase up by one, then shows the page of the template at cpt_add_template; Done appears
    ''' on the last selected template's page.
    ''' </summary>
    Private Sub NextTemplatePage()
        phase += 1
        If cpt_add_template = selected_templates.Count - 1 Then
            btnNext.Text = "|| Done ||"
        Else
            btnNext.Text = "Next >>"
        End If
        ' A Mask template gets the normal/mask picture page; any other colouring gets the files
        ' page.
        If myTemplates(selected_templates(cpt_add_template)).Coloring = gen2TemplateColoring.Mask Then
            InitializeManualMaskPage()
        Else
            InitializeManualFilesPage()
        End If
    End Sub

    ''' <summary>
    ''' Goes back to the page before; from the first page of an option, to the start page as on
    ''' opening. What the pages already changed stays in memory until the wizard saves or discards.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Select Case phase
            Case 101 'parts page of a new template: back to its data
                phase = 100
                grpPageTemplateParts.Visible = False
                grpPageNewTemplate.Visible = True
                CheckTemplateData()

            Case 151 'parts page of an edited template: back to the template list
                phase = 150
                edited_template = -1
                btnNext.Text = "|| Done ||"
                InitializeTemplateManagePage()

            Case 102, 152 'categories: back to the parts page
                phase -= 1
                grpPageTemplateCategories.Visible = False
                grpPageTemplateParts.Visible = True

            Case 103, 153 'summary: back to the categories
                phase -= 1
                btnNext.Text = "Next >>"
                grpPageTemplateSummary.Visible = False
                grpPageTemplateCategories.Visible = True

            Case 104, 154 'summary reached without categories: back to the parts page
                ' Going back 3 lands on the parts page: 104 becomes 101 and 154 becomes 151.
                phase -= 3
                btnNext.Text = "Next >>"
                grpPageTemplateSummary.Visible = False
                grpPageTemplateParts.Visible = True

            Case 501, 510, 520 'a way of adding resources: back to the choice
                phase = 500
                grpPageImportRXGE.Visible = False
                grpPageImportDirectory.Visible = False
                grpPageAddManualResources.Visible = False
                grpPageAddNewResources.Visible = True
                btnNext.Text = "Next >>"
                btnNext.Enabled = True
                btnClose.Text = "Close"

            Case 521 'first template page: back to the resource's data, which Next reads again
                phase = 520
                ' The icon and every template's pictures are dropped, because Next at 520 queues
                ' the icon again.
                manual_src_pics = New List(Of Image)
                manual_dst_paths = New List(Of String)
                added_files = New List(Of Integer)
                grpPageAddManualMask.Visible = False
                grpPageAddManualFiles.Visible = False
                grpPageAddManualResources.Visible = True
                btnNext.Text = "Next >>"
                CheckResourceGeneralReady()

            Case Is > 521 'back to the template page before, whose pictures Next had queued
                ' For example, from phase 523 (template 2) cpt_add_template becomes 1, and the
                ' pictures and count queued when leaving template 1's page are undone.
                cpt_add_template -= 1
                ' A mask page queued two pictures per subpart it counted, a files page one.
                Dim n As Integer = added_files(added_files.Count - 1)
                If myTemplates(selected_templates(cpt_add_template)).Coloring = gen2TemplateColoring.Mask Then n = 2 * n
                manual_src_pics.RemoveRange(manual_src_pics.Count - n, n)
                manual_dst_paths.RemoveRange(manual_dst_paths.Count - n, n)
                added_files.RemoveAt(added_files.Count - 1)
                ' Template's file list is emptied because Next on its page rebuilds it.
                new_manual_ressource.Files(selected_templates(cpt_add_template)) = New List(Of gen2FileInfo)
                ' Going down 2 and then up 1 in NextTemplatePage lands on 521 + cpt_add_template,
                ' and that page is set up again.
                phase -= 2
                NextTemplatePage()

            Case -300 'editing a resource: back to the resource list
                phase = -100
                grpPageEditResources.Visible = False
                InitializeManageResourcesPage()

            Case Else
                ' Every other phase restarts the wizard through the form's load routine.
                Form7_Load(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Writes the queued pictures into Resources\, each under its name in manual_dst_paths, then
    ''' empties the queue so a later Done does not write them again.
    ''' </summary>
    Private Sub SaveQueuedPictures()
        For n As Integer = 1 To manual_src_pics.Count
            ' Picture and path share an index, since every queued entry adds to both lists
            ' together.
            SaveImageToStream(manual_src_pics(n - 1), My.Application.Info.DirectoryPath & "\Resources\" & manual_dst_paths(n - 1))
        Next
        manual_src_pics = New List(Of Image)
        manual_dst_paths = New List(Of String)
    End Sub

    ''' <summary>
    ''' Saves the generator's data (data.dat) and ends the wizard in phase 0, so that closing keeps
    ''' the files it copied. Callers have already written pictures, gradients.png and deletions.
    ''' </summary>
    Private Sub SaveAllChanges()
        ' Phase 0 is set before Close, so the closing code treats the wizard as finished rather
        ' than discarded.
        Versioning_Data.SaveGeneratorData()
        phase = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' The default-MV page's path check, through Form2's CheckPathValidity: the folder holding
    ''' gradients.png is taken for the MV Generator folder, and Begin Importation is enabled.
    ''' </summary>
    Private Sub CheckGeneratorPathValidity()
        Form2.CheckPathValidity(txtPageDefaultMVPath.Text, btnPageDefaultMVBeginImport, lblPageDefaultMVImportStatus, pBarPageDefaultMV)
    End Sub

    Private Sub btnPageDefaultMVBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageDefaultMVBrowse.Click
        Dim dgPath As New FolderBrowserDialog()
        dgPath.ShowNewFolderButton = False
        dgPath.Description = "Select the Generator folder of RPG Maker MV installation"
        If dgPath.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Setting the text raises TextChanged, which reruns the path check.
            txtPageDefaultMVPath.Text = dgPath.SelectedPath
        End If
    End Sub

    Private Sub txtPageDefaultMVPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPageDefaultMVPath.TextChanged
        CheckGeneratorPathValidity()
    End Sub

    ''' <summary>
    ''' Imports the MV Generator folder into Resources\ with the importer Form2 uses for its own
    ''' folder; then Next (phase 2) saves and closes.
    ''' </summary>
    Private Sub btnPageDefaultMVBeginImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageDefaultMVBeginImport.Click
        If Form2.ImportDefaultMV(txtPageDefaultMVPath.Text, My.Application.Info.DirectoryPath & "\Resources\", pBarPageDefaultMV, lblPageDefaultMVImportStatus) Then
            ' Phase 2 makes the next Next save and close; the import button is disabled so the
            ' same folder is not imported twice.
            phase = 2
            btnPageDefaultMVBeginImport.Enabled = False
            btnNext.Text = "|| Done ||"
            btnNext.Enabled = True
        End If
    End Sub
End Class
