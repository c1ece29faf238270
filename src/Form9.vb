''' <summary>
''' Edits the gradient strips held in myColors, each a 256 by 4 pixel bitmap, and shows them in
''' lstColorsGradients through the imlGradients image list. Each edit (importing strips from a PNG,
''' adding a lightness ramp built from a picked colour, removing, moving up or down) changes
''' myColors first. It then calls UpdateGradients to rebuild the list and reselects an item, so that
''' SelectedIndexChanged sets which buttons are enabled. Duplicates are judged by IsGradientFileNew
''' from a single sampled pixel. Save stacks the strips top to bottom into gradients.png, while
''' Discard and every close run LoadGeneratorData and Form6.GradientUpdate, so a close after Save
''' runs them again once the file is written.
''' </summary>
Public Class Form9

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        ' With no strip left there is nothing to write: gradients.png goes, and the generator
        ' loads with none.
        If myColors.Count = 0 Then
            SafeDeleteFile(ResourcesPath() & "gradients.png")
            Form6.GradientUpdate()
            Me.Close()
            Exit Sub
        End If
        ' Strip n (from 0) goes to rows n*4 to n*4+3; for example three strips give a 256 by 12
        ' image with the third strip at rows 8 to 11.
        Dim outputbitmap As System.Drawing.Image = New System.Drawing.Bitmap(256, myColors.Count * 4)
        Dim temp_graphics = System.Drawing.Graphics.FromImage(outputbitmap)

        For int2 = 1 To myColors.Count
            temp_graphics.DrawImage(myColors(int2 - 1), New System.Drawing.Rectangle(0, (int2 - 1) * 4, 256, 4), New System.Drawing.Rectangle(0, 0, 256, 4), GraphicsUnit.Pixel)
        Next
        temp_graphics.Dispose()

        ' Overwrites gradients.png in the current mode's folder.
        SaveImageToStream(outputbitmap, ResourcesPath() & "gradients.png")

        Form6.GradientUpdate()
        ' Closing raises FormClosing, which calls LoadGeneratorData and Form6.GradientUpdate once
        ' more after the file has been saved.
        Me.Close()

    End Sub
    Private Sub btnDiscard_Click(sender As Object, e As EventArgs) Handles btnDiscard.Click

        LoadGeneratorData()
        Form6.GradientUpdate()
        Me.Close()

    End Sub
    Private Sub btnColorRemoveGradient_Click(sender As Object, e As EventArgs) Handles btnColorRemoveGradient.Click

        If lstColorsGradients.SelectedIndices.Count > 0 Then
            If lstColorsGradients.SelectedIndices(0) > -1 Then
                Dim start_index = lstColorsGradients.SelectedIndices(0)

                ' The ListView is not rebuilt until UpdateGradients, so SelectedIndices stays
                ' fixed during the loop, and removing from the last selected index back to the
                ' first keeps later removals from shifting the positions of those still to go.
                For int1 = lstColorsGradients.SelectedIndices.Count To 1 Step -1
                    myColors.RemoveAt(lstColorsGradients.SelectedIndices(int1 - 1))
                Next

                UpdateGradients()
                ' start_index now holds the strip that followed the first removed one; for
                ' example, removing the last of 5 leaves 4 items, so 4 is not below 4 and index 3
                ' is selected instead.
                If start_index < lstColorsGradients.Items.Count Then
                    lstColorsGradients.Items(start_index).Selected = True
                    lstColorsGradients.EnsureVisible(start_index)
                Else
                    If lstColorsGradients.Items.Count > 0 Then
                        lstColorsGradients.Items(start_index - 1).Selected = True
                        lstColorsGradients.EnsureVisible(start_index - 1)
                    Else
                        btnColorGradientDown.Enabled = False
                        btnColorGradientUp.Enabled = False
                        btnColorRemoveGradient.Enabled = False
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub btnColorGradientUp_Click(sender As Object, e As EventArgs) Handles btnColorGradientUp.Click

        If lstColorsGradients.SelectedIndices.Count > 0 Then
            If lstColorsGradients.SelectedIndices(0) > -1 Then
                Dim start_index = lstColorsGradients.SelectedIndices(0)

                ' The strip is inserted above itself and the original, pushed down one place, is
                ' removed: with A,B,C and B selected at 1 this gives B,A,B,C and then B,A,C. The
                ' button is only enabled for a single selection above index 0, so start_index - 1
                ' is never negative.
                myColors.Insert(start_index - 1, myColors(start_index))
                myColors.RemoveAt(start_index + 1)

                UpdateGradients()
                lstColorsGradients.Items(start_index - 1).Selected = True
                lstColorsGradients.EnsureVisible(start_index - 1)
            End If
        End If

    End Sub
    Private Sub btnColorGradientDown_Click(sender As Object, e As EventArgs) Handles btnColorGradientDown.Click

        If lstColorsGradients.SelectedIndices.Count > 0 Then
            If lstColorsGradients.SelectedIndices(0) > -1 Then
                Dim start_index = lstColorsGradients.SelectedIndices(0)

                ' Inserting at start_index + 2 puts the copy below the next strip before the
                ' original is removed: A,B,C with B at 1 becomes A,B,C,B and then A,C,B. Insert at
                ' an index equal to Count appends, which covers moving to the last place.
                myColors.Insert(start_index + 2, myColors(start_index))
                myColors.RemoveAt(start_index)

                UpdateGradients()
                lstColorsGradients.Items(start_index + 1).Selected = True
                lstColorsGradients.EnsureVisible(start_index + 1)
            End If
        End If

    End Sub
    Private Sub btnColorBrowseGradient_Click(sender As Object, e As EventArgs) Handles btnColorBrowseGradient.Click

        Dim dialog As New OpenFileDialog
        dialog.CheckFileExists = True
        dialog.CheckPathExists = True
        dialog.Filter = "Gradients PNG files (*.png)|*.png"
        dialog.Multiselect = False
        dialog.ReadOnlyChecked = False
        dialog.ShowHelp = False
        dialog.ShowReadOnly = False
        dialog.Title = "Select a gradient file"

        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim pass = False
            Try
                ' The test image is disposed before the import reopens the file; Image.FromFile
                ' keeps the file locked until the image is disposed.
                Dim testpic = System.Drawing.Image.FromFile(dialog.FileName)
                If (testpic.Height Mod 4 = 0) And (testpic.Width = 256) Then
                    pass = True
                Else
                    MessageBox.Show("Please import a gradient file picture. It should be a 256 pixels wide picture, with 4-pixels high gradients.", "Wrong picture format", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                testpic.Dispose()
            Catch ex As Exception
                MessageBox.Show("Please select a gradient PNG file only.", "Wrong file format", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

            If pass Then
                Dim gradient_file = System.Drawing.Image.FromFile(dialog.FileName)
                ' Each 4-row band is copied into its own 256 by 4 bitmap; a 256 by 12 picture
                ' yields bands starting at rows 0, 4 and 8.
                For int1 = 1 To CInt(Int(gradient_file.Height / 4))
                    Dim new_gradient = New System.Drawing.Bitmap(256, 4)
                    Dim new_gradient_filler = System.Drawing.Graphics.FromImage(new_gradient)
                    new_gradient_filler.DrawImage(gradient_file, New System.Drawing.Rectangle(0, 0, 256, 4), New System.Drawing.Rectangle(0, 4 * (int1 - 1), 256, 4), GraphicsUnit.Pixel)
                    new_gradient_filler.Dispose()

                    ' The check runs against myColors as it grows, so a band that matches one
                    ' already in the same file is skipped as well.
                    If IsGradientFileNew(new_gradient) Then
                        myColors.Add(new_gradient)
                    End If
                Next
                gradient_file.Dispose()
                UpdateGradients()

                lstColorsGradients.Items(lstColorsGradients.Items.Count - 1).Selected = True
                lstColorsGradients.EnsureVisible(lstColorsGradients.Items.Count - 1)
            End If
        End If
    End Sub
    Private Sub btnColorChangeGradient_Click(sender As Object, e As EventArgs) Handles btnColorChangeGradient.Click

        Dim dialog As New ColorDialog
        dialog.AllowFullOpen = True
        dialog.Color = lblColorGradientColor.BackColor
        dialog.FullOpen = True
        dialog.ShowHelp = False

        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lblColorGradientColor.BackColor = dialog.Color

            ' A solid strip of the picked colour is built only to test whether that colour is
            ' already present; Add stays disabled when it is.
            Dim new_gradient = New System.Drawing.Bitmap(256, 4)
            Dim new_gradient_filler = System.Drawing.Graphics.FromImage(new_gradient)
            new_gradient_filler.FillRectangle(New SolidBrush(dialog.Color), New System.Drawing.Rectangle(0, 0, 256, 4))
            new_gradient_filler.Dispose()

            btnColorAddGradient.Enabled = IsGradientFileNew(new_gradient)
        End If

    End Sub
    Private Sub lblColorGradientColor_Click(sender As Object, e As EventArgs) Handles lblColorGradientColor.Click
        ' Clicking the colour swatch opens the same colour dialog as the change button.
        btnColorChangeGradient_Click(lblColorGradientColor, e)
    End Sub
    Private Sub btnColorAddGradient_Click(sender As Object, e As EventArgs) Handles btnColorAddGradient.Click

        Dim color1 = lblColorGradientColor.BackColor
        Dim hsl1 = RGB_To_HSL(color1)

        'Lightness part
        Dim start_value = hsl1.Lightness
        ' Columns 0 to 127 fall from lightness 1 towards the picked lightness L, and columns 128
        ' to 255 fall from L to 0. With L = 0.5, column 0 is 1, column 64 is 0.75, column 128 is
        ' 0.5 and column 255 is 0.
        Dim slope1 = (start_value - 1) / 128
        Dim slope2 = -start_value / 127

        Dim new_gradient = New System.Drawing.Bitmap(256, 4)
        Dim new_gradient_filler = System.Drawing.Graphics.FromImage(new_gradient)
        For int1 = 0 To 255
            If int1 < 128 Then
                hsl1.Lightness = slope1 * int1 + 1
            Else
                hsl1.Lightness = (slope2 * (int1 - 128)) + start_value
            End If
            ' The result is clamped to the 0 to 1 range.
            If hsl1.Lightness < 0 Then hsl1.Lightness = 0
            If hsl1.Lightness > 1 Then hsl1.Lightness = 1

            ' Hue and saturation stay those of the picked colour; only the lightness varies across
            ' the strip, one pixel-wide column at a time.
            color1 = HSL_To_RGB(hsl1)

            Using brush As New SolidBrush(color1)
                new_gradient_filler.FillRectangle(brush, New System.Drawing.Rectangle(int1, 0, 1, 4))
            End Using
        Next
        new_gradient_filler.Dispose()

        myColors.Add(new_gradient)
        UpdateGradients()
        lstColorsGradients.Items(lstColorsGradients.Items.Count - 1).Selected = True
        lstColorsGradients.EnsureVisible(lstColorsGradients.Items.Count - 1)
    End Sub
    Private Sub lstColorsGradients_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstColorsGradients.SelectedIndexChanged

        Dim single_selection = True

        If lstColorsGradients.SelectedIndices.Count = 1 Then
            If lstColorsGradients.SelectedIndices(0) > -1 Then
                btnColorRemoveGradient.Enabled = True
                ' Up is enabled only when the selection is not the first strip, and Down only when
                ' it is not the last, which is what the move handlers rely on.
                btnColorGradientUp.Enabled = lstColorsGradients.SelectedIndices(0) > 0
                btnColorGradientDown.Enabled = lstColorsGradients.SelectedIndices(0) < lstColorsGradients.Items.Count - 1
            Else
                single_selection = False
            End If
        Else
            single_selection = False
        End If

        If Not single_selection Then
            btnColorGradientDown.Enabled = False
            btnColorGradientUp.Enabled = False

            ' With several items selected only Remove stays enabled; with none selected all three
            ' buttons are disabled.
            btnColorRemoveGradient.Enabled = (lstColorsGradients.SelectedIndices.Count > 1)
        End If

    End Sub
    Private Sub Form9_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call UpdateGradients()

        ' Selecting the first item raises SelectedIndexChanged, which sets the button states for
        ' that selection.
        If myColors.Count > 0 Then
            lstColorsGradients.Items(0).Selected = True
        Else
            btnColorGradientDown.Enabled = False
            btnColorGradientUp.Enabled = False
            btnColorRemoveGradient.Enabled = False
        End If

        ' The swatch starts as black, so Add is enabled only if no strip already has black at the
        ' sampled pixel.
        lblColorGradientColor.BackColor = Color.FromArgb(0, 0, 0)

        Dim new_gradient = New System.Drawing.Bitmap(256, 4)
        Dim new_gradient_filler = System.Drawing.Graphics.FromImage(new_gradient)
        new_gradient_filler.FillRectangle(New SolidBrush(lblColorGradientColor.BackColor), New System.Drawing.Rectangle(0, 0, 256, 4))
        new_gradient_filler.Dispose()

        btnColorAddGradient.Enabled = IsGradientFileNew(new_gradient)
    End Sub
    Private Function IsGradientFileNew(gradient_pic As System.Drawing.Bitmap) As Boolean
        Dim pass = True
        For Each gradient In myColors
            ' Only the pixel at column 127, row 1 is compared, so strips that match there count as
            ' the same even if they differ elsewhere. With myColors empty the result is True.
            If gradient.GetPixel(127, 1) = gradient_pic.GetPixel(127, 1) Then
                pass = False
            End If
        Next
        Return pass
    End Function
    Private Sub UpdateGradients()
        lstColorsGradients.BeginUpdate()
        ' Clearing the items also drops the selection, so every caller reselects an item after the
        ' rebuild.
        lstColorsGradients.Items.Clear()
        imlGradients.Images.Clear()
        For int1 = 1 To myColors.Count
            imlGradients.Images.Add(myColors(int1 - 1))

            Dim itemgrad = New ListViewItem("Color " & int1.ToString)
            ' The item at position i uses image i, which holds because both lists are refilled
            ' together from myColors in the same order; labels are numbered from 1.
            itemgrad.ImageIndex = int1 - 1
            lstColorsGradients.Items.Add(itemgrad)
        Next
        lstColorsGradients.EndUpdate()
    End Sub
    Private Sub Form9_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' This runs on every close, including after Save and Discard, which have already made the
        ' same two calls.
        LoadGeneratorData()
        Form6.GradientUpdate()
    End Sub
End Class
