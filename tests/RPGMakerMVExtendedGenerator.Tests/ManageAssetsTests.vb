Imports RPG_Maker_MV_Extended_Generator

''' <summary>
''' Each test opens Form3 from a main window started by Advanced(), makes its changes, and presses
''' OK. It then checks the globals, the files under Resources and the preview. Checks inside For i =
''' 1 To 2 run once on the live window and once after Restart, so they also hold for the data
''' reloaded from data.dat.
''' </summary>
Public Class ManageAssetsTests

    ''' <summary>
    ''' Starts on a fresh folder in Advanced mode with the sample imported. Each layer the import
    ''' marks as masked has its mask: the damage bodies get one, the second male body is left out.
    ''' </summary>
    Private Shared Function Advanced() As Form6
        FreshFolder()
        Dim w = MainWindow()
        w.Show()
        w.mnuModeAdvanced.PerformClick()
        Dim folder = GeneratorFolder()
        ' Without p02 the sample leaves four resources, one body and one front hair for each
        ' category. This makes Pick's element 1 the p01 body.
        File.Delete(Path.Combine(folder, "TV", "Male", "TV_Body_p02.png"))
        For Each cat In {"Male", "Female"}
            ' The damage bodies get mask pictures of their own; the rest of the input comes
            ' unchanged from the sample.
            Picture(Path.Combine(folder, "TVD", cat, "TVD_Body_p01_c.png"), 144, 48, Skin)
        Next
        ImportThroughForm2(w, folder)
        Return w
    End Function

    ''' <summary>
    ''' Opens "Manage assets..." from the main window, runs steps on Form3 from its own message loop
    ''' (so its message boxes and file dialogs get answered), then presses OK.
    ''' </summary>
    Private Shared Sub Manage(w As Form6, steps As Action(Of Form3))
        Ui.Dialog(Of Form3)(w.mnuManageAssets, Sub(f)
                                                   steps(f)
                                                   f.btnOK.PerformClick()
                                               End Sub)
    End Sub

    ''' <summary>Closes the main window and starts it again in Advanced mode, from data.dat.</summary>
    Private Shared Function Restart(w As Form6) As Form6
        w = Restarted(w)
        ' Advanced is chosen again after the restart so that the checks read the Advanced data.
        w.mnuModeAdvanced.PerformClick()
        Return w
    End Function

    Private Shared Function Res(name As String) As String
        Return Path.Combine(MyPath, "Resources", name)
    End Function

    ''' <summary>Picks the category, the part and the first resource in the main window.</summary>
    Private Shared Sub Pick(w As Form6, category As String, part As String)
        ' IndexOf gives -1 for a name that is missing, which clears the selection. Element 1 is
        ' the first resource after the "none" entry.
        w.lstCategory.SelectedIndex = w.lstCategory.Items.IndexOf(category)
        w.lstParts.SelectedIndex = w.lstParts.Items.IndexOf(part)
        w.lstElements.Items(1).Selected = True
    End Sub

    <Fact>
    Public Sub TemplatesAreAddedRenamedAndRemoved()
        Ui.Run(Sub()
                   Dim w = Advanced()
                   Manage(w, Sub(m)
                                 ' A file whose picture is not imported yet, and a stale picture left
                                 ' under the name that the key change gives.
                                 m.TabControl1.SelectedTab = m.TabPage4
                                 m.cmbFileTemplate.SelectedIndex = 1
                                 m.btnAddFile.PerformClick()
                                 Picture(Res("Male_Kadokawa_Body_p01_TW_Body.png"), 144, 192, Color.Black)
                                 m.TabControl1.SelectedTab = m.TabPage1
                                 m.btnAddTemplate.PerformClick()
                                 ' An added template gets a generated name with the key Key1 and a
                                 ' size of 100 × 100.
                                 Assert.Equal("New template (Key1) - 100 × 100", m.lstTemplates.Text)
                                 m.lstTemplates.SelectedIndex = 1
                                 m.txtTemplateKey.Text = "SV"
                                 ' SV already belongs to template 3, so the update is refused with
                                 ' a message box answered OK, and the key box goes back to TV.
                                 Ui.Answer(DialogResult.OK)
                                 m.btnUpdateTemplate.PerformClick()
                                 Assert.Contains("Duplicate key", Ui.Messages.Last())
                                 Assert.Equal("TV", m.txtTemplateKey.Text)
                                 ' Changing TV to TW renames that template's resource files. The
                                 ' mask takes the TW name, and the grey picture replaces the stale
                                 ' black one, which is why the preview still reads Grey.
                                 m.txtTemplateKey.Text = "TW"
                                 m.btnUpdateTemplate.PerformClick()
                                 m.lstTemplates.SelectedIndex = 4
                                 Ui.Answer(DialogResult.Yes)
                                 ' Index 4 is the template added above, and removing it asks
                                 ' first.
                                 m.btnRemoveTemplate.PerformClick()
                             End Sub)
                   Assert.True(File.Exists(Res("Male_Kadokawa_Body_p01_TW_Body_c.png")))
                   Assert.False(File.Exists(Res("Male_Kadokawa_Body_p01_TV_Body.png")))
                   For i = 1 To 2
                       Assert.Equal({"FG", "TW", "TVD", "SV"}, myTemplates.Select(Function(t) t.Key).ToArray())
                       ' The renamed TW template keeps the TV grid of 4 by 2 elements per sheet.
                       Assert.Equal(New Point(4, 2), myTemplates(1).ElementsPerSheet)
                       Pick(w, "Male", "Body")
                       Assert.Equal(Grey, PreviewPixel(w, "TW", 30, 30).R)
                       w = Restart(w)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub ANewTemplateIsExportedAsASheetOfOneCell()
        Ui.Run(Sub()
                   Dim w = Advanced()
                   Manage(w, Sub(m)
                                 m.btnAddTemplate.PerformClick()
                                 ' X places the template in the preview, so with 720 the new
                                 ' 100-pixel cell spans 720 to 819 across.
                                 m.txtTemplateX.Text = "720"
                                 m.btnUpdateTemplate.PerformClick()
                             End Sub)
                   Pick(w, "Male", "Body")
                   Dim sheet = Path.Combine(Scratch(), "sheet.png")
                   ' The export window, Form8, is answered by choosing the sheet path and pressing
                   ' its export button.
                   Ui.Answer(New Action(Of Form)(Sub(f)
                                                     Ui.Answer(sheet)
                                                     CType(f, Form8).btnExportPicture.PerformClick()
                                                 End Sub))
                   ' A right click at x 770 falls inside the new template's span, so the context
                   ' menu offers to export that template.
                   Raise(w, "picPreview_MouseDown", New MouseEventArgs(MouseButtons.Right, 1, 770, 50, 0))
                   Assert.Equal("Export New template (Key1)...", w.mnuContextExport.Text)
                   w.cMenu.Close()
                   w.mnuContextExport.PerformClick()
                   ' The exported sheet is a single cell at the template's own 100 × 100 size.
                   Assert.Equal(New Size(100, 100), GetImageFromStream(sheet).Size)
               End Sub)
    End Sub

    <Fact>
    Public Sub AddingAPartKeepsTheSelectedCategorysTicks()
        Ui.Run(Sub()
                   Dim w = Advanced()
                   Manage(w, Sub(m)
                                 m.TabControl1.SelectedTab = m.TabPage2
                                 m.lstCategories.SelectedIndex = 0
                                 ' The new part is appended as part 19, after the sample parts 0
                                 ' to 18.
                                 m.btnAddNewPart.PerformClick()
                                 m.lstParts.SetItemChecked(19, True)
                                 m.btnUpdateCategoryName.PerformClick()
                             End Sub)
                   ' Category 0 keeps its ticks on the existing parts and gains the new part 19,
                   ' so the set is exactly 0 to 19.
                   Assert.Equal(Enumerable.Range(0, 20), myCategories(0).Parts.OrderBy(Function(p) p))
               End Sub)
    End Sub

    <Fact>
    Public Sub CategoriesAreAddedRenamedDuplicatedAndRemoved()
        Ui.Run(Sub()
                   Dim w = Advanced()
                   Manage(w, Sub(m)
                                 m.TabControl1.SelectedTab = m.TabPage2
                                 m.btnAddCategory.PerformClick()
                                 ' The new category Elf is given only part 2, which is Front Hair.
                                 m.txtCategoryName.Text = "Elf"
                                 m.lstParts.SetItemChecked(2, True)
                                 m.btnUpdateCategoryName.PerformClick()
                                 m.lstCategories.SelectedIndex = 0
                                 ' Duplicating category 0 (Male) adds Male_Copy with all of Male's
                                 ' parts.
                                 m.btnDuplicateCategory.PerformClick()
                                 m.lstCategories.SelectedIndex = 1
                                 Ui.Answer(DialogResult.Yes)
                                 ' Index 1 is Female, and removing it, answered Yes, deletes its
                                 ' resources together with their files.
                                 m.btnRemoveCategory.PerformClick()
                                 m.lstCategories.SelectedIndex = 0
                                 m.txtCategoryName.Text = "Man"
                                 ' Renaming Male to Man renames its resources' files, including
                                 ' the mask and the icon.
                                 m.btnUpdateCategoryName.PerformClick()
                                 m.TabControl1.SelectedTab = m.TabPage4
                                 m.dataResources.Rows(0).Selected = True
                                 Assert.Equal("Man", m.dataResources.Rows(0).Cells(0).Value)
                                 ' Updated unchanged, the resource stays under Man with its files: no question is asked.
                                 m.btnUpdateResource.PerformClick()
                             End Sub)
                   Assert.False(File.Exists(Res("Female_Kadokawa_Body_p01_TV_Body.png")))
                   Assert.True(File.Exists(Res("Man_Kadokawa_Body_p01_TV_Body_c.png")))
                   Assert.True(File.Exists(Res("Man_Kadokawa_Body_p01_icon.png")))
                   For i = 1 To 2
                       Assert.Equal({"Man", "Kid", "Elf", "Male_Copy"}, w.lstCategory.Items.Cast(Of String).ToArray())
                       Pick(w, "Man", "Body")
                       Assert.Equal(Grey, PreviewPixel(w, "TV", 30, 30).R)
                       ' Two of the four resources remain: Man's body and Man's front hair.
                       Assert.Equal(2, myResources.Count)
                       w.lstCategory.SelectedIndex = 2
                       Assert.Equal({"Front Hair"}, w.lstParts.Items.Cast(Of String).ToArray())
                       w.lstCategory.SelectedIndex = 3
                       ' Male_Copy lists all 19 parts, as copied from Male.
                       Assert.Equal(19, w.lstParts.Items.Count)
                       w = Restart(w)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub PartsAreAddedRenamedMovedAndRemoved()
        Ui.Run(Sub()
                   Dim w = Advanced()
                   Manage(w, Sub(m)
                                 m.TabControl1.SelectedTab = m.TabPage2
                                 m.btnAddNewPart.PerformClick()
                                 Assert.Equal(19, m.lstParts.SelectedIndex)
                                 m.txtPartFolder.Text = "Body"
                                 Ui.Answer(DialogResult.OK)
                                 ' The folder Body is already used by another part, so the update
                                 ' is refused with a message. The new part is then removed.
                                 m.btnUpdatePart.PerformClick()
                                 Assert.Contains("Duplicate key", Ui.Messages.Last())
                                 m.btnRemovePart.PerformClick()
                                 m.lstParts.SelectedIndex = 2
                                 m.txtPartName.Text = "Fringe"
                                 Ui.Answer(DialogResult.Yes)
                                 ' Part 2, Front Hair, is renamed Fringe, and the question this
                                 ' raises is answered Yes.
                                 m.btnUpdatePart.PerformClick()
                                 m.lstParts.SelectedIndex = 1
                                 ' Moving part 1 up puts Face before Body in myParts.
                                 m.btnPartUp.PerformClick()
                             End Sub)
                   For i = 1 To 2
                       Assert.Equal({"Face", "Body", "Fringe"}, myParts.Take(3).Select(Function(p) p.Name).ToArray())
                       Assert.Equal(19, myParts.Count)
                       Pick(w, "Male", "Fringe")
                       ' The main window still lists Body before Face, even though myParts has
                       ' Face first.
                       Assert.Equal({"Body", "Face", "Fringe"}, w.lstParts.Items.Cast(Of String).Take(3).ToArray())
                       Assert.Equal(Grey, PreviewPixel(w, "TV", 30, 30).R)
                       w = Restart(w)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub SubpartsAreAddedAndRemoved()
        Ui.Run(Sub()
                   Dim w = Advanced()
                   Manage(w, Sub(m)
                                 m.TabControl1.SelectedTab = m.TabPage2
                                 m.lstParts.SelectedIndex = 0
                                 ' Body gets a new subpart named Scar, and its subpart 1 is
                                 ' removed. The update asks before deleting files and is answered
                                 ' Yes.
                                 m.btnSubPartAdd.PerformClick()
                                 m.txtSubPartName.Text = "Scar"
                                 m.lstSubParts.SelectedIndex = 1
                                 m.btnSubPartRemove.PerformClick()
                                 Ui.Answer(DialogResult.Yes)
                                 m.btnUpdatePart.PerformClick()
                             End Sub)
                   ' The files of the removed subpart go with it.
                   Assert.False(File.Exists(Res("Male_Kadokawa_Body_p01_SV_body.png")))
                   Assert.False(File.Exists(Res("Male_Kadokawa_Body_p01_SV_body_c.png")))
                   For i = 1 To 2
                       Assert.Equal({"Body", "Scar"}, myParts(0).Subparts.ToArray())
                       ' Files(3) is the SV template's file list, which is emptied together with
                       ' the subpart.
                       Assert.Empty(myResources(0).Files(3))
                       ' The TVD template keeps its grid of 4 by 8 elements per sheet.
                       Assert.Equal(New Point(4, 8), myTemplates(2).ElementsPerSheet)
                       Pick(w, "Male", "Body")
                       ' The side view drew its body as "body", which is gone from its drawing order.
                       Assert.Equal(0, PreviewPixel(w, "SV", 30, 30).A)
                       Assert.Equal(Grey, PreviewPixel(w, "TV", 30, 30).R)
                       w = Restart(w)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub DrawingOrderIsEditedAndReset()
        Ui.Run(Sub()
                   Dim w = Advanced()
                   Manage(w, Sub(m)
                                 m.TabControl1.SelectedTab = m.TabPage3
                                 ' Body is taken out of TV's drawing order, and the remaining
                                 ' entry at index 1 is moved up before the order is saved.
                                 m.lstTemplatePriority.SelectedIndex = 1
                                 m.lstTemplateSubParts.SelectedItem = "Body"
                                 m.btnPriorityRemoveSubPart.PerformClick()
                                 m.lstTemplateSubParts.SelectedIndex = 1
                                 m.btnPriorityUpSubPart.PerformClick()
                                 m.btnUpdateTemplatePriority.PerformClick()
                             End Sub)
                   For i = 1 To 2
                       ' With Body gone, Cloak2 has moved above Wing2.
                       Assert.Equal({"Cloak2", "Wing2", "Tail2"}, myTemplates(1).Priorities.Take(3).ToArray())
                       Assert.DoesNotContain("Body", myTemplates(1).Priorities)
                       Pick(w, "Male", "Body")
                       ' The TV preview no longer draws the body, so the pixel is transparent.
                       Assert.Equal(0, PreviewPixel(w, "TV", 30, 30).A)
                       w = Restart(w)
                   Next
                   Manage(w, Sub(m)
                                 m.TabControl1.SelectedTab = m.TabPage3
                                 m.lstTemplatePriority.SelectedIndex = 1
                                 ' Reset restores the default order, which starts with Wing2 and
                                 ' draws Body again.
                                 m.btnResetPriorities.PerformClick()
                             End Sub)
                   For i = 1 To 2
                       Assert.Equal("Wing2", myTemplates(1).Priorities(0))
                       Pick(w, "Male", "Body")
                       Assert.Equal(Grey, PreviewPixel(w, "TV", 30, 30).R)
                       w = Restart(w)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub MaskColoursAreAddedEditedAndRemoved()
        Ui.Run(Sub()
                   Dim w = Advanced()
                   Manage(w, Sub(m)
                                 m.TabControl1.SelectedTab = m.TabPage3
                                 m.lstMask.SelectedItems.Clear()
                                 ' With no mask selected, Remove is disabled.
                                 Assert.False(m.btnRemoveMask.Enabled)
                                 m.btnAddMask.PerformClick()
                                 m.btnAddMask.PerformClick()
                                 ' The two added masks sit on top of the 24 existing ones.
                                 Assert.Equal(26, m.lstMask.Items.Count)
                                 ' Remove takes one back off, leaving 25, so item 24 is the last
                                 ' mask and the one that gets the new colour.
                                 m.btnRemoveMask.PerformClick()
                                 m.lstMask.Items(24).Selected = True
                                 Ui.Answer(Choosing(Of ColorDialog)(Sub(d) d.Color = Color.FromArgb(10, 200, 30)))
                                 m.btnEditMask.PerformClick()
                                 ' The face picture of the first male body takes the new colour.
                                 m.TabControl1.SelectedTab = m.TabPage4
                                 m.dataResources.Rows(0).Selected = True
                                 ' The file's mask list has one more item than the 25 masks, so
                                 ' item 25 is mask 24, the one just edited.
                                 Assert.Equal(26, m.lstFileMask.Items.Count)
                                 m.lstFileMask.Items(25).Selected = True
                                 m.btnUpdateFileData.PerformClick()
                                 ' A mask before the ones the files use goes: theirs move down one.
                                 m.TabControl1.SelectedTab = m.TabPage3
                                 m.lstMask.Items(10).Selected = True
                                 ' Removing mask 10 leaves 24 masks. The edited mask moves down
                                 ' from 24 to 23, while mask 0 keeps its index.
                                 m.btnRemoveMask.PerformClick()
                             End Sub)
                   For i = 1 To 2
                       Assert.Equal(24, myMasksColors.Count)
                       Assert.Equal(Color.FromArgb(10, 200, 30).ToArgb(), myMasksColors(23).RGB.ToArgb())
                       ' The body's mask colours list the face's 23 first, then the skin mask 0.
                       Assert.Equal({23, 0}, myResources(0).MaskColors.ToArray())
                       Pick(w, "Male", "Body")
                       Assert.Equal(2, w.lstColors.Items.Count)
                       ' Colour 1 is the face's mask colour, the first one its files use.
                       w.lstGradients.Items(1).Selected = True
                       ' The face picture is grey 200, and gradient 1 at column 255 - 200 = 55
                       ' gives (255, 200, 200).
                       Assert.Equal(Color.FromArgb(255, 200, 200).ToArgb(), PreviewPixel(w, "FG", 30, 30).ToArgb())
                       w = Restart(w)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub AResourceIsAddedWithItsIconAndFiles()
        Ui.Run(Sub()
                   Dim w = Advanced()
                   Dim dir = Scratch()
                   Picture(Path.Combine(dir, "icon.png"), 64, 64, Color.Green)
                   Picture(Path.Combine(dir, "wrong.png"), 144, 144, Color.Gray)
                   Picture(Path.Combine(dir, "hair.png"), 144, 192, Color.FromArgb(150, 150, 150))
                   Picture(Path.Combine(dir, "mask.png"), 144, 192, Hair)
                   Manage(w, Sub(m)
                                 m.TabControl1.SelectedTab = m.TabPage4
                                 m.btnAddResource.PerformClick()
                                 m.txtResourceName.Text = "Bob"
                                 ' Category 1 is Female, whose part list has no Beard.
                                 m.cmbResourceCategory.SelectedIndex = 1
                                 Assert.DoesNotContain("Beard", m.cmbResourcePart.Items.Cast(Of String))
                                 m.cmbResourcePart.SelectedItem = "Front Hair"
                                 Ui.Answer(Path.Combine(dir, "icon.png"))
                                 m.btnImportIcon.PerformClick()
                                 ' The resource and its icon are saved before any file is added,
                                 ' which gives Female_Bob_icon.png.
                                 m.btnUpdateResource.PerformClick()
                                 m.cmbFileTemplate.SelectedIndex = 1
                                 m.btnAddFile.PerformClick()
                                 m.cmbFileSubPart.SelectedItem = "FrontHair1"
                                 Ui.Answer(Path.Combine(dir, "wrong.png"), DialogResult.OK)
                                 ' A 144 × 144 picture does not match the 144 × 192 TV size, so it
                                 ' is refused and the file keeps no picture.
                                 m.btnImportFile.PerformClick()
                                 Assert.Contains("Wrong dimensions", Ui.Messages.Last())
                                 Assert.Null(m.picFile.Image)
                                 ' The dialog answers are used in order: the hair picture first,
                                 ' then the mask picture.
                                 Ui.Answer(Path.Combine(dir, "hair.png"), Path.Combine(dir, "mask.png"))
                                 m.btnImportFile.PerformClick()
                                 m.btnImportMaskFile.PerformClick()
                                 m.btnUpdateFileData.PerformClick()
                                 ' Two files with no picture yet: the second is updated as it is.
                                 m.btnAddFile.PerformClick()
                                 m.btnAddFile.PerformClick()
                                 m.btnUpdateFileData.PerformClick()
                                 ' The updated file has no picture, so nothing is written under
                                 ' its name.
                                 Assert.False(File.Exists(Res("Female_Bob_TV_FrontHair_3.png")))
                                 ' With the middle file gone, a new one takes a name of its own.
                                 m.lstResourceFiles.SelectedIndex = 1
                                 m.btnRemoveFile.PerformClick()
                                 m.btnAddFile.PerformClick()
                                 Assert.Equal(3, m.lstResourceFiles.Items.Cast(Of String).Distinct().Count())
                             End Sub)
                   Assert.True(File.Exists(Res("Female_Bob_icon.png")))
                   Assert.True(File.Exists(Res("Female_Bob_TV_FrontHair1_1_c.png")))
                   For i = 1 To 2
                       Dim bob = myResources.Last()
                       Assert.Equal({"Female", "Front Hair", "Bob", "True"}, {bob.Category, bob.Part, bob.Name, bob.hasIcon.ToString()})
                       ' Bob's only mask index is 2.
                       Assert.Equal({2}, bob.MaskColors.ToArray())
                       Pick(w, "Female", "Front Hair")
                       ' Element 2 is Bob, after "none" and the sample front hair.
                       w.lstElements.Items(2).Selected = True
                       ' The preview shows hair.png's grey of 150.
                       Assert.Equal(150, PreviewPixel(w, "TV", 30, 30).R)
                       w = Restart(w)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub AnAddedOrUpdatedResourceIsRemoved()
        Ui.Run(Sub()
                   Dim w = Advanced()
                   Manage(w, Sub(m)
                                 m.TabControl1.SelectedTab = m.TabPage4
                                 For Each updated In {False, True}
                                     m.btnAddResource.PerformClick()
                                     If updated Then m.btnUpdateResource.PerformClick()
                                     Ui.Answer(DialogResult.Yes)
                                     m.btnRemoveResource.PerformClick()
                                     ' After each removal the grid selects row 0 again. Both the
                                     ' new resource and the updated one are removed, so four
                                     ' resources remain.
                                     Assert.Equal({0}, m.dataResources.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Index).ToArray())
                                 Next
                             End Sub)
                   Assert.Equal(4, myResources.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub ResourcesLoseMasksAndFilesAreRenamedAndRemoved()
        Ui.Run(Sub()
                   Dim w = Advanced()
                   Manage(w, Sub(m)
                                 m.TabControl1.SelectedTab = m.TabPage4
                                 ' Template 3 is SV, and removing its mask file deletes body_c
                                 ' once the file data is updated.
                                 m.cmbFileTemplate.SelectedIndex = 3
                                 m.btnRemoveMaskFile.PerformClick()
                                 m.btnUpdateFileData.PerformClick()
                                 Assert.False(File.Exists(Res("Male_Kadokawa_Body_p01_SV_body_c.png")))
                                 m.cmbFileTemplate.SelectedIndex = 0
                                 ' The face file is given the first entry of its mask list.
                                 m.lstFileMask.Items(0).Selected = True
                                 m.btnUpdateFileData.PerformClick()
                                 m.dataResources.Rows(1).Selected = True
                                 m.cmbFileTemplate.SelectedIndex = 1
                                 ' Row 1 is Female's body, and removing its TV file deletes that
                                 ' file's mask picture straight away.
                                 m.btnRemoveFile.PerformClick()
                                 Assert.False(File.Exists(Res("Female_Kadokawa_Body_p01_TV_Body_c.png")))
                                 m.txtResourceName.Text = "Old"
                                 Ui.Answer(DialogResult.Yes)
                                 ' Renaming the resource to Old, answered Yes, moves its remaining
                                 ' files and icon off their old names, which gives
                                 ' Female_Old_icon.png.
                                 m.btnUpdateResource.PerformClick()
                                 Assert.False(File.Exists(Res("Female_Kadokawa_Body_p01_SV_body.png")))
                                 Assert.True(File.Exists(Res("Female_Old_icon.png")))
                                 Assert.False(File.Exists(Res("Female_Kadokawa_Body_p01_icon.png")))
                                 Ui.Answer(DialogResult.Yes)
                                 ' Removing the renamed resource deletes its icon as well.
                                 m.btnRemoveResource.PerformClick()
                             End Sub)
                   Assert.False(File.Exists(Res("Female_Old_icon.png")))
                   For i = 1 To 2
                       ' Three resources are left of the four.
                       Assert.Equal(3, myResources.Count)
                       ' The male body keeps one colour, its skin mask, and its side view is drawn.
                       Pick(w, "Male", "Body")
                       Assert.Equal(1, w.lstColors.Items.Count)
                       Assert.Equal(Grey, PreviewPixel(w, "SV", 30, 30).R)
                       w.lstCategory.SelectedIndex = 1
                       ' Female shows a single element.
                       Assert.Equal(1, w.lstElements.Items.Count)
                       w = Restart(w)
                   Next
               End Sub)
    End Sub

End Class
