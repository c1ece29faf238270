<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form4))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lstMasterImages = New System.Windows.Forms.ListView()
        Me.panelImport = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.btnImportMaster_Export = New System.Windows.Forms.Button()
        Me.btnImportMaster_Add = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lstCharaCategory = New System.Windows.Forms.ListBox()
        Me.btnImportMaster_Remove = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCharaElementName = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpParamsMaster = New System.Windows.Forms.GroupBox()
        Me.btnSaveMasters = New System.Windows.Forms.Button()
        Me.cmbImportMaster_MaskID = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbImportMaster_Masters = New System.Windows.Forms.ComboBox()
        Me.picImportMaster_MaskPreview = New System.Windows.Forms.PictureBox()
        Me.btnImportMaster_OpenMask = New System.Windows.Forms.Button()
        Me.btnImportMaster_MaskImport = New System.Windows.Forms.Button()
        Me.btnImportMaster_MaskExport = New System.Windows.Forms.Button()
        Me.grpPreviewMaster = New System.Windows.Forms.GroupBox()
        Me.pnlPreviewMaster = New System.Windows.Forms.Panel()
        Me.picImportMaster_Preview = New System.Windows.Forms.PictureBox()
        Me.btnImportMaster_OpenPreview = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.panelImport.SuspendLayout()
        Me.grpParamsMaster.SuspendLayout()
        CType(Me.picImportMaster_MaskPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPreviewMaster.SuspendLayout()
        Me.pnlPreviewMaster.SuspendLayout()
        CType(Me.picImportMaster_Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstMasterImages
        '
        Me.lstMasterImages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMasterImages.LargeImageList = Form1.imlElements
        Me.lstMasterImages.Location = New System.Drawing.Point(3, 71)
        Me.lstMasterImages.Name = "lstMasterImages"
        Me.lstMasterImages.Size = New System.Drawing.Size(718, 184)
        Me.lstMasterImages.TabIndex = 0
        Me.lstMasterImages.UseCompatibleStateImageBehavior = False
        '
        'panelImport
        '
        Me.panelImport.Controls.Add(Me.CheckBox1)
        Me.panelImport.Controls.Add(Me.btnImportMaster_Export)
        Me.panelImport.Controls.Add(Me.btnImportMaster_Add)
        Me.panelImport.Controls.Add(Me.Label9)
        Me.panelImport.Controls.Add(Me.lstCharaCategory)
        Me.panelImport.Controls.Add(Me.btnImportMaster_Remove)
        Me.panelImport.Controls.Add(Me.Label3)
        Me.panelImport.Controls.Add(Me.Label2)
        Me.panelImport.Controls.Add(Me.txtCharaElementName)
        Me.panelImport.Controls.Add(Me.btnClose)
        Me.panelImport.Controls.Add(Me.Label1)
        Me.panelImport.Controls.Add(Me.grpParamsMaster)
        Me.panelImport.Controls.Add(Me.grpPreviewMaster)
        Me.panelImport.Controls.Add(Me.Label10)
        Me.panelImport.Controls.Add(Me.Label14)
        Me.panelImport.Controls.Add(Me.Label4)
        Me.panelImport.Controls.Add(Me.lstMasterImages)
        Me.panelImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelImport.Location = New System.Drawing.Point(0, 0)
        Me.panelImport.Name = "panelImport"
        Me.panelImport.Size = New System.Drawing.Size(816, 609)
        Me.panelImport.TabIndex = 18
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(456, 374)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(201, 17)
        Me.CheckBox1.TabIndex = 85
        Me.CheckBox1.Text = "This part is transparent to the context"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'btnImportMaster_Export
        '
        Me.btnImportMaster_Export.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportMaster_Export.Location = New System.Drawing.Point(576, 40)
        Me.btnImportMaster_Export.Name = "btnImportMaster_Export"
        Me.btnImportMaster_Export.Size = New System.Drawing.Size(92, 25)
        Me.btnImportMaster_Export.TabIndex = 84
        Me.btnImportMaster_Export.Text = "Export all..."
        Me.btnImportMaster_Export.UseVisualStyleBackColor = True
        '
        'btnImportMaster_Add
        '
        Me.btnImportMaster_Add.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportMaster_Add.Location = New System.Drawing.Point(674, 9)
        Me.btnImportMaster_Add.Name = "btnImportMaster_Add"
        Me.btnImportMaster_Add.Size = New System.Drawing.Size(47, 23)
        Me.btnImportMaster_Add.TabIndex = 58
        Me.btnImportMaster_Add.Text = "Add"
        Me.btnImportMaster_Add.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(9, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 18)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "Available Categories :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstCharaCategory
        '
        Me.lstCharaCategory.FormattingEnabled = True
        Me.lstCharaCategory.Location = New System.Drawing.Point(113, 9)
        Me.lstCharaCategory.Name = "lstCharaCategory"
        Me.lstCharaCategory.Size = New System.Drawing.Size(555, 56)
        Me.lstCharaCategory.TabIndex = 56
        '
        'btnImportMaster_Remove
        '
        Me.btnImportMaster_Remove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportMaster_Remove.Location = New System.Drawing.Point(674, 38)
        Me.btnImportMaster_Remove.Name = "btnImportMaster_Remove"
        Me.btnImportMaster_Remove.Size = New System.Drawing.Size(47, 23)
        Me.btnImportMaster_Remove.TabIndex = 55
        Me.btnImportMaster_Remove.Text = "Del"
        Me.btnImportMaster_Remove.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(471, 260)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 21)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Mask :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 16)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Element name : "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCharaElementName
        '
        Me.txtCharaElementName.Location = New System.Drawing.Point(113, 38)
        Me.txtCharaElementName.Name = "txtCharaElementName"
        Me.txtCharaElementName.Size = New System.Drawing.Size(300, 20)
        Me.txtCharaElementName.TabIndex = 49
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(704, 576)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 25)
        Me.btnClose.TabIndex = 36
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 519)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 19)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Masters :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpParamsMaster
        '
        Me.grpParamsMaster.Controls.Add(Me.btnSaveMasters)
        Me.grpParamsMaster.Controls.Add(Me.cmbImportMaster_MaskID)
        Me.grpParamsMaster.Controls.Add(Me.Label15)
        Me.grpParamsMaster.Controls.Add(Me.cmbImportMaster_Masters)
        Me.grpParamsMaster.Controls.Add(Me.picImportMaster_MaskPreview)
        Me.grpParamsMaster.Controls.Add(Me.btnImportMaster_OpenMask)
        Me.grpParamsMaster.Controls.Add(Me.btnImportMaster_MaskImport)
        Me.grpParamsMaster.Controls.Add(Me.btnImportMaster_MaskExport)
        Me.grpParamsMaster.Location = New System.Drawing.Point(4, 400)
        Me.grpParamsMaster.Name = "grpParamsMaster"
        Me.grpParamsMaster.Size = New System.Drawing.Size(808, 172)
        Me.grpParamsMaster.TabIndex = 43
        Me.grpParamsMaster.TabStop = False
        Me.grpParamsMaster.Text = "Configure Selected Item"
        '
        'btnSaveMasters
        '
        Me.btnSaveMasters.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveMasters.Location = New System.Drawing.Point(592, 138)
        Me.btnSaveMasters.Name = "btnSaveMasters"
        Me.btnSaveMasters.Size = New System.Drawing.Size(200, 28)
        Me.btnSaveMasters.TabIndex = 79
        Me.btnSaveMasters.Text = "Save configuration"
        Me.btnSaveMasters.UseVisualStyleBackColor = True
        '
        'cmbImportMaster_MaskID
        '
        Me.cmbImportMaster_MaskID.FormattingEnabled = True
        Me.cmbImportMaster_MaskID.Location = New System.Drawing.Point(592, 17)
        Me.cmbImportMaster_MaskID.Name = "cmbImportMaster_MaskID"
        Me.cmbImportMaster_MaskID.Size = New System.Drawing.Size(200, 21)
        Me.cmbImportMaster_MaskID.TabIndex = 78
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(504, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(42, 13)
        Me.Label15.TabIndex = 77
        Me.Label15.Text = "Mask : "
        '
        'cmbImportMaster_Masters
        '
        Me.cmbImportMaster_Masters.FormattingEnabled = True
        Me.cmbImportMaster_Masters.Location = New System.Drawing.Point(592, 44)
        Me.cmbImportMaster_Masters.Name = "cmbImportMaster_Masters"
        Me.cmbImportMaster_Masters.Size = New System.Drawing.Size(200, 21)
        Me.cmbImportMaster_Masters.TabIndex = 76
        '
        'picImportMaster_MaskPreview
        '
        Me.picImportMaster_MaskPreview.Location = New System.Drawing.Point(188, 17)
        Me.picImportMaster_MaskPreview.Name = "picImportMaster_MaskPreview"
        Me.picImportMaster_MaskPreview.Size = New System.Drawing.Size(307, 143)
        Me.picImportMaster_MaskPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picImportMaster_MaskPreview.TabIndex = 75
        Me.picImportMaster_MaskPreview.TabStop = False
        '
        'btnImportMaster_OpenMask
        '
        Me.btnImportMaster_OpenMask.Location = New System.Drawing.Point(8, 17)
        Me.btnImportMaster_OpenMask.Name = "btnImportMaster_OpenMask"
        Me.btnImportMaster_OpenMask.Size = New System.Drawing.Size(174, 34)
        Me.btnImportMaster_OpenMask.TabIndex = 74
        Me.btnImportMaster_OpenMask.Text = "Change color mask..."
        Me.btnImportMaster_OpenMask.UseVisualStyleBackColor = True
        '
        'btnImportMaster_MaskImport
        '
        Me.btnImportMaster_MaskImport.Location = New System.Drawing.Point(8, 86)
        Me.btnImportMaster_MaskImport.Name = "btnImportMaster_MaskImport"
        Me.btnImportMaster_MaskImport.Size = New System.Drawing.Size(174, 34)
        Me.btnImportMaster_MaskImport.TabIndex = 73
        Me.btnImportMaster_MaskImport.Text = "Import color mask..."
        Me.btnImportMaster_MaskImport.UseVisualStyleBackColor = True
        '
        'btnImportMaster_MaskExport
        '
        Me.btnImportMaster_MaskExport.Location = New System.Drawing.Point(8, 133)
        Me.btnImportMaster_MaskExport.Name = "btnImportMaster_MaskExport"
        Me.btnImportMaster_MaskExport.Size = New System.Drawing.Size(174, 34)
        Me.btnImportMaster_MaskExport.TabIndex = 72
        Me.btnImportMaster_MaskExport.Text = "Export color mask..."
        Me.btnImportMaster_MaskExport.UseVisualStyleBackColor = True
        '
        'grpPreviewMaster
        '
        Me.grpPreviewMaster.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPreviewMaster.Controls.Add(Me.pnlPreviewMaster)
        Me.grpPreviewMaster.Controls.Add(Me.btnImportMaster_OpenPreview)
        Me.grpPreviewMaster.Location = New System.Drawing.Point(4, 262)
        Me.grpPreviewMaster.Name = "grpPreviewMaster"
        Me.grpPreviewMaster.Size = New System.Drawing.Size(462, 233)
        Me.grpPreviewMaster.TabIndex = 7
        Me.grpPreviewMaster.TabStop = False
        Me.grpPreviewMaster.Text = "Selected item :"
        '
        'pnlPreviewMaster
        '
        Me.pnlPreviewMaster.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPreviewMaster.AutoScroll = True
        Me.pnlPreviewMaster.Controls.Add(Me.picImportMaster_Preview)
        Me.pnlPreviewMaster.Location = New System.Drawing.Point(3, 17)
        Me.pnlPreviewMaster.Name = "pnlPreviewMaster"
        Me.pnlPreviewMaster.Size = New System.Drawing.Size(456, 172)
        Me.pnlPreviewMaster.TabIndex = 78
        '
        'picImportMaster_Preview
        '
        Me.picImportMaster_Preview.BackColor = System.Drawing.Color.DimGray
        Me.picImportMaster_Preview.Location = New System.Drawing.Point(0, 0)
        Me.picImportMaster_Preview.Name = "picImportMaster_Preview"
        Me.picImportMaster_Preview.Size = New System.Drawing.Size(452, 168)
        Me.picImportMaster_Preview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picImportMaster_Preview.TabIndex = 1
        Me.picImportMaster_Preview.TabStop = False
        '
        'btnImportMaster_OpenPreview
        '
        Me.btnImportMaster_OpenPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportMaster_OpenPreview.Location = New System.Drawing.Point(3, 197)
        Me.btnImportMaster_OpenPreview.Name = "btnImportMaster_OpenPreview"
        Me.btnImportMaster_OpenPreview.Size = New System.Drawing.Size(456, 33)
        Me.btnImportMaster_OpenPreview.TabIndex = 0
        Me.btnImportMaster_OpenPreview.Text = "Change the preview image..."
        Me.btnImportMaster_OpenPreview.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 66)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(434, 13)
        Me.Label10.TabIndex = 68
        Me.Label10.Text = "Set the current work status to ""Working with masters/gradients"", then double-clic" & _
    "k on the graphical element you want to work on, and press F2 to rename it."
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(5, 93)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(132, 17)
        Me.Label14.TabIndex = 67
        Me.Label14.Text = "Elements Library"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(7, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(494, 28)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "Changes you will bring to the picture will be immediately reflected on the main in" & _
    "terface also."
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.Filter = "PNG files (*.png)|*.png"
        '
        'Form4
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(816, 609)
        Me.Controls.Add(Me.panelImport)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form4"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage master elements..."
        Me.panelImport.ResumeLayout(False)
        Me.panelImport.PerformLayout()
        Me.grpParamsMaster.ResumeLayout(False)
        Me.grpParamsMaster.PerformLayout()
        CType(Me.picImportMaster_MaskPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPreviewMaster.ResumeLayout(False)
        Me.pnlPreviewMaster.ResumeLayout(False)
        Me.pnlPreviewMaster.PerformLayout()
        CType(Me.picImportMaster_Preview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lstMasterImages As System.Windows.Forms.ListView
    Friend WithEvents panelImport As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpParamsMaster As System.Windows.Forms.GroupBox
    Friend WithEvents grpPreviewMaster As System.Windows.Forms.GroupBox
    Friend WithEvents pnlPreviewMaster As System.Windows.Forms.Panel
    Friend WithEvents picImportMaster_Preview As System.Windows.Forms.PictureBox
    Friend WithEvents btnImportMaster_OpenPreview As System.Windows.Forms.Button
    Friend WithEvents btnImportMaster_OpenMask As System.Windows.Forms.Button
    Friend WithEvents btnImportMaster_MaskImport As System.Windows.Forms.Button
    Friend WithEvents btnImportMaster_MaskExport As System.Windows.Forms.Button
    Friend WithEvents picImportMaster_MaskPreview As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCharaElementName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnImportMaster_Remove As System.Windows.Forms.Button
    Friend WithEvents btnImportMaster_Add As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lstCharaCategory As System.Windows.Forms.ListBox
    Friend WithEvents btnImportMaster_Export As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnSaveMasters As System.Windows.Forms.Button
    Friend WithEvents cmbImportMaster_MaskID As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbImportMaster_Masters As System.Windows.Forms.ComboBox
End Class
