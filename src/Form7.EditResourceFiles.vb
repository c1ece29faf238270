' Builds and runs the resource-editing panel for the template selected in
' lstEditResourceTemplates, creating group boxes, picture boxes, buttons and mask-colour lists at
' run time. A template with Mask colouring gets one normal picture and one mask picture per
' subpart. A template with SubFiles colouring gets a row of numbered file slots per subpart, each
' with a picture and a mask-colour ListView. Each generated control carries its subpart index and
' slot number in its Tag as "subpart_slot" and in its Name, and the click handlers split the Tag
' and search controls by Name to find their siblings. Imports and removals change nothing on disk
' here: they record pending work in manual_src_pics, manual_dst_paths and
' resource_files_to_delete, and GetEditResourceFileIndex maps a slot back to its entry in the file
' list.
Partial Public Class Form7
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole panel from scratch for the selected template, or only clears it when
    ''' nothing is selected. available_subparts is rebuilt here, and the subpart indexes stored in
    ''' every button Tag point into it, so handlers stay valid only until the next rebuild.
    ''' </summary>
    Private Sub UpdateEditResourceFiles()
        If lstEditResourceTemplates.SelectedIndex > -1 Then

            ' Keeps the part's subparts that the template lists in Priorities, in the part's own
            ' order; subparts the template does not prioritise get no group box.
            If myTemplates(lstEditResourceTemplates.SelectedIndex).Coloring = gen2TemplateColoring.Mask Then
                available_subparts = New List(Of String)
                For Each s In myParts(new_manual_part_id).Subparts
                    If myTemplates(lstEditResourceTemplates.SelectedIndex).Priorities.Contains(s) Then
                        available_subparts.Add(s)
                    End If
                Next
                ' The panel stays hidden while its controls are rebuilt and is shown again after
                ' the loop, so the new group boxes appear together.
                pnlEditResources.Visible = False
                pnlEditResources.Controls.Clear()
                Dim w, h As Integer
                w = myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Width
                h = myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Height
                ' y stacks the subpart boxes downward with a 5 px gap: with h = 64 each box is 164
                ' high, so the second box starts at 5 + 169 = 174.
                Dim y As Integer = 5
                For i As Integer = 0 To available_subparts.Count - 1
                    Dim gbx As New GroupBox
                    gbx.Parent = Me.pnlEditResources
                    gbx.Name = "grpSubpart_" & available_subparts(i)
                    gbx.Text = "Subpart : " & available_subparts(i)
                    gbx.Tag = i
                    ' Wide enough for two w-wide pictures side by side, normal at x = 5 and mask
                    ' at x = w + 10; with w = 64 the box is 143 px wide.
                    gbx.Size = New Size(15 + 2 * w, h + 100)
                    gbx.Location = New Point(5, y)
                    y = y + (gbx.Size.Height + 5)

                    Dim lblN As New Label
                    lblN.Parent = gbx
                    lblN.Name = "lblPicNormal_" & available_subparts(i)
                    lblN.AutoSize = True
                    lblN.Text = "Picture:" & vbCrLf & myTemplates(lstEditResourceTemplates.SelectedIndex).Name & " (" & myTemplates(lstEditResourceTemplates.SelectedIndex).Key & ")"
                    lblN.Location = New Point(5, 20)

                    Dim lblM As New Label
                    lblM.Parent = gbx
                    lblM.Name = "lblPicMask_" & available_subparts(i)
                    lblM.AutoSize = True
                    lblM.Text = "Mask picture:" & vbCrLf & myTemplates(lstEditResourceTemplates.SelectedIndex).Name & " (" & myTemplates(lstEditResourceTemplates.SelectedIndex).Key & ")"
                    lblM.Location = New Point(w + 10, 20)

                    ' Keeps the last file of this template whose SubPart matches; if none matches,
                    ' fi stays a fresh instance and its Name is used in the file names below.
                    Dim fi As New gen2FileInfo
                    For Each f In new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex)
                        If f.SubPart = available_subparts(i) Then fi = f
                    Next

                    Dim picN As New PictureBox
                    picN.Parent = gbx
                    picN.Name = "picPicNormal_" & available_subparts(i)
                    picN.Size = New Size(w, h)
                    picN.Image = Nothing
                    picN.BorderStyle = BorderStyle.FixedSingle
                    picN.Location = New Point(5, 50)
                    ' Resource pictures are named Category_Name_FileName.png in the Resources
                    ' folder beside the application; the mask picture adds a "_c" suffix before
                    ' the extension.
                    Dim s As String = new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_" & fi.Name & ".png"
                    With My.Application.Info
                        ' Only an existing file is loaded; otherwise the picture stays empty and
                        ' its Remove button is disabled below.
                        If IO.File.Exists(.DirectoryPath & "\Resources\" & s) Then
                            picN.Image = GetImageFromStream(.DirectoryPath & "\Resources\" & s)
                        End If
                    End With

                    Dim picM As New PictureBox
                    picM.Parent = gbx
                    picM.Name = "picPicMask_" & available_subparts(i)
                    picM.Size = New Size(w, h)
                    picM.Image = Nothing
                    picM.BorderStyle = BorderStyle.FixedSingle
                    picM.Location = New Point(w + 10, 50)
                    s = new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_" & fi.Name & "_c.png"
                    With My.Application.Info
                        If IO.File.Exists(.DirectoryPath & "\Resources\" & s) Then
                            picM.Image = GetImageFromStream(.DirectoryPath & "\Resources\" & s)
                        End If
                    End With


                    Dim btnN As New Button
                    btnN.Parent = gbx
                    btnN.Name = "btnPicNormalImport_" & available_subparts(i)
                    btnN.Text = "Import..."
                    ' The Tag holds the index into available_subparts, which is how the handler
                    ' identifies the subpart.
                    btnN.Tag = i
                    btnN.Size = New Size(65, 30)
                    btnN.Location = New Point(5, 55 + h)
                    AddHandler btnN.Click, AddressOf btnEditResourcesImportPictureNormal_Click

                    Dim btnM As New Button
                    btnM.Parent = gbx
                    btnM.Name = "btnPicMaskImport_" & available_subparts(i)
                    btnM.Text = "Import..."
                    btnM.Tag = i
                    btnM.Size = New Size(65, 30)
                    btnM.Location = New Point(w + 10, 55 + h)
                    AddHandler btnM.Click, AddressOf btnEditResourcesImportPictureMask_Click

                    Dim btnRN As New Button
                    btnRN.Parent = gbx
                    btnRN.Name = "btnPicNormalRemove_" & available_subparts(i)
                    btnRN.Text = "Remove"
                    btnRN.Tag = i
                    btnRN.Size = New Size(65, 30)
                    ' w - 60 puts the 65 px button flush with the right edge of the normal picture
                    ' (5 + w); the mask Remove at 2w - 55 likewise ends at w + 10 + w.
                    btnRN.Location = New Point(w - 60, 55 + h)
                    ' Remove is offered only when a picture was actually loaded from disk.
                    btnRN.Enabled = (Not picN.Image Is Nothing)
                    AddHandler btnRN.Click, AddressOf btnEditResourcesRemovePictureNormal_Click

                    Dim btnRM As New Button
                    btnRM.Parent = gbx
                    btnRM.Name = "btnPicMaskRemove_" & available_subparts(i)
                    btnRM.Text = "Remove"
                    btnRM.Tag = i
                    btnRM.Size = New Size(65, 30)
                    btnRM.Location = New Point(2 * w - 55, 55 + h)
                    btnRM.Enabled = (Not picM.Image Is Nothing)
                    AddHandler btnRM.Click, AddressOf btnEditResourcesRemovePictureMask_Click
                Next
                pnlEditResources.Visible = True


            ElseIf myTemplates(lstEditResourceTemplates.SelectedIndex).Coloring = gen2TemplateColoring.SubFiles Then
                ' Same subpart filtering as the Mask branch: only subparts listed in the
                ' template's Priorities, in the part's order.
                available_subparts = New List(Of String)
                For Each s In myParts(new_manual_part_id).Subparts
                    If myTemplates(lstEditResourceTemplates.SelectedIndex).Priorities.Contains(s) Then available_subparts.Add(s)
                Next
                ' One 16x16 solid swatch per mask colour, so image index j - 1 matches
                ' myMasksColors(j - 1); every mask ListView shares this list.
                imlMaskFile.Images.Clear()
                For i As Integer = 1 To myMasksColors.Count
                    Dim newbmp As Image = New Bitmap(16, 16)
                    Dim g As Graphics = Graphics.FromImage(newbmp)
                    Using b As New SolidBrush(myMasksColors(i - 1).RGB)
                        g.FillRectangle(b, New Rectangle(0, 0, 16, 16))
                    End Using
                    g.Dispose()
                    imlMaskFile.Images.Add(newbmp)
                Next
                pnlEditResources.Controls.Clear()
                Dim w, h As Integer
                w = myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Width
                h = myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Height
                Dim y As Integer = 5
                For i As Integer = 0 To available_subparts.Count - 1
                    Dim gbx As New GroupBox
                    gbx.Parent = Me.pnlEditResources
                    gbx.Name = "grpSubpart_" & available_subparts(i)
                    gbx.Text = "Subpart : " & available_subparts(i)
                    gbx.Tag = i
                    ' Starts 80 wide, enough for the Add file column; each file slot added below
                    ' widens it by that slot's width, w + 160.
                    gbx.Size = New Size(80, h + 100)
                    gbx.Location = New Point(5, y)
                    y = y + (gbx.Size.Height + 5)

                    Dim btnAdd As New Button
                    btnAdd.Parent = gbx
                    btnAdd.Name = "btnAddFile_" & available_subparts(i)
                    btnAdd.Text = "Add file"
                    ' "i_0" means no slot exists yet; once slots are built the Tag becomes
                    ' "i_lastSlot", so the add handler numbers the next slot one higher.
                    btnAdd.Tag = i.ToString & "_0"
                    btnAdd.Size = New Size(65, 30)
                    ' Centres the 30 px button in the h + 100 high box: (h + 100 - 30) / 2; with h
                    ' = 64 it sits at y = 67.
                    btnAdd.Location = New Point(5, Int((h + 70) / 2))
                    AddHandler btnAdd.Click, AddressOf btnEditResourcesAddFile_Click

                    ' Slots are numbered from 1 per subpart, in the order the subpart's files
                    ' appear in the list, which is the numbering GetEditResourceFileIndex relies
                    ' on.
                    Dim cfiles As Integer = 0
                    For Each fl In new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex)
                        If fl.SubPart = available_subparts(i) Then
                            cfiles += 1
                            Dim gbxFile As New GroupBox
                            gbxFile.Parent = gbx
                            gbxFile.Name = "grpFile_" & available_subparts(i) & "_" & cfiles.ToString
                            gbxFile.Text = "File " & cfiles.ToString
                            gbxFile.Tag = cfiles.ToString
                            gbxFile.Size = New Size(w + 160, h + 50)
                            ' Slots run left to right after the 75 px button column; with w = 64,
                            ' slot 2 starts at 75 + 224 = 299.
                            gbxFile.Location = New Point(75 + (cfiles - 1) * (w + 160), 15)
                            gbx.Size = New Size(gbx.Size.Width + gbxFile.Width, gbx.Size.Height)

                            Dim pic As New PictureBox
                            pic.Parent = gbxFile
                            pic.Name = "picFile_" & available_subparts(i) & "_" & cfiles.ToString
                            pic.Size = New Size(w, h)
                            pic.Image = Nothing
                            pic.BorderStyle = BorderStyle.FixedSingle
                            pic.Location = New Point(5, 15)
                            ' Only the normal picture is shown for a sub-file; its mask is chosen
                            ' by colour in the list on the right.
                            Dim s As String = new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_" & fl.Name & ".png"
                            With My.Application.Info
                                If IO.File.Exists(.DirectoryPath & "\Resources\" & s) Then
                                    pic.Image = GetImageFromStream(.DirectoryPath & "\Resources\" & s)
                                End If
                            End With

                            Dim btnP As New Button
                            btnP.Parent = gbxFile
                            btnP.Name = "btnPicImport_" & available_subparts(i) & "_" & cfiles.ToString
                            btnP.Text = "Import..."
                            ' Import, Remove and the ListView all carry "subpartIndex_slot" so
                            ' their handlers can rebuild the control names and find the file
                            ' entry.
                            btnP.Tag = i.ToString & "_" & cfiles.ToString
                            btnP.Size = New Size(65, 30)
                            btnP.Location = New Point(5, h + 15)
                            AddHandler btnP.Click, AddressOf btnEditResourcesImportPictureFile_Click

                            Dim btnR As New Button
                            btnR.Parent = gbxFile
                            btnR.Name = "btnPicRemove_" & available_subparts(i) & "_" & cfiles.ToString
                            btnR.Text = "Remove"
                            btnR.Tag = i.ToString & "_" & cfiles.ToString
                            btnR.Size = New Size(65, 30)
                            btnR.Location = New Point(w - 60, h + 15)
                            btnR.Enabled = (Not pic.Image Is Nothing)
                            AddHandler btnR.Click, AddressOf btnEditResourcesRemovePictureFile_Click

                            Dim lblM As New Label
                            lblM.Parent = gbxFile
                            lblM.Name = "lblMask_" & available_subparts(i) & "_" & cfiles.ToString
                            lblM.Text = "Mask color"
                            lblM.AutoSize = True
                            lblM.Location = New Point(w + 10, 15)

                            ' Single-select list of mask colours; HideSelection off keeps the
                            ' chosen colour highlighted when the list loses focus.
                            Dim lsv As New ListView
                            lsv.Parent = gbxFile
                            lsv.Name = "lsvMask_" & available_subparts(i) & "_" & cfiles.ToString
                            lsv.Size = New Size(145, h + 15)
                            lsv.Location = New Point(w + 10, 30)
                            lsv.Tag = i.ToString & "_" & cfiles.ToString

                            lsv.View = View.SmallIcon
                            lsv.SmallImageList = imlMaskFile
                            lsv.AllowColumnReorder = False
                            lsv.FullRowSelect = True
                            lsv.HeaderStyle = ColumnHeaderStyle.Nonclickable
                            lsv.HideSelection = False
                            lsv.LabelEdit = False
                            lsv.MultiSelect = False
                            lsv.BeginUpdate()
                            lsv.Items.Clear()
                            ' "None" occupies item 0, so mask colour k is item k + 1.
                            lsv.Items.Add("None")
                            For j As Integer = 1 To myMasksColors.Count
                                Dim lvi As New ListViewItem(myMasksColors(j - 1).Name)
                                lvi.ImageIndex = j - 1
                                lsv.Items.Add(lvi)
                            Next
                            lsv.EndUpdate()
                            ' Me.Tag reads "Updating" only while the stored mask is selected
                            ' below; that selection raises SelectedIndexChanged on the handler
                            ' attached just before it.
                            Me.Tag = "Updating"
                            AddHandler lsv.SelectedIndexChanged, AddressOf lsvEditResourceMask_SelectedIndexChanged
                            ' MaskID is offset by one for the "None" item: MaskID -1 selects
                            ' "None", MaskID 2 selects the third colour at item 3. Values outside
                            ' -1 to count - 1 have no matching item.
                            lsv.Items(fl.MaskID + 1).Selected = True
                            Me.Tag = ""
                            ' Records the highest slot built so far for this subpart on its Add
                            ' file button.
                            btnAdd.Tag = i.ToString & "_" & cfiles.ToString
                        End If
                    Next


                Next


            End If

        Else
            ' No template selected: the panel is simply emptied.
            pnlEditResources.Controls.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Appends a new file entry for the subpart in the Tag and builds one more slot box in that
    ''' subpart's group, using the same layout and naming as UpdateEditResourceFiles. The new slot
    ''' number is the Tag's last slot plus one, e.g. "1_2" makes slot 3 of subpart 1.
    ''' </summary>
    Private Sub btnEditResourcesAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = sender
        Dim s() As String = Split(btn.Tag.ToString, "_")
        Dim id As Integer = Val(s(0))
        Dim fid As Integer = Val(s(1)) + 1
        Dim width As Integer = myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Width
        Dim height As Integer = myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Height

        Dim fi As New gen2FileInfo
        ' A new file starts with no mask file and MaskID -1, which matches the "None" item
        ' selected below.
        fi.hasMaskFile = False
        fi.MaskID = -1
        fi.Template = myTemplates(lstEditResourceTemplates.SelectedIndex).Key
        fi.SubPart = available_subparts(id)
        ' The number is the template's file count plus one across all subparts: with 3 files
        ' already listed, the new file is named Key_SubPart_4.
        fi.Name = fi.Template & "_" & fi.SubPart & "_" & (new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex).Count + 1).ToString
        new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex).Add(fi)

        Dim gbxParent As New GroupBox
        ' Finds the subpart's group box by name; if no control matches, gbxParent stays a new,
        ' unattached GroupBox.
        For Each c In pnlEditResources.Controls
            If CType(c, Control).Name = "grpSubpart_" & available_subparts(id) Then gbxParent = c
        Next

        Dim gbxFile As New GroupBox
        gbxFile.Parent = gbxParent
        gbxFile.Name = "grpFile_" & available_subparts(id) & "_" & fid.ToString
        gbxFile.Text = "File " & fid.ToString
        gbxFile.Tag = fid.ToString
        gbxFile.Size = New Size(width + 160, height + 50)
        ' Same placement as in the rebuild: slot fid starts at 75 + (fid - 1) * (width + 160), and
        ' the parent box widens by one slot width.
        gbxFile.Location = New Point(75 + (fid - 1) * (width + 160), 15)
        gbxParent.Size = New Size(gbxParent.Size.Width + gbxFile.Width, gbxParent.Size.Height)

        Dim pic As New PictureBox
        pic.Parent = gbxFile
        pic.Name = "picFile_" & available_subparts(id) & "_" & fid.ToString
        pic.Size = New Size(width, height)
        pic.Image = Nothing
        pic.BorderStyle = BorderStyle.FixedSingle
        pic.Location = New Point(5, 15)

        Dim btnP As New Button
        btnP.Parent = gbxFile
        btnP.Name = "btnPicImport_" & available_subparts(id) & "_" & fid.ToString
        btnP.Text = "Import..."
        btnP.Tag = id.ToString & "_" & fid.ToString
        btnP.Size = New Size(65, 30)
        btnP.Location = New Point(5, height + 15)
        AddHandler btnP.Click, AddressOf btnEditResourcesImportPictureFile_Click

        Dim btnR As New Button
        btnR.Parent = gbxFile
        btnR.Name = "btnPicRemove_" & available_subparts(id) & "_" & fid.ToString
        btnR.Text = "Remove"
        btnR.Tag = id.ToString & "_" & fid.ToString
        btnR.Size = New Size(65, 30)
        btnR.Location = New Point(width - 60, height + 15)
        ' The new slot has no picture yet, so Remove starts disabled.
        btnR.Enabled = False
        AddHandler btnR.Click, AddressOf btnEditResourcesRemovePictureFile_Click

        Dim lblM As New Label
        lblM.Parent = gbxFile
        lblM.Name = "lblMask_" & available_subparts(id) & "_" & fid.ToString
        lblM.Text = "Mask color"
        lblM.AutoSize = True
        lblM.Location = New Point(width + 10, 15)

        Dim lsv As New ListView
        lsv.Parent = gbxFile
        lsv.Name = "lsvMask_" & available_subparts(id) & "_" & fid.ToString
        lsv.Size = New Size(145, height + 15)
        lsv.Location = New Point(width + 10, 30)
        lsv.Tag = id.ToString & "_" & fid.ToString
        lsv.View = View.SmallIcon
        lsv.SmallImageList = imlMaskFile
        lsv.AllowColumnReorder = False
        lsv.FullRowSelect = True
        lsv.HeaderStyle = ColumnHeaderStyle.Nonclickable
        lsv.HideSelection = False
        lsv.LabelEdit = False
        lsv.MultiSelect = False
        lsv.BeginUpdate()
        lsv.Items.Clear()
        lsv.Items.Add("None")
        For j As Integer = 1 To myMasksColors.Count
            Dim lvi As New ListViewItem(myMasksColors(j - 1).Name)
            lvi.ImageIndex = j - 1
            lsv.Items.Add(lvi)
        Next
        lsv.EndUpdate()
        AddHandler lsv.SelectedIndexChanged, AddressOf lsvEditResourceMask_SelectedIndexChanged
        ' Unlike the rebuild, Me.Tag is not set to "Updating" around this selection of "None".
        lsv.Items(0).Selected = True

        ' Stores the new slot number so the next click on this button creates slot fid + 1.
        btn.Tag = id.ToString & "_" & fid.ToString
    End Sub

    ''' <summary>
    ''' Lets the user pick a PNG for one sub-file slot and accepts it only when its size matches the
    ''' template's Dimension exactly.
    ''' </summary>
    Private Sub btnEditResourcesImportPictureFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = sender
        Dim s() As String = Split(btn.Tag.ToString, "_")
        Dim id As Integer = Val(s(0))
        Dim fid As Integer = Val(s(1))

        ' Walks down by name from the subpart's box to the slot box to its picture and Remove
        ' button; names follow the "prefix_subpart_slot" pattern built in UpdateEditResourceFiles
        ' and btnEditResourcesAddFile_Click.
        Dim gbxPart As New GroupBox
        For Each c In pnlEditResources.Controls
            If CType(c, Control).Name = "grpSubpart_" & available_subparts(id) Then gbxPart = c
        Next
        Dim gbxFile As New GroupBox
        For Each c In gbxPart.Controls
            If CType(c, Control).Name = "grpFile_" & available_subparts(id) & "_" & fid.ToString Then gbxFile = c
        Next
        Dim pic As New PictureBox
        Dim btnRem As New Button
        For Each c In gbxFile.Controls
            If CType(c, Control).Name = "picFile_" & available_subparts(id) & "_" & fid.ToString Then pic = c
            If CType(c, Control).Name = "btnPicRemove_" & available_subparts(id) & "_" & fid.ToString Then btnRem = c
        Next

        Dim frmO As New OpenFileDialog
        frmO.CheckFileExists = True
        frmO.CheckPathExists = True
        frmO.Filter = "PNG Image (*.png)|*.png"
        frmO.Multiselect = False
        frmO.ReadOnlyChecked = False
        frmO.ShowHelp = False
        frmO.ShowReadOnly = False
        frmO.Title = "Select the picture file for subpart " & available_subparts(id)
        If frmO.ShowDialog = DialogResult.OK Then
            Dim pic_tmp As Image = GetImageFromStream(frmO.FileName)
            ' Both width and height must equal the template's Dimension; any other size is
            ' rejected with a warning.
            If pic_tmp.Width = myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Width And pic_tmp.Height = myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Height Then
                ' Maps the per-subpart slot number to the file's position in the template's whole
                ' file list.
                Dim fi As gen2FileInfo = new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex)(GetEditResourceFileIndex(id, fid))
                Dim s0 As String = new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_" & fi.Name & ".png"
                ' Drops any earlier pending import for this slot, both its image and its
                ' destination name, before recording the new pair, so a slot has one pending
                ' import at a time.
                If manual_src_pics.Contains(pic.Image) Then manual_src_pics.Remove(pic.Image)
                If manual_dst_paths.Contains(s0) Then manual_dst_paths.Remove(s0)
                pic.Image = pic_tmp
                ' manual_src_pics gets the image and manual_dst_paths a bare file name;
                ' resource_files_to_delete elsewhere holds full paths.
                manual_src_pics.Add(pic.Image)
                manual_dst_paths.Add(s0)
                btnRem.Enabled = True
            Else
                MessageBox.Show("The selected picture does not match the dimension of the " & myTemplates(lstEditResourceTemplates.SelectedIndex).Name & " template. It should be " & myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Width.ToString & " x " & myTemplates(lstEditResourceTemplates.SelectedIndex).Dimension.Height.ToString & ".", "Wrong dimensions", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' A rejected picture is never displayed, so it is disposed here.
                pic_tmp.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears a sub-file slot: queues the existing resource file for deletion, drops any pending
    ''' import for it, and disables Remove.
    ''' </summary>
    Private Sub btnEditResourcesRemovePictureFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = sender
        Dim s() As String = Split(btn.Tag.ToString, "_")
        Dim id As Integer = Val(s(0))
        Dim fid As Integer = Val(s(1))

        Dim gbxPart As New GroupBox
        For Each c In pnlEditResources.Controls
            If CType(c, Control).Name = "grpSubpart_" & available_subparts(id) Then gbxPart = c
        Next
        Dim gbxFile As New GroupBox
        For Each c In gbxPart.Controls
            If CType(c, Control).Name = "grpFile_" & available_subparts(id) & "_" & fid.ToString Then gbxFile = c
        Next
        Dim pic As New PictureBox
        Dim btnRem As New Button
        For Each c In gbxFile.Controls
            If CType(c, Control).Name = "picFile_" & available_subparts(id) & "_" & fid.ToString Then pic = c
            If CType(c, Control).Name = "btnPicRemove_" & available_subparts(id) & "_" & fid.ToString Then btnRem = c
        Next

        ' The file entry is found through the slot number, exactly as in the import handler, so
        ' both handlers build the same file name s0.
        Dim fi As gen2FileInfo = new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex)(GetEditResourceFileIndex(id, fid))
        Dim s0 As String = new_manual_ressource.Category & "_" & new_manual_ressource.Name & "_" & fi.Name & ".png"
        With My.Application.Info
            If IO.File.Exists(.DirectoryPath & "\Resources\" & s0) Then
                ' Queued as a full path and only once, however often Remove is pressed for the
                ' same file.
                If Not resource_files_to_delete.Contains(.DirectoryPath & "\Resources\" & s0) Then resource_files_to_delete.Add(.DirectoryPath & "\Resources\" & s0)
            End If
        End With
        ' Drops any pending import for this slot, so a picture imported and then removed is not
        ' written.
        If manual_src_pics.Contains(pic.Image) Then manual_src_pics.Remove(pic.Image)
        If manual_dst_paths.Contains(s0) Then manual_dst_paths.Remove(s0)
        pic.Image = Nothing
        btn.Enabled = False

    End Sub

    ''' <summary>
    ''' The position, in the selected template's file list, of file slot fid (from 1) of subpart
    ''' available_subparts(id): slots are numbered per subpart, the list holds every subpart's files
    ''' in the order the slots were built.
    ''' </summary>
    Private Function GetEditResourceFileIndex(id As Integer, fid As Integer) As Integer
        ' Only the selected template's files are scanned, so the result is an index into that
        ' list.
        Dim files As List(Of gen2FileInfo) = new_manual_ressource.Files(lstEditResourceTemplates.SelectedIndex)
        Dim slot As Integer = 0
        ' With subparts A, B, A in the list and available_subparts(id) = A, fid = 2 returns 2, the
        ' index of the second A.
        For i As Integer = 0 To files.Count - 1
            If files(i).SubPart = available_subparts(id) Then
                slot += 1
                If slot = fid Then Return i
            End If
        Next
        ' -1 means the subpart has fewer than fid files in the list.
        Return -1
    End Function

End Class
