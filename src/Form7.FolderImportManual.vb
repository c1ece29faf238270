' Implements three wizard pages of Form7 for adding resources to the shared library. The
' bulk-import page walks a folder of category subfolders, turns each PNG file name into a resource
' key, and either updates a matching resource in myResources or builds a new one, copying every
' file into the Resources folder. The manual general-info page fills the category, part and
' template lists and turns Next on only when CheckResourceGeneralReady finds an icon, credits, at
' least one checked template and an unused name. The mask page builds one group of picture boxes
' and buttons per subpart. The click handlers find these controls again through the subpart name
' in each control name and the index held in each button's Tag.
Imports System.IO

Partial Public Class Form7
    Inherits System.Windows.Forms.Form

#Region "Manual - Page 4"

    ''' <summary>
    ''' Imports every PNG under the chosen folder in one pass. First it lists the category
    ''' subfolders to scan and indexes the current library by key. Each file then either updates an
    ''' existing resource or joins a list of new ones. The new resources are added to myResources
    ''' only after all folders are done.
    ''' </summary>
    Private Sub btnImportDirStart_Click(sender As Object, e As EventArgs) Handles btnImportDirStart.Click

        ' Precalculos sur les ressources disponibles
        ' Information sur le jeu
        Dim appPath As String = My.Application.Info.DirectoryPath & "\Resources\"

        ' Holds the resources created during this run. Their keys live in NewResources, and they
        ' are only appended to myResources after the loop ends.
        Dim tempNewResources As New List(Of gen2Resource)
        ' List(Of T) is a reference type, so tempResource is myResources itself. The write-back at
        ' the end of each file edits the library in place, not a copy.
        Dim tempResource As List(Of gen2Resource) = myResources

        ' Folder names to scan, relative to the chosen root. Each one is a template or variation
        ' folder followed by Male, Female or Kid. The second segment becomes the resource
        ' category.
        Dim catList As New List(Of String)
        catList.Add("Face\Male\")
        catList.Add("Face\Female\")
        catList.Add("Face\Kid\")
        catList.Add("SV\Male\")
        catList.Add("SV\Female\")
        catList.Add("SV\Kid\")
        catList.Add("TV\Male\")
        catList.Add("TV\Female\")
        catList.Add("TV\Kid\")
        catList.Add("TVD\Male\")
        catList.Add("TVD\Female\")
        catList.Add("TVD\Kid\")
        For Each template As gen2Template In myTemplates
            ' Templates with keys FG, SV, TV or TVD get no extra folders here. Every other
            ' template key adds its own three folders, so a library with one extra template "XY"
            ' also scans "XY\Male\", "XY\Female\" and "XY\Kid\".
            If Not (template.Key = "FG" Or template.Key = "SV" Or template.Key = "TV" Or template.Key = "TVD") Then
                catList.Add(template.Key & "\Male\")
                catList.Add(template.Key & "\Female\")
                catList.Add(template.Key & "\Kid\")
            End If
        Next
        catList.Add("Variation\Male\")
        catList.Add("Variation\Female\")
        catList.Add("Variation\Kid\")

        ' Both Collections map a resource key to the string form of that resource's index.
        ' OldResources points into myResources and NewResources points into tempNewResources.
        Dim NewResources As New Collection
        Dim OldResources As New Collection
        ' Boolean pour dire de quelle liste est issu le ressource en cours de MAJ
        Dim isCopy As Boolean = False

        For Each res In myResources
            Dim key As String = res.Category & "_"
            Dim resname As String() = Split(res.Name, "_")
            If resname.Count = 2 Then
                ' A name with exactly one underscore gets the same fixed prefix used for resKey. For
                ' example, "Hair_p01" in category "Male" gives "Male_<prefix>_Hair_p01".
                key &= "Kadokawa" & "_" & resname(0) & "_" & resname(1)
            Else
                key &= res.Name
            End If
            ' The item is the resource's position in myResources, because Count equals the loop
            ' position at each Add. The key must be built the same way as resKey below, or an
            ' imported file creates a second resource instead of updating this one. Collection
            ' keys ignore case, and a repeated key makes Add throw ArgumentException.
            OldResources.Add(OldResources.Count.ToString, key)
        Next

        ' Reset on every run. It receives the full destination path of each file copied into the
        ' Resources folder.
        new_copied_files = New List(Of String)

        ' Gestion des fichiers pictures
        For Each elt In catList

            Dim dirPath As String = txtImportDirFolder.Text
            ' Adds a trailing backslash when the user left it off. For example, "C:\Pics" plus
            ' "SV\Male\" gives "C:\Pics\SV\Male\". Missing category folders are simply skipped.
            If Not Strings.Right(dirPath, 1) = "\" Then
                dirPath &= "\"
            End If
            dirPath &= elt

            If Directory.Exists(dirPath) Then
                ' Bonne categorie
                Dim allFiles As String() = Directory.GetFiles(dirPath, "*.png")
                ' The progress bar is reset for each category folder, so it shows progress within
                ' the current folder only.
                pBarImportDir.Value = 0
                pBarImportDir.Maximum = allFiles.Count
                pBarImportDir.Visible = True
                lblImportDirStatus.Text = "Importing... " & elt

                For Each tempfile In allFiles
                    pBarImportDir.Value += 1
                    ' Lets the form repaint the progress bar between files, because the whole
                    ' import runs on the UI thread.
                    Application.DoEvents()
                    Dim segments As String() = Split(Path.GetFileNameWithoutExtension(tempfile), "_")
                    '   - verifier que le nom du fichier correspond au schema : CAT_RES_TPLKEY_SUBPART_MASKID.png
                    If Not segments.Count < 3 Then

                        ' The category is the middle folder of the catList entry. For example,
                        ' "TV\Female\" splits into "TV", "Female" and "" and gives "Female".
                        Dim resCategory As String = Split(elt, "\")(1)
                        Dim part() As String = GetPartName(segments(1))
                        ' GetPartName must return a part (its entries stay Nothing for an unknown
                        ' subpart), or the file is skipped. Entry 0 becomes res.Part, and entry 1
                        ' goes into the name and the key. A file whose segment 0 is neither "icon"
                        ' nor a template key is skipped too.
                        If Not part.Count < 2 And part(0) IsNot Nothing And IsIconOrTemplateKey(segments(0)) Then
                            '*        Recuperation de la ressource
                            '   - creation de l'index de ressource
                            Dim resKey As String = ""
                            ' The set name "Generator" is replaced by the fixed prefix, so keys
                            ' line up with those built from the library above.
                            If txtImportDirName.Text = "Generator" Then
                                ' For example, category "Male", part name "Hair" and segment "p01"
                                ' give "Male_<prefix>_Hair_p01". This matches the key built for a
                                ' library resource whose name is "<prefix>_Hair_p01".
                                resKey = resCategory & "_" & "Kadokawa" & "_" & part(1) & "_" & segments(2)
                            Else
                                resKey = resCategory & "_" & txtImportDirName.Text & "_" & part(1) & "_" & segments(2)
                            End If

                            '   - recuperation de la ressource
                            Dim res As gen2Resource
                            ' Stays -1 only when a new resource is created below. The write-back
                            ' at the end of the file uses this to choose between append and
                            ' replace.
                            Dim resID As Integer = -1
                            ' The existing library is searched first. A key found there is never
                            ' looked up in the new list, so a file can only update one resource.
                            If OldResources.Contains(resKey) Then
                                resID = CInt(OldResources.Item(resKey))
                                res = tempResource.Item(resID)
                                ' isCopy marks that res came from myResources (through
                                ' tempResource), so the write-back goes to the library list
                                ' instead of the new-resources list.
                                isCopy = True
                            ElseIf NewResources.Contains(resKey) Then
                                resID = CInt(NewResources.Item(resKey))
                                res = tempNewResources.Item(resID)
                                isCopy = False
                            Else
                                ' Creation d'une nouvelle ressource
                                res = New gen2Resource
                                res.hasIcon = False
                                res.Part = part(0)
                                If txtImportDirName.Text = "Generator" Then
                                    res.Name = "Kadokawa" & "_" & part(1) & "_" & segments(2)
                                Else
                                    res.Name = txtImportDirName.Text & "_" & part(1) & "_" & segments(2)
                                End If

                                res.Credits = txtImportDirCredits.Text
                                res.Category = resCategory
                                res.MaskColors = New List(Of Integer)
                                ' An array with upper bound myTemplates.Count, one list slot for
                                ' each template index. The loop below fills each slot with an
                                ' empty list, so Files(tplCpt).Add never meets Nothing.
                                res.Files = New List(Of gen2FileInfo)(myTemplates.Count) {}
                                For cpt As Integer = 1 To res.Files.Count
                                    res.Files(cpt - 1) = New List(Of gen2FileInfo)
                                Next

                                ' The stored index equals the position res takes when it is
                                ' appended below. NewResources and tempNewResources must only
                                ' grow together.
                                NewResources.Add(NewResources.Count.ToString, resKey)
                                isCopy = False
                            End If

                            '*        Impossible de trouver des infos dans le fichier image, on n'impose pas le mask color à la mesure
                            Dim fileInfo As New gen2FileInfo
                            Dim destFile As String = ""
                            ' Icon files are not linked to a template. They only set hasIcon and
                            ' are copied as "<category>_<name>_icon.png", overwriting any earlier
                            ' copy.
                            If segments(0) = "icon" Then
                                ' Copier le fichier icone
                                res.hasIcon = True
                                destFile = res.Category & "_" & res.Name & "_" & "icon"
                                ' Copy with overwrite. Importing the same folder again replaces
                                ' the files in the Resources folder instead of failing.
                                File.Copy(tempfile, appPath & destFile & ".png", True)
                                new_copied_files.Add(appPath & destFile & ".png")
                            Else
                                fileInfo.Template = segments(0)
                                fileInfo.SubPart = segments(1)
                                ' Trouver l'indice du template
                                Dim tplCpt As Integer = -1
                                ' The last template with a matching key wins. The key exists in
                                ' myTemplates (checked above), so tplCpt is set for the
                                ' Files(tplCpt) calls below.
                                For cpt As Integer = 1 To myTemplates.Count
                                    If myTemplates(cpt - 1).Key = segments(0) Then
                                        tplCpt = cpt - 1
                                    End If
                                Next
                                ' Three segments means a plain picture with no variant letter. It
                                ' is stored as "<category>_<name>_<template>_<subpart>.png" and
                                ' flagged as having a mask file.
                                If segments.Count <= 3 Then
                                    ' Creer l'objet fileInfo
                                    fileInfo.hasMaskFile = True
                                    destFile = res.Category & "_" & res.Name & "_" & fileInfo.Template & "_" & fileInfo.SubPart
                                    fileInfo.Name = fileInfo.Template & "_" & fileInfo.SubPart

                                    ' Copier le fichier tel quel
                                    File.Copy(tempfile, appPath & destFile & ".png", True)
                                    new_copied_files.Add(appPath & destFile & ".png")

                                    '   - ajouter le gen2fileinfo a la liste des fichiers du template
                                    res.Files(tplCpt).Add(fileInfo)
                                Else
                                    ' A fourth segment of exactly "c" marks the colour-mask
                                    ' picture. It adds no file entry. Its mask colours are merged
                                    ' into res.MaskColors without duplicates, and it is copied
                                    ' with a "_c" suffix beside the plain picture's name.
                                    If segments(3) = "c" Then
                                        ' Cas du mask color
                                        destFile = res.Category & "_" & res.Name & "_" & fileInfo.Template & "_" & fileInfo.SubPart
                                        '*        Recuperer toutes les couleurs de masque de la picture
                                        Dim tempList = GetMaskColorList(GetImageFromStream(tempfile))
                                        For Each color In tempList
                                            If Not res.MaskColors.Contains(color) Then
                                                res.MaskColors.Add(color)
                                            End If
                                        Next
                                        File.Copy(tempfile, appPath & destFile & "_c.png", True)
                                        new_copied_files.Add(appPath & destFile & "_c.png")

                                    ElseIf segments.Count = 5 Then
                                        ' Ajouter la couleur du masque
                                        Dim maskID As Integer = CInt(Val(Strings.Right(segments(4), 3))) - 1
                                        ' The mask ID is the number in the last three characters
                                        ' of segment 4, minus one. For example, "m012" gives
                                        ' Val("012") = 12 and a MaskID of 11. Text that Val cannot
                                        ' read gives 0, so MaskID becomes -1.
                                        fileInfo.hasMaskFile = False
                                        fileInfo.MaskID = maskID
                                        ' The destination name ends with the last character of
                                        ' segment 3. For example, segment 3 "a" adds "_a" to the
                                        ' template and subpart name.
                                        destFile = res.Category & "_" & res.Name & "_" & fileInfo.Template & "_" & fileInfo.SubPart & "_" & Strings.Right(segments(3), 1)
                                        If Not res.MaskColors.Contains(maskID) Then
                                            res.MaskColors.Add(maskID)
                                        End If
                                        ' Copier le fichier en le renommant
                                        File.Copy(tempfile, appPath & destFile & ".png", True)
                                        new_copied_files.Add(appPath & destFile & ".png")

                                        '   - ajouter le gen2fileinfo a la liste des fichiers du template
                                        fileInfo.Name = fileInfo.Template & "_" & fileInfo.SubPart & "_" & Strings.Right(segments(3), 1)
                                        res.Files(tplCpt).Add(fileInfo)
                                    Else
                                        ' Ajouter la couleur du masque
                                        fileInfo.hasMaskFile = False
                                        ' Four segments, or more than five with no "c" marker,
                                        ' give a variant picture with no mask colour. MaskID -1
                                        ' marks that.
                                        fileInfo.MaskID = -1
                                        destFile = res.Category & "_" & res.Name & "_" & fileInfo.Template & "_" & fileInfo.SubPart & "_" & Strings.Right(segments(3), 1)

                                        ' Copier le fichier en le renommant
                                        File.Copy(tempfile, appPath & destFile & ".png", True)
                                        new_copied_files.Add(appPath & destFile & ".png")
                                        '   - ajouter le gen2fileinfo a la liste des fichiers du template
                                        fileInfo.Name = fileInfo.Template & "_" & fileInfo.SubPart & "_" & Strings.Right(segments(3), 1)
                                        res.Files(tplCpt).Add(fileInfo)
                                    End If
                                End If
                            End If

                            ' - si la ressource est deja importée, 
                            If resID = -1 And Not isCopy Then
                                tempNewResources.Add(res)
                            ElseIf Not isCopy Then
                                tempNewResources.Insert(resID, res)
                                tempNewResources.RemoveAt(resID + 1)
                            ElseIf isCopy Then
                                tempResource.Insert(resID, res)
                                tempResource.RemoveAt(resID + 1)
                            End If
                        End If
                    End If
                Next

            End If

        Next

        ' The new resources are appended in the order they were created. They stay out of
        ' myResources during the loop, so the indices stored in OldResources keep pointing at the
        ' right entries.
        For Each elt In tempNewResources
            myResources.Add(elt)
        Next

        pBarImportDir.Visible = False
        ' Next is enabled whether or not any file matched, so an empty or unrelated folder still
        ' lets the wizard go on.
        btnNext.Enabled = True

        MessageBox.Show("Importation complete.", "Importation complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

#End Region

#Region "Manual - Page 5"

    ''' <summary>
    ''' Resets the manual-add state and refills the category, part and template lists from the
    ''' library. It then shows the general-info group.
    ''' </summary>
    Private Sub InitializeManualPage()

        ' Initialiser le screen, les listes, etc...
        new_manual_ressource = Nothing
        ' These lists are reset before a new manual resource is described, so nothing from an
        ' earlier attempt carries over.
        manual_src_pics = New List(Of Image)
        manual_dst_paths = New List(Of String)
        added_files = New List(Of Integer)

        txtAddManualResourceName.Text = ""
        txtAddManualCredits.Text = ""
        picAddManualIcon.Image = Nothing
        ' Charger les elements pour la suite
        cmbAddManualResourceCategory.BeginUpdate()
        ' BeginUpdate/EndUpdate stop the lists from repainting once per item added.
        cmbAddManualResourcePart.BeginUpdate()
        chkAddManualTemplates.BeginUpdate()
        cmbAddManualResourceCategory.Items.Clear()
        cmbAddManualResourcePart.Items.Clear()
        chkAddManualTemplates.Items.Clear()
        For Each elt In myCategories
            cmbAddManualResourceCategory.Items.Add(elt.Name)
        Next
        For Each elt In myParts
            cmbAddManualResourcePart.Items.Add(elt.Name)
        Next
        For Each elt In myTemplates
            chkAddManualTemplates.Items.Add(elt.Name & " (" & elt.Key & ")")
            ' Every template starts checked, so the template test in CheckResourceGeneralReady
            ' passes until the user unchecks all of them.
            chkAddManualTemplates.SetItemChecked(chkAddManualTemplates.Items.Count - 1, True)
        Next
        cmbAddManualResourceCategory.EndUpdate()
        cmbAddManualResourcePart.EndUpdate()
        chkAddManualTemplates.EndUpdate()

        ' Without categories or parts the combo boxes have nothing to select and Next stays off.
        ' The readiness check also fails in that case.
        If myCategories.Count > 0 Then
            cmbAddManualResourceCategory.SelectedIndex = 0
        Else
            btnNext.Enabled = False
        End If
        If myParts.Count > 0 Then
            cmbAddManualResourcePart.SelectedIndex = 0
        Else
            btnNext.Enabled = False
        End If

        CheckResourceGeneralReady()

        grpPageAddManualResources.Visible = True
        grpPageAddNewResources.Visible = False

        btnBack.Enabled = True
        btnNext.Text = "Next >>"
        ' This runs after the readiness check above, so Next always ends disabled here. A later
        ' edit that reruns the check enables it.
        btnNext.Enabled = False
    End Sub

    Private Sub btnAddManualRemoveIcon_Click(sender As Object, e As EventArgs) Handles btnAddManualRemoveIcon.Click
        ' Clearing the icon makes the readiness check fail and greys out this button again.
        picAddManualIcon.Image = Nothing
        CheckResourceGeneralReady()
    End Sub
    Private Sub btnAddManualImportIcon_Click(sender As Object, e As EventArgs) Handles btnAddManualImportIcon.Click
        Dim ofd As New OpenFileDialog
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True
        ofd.Filter = "PNG Image (*.png)|*.png"
        ofd.Multiselect = False
        ofd.ReadOnlyChecked = False
        ofd.ShowHelp = False
        ofd.ShowReadOnly = False
        ofd.Title = "Select the icon file"

        Dim res As DialogResult = ofd.ShowDialog
        If res = Windows.Forms.DialogResult.OK Then
            ' The source path is kept in src_icon_path, and a loaded copy is shown. The preview
            ' image is what CheckResourceGeneralReady tests.
            src_icon_path = ofd.FileName
            picAddManualIcon.Image = GetImageFromStream(ofd.FileName)
            CheckResourceGeneralReady()
        End If

    End Sub

    Private Sub txtAddManualResourceName_TextChanged(sender As Object, e As EventArgs) Handles txtAddManualResourceName.TextChanged
        ' The check runs only when categories and parts exist. Otherwise Next stays off anyway.
        If myCategories.Count > 0 And myParts.Count > 0 Then
            CheckResourceGeneralReady()
        End If
    End Sub

    Private Sub txtAddManualCredits_TextChanged(sender As Object, e As EventArgs) Handles txtAddManualCredits.TextChanged
        If myCategories.Count > 0 And myParts.Count > 0 Then
            CheckResourceGeneralReady()
        End If
    End Sub

    ''' <summary>
    ''' Runs all four tests (icon, credits, templates and name) even after one fails, so every
    ''' missing field is turned red at once. Next is enabled only if all of them pass.
    ''' </summary>
    Private Sub CheckResourceGeneralReady()
        Dim isOK As Boolean = True
        If myCategories.Count > 0 And myParts.Count > 0 Then
            ' Test icone
            If picAddManualIcon.Image Is Nothing Then
                isOK = False
                ' A missing icon marks the icon group red and turns off the remove button, since
                ' there is nothing to remove.
                grpAddManualIcon.ForeColor = Color.Red
                btnAddManualRemoveIcon.ForeColor = SystemColors.ControlText
                btnAddManualRemoveIcon.Enabled = False
            Else
                grpAddManualIcon.ForeColor = SystemColors.ControlText
                btnAddManualRemoveIcon.Enabled = True
            End If
            ' Test credits
            If Trim(txtAddManualCredits.Text) = "" Then
                isOK = False
                lblAddManualCredits.ForeColor = Color.Red
            Else
                lblAddManualCredits.ForeColor = SystemColors.ControlText
            End If
            ' Test templates
            If chkAddManualTemplates.CheckedIndices.Count = 0 Then
                chkAddManualTemplates.ForeColor = Color.Red
                isOK = False
            Else
                chkAddManualTemplates.ForeColor = SystemColors.ControlText
            End If
            ' Test resource name
            If Trim(txtAddManualResourceName.Text) = "" Then
                isOK = False
                lblAddManualName.ForeColor = Color.Red
            Else
                Dim alreadyExists As Boolean = False
                ' The trimmed name is compared with the name of every resource in myResources,
                ' whatever its category. A match in any category blocks Next.
                For Each res In myResources
                    If res.Name = Trim(txtAddManualResourceName.Text) Then
                        alreadyExists = True
                    End If
                Next
                If alreadyExists Then
                    isOK = False
                    lblAddManualName.ForeColor = Color.Red
                    txtAddManualResourceName.ForeColor = Color.Red
                Else
                    lblAddManualName.ForeColor = SystemColors.ControlText
                    txtAddManualResourceName.ForeColor = SystemColors.ControlText
                End If
            End If
        Else
            ' With no categories or parts the resource cannot be described, so Next is always
            ' disabled.
            isOK = False
        End If
        btnNext.Enabled = isOK
    End Sub

    Private Sub txtAddManualResourceName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAddManualResourceName.KeyPress
        ' A typed space is swapped for the null character, so the key press puts no space in the
        ' name.
        If CStr(e.KeyChar) = " " Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub chkAddManualTemplates_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkAddManualTemplates.SelectedIndexChanged
        ' Checks readiness again so the template list colour and the Next button follow the
        ' current checked items.
        CheckResourceGeneralReady()
    End Sub

#End Region

#Region "Manual - Page 6"

    ''' <summary>
    ''' Builds the mask page for the template at position cpt_add_template in selected_templates. It
    ''' creates one group of picture boxes and buttons for each subpart of the chosen part that the
    ''' template also lists in its Priorities. new_manual_ressource must already be set, because its
    ''' Name appears in each group caption.
    ''' </summary>
    Private Sub InitializeManualMaskPage()

        available_subparts = New List(Of String)
        ' Only subparts found in both the part's Subparts and the template's Priorities are
        ' offered, in the part's order.
        For Each elt In myParts(new_manual_part_id).Subparts
            If myTemplates.Item(selected_templates.Item(cpt_add_template)).Priorities.Contains(elt) Then
                available_subparts.Add(elt)
            End If
        Next

        Dim msg As String = ""
        If available_subparts.Count = 1 Then
            msg = "subpart "
        Else
            msg = "subparts "
        End If
        ' Joins the names with commas and puts " and " before the last one. For example, A, B, C
        ' gives "A, " at the first pass, "B and " at the second and "C" at the third, so the text
        ' reads "subparts A, B and C".
        For cpt As Integer = 1 To available_subparts.Count
            msg &= available_subparts(cpt - 1)
            If cpt = available_subparts.Count - 1 Then
                msg &= " and "
            ElseIf cpt < available_subparts.Count - 1 Then
                msg &= ", "
            End If
        Next

        ' The two messages differ only in plural wording. Both start the completion counters at
        ' zero.
        If available_subparts.Count > 1 Then
            lblAddManualMask.Text = "Please select the files you want to import for the " & myTemplates.Item(selected_templates(cpt_add_template)).Name & " template. You need to select the pictures for the " & msg & ". Also, you need to add the mask pictures for each element. " & vbNewLine & vbNewLine & "Completion : 0/" & available_subparts.Count.ToString & " pictures, 0/" & available_subparts.Count.ToString & " mask pictures."
        Else
            lblAddManualMask.Text = "Please select the files you want to import for the " & myTemplates.Item(selected_templates(cpt_add_template)).Name & " template. You need to select the pictures for the " & msg & ". Also, you need to add the mask pictures for each element. " & vbNewLine & vbNewLine & "Completion : 0/" & available_subparts.Count.ToString & " picture, 0/" & available_subparts.Count.ToString & " mask picture."
        End If

        ' Removes the groups built for a previous template before adding the new ones.
        pnlAddManualMask.Controls.Clear()

        ' Generation des GroupBox
        Dim templateWidth As Integer = myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Width
        Dim templateHeight As Integer = myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Height

        ' Running vertical offset for stacking the groups. Each group is templateHeight + 100 tall
        ' plus a 5-pixel gap. For example, a height of 48 puts the first group at 5 and the second
        ' at 158.
        Dim cpt_loc As Integer = 5

        For cpt As Integer = 0 To available_subparts.Count - 1

            ' GroupBox de sous partie
            Dim currentSubpart As New GroupBox
            currentSubpart.Parent = pnlAddManualMask
            ' Every control name ends with the subpart name. The click handlers rebuild these
            ' names from available_subparts to find the controls again.
            currentSubpart.Name = "grpSubpart_" & available_subparts(cpt)
            currentSubpart.Text = "Subpart : " & available_subparts(cpt) & " ; File : " & new_manual_ressource.Name
            ' The Tag holds the subpart's index in available_subparts. The buttons carry the same
            ' index, which is how a click is tied back to its group.
            currentSubpart.Tag = cpt
            ' Wide enough for two template-sized picture boxes side by side (normal and mask) plus
            ' margins.
            currentSubpart.Size = New Size(15 + 2 * templateWidth, templateHeight + 100)
            currentSubpart.Location = New Point(5, cpt_loc)
            cpt_loc += (currentSubpart.Size.Height + 5)

            ' Labels de la sous partie
            Dim lblNormal As New Label
            lblNormal.Parent = currentSubpart
            lblNormal.Name = "lblPicNormal_" & available_subparts(cpt)
            lblNormal.AutoSize = True
            lblNormal.Text = "Picture:" & vbNewLine & myTemplates.Item(selected_templates(cpt_add_template)).Name & " (" & myTemplates.Item(selected_templates(cpt_add_template)).Key & ")"
            lblNormal.Location = New Point(5, 20)
            Dim lblMask As New Label
            lblMask.Parent = currentSubpart
            lblMask.Name = "lblPicMask_" & available_subparts(cpt)
            lblMask.AutoSize = True
            lblMask.Text = "Mask picture:" & vbNewLine & myTemplates.Item(selected_templates(cpt_add_template)).Name & " (" & myTemplates.Item(selected_templates(cpt_add_template)).Key & ")"
            lblMask.Location = New Point(templateWidth + 10, 20)

            ' Pictures de la sous partie
            Dim picNormal As New PictureBox
            picNormal.Parent = currentSubpart
            picNormal.Name = "picPicNormal_" & available_subparts(cpt)
            picNormal.Size = New Size(templateWidth, templateHeight)
            picNormal.Image = Nothing
            picNormal.BorderStyle = BorderStyle.FixedSingle
            picNormal.Location = New Point(5, 50)
            Dim picMask As New PictureBox
            picMask.Parent = currentSubpart
            picMask.Name = "picPicMask_" & available_subparts(cpt)
            picMask.Size = New Size(templateWidth, templateHeight)
            picMask.Image = Nothing
            picMask.BorderStyle = BorderStyle.FixedSingle
            picMask.Location = New Point(templateWidth + 10, 50)

            ' Boutons import/remove de la sous partie
            Dim btnNormalImport As New Button
            btnNormalImport.Parent = currentSubpart
            btnNormalImport.Name = "btnPicNormalImport_" & available_subparts(cpt)
            btnNormalImport.Text = "Import..."
            btnNormalImport.Tag = cpt
            btnNormalImport.Size = New Size(65, 30)
            btnNormalImport.Location = New Point(5, 55 + templateHeight)
            ' Handlers are attached at run time, because these buttons do not exist until this
            ' page is built.
            AddHandler btnNormalImport.Click, AddressOf btnImportPictureNormal_Click
            Dim btnMaskImport As New Button
            btnMaskImport.Parent = currentSubpart
            btnMaskImport.Name = "btnPicMaskImport_" & available_subparts(cpt)
            btnMaskImport.Text = "Import..."
            btnMaskImport.Tag = cpt
            btnMaskImport.Size = New Size(65, 30)
            btnMaskImport.Location = New Point(templateWidth + 10, 55 + templateHeight)
            AddHandler btnMaskImport.Click, AddressOf btnImportPictureMask_Click
            Dim btnNormalRemove As New Button
            btnNormalRemove.Parent = currentSubpart
            btnNormalRemove.Name = "btnPicNormalRemove_" & available_subparts(cpt)
            btnNormalRemove.Text = "Remove"
            btnNormalRemove.Tag = cpt
            btnNormalRemove.Size = New Size(65, 30)
            ' Each Remove button sits at the right edge under its picture and starts disabled.
            ' Loading a picture enables the one next to it.
            btnNormalRemove.Location = New Point(templateWidth - 60, 55 + templateHeight)
            btnNormalRemove.Enabled = False
            AddHandler btnNormalRemove.Click, AddressOf btnRemovePictureNormal_Click
            Dim btnMaskRemove As New Button
            btnMaskRemove.Parent = currentSubpart
            btnMaskRemove.Name = "btnPicMaskRemove_" & available_subparts(cpt)
            btnMaskRemove.Text = "Remove"
            btnMaskRemove.Tag = cpt
            btnMaskRemove.Size = New Size(65, 30)
            btnMaskRemove.Location = New Point(2 * templateWidth - 55, 55 + templateHeight)
            btnMaskRemove.Enabled = False
            AddHandler btnMaskRemove.Click, AddressOf btnRemovePictureMask_Click
        Next

        grpPageAddManualMask.Visible = True
        grpPageAddManualFiles.Visible = False
        grpPageAddManualResources.Visible = False
        grpManageResources.Visible = False

        btnBack.Enabled = True
        btnNext.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads the normal picture for one subpart. The button's Tag gives the subpart index, and that
    ''' index is used to find the group, the picture box and the remove button by name.
    ''' </summary>
    Private Sub btnImportPictureNormal_Click(sender As Object, e As EventArgs)
        Dim btn As Button = CType(sender, Button)
        Dim index As Integer = Val(btn.Tag)

        ' If no group matches, these placeholder controls keep the code running. The loaded
        ' picture then goes to a control that is not shown.
        Dim currentSubpart As New GroupBox
        For Each elt In pnlAddManualMask.Controls
            If CType(elt, Control).Name = "grpSubpart_" & available_subparts.Item(index) Then
                currentSubpart = CType(elt, GroupBox)
            End If
        Next

        Dim normalPic As New PictureBox
        Dim btnRemove As New Button
        For Each elt In currentSubpart.Controls
            If CType(elt, Control).Name = "picPicNormal_" & available_subparts.Item(index) Then
                normalPic = CType(elt, PictureBox)
            End If
            If CType(elt, Control).Name = "btnPicNormalRemove_" & available_subparts.Item(index) Then
                btnRemove = CType(elt, Button)
            End If
        Next

        Dim ofd As New OpenFileDialog
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True
        ofd.Filter = "PNG Image (*.png)|*.png"
        ofd.Multiselect = False
        ofd.ReadOnlyChecked = False
        ofd.ShowHelp = False
        ofd.ShowReadOnly = False
        ofd.Title = "Select the picture file for subpart " & available_subparts.Item(index)

        Dim res As DialogResult = ofd.ShowDialog
        If res = Windows.Forms.DialogResult.OK Then
            Dim newPic As Image = GetImageFromStream(ofd.FileName)
            ' The picture must match the selected template's width and height exactly. Anything
            ' else is rejected with a message and leaves the current image in place.
            If newPic.Width = myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Width And newPic.Height = myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Height Then
                ' OK
                normalPic.Image = newPic
                btnRemove.Enabled = True
                UpdateMaskLabel()
            Else
                ' KO
                MessageBox.Show("The selected picture does not match the dimension of the " & myTemplates.Item(selected_templates(cpt_add_template)).Name & " template. It should be " & myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Width.ToString & " x " & myTemplates.Item(selected_templates(cpt_add_template)).Dimension.Height.ToString & ".", "Wrong dimensions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            ' Runs after any confirmed dialog, whether the picture was accepted or rejected.
            UpdateMaskLabel()
        End If

    End Sub

#End Region

End Class
