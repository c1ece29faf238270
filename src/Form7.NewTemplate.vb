Partial Public Class Form7
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Candidate spots touch an existing template on its right or bottom side. Spots inside the
    ''' current map go to pure_viable_positions; spots that would enlarge it go to
    ''' grow_viable_positions. The first pure spot is chosen, or the first grow spot if there is no
    ''' pure one.
    ''' </summary>
    Private Function AutoSetTemplate(width As Integer, height As Integer) As Rectangle
        'auto put the template image in front of all others, while maximizing free space in order to accomodate larger images
        Dim map_dimension As Rectangle = GetTemplatesDimension(False)

        'get all free placements
        pure_viable_positions = New List(Of Rectangle)
        grow_viable_positions = New List(Of Rectangle)
        For Each t In myTemplates
            Dim check_position As Rectangle
            check_position.Width = width
            check_position.Height = height
            Dim free_location As Boolean = False
            'for editing mode: add the spot currently occupied by the template
            'the above code will take care of making the template occupy its current space
            If edited_template > -1 Then
                check_position.X = new_template.Dimension.X
                check_position.Y = new_template.Dimension.Y
                free_location = True
                For Each t2 In myTemplates
                    ' The edited template is skipped by Key so that its own stored rectangle does
                    ' not block the spot it already holds.
                    If Not t2.Key = new_template.Key Then
                        If IsOverlapped(t2.Dimension, check_position) Then free_location = False
                    End If
                Next
                If free_location Then
                    pure_viable_positions.Add(new_template.Dimension)
                End If
            End If
            'one side of the rectangle will touch the loop image
            'test all 4 sides
            '1st - to the right side
            check_position.X = t.Dimension.X + t.Dimension.Width
            check_position.Y = t.Dimension.Y
            free_location = True
            For Each t2 In myTemplates
                If IsOverlapped(t2.Dimension, check_position) Then
                    free_location = False
                End If
            Next
            If free_location Then
                'save to the proper list only
                'if the template image will protrude outside the current template dimension, it goes to the grow list
                If check_position.X + check_position.Width <= map_dimension.X + map_dimension.Width And check_position.Y + check_position.Height <= map_dimension.Y + map_dimension.Height Then
                    'free positive list
                    pure_viable_positions.Add(check_position)
                Else
                    'grow positive list
                    grow_viable_positions.Add(check_position)
                End If
            End If
            '2nd - to the right side, aligned to the bottom edge
            If t.Dimension.Height >= check_position.Height Then
                'the proposed image is at most as high as the looping one - put it beside the loop one, aligned to the bottom edge
                check_position.X = t.Dimension.X + t.Dimension.Width
                check_position.Y = t.Dimension.Y + t.Dimension.Height - check_position.Height
                free_location = True
                For Each t2 In myTemplates
                    If IsOverlapped(t2.Dimension, check_position) Then free_location = False
                Next
                If free_location Then
                    'save to the proper list only
                    'if the template image will protrude outside the current template dimension, it goes to the grow list
                    If check_position.X + check_position.Width <= map_dimension.X + map_dimension.Width And check_position.Y + check_position.Height <= map_dimension.Y + map_dimension.Height Then
                        'free positive list
                        pure_viable_positions.Add(check_position)
                    Else
                        'grow positive list
                        grow_viable_positions.Add(check_position)
                    End If
                End If
            End If
            '3rd - at the bottom side
            check_position.X = t.Dimension.X
            check_position.Y = t.Dimension.Y + t.Dimension.Height
            free_location = True
            For Each t2 In myTemplates
                If IsOverlapped(t2.Dimension, check_position) Then
                    free_location = False
                End If
            Next
            If free_location Then
                'save to the proper list only
                'if the template image will protrude outside the current template dimension, it goes to the grow list
                If check_position.X + check_position.Width <= map_dimension.X + map_dimension.Width And check_position.Y + check_position.Height <= map_dimension.Y + map_dimension.Height Then
                    'free positive list
                    pure_viable_positions.Add(check_position)
                Else
                    'grow positive list
                    grow_viable_positions.Add(check_position)
                End If
            End If
            '4th - at the bottom side, aligned to the right edge
            If t.Dimension.Width >= check_position.Width Then
                'the proposed image is at most as wide as the looping one - put it below the loop one, aligned to the right edge
                check_position.X = t.Dimension.X + t.Dimension.Width - check_position.Width
                check_position.Y = t.Dimension.Y + t.Dimension.Height
                free_location = True
                For Each t2 In myTemplates
                    If IsOverlapped(t2.Dimension, check_position) Then free_location = False
                Next
                If free_location Then
                    'save to the proper list only
                    'if the template image will protrude outside the current template dimension, it goes to the grow list
                    If check_position.X + check_position.Width <= map_dimension.X + map_dimension.Width And check_position.Y + check_position.Height <= map_dimension.Y + map_dimension.Height Then
                        'free positive list
                        pure_viable_positions.Add(check_position)
                    Else
                        'grow positive list
                        grow_viable_positions.Add(check_position)
                    End If
                End If
            End If
        Next

        'merge viable position lists
        total_viable_positions = New List(Of Rectangle)
        For Each s In pure_viable_positions
            If Not total_viable_positions.Contains(s) Then total_viable_positions.Add(s)
        Next
        For Each s In grow_viable_positions
            If Not total_viable_positions.Contains(s) Then total_viable_positions.Add(s)
        Next

        'write the viable positions
        If total_viable_positions.Count = 0 Then
            'error check - make it so there is always at least one viable position
            grow_viable_positions.Add(New Rectangle(0, 0, width, height))
            total_viable_positions.Add(New Rectangle(0, 0, width, height))
        End If
        If pure_viable_positions.Count > 0 Then
            'dunno if this is needed
            new_template.Dimension.X = pure_viable_positions(0).X
            new_template.Dimension.Y = pure_viable_positions(0).Y
        Else
            'dunno if this is needed
            new_template.Dimension.X = grow_viable_positions(0).X
            new_template.Dimension.Y = grow_viable_positions(0).Y
        End If
        'choose the first one
        template_chosen_pos = 1
        'write the dimensions
        txtTemplateX.Text = new_template.Dimension.X.ToString
        txtTemplateY.Text = new_template.Dimension.Y.ToString
        'visualise the attempt
        UpdateTemplatePanel()
    End Function

    ''' <summary>
    ''' The rectangle around the templates, from the smallest X and Y to the largest right and
    ''' bottom edges, as the main window's preview takes it. With withPositions the viable
    ''' positions of the new template count too, so a panel drawing them scales to hold them all.
    ''' </summary>
    Private Function GetTemplatesDimension(withPositions As Boolean) As Rectangle
        Dim areas As New List(Of Rectangle)
        For Each t In myTemplates
            areas.Add(t.Dimension)
        Next
        If withPositions Then areas.AddRange(total_viable_positions)

        Dim MinX As Integer = Integer.MaxValue
        Dim MinY As Integer = Integer.MaxValue
        Dim MaxX As Integer = 0
        Dim MaxY As Integer = 0
        For Each r In areas
            MinX = Math.Min(MinX, r.X)
            MinY = Math.Min(MinY, r.Y)
            MaxX = Math.Max(MaxX, r.X + r.Width)
            MaxY = Math.Max(MaxY, r.Y + r.Height)
        Next

        Return New Rectangle(MinX, MinY, MaxX - MinX, MaxY - MinY)
    End Function

    ''' <summary>
    ''' Draws the templates (grey) and one label per viable position of the new template (blue, the
    ''' chosen one magenta and in front) in pnlTemplates, scaled as DrawEditTemplates does. A
    ''' position label's Tag is its number from 1, which lblTemplatePos_Click reads.
    ''' </summary>
    Private Sub UpdateTemplatePanel()
        pnlTemplates.Controls.Clear()

        Dim totalDimension As Rectangle = GetTemplatesDimension(True)
        ' With no template and a size box still empty there is nothing to scale.
        If totalDimension.Width <= 0 Or totalDimension.Height <= 0 Then Exit Sub
        Dim Ratio_X As Double = pnlTemplates.Width / totalDimension.Width
        Dim Ratio_Y As Double = pnlTemplates.Height / totalDimension.Height

        Dim areas As New List(Of Rectangle)
        For Each templ In myTemplates
            areas.Add(templ.Dimension)
        Next
        areas.AddRange(total_viable_positions)

        Dim chosen As Label = Nothing
        For n As Integer = 1 To areas.Count
            Dim area As Rectangle = areas(n - 1)
            Dim lbl As New Label
            lbl.BorderStyle = BorderStyle.FixedSingle
            lbl.Location = New Point(Int((area.X - totalDimension.X) * Ratio_X), Int((area.Y - totalDimension.Y) * Ratio_Y))
            lbl.Size = New Size(Int(area.Width * Ratio_X), Int(area.Height * Ratio_Y))
            lbl.Parent = pnlTemplates
            If n <= myTemplates.Count Then
                lbl.Text = myTemplates(n - 1).Name & " (" & myTemplates(n - 1).Key & ")"
                lbl.Tag = 0
                lbl.BackColor = Color.FromArgb(64, 128, 128, 128)
            Else
                Dim pos As Integer = n - myTemplates.Count
                lbl.Text = pos.ToString
                lbl.Tag = pos
                lbl.BackColor = Color.FromArgb(64, 0, 0, 255)
                If pos = template_chosen_pos Then
                    lbl.BackColor = Color.FromArgb(64, 255, 0, 255)
                    chosen = lbl
                End If
                lbl.BringToFront()
                AddHandler lbl.Click, AddressOf lblTemplatePos_Click
            End If
        Next
        If chosen IsNot Nothing Then chosen.BringToFront()
    End Sub

    ''' <summary>
    ''' Starts a new template (phase 100): a fresh new_template with its list of priorities, and
    ''' empty boxes that the user fills; their handlers check the data and place the template.
    ''' </summary>
    Private Sub InitializeTemplatePage()
        new_template = New gen2Template
        new_template.Priorities = New List(Of String)
        txtTemplateName.Text = ""
        txtTemplateKey.Text = ""
        txtTemplateWidth.Text = ""
        txtTemplateHeight.Text = ""
        txtTemplateElemX.Text = ""
        txtTemplateElemY.Text = ""
        ' The fresh template colours by subfiles (mask colour IDs), the enumeration's first value.
        optTemplateColorFiles.Checked = True
        CheckTemplateData()
        AutoSetTemplate(0, 0)

        grpPageNewTemplate.Visible = True
        grpPageStart.Visible = False
        btnBack.Enabled = True
    End Sub

    ''' <summary>
    ''' The comparisons are strict, so rectangles that only share an edge do not overlap. For
    ''' example, src X = 0, Width = 32 gives Right = 32, and dest X = 32 fails 32 &gt; 32. This is
    ''' why the side-by-side spots tested below count as free.
    ''' </summary>
    Public Function IsOverlapped(src As Rectangle, dest As Rectangle) As Boolean
        Return (src.Left < dest.Right And src.Right > dest.Left And src.Top < dest.Bottom And src.Bottom > dest.Top)
    End Function

    Private Sub CheckTemplateData()
        Dim state As Boolean = True
        'check template key duplicate
        If edited_template = -1 Then
            Dim duplicate As Boolean = False
            For Each t In myTemplates
                If t.Key = txtTemplateKey.Text Then duplicate = True
            Next
            If duplicate Then
                txtTemplateKey.ForeColor = Color.Red
                lblTemplateKey.ForeColor = Color.Red
                state = False
            Else
                txtTemplateKey.ForeColor = SystemColors.ControlText
                lblTemplateKey.ForeColor = SystemColors.ControlText
            End If
        Else
            txtTemplateKey.ForeColor = SystemColors.ControlText
            lblTemplateKey.ForeColor = SystemColors.ControlText
        End If
        'check height & width
        If Val(txtTemplateHeight.Text) = 0 Then
            txtTemplateHeight.ForeColor = Color.Red
            lblTemplateHeight.ForeColor = Color.Red
            'faulty state, red warning, disable next buttons
            state = False
        Else
            txtTemplateHeight.ForeColor = SystemColors.ControlText
            lblTemplateHeight.ForeColor = SystemColors.ControlText
        End If
        If Val(txtTemplateWidth.Text) = 0 Then
            txtTemplateWidth.ForeColor = Color.Red
            lblTemplateWidth.ForeColor = Color.Red
            'faulty state, red warning, disable next buttons
            state = False
        Else
            txtTemplateWidth.ForeColor = SystemColors.ControlText
            lblTemplateWidth.ForeColor = SystemColors.ControlText
        End If
        'check elements per sheet
        If Val(txtTemplateElemX.Text) = 0 Then
            txtTemplateElemX.ForeColor = Color.Red
            Label17.ForeColor = Color.Red
            'faulty state, red warning, disable next buttons
            state = False
        Else
            txtTemplateElemX.ForeColor = SystemColors.ControlText
            Label17.ForeColor = SystemColors.ControlText
        End If
        ' Label17 is shared by both boxes: a valid Y leaves it as the X check set it.
        If Val(txtTemplateElemY.Text) = 0 Then
            txtTemplateElemY.ForeColor = Color.Red
            Label17.ForeColor = Color.Red
            'faulty state, red warning, disable next buttons
            state = False
        Else
            txtTemplateElemY.ForeColor = SystemColors.ControlText
        End If
        'name must be set
        If txtTemplateName.Text = "" Then
            txtTemplateName.ForeColor = Color.Red
            lblTemplateName.ForeColor = Color.Red
            'faulty state, red warning, disable next buttons
            state = False
        Else
            txtTemplateName.ForeColor = SystemColors.ControlText
            lblTemplateName.ForeColor = SystemColors.ControlText
        End If
        btnNext.Enabled = state
    End Sub

    Private Sub txtTemplateName_TextChanged(sender As Object, e As EventArgs) Handles txtTemplateName.TextChanged
        CheckTemplateData()
        'name of the template
        new_template.Name = txtTemplateName.Text
    End Sub

    Private Sub txtTemplateKey_TextChanged(sender As Object, e As EventArgs) Handles txtTemplateKey.TextChanged
        CheckTemplateData()
        new_template.Key = txtTemplateKey.Text
    End Sub

    Private Sub txtTemplateWidth_TextChanged(sender As Object, e As EventArgs) Handles txtTemplateWidth.TextChanged
        CheckTemplateData()
        ' Changing the size changes which spots are free and whether they fit the map, so
        ' placement is redone.
        new_template.Dimension.Width = Val(txtTemplateWidth.Text)
        AutoSetTemplate(new_template.Dimension.Width, new_template.Dimension.Height)
    End Sub

    Private Sub txtTemplateHeight_TextChanged(sender As Object, e As EventArgs) Handles txtTemplateHeight.TextChanged
        CheckTemplateData()
        new_template.Dimension.Height = Val(txtTemplateHeight.Text)
        AutoSetTemplate(new_template.Dimension.Width, new_template.Dimension.Height)
    End Sub

    Private Sub txtTemplateElemX_TextChanged(sender As Object, e As EventArgs) Handles txtTemplateElemX.TextChanged
        CheckTemplateData()
        new_template.ElementsPerSheet.X = Val(txtTemplateElemX.Text)
    End Sub

    Private Sub txtTemplateElemY_TextChanged(sender As Object, e As EventArgs) Handles txtTemplateElemY.TextChanged
        CheckTemplateData()
        new_template.ElementsPerSheet.Y = Val(txtTemplateElemY.Text)
    End Sub

    Private Sub txtTemplateElemX_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTemplateElemX.KeyPress
        ' InStr returns 0 when the character is absent. Only digits and backspace (Chr(8)) pass;
        ' Chr(0) cancels the keystroke.
        If InStr("0123456789" & Chr(8), e.KeyChar) = 0 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtTemplateElemY_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTemplateElemY.KeyPress
        If InStr("0123456789" & Chr(8), e.KeyChar) = 0 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtTemplateKey_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTemplateKey.KeyPress
        ' Spaces are suppressed in keys and names.
        If e.KeyChar = " " Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtTemplateName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTemplateName.KeyPress
        If e.KeyChar = " " Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtTemplateWidth_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTemplateWidth.KeyPress
        If InStr("0123456789" & Chr(8), e.KeyChar) = 0 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txtTemplateHeight_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTemplateHeight.KeyPress
        If InStr("0123456789" & Chr(8), e.KeyChar) = 0 Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub lblTemplatePos_Click(sender As Object, e As EventArgs)
        ' The sender must be a Label whose Tag holds its 1-based position. Every control in
        ' pnlTemplates is cast to Label.
        Dim pos As Integer = Val(DirectCast(sender, Label).Tag)
        If Not pos = template_chosen_pos Then
            'cycle controls
            For Each c In pnlTemplates.Controls
                Dim l As Label = DirectCast(c, Label)
                'disable previous selection
                'send other labels to the Back
                If Val(l.Tag) = template_chosen_pos Then l.BackColor = Color.FromArgb(64, 0, 0, 255)
                If Val(l.Tag) = pos Then
                    l.BackColor = Color.FromArgb(64, 255, 0, 255)
                    l.BringToFront()
                End If
            Next
            'change template position
            template_chosen_pos = pos
            new_template.Dimension.X = total_viable_positions.Item(template_chosen_pos - 1).X
            new_template.Dimension.Y = total_viable_positions.Item(template_chosen_pos - 1).Y
            txtTemplateX.Text = new_template.Dimension.X.ToString
            txtTemplateY.Text = new_template.Dimension.Y.ToString
        End If
    End Sub

    Private Sub optTemplateColorFiles_CheckedChanged(sender As Object, e As EventArgs) Handles optTemplateColorFiles.CheckedChanged
        If optTemplateColorFiles.Checked Then new_template.Coloring = gen2TemplateColoring.SubFiles
    End Sub

    Private Sub optTemplateColorMask_CheckedChanged(sender As Object, e As EventArgs) Handles optTemplateColorMask.CheckedChanged
        If optTemplateColorMask.Checked Then new_template.Coloring = gen2TemplateColoring.Mask
    End Sub

    Private Sub InitializeTemplatePartsPage()
        'reset new parts counter
        new_parts = 0

        If myTemplates.Count > 0 Then
            'combo boxes
            cmbTemplateCurrent.Items.Clear()
            For Each t In myTemplates
                cmbTemplateCurrent.Items.Add(t.Name & " (" & t.Key & ")")
            Next
            cmbTemplateCurrent.SelectedIndex = 0
            cmbTemplateCurrent.Enabled = True
            btnTemplateSetPriorities.Enabled = True
        Else
            cmbTemplateCurrent.Enabled = False
            btnTemplateSetPriorities.Enabled = False
        End If

        'update list boxes
        UpdateTemplatePartsLists()

        'buttons
        btnTemplatePriorityAddSubpart.Enabled = (lstTemplateAvailableSubParts.SelectedIndex > -1)
        btnTemplatePriorityRemoveSubPart.Enabled = (lstTemplateSubParts.SelectedIndex > -1)
        btnTemplatePriorityUpSubPart.Enabled = (lstTemplateSubParts.SelectedIndex > 0)
        btnTemplatePriorityDownSubPart.Enabled = (lstTemplateSubParts.SelectedIndex < lstTemplateSubParts.Items.Count - 1)

        'visibility
        grpPageTemplateParts.Visible = True
        grpPageNewTemplate.Visible = False
        grpPageManageTemplates.Visible = False

        'navigation
        btnBack.Enabled = True
        btnNext.Enabled = True
    End Sub

    Private Sub lstTemplateAvailableSubParts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTemplateAvailableSubParts.SelectedIndexChanged
        btnTemplatePriorityAddSubpart.Enabled = (lstTemplateAvailableSubParts.SelectedIndex > -1)
    End Sub

    Private Sub lstTemplateSubParts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTemplateSubParts.SelectedIndexChanged
        If lstTemplateSubParts.SelectedIndex <> -1 Then
            btnTemplatePriorityRemoveSubPart.Enabled = True
            btnTemplatePriorityUpSubPart.Enabled = (lstTemplateSubParts.SelectedIndex > 0)
            btnTemplatePriorityDownSubPart.Enabled = (lstTemplateSubParts.SelectedIndex < lstTemplateSubParts.Items.Count - 1)
        Else
            btnTemplatePriorityRemoveSubPart.Enabled = False
            btnTemplatePriorityUpSubPart.Enabled = False
            btnTemplatePriorityDownSubPart.Enabled = False
        End If
    End Sub

    Private Sub btnTemplateSetPriorities_Click(sender As Object, e As EventArgs) Handles btnTemplateSetPriorities.Click
        Dim proceed As Boolean = (cmbTemplateCurrent.SelectedIndex > -1)
        ' Confirmation is asked only when there is an existing drawing order to lose.
        If proceed And lstTemplateSubParts.Items.Count > 0 Then
            If MessageBox.Show("Copying the drawing order from another template will completely replace the currently selected drawing order. Do you want to proceed ?", "Replace drawing order ?",
               MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then proceed = False
        End If
        If proceed Then
            ' The priorities are copied into a fresh list, so later edits leave the source
            ' template's list unchanged.
            new_template.Priorities = New List(Of String)
            ' cmbTemplateCurrent is filled from myTemplates in order, so its index addresses the
            ' matching template.
            For Each s In myTemplates(cmbTemplateCurrent.SelectedIndex).Priorities
                new_template.Priorities.Add(s)
            Next
            UpdateTemplatePartsLists()
        End If
    End Sub

    Private Sub UpdateTemplatePartsLists()
        'array enable and clear
        If myParts.Count > 0 Then
            cmbTemplateNewPartName.BeginUpdate()
            cmbTemplateNewPartName.Items.Clear()
            For Each part In myParts
                cmbTemplateNewPartName.Items.Add(part.Name)
            Next
            cmbTemplateNewPartName.EndUpdate()
            ' Setting the index raises SelectedIndexChanged, which fills the sub-part list and
            ' suggests a free name.
            cmbTemplateNewPartName.SelectedIndex = 0
        Else
            cmbTemplateNewPartName.Items.Clear()
            cmbTemplateNewPartName.Text = "NewPart"
        End If

        'list boxes
        lstTemplateSubParts.BeginUpdate()
        lstTemplateAvailableSubParts.BeginUpdate()
        'add all available parts to the Available list
        Dim all_parts As New List(Of String)
        For Each part In myParts
            For Each s In part.Subparts
                all_parts.Add(s)
            Next
        Next
        'clear all boxes and the parameters
        lstTemplateSubParts.Items.Clear()
        lstTemplateAvailableSubParts.Items.Clear()
        'move template priorities to the Subparts listbox
        For Each s In new_template.Priorities
            lstTemplateSubParts.Items.Add(s)
            all_parts.Remove(s)
        Next
        'move the remaining parts to the Available listbox
        For Each s In all_parts
            lstTemplateAvailableSubParts.Items.Add(s)
        Next
        lstTemplateSubParts.EndUpdate()
        lstTemplateAvailableSubParts.EndUpdate()
        'enable
        lstTemplateSubParts.Enabled = True
        lstTemplateAvailableSubParts.Enabled = True
        'set the index to the top-most item
        If lstTemplateSubParts.Items.Count > 0 Then lstTemplateSubParts.SelectedIndex = 0
        If lstTemplateAvailableSubParts.Items.Count > 0 Then lstTemplateAvailableSubParts.SelectedIndex = 0
    End Sub

    Private Sub btnTemplatePriorityAddSubpart_Click(sender As Object, e As EventArgs) Handles btnTemplatePriorityAddSubpart.Click
        Dim l As Integer = lstTemplateAvailableSubParts.SelectedIndex
        ' The button is enabled only while an item is selected, so l is a valid index.
        new_template.Priorities.Add(lstTemplateAvailableSubParts.Items(l).ToString)
        lstTemplateSubParts.Items.Add(lstTemplateAvailableSubParts.Items(l).ToString)
        lstTemplateAvailableSubParts.Items.RemoveAt(l)
        ' The same index is kept after removal, or the previous one when the last item was
        ' removed. For example, removing index 2 of 3 selects 1.
        If lstTemplateAvailableSubParts.Items.Count > l Then
            lstTemplateAvailableSubParts.SelectedIndex = l
        ElseIf lstTemplateAvailableSubParts.Items.Count > 0 Then
            lstTemplateAvailableSubParts.SelectedIndex = l - 1
        Else
            lstTemplateAvailableSubParts.SelectedIndex = -1
        End If
        lstTemplateSubParts.SelectedIndex = lstTemplateSubParts.Items.Count - 1
    End Sub

    Private Sub btnTemplatePriorityRemoveSubPart_Click(sender As Object, e As EventArgs) Handles btnTemplatePriorityRemoveSubPart.Click
        Dim l As Integer = lstTemplateSubParts.SelectedIndex
        ' A removed sub-part goes to the end of the Available list and is selected there.
        lstTemplateAvailableSubParts.Items.Add(lstTemplateSubParts.Items(l).ToString)
        lstTemplateSubParts.Items.RemoveAt(l)
        new_template.Priorities.RemoveAt(l)
        If lstTemplateSubParts.Items.Count > l Then
            lstTemplateSubParts.SelectedIndex = l
        ElseIf lstTemplateSubParts.Items.Count > 0 Then
            lstTemplateSubParts.SelectedIndex = l - 1
        Else
            lstTemplateSubParts.SelectedIndex = -1
        End If
        lstTemplateAvailableSubParts.SelectedIndex = lstTemplateAvailableSubParts.Items.Count - 1
    End Sub

    Private Sub cmbTemplateNewPartName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTemplateNewPartName.SelectedIndexChanged
        Dim i As Integer = cmbTemplateNewPartName.SelectedIndex
        If i > -1 Then
            'list update
            lstTemplatePartSubParts.BeginUpdate()
            lstTemplatePartSubParts.Items.Clear()
            ' cmbTemplateNewPartName is filled from myParts in order, so i addresses the matching
            ' part.
            For Each s In myParts(i).Subparts
                lstTemplatePartSubParts.Items.Add(s)
            Next
            lstTemplatePartSubParts.EndUpdate()
            'change the deafult name of the new issue, avoiding dupes
            txtTemplateNewPartSubparts.Text = GetNewPartName()
        Else
            'empty lists
            lstTemplatePartSubParts.Items.Clear()
            'change the deafult name of the new issue, avoiding dupes
            txtTemplateNewPartSubparts.Text = GetNewPartName()
        End If
        CheckPartName()
    End Sub

    Private Sub cmbTemplateNewPartName_TextChanged(sender As Object, e As EventArgs) Handles cmbTemplateNewPartName.TextChanged
        'browse myParts to seek a duplicate Name
        Dim found As Boolean = False
        ' The loop does not stop at a match; part names are expected to be unique.
        For j = 0 To myParts.Count - 1
            If cmbTemplateNewPartName.Text = myParts(j).Name Then
                cmbTemplateNewPartName.SelectedIndex = j
                ' Selecting an index replaces the text and highlights it. This puts the caret back
                ' at the end, so typing continues where it left off.
                cmbTemplateNewPartName.Select(cmbTemplateNewPartName.Text.Length, 1)
                found = True
            End If
        Next
        If Not found Then
            'if no duplicate part is found, deselect the current selection
            'this also comes after the reselection in the above loop avoiding...
            cmbTemplateNewPartName.SelectedIndex = -1
            ' 'override', the verification charging to 'deselect' an existing selection
            cmbTemplateNewPartName_SelectedIndexChanged(sender, e)
        End If
        CheckPartName()
    End Sub


    ''' <summary>
    ''' This returns the lowest "NewPartN", N from 1, not used by any part. With NewPart1 and
    ''' NewPart3 taken it returns NewPart2. The list is finite, so the loop ends.
    ''' </summary>
    Private Function GetNewPartName() As String
        'check the existing list for lost positions First
        Dim all_parts As New List(Of String)
        For Each part In myParts
            For Each s In part.Subparts
                all_parts.Add(s)
            Next
        Next
        'start a numbering
        Dim n As Integer = 0
        Dim t As String = ""
        Do
            n = n + 1
            t = "NewPart" & n.ToString
        Loop Until all_parts.Contains(t) = False

        Return t
    End Function

    Private Sub txtTemplateNewPartSubparts_TextChanged(sender As Object, e As EventArgs) Handles txtTemplateNewPartSubparts.TextChanged
        CheckPartName()
    End Sub

    Private Sub txtTemplateNewPartSubparts_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTemplateNewPartSubparts.KeyPress
        If e.KeyChar = " " Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub CheckPartName()
        Dim proceed As Boolean = True

        If cmbTemplateNewPartName.Text = "" Then proceed = False
        If txtTemplateNewPartSubparts.Text = "" Then proceed = False

        'if no part file exists with this name, add it
        txtTemplateNewPartSubparts.ForeColor = SystemColors.ControlText
        ' Sub-part names must be unique across all parts, not only within the chosen one.
        For Each part In myParts
            For Each t In part.Subparts
                If txtTemplateNewPartSubparts.Text = t Then
                    'new part name is used, disable "addpart" button
                    proceed = False
                    txtTemplateNewPartSubparts.ForeColor = Color.Red
                End If
            Next
        Next

        btnTemplateAddPart.Enabled = proceed
    End Sub

    Private Sub btnTemplatePriorityUpSubPart_Click(sender As Object, e As EventArgs) Handles btnTemplatePriorityUpSubPart.Click
        Dim i As Integer = lstTemplateSubParts.SelectedIndex
        lstTemplateSubParts.BeginUpdate()
        new_template.Priorities.Insert(i - 1, lstTemplateSubParts.Items(i).ToString)
        ' Priorities and lstTemplateSubParts hold the same items in the same order, so each edit
        ' is applied to both at the same index. Moving up inserts a copy one slot above, which
        ' pushes the original to i + 1, then removes that original. For example, [A,B,C] with i =
        ' 2 becomes [A,C,B,C] and then [A,C,B]. The button is enabled only when i > 0.
        new_template.Priorities.RemoveAt(i + 1)
        lstTemplateSubParts.Items.Insert(i - 1, lstTemplateSubParts.Items(i).ToString)
        lstTemplateSubParts.Items.RemoveAt(i + 1)
        lstTemplateSubParts.EndUpdate()
        lstTemplateSubParts.SelectedIndex = i - 1
    End Sub

    Private Sub btnTemplatePriorityDownSubPart_Click(sender As Object, e As EventArgs) Handles btnTemplatePriorityDownSubPart.Click
        Dim i As Integer = lstTemplateSubParts.SelectedIndex
        lstTemplateSubParts.BeginUpdate()
        new_template.Priorities.Insert(i + 2, lstTemplateSubParts.Items(i).ToString)
        ' Moving down inserts a copy two slots below, then removes the original at i. For example,
        ' [A,B,C] with i = 0 becomes [A,B,A,C] and then [B,A,C]. The button is enabled only when i
        ' < Count - 1.
        new_template.Priorities.RemoveAt(i)
        lstTemplateSubParts.Items.Insert(i + 2, lstTemplateSubParts.Items(i).ToString)
        lstTemplateSubParts.Items.RemoveAt(i)
        lstTemplateSubParts.EndUpdate()
        lstTemplateSubParts.SelectedIndex = i + 1
    End Sub

    Private Sub btnTemplateAddPart_Click(sender As Object, e As EventArgs) Handles btnTemplateAddPart.Click
        'check if a part with the new name exists
        Dim i As Integer = -1
        Dim part As gen2Part
        For j = 0 To myParts.Count - 1
            If cmbTemplateNewPartName.Text = myParts(j).Name Then
                i = j
            End If
        Next
        'new addition
        If i = -1 Then
            ' new_parts counts parts created since this page was initialized.
            new_parts += 1
            'new part
            part.Name = cmbTemplateNewPartName.Text
            ' A new part's folder takes the part's name.
            part.Folder = cmbTemplateNewPartName.Text
            ' A structure's list field starts as Nothing, so it needs its own list before the
            ' first Add.
            part.Subparts = New List(Of String)
            part.Subparts.Add(txtTemplateNewPartSubparts.Text)
            'add it to the parts list
            myParts.Add(part)
            i = myParts.Count - 1
        Else
            'add it to the existing part file
            part = myParts.Item(i)
            part.Subparts.Add(txtTemplateNewPartSubparts.Text)
            myParts.Insert(i, part)
            myParts.RemoveAt(i + 1)
        End If
        'update the listbox
        UpdateTemplatePartsLists()
        'reselect
        cmbTemplateNewPartName.SelectedIndex = i
    End Sub

    Private Sub InitializeTemplateCategoryPage()
        'Categories list
        lstTemplateCategories.BeginUpdate()
        lstTemplateCategories.Items.Clear()
        For Each category In myCategories
            lstTemplateCategories.Items.Add(category.Name)
        Next
        lstTemplateCategories.EndUpdate()

        'Parts list 
        lstTemplateParts.BeginUpdate()
        lstTemplateParts.Items.Clear()
        For Each part In myParts
            lstTemplateParts.Items.Add(part.Name)
        Next
        lstTemplateParts.EndUpdate()

        'top-most selection
        lstTemplateCategories.SelectedIndex = 0

        'update the panels
        grpPageTemplateParts.Visible = False
        grpPageTemplateCategories.Visible = True
        'navigation
        btnBack.Enabled = True
        btnNext.Enabled = True
    End Sub

End Class
