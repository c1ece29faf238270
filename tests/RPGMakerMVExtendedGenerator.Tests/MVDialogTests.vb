Imports System.Reflection
Imports RPG_Maker_MV_Extended_Generator

''' <summary>
''' The MV asset dialogs, each opened from the main window's Assets menu in MV mode: Form2 (import
''' the MV Generator folder), Form10 (resources) and Form9 (colours).
''' </summary>
Public Class MVDialogTests

    ''' <summary>
    ''' A mask colour outside the generator's own set: Form10ImportsAnRxgePackage checks that it is
    ''' dropped on import, leaving 24 mask colours, and FolderWithAHat paints its stray pictures
    ''' with it.
    ''' </summary>
    Private Shared ReadOnly Ink As Color = Color.FromArgb(10, 20, 30)

#Region "Helpers"

    ''' <summary>
    ''' Wraps the folder browser setup as a form action, so a test can supply a folder path in place
    ''' of user input.
    ''' </summary>
    Private Shared Function Browsing(p As String) As Action(Of Form)
        Return Choosing(Of FolderBrowserDialog)(Sub(d) d.SelectedPath = p)
    End Function

    ''' <summary>
    ''' Picks the Male Body resource of this name in the main window and gives its colour slots
    ''' these gradients.
    ''' </summary>
    Private Shared Sub PickBody(w As Form6, name As String, ParamArray gradients() As Integer)
        ' The bodies filter on the next line assumes that index 0 of these two lists is Male and
        ' Body.
        w.lstCategory.SelectedIndex = 0
        w.lstParts.SelectedIndex = 0
        Dim bodies = myResources.Where(Function(r) r.Category = "Male" AndAlso r.Part = "Body").ToList()
        ' Elements follow myResources order after one leading item, so the index among Male bodies
        ' is shifted by one; Form10RemovesAResourceAndItsFiles sees that extra item as a count of
        ' 2 for a single body.
        w.lstElements.Items(bodies.FindIndex(Function(r) r.Name = name) + 1).Selected = True
        ' Slot n of lstColors gets lstGradients item gradients(n); the Form9 tests show that item
        ' i maps to myColors(i - 1), so 3 picks myColors(2).
        For slot = 0 To gradients.Length - 1
            w.lstColors.SelectedIndex = slot
            w.lstGradients.Items(gradients(slot)).Selected = True
        Next
    End Sub

    Private Shared Function Resource(name As String) As gen2Resource
        ' Single throws if the name is missing or duplicated among Male resources, so each lookup
        ' also checks that exactly one such resource exists.
        Return myResources.Single(Function(r) r.Category = "Male" AndAlso r.Name = name)
    End Function

    Private Shared Function ResourceFiles(prefix As String) As String()
        ' Ordinal sorting keeps the expected arrays fixed: "TVD_Body" sorts before "TV_Body"
        ' because 'D' comes before '_', and lowercase "icon" comes after every uppercase template
        ' name.
        Return Directory.GetFiles(ResourcesPath(), prefix & "*").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>
    ''' Writes an .rxge package in the 0.06 layout (LoadRXGE_0_06): the four MV templates, TV of
    ''' this height, and one Male Body resource "Pkg" whose mask colours 0 and 1 are the skin colour
    ''' and Ink, new to the generator. Its TV picture is coloured with mask 0, its FG picture
    ''' with mask 1.
    ''' </summary>
    Private Shared Function Package(Optional tvHeight As Integer = 192) As String
        Dim dir = Scratch()
        Dim file = Path.Combine(dir, "pack.rxge")
        Using bw As New BinaryWriter(IO.File.Create(file))
            ' Draws a grey picture of the given size, then writes its byte length followed by the
            ' bytes, so a reader can find where each embedded PNG ends.
            Dim png = Sub(w As Integer, h As Integer)
                          Picture(Path.Combine(dir, "p.png"), w, h, Color.FromArgb(Grey, Grey, Grey))
                          Dim bytes = IO.File.ReadAllBytes(Path.Combine(dir, "p.png"))
                          bw.Write(bytes.Length)
                          bw.Write(bytes)
                      End Sub
            ' Header: the tag and the version string, each preceded by a UInteger.MaxValue marker;
            ' BinaryWriter prefixes every string with its length.
            bw.Write(UInteger.MaxValue) : bw.Write("RXGE") : bw.Write(UInteger.MaxValue) : bw.Write("0.06")
            bw.Write(4)
            For Each t In {("FG", 144), ("TV", tvHeight), ("TVD", 48), ("SV", 384)}
                bw.Write(t.Item1) : bw.Write(t.Item1)
                ' Eight integers per template, with the third and fourth matching the picture
                ' sizes: SV 576 by 384, FG 144 by 144, TVD 144 by 48 and TV 144 by tvHeight. A
                ' tvHeight other than 192 clashes with the generator's TV size, and
                ' Form10ImportsAnRxgePackage expects that package to be refused.
                For Each v In {0, 0, If(t.Item1 = "SV", 576, 144), t.Item2, 1, 1, 0, 0}
                    bw.Write(v)
                Next
            Next
            bw.Write(1)
            ' One resource: category Male, a flag, name Pkg, credits Someone and part Body.
            bw.Write("Male") : bw.Write(False) : bw.Write("Pkg") : bw.Write("Someone") : bw.Write("Body")
            ' Two mask entries, ids 0 and 1, each with a label, a flag and its colour as three
            ' single bytes, since Color.R, G and B are Byte values.
            bw.Write(2)
            For Each m In {(0, Skin), (1, Ink)}
                bw.Write(m.Item1) : bw.Write("Mask") : bw.Write(False) : bw.Write(m.Item2.R) : bw.Write(m.Item2.G) : bw.Write(m.Item2.B)
            Next
            bw.Write(0)
            ' The FG picture uses mask 1 (Ink) and the TV picture uses mask 0 (Skin); the TV
            ' picture stays 144 by 192 even when tvHeight differs.
            bw.Write(1) : bw.Write(False) : bw.Write(1) : bw.Write("FG_Body_1") : bw.Write("Body") : bw.Write("FG") : png(144, 144)
            bw.Write(1) : bw.Write(False) : bw.Write(0) : bw.Write("TV_Body_1") : bw.Write("Body") : bw.Write("TV") : png(144, 192)
            bw.Write(0) : bw.Write(0)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' The sample folder with a Male TV picture of the subpart Hat, which no part lists, and one
    ''' of the template XX, which is not there.
    ''' </summary>
    Private Shared Function FolderWithAHat() As String
        ' Both stray pictures sit beside the folder's real ones, so an import has to keep the
        ' valid resources while skipping these two.
        Dim folder = GeneratorFolder()
        Picture(Path.Combine(folder, "TV", "Male", "TV_Hat_p01.png"), 144, 192, Ink)
        Picture(Path.Combine(folder, "TV", "Male", "XX_Body_p01.png"), 144, 192, Ink)
        Return folder
    End Function

    ''' <summary>Imports this folder through Form10's folder tab as "Pack", credited to "Me".</summary>
    Private Shared Sub ImportingFolder(f As Form10, folder As String)
        ' Credits and name are filled in after browsing, because Start stays disabled until both
        ' are set, as Form10ImportsAFolderWithANameAndCredits checks.
        f.btnImportResources.PerformClick()
        f.TabControl1.SelectedTab = f.TabPage2
        Ui.Answer(Browsing(folder))
        f.btnImportDirBrowse.PerformClick()
        f.txtImportDirCredits.Text = "Me"
        f.txtImportDirName.Text = "Pack"
        Ui.Answer(DialogResult.OK)
        f.btnImportDirStart.PerformClick()
    End Sub

#End Region

#Region "Form2: import default MV assets"

    <Fact>
    Public Sub Form2ImportsTheGeneratorFolder()
        Ui.Run(Sub()
                   FreshFolder()
                   Dim w = MainWindow()
                   w.Show()
                   Dim folder = GeneratorFolder()
                   ' The path is typed into the text box rather than browsed, and the import is
                   ' started from inside the dialog.
                   Ui.Dialog(Of Form2)(w.mnuImportMV, Sub(f)
                                                     f.txtPageDefaultMVPath.Text = folder
                                                     f.btnBeginImport.PerformClick()
                                                 End Sub)
                   ' The body keeps one mask colour, 0. Its FG file, Files(0), uses mask 0, and
                   ' its TV file, Files(1), has a separate _c mask picture, which appears in the
                   ' file names below.
                   Dim body = Resource("Kadokawa_Body_p01")
                   Assert.True(body.hasIcon)
                   Assert.Equal({0}, body.MaskColors.ToArray())
                   Assert.Equal(0, body.Files(0).Single().MaskID)
                   Assert.True(body.Files(1).Single().hasMaskFile)
                   ' Seven files: one per template, _c masks for TV and SV, and the icon; each
                   ' name keeps the template picture's own casing, as in SV_body.
                   Assert.Equal({"Male_Kadokawa_Body_p01_FG_Body_1.png", "Male_Kadokawa_Body_p01_SV_body.png", "Male_Kadokawa_Body_p01_SV_body_c.png",
                                 "Male_Kadokawa_Body_p01_TVD_Body.png", "Male_Kadokawa_Body_p01_TV_Body.png", "Male_Kadokawa_Body_p01_TV_Body_c.png",
                                 "Male_Kadokawa_Body_p01_icon.png"}, ResourceFiles("Male_Kadokawa_Body_p01_"))
                   Assert.True(File.Exists(ResourcesPath() & "gradients.png"))

                   ' After the restart the five resources are read back, and gradient 2 on slot 0
                   ' turns the TV preview pixel at 30,30 into 200,200,255.
                   w = Restarted(w)
                   Assert.Equal(5, myResources.Count)
                   PickBody(w, "Kadokawa_Body_p01", 2)
                   Assert.Equal(Color.FromArgb(200, 200, 255).ToArgb(), PreviewPixel(w, "TV", 30, 30).ToArgb())
               End Sub)
    End Sub

    <Fact>
    Public Sub Form2ReplacesTheResourcesOnlyWhenAsked()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim folder = GeneratorFolder()
                   ' With this picture gone the folder differs from what is already imported, so
                   ' the replacing pass yields four resources instead of five.
                   File.Delete(Path.Combine(folder, "TV", "Male", "TV_Body_p02.png"))
                   ' No keeps Form2 open along with the existing five resources; Yes closes Form2
                   ' and replaces them all. The Replace all question is asked in both passes.
                   For Each reply In {DialogResult.No, DialogResult.Yes}
                       Ui.Dialog(Of Form2)(w.mnuImportMV, Sub(f)
                                                         f.txtPageDefaultMVPath.Text = folder
                                                         Ui.Answer(reply)
                                                         f.btnBeginImport.PerformClick()
                                                         Assert.Equal(reply = DialogResult.No, f.Visible)
                                                     End Sub)
                       Assert.Contains("Replace all", Ui.Messages.Last())
                       Assert.Equal(If(reply = DialogResult.No, 5, 4), myResources.Count)
                   Next
                   Assert.False(myResources.Any(Function(r) r.Name = "Kadokawa_Body_p02"))
                   ' One Male body is left, plus the leading item, which makes two elements.
                   Assert.Equal(2, w.lstElements.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub Form2SkipsPicturesOfAnUnknownSubpartOrTemplate()
        Ui.Run(Sub()
                   Dim w = Imported()
                   ' Answering Yes replaces the five imported resources with the folder's, and the
                   ' result is still five because the Hat and XX pictures are dropped.
                   ImportThroughForm2(w, FolderWithAHat(), DialogResult.Yes)
                   Assert.Equal(5, myResources.Count)
                   Assert.Empty(ResourceFiles("Male_Kadokawa__"))
                   Assert.Empty(ResourceFiles("Male_Kadokawa_Body_p01_XX"))
               End Sub)
    End Sub

#End Region

#Region "Form10: resources"

    <Fact>
    Public Sub Form10OpensBeforeAnyImport()
        Ui.Run(Sub()
                   FreshFolder()
                   Dim w = MainWindow()
                   w.Show()
                   ' Before any import the category list is already filled and the resource list
                   ' is empty, while the main window keeps its generator group hidden.
                   Ui.Dialog(Of Form10)(w.mnuManageAssets, Sub(f)
                                                              Assert.Equal({"Male", "Female", "Kid"}, f.cmbCategories.Items.Cast(Of String).ToArray())
                                                              Assert.Equal(0, f.lsvResourceList.Items.Count)
                                                          End Sub)
                   Assert.False(w.grpGenerator.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub Form10ListsResourcesByCategoryAndPart()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Ui.Dialog(Of Form10)(w.mnuManageAssets, Sub(f)
                                                          ' Each row reads as its name, a slash and its second
                                                          ' column, which shows Kadokawa for these resources.
                                                          Dim rows = Function() f.lsvResourceList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "/" & i.SubItems(1).Text).ToArray()
                                                          Assert.Equal({"Male", "Female", "Kid"}, f.cmbCategories.Items.Cast(Of String).ToArray())
                                                          Assert.Equal("Body", f.cmbParts.SelectedItem)
                                                          Assert.Equal({"Kadokawa_Body_p01/Kadokawa", "Kadokawa_Body_p02/Kadokawa"}, rows())
                                                          f.cmbParts.SelectedItem = "Front Hair"
                                                          Assert.Equal({"Kadokawa_FrontHair_p01/Kadokawa"}, rows())
                                                          ' Changing the category keeps the chosen part, so
                                                          ' Female shows its Front Hair row without a new
                                                          ' selection.
                                                          f.cmbCategories.SelectedIndex = 1
                                                          Assert.Equal("Front Hair", f.cmbParts.SelectedItem)
                                                          Assert.Equal({"Kadokawa_FrontHair_p01/Kadokawa"}, rows())
                                                      End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub Form10ImportsAnRxgePackage()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim good = Package()
                   ' The same package, but with a 100-pixel TV template, which the import has to
                   ' refuse.
                   Dim wrong = Package(tvHeight:=100)
                   Ui.Dialog(Of Form10)(w.mnuImportResources, Sub(f)
                                                             f.btnImportResources.PerformClick()
                                                             Ui.Answer(wrong, DialogResult.OK)
                                                             f.btnImportRXGESelectFile.PerformClick()
                                                             Assert.Contains("Cannot import in this mode", Ui.Messages.Last())
                                                             ' The refused file leaves Start disabled; the good
                                                             ' file then lists its single resource as "Male -
                                                             ' Pkg".
                                                             Assert.False(f.btnImportRXGEStart.Enabled)

                                                             Ui.Answer(good)
                                                             f.btnImportRXGESelectFile.PerformClick()
                                                             Assert.Equal({"Male - Pkg"}, f.chkImportRXGEResources.Items.Cast(Of String).ToArray())
                                                             Ui.Answer(DialogResult.OK)
                                                             f.btnImportRXGEStart.PerformClick()
                                                             ' Ink is not among MV's fixed mask colours: it is not added.
                                                             Assert.Equal(24, myMasksColors.Count)
                                                         End Sub)
                   ' Of the package's two masks only 0 (Skin) survives: the FG file, coloured with
                   ' Ink's mask 1, ends with MaskID -1, and the TV file keeps mask 0.
                   Dim pkg = Resource("Pkg")
                   Assert.Equal("Someone", pkg.Credits)
                   Assert.Equal({0}, pkg.MaskColors.ToArray())
                   Assert.Equal(-1, pkg.Files(0).Single().MaskID)
                   Assert.Equal(0, pkg.Files(1).Single().MaskID)
                   Assert.Equal({"Male_Pkg_FG_Body_1.png", "Male_Pkg_TV_Body_1.png"}, ResourceFiles("Male_Pkg_"))
                   ' Checked both before and after a restart: gradient 1 tints the TV pixel to
                   ' 255,200,200, while the FG pixel keeps the package's plain grey because that
                   ' file lost its mask.
                   For Each pass In {1, 2}
                       If pass = 2 Then w = Restarted(w)
                       PickBody(w, "Pkg", 1)
                       Assert.Equal(Color.FromArgb(255, 200, 200).ToArgb(), PreviewPixel(w, "TV", 30, 30).ToArgb())
                       Assert.Equal(Color.FromArgb(Grey, Grey, Grey).ToArgb(), PreviewPixel(w, "FG", 30, 30).ToArgb())
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub Form10ImportsAFolderWithANameAndCredits()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim folder = GeneratorFolder()
                   Ui.Dialog(Of Form10)(w.mnuImportResources, Sub(f)
                                                             f.btnImportResources.PerformClick()
                                                             f.TabControl1.SelectedTab = f.TabPage2
                                                             ' An empty scratch folder is rejected with a message
                                                             ' and leaves Start disabled.
                                                             Ui.Answer(Browsing(Scratch()), DialogResult.OK)
                                                             f.btnImportDirBrowse.PerformClick()
                                                             Assert.Contains("Incorrect folder selected", Ui.Messages.Last())
                                                             Assert.False(f.btnImportDirStart.Enabled)

                                                             Ui.Answer(Browsing(folder))
                                                             f.btnImportDirBrowse.PerformClick()
                                                             ' A valid folder is not enough, because Start waits
                                                             ' for both credits and name.
                                                             Assert.False(f.btnImportDirStart.Enabled)
                                                             f.txtImportDirCredits.Text = "Me"
                                                             f.txtImportDirName.Text = "Pack"
                                                             Assert.True(f.btnImportDirStart.Enabled)
                                                             Ui.Answer(DialogResult.OK)
                                                             f.btnImportDirStart.PerformClick()
                                                         End Sub)
                   Dim pack = Resource("Pack_Body_p01")
                   Assert.Equal("Me", pack.Credits)
                   Assert.Equal({0}, pack.MaskColors.ToArray())
                   ' Seven files, as in the Form2 import, and ten resources: the five already
                   ' there plus five more named Pack.
                   Assert.Equal(7, ResourceFiles("Male_Pack_Body_p01_").Length)
                   Assert.Equal(10, myResources.Count)
                   w = Restarted(w)
                   PickBody(w, "Pack_Body_p01", 2)
                   ' Gradient 2 also reaches the SV preview, which shows that the SV mask was
                   ' carried over.
                   Assert.Equal(Color.FromArgb(200, 200, 255).ToArgb(), PreviewPixel(w, "SV", 30, 30).ToArgb())
               End Sub)
    End Sub

    <Fact>
    Public Sub Form10ImportsAFolderTwiceWithoutDoublingItsFiles()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim folder = GeneratorFolder()
                   For Each pass In {1, 2}
                       Ui.Dialog(Of Form10)(w.mnuImportResources, Sub(f) ImportingFolder(f, folder))
                   Next
                   ' After two imports of the same folder, each of the first four templates still
                   ' holds one file, so a second import does not append duplicates.
                   Assert.Equal({1, 1, 1, 1}, Resource("Pack_Body_p01").Files.Take(4).Select(Function(l) l.Count).ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub Form10SkipsPicturesOfAnUnknownSubpartOrTemplate()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim folder = FolderWithAHat()
                   Ui.Dialog(Of Form10)(w.mnuImportResources, Sub(f) ImportingFolder(f, folder))
                   ' Ten resources, as in a plain folder import: the two stray pictures create
                   ' neither a resource nor a file.
                   Assert.Equal(10, myResources.Count)
                   Assert.Empty(ResourceFiles("Male_Pack__"))
                   Assert.Empty(ResourceFiles("Male_Pack_Body_p01_XX"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Form10AddsAResourceByHand()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim dir = Scratch()
                   ' Writes a solid picture into the scratch folder and returns its path for the
                   ' picture chooser.
                   Dim pic = Function(name As String, width As Integer, height As Integer, c As Color)
                                 Picture(Path.Combine(dir, name), width, height, c)
                                 Return Path.Combine(dir, name)
                             End Function
                   Dim g = Color.FromArgb(Grey, Grey, Grey)
                   Ui.Dialog(Of Form10)(w.mnuManageAssets, Sub(f)
                                                          Dim choose = Sub(file As String)
                                                                           Ui.Answer(file)
                                                                           Click(f.picManual)
                                                                       End Sub
                                                          f.btnAddNew.PerformClick()
                                                          f.txtAddManualResourceName.Text = "Hand"
                                                          Ui.Answer(DialogResult.OK)
                                                          ' Next is refused with a message while credits are
                                                          ' empty, so the wizard moves on only after they are
                                                          ' set.
                                                          f.btnNext.PerformClick()
                                                          Assert.Contains("Credits unspecified", Ui.Messages.Last())
                                                          f.txtAddManualCredits.Text = "Me"
                                                          choose(pic("icon.png", 64, 64, g))
                                                          f.btnNext.PerformClick()

                                                          ' A 100 by 100 picture is refused; the template
                                                          ' sizes that work below are 144 by 192, 144 by 48
                                                          ' and 576 by 384.
                                                          Ui.Answer(pic("small.png", 100, 100, g), DialogResult.OK)
                                                          Click(f.picManual)
                                                          Assert.Contains("Wrong dimensions", Ui.Messages.Last())
                                                          ' Each template takes two steps: the grey picture,
                                                          ' then its _c mask in the skin colour, which becomes
                                                          ' mask 0.
                                                          For Each t In {("TV", 192), ("TVD", 48), ("SV", 384)}
                                                              Dim width = If(t.Item1 = "SV", 576, 144)
                                                              choose(pic(t.Item1 & ".png", width, t.Item2, g))
                                                              f.btnNext.PerformClick()
                                                              choose(pic(t.Item1 & "_c.png", width, t.Item2, Skin))
                                                              f.btnNext.PerformClick()
                                                          Next

                                                          choose(pic("FG1.png", 144, 144, g))
                                                          ' Mask row 1 is selected before FG1 is added, and
                                                          ' FG1 ends with MaskID 0 while FG2 ends with -1, so
                                                          ' that row stands for mask 0.
                                                          f.lsvMask.Items(1).Selected = True
                                                          f.btnAddNewFile.PerformClick()
                                                          choose(pic("FG2.png", 144, 144, Color.FromArgb(100, 100, 100)))
                                                          f.btnNext.PerformClick()
                                                          ' The last Next hides the manual panel and lists
                                                          ' Hand beside the two Kadokawa bodies.
                                                          Assert.False(f.grpManual.Visible)
                                                          Assert.Equal(3, f.lsvResourceList.Items.Count)
                                                      End Sub)
                   Dim hand = Resource("Hand")
                   Assert.Equal({"Me", "Body"}, {hand.Credits, hand.Part})
                   Assert.Equal({0}, hand.MaskColors.ToArray())
                   Assert.Equal({0, -1}, hand.Files(0).Select(Function(fi) fi.MaskID).ToArray())
                   ' The two FG files are numbered 1 and 2 in the order they were added; the other
                   ' templates get _1 and, for masks, _1_c.
                   Assert.Equal({"Male_Hand_FG_Body_1.png", "Male_Hand_FG_Body_2.png", "Male_Hand_SV_body_1.png", "Male_Hand_SV_body_1_c.png",
                                 "Male_Hand_TVD_Body_1.png", "Male_Hand_TVD_Body_1_c.png", "Male_Hand_TV_Body_1.png", "Male_Hand_TV_Body_1_c.png",
                                 "Male_Hand_icon.png"}, ResourceFiles("Male_Hand_"))
                   For Each pass In {1, 2}
                       If pass = 2 Then w = Restarted(w)
                       PickBody(w, "Hand", 2)
                       Assert.Equal(Color.FromArgb(200, 200, 255).ToArgb(), PreviewPixel(w, "TV", 30, 30).ToArgb())
                       ' TVD is only 48 pixels tall, so its pixel is read at row 22.
                       Assert.Equal(Color.FromArgb(200, 200, 255).ToArgb(), PreviewPixel(w, "TVD", 30, 22).ToArgb())
                       Assert.Equal(Color.FromArgb(200, 200, 255).ToArgb(), PreviewPixel(w, "SV", 30, 30).ToArgb())
                       ' The first FG layer, on the skin colour, is drawn over the second.
                       Assert.Equal(Color.FromArgb(200, 200, 255).ToArgb(), PreviewPixel(w, "FG", 30, 30).ToArgb())
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub Form10RemovesAResourceAndItsFiles()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Ui.Dialog(Of Form10)(w.mnuManageAssets, Sub(f)
                                                          ' Item 0 is Male Kadokawa_Body_p01, and confirming
                                                          ' with Yes removes it from the list at once.
                                                          f.lsvResourceList.Items(0).Selected = True
                                                          Ui.Answer(DialogResult.Yes)
                                                          f.btnRemove.PerformClick()
                                                          Assert.Equal({"Kadokawa_Body_p02"}, f.lsvResourceList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
                                                      End Sub)
                   Assert.Empty(ResourceFiles("Male_Kadokawa_Body_p01_"))
                   ' The Female resource of the same name keeps all seven files, so removal goes
                   ' by category as well as by name.
                   Assert.Equal(7, ResourceFiles("Female_Kadokawa_Body_p01_").Length)
                   ' The main window updates without a restart, and the removal persists: there
                   ' are four resources afterwards.
                   Assert.Equal(2, w.lstElements.Items.Count)
                   w = Restarted(w)
                   Assert.Equal(4, myResources.Count)
                   Assert.Equal(2, w.lstElements.Items.Count)
               End Sub)
    End Sub

#End Region

#Region "Form9: colours"

    <Fact>
    Public Sub Form9AddsGradientsFromAColourAndFromAFile()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim dir = Scratch()
                   ' Six rows are rejected as a gradient file, while the eight-row files are
                   ' accepted; gradients.png is 8 rows tall for two strips, so each strip is 4
                   ' rows.
                   Picture(Path.Combine(dir, "wrong.png"), 256, 6, Color.Red)
                   Gradients(Path.Combine(dir, "two.png"))
                   ' Two four-row strips, green then yellow, drawn directly so that each strip's
                   ' colour is known.
                   Using bmp As New Bitmap(256, 8), gr = Graphics.FromImage(bmp), fs As New FileStream(Path.Combine(dir, "more.png"), FileMode.Create)
                       gr.FillRectangle(Brushes.Green, 0, 0, 256, 4)
                       gr.FillRectangle(Brushes.Yellow, 0, 4, 256, 4)
                       bmp.Save(fs, Imaging.ImageFormat.Png)
                   End Using
                   Ui.Dialog(Of Form9)(w.mnuColors, Sub(f)
                                                   ' A colour picked in the dialog becomes a new strip,
                                                   ' myColors(2), running from white at x 0 to black at
                                                   ' x 255.
                                                   Ui.Answer(Choosing(Of ColorDialog)(Sub(d) d.Color = Color.FromArgb(200, 40, 40)))
                                                   f.btnColorChangeGradient.PerformClick()
                                                   f.btnColorAddGradient.PerformClick()
                                                   Dim strip = myColors(2)
                                                   Assert.Equal(Color.White.ToArgb(), strip.GetPixel(0, 0).ToArgb())
                                                   Assert.Equal(Color.Black.ToArgb(), strip.GetPixel(255, 0).ToArgb())

                                                   Ui.Answer(Path.Combine(dir, "wrong.png"), DialogResult.OK)
                                                   f.btnColorBrowseGradient.PerformClick()
                                                   Assert.Contains("Wrong picture format", Ui.Messages.Last())
                                                   ' Strips already there are skipped.
                                                   Ui.Answer(Path.Combine(dir, "two.png"))
                                                   f.btnColorBrowseGradient.PerformClick()
                                                   Ui.Answer(Path.Combine(dir, "more.png"))
                                                   f.btnColorBrowseGradient.PerformClick()
                                                   ' Five strips: the two already there, one from the
                                                   ' colour, none from two.png, and green and yellow
                                                   ' from more.png.
                                                   Assert.Equal(5, f.lstColorsGradients.Items.Count)
                                                   f.btnSave.PerformClick()
                                               End Sub)
                   For Each pass In {1, 2}
                       If pass = 2 Then w = Restarted(w)
                       ' The main window lists one more item than there are strips, so five strips
                       ' give six items.
                       Assert.Equal(6, w.lstGradients.Items.Count)
                       PickBody(w, "Kadokawa_Body_p01", 3)
                       ' Item 3 is the colour strip, so the TV pixel takes its colour at column
                       ' 55; item 5 is the uniform yellow strip, so the pixel is yellow.
                       Assert.Equal(myColors(2).GetPixel(55, 0).ToArgb(), PreviewPixel(w, "TV", 30, 30).ToArgb())
                       PickBody(w, "Kadokawa_Body_p01", 5)
                       Assert.Equal(Color.Yellow.ToArgb(), PreviewPixel(w, "TV", 30, 30).ToArgb())
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub Form9MovesRemovesAndSavesStrips()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim blue = Color.FromArgb(0, 0, 255).ToArgb()
                   Ui.Dialog(Of Form9)(w.mnuColors, Sub(f)
                                                   ' Clearing first leaves item 1 as the only
                                                   ' selection.
                                                   f.lstColorsGradients.SelectedItems.Clear()
                                                   f.lstColorsGradients.Items(1).Selected = True
                                                   ' Up moves the strip that ends in blue to index 0
                                                   ' and moves the selection with it; Down moves it
                                                   ' back to index 1, where Remove then deletes it.
                                                   f.btnColorGradientUp.PerformClick()
                                                   Assert.Equal(blue, myColors(0).GetPixel(255, 0).ToArgb())
                                                   Assert.True(f.lstColorsGradients.Items(0).Selected)
                                                   f.btnColorGradientDown.PerformClick()
                                                   Assert.Equal(blue, myColors(1).GetPixel(255, 0).ToArgb())
                                                   f.btnColorRemoveGradient.PerformClick()
                                                   f.btnSave.PerformClick()
                                               End Sub)
                   For Each pass In {1, 2}
                       If pass = 2 Then w = Restarted(w)
                       ' One strip is left, ending in red, plus the extra list item.
                       Assert.Equal(2, w.lstGradients.Items.Count)
                       Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), myColors(0).GetPixel(255, 0).ToArgb())
                   Next
                   ' The last strip removed too: no gradient is left, then or after a restart.
                   Ui.Dialog(Of Form9)(w.mnuColors, Sub(f)
                                                   f.lstColorsGradients.Items(0).Selected = True
                                                   ' Even with no strip left, the extra list item
                                                   ' remains, both before and after a restart.
                                                   f.btnColorRemoveGradient.PerformClick()
                                                   f.btnSave.PerformClick()
                                               End Sub)
                   For Each pass In {1, 2}
                       If pass = 2 Then w = Restarted(w)
                       Assert.Equal(1, w.lstGradients.Items.Count)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub Form9DiscardsChanges()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Ui.Dialog(Of Form9)(w.mnuColors, Sub(f)
                                                   ' Remove acts on the default selection and changes
                                                   ' myColors at once, from two strips to one.
                                                   f.btnColorRemoveGradient.PerformClick()
                                                   Assert.Equal(1, myColors.Count)
                                                   f.btnDiscard.PerformClick()
                                               End Sub)
                   ' Discard restores both the three main-window items and a gradients.png that is
                   ' still 8 rows tall, two strips of four.
                   Assert.Equal(3, w.lstGradients.Items.Count)
                   Assert.Equal(8, GetImageFromStream(ResourcesPath() & "gradients.png").Height)
               End Sub)
    End Sub

#End Region

End Class
