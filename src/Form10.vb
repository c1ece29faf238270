' Manages the generator's resource library. It lists resources by category and part, and deletes
' the selected ones along with their image files. It adds new resources in three ways: from an
' export package, from a folder tree of PNG files, or through a step-by-step manual wizard. Every
' path edits the shared lists myResources, myCategories and myParts and writes images under
' Resources_mv in the application folder. It then calls SaveGeneratorMVData, LoadUI and
' Form6.ReloadUI. The category combo fills the part combo, which fills the resource list. The
' wizard is driven by key_template and keeps its images in memory until EndManualAdd writes them.
Imports RPG_Maker_MV_Extended_Generator.Module1

Public Class Form10

    ''' <summary>
    ''' Part name remembered across category changes, so switching category reselects a part with
    ''' the same name when the new category has one.
    ''' </summary>
    Private selected_part As String = ""

    ''' <summary>
    ''' Maps each row of lsvResourceList to that resource's index in myResources.
    ''' UpdateResourcesList rebuilds it and btnRemove_Click reads it.
    ''' </summary>
    Private resource_list_id As New List(Of Integer)

    Private current_resource As gen2Resource
    Private available_subparts As New List(Of String)


    ''' <summary>
    ''' Package read by btnImportRXGESelectFile_Click. The checked list and btnImportRXGEStart_Click
    ''' both index it in the order of its ressources list.
    ''' </summary>
    Private ress_import As gen2Importer
    ''' <summary>
    ''' Current wizard step: "icon", "TV", "TVD", "SV" or "FG". GetTemplateId turns it into a slot
    ''' of new_ress.Files, or -1 for "icon".
    ''' </summary>
    Private key_template As String = ""

    ''' <summary>
    ''' Subparts of sel_part that the current template lists in its Priorities, kept in the part's
    ''' own order. cur_spart_id walks through this list.
    ''' </summary>
    Private spart_list As New List(Of String)
    ''' <summary>
    ''' Category and part picked in the combos when the wizard was started. Every queued file name
    ''' is built from sel_category.Name.
    ''' </summary>
    Private sel_category As gen2Category
    Private sel_part As gen2Part
    ''' <summary>
    ''' Index into spart_list of the subpart being filled. ReadyParts resets it to 0 for each
    ''' template.
    ''' </summary>
    Private cur_spart_id As Integer
    ''' <summary>
    ''' For TV, TVD and SV, 0 means the picture step and 1 the mask step. For FG it only counts
    ''' presses of the add-file button.
    ''' </summary>
    Private cur_file_id As Integer
    ''' <summary>
    ''' File record built at a TV, TVD or SV picture step. It is added to new_ress only at the
    ''' matching mask step.
    ''' </summary>
    Private cur_file As gen2FileInfo
    ''' <summary>
    ''' Resource being built by the wizard. It joins myResources only in EndManualAdd.
    ''' </summary>
    Private new_ress As gen2Resource
    ''' <summary>
    ''' Parallel lists: new_files_bmp(i) is saved to Resources_mv under the name new_files_path(i).
    ''' Nothing is written before EndManualAdd, so a cancelled wizard leaves no files behind.
    ''' </summary>
    Private new_files_bmp As New List(Of Bitmap)
    Private new_files_path As New List(Of String)

    Private Sub Form10_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call LoadUI()
    End Sub

    ''' <summary>
    ''' Rebuilds the category combo and the mask swatches. It runs at load and again after every
    ''' import, removal or wizard end.
    ''' </summary>
    Private Sub LoadUI()

        'Load resource categories combobox
        cmbCategories.BeginUpdate()
        cmbCategories.Items.Clear()
        For Each cat In myCategories
            cmbCategories.Items.Add(cat.Name)
        Next
        cmbCategories.EndUpdate()
        ' Setting index 0 raises cmbCategories_SelectedIndexChanged, which fills the parts and
        ' then the resource list. With no categories this assignment throws, so at least one
        ' category is required.
        cmbCategories.SelectedIndex = 0


        ' One 16×16 swatch is made per mask colour, so image k in imlMask shows the colour
        ' myMasksColors(k).
        imlMask.Images.Clear()
        For a = 1 To myMasksColors.Count
            Dim img As Image = New Bitmap(16, 16)
            Dim g As Graphics = Graphics.FromImage(img)
            g.FillRectangle(New SolidBrush(myMasksColors(a - 1).RGB), New Rectangle(0, 0, 16, 16))
            g.Dispose()
            imlMask.Images.Add(img)
        Next

        lsvMask.BeginUpdate()
        lsvMask.Items.Clear()
        ' Row 0 is "None" and has no image. Row k (k ≥ 1) stands for mask colour k-1 and shows
        ' swatch k-1; AddFacesetFile relies on this offset.
        lsvMask.Items.Add("None")
        For a = 1 To myMasksColors.Count
            Dim itm As New ListViewItem(myMasksColors(a - 1).Name)
            itm.ImageIndex = a - 1
            lsvMask.Items.Add(itm)
        Next
        lsvMask.EndUpdate()

    End Sub

    Private Sub cmbCategories_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCategories.SelectedIndexChanged

        ' No category is selected, so there are no parts to list.
        If cmbCategories.SelectedIndex = -1 Then
            Exit Sub
        End If

        cmbParts.BeginUpdate()
        cmbParts.Items.Clear()
        Dim index As Integer = 0
        ' Each entry of a category's Parts is an index into myParts. The combo rows keep that
        ' order, so cmbParts.SelectedIndex is also a position in the category's Parts list, as
        ' btnAddNew_Click assumes.
        For a = 1 To myCategories(Me.cmbCategories.SelectedIndex).Parts.Count
            Dim cur_part As Integer = myCategories(Me.cmbCategories.SelectedIndex).Parts(a - 1)
            ' If the remembered part name exists in this category, its row is reselected;
            ' otherwise row 0 is. Example: "Hair" chosen earlier and found at row 2 here gives
            ' index 2.
            If myParts(cur_part).Name = selected_part Then index = a - 1
            cmbParts.Items.Add(myParts(cur_part).Name)
        Next
        cmbParts.EndUpdate()

        ' Selecting a row raises cmbParts_SelectedIndexChanged, which refreshes the resource list.
        If cmbParts.Items.Count > 0 Then cmbParts.SelectedIndex = index

    End Sub

    Private Sub cmbParts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbParts.SelectedIndexChanged

        If cmbParts.SelectedIndex > -1 Then
            ' The remembered name is what cmbCategories_SelectedIndexChanged looks for when the
            ' category changes.
            selected_part = cmbParts.SelectedItem.ToString
            btnAddNew.Text = "Add new " & Me.cmbCategories.SelectedItem.ToString & " " & Me.cmbParts.SelectedItem.ToString & " resource..."
        End If

        ' Runs even with no part selected; in that case UpdateResourcesList only empties the list.
        Call UpdateResourcesList()

    End Sub

    ''' <summary>
    ''' Refills lsvResourceList and imlIcons with the resources of the selected category and part,
    ''' and rebuilds resource_list_id so that each row can be traced back to myResources.
    ''' </summary>
    Private Sub UpdateResourcesList()

        ' Icons and rows are rebuilt together so that each row's ImageIndex equals its row number.
        imlIcons.Images.Clear()

        lsvResourceList.BeginUpdate()
        lsvResourceList.Items.Clear()

        ' Resources are matched by category name and by the part text shown in the combo.
        If Me.cmbCategories.SelectedIndex > -1 And Me.cmbParts.SelectedIndex > -1 Then

            Dim cur_cat = myCategories(Me.cmbCategories.SelectedIndex).Name
            Dim cur_part = Me.cmbParts.SelectedItem.ToString()

            'Create icons info
            Dim a As Integer = 0
            Dim cur_id As Integer = 0
            ' a counts every resource in myResources, so resource_list_id stores true indices.
            ' cur_id counts only matched ones and equals the row number. Example: with five
            ' resources where entries 1 and 4 match, rows 0 and 1 get resource_list_id {1, 4}.
            resource_list_id = New List(Of Integer)
            For Each ress In myResources

                If ress.Category = cur_cat And ress.Part = cur_part Then
                    resource_list_id.Add(a)

                    If ress.hasIcon Then
                        Dim p As String = ress.Category & "_" & ress.Name & "_icon.png"
                        ' Icon files are read from Resources_mv under MyPath, named
                        ' <Category>_<Name>_icon.png. The import paths and the wizard save icons
                        ' under this same name.
                        Dim icon As Image = GetImageFromStream(MyPath & "Resources_mv\" & p)
                        imlIcons.Images.Add(icon)
                    Else
                        ' A resource without an icon gets a blank 64×64 bitmap, which keeps image
                        ' indices aligned with rows.
                        imlIcons.Images.Add(New Bitmap(64, 64))
                    End If

                    Dim ressItem As New ListViewItem(ress.Name)
                    ressItem.SubItems.Add(ress.Credits)
                    ressItem.ImageIndex = cur_id
                    lsvResourceList.Items.Add(ressItem)
                    cur_id += 1

                End If
                a += 1
            Next

            If lsvResourceList.Items.Count = 0 Then
            Else
                ' Selecting the first row raises lsvResourceList_SelectedIndexChanged, which
                ' enables the remove button.
                lsvResourceList.Items(0).Selected = True
            End If

        End If

        lsvResourceList.EndUpdate()

    End Sub

    ''' <summary>
    ''' Lets the user pick one package file. Its resources are listed only if it carries the four
    ''' expected templates at their expected sizes.
    ''' </summary>
    Private Sub btnImportRXGESelectFile_Click(sender As Object, e As EventArgs) Handles btnImportRXGESelectFile.Click

        Dim ofdSelectRXGEFile As New OpenFileDialog()
        ofdSelectRXGEFile.CheckFileExists = True
        ofdSelectRXGEFile.CheckPathExists = True
        ofdSelectRXGEFile.Filter = "RPG Maker MV Extended Generator Export File (*.rxge)|*.rxge"
        ofdSelectRXGEFile.Multiselect = False
        ofdSelectRXGEFile.ReadOnlyChecked = False
        ofdSelectRXGEFile.ShowHelp = False
        ofdSelectRXGEFile.ShowReadOnly = False
        If ofdSelectRXGEFile.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The whole package is read into ress_import. The checked list, the preview and the
            ' import step all read from it afterwards.
            ress_import = LoadExportPackage(ofdSelectRXGEFile.FileName)

            'Search for the 4 basic template in the resource pack
            Dim a As Integer = 0
            ' a counts package templates whose key and exact size match one of the four pairs
            ' below. Templates with any other key or size add nothing.
            For Each t In ress_import.templates
                Select Case t.Key
                    Case "FG"
                        If t.Dimension.Width = 144 And t.Dimension.Height = 144 Then a += 1
                    Case "TV"
                        If t.Dimension.Width = 144 And t.Dimension.Height = 192 Then a += 1
                    Case "TVD"
                        If t.Dimension.Width = 144 And t.Dimension.Height = 48 Then a += 1
                    Case "SV"
                        If t.Dimension.Width = 576 And t.Dimension.Height = 384 Then a += 1
                End Select
            Next

            ' Only a count of exactly 4 enables the import. Otherwise the start button is disabled
            ' and the user is pointed to the other mode.
            If a = 4 Then

                lblImportRXGEFile.Text = ofdSelectRXGEFile.FileName

                chkImportRXGEResources.BeginUpdate()
                chkImportRXGEResources.Items.Clear()
                ' Rows follow the order of ress_import.ressources, so a row index is a resource
                ' index. Every row starts checked.
                For Each ress In ress_import.ressources
                    chkImportRXGEResources.Items.Add(ress.Category & " - " & ress.Name)
                    chkImportRXGEResources.SetItemChecked(chkImportRXGEResources.Items.Count - 1, True)
                Next
                chkImportRXGEResources.EndUpdate()

                'Gestion des controles
                btnImportRXGEStart.Enabled = True

            Else

                btnImportRXGEStart.Enabled = False
                MessageBox.Show("Only RXGE files with the four default RPG Maker MV templates can be imported in this mode. Select the advanced generator mode if you wish to import this RXGE file.", "Cannot import in this mode", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        End If

    End Sub

    Private Sub btnImportResources_Click(sender As Object, e As EventArgs) Handles btnImportResources.Click
        grpImportResources.Visible = True
    End Sub

    Private Sub chkImportRXGEResources_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkImportRXGEResources.SelectedIndexChanged

        ' Shows the icon and credits of the highlighted package resource, looked up by the same
        ' index.
        If chkImportRXGEResources.SelectedIndex > -1 Then
            picImportRXGEIcon.Image = ress_import.ressources(chkImportRXGEResources.SelectedIndex).Icon
            lblImportRXGECredits.Text = "Credits : " & vbNewLine & ress_import.ressources(chkImportRXGEResources.SelectedIndex).Credits
        End If

    End Sub

    ''' <summary>
    ''' Imports each checked package resource. Category and part are matched by name, templates by
    ''' key and mask colours by RGB; images go into Resources_mv and the result into myResources.
    ''' </summary>
    Private Sub btnImportRXGEStart_Click(sender As Object, e As EventArgs) Handles btnImportRXGEStart.Click

        ' With nothing checked the click does nothing. Otherwise the form is disabled while files
        ' are written and re-enabled before saving.
        If chkImportRXGEResources.CheckedIndices.Count > 0 Then

            'Création de la liste des variations avant importation
            Me.Enabled = False
            ' template_list(i) is the index in myTemplates of the package's i-th template key.
            ' Package file group i is therefore stored in new_ress.Files(template_list(i)).
            Dim template_list As New List(Of Integer)
            For Each t In ress_import.templates

                For a = 0 To myTemplates.Count - 1
                    If myTemplates.Item(a).Key = t.Key Then template_list.Add(a)
                Next

            Next

            ' Each checked row index is also an index into ress_import.ressources.
            For Each ress_id In chkImportRXGEResources.CheckedIndices

                'Get resource info
                Dim the_ress As gen2ImporterResource = ress_import.ressources.Item(ress_id)

                'Check category
                Dim cat_id As Integer = -1
                ' If several categories share the name, the last one found wins. The same holds
                ' for parts below.
                Dim cat_found As Boolean = False
                Dim main_ress_cat As String = the_ress.Category
                For a = 1 To myCategories.Count
                    If myCategories.Item(a - 1).Name = main_ress_cat Then
                        cat_found = True
                        cat_id = a - 1
                    End If
                Next

                'Check part
                Dim main_ress_part As String = the_ress.Part
                Dim part_id As Integer = -1
                Dim part_found As Boolean = False
                For a = 1 To myParts.Count
                    If myParts.Item(a - 1).Name = main_ress_part Then
                        part_found = True
                        part_id = a - 1
                    End If
                Next

                ' A resource whose category or part is unknown locally is skipped entirely: no
                ' files are written and no lists are changed.
                If cat_found = True And part_found = True Then

                    ' This local new_ress hides the form field of the same name, so an import does
                    ' not touch the wizard's state.
                    Dim new_ress As gen2Resource
                    new_ress.Category = main_ress_cat
                    new_ress.Part = main_ress_part

                    ' The part is added to the category if missing, so the imported resource shows
                    ' up under that category in the combos.
                    If Not myCategories.Item(cat_id).Parts.Contains(part_id) Then myCategories.Item(cat_id).Parts.Add(part_id)

                    'Import masks
                    Dim mask_list As New Collection
                    ' mask_list maps the package's mask ID, used as a string key, to the local
                    ' mask colour index. File records below translate their MaskID through it.
                    new_ress.MaskColors = New List(Of Integer)
                    ' i keeps MaskColors and MaskColorsID in step: the i-th colour's package ID is
                    ' MaskColorsID(i).
                    Dim i As Integer = 0
                    For Each mask_color In the_ress.MaskColors

                        For a = 1 To myMasksColors.Count
                            ' Masks are matched by RGB only; the package's mask name plays no
                            ' part. A colour not in MV's fixed list is not added; its files fall
                            ' back to -1 below.
                            If myMasksColors.Item(a - 1).RGB = mask_color.RGB Then
                                new_ress.MaskColors.Add(a - 1)
                                mask_list.Add(a - 1, the_ress.MaskColorsID(i).ToString)
                            End If
                        Next

                        i += 1

                    Next

                    ' ValidateResourceName decides when a name is free. Each retry is built from
                    ' the original name: if "Hair" is taken, "Hair-1" is tried, then "Hair-2".
                    Dim the_new_name As String = the_ress.Name
                    Dim val As Integer = 1
                    Do While ValidateResourceName(main_ress_cat, main_ress_part, the_new_name) = False
                        the_new_name = the_ress.Name & "-" & val.ToString()
                        val += 1
                    Loop

                    new_ress.Name = the_new_name
                    new_ress.Credits = the_ress.Credits
                    new_ress.hasIcon = the_ress.hasIcon

                    ' Import targets Resources_mv beside the executable.
                    Dim ress_folder As String = My.Application.Info.DirectoryPath & "\Resources_mv\"

                    ' The icon is written only if its path stays inside the resource folder,
                    ' replacing any file with that name. Otherwise hasIcon is cleared, so no icon
                    ' file is looked for later.
                    If the_ress.Icon IsNot Nothing Then
                        Dim f As String = ress_folder & main_ress_cat & "_" & the_new_name & "_icon.png"
                        If IsInsideFolder(ress_folder, f) Then
                            If System.IO.File.Exists(f) = True Then System.IO.File.Delete(f)
                            SaveImageToStream(the_ress.Icon, f)
                        Else
                            new_ress.hasIcon = False
                        End If
                    End If

                    ' One file list slot per local template. Slots the package does not cover stay
                    ' Nothing.
                    new_ress.Files = New List(Of gen2FileInfo)(myTemplates.Count - 1) {}
                    For a = 1 To template_list.Count
                        new_ress.Files(template_list(a - 1)) = New List(Of gen2FileInfo)
                        ' Package file b of group a pairs with Pics(a-1)(b-1) and
                        ' MaskPics(a-1)(b-1); the three arrays share their indices.
                        For b = 1 To the_ress.Files(a - 1).Count

                            Dim r As gen2FileInfo = the_ress.Files(a - 1)(b - 1)
                            ' Paths follow <Category>_<Name>_<FileName>.png, plus _c.png for the
                            ' mask. A name that resolves outside the folder drops both the images
                            ' and the record for that file.
                            Dim pic_path As String = ress_folder & main_ress_cat & "_" & the_new_name & "_" & r.Name & ".png"
                            Dim mask_path As String = ress_folder & main_ress_cat & "_" & the_new_name & "_" & r.Name & "_c.png"
                            If Not IsInsideFolder(ress_folder, pic_path) OrElse Not IsInsideFolder(ress_folder, mask_path) Then Continue For

                            Dim r2 As gen2FileInfo
                            r2.hasMaskFile = r.hasMaskFile
                            ' A package MaskID is kept only when mask_list translates it. An
                            ' unknown ID or -1 becomes -1.
                            If r.MaskID <> -1 Then
                                If mask_list.Contains(r.MaskID.ToString()) Then
                                    r2.MaskID = mask_list(r.MaskID.ToString())
                                Else
                                    r2.MaskID = -1
                                End If
                            Else
                                r2.MaskID = -1
                            End If
                            r2.Name = r.Name
                            r2.Template = r.Template
                            r2.SubPart = r.SubPart

                            ' The file's subpart is registered on the local part, so the wizard's
                            ' spart_list can include it later.
                            If Not myParts.Item(part_id).Subparts.Contains(r.SubPart) Then myParts.Item(part_id).Subparts.Add(r.SubPart)

                            'Save file
                            If the_ress.Pics(a - 1)(b - 1) IsNot Nothing Then
                                ' A picture or mask is written only when the package holds an
                                ' image for it, replacing any file already there. The record is
                                ' added in either case.
                                If System.IO.File.Exists(pic_path) = True Then System.IO.File.Delete(pic_path)
                                SaveImageToStream(the_ress.Pics(a - 1)(b - 1), pic_path)
                            End If

                            If the_ress.MaskPics(a - 1)(b - 1) IsNot Nothing Then
                                If System.IO.File.Exists(mask_path) = True Then System.IO.File.Delete(mask_path)
                                SaveImageToStream(the_ress.MaskPics(a - 1)(b - 1), mask_path)
                            End If

                            new_ress.Files(template_list(a - 1)).Add(r2)

                        Next
                    Next

                    'Add to resource list
                    myResources.Add(new_ress)

                End If

            Next

            ' Saving comes next, then LoadUI, which resets the category combo to row 0, and
            ' Form6.ReloadUI, so every view reads the updated lists.
            Me.Enabled = True

            'Finish import
            SaveGeneratorMVData()
            LoadUI()
            Form6.ReloadUI()
            MessageBox.Show("Importation complete.", "Importation complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
            grpImportResources.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Checks that filePath, once fully resolved, lies under baseFolder. GetFullPath collapses "."
    ''' and "..", so "Resources_mv\..\x.png" resolves to the parent folder and fails. The separator
    ''' appended to root stops a sibling folder such as "Resources_mv2" from passing as a prefix.
    ''' The comparison ignores case, and any exception during resolution, such as invalid path
    ''' characters, gives False.
    ''' </summary>
    Private Function IsInsideFolder(baseFolder As String, filePath As String) As Boolean
        Try
            Dim root As String = System.IO.Path.GetFullPath(baseFolder)
            If Not root.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then root &= System.IO.Path.DirectorySeparatorChar
            Dim full As String = System.IO.Path.GetFullPath(filePath)
            Return full.StartsWith(root, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Picks the source folder for a folder import. Only a folder that CheckImportDirValidity
    ''' accepts fills in the path and the default name.
    ''' </summary>
    Private Sub btnImportDirBrowse_Click(sender As Object, e As EventArgs) Handles btnImportDirBrowse.Click

        Dim fbdSelectImportDir As New FolderBrowserDialog
        fbdSelectImportDir.ShowNewFolderButton = False
        fbdSelectImportDir.Description = "Select a folder with files organized like RPG Maker MV Generator"
        If fbdSelectImportDir.ShowDialog = Windows.Forms.DialogResult.OK Then
            If CheckImportDirValidity(fbdSelectImportDir.SelectedPath) Then
                txtImportDirFolder.Text = fbdSelectImportDir.SelectedPath
                ' The default name is the folder's own name with spaces turned into underscores,
                ' so "My Pack" gives "My_Pack". The name "Generator" switches
                ' btnImportDirStart_Click to its fixed-prefix naming.
                txtImportDirName.Text = Replace(System.IO.Path.GetFileName(fbdSelectImportDir.SelectedPath), " ", "_")
                ' Start stays disabled until credits are given; whitespace alone does not count.
                btnImportDirStart.Enabled = (Trim(txtImportDirCredits.Text) <> "")
            Else
                btnImportDirStart.Enabled = False
                MessageBox.Show("Please select a folder with the same hierarchical structure as RPG Maker MV default folder. You must have subfolder for Face, SV, TV, TVD or Variation.", "Incorrect folder selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


        End If

    End Sub

    Private Sub btnCancel2_Click(sender As Object, e As EventArgs) Handles btnCancel2.Click
        grpImportResources.Visible = False
    End Sub

    Private Sub txtImportDirFolder_TextChanged(sender As Object, e As EventArgs) Handles txtImportDirFolder.TextChanged

        ' Each edit revalidates the path. A valid path rewrites txtImportDirName from the folder
        ' name, replacing anything typed there.
        Dim path As String = txtImportDirFolder.Text
        If CheckImportDirValidity(path) Then
            txtImportDirName.Text = Replace(System.IO.Path.GetFileName(path), " ", "_")
            btnImportDirStart.Enabled = (Trim(txtImportDirCredits.Text) <> "")
        Else
            btnImportDirStart.Enabled = False
        End If

    End Sub

    Private Sub txtImportDirCredits_TextChanged(sender As Object, e As EventArgs) Handles txtImportDirCredits.TextChanged

        ' Same check as for the folder box, so path and credits together gate the start button.
        ' Every credits edit also resets the name box when the path is valid.
        Dim path As String = txtImportDirFolder.Text
        If CheckImportDirValidity(path) Then
            txtImportDirName.Text = Replace(System.IO.Path.GetFileName(path), " ", "_")
            btnImportDirStart.Enabled = (Trim(txtImportDirCredits.Text) <> "")
        Else
            btnImportDirStart.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Walks fixed sub-folders of the chosen folder and groups their PNG files into resources by
    ''' file name. Each file is copied into Resources_mv, and either a resource already in
    ''' myResources is updated or a new one is created. Existing resources are edited in place
    ''' through old_ress_list. New ones are collected in new_ress_list and appended at the end.
    ''' </summary>
    Private Sub btnImportDirStart_Click(sender As Object, e As EventArgs) Handles btnImportDirStart.Click

        'Get executable directory
        Dim myExecFolder As String = My.Application.Info.DirectoryPath & "\Resources_mv\"

        Dim new_ress_list As New List(Of gen2Resource)
        ' old_ress_list refers to the myResources list object itself, so writes through it change
        ' the shared list directly.
        Dim old_ress_list As List(Of gen2Resource) = myResources
        Dim proc_list As New List(Of String)
        ' Folders are visited as <Template>\<Category>\ for categories Male, Female and Kid.
        ' Templates other than FG, SV, TV and TVD get folders named by their key, and Variation
        ' comes last.
        proc_list.Add("Face\Male\")
        proc_list.Add("Face\Female\")
        proc_list.Add("Face\Kid\")
        proc_list.Add("SV\Male\")
        proc_list.Add("SV\Female\")
        proc_list.Add("SV\Kid\")
        proc_list.Add("TV\Male\")
        proc_list.Add("TV\Female\")
        proc_list.Add("TV\Kid\")
        proc_list.Add("TVD\Male\")
        proc_list.Add("TVD\Female\")
        proc_list.Add("TVD\Kid\")
        For Each template In myTemplates
            If template.Key <> "FG" And template.Key <> "SV" And template.Key <> "TV" And template.Key <> "TVD" Then
                proc_list.Add(template.Key & "\Male\")
                proc_list.Add(template.Key & "\Female\")
                proc_list.Add(template.Key & "\Kid\")
            End If
        Next
        proc_list.Add("Variation\Male\")
        proc_list.Add("Variation\Female\")
        proc_list.Add("Variation\Kid\")

        'Check if resources are new or already exists
        Dim new_ress_ids As New Collection
        ' Both Collections map a resource key to its list position, stored as a string.
        ' Collection.Add takes the item first and the key second.
        Dim old_ress_ids As New Collection
        Dim is_old_ress As Boolean = False
        For Each ress In myResources

            Dim ress_key As String = ress.Category & "_"

            'Check if the resource is of type Generator
            Dim t = Split(ress.Name, "_")
            ' A name with exactly one underscore gets the fixed prefix of the "Generator" naming
            ' inserted. A Male resource named A_B thus gets the key Male_<prefix>_A_B, which is
            ' the key files from a folder named Generator produce for it.
            If t.Count = 2 Then
                ress_key &= "Kadokawa_" & t(0) & "_" & t(1)
            Else
                ress_key &= ress.Name
            End If
            ' The stored value equals the resource's index in myResources, because the count grows
            ' by one per resource.
            old_ress_ids.Add(old_ress_ids.Count.ToString, ress_key)

        Next

        'Import files
        For Each proc In proc_list

            'Get directory
            Dim dir_to_proc As String = txtImportDirFolder.Text
            ' Makes sure the base path ends in a backslash before the sub-folder is appended.
            If Microsoft.VisualBasic.Right(dir_to_proc, 1) <> "\" Then dir_to_proc &= "\"
            dir_to_proc &= proc

            If System.IO.Directory.Exists(dir_to_proc) Then

                ' Only *.png files directly inside each folder are read.
                Dim f_array() As String = System.IO.Directory.GetFiles(dir_to_proc, "*.png")

                ' The progress bar restarts for each folder, counting from 0 to that folder's file
                ' count.
                pBarImportDir.Value = 0
                pBarImportDir.Maximum = f_array.Count
                pBarImportDir.Visible = True
                lblImportDirStatus.Text = "Importing... " & proc

                For Each f In f_array

                    pBarImportDir.Value += 1
                    ' Lets the form repaint and show progress during the copy.
                    System.Windows.Forms.Application.DoEvents()

                    'First, try to get the category and resource name
                    Dim item_info() As String = Split(System.IO.Path.GetFileNameWithoutExtension(f), "_")
                    ' The file name without extension is split on underscores. Part 0 is the
                    ' template key or "icon", part 1 the subpart and part 2 the item name;
                    ' optional fourth and fifth parts select the variants below. Names with fewer
                    ' than three parts are skipped.
                    If item_info.Count >= 3 Then

                        ' The category is the second folder level, so "TV\Kid\" gives "Kid".
                        Dim cur_cat As String = Split(proc, "\")(1)
                        ' cur_part(0) becomes the resource's Part, and cur_part(1) goes into its
                        ' name and key. An unknown subpart gives no part name, and the file is
                        ' skipped, as is a picture of no known template (nor an icon).
                        Dim cur_part() As String = GetPartName(item_info(1))

                        'Check if the subpart is usable by the generator
                        If cur_part(0) IsNot Nothing AndAlso IsIconOrTemplateKey(item_info(0)) Then
                            ' The key follows the scheme used for existing resources above, so
                            ' re-importing a folder updates those resources instead of duplicating
                            ' them.
                            Dim ress_key As String = ""
                            If txtImportDirName.Text = "Generator" Then
                                ress_key = cur_cat & "_Kadokawa_" & cur_part(1) & "_" & item_info(2)
                            Else
                                ress_key = cur_cat & "_" & txtImportDirName.Text & "_" & cur_part(1) & "_" & item_info(2)
                            End If

                            'Check if the resource is new
                            Dim ress_pos As Integer = -1
                            ' ress_pos stays -1 for a brand-new resource; otherwise it is the
                            ' position found in old_ress_list or new_ress_list.
                            Dim cur_ress As gen2Resource
                            If old_ress_ids.Contains(ress_key) Then
                                ress_pos = old_ress_ids(ress_key)
                                cur_ress = old_ress_list(ress_pos)
                                is_old_ress = True
                            ElseIf new_ress_ids.Contains(ress_key) Then
                                ress_pos = new_ress_ids(ress_key)
                                cur_ress = new_ress_list(ress_pos)
                                is_old_ress = False
                            Else
                                ' A new resource starts without an icon or mask colours. Its Name
                                ' follows the same naming as the key, so the key can be rebuilt
                                ' from it later.
                                cur_ress = New gen2Resource
                                cur_ress.hasIcon = False
                                cur_ress.Part = cur_part(0)

                                If txtImportDirName.Text = "Generator" Then
                                    cur_ress.Name = "Kadokawa_" & cur_part(1) & "_" & item_info(2)
                                Else
                                    cur_ress.Name = txtImportDirName.Text & "_" & cur_part(1) & "_" & item_info(2)
                                End If
                                cur_ress.Credits = txtImportDirCredits.Text
                                cur_ress.Category = cur_cat
                                cur_ress.MaskColors = New List(Of Integer)

                                ' ReDim with upper bound myTemplates.Count, so every template
                                ' index found below has a slot, and each slot starts as an empty
                                ' list.
                                ReDim cur_ress.Files(myTemplates.Count)
                                For a = 1 To cur_ress.Files.Count
                                    cur_ress.Files(a - 1) = New List(Of gen2FileInfo)
                                Next
                                ' The key is registered with the resource's future position in
                                ' new_ress_list. Key count and list length grow together because
                                ' the Add further down follows each new key.
                                new_ress_ids.Add(new_ress_ids.Count.ToString, ress_key)
                                is_old_ress = False

                            End If

                            Dim info As New gen2FileInfo
                            Dim f_name As String = ""
                            ' An icon file only sets hasIcon and is copied to
                            ' <Category>_<Name>_icon.png, overwriting any earlier copy.
                            If item_info(0) = "icon" Then

                                'Set icon path
                                cur_ress.hasIcon = True
                                f_name = cur_ress.Category & "_" & cur_ress.Name & "_" & "icon"

                                System.IO.File.Copy(f, myExecFolder & f_name & ".png", True)

                            Else

                                'Process files
                                info.Template = item_info(0)
                                info.SubPart = item_info(1)

                                ' template_id is the index of the matching key in myTemplates; if
                                ' several match, the last one is used.
                                Dim template_id As Integer = -1
                                For a = 1 To myTemplates.Count
                                    If myTemplates.Item(a - 1).Key = item_info(0) Then template_id = a - 1
                                Next

                                ' A three-part name is a picture with a separate mask file,
                                ' recorded as <Template>_<SubPart> with hasMaskFile True. Its mask
                                ' arrives as a "c" file in the branch below.
                                If item_info.Count <= 3 Then

                                    'From previous generator
                                    info.hasMaskFile = True
                                    f_name = cur_ress.Category & "_" & cur_ress.Name & "_" & info.Template & "_" & info.SubPart
                                    info.Name = info.Template & "_" & info.SubPart

                                    System.IO.File.Copy(f, myExecFolder & f_name & ".png", True)
                                    ' A record equal to one already listed is not added again, for
                                    ' example when the same file set is imported twice.
                                    If Not cur_ress.Files(template_id).Contains(info) Then cur_ress.Files(template_id).Add(info)

                                Else

                                    ' A fourth part "c" marks a mask image. The colours
                                    ' GetMaskColorList finds in it are added to MaskColors, and it
                                    ' is copied as <...>_c.png beside its picture. No file record
                                    ' is made for it.
                                    If item_info(3) = "c" Then

                                        'Mask file
                                        f_name = cur_ress.Category & "_" & cur_ress.Name & "_" & info.Template & "_" & info.SubPart
                                        Dim maskcolor_ids As List(Of Integer) = GetMaskColorList(GetImageFromStream(f))
                                        For Each mask_color In maskcolor_ids
                                            If Not cur_ress.MaskColors.Contains(mask_color) Then cur_ress.MaskColors.Add(mask_color)
                                        Next
                                        System.IO.File.Copy(f, myExecFolder & f_name & "_c.png", True)

                                    ElseIf item_info.Count = 5 Then

                                        'New generator
                                        Dim maskcolor_id As Integer = CInt(Val(Microsoft.VisualBasic.Right(item_info(4), 3))) - 1
                                        ' The colour comes from the last three characters of the
                                        ' fifth part, read by Val and reduced by one: a fifth part
                                        ' ending in "012" gives mask 11. Non-digit characters make
                                        ' Val return 0, which gives -1. The record has no mask
                                        ' file and carries that colour index instead.
                                        info.hasMaskFile = False
                                        info.MaskID = maskcolor_id
                                        ' The last character of the fourth part becomes a suffix.
                                        ' For example, parts TV, Body, x, m3 and a fifth part give
                                        ' a record named TV_Body_3, and the same name after the
                                        ' resource prefix for the copied file.
                                        f_name = cur_ress.Category & "_" & cur_ress.Name & "_" & info.Template & "_" & info.SubPart & "_" & Microsoft.VisualBasic.Right(item_info(3), 1)
                                        If Not cur_ress.MaskColors.Contains(maskcolor_id) Then cur_ress.MaskColors.Add(maskcolor_id)
                                        System.IO.File.Copy(f, myExecFolder & f_name & ".png", True)
                                        info.Name = info.Template & "_" & info.SubPart & "_" & Microsoft.VisualBasic.Right(item_info(3), 1)
                                        If Not cur_ress.Files(template_id).Contains(info) Then cur_ress.Files(template_id).Add(info)

                                    Else

                                        ' Any other four-part name gets the same suffix naming,
                                        ' but no mask file and no colour.
                                        info.hasMaskFile = False
                                        info.MaskID = -1
                                        f_name = cur_ress.Category & "_" & cur_ress.Name & "_" & info.Template & "_" & info.SubPart & "_" & Microsoft.VisualBasic.Right(item_info(3), 1)
                                        System.IO.File.Copy(f, myExecFolder & f_name & ".png", True)
                                        info.Name = info.Template & "_" & info.SubPart & "_" & Microsoft.VisualBasic.Right(item_info(3), 1)
                                        If Not cur_ress.Files(template_id).Contains(info) Then cur_ress.Files(template_id).Add(info)

                                    End If

                                End If

                            End If

                            'Add to list
                            If ress_pos = -1 And is_old_ress = False Then
                                ' A brand-new resource is appended at the position its key was
                                ' registered with.
                                new_ress_list.Add(cur_ress)
                            ElseIf is_old_ress = False Then
                                ' A resource found in new_ress_list is written back by inserting
                                ' cur_ress at ress_pos and removing the old entry, which the
                                ' insert pushed to ress_pos + 1.
                                new_ress_list.Insert(ress_pos, cur_ress)
                                new_ress_list.RemoveAt(ress_pos + 1)
                            ElseIf is_old_ress = True Then
                                ' The same write-back on old_ress_list changes myResources itself.
                                old_ress_list.Insert(ress_pos, cur_ress)
                                old_ress_list.RemoveAt(ress_pos + 1)
                            End If

                        End If

                    End If

                Next

            End If

        Next

        'Add all resources in the system
        For Each new_ress In new_ress_list
            ' New resources join myResources only after every folder has been read, so the
            ' positions held in new_ress_ids stay valid throughout the loop.
            myResources.Add(new_ress)
        Next

        pBarImportDir.Visible = False

        'Finish import
        SaveGeneratorMVData()
        ' After saving, the combos and Form6 are rebuilt from the updated lists.
        LoadUI()
        Form6.ReloadUI()
        MessageBox.Show("Importation complete.", "Importation complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        grpImportResources.Visible = False


    End Sub

#Region "Manual resource addition - use the full resource generator"

    ''' <summary>
    ''' Starts the manual wizard for the part chosen in the combos. Both combos must have a
    ''' selection, because their indices are used directly.
    ''' </summary>
    Private Sub btnAddNew_Click(sender As Object, e As EventArgs) Handles btnAddNew.Click

        ' The wizard always opens on the resource details and icon step.
        key_template = "icon"

        sel_category = myCategories.Item(Me.cmbCategories.SelectedIndex)
        sel_part = myParts.Item(sel_category.Parts(Me.cmbParts.SelectedIndex))

        new_ress = New gen2Resource
        new_ress.Category = sel_category.Name
        new_ress.Part = sel_part.Name
        ' Slots 0 to 3 follow GetTemplateId: FG, TV, TVD, SV.
        ReDim new_ress.Files(3)
        For a = 0 To 3
            new_ress.Files(a) = New List(Of gen2FileInfo)
        Next
        new_ress.MaskColors = New List(Of Integer)

        ' Images queued by an earlier, cancelled run are dropped here.
        new_files_bmp = New List(Of Bitmap)
        new_files_path = New List(Of String)

        txtAddManualResourceName.Text = ""
        txtAddManualCredits.Text = ""
        picManual.Image = Nothing

        Call ReadyParts()

        grpManual.Visible = True

    End Sub

    ''' <summary>
    ''' Prepares the panel for key_template and skips templates with nothing to fill. Steps run
    ''' icon, TV, TVD, SV, FG. A template whose Priorities contain none of the part's subparts
    ''' passes to the next, and an empty FG ends the wizard at once through EndManualAdd. It then
    ''' hands over to ReadyPanel for the first subpart.
    ''' </summary>
    Private Sub ReadyParts()

        Dim next_part As Boolean = False

        Do
            ' Gives -1 for "icon". For the others, the index into myTemplates assumes the list
            ' starts with FG, TV, TVD, SV.
            Dim tmpl As Integer = GetTemplateId(key_template)

            grpManual.Text = "Manual resource addition : " & sel_category.Name & " / " & sel_part.Name

            Select Case key_template

                Case "icon"
                    grpManual.Text &= " - Resource details"
                    btnAddNewFile.Visible = False
                    lblManualInfo.Text = "Add icon..."
                    btnNext.Text = "Next >>"
                    lsvMask.Visible = False

                Case "FG"
                    grpManual.Text &= " - Faceset elements"
                    btnAddNewFile.Visible = True
                    btnNext.Text = "Done"
                    lsvMask.Visible = True
                    lblManualInfo.Text = "Click here to select a faceset picture file."

                Case "TV"
                    grpManual.Text &= " - Charset elements"
                    btnAddNewFile.Visible = False
                    If cur_file_id = 0 Then
                        lblManualInfo.Text = "Click here to select a charset picture file."
                    Else
                        lblManualInfo.Text = "Click here to select a charset mask file."
                    End If
                    btnNext.Text = "Next >>"
                    lsvMask.Visible = False

                Case "TVD"
                    grpManual.Text &= " - Damage charset elements"
                    btnAddNewFile.Visible = False
                    If cur_file_id = 0 Then
                        lblManualInfo.Text = "Click here to select a damage picture file."
                    Else
                        lblManualInfo.Text = "Click here to select a damage mask file."
                    End If
                    btnNext.Text = "Next >>"
                    lsvMask.Visible = False

                Case "SV"
                    grpManual.Text &= " - Side-view actor elements"
                    btnAddNewFile.Visible = False
                    If cur_file_id = 0 Then
                        lblManualInfo.Text = "Click here to select a side-view picture file."
                    Else
                        lblManualInfo.Text = "Click here to select a side-view mask file."
                    End If
                    btnNext.Text = "Next >>"
                    lsvMask.Visible = False

            End Select

            ' The icon step uses a fixed 100×100 box with the 64×64 icon centred, and
            ' lblManualInfo is centred over it.
            If key_template = "icon" Then
                picManual.Size = New Size(100, 100)
                picManual.SizeMode = PictureBoxSizeMode.CenterImage
                lblManualInfo.Location = New Point(picManual.Location.X + (100 - lblManualInfo.Width) / 2, picManual.Location.Y + (100 - lblManualInfo.Height) / 2)
                next_part = True

            Else


                picManual.SizeMode = PictureBoxSizeMode.Normal
                ' The box takes the template's exact size, so a picture shows at full scale; the
                ' hint label is centred inside it.
                picManual.Size = New Size(myTemplates.Item(tmpl).Dimension.Width, myTemplates.Item(tmpl).Dimension.Height)
                lblManualInfo.Location = New Point(picManual.Location.X + (myTemplates.Item(tmpl).Dimension.Width - lblManualInfo.Width) / 2, picManual.Location.Y + (myTemplates.Item(tmpl).Dimension.Height - lblManualInfo.Height) / 2)

                ' Rebuilt for each template. Example: a part with subparts Body and Tail, where
                ' the template's Priorities list only Body, gives {Body}.
                spart_list = New List(Of String)
                For Each spart In sel_part.Subparts
                    If myTemplates.Item(tmpl).Priorities.Contains(spart) Then
                        spart_list.Add(spart)
                    End If
                Next
                ' Each template starts at its first subpart and at the picture step.
                cur_spart_id = 0
                cur_file_id = 0

                If spart_list.Count > 0 Then
                    next_part = True
                Else
                    ' The loop runs again with the next template key until one has subparts or FG
                    ' runs out.
                    Select Case key_template
                        Case "TV"
                            key_template = "TVD"
                        Case "TVD"
                            key_template = "SV"
                        Case "SV"
                            key_template = "FG"
                        Case "FG"
                            'End
                            Call EndManualAdd()
                            Exit Sub
                    End Select
                    next_part = False
                End If

            End If

        Loop Until next_part = True

        Call ReadyPanel()

    End Sub

    ''' <summary>
    ''' Resets the panel for the current subpart and step: it clears the picture, selects the "None"
    ''' mask row, writes the prompt from SubPartDesc and sets which buttons are usable. On a TV, TVD
    ''' or SV mask step, Next stays disabled until picManual_Click accepts an image, so a stored
    ''' picture always gets its mask.
    ''' </summary>
    Private Sub ReadyPanel()

        'Set default params, clear pnlManual control
        lblManual.Text = SubPartDesc()
        picManual.Image = Nothing
        lblManualRemove.Visible = False
        lblManualInfo.Visible = True
        grpManualRessInfo.Visible = False

        'Set mask to none
        lsvMask.SelectedItems.Clear()
        ' Row 0 is "None", so a faceset file saved without picking a colour gets MaskID -1.
        lsvMask.Items(0).Selected = True

        Select Case key_template
            Case "icon"
                ' Replaces the empty prompt that SubPartDesc returns for the icon step.
                lblManual.Text = "Enter the resource details, and select an icon (64×64 pixels)."
                grpManualRessInfo.Visible = True
                btnNext.Enabled = True

            Case "FG"
                ' The last FG subpart shows "Done", because Next there ends the wizard.
                If cur_spart_id = spart_list.Count - 1 Then
                    btnNext.Text = "Done"
                Else
                    btnNext.Text = "Next >>"
                End If

                lblManualInfo.Text = "Click here to select a faceset picture file."
                ' Adding another file needs a picture first; picManual_Click enables the button.
                btnAddNewFile.Enabled = False
                btnNext.Enabled = True

            Case "TV"
                ' Picture steps allow Next with an empty box, which offers to skip the subpart.
                ' Mask steps do not.
                If cur_file_id = 0 Then
                    lblManualInfo.Text = "Click here to select a charset picture file."
                    btnNext.Enabled = True
                Else
                    lblManualInfo.Text = "Click here to select a charset mask file."
                    btnNext.Enabled = False
                End If

            Case "TVD"
                If cur_file_id = 0 Then
                    lblManualInfo.Text = "Click here to select a damage picture file."
                    btnNext.Enabled = True
                Else
                    lblManualInfo.Text = "Click here to select a damage mask file."
                    btnNext.Enabled = False
                End If

            Case "SV"
                If cur_file_id = 0 Then
                    lblManualInfo.Text = "Click here to select a side-view picture file."
                    btnNext.Enabled = True
                Else
                    lblManualInfo.Text = "Click here to select a side-view mask file."
                    btnNext.Enabled = False
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Builds the prompt for the current subpart of key_template. The subpart name is lower-cased
    ''' and matched against the names each template knows; an unknown one is shown between "//" and
    ''' "\\". For "icon" no case matches and the empty string is returned. spart_list must hold an
    ''' entry at cur_spart_id for the template cases.
    ''' </summary>
    Private Function SubPartDesc()

        Dim s_str As String = ""

        Select Case key_template

            Case "FG"
                s_str = "Select the picture file for the "
                Select Case LCase(spart_list(cur_spart_id))
                    Case "acca" : s_str &= "accessory A"
                    Case "accb" : s_str &= "accessory B"
                    Case "beard" : s_str &= "beard"
                    Case "beastears" : s_str &= "beast ears"
                    Case "body" : s_str &= "body"
                    Case "cloak1" : s_str &= "cloak drawn in front of the face"
                    Case "cloak2" : s_str &= "cloak drawn behind the face"
                    Case "clothing1" : s_str &= "clothes drawn in front of the face"
                    Case "clothing2" : s_str &= "clothes drawn behind the face"
                    Case "ears" : s_str &= "ears"
                    Case "eyebrows" : s_str &= "eyebrows"
                    Case "eyes" : s_str &= "eyes"
                    Case "face" : s_str &= "face"
                    Case "facialmark" : s_str &= "facial mark"
                    Case "fronthair" : s_str &= "front hair"
                    Case "glasses" : s_str &= "glasses"
                    Case "mouth" : s_str &= "mouth"
                    Case "nose" : s_str &= "nose"
                    Case "rearhair1" : s_str &= "back hair drawn in front of the face"
                    Case "rearhair2" : s_str &= "back hair drawn behind the face"
                    Case Else : s_str &= "// " & spart_list(cur_spart_id) & " \\"
                End Select

                ' The FG text names "Done" on the last subpart and "Next >>" otherwise, matching
                ' the caption ReadyPanel gives btnNext.
                If cur_spart_id = spart_list.Count - 1 Then
                    s_str &= ", and associate the corresponding mask color. Click on ''Add another file'' if you need more files, then click sur ''Done'' to finish the process."
                Else
                    s_str &= ", and associate the corresponding mask color. Click on ''Add another file'' if you need more files, then click sur ''Next >>'' to continue the process."
                End If

            Case "TV"
                ' TV, TVD and SV ask for the picture at step 0 and for the mask at step 1.
                If cur_file_id = 0 Then
                    s_str = "Select the picture file for the "
                Else
                    s_str = "Select the mask file for the "
                End If
                Select Case LCase(spart_list(cur_spart_id))
                    Case "acca" : s_str &= "accessory A."
                    Case "accb" : s_str &= "accessory B."
                    Case "beard1" : s_str &= "beard for characters facing up."
                    Case "beard2" : s_str &= "beard for characters facing down, left or right."
                    Case "beastears" : s_str &= "beast ears."
                    Case "body" : s_str &= "body."
                    Case "cloak1" : s_str &= "cloak for characters facing up."
                    Case "cloak2" : s_str &= "cloak for characters facing down, left or right."
                    Case "clothing1" : s_str &= "arm part of the clothes for characters facing left or right."
                    Case "clothing2" : s_str &= "clothes of the characters, excluding the arms for characters facing left or right."
                    Case "ears" : s_str &= "ears."
                    Case "facialmark" : s_str &= "facial mark."
                    Case "fronthair1" : s_str &= "front hair for characters facing up."
                    Case "fronthair2" : s_str &= "front hair for characters facing down, left or right."
                    Case "glasses" : s_str &= "glasses."
                    Case "rearhair1" : s_str &= "back hair for characters facing up."
                    Case "rearhair2" : s_str &= "back hair for characters facing down, left or right."
                    Case "tail1" : s_str &= "tail for characters facing up."
                    Case "tail2" : s_str &= "tail for characters facing down, left or right."
                    Case "wing1" : s_str &= "wings for characters facing up."
                    Case "wing2" : s_str &= "wings for characters facing down, left or right."
                    Case Else : s_str &= "// " & spart_list(cur_spart_id) & " \\"
                End Select

                s_str &= " Select the image file, then click on Next."

            Case "TVD"
                If cur_file_id = 0 Then
                    s_str = "Select the picture file for the "
                Else
                    s_str = "Select the mask file for the "
                End If
                Select Case LCase(spart_list(cur_spart_id))
                    Case "acca" : s_str &= "accessory A."
                    Case "accb" : s_str &= "accessory B."
                    Case "beard" : s_str &= "beard."
                    Case "beastears" : s_str &= "beast ears."
                    Case "body" : s_str &= "body."
                    Case "cloak" : s_str &= "cloak."
                    Case "clothing" : s_str &= "clothes."
                    Case "ears" : s_str &= "ears."
                    Case "facialmark" : s_str &= "facial mark."
                    Case "fronthair" : s_str &= "front hair."
                    Case "glasses" : s_str &= "glasses."
                    Case "rearhair" : s_str &= "back hair."
                    Case "tail" : s_str &= "tail."
                    Case "wing" : s_str &= "wings."
                    Case Else : s_str &= "// " & spart_list(cur_spart_id) & " \\"
                End Select

                s_str &= " Select the image file, then click on Next."

            Case "SV"
                If cur_file_id = 0 Then
                    s_str = "Select the picture file for the "
                Else
                    s_str = "Select the mask file for the "
                End If
                Select Case LCase(spart_list(cur_spart_id))
                    Case "acca" : s_str &= "accessory A."
                    Case "accb" : s_str &= "accessory B."
                    Case "beard" : s_str &= "beard."
                    Case "beastears" : s_str &= "beast ears."
                    Case "body" : s_str &= "body."
                    Case "cloak1" : s_str &= "part of the cloak appearing in front of the body."
                    Case "cloak2" : s_str &= "part of the cloak appearing behind the body."
                    Case "clothing1" : s_str &= "front arm part of the clothes."
                    Case "clothing2" : s_str &= "clothes of the characters, excluding the front arm."
                    Case "ears" : s_str &= "ears."
                    Case "facialmark" : s_str &= "facial mark."
                    Case "fronthair" : s_str &= "front hair."
                    Case "glasses" : s_str &= "glasses."
                    Case "rearhair1" : s_str &= "back hair."
                    Case "tail" : s_str &= "tail."
                    Case "wing" : s_str &= "wings."
                    Case Else : s_str &= "// " & spart_list(cur_spart_id) & " \\"
                End Select

                s_str &= " Select the image file, then click on Next."

        End Select

        Return s_str

    End Function

    ''' <summary>
    ''' Maps a wizard step to its slot in new_ress.Files and its index in myTemplates: FG 0, TV 1,
    ''' TVD 2, SV 3. Anything else, "icon" included, gives -1.
    ''' </summary>
    Private Function GetTemplateId(key As String)
        Select Case key
            Case "FG" : Return 0
            Case "TV" : Return 1
            Case "TVD" : Return 2
            Case "SV" : Return 3
            Case Else : Return -1
        End Select
    End Function

    ''' <summary>
    ''' Advances the wizard one step for key_template. The icon step checks the name and credits.
    ''' TV, TVD and SV alternate between a picture step that builds cur_file and a mask step that
    ''' stores it. FG goes through AddFacesetFile. Passing the last subpart sets the next key and
    ''' calls ReadyParts.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click

        Select Case key_template

            Case "icon"
                ' checkFailed is set True when a check fails and the step must stop; False means carry
                ' on.
                Dim checkFailed As Boolean = False
                ' Name and credits are trimmed before checks, so surrounding spaces are neither
                ' stored nor compared.
                Dim cur_ress_name As String = Trim(txtAddManualResourceName.Text)
                Dim cur_ress_credits As String = Trim(txtAddManualCredits.Text)

                'Check if the resource already exists
                For Each ress In myResources

                    ' The name must be unused across all resources, whatever their category or
                    ' part; the first clash stops the step.
                    If ress.Name = cur_ress_name Then
                        checkFailed = True
                        MessageBox.Show("There is already a resource with this name, please use another one.", "Name already exists", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit For
                    End If

                Next

                If checkFailed = False Then

                    ' Each missing field stops with its own message, and Exit Sub leaves the
                    ' wizard on the icon step.
                    If cur_ress_name = "" And cur_ress_credits = "" Then
                        checkFailed = True
                        MessageBox.Show("You need to specify a name for the ressource, as well as the credits.", "Name and credits unspecified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If cur_ress_name = "" Then
                        checkFailed = True
                        MessageBox.Show("You need to specify a name for the ressource.", "Name unspecified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If cur_ress_credits = "" Then
                        checkFailed = True
                        MessageBox.Show("You need to specify the credits for the ressource.", "Credits unspecified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    ' The icon is optional; answering No stays on this step.
                    If picManual.Image Is Nothing Then
                        If MessageBox.Show("You didn't select an icon for the resource. Do you want to continue ?", "Icon missing", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            checkFailed = True
                            Exit Sub
                        End If
                    End If

                    If checkFailed = False Then

                        new_ress.Name = cur_ress_name
                        new_ress.Credits = cur_ress_credits
                        new_ress.Category = sel_category.Name
                        new_ress.Part = sel_part.Name
                        new_ress.MaskColors = New List(Of Integer)
                        ' The icon is queued as <Category>_<Name>_icon.png and written only at
                        ' EndManualAdd.
                        If picManual.Image Is Nothing Then
                            new_ress.hasIcon = False
                        Else
                            new_ress.hasIcon = True
                            new_files_bmp.Add(picManual.Image)
                            new_files_path.Add(new_ress.Category & "_" & new_ress.Name & "_icon.png")
                        End If

                        'Prepare the next part (read the informations again)
                        key_template = "TV"
                        ' ReadyParts moves straight on to TVD, SV or FG if TV has no subparts for
                        ' this part.
                        ReadyParts()

                    End If

                End If

            Case "FG"
                ' sender is btnNext here, so AddFacesetFile advances after storing the picture.
                AddFacesetFile(sender)

            Case "TV"

                If cur_file_id = 0 Then

                    If Not picManual.Image Is Nothing Then

                        cur_file = New gen2FileInfo
                        cur_file.hasMaskFile = True
                        cur_file.Template = "TV"
                        cur_file.SubPart = spart_list(cur_spart_id)
                        cur_file.MaskID = -1
                        ' The number counts records already in Files(1) for every subpart. The
                        ' first TV file is TV_<SubPart>_1, and the next is numbered 2 even for
                        ' another subpart.
                        cur_file.Name = cur_file.Template & "_" & cur_file.SubPart & "_" & ((new_ress.Files(1)).Count + 1).ToString()

                        new_files_bmp.Add(picManual.Image)
                        ' The picture is queued now, but its record joins Files(1) only at the
                        ' mask step.
                        new_files_path.Add(sel_category.Name & "_" & new_ress.Name & "_" & cur_file.Name & ".png")

                        ' Switching to the mask step makes ReadyPanel ask for the mask and disable
                        ' Next.
                        cur_file_id = 1

                        Call ReadyPanel()

                    Else
                        ' Without a picture the user may skip this subpart; answering No keeps the
                        ' same step.
                        If MessageBox.Show("You didn't add a picture, do you want to proceed to the next one ?", "No picture selected", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If cur_spart_id = spart_list.Count - 1 Then
                                'Next part
                                key_template = "TVD"
                                ReadyParts()
                            Else
                                cur_spart_id += 1
                                cur_file_id = 0
                                Call ReadyPanel()
                            End If
                        End If
                    End If

                ElseIf cur_file_id = 1 Then

                    ' Mask step: the record built at the picture step is stored, and the mask is
                    ' queued under the same name with a _c suffix.
                    new_ress.Files(1).Add(cur_file)
                    new_files_bmp.Add(picManual.Image)
                    new_files_path.Add(sel_category.Name & "_" & new_ress.Name & "_" & cur_file.Name & "_c.png")

                    ' Each colour found in the mask joins MaskColors once.
                    Dim mask_color_list As List(Of Integer) = GetMaskColorList(picManual.Image)
                    For Each mask_color In mask_color_list
                        If Not new_ress.MaskColors.Contains(mask_color) Then new_ress.MaskColors.Add(mask_color)
                    Next

                    ' After its last subpart TV hands over to TVD through ReadyParts.
                    If cur_spart_id = spart_list.Count - 1 Then
                        'Next part
                        key_template = "TVD"
                        ReadyParts()
                    Else
                        cur_spart_id += 1
                        cur_file_id = 0
                        Call ReadyPanel()
                    End If

                End If

            Case "TVD"
                ' Mirrors the TV steps with slot Files(2); after its last subpart the wizard moves
                ' on to SV.
                If cur_file_id = 0 Then

                    If Not picManual.Image Is Nothing Then

                        cur_file = New gen2FileInfo
                        cur_file.hasMaskFile = True
                        cur_file.Template = "TVD"
                        cur_file.SubPart = spart_list(cur_spart_id)
                        cur_file.MaskID = -1
                        cur_file.Name = cur_file.Template & "_" & cur_file.SubPart & "_" & (new_ress.Files(2).Count + 1).ToString()

                        new_files_bmp.Add(picManual.Image)
                        new_files_path.Add(sel_category.Name & "_" & new_ress.Name & "_" & cur_file.Name & ".png")

                        cur_file_id = 1

                        Call ReadyPanel()

                    Else
                        If MessageBox.Show("You didn't add a picture, do you want to proceed to the next one ?", "No picture selected", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If cur_spart_id = spart_list.Count - 1 Then
                                'Next part
                                key_template = "SV"
                                ReadyParts()
                            Else
                                cur_spart_id += 1
                                cur_file_id = 0
                                Call ReadyPanel()
                            End If
                        End If
                    End If

                ElseIf cur_file_id = 1 Then

                    new_ress.Files(2).Add(cur_file)
                    new_files_bmp.Add(picManual.Image)
                    new_files_path.Add(sel_category.Name & "_" & new_ress.Name & "_" & cur_file.Name & "_c.png")

                    Dim mask_color_list As List(Of Integer) = GetMaskColorList(picManual.Image)
                    For Each mask_color In mask_color_list
                        If Not new_ress.MaskColors.Contains(mask_color) Then new_ress.MaskColors.Add(mask_color)
                    Next

                    If cur_spart_id = spart_list.Count - 1 Then
                        'Next part
                        key_template = "SV"
                        ReadyParts()
                    Else
                        cur_spart_id += 1
                        cur_file_id = 0
                        Call ReadyPanel()
                    End If

                End If

            Case "SV"

                ' Mirrors the TV steps with slot Files(3); after its last subpart the wizard moves
                ' on to FG.
                If cur_file_id = 0 Then

                    If Not picManual.Image Is Nothing Then

                        cur_file = New gen2FileInfo
                        cur_file.hasMaskFile = True
                        cur_file.Template = "SV"
                        cur_file.SubPart = spart_list(cur_spart_id)
                        cur_file.MaskID = -1
                        cur_file.Name = cur_file.Template & "_" & cur_file.SubPart & "_" & (new_ress.Files(3).Count + 1).ToString()

                        new_files_bmp.Add(picManual.Image)
                        new_files_path.Add(sel_category.Name & "_" & new_ress.Name & "_" & cur_file.Name & ".png")

                        cur_file_id = 1

                        Call ReadyPanel()

                    Else
                        If MessageBox.Show("You didn't add a picture, do you want to proceed to the next one ?", "No picture selected", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If cur_spart_id = spart_list.Count - 1 Then
                                'Next part
                                key_template = "FG"
                                ReadyParts()
                            Else
                                cur_spart_id += 1
                                cur_file_id = 0
                                Call ReadyPanel()
                            End If
                        End If
                    End If

                ElseIf cur_file_id = 1 Then

                    new_ress.Files(3).Add(cur_file)
                    new_files_bmp.Add(picManual.Image)
                    new_files_path.Add(sel_category.Name & "_" & new_ress.Name & "_" & cur_file.Name & "_c.png")

                    Dim mask_color_list As List(Of Integer) = GetMaskColorList(picManual.Image)
                    For Each mask_color In mask_color_list
                        If Not new_ress.MaskColors.Contains(mask_color) Then new_ress.MaskColors.Add(mask_color)
                    Next

                    If cur_spart_id = spart_list.Count - 1 Then
                        'Next part
                        key_template = "FG"
                        ReadyParts()
                    Else
                        cur_spart_id += 1
                        cur_file_id = 0
                        Call ReadyPanel()
                    End If

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Loads a PNG the user picks and accepts it only at the expected size: the current template's
    ''' exact dimensions, or 64×64 on the icon step. Clicking the hint label does the same. A wrong
    ''' size keeps the current picture and reports the size required.
    ''' </summary>
    Private Sub picManual_Click(sender As Object, e As EventArgs) Handles picManual.Click, lblManualInfo.Click

        Dim tmpl As Integer = GetTemplateId(key_template)

        'Select the image file
        Dim ofdSelectImage As New OpenFileDialog()
        ofdSelectImage.CheckFileExists = True
        ofdSelectImage.CheckPathExists = True
        ofdSelectImage.Filter = "PNG Image (*.png)|*.png"
        ofdSelectImage.Multiselect = False
        ofdSelectImage.ReadOnlyChecked = False
        ofdSelectImage.ShowHelp = False
        ofdSelectImage.ShowReadOnly = False
        ofdSelectImage.Title = "Select the picture file"
        If ofdSelectImage.ShowDialog = Windows.Forms.DialogResult.OK Then

            'Check dimension of picManual
            Dim val_img As Image = GetImageFromStream(ofdSelectImage.FileName)

            If tmpl > -1 Then

                If val_img.Width = myTemplates.Item(tmpl).Dimension.Width And val_img.Height = myTemplates.Item(tmpl).Dimension.Height Then

                    'Good size
                    picManual.Image = val_img
                    lblManualRemove.Visible = True
                    lblManualInfo.Visible = False
                    ' For FG a picture enables "Add another file"; for the others it re-enables
                    ' Next, which a mask step disables.
                    If tmpl = 0 Then
                        btnAddNewFile.Enabled = True
                    Else
                        If btnNext.Enabled = False Then btnNext.Enabled = True
                    End If

                Else

                    MessageBox.Show("The selected picture does not match the dimension of the template. It should be " & myTemplates.Item(tmpl).Dimension.Width.ToString & " x " & myTemplates.Item(tmpl).Dimension.Height.ToString & ".", "Wrong dimensions", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End If


            Else

                If val_img.Width = 64 And val_img.Height = 64 Then

                    'Good icon
                    picManual.Image = val_img
                    lblManualRemove.Visible = True
                    lblManualInfo.Visible = False

                Else

                    MessageBox.Show("The selected picture does not match the dimension of an icon. It should be 64×64 pixels.", "Wrong dimensions", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Clears the picture and restores the hint. On a mask step Next is disabled again; on a
    ''' picture step it stays enabled, so the subpart can still be skipped.
    ''' </summary>
    Private Sub lblManualRemove_Click(sender As Object, e As EventArgs) Handles lblManualRemove.Click

        picManual.Image = Nothing
        lblManualRemove.Visible = False
        lblManualInfo.Visible = True
        Select Case key_template
            Case "icon" : btnNext.Enabled = True
            Case "FG" : btnAddNewFile.Enabled = False
            Case "TV" : If cur_file_id = 1 Then btnNext.Enabled = False
            Case "TVD" : If cur_file_id = 1 Then btnNext.Enabled = False
            Case "SV" : If cur_file_id = 1 Then btnNext.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Only hides the panel. Nothing has been written or added to myResources, and the next
    ''' btnAddNew_Click resets the pending state.
    ''' </summary>
    Private Sub btnCancelNew_Click(sender As Object, e As EventArgs) Handles btnCancelNew.Click
        grpManual.Visible = False
    End Sub

    Private Sub btnAddNewFile_Click(sender As Object, e As EventArgs) Handles btnAddNewFile.Click

        Call AddFacesetFile(sender)


    End Sub

    ''' <summary>
    ''' Stores the current FG picture, if any, as a record tagged with the colour picked in lsvMask,
    ''' then acts on the button that was pressed. Faceset files carry a colour index instead of a
    ''' mask image, so hasMaskFile is False.
    ''' </summary>
    Private Sub AddFacesetFile(sender As Object)

        ' sender must be a Button: btnNext moves to the next subpart or ends the wizard, and
        ' btnAddNewFile stays on the same subpart for one more file.
        Dim btn As Button = sender

        'Add a new image to Face
        If Not picManual.Image Is Nothing Then

            Dim mask_color As Integer = -1
            ' Row k gives colour k-1, so "None" gives -1 and the third row gives 1.
            If lsvMask.SelectedIndices.Count > 0 Then
                'Check color mask
                mask_color = lsvMask.SelectedIndices(0) - 1
            End If

            cur_file = New gen2FileInfo
            cur_file.hasMaskFile = False
            cur_file.Template = "FG"
            cur_file.SubPart = spart_list(cur_spart_id)
            cur_file.MaskID = mask_color
            ' Numbered like TV files: the count of all FG records so far, plus one.
            cur_file.Name = cur_file.Template & "_" & cur_file.SubPart & "_" & (new_ress.Files(0).Count + 1).ToString()
            ' -1 is never added to MaskColors.
            If Not new_ress.MaskColors.Contains(mask_color) And mask_color > -1 Then new_ress.MaskColors.Add(mask_color)
            new_ress.Files(0).Add(cur_file)

            new_files_bmp.Add(picManual.Image)
            new_files_path.Add(sel_category.Name & "_" & new_ress.Name & "_" & cur_file.Name & ".png")

        End If

        ' Without a picture nothing is stored, but the button still acts, so Next with an empty
        ' box simply moves on.
        If btn.Name = "btnNext" Then

            'Choix d'une autre partie à modifier
            If cur_spart_id = spart_list.Count - 1 Then
                'Terminé.
                Call EndManualAdd()

            Else
                'Passage à l'élément suivant
                cur_spart_id += 1
                cur_file_id = 0
                Call ReadyPanel()
            End If

        ElseIf btn.Name = "btnAddNewFile" Then

            'Add file button
            cur_file_id += 1
            ' ReadyPanel clears the picture and selects "None" again for the next file of the same
            ' subpart.
            Call ReadyPanel()

        End If

    End Sub

    ''' <summary>
    ''' Commits the wizard: adds new_ress to myResources, writes each queued bitmap to Resources_mv
    ''' under its paired name, then saves and refreshes the views. It runs after the last FG
    ''' subpart, or from ReadyParts when FG has no subparts.
    ''' </summary>
    Private Sub EndManualAdd()

        'Add ressources pictures to file list, save everything and end form10 operations
        myResources.Add(new_ress)

        'Save pictures
        For a = 0 To new_files_path.Count - 1
            ' new_files_bmp(a) pairs with new_files_path(a), because every Add to one list is
            ' followed by an Add to the other.
            SaveImageToStream(new_files_bmp(a), My.Application.Info.DirectoryPath & "\Resources_mv\" & new_files_path(a))
        Next

        'Save and update UI
        SaveGeneratorMVData()
        ' LoadUI rebuilds the combos, and the resource list then shows the new resource.
        LoadUI()
        Form6.ReloadUI()
        grpManual.Visible = False

    End Sub

#End Region

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        grpImportResources.Visible = False

    End Sub

    Private Sub lsvResourceList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lsvResourceList.SelectedIndexChanged

        ' Remove is enabled for any selection, and its caption follows the number of rows
        ' selected.
        btnRemove.Enabled = (lsvResourceList.SelectedIndices.Count > 0)

        If lsvResourceList.SelectedIndices.Count = 1 Then
            btnRemove.Text = "Remove selected resource"
        Else
            btnRemove.Text = "Remove selected resources"
        End If

    End Sub

    ''' <summary>
    ''' Deletes each selected resource after one confirmation. Its icon, pictures and masks are
    ''' removed from Resources_mv, then its entry from myResources. Finally the data is saved and
    ''' the views are rebuilt.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click

        If lsvResourceList.SelectedIndices.Count > 0 Then

            Dim msgline As String = ""
            If lsvResourceList.SelectedIndices.Count = 1 Then
                msgline = "Are you sure you want to remove the selected resource ? This operation cannot be cancelled."
            Else
                msgline = "Are you sure you want to remove the selected resources ? This operation cannot be cancelled."
            End If

            If MessageBox.Show(msgline, "Confirm removal", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                'Remove resource from list
                For a = lsvResourceList.Items.Count To 1 Step -1
                    ' Rows are visited from last to first. resource_list_id grows with the row
                    ' number, so the highest myResources indices are removed first and the lower
                    ' ones stay valid. Example: rows mapped to 3 and 7 remove 7 and then 3;
                    ' removing 3 first would shift 7 to 6.
                    If lsvResourceList.SelectedIndices.Contains(a - 1) Then
                        Dim ress_id As Integer = resource_list_id(a - 1)
                        Dim l As New List(Of String)

                        'Get files list for this resources
                        'Get filename for each files (and mask if necessary) from this file, remove this resource from the location, then save
                        For b = 0 To 3
                            ' File names are rebuilt with the same <Category>_<Name>_... scheme
                            ' used when saving. Records with a mask file also have their _c.png
                            ' listed.
                            If myResources(ress_id).hasIcon Then l.Add(myResources(ress_id).Category & "_" & myResources(ress_id).Name & "_icon.png")
                            For c = 0 To myResources(ress_id).Files(b).Count - 1
                                If myResources(ress_id).Files(b)(c).hasMaskFile Then
                                    l.Add(myResources(ress_id).Category & "_" & myResources(ress_id).Name & "_" & myResources(ress_id).Files(b)(c).Name & ".png")
                                    l.Add(myResources(ress_id).Category & "_" & myResources(ress_id).Name & "_" & myResources(ress_id).Files(b)(c).Name & "_c.png")
                                Else
                                    l.Add(myResources(ress_id).Category & "_" & myResources(ress_id).Name & "_" & myResources(ress_id).Files(b)(c).Name & ".png")
                                End If
                            Next
                        Next

                        'Delete files
                        For Each fname In l
                            Dim fn As String = My.Application.Info.DirectoryPath & "\Resources_mv\" & fname
                            If System.IO.File.Exists(fn) Then
                                ' A file that cannot be deleted is only reported on the debug
                                ' output, and the resource is removed anyway.
                                Try
                                    System.IO.File.Delete(fn)
                                Catch ex As Exception
                                    System.Diagnostics.Debug.Print("Impossible to delete " & fn)
                                End Try
                            End If
                        Next

                        ' Removing shifts later entries of myResources down, which the descending
                        ' row order allows for.
                        myResources.RemoveAt(ress_id)

                    End If
                Next

                ' The data is saved once, after all removals; LoadUI then rebuilds
                ' resource_list_id from the shortened list.
                SaveGeneratorMVData()
                LoadUI()
                Form6.ReloadUI()

            End If

        End If

    End Sub

End Class
