Partial Class Form3
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.pnlPreviewForm = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtTemplateY = New System.Windows.Forms.TextBox()
        Me.txtTemplateX = New System.Windows.Forms.TextBox()
        Me.optTemplateColorMask = New System.Windows.Forms.RadioButton()
        Me.optTemplateColorFiles = New System.Windows.Forms.RadioButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnUpdateTemplate = New System.Windows.Forms.Button()
        Me.txtTemplateHeight = New System.Windows.Forms.TextBox()
        Me.txtTemplateWidth = New System.Windows.Forms.TextBox()
        Me.txtTemplateKey = New System.Windows.Forms.TextBox()
        Me.txtTemplateName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnRemoveTemplate = New System.Windows.Forms.Button()
        Me.btnAddTemplate = New System.Windows.Forms.Button()
        Me.lstTemplates = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnUpdatePart = New System.Windows.Forms.Button()
        Me.txtPartFolder = New System.Windows.Forms.TextBox()
        Me.txtPartName = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.lblWrongSubPartName = New System.Windows.Forms.Label()
        Me.btnSubPartAdd = New System.Windows.Forms.Button()
        Me.btnSubPartRemove = New System.Windows.Forms.Button()
        Me.txtSubPartName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lstSubParts = New System.Windows.Forms.ListBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnPartDown = New System.Windows.Forms.Button()
        Me.btnPartUp = New System.Windows.Forms.Button()
        Me.btnRemovePart = New System.Windows.Forms.Button()
        Me.btnAddNewPart = New System.Windows.Forms.Button()
        Me.lstParts = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnDuplicateCategory = New System.Windows.Forms.Button()
        Me.btnUpdateCategoryName = New System.Windows.Forms.Button()
        Me.txtCategoryName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnRemoveCategory = New System.Windows.Forms.Button()
        Me.btnAddCategory = New System.Windows.Forms.Button()
        Me.lstCategories = New System.Windows.Forms.ListBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.btnEditMask = New System.Windows.Forms.Button()
        Me.btnAddMask = New System.Windows.Forms.Button()
        Me.btnRemoveMask = New System.Windows.Forms.Button()
        Me.lstMask = New System.Windows.Forms.ListView()
        Me.imlMask = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.btnResetPriorities = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.lstAvailableSubParts = New System.Windows.Forms.ListBox()
        Me.btnPriorityDownSubPart = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.btnUpdateTemplatePriority = New System.Windows.Forms.Button()
        Me.lstTemplatePriority = New System.Windows.Forms.ListBox()
        Me.btnPriorityUpSubPart = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.lstTemplateSubParts = New System.Windows.Forms.ListBox()
        Me.btnPriorityRemoveSubPart = New System.Windows.Forms.Button()
        Me.btnPriorityAddSubpart = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.grpResourceData = New System.Windows.Forms.GroupBox()
        Me.grpGeneralInformation = New System.Windows.Forms.GroupBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.btnDownFile = New System.Windows.Forms.Button()
        Me.btnUpFile = New System.Windows.Forms.Button()
        Me.btnRemoveFile = New System.Windows.Forms.Button()
        Me.lstResourceFiles = New System.Windows.Forms.ListBox()
        Me.cmbFileTemplate = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnAddFile = New System.Windows.Forms.Button()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.btnRemoveIcon = New System.Windows.Forms.Button()
        Me.btnImportIcon = New System.Windows.Forms.Button()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtResourceName = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbResourceCategory = New System.Windows.Forms.ComboBox()
        Me.cmbResourcePart = New System.Windows.Forms.ComboBox()
        Me.grpFileInformation = New System.Windows.Forms.GroupBox()
        Me.grpMaskData = New System.Windows.Forms.GroupBox()
        Me.btnRemoveMaskFile = New System.Windows.Forms.Button()
        Me.btnImportMaskFile = New System.Windows.Forms.Button()
        Me.pnlMask = New System.Windows.Forms.Panel()
        Me.picMaskFile = New System.Windows.Forms.PictureBox()
        Me.lstFileMask = New System.Windows.Forms.ListView()
        Me.grpFileData = New System.Windows.Forms.GroupBox()
        Me.pnlFile = New System.Windows.Forms.Panel()
        Me.picFile = New System.Windows.Forms.PictureBox()
        Me.btnImportFile = New System.Windows.Forms.Button()
        Me.btnUpdateFileData = New System.Windows.Forms.Button()
        Me.cmbFileSubPart = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnUpdateResource = New System.Windows.Forms.Button()
        Me.btnRemoveResource = New System.Windows.Forms.Button()
        Me.btnAddResource = New System.Windows.Forms.Button()
        Me.dataResources = New System.Windows.Forms.DataGridView()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.grpResourceData.SuspendLayout()
        Me.grpGeneralInformation.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFileInformation.SuspendLayout()
        Me.grpMaskData.SuspendLayout()
        Me.pnlMask.SuspendLayout()
        CType(Me.picMaskFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFileData.SuspendLayout()
        Me.pnlFile.SuspendLayout()
        CType(Me.picFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataResources, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(12, 11)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(865, 424)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.pnlPreviewForm)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(857, 398)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Templates"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'pnlPreviewForm
        '
        Me.pnlPreviewForm.AllowDrop = True
        Me.pnlPreviewForm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPreviewForm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPreviewForm.Location = New System.Drawing.Point(326, 45)
        Me.pnlPreviewForm.Name = "pnlPreviewForm"
        Me.pnlPreviewForm.Size = New System.Drawing.Size(513, 346)
        Me.pnlPreviewForm.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtTemplateY)
        Me.GroupBox2.Controls.Add(Me.txtTemplateX)
        Me.GroupBox2.Controls.Add(Me.optTemplateColorMask)
        Me.GroupBox2.Controls.Add(Me.optTemplateColorFiles)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.btnUpdateTemplate)
        Me.GroupBox2.Controls.Add(Me.txtTemplateHeight)
        Me.GroupBox2.Controls.Add(Me.txtTemplateWidth)
        Me.GroupBox2.Controls.Add(Me.txtTemplateKey)
        Me.GroupBox2.Controls.Add(Me.txtTemplateName)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 228)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(307, 163)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Template Data"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(176, 54)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(14, 13)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "Y"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(27, 54)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(14, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "X"
        '
        'txtTemplateY
        '
        Me.txtTemplateY.Location = New System.Drawing.Point(196, 51)
        Me.txtTemplateY.Name = "txtTemplateY"
        Me.txtTemplateY.Size = New System.Drawing.Size(100, 20)
        Me.txtTemplateY.TabIndex = 13
        '
        'txtTemplateX
        '
        Me.txtTemplateX.Location = New System.Drawing.Point(48, 51)
        Me.txtTemplateX.Name = "txtTemplateX"
        Me.txtTemplateX.Size = New System.Drawing.Size(98, 20)
        Me.txtTemplateX.TabIndex = 12
        '
        'optTemplateColorMask
        '
        Me.optTemplateColorMask.AutoSize = True
        Me.optTemplateColorMask.Location = New System.Drawing.Point(196, 111)
        Me.optTemplateColorMask.Name = "optTemplateColorMask"
        Me.optTemplateColorMask.Size = New System.Drawing.Size(67, 17)
        Me.optTemplateColorMask.TabIndex = 11
        Me.optTemplateColorMask.TabStop = True
        Me.optTemplateColorMask.Text = "Mask file"
        Me.optTemplateColorMask.UseVisualStyleBackColor = True
        '
        'optTemplateColorFiles
        '
        Me.optTemplateColorFiles.AutoSize = True
        Me.optTemplateColorFiles.Location = New System.Drawing.Point(86, 111)
        Me.optTemplateColorFiles.Name = "optTemplateColorFiles"
        Me.optTemplateColorFiles.Size = New System.Drawing.Size(91, 17)
        Me.optTemplateColorFiles.TabIndex = 10
        Me.optTemplateColorFiles.TabStop = True
        Me.optTemplateColorFiles.Text = "Mask color ID"
        Me.optTemplateColorFiles.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(13, 111)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 13)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "Color Type"
        '
        'btnUpdateTemplate
        '
        Me.btnUpdateTemplate.Location = New System.Drawing.Point(47, 134)
        Me.btnUpdateTemplate.Name = "btnUpdateTemplate"
        Me.btnUpdateTemplate.Size = New System.Drawing.Size(218, 24)
        Me.btnUpdateTemplate.TabIndex = 8
        Me.btnUpdateTemplate.Text = "Update Template"
        Me.btnUpdateTemplate.UseVisualStyleBackColor = True
        '
        'txtTemplateHeight
        '
        Me.txtTemplateHeight.Location = New System.Drawing.Point(196, 77)
        Me.txtTemplateHeight.Name = "txtTemplateHeight"
        Me.txtTemplateHeight.Size = New System.Drawing.Size(100, 20)
        Me.txtTemplateHeight.TabIndex = 7
        '
        'txtTemplateWidth
        '
        Me.txtTemplateWidth.Location = New System.Drawing.Point(48, 77)
        Me.txtTemplateWidth.Name = "txtTemplateWidth"
        Me.txtTemplateWidth.Size = New System.Drawing.Size(98, 20)
        Me.txtTemplateWidth.TabIndex = 6
        '
        'txtTemplateKey
        '
        Me.txtTemplateKey.Location = New System.Drawing.Point(196, 21)
        Me.txtTemplateKey.Name = "txtTemplateKey"
        Me.txtTemplateKey.Size = New System.Drawing.Size(100, 20)
        Me.txtTemplateKey.TabIndex = 5
        '
        'txtTemplateName
        '
        Me.txtTemplateName.Location = New System.Drawing.Point(47, 21)
        Me.txtTemplateName.Name = "txtTemplateName"
        Me.txtTemplateName.Size = New System.Drawing.Size(98, 20)
        Me.txtTemplateName.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(152, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Height"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Width"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(165, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Key"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Name"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnRemoveTemplate)
        Me.GroupBox1.Controls.Add(Me.btnAddTemplate)
        Me.GroupBox1.Controls.Add(Me.lstTemplates)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 45)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(307, 177)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Template List"
        '
        'btnRemoveTemplate
        '
        Me.btnRemoveTemplate.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRemoveTemplate.Location = New System.Drawing.Point(168, 132)
        Me.btnRemoveTemplate.Name = "btnRemoveTemplate"
        Me.btnRemoveTemplate.Size = New System.Drawing.Size(113, 25)
        Me.btnRemoveTemplate.TabIndex = 2
        Me.btnRemoveTemplate.Text = "Remove template"
        Me.btnRemoveTemplate.UseVisualStyleBackColor = True
        '
        'btnAddTemplate
        '
        Me.btnAddTemplate.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAddTemplate.Location = New System.Drawing.Point(30, 132)
        Me.btnAddTemplate.Name = "btnAddTemplate"
        Me.btnAddTemplate.Size = New System.Drawing.Size(113, 25)
        Me.btnAddTemplate.TabIndex = 1
        Me.btnAddTemplate.Text = "Add new template"
        Me.btnAddTemplate.UseVisualStyleBackColor = True
        '
        'lstTemplates
        '
        Me.lstTemplates.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.lstTemplates.FormattingEnabled = True
        Me.lstTemplates.Location = New System.Drawing.Point(12, 17)
        Me.lstTemplates.Name = "lstTemplates"
        Me.lstTemplates.Size = New System.Drawing.Size(289, 108)
        Me.lstTemplates.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(10, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(830, 40)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(857, 398)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Categories & Parts"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.btnUpdatePart)
        Me.GroupBox5.Controls.Add(Me.txtPartFolder)
        Me.GroupBox5.Controls.Add(Me.txtPartName)
        Me.GroupBox5.Controls.Add(Me.GroupBox6)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Location = New System.Drawing.Point(531, 58)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(317, 327)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Parts Data"
        '
        'btnUpdatePart
        '
        Me.btnUpdatePart.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnUpdatePart.Location = New System.Drawing.Point(74, 288)
        Me.btnUpdatePart.Name = "btnUpdatePart"
        Me.btnUpdatePart.Size = New System.Drawing.Size(190, 24)
        Me.btnUpdatePart.TabIndex = 5
        Me.btnUpdatePart.Text = "Update part data"
        Me.btnUpdatePart.UseVisualStyleBackColor = True
        '
        'txtPartFolder
        '
        Me.txtPartFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPartFolder.Location = New System.Drawing.Point(58, 55)
        Me.txtPartFolder.Name = "txtPartFolder"
        Me.txtPartFolder.Size = New System.Drawing.Size(247, 20)
        Me.txtPartFolder.TabIndex = 4
        '
        'txtPartName
        '
        Me.txtPartName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPartName.Location = New System.Drawing.Point(57, 26)
        Me.txtPartName.Name = "txtPartName"
        Me.txtPartName.Size = New System.Drawing.Size(249, 20)
        Me.txtPartName.TabIndex = 3
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.lblWrongSubPartName)
        Me.GroupBox6.Controls.Add(Me.btnSubPartAdd)
        Me.GroupBox6.Controls.Add(Me.btnSubPartRemove)
        Me.GroupBox6.Controls.Add(Me.txtSubPartName)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.lstSubParts)
        Me.GroupBox6.Location = New System.Drawing.Point(16, 82)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(294, 200)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "SubParts"
        '
        'lblWrongSubPartName
        '
        Me.lblWrongSubPartName.Location = New System.Drawing.Point(158, 76)
        Me.lblWrongSubPartName.Name = "lblWrongSubPartName"
        Me.lblWrongSubPartName.Size = New System.Drawing.Size(132, 51)
        Me.lblWrongSubPartName.TabIndex = 6
        Me.lblWrongSubPartName.Text = "This name is already in use. Please enter another name."
        Me.lblWrongSubPartName.Visible = False
        '
        'btnSubPartAdd
        '
        Me.btnSubPartAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSubPartAdd.Location = New System.Drawing.Point(158, 130)
        Me.btnSubPartAdd.Name = "btnSubPartAdd"
        Me.btnSubPartAdd.Size = New System.Drawing.Size(125, 24)
        Me.btnSubPartAdd.TabIndex = 5
        Me.btnSubPartAdd.Text = "Add a subpart"
        Me.btnSubPartAdd.UseVisualStyleBackColor = True
        '
        'btnSubPartRemove
        '
        Me.btnSubPartRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSubPartRemove.Location = New System.Drawing.Point(158, 160)
        Me.btnSubPartRemove.Name = "btnSubPartRemove"
        Me.btnSubPartRemove.Size = New System.Drawing.Size(125, 24)
        Me.btnSubPartRemove.TabIndex = 4
        Me.btnSubPartRemove.Text = "Remove subpart"
        Me.btnSubPartRemove.UseVisualStyleBackColor = True
        '
        'txtSubPartName
        '
        Me.txtSubPartName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubPartName.Location = New System.Drawing.Point(158, 47)
        Me.txtSubPartName.Name = "txtSubPartName"
        Me.txtSubPartName.Size = New System.Drawing.Size(125, 20)
        Me.txtSubPartName.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(158, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Subpart Name:"
        '
        'lstSubParts
        '
        Me.lstSubParts.Anchor = CType(((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSubParts.FormattingEnabled = True
        Me.lstSubParts.Location = New System.Drawing.Point(11, 24)
        Me.lstSubParts.Name = "lstSubParts"
        Me.lstSubParts.Size = New System.Drawing.Size(141, 160)
        Me.lstSubParts.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(28, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Key:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Name:"
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(19, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(830, 40)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = resources.GetString("Label7.Text")
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.btnPartDown)
        Me.GroupBox4.Controls.Add(Me.btnPartUp)
        Me.GroupBox4.Controls.Add(Me.btnRemovePart)
        Me.GroupBox4.Controls.Add(Me.btnAddNewPart)
        Me.GroupBox4.Controls.Add(Me.lstParts)
        Me.GroupBox4.Location = New System.Drawing.Point(224, 58)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(301, 328)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Parts"
        '
        'btnPartDown
        '
        Me.btnPartDown.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPartDown.Location = New System.Drawing.Point(260, 148)
        Me.btnPartDown.Name = "btnPartDown"
        Me.btnPartDown.Size = New System.Drawing.Size(35, 39)
        Me.btnPartDown.TabIndex = 4
        Me.btnPartDown.Text = "↓"
        Me.btnPartDown.UseVisualStyleBackColor = True
        '
        'btnPartUp
        '
        Me.btnPartUp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPartUp.Location = New System.Drawing.Point(260, 103)
        Me.btnPartUp.Name = "btnPartUp"
        Me.btnPartUp.Size = New System.Drawing.Size(35, 39)
        Me.btnPartUp.TabIndex = 3
        Me.btnPartUp.Text = "↑"
        Me.btnPartUp.UseVisualStyleBackColor = True
        '
        'btnRemovePart
        '
        Me.btnRemovePart.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRemovePart.Location = New System.Drawing.Point(138, 289)
        Me.btnRemovePart.Name = "btnRemovePart"
        Me.btnRemovePart.Size = New System.Drawing.Size(120, 23)
        Me.btnRemovePart.TabIndex = 2
        Me.btnRemovePart.Text = "Remove part"
        Me.btnRemovePart.UseVisualStyleBackColor = True
        '
        'btnAddNewPart
        '
        Me.btnAddNewPart.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAddNewPart.Location = New System.Drawing.Point(12, 289)
        Me.btnAddNewPart.Name = "btnAddNewPart"
        Me.btnAddNewPart.Size = New System.Drawing.Size(110, 24)
        Me.btnAddNewPart.TabIndex = 1
        Me.btnAddNewPart.Text = "Add new part"
        Me.btnAddNewPart.UseVisualStyleBackColor = True
        '
        'lstParts
        '
        Me.lstParts.Anchor = CType(((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Top) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstParts.FormattingEnabled = True
        Me.lstParts.Location = New System.Drawing.Point(12, 23)
        Me.lstParts.Name = "lstParts"
        Me.lstParts.Size = New System.Drawing.Size(246, 259)
        Me.lstParts.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.btnDuplicateCategory)
        Me.GroupBox3.Controls.Add(Me.btnUpdateCategoryName)
        Me.GroupBox3.Controls.Add(Me.txtCategoryName)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.btnRemoveCategory)
        Me.GroupBox3.Controls.Add(Me.btnAddCategory)
        Me.GroupBox3.Controls.Add(Me.lstCategories)
        Me.GroupBox3.Location = New System.Drawing.Point(22, 58)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(196, 328)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Category List"
        '
        'btnDuplicateCategory
        '
        Me.btnDuplicateCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDuplicateCategory.Location = New System.Drawing.Point(64, 200)
        Me.btnDuplicateCategory.Name = "btnDuplicateCategory"
        Me.btnDuplicateCategory.Size = New System.Drawing.Size(60, 36)
        Me.btnDuplicateCategory.TabIndex = 6
        Me.btnDuplicateCategory.Text = "Duplicate"
        Me.btnDuplicateCategory.UseVisualStyleBackColor = True
        '
        'btnUpdateCategoryName
        '
        Me.btnUpdateCategoryName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateCategoryName.Location = New System.Drawing.Point(9, 295)
        Me.btnUpdateCategoryName.Name = "btnUpdateCategoryName"
        Me.btnUpdateCategoryName.Size = New System.Drawing.Size(175, 28)
        Me.btnUpdateCategoryName.TabIndex = 5
        Me.btnUpdateCategoryName.Text = "Update category data"
        Me.btnUpdateCategoryName.UseVisualStyleBackColor = True
        '
        'txtCategoryName
        '
        Me.txtCategoryName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCategoryName.Location = New System.Drawing.Point(9, 269)
        Me.txtCategoryName.Name = "txtCategoryName"
        Me.txtCategoryName.Size = New System.Drawing.Size(177, 20)
        Me.txtCategoryName.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 248)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Name:"
        '
        'btnRemoveCategory
        '
        Me.btnRemoveCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveCategory.Location = New System.Drawing.Point(130, 200)
        Me.btnRemoveCategory.Name = "btnRemoveCategory"
        Me.btnRemoveCategory.Size = New System.Drawing.Size(56, 36)
        Me.btnRemoveCategory.TabIndex = 2
        Me.btnRemoveCategory.Text = "Remove"
        Me.btnRemoveCategory.UseVisualStyleBackColor = True
        '
        'btnAddCategory
        '
        Me.btnAddCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddCategory.Location = New System.Drawing.Point(6, 200)
        Me.btnAddCategory.Name = "btnAddCategory"
        Me.btnAddCategory.Size = New System.Drawing.Size(52, 36)
        Me.btnAddCategory.TabIndex = 1
        Me.btnAddCategory.Text = "Add new"
        Me.btnAddCategory.UseVisualStyleBackColor = True
        '
        'lstCategories
        '
        Me.lstCategories.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstCategories.FormattingEnabled = True
        Me.lstCategories.Location = New System.Drawing.Point(9, 21)
        Me.lstCategories.Name = "lstCategories"
        Me.lstCategories.Size = New System.Drawing.Size(177, 173)
        Me.lstCategories.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox12)
        Me.TabPage3.Controls.Add(Me.GroupBox13)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(857, 398)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Priorities & Masks"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox12.Controls.Add(Me.btnEditMask)
        Me.GroupBox12.Controls.Add(Me.btnAddMask)
        Me.GroupBox12.Controls.Add(Me.btnRemoveMask)
        Me.GroupBox12.Controls.Add(Me.lstMask)
        Me.GroupBox12.Location = New System.Drawing.Point(618, 48)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(223, 347)
        Me.GroupBox12.TabIndex = 11
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Mask Colors"
        '
        'btnEditMask
        '
        Me.btnEditMask.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnEditMask.Location = New System.Drawing.Point(81, 299)
        Me.btnEditMask.Name = "btnEditMask"
        Me.btnEditMask.Size = New System.Drawing.Size(61, 41)
        Me.btnEditMask.TabIndex = 3
        Me.btnEditMask.Text = "Edit..."
        Me.btnEditMask.UseVisualStyleBackColor = True
        '
        'btnAddMask
        '
        Me.btnAddMask.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAddMask.Location = New System.Drawing.Point(11, 299)
        Me.btnAddMask.Name = "btnAddMask"
        Me.btnAddMask.Size = New System.Drawing.Size(61, 41)
        Me.btnAddMask.TabIndex = 2
        Me.btnAddMask.Text = "Add new mask"
        Me.btnAddMask.UseVisualStyleBackColor = True
        '
        'btnRemoveMask
        '
        Me.btnRemoveMask.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRemoveMask.Location = New System.Drawing.Point(150, 299)
        Me.btnRemoveMask.Name = "btnRemoveMask"
        Me.btnRemoveMask.Size = New System.Drawing.Size(61, 41)
        Me.btnRemoveMask.TabIndex = 1
        Me.btnRemoveMask.Text = "Remove mask"
        Me.btnRemoveMask.UseVisualStyleBackColor = True
        '
        'lstMask
        '
        Me.lstMask.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMask.FullRowSelect = True
        Me.lstMask.HideSelection = False
        Me.lstMask.LabelWrap = False
        Me.lstMask.Location = New System.Drawing.Point(11, 18)
        Me.lstMask.MultiSelect = False
        Me.lstMask.Name = "lstMask"
        Me.lstMask.Size = New System.Drawing.Size(201, 275)
        Me.lstMask.SmallImageList = Me.imlMask
        Me.lstMask.TabIndex = 0
        Me.lstMask.UseCompatibleStateImageBehavior = False
        Me.lstMask.View = System.Windows.Forms.View.SmallIcon
        '
        'imlMask
        '
        Me.imlMask.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlMask.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlMask.TransparentColor = System.Drawing.Color.Transparent
        '
        'GroupBox13
        '
        Me.GroupBox13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox13.Controls.Add(Me.btnResetPriorities)
        Me.GroupBox13.Controls.Add(Me.GroupBox9)
        Me.GroupBox13.Controls.Add(Me.btnPriorityDownSubPart)
        Me.GroupBox13.Controls.Add(Me.GroupBox7)
        Me.GroupBox13.Controls.Add(Me.btnPriorityUpSubPart)
        Me.GroupBox13.Controls.Add(Me.GroupBox8)
        Me.GroupBox13.Controls.Add(Me.btnPriorityRemoveSubPart)
        Me.GroupBox13.Controls.Add(Me.btnPriorityAddSubpart)
        Me.GroupBox13.Location = New System.Drawing.Point(3, 48)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(608, 347)
        Me.GroupBox13.TabIndex = 12
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Priorities"
        '
        'btnResetPriorities
        '
        Me.btnResetPriorities.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnResetPriorities.Location = New System.Drawing.Point(362, 297)
        Me.btnResetPriorities.Name = "btnResetPriorities"
        Me.btnResetPriorities.Size = New System.Drawing.Size(62, 43)
        Me.btnResetPriorities.TabIndex = 11
        Me.btnResetPriorities.Text = "Reset priorities"
        Me.btnResetPriorities.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.Controls.Add(Me.lstAvailableSubParts)
        Me.GroupBox9.Location = New System.Drawing.Point(431, 16)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(170, 325)
        Me.GroupBox9.TabIndex = 6
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Available subparts"
        '
        'lstAvailableSubParts
        '
        Me.lstAvailableSubParts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstAvailableSubParts.FormattingEnabled = True
        Me.lstAvailableSubParts.Location = New System.Drawing.Point(12, 22)
        Me.lstAvailableSubParts.Name = "lstAvailableSubParts"
        Me.lstAvailableSubParts.Size = New System.Drawing.Size(146, 290)
        Me.lstAvailableSubParts.TabIndex = 0
        '
        'btnPriorityDownSubPart
        '
        Me.btnPriorityDownSubPart.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPriorityDownSubPart.Location = New System.Drawing.Point(377, 132)
        Me.btnPriorityDownSubPart.Name = "btnPriorityDownSubPart"
        Me.btnPriorityDownSubPart.Size = New System.Drawing.Size(27, 28)
        Me.btnPriorityDownSubPart.TabIndex = 10
        Me.btnPriorityDownSubPart.Text = "↓"
        Me.btnPriorityDownSubPart.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.btnUpdateTemplatePriority)
        Me.GroupBox7.Controls.Add(Me.lstTemplatePriority)
        Me.GroupBox7.Location = New System.Drawing.Point(13, 16)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(169, 325)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Templates"
        '
        'btnUpdateTemplatePriority
        '
        Me.btnUpdateTemplatePriority.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnUpdateTemplatePriority.Location = New System.Drawing.Point(14, 277)
        Me.btnUpdateTemplatePriority.Name = "btnUpdateTemplatePriority"
        Me.btnUpdateTemplatePriority.Size = New System.Drawing.Size(145, 35)
        Me.btnUpdateTemplatePriority.TabIndex = 1
        Me.btnUpdateTemplatePriority.Text = "Update Template Priorities"
        Me.btnUpdateTemplatePriority.UseVisualStyleBackColor = True
        '
        'lstTemplatePriority
        '
        Me.lstTemplatePriority.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTemplatePriority.FormattingEnabled = True
        Me.lstTemplatePriority.Location = New System.Drawing.Point(13, 19)
        Me.lstTemplatePriority.Name = "lstTemplatePriority"
        Me.lstTemplatePriority.Size = New System.Drawing.Size(146, 251)
        Me.lstTemplatePriority.TabIndex = 0
        '
        'btnPriorityUpSubPart
        '
        Me.btnPriorityUpSubPart.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPriorityUpSubPart.Location = New System.Drawing.Point(377, 100)
        Me.btnPriorityUpSubPart.Name = "btnPriorityUpSubPart"
        Me.btnPriorityUpSubPart.Size = New System.Drawing.Size(27, 26)
        Me.btnPriorityUpSubPart.TabIndex = 9
        Me.btnPriorityUpSubPart.Text = "↑"
        Me.btnPriorityUpSubPart.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.lstTemplateSubParts)
        Me.GroupBox8.Location = New System.Drawing.Point(188, 16)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(167, 325)
        Me.GroupBox8.TabIndex = 5
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Subpart priority for the template"
        '
        'lstTemplateSubParts
        '
        Me.lstTemplateSubParts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstTemplateSubParts.FormattingEnabled = True
        Me.lstTemplateSubParts.Location = New System.Drawing.Point(6, 22)
        Me.lstTemplateSubParts.Name = "lstTemplateSubParts"
        Me.lstTemplateSubParts.Size = New System.Drawing.Size(150, 290)
        Me.lstTemplateSubParts.TabIndex = 0
        '
        'btnPriorityRemoveSubPart
        '
        Me.btnPriorityRemoveSubPart.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPriorityRemoveSubPart.Location = New System.Drawing.Point(360, 187)
        Me.btnPriorityRemoveSubPart.Name = "btnPriorityRemoveSubPart"
        Me.btnPriorityRemoveSubPart.Size = New System.Drawing.Size(64, 49)
        Me.btnPriorityRemoveSubPart.TabIndex = 8
        Me.btnPriorityRemoveSubPart.Text = ">>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Remove subpart"
        Me.btnPriorityRemoveSubPart.UseVisualStyleBackColor = True
        '
        'btnPriorityAddSubpart
        '
        Me.btnPriorityAddSubpart.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPriorityAddSubpart.Location = New System.Drawing.Point(360, 29)
        Me.btnPriorityAddSubpart.Name = "btnPriorityAddSubpart"
        Me.btnPriorityAddSubpart.Size = New System.Drawing.Size(64, 50)
        Me.btnPriorityAddSubpart.TabIndex = 7
        Me.btnPriorityAddSubpart.Text = "<<" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Add subpart"
        Me.btnPriorityAddSubpart.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(12, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(830, 40)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = resources.GetString("Label11.Text")
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.grpResourceData)
        Me.TabPage4.Controls.Add(Me.btnUpdateResource)
        Me.TabPage4.Controls.Add(Me.btnRemoveResource)
        Me.TabPage4.Controls.Add(Me.btnAddResource)
        Me.TabPage4.Controls.Add(Me.dataResources)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(857, 398)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Resources"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'grpResourceData
        '
        Me.grpResourceData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpResourceData.Controls.Add(Me.grpGeneralInformation)
        Me.grpResourceData.Controls.Add(Me.grpFileInformation)
        Me.grpResourceData.Location = New System.Drawing.Point(280, 37)
        Me.grpResourceData.Name = "grpResourceData"
        Me.grpResourceData.Size = New System.Drawing.Size(574, 356)
        Me.grpResourceData.TabIndex = 20
        Me.grpResourceData.TabStop = False
        Me.grpResourceData.Text = "Resource data"
        '
        'grpGeneralInformation
        '
        Me.grpGeneralInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpGeneralInformation.Controls.Add(Me.GroupBox16)
        Me.grpGeneralInformation.Controls.Add(Me.GroupBox14)
        Me.grpGeneralInformation.Controls.Add(Me.Label13)
        Me.grpGeneralInformation.Controls.Add(Me.txtResourceName)
        Me.grpGeneralInformation.Controls.Add(Me.Label14)
        Me.grpGeneralInformation.Controls.Add(Me.Label15)
        Me.grpGeneralInformation.Controls.Add(Me.cmbResourceCategory)
        Me.grpGeneralInformation.Controls.Add(Me.cmbResourcePart)
        Me.grpGeneralInformation.Location = New System.Drawing.Point(10, 19)
        Me.grpGeneralInformation.Name = "grpGeneralInformation"
        Me.grpGeneralInformation.Size = New System.Drawing.Size(210, 331)
        Me.grpGeneralInformation.TabIndex = 13
        Me.grpGeneralInformation.TabStop = False
        Me.grpGeneralInformation.Text = "General information"
        '
        'GroupBox16
        '
        Me.GroupBox16.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox16.Controls.Add(Me.btnDownFile)
        Me.GroupBox16.Controls.Add(Me.btnUpFile)
        Me.GroupBox16.Controls.Add(Me.btnRemoveFile)
        Me.GroupBox16.Controls.Add(Me.lstResourceFiles)
        Me.GroupBox16.Controls.Add(Me.cmbFileTemplate)
        Me.GroupBox16.Controls.Add(Me.Label17)
        Me.GroupBox16.Controls.Add(Me.btnAddFile)
        Me.GroupBox16.Location = New System.Drawing.Point(8, 184)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(191, 136)
        Me.GroupBox16.TabIndex = 13
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Files per template"
        '
        'btnDownFile
        '
        Me.btnDownFile.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnDownFile.Location = New System.Drawing.Point(157, 74)
        Me.btnDownFile.Name = "btnDownFile"
        Me.btnDownFile.Size = New System.Drawing.Size(28, 25)
        Me.btnDownFile.TabIndex = 11
        Me.btnDownFile.Text = "↓"
        Me.btnDownFile.UseVisualStyleBackColor = True
        '
        'btnUpFile
        '
        Me.btnUpFile.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnUpFile.Location = New System.Drawing.Point(126, 74)
        Me.btnUpFile.Name = "btnUpFile"
        Me.btnUpFile.Size = New System.Drawing.Size(28, 25)
        Me.btnUpFile.TabIndex = 10
        Me.btnUpFile.Text = "↑"
        Me.btnUpFile.UseVisualStyleBackColor = True
        '
        'btnRemoveFile
        '
        Me.btnRemoveFile.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRemoveFile.Location = New System.Drawing.Point(125, 105)
        Me.btnRemoveFile.Name = "btnRemoveFile"
        Me.btnRemoveFile.Size = New System.Drawing.Size(60, 25)
        Me.btnRemoveFile.TabIndex = 9
        Me.btnRemoveFile.Text = "Remove"
        Me.btnRemoveFile.UseVisualStyleBackColor = True
        '
        'lstResourceFiles
        '
        Me.lstResourceFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstResourceFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstResourceFiles.FormattingEnabled = True
        Me.lstResourceFiles.HorizontalScrollbar = True
        Me.lstResourceFiles.Location = New System.Drawing.Point(11, 41)
        Me.lstResourceFiles.Name = "lstResourceFiles"
        Me.lstResourceFiles.Size = New System.Drawing.Size(108, 82)
        Me.lstResourceFiles.TabIndex = 7
        '
        'cmbFileTemplate
        '
        Me.cmbFileTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFileTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFileTemplate.FormattingEnabled = True
        Me.cmbFileTemplate.Location = New System.Drawing.Point(72, 16)
        Me.cmbFileTemplate.Name = "cmbFileTemplate"
        Me.cmbFileTemplate.Size = New System.Drawing.Size(113, 21)
        Me.cmbFileTemplate.TabIndex = 6
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(54, 13)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Template:"
        '
        'btnAddFile
        '
        Me.btnAddFile.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnAddFile.Location = New System.Drawing.Point(125, 43)
        Me.btnAddFile.Name = "btnAddFile"
        Me.btnAddFile.Size = New System.Drawing.Size(60, 25)
        Me.btnAddFile.TabIndex = 8
        Me.btnAddFile.Text = "Add"
        Me.btnAddFile.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox14.Controls.Add(Me.btnRemoveIcon)
        Me.GroupBox14.Controls.Add(Me.btnImportIcon)
        Me.GroupBox14.Controls.Add(Me.picIcon)
        Me.GroupBox14.Location = New System.Drawing.Point(9, 94)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(191, 86)
        Me.GroupBox14.TabIndex = 12
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Icon"
        '
        'btnRemoveIcon
        '
        Me.btnRemoveIcon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveIcon.Location = New System.Drawing.Point(79, 51)
        Me.btnRemoveIcon.Name = "btnRemoveIcon"
        Me.btnRemoveIcon.Size = New System.Drawing.Size(105, 28)
        Me.btnRemoveIcon.TabIndex = 2
        Me.btnRemoveIcon.Text = "Remove icon"
        Me.btnRemoveIcon.UseVisualStyleBackColor = True
        '
        'btnImportIcon
        '
        Me.btnImportIcon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportIcon.Location = New System.Drawing.Point(79, 15)
        Me.btnImportIcon.Name = "btnImportIcon"
        Me.btnImportIcon.Size = New System.Drawing.Size(106, 29)
        Me.btnImportIcon.TabIndex = 1
        Me.btnImportIcon.Text = "Import icon..."
        Me.btnImportIcon.UseVisualStyleBackColor = True
        '
        'picIcon
        '
        Me.picIcon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picIcon.Location = New System.Drawing.Point(9, 16)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(64, 64)
        Me.picIcon.TabIndex = 0
        Me.picIcon.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(20, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(38, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Name:"
        '
        'txtResourceName
        '
        Me.txtResourceName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResourceName.Location = New System.Drawing.Point(65, 20)
        Me.txtResourceName.Name = "txtResourceName"
        Me.txtResourceName.Size = New System.Drawing.Size(135, 20)
        Me.txtResourceName.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 42)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Category:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(29, 70)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 13)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Part:"
        '
        'cmbResourceCategory
        '
        Me.cmbResourceCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbResourceCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResourceCategory.FormattingEnabled = True
        Me.cmbResourceCategory.Location = New System.Drawing.Point(65, 42)
        Me.cmbResourceCategory.Name = "cmbResourceCategory"
        Me.cmbResourceCategory.Size = New System.Drawing.Size(135, 21)
        Me.cmbResourceCategory.TabIndex = 5
        '
        'cmbResourcePart
        '
        Me.cmbResourcePart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbResourcePart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResourcePart.FormattingEnabled = True
        Me.cmbResourcePart.Location = New System.Drawing.Point(65, 67)
        Me.cmbResourcePart.Name = "cmbResourcePart"
        Me.cmbResourcePart.Size = New System.Drawing.Size(135, 21)
        Me.cmbResourcePart.TabIndex = 6
        '
        'grpFileInformation
        '
        Me.grpFileInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpFileInformation.Controls.Add(Me.grpMaskData)
        Me.grpFileInformation.Controls.Add(Me.grpFileData)
        Me.grpFileInformation.Controls.Add(Me.btnUpdateFileData)
        Me.grpFileInformation.Controls.Add(Me.cmbFileSubPart)
        Me.grpFileInformation.Controls.Add(Me.Label18)
        Me.grpFileInformation.Location = New System.Drawing.Point(228, 19)
        Me.grpFileInformation.Name = "grpFileInformation"
        Me.grpFileInformation.Size = New System.Drawing.Size(340, 331)
        Me.grpFileInformation.TabIndex = 8
        Me.grpFileInformation.TabStop = False
        Me.grpFileInformation.Text = "File Information"
        '
        'grpMaskData
        '
        Me.grpMaskData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpMaskData.Controls.Add(Me.btnRemoveMaskFile)
        Me.grpMaskData.Controls.Add(Me.btnImportMaskFile)
        Me.grpMaskData.Controls.Add(Me.pnlMask)
        Me.grpMaskData.Controls.Add(Me.lstFileMask)
        Me.grpMaskData.Location = New System.Drawing.Point(173, 45)
        Me.grpMaskData.Name = "grpMaskData"
        Me.grpMaskData.Size = New System.Drawing.Size(163, 280)
        Me.grpMaskData.TabIndex = 15
        Me.grpMaskData.TabStop = False
        Me.grpMaskData.Text = "Mask file"
        '
        'btnRemoveMaskFile
        '
        Me.btnRemoveMaskFile.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRemoveMaskFile.Location = New System.Drawing.Point(29, 234)
        Me.btnRemoveMaskFile.Name = "btnRemoveMaskFile"
        Me.btnRemoveMaskFile.Size = New System.Drawing.Size(103, 26)
        Me.btnRemoveMaskFile.TabIndex = 16
        Me.btnRemoveMaskFile.Text = "Remove"
        Me.btnRemoveMaskFile.UseVisualStyleBackColor = True
        '
        'btnImportMaskFile
        '
        Me.btnImportMaskFile.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnImportMaskFile.Location = New System.Drawing.Point(29, 202)
        Me.btnImportMaskFile.Name = "btnImportMaskFile"
        Me.btnImportMaskFile.Size = New System.Drawing.Size(103, 26)
        Me.btnImportMaskFile.TabIndex = 15
        Me.btnImportMaskFile.Text = "Import..."
        Me.btnImportMaskFile.UseVisualStyleBackColor = True
        '
        'pnlMask
        '
        Me.pnlMask.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMask.AutoScroll = True
        Me.pnlMask.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.pnlMask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMask.Controls.Add(Me.picMaskFile)
        Me.pnlMask.Location = New System.Drawing.Point(7, 15)
        Me.pnlMask.Name = "pnlMask"
        Me.pnlMask.Size = New System.Drawing.Size(147, 181)
        Me.pnlMask.TabIndex = 14
        '
        'picMaskFile
        '
        Me.picMaskFile.BackColor = System.Drawing.SystemColors.Window
        Me.picMaskFile.Location = New System.Drawing.Point(0, 0)
        Me.picMaskFile.Name = "picMaskFile"
        Me.picMaskFile.Size = New System.Drawing.Size(124, 53)
        Me.picMaskFile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picMaskFile.TabIndex = 7
        Me.picMaskFile.TabStop = False
        '
        'lstFileMask
        '
        Me.lstFileMask.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFileMask.FullRowSelect = True
        Me.lstFileMask.HideSelection = False
        Me.lstFileMask.LabelWrap = False
        Me.lstFileMask.Location = New System.Drawing.Point(7, 19)
        Me.lstFileMask.MultiSelect = False
        Me.lstFileMask.Name = "lstFileMask"
        Me.lstFileMask.Size = New System.Drawing.Size(147, 253)
        Me.lstFileMask.SmallImageList = Me.imlMask
        Me.lstFileMask.TabIndex = 15
        Me.lstFileMask.UseCompatibleStateImageBehavior = False
        Me.lstFileMask.View = System.Windows.Forms.View.SmallIcon
        '
        'grpFileData
        '
        Me.grpFileData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpFileData.Controls.Add(Me.pnlFile)
        Me.grpFileData.Controls.Add(Me.btnImportFile)
        Me.grpFileData.Location = New System.Drawing.Point(9, 45)
        Me.grpFileData.Name = "grpFileData"
        Me.grpFileData.Size = New System.Drawing.Size(158, 280)
        Me.grpFileData.TabIndex = 14
        Me.grpFileData.TabStop = False
        Me.grpFileData.Text = "File data"
        '
        'pnlFile
        '
        Me.pnlFile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFile.AutoScroll = True
        Me.pnlFile.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.pnlFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFile.Controls.Add(Me.picFile)
        Me.pnlFile.Location = New System.Drawing.Point(6, 19)
        Me.pnlFile.Name = "pnlFile"
        Me.pnlFile.Size = New System.Drawing.Size(146, 179)
        Me.pnlFile.TabIndex = 13
        '
        'picFile
        '
        Me.picFile.BackColor = System.Drawing.SystemColors.Window
        Me.picFile.Location = New System.Drawing.Point(0, 0)
        Me.picFile.Name = "picFile"
        Me.picFile.Size = New System.Drawing.Size(124, 53)
        Me.picFile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picFile.TabIndex = 7
        Me.picFile.TabStop = False
        '
        'btnImportFile
        '
        Me.btnImportFile.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnImportFile.Location = New System.Drawing.Point(28, 204)
        Me.btnImportFile.Name = "btnImportFile"
        Me.btnImportFile.Size = New System.Drawing.Size(103, 26)
        Me.btnImportFile.TabIndex = 3
        Me.btnImportFile.Text = "Import..."
        Me.btnImportFile.UseVisualStyleBackColor = True
        '
        'btnUpdateFileData
        '
        Me.btnUpdateFileData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateFileData.Location = New System.Drawing.Point(218, 16)
        Me.btnUpdateFileData.Name = "btnUpdateFileData"
        Me.btnUpdateFileData.Size = New System.Drawing.Size(109, 25)
        Me.btnUpdateFileData.TabIndex = 12
        Me.btnUpdateFileData.Text = "Update file data"
        Me.btnUpdateFileData.UseVisualStyleBackColor = True
        '
        'cmbFileSubPart
        '
        Me.cmbFileSubPart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFileSubPart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFileSubPart.FormattingEnabled = True
        Me.cmbFileSubPart.Location = New System.Drawing.Point(64, 19)
        Me.cmbFileSubPart.Name = "cmbFileSubPart"
        Me.cmbFileSubPart.Size = New System.Drawing.Size(103, 21)
        Me.cmbFileSubPart.TabIndex = 11
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(11, 22)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 13)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "Subpart:"
        '
        'btnUpdateResource
        '
        Me.btnUpdateResource.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateResource.Location = New System.Drawing.Point(79, 345)
        Me.btnUpdateResource.Name = "btnUpdateResource"
        Me.btnUpdateResource.Size = New System.Drawing.Size(115, 46)
        Me.btnUpdateResource.TabIndex = 19
        Me.btnUpdateResource.Text = "Update resource name/category/part"
        Me.btnUpdateResource.UseVisualStyleBackColor = True
        '
        'btnRemoveResource
        '
        Me.btnRemoveResource.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveResource.Location = New System.Drawing.Point(197, 345)
        Me.btnRemoveResource.Name = "btnRemoveResource"
        Me.btnRemoveResource.Size = New System.Drawing.Size(77, 46)
        Me.btnRemoveResource.TabIndex = 18
        Me.btnRemoveResource.Text = "Remove resource"
        Me.btnRemoveResource.UseVisualStyleBackColor = True
        '
        'btnAddResource
        '
        Me.btnAddResource.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddResource.Location = New System.Drawing.Point(10, 345)
        Me.btnAddResource.Name = "btnAddResource"
        Me.btnAddResource.Size = New System.Drawing.Size(67, 46)
        Me.btnAddResource.TabIndex = 17
        Me.btnAddResource.Text = "Add new resource"
        Me.btnAddResource.UseVisualStyleBackColor = True
        '
        'dataResources
        '
        Me.dataResources.AllowUserToAddRows = False
        Me.dataResources.AllowUserToDeleteRows = False
        Me.dataResources.AllowUserToResizeColumns = False
        Me.dataResources.AllowUserToResizeRows = False
        Me.dataResources.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dataResources.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dataResources.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dataResources.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dataResources.Location = New System.Drawing.Point(10, 44)
        Me.dataResources.MultiSelect = False
        Me.dataResources.Name = "dataResources"
        Me.dataResources.RowHeadersVisible = False
        Me.dataResources.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dataResources.ShowCellErrors = False
        Me.dataResources.ShowCellToolTips = False
        Me.dataResources.ShowEditingIcon = False
        Me.dataResources.ShowRowErrors = False
        Me.dataResources.Size = New System.Drawing.Size(264, 295)
        Me.dataResources.TabIndex = 16
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.Location = New System.Drawing.Point(7, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(847, 31)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = resources.GetString("Label12.Text")
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(755, 437)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(115, 22)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "Fermer"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(882, 467)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TabControl1)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(898, 505)
        Me.Name = "Form3"
        Me.Text = "RPG Maker MV Extended Generator - Manage Assets"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.grpResourceData.ResumeLayout(False)
        Me.grpGeneralInformation.ResumeLayout(False)
        Me.grpGeneralInformation.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFileInformation.ResumeLayout(False)
        Me.grpFileInformation.PerformLayout()
        Me.grpMaskData.ResumeLayout(False)
        Me.pnlMask.ResumeLayout(False)
        Me.pnlMask.PerformLayout()
        CType(Me.picMaskFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFileData.ResumeLayout(False)
        Me.pnlFile.ResumeLayout(False)
        Me.pnlFile.PerformLayout()
        CType(Me.picFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataResources, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
