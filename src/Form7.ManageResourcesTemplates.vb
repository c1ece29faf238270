' Handles two pages of the form: managing resources and managing templates. The resource list is
' filtered by three check lists, and resource_list_id maps each visible row back to its index in
' myResources; the reorder, delete and edit handlers all go through that mapping. Deleting a
' resource or a template does not touch the disk: the image paths are queued in
' resource_files_to_delete. Each resource holds one file list per template, by template position,
' so deleting a template also drops that entry from every resource. On the template page,
' templates are drawn as scaled labels named after their keys, and every edit is checked and
' written back at once.
Partial Public Class Form7
    Inherits System.Windows.Forms.Form

#Region "Manage resources"

    ''' <summary>
    ''' Shows a resource only when its category, part and credits are all checked, so unchecking
    ''' every author hides every row. Example: with five resources where only indexes 1 and 3 pass,
    ''' rows 0 and 1 map to resource_list_id values 1 and 3.
    ''' </summary>
    Private Sub UpdateResourcesList()
        Dim enabledCategories, enabledParts, enabledAuthors As New List(Of String)

        For Each value In chkManageResourcesCategories.CheckedItems
            enabledCategories.Add(value.ToString)
        Next
        For Each value In chkManageResourcesParts.CheckedItems
            enabledParts.Add(value.ToString)
        Next
        For Each value In chkManageResourcesAuthors.CheckedItems
            enabledAuthors.Add(value.ToString)
        Next
        ' i counts every resource, shown or hidden, so it always equals the resource's index in
        ' myResources.
        Dim i As Integer = 0

        ' A new mapping replaces the old one so it matches the rows added below.
        resource_list_id = New List(Of Integer)
        lsvResourceList.BeginUpdate()
        lsvResourceList.Items.Clear()
        For Each resource In myResources
            Dim toAdd As Boolean = True

            toAdd = toAdd And enabledCategories.Contains(resource.Category)
            toAdd = toAdd And enabledParts.Contains(resource.Part)
            toAdd = toAdd And enabledAuthors.Contains(resource.Credits)

            If toAdd Then
                resource_list_id.Add(i)
                Dim item As New ListViewItem(resource.Category)
                item.SubItems.Add(resource.Part)
                item.SubItems.Add(resource.Name)
                item.SubItems.Add(resource.Credits)
                lsvResourceList.Items.Add(item)
            End If
            i += 1
        Next
        lsvResourceList.EndUpdate()

        ' Selecting the first row runs lsvResourceList_SelectedIndexChanged, which sets the
        ' buttons and the icon. The empty case has to set them here.
        If lsvResourceList.Items.Count = 0 Then
            btnManageResourceDelete.Enabled = False
            btnManageResourceDown.Enabled = False
            btnManageResourceUp.Enabled = False
            picIcon.Image = Nothing
        Else
            lsvResourceList.Items(0).Selected = True
        End If
    End Sub

    Private Sub lsvResourceList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lsvResourceList.SelectedIndexChanged
        If lsvResourceList.SelectedIndices.Count = 1 Then
            ' The row number is turned into a myResources index through resource_list_id.
            Dim index As Integer = resource_list_id(lsvResourceList.SelectedIndices(0))

            ' The icon file is Resources\<Category>_<Name>_icon.png under the application folder.
            ' If hasIcon is set but the file is absent, the picture is left as it was.
            If myResources(index).hasIcon Then
                Dim iconName As String = myResources(index).Category & "_" & myResources(index).Name & "_icon.png"
                If IO.File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & iconName) Then
                    picIcon.Image = GetImageFromStream(My.Application.Info.DirectoryPath & "\Resources\" & iconName)
                End If
            Else
                picIcon.Image = Nothing
            End If

            btnManageResourcesEdit.Enabled = True
        Else
            picIcon.Image = Nothing
            btnManageResourcesEdit.Enabled = False
        End If

        If lsvResourceList.SelectedIndices.Count > 0 Then
            ' The move handlers use row numbers directly as myResources indexes, which only holds
            ' when no resource is hidden. So up and down are turned off whenever a filter hides
            ' anything.
            If resource_list_id.Count < myResources.Count Then
                btnManageResourceDown.Enabled = False
                btnManageResourceUp.Enabled = False
            Else
                ' Up needs a row above the first selected row, and down needs a row below the last
                ' one. Example: with rows 0 and 1 selected in a four-row list, up is off and down
                ' is on.
                btnManageResourceUp.Enabled = lsvResourceList.SelectedIndices(0) > 0
                btnManageResourceDown.Enabled = lsvResourceList.SelectedIndices(lsvResourceList.SelectedIndices.Count - 1) < lsvResourceList.Items.Count - 1
            End If
            btnManageResourceDelete.Enabled = True
        Else
            btnManageResourceDelete.Enabled = False
            btnManageResourceDown.Enabled = False
            btnManageResourceUp.Enabled = False
            picIcon.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Each filter change rebuilds the rows and the mapping.
    ''' </summary>
    Private Sub chkManageResourcesCategories_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkManageResourcesCategories.SelectedIndexChanged
        UpdateResourcesList()
    End Sub

    Private Sub chkManageResourcesParts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkManageResourcesParts.SelectedIndexChanged
        UpdateResourcesList()
    End Sub

    Private Sub chkManageResourcesAuthors_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkManageResourcesAuthors.SelectedIndexChanged
        UpdateResourcesList()
    End Sub

    ''' <summary>
    ''' Moves the selected rows up one place by carrying the single resource just above the first
    ''' selected row to just below the last one.
    ''' </summary>
    Private Sub btnManageResourceUp_Click(sender As Object, e As EventArgs) Handles btnManageResourceUp.Click
        Dim selectedEntries As New List(Of Integer)
        For Each selected In lsvResourceList.SelectedIndices
            selectedEntries.Add(selected)
        Next

        ' The insert comes first, so the index of the resource above is still valid when it is
        ' read and then removed. Example: with rows 3 and 4 selected, resource 2 is inserted at 5,
        ' giving 2,3,4,2,5. The original at 2 is then removed, leaving 3,4,2 in places 2 to 4.
        myResources.Insert(selectedEntries(selectedEntries.Count - 1) + 1, myResources(selectedEntries(0) - 1))
        myResources.RemoveAt(selectedEntries(0) - 1)

        ' The rebuild selects row 0, so the selection is cleared and each former index minus one
        ' is selected again to follow the moved resources.
        UpdateResourcesList()
        lsvResourceList.SelectedIndices.Clear()
        For Each item In selectedEntries
            lsvResourceList.SelectedIndices.Add(item - 1)
        Next
        lsvResourceList.EnsureVisible(lsvResourceList.SelectedIndices(lsvResourceList.SelectedIndices.Count - 1))
        lsvResourceList.Select()
    End Sub

    ''' <summary>
    ''' Mirror of the up move: the resource just below the last selected row is carried to just
    ''' above the first one.
    ''' </summary>
    Private Sub btnManageResourceDown_Click(sender As Object, e As EventArgs) Handles btnManageResourceDown.Click
        Dim selectedEntries As New List(Of Integer)
        For Each selected In lsvResourceList.SelectedIndices
            selectedEntries.Add(selected)
        Next

        ' Example: with rows 3 and 4 selected, resource 5 is inserted at 3, giving 5,3,4,5 in
        ' places 3 to 6. The original is now at last + 2 = 6 and is removed there.
        myResources.Insert(selectedEntries(0), myResources(selectedEntries(selectedEntries.Count - 1) + 1))
        myResources.RemoveAt(selectedEntries(selectedEntries.Count - 1) + 2)

        UpdateResourcesList()
        lsvResourceList.SelectedIndices.Clear()
        For Each item In selectedEntries
            ' Each moved resource now sits one row lower.
            lsvResourceList.SelectedIndices.Add(item + 1)
        Next
        lsvResourceList.EnsureVisible(lsvResourceList.SelectedIndices(0))
        lsvResourceList.Select()
    End Sub

    ''' <summary>
    ''' Removes the selected resources from myResources and queues their images in
    ''' resource_files_to_delete. Nothing is deleted from disk here.
    ''' </summary>
    Private Sub btnManageResourceDelete_Click(sender As Object, e As EventArgs) Handles btnManageResourceDelete.Click
        If lsvResourceList.SelectedIndices.Count > 0 Then

            Dim selectedEntries As New List(Of Integer)
            For Each selected In lsvResourceList.SelectedIndices
                selectedEntries.Add(selected)
            Next

            ' Walks the selected rows from the highest down. Each RemoveAt then only shifts
            ' resources above the ones still to be removed, so the remaining resource_list_id
            ' lookups stay valid.
            For n As Integer = selectedEntries.Count - 1 To 0 Step -1
                Dim item As Integer = selectedEntries(n)
                ' The row number goes through resource_list_id, so this works with filters active.
                Dim resource As gen2Resource = myResources(resource_list_id(item))

                ' Files holds one collection per template, so it needs at least myTemplates.Count
                ' entries. Each file's path is queued for deletion, plus its _c.png mask when it
                ' has one, then the resource's icon when it has one.
                For i As Integer = 1 To myTemplates.Count
                    For Each file As gen2FileInfo In resource.Files(i - 1)
                        Dim fileToRemove As String
                        fileToRemove = My.Application.Info.DirectoryPath & "\Resources\" & resource.Category & "_" & resource.Name & "_" & file.Name
                        resource_files_to_delete.Add(fileToRemove & ".png")
                        If file.hasMaskFile Then resource_files_to_delete.Add(fileToRemove & "_c.png")
                    Next
                Next
                If resource.hasIcon Then resource_files_to_delete.Add(My.Application.Info.DirectoryPath & "\Resources\" & resource.Category & "_" & resource.Name & "_icon.png")
                myResources.RemoveAt(resource_list_id(item))
            Next
            ' The page is rebuilt from the shortened list, which also rebuilds the row mapping.
            InitializeManageResourcesPage()
        End If
    End Sub

    ''' <summary>
    ''' Lists the templates as "Name (Key)", draws them in pnlManageTemplates and selects the first,
    ''' which fills the boxes.
    ''' </summary>
    Private Sub InitializeTemplateManagePage()
        ' Positions left from a new template's page would count in the drawing's size.
        total_viable_positions = New List(Of Rectangle)
        ' List entries follow the order of myTemplates, so a list index is used as a template
        ' index throughout this page.
        lstManageTemplateList.BeginUpdate()
        lstManageTemplateList.Items.Clear()
        For Each template In myTemplates
            lstManageTemplateList.Items.Add(template.Name & " (" & template.Key & ")")
        Next
        lstManageTemplateList.EndUpdate()
        ' The labels are drawn before the first entry is selected, so the selection handler finds
        ' a label to highlight.
        DrawEditTemplates()
        If lstManageTemplateList.Items.Count > 0 Then lstManageTemplateList.SelectedIndex = 0

        grpPageManageTemplates.Visible = True
        grpPageStart.Visible = False
        grpPageTemplateParts.Visible = False
        grpPageTemplateCategories.Visible = False
        grpPageTemplateSummary.Visible = False
        btnBack.Enabled = True
        btnNext.Enabled = True
    End Sub

    ''' <summary>
    ''' edited_template keeps the template's position, and new_template is loaded from it before the
    ''' parts page opens.
    ''' </summary>
    Private Sub btnManageTemplateEdit_Click(sender As Object, e As EventArgs) Handles btnManageTemplateEdit.Click
        If lstManageTemplateList.SelectedIndex > -1 Then
            phase = 151
            edited_template = lstManageTemplateList.SelectedIndex
            new_template = myTemplates(edited_template)
            InitializeTemplatePartsPage()
            btnNext.Text = "Next >>"
        End If
    End Sub

    ''' <summary>
    ''' Fills the boxes from the chosen template and highlights its label in the drawing.
    ''' </summary>
    Private Sub lstManageTemplateList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstManageTemplateList.SelectedIndexChanged
        If lstManageTemplateList.SelectedIndex > -1 Then
            Dim template As gen2Template = myTemplates(lstManageTemplateList.SelectedIndex)

            ' While Tag is "display", CheckEditTemplateData skips checking and writing back.
            ' Otherwise setting the name box would write the new template's name together with the
            ' element counts still showing from the previously selected template.
            lstManageTemplateList.Tag = "display"
            txtManageTemplateName.Text = template.Name
            txtManageTemplateElemX.Text = template.ElementsPerSheet.X.ToString
            txtManageTemplateElemY.Text = template.ElementsPerSheet.Y.ToString
            txtManageTemplatePosX.Text = template.Dimension.X.ToString
            txtManageTemplatePosY.Text = template.Dimension.Y.ToString
            ' The size is only shown; only the position and the element counts can be edited.
            lblManageTemplateSize.Text = template.Dimension.Width.ToString & " × " & template.Dimension.Height.ToString
            lstManageTemplateList.Tag = ""

            Dim compName As String = "lblManageTemplate_" & template.Key
            ' Every control in the panel is cast to Label, which holds because DrawEditTemplates
            ' adds nothing else.
            For Each lbl As Label In pnlManageTemplates.Controls
                If lbl.Name = compName Then
                    ' The selected template gets a translucent magenta label (alpha 64) and the
                    ' others translucent blue.
                    lbl.BackColor = Color.FromArgb(64, 255, 0, 255)
                Else
                    lbl.BackColor = Color.FromArgb(64, 0, 0, 255)
                End If
                lbl.BringToFront()
            Next
        End If
    End Sub

    Private Sub txtManageTemplateName_TextChanged(sender As Object, e As EventArgs) Handles txtManageTemplateName.TextChanged
        CheckEditTemplateData()
    End Sub

    Private Sub txtManageTemplateElemX_TextChanged(sender As Object, e As EventArgs) Handles txtManageTemplateElemX.TextChanged, txtManageTemplatePosX.TextChanged
        CheckEditTemplateData()
    End Sub

    Private Sub txtManageTemplateElemY_TextChanged(sender As Object, e As EventArgs) Handles txtManageTemplateElemY.TextChanged, txtManageTemplatePosY.TextChanged
        CheckEditTemplateData()
    End Sub

    Private Sub txtManageTemplateName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtManageTemplateName.KeyPress
        ' Spaces are dropped, so a name can't contain them.
        If e.KeyChar = " " Then e.KeyChar = ""
    End Sub

    Private Sub txtManageTemplateElemX_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtManageTemplateElemX.KeyPress, txtManageTemplatePosX.KeyPress
        ' InStr returns 0 when the key is neither a digit nor backspace, so any other typed key is
        ' dropped and typed values stay non-negative whole numbers.
        If InStr("0123456789" & vbBack, e.KeyChar) = 0 Then e.KeyChar = ""
    End Sub

    Private Sub txtManageTemplateElemY_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtManageTemplateElemY.KeyPress, txtManageTemplatePosY.KeyPress
        If InStr("0123456789" & vbBack, e.KeyChar) = 0 Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' Draws one label per template, scaled so that the rectangle from GetTemplatesDimension(True)
    ''' fills the panel. Its X/Y become the origin.
    ''' </summary>
    Private Sub DrawEditTemplates()
        Dim W As Integer = pnlManageTemplates.Width
        Dim H As Integer = pnlManageTemplates.Height

        Dim totalDimension As Rectangle = GetTemplatesDimension(True)
        Dim cornerX As Integer = totalDimension.X
        Dim cornerY As Integer = totalDimension.Y

        Dim Ratio_X As Double = W / totalDimension.Width
        Dim Ratio_Y As Double = H / totalDimension.Height

        ' Old labels are removed first, so deleted templates don't linger.
        pnlManageTemplates.Controls.Clear()

        For Each templ In myTemplates
            Dim lblTemplate As New Label
            ' The key in the name links the label to its template for clicks and highlighting.
            lblTemplate.Name = "lblManageTemplate_" & templ.Key
            lblTemplate.Text = templ.Name & " (" & templ.Key & ")"
            lblTemplate.BorderStyle = BorderStyle.FixedSingle
            ' Example: panel 400 wide, total area at X=0 and 2000 wide gives a ratio of 0.2. A
            ' template at X=500 and 1000 wide becomes a label at 100, 200 wide, with Int
            ' truncating fractions.
            Dim pX As Integer = Int((templ.Dimension.X - cornerX) * Ratio_X)
            Dim pY As Integer = Int((templ.Dimension.Y - cornerY) * Ratio_Y)
            Dim pW As Integer = Int(templ.Dimension.Width * Ratio_X)
            Dim pH As Integer = Int(templ.Dimension.Height * Ratio_Y)
            lblTemplate.Location = New Point(pX, pY)
            lblTemplate.Size = New Size(pW, pH)
            lblTemplate.BackColor = Color.FromArgb(64, 0, 0, 255)
            ' Setting Parent adds the label to the panel.
            lblTemplate.Parent = pnlManageTemplates

            AddHandler lblTemplate.Click, AddressOf lblManageTemplates_Click
            AddHandler lblTemplate.DoubleClick, AddressOf lblManageTemplates_dblClick
        Next
    End Sub

    ''' <summary>
    ''' Finds the template whose key matches the label name. Setting SelectedIndex then runs the
    ''' list handler, which fills the boxes and highlights the label.
    ''' </summary>
    Private Sub lblManageTemplates_Click(sender As Object, e As EventArgs)
        For i As Integer = 0 To myTemplates.Count - 1
            If DirectCast(sender, Label).Name = "lblManageTemplate_" & myTemplates(i).Key Then
                lstManageTemplateList.SelectedIndex = i
            End If
        Next
    End Sub

    ''' <summary>
    ''' Click fires before DoubleClick, so the label's template is already selected when the edit
    ''' handler reads the list.
    ''' </summary>
    Private Sub lblManageTemplates_dblClick(sender As Object, e As EventArgs)
        btnManageTemplateEdit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Checks the boxes, writes valid values into the selected template, looks for overlapping
    ''' templates, then repositions every label.
    ''' </summary>
    Private Sub CheckEditTemplateData()
        ' Tag must hold a value here, since ToString is called on it.
        If lstManageTemplateList.Tag.ToString <> "display" And lstManageTemplateList.Items.Count > 0 Then
            Dim enableButton As Boolean = True

            ' Val returns 0 for empty text, so a blank element count is treated as invalid.
            If Val(txtManageTemplateElemX.Text) = 0 Then
                txtManageTemplateElemX.ForeColor = Color.Red
                lblManageTemplateElems.ForeColor = Color.Red
                enableButton = False
            Else
                txtManageTemplateElemX.ForeColor = SystemColors.ControlText
            End If

            If Val(txtManageTemplateElemY.Text) = 0 Then
                txtManageTemplateElemY.ForeColor = Color.Red
                lblManageTemplateElems.ForeColor = Color.Red
                enableButton = False
            Else
                txtManageTemplateElemY.ForeColor = SystemColors.ControlText
            End If

            ' The shared elements label is reset only when both counts pass. The name has not been
            ' checked yet, so enableButton reflects only the counts at this point.
            If enableButton Then lblManageTemplateElems.ForeColor = SystemColors.ControlText

            If txtManageTemplateName.Text = "" Then
                txtManageTemplateName.ForeColor = Color.Red
                lblManageTemplateName.ForeColor = Color.Red
                enableButton = False
            Else
                txtManageTemplateName.ForeColor = SystemColors.ControlText
                lblManageTemplateName.ForeColor = SystemColors.ControlText
            End If

            btnNext.Enabled = enableButton

            If enableButton And lstManageTemplateList.SelectedIndex > -1 Then

                Dim template As gen2Template = myTemplates(lstManageTemplateList.SelectedIndex)

                template.Name = txtManageTemplateName.Text
                template.ElementsPerSheet.X = Val(txtManageTemplateElemX.Text)
                template.ElementsPerSheet.Y = Val(txtManageTemplateElemY.Text)
                template.Dimension.X = Val(txtManageTemplatePosX.Text)
                template.Dimension.Y = Val(txtManageTemplatePosY.Text)

                ' The edited template goes in at the selected index and pushes the old entry to
                ' index + 1, where it is removed. The net effect is a replacement at the same
                ' index.
                myTemplates.Insert(lstManageTemplateList.SelectedIndex, template)
                myTemplates.RemoveAt(lstManageTemplateList.SelectedIndex + 1)

                ' The list text is refreshed so a renamed template shows its new name.
                lstManageTemplateList.Items(lstManageTemplateList.SelectedIndex) = template.Name & " (" & template.Key & ")"
            End If

            ' Every ordered pair with different keys is compared, so each pair is checked twice:
            ' three templates mean six IsOverlapped calls. Any overlap blocks Next even when the
            ' other fields are valid.
            Dim overlapFound As Boolean = False
            For Each templ1 In myTemplates
                For Each templ2 In myTemplates
                    If templ1.Key <> templ2.Key Then overlapFound = overlapFound Or IsOverlapped(templ1.Dimension, templ2.Dimension)
                Next
            Next
            If overlapFound Then
                lblManageTemplatePosition.ForeColor = Color.Red
                enableButton = False
            Else
                lblManageTemplatePosition.ForeColor = SystemColors.ControlText
            End If
            btnNext.Enabled = enableButton
        Else
            ' While the boxes are being filled, or with no templates, the field colours are reset.
            ' The position label keeps its colour.
            txtManageTemplateElemX.ForeColor = SystemColors.ControlText
            txtManageTemplateElemY.ForeColor = SystemColors.ControlText
            lblManageTemplateElems.ForeColor = SystemColors.ControlText
            txtManageTemplateName.ForeColor = SystemColors.ControlText
            lblManageTemplateName.ForeColor = SystemColors.ControlText
        End If

        ' The labels are repositioned on every call, because moving one template can change the
        ' total area and with it the offset and scale of every label.
        Dim W As Integer = pnlManageTemplates.Width
        Dim H As Integer = pnlManageTemplates.Height

        Dim totalDimension As Rectangle = GetTemplatesDimension(True)
        Dim cornerX As Integer = totalDimension.X
        Dim cornerY As Integer = totalDimension.Y

        Dim Ratio_X As Double = W / totalDimension.Width
        Dim Ratio_Y As Double = H / totalDimension.Height

        For Each templ In myTemplates
            For Each lbl As Label In pnlManageTemplates.Controls
                If lbl.Name = "lblManageTemplate_" & templ.Key Then
                    Dim pX As Integer = Int((templ.Dimension.X - cornerX) * Ratio_X)
                    Dim pY As Integer = Int((templ.Dimension.Y - cornerY) * Ratio_Y)
                    Dim pW As Integer = Int(templ.Dimension.Width * Ratio_X)
                    Dim pH As Integer = Int(templ.Dimension.Height * Ratio_Y)
                    lbl.Location = New Point(pX, pY)
                    lbl.Size = New Size(pW, pH)
                End If
            Next
        Next
    End Sub

    Private Sub btnManageTemplateDelete_Click(sender As Object, e As EventArgs) Handles btnManageTemplateDelete.Click
        If lstManageTemplateList.SelectedIndex > -1 Then
            ' Nothing changes unless the user answers Yes.
            Dim response As DialogResult = MessageBox.Show("Delete the template ?", "Template deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If response = System.Windows.Forms.DialogResult.Yes Then
                ' newSelected is kept so the selection can be restored after the page is rebuilt.
                Dim newSelected As Integer = lstManageTemplateList.SelectedIndex
                ' Each resource keeps one file list per template, by template index: its files for
                ' this template are queued for deletion (done when the page is saved) and the list
                ' removed, as btnEditTemplateRemove_Click does.
                For i As Integer = 1 To myResources.Count
                    Dim r As gen2Resource = myResources(i - 1)
                    ' Every resource must have a file list at this template index.
                    For Each fil As gen2FileInfo In r.Files(newSelected)
                        Dim filename As String = My.Application.Info.DirectoryPath & "\Resources\" & r.Category & "_" & r.Name & "_" & fil.Name
                        resource_files_to_delete.Add(filename & ".png")
                        If fil.hasMaskFile Then resource_files_to_delete.Add(filename & "_c.png")
                    Next
                    ' Files is copied into a list so the entry can be removed, turned back into an
                    ' array, and the resource written back into myResources.
                    Dim file_list As List(Of List(Of gen2FileInfo)) = r.Files.ToList()
                    file_list.RemoveAt(newSelected)
                    r.Files = file_list.ToArray
                    myResources(i - 1) = r
                Next
                ' The template is removed only after the resources, so newSelected still matched
                ' the index of their file lists above.
                myTemplates.RemoveAt(newSelected)
                ' The rebuild selects the first template; the following lines move the selection
                ' back.
                InitializeTemplateManagePage()

                ' Example: deleting index 2 of three templates leaves two entries, so 2 is not
                ' below 2 and index 1 is selected.
                If newSelected < lstManageTemplateList.Items.Count Then
                    lstManageTemplateList.SelectedIndex = newSelected
                ElseIf lstManageTemplateList.Items.Count > 0 Then
                    lstManageTemplateList.SelectedIndex = newSelected - 1
                End If
            End If
        End If
    End Sub

    Private Sub btnManageResourcesEdit_Click(sender As Object, e As EventArgs) Handles btnManageResourcesEdit.Click
        If lsvResourceList.SelectedIndices.Count > 0 Then
            ' Only the first selected row is edited, mapped through resource_list_id.
            Dim new_resource_index As Integer = resource_list_id(lsvResourceList.SelectedIndices(0))
            Me.phase = -300
            btnClose.Text = "Discard"
            btnBack.Enabled = False
            ' The edit page and the icon handlers work on new_manual_ressource.
            new_manual_ressource = myResources(new_resource_index)
            InitializeEditResourcesPage()
        End If
    End Sub

    ''' <summary>
    ''' Fills the edit page from new_manual_ressource, loads its icon if the file exists, and lists
    ''' the templates.
    ''' </summary>
    Private Sub InitializeEditResourcesPage()
        lblEditResourceName.Text = new_manual_ressource.Name
        lblEditResourceCategory.Text = "Category: " & new_manual_ressource.Category
        lblEditResourcePart.Text = "Part: " & new_manual_ressource.Part

        ' The last part whose name matches wins. If none matches, new_manual_part_id keeps its
        ' previous value.
        For i As Integer = 0 To myParts.Count - 1
            If myParts(i).Name = new_manual_ressource.Part Then new_manual_part_id = i
        Next

        If new_manual_ressource.hasIcon Then
            Dim iconName As String = new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_icon.png"
            If IO.File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & iconName) Then
                picEditResourceIcon.Image = GetImageFromStream(My.Application.Info.DirectoryPath & "\Resources\" & iconName)
            End If
        Else
            picEditResourceIcon.Image = Nothing
        End If

        pnlEditResources.Controls.Clear()
        lstEditResourceTemplates.BeginUpdate()
        lstEditResourceTemplates.Items.Clear()
        For Each templ In myTemplates
            lstEditResourceTemplates.Items.Add(templ.Name & " (" & templ.Key & ")")
        Next
        lstEditResourceTemplates.EndUpdate()

        ' Selecting the first template runs lstEditResourceTemplates_SelectedIndexChanged, which
        ' calls UpdateEditResourceFiles.
        If lstEditResourceTemplates.Items.Count > 0 Then lstEditResourceTemplates.SelectedIndex = 0

        grpManageResources.Visible = False
        grpPageEditResources.Visible = True

        btnBack.Enabled = True
        btnNext.Enabled = True
        btnNext.Text = "Next >>"
    End Sub

    ''' <summary>
    ''' Replaces the icon with a chosen PNG and stages it for copying instead of writing it now.
    ''' </summary>
    Private Sub btnEditResourceImportIcon_Click(sender As Object, e As EventArgs) Handles btnEditResourceImportIcon.Click
        Dim ofd As New OpenFileDialog

        ofd.CheckFileExists = True
        ofd.CheckPathExists = True
        ofd.Filter = "PNG Image (*.png)|*.png"
        ofd.Multiselect = False
        ofd.ReadOnlyChecked = False
        ofd.ShowHelp = False
        ofd.ShowReadOnly = False
        ofd.Title = "Select the icon file"

        If ofd.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' added_files, manual_src_pics and manual_dst_paths are kept as parallel lists: the
            ' value 1, the source image and the destination file name. Any earlier staged icon is
            ' withdrawn first, so at most one icon entry stays staged.
            Dim still_to_delete As String = new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_icon.png"
            If added_files.Contains(1) Then added_files.Remove(1)
            ' The current picture is looked up by reference, so this runs before the image is
            ' replaced below.
            If manual_src_pics.Contains(picEditResourceIcon.Image) Then manual_src_pics.Remove(picEditResourceIcon.Image)
            If manual_dst_paths.Contains(still_to_delete) Then manual_dst_paths.Remove(still_to_delete)

            picEditResourceIcon.Image = GetImageFromStream(ofd.FileName)
            added_files.Add(1)
            manual_src_pics.Add(picEditResourceIcon.Image)
            ' The destination is a bare file name, unlike the full paths queued in
            ' resource_files_to_delete.
            manual_dst_paths.Add(new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_icon.png")
            new_manual_ressource.hasIcon = True
        End If
    End Sub

    ''' <summary>
    ''' Drops the icon: an existing icon file is queued for deletion and any staged import is
    ''' withdrawn.
    ''' </summary>
    Private Sub btnEditResourceRemoveIcon_Click(sender As Object, e As EventArgs) Handles btnEditResourceRemoveIcon.Click
        new_manual_ressource.hasIcon = False
        Dim still_to_delete As String = new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_icon.png"
        ' The file is queued only if it exists on disk, so an icon that was only staged adds no
        ' path.
        If IO.File.Exists(My.Application.Info.DirectoryPath & "\Resources\" & still_to_delete) Then
            resource_files_to_delete.Add(My.Application.Info.DirectoryPath & "\Resources\" & still_to_delete)
        End If
        If added_files.Contains(1) Then added_files.Remove(1)
        ' The staged image is found through the picture, so this must run before the picture is
        ' cleared.
        If manual_src_pics.Contains(picEditResourceIcon.Image) Then manual_src_pics.Remove(picEditResourceIcon.Image)
        If manual_dst_paths.Contains(still_to_delete) Then manual_dst_paths.Remove(still_to_delete)

        picEditResourceIcon.Image = Nothing
    End Sub

#End Region

    ''' <summary>
    ''' Shows the selected resource's files for the chosen template.
    ''' </summary>
    Private Sub lstEditResourceTemplates_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstEditResourceTemplates.SelectedIndexChanged
        UpdateEditResourceFiles()
    End Sub

End Class
