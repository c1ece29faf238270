Partial Class Form7
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form7))
        Me.grpPageStart = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.optManageResources = New System.Windows.Forms.RadioButton()
        Me.optManageCategories = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.optColors = New System.Windows.Forms.RadioButton()
        Me.optExportResourcesTemplates = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.optImportDefault = New System.Windows.Forms.RadioButton()
        Me.optManageTemplates = New System.Windows.Forms.RadioButton()
        Me.optNewTemplate = New System.Windows.Forms.RadioButton()
        Me.optAddNewResources = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.grpPageDefaultMV = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnPageDefaultMVBrowse = New System.Windows.Forms.Button()
        Me.txtPageDefaultMVPath = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pBarPageDefaultMV = New System.Windows.Forms.ProgressBar()
        Me.btnPageDefaultMVBeginImport = New System.Windows.Forms.Button()
        Me.lblPageDefaultMVImportStatus = New System.Windows.Forms.Label()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.grpPageNewTemplate = New System.Windows.Forms.GroupBox()
        Me.pnlTemplates = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtTemplateElemY = New System.Windows.Forms.TextBox()
        Me.txtTemplateElemX = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtTemplateY = New System.Windows.Forms.TextBox()
        Me.txtTemplateX = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblTemplateY = New System.Windows.Forms.Label()
        Me.lblTemplateX = New System.Windows.Forms.Label()
        Me.optTemplateColorMask = New System.Windows.Forms.RadioButton()
        Me.optTemplateColorFiles = New System.Windows.Forms.RadioButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtTemplateHeight = New System.Windows.Forms.TextBox()
        Me.txtTemplateWidth = New System.Windows.Forms.TextBox()
        Me.txtTemplateKey = New System.Windows.Forms.TextBox()
        Me.txtTemplateName = New System.Windows.Forms.TextBox()
        Me.lblTemplateHeight = New System.Windows.Forms.Label()
        Me.lblTemplateWidth = New System.Windows.Forms.Label()
        Me.lblTemplateKey = New System.Windows.Forms.Label()
        Me.lblTemplateName = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.grpPageTemplateParts = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnTemplateSetPriorities = New System.Windows.Forms.Button()
        Me.cmbTemplateCurrent = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lstTemplatePartSubParts = New System.Windows.Forms.ListBox()
        Me.btnTemplateAddPart = New System.Windows.Forms.Button()
        Me.cmbTemplateNewPartName = New System.Windows.Forms.ComboBox()
        Me.txtTemplateNewPartSubparts = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.lstTemplateAvailableSubParts = New System.Windows.Forms.ListBox()
        Me.btnTemplatePriorityDownSubPart = New System.Windows.Forms.Button()
        Me.btnTemplatePriorityUpSubPart = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.lstTemplateSubParts = New System.Windows.Forms.ListBox()
        Me.btnTemplatePriorityRemoveSubPart = New System.Windows.Forms.Button()
        Me.btnTemplatePriorityAddSubpart = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.grpPageTemplateCategories = New System.Windows.Forms.GroupBox()
        Me.btnTemplatePartDown = New System.Windows.Forms.Button()
        Me.btnTemplatePartUp = New System.Windows.Forms.Button()
        Me.lstTemplateParts = New System.Windows.Forms.CheckedListBox()
        Me.lstTemplateCategories = New System.Windows.Forms.ListBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.grpPageTemplateSummary = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTemplateSummaryPriorities = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lblTemplateSummaryData = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.grpPageTemplateEdit = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblEditTemplatePriorities = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.lblEditTemplateData = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.btnEditTemplateRemove = New System.Windows.Forms.Button()
        Me.lstEditTemplateList = New System.Windows.Forms.ListBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.grpPageColors = New System.Windows.Forms.GroupBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.btnColorGradientDown = New System.Windows.Forms.Button()
        Me.btnColorGradientUp = New System.Windows.Forms.Button()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.btnColorBrowseGradient = New System.Windows.Forms.Button()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.btnColorAddGradient = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblColorGradientColor = New System.Windows.Forms.Label()
        Me.btnColorChangeGradient = New System.Windows.Forms.Button()
        Me.btnColorRemoveGradient = New System.Windows.Forms.Button()
        Me.lstColorsGradients = New System.Windows.Forms.ListView()
        Me.imlGradients = New System.Windows.Forms.ImageList(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.btnColorsAddNewMask = New System.Windows.Forms.Button()
        Me.chkColorsApplyMask = New System.Windows.Forms.CheckBox()
        Me.btnColorChangeMask = New System.Windows.Forms.Button()
        Me.lblColorMaskColor = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtColorsMaskName = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lstColorsMask = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imlMask = New System.Windows.Forms.ImageList(Me.components)
        Me.grpPageManageCategories = New System.Windows.Forms.GroupBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.lstManageParts = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.btnManageDuplicateCategory = New System.Windows.Forms.Button()
        Me.txtManageCategoryName = New System.Windows.Forms.TextBox()
        Me.lblManageCategoryName = New System.Windows.Forms.Label()
        Me.btnManageRemoveCategory = New System.Windows.Forms.Button()
        Me.lstManageCategories = New System.Windows.Forms.ListBox()
        Me.btnManageAddCategory = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.grpPageExportResources = New System.Windows.Forms.GroupBox()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.picExportIcon = New System.Windows.Forms.PictureBox()
        Me.lblExportResourceData = New System.Windows.Forms.Label()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.chkExportTemplates = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.btnExportSelectNone = New System.Windows.Forms.Button()
        Me.chkExportResources = New System.Windows.Forms.CheckedListBox()
        Me.btnExportSelectAll = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.grpPageAddNewResources = New System.Windows.Forms.GroupBox()
        Me.optManuallyAddResources = New System.Windows.Forms.RadioButton()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.optImportFolder = New System.Windows.Forms.RadioButton()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.optImportRXGE = New System.Windows.Forms.RadioButton()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.grpPageImportRXGE = New System.Windows.Forms.GroupBox()
        Me.btnImportRXGEStart = New System.Windows.Forms.Button()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.lblImportRXGECredits = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.picImportRXGEIcon = New System.Windows.Forms.PictureBox()
        Me.chkImportRXGEResources = New System.Windows.Forms.CheckedListBox()
        Me.chkImportRXGETemplates = New System.Windows.Forms.CheckedListBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.btnImportRXGESelectFile = New System.Windows.Forms.Button()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.lblImportRXGEFile = New System.Windows.Forms.Label()
        Me.grpPageImportDirectory = New System.Windows.Forms.GroupBox()
        Me.lblImportDirStatus = New System.Windows.Forms.Label()
        Me.pBarImportDir = New System.Windows.Forms.ProgressBar()
        Me.btnImportDirStart = New System.Windows.Forms.Button()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.txtImportDirCredits = New System.Windows.Forms.TextBox()
        Me.txtImportDirName = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.btnImportDirBrowse = New System.Windows.Forms.Button()
        Me.txtImportDirFolder = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.grpPageAddManualResources = New System.Windows.Forms.GroupBox()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.chkAddManualTemplates = New System.Windows.Forms.CheckedListBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.grpGeneralInformation = New System.Windows.Forms.GroupBox()
        Me.cmbAddManualResourcePart = New System.Windows.Forms.ComboBox()
        Me.txtAddManualCredits = New System.Windows.Forms.TextBox()
        Me.lblAddManualCredits = New System.Windows.Forms.Label()
        Me.grpAddManualIcon = New System.Windows.Forms.GroupBox()
        Me.btnAddManualRemoveIcon = New System.Windows.Forms.Button()
        Me.btnAddManualImportIcon = New System.Windows.Forms.Button()
        Me.picAddManualIcon = New System.Windows.Forms.PictureBox()
        Me.lblAddManualName = New System.Windows.Forms.Label()
        Me.txtAddManualResourceName = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.cmbAddManualResourceCategory = New System.Windows.Forms.ComboBox()
        Me.grpPageAddManualMask = New System.Windows.Forms.GroupBox()
        Me.pnlAddManualMask = New System.Windows.Forms.Panel()
        Me.lblAddManualMask = New System.Windows.Forms.Label()
        Me.grpPageAddManualFiles = New System.Windows.Forms.GroupBox()
        Me.pnlAddManualFiles = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.imlMaskFile = New System.Windows.Forms.ImageList(Me.components)
        Me.grpManageResources = New System.Windows.Forms.GroupBox()
        Me.btnManageResourcesEdit = New System.Windows.Forms.Button()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.btnManageResourceDelete = New System.Windows.Forms.Button()
        Me.btnManageResourceDown = New System.Windows.Forms.Button()
        Me.btnManageResourceUp = New System.Windows.Forms.Button()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.lsvResourceList = New System.Windows.Forms.ListView()
        Me.colCategory = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colPart = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAuthor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.chkManageResourcesAuthors = New System.Windows.Forms.CheckedListBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.chkManageResourcesParts = New System.Windows.Forms.CheckedListBox()
        Me.chkManageResourcesCategories = New System.Windows.Forms.CheckedListBox()
        Me.grpPageManageTemplates = New System.Windows.Forms.GroupBox()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.lblManageTemplateSize = New System.Windows.Forms.Label()
        Me.lblManageTemplatePosition = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.btnManageTemplateDelete = New System.Windows.Forms.Button()
        Me.txtManageTemplatePosY = New System.Windows.Forms.TextBox()
        Me.txtManageTemplatePosX = New System.Windows.Forms.TextBox()
        Me.txtManageTemplateElemY = New System.Windows.Forms.TextBox()
        Me.txtManageTemplateElemX = New System.Windows.Forms.TextBox()
        Me.lblManageTemplateElems = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtManageTemplateName = New System.Windows.Forms.TextBox()
        Me.lblManageTemplateName = New System.Windows.Forms.Label()
        Me.btnManageTemplateEdit = New System.Windows.Forms.Button()
        Me.lstManageTemplateList = New System.Windows.Forms.ListBox()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.pnlManageTemplates = New System.Windows.Forms.Panel()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.grpPageEditResources = New System.Windows.Forms.GroupBox()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.lstEditResourceTemplates = New System.Windows.Forms.ListBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.pnlEditResources = New System.Windows.Forms.Panel()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.btnEditResourceRemoveIcon = New System.Windows.Forms.Button()
        Me.btnEditResourceImportIcon = New System.Windows.Forms.Button()
        Me.picEditResourceIcon = New System.Windows.Forms.PictureBox()
        Me.lblEditResourcePart = New System.Windows.Forms.Label()
        Me.lblEditResourceCategory = New System.Windows.Forms.Label()
        Me.lblEditResourceName = New System.Windows.Forms.Label()
        Me.grpPageStart.SuspendLayout()
        Me.grpPageDefaultMV.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpPageNewTemplate.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpPageTemplateParts.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.grpPageTemplateCategories.SuspendLayout()
        Me.grpPageTemplateSummary.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.grpPageTemplateEdit.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.grpPageColors.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.grpPageManageCategories.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.grpPageExportResources.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        CType(Me.picExportIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.grpPageAddNewResources.SuspendLayout()
        Me.grpPageImportRXGE.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        CType(Me.picImportRXGEIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox22.SuspendLayout()
        Me.grpPageImportDirectory.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.grpPageAddManualResources.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.grpGeneralInformation.SuspendLayout()
        Me.grpAddManualIcon.SuspendLayout()
        CType(Me.picAddManualIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPageAddManualMask.SuspendLayout()
        Me.grpPageAddManualFiles.SuspendLayout()
        Me.grpManageResources.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPageManageTemplates.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.grpPageEditResources.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        CType(Me.picEditResourceIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpPageStart
        '
        Me.grpPageStart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageStart.Controls.Add(Me.Label38)
        Me.grpPageStart.Controls.Add(Me.optManageResources)
        Me.grpPageStart.Controls.Add(Me.optManageCategories)
        Me.grpPageStart.Controls.Add(Me.Label9)
        Me.grpPageStart.Controls.Add(Me.optColors)
        Me.grpPageStart.Controls.Add(Me.optExportResourcesTemplates)
        Me.grpPageStart.Controls.Add(Me.Label4)
        Me.grpPageStart.Controls.Add(Me.Label46)
        Me.grpPageStart.Controls.Add(Me.Label11)
        Me.grpPageStart.Controls.Add(Me.Label5)
        Me.grpPageStart.Controls.Add(Me.Label3)
        Me.grpPageStart.Controls.Add(Me.Label2)
        Me.grpPageStart.Controls.Add(Me.optImportDefault)
        Me.grpPageStart.Controls.Add(Me.optManageTemplates)
        Me.grpPageStart.Controls.Add(Me.optNewTemplate)
        Me.grpPageStart.Controls.Add(Me.optAddNewResources)
        Me.grpPageStart.Controls.Add(Me.Label1)
        Me.grpPageStart.Location = New System.Drawing.Point(7, 7)
        Me.grpPageStart.Name = "grpPageStart"
        Me.grpPageStart.Size = New System.Drawing.Size(663, 364)
        Me.grpPageStart.TabIndex = 4
        Me.grpPageStart.TabStop = False
        '
        'Label38
        '
        Me.Label38.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(41, 298)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(614, 17)
        Me.Label38.TabIndex = 16
        Me.Label38.Text = "Use this option to export your list all your resources, reorder or remove them. Yo" & _
    "u can also edit them here."
        '
        'optManageResources
        '
        Me.optManageResources.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optManageResources.AutoSize = True
        Me.optManageResources.Location = New System.Drawing.Point(17, 278)
        Me.optManageResources.Name = "optManageResources"
        Me.optManageResources.Size = New System.Drawing.Size(113, 17)
        Me.optManageResources.TabIndex = 15
        Me.optManageResources.Text = "Manage resources"
        Me.optManageResources.UseVisualStyleBackColor = True
        '
        'optManageCategories
        '
        Me.optManageCategories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optManageCategories.AutoSize = True
        Me.optManageCategories.Location = New System.Drawing.Point(17, 190)
        Me.optManageCategories.Name = "optManageCategories"
        Me.optManageCategories.Size = New System.Drawing.Size(116, 17)
        Me.optManageCategories.TabIndex = 14
        Me.optManageCategories.TabStop = True
        Me.optManageCategories.Text = "Manage categories"
        Me.optManageCategories.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(41, 341)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(614, 17)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Use this option to export your resources for other users in a single RXGE file."
        '
        'optColors
        '
        Me.optColors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optColors.AutoSize = True
        Me.optColors.Location = New System.Drawing.Point(17, 232)
        Me.optColors.Name = "optColors"
        Me.optColors.Size = New System.Drawing.Size(222, 17)
        Me.optColors.TabIndex = 12
        Me.optColors.Text = "Configure mask colors and gradient colors"
        Me.optColors.UseVisualStyleBackColor = True
        '
        'optExportResourcesTemplates
        '
        Me.optExportResourcesTemplates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optExportResourcesTemplates.AutoSize = True
        Me.optExportResourcesTemplates.Location = New System.Drawing.Point(17, 321)
        Me.optExportResourcesTemplates.Name = "optExportResourcesTemplates"
        Me.optExportResourcesTemplates.Size = New System.Drawing.Size(160, 17)
        Me.optExportResourcesTemplates.TabIndex = 12
        Me.optExportResourcesTemplates.Text = "Export templates / resources"
        Me.optExportResourcesTemplates.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(41, 255)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(614, 17)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Use this option to configure the mask colors with their name, color and ranges. Gr" & _
    "adient colors are created here too."
        '
        'Label46
        '
        Me.Label46.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(45, 173)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(614, 17)
        Me.Label46.TabIndex = 11
        Me.Label46.Text = "Use this option to edit the templates, their parts and priorities, as well as thei" & _
    "r position."
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(41, 211)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(614, 17)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Use this option to create or edit categories (ex: Male/Female), in order to selec" & _
    "t the available parts for each."
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(41, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(614, 17)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Use this option to create templates which are not part of the standard RPG Maker " & _
    "MV templates. New parts are created here."
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(41, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(614, 17)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Use this option to add new resources for the current templates. The addition can b" & _
    "e manual, from a RPG Maker folder, or from a RXGE file."
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(41, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(614, 17)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Use this option to import the resources and templates from RPG Maker MV. Everythi" & _
    "ng will be automatically configured."
        '
        'optImportDefault
        '
        Me.optImportDefault.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optImportDefault.AutoSize = True
        Me.optImportDefault.Checked = True
        Me.optImportDefault.Location = New System.Drawing.Point(17, 40)
        Me.optImportDefault.Name = "optImportDefault"
        Me.optImportDefault.Size = New System.Drawing.Size(250, 17)
        Me.optImportDefault.TabIndex = 5
        Me.optImportDefault.TabStop = True
        Me.optImportDefault.Text = "Import RPG Maker MV resources and templates"
        Me.optImportDefault.UseVisualStyleBackColor = True
        '
        'optManageTemplates
        '
        Me.optManageTemplates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optManageTemplates.AutoSize = True
        Me.optManageTemplates.Location = New System.Drawing.Point(16, 154)
        Me.optManageTemplates.Name = "optManageTemplates"
        Me.optManageTemplates.Size = New System.Drawing.Size(112, 17)
        Me.optManageTemplates.TabIndex = 3
        Me.optManageTemplates.Text = "Manage templates"
        Me.optManageTemplates.UseVisualStyleBackColor = True
        '
        'optNewTemplate
        '
        Me.optNewTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optNewTemplate.AutoSize = True
        Me.optNewTemplate.Location = New System.Drawing.Point(17, 114)
        Me.optNewTemplate.Name = "optNewTemplate"
        Me.optNewTemplate.Size = New System.Drawing.Size(119, 17)
        Me.optNewTemplate.TabIndex = 3
        Me.optNewTemplate.Text = "Add a new template"
        Me.optNewTemplate.UseVisualStyleBackColor = True
        '
        'optAddNewResources
        '
        Me.optAddNewResources.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optAddNewResources.AutoSize = True
        Me.optAddNewResources.Location = New System.Drawing.Point(17, 77)
        Me.optAddNewResources.Name = "optAddNewResources"
        Me.optAddNewResources.Size = New System.Drawing.Size(116, 17)
        Me.optAddNewResources.TabIndex = 1
        Me.optAddNewResources.Text = "Add new resources"
        Me.optAddNewResources.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(274, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select the option you want and follow the different steps."
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Location = New System.Drawing.Point(438, 377)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(113, 28)
        Me.btnNext.TabIndex = 6
        Me.btnNext.Text = "Next >>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'grpPageDefaultMV
        '
        Me.grpPageDefaultMV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageDefaultMV.Controls.Add(Me.Label8)
        Me.grpPageDefaultMV.Controls.Add(Me.btnPageDefaultMVBrowse)
        Me.grpPageDefaultMV.Controls.Add(Me.txtPageDefaultMVPath)
        Me.grpPageDefaultMV.Controls.Add(Me.Label7)
        Me.grpPageDefaultMV.Controls.Add(Me.GroupBox3)
        Me.grpPageDefaultMV.Location = New System.Drawing.Point(7, 7)
        Me.grpPageDefaultMV.Name = "grpPageDefaultMV"
        Me.grpPageDefaultMV.Size = New System.Drawing.Size(663, 364)
        Me.grpPageDefaultMV.TabIndex = 5
        Me.grpPageDefaultMV.TabStop = False
        Me.grpPageDefaultMV.Text = "Importation of default resources"
        Me.grpPageDefaultMV.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Path :"
        '
        'btnPageDefaultMVBrowse
        '
        Me.btnPageDefaultMVBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPageDefaultMVBrowse.Location = New System.Drawing.Point(532, 60)
        Me.btnPageDefaultMVBrowse.Name = "btnPageDefaultMVBrowse"
        Me.btnPageDefaultMVBrowse.Size = New System.Drawing.Size(119, 20)
        Me.btnPageDefaultMVBrowse.TabIndex = 1
        Me.btnPageDefaultMVBrowse.Text = "Browse..."
        Me.btnPageDefaultMVBrowse.UseVisualStyleBackColor = True
        '
        'txtPageDefaultMVPath
        '
        Me.txtPageDefaultMVPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPageDefaultMVPath.Location = New System.Drawing.Point(49, 60)
        Me.txtPageDefaultMVPath.Name = "txtPageDefaultMVPath"
        Me.txtPageDefaultMVPath.Size = New System.Drawing.Size(477, 20)
        Me.txtPageDefaultMVPath.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(5, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(649, 26)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = resources.GetString("Label7.Text")
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.pBarPageDefaultMV)
        Me.GroupBox3.Controls.Add(Me.btnPageDefaultMVBeginImport)
        Me.GroupBox3.Controls.Add(Me.lblPageDefaultMVImportStatus)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 86)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(650, 81)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Importation"
        '
        'pBarPageDefaultMV
        '
        Me.pBarPageDefaultMV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBarPageDefaultMV.Location = New System.Drawing.Point(150, 44)
        Me.pBarPageDefaultMV.Name = "pBarPageDefaultMV"
        Me.pBarPageDefaultMV.Size = New System.Drawing.Size(496, 17)
        Me.pBarPageDefaultMV.TabIndex = 2
        Me.pBarPageDefaultMV.Visible = False
        '
        'btnPageDefaultMVBeginImport
        '
        Me.btnPageDefaultMVBeginImport.Enabled = False
        Me.btnPageDefaultMVBeginImport.Location = New System.Drawing.Point(12, 19)
        Me.btnPageDefaultMVBeginImport.Name = "btnPageDefaultMVBeginImport"
        Me.btnPageDefaultMVBeginImport.Size = New System.Drawing.Size(118, 43)
        Me.btnPageDefaultMVBeginImport.TabIndex = 1
        Me.btnPageDefaultMVBeginImport.Text = "Begin Importation"
        Me.btnPageDefaultMVBeginImport.UseVisualStyleBackColor = True
        '
        'lblPageDefaultMVImportStatus
        '
        Me.lblPageDefaultMVImportStatus.AutoSize = True
        Me.lblPageDefaultMVImportStatus.Location = New System.Drawing.Point(147, 19)
        Me.lblPageDefaultMVImportStatus.Name = "lblPageDefaultMVImportStatus"
        Me.lblPageDefaultMVImportStatus.Size = New System.Drawing.Size(39, 13)
        Me.lblPageDefaultMVImportStatus.TabIndex = 0
        Me.lblPageDefaultMVImportStatus.Text = "Label2"
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.Enabled = False
        Me.btnBack.Location = New System.Drawing.Point(319, 377)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(113, 28)
        Me.btnBack.TabIndex = 7
        Me.btnBack.Text = "<< Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(557, 377)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(113, 28)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'grpPageNewTemplate
        '
        Me.grpPageNewTemplate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageNewTemplate.Controls.Add(Me.pnlTemplates)
        Me.grpPageNewTemplate.Controls.Add(Me.GroupBox2)
        Me.grpPageNewTemplate.Controls.Add(Me.Label10)
        Me.grpPageNewTemplate.Location = New System.Drawing.Point(7, 7)
        Me.grpPageNewTemplate.Name = "grpPageNewTemplate"
        Me.grpPageNewTemplate.Size = New System.Drawing.Size(663, 364)
        Me.grpPageNewTemplate.TabIndex = 9
        Me.grpPageNewTemplate.TabStop = False
        Me.grpPageNewTemplate.Visible = False
        '
        'pnlTemplates
        '
        Me.pnlTemplates.AllowDrop = True
        Me.pnlTemplates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTemplates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTemplates.Location = New System.Drawing.Point(249, 133)
        Me.pnlTemplates.Name = "pnlTemplates"
        Me.pnlTemplates.Size = New System.Drawing.Size(405, 225)
        Me.pnlTemplates.TabIndex = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtTemplateElemY)
        Me.GroupBox2.Controls.Add(Me.txtTemplateElemX)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtTemplateY)
        Me.GroupBox2.Controls.Add(Me.txtTemplateX)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.lblTemplateY)
        Me.GroupBox2.Controls.Add(Me.lblTemplateX)
        Me.GroupBox2.Controls.Add(Me.optTemplateColorMask)
        Me.GroupBox2.Controls.Add(Me.optTemplateColorFiles)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txtTemplateHeight)
        Me.GroupBox2.Controls.Add(Me.txtTemplateWidth)
        Me.GroupBox2.Controls.Add(Me.txtTemplateKey)
        Me.GroupBox2.Controls.Add(Me.txtTemplateName)
        Me.GroupBox2.Controls.Add(Me.lblTemplateHeight)
        Me.GroupBox2.Controls.Add(Me.lblTemplateWidth)
        Me.GroupBox2.Controls.Add(Me.lblTemplateKey)
        Me.GroupBox2.Controls.Add(Me.lblTemplateName)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 126)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(232, 232)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Template Data"
        '
        'txtTemplateElemY
        '
        Me.txtTemplateElemY.Location = New System.Drawing.Point(144, 124)
        Me.txtTemplateElemY.Name = "txtTemplateElemY"
        Me.txtTemplateElemY.Size = New System.Drawing.Size(53, 20)
        Me.txtTemplateElemY.TabIndex = 18
        '
        'txtTemplateElemX
        '
        Me.txtTemplateElemX.Location = New System.Drawing.Point(73, 124)
        Me.txtTemplateElemX.Name = "txtTemplateElemX"
        Me.txtTemplateElemX.Size = New System.Drawing.Size(53, 20)
        Me.txtTemplateElemX.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(5, 118)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(58, 32)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Elements per sheet"
        '
        'txtTemplateY
        '
        Me.txtTemplateY.Location = New System.Drawing.Point(160, 66)
        Me.txtTemplateY.Name = "txtTemplateY"
        Me.txtTemplateY.ReadOnly = True
        Me.txtTemplateY.Size = New System.Drawing.Size(53, 20)
        Me.txtTemplateY.TabIndex = 15
        '
        'txtTemplateX
        '
        Me.txtTemplateX.Location = New System.Drawing.Point(59, 66)
        Me.txtTemplateX.Name = "txtTemplateX"
        Me.txtTemplateX.ReadOnly = True
        Me.txtTemplateX.Size = New System.Drawing.Size(53, 20)
        Me.txtTemplateX.TabIndex = 14
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(130, 127)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(12, 13)
        Me.Label20.TabIndex = 13
        Me.Label20.Text = "x"
        '
        'lblTemplateY
        '
        Me.lblTemplateY.AutoSize = True
        Me.lblTemplateY.Location = New System.Drawing.Point(133, 69)
        Me.lblTemplateY.Name = "lblTemplateY"
        Me.lblTemplateY.Size = New System.Drawing.Size(14, 13)
        Me.lblTemplateY.TabIndex = 13
        Me.lblTemplateY.Text = "Y"
        '
        'lblTemplateX
        '
        Me.lblTemplateX.AutoSize = True
        Me.lblTemplateX.Location = New System.Drawing.Point(35, 69)
        Me.lblTemplateX.Name = "lblTemplateX"
        Me.lblTemplateX.Size = New System.Drawing.Size(14, 13)
        Me.lblTemplateX.TabIndex = 12
        Me.lblTemplateX.Text = "X"
        '
        'optTemplateColorMask
        '
        Me.optTemplateColorMask.AutoSize = True
        Me.optTemplateColorMask.Location = New System.Drawing.Point(153, 155)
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
        Me.optTemplateColorFiles.Location = New System.Drawing.Point(56, 155)
        Me.optTemplateColorFiles.Name = "optTemplateColorFiles"
        Me.optTemplateColorFiles.Size = New System.Drawing.Size(91, 17)
        Me.optTemplateColorFiles.TabIndex = 10
        Me.optTemplateColorFiles.TabStop = True
        Me.optTemplateColorFiles.Text = "Mask color ID"
        Me.optTemplateColorFiles.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(6, 147)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 30)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "Color Type"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTemplateHeight
        '
        Me.txtTemplateHeight.Location = New System.Drawing.Point(160, 92)
        Me.txtTemplateHeight.Name = "txtTemplateHeight"
        Me.txtTemplateHeight.Size = New System.Drawing.Size(53, 20)
        Me.txtTemplateHeight.TabIndex = 7
        '
        'txtTemplateWidth
        '
        Me.txtTemplateWidth.Location = New System.Drawing.Point(59, 92)
        Me.txtTemplateWidth.Name = "txtTemplateWidth"
        Me.txtTemplateWidth.Size = New System.Drawing.Size(53, 20)
        Me.txtTemplateWidth.TabIndex = 6
        '
        'txtTemplateKey
        '
        Me.txtTemplateKey.Location = New System.Drawing.Point(59, 42)
        Me.txtTemplateKey.Name = "txtTemplateKey"
        Me.txtTemplateKey.Size = New System.Drawing.Size(156, 20)
        Me.txtTemplateKey.TabIndex = 5
        '
        'txtTemplateName
        '
        Me.txtTemplateName.Location = New System.Drawing.Point(59, 21)
        Me.txtTemplateName.Name = "txtTemplateName"
        Me.txtTemplateName.Size = New System.Drawing.Size(156, 20)
        Me.txtTemplateName.TabIndex = 4
        '
        'lblTemplateHeight
        '
        Me.lblTemplateHeight.AutoSize = True
        Me.lblTemplateHeight.Location = New System.Drawing.Point(116, 95)
        Me.lblTemplateHeight.Name = "lblTemplateHeight"
        Me.lblTemplateHeight.Size = New System.Drawing.Size(38, 13)
        Me.lblTemplateHeight.TabIndex = 3
        Me.lblTemplateHeight.Text = "Height"
        '
        'lblTemplateWidth
        '
        Me.lblTemplateWidth.AutoSize = True
        Me.lblTemplateWidth.Location = New System.Drawing.Point(18, 95)
        Me.lblTemplateWidth.Name = "lblTemplateWidth"
        Me.lblTemplateWidth.Size = New System.Drawing.Size(35, 13)
        Me.lblTemplateWidth.TabIndex = 2
        Me.lblTemplateWidth.Text = "Width"
        '
        'lblTemplateKey
        '
        Me.lblTemplateKey.AutoSize = True
        Me.lblTemplateKey.Location = New System.Drawing.Point(24, 44)
        Me.lblTemplateKey.Name = "lblTemplateKey"
        Me.lblTemplateKey.Size = New System.Drawing.Size(25, 13)
        Me.lblTemplateKey.TabIndex = 1
        Me.lblTemplateKey.Text = "Key"
        '
        'lblTemplateName
        '
        Me.lblTemplateName.AutoSize = True
        Me.lblTemplateName.Location = New System.Drawing.Point(18, 24)
        Me.lblTemplateName.Name = "lblTemplateName"
        Me.lblTemplateName.Size = New System.Drawing.Size(35, 13)
        Me.lblTemplateName.TabIndex = 0
        Me.lblTemplateName.Text = "Name"
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(11, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(648, 107)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = resources.GetString("Label10.Text")
        '
        'grpPageTemplateParts
        '
        Me.grpPageTemplateParts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageTemplateParts.Controls.Add(Me.GroupBox4)
        Me.grpPageTemplateParts.Controls.Add(Me.GroupBox1)
        Me.grpPageTemplateParts.Controls.Add(Me.GroupBox13)
        Me.grpPageTemplateParts.Controls.Add(Me.Label18)
        Me.grpPageTemplateParts.Location = New System.Drawing.Point(7, 7)
        Me.grpPageTemplateParts.Name = "grpPageTemplateParts"
        Me.grpPageTemplateParts.Size = New System.Drawing.Size(663, 364)
        Me.grpPageTemplateParts.TabIndex = 10
        Me.grpPageTemplateParts.TabStop = False
        Me.grpPageTemplateParts.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.btnTemplateSetPriorities)
        Me.GroupBox4.Controls.Add(Me.cmbTemplateCurrent)
        Me.GroupBox4.Location = New System.Drawing.Point(458, 73)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(196, 50)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Copy drawing order from template"
        '
        'btnTemplateSetPriorities
        '
        Me.btnTemplateSetPriorities.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTemplateSetPriorities.Location = New System.Drawing.Point(123, 17)
        Me.btnTemplateSetPriorities.Name = "btnTemplateSetPriorities"
        Me.btnTemplateSetPriorities.Size = New System.Drawing.Size(58, 23)
        Me.btnTemplateSetPriorities.TabIndex = 1
        Me.btnTemplateSetPriorities.Text = "Copy"
        Me.btnTemplateSetPriorities.UseVisualStyleBackColor = True
        '
        'cmbTemplateCurrent
        '
        Me.cmbTemplateCurrent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTemplateCurrent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTemplateCurrent.FormattingEnabled = True
        Me.cmbTemplateCurrent.Location = New System.Drawing.Point(16, 18)
        Me.cmbTemplateCurrent.Name = "cmbTemplateCurrent"
        Me.cmbTemplateCurrent.Size = New System.Drawing.Size(101, 21)
        Me.cmbTemplateCurrent.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lstTemplatePartSubParts)
        Me.GroupBox1.Controls.Add(Me.btnTemplateAddPart)
        Me.GroupBox1.Controls.Add(Me.cmbTemplateNewPartName)
        Me.GroupBox1.Controls.Add(Me.txtTemplateNewPartSubparts)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Location = New System.Drawing.Point(458, 129)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(196, 218)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "New part addition"
        '
        'lstTemplatePartSubParts
        '
        Me.lstTemplatePartSubParts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTemplatePartSubParts.FormattingEnabled = True
        Me.lstTemplatePartSubParts.Location = New System.Drawing.Point(11, 71)
        Me.lstTemplatePartSubParts.Name = "lstTemplatePartSubParts"
        Me.lstTemplatePartSubParts.Size = New System.Drawing.Size(170, 95)
        Me.lstTemplatePartSubParts.TabIndex = 9
        '
        'btnTemplateAddPart
        '
        Me.btnTemplateAddPart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTemplateAddPart.Location = New System.Drawing.Point(144, 188)
        Me.btnTemplateAddPart.Name = "btnTemplateAddPart"
        Me.btnTemplateAddPart.Size = New System.Drawing.Size(46, 19)
        Me.btnTemplateAddPart.TabIndex = 8
        Me.btnTemplateAddPart.Text = "Add"
        Me.btnTemplateAddPart.UseVisualStyleBackColor = True
        '
        'cmbTemplateNewPartName
        '
        Me.cmbTemplateNewPartName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTemplateNewPartName.FormattingEnabled = True
        Me.cmbTemplateNewPartName.Location = New System.Drawing.Point(62, 22)
        Me.cmbTemplateNewPartName.Name = "cmbTemplateNewPartName"
        Me.cmbTemplateNewPartName.Size = New System.Drawing.Size(123, 21)
        Me.cmbTemplateNewPartName.TabIndex = 7
        '
        'txtTemplateNewPartSubparts
        '
        Me.txtTemplateNewPartSubparts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTemplateNewPartSubparts.Location = New System.Drawing.Point(10, 188)
        Me.txtTemplateNewPartSubparts.Name = "txtTemplateNewPartSubparts"
        Me.txtTemplateNewPartSubparts.Size = New System.Drawing.Size(129, 20)
        Me.txtTemplateNewPartSubparts.TabIndex = 6
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 53)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Subparts"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(21, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Name"
        '
        'GroupBox13
        '
        Me.GroupBox13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox13.Controls.Add(Me.GroupBox9)
        Me.GroupBox13.Controls.Add(Me.btnTemplatePriorityDownSubPart)
        Me.GroupBox13.Controls.Add(Me.btnTemplatePriorityUpSubPart)
        Me.GroupBox13.Controls.Add(Me.GroupBox8)
        Me.GroupBox13.Controls.Add(Me.btnTemplatePriorityRemoveSubPart)
        Me.GroupBox13.Controls.Add(Me.btnTemplatePriorityAddSubpart)
        Me.GroupBox13.Location = New System.Drawing.Point(12, 72)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(437, 283)
        Me.GroupBox13.TabIndex = 13
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Priorities"
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.Controls.Add(Me.lstTemplateAvailableSubParts)
        Me.GroupBox9.Location = New System.Drawing.Point(261, 16)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(170, 258)
        Me.GroupBox9.TabIndex = 6
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Available subparts"
        '
        'lstTemplateAvailableSubParts
        '
        Me.lstTemplateAvailableSubParts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTemplateAvailableSubParts.FormattingEnabled = True
        Me.lstTemplateAvailableSubParts.Location = New System.Drawing.Point(12, 22)
        Me.lstTemplateAvailableSubParts.Name = "lstTemplateAvailableSubParts"
        Me.lstTemplateAvailableSubParts.Size = New System.Drawing.Size(146, 212)
        Me.lstTemplateAvailableSubParts.TabIndex = 0
        '
        'btnTemplatePriorityDownSubPart
        '
        Me.btnTemplatePriorityDownSubPart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTemplatePriorityDownSubPart.Location = New System.Drawing.Point(201, 182)
        Me.btnTemplatePriorityDownSubPart.Name = "btnTemplatePriorityDownSubPart"
        Me.btnTemplatePriorityDownSubPart.Size = New System.Drawing.Size(27, 28)
        Me.btnTemplatePriorityDownSubPart.TabIndex = 10
        Me.btnTemplatePriorityDownSubPart.Text = "↓"
        Me.btnTemplatePriorityDownSubPart.UseVisualStyleBackColor = True
        '
        'btnTemplatePriorityUpSubPart
        '
        Me.btnTemplatePriorityUpSubPart.Location = New System.Drawing.Point(201, 100)
        Me.btnTemplatePriorityUpSubPart.Name = "btnTemplatePriorityUpSubPart"
        Me.btnTemplatePriorityUpSubPart.Size = New System.Drawing.Size(27, 26)
        Me.btnTemplatePriorityUpSubPart.TabIndex = 9
        Me.btnTemplatePriorityUpSubPart.Text = "↑"
        Me.btnTemplatePriorityUpSubPart.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.lstTemplateSubParts)
        Me.GroupBox8.Location = New System.Drawing.Point(7, 16)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(167, 258)
        Me.GroupBox8.TabIndex = 5
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Current drawing order"
        '
        'lstTemplateSubParts
        '
        Me.lstTemplateSubParts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstTemplateSubParts.FormattingEnabled = True
        Me.lstTemplateSubParts.Location = New System.Drawing.Point(6, 22)
        Me.lstTemplateSubParts.Name = "lstTemplateSubParts"
        Me.lstTemplateSubParts.Size = New System.Drawing.Size(150, 212)
        Me.lstTemplateSubParts.TabIndex = 0
        '
        'btnTemplatePriorityRemoveSubPart
        '
        Me.btnTemplatePriorityRemoveSubPart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTemplatePriorityRemoveSubPart.Location = New System.Drawing.Point(185, 216)
        Me.btnTemplatePriorityRemoveSubPart.Name = "btnTemplatePriorityRemoveSubPart"
        Me.btnTemplatePriorityRemoveSubPart.Size = New System.Drawing.Size(64, 49)
        Me.btnTemplatePriorityRemoveSubPart.TabIndex = 8
        Me.btnTemplatePriorityRemoveSubPart.Text = ">>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Remove subpart"
        Me.btnTemplatePriorityRemoveSubPart.UseVisualStyleBackColor = True
        '
        'btnTemplatePriorityAddSubpart
        '
        Me.btnTemplatePriorityAddSubpart.Location = New System.Drawing.Point(185, 40)
        Me.btnTemplatePriorityAddSubpart.Name = "btnTemplatePriorityAddSubpart"
        Me.btnTemplatePriorityAddSubpart.Size = New System.Drawing.Size(64, 50)
        Me.btnTemplatePriorityAddSubpart.TabIndex = 7
        Me.btnTemplatePriorityAddSubpart.Text = "<<" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Add subpart"
        Me.btnTemplatePriorityAddSubpart.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.Location = New System.Drawing.Point(10, 15)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(648, 53)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = resources.GetString("Label18.Text")
        '
        'grpPageTemplateCategories
        '
        Me.grpPageTemplateCategories.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageTemplateCategories.Controls.Add(Me.btnTemplatePartDown)
        Me.grpPageTemplateCategories.Controls.Add(Me.btnTemplatePartUp)
        Me.grpPageTemplateCategories.Controls.Add(Me.lstTemplateParts)
        Me.grpPageTemplateCategories.Controls.Add(Me.lstTemplateCategories)
        Me.grpPageTemplateCategories.Controls.Add(Me.Label14)
        Me.grpPageTemplateCategories.Location = New System.Drawing.Point(7, 7)
        Me.grpPageTemplateCategories.Name = "grpPageTemplateCategories"
        Me.grpPageTemplateCategories.Size = New System.Drawing.Size(663, 364)
        Me.grpPageTemplateCategories.TabIndex = 11
        Me.grpPageTemplateCategories.TabStop = False
        '
        'btnTemplatePartDown
        '
        Me.btnTemplatePartDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTemplatePartDown.Location = New System.Drawing.Point(550, 211)
        Me.btnTemplatePartDown.Name = "btnTemplatePartDown"
        Me.btnTemplatePartDown.Size = New System.Drawing.Size(35, 39)
        Me.btnTemplatePartDown.TabIndex = 5
        Me.btnTemplatePartDown.Text = "↓"
        Me.btnTemplatePartDown.UseVisualStyleBackColor = True
        '
        'btnTemplatePartUp
        '
        Me.btnTemplatePartUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTemplatePartUp.Location = New System.Drawing.Point(550, 116)
        Me.btnTemplatePartUp.Name = "btnTemplatePartUp"
        Me.btnTemplatePartUp.Size = New System.Drawing.Size(35, 39)
        Me.btnTemplatePartUp.TabIndex = 4
        Me.btnTemplatePartUp.Text = "↑"
        Me.btnTemplatePartUp.UseVisualStyleBackColor = True
        '
        'lstTemplateParts
        '
        Me.lstTemplateParts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTemplateParts.CheckOnClick = True
        Me.lstTemplateParts.FormattingEnabled = True
        Me.lstTemplateParts.Location = New System.Drawing.Point(325, 55)
        Me.lstTemplateParts.Name = "lstTemplateParts"
        Me.lstTemplateParts.Size = New System.Drawing.Size(210, 289)
        Me.lstTemplateParts.TabIndex = 2
        '
        'lstTemplateCategories
        '
        Me.lstTemplateCategories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstTemplateCategories.FormattingEnabled = True
        Me.lstTemplateCategories.Location = New System.Drawing.Point(86, 57)
        Me.lstTemplateCategories.Name = "lstTemplateCategories"
        Me.lstTemplateCategories.Size = New System.Drawing.Size(200, 277)
        Me.lstTemplateCategories.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.Location = New System.Drawing.Point(16, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(638, 40)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = resources.GetString("Label14.Text")
        '
        'grpPageTemplateSummary
        '
        Me.grpPageTemplateSummary.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageTemplateSummary.Controls.Add(Me.GroupBox6)
        Me.grpPageTemplateSummary.Controls.Add(Me.GroupBox5)
        Me.grpPageTemplateSummary.Controls.Add(Me.Label15)
        Me.grpPageTemplateSummary.Location = New System.Drawing.Point(7, 7)
        Me.grpPageTemplateSummary.Name = "grpPageTemplateSummary"
        Me.grpPageTemplateSummary.Size = New System.Drawing.Size(663, 364)
        Me.grpPageTemplateSummary.TabIndex = 12
        Me.grpPageTemplateSummary.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Panel1)
        Me.GroupBox6.Location = New System.Drawing.Point(318, 61)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(332, 288)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Template drawing order"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.lblTemplateSummaryPriorities)
        Me.Panel1.Location = New System.Drawing.Point(13, 20)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(311, 259)
        Me.Panel1.TabIndex = 1
        '
        'lblTemplateSummaryPriorities
        '
        Me.lblTemplateSummaryPriorities.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTemplateSummaryPriorities.AutoSize = True
        Me.lblTemplateSummaryPriorities.Location = New System.Drawing.Point(8, 3)
        Me.lblTemplateSummaryPriorities.Name = "lblTemplateSummaryPriorities"
        Me.lblTemplateSummaryPriorities.Size = New System.Drawing.Size(45, 13)
        Me.lblTemplateSummaryPriorities.TabIndex = 0
        Me.lblTemplateSummaryPriorities.Text = "Label16"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.lblTemplateSummaryData)
        Me.GroupBox5.Location = New System.Drawing.Point(17, 61)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(296, 288)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Template data"
        '
        'lblTemplateSummaryData
        '
        Me.lblTemplateSummaryData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTemplateSummaryData.Location = New System.Drawing.Point(21, 20)
        Me.lblTemplateSummaryData.Name = "lblTemplateSummaryData"
        Me.lblTemplateSummaryData.Size = New System.Drawing.Size(246, 250)
        Me.lblTemplateSummaryData.TabIndex = 0
        Me.lblTemplateSummaryData.Text = "Label16"
        '
        'Label15
        '
        Me.Label15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.Location = New System.Drawing.Point(9, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(638, 40)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Please check that the chosen data for the new template are correct, then press th" & _
    "e ""Done"" button to save the new template. You will then return to the initial scre" & _
    "en." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'grpPageTemplateEdit
        '
        Me.grpPageTemplateEdit.Controls.Add(Me.GroupBox10)
        Me.grpPageTemplateEdit.Controls.Add(Me.GroupBox11)
        Me.grpPageTemplateEdit.Controls.Add(Me.GroupBox7)
        Me.grpPageTemplateEdit.Controls.Add(Me.Label16)
        Me.grpPageTemplateEdit.Location = New System.Drawing.Point(7, 7)
        Me.grpPageTemplateEdit.Name = "grpPageTemplateEdit"
        Me.grpPageTemplateEdit.Size = New System.Drawing.Size(663, 314)
        Me.grpPageTemplateEdit.TabIndex = 13
        Me.grpPageTemplateEdit.TabStop = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Panel2)
        Me.GroupBox10.Location = New System.Drawing.Point(420, 55)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(219, 245)
        Me.GroupBox10.TabIndex = 4
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Template drawing order"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.lblEditTemplatePriorities)
        Me.Panel2.Location = New System.Drawing.Point(13, 20)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(197, 209)
        Me.Panel2.TabIndex = 1
        '
        'lblEditTemplatePriorities
        '
        Me.lblEditTemplatePriorities.AutoSize = True
        Me.lblEditTemplatePriorities.Location = New System.Drawing.Point(8, 3)
        Me.lblEditTemplatePriorities.Name = "lblEditTemplatePriorities"
        Me.lblEditTemplatePriorities.Size = New System.Drawing.Size(45, 13)
        Me.lblEditTemplatePriorities.TabIndex = 0
        Me.lblEditTemplatePriorities.Text = "Label16"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.lblEditTemplateData)
        Me.GroupBox11.Location = New System.Drawing.Point(164, 58)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(250, 242)
        Me.GroupBox11.TabIndex = 5
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Template data"
        '
        'lblEditTemplateData
        '
        Me.lblEditTemplateData.Location = New System.Drawing.Point(15, 20)
        Me.lblEditTemplateData.Name = "lblEditTemplateData"
        Me.lblEditTemplateData.Size = New System.Drawing.Size(229, 200)
        Me.lblEditTemplateData.TabIndex = 0
        Me.lblEditTemplateData.Text = "Label16"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.btnEditTemplateRemove)
        Me.GroupBox7.Controls.Add(Me.lstEditTemplateList)
        Me.GroupBox7.Location = New System.Drawing.Point(13, 59)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(145, 241)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Current Templates"
        '
        'btnEditTemplateRemove
        '
        Me.btnEditTemplateRemove.Location = New System.Drawing.Point(11, 206)
        Me.btnEditTemplateRemove.Name = "btnEditTemplateRemove"
        Me.btnEditTemplateRemove.Size = New System.Drawing.Size(125, 30)
        Me.btnEditTemplateRemove.TabIndex = 1
        Me.btnEditTemplateRemove.Text = "Delete template"
        Me.btnEditTemplateRemove.UseVisualStyleBackColor = True
        '
        'lstEditTemplateList
        '
        Me.lstEditTemplateList.FormattingEnabled = True
        Me.lstEditTemplateList.Location = New System.Drawing.Point(13, 21)
        Me.lstEditTemplateList.Name = "lstEditTemplateList"
        Me.lstEditTemplateList.Size = New System.Drawing.Size(121, 173)
        Me.lstEditTemplateList.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(6, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(638, 40)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Select the template you wish to edit, or delete the templates you don't need anymo" & _
    "re. If you delete a template, all resources associated to that template will also" & _
    " be deleted."
        '
        'grpPageColors
        '
        Me.grpPageColors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageColors.Controls.Add(Me.GroupBox14)
        Me.grpPageColors.Controls.Add(Me.Label6)
        Me.grpPageColors.Controls.Add(Me.GroupBox12)
        Me.grpPageColors.Location = New System.Drawing.Point(7, 7)
        Me.grpPageColors.Name = "grpPageColors"
        Me.grpPageColors.Size = New System.Drawing.Size(663, 364)
        Me.grpPageColors.TabIndex = 14
        Me.grpPageColors.TabStop = False
        '
        'GroupBox14
        '
        Me.GroupBox14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox14.Controls.Add(Me.btnColorGradientDown)
        Me.GroupBox14.Controls.Add(Me.btnColorGradientUp)
        Me.GroupBox14.Controls.Add(Me.GroupBox16)
        Me.GroupBox14.Controls.Add(Me.GroupBox15)
        Me.GroupBox14.Controls.Add(Me.btnColorRemoveGradient)
        Me.GroupBox14.Controls.Add(Me.lstColorsGradients)
        Me.GroupBox14.Location = New System.Drawing.Point(391, 116)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(263, 238)
        Me.GroupBox14.TabIndex = 2
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Gradient colors"
        '
        'btnColorGradientDown
        '
        Me.btnColorGradientDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnColorGradientDown.Location = New System.Drawing.Point(105, 142)
        Me.btnColorGradientDown.Name = "btnColorGradientDown"
        Me.btnColorGradientDown.Size = New System.Drawing.Size(24, 26)
        Me.btnColorGradientDown.TabIndex = 16
        Me.btnColorGradientDown.Text = "↓"
        Me.btnColorGradientDown.UseVisualStyleBackColor = True
        '
        'btnColorGradientUp
        '
        Me.btnColorGradientUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnColorGradientUp.Location = New System.Drawing.Point(105, 47)
        Me.btnColorGradientUp.Name = "btnColorGradientUp"
        Me.btnColorGradientUp.Size = New System.Drawing.Size(24, 26)
        Me.btnColorGradientUp.TabIndex = 15
        Me.btnColorGradientUp.Text = "↑"
        Me.btnColorGradientUp.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox16.Controls.Add(Me.btnColorBrowseGradient)
        Me.GroupBox16.Location = New System.Drawing.Point(132, 168)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(120, 59)
        Me.GroupBox16.TabIndex = 14
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Import gradient file"
        '
        'btnColorBrowseGradient
        '
        Me.btnColorBrowseGradient.Location = New System.Drawing.Point(9, 24)
        Me.btnColorBrowseGradient.Name = "btnColorBrowseGradient"
        Me.btnColorBrowseGradient.Size = New System.Drawing.Size(101, 22)
        Me.btnColorBrowseGradient.TabIndex = 7
        Me.btnColorBrowseGradient.Text = "Browse file..."
        Me.btnColorBrowseGradient.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox15.Controls.Add(Me.btnColorAddGradient)
        Me.GroupBox15.Controls.Add(Me.Label23)
        Me.GroupBox15.Controls.Add(Me.lblColorGradientColor)
        Me.GroupBox15.Controls.Add(Me.btnColorChangeGradient)
        Me.GroupBox15.Location = New System.Drawing.Point(132, 10)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(120, 108)
        Me.GroupBox15.TabIndex = 14
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Create new gradient"
        '
        'btnColorAddGradient
        '
        Me.btnColorAddGradient.Location = New System.Drawing.Point(9, 69)
        Me.btnColorAddGradient.Name = "btnColorAddGradient"
        Me.btnColorAddGradient.Size = New System.Drawing.Size(101, 22)
        Me.btnColorAddGradient.TabIndex = 7
        Me.btnColorAddGradient.Text = "Add gradient"
        Me.btnColorAddGradient.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 19)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(31, 13)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "Color"
        '
        'lblColorGradientColor
        '
        Me.lblColorGradientColor.BackColor = System.Drawing.Color.Black
        Me.lblColorGradientColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColorGradientColor.Location = New System.Drawing.Point(8, 37)
        Me.lblColorGradientColor.Name = "lblColorGradientColor"
        Me.lblColorGradientColor.Size = New System.Drawing.Size(66, 20)
        Me.lblColorGradientColor.TabIndex = 5
        '
        'btnColorChangeGradient
        '
        Me.btnColorChangeGradient.Location = New System.Drawing.Point(79, 38)
        Me.btnColorChangeGradient.Name = "btnColorChangeGradient"
        Me.btnColorChangeGradient.Size = New System.Drawing.Size(33, 19)
        Me.btnColorChangeGradient.TabIndex = 6
        Me.btnColorChangeGradient.Text = "•••"
        Me.btnColorChangeGradient.UseVisualStyleBackColor = True
        '
        'btnColorRemoveGradient
        '
        Me.btnColorRemoveGradient.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnColorRemoveGradient.Location = New System.Drawing.Point(6, 205)
        Me.btnColorRemoveGradient.Name = "btnColorRemoveGradient"
        Me.btnColorRemoveGradient.Size = New System.Drawing.Size(97, 24)
        Me.btnColorRemoveGradient.TabIndex = 13
        Me.btnColorRemoveGradient.Text = "Remove"
        Me.btnColorRemoveGradient.UseVisualStyleBackColor = True
        '
        'lstColorsGradients
        '
        Me.lstColorsGradients.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstColorsGradients.FullRowSelect = True
        Me.lstColorsGradients.HideSelection = False
        Me.lstColorsGradients.LabelWrap = False
        Me.lstColorsGradients.Location = New System.Drawing.Point(6, 17)
        Me.lstColorsGradients.Name = "lstColorsGradients"
        Me.lstColorsGradients.Size = New System.Drawing.Size(97, 183)
        Me.lstColorsGradients.SmallImageList = Me.imlGradients
        Me.lstColorsGradients.TabIndex = 12
        Me.lstColorsGradients.UseCompatibleStateImageBehavior = False
        Me.lstColorsGradients.View = System.Windows.Forms.View.SmallIcon
        '
        'imlGradients
        '
        Me.imlGradients.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlGradients.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlGradients.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(13, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(635, 93)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'GroupBox12
        '
        Me.GroupBox12.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox12.Controls.Add(Me.btnColorsAddNewMask)
        Me.GroupBox12.Controls.Add(Me.chkColorsApplyMask)
        Me.GroupBox12.Controls.Add(Me.btnColorChangeMask)
        Me.GroupBox12.Controls.Add(Me.lblColorMaskColor)
        Me.GroupBox12.Controls.Add(Me.Label22)
        Me.GroupBox12.Controls.Add(Me.txtColorsMaskName)
        Me.GroupBox12.Controls.Add(Me.Label21)
        Me.GroupBox12.Controls.Add(Me.lstColorsMask)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 116)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(376, 238)
        Me.GroupBox12.TabIndex = 0
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Mask colors"
        '
        'btnColorsAddNewMask
        '
        Me.btnColorsAddNewMask.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnColorsAddNewMask.Location = New System.Drawing.Point(251, 154)
        Me.btnColorsAddNewMask.Name = "btnColorsAddNewMask"
        Me.btnColorsAddNewMask.Size = New System.Drawing.Size(109, 24)
        Me.btnColorsAddNewMask.TabIndex = 8
        Me.btnColorsAddNewMask.Text = "Add New"
        Me.btnColorsAddNewMask.UseVisualStyleBackColor = True
        '
        'chkColorsApplyMask
        '
        Me.chkColorsApplyMask.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkColorsApplyMask.AutoSize = True
        Me.chkColorsApplyMask.Location = New System.Drawing.Point(251, 122)
        Me.chkColorsApplyMask.Name = "chkColorsApplyMask"
        Me.chkColorsApplyMask.Size = New System.Drawing.Size(110, 17)
        Me.chkColorsApplyMask.TabIndex = 7
        Me.chkColorsApplyMask.Text = "Apply everywhere"
        Me.chkColorsApplyMask.UseVisualStyleBackColor = True
        '
        'btnColorChangeMask
        '
        Me.btnColorChangeMask.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnColorChangeMask.Location = New System.Drawing.Point(323, 91)
        Me.btnColorChangeMask.Name = "btnColorChangeMask"
        Me.btnColorChangeMask.Size = New System.Drawing.Size(33, 19)
        Me.btnColorChangeMask.TabIndex = 6
        Me.btnColorChangeMask.Text = "•••"
        Me.btnColorChangeMask.UseVisualStyleBackColor = True
        '
        'lblColorMaskColor
        '
        Me.lblColorMaskColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblColorMaskColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColorMaskColor.Location = New System.Drawing.Point(251, 91)
        Me.lblColorMaskColor.Name = "lblColorMaskColor"
        Me.lblColorMaskColor.Size = New System.Drawing.Size(66, 20)
        Me.lblColorMaskColor.TabIndex = 5
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(248, 71)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(31, 13)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "Color"
        '
        'txtColorsMaskName
        '
        Me.txtColorsMaskName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtColorsMaskName.Location = New System.Drawing.Point(251, 42)
        Me.txtColorsMaskName.Name = "txtColorsMaskName"
        Me.txtColorsMaskName.Size = New System.Drawing.Size(119, 20)
        Me.txtColorsMaskName.TabIndex = 3
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(248, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Name"
        '
        'lstColorsMask
        '
        Me.lstColorsMask.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstColorsMask.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lstColorsMask.FullRowSelect = True
        Me.lstColorsMask.GridLines = True
        Me.lstColorsMask.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstColorsMask.HideSelection = False
        Me.lstColorsMask.LabelWrap = False
        Me.lstColorsMask.Location = New System.Drawing.Point(11, 21)
        Me.lstColorsMask.MultiSelect = False
        Me.lstColorsMask.Name = "lstColorsMask"
        Me.lstColorsMask.Size = New System.Drawing.Size(228, 207)
        Me.lstColorsMask.SmallImageList = Me.imlMask
        Me.lstColorsMask.TabIndex = 1
        Me.lstColorsMask.UseCompatibleStateImageBehavior = False
        Me.lstColorsMask.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Mask"
        Me.ColumnHeader1.Width = 118
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Apply"
        Me.ColumnHeader2.Width = 55
        '
        'imlMask
        '
        Me.imlMask.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlMask.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlMask.TransparentColor = System.Drawing.Color.Transparent
        '
        'grpPageManageCategories
        '
        Me.grpPageManageCategories.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageManageCategories.Controls.Add(Me.GroupBox17)
        Me.grpPageManageCategories.Controls.Add(Me.GroupBox18)
        Me.grpPageManageCategories.Controls.Add(Me.Label24)
        Me.grpPageManageCategories.Location = New System.Drawing.Point(7, 7)
        Me.grpPageManageCategories.Name = "grpPageManageCategories"
        Me.grpPageManageCategories.Size = New System.Drawing.Size(663, 364)
        Me.grpPageManageCategories.TabIndex = 15
        Me.grpPageManageCategories.TabStop = False
        '
        'GroupBox17
        '
        Me.GroupBox17.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox17.Controls.Add(Me.lstManageParts)
        Me.GroupBox17.Location = New System.Drawing.Point(324, 48)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(245, 307)
        Me.GroupBox17.TabIndex = 3
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Selected parts"
        '
        'lstManageParts
        '
        Me.lstManageParts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstManageParts.CheckOnClick = True
        Me.lstManageParts.FormattingEnabled = True
        Me.lstManageParts.Location = New System.Drawing.Point(19, 23)
        Me.lstManageParts.Name = "lstManageParts"
        Me.lstManageParts.Size = New System.Drawing.Size(209, 259)
        Me.lstManageParts.TabIndex = 0
        '
        'GroupBox18
        '
        Me.GroupBox18.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox18.Controls.Add(Me.btnManageDuplicateCategory)
        Me.GroupBox18.Controls.Add(Me.txtManageCategoryName)
        Me.GroupBox18.Controls.Add(Me.lblManageCategoryName)
        Me.GroupBox18.Controls.Add(Me.btnManageRemoveCategory)
        Me.GroupBox18.Controls.Add(Me.lstManageCategories)
        Me.GroupBox18.Controls.Add(Me.btnManageAddCategory)
        Me.GroupBox18.Location = New System.Drawing.Point(56, 48)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(263, 307)
        Me.GroupBox18.TabIndex = 2
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Category List"
        '
        'btnManageDuplicateCategory
        '
        Me.btnManageDuplicateCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnManageDuplicateCategory.Location = New System.Drawing.Point(89, 256)
        Me.btnManageDuplicateCategory.Name = "btnManageDuplicateCategory"
        Me.btnManageDuplicateCategory.Size = New System.Drawing.Size(72, 36)
        Me.btnManageDuplicateCategory.TabIndex = 6
        Me.btnManageDuplicateCategory.Text = "Duplicate"
        Me.btnManageDuplicateCategory.UseVisualStyleBackColor = True
        '
        'txtManageCategoryName
        '
        Me.txtManageCategoryName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtManageCategoryName.Location = New System.Drawing.Point(55, 223)
        Me.txtManageCategoryName.Name = "txtManageCategoryName"
        Me.txtManageCategoryName.Size = New System.Drawing.Size(196, 20)
        Me.txtManageCategoryName.TabIndex = 4
        '
        'lblManageCategoryName
        '
        Me.lblManageCategoryName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblManageCategoryName.AutoSize = True
        Me.lblManageCategoryName.Location = New System.Drawing.Point(11, 229)
        Me.lblManageCategoryName.Name = "lblManageCategoryName"
        Me.lblManageCategoryName.Size = New System.Drawing.Size(38, 13)
        Me.lblManageCategoryName.TabIndex = 3
        Me.lblManageCategoryName.Text = "Name:"
        '
        'btnManageRemoveCategory
        '
        Me.btnManageRemoveCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnManageRemoveCategory.Location = New System.Drawing.Point(166, 256)
        Me.btnManageRemoveCategory.Name = "btnManageRemoveCategory"
        Me.btnManageRemoveCategory.Size = New System.Drawing.Size(82, 36)
        Me.btnManageRemoveCategory.TabIndex = 2
        Me.btnManageRemoveCategory.Text = "Remove"
        Me.btnManageRemoveCategory.UseVisualStyleBackColor = True
        '
        'lstManageCategories
        '
        Me.lstManageCategories.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstManageCategories.FormattingEnabled = True
        Me.lstManageCategories.Location = New System.Drawing.Point(9, 21)
        Me.lstManageCategories.Name = "lstManageCategories"
        Me.lstManageCategories.Size = New System.Drawing.Size(244, 186)
        Me.lstManageCategories.TabIndex = 0
        '
        'btnManageAddCategory
        '
        Me.btnManageAddCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnManageAddCategory.Location = New System.Drawing.Point(11, 256)
        Me.btnManageAddCategory.Name = "btnManageAddCategory"
        Me.btnManageAddCategory.Size = New System.Drawing.Size(73, 36)
        Me.btnManageAddCategory.TabIndex = 1
        Me.btnManageAddCategory.Text = "Add new"
        Me.btnManageAddCategory.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.Location = New System.Drawing.Point(11, 15)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(638, 37)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = resources.GetString("Label24.Text")
        '
        'grpPageExportResources
        '
        Me.grpPageExportResources.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageExportResources.Controls.Add(Me.btnExport)
        Me.grpPageExportResources.Controls.Add(Me.GroupBox21)
        Me.grpPageExportResources.Controls.Add(Me.GroupBox20)
        Me.grpPageExportResources.Controls.Add(Me.GroupBox19)
        Me.grpPageExportResources.Controls.Add(Me.Label25)
        Me.grpPageExportResources.Location = New System.Drawing.Point(7, 7)
        Me.grpPageExportResources.Name = "grpPageExportResources"
        Me.grpPageExportResources.Size = New System.Drawing.Size(663, 364)
        Me.grpPageExportResources.TabIndex = 16
        Me.grpPageExportResources.TabStop = False
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Location = New System.Drawing.Point(299, 318)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(144, 35)
        Me.btnExport.TabIndex = 6
        Me.btnExport.Text = "Export resource package..."
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox21.Controls.Add(Me.picExportIcon)
        Me.GroupBox21.Controls.Add(Me.lblExportResourceData)
        Me.GroupBox21.Location = New System.Drawing.Point(279, 51)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(184, 263)
        Me.GroupBox21.TabIndex = 5
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Resource Information"
        '
        'picExportIcon
        '
        Me.picExportIcon.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picExportIcon.Location = New System.Drawing.Point(60, 82)
        Me.picExportIcon.Name = "picExportIcon"
        Me.picExportIcon.Size = New System.Drawing.Size(64, 64)
        Me.picExportIcon.TabIndex = 1
        Me.picExportIcon.TabStop = False
        '
        'lblExportResourceData
        '
        Me.lblExportResourceData.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExportResourceData.Location = New System.Drawing.Point(5, 152)
        Me.lblExportResourceData.Name = "lblExportResourceData"
        Me.lblExportResourceData.Size = New System.Drawing.Size(172, 46)
        Me.lblExportResourceData.TabIndex = 0
        Me.lblExportResourceData.Text = "Label2"
        Me.lblExportResourceData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox20
        '
        Me.GroupBox20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox20.Controls.Add(Me.chkExportTemplates)
        Me.GroupBox20.Location = New System.Drawing.Point(466, 51)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(186, 304)
        Me.GroupBox20.TabIndex = 4
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Templates"
        '
        'chkExportTemplates
        '
        Me.chkExportTemplates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkExportTemplates.CheckOnClick = True
        Me.chkExportTemplates.FormattingEnabled = True
        Me.chkExportTemplates.Location = New System.Drawing.Point(6, 19)
        Me.chkExportTemplates.Name = "chkExportTemplates"
        Me.chkExportTemplates.Size = New System.Drawing.Size(174, 274)
        Me.chkExportTemplates.TabIndex = 0
        '
        'GroupBox19
        '
        Me.GroupBox19.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox19.Controls.Add(Me.btnExportSelectNone)
        Me.GroupBox19.Controls.Add(Me.chkExportResources)
        Me.GroupBox19.Controls.Add(Me.btnExportSelectAll)
        Me.GroupBox19.Location = New System.Drawing.Point(17, 51)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(256, 304)
        Me.GroupBox19.TabIndex = 3
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Resources"
        '
        'btnExportSelectNone
        '
        Me.btnExportSelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportSelectNone.Location = New System.Drawing.Point(154, 270)
        Me.btnExportSelectNone.Name = "btnExportSelectNone"
        Me.btnExportSelectNone.Size = New System.Drawing.Size(74, 28)
        Me.btnExportSelectNone.TabIndex = 2
        Me.btnExportSelectNone.Text = "Select None"
        Me.btnExportSelectNone.UseVisualStyleBackColor = True
        '
        'chkExportResources
        '
        Me.chkExportResources.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkExportResources.FormattingEnabled = True
        Me.chkExportResources.Location = New System.Drawing.Point(9, 17)
        Me.chkExportResources.Name = "chkExportResources"
        Me.chkExportResources.Size = New System.Drawing.Size(235, 244)
        Me.chkExportResources.TabIndex = 0
        '
        'btnExportSelectAll
        '
        Me.btnExportSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExportSelectAll.Location = New System.Drawing.Point(15, 270)
        Me.btnExportSelectAll.Name = "btnExportSelectAll"
        Me.btnExportSelectAll.Size = New System.Drawing.Size(74, 28)
        Me.btnExportSelectAll.TabIndex = 1
        Me.btnExportSelectAll.Text = "Select All"
        Me.btnExportSelectAll.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label25.Location = New System.Drawing.Point(11, 18)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(641, 39)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Select the resources and templates to be exported. The export file will contain a" & _
    "ll selected resources associated to the templates, for the users to not need to " & _
    "create them by themselves."
        '
        'grpPageAddNewResources
        '
        Me.grpPageAddNewResources.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageAddNewResources.Controls.Add(Me.optManuallyAddResources)
        Me.grpPageAddNewResources.Controls.Add(Me.Label29)
        Me.grpPageAddNewResources.Controls.Add(Me.Label28)
        Me.grpPageAddNewResources.Controls.Add(Me.optImportFolder)
        Me.grpPageAddNewResources.Controls.Add(Me.Label27)
        Me.grpPageAddNewResources.Controls.Add(Me.optImportRXGE)
        Me.grpPageAddNewResources.Controls.Add(Me.Label26)
        Me.grpPageAddNewResources.Location = New System.Drawing.Point(7, 7)
        Me.grpPageAddNewResources.Name = "grpPageAddNewResources"
        Me.grpPageAddNewResources.Size = New System.Drawing.Size(663, 364)
        Me.grpPageAddNewResources.TabIndex = 17
        Me.grpPageAddNewResources.TabStop = False
        '
        'optManuallyAddResources
        '
        Me.optManuallyAddResources.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optManuallyAddResources.AutoSize = True
        Me.optManuallyAddResources.Location = New System.Drawing.Point(17, 213)
        Me.optManuallyAddResources.Name = "optManuallyAddResources"
        Me.optManuallyAddResources.Size = New System.Drawing.Size(137, 17)
        Me.optManuallyAddResources.TabIndex = 12
        Me.optManuallyAddResources.Text = "Manually add resources"
        Me.optManuallyAddResources.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(37, 237)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(614, 34)
        Me.Label29.TabIndex = 11
        Me.Label29.Text = "If you've created resources that you wish to add to the generator, use this optio" & _
    "n. You will be guided step by step in order to easily add these resources."
        '
        'Label28
        '
        Me.Label28.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(36, 158)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(614, 34)
        Me.Label28.TabIndex = 11
        Me.Label28.Text = resources.GetString("Label28.Text")
        '
        'optImportFolder
        '
        Me.optImportFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optImportFolder.AutoSize = True
        Me.optImportFolder.Location = New System.Drawing.Point(16, 132)
        Me.optImportFolder.Name = "optImportFolder"
        Me.optImportFolder.Size = New System.Drawing.Size(136, 17)
        Me.optImportFolder.TabIndex = 10
        Me.optImportFolder.Text = "Import a resource folder"
        Me.optImportFolder.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(37, 78)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(614, 34)
        Me.Label27.TabIndex = 9
        Me.Label27.Text = resources.GetString("Label27.Text")
        '
        'optImportRXGE
        '
        Me.optImportRXGE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optImportRXGE.AutoSize = True
        Me.optImportRXGE.Checked = True
        Me.optImportRXGE.Location = New System.Drawing.Point(17, 55)
        Me.optImportRXGE.Name = "optImportRXGE"
        Me.optImportRXGE.Size = New System.Drawing.Size(112, 17)
        Me.optImportRXGE.TabIndex = 8
        Me.optImportRXGE.TabStop = True
        Me.optImportRXGE.Text = "Import a RXGE file"
        Me.optImportRXGE.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.Location = New System.Drawing.Point(14, 17)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(640, 31)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "In order to add new resources, please select the type of importation you want."
        '
        'grpPageImportRXGE
        '
        Me.grpPageImportRXGE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageImportRXGE.Controls.Add(Me.btnImportRXGEStart)
        Me.grpPageImportRXGE.Controls.Add(Me.GroupBox24)
        Me.grpPageImportRXGE.Controls.Add(Me.Label30)
        Me.grpPageImportRXGE.Controls.Add(Me.GroupBox22)
        Me.grpPageImportRXGE.Location = New System.Drawing.Point(7, 7)
        Me.grpPageImportRXGE.Name = "grpPageImportRXGE"
        Me.grpPageImportRXGE.Size = New System.Drawing.Size(663, 364)
        Me.grpPageImportRXGE.TabIndex = 18
        Me.grpPageImportRXGE.TabStop = False
        '
        'btnImportRXGEStart
        '
        Me.btnImportRXGEStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportRXGEStart.Location = New System.Drawing.Point(559, 173)
        Me.btnImportRXGEStart.Name = "btnImportRXGEStart"
        Me.btnImportRXGEStart.Size = New System.Drawing.Size(85, 51)
        Me.btnImportRXGEStart.TabIndex = 6
        Me.btnImportRXGEStart.Text = "Start Importation"
        Me.btnImportRXGEStart.UseVisualStyleBackColor = True
        '
        'GroupBox24
        '
        Me.GroupBox24.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox24.Controls.Add(Me.lblImportRXGECredits)
        Me.GroupBox24.Controls.Add(Me.Label31)
        Me.GroupBox24.Controls.Add(Me.Label32)
        Me.GroupBox24.Controls.Add(Me.picImportRXGEIcon)
        Me.GroupBox24.Controls.Add(Me.chkImportRXGEResources)
        Me.GroupBox24.Controls.Add(Me.chkImportRXGETemplates)
        Me.GroupBox24.Location = New System.Drawing.Point(33, 100)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(511, 258)
        Me.GroupBox24.TabIndex = 5
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Importation criteria"
        '
        'lblImportRXGECredits
        '
        Me.lblImportRXGECredits.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblImportRXGECredits.Location = New System.Drawing.Point(381, 133)
        Me.lblImportRXGECredits.Name = "lblImportRXGECredits"
        Me.lblImportRXGECredits.Size = New System.Drawing.Size(121, 37)
        Me.lblImportRXGECredits.TabIndex = 5
        Me.lblImportRXGECredits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(203, 22)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(58, 13)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "Resources"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(10, 22)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(56, 13)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "Templates"
        '
        'picImportRXGEIcon
        '
        Me.picImportRXGEIcon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picImportRXGEIcon.Location = New System.Drawing.Point(411, 61)
        Me.picImportRXGEIcon.Name = "picImportRXGEIcon"
        Me.picImportRXGEIcon.Size = New System.Drawing.Size(64, 64)
        Me.picImportRXGEIcon.TabIndex = 2
        Me.picImportRXGEIcon.TabStop = False
        '
        'chkImportRXGEResources
        '
        Me.chkImportRXGEResources.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkImportRXGEResources.FormattingEnabled = True
        Me.chkImportRXGEResources.Location = New System.Drawing.Point(205, 37)
        Me.chkImportRXGEResources.Name = "chkImportRXGEResources"
        Me.chkImportRXGEResources.Size = New System.Drawing.Size(165, 199)
        Me.chkImportRXGEResources.TabIndex = 1
        '
        'chkImportRXGETemplates
        '
        Me.chkImportRXGETemplates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkImportRXGETemplates.FormattingEnabled = True
        Me.chkImportRXGETemplates.Location = New System.Drawing.Point(13, 38)
        Me.chkImportRXGETemplates.Name = "chkImportRXGETemplates"
        Me.chkImportRXGETemplates.Size = New System.Drawing.Size(171, 199)
        Me.chkImportRXGETemplates.TabIndex = 0
        '
        'Label30
        '
        Me.Label30.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.Location = New System.Drawing.Point(13, 15)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(644, 33)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = resources.GetString("Label30.Text")
        '
        'GroupBox22
        '
        Me.GroupBox22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox22.Controls.Add(Me.btnImportRXGESelectFile)
        Me.GroupBox22.Controls.Add(Me.GroupBox23)
        Me.GroupBox22.Controls.Add(Me.lblImportRXGEFile)
        Me.GroupBox22.Location = New System.Drawing.Point(9, 49)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(641, 47)
        Me.GroupBox22.TabIndex = 3
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "File"
        '
        'btnImportRXGESelectFile
        '
        Me.btnImportRXGESelectFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportRXGESelectFile.Location = New System.Drawing.Point(526, 11)
        Me.btnImportRXGESelectFile.Name = "btnImportRXGESelectFile"
        Me.btnImportRXGESelectFile.Size = New System.Drawing.Size(108, 29)
        Me.btnImportRXGESelectFile.TabIndex = 2
        Me.btnImportRXGESelectFile.Text = "Select File..."
        Me.btnImportRXGESelectFile.UseVisualStyleBackColor = True
        '
        'GroupBox23
        '
        Me.GroupBox23.Location = New System.Drawing.Point(0, 75)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(196, 209)
        Me.GroupBox23.TabIndex = 1
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "GroupBox23"
        '
        'lblImportRXGEFile
        '
        Me.lblImportRXGEFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblImportRXGEFile.AutoSize = True
        Me.lblImportRXGEFile.Location = New System.Drawing.Point(10, 20)
        Me.lblImportRXGEFile.Name = "lblImportRXGEFile"
        Me.lblImportRXGEFile.Size = New System.Drawing.Size(37, 13)
        Me.lblImportRXGEFile.TabIndex = 0
        Me.lblImportRXGEFile.Text = "Select"
        '
        'grpPageImportDirectory
        '
        Me.grpPageImportDirectory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageImportDirectory.Controls.Add(Me.lblImportDirStatus)
        Me.grpPageImportDirectory.Controls.Add(Me.pBarImportDir)
        Me.grpPageImportDirectory.Controls.Add(Me.btnImportDirStart)
        Me.grpPageImportDirectory.Controls.Add(Me.GroupBox25)
        Me.grpPageImportDirectory.Controls.Add(Me.Label35)
        Me.grpPageImportDirectory.Location = New System.Drawing.Point(7, 7)
        Me.grpPageImportDirectory.Name = "grpPageImportDirectory"
        Me.grpPageImportDirectory.Size = New System.Drawing.Size(663, 364)
        Me.grpPageImportDirectory.TabIndex = 19
        Me.grpPageImportDirectory.TabStop = False
        '
        'lblImportDirStatus
        '
        Me.lblImportDirStatus.AutoSize = True
        Me.lblImportDirStatus.Location = New System.Drawing.Point(22, 227)
        Me.lblImportDirStatus.Name = "lblImportDirStatus"
        Me.lblImportDirStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblImportDirStatus.TabIndex = 14
        '
        'pBarImportDir
        '
        Me.pBarImportDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBarImportDir.Location = New System.Drawing.Point(18, 298)
        Me.pBarImportDir.Name = "pBarImportDir"
        Me.pBarImportDir.Size = New System.Drawing.Size(630, 24)
        Me.pBarImportDir.TabIndex = 13
        Me.pBarImportDir.Visible = False
        '
        'btnImportDirStart
        '
        Me.btnImportDirStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportDirStart.Enabled = False
        Me.btnImportDirStart.Location = New System.Drawing.Point(246, 252)
        Me.btnImportDirStart.Name = "btnImportDirStart"
        Me.btnImportDirStart.Size = New System.Drawing.Size(151, 30)
        Me.btnImportDirStart.TabIndex = 12
        Me.btnImportDirStart.Text = "Start Importation"
        Me.btnImportDirStart.UseVisualStyleBackColor = True
        '
        'GroupBox25
        '
        Me.GroupBox25.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox25.Controls.Add(Me.txtImportDirCredits)
        Me.GroupBox25.Controls.Add(Me.txtImportDirName)
        Me.GroupBox25.Controls.Add(Me.Label36)
        Me.GroupBox25.Controls.Add(Me.Label33)
        Me.GroupBox25.Controls.Add(Me.Label34)
        Me.GroupBox25.Controls.Add(Me.btnImportDirBrowse)
        Me.GroupBox25.Controls.Add(Me.txtImportDirFolder)
        Me.GroupBox25.Location = New System.Drawing.Point(13, 128)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(636, 74)
        Me.GroupBox25.TabIndex = 11
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Importation properties"
        '
        'txtImportDirCredits
        '
        Me.txtImportDirCredits.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtImportDirCredits.Location = New System.Drawing.Point(340, 47)
        Me.txtImportDirCredits.Name = "txtImportDirCredits"
        Me.txtImportDirCredits.Size = New System.Drawing.Size(185, 20)
        Me.txtImportDirCredits.TabIndex = 4
        '
        'txtImportDirName
        '
        Me.txtImportDirName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtImportDirName.Location = New System.Drawing.Point(57, 47)
        Me.txtImportDirName.Name = "txtImportDirName"
        Me.txtImportDirName.Size = New System.Drawing.Size(191, 20)
        Me.txtImportDirName.TabIndex = 4
        '
        'Label36
        '
        Me.Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(296, 50)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(45, 13)
        Me.Label36.TabIndex = 3
        Me.Label36.Text = "Credits :"
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(6, 47)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(41, 13)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "Name :"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 25)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(42, 13)
        Me.Label34.TabIndex = 2
        Me.Label34.Text = "Folder :"
        '
        'btnImportDirBrowse
        '
        Me.btnImportDirBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportDirBrowse.Location = New System.Drawing.Point(537, 21)
        Me.btnImportDirBrowse.Name = "btnImportDirBrowse"
        Me.btnImportDirBrowse.Size = New System.Drawing.Size(82, 20)
        Me.btnImportDirBrowse.TabIndex = 1
        Me.btnImportDirBrowse.Text = "Browse..."
        Me.btnImportDirBrowse.UseVisualStyleBackColor = True
        '
        'txtImportDirFolder
        '
        Me.txtImportDirFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtImportDirFolder.Location = New System.Drawing.Point(57, 22)
        Me.txtImportDirFolder.Name = "txtImportDirFolder"
        Me.txtImportDirFolder.Size = New System.Drawing.Size(468, 20)
        Me.txtImportDirFolder.TabIndex = 0
        '
        'Label35
        '
        Me.Label35.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label35.Location = New System.Drawing.Point(17, 15)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(642, 107)
        Me.Label35.TabIndex = 10
        Me.Label35.Text = resources.GetString("Label35.Text")
        '
        'grpPageAddManualResources
        '
        Me.grpPageAddManualResources.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageAddManualResources.Controls.Add(Me.GroupBox26)
        Me.grpPageAddManualResources.Controls.Add(Me.Label41)
        Me.grpPageAddManualResources.Controls.Add(Me.grpGeneralInformation)
        Me.grpPageAddManualResources.Location = New System.Drawing.Point(7, 7)
        Me.grpPageAddManualResources.Name = "grpPageAddManualResources"
        Me.grpPageAddManualResources.Size = New System.Drawing.Size(663, 364)
        Me.grpPageAddManualResources.TabIndex = 20
        Me.grpPageAddManualResources.TabStop = False
        '
        'GroupBox26
        '
        Me.GroupBox26.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox26.Controls.Add(Me.chkAddManualTemplates)
        Me.GroupBox26.Location = New System.Drawing.Point(386, 77)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(211, 263)
        Me.GroupBox26.TabIndex = 16
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "Templates"
        '
        'chkAddManualTemplates
        '
        Me.chkAddManualTemplates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAddManualTemplates.CheckOnClick = True
        Me.chkAddManualTemplates.FormattingEnabled = True
        Me.chkAddManualTemplates.Location = New System.Drawing.Point(11, 21)
        Me.chkAddManualTemplates.Name = "chkAddManualTemplates"
        Me.chkAddManualTemplates.Size = New System.Drawing.Size(183, 229)
        Me.chkAddManualTemplates.TabIndex = 7
        '
        'Label41
        '
        Me.Label41.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label41.Location = New System.Drawing.Point(9, 20)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(642, 45)
        Me.Label41.TabIndex = 15
        Me.Label41.Text = resources.GetString("Label41.Text")
        '
        'grpGeneralInformation
        '
        Me.grpGeneralInformation.Controls.Add(Me.cmbAddManualResourcePart)
        Me.grpGeneralInformation.Controls.Add(Me.txtAddManualCredits)
        Me.grpGeneralInformation.Controls.Add(Me.lblAddManualCredits)
        Me.grpGeneralInformation.Controls.Add(Me.grpAddManualIcon)
        Me.grpGeneralInformation.Controls.Add(Me.lblAddManualName)
        Me.grpGeneralInformation.Controls.Add(Me.txtAddManualResourceName)
        Me.grpGeneralInformation.Controls.Add(Me.Label39)
        Me.grpGeneralInformation.Controls.Add(Me.Label40)
        Me.grpGeneralInformation.Controls.Add(Me.cmbAddManualResourceCategory)
        Me.grpGeneralInformation.Location = New System.Drawing.Point(105, 77)
        Me.grpGeneralInformation.Name = "grpGeneralInformation"
        Me.grpGeneralInformation.Size = New System.Drawing.Size(265, 213)
        Me.grpGeneralInformation.TabIndex = 14
        Me.grpGeneralInformation.TabStop = False
        Me.grpGeneralInformation.Text = "General information"
        '
        'cmbAddManualResourcePart
        '
        Me.cmbAddManualResourcePart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAddManualResourcePart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAddManualResourcePart.FormattingEnabled = True
        Me.cmbAddManualResourcePart.Location = New System.Drawing.Point(64, 97)
        Me.cmbAddManualResourcePart.Name = "cmbAddManualResourcePart"
        Me.cmbAddManualResourcePart.Size = New System.Drawing.Size(190, 21)
        Me.cmbAddManualResourcePart.TabIndex = 4
        '
        'txtAddManualCredits
        '
        Me.txtAddManualCredits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddManualCredits.Location = New System.Drawing.Point(65, 45)
        Me.txtAddManualCredits.Name = "txtAddManualCredits"
        Me.txtAddManualCredits.Size = New System.Drawing.Size(190, 20)
        Me.txtAddManualCredits.TabIndex = 2
        '
        'lblAddManualCredits
        '
        Me.lblAddManualCredits.AutoSize = True
        Me.lblAddManualCredits.Location = New System.Drawing.Point(13, 48)
        Me.lblAddManualCredits.Name = "lblAddManualCredits"
        Me.lblAddManualCredits.Size = New System.Drawing.Size(49, 13)
        Me.lblAddManualCredits.TabIndex = 13
        Me.lblAddManualCredits.Text = "Credit to:"
        '
        'grpAddManualIcon
        '
        Me.grpAddManualIcon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAddManualIcon.Controls.Add(Me.btnAddManualRemoveIcon)
        Me.grpAddManualIcon.Controls.Add(Me.btnAddManualImportIcon)
        Me.grpAddManualIcon.Controls.Add(Me.picAddManualIcon)
        Me.grpAddManualIcon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpAddManualIcon.Location = New System.Drawing.Point(8, 117)
        Me.grpAddManualIcon.Name = "grpAddManualIcon"
        Me.grpAddManualIcon.Size = New System.Drawing.Size(246, 86)
        Me.grpAddManualIcon.TabIndex = 12
        Me.grpAddManualIcon.TabStop = False
        Me.grpAddManualIcon.Text = "Icon"
        '
        'btnAddManualRemoveIcon
        '
        Me.btnAddManualRemoveIcon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddManualRemoveIcon.Location = New System.Drawing.Point(79, 51)
        Me.btnAddManualRemoveIcon.Name = "btnAddManualRemoveIcon"
        Me.btnAddManualRemoveIcon.Size = New System.Drawing.Size(160, 28)
        Me.btnAddManualRemoveIcon.TabIndex = 6
        Me.btnAddManualRemoveIcon.Text = "Remove icon"
        Me.btnAddManualRemoveIcon.UseVisualStyleBackColor = True
        '
        'btnAddManualImportIcon
        '
        Me.btnAddManualImportIcon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddManualImportIcon.Location = New System.Drawing.Point(79, 15)
        Me.btnAddManualImportIcon.Name = "btnAddManualImportIcon"
        Me.btnAddManualImportIcon.Size = New System.Drawing.Size(161, 29)
        Me.btnAddManualImportIcon.TabIndex = 5
        Me.btnAddManualImportIcon.Text = "Import icon..."
        Me.btnAddManualImportIcon.UseVisualStyleBackColor = True
        '
        'picAddManualIcon
        '
        Me.picAddManualIcon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picAddManualIcon.Location = New System.Drawing.Point(9, 16)
        Me.picAddManualIcon.Name = "picAddManualIcon"
        Me.picAddManualIcon.Size = New System.Drawing.Size(64, 64)
        Me.picAddManualIcon.TabIndex = 0
        Me.picAddManualIcon.TabStop = False
        '
        'lblAddManualName
        '
        Me.lblAddManualName.AutoSize = True
        Me.lblAddManualName.Location = New System.Drawing.Point(24, 22)
        Me.lblAddManualName.Name = "lblAddManualName"
        Me.lblAddManualName.Size = New System.Drawing.Size(38, 13)
        Me.lblAddManualName.TabIndex = 0
        Me.lblAddManualName.Text = "Name:"
        '
        'txtAddManualResourceName
        '
        Me.txtAddManualResourceName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddManualResourceName.Location = New System.Drawing.Point(65, 20)
        Me.txtAddManualResourceName.Name = "txtAddManualResourceName"
        Me.txtAddManualResourceName.Size = New System.Drawing.Size(190, 20)
        Me.txtAddManualResourceName.TabIndex = 1
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(10, 75)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(52, 13)
        Me.Label39.TabIndex = 2
        Me.Label39.Text = "Category:"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(30, 102)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(29, 13)
        Me.Label40.TabIndex = 3
        Me.Label40.Text = "Part:"
        '
        'cmbAddManualResourceCategory
        '
        Me.cmbAddManualResourceCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAddManualResourceCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAddManualResourceCategory.FormattingEnabled = True
        Me.cmbAddManualResourceCategory.Location = New System.Drawing.Point(64, 69)
        Me.cmbAddManualResourceCategory.Name = "cmbAddManualResourceCategory"
        Me.cmbAddManualResourceCategory.Size = New System.Drawing.Size(190, 21)
        Me.cmbAddManualResourceCategory.TabIndex = 3
        '
        'grpPageAddManualMask
        '
        Me.grpPageAddManualMask.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageAddManualMask.Controls.Add(Me.pnlAddManualMask)
        Me.grpPageAddManualMask.Controls.Add(Me.lblAddManualMask)
        Me.grpPageAddManualMask.Location = New System.Drawing.Point(7, 7)
        Me.grpPageAddManualMask.Name = "grpPageAddManualMask"
        Me.grpPageAddManualMask.Size = New System.Drawing.Size(663, 364)
        Me.grpPageAddManualMask.TabIndex = 21
        Me.grpPageAddManualMask.TabStop = False
        '
        'pnlAddManualMask
        '
        Me.pnlAddManualMask.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAddManualMask.AutoScroll = True
        Me.pnlAddManualMask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAddManualMask.Location = New System.Drawing.Point(20, 77)
        Me.pnlAddManualMask.Name = "pnlAddManualMask"
        Me.pnlAddManualMask.Size = New System.Drawing.Size(631, 280)
        Me.pnlAddManualMask.TabIndex = 1
        '
        'lblAddManualMask
        '
        Me.lblAddManualMask.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAddManualMask.Location = New System.Drawing.Point(15, 18)
        Me.lblAddManualMask.Name = "lblAddManualMask"
        Me.lblAddManualMask.Size = New System.Drawing.Size(635, 58)
        Me.lblAddManualMask.TabIndex = 0
        Me.lblAddManualMask.Text = "Please select the files you want to import for each section of the panel."
        '
        'grpPageAddManualFiles
        '
        Me.grpPageAddManualFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageAddManualFiles.Controls.Add(Me.pnlAddManualFiles)
        Me.grpPageAddManualFiles.Controls.Add(Me.Label37)
        Me.grpPageAddManualFiles.Location = New System.Drawing.Point(7, 7)
        Me.grpPageAddManualFiles.Name = "grpPageAddManualFiles"
        Me.grpPageAddManualFiles.Size = New System.Drawing.Size(663, 364)
        Me.grpPageAddManualFiles.TabIndex = 22
        Me.grpPageAddManualFiles.TabStop = False
        '
        'pnlAddManualFiles
        '
        Me.pnlAddManualFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAddManualFiles.AutoScroll = True
        Me.pnlAddManualFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAddManualFiles.Location = New System.Drawing.Point(20, 77)
        Me.pnlAddManualFiles.Name = "pnlAddManualFiles"
        Me.pnlAddManualFiles.Size = New System.Drawing.Size(631, 280)
        Me.pnlAddManualFiles.TabIndex = 1
        '
        'Label37
        '
        Me.Label37.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label37.Location = New System.Drawing.Point(15, 18)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(635, 58)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = resources.GetString("Label37.Text")
        '
        'imlMaskFile
        '
        Me.imlMaskFile.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlMaskFile.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlMaskFile.TransparentColor = System.Drawing.Color.Transparent
        '
        'grpManageResources
        '
        Me.grpManageResources.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpManageResources.Controls.Add(Me.btnManageResourcesEdit)
        Me.grpManageResources.Controls.Add(Me.Label45)
        Me.grpManageResources.Controls.Add(Me.btnManageResourceDelete)
        Me.grpManageResources.Controls.Add(Me.btnManageResourceDown)
        Me.grpManageResources.Controls.Add(Me.btnManageResourceUp)
        Me.grpManageResources.Controls.Add(Me.GroupBox27)
        Me.grpManageResources.Controls.Add(Me.GroupBox28)
        Me.grpManageResources.Location = New System.Drawing.Point(7, 7)
        Me.grpManageResources.Name = "grpManageResources"
        Me.grpManageResources.Size = New System.Drawing.Size(663, 364)
        Me.grpManageResources.TabIndex = 23
        Me.grpManageResources.TabStop = False
        '
        'btnManageResourcesEdit
        '
        Me.btnManageResourcesEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnManageResourcesEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnManageResourcesEdit.Location = New System.Drawing.Point(327, 315)
        Me.btnManageResourcesEdit.Name = "btnManageResourcesEdit"
        Me.btnManageResourcesEdit.Size = New System.Drawing.Size(32, 38)
        Me.btnManageResourcesEdit.TabIndex = 8
        Me.btnManageResourcesEdit.Text = "✎"
        Me.btnManageResourcesEdit.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label45.Location = New System.Drawing.Point(12, 14)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(642, 43)
        Me.Label45.TabIndex = 7
        Me.Label45.Text = resources.GetString("Label45.Text")
        '
        'btnManageResourceDelete
        '
        Me.btnManageResourceDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnManageResourceDelete.Location = New System.Drawing.Point(326, 237)
        Me.btnManageResourceDelete.Name = "btnManageResourceDelete"
        Me.btnManageResourceDelete.Size = New System.Drawing.Size(33, 33)
        Me.btnManageResourceDelete.TabIndex = 6
        Me.btnManageResourceDelete.Text = "X"
        Me.btnManageResourceDelete.UseVisualStyleBackColor = True
        '
        'btnManageResourceDown
        '
        Me.btnManageResourceDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnManageResourceDown.Location = New System.Drawing.Point(326, 187)
        Me.btnManageResourceDown.Name = "btnManageResourceDown"
        Me.btnManageResourceDown.Size = New System.Drawing.Size(33, 35)
        Me.btnManageResourceDown.TabIndex = 5
        Me.btnManageResourceDown.Text = "↓"
        Me.btnManageResourceDown.UseVisualStyleBackColor = True
        '
        'btnManageResourceUp
        '
        Me.btnManageResourceUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnManageResourceUp.Location = New System.Drawing.Point(326, 140)
        Me.btnManageResourceUp.Name = "btnManageResourceUp"
        Me.btnManageResourceUp.Size = New System.Drawing.Size(33, 35)
        Me.btnManageResourceUp.TabIndex = 4
        Me.btnManageResourceUp.Text = "↑"
        Me.btnManageResourceUp.UseVisualStyleBackColor = True
        '
        'GroupBox27
        '
        Me.GroupBox27.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox27.Controls.Add(Me.lsvResourceList)
        Me.GroupBox27.Location = New System.Drawing.Point(13, 58)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(306, 297)
        Me.GroupBox27.TabIndex = 0
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Resources"
        '
        'lsvResourceList
        '
        Me.lsvResourceList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvResourceList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCategory, Me.colPart, Me.colName, Me.colAuthor})
        Me.lsvResourceList.FullRowSelect = True
        Me.lsvResourceList.GridLines = True
        Me.lsvResourceList.HideSelection = False
        Me.lsvResourceList.Location = New System.Drawing.Point(8, 19)
        Me.lsvResourceList.Name = "lsvResourceList"
        Me.lsvResourceList.Size = New System.Drawing.Size(288, 272)
        Me.lsvResourceList.TabIndex = 0
        Me.lsvResourceList.UseCompatibleStateImageBehavior = False
        Me.lsvResourceList.View = System.Windows.Forms.View.Details
        '
        'colCategory
        '
        Me.colCategory.Text = "Category"
        '
        'colPart
        '
        Me.colPart.Text = "Part"
        '
        'colName
        '
        Me.colName.Text = "Name"
        '
        'colAuthor
        '
        Me.colAuthor.Text = "Author"
        Me.colAuthor.Width = 64
        '
        'GroupBox28
        '
        Me.GroupBox28.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox28.Controls.Add(Me.chkManageResourcesAuthors)
        Me.GroupBox28.Controls.Add(Me.Label44)
        Me.GroupBox28.Controls.Add(Me.Label43)
        Me.GroupBox28.Controls.Add(Me.GroupBox29)
        Me.GroupBox28.Controls.Add(Me.Label42)
        Me.GroupBox28.Controls.Add(Me.chkManageResourcesParts)
        Me.GroupBox28.Controls.Add(Me.chkManageResourcesCategories)
        Me.GroupBox28.Location = New System.Drawing.Point(370, 57)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(285, 300)
        Me.GroupBox28.TabIndex = 3
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Filters"
        '
        'chkManageResourcesAuthors
        '
        Me.chkManageResourcesAuthors.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkManageResourcesAuthors.CheckOnClick = True
        Me.chkManageResourcesAuthors.FormattingEnabled = True
        Me.chkManageResourcesAuthors.Location = New System.Drawing.Point(146, 166)
        Me.chkManageResourcesAuthors.Name = "chkManageResourcesAuthors"
        Me.chkManageResourcesAuthors.Size = New System.Drawing.Size(120, 124)
        Me.chkManageResourcesAuthors.TabIndex = 5
        '
        'Label44
        '
        Me.Label44.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(177, 149)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(43, 13)
        Me.Label44.TabIndex = 4
        Me.Label44.Text = "Authors"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(151, 17)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(31, 13)
        Me.Label43.TabIndex = 3
        Me.Label43.Text = "Parts"
        '
        'GroupBox29
        '
        Me.GroupBox29.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox29.Controls.Add(Me.picIcon)
        Me.GroupBox29.Location = New System.Drawing.Point(11, 148)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(124, 143)
        Me.GroupBox29.TabIndex = 2
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "Preview"
        '
        'picIcon
        '
        Me.picIcon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picIcon.Location = New System.Drawing.Point(30, 39)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(64, 64)
        Me.picIcon.TabIndex = 1
        Me.picIcon.TabStop = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(9, 17)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(57, 13)
        Me.Label42.TabIndex = 2
        Me.Label42.Text = "Categories"
        '
        'chkManageResourcesParts
        '
        Me.chkManageResourcesParts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkManageResourcesParts.CheckOnClick = True
        Me.chkManageResourcesParts.FormattingEnabled = True
        Me.chkManageResourcesParts.Location = New System.Drawing.Point(151, 39)
        Me.chkManageResourcesParts.Name = "chkManageResourcesParts"
        Me.chkManageResourcesParts.Size = New System.Drawing.Size(118, 94)
        Me.chkManageResourcesParts.TabIndex = 1
        '
        'chkManageResourcesCategories
        '
        Me.chkManageResourcesCategories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkManageResourcesCategories.CheckOnClick = True
        Me.chkManageResourcesCategories.FormattingEnabled = True
        Me.chkManageResourcesCategories.Location = New System.Drawing.Point(11, 39)
        Me.chkManageResourcesCategories.Name = "chkManageResourcesCategories"
        Me.chkManageResourcesCategories.Size = New System.Drawing.Size(127, 94)
        Me.chkManageResourcesCategories.TabIndex = 0
        '
        'grpPageManageTemplates
        '
        Me.grpPageManageTemplates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageManageTemplates.Controls.Add(Me.GroupBox31)
        Me.grpPageManageTemplates.Controls.Add(Me.GroupBox30)
        Me.grpPageManageTemplates.Controls.Add(Me.Label47)
        Me.grpPageManageTemplates.Location = New System.Drawing.Point(7, 7)
        Me.grpPageManageTemplates.Name = "grpPageManageTemplates"
        Me.grpPageManageTemplates.Size = New System.Drawing.Size(663, 364)
        Me.grpPageManageTemplates.TabIndex = 24
        Me.grpPageManageTemplates.TabStop = False
        Me.grpPageManageTemplates.Visible = False
        '
        'GroupBox31
        '
        Me.GroupBox31.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox31.Controls.Add(Me.lblManageTemplateSize)
        Me.GroupBox31.Controls.Add(Me.lblManageTemplatePosition)
        Me.GroupBox31.Controls.Add(Me.Label48)
        Me.GroupBox31.Controls.Add(Me.btnManageTemplateDelete)
        Me.GroupBox31.Controls.Add(Me.txtManageTemplatePosY)
        Me.GroupBox31.Controls.Add(Me.txtManageTemplatePosX)
        Me.GroupBox31.Controls.Add(Me.txtManageTemplateElemY)
        Me.GroupBox31.Controls.Add(Me.txtManageTemplateElemX)
        Me.GroupBox31.Controls.Add(Me.lblManageTemplateElems)
        Me.GroupBox31.Controls.Add(Me.Label50)
        Me.GroupBox31.Controls.Add(Me.Label49)
        Me.GroupBox31.Controls.Add(Me.txtManageTemplateName)
        Me.GroupBox31.Controls.Add(Me.lblManageTemplateName)
        Me.GroupBox31.Controls.Add(Me.btnManageTemplateEdit)
        Me.GroupBox31.Controls.Add(Me.lstManageTemplateList)
        Me.GroupBox31.Location = New System.Drawing.Point(468, 62)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(186, 293)
        Me.GroupBox31.TabIndex = 2
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "Edition of parts and drawing orders"
        '
        'lblManageTemplateSize
        '
        Me.lblManageTemplateSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblManageTemplateSize.AutoSize = True
        Me.lblManageTemplateSize.Location = New System.Drawing.Point(60, 172)
        Me.lblManageTemplateSize.Name = "lblManageTemplateSize"
        Me.lblManageTemplateSize.Size = New System.Drawing.Size(45, 13)
        Me.lblManageTemplateSize.TabIndex = 27
        Me.lblManageTemplateSize.Text = "Label50"
        '
        'lblManageTemplatePosition
        '
        Me.lblManageTemplatePosition.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblManageTemplatePosition.AutoSize = True
        Me.lblManageTemplatePosition.Location = New System.Drawing.Point(13, 196)
        Me.lblManageTemplatePosition.Name = "lblManageTemplatePosition"
        Me.lblManageTemplatePosition.Size = New System.Drawing.Size(44, 13)
        Me.lblManageTemplatePosition.TabIndex = 26
        Me.lblManageTemplatePosition.Text = "Position"
        '
        'Label48
        '
        Me.Label48.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(25, 172)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(27, 13)
        Me.Label48.TabIndex = 26
        Me.Label48.Text = "Size"
        '
        'btnManageTemplateDelete
        '
        Me.btnManageTemplateDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnManageTemplateDelete.Location = New System.Drawing.Point(152, 106)
        Me.btnManageTemplateDelete.Name = "btnManageTemplateDelete"
        Me.btnManageTemplateDelete.Size = New System.Drawing.Size(25, 25)
        Me.btnManageTemplateDelete.TabIndex = 25
        Me.btnManageTemplateDelete.Text = "×"
        Me.btnManageTemplateDelete.UseVisualStyleBackColor = True
        '
        'txtManageTemplatePosY
        '
        Me.txtManageTemplatePosY.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtManageTemplatePosY.Location = New System.Drawing.Point(132, 192)
        Me.txtManageTemplatePosY.Name = "txtManageTemplatePosY"
        Me.txtManageTemplatePosY.Size = New System.Drawing.Size(44, 20)
        Me.txtManageTemplatePosY.TabIndex = 24
        '
        'txtManageTemplatePosX
        '
        Me.txtManageTemplatePosX.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtManageTemplatePosX.Location = New System.Drawing.Point(61, 192)
        Me.txtManageTemplatePosX.Name = "txtManageTemplatePosX"
        Me.txtManageTemplatePosX.Size = New System.Drawing.Size(45, 20)
        Me.txtManageTemplatePosX.TabIndex = 23
        '
        'txtManageTemplateElemY
        '
        Me.txtManageTemplateElemY.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtManageTemplateElemY.Location = New System.Drawing.Point(132, 220)
        Me.txtManageTemplateElemY.Name = "txtManageTemplateElemY"
        Me.txtManageTemplateElemY.Size = New System.Drawing.Size(45, 20)
        Me.txtManageTemplateElemY.TabIndex = 24
        '
        'txtManageTemplateElemX
        '
        Me.txtManageTemplateElemX.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtManageTemplateElemX.Location = New System.Drawing.Point(61, 220)
        Me.txtManageTemplateElemX.Name = "txtManageTemplateElemX"
        Me.txtManageTemplateElemX.Size = New System.Drawing.Size(45, 20)
        Me.txtManageTemplateElemX.TabIndex = 23
        '
        'lblManageTemplateElems
        '
        Me.lblManageTemplateElems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblManageTemplateElems.Location = New System.Drawing.Point(7, 216)
        Me.lblManageTemplateElems.Name = "lblManageTemplateElems"
        Me.lblManageTemplateElems.Size = New System.Drawing.Size(58, 32)
        Me.lblManageTemplateElems.TabIndex = 22
        Me.lblManageTemplateElems.Text = "Elements per sheet"
        '
        'Label50
        '
        Me.Label50.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(114, 196)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(10, 13)
        Me.Label50.TabIndex = 21
        Me.Label50.Text = ";"
        '
        'Label49
        '
        Me.Label49.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(114, 223)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(12, 13)
        Me.Label49.TabIndex = 21
        Me.Label49.Text = "x"
        '
        'txtManageTemplateName
        '
        Me.txtManageTemplateName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtManageTemplateName.Location = New System.Drawing.Point(61, 145)
        Me.txtManageTemplateName.Name = "txtManageTemplateName"
        Me.txtManageTemplateName.Size = New System.Drawing.Size(113, 20)
        Me.txtManageTemplateName.TabIndex = 20
        '
        'lblManageTemplateName
        '
        Me.lblManageTemplateName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblManageTemplateName.AutoSize = True
        Me.lblManageTemplateName.Location = New System.Drawing.Point(15, 148)
        Me.lblManageTemplateName.Name = "lblManageTemplateName"
        Me.lblManageTemplateName.Size = New System.Drawing.Size(35, 13)
        Me.lblManageTemplateName.TabIndex = 19
        Me.lblManageTemplateName.Text = "Name"
        '
        'btnManageTemplateEdit
        '
        Me.btnManageTemplateEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnManageTemplateEdit.Location = New System.Drawing.Point(6, 263)
        Me.btnManageTemplateEdit.Name = "btnManageTemplateEdit"
        Me.btnManageTemplateEdit.Size = New System.Drawing.Size(171, 24)
        Me.btnManageTemplateEdit.TabIndex = 1
        Me.btnManageTemplateEdit.Text = "Edit parts and drawing order..."
        Me.btnManageTemplateEdit.UseVisualStyleBackColor = True
        '
        'lstManageTemplateList
        '
        Me.lstManageTemplateList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstManageTemplateList.FormattingEnabled = True
        Me.lstManageTemplateList.IntegralHeight = False
        Me.lstManageTemplateList.Location = New System.Drawing.Point(10, 23)
        Me.lstManageTemplateList.Name = "lstManageTemplateList"
        Me.lstManageTemplateList.Size = New System.Drawing.Size(137, 108)
        Me.lstManageTemplateList.TabIndex = 0
        '
        'GroupBox30
        '
        Me.GroupBox30.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox30.Controls.Add(Me.pnlManageTemplates)
        Me.GroupBox30.Location = New System.Drawing.Point(11, 62)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(446, 291)
        Me.GroupBox30.TabIndex = 1
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "Template positioning"
        '
        'pnlManageTemplates
        '
        Me.pnlManageTemplates.AllowDrop = True
        Me.pnlManageTemplates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlManageTemplates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlManageTemplates.Location = New System.Drawing.Point(13, 16)
        Me.pnlManageTemplates.Name = "pnlManageTemplates"
        Me.pnlManageTemplates.Size = New System.Drawing.Size(425, 267)
        Me.pnlManageTemplates.TabIndex = 6
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(14, 16)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(639, 49)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = resources.GetString("Label47.Text")
        '
        'grpPageEditResources
        '
        Me.grpPageEditResources.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageEditResources.Controls.Add(Me.GroupBox33)
        Me.grpPageEditResources.Controls.Add(Me.Label54)
        Me.grpPageEditResources.Controls.Add(Me.pnlEditResources)
        Me.grpPageEditResources.Controls.Add(Me.GroupBox32)
        Me.grpPageEditResources.Location = New System.Drawing.Point(7, 7)
        Me.grpPageEditResources.Name = "grpPageEditResources"
        Me.grpPageEditResources.Size = New System.Drawing.Size(663, 364)
        Me.grpPageEditResources.TabIndex = 25
        Me.grpPageEditResources.TabStop = False
        '
        'GroupBox33
        '
        Me.GroupBox33.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox33.Controls.Add(Me.lstEditResourceTemplates)
        Me.GroupBox33.Location = New System.Drawing.Point(11, 207)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(205, 141)
        Me.GroupBox33.TabIndex = 3
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "Templates"
        '
        'lstEditResourceTemplates
        '
        Me.lstEditResourceTemplates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstEditResourceTemplates.FormattingEnabled = True
        Me.lstEditResourceTemplates.Location = New System.Drawing.Point(12, 22)
        Me.lstEditResourceTemplates.Name = "lstEditResourceTemplates"
        Me.lstEditResourceTemplates.Size = New System.Drawing.Size(181, 108)
        Me.lstEditResourceTemplates.TabIndex = 0
        '
        'Label54
        '
        Me.Label54.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label54.Location = New System.Drawing.Point(12, 17)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(645, 31)
        Me.Label54.TabIndex = 2
        Me.Label54.Text = resources.GetString("Label54.Text")
        '
        'pnlEditResources
        '
        Me.pnlEditResources.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlEditResources.AutoScroll = True
        Me.pnlEditResources.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEditResources.Location = New System.Drawing.Point(225, 55)
        Me.pnlEditResources.Name = "pnlEditResources"
        Me.pnlEditResources.Size = New System.Drawing.Size(431, 298)
        Me.pnlEditResources.TabIndex = 1
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.Add(Me.btnEditResourceRemoveIcon)
        Me.GroupBox32.Controls.Add(Me.btnEditResourceImportIcon)
        Me.GroupBox32.Controls.Add(Me.picEditResourceIcon)
        Me.GroupBox32.Controls.Add(Me.lblEditResourcePart)
        Me.GroupBox32.Controls.Add(Me.lblEditResourceCategory)
        Me.GroupBox32.Controls.Add(Me.lblEditResourceName)
        Me.GroupBox32.Location = New System.Drawing.Point(11, 51)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(208, 153)
        Me.GroupBox32.TabIndex = 0
        Me.GroupBox32.TabStop = False
        Me.GroupBox32.Text = "General Information"
        '
        'btnEditResourceRemoveIcon
        '
        Me.btnEditResourceRemoveIcon.Location = New System.Drawing.Point(81, 114)
        Me.btnEditResourceRemoveIcon.Name = "btnEditResourceRemoveIcon"
        Me.btnEditResourceRemoveIcon.Size = New System.Drawing.Size(119, 25)
        Me.btnEditResourceRemoveIcon.TabIndex = 4
        Me.btnEditResourceRemoveIcon.Text = "Remove icon"
        Me.btnEditResourceRemoveIcon.UseVisualStyleBackColor = True
        '
        'btnEditResourceImportIcon
        '
        Me.btnEditResourceImportIcon.Location = New System.Drawing.Point(81, 82)
        Me.btnEditResourceImportIcon.Name = "btnEditResourceImportIcon"
        Me.btnEditResourceImportIcon.Size = New System.Drawing.Size(119, 25)
        Me.btnEditResourceImportIcon.TabIndex = 3
        Me.btnEditResourceImportIcon.Text = "Import icon..."
        Me.btnEditResourceImportIcon.UseVisualStyleBackColor = True
        '
        'picEditResourceIcon
        '
        Me.picEditResourceIcon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picEditResourceIcon.Location = New System.Drawing.Point(11, 79)
        Me.picEditResourceIcon.Name = "picEditResourceIcon"
        Me.picEditResourceIcon.Size = New System.Drawing.Size(64, 64)
        Me.picEditResourceIcon.TabIndex = 2
        Me.picEditResourceIcon.TabStop = False
        '
        'lblEditResourcePart
        '
        Me.lblEditResourcePart.AutoSize = True
        Me.lblEditResourcePart.Location = New System.Drawing.Point(12, 60)
        Me.lblEditResourcePart.Name = "lblEditResourcePart"
        Me.lblEditResourcePart.Size = New System.Drawing.Size(32, 13)
        Me.lblEditResourcePart.TabIndex = 1
        Me.lblEditResourcePart.Text = "Part :"
        '
        'lblEditResourceCategory
        '
        Me.lblEditResourceCategory.AutoSize = True
        Me.lblEditResourceCategory.Location = New System.Drawing.Point(13, 39)
        Me.lblEditResourceCategory.Name = "lblEditResourceCategory"
        Me.lblEditResourceCategory.Size = New System.Drawing.Size(55, 13)
        Me.lblEditResourceCategory.TabIndex = 0
        Me.lblEditResourceCategory.Text = "Category :"
        '
        'lblEditResourceName
        '
        Me.lblEditResourceName.AutoSize = True
        Me.lblEditResourceName.Location = New System.Drawing.Point(13, 19)
        Me.lblEditResourceName.Name = "lblEditResourceName"
        Me.lblEditResourceName.Size = New System.Drawing.Size(41, 13)
        Me.lblEditResourceName.TabIndex = 0
        Me.lblEditResourceName.Text = "Name :"
        '
        'Form7
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 412)
        Me.Controls.Add(Me.grpPageDefaultMV)
        Me.Controls.Add(Me.grpPageAddManualResources)
        Me.Controls.Add(Me.grpPageAddNewResources)
        Me.Controls.Add(Me.grpPageAddManualMask)
        Me.Controls.Add(Me.grpPageImportDirectory)
        Me.Controls.Add(Me.grpPageImportRXGE)
        Me.Controls.Add(Me.grpPageEditResources)
        Me.Controls.Add(Me.grpManageResources)
        Me.Controls.Add(Me.grpPageColors)
        Me.Controls.Add(Me.grpPageAddManualFiles)
        Me.Controls.Add(Me.grpPageManageTemplates)
        Me.Controls.Add(Me.grpPageNewTemplate)
        Me.Controls.Add(Me.grpPageTemplateParts)
        Me.Controls.Add(Me.grpPageStart)
        Me.Controls.Add(Me.grpPageTemplateSummary)
        Me.Controls.Add(Me.grpPageTemplateCategories)
        Me.Controls.Add(Me.grpPageManageCategories)
        Me.Controls.Add(Me.grpPageExportResources)
        Me.Controls.Add(Me.grpPageTemplateEdit)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.MinimumSize = New System.Drawing.Size(700, 450)
        Me.Name = "Form7"
        Me.Text = "RPG Maker MV Extended Generator - Managing Assets Wizard"
        Me.grpPageStart.ResumeLayout(False)
        Me.grpPageStart.PerformLayout()
        Me.grpPageDefaultMV.ResumeLayout(False)
        Me.grpPageDefaultMV.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grpPageNewTemplate.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpPageTemplateParts.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.grpPageTemplateCategories.ResumeLayout(False)
        Me.grpPageTemplateSummary.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.grpPageTemplateEdit.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.grpPageColors.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.grpPageManageCategories.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.grpPageExportResources.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        CType(Me.picExportIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.grpPageAddNewResources.ResumeLayout(False)
        Me.grpPageAddNewResources.PerformLayout()
        Me.grpPageImportRXGE.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        CType(Me.picImportRXGEIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.grpPageImportDirectory.ResumeLayout(False)
        Me.grpPageImportDirectory.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.grpPageAddManualResources.ResumeLayout(False)
        Me.GroupBox26.ResumeLayout(False)
        Me.grpGeneralInformation.ResumeLayout(False)
        Me.grpGeneralInformation.PerformLayout()
        Me.grpAddManualIcon.ResumeLayout(False)
        CType(Me.picAddManualIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPageAddManualMask.ResumeLayout(False)
        Me.grpPageAddManualFiles.ResumeLayout(False)
        Me.grpManageResources.ResumeLayout(False)
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPageManageTemplates.ResumeLayout(False)
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.GroupBox30.ResumeLayout(False)
        Me.grpPageEditResources.ResumeLayout(False)
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        CType(Me.picEditResourceIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
