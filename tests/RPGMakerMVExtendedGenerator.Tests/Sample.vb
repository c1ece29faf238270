Imports System.Drawing.Imaging
Imports RPG_Maker_MV_Extended_Generator

''' <summary>
''' Makes the tests' input: an MV Generator folder laid out as design.md says.
''' </summary>
Friend Module Sample

    Friend ReadOnly Skin As Color = Color.FromArgb(249, 193, 157)
    Friend ReadOnly Hair As Color = Color.FromArgb(252, 203, 10)
    ''' <summary>Grey of every sample figure: a gradient tints it with its column 55.</summary>
    Friend Const Grey As Integer = 200

    ''' <summary>
    ''' Writes a picture of size w x h, transparent but for a filled rectangle inset by 20 pixels.
    ''' </summary>
    Friend Sub Picture(file As String, w As Integer, h As Integer, fill As Color)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using bmp As New Bitmap(w, h), g = Graphics.FromImage(bmp), fs As New FileStream(file, FileMode.Create)
            g.FillRectangle(New SolidBrush(fill), New Rectangle(20, 20, w - 40, h - 40))
            bmp.Save(fs, ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>
    ''' Writes gradients.png: gradient 1 runs from white to red, gradient 2 from white to blue.
    ''' </summary>
    Friend Sub Gradients(file As String, Optional count As Integer = 2)
        Using bmp As New Bitmap(256, 4 * count), fs As New FileStream(file, FileMode.Create)
            For x = 0 To 255
                For y = 0 To 4 * count - 1
                    bmp.SetPixel(x, y, If(y < 4, Color.FromArgb(255, 255 - x, 255 - x), Color.FromArgb(255 - x, 255 - x, 255)))
                Next
            Next
            bmp.Save(fs, ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>
    ''' An MV Generator folder with Male and Female: Body p01 (TV, TVD, SV, Face layer, masks and
    ''' icon) and Front Hair p01 (TV with its mask), and for Male a second body, p02.
    ''' </summary>
    Friend Function GeneratorFolder() As String
        Dim root = Scratch()
        Gradients(Path.Combine(root, "gradients.png"))
        Dim g = Color.FromArgb(Grey, Grey, Grey)
        For Each cat In {"Male", "Female"}
            Dim d = Function(t As String) Path.Combine(root, t, cat)
            Picture(Path.Combine(d("TV"), "TV_Body_p01.png"), 144, 192, g)
            Picture(Path.Combine(d("TV"), "TV_Body_p01_c.png"), 144, 192, Skin)
            Picture(Path.Combine(d("TVD"), "TVD_Body_p01.png"), 144, 48, g)
            Picture(Path.Combine(d("SV"), "SV_body_p01.png"), 576, 384, g)
            Picture(Path.Combine(d("SV"), "SV_body_p01_c.png"), 576, 384, Skin)
            Picture(Path.Combine(d("Face"), "FG_Body_p01_c1_m001.png"), 144, 144, g)
            Picture(Path.Combine(d("Variation"), "icon_Body_p01.png"), 64, 64, g)
            Picture(Path.Combine(d("TV"), "TV_FrontHair1_p01.png"), 144, 192, g)
            Picture(Path.Combine(d("TV"), "TV_FrontHair1_p01_c.png"), 144, 192, Hair)
        Next
        Picture(Path.Combine(root, "TV", "Male", "TV_Body_p02.png"), 144, 192, Color.FromArgb(90, 90, 90))
        Return root
    End Function

    ''' <summary>Starts on a fresh folder and imports the sample in MV mode.</summary>
    Friend Function Imported() As Form6
        FreshFolder()
        Dim w = MainWindow()
        w.Show()
        ImportThroughForm2(w, GeneratorFolder())
        Return w
    End Function

    ''' <summary>
    ''' Imports the sample folder through the main window's "Import default MV assets..." (Form2).
    ''' </summary>
    Friend Sub ImportThroughForm2(w As Form6, folder As String, ParamArray more() As Object)
        Ui.Answer(New Action(Of Form)(Sub(f)
                                          CType(f, Form2).txtPageDefaultMVPath.Text = folder
                                          CType(f, Form2).btnBeginImport.PerformClick()
                                      End Sub))
        Ui.Answer(more)
        w.mnuImportMV.PerformClick()
    End Sub

    ''' <summary>The colour of the preview's pixel at (x, y) of the template with this key.</summary>
    Friend Function PreviewPixel(w As Form6, key As String, x As Integer, y As Integer) As Color
        Dim t = myTemplates.First(Function(tp) tp.Key = key)
        Dim left = myTemplates.Min(Function(tp) tp.Dimension.X)
        Dim top = myTemplates.Min(Function(tp) tp.Dimension.Y)
        Return CType(w.picPreview.Image, Bitmap).GetPixel(t.Dimension.X - left + x, t.Dimension.Y - top + y)
    End Function

End Module
