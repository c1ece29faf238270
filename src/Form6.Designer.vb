<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form6
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.imlElements = New System.Windows.Forms.ImageList(Me.components)
        Me.lstColors = New System.Windows.Forms.ListBox()
        Me.lstElements = New System.Windows.Forms.ListView()
        Me.grpGenerator = New System.Windows.Forms.GroupBox()
        Me.pnlPreview = New System.Windows.Forms.Panel()
        Me.btnAddCustomColor = New System.Windows.Forms.Button()
        Me.btnRemoveColor = New System.Windows.Forms.Button()
        Me.lstGradients = New System.Windows.Forms.ListView()
        Me.imlColors = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lstParts = New System.Windows.Forms.ListBox()
        Me.lstCategory = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCHeckUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportMV = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportResources = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuManageAssets = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuColors = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuModeMV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuModeAdvanced = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.BatchCharactersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSaveCharacter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenCharacter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewCharacter = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.cMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuContextExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.picPreview = New System.Windows.Forms.PictureBox()
        Me.grpGenerator.SuspendLayout()
        Me.pnlPreview.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.cMenu.SuspendLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(192, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(612, 95)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "No resources have been imported in the generator for now. Use the ""Assets -> Impo" & _
    "rt default MV assets""  menu in order to grab the resources you currently possess" & _
    " in your RPG Maker MV version. "
        '
        'imlElements
        '
        Me.imlElements.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlElements.ImageSize = New System.Drawing.Size(64, 64)
        Me.imlElements.TransparentColor = System.Drawing.Color.Transparent
        '
        'lstColors
        '
        Me.lstColors.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstColors.FormattingEnabled = True
        Me.lstColors.Location = New System.Drawing.Point(433, 9)
        Me.lstColors.Name = "lstColors"
        Me.lstColors.Size = New System.Drawing.Size(150, 108)
        Me.lstColors.TabIndex = 10
        '
        'lstElements
        '
        Me.lstElements.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstElements.GridLines = True
        Me.lstElements.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstElements.HideSelection = False
        Me.lstElements.LargeImageList = Me.imlElements
        Me.lstElements.Location = New System.Drawing.Point(6, 9)
        Me.lstElements.MultiSelect = False
        Me.lstElements.Name = "lstElements"
        Me.lstElements.ShowGroups = False
        Me.lstElements.Size = New System.Drawing.Size(421, 169)
        Me.lstElements.TabIndex = 9
        Me.lstElements.UseCompatibleStateImageBehavior = False
        '
        'grpGenerator
        '
        Me.grpGenerator.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGenerator.Controls.Add(Me.pnlPreview)
        Me.grpGenerator.Controls.Add(Me.btnAddCustomColor)
        Me.grpGenerator.Controls.Add(Me.btnRemoveColor)
        Me.grpGenerator.Controls.Add(Me.lstGradients)
        Me.grpGenerator.Controls.Add(Me.lstColors)
        Me.grpGenerator.Controls.Add(Me.lstElements)
        Me.grpGenerator.Location = New System.Drawing.Point(195, 28)
        Me.grpGenerator.Name = "grpGenerator"
        Me.grpGenerator.Size = New System.Drawing.Size(749, 608)
        Me.grpGenerator.TabIndex = 13
        Me.grpGenerator.TabStop = False
        Me.grpGenerator.Visible = False
        '
        'pnlPreview
        '
        Me.pnlPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPreview.AutoScroll = True
        Me.pnlPreview.Controls.Add(Me.picPreview)
        Me.pnlPreview.Location = New System.Drawing.Point(7, 183)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(736, 419)
        Me.pnlPreview.TabIndex = 14
        '
        'btnAddCustomColor
        '
        Me.btnAddCustomColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddCustomColor.Location = New System.Drawing.Point(433, 120)
        Me.btnAddCustomColor.Name = "btnAddCustomColor"
        Me.btnAddCustomColor.Size = New System.Drawing.Size(150, 27)
        Me.btnAddCustomColor.TabIndex = 13
        Me.btnAddCustomColor.Text = "Add custom gradients..."
        Me.btnAddCustomColor.UseVisualStyleBackColor = True
        '
        'btnRemoveColor
        '
        Me.btnRemoveColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveColor.Location = New System.Drawing.Point(433, 153)
        Me.btnRemoveColor.Name = "btnRemoveColor"
        Me.btnRemoveColor.Size = New System.Drawing.Size(150, 25)
        Me.btnRemoveColor.TabIndex = 12
        Me.btnRemoveColor.Text = "Delete Color"
        Me.btnRemoveColor.UseVisualStyleBackColor = True
        '
        'lstGradients
        '
        Me.lstGradients.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstGradients.FullRowSelect = True
        Me.lstGradients.HideSelection = False
        Me.lstGradients.LabelWrap = False
        Me.lstGradients.Location = New System.Drawing.Point(589, 9)
        Me.lstGradients.MultiSelect = False
        Me.lstGradients.Name = "lstGradients"
        Me.lstGradients.Size = New System.Drawing.Size(154, 170)
        Me.lstGradients.SmallImageList = Me.imlColors
        Me.lstGradients.TabIndex = 11
        Me.lstGradients.UseCompatibleStateImageBehavior = False
        Me.lstGradients.View = System.Windows.Forms.View.SmallIcon
        '
        'imlColors
        '
        Me.imlColors.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlColors.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlColors.TransparentColor = System.Drawing.Color.Transparent
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lstParts)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 128)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(174, 502)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Parts"
        '
        'lstParts
        '
        Me.lstParts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstParts.FormattingEnabled = True
        Me.lstParts.Location = New System.Drawing.Point(8, 19)
        Me.lstParts.Name = "lstParts"
        Me.lstParts.Size = New System.Drawing.Size(160, 472)
        Me.lstParts.TabIndex = 0
        '
        'lstCategory
        '
        Me.lstCategory.FormattingEnabled = True
        Me.lstCategory.Location = New System.Drawing.Point(6, 19)
        Me.lstCategory.Name = "lstCategory"
        Me.lstCategory.Size = New System.Drawing.Size(160, 69)
        Me.lstCategory.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstCategory)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(174, 95)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Character Category"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCHeckUpdates, Me.ToolStripMenuItem4, Me.mnuAbout})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(24, 20)
        Me.ToolStripMenuItem1.Text = "&?"
        '
        'mnuCHeckUpdates
        '
        Me.mnuCHeckUpdates.Name = "mnuCHeckUpdates"
        Me.mnuCHeckUpdates.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuCHeckUpdates.Size = New System.Drawing.Size(222, 22)
        Me.mnuCHeckUpdates.Text = "Check for &Updates..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(219, 6)
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuAbout.Size = New System.Drawing.Size(222, 22)
        Me.mnuAbout.Text = "&About..."
        '
        'mnuImportMV
        '
        Me.mnuImportMV.Name = "mnuImportMV"
        Me.mnuImportMV.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuImportMV.Size = New System.Drawing.Size(256, 22)
        Me.mnuImportMV.Text = "Import default MV assets..."
        '
        'AssetsToolStripMenuItem
        '
        Me.AssetsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImportResources, Me.mnuManageAssets, Me.mnuColors, Me.ToolStripMenuItem5, Me.mnuImportMV})
        Me.AssetsToolStripMenuItem.Name = "AssetsToolStripMenuItem"
        Me.AssetsToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.AssetsToolStripMenuItem.Text = "&Assets"
        '
        'mnuImportResources
        '
        Me.mnuImportResources.Name = "mnuImportResources"
        Me.mnuImportResources.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuImportResources.Size = New System.Drawing.Size(256, 22)
        Me.mnuImportResources.Text = "Import/Export assets..."
        '
        'mnuManageAssets
        '
        Me.mnuManageAssets.Name = "mnuManageAssets"
        Me.mnuManageAssets.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuManageAssets.Size = New System.Drawing.Size(256, 22)
        Me.mnuManageAssets.Text = "Manage assets..."
        '
        'mnuColors
        '
        Me.mnuColors.Name = "mnuColors"
        Me.mnuColors.Size = New System.Drawing.Size(256, 22)
        Me.mnuColors.Text = "Colors..."
        '
        'mnuMode
        '
        Me.mnuMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuModeMV, Me.mnuModeAdvanced})
        Me.mnuMode.Name = "mnuMode"
        Me.mnuMode.Size = New System.Drawing.Size(50, 20)
        Me.mnuMode.Text = "&Mode"
        '
        'mnuModeMV
        '
        Me.mnuModeMV.Checked = True
        Me.mnuModeMV.Name = "mnuModeMV"
        Me.mnuModeMV.Size = New System.Drawing.Size(256, 22)
        Me.mnuModeMV.Text = "&MV generator"
        '
        'mnuModeAdvanced
        '
        Me.mnuModeAdvanced.Name = "mnuModeAdvanced"
        Me.mnuModeAdvanced.Size = New System.Drawing.Size(256, 22)
        Me.mnuModeAdvanced.Text = "&Advanced generator"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(253, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuExit.Size = New System.Drawing.Size(216, 22)
        Me.mnuExit.Text = "&Exit"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(213, 6)
        '
        'BatchCharactersToolStripMenuItem
        '
        Me.BatchCharactersToolStripMenuItem.Enabled = False
        Me.BatchCharactersToolStripMenuItem.Name = "BatchCharactersToolStripMenuItem"
        Me.BatchCharactersToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.BatchCharactersToolStripMenuItem.Text = "&Batch characters..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(213, 6)
        '
        'mnuSaveCharacter
        '
        Me.mnuSaveCharacter.Name = "mnuSaveCharacter"
        Me.mnuSaveCharacter.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSaveCharacter.Size = New System.Drawing.Size(216, 22)
        Me.mnuSaveCharacter.Text = "Save character &as..."
        '
        'mnuOpenCharacter
        '
        Me.mnuOpenCharacter.Name = "mnuOpenCharacter"
        Me.mnuOpenCharacter.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuOpenCharacter.Size = New System.Drawing.Size(216, 22)
        Me.mnuOpenCharacter.Text = "&Open a character..."
        '
        'mnuNewCharacter
        '
        Me.mnuNewCharacter.Name = "mnuNewCharacter"
        Me.mnuNewCharacter.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNewCharacter.Size = New System.Drawing.Size(216, 22)
        Me.mnuNewCharacter.Text = "&New character"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewCharacter, Me.mnuOpenCharacter, Me.mnuSaveCharacter, Me.ToolStripMenuItem2, Me.BatchCharactersToolStripMenuItem, Me.ToolStripMenuItem3, Me.mnuExit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.AssetsToolStripMenuItem, Me.mnuMode, Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(944, 24)
        Me.MenuStrip1.TabIndex = 10
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'cMenu
        '
        Me.cMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContextExport})
        Me.cMenu.Name = "cMenu"
        Me.cMenu.Size = New System.Drawing.Size(183, 26)
        '
        'mnuContextExport
        '
        Me.mnuContextExport.Name = "mnuContextExport"
        Me.mnuContextExport.Size = New System.Drawing.Size(182, 22)
        Me.mnuContextExport.Text = "ToolStripMenuItem5"
        '
        'picPreview
        '
        Me.picPreview.Location = New System.Drawing.Point(0, 0)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(729, 406)
        Me.picPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPreview.TabIndex = 8
        Me.picPreview.TabStop = False
        '
        'Form6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(944, 636)
        Me.Controls.Add(Me.grpGenerator)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Label1)
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "Form6"
        Me.Text = "RPG Maker MV Extended Generator"
        Me.grpGenerator.ResumeLayout(False)
        Me.pnlPreview.ResumeLayout(False)
        Me.pnlPreview.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.cMenu.ResumeLayout(False)
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents imlElements As System.Windows.Forms.ImageList
    Friend WithEvents lstColors As System.Windows.Forms.ListBox
    Friend WithEvents lstElements As System.Windows.Forms.ListView
    Friend WithEvents grpGenerator As System.Windows.Forms.GroupBox
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstParts As System.Windows.Forms.ListBox
    Friend WithEvents lstCategory As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportMV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AssetsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BatchCharactersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSaveCharacter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenCharacter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewCharacter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuImportResources As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAddCustomColor As System.Windows.Forms.Button
    Friend WithEvents btnRemoveColor As System.Windows.Forms.Button
    Friend WithEvents lstGradients As System.Windows.Forms.ListView
    Friend WithEvents imlColors As System.Windows.Forms.ImageList
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuContextExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlPreview As System.Windows.Forms.Panel
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCHeckUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuManageAssets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuColors As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuModeMV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuModeAdvanced As System.Windows.Forms.ToolStripMenuItem

End Class
