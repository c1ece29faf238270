Imports RPG_Maker_MV_Extended_Generator

''' <summary>
''' Form4, the older "Import/Export assets" tool, in Advanced mode after the MV defaults were
''' imported.
''' </summary>
Public Class ImportExportTests

    <Fact>
    Public Sub Form4ImportsAFolderAndSkipsPicturesOfNoTemplateOrPart()
        Ui.Run(Sub()
                   FreshFolder()
                   Dim w = MainWindow()
                   w.Show()
                   w.mnuModeAdvanced.PerformClick()
                   ImportThroughForm2(w, GeneratorFolder())
                   Dim folder = GeneratorFolder()
                   ' The first picture names the template XX, which does not exist, and the second
                   ' names the subpart Hat, which no part lists; neither may produce a resource or
                   ' a file.
                   Picture(Path.Combine(folder, "TV", "Male", "XX_Body_p01.png"), 144, 192, Color.Red)
                   Picture(Path.Combine(folder, "TV", "Male", "TV_Hat_p01.png"), 144, 192, Color.Red)
                   Dim f As New Form4
                   f.Show()
                   f.TabControl1.SelectedIndex = 2
                   Ui.Answer(Choosing(Of FolderBrowserDialog)(Sub(d) d.SelectedPath = folder))
                   f.btnBrowse.PerformClick()
                   f.txtName.Text = "Pack"
                   Ui.Answer(DialogResult.OK)
                   f.btnImportMV.PerformClick()
                   f.Close()
                   EmptyGeneratorData()
                   w.mnuModeAdvanced.PerformClick()
                   ' Ten is the five resources from the Form2 import plus the same five again
                   ' under the name Pack; the two stray pictures add nothing.
                   Assert.Equal(10, myResources.Count)
                   Dim r = myResources.First(Function(x) x.Category = "Male" And x.Name = "Pack_Body_p01")
                   Assert.True(r.hasIcon)
                   ' Files is indexed by template position, looked up here by key rather than
                   ' assumed, and the TV slot must hold exactly one entry.
                   Assert.Equal(1, r.Files(myTemplates.FindIndex(Function(t) t.Key = "TV")).Count)
                   Assert.True(File.Exists(Path.Combine(MyPath, "Resources", "Male_Pack_Body_p01_TV_Body_c.png")))
                   Assert.Empty(Directory.GetFiles(Path.Combine(MyPath, "Resources"), "*_XX_*"))
                   Assert.Empty(Directory.GetFiles(Path.Combine(MyPath, "Resources"), "*_Hat*"))
               End Sub)
    End Sub

End Class
