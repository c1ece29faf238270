Imports RPG_Maker_MV_Extended_Generator

''' <summary>
''' Drives Form6 and its Form8 dialog through the Ui helpers to check four things: the character
''' save and open round trip, reading an older character file layout, exporting a template into
''' cells of a sprite sheet, and the update check against a local stub server. Each test runs inside
''' Ui.Run and queues dialog answers with Ui.Answer before the click that shows the dialog. It then
''' reads the results back through PreviewPixel, chara_data and Ui.Messages. The first three tests
''' start from Imported(), while the update test builds its own main window after FreshFolder.
''' </summary>
Public Class CharacterTests

    ''' <summary>Picks element n of part row p, and gradient g for its first colour.</summary>
    Private Shared Sub Pick(w As Form6, p As Integer, n As Integer, Optional g As Integer = 0)
        w.lstParts.SelectedIndex = p
        w.lstElements.Items(n).Selected = True
        If g > 0 Then w.lstGradients.Items(g).Selected = True
    End Sub

    <Fact>
    Public Sub SavesAndOpensACharacter()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Pick(w, 0, 1, 2)
                   Pick(w, 2, 1, 1)
                   ' The composed TV pixel is captured before saving so the reopened character can
                   ' be compared with it pixel for pixel.
                   Dim composed = PreviewPixel(w, "TV", 30, 30)
                   Dim file = Path.Combine(Scratch(), "hero.rxgc")
                   Ui.Answer(file)
                   w.mnuSaveCharacter.PerformClick()
                   Assert.Equal("v" & myVersion, IO.File.ReadLines(file).First())

                   w.mnuNewCharacter.PerformClick()
                   ' A fully transparent pixel shows that New Character cleared the composition.
                   Assert.Equal(0, PreviewPixel(w, "TV", 30, 30).A)
                   Ui.Answer(file)
                   w.mnuOpenCharacter.PerformClick()
                   Assert.Equal(composed.ToArgb(), PreviewPixel(w, "TV", 30, 30).ToArgb())
                   Assert.Equal({1, 0, 1}, chara_data.Take(3).Select(Function(c) c.FileID).ToArray())
                   Assert.Equal(2, chara_data(0).Colors(0))
                   Assert.Equal(1, chara_data(2).Colors(0))

                   ' An element whose resource is gone keeps its category and part through a save.
                   Dim kept = Path.Combine(Scratch(), "kept.rxgc")
                   ' Written by hand so that the element names a resource index the loader cannot
                   ' match.
                   IO.File.WriteAllLines(file, {"v" & myVersion, "1", "Male", "Body", "7", "0", "0"})
                   Versioning_RXGC.SaveCharacterData(kept, Versioning_RXGC.LoadCharacterData(file))
                   ' Skip(2) passes over the version line and the count, which leaves the category
                   ' and part lines.
                   Assert.Equal({"Male", "Body"}, IO.File.ReadLines(kept).Skip(2).Take(2).ToArray())
                   Assert.Null(Versioning_RXGC.LoadCharacterData(kept).Single().Resource.Name)
               End Sub)
    End Sub

    <Fact>
    Public Sub OpensAnOlderCharacterFile()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Dim dir = Scratch()
                   ' 0.05: category, part count, then per part its name, 1-based resource, colours.
                   IO.File.WriteAllLines(Path.Combine(dir, "old.rxgc"), {"Male", "2", "Body", "2", "0", "Front Hair", "1", "1", "2"})
                   IO.File.WriteAllLines(Path.Combine(dir, "gone.rxgc"), {"Giant", "0"})
                   w.lstCategory.SelectedIndex = 1
                   Ui.Answer(Path.Combine(dir, "old.rxgc"))
                   w.mnuOpenCharacter.PerformClick()
                   Assert.Equal(0, w.lstCategory.SelectedIndex)
                   Assert.Equal({2, 0, 1}, chara_data.Take(3).Select(Function(c) c.FileID).ToArray())
                   Assert.Equal("Kadokawa_Body_p02", chara_data(0).Resource.Name)
                   Assert.Equal(2, chara_data(2).Colors(0))
                   Assert.Equal(Color.FromArgb(200, 200, 255).ToArgb(), PreviewPixel(w, "TV", 30, 30).ToArgb())

                   ' OK dismisses the error box that the failed load shows.
                   Ui.Answer(Path.Combine(dir, "gone.rxgc"), DialogResult.OK)
                   w.mnuOpenCharacter.PerformClick()
                   Assert.Contains("Unable to load character", Ui.Messages.Last())
                   ' The failed open keeps the character loaded from old.rxgc.
                   Assert.Equal(2, chara_data(0).FileID)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportsATemplateIntoASpriteSheet()
        Ui.Run(Sub()
                   Dim w = Imported()
                   Pick(w, 0, 1)
                   Dim tv = myTemplates.First(Function(t) t.Key = "TV")
                   Dim left = myTemplates.Min(Function(t) t.Dimension.X)
                   Dim top = myTemplates.Min(Function(t) t.Dimension.Y)
                   Dim sheet = Path.Combine(Scratch(), "sheet.png")
                   For Each cell In {New Point(1, 0), New Point(2, 1)}
                       Dim c = cell
                       Dim first = (c.X = 1)
                       ' The first export starts a new sheet. The second loads the saved sheet
                       ' first, so the cell from the first export survives.
                       Ui.Answer(New Action(Of Form)(Sub(f)
                                                         Dim f8 = CType(f, Form8)
                                                         If Not first Then
                                                             Ui.Answer(sheet)
                                                             f8.btnLoadPicture.PerformClick()
                                                         End If
                                                         ' Clicking 5 pixels into cell (X, Y) of the 144 by
                                                         ' 192 grid selects that cell.
                                                         Raise(f8.picBG, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, c.X * 144 + 5, c.Y * 192 + 5, 0))
                                                         ' The second export replaces the sheet: Yes to the overwrite question.
                                                         Ui.Answer(sheet)
                                                         If Not first Then Ui.Answer(DialogResult.Yes)
                                                         f8.btnExportPicture.PerformClick()
                                                     End Sub))
                       Raise(w, "picPreview_MouseDown", New MouseEventArgs(MouseButtons.Right, 1, tv.Dimension.X - left + 50, tv.Dimension.Y - top + 50, 0))
                       Assert.Equal("Export Character (TV)...", w.mnuContextExport.Text)
                       ' The menu is closed and its item clicked directly, after the right-click
                       ' has set the item's text.
                       w.cMenu.Close()
                       w.mnuContextExport.PerformClick()
                   Next
                   Dim png = CType(GetImageFromStream(sheet), Bitmap)
                   ' The cell (2, 1) forces the sheet to 4 by 2 cells, which is 576 by 384 pixels.
                   Assert.Equal(New Size(4 * 144, 2 * 192), png.Size)
                   Assert.Equal(Color.FromArgb(Grey, Grey, Grey).ToArgb(), png.GetPixel(144 + 30, 30).ToArgb())
                   Assert.Equal(Color.FromArgb(Grey, Grey, Grey).ToArgb(), png.GetPixel(2 * 144 + 30, 192 + 30).ToArgb())
                   ' Cell (0, 0) is never exported, so it stays transparent.
                   Assert.Equal(0, png.GetPixel(30, 30).A)
               End Sub)
    End Sub

    <Fact>
    Public Sub ChecksForUpdatesAgainstTheServer()
        Ui.Run(Sub()
                   FreshFolder()
                   Dim w = MainWindow()
                   w.Show()
                   Dim served = Scratch()
                   Directory.CreateDirectory(Path.Combine(served, "mvg"))
                   ' Next excludes its upper bound, so the port falls in 20000 to 39999.
                   Dim port = New Random().Next(20000, 40000)
                   RPG_Maker_MV_Extended_Generator.My.MySettings.Default("UpdateUrl") = "http://127.0.0.1:" & port & "/mvg/mvg_ver.txt"
                   Dim root = Path.GetFullPath(Path.Combine(MyPath.Replace("\", "/"), "../../../../.."))
                   Dim server = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo(Path.Combine(root, "stubs", "update-server"), served & " " & port) With {.UseShellExecute = False})
                   Try
                       IO.File.WriteAllText(Path.Combine(served, "mvg", "mvg_ver.txt"), "0.10" & vbLf)
                       ' Retries up to 50 times, 100 ms apart, because the stub may not be
                       ' listening yet; each try queues OK for its message box.
                       For i = 1 To 50
                           Ui.Answer(DialogResult.OK)
                           w.mnuCHeckUpdates.PerformClick()
                           If Ui.Messages.Last().StartsWith("New version") Then Exit For
                           Threading.Thread.Sleep(100)
                       Next
                       Assert.Contains("Version 0.10", Ui.Messages.Last())
                       ' Serving the running version must report up to date.
                       IO.File.WriteAllText(Path.Combine(served, "mvg", "mvg_ver.txt"), myVersion & vbLf)
                       Ui.Answer(DialogResult.OK)
                       w.mnuCHeckUpdates.PerformClick()
                       Assert.StartsWith("Version up-to-date", Ui.Messages.Last())
                   Finally
                       ' Killing the stub in Finally stops it even when an assertion fails.
                       ' WaitForExit makes sure it is gone before the unavailable check.
                       server.Kill()
                       server.WaitForExit()
                   End Try
                   Ui.Answer(DialogResult.OK)
                   w.mnuCHeckUpdates.PerformClick()
                   Assert.StartsWith("Server unavilable", Ui.Messages.Last())
               End Sub)
    End Sub

End Class
