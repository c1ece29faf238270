<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form10
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form10))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbParts = New System.Windows.Forms.ComboBox()
        Me.cmbCategories = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnImportResources = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lsvResourceList = New System.Windows.Forms.ListView()
        Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAuthor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imlIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.grpImportResources = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grpPageImportRXGE = New System.Windows.Forms.GroupBox()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnImportRXGEStart = New System.Windows.Forms.Button()
        Me.lblImportRXGECredits = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.picImportRXGEIcon = New System.Windows.Forms.PictureBox()
        Me.chkImportRXGEResources = New System.Windows.Forms.CheckedListBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.btnImportRXGESelectFile = New System.Windows.Forms.Button()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.lblImportRXGEFile = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grpPageImportDirectory = New System.Windows.Forms.GroupBox()
        Me.btnCancel2 = New System.Windows.Forms.Button()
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
        Me.grpManual = New System.Windows.Forms.GroupBox()
        Me.btnCancelNew = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnAddNewFile = New System.Windows.Forms.Button()
        Me.pnlManual = New System.Windows.Forms.Panel()
        Me.lsvMask = New System.Windows.Forms.ListView()
        Me.imlMask = New System.Windows.Forms.ImageList(Me.components)
        Me.lblManualInfo = New System.Windows.Forms.Label()
        Me.lblManualRemove = New System.Windows.Forms.Label()
        Me.picManual = New System.Windows.Forms.PictureBox()
        Me.grpManualRessInfo = New System.Windows.Forms.GroupBox()
        Me.txtAddManualCredits = New System.Windows.Forms.TextBox()
        Me.lblAddManualCredits = New System.Windows.Forms.Label()
        Me.lblAddManualName = New System.Windows.Forms.Label()
        Me.txtAddManualResourceName = New System.Windows.Forms.TextBox()
        Me.lblManual = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpImportResources.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpPageImportRXGE.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        CType(Me.picImportRXGEIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox22.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grpPageImportDirectory.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.grpManual.SuspendLayout()
        Me.pnlManual.SuspendLayout()
        CType(Me.picManual, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpManualRessInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmbParts)
        Me.GroupBox1.Controls.Add(Me.cmbCategories)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(671, 52)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Resource category"
        '
        'cmbParts
        '
        Me.cmbParts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParts.FormattingEnabled = True
        Me.cmbParts.Location = New System.Drawing.Point(271, 19)
        Me.cmbParts.Name = "cmbParts"
        Me.cmbParts.Size = New System.Drawing.Size(130, 21)
        Me.cmbParts.TabIndex = 3
        '
        'cmbCategories
        '
        Me.cmbCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategories.FormattingEnabled = True
        Me.cmbCategories.Location = New System.Drawing.Point(61, 19)
        Me.cmbCategories.Name = "cmbCategories"
        Me.cmbCategories.Size = New System.Drawing.Size(145, 21)
        Me.cmbCategories.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(239, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Part"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Category"
        '
        'btnImportResources
        '
        Me.btnImportResources.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImportResources.Location = New System.Drawing.Point(225, 445)
        Me.btnImportResources.Name = "btnImportResources"
        Me.btnImportResources.Size = New System.Drawing.Size(202, 25)
        Me.btnImportResources.TabIndex = 3
        Me.btnImportResources.Text = "Import New Resources..."
        Me.btnImportResources.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.btnImportResources)
        Me.GroupBox2.Controls.Add(Me.lsvResourceList)
        Me.GroupBox2.Controls.Add(Me.btnRemove)
        Me.GroupBox2.Controls.Add(Me.btnAddNew)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 66)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(670, 476)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Resource list"
        '
        'lsvResourceList
        '
        Me.lsvResourceList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvResourceList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colAuthor})
        Me.lsvResourceList.FullRowSelect = True
        Me.lsvResourceList.GridLines = True
        Me.lsvResourceList.HideSelection = False
        Me.lsvResourceList.LargeImageList = Me.imlIcons
        Me.lsvResourceList.Location = New System.Drawing.Point(8, 19)
        Me.lsvResourceList.Name = "lsvResourceList"
        Me.lsvResourceList.Size = New System.Drawing.Size(656, 420)
        Me.lsvResourceList.SmallImageList = Me.imlIcons
        Me.lsvResourceList.TabIndex = 3
        Me.lsvResourceList.UseCompatibleStateImageBehavior = False
        Me.lsvResourceList.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Name"
        Me.colName.Width = 194
        '
        'colAuthor
        '
        Me.colAuthor.Text = "Author"
        Me.colAuthor.Width = 100
        '
        'imlIcons
        '
        Me.imlIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlIcons.ImageSize = New System.Drawing.Size(64, 64)
        Me.imlIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Location = New System.Drawing.Point(451, 445)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(202, 25)
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "Remove selected resource"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAddNew
        '
        Me.btnAddNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddNew.Location = New System.Drawing.Point(6, 445)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(184, 25)
        Me.btnAddNew.TabIndex = 1
        Me.btnAddNew.Text = "Add new..."
        Me.btnAddNew.UseVisualStyleBackColor = True
        '
        'grpImportResources
        '
        Me.grpImportResources.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpImportResources.Controls.Add(Me.TabControl1)
        Me.grpImportResources.Location = New System.Drawing.Point(12, 8)
        Me.grpImportResources.Name = "grpImportResources"
        Me.grpImportResources.Size = New System.Drawing.Size(671, 534)
        Me.grpImportResources.TabIndex = 2
        Me.grpImportResources.TabStop = False
        Me.grpImportResources.Text = "Resource importation"
        Me.grpImportResources.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(14, 19)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(656, 505)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpPageImportRXGE)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(648, 479)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Import RXGE File"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'grpPageImportRXGE
        '
        Me.grpPageImportRXGE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageImportRXGE.Controls.Add(Me.GroupBox24)
        Me.grpPageImportRXGE.Controls.Add(Me.Label30)
        Me.grpPageImportRXGE.Controls.Add(Me.GroupBox22)
        Me.grpPageImportRXGE.Location = New System.Drawing.Point(6, 3)
        Me.grpPageImportRXGE.Name = "grpPageImportRXGE"
        Me.grpPageImportRXGE.Size = New System.Drawing.Size(636, 470)
        Me.grpPageImportRXGE.TabIndex = 19
        Me.grpPageImportRXGE.TabStop = False
        '
        'GroupBox24
        '
        Me.GroupBox24.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox24.Controls.Add(Me.btnCancel)
        Me.GroupBox24.Controls.Add(Me.btnImportRXGEStart)
        Me.GroupBox24.Controls.Add(Me.lblImportRXGECredits)
        Me.GroupBox24.Controls.Add(Me.Label31)
        Me.GroupBox24.Controls.Add(Me.picImportRXGEIcon)
        Me.GroupBox24.Controls.Add(Me.chkImportRXGEResources)
        Me.GroupBox24.Location = New System.Drawing.Point(9, 102)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(614, 364)
        Me.GroupBox24.TabIndex = 5
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Select the resources you want to import"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(486, 318)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(121, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnImportRXGEStart
        '
        Me.btnImportRXGEStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportRXGEStart.Enabled = False
        Me.btnImportRXGEStart.Location = New System.Drawing.Point(486, 265)
        Me.btnImportRXGEStart.Name = "btnImportRXGEStart"
        Me.btnImportRXGEStart.Size = New System.Drawing.Size(121, 47)
        Me.btnImportRXGEStart.TabIndex = 6
        Me.btnImportRXGEStart.Text = "Import selected resources"
        Me.btnImportRXGEStart.UseVisualStyleBackColor = True
        '
        'lblImportRXGECredits
        '
        Me.lblImportRXGECredits.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblImportRXGECredits.Location = New System.Drawing.Point(486, 114)
        Me.lblImportRXGECredits.Name = "lblImportRXGECredits"
        Me.lblImportRXGECredits.Size = New System.Drawing.Size(121, 68)
        Me.lblImportRXGECredits.TabIndex = 5
        Me.lblImportRXGECredits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 22)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(58, 13)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "Resources"
        '
        'picImportRXGEIcon
        '
        Me.picImportRXGEIcon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picImportRXGEIcon.Location = New System.Drawing.Point(515, 38)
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
        Me.chkImportRXGEResources.Location = New System.Drawing.Point(6, 38)
        Me.chkImportRXGEResources.Name = "chkImportRXGEResources"
        Me.chkImportRXGEResources.Size = New System.Drawing.Size(474, 304)
        Me.chkImportRXGEResources.TabIndex = 1
        '
        'Label30
        '
        Me.Label30.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.Location = New System.Drawing.Point(13, 15)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(617, 33)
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
        Me.GroupBox22.Size = New System.Drawing.Size(614, 47)
        Me.GroupBox22.TabIndex = 3
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "File"
        '
        'btnImportRXGESelectFile
        '
        Me.btnImportRXGESelectFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportRXGESelectFile.Location = New System.Drawing.Point(499, 11)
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
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grpPageImportDirectory)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(648, 479)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Import RPG Maker MV folder type"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'grpPageImportDirectory
        '
        Me.grpPageImportDirectory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPageImportDirectory.Controls.Add(Me.btnCancel2)
        Me.grpPageImportDirectory.Controls.Add(Me.lblImportDirStatus)
        Me.grpPageImportDirectory.Controls.Add(Me.pBarImportDir)
        Me.grpPageImportDirectory.Controls.Add(Me.btnImportDirStart)
        Me.grpPageImportDirectory.Controls.Add(Me.GroupBox25)
        Me.grpPageImportDirectory.Controls.Add(Me.Label35)
        Me.grpPageImportDirectory.Location = New System.Drawing.Point(6, 3)
        Me.grpPageImportDirectory.Name = "grpPageImportDirectory"
        Me.grpPageImportDirectory.Size = New System.Drawing.Size(636, 470)
        Me.grpPageImportDirectory.TabIndex = 20
        Me.grpPageImportDirectory.TabStop = False
        '
        'btnCancel2
        '
        Me.btnCancel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel2.Location = New System.Drawing.Point(509, 440)
        Me.btnCancel2.Name = "btnCancel2"
        Me.btnCancel2.Size = New System.Drawing.Size(121, 24)
        Me.btnCancel2.TabIndex = 15
        Me.btnCancel2.Text = "Cancel"
        Me.btnCancel2.UseVisualStyleBackColor = True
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
        Me.pBarImportDir.Location = New System.Drawing.Point(11, 241)
        Me.pBarImportDir.Name = "pBarImportDir"
        Me.pBarImportDir.Size = New System.Drawing.Size(603, 24)
        Me.pBarImportDir.TabIndex = 13
        Me.pBarImportDir.Visible = False
        '
        'btnImportDirStart
        '
        Me.btnImportDirStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportDirStart.Enabled = False
        Me.btnImportDirStart.Location = New System.Drawing.Point(239, 195)
        Me.btnImportDirStart.Name = "btnImportDirStart"
        Me.btnImportDirStart.Size = New System.Drawing.Size(124, 30)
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
        Me.GroupBox25.Location = New System.Drawing.Point(6, 71)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(609, 74)
        Me.GroupBox25.TabIndex = 11
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Importation properties"
        '
        'txtImportDirCredits
        '
        Me.txtImportDirCredits.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtImportDirCredits.Location = New System.Drawing.Point(313, 47)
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
        Me.Label36.Location = New System.Drawing.Point(269, 50)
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
        Me.btnImportDirBrowse.Location = New System.Drawing.Point(510, 21)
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
        Me.txtImportDirFolder.Size = New System.Drawing.Size(441, 20)
        Me.txtImportDirFolder.TabIndex = 0
        '
        'Label35
        '
        Me.Label35.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label35.Location = New System.Drawing.Point(17, 15)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(615, 42)
        Me.Label35.TabIndex = 10
        Me.Label35.Text = resources.GetString("Label35.Text")
        '
        'grpManual
        '
        Me.grpManual.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpManual.Controls.Add(Me.btnCancelNew)
        Me.grpManual.Controls.Add(Me.btnNext)
        Me.grpManual.Controls.Add(Me.btnAddNewFile)
        Me.grpManual.Controls.Add(Me.pnlManual)
        Me.grpManual.Controls.Add(Me.lblManual)
        Me.grpManual.Location = New System.Drawing.Point(12, 8)
        Me.grpManual.Name = "grpManual"
        Me.grpManual.Size = New System.Drawing.Size(671, 534)
        Me.grpManual.TabIndex = 3
        Me.grpManual.TabStop = False
        Me.grpManual.Text = "Manual resource addition"
        Me.grpManual.Visible = False
        '
        'btnCancelNew
        '
        Me.btnCancelNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelNew.Location = New System.Drawing.Point(13, 507)
        Me.btnCancelNew.Name = "btnCancelNew"
        Me.btnCancelNew.Size = New System.Drawing.Size(105, 21)
        Me.btnCancelNew.TabIndex = 4
        Me.btnCancelNew.Text = "Cancel"
        Me.btnCancelNew.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Location = New System.Drawing.Point(528, 507)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(133, 21)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Text = "Next >>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnAddNewFile
        '
        Me.btnAddNewFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddNewFile.Location = New System.Drawing.Point(385, 507)
        Me.btnAddNewFile.Name = "btnAddNewFile"
        Me.btnAddNewFile.Size = New System.Drawing.Size(124, 21)
        Me.btnAddNewFile.TabIndex = 2
        Me.btnAddNewFile.Text = "Add another file >>"
        Me.btnAddNewFile.UseVisualStyleBackColor = True
        '
        'pnlManual
        '
        Me.pnlManual.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlManual.AutoScroll = True
        Me.pnlManual.BackColor = System.Drawing.SystemColors.Window
        Me.pnlManual.Controls.Add(Me.lsvMask)
        Me.pnlManual.Controls.Add(Me.lblManualInfo)
        Me.pnlManual.Controls.Add(Me.lblManualRemove)
        Me.pnlManual.Controls.Add(Me.picManual)
        Me.pnlManual.Controls.Add(Me.grpManualRessInfo)
        Me.pnlManual.Location = New System.Drawing.Point(13, 72)
        Me.pnlManual.Name = "pnlManual"
        Me.pnlManual.Size = New System.Drawing.Size(648, 429)
        Me.pnlManual.TabIndex = 1
        '
        'lsvMask
        '
        Me.lsvMask.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvMask.Location = New System.Drawing.Point(161, 14)
        Me.lsvMask.MultiSelect = False
        Me.lsvMask.Name = "lsvMask"
        Me.lsvMask.Size = New System.Drawing.Size(473, 406)
        Me.lsvMask.SmallImageList = Me.imlMask
        Me.lsvMask.TabIndex = 4
        Me.lsvMask.UseCompatibleStateImageBehavior = False
        Me.lsvMask.View = System.Windows.Forms.View.List
        Me.lsvMask.Visible = False
        '
        'imlMask
        '
        Me.imlMask.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlMask.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlMask.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblManualInfo
        '
        Me.lblManualInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblManualInfo.Location = New System.Drawing.Point(24, 37)
        Me.lblManualInfo.Name = "lblManualInfo"
        Me.lblManualInfo.Size = New System.Drawing.Size(81, 55)
        Me.lblManualInfo.TabIndex = 2
        Me.lblManualInfo.Text = "Click here to select a picture file"
        Me.lblManualInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblManualRemove
        '
        Me.lblManualRemove.BackColor = System.Drawing.Color.Maroon
        Me.lblManualRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblManualRemove.ForeColor = System.Drawing.Color.White
        Me.lblManualRemove.Location = New System.Drawing.Point(11, 14)
        Me.lblManualRemove.Name = "lblManualRemove"
        Me.lblManualRemove.Size = New System.Drawing.Size(22, 23)
        Me.lblManualRemove.TabIndex = 1
        Me.lblManualRemove.Text = "X"
        Me.lblManualRemove.Visible = False
        '
        'picManual
        '
        Me.picManual.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picManual.Location = New System.Drawing.Point(11, 14)
        Me.picManual.Name = "picManual"
        Me.picManual.Size = New System.Drawing.Size(100, 100)
        Me.picManual.TabIndex = 0
        Me.picManual.TabStop = False
        '
        'grpManualRessInfo
        '
        Me.grpManualRessInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpManualRessInfo.Controls.Add(Me.txtAddManualCredits)
        Me.grpManualRessInfo.Controls.Add(Me.lblAddManualCredits)
        Me.grpManualRessInfo.Controls.Add(Me.lblAddManualName)
        Me.grpManualRessInfo.Controls.Add(Me.txtAddManualResourceName)
        Me.grpManualRessInfo.Location = New System.Drawing.Point(117, 14)
        Me.grpManualRessInfo.Name = "grpManualRessInfo"
        Me.grpManualRessInfo.Size = New System.Drawing.Size(517, 297)
        Me.grpManualRessInfo.TabIndex = 3
        Me.grpManualRessInfo.TabStop = False
        Me.grpManualRessInfo.Text = "Resource information"
        Me.grpManualRessInfo.Visible = False
        '
        'txtAddManualCredits
        '
        Me.txtAddManualCredits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddManualCredits.Location = New System.Drawing.Point(64, 57)
        Me.txtAddManualCredits.Name = "txtAddManualCredits"
        Me.txtAddManualCredits.Size = New System.Drawing.Size(429, 20)
        Me.txtAddManualCredits.TabIndex = 16
        '
        'lblAddManualCredits
        '
        Me.lblAddManualCredits.AutoSize = True
        Me.lblAddManualCredits.Location = New System.Drawing.Point(12, 60)
        Me.lblAddManualCredits.Name = "lblAddManualCredits"
        Me.lblAddManualCredits.Size = New System.Drawing.Size(49, 13)
        Me.lblAddManualCredits.TabIndex = 17
        Me.lblAddManualCredits.Text = "Credit to:"
        '
        'lblAddManualName
        '
        Me.lblAddManualName.AutoSize = True
        Me.lblAddManualName.Location = New System.Drawing.Point(23, 34)
        Me.lblAddManualName.Name = "lblAddManualName"
        Me.lblAddManualName.Size = New System.Drawing.Size(38, 13)
        Me.lblAddManualName.TabIndex = 14
        Me.lblAddManualName.Text = "Name:"
        '
        'txtAddManualResourceName
        '
        Me.txtAddManualResourceName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddManualResourceName.Location = New System.Drawing.Point(64, 32)
        Me.txtAddManualResourceName.Name = "txtAddManualResourceName"
        Me.txtAddManualResourceName.Size = New System.Drawing.Size(429, 20)
        Me.txtAddManualResourceName.TabIndex = 15
        '
        'lblManual
        '
        Me.lblManual.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblManual.Location = New System.Drawing.Point(15, 21)
        Me.lblManual.Name = "lblManual"
        Me.lblManual.Size = New System.Drawing.Size(646, 48)
        Me.lblManual.TabIndex = 0
        Me.lblManual.Text = "Label3"
        '
        'Form10
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(693, 554)
        Me.Controls.Add(Me.grpImportResources)
        Me.Controls.Add(Me.grpManual)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.MinimizeBox = False
        Me.Name = "Form10"
        Me.Text = "RPG Maker MV Extended Generator - Add / Remove / Edit resources"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.grpImportResources.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.grpPageImportRXGE.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        CType(Me.picImportRXGEIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.grpPageImportDirectory.ResumeLayout(False)
        Me.grpPageImportDirectory.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.grpManual.ResumeLayout(False)
        Me.pnlManual.ResumeLayout(False)
        CType(Me.picManual, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpManualRessInfo.ResumeLayout(False)
        Me.grpManualRessInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbParts As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCategories As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents btnImportResources As System.Windows.Forms.Button
    Friend WithEvents lsvResourceList As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAuthor As System.Windows.Forms.ColumnHeader
    Friend WithEvents imlIcons As System.Windows.Forms.ImageList
    Friend WithEvents grpImportResources As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grpPageImportRXGE As System.Windows.Forms.GroupBox
    Friend WithEvents btnImportRXGEStart As System.Windows.Forms.Button
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents lblImportRXGECredits As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents chkImportRXGEResources As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents btnImportRXGESelectFile As System.Windows.Forms.Button
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents lblImportRXGEFile As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents picImportRXGEIcon As System.Windows.Forms.PictureBox
    Friend WithEvents grpPageImportDirectory As System.Windows.Forms.GroupBox
    Friend WithEvents lblImportDirStatus As System.Windows.Forms.Label
    Friend WithEvents pBarImportDir As System.Windows.Forms.ProgressBar
    Friend WithEvents btnImportDirStart As System.Windows.Forms.Button
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents txtImportDirCredits As System.Windows.Forms.TextBox
    Friend WithEvents txtImportDirName As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents btnImportDirBrowse As System.Windows.Forms.Button
    Friend WithEvents txtImportDirFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents btnCancel2 As System.Windows.Forms.Button
    Friend WithEvents grpManual As System.Windows.Forms.GroupBox
    Friend WithEvents lblManual As System.Windows.Forms.Label
    Friend WithEvents pnlManual As System.Windows.Forms.Panel
    Friend WithEvents picManual As System.Windows.Forms.PictureBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnAddNewFile As System.Windows.Forms.Button
    Friend WithEvents lblManualRemove As System.Windows.Forms.Label
    Friend WithEvents lblManualInfo As System.Windows.Forms.Label
    Friend WithEvents grpManualRessInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtAddManualCredits As System.Windows.Forms.TextBox
    Friend WithEvents lblAddManualCredits As System.Windows.Forms.Label
    Friend WithEvents lblAddManualName As System.Windows.Forms.Label
    Friend WithEvents txtAddManualResourceName As System.Windows.Forms.TextBox
    Friend WithEvents btnCancelNew As System.Windows.Forms.Button
    Friend WithEvents imlMask As System.Windows.Forms.ImageList
    Friend WithEvents lsvMask As System.Windows.Forms.ListView
End Class
