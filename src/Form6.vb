' Runs the character generator: it lists the current mode's categories, their parts and each
' part's resources, and keeps in chara_data the chosen resource and the gradient of each colour
' slot for every part. GeneratePicture composes every template's layers in its Priorities order,
' tints them with gradients from myColors, and places all templates inside one bounding box. The
' initializing flag keeps redraws and element handling quiet while ReloadUI refills the lists.
' NewCharacter must run once a category is selected, so that chara_data has one entry per part.
' The form also adds and removes gradients in gradients.png, crops a template from the preview for
' export, saves and reopens characters, and checks for a newer version.
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.IO

Public Class Form6

    Const LVM_FIRST = &H1000
    Const LVM_SETICONSPACING = LVM_FIRST + 53

    Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Dim MyPath As String = My.Application.Info.DirectoryPath & "\"
    Dim DataPath As String = My.Application.Info.DirectoryPath & "\Resources\data.dat"

    'A list of items to draw in CHC mode
    Dim locResources As List(Of gen2Resource)

    ''' <summary>
    ''' True while ReloadUI fills lstCategory. During the resulting chain of selection events,
    ''' GeneratePicture returns at once and lstElements_SelectedIndexChanged stops early.
    ''' </summary>
    Private initializing As Boolean = False

    ''' <summary>
    ''' lParam packs x in the high 16 bits and y in the low 16 bits, so (70, 70) gives 70 * 65536 +
    ''' 70 = 4,587,590.
    ''' </summary>
    Private Sub SetSpacing(ByVal x As Short, ByVal y As Short)
        Call SendMessage(lstElements.Handle(), LVM_SETICONSPACING, 0, x * 65536 + y)
        lstElements.Refresh()
    End Sub

    ''' <summary>
    ''' Handles Load, and is also called when Form4 closes and when the mode changes, so the whole
    ''' setup is redone each time.
    ''' </summary>
    Public Sub Initialization(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Set spacing between each of the items
        SetSpacing(70, 70)

        ' Creates the current mode's folder and its none.png, then loads that mode's data.
        Module1.InitializeSoftware()
        LoadAssets()

        ''Then, we create a new character
        NewCharacter()

    End Sub

    ''' <summary>
    ''' Loads the current mode's data and shows it; the generator shows once there are resources.
    ''' </summary>
    Public Sub LoadAssets()
        LoadGeneratorData()
        ' With no resources, ReloadUI hides the generator and leaves the category and part lists
        ' empty.
        isLoaded = myResources.Count > 0
        ReloadUI()
    End Sub

    Public Sub ReloadUI()

        If Not isLoaded Then
            grpGenerator.Visible = False
            lstCategory.Items.Clear()
            lstParts.Items.Clear()
            Exit Sub
        End If

        ' Setting SelectedIndex to 0 below fires the category handler, which rebuilds the parts
        ' list and selects the first part. With the flag set none of that draws, and the single
        ' GeneratePicture call after clearing the flag draws the result once.
        initializing = True

        lstCategory.BeginUpdate()
        lstCategory.Items.Clear()

        For Each currCategory In myCategories
            lstCategory.Items.Add(currCategory.Name)
        Next

        lstCategory.EndUpdate()

        'Refreshing the data
        lstCategory.SelectedIndex = 0
        initializing = False
        GeneratePicture()

        'Displaying the UI
        grpGenerator.Visible = True

        LoadMaskColors()

    End Sub

    ''' <summary>
    ''' Row 0 is "Default color" with no image, and row i uses image i - 1, which is myColors(i -
    ''' 1). A row index is therefore the colour id stored in chara_data: 0 means untinted and n
    ''' means gradient myColors(n - 1).
    ''' </summary>
    Private Sub LoadMaskColors()
        lstGradients.BeginUpdate()
        lstGradients.Items.Clear()
        imlColors.Images.Clear()
        lstGradients.Items.Add("Default color")

        Dim i As Integer

        For i = 1 To myColors.Count
            lstGradients.Items.Add("Color " & i.ToString, i - 1)
            imlColors.Images.Add(myColors(i - 1))
        Next

        lstGradients.EndUpdate()

    End Sub

    ''' <summary>
    ''' Refills the gradient list from myColors and redraws, after the gradients changed.
    ''' </summary>
    Public Sub GradientUpdate()
        LoadMaskColors()
        GeneratePicture()
    End Sub

    Private Sub lstCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCategory.SelectedIndexChanged

        If lstCategory.SelectedIndex = -1 Then
            Exit Sub
        End If

        'Clean the data container to avoid errors in the selectors
        NewCharacter()

        lstParts.BeginUpdate()
        lstParts.Items.Clear()

        For Each element In myCategories(lstCategory.SelectedIndex).Parts
            ' A category's Parts hold indexes into myParts. The list shows part names in the
            ' category's order, so lstParts.SelectedIndex is also the chara_data index.
            lstParts.Items.Add(myParts(element).Name)
        Next

        lstParts.EndUpdate()

        If lstParts.Items.Count > 0 Then
            lstParts.SelectedIndex = 0
        End If

        ' Runs again after the first part is selected, because that selection reloads the elements
        ' and picks the stored one. This call leaves the character empty and redraws the preview
        ' with the new category's parts.
        NewCharacter()

    End Sub

    ''' <summary>
    ''' Creates the Resources folder if it is missing and saves a 64 by 64 crossed-circle picture as
    ''' none.png.
    ''' </summary>
    Private Sub InitializeSoftware()

        'The software reloads the resources (re-extraction)
        Directory.CreateDirectory(MyPath & "Resources")

        'We draw the icon
        Dim bmp As Image = New Bitmap(64, 64)
        Dim drawing As Graphics = Graphics.FromImage(bmp)

        ' The circle spans 10 to 54 and the line ends at (44, 44) inside the 64x64
        ' icon.
        drawing.DrawEllipse(New Pen(Brushes.Black, 3), New Rectangle(10, 10, 44, 44))
        drawing.DrawLine(New Pen(Brushes.Black, 3), New Point(10, 10), New Point(44, 44))
        drawing.Dispose()

        bmp.Save(My.Application.Info.DirectoryPath & "\Resources\none.png", System.Drawing.Imaging.ImageFormat.Png)

    End Sub

    Private Sub mnuImportMV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportMV.Click
        Form2.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Reloads the part's element list, then selects the element stored for that part; FileID is a
    ''' position in lstElements, with 0 being none. Tag is "No" during the selection, so the element
    ''' handler keeps the part's resource and colours and only shows its colour slots.
    ''' </summary>
    Private Sub lstParts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstParts.SelectedIndexChanged

        If lstParts.SelectedIndex = -1 Then
            Exit Sub
        End If

        'Loading template elements
        LoadElements()

        ' NewCharacter seulement si nécessaire
        If chara_data Is Nothing Then
            NewCharacter()
        End If

        ' selection de l'element part, ne provoquant pas d'algo additionnel
        Dim lookUpIndex As Integer = chara_data(lstParts.SelectedIndex).FileID

        'Masque la visibilité des couleurs
        lstElements.Tag = "No"
        ' The stored FileID points at the right row only while LoadElements lists the matching
        ' resources in the same order as when it was stored.
        lstElements.Items(lookUpIndex).Selected = True
        lstElements.Tag = ""
        lstElements.Select()

    End Sub

    'Charger les éléments visuels
    Private Sub LoadElements()

        'Adding elements
        Dim currCategory = myCategories(lstCategory.SelectedIndex)
        ' Row 0 is always none with image 0. Each resource whose Category equals the category name
        ' and whose Part equals the part name adds row k with image k, and locResources(k - 1)
        ' holds it. With three matches, rows 0 to 3 line up with images 0 to 3.
        Dim currPart = myParts(currCategory.Parts(lstParts.SelectedIndex))
        Dim pieceCount As Integer = 0

        lstElements.BeginUpdate()
        lstElements.Items.Clear()

        imlElements.Images.Clear()

        imlElements.Images.Add(My.Resources.none)
        lstElements.Items.Add("", 0)

        locResources = New List(Of gen2Resource)
        For Each currFile In myResources

            Dim CorrectStep1 As Boolean = (currFile.Category = currCategory.Name)
            Dim CorrectStep2 As Boolean = (currFile.Part = currPart.Name)

            If CorrectStep1 And CorrectStep2 Then

                pieceCount = pieceCount + 1

                If currFile.hasIcon Then
                    ' Icons are named "<Category>_<Name>_icon.png" in the mode's folder, for
                    ' example "Face_F01_icon.png".
                    Dim localImagePath = currFile.Category & "_" & currFile.Name & "_icon.png"
                    locResources.Add(currFile)
                    lstElements.Items.Add("", pieceCount)
                    imlElements.Images.Add(GetImageFromStream(ResourcesPath & localImagePath))
                Else
                    locResources.Add(currFile)
                    lstElements.Items.Add("", pieceCount)
                    imlElements.Images.Add(My.Resources.missingicon)
                End If
            End If

        Next

        lstElements.EndUpdate()

    End Sub

    Public Sub NewCharacter()
        ' The selected part shows the emptied character as picking "none" does: no colour slot
        ' and no gradient to pick. "none" is selected before the ReDim, as the lstElements
        ' handler writes to the entry of the part still listed.
        If lstParts.SelectedIndex > -1 Then lstElements.Items(0).Selected = True
        lstColors.Items.Clear()
        lstGradients.Enabled = False
        btnAddCustomColor.Enabled = False
        btnRemoveColor.Enabled = False
        If lstCategory.SelectedIndex > -1 Then

            ' ReDim without Preserve discards the old entries and creates fresh defaults, so
            ' FileID starts at 0 (none) for every part. The loop then gives each part a new empty
            ' colour list and no resource.
            ReDim chara_data(0 To myCategories(lstCategory.SelectedIndex).Parts.Count - 1)
            Dim currElementID As Integer
            For currElementID = 0 To chara_data.Count - 1
                chara_data(currElementID).Colors = New List(Of Integer)
                chara_data(currElementID).Resource = Nothing
            Next
        End If

        GeneratePicture()
    End Sub

    Private Sub mnuNewCharacter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewCharacter.Click
        NewCharacter()
    End Sub

    Private Sub GeneratePicture()

        'Initialiser la preview dès que des nouvelles données sont reçues
        ' Nous affichons sur base des templates
        ' Récupération des dimensions maximum
        If initializing Or Not isLoaded Then
            Exit Sub
        End If

        ' Templates at (0, 0, 144, 144) and (150, 0, 576, 384) give left 0, top 0, right 726 and
        ' bottom 384. The preview is then 726 by 384, and the second template is drawn at (150,
        ' 0).
        Dim locLeft As Integer = Integer.MaxValue
        Dim locTop As Integer = Integer.MaxValue
        Dim locRight As Integer = 0
        Dim locBottom As Integer = 0

        For Each currTemplate In myTemplates
            If currTemplate.Dimension.X < locLeft Then
                locLeft = currTemplate.Dimension.X
            End If
            If currTemplate.Dimension.Y < locTop Then
                locTop = currTemplate.Dimension.Y
            End If
            If currTemplate.Dimension.X + currTemplate.Dimension.Width > locRight Then
                locRight = currTemplate.Dimension.X + currTemplate.Dimension.Width
            End If
            If currTemplate.Dimension.Y + currTemplate.Dimension.Height > locBottom Then
                locBottom = currTemplate.Dimension.Y + currTemplate.Dimension.Height
            End If
        Next

        'Récupérer le rectangle de dimention du personnage
        Dim locXPos As Integer = locLeft
        Dim locYPos As Integer = locTop
        Dim locWidth As Integer = locRight - locLeft
        Dim locHeight As Integer = locBottom - locTop

        'Création de l'image finale en-dehors de la boucle... autoamatisme révélé
        Dim finalImage As Image = New Bitmap(locWidth, locHeight)
        Dim finalDrawing As Graphics = Graphics.FromImage(finalImage)

        'Dessin des sous-images
        For i = 0 To myTemplates.Count - 1
            Dim currTemplate As gen2Template = myTemplates(i)

            ' On crée l'image correspondante
            Dim templateImage As Image = New Bitmap(currTemplate.Dimension.Width, currTemplate.Dimension.Height)
            Dim currCat = myCategories(lstCategory.SelectedIndex)

            ' Création de la version dessin pour le template
            Dim templateDraw As Graphics = Graphics.FromImage(templateImage)

            Dim locSubPart As String
            For Each locSubPart In currTemplate.Priorities
                ' A priority entry with no mySubParts entry draws nothing.
                If mySubParts.Contains(locSubPart) Then
                    Dim currPart As String = CStr(mySubParts(locSubPart))
                    For Each currCharEle In chara_data
                        If currCharEle.Resource.Part = currPart And currCharEle.FileID > 0 Then

                            Dim locList As List(Of gen2FileInfo) = currCharEle.Resource.Files(i)
                            ' The template's file list is walked from its end, so the first-listed
                            ' file with this subpart is drawn last and sits on top.
                            For j = locList.Count To 1 Step -1
                                If locList.Item(j - 1).SubPart = locSubPart Then
                                    Dim locFileName = currCat.Name & "_" & currCharEle.Resource.Name & "_" & locList.Item(j - 1).Name & ".png"
                                    Dim locImage As Image = GetImageFromStream(ResourcesPath & locFileName)
                                    If locImage IsNot Nothing Then
                                        'Locaimage correspond à la couleur de fond
                                        If locList.Item(j - 1).hasMaskFile Then
                                            ' The same "_c.png" mask file is used for every color
                                            ' slot. Each pass tints only the pixels whose mask
                                            ' color is that slot's myMasksColors entry, using the
                                            ' gradient chosen in that slot.
                                            For ColorID = 1 To currCharEle.Resource.MaskColors.Count
                                                Dim locMaskedFileName = currCat.Name & "_" & currCharEle.Resource.Name & "_" & locList.Item(j - 1).Name & "_c.png"
                                                Dim locMaskImage As Image = GetImageFromStream(ResourcesPath & locMaskedFileName)
                                                If locMaskImage IsNot Nothing Then
                                                    ' Each slot reloads the same mask file and tints the
                                                    ' result of the previous slot, so all slots
                                                    ' accumulate on one picture. The slot's gradient
                                                    ' comes from Colors, and its mask colour comes from
                                                    ' myMasksColors at the index stored in MaskColors.
                                                    locImage = Module1.TintMaskedBitmap(New Bitmap(locImage), New Bitmap(locMaskImage), currCharEle.Colors(ColorID - 1), myMasksColors.Item(currCharEle.Resource.MaskColors.Item(ColorID - 1)).RGB)
                                                End If
                                            Next
                                        Else
                                            ' The picture's MaskID is looked up among the
                                            ' resource's MaskColors, and that slot's gradient is
                                            ' used. With MaskColors {4, 7} and Colors {2, 5},
                                            ' MaskID 7 picks 5; no match leaves 0.
                                            If locList.Item(j - 1).MaskID > -1 Then
                                                Dim FinalColor As Integer = 0
                                                For ColorID = 1 To currCharEle.Resource.MaskColors.Count
                                                    If currCharEle.Resource.MaskColors.Item(ColorID - 1) = locList.Item(j - 1).MaskID Then
                                                        FinalColor = currCharEle.Colors.Item(ColorID - 1)
                                                    End If
                                                Next
                                                locImage = Module1.TintBitmap(New Bitmap(locImage), FinalColor)
                                            End If
                                        End If

                                        'On affiche le fichier temporaire dans l'image temporaire
                                        templateDraw.DrawImage(locImage, New Rectangle(0, 0, locImage.Width, locImage.Height), New Rectangle(0, 0, locImage.Width, locImage.Height), GraphicsUnit.Pixel)
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
            Next
            ' Each template is then placed at its own X and Y minus the bounding box origin.
            templateDraw.Dispose()

            'Affichage standard de l'image...
            finalDrawing.DrawImage(templateImage, New Point(currTemplate.Dimension.X - locXPos, currTemplate.Dimension.Y - locYPos))

        Next

        finalDrawing.Dispose()
        ' The preview keeps this full image, from which mnuContextExport_Click crops a template.
        picPreview.Image = finalImage

    End Sub

    ''' <summary>
    ''' A colour of 0 returns the bitmap unchanged. Otherwise each pixel's three colour bytes are
    ''' averaged into a gray level g from 0 to 255. The pixel takes the colour at column 255 - g of
    ''' row 0 of gradient myColors(col - 1), and its alpha byte is untouched, so transparency is
    ''' kept. Bytes 60, 100 and 200 give g = 120 and column 135. White maps to column 0 and black to
    ''' 255, so the gradient must be at least 256 pixels wide.
    ''' </summary>
    Private Function TintBitmap(ByVal bmp As Bitmap, ByVal col As Integer) As Bitmap
        If col = 0 Then
            Return bmp
        Else
            Dim cData As Imaging.BitmapData
            cData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), Imaging.ImageLockMode.[ReadOnly], Imaging.PixelFormat.Format32bppArgb)
            ' Locked as 32bpp ARGB, each pixel is four bytes and a row is width * 4 bytes, so
            ' stepping by 4 over the whole buffer visits every pixel.
            Dim colArr(Math.Abs(cData.Stride) * cData.Height - 1) As Byte
            Runtime.InteropServices.Marshal.Copy(cData.Scan0, colArr, 0, colArr.Length)
            bmp.UnlockBits(cData)

            Dim tintBmp As Bitmap = myColors(col - 1)


            Dim i As Integer
            For i = 0 To colArr.Length - 4 Step 4
                Dim r As Double = colArr(i)
                Dim g As Double = colArr(i + 1)
                Dim b As Double = colArr(i + 2)
                Dim gray As Integer = Int((r + g + b) / 3)

                Dim newColor As Color = tintBmp.GetPixel(255 - gray, 0)

                colArr(i) = newColor.B 'b 
                colArr(i + 1) = newColor.G 'g 
                colArr(i + 2) = newColor.R 'r 

            Next
            Dim semiFinalBmp As Bitmap = New Bitmap(bmp.Width, bmp.Height)
            Dim finalBmpData As Imaging.BitmapData = semiFinalBmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), Imaging.ImageLockMode.[WriteOnly], Imaging.PixelFormat.Format32bppArgb)
            Runtime.InteropServices.Marshal.Copy(colArr, 0, finalBmpData.Scan0, colArr.Length)
            semiFinalBmp.UnlockBits(finalBmpData)
            Return semiFinalBmp
        End If
    End Function

    ''' <summary>
    ''' Applies the same tint as TintBitmap, but only to pixels whose mask pixel at the same byte
    ''' offset matches mcol's blue, green and red exactly; mask alpha is ignored. The mask is read
    ''' with the picture's offsets, so it is expected to have the picture's size.
    ''' </summary>
    Private Function TintMaskedBitmap(ByVal bmp As Bitmap, ByVal mbmp As Bitmap, ByVal col As Integer, ByVal mcol As Color) As Bitmap
        If col = 0 Then
            Return bmp
        Else
            Dim cData As Imaging.BitmapData
            cData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), Imaging.ImageLockMode.[ReadOnly], Imaging.PixelFormat.Format32bppArgb)
            Dim colArr(Math.Abs(cData.Stride) * cData.Height - 1) As Byte
            Runtime.InteropServices.Marshal.Copy(cData.Scan0, colArr, 0, colArr.Length)
            bmp.UnlockBits(cData)

            Dim mcData As Imaging.BitmapData
            mcData = mbmp.LockBits(New Rectangle(0, 0, mbmp.Width, mbmp.Height), Imaging.ImageLockMode.[ReadOnly], Imaging.PixelFormat.Format32bppArgb)
            Dim mcolArr(Math.Abs(mcData.Stride) * mcData.Height - 1) As Byte
            Runtime.InteropServices.Marshal.Copy(mcData.Scan0, mcolArr, 0, mcolArr.Length)
            mbmp.UnlockBits(mcData)

            Dim tintBmp As Bitmap = myColors(col - 1)


            Dim i As Integer
            For i = 0 To colArr.Length - 4 Step 4
                If mcolArr(i) = mcol.B And mcolArr(i + 1) = mcol.G And mcolArr(i + 2) = mcol.R Then
                    Dim r As Double = colArr(i)
                    Dim g As Double = colArr(i + 1)
                    Dim b As Double = colArr(i + 2)
                    Dim gray As Integer = Int((r + g + b) / 3)

                    Dim newColor As Color = tintBmp.GetPixel(255 - gray, 0)

                    colArr(i) = newColor.B 'b 
                    colArr(i + 1) = newColor.G 'g 
                    colArr(i + 2) = newColor.R 'r
                End If
            Next
            Dim semiFinalBmp As Bitmap = New Bitmap(bmp.Width, bmp.Height)
            Dim finalBmpData As Imaging.BitmapData = semiFinalBmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), Imaging.ImageLockMode.[WriteOnly], Imaging.PixelFormat.Format32bppArgb)
            Runtime.InteropServices.Marshal.Copy(colArr, 0, finalBmpData.Scan0, colArr.Length)
            semiFinalBmp.UnlockBits(finalBmpData)
            Return semiFinalBmp
        End If
    End Function

    ''' <summary>
    ''' Pads single digits with a leading zero: 7 gives "07" and 12 gives "12".
    ''' </summary>
    Private Function IdToString(ByVal id As Integer) As String
        If id < 10 Then
            Return "0" & id.ToString
        Else
            Return id.ToString
        End If
    End Function

    ''' <summary>
    ''' Picking a resource row other than the stored one carries the part's old slot gradients into
    ''' the new resource's slots by position. Extra slots get 0 and surplus ones are dropped, so old
    ''' {3, 1} becomes {3, 1, 0} for a resource with three mask colours and {3} for one with one.
    ''' Row 0 empties the part. Reselecting the stored row keeps its colours and only rebuilds the
    ''' slot list.
    ''' </summary>
    Private Sub lstElements_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstElements.SelectedIndexChanged

        If initializing Then
            btnAddCustomColor.Enabled = False
            Exit Sub
        End If

        If lstElements.SelectedIndices.Count = 1 Then


            If lstElements.SelectedIndices(0) > 0 Then
                'J'ai cliqué sur un element...
                Dim locResource As gen2Resource = locResources(lstElements.SelectedIndices(0) - 1)
                ' FileID and the row index are both positions in lstElements, so equality means
                ' the same resource is still chosen.
                If chara_data(lstParts.SelectedIndex).FileID <> lstElements.SelectedIndices(0) Then
                    'On met à jour les couleurs pour les background rendering successifs
                    Dim ColorList As New List(Of Integer)
                    Dim colorID As Integer
                    For colorID = 1 To chara_data(lstParts.SelectedIndex).Colors.Count
                        ColorList.Add(chara_data(lstParts.SelectedIndex).Colors(colorID - 1))
                    Next

                    ' Tag is "No" only while lstParts_SelectedIndexChanged restores a stored row;
                    ' in that case the stored resource, FileID and colour list are left in place.
                    If lstElements.Tag.ToString <> "No" Then
                        chara_data(lstParts.SelectedIndex).Resource = locResource
                        chara_data(lstParts.SelectedIndex).FileID = lstElements.SelectedIndices(0)
                        chara_data(lstParts.SelectedIndex).Colors = New List(Of Integer)
                    End If

                    'Charger les couleurs supplémentaires


                    lstColors.Items.Clear()
                    lstColors.BeginUpdate()

                    Dim currColorID As Integer
                    For currColorID = 1 To locResource.MaskColors.Count
                        lstColors.Items.Add("Color " & currColorID.ToString)
                        If ColorList.Count >= currColorID Then
                            chara_data(lstParts.SelectedIndex).Colors.Add(ColorList(currColorID - 1))
                        Else
                            chara_data(lstParts.SelectedIndex).Colors.Add(0)
                        End If
                    Next

                    lstColors.EndUpdate()

                    If lstColors.Items.Count > 0 Then
                        ' Selecting slot 0 fires lstColors_SelectedIndexChanged, which shows that
                        ' slot's gradient in lstGradients.
                        lstColors.SelectedIndex = 0
                        btnAddCustomColor.Enabled = True
                        btnRemoveColor.Enabled = True
                        lstGradients.Enabled = True
                    Else
                        btnAddCustomColor.Enabled = False
                        btnRemoveColor.Enabled = False
                        lstGradients.Enabled = False
                    End If

                    'On met à jour les couleurs pour l'aperçu
                    GeneratePicture()

                Else
                    lstColors.Items.Clear()
                    lstColors.BeginUpdate()

                    Dim currColorID As Integer
                    For currColorID = 1 To locResource.MaskColors.Count
                        lstColors.Items.Add("Color " & currColorID.ToString)
                    Next

                    lstColors.EndUpdate()

                    If lstColors.Items.Count > 0 Then
                        lstColors.SelectedIndex = 0
                        btnAddCustomColor.Enabled = True
                        btnRemoveColor.Enabled = True
                        lstGradients.Enabled = True
                    Else
                        btnAddCustomColor.Enabled = False
                        btnRemoveColor.Enabled = False
                        lstGradients.Enabled = False
                    End If

                    'On met à jour les couleurs pour l'aperçu
                    GeneratePicture()
                End If
            Else
                'J'ai cliqué sur l'element "aucun"...
                'On vide les valeurs

                chara_data(lstParts.SelectedIndex).Resource = Nothing
                ' Row 0 is stored as FileID 0, which GeneratePicture treats as no element.
                chara_data(lstParts.SelectedIndex).FileID = lstElements.SelectedIndices(0)
                chara_data(lstParts.SelectedIndex).Colors = New List(Of Integer)

                lstColors.Items.Clear()
                lstGradients.Enabled = False
                btnAddCustomColor.Enabled = False
                btnRemoveColor.Enabled = False

                GeneratePicture()
            End If
        End If
    End Sub

    ''' <summary>
    ''' End stops the application at once, without running the forms' closing events.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        End
    End Sub

    Private Sub mnuManageAssets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManageAssets.Click
        ' Form10 is shown in MV mode and Form3 otherwise. Either way the data is reloaded
        ' afterwards, so changes appear in the lists.
        If generatorMode = gen2Mode.MV Then Form10.ShowDialog(Me) Else Form3.ShowDialog(Me)
        LoadAssets()
    End Sub

    Private Sub mnuColors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuColors.Click
        Form9.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Switches between the MV and the Advanced generator, then loads that mode's data.
    ''' </summary>
    Private Sub mnuMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModeMV.Click, mnuModeAdvanced.Click
        ' The two menu checks follow the mode, so exactly one is ticked.
        generatorMode = If(sender Is mnuModeAdvanced, gen2Mode.Advanced, gen2Mode.MV)
        mnuModeMV.Checked = (generatorMode = gen2Mode.MV)
        mnuModeAdvanced.Checked = (generatorMode = gen2Mode.Advanced)
        Initialization(sender, e)
    End Sub

    ''' <summary>
    ''' Shows the gradient stored for the selected slot. An id past the end of the gradient list is
    ''' reset to 0 in place, with Insert then RemoveAt replacing the element at that index, and
    ''' Default color is selected. With five gradients (rows 0 to 5), a stored 9 becomes 0.
    ''' </summary>
    Private Sub lstColors_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstColors.SelectedIndexChanged

        If lstColors.SelectedIndex <= -1 Then Exit Sub
        If lstParts.SelectedIndex <= -1 Then Exit Sub

        Dim ColorID As Integer
        ColorID = chara_data(lstParts.SelectedIndex).Colors.Item(lstColors.SelectedIndex)

        If ColorID < lstGradients.Items.Count Then
            lstGradients.Items(ColorID).Selected = True
            lstGradients.EnsureVisible(ColorID)
        Else
            chara_data(lstParts.SelectedIndex).Colors.Insert(lstColors.SelectedIndex, 0)
            chara_data(lstParts.SelectedIndex).Colors.RemoveAt(lstColors.SelectedIndex + 1)
            lstGradients.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the selected gradient row into the current slot, 0 for Default color, and redraws.
    ''' The remove button is enabled only for a real gradient.
    ''' </summary>
    Private Sub lstGradients_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstGradients.SelectedIndexChanged
        Dim customColor As Boolean = True
        If lstColors.SelectedIndex > -1 And lstGradients.SelectedIndices.Count > 0 Then
            Dim ColorID As Integer = 0
            If lstGradients.SelectedIndices(0) > 0 Then
                ColorID = lstGradients.SelectedIndices(0)
                btnRemoveColor.Enabled = customColor And lstGradients.Enabled
            Else
                btnRemoveColor.Enabled = False
            End If

            chara_data(lstParts.SelectedIndex).Colors.Insert(lstColors.SelectedIndex, ColorID)
            chara_data(lstParts.SelectedIndex).Colors.RemoveAt(lstColors.SelectedIndex + 1)
            GeneratePicture()
        End If
    End Sub

    ''' <summary>
    ''' A gradient file must be 256 pixels wide with a height that is a multiple of 4, each 4-row
    ''' band being one gradient. Bands are appended under the existing gradients.png: 12 existing
    ''' rows plus an 8-row file give a 20-row strip. The new bands, rows 12 to 15 and 16 to 19,
    ''' become gradients 4 and 5. The data is then reloaded and the list refilled.
    ''' </summary>
    Private Sub btnAddCustomColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCustomColor.Click
        Dim openDialog As New OpenFileDialog
        openDialog.CheckFileExists = True
        openDialog.CheckPathExists = True
        openDialog.Filter = "Gradients PNG files (*.png)|*.png"
        openDialog.Multiselect = False
        openDialog.ReadOnlyChecked = False
        openDialog.ShowHelp = False
        openDialog.ShowReadOnly = False
        openDialog.Title = "Select a gradient file"


        ' Affichage du dialogue
        If openDialog.ShowDialog() = DialogResult.OK Then
            Dim fileisOK As Boolean = False
            Try
                Dim img As Image
                ' Loading inside Try turns an unreadable file into the format warning instead of
                ' an exception.
                img = Image.FromFile(openDialog.FileName)
                If img.Height Mod 4 = 0 And img.Width = 256 Then
                    fileisOK = True
                Else
                    MessageBox.Show("Please import a gradient file picture. It should be a 256 pixels width picture, with 4-pixels high gradients.", "Wrong picture format", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                img.Dispose()
            Catch ex As Exception
                MessageBox.Show("Please select a gradient PNG file only.", "Wrong file format", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

            'Add the color to the master list of colors
            If fileisOK Then
                Dim tmpImg As Image = Image.FromFile(openDialog.FileName)

                ' The height is a multiple of 4 here, so a 12-row file gives exactly 3 bands.
                Dim iterations As Integer = Int(tmpImg.Height / 4)

                Dim tmpImg2 As Image = GetImageFromStream(ResourcesPath & "gradients.png")
                ' With no gradient left there is no gradients.png, and the new bands start it.
                Dim oldHeight As Integer = If(tmpImg2 Is Nothing, 0, tmpImg2.Height)

                Dim finalBmp As Bitmap = New Bitmap(256, oldHeight + 4 * iterations)
                Dim finalDrawing As Graphics = Graphics.FromImage(finalBmp)
                If tmpImg2 IsNot Nothing Then finalDrawing.DrawImage(tmpImg2, New Point(0, 0))
                For i = 1 To iterations
                    'Afficher le i-ème (4 * i -3 à 4 * i + 1) de tmpImg au i -ème de finalBmp
                    finalDrawing.DrawImage(tmpImg, New Rectangle(0, 4 * (i - 1) + oldHeight, 256, 4), New Rectangle(0, 4 * (i - 1), 256, 4), GraphicsUnit.Pixel)
                Next

                finalDrawing.Dispose()
                tmpImg.Dispose()
                SaveImageToStream(finalBmp, ResourcesPath & "gradients.png")
                Versioning_Data.LoadGeneratorData()
                LoadMaskColors()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every part's slots are renumbered first: the removed id becomes 0 and higher ids drop by
    ''' one, so removing gradient 2 of 4 turns {1, 2, 4} into {1, 0, 3}. The strip is then rebuilt
    ''' without that band. For 4 gradients (16 rows) and id 2, rows 0 to 3 are kept and rows 8 to 15
    ''' move up to rows 4 to 11, leaving 12 rows.
    ''' </summary>
    Private Sub btnRemoveColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveColor.Click
        If lstGradients.SelectedIndices.Count > 0 Then
            If lstGradients.SelectedIndices(0) > 0 Then
                Dim currColorID As Integer = lstGradients.SelectedIndices(0)
                'Modifier toutes les valeurs des couleurs pour décrémenter tout ce qui se trouverait au-dessus de cette valeur
                Dim i As Integer
                ' lstParts has one row per chara_data entry, so this loop covers every part.
                For i = 1 To lstParts.Items.Count
                    Dim j As Integer
                    For j = 1 To chara_data(i - 1).Colors.Count
                        If chara_data(i - 1).Colors(j - 1) = currColorID Then
                            'Mettre à 0 la couleur sélectionnée
                            chara_data(i - 1).Colors.Insert(j - 1, 0)
                            chara_data(i - 1).Colors.RemoveAt(j)
                        ElseIf chara_data(i - 1).Colors(j - 1) > currColorID Then
                            chara_data(i - 1).Colors.Insert(j - 1, chara_data(i - 1).Colors(j - 1) - 1)
                            chara_data(i - 1).Colors.RemoveAt(j)
                        End If
                    Next
                Next

                ' With no gradient left there is no strip to write: gradients.png goes, and the
                ' generator loads with none, as the wizard does.
                If myColors.Count = 1 Then
                    SafeDeleteFile(ResourcesPath & "gradients.png")
                    Versioning_Data.LoadGeneratorData()
                    LoadMaskColors()
                    GeneratePicture()
                    Exit Sub
                End If

                'Retirer du fichier d'images.
                Dim tmpImg2 As Image = GetImageFromStream(ResourcesPath & "gradients.png")
                ' myColors still holds the old gradients at this point, so the new strip is one
                ' band shorter than its count.
                Dim finalBmp As Bitmap = New Bitmap(256, 4 * (myColors.Count - 1))
                Dim finalDrawing As Graphics = Graphics.FromImage(finalBmp)
                If currColorID > 1 Then
                    finalDrawing.DrawImage(tmpImg2, New Rectangle(0, 0, 256, 4 * (currColorID - 1)), New Rectangle(0, 0, 256, 4 * (currColorID - 1)), GraphicsUnit.Pixel)
                End If
                finalDrawing.DrawImage(tmpImg2, New Rectangle(0, 4 * (currColorID - 1), 256, 4 * (myColors.Count - currColorID)), New Rectangle(0, 4 * currColorID, 256, 4 * (myColors.Count - currColorID)), GraphicsUnit.Pixel)
                finalDrawing.Dispose()
                SaveImageToStream(finalBmp, ResourcesPath & "gradients.png")
                Versioning_Data.LoadGeneratorData()
                LoadMaskColors()

                GeneratePicture()

            End If
        End If
    End Sub

    ''' <summary>
    ''' The bounding box is computed as in GeneratePicture, so template areas match preview pixels.
    ''' A right click strictly inside a template's area, edges excluded, sets the export menu's text
    ''' and Tag to that template and opens the menu at the pointer. Where areas overlap, the menu
    ''' opens once per match and the last match's Tag stays.
    ''' </summary>
    Private Sub picPreview_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPreview.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            'Click droit de souris. On récupère les infos nécessaires pour générer la rose de sélection des options possibles
            'Appliquer l'export de portrait si la souris se trouve dans la zone de portrait

            'Charger le portrait sous la souris
            ' Récupération des dimensions maximum
            Dim locLeft As Integer = Integer.MaxValue
            Dim locTop As Integer = Integer.MaxValue
            Dim locRight As Integer = 0
            Dim locBottom As Integer = 0

            For Each currTemplate In myTemplates
                If currTemplate.Dimension.X < locLeft Then
                    locLeft = currTemplate.Dimension.X
                End If
                If currTemplate.Dimension.Y < locTop Then
                    locTop = currTemplate.Dimension.Y
                End If
                If currTemplate.Dimension.X + currTemplate.Dimension.Width > locRight Then
                    locRight = currTemplate.Dimension.X + currTemplate.Dimension.Width
                End If
                If currTemplate.Dimension.Y + currTemplate.Dimension.Height > locBottom Then
                    locBottom = currTemplate.Dimension.Y + currTemplate.Dimension.Height
                End If
            Next

            'Récupérer le rectangle de dimention du personnage
            Dim locXPos As Integer = locLeft
            Dim locYPos As Integer = locTop
            Dim locWidth As Integer = locRight - locLeft
            Dim locHeight As Integer = locBottom - locTop

            For Each currTemplate In myTemplates
                Dim currExport As gen2PictureExport

                currExport.Template = currTemplate.Name
                ' PicArea is the template's rectangle in preview coordinates, using the same
                ' offset GeneratePicture uses to place it.
                currExport.PicArea = New Rectangle(currTemplate.Dimension.X - locXPos, currTemplate.Dimension.Y - locYPos, currTemplate.Dimension.Width, currTemplate.Dimension.Height)

                'Charger le portrait sous la souris
                If e.X > currExport.PicArea.X And e.X < currExport.PicArea.X + currExport.PicArea.Width _
                    And e.Y > currExport.PicArea.Y And e.Y < currExport.PicArea.Y + currExport.PicArea.Height Then
                    mnuContextExport.Text = "Export " & currTemplate.Name & " (" & currTemplate.Key & ")..."
                    mnuContextExport.Tag = currExport
                    cMenu.Show(picPreview, New Point(e.X, e.Y))
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' The Tag holds the template name and area stored by picPreview_MouseDown. The picked
    ''' template's picture goes to Form8, which places it in a cell of a sprite sheet and saves it.
    ''' </summary>
    Private Sub mnuContextExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextExport.Click
        'L'export est en cours...
        Dim currExport As gen2PictureExport = CType(mnuContextExport.Tag, gen2PictureExport)

        ' The crop is 1:1: the template's area in the preview is copied to a bitmap of the
        ' template's size.
        Dim locExportImage As Image = New Bitmap(currExport.PicArea.Width, currExport.PicArea.Height)
        Dim locExportGraphics As Graphics = Graphics.FromImage(locExportImage)
        locExportGraphics.DrawImage(picPreview.Image, New Rectangle(0, 0, currExport.PicArea.Width, currExport.PicArea.Height), currExport.PicArea, GraphicsUnit.Pixel)
        locExportGraphics.Dispose()

        ' Find returns the first template with the stored name.
        Form8.SetTemplate(myTemplates.Find(Function(t) t.Name = currExport.Template))
        Form8.SetImage(locExportImage)
        Form8.Reload()
        Form8.ShowDialog(Me)

    End Sub

    Private Sub mnuSaveCharacter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveCharacter.Click
        Dim saveDialog As New SaveFileDialog
        saveDialog.CheckPathExists = True
        saveDialog.Filter = "RMMV X-Gen Char File (*.rxgc)|*.rxgc"
        saveDialog.OverwritePrompt = True
        saveDialog.ShowHelp = False
        saveDialog.Title = "Saving character information"

        'Boîte de sauvegarde
        If saveDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' One element per chosen part: its category, its myParts index, its 0-based position
            ' among the category's and part's resources (FileID - 1), its colours and no shift.
            Dim elements As New List(Of gen3CharacterElement)
            For p As Integer = 0 To chara_data.Count - 1
                If chara_data(p).FileID > 0 Then
                    Dim element As gen3CharacterElement
                    ' Every element records the current category index, and loading selects the
                    ' category from the first element.
                    element.Category = lstCategory.SelectedIndex
                    element.Part = myCategories(lstCategory.SelectedIndex).Parts(p)
                    element.Index = chara_data(p).FileID - 1
                    element.Colors = chara_data(p).Colors
                    ' There is one point per template, so the shift list has myTemplates.Count
                    ' entries.
                    element.TemplateShift = myTemplates.Select(Function(t) New Point(0, 0)).ToList()
                    element.Resource = chara_data(p).Resource
                    elements.Add(element)
                End If
            Next
            Versioning_RXGC.SaveCharacterData(saveDialog.FileName, elements)
        End If
    End Sub

    Private Sub mnuOpenCharacter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenCharacter.Click
        Dim openDialog As New OpenFileDialog
        openDialog.CheckFileExists = True
        openDialog.CheckPathExists = True
        openDialog.Filter = "RMMV X-Gen Char File (*.rxgc)|*.rxgc"
        openDialog.Multiselect = False
        openDialog.ReadOnlyChecked = False
        openDialog.ShowHelp = False
        openDialog.ShowReadOnly = False
        openDialog.Title = "Opening character information"


        ' Affichage du dialogue
        If openDialog.ShowDialog() = DialogResult.OK Then
            ' Chargement des données de personnage. Nothing (an unknown category, after the
            ' loader's message) or no element leaves the current character as it is.
            Dim elements As List(Of gen3CharacterElement) = Versioning_RXGC.LoadCharacterData(openDialog.FileName)
            If elements IsNot Nothing AndAlso elements.Count > 0 Then
                ' Setting the category fires its handler, which rebuilds the parts list.
                ' NewCharacter then sizes chara_data for that category before the elements are
                ' placed.
                lstCategory.SelectedIndex = elements(0).Category
                NewCharacter()
                For Each element In elements
                    ' The stored myParts index is turned back into the part's position in the
                    ' category, which is its chara_data index.
                    Dim p As Integer = myCategories(element.Category).Parts.IndexOf(element.Part)
                    ' An element whose resource no longer exists stays at none.
                    If element.Resource.Name IsNot Nothing Then
                        chara_data(p).Resource = element.Resource
                        ' Index is 0-based among the part's resources, while FileID also counts
                        ' the none row, hence the + 1.
                        chara_data(p).FileID = element.Index + 1
                        chara_data(p).Colors = element.Colors
                    End If
                Next
                ' Shows the current part's element and colours again.
                lstParts_SelectedIndexChanged(lstParts, e)
            End If
            GeneratePicture()
        End If
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Form5.ShowDialog(Me)
    End Sub

    Private Sub mnuImportResources_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportResources.Click
        ' Form10 is shown again in MV mode and Form7 otherwise, and the data is reloaded
        ' afterwards.
        If generatorMode = gen2Mode.MV Then Form10.ShowDialog(Me) Else Form7.ShowDialog(Me)
        LoadAssets()
    End Sub

    ''' <summary>
    ''' The first line of the server response is compared with myVersion as text. Any difference,
    ''' older or newer, is reported as a new version.
    ''' </summary>
    Private Sub mnuCHeckUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCHeckUpdates.Click
        If IsUpdateSiteAvailable() Then
            Dim servVers As String = GetServerVersion()
            If servVers <> myVersion Then
                MessageBox.Show("A new version is available : Version " & servVers, "New version available", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                MessageBox.Show("Your current version is up-to-date", "Version up-to-date", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Unable to connect the server. Please try again later.", "Server unavilable", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Any exception during the request counts as the server being unreachable; a response that
    ''' does arrive is closed straight away.
    ''' </summary>
    Private Function IsUpdateSiteAvailable() As Boolean
        Dim url As String = My.Settings.UpdateUrl

        Dim locReq As WebRequest = WebRequest.Create(url)
        locReq.Proxy = WebRequest.GetSystemWebProxy

        Try
            Dim locReponse As WebResponse = locReq.GetResponse
            locReponse.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Makes its own request to the same address and returns only the first line of the body.
    ''' ReadLine gives Nothing when the body is empty.
    ''' </summary>
    Private Function GetServerVersion() As String
        'Returns the current distribution version as provided by the server

        Dim url As String = My.Settings.UpdateUrl

        Dim locReq As WebRequest = WebRequest.Create(url)
        locReq.Proxy = WebRequest.GetSystemWebProxy
        Dim locReponse As WebResponse = locReq.GetResponse()
        Dim locStream As Stream = locReponse.GetResponseStream
        Dim locSReader As StreamReader = New StreamReader(locStream)

        Dim ver = locSReader.ReadLine

        locSReader.Close()
        locStream.Close()

        Return ver

    End Function

End Class
