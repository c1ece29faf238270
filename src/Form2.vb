' Lets the user pick an MV Generator folder and imports its PNG pictures into the shared resource
' list and a target folder. On load, a path is prefilled from the registry, and every text change
' re-runs the shared validity check. That check enables the import button only when the folder
' holds gradients.png. The import clears myResources and walks fifteen category folders. It splits
' each file name into template, subpart and id, groups files into one resource per category and
' name, and copies each file under a new name. The shared members take their controls as
' parameters, so they can drive controls other than this form's.
Imports System.ComponentModel
Imports System.IO
Public Class Form2

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The new-folder button is hidden because the user must select an existing folder. Setting the
    ''' text box below fires TextChanged, which re-validates the path.
    ''' </summary>
    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim dgPath As New FolderBrowserDialog()
        dgPath.ShowNewFolderButton = False
        dgPath.Description = "Select the Generator folder of RPG Maker MV installation"
        If dgPath.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtPageDefaultMVPath.Text = dgPath.SelectedPath
        End If
    End Sub

    Private Sub txtPath_TextChanged(sender As Object, e As EventArgs) Handles txtPageDefaultMVPath.TextChanged
        CheckPathValidity()
    End Sub

    Private Sub CheckPathValidity()
        CheckPathValidity(txtPageDefaultMVPath.Text, btnBeginImport, lblPageDefaultMVImportStatus, pBarPageDefaultMV)
    End Sub

    ''' <summary>
    ''' Enables the Begin import button when templateFolderPath is an MV Generator folder and sets
    ''' the status label. Form2 checks its own page, the wizard (Form7) its default-MV page.
    ''' </summary>
    Friend Shared Sub CheckPathValidity(templateFolderPath As String, btnBeginImport As Button, lblPageDefaultMVImportStatus As Label, pBarPageDefaultMV As ProgressBar)
        Dim validity As Boolean = False

        ' A missing folder leaves validity False. The folder passes only when gradients.png sits
        ' directly inside it.
        If Directory.Exists(templateFolderPath) Then
            ' Appends a separator so the file name can be joined by plain concatenation. For
            ' example, "C:\Gen" becomes "C:\Gen\" before "gradients.png" is added.
            If Microsoft.VisualBasic.Right(templateFolderPath, 1) <> "\" Then
                templateFolderPath += "\"
            End If
            If File.Exists(templateFolderPath + "gradients.png") Then
                validity = True
            End If
        End If

        If validity Then
            btnBeginImport.Enabled = True
            lblPageDefaultMVImportStatus.Text = ""
        Else
            btnBeginImport.Enabled = False
            lblPageDefaultMVImportStatus.Text = "Please select the MV Generator folder to import the resources."
        End If

        ' The bar is hidden on every check, so a bar left visible by an earlier import does not
        ' linger once the path is edited.
        pBarPageDefaultMV.Visible = False

    End Sub

    Private Sub frmImportMV_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' If the key or value is missing, GetValue returns Nothing and ToString throws. The
            ' Catch then clears the path instead of failing the load.
            Dim mvPath As String = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\KADOKAWA\RPGMV", "applicationpath", Nothing).ToString
            txtPageDefaultMVPath.Text = mvPath + "\Generator"

        Catch ex As Exception
            txtPageDefaultMVPath.Text = ""
        End Try

        ' Called explicitly because assigning text equal to what the box already holds, such as an
        ' empty string on a fresh form, raises no TextChanged.
        CheckPathValidity()


    End Sub


    Private Sub btnBeginImport_Click(sender As Object, e As EventArgs) Handles btnBeginImport.Click
        'Importation procedure
        If Not ImportDefaultMV(txtPageDefaultMVPath.Text, ResourcesPath(), pBarPageDefaultMV, lblPageDefaultMVImportStatus) Then Exit Sub
        ' The import only fills myResources and copies files, so the list is saved here with the
        ' saver that matches the current generator mode.
        If generatorMode = gen2Mode.MV Then SaveGeneratorMVData() Else SaveGeneratorData()
        Form6.Initialization(Me, New EventArgs())
        Me.Close()

    End Sub

    ''' <summary>
    ''' Imports the MV Generator folder templateFolderPath into the folder rpgGenPath (ending with
    ''' "\"), with its progress on the given bar and label. Form2 imports into the mode's folder,
    ''' the wizard (Form7) into Resources\. Returns False when the user keeps the resources there.
    ''' </summary>
    Friend Shared Function ImportDefaultMV(templateFolderPath As String, rpgGenPath As String, pBarPageDefaultMV As ProgressBar, lblPageDefaultMVImportStatus As Label) As Boolean
        ' The same separator rule as CheckPathValidity, since every source path below is built by
        ' concatenation.
        If Microsoft.VisualBasic.Right(templateFolderPath, 1) <> "\" Then
            templateFolderPath += "\"

        End If

        ' Declining returns False before any file is copied or the list is cleared, so existing
        ' resources stay untouched.
        If myResources.Count > 0 Then
            If MessageBox.Show("You already have resources with this generator. Importing MV folder will erase all your resources to replace them with RPG Maker MV's resources. Do you wish to proceed ?", "Replace all", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If

        ' Runs before any resource is built, because each new resource sizes its Files array from
        ' myTemplates.Count.
        InitializeMVTemplates()
        ' The True argument overwrites an existing gradients.png in the target.
        File.Copy(templateFolderPath + "gradients.png", rpgGenPath + "gradients.png", True)

        'Import categories
        'Only import these for now, as there are other design folders that doesn't have extended features, unless they explicitly give me documentation !
        Dim importCategories As New List(Of String)
        importCategories.Add("Face\Male\")
        importCategories.Add("Face\Female\")
        importCategories.Add("Face\Kid\")
        importCategories.Add("SV\Male\")
        importCategories.Add("SV\Female\")
        importCategories.Add("SV\Kid\")
        importCategories.Add("TV\Male\")
        importCategories.Add("TV\Female\")
        importCategories.Add("TV\Kid\")
        importCategories.Add("TVD\Male\")
        importCategories.Add("TVD\Female\")
        importCategories.Add("TVD\Kid\")
        importCategories.Add("Variation\Male\")
        importCategories.Add("Variation\Female\")
        importCategories.Add("Variation\Kid\")

        'Cleanup all existing resources
        myResources = New List(Of gen2Resource)

        'Find all default resources.
        Dim keys As New Collection 'The key is : categoryName + Name

        ' Files from Face\Male\, SV\Male\ and the other Male folders all get category "Male".
        ' Resources with the same name in those folders therefore merge into one entry that
        ' gathers files from each.
        For Each cat In importCategories
            Dim folderPath As String = templateFolderPath + cat
            If Directory.Exists(folderPath) Then
                Dim filesList() As String = Directory.GetFiles(folderPath, "*.png")
                ' Progress restarts for each category folder. Its maximum is that folder's PNG
                ' count, so the bar shows per-folder progress, not overall progress.
                pBarPageDefaultMV.Value = 0
                pBarPageDefaultMV.Maximum = filesList.Count
                pBarPageDefaultMV.Visible = True
                lblPageDefaultMVImportStatus.Text = "Importing... " + cat

                For Each f In filesList
                    pBarPageDefaultMV.Value += 1
                    ' Lets the form repaint the bar and label during the long synchronous copy
                    ' loop.
                    Application.DoEvents()

                    'Confirm that file is inside the correct pattern
                    Dim test As String() = Split(cat, "\")
                    If test.Count >= 2 Then
                        ' For "Face\Male\", splitting on "\" gives "Face", "Male" and an empty
                        ' string, so element 1 is the category.
                        Dim categoryName As String = Split(cat, "\")(1)
                        ' The file name without extension is split on "_". Field 0 is a template
                        ' key or "icon", field 1 is a subpart, field 2 is an id, and optional
                        ' fields 3 and 4 follow. Names with fewer than three fields are skipped.
                        Dim test2 As String() = Split(Path.GetFileNameWithoutExtension(f), "_")
                        If test2.Count >= 3 Then
                            ' Maps the subpart to its part's Name and Folder. An unknown subpart
                            ' returns Nothing in both slots.
                            Dim partName As String() = GetPartName(test2(1))
                            ' A picture of no known template (nor an icon) is skipped too.
                            If partName(0) IsNot Nothing AndAlso IsIconOrTemplateKey(test2(0)) Then
                                'We have the important information to continue
                                Dim key As String = categoryName + "_Kadokawa_" + partName(1) + "_" + test2(2)
                                ' The key is category plus the resource name. It decides whether
                                ' this file joins an existing resource or starts a new one.
                                Dim mynewResources As gen2Resource
                                Dim resIndex As Integer = -1
                                ' keys stores each resource's list position as text under its key.
                                ' Positions match because myResources was emptied above and each
                                ' new key is appended together with its resource.
                                If keys.Contains(key) Then
                                    resIndex = keys(key)
                                    mynewResources = myResources(resIndex)
                                Else
                                    'NEW entry !
                                    mynewResources = New gen2Resource
                                    mynewResources.hasIcon = False
                                    mynewResources.Part = partName(0)
                                    mynewResources.Name = "Kadokawa_" + partName(1) + "_" + test2(2)
                                    mynewResources.Category = categoryName
                                    mynewResources.Credits = "Kadokawa"
                                    mynewResources.MaskColors = New List(Of Integer)
                                    ' With VB array bounds, this gives myTemplates.Count + 1
                                    ' slots. The loop below fills every slot with an empty list.
                                    ReDim mynewResources.Files(myTemplates.Count)
                                    For i = 1 To mynewResources.Files.Count
                                        mynewResources.Files(i - 1) = New List(Of gen2FileInfo)
                                    Next
                                    keys.Add(keys.Count.ToString, key)
                                End If

                                Dim myfileInfo As New gen2FileInfo
                                Dim newfilename As String = ""

                                ' An icon is only copied under "<category>_<name>_icon.png" and
                                ' marks the resource. It adds no entry to Files.
                                If test2(0) = "icon" Then
                                    mynewResources.hasIcon = True
                                    newfilename = mynewResources.Category + "_" + mynewResources.Name + "_icon"
                                    File.Copy(f, rpgGenPath + newfilename + ".png", True)
                                Else
                                    myfileInfo.Template = test2(0)
                                    myfileInfo.SubPart = test2(1)

                                    ' Finds the position of the template whose Key matches field
                                    ' 0. With several matches, the last one wins.
                                    Dim templateIndex As Integer = -1
                                    For i = 1 To myTemplates.Count
                                        If myTemplates(i - 1).Key = test2(0) Then
                                            templateIndex = i - 1
                                        End If
                                    Next
                                    ' Reaching here means the name has exactly three fields, such
                                    ' as "T_S_01", which is stored as "T_S" with hasMaskFile True.
                                    If test2.Count <= 3 Then
                                        'This file doesn't contain any mask file type information
                                        myfileInfo.hasMaskFile = True
                                        newfilename = mynewResources.Category + "_" + mynewResources.Name + "_" + myfileInfo.Template + "_" + myfileInfo.SubPart
                                        myfileInfo.Name = myfileInfo.Template + "_" + myfileInfo.SubPart
                                        File.Copy(f, rpgGenPath + newfilename + ".png", True)
                                        mynewResources.Files(templateIndex).Add(myfileInfo)
                                    Else
                                        ' A fourth field of "c" marks a mask-colour picture. Its
                                        ' colours are merged into the resource's MaskColors
                                        ' without duplicates, and it is copied with a "_c" suffix.
                                        ' No file entry is added for it.
                                        If test2(3) = "c" Then
                                            newfilename = mynewResources.Category + "_" + mynewResources.Name + "_" + myfileInfo.Template + "_" + myfileInfo.SubPart
                                            Dim maskColors As List(Of Integer) = GetMaskColorList(GetImageFromStream(f))
                                            For Each mask In maskColors
                                                If Not mynewResources.MaskColors.Contains(mask) Then
                                                    mynewResources.MaskColors.Add(mask)
                                                End If
                                            Next
                                            File.Copy(f, rpgGenPath + newfilename + "_c.png", True)
                                        ElseIf test2.Count = 5 Then
                                            ' The last three characters of field 4 are read as a
                                            ' number and made zero-based. For example, "p012"
                                            ' gives Val("012") = 12, so maskid is 11. A
                                            ' non-numeric tail gives 0, so maskid is -1.
                                            Dim maskid As Integer = CInt(Val(Microsoft.VisualBasic.Right(test2(4), 3))) - 1
                                            myfileInfo.hasMaskFile = False
                                            myfileInfo.MaskID = maskid

                                            ' Only the last character of field 3 goes into the new
                                            ' name. For example, "T_S_01_ab_p012" becomes
                                            ' "<category>_<name>_T_S_b".
                                            newfilename = mynewResources.Category + "_" + mynewResources.Name + "_" + myfileInfo.Template + "_" + myfileInfo.SubPart + "_" + Microsoft.VisualBasic.Right(test2(3), 1)
                                            If Not mynewResources.MaskColors.Contains(maskid) Then
                                                'Add to the mask collection
                                                mynewResources.MaskColors.Add(maskid)
                                            End If
                                            File.Copy(f, rpgGenPath + newfilename + ".png", True)
                                            myfileInfo.Name = myfileInfo.Template + "_" + myfileInfo.SubPart + "_" + Microsoft.VisualBasic.Right(test2(3), 1)
                                            mynewResources.Files(templateIndex).Add(myfileInfo)
                                        Else
                                            'Other files
                                            myfileInfo.hasMaskFile = False
                                            ' Files with four fields, or more than five, get no
                                            ' mask id (-1). They are still named by the last
                                            ' character of field 3.
                                            myfileInfo.MaskID = -1
                                            newfilename = mynewResources.Category + "_" + mynewResources.Name + "_" + myfileInfo.Template + "_" + myfileInfo.SubPart + "_" + Microsoft.VisualBasic.Right(test2(3), 1)
                                            File.Copy(f, rpgGenPath + newfilename + ".png", True)
                                            myfileInfo.Name = myfileInfo.Template + "_" + myfileInfo.SubPart + "_" + Microsoft.VisualBasic.Right(test2(3), 1)
                                            mynewResources.Files(templateIndex).Add(myfileInfo)
                                        End If
                                    End If
                                End If
                                ' Keeps MaskColors in ascending order after each merge, whichever
                                ' file order the folder listing returned.
                                mynewResources.MaskColors.Sort()

                                ' New resources are appended, which matches the position just
                                ' recorded in keys. An existing one is written back into its own
                                ' slot, leaving the other positions unchanged.
                                If resIndex = -1 Then
                                    myResources.Add(mynewResources)
                                Else
                                    myResources.Insert(resIndex, mynewResources)
                                    myResources.RemoveAt(resIndex + 1)
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Next
        ' Reached after all folders, including ones that do not exist, which are skipped silently.
        ' The return value is True even if no file matched.
        pBarPageDefaultMV.Visible = False
        lblPageDefaultMVImportStatus.Text = "Importation completed."
        Return True

    End Function

    ''' <summary>
    ''' Searches myParts in order and returns the first part whose Subparts contains the value. When
    ''' nothing matches, it returns a two-element array of Nothing, which the caller tests through
    ''' element 0.
    ''' </summary>
    Private Shared Function GetPartName(subpart As String) As String()
        Dim res(1) As String
        For Each p In myParts
            For Each sub1 In p.Subparts
                If sub1 = subpart Then
                    Return {p.Name, p.Folder}
                End If
            Next
        Next
        Return res
    End Function

    ''' <summary>
    ''' Runs on every close, including after a successful import, so Form6.Initialization is called
    ''' whether or not anything was imported.
    ''' </summary>
    Private Sub Form2_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        Form6.Initialization(New Object, New EventArgs())
    End Sub
End Class
