Imports RPG_Maker_MV_Extended_Generator

''' <summary>
''' Drives the main window on the UI thread through Ui.Run. Each test starts from Imported(), a
''' fresh folder with the sample imported in MV mode. Results are read back from shared globals such
''' as chara_data and from single pixels of the preview.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Selects the first category and the first part, then element 1, because element 0 is the
    ''' empty "none" entry that a new character shows.
    ''' </summary>
    Private Shared Sub PickBody(w As Form6)
        w.lstCategory.SelectedIndex = 0
        w.lstParts.SelectedIndex = 0
        w.lstElements.Items(1).Selected = True
    End Sub

    <Fact>
    Public Sub ComposesACharacterFromImportedAssets()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Assert.True(w.grpGenerator.Visible)
                   Assert.Equal({"Male", "Female", "Kid"}, w.lstCategory.Items.Cast(Of String).ToArray())
                   Assert.Equal(3, w.lstElements.Items.Count)
                   PickBody(w)
                   Assert.Equal(1, chara_data(0).FileID)
                   ' Every sample figure fills its picture except for a 20-pixel margin. So (30,
                   ' 30) lands on the grey figure in both the top and side views, while (5, 5)
                   ' lies in the transparent margin and has alpha 0.
                   Assert.Equal(Color.FromArgb(Grey, Grey, Grey).ToArgb(), PreviewPixel(w, "TV", 30, 30).ToArgb())
                   Assert.Equal(Color.FromArgb(Grey, Grey, Grey).ToArgb(), PreviewPixel(w, "SV", 30, 30).ToArgb())
                   Assert.Equal(0, PreviewPixel(w, "TV", 5, 5).A)
               End Sub)
    End Sub

    <Fact>
    Public Sub ColoursAMaskedPartWithTheLastGradient()
        Ui.Run(Sub()
                   Dim w = Imported()
                   PickBody(w)
                   ' The body has a single mask picture, so it gets one colour slot, and picking
                   ' gradient item 2 stores 2 as that slot's gradient.
                   Assert.Equal(1, w.lstColors.Items.Count)
                   w.lstGradients.Items(2).Selected = True
                   Assert.Equal(2, chara_data(0).Colors(0))
                   ' Gradient 2 at column 255 - 200 = 55, on the masked pixel and its last one.
                   Assert.Equal(Color.FromArgb(200, 200, 255).ToArgb(), PreviewPixel(w, "TV", 30, 30).ToArgb())
                   ' In the 144 × 192 mask the fill runs from 20 to 144 - 20 - 1 = 123 across and
                   ' from 20 to 171 down, so (123, 171) is the last pixel that gets tinted.
                   Assert.Equal(Color.FromArgb(200, 200, 255).ToArgb(), PreviewPixel(w, "TV", 123, 171).ToArgb())
                   ' Clearing and then reselecting the colour slot must not reset the gradient
                   ' already stored for it.
                   w.lstColors.SelectedIndex = -1
                   w.lstColors.SelectedIndex = 0
                   Assert.Equal(2, chara_data(0).Colors(0))

                   ' A new character shows the part emptied: "none", no colour slot, no gradient; so
                   ' it does after a reload of the mode's data, which leaves the lists as they were.
                   For Each reload In {False, True}
                       If reload Then
                           PickBody(w)
                           ' The MV data is reloaded while already in MV mode, after picking the
                           ' body again so that there is something for the new character to clear.
                           w.mnuModeMV.PerformClick()
                       End If
                       w.mnuNewCharacter.PerformClick()
                       Assert.True(w.lstElements.Items(0).Selected)
                       Assert.Equal(0, w.lstColors.Items.Count)
                       Assert.False(w.lstGradients.Enabled)
                       ' With no colour slot left, picking a gradient has nothing to store into.
                       w.lstGradients.Items(1).Selected = True
                       Assert.Empty(chara_data(0).Colors)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub AddsAndDeletesCustomGradients()
        Ui.Run(Sub()
                   Dim w = Imported()
                   PickBody(w)
                   Dim dir = Scratch()
                   Gradients(Path.Combine(dir, "one.png"), 1)
                   ' A 100 × 4 picture does not match the 256-pixel-wide strips, so it is refused
                   ' with a message. The list keeps its three entries, in which item k stands for
                   ' gradient k.
                   Picture(Path.Combine(dir, "wrong.png"), 100, 4, Color.Red)
                   Ui.Answer(Path.Combine(dir, "wrong.png"), DialogResult.OK)
                   w.btnAddCustomColor.PerformClick()
                   Assert.Contains("Wrong picture format", Ui.Messages.Last())
                   Assert.Equal(3, w.lstGradients.Items.Count)

                   Ui.Answer(Path.Combine(dir, "one.png"))
                   w.btnAddCustomColor.PerformClick()
                   Assert.Equal(4, w.lstGradients.Items.Count)
                   ' one.png holds a single 4-row strip, so adding it grows gradients.png from 8
                   ' to 12 rows.
                   Assert.Equal(12, GetImageFromStream(MyPath & "Resources_mv\gradients.png").Height)

                   w.lstGradients.Items(1).Selected = True
                   w.btnRemoveColor.PerformClick()
                   Assert.Equal(3, w.lstGradients.Items.Count)
                   Dim strips = GetImageFromStream(MyPath & "Resources_mv\gradients.png")
                   Assert.Equal(8, strips.Height)
                   ' Gradient 2 (blue) moved up to the first strip.
                   Assert.Equal(Color.FromArgb(0, 0, 255).ToArgb(), CType(strips, Bitmap).GetPixel(255, 0).ToArgb())

                   ' Removing the last gradient leaves none, and a gradient can be added again.
                   For Each count In {2, 1}
                       w.lstGradients.Items(1).Selected = True
                       w.btnRemoveColor.PerformClick()
                       Assert.Equal(count, w.lstGradients.Items.Count)
                   Next
                   ' The file is deleted along with the last strip, and adding one.png rebuilds it
                   ' with one strip of 4 rows.
                   Assert.False(File.Exists(MyPath & "Resources_mv\gradients.png"))
                   Ui.Answer(Path.Combine(dir, "one.png"))
                   w.btnAddCustomColor.PerformClick()
                   Assert.Equal(2, w.lstGradients.Items.Count)
                   Assert.Equal(4, GetImageFromStream(MyPath & "Resources_mv\gradients.png").Height)
               End Sub)
    End Sub

    <Fact>
    Public Sub EachModeKeepsItsOwnData()
        Ui.Run(Sub()
                   Dim w = Imported()
                   ' Advanced mode starts with no categories and no masks, but it still writes its
                   ' own none.png under Resources.
                   w.mnuModeAdvanced.PerformClick()
                   Assert.Equal(gen2Mode.Advanced, generatorMode)
                   Assert.False(w.grpGenerator.Visible)
                   Assert.Equal(0, w.lstCategory.Items.Count)
                   Assert.Empty(myMasksColors)
                   Assert.True(File.Exists(Path.Combine(MyPath, "Resources", "none.png")))

                   Dim folder = GeneratorFolder()
                   ' Female's top-view folder is deleted, so this import runs on a folder without
                   ' those pictures.
                   Directory.Delete(Path.Combine(folder, "TV", "Female"), True)
                   ImportThroughForm2(w, folder)
                   Assert.True(w.grpGenerator.Visible)
                   Assert.True(File.Exists(Path.Combine(MyPath, "Resources", "data.dat")))
                   Assert.True(File.Exists(Path.Combine(MyPath, "Resources", "Male_Kadokawa_Body_p02_TV_Body.png")))
                   Dim advancedCount = myResources.Count

                   w.mnuModeMV.PerformClick()
                   Assert.True(w.grpGenerator.Visible)
                   ' MV mode keeps a resource list of its own, and switching back to Advanced
                   ' restores the Advanced count.
                   Assert.NotEqual(advancedCount, myResources.Count)
                   w.mnuModeAdvanced.PerformClick()
                   Assert.Equal(advancedCount, myResources.Count)
               End Sub)
    End Sub

End Class
