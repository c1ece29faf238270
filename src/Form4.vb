' Exports checked templates and resources into one binary file, and imports a folder laid out like
' the RPG Maker MV generator as new resources. Both checked lists are filled in the order of
' myTemplates and myResources, so a list index is also an index into those collections. The export
' reuses the checked template indexes to pick each resource's per-template file lists. The MV
' import reads PNG names, groups them into gen2Resource entries with one file list per template
' position, copies each picture into the Resources folder under a derived name, then appends the
' entries to myResources and saves. btnBrowse must accept a folder before btnImportMV is enabled,
' and closing the form reinitializes Form6 so it shows the new data.
Imports System.ComponentModel

Public Class Form4

    ''' <summary>
    ''' Templates all start checked while resources start unchecked. Rows are added in collection
    ''' order, which the export and UpdateExportData rely on to map a row back to its item.
    ''' </summary>
    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ici on charge les templates dans la liste d'exportation des templates
        chkExportTemplates.BeginUpdate()
        chkExportTemplates.Items.Clear()
        For Each tmpl As gen2Template In myTemplates
            chkExportTemplates.Items.Add(tmpl.Name & " (" & tmpl.Key & ")")
            ' Items.Count - 1 is the row just added, so each template is checked as soon as it is
            ' listed.
            chkExportTemplates.SetItemChecked(chkExportTemplates.Items.Count - 1, True)
        Next
        chkExportTemplates.EndUpdate()

        ' ici on charge les ressources dans la liste de l'exportation des resss.
        chkExportResources.BeginUpdate()
        chkExportResources.Items.Clear()
        For Each rss As gen2Resource In myResources
            chkExportResources.Items.Add(rss.Category & " - " & rss.Name)
        Next
        chkExportResources.EndUpdate()

        ' on update les infos relatives à la ress. sélectionnée
        UpdateExportData()

    End Sub

    ''' <summary>
    ''' Describes the highlighted resource row, which is independent of the check boxes. Only the
    ''' first selected index is used, and with no selection both the label and the picture are
    ''' cleared.
    ''' </summary>
    Private Sub UpdateExportData()


        If chkExportResources.SelectedIndices.Count > 0 Then
            Dim d As gen2Resource = myResources(chkExportResources.SelectedIndices(0))


            If d.hasIcon Then
                ' The icon is looked up as Resources\<Category>_<Name>_icon.png, the same name the
                ' MV import copies icons to and the export reads.
                Dim s As String = My.Application.Info.DirectoryPath & "\Resources\"
                s &= d.Category & "_" & d.Name & "_icon.png"
                picExportIcon.Image = GetImageFromStream(s)
            Else
                picExportIcon.Image = My.Resources.missingicon
            End If

            lblExportResourceData.Text = "Part : " & d.Part

        Else
            lblExportResourceData.Text = ""
            picExportIcon.Image = Nothing
        End If
    End Sub

    Private Sub chkExportResources_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkExportResources.SelectedIndexChanged
        UpdateExportData()

    End Sub

    ''' <summary>
    ''' Only the resource list is affected; template checks stay as they are.
    ''' </summary>
    Private Sub btnExportSelectAll_Click(sender As Object, e As EventArgs) Handles btnExportSelectAll.Click
        For a As Integer = 0 To chkExportResources.Items.Count - 1
            chkExportResources.SetItemChecked(a, True)
        Next
    End Sub

    ''' <summary>
    ''' With no resource checked, the export still writes the templates, followed by a resource
    ''' count of 0.
    ''' </summary>
    Private Sub btnExportSelectNone_Click(sender As Object, e As EventArgs) Handles btnExportSelectNone.Click
        For a As Integer = 0 To chkExportResources.Items.Count - 1
            chkExportResources.SetItemChecked(a, False)
        Next

    End Sub

    ''' <summary>
    ''' The file holds, in order, an Int32 count of checked templates and then, for each one: its
    ''' Name and Key as length-prefixed strings, the four Int32 dimension values, an Int32 priority
    ''' count followed by each priority string, and Coloring as an Int32. Checked resources follow,
    ''' each with its own fields, mask colours, icon and per-template pictures. Every picture is a
    ''' length-prefixed blob written by AddFileToStream. The form is disabled while the file is
    ''' written, so the checked lists cannot change during the export.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Dim sfd As New SaveFileDialog
        sfd.CheckPathExists = True


        sfd.Filter = "RPG Maker MV Extended Generator Export File (*.rxge)|*.rxge"
        sfd.OverwritePrompt = True
        sfd.Title = "Enter the export filename"

        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Enabled = False

            Using strum As New IO.FileStream(sfd.FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Using strmb As New IO.BinaryWriter(strum)
                    ' on exporte les templates checkés
                    strmb.Write(chkExportTemplates.CheckedIndices.Count)
                    For Each i As Integer In chkExportTemplates.CheckedIndices
                        strmb.Write(myTemplates(i).Name)
                        strmb.Write(myTemplates(i).Key)
                        strmb.Write(myTemplates(i).Dimension.X)
                        strmb.Write(myTemplates(i).Dimension.Y)
                        strmb.Write(myTemplates(i).Dimension.Width)
                        strmb.Write(myTemplates(i).Dimension.Height)
                        strmb.Write(myTemplates(i).Priorities.Count)
                        For Each priority As String In myTemplates(i).Priorities
                            strmb.Write(priority)
                        Next
                        strmb.Write(CInt(myTemplates(i).Coloring))
                    Next

                    ' Each resource record starts with Category, hasIcon, Name, Part and its mask
                    ' count. A reader needs the template count from the start of the file to know
                    ' how many file lists follow each resource.
                    strmb.Write(chkExportResources.CheckedIndices.Count)
                    For Each j In chkExportResources.CheckedIndices
                        Dim rss As gen2Resource = myResources(j)
                        strmb.Write(rss.Category)
                        strmb.Write(rss.hasIcon)
                        strmb.Write(rss.Name)
                        strmb.Write(rss.Part)
                        strmb.Write(rss.MaskColors.Count)
                        For Each msq As Integer In rss.MaskColors
                            strmb.Write(msq)
                            ' A mask index of -1 means no mask entry, so only the Int32 is
                            ' written. Any other index is followed by the A, R, G and B components
                            ' of myMasks at that index.
                            If msq > -1 Then
                                strmb.Write(myMasks(msq).A)
                                strmb.Write(myMasks(msq).R)
                                strmb.Write(myMasks(msq).G)
                                strmb.Write(myMasks(msq).B)
                            End If

                        Next

                        ' The icon slot is written for every resource, even when hasIcon is False.
                        ' A missing file becomes a zero length, so the record layout stays fixed.
                        AddFileToStream(strmb, My.Application.Info.DirectoryPath & "\Resources\" & rss.Category & "_" & rss.Name & "_icon.png")


                        ' k runs over the same checked indexes, in the same order, as the template
                        ' records above, so the n-th file list here belongs to the n-th exported
                        ' template. rss.Files is indexed by template position in myTemplates.
                        For Each k As Integer In chkExportTemplates.CheckedIndices
                            strmb.Write(rss.Files(k).Count)
                            For Each t As gen2FileInfo In rss.Files(k)
                                strmb.Write(t.hasMaskFile)
                                strmb.Write(t.MaskID)
                                strmb.Write(t.Name)
                                strmb.Write(t.SubPart)
                                strmb.Write(t.Template)
                                Dim s2 As String = My.Application.Info.DirectoryPath & "\Resources\"
                                s2 &= rss.Category & "_" & rss.Name & "_" & t.Name
                                AddFileToStream(strmb, s2 & ".png")
                                ' The mask blob is present only when the hasMaskFile flag written
                                ' just above is True, so a reader must test that flag before
                                ' reading another blob.
                                If t.hasMaskFile Then
                                    AddFileToStream(strmb, s2 & "_c.png")
                                End If


                            Next
                        Next



                    Next

                End Using
            End Using

            Me.Enabled = True

            MessageBox.Show("Exportation complete.", "Exportation complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    ''' <summary>
    ''' Writes an Int32 length and then the raw bytes, so a 1,200-byte PNG takes 4 + 1,200 bytes. A
    ''' path that does not exist writes only a 0 length. The file length passes through CInt, so it
    ''' has to fit in an Int32.
    ''' </summary>
    Private Sub AddFileToStream(ByRef strmb As IO.BinaryWriter, path As String)


        If IO.File.Exists(path) Then
            Dim strum As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            Dim n(CInt(strum.Length) - 1) As Byte
            strum.Read(n, 0, CInt(strum.Length))
            strmb.Write(n.Length)
            ' The bytes go straight to the underlying stream, right after the length prefix
            ' written through the BinaryWriter.
            strmb.BaseStream.Write(n, 0, n.Length)
            strum.Close()
        Else
            strmb.Write(0)
        End If

    End Sub

    ''' <summary>
    ''' Reads the blob layout AddFileToStream writes: an Int32 length, then that many bytes decoded
    ''' as an image. A length of 0 or less reads nothing more and gives Nothing.
    ''' </summary>
    Private Function ExtractImageFromStream(ByRef strmb As IO.BinaryReader) As Image
        Dim r As Image = Nothing
        Dim w As Integer = strmb.ReadInt32

        If w > 0 Then
            Dim n(w - 1) As Byte

            strmb.BaseStream.Read(n, 0, w)
            Dim strum_mem As New IO.MemoryStream

            strum_mem.Write(n, 0, w)

            ' Decoded from the start, into a copy that outlives the stream.
            strum_mem.Position = 0
            Using pic As Image = Image.FromStream(strum_mem)
                r = New Bitmap(pic)
            End Using

            strum_mem.Close()
        Else
            r = Nothing
        End If

        Return r
    End Function

    Private ress_import As gen2Importer


    Private Sub btnSelectFile_Click(sender As Object, e As EventArgs) Handles btnSelectFile.Click

    End Sub

    Private Sub chkImportResources_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkImportResources.SelectedIndexChanged
        If chkImportResources.SelectedIndex > -1 Then
            picImportIcon.Image = ress_import.ressources(chkImportResources.SelectedIndex).Icon
        End If
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click

    End Sub

    ''' <summary>
    ''' Returns False when any template already uses key, unless key equals authorizedkey. With keys
    ''' "SV" and "TV": ("SV") is False, ("SV", "SV") is True and ("XX") is True. Every template is
    ''' visited; there is no early exit.
    ''' </summary>
    Private Function ValidateTemplateKeys(key As String, Optional authorizedkey As String = "") As Boolean
        Dim retour As Boolean = True
        For Each t As gen2Template In myTemplates
            If (t.Key = key And key <> authorizedkey) Then
                retour = False
            End If
        Next


        Return retour
    End Function

    ''' <summary>
    ''' Returns False only when one resource matches on all three of category, part and name;
    ''' resources sharing just two of them still pass.
    ''' </summary>
    Private Function ValidateResourceName(category As String, part As String, name As String) As Boolean
        Dim retour As Boolean = True

        For Each rss As gen2Resource In myResources
            If rss.Category = category And rss.Part = part And rss.Name = name Then
                retour = False
            End If
        Next

        Return retour
    End Function

    ''' <summary>
    ''' Form6.Initialization reloads the current mode's data and starts a new character, so anything
    ''' imported here shows in the generator once this form closes.
    ''' </summary>
    Private Sub Form4_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing

        Form6.Initialization(New Object, New EventArgs)

    End Sub

    ''' <summary>
    ''' A folder is accepted when at least one of the five expected subfolders sits directly inside
    ''' it; the Or accumulation makes one match enough. The folder's own name, with spaces turned
    ''' into underscores, becomes the resource name prefix, so "My Pack" gives "My_Pack".
    ''' </summary>
    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim fbd_import As New FolderBrowserDialog
        fbd_import.ShowNewFolderButton = False
        fbd_import.Description = "Select a folder with files organized like RPG Maker MV Generator"
        If fbd_import.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' on vérifie que le dossier contient les bons sous dossiers
            Dim subdirectories() As String = IO.Directory.GetDirectories(fbd_import.SelectedPath)
            Dim subfolderExists As Boolean = False

            For Each sd As String In subdirectories
                Dim subfoldername As String = IO.Path.GetFileName(sd)
                subfolderExists = subfolderExists Or (subfoldername = "Face")
                subfolderExists = subfolderExists Or (subfoldername = "SV")
                subfolderExists = subfolderExists Or (subfoldername = "TV")
                subfolderExists = subfolderExists Or (subfoldername = "TVD")
                subfolderExists = subfolderExists Or (subfoldername = "Variation")
            Next

            If subfolderExists Then
                txtFolder.Text = fbd_import.SelectedPath
                txtName.Text = Replace(IO.Path.GetFileName(fbd_import.SelectedPath), " ", "_")
                btnImportMV.Enabled = True
            Else
                btnImportMV.Enabled = False
                MessageBox.Show("Please select a folder with the same hierarchical structure as RPG Maker MV default folder. You must have subfolder for Face, SV, TV, TVD or Variation.", "Incorrect folder selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


        End If


    End Sub

    ''' <summary>
    ''' Walks the Male and Female subfolders of each of the five sections, reading file names as
    ''' &lt;field0&gt;_&lt;field1&gt;_&lt;field2&gt;[_&lt;field3&gt;[_&lt;field4&gt;]]. Field 0 is a
    ''' template key or "icon", field 1 a subpart code and field 2 an id. Nothing reaches
    ''' myResources until every folder has been read.
    ''' </summary>
    Private Sub btnImportMV_Click(sender As Object, e As EventArgs) Handles btnImportMV.Click

        Dim resourcesdirpath As String = My.Application.Info.DirectoryPath & "\Resources\"
        Dim addResources As New List(Of gen2Resource)


        ' ici on doit trier les fichiers pour choper chaque gabarit
        Dim subdirectories As New List(Of String)
        subdirectories.Add("Face\Male\")
        subdirectories.Add("Face\Female\")
        subdirectories.Add("SV\Male\")
        subdirectories.Add("SV\Female\")
        subdirectories.Add("TV\Male\")
        subdirectories.Add("TV\Female\")
        subdirectories.Add("TVD\Male\")
        subdirectories.Add("TVD\Female\")
        subdirectories.Add("Variation\Male\")
        subdirectories.Add("Variation\Female\")


        ' Keys are grouping names, and items are each resource's position in addResources, stored
        ' as strings and converted back to Integer when read.
        Dim resource_indexes As New Collection

        For Each str As String In subdirectories
            Dim s As String = txtFolder.Text & "\" & str
            If IO.Directory.Exists(s) Then
                Dim files() As String = IO.Directory.GetFiles(s, "*.png")
                ' The bar is reset for each subfolder, and DoEvents lets it repaint during the
                ' otherwise blocking loop.
                pBar.Value = 0
                pBar.Maximum = files.Count
                pBar.Visible = True
                lblImportStatus.Text = "Importing... " & str
                For Each file As String In files
                    pBar.Value += 1
                    Application.DoEvents()

                    ' ici on liste en : nom_du_fichier_sans_extension
                    Dim filedatas() As String = Split(IO.Path.GetFileNameWithoutExtension(file), "_")

                    ' ici on devrait avoir : SV\Male\
                    Dim filedatas_category() As String = Split(str, "\")
                    ' Fields 0 to 2 of the file name are read for every file, so each name needs
                    ' at least three underscore-separated fields. str looks like "SV\Male\", so
                    ' element 1 here is the gender folder, which becomes the resource Category.
                    Dim filedatas_category_split As String = filedatas_category(1)

                    ' on extrait le nom de la partie
                    Dim resource_part() As String = GetPartName(filedatas(1))
                    ' A picture of an unknown subpart, or of no template (nor an icon), is skipped.
                    If resource_part(0) Is Nothing Then Continue For
                    If Not IsIconOrTemplateKey(filedatas(0)) Then Continue For

                    ' on conserve le nom de la ress. de folder
                    ' ' puis le code de la subpart puis la suite du fichier
                    Dim resource_name As String = filedatas_category_split & "_" & resource_part(1) & "_" & filedatas(2)

                    ' ici on doit chercher à savoir s'il y a une last une nouvelle resource
                    Dim lastrress As Integer = -1
                    Dim datas As gen2Resource
                    ' The grouping key joins gender, part folder and id but not the section, so a
                    ' Face picture and an SV picture sharing those three values land in the same
                    ' resource.
                    If resource_indexes.Contains(resource_name) Then
                        ' on choppe l'id de la ress dans addressources
                        lastrress = resource_indexes(resource_name)

                        ' on prépare la ress.
                        datas = addResources(lastrress)

                    Else
                        ' The item stored for a new key is the count before adding. That equals
                        ' the position datas takes in addResources when it is appended at the end
                        ' of this file's pass.
                        datas = New gen2Resource
                        datas.hasIcon = False
                        datas.Part = resource_part(0)
                        datas.Name = txtName.Text & "_" & resource_part(1) & "_" & filedatas(2)
                        datas.Category = filedatas_category_split
                        datas.MaskColors = New List(Of Integer)
                        ' The array upper bound is myTemplates.Count, giving a list at each
                        ' template position, indexed the same way as myTemplates.
                        datas.Files = New List(Of gen2FileInfo)(myTemplates.Count) {}
                        For i = 1 To datas.Files.Count
                            datas.Files(i - 1) = New List(Of gen2FileInfo)
                        Next

                        ' ici on va dire que le fichier a déjà été traité
                        resource_indexes.Add(resource_indexes.Count.ToString, resource_name)

                    End If

                    ' ici on prépare l'obj des infos fichiers
                    Dim def As New gen2FileInfo
                    Dim file_new_name As String = ""

                    ' SI C'EST UNE ICONE :...
                    If filedatas(0) = "icon" Then
                        ' An icon adds no gen2FileInfo; it only sets hasIcon and is copied to
                        ' <Category>_<Name>_icon.png, the name the export and Form6 read.
                        datas.hasIcon = True
                        file_new_name = datas.Category & "_" & datas.Name & "_icon"

                        IO.File.Copy(file, resourcesdirpath & file_new_name & ".png", True)
                    Else
                        'SINON ON A : Subpart_SBTYPE = [id]_male
                        'puis Tamplate_Name = Subpart_SBTYPE_[id]


                        def.Template = filedatas(0)
                        def.SubPart = filedatas(1)

                        ' on trouve le template dans la collection de templates

                        Dim templateid As Integer = -1

                        ' The last template with a matching key wins; files of no template were
                        ' skipped above.
                        For n = 1 To myTemplates.Count
                            If myTemplates(n - 1).Key = filedatas(0) Then
                                templateid = n - 1
                            End If
                        Next


                        ' A three-field name is a recolourable picture. It is recorded with
                        ' hasMaskFile True and copied as <Category>_<Name>_<key>_<subpart>.png.
                        ' Its colour mask arrives as a separate file whose fourth field is "c" and
                        ' is copied beside it with _c.png appended.
                        If filedatas.Count <= 3 Then
                            'SI ON EST DANS UN VARIATION :
                            def.hasMaskFile = True

                            file_new_name = datas.Category & "_" & datas.Name & "_" & def.Template & "_" & def.SubPart
                            def.Name = def.Template & "_" & def.SubPart

                            IO.File.Copy(file, resourcesdirpath & file_new_name & ".png", True)

                            datas.Files(templateid).Add(def)
                        Else
                            ' ON EST DANS UN ENTITY
                            'on a donc Template_Name = subpart_id_entry_def
                            If filedatas(3) = "c" Then

                                ' ICI C'EST UN FICHIER DE COULEUR
                                file_new_name = datas.Category & "_" & datas.Name & "_" & def.Template & "_" & def.SubPart
                                ' on a donc Template_Name = subpart_id_c

                                Dim list_color_mask As List(Of Integer) = GetMaskColorList(GetImageFromStream(file))


                                ' A colour mask adds no gen2FileInfo. Each colour it yields joins
                                ' the resource's MaskColors once, however many mask files list it.
                                For Each intx In list_color_mask
                                    If Not datas.MaskColors.Contains(intx) Then
                                        datas.MaskColors.Add(intx)
                                    End If
                                Next


                                IO.File.Copy(file, resourcesdirpath & file_new_name & "_c.png", True)
                            Else
                                ' The last three characters of field 4 are parsed with Val and
                                ' made 0-based, so a field ending in "012" gives MaskID 11; that
                                ' index also joins MaskColors if absent. Only the last character
                                ' of field 3 is kept in the copied file name.
                                If filedatas.Count = 5 Then
                                    'ICI DEF DE LA MASK DE COULEUR
                                    Dim a As Integer = CInt(Val(Strings.Right(filedatas(4), 3))) - 1

                                    def.hasMaskFile = False
                                    def.MaskID = a
                                    file_new_name = datas.Category & "_" & datas.Name & "_" & def.Template & "_" & def.SubPart & "_" & Strings.Right(filedatas(3), 1)
                                    ' on a donc Template_Name = subpart_id_dir

                                    If Not datas.MaskColors.Contains(a) Then
                                        datas.MaskColors.Add(a)
                                    End If

                                    IO.File.Copy(file, resourcesdirpath & file_new_name & ".png", True)

                                    def.Name = def.Template & "_" & def.SubPart & "_" & Strings.Right(filedatas(3), 1)
                                    datas.Files(templateid).Add(def)
                                Else
                                    ' Any other name of four or more fields is a plain picture
                                    ' with MaskID -1, which Form6 draws without a tint.
                                    def.hasMaskFile = False
                                    def.MaskID = -1
                                    file_new_name = datas.Category & "_" & datas.Name & "_" & def.Template & "_" & def.SubPart & "_" & Strings.Right(filedatas(3), 1)
                                    IO.File.Copy(file, resourcesdirpath & file_new_name & ".png", True)

                                    def.Name = def.Template & "_" & def.SubPart & "_" & Strings.Right(filedatas(3), 1)
                                    datas.Files(templateid).Add(def)
                                End If
                            End If


                        End If
                    End If


                    ' A new resource is appended only here, after its first file, so its position
                    ' matches the item stored in resource_indexes.
                    If lastrress = -1 Then
                        addResources.Add(datas)
                    Else
                        ' This replaces the entry at lastrress with datas, keeping its position so
                        ' the indexes stored in resource_indexes stay valid.
                        addResources.Insert(lastrress, datas)
                        addResources.RemoveAt(lastrress + 1)
                    End If


                Next
            End If
        Next

        ' Resources join myResources in first-seen order and are then saved with the generator
        ' data.
        For Each rss As gen2Resource In addResources
            myResources.Add(rss)
        Next

        pBar.Visible = False
        Versioning_Data.SaveGeneratorData()

        MessageBox.Show("Importation complete.", "Importation complete", MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub

    ''' <summary>
    ''' Returns {part Name, part Folder} for the first gen2Part in myParts whose Subparts list the
    ''' code. With no match, the two-element array holds Nothing twice, which the import tests in
    ''' order to skip the file.
    ''' </summary>
    Private Function GetPartName(subpart As String) As String()
        ' returns name and folder
        Dim retour(1) As String

        For Each part As gen2Part In myParts
            For Each sp As String In part.Subparts
                If sp = subpart Then
                    Return {part.Name, part.Folder}
                End If
            Next
        Next

        Return retour
    End Function

    Private Sub txtFolder_TextChanged(sender As Object, e As EventArgs) Handles txtFolder.TextChanged

    End Sub
End Class
