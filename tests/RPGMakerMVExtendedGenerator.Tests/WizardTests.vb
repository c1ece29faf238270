Imports System.Reflection
Imports RPG_Maker_MV_Extended_Generator

''' <summary>
''' The assets wizard (Form7) in Advanced mode, opened from the main window's "Import/Export
''' assets..." and driven through its pages.
''' </summary>
Public Class WizardTests

    ''' <summary>
    ''' Opens the wizard from the main window and runs body on it; more answers the dialogs that
    ''' body opens, in order. A failure inside the wizard is thrown here.
    ''' </summary>
    Private Shared Sub Wizard(w As Form6, body As Action(Of Form7), ParamArray more() As Object)
        ' Dialog queues an answer that runs body on the wizard and closes it if body left it open,
        ' then queues more behind it; the menu click opens the wizard modally, so this returns
        ' only once every queued dialog has been shown and answered.
        Ui.Dialog(w.mnuImportResources, body, more)
    End Sub

    ''' <summary>A fresh folder in Advanced mode, with the sample imported through the wizard.</summary>
    Private Shared Function Imported() As Form6
        ' The folder is emptied first, so every test built on this starts from the same five
        ' imported resources and four templates.
        FreshFolder()
        Dim w = MainWindow()
        w.Show()
        ' The sample is imported in Advanced mode, which the assertions on myResources and on the
        ' Resources folder rely on.
        w.mnuModeAdvanced.PerformClick()
        Dim folder = GeneratorFolder()
        Wizard(w, Sub(f)
                      f.optImportDefault.Checked = True
                      ' Next then Back checks that the wizard can return to its start page before
                      ' the real pass through the import page begins.
                      f.btnNext.PerformClick()
                      f.btnBack.PerformClick()
                      Assert.True(f.grpPageStart.Visible)
                      f.btnNext.PerformClick()
                      ' The import button stays disabled while no path is typed; typing the sample
                      ' folder's path below enables it.
                      Assert.False(f.btnPageDefaultMVBeginImport.Enabled)
                      f.txtPageDefaultMVPath.Text = folder
                      f.btnPageDefaultMVBeginImport.PerformClick()
                      ' This last Next ends the wizard, after which Dialog closes it if it is
                      ' still open.
                      f.btnNext.PerformClick()
                  End Sub)
        Return w
    End Function

    ''' <summary>Loads the Advanced data again from disk, as a restart in Advanced mode does.</summary>
    Private Shared Sub Restart(w As Form6)
        ' The in-memory data is emptied first, so clicking Advanced can only fill it again from
        ' what was written to disk.
        EmptyGeneratorData()
        w.mnuModeAdvanced.PerformClick()
    End Sub

    ''' <summary>Removes the resource at this row in the wizard's Manage resources, then Done.</summary>
    Private Shared Sub RemoveResource(w As Form6, row As Integer)
        Wizard(w, Sub(f)
                      f.optManageResources.Checked = True
                      f.btnNext.PerformClick()
                      ' The row is an index into lsvResourceList, which the callers compute from
                      ' the order of myResources.
                      f.lsvResourceList.Items(row).Selected = True
                      f.btnManageResourceDelete.PerformClick()
                      f.btnNext.PerformClick()
                  End Sub)
    End Sub

    Private Shared Function Colour(c As Color) As Action(Of Form)
        ' The colour is set on the ColorDialog that Choosing reaches through the Mono dialog form,
        ' which is then answered with OK, as a user picking it would do.
        Return Choosing(Of ColorDialog)(Sub(d) d.Color = c)
    End Function

    Private Shared Function Resource(category As String, name As String) As gen2Resource
        ' First throws if no resource matches, so a name missing after a save or reload fails the
        ' test at this point.
        Return myResources.First(Function(r) r.Category = category And r.Name = name)
    End Function

    <Fact>
    Public Sub ImportsTheDefaultMVAssetsIntoResources()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Assert.True(w.grpGenerator.Visible)
                   Assert.Equal({"Male", "Female", "Kid"}, w.lstCategory.Items.Cast(Of String).ToArray())
                   Assert.True(File.Exists(Path.Combine(MyPath, "Resources", "Male_Kadokawa_Body_p02_TV_Body.png")))
                   ' After an Advanced import the pictures go to Resources, and no data_mv.dat is
                   ' written under Resources_mv.
                   Assert.False(File.Exists(Path.Combine(MyPath, "Resources_mv", "data_mv.dat")))
                   Assert.Equal(5, myResources.Count)
                   ' The count is checked again after the reload, so the five resources must come
                   ' from disk and not only from memory.
                   Restart(w)
                   Assert.Equal(5, myResources.Count)
                   Assert.Equal(3, w.lstElements.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub AddsATemplateWithItsPlacePartsAndCategories()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim place As Point
                   Wizard(w, Sub(f)
                                 f.optNewTemplate.Checked = True
                                 f.btnNext.PerformClick()
                                 ' The new-template page opens with this label in red, before any
                                 ' of its fields are filled.
                                 Assert.Equal(Color.Red, f.Label17.ForeColor)
                                 f.txtTemplateName.Text = "Hat"
                                 f.txtTemplateKey.Text = "TV"
                                 f.txtTemplateWidth.Text = "48"
                                 f.txtTemplateHeight.Text = "48"
                                 f.txtTemplateElemX.Text = "2"
                                 f.txtTemplateElemY.Text = "1"
                                 ' TV is already the key of an imported template, so Next stays
                                 ' disabled; changing the key to HT enables it.
                                 Assert.False(f.btnNext.Enabled)
                                 f.txtTemplateKey.Text = "HT"
                                 Assert.True(f.btnNext.Enabled)
                                 ' The four templates and the numbered places beside them.
                                 Dim labels = f.pnlTemplates.Controls.OfType(Of Label)().ToList()
                                 Assert.True(labels.Count > 5)
                                 ' The label whose Tag is 2 is clicked through reflection, which
                                 ' fills the X and Y boxes; they are read into place because the
                                 ' template's Dimension is checked against it after the wizard has
                                 ' closed.
                                 Click(labels.First(Function(l) Val(l.Tag) = 2))
                                 place = New Point(CInt(f.txtTemplateX.Text), CInt(f.txtTemplateY.Text))
                                 f.btnNext.PerformClick()
                                 ' Next then Back must return to the new-template page with its
                                 ' fields kept, and the following Next goes on to the parts page.
                                 f.btnBack.PerformClick()
                                 Assert.True(f.grpPageNewTemplate.Visible)
                                 f.btnNext.PerformClick()
                                 Assert.Equal(4, f.cmbTemplateCurrent.Items.Count)
                                 ' Clearing the selection makes the typed text a new part name
                                 ' rather than one of the listed parts.
                                 f.cmbTemplateNewPartName.SelectedIndex = -1
                                 f.cmbTemplateNewPartName.Text = "Hat"
                                 f.txtTemplateNewPartSubparts.Text = "Hat1"
                                 f.btnTemplateAddPart.PerformClick()
                                 f.lstTemplateAvailableSubParts.SelectedItem = "Hat1"
                                 f.btnTemplatePriorityAddSubpart.PerformClick()
                                 f.lstTemplateAvailableSubParts.SelectedItem = "Body"
                                 f.btnTemplatePriorityAddSubpart.PerformClick()
                                 ' Body was added after Hat1 and is still selected, so Up moves it
                                 ' to the top, which gives the Body, Hat1 priority order checked
                                 ' below.
                                 f.btnTemplatePriorityUpSubPart.PerformClick()
                                 f.btnNext.PerformClick()
                                 f.lstTemplateCategories.SelectedIndex = 0
                                 ' The Hat part is checked for the first category (Male) only; the
                                 ' loop below also checks that category 1 did not get it.
                                 Dim hat = f.lstTemplateParts.Items.IndexOf("Hat")
                                 f.lstTemplateParts.SetItemChecked(hat, True)
                                 f.lstTemplateParts.SelectedIndex = hat
                                 f.btnNext.PerformClick()
                                 Assert.Contains("Key : HT", f.lblTemplateSummaryData.Text)
                                 ' This fourth Next after the new-template page, given on the
                                 ' summary page, saves the template.
                                 f.btnNext.PerformClick()
                             End Sub)
                   ' The first pass checks the data in memory and the second checks it after
                   ' reloading from disk, so save and load must agree.
                   For Each again In {False, True}
                       If again Then Restart(w)
                       Dim t = myTemplates.Last()
                       Assert.Equal("HT", t.Key)
                       Assert.Equal(New Rectangle(place, New Size(48, 48)), t.Dimension)
                       Assert.Equal(New Point(2, 1), t.ElementsPerSheet)
                       Assert.Equal({"Body", "Hat1"}, t.Priorities.ToArray())
                       ' Every resource must have at least five file lists, one for each template
                       ' now that there are five.
                       Assert.True(myResources.All(Function(r) r.Files.Count >= 5))
                       w.lstCategory.SelectedIndex = 1
                       ' Going to another category and back makes the main window list category
                       ' 0's parts again, now with Hat; setting the index it already has would
                       ' not.
                       w.lstCategory.SelectedIndex = 0
                       Assert.Contains("Hat", w.lstParts.Items.Cast(Of String))
                       ' Category part lists hold indices into myParts, so Hat's index is looked
                       ' up to check that category 1 does not have it.
                       Assert.DoesNotContain(myParts.FindIndex(Function(p) p.Name = "Hat"), myCategories(1).Parts)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub AddsTheFirstTemplateOfAnEmptyGenerator()
        Ui.Run(Sub()
                   FreshFolder()
                   Dim w = MainWindow()
                   w.Show()
                   ' With no import, the generator starts in Advanced mode with no templates,
                   ' parts or resources.
                   w.mnuModeAdvanced.PerformClick()
                   Wizard(w, Sub(f)
                                 f.optNewTemplate.Checked = True
                                 f.btnNext.PerformClick()
                                 f.txtTemplateName.Text = "Card"
                                 f.txtTemplateKey.Text = "CD"
                                 f.txtTemplateWidth.Text = "32"
                                 f.txtTemplateHeight.Text = "48"
                                 f.txtTemplateElemX.Text = "1"
                                 f.txtTemplateElemY.Text = "1"
                                 ' With no templates to show, the template panel holds a single
                                 ' control, against the more than five labels shown once the
                                 ' sample is imported.
                                 Assert.Single(f.pnlTemplates.Controls)
                                 f.btnNext.PerformClick()
                                 f.btnNext.PerformClick()
                                 ' Three Nexts carry the template through its remaining pages
                                 ' without adding any part or category.
                                 f.btnNext.PerformClick()
                             End Sub)
                   ' Its colours page, still without gradients, saves too.
                   Wizard(w, Sub(f)
                                 f.optColors.Checked = True
                                 f.btnNext.PerformClick()
                                 f.btnColorsAddNewMask.PerformClick()
                                 f.btnNext.PerformClick()
                             End Sub)
                   Restart(w)
                   ' The only template keeps the 32 by 48 size typed in, placed at 0, 0.
                   Assert.Equal(New Rectangle(0, 0, 32, 48), myTemplates.Single().Dimension)
                   Assert.Equal("New mask", myMasksColors.Single().Name)
                   ' The mask saved with no gradient reloads with myColors empty.
                   Assert.Empty(myColors)
               End Sub)
    End Sub

    <Fact>
    Public Sub EditsAndDeletesTemplates()
        Ui.Run(Sub()
                   Dim w = Imported()
                   ' The face picture belongs to the first template; it is expected to be deleted
                   ' along with that template below.
                   Dim faceFile = Path.Combine(MyPath, "Resources", "Male_Kadokawa_Body_p01_FG_Body_1.png")
                   Assert.True(File.Exists(faceFile))
                   Wizard(w, Sub(f)
                                 f.optManageTemplates.Checked = True
                                 f.btnNext.PerformClick()
                                 ' Template 1 is edited; once template 0 is deleted it moves up to
                                 ' index 0, which is where the name Walk is checked.
                                 f.lstManageTemplateList.SelectedIndex = 1
                                 f.txtManageTemplateName.Text = "Walk"
                                 f.txtManageTemplateElemX.Text = "3"
                                 ' A Y position of 100 is refused and Next is disabled; 144 is
                                 ' accepted.
                                 f.txtManageTemplatePosY.Text = "100"
                                 Assert.False(f.btnNext.Enabled)
                                 f.txtManageTemplatePosY.Text = "144"
                                 ' Edit goes on to the template's parts page, where the second
                                 ' subpart is moved up to first place.
                                 f.btnManageTemplateEdit.PerformClick()
                                 f.lstTemplateSubParts.SelectedIndex = 1
                                 f.btnTemplatePriorityUpSubPart.PerformClick()
                                 f.btnNext.PerformClick()
                                 ' Next then Back must come back to the parts page; the two Nexts
                                 ' after it return to the template list.
                                 f.btnBack.PerformClick()
                                 Assert.True(f.grpPageTemplateParts.Visible)
                                 f.btnNext.PerformClick()
                                 f.btnNext.PerformClick()
                                 Assert.True(f.grpPageManageTemplates.Visible)
                                 f.lstManageTemplateList.SelectedIndex = 0
                                 f.btnManageTemplateDelete.PerformClick()
                                 f.btnNext.PerformClick()
                             End Sub, DialogResult.Yes)
                   Assert.False(File.Exists(faceFile))
                   For Each again In {False, True}
                       If again Then Restart(w)
                       ' Only the three remaining keys are left, in their earlier order.
                       Assert.Equal({"TV", "TVD", "SV"}, myTemplates.Select(Function(t) t.Key).ToArray())
                       Assert.Equal("Walk", myTemplates(0).Name)
                       Assert.Equal(3, myTemplates(0).ElementsPerSheet.X)
                       Assert.Equal({"Cloak2", "Wing2"}, myTemplates(0).Priorities.Take(2).ToArray())
                       ' The resource's file lists follow the templates that are left.
                       Assert.Equal("TV_Body", Resource("Male", "Kadokawa_Body_p01").Files(0).Single().Name)
                       Assert.True(w.grpGenerator.Visible)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub EditsMaskColoursAndGradients()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim yellow = Path.Combine(Scratch(), "yellow.png")
                   ' A 256 by 4 all-yellow picture is written as a gradient file; the browse
                   ' button loads it through the file dialog answer queued last.
                   Using bmp As New Bitmap(256, 4), g = Graphics.FromImage(bmp), fs As New FileStream(yellow, FileMode.Create)
                       g.Clear(Color.Yellow)
                       bmp.Save(fs, Imaging.ImageFormat.Png)
                   End Using
                   Dim masks = myMasksColors.Count
                   ' The queued answers follow the order in which the dialogs open: the first
                   ' colour for the mask, green for the gradient colour, then the yellow file for
                   ' the browse button.
                   Wizard(w, Sub(f)
                                 f.optColors.Checked = True
                                 f.btnNext.PerformClick()
                                 f.btnColorsAddNewMask.PerformClick()
                                 f.txtColorsMaskName.Text = "Cape"
                                 f.chkColorsApplyMask.Checked = True
                                 f.btnColorChangeMask.PerformClick()
                                 f.btnColorChangeGradient.PerformClick()
                                 f.btnColorAddGradient.PerformClick()
                                 f.btnColorBrowseGradient.PerformClick()
                                 ' The gradient list can keep an earlier selection, so it is
                                 ' cleared before one row is selected.
                                 f.lstColorsGradients.SelectedIndices.Clear()
                                 f.lstColorsGradients.Items(0).Selected = True
                                 ' Down moves the first gradient to second place, and row 3 is
                                 ' then removed, which leaves the four gradients counted below.
                                 f.btnColorGradientDown.PerformClick()
                                 f.lstColorsGradients.SelectedIndices.Clear()
                                 f.lstColorsGradients.Items(3).Selected = True
                                 f.btnColorRemoveGradient.PerformClick()
                                 f.btnNext.PerformClick()
                             End Sub, Colour(Color.FromArgb(10, 20, 30)), Colour(Color.Green), yellow)
                   For Each again In {False, True}
                       If again Then Restart(w)
                       Dim cape = myMasksColors.Last()
                       Assert.Equal(masks + 1, myMasksColors.Count)
                       Assert.Equal("Cape", cape.Name)
                       ' Colours are compared with ToArgb because a Color made by FromArgb and a
                       ' named colour of the same value are not Equal.
                       Assert.Equal(Color.FromArgb(10, 20, 30).ToArgb(), cape.RGB.ToArgb())
                       ' Ticking the apply box saves the mask with AffectAll set.
                       Assert.True(cape.AffectAll)
                       Assert.Equal(4, w.lstGradients.Items.Count)
                       ' Blue, red, then the green one made here, drawn from its first column (white)
                       ' to its last (black).
                       Assert.Equal(Color.Blue.ToArgb(), myColors(0).GetPixel(255, 0).ToArgb())
                       Assert.Equal(Color.Red.ToArgb(), myColors(1).GetPixel(255, 0).ToArgb())
                       Assert.Equal(Color.White.ToArgb(), myColors(2).GetPixel(0, 0).ToArgb())
                       Assert.Equal(Color.Black.ToArgb(), myColors(2).GetPixel(255, 0).ToArgb())
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub DiscardsThenEditsCategories()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Wizard(w, Sub(f)
                                 f.optManageCategories.Checked = True
                                 f.btnNext.PerformClick()
                                 f.btnManageAddCategory.PerformClick()
                                 ' Close with a category added asks whether to discard the
                                 ' changes, and the queued Yes discards them.
                                 f.btnClose.PerformClick()
                             End Sub, DialogResult.Yes)
                   Assert.Contains("Discard all changes ?", Ui.Messages.Last())
                   ' The three categories are unchanged, so nothing from the discarded session was
                   ' saved.
                   Assert.Equal(3, myCategories.Count)
                   Wizard(w, Sub(f)
                                 ' When the wizard opens again after a discard, it starts on its
                                 ' start page.
                                 Assert.True(f.grpPageStart.Visible)
                                 f.optManageCategories.Checked = True
                                 f.btnNext.PerformClick()
                                 f.btnManageAddCategory.PerformClick()
                                 f.txtManageCategoryName.Text = "Male"
                                 ' Male is already a category name, so Next stays disabled until
                                 ' the name is changed to Elf.
                                 Assert.False(f.btnNext.Enabled)
                                 f.txtManageCategoryName.Text = "Elf"
                                 f.lstManageParts.SetItemChecked(1, True)
                                 f.lstManageParts.SetItemChecked(0, False)
                                 f.lstManageParts.SelectedIndex = 1
                                 f.btnManageDuplicateCategory.PerformClick()
                                 f.lstManageCategories.SelectedIndex = 1
                                 ' Removing category 1 (Female) and renaming category 0 to Man
                                 ' gives the order Man, Kid, Elf, Category1 that the loop checks.
                                 f.btnManageRemoveCategory.PerformClick()
                                 f.lstManageCategories.SelectedIndex = 0
                                 f.txtManageCategoryName.Text = "Man"
                                 f.btnNext.PerformClick()
                             End Sub)
                   ' Renaming a category also renames its resources' pictures, whose file names
                   ' start with the category.
                   Assert.True(File.Exists(Path.Combine(MyPath, "Resources", "Man_Kadokawa_Body_p02_TV_Body.png")))
                   For Each again In {False, True}
                       If again Then Restart(w)
                       Assert.Equal({"Man", "Kid", "Elf", "Category1"}, w.lstCategory.Items.Cast(Of String).ToArray())
                       w.lstCategory.SelectedIndex = 0
                       w.lstParts.SelectedItem = "Body"
                       ' Man keeps the three elements that Male had for Body.
                       Assert.Equal(3, w.lstElements.Items.Count)
                       w.lstCategory.SelectedIndex = 3
                       ' The last category holds only the Face part.
                       Assert.Equal({"Face"}, w.lstParts.Items.Cast(Of String).ToArray())
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportsAPackageAndAddsItsResources()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim rxge = Path.Combine(Scratch(), "pack.rxge")
                   Wizard(w, Sub(f)
                                 f.optExportResourcesTemplates.Checked = True
                                 f.btnNext.PerformClick()
                                 f.btnExportSelectNone.PerformClick()
                                 ' Select none, then one checked resource, so the package holds a
                                 ' single resource.
                                 f.chkExportResources.SetItemChecked(f.chkExportResources.Items.IndexOf("Male - Kadokawa_Body_p01"), True)
                                 f.btnExport.PerformClick()
                                 f.btnNext.PerformClick()
                             End Sub, rxge, DialogResult.OK)
                   Assert.True(File.Exists(rxge))
                   ' The generator's skin colour changes, so the package brings one it does not have.
                   Wizard(w, Sub(f)
                                 f.optColors.Checked = True
                                 f.btnNext.PerformClick()
                                 f.btnColorChangeMask.PerformClick()
                                 f.btnNext.PerformClick()
                             End Sub, Colour(Color.FromArgb(1, 2, 3)))
                   Wizard(w, Sub(f)
                                 ' Next from the start page with the default choice leads to the
                                 ' page that offers the ways of adding resources.
                                 f.btnNext.PerformClick()
                                 f.optImportRXGE.Checked = True
                                 f.btnNext.PerformClick()
                                 f.btnImportRXGESelectFile.PerformClick()
                                 ' Without TVD, the package's SV files come after a template left out.
                                 f.chkImportRXGETemplates.SetItemChecked(2, False)
                                 f.btnImportRXGEStart.PerformClick()
                                 f.btnNext.PerformClick()
                             End Sub, rxge, DialogResult.OK)
                   For Each again In {False, True}
                       If again Then Restart(w)
                       ' The imported resource already exists under its own name, so it is added
                       ' as a copy with the -1 suffix.
                       Dim r = Resource("Male", "Kadokawa_Body_p01-1")
                       ' The package's skin colour is added as the last mask, and the resource and
                       ' its first file list point to it alone.
                       Dim skin = myMasksColors.Count - 1
                       Assert.Equal(Sample.Skin.ToArgb(), myMasksColors(skin).RGB.ToArgb())
                       Assert.Equal({skin}, r.MaskColors.ToArray())
                       Assert.Equal(skin, r.Files(0).Single().MaskID)
                       ' TVD was left out, so its list is empty and the SV picture sits in the
                       ' fourth list.
                       Assert.Empty(r.Files(2))
                       Assert.Equal("SV_body", r.Files(3).Single().Name)
                       Assert.True(File.Exists(Path.Combine(MyPath, "Resources", "Male_Kadokawa_Body_p01-1_SV_body.png")))
                       w.lstCategory.SelectedIndex = 0
                       ' The added copy brings Male's element count from three to four.
                       Assert.Equal(4, w.lstElements.Items.Count)
                   Next
                   ' Imported again and exported before Done: it has a file list, empty, for TVD too.
                   Dim reexported = Path.Combine(Scratch(), "again.rxge")
                   Wizard(w, Sub(f)
                                 ' The second import gives the copy the -2 suffix; two Backs
                                 ' return to the start page so it can be exported before the
                                 ' wizard ends.
                                 f.btnNext.PerformClick()
                                 f.optImportRXGE.Checked = True
                                 f.btnNext.PerformClick()
                                 f.btnImportRXGESelectFile.PerformClick()
                                 f.chkImportRXGETemplates.SetItemChecked(2, False)
                                 f.btnImportRXGEStart.PerformClick()
                                 f.btnBack.PerformClick()
                                 f.btnBack.PerformClick()
                                 f.optExportResourcesTemplates.Checked = True
                                 f.btnNext.PerformClick()
                                 f.btnExportSelectNone.PerformClick()
                                 f.chkExportResources.SetItemChecked(f.chkExportResources.Items.IndexOf("Male - Kadokawa_Body_p01-2"), True)
                                 f.btnExport.PerformClick()
                                 f.btnNext.PerformClick()
                             End Sub, rxge, DialogResult.OK, reexported, DialogResult.OK)
                   ' The package is read back to check that the resource exported before the end
                   ' still has a third, empty file list.
                   Assert.Empty(Versioning_RXGE.LoadExportPackage(reexported).ressources.Single().Files(2))
               End Sub)
    End Sub

    <Fact>
    Public Sub AddsResourcesFromAFolder()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim folder = GeneratorFolder()
                   ' The folder's name becomes the first part of the imported resource names, as
                   ' in name_Body_p01.
                   Dim name = Path.GetFileName(folder)
                   ' Pictures named after no template, or after a subpart of no part, are left out.
                   Picture(Path.Combine(folder, "TV", "Male", "Preview_Body_p01.png"), 144, 192, Color.Gray)
                   Picture(Path.Combine(folder, "TV", "Male", "TV_Hat_p01.png"), 144, 192, Color.Gray)
                   Wizard(w, Sub(f)
                                 f.btnNext.PerformClick()
                                 f.optImportFolder.Checked = True
                                 f.btnNext.PerformClick()
                                 f.btnBack.PerformClick()
                                 Assert.True(f.grpPageAddNewResources.Visible)
                                 f.btnNext.PerformClick()
                                 ' Typed by hand, the folder's path starts with the root.
                                 f.txtImportDirFolder.Text = "/"
                                 f.txtImportDirFolder.Text = folder
                                 ' The start button stays disabled until credits are typed.
                                 Assert.False(f.btnImportDirStart.Enabled)
                                 f.txtImportDirCredits.Text = "Me"
                                 f.btnImportDirStart.PerformClick()
                                 f.btnNext.PerformClick()
                             End Sub, DialogResult.OK)
                   For Each again In {False, True}
                       If again Then Restart(w)
                       ' The folder adds five resources to the five imported ones.
                       Assert.Equal(10, myResources.Count)
                       Dim r = Resource("Male", name & "_Body_p01")
                       Assert.Equal("Me", r.Credits)
                       Assert.True(r.hasIcon)
                       ' The mask picture (_c) is copied, and the preview picture, named after no
                       ' template, is not.
                       Assert.True(File.Exists(Path.Combine(MyPath, "Resources", "Male_" & name & "_Body_p01_TV_Body_c.png")))
                       Assert.False(File.Exists(Path.Combine(MyPath, "Resources", "Male_" & name & "_Body_p01_Preview_Body.png")))
                       w.lstCategory.SelectedIndex = 0
                       Assert.Equal(5, w.lstElements.Items.Count)
                   Next
               End Sub)
    End Sub

    ''' <summary>A control the wizard built on one of its pages, by name.</summary>
    Private Shared Function Find(f As Form7, name As String) As Control
        ' The search goes through child controls, and Single throws if the name matches no control
        ' or several.
        Return f.Controls.Find(name, True).Single()
    End Function

    <Fact>
    Public Sub AddsAResourceByHand()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim dir = Scratch()
                   ' The helper writes a picture of the given size and colour into the scratch
                   ' folder and returns its path, so it can go straight into the answer list.
                   Dim pic = Function(file As String, width As Integer, height As Integer, fill As Color) As String
                                 Picture(Path.Combine(dir, file), width, height, fill)
                                 Return Path.Combine(dir, file)
                             End Function
                   Dim icon = pic("icon.png", 64, 64, Color.Gray)
                   Dim face = pic("face.png", 144, 144, Color.Gray)
                   ' The face page: one file, tinted by the first mask colour.
                   Dim faceFile = Sub(f As Form7)
                                      CType(Find(f, "btnAddFile_Body"), Button).PerformClick()
                                      CType(Find(f, "btnPicImport_Body_1"), Button).PerformClick()
                                      CType(Find(f, "lsvMask_Body_1"), ListView).Items(1).Selected = True
                                  End Sub
                   Wizard(w, Sub(f)
                                 f.btnNext.PerformClick()
                                 f.optManuallyAddResources.Checked = True
                                 f.btnNext.PerformClick()
                                 ' Templates 2 and 3 are unchecked, which leaves the first two for
                                 ' the resource, face and TV.
                                 f.chkAddManualTemplates.SetItemChecked(2, False)
                                 f.chkAddManualTemplates.SetItemChecked(3, False)
                                 f.btnAddManualImportIcon.PerformClick()
                                 f.txtAddManualCredits.Text = "Me"
                                 f.txtAddManualResourceName.Text = "Knight"
                                 f.btnNext.PerformClick()
                                 f.btnBack.PerformClick()
                                 Assert.True(f.grpPageAddManualResources.Visible)
                                 f.btnNext.PerformClick()
                                 faceFile(f)
                                 f.btnNext.PerformClick()
                                 f.btnBack.PerformClick()
                                 faceFile(f)
                                 f.btnNext.PerformClick()
                                 ' Next stays disabled until the TV picture and its mask have been
                                 ' imported.
                                 Assert.False(f.btnNext.Enabled)
                                 CType(Find(f, "btnPicNormalImport_Body"), Button).PerformClick()
                                 CType(Find(f, "btnPicMaskImport_Body"), Button).PerformClick()
                                 f.btnNext.PerformClick()
                             End Sub, icon, face, face, pic("tv.png", 144, 192, Color.Gray), pic("tv_c.png", 144, 192, Sample.Skin))
                   For Each again In {False, True}
                       If again Then Restart(w)
                       Dim r = Resource("Male", "Knight")
                       Assert.Equal("Me", r.Credits)
                       Assert.Equal("Body", r.Part)
                       ' Mask row 1 was chosen for the face file, which is saved as mask 0.
                       Assert.Equal({0}, r.MaskColors.ToArray())
                       Assert.Equal(0, r.Files(0).Single().MaskID)
                       Assert.Equal("TV_Body_1", r.Files(1).Single().Name)
                       For Each file In {"icon", "FG_Body_1", "TV_Body_1", "TV_Body_1_c"}
                           Assert.True(IO.File.Exists(Path.Combine(MyPath, "Resources", "Male_Knight_" & file & ".png")), file)
                       Next
                       w.lstCategory.SelectedIndex = 0
                       Assert.Equal(4, w.lstElements.Items.Count)
                   Next
                   ' Removed at a later Done, it leaves none of its pictures: the manual add's are not written again.
                   RemoveResource(w, myResources.Count - 1)
                   Assert.Empty(Directory.GetFiles(MyPath & "Resources", "Male_Knight_*"))
               End Sub)
    End Sub

    <Fact>
    Public Sub EditsOrdersAndDeletesResources()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim dir = Scratch()
                   Picture(Path.Combine(dir, "icon.png"), 64, 64, Color.Green)
                   Picture(Path.Combine(dir, "face.png"), 144, 144, Color.Green)
                   Picture(Path.Combine(dir, "tv_c.png"), 144, 192, Sample.Hair)
                   ' Resource keys are kept in list order so that moves and deletes can be traced
                   ' after the wizard closes.
                   Dim names = myResources.Select(Function(r) r.Category & "_" & r.Name).ToList()
                   Dim pick = Sub(f As Form7, picked As Integer())
                                    f.lsvResourceList.SelectedIndices.Clear()
                                    For Each row In picked
                                        f.lsvResourceList.Items(row).Selected = True
                                    Next
                                End Sub
                   Dim body = names.IndexOf("Male_Kadokawa_Body_p01")
                   Dim rows As Integer() = Nothing
                   Wizard(w, Sub(f)
                                 f.optManageResources.Checked = True
                                 f.btnNext.PerformClick()
                                 pick(f, {1})
                                 f.btnManageResourceUp.PerformClick()
                                 ' Moving row 1 up swaps rows 0 and 1: a body at 0 goes to 1, at 1
                                 ' goes to 0, and any later row stays where it was.
                                 body = {1, 0, body}(Math.Min(body, 2))
                                 ' The rows to delete are two apart and never the edited one: with
                                 ' body at 0 or 2 they are 1 and 3, otherwise 0 and 2.
                                 rows = If(body = 0 Or body = 2, {1, 3}, {0, 2})
                                 pick(f, {body})
                                 f.btnManageResourcesEdit.PerformClick()
                                 ' Edit then Back must return to the resource list, and the row is
                                 ' selected again before Edit.
                                 f.btnBack.PerformClick()
                                 Assert.True(f.grpManageResources.Visible)
                                 pick(f, {body})
                                 f.btnManageResourcesEdit.PerformClick()
                                 f.btnEditResourceImportIcon.PerformClick()
                                 ' Mask row 2 makes the first face file mask 1; the added second
                                 ' file gets mask row 1, which is mask 0, giving the IDs 1 and 0
                                 ' checked below.
                                 CType(Find(f, "lsvMask_Body_1"), ListView).Items(2).Selected = True
                                 CType(Find(f, "btnAddFile_Body"), Button).PerformClick()
                                 CType(Find(f, "lsvMask_Body_2"), ListView).Items(1).Selected = True
                                 CType(Find(f, "btnPicImport_Body_2"), Button).PerformClick()
                                 ' Template 1 is TV, whose mask picture is replaced with the
                                 ' hair-coloured one.
                                 f.lstEditResourceTemplates.SelectedIndex = 1
                                 CType(Find(f, "btnPicMaskImport_Body"), Button).PerformClick()
                                 f.btnNext.PerformClick()
                                 ' Two rows apart, not the one edited: the row between them stays.
                                 pick(f, rows)
                                 f.btnManageResourceDelete.PerformClick()
                                 f.btnNext.PerformClick()
                             End Sub, Path.Combine(dir, "icon.png"), Path.Combine(dir, "face.png"), Path.Combine(dir, "tv_c.png"))
                   ' The expected order swaps the first two names, as the Up click did; deleted
                   ' and kept are then taken from that order.
                   Dim moved = {names(1), names(0)}.Concat(names.Skip(2)).ToList()
                   Dim deleted = {moved(rows(0)), moved(rows(1))}
                   Dim kept = moved.Except(deleted).ToList()
                   ' Each check reads the pixel at 30, 30 of a saved picture of the edited
                   ' resource.
                   Dim pixel = Function(file As String) CType(GetImageFromStream(MyPath & "Resources\Male_Kadokawa_Body_p01_" & file & ".png"), Bitmap).GetPixel(30, 30).ToArgb()
                   For Each again In {False, True}
                       If again Then Restart(w)
                       Assert.Equal(kept, myResources.Select(Function(x) x.Category & "_" & x.Name).ToList())
                       For Each d In deleted
                           Assert.Empty(Directory.GetFiles(MyPath & "Resources", d & "_*"))
                       Next
                       Dim r = Resource("Male", "Kadokawa_Body_p01")
                       Assert.Equal({1, 0}, r.Files(0).Select(Function(fi) fi.MaskID).ToArray())
                       ' The mask list is sorted first, so only which masks it holds is compared,
                       ' not their order.
                       Assert.Equal({0, 1, 2}, r.MaskColors.OrderBy(Function(m) m).ToArray())
                       Assert.Equal(Color.Green.ToArgb(), pixel("icon"))
                       Assert.Equal(Color.Green.ToArgb(), pixel("FG_Body_2"))
                       Assert.Equal(Sample.Hair.ToArgb(), pixel("TV_Body_c"))
                   Next
                   ' The edited resource removed at a later Done: neither its icon nor its edited pictures stay.
                   RemoveResource(w, kept.IndexOf("Male_Kadokawa_Body_p01"))
                   Assert.Empty(Directory.GetFiles(MyPath & "Resources", "Male_Kadokawa_Body_p01_*"))
               End Sub)
    End Sub

    <Fact>
    Public Sub EditingAResourceKeepsTheMaskColoursOfItsUnchangedMasks()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim dir = Scratch()
                   Picture(Path.Combine(dir, "tvd.png"), 144, 48, Color.Gray)
                   Picture(Path.Combine(dir, "tvd_c.png"), 144, 48, Sample.Skin)
                   ' The row is looked up before the wizard opens; it is the resource's index in
                   ' myResources and in the resource list.
                   Dim row = myResources.FindIndex(Function(r) r.Category = "Male" And r.Name = "Kadokawa_FrontHair_p01")
                   Wizard(w, Sub(f)
                                 f.optManageResources.Checked = True
                                 f.btnNext.PerformClick()
                                 f.lsvResourceList.SelectedIndices.Clear()
                                 f.lsvResourceList.Items(row).Selected = True
                                 f.btnManageResourcesEdit.PerformClick()
                                 ' Template 2 is TVD: only its picture and mask are replaced, and
                                 ' the TV mask is left as it was.
                                 f.lstEditResourceTemplates.SelectedIndex = 2
                                 CType(Find(f, "btnPicNormalImport_FrontHair"), Button).PerformClick()
                                 CType(Find(f, "btnPicMaskImport_FrontHair"), Button).PerformClick()
                                 f.btnNext.PerformClick()
                                 ' The first Next leaves the edit page and the second ends the
                                 ' wizard.
                                 f.btnNext.PerformClick()
                             End Sub, Path.Combine(dir, "tvd.png"), Path.Combine(dir, "tvd_c.png"))
                   For Each again In {False, True}
                       If again Then Restart(w)
                       ' Skin from the new TVD mask, hair from the TV mask left as it was.
                       Assert.Equal({0, 2}, Resource("Male", "Kadokawa_FrontHair_p01").MaskColors.OrderBy(Function(m) m).ToArray())
                   Next
               End Sub)
    End Sub

End Class
