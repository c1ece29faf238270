''' <summary>
''' Lets the user place a single cell image onto a sheet grid and save the combined sheet as a PNG.
''' SetTemplate and SetImage must be called before Reload, because Reload sizes the sheet and the
''' cell preview from the template's cell count and cell size. A click on the sheet snaps the
''' preview to a cell and records that cell's pixel origin in pic_coord. The user may optionally
''' load an existing sheet of the exact size as the background. Export draws the cell image at
''' pic_coord onto that sheet, or onto a blank one, then saves and closes.
''' </summary>
Public Class Form8

    Dim template As gen2Template
    Dim sent_pic As Bitmap
    Dim filename As String = ""
    ''' <summary>
    ''' Top-left pixel of the chosen cell in unscrolled sheet coordinates; export draws at this
    ''' point.
    ''' </summary>
    Dim pic_coord As Point

    Friend Sub SetTemplate(tpl As gen2Template)
        template = tpl
    End Sub

    Public Sub SetImage(img As Bitmap)
        sent_pic = img
    End Sub

    ''' <summary>
    ''' Call after SetTemplate and SetImage. This resets the cell to (0,0) and drops any loaded
    ''' sheet.
    ''' </summary>
    Public Sub Reload()
        Dim w = template.ElementsPerSheet.X
        Dim h = template.ElementsPerSheet.Y
        Dim w0 = template.Dimension.Width
        Dim h0 = template.Dimension.Height

        picBG.Location = New Point(0, 0)
        ' Sheet size is the cell count times the cell size, e.g. 4×2 cells of 32×48 give 128×96.
        picBG.Size = New Size(w * w0, h * h0)
        picBG.Image = Nothing

        picNew.Location = New Point(0, 0)
        picNew.Size = New Size(w0, h0)
        picNew.Image = sent_pic
        pic_coord = New Point(0, 0)
        filename = ""

        ' With a 1×1 grid the exported cell covers the whole sheet, so loading a background would
        ' add nothing.
        If (template.ElementsPerSheet.X = 1 And template.ElementsPerSheet.Y = 1) Then
            btnLoadPicture.Enabled = False
        Else
            btnLoadPicture.Enabled = True
        End If

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub picBG_MouseClick(sender As Object, e As MouseEventArgs) Handles picBG.MouseClick
        Dim w = template.Dimension.Width
        Dim h = template.Dimension.Height
        ' Int floors the quotient, e.g. e.X = 70 with width 32 gives 2.1875, so cell 2 at pixel
        ' 64.
        Dim x As Integer = CInt(Int(e.X / w))
        Dim y As Integer = CInt(Int(e.Y / h))

        pic_coord = New Point(x * w, y * h)
        ' The preview position subtracts the panel's scroll offsets so it lines up with the cell
        ' while scrolled; pic_coord keeps the unscrolled value.
        picNew.Location = New Point(x * w - pnlExport.HorizontalScroll.Value, _
                                    y * h - pnlExport.VerticalScroll.Value)

    End Sub

    Private Sub btnLoadPicture_Click(sender As Object, e As EventArgs) Handles btnLoadPicture.Click
        Dim w = template.ElementsPerSheet.X
        Dim h = template.ElementsPerSheet.Y
        Dim w0 = template.Dimension.Width
        Dim h0 = template.Dimension.Height

        Dim my_load_dialog As New OpenFileDialog
        With my_load_dialog
            .CheckFileExists = True
            .CheckPathExists = True
            .Filter = "PNG Image (*.png)|*.png"
            .Multiselect = False
            .ReadOnlyChecked = False
            .ShowHelp = False
            .ShowReadOnly = False
            .Title = "Load an existing exported picture"
        End With

        If my_load_dialog.ShowDialog() = DialogResult.OK Then
            Dim img As Image = GetImageFromStream(my_load_dialog.FileName)
            ' Only an image of exactly the sheet size is accepted; otherwise it is disposed and
            ' any earlier background stays.
            If (img.Width = w * w0 And img.Height = h * h0) Then
                filename = my_load_dialog.FileName
                picBG.Image = img
            Else
                MessageBox.Show("The selected picture does not match the dimension of the template. It should be " _
                                 + (w * w0).ToString + " x " + (h * h0).ToString + ".", _
                                "Wrong dimensions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                img.Dispose()
            End If

        End If
    End Sub

    Private Sub btnExportPicture_Click(sender As Object, e As EventArgs) Handles btnExportPicture.Click


        Dim my_save_dialog As New SaveFileDialog
        With my_save_dialog
            .CheckPathExists = True
            .Filter = "Image file (*.png)|*.png"
            .OverwritePrompt = True
            ' Offers the loaded sheet's file name, or an empty name if none was loaded.
            .FileName = IO.Path.GetFileName(filename)
            .ShowHelp = False
            .Title = "Select a name for the export"
        End With

        If my_save_dialog.ShowDialog() = DialogResult.OK Then
            Dim w = template.ElementsPerSheet.X
            Dim h = template.ElementsPerSheet.Y
            Dim w0 = template.Dimension.Width
            Dim h0 = template.Dimension.Height
            Dim final_bmp As Image

            If (picBG.Image Is Nothing) Then
                final_bmp = New Bitmap(w * w0, h * h0)
            Else
                ' The loaded background is drawn on in place, so it is not disposed below while
                ' picBG still shows it.
                final_bmp = picBG.Image
            End If


            Dim graph As Graphics = Graphics.FromImage(final_bmp)
            ' Only the top-left cell-sized area of sent_pic is copied; any larger image is
            ' cropped.
            graph.DrawImage(sent_pic, _
                            New Rectangle(pic_coord.X, pic_coord.Y, w0, h0), _
                            New Rectangle(0, 0, w0, h0), _
                            GraphicsUnit.Pixel)
            graph.Dispose()
            final_bmp.Save(my_save_dialog.FileName, System.Drawing.Imaging.ImageFormat.Png)
            If final_bmp IsNot picBG.Image Then final_bmp.Dispose()
            Close()
        End If

    End Sub
End Class
