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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form4))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.picImportIcon = New System.Windows.Forms.PictureBox()
        Me.chkImportResources = New System.Windows.Forms.CheckedListBox()
        Me.chkImportTemplates = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnSelectFile = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.picExportIcon = New System.Windows.Forms.PictureBox()
        Me.lblExportResourceData = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnExportSelectNone = New System.Windows.Forms.Button()
        Me.btnExportSelectAll = New System.Windows.Forms.Button()
        Me.chkExportResources = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkExportTemplates = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.pBar = New System.Windows.Forms.ProgressBar()
        Me.lblImportStatus = New System.Windows.Forms.Label()
        Me.btnImportMV = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.picImportIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.picExportIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 7)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(423, 454)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnImport)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(415, 428)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "RGXE Import"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(129, 388)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(151, 30)
        Me.btnImport.TabIndex = 3
        Me.btnImport.Text = "Start Importation"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(391, 39)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.picImportIcon)
        Me.GroupBox6.Controls.Add(Me.chkImportResources)
        Me.GroupBox6.Controls.Add(Me.chkImportTemplates)
        Me.GroupBox6.Location = New System.Drawing.Point(10, 132)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(399, 252)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Importation criteria"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(172, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Resources"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Templates"
        '
        'picImportIcon
        '
        Me.picImportIcon.Location = New System.Drawing.Point(317, 90)
        Me.picImportIcon.Name = "picImportIcon"
        Me.picImportIcon.Size = New System.Drawing.Size(64, 64)
        Me.picImportIcon.TabIndex = 2
        Me.picImportIcon.TabStop = False
        '
        'chkImportResources
        '
        Me.chkImportResources.FormattingEnabled = True
        Me.chkImportResources.Location = New System.Drawing.Point(165, 38)
        Me.chkImportResources.Name = "chkImportResources"
        Me.chkImportResources.Size = New System.Drawing.Size(146, 199)
        Me.chkImportResources.TabIndex = 1
        '
        'chkImportTemplates
        '
        Me.chkImportTemplates.FormattingEnabled = True
        Me.chkImportTemplates.Location = New System.Drawing.Point(13, 38)
        Me.chkImportTemplates.Name = "chkImportTemplates"
        Me.chkImportTemplates.Size = New System.Drawing.Size(146, 199)
        Me.chkImportTemplates.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnSelectFile)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.lblFile)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 57)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(399, 69)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "File"
        '
        'btnSelectFile
        '
        Me.btnSelectFile.Location = New System.Drawing.Point(285, 19)
        Me.btnSelectFile.Name = "btnSelectFile"
        Me.btnSelectFile.Size = New System.Drawing.Size(108, 29)
        Me.btnSelectFile.TabIndex = 2
        Me.btnSelectFile.Text = "Select File..."
        Me.btnSelectFile.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(0, 75)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(196, 209)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "GroupBox5"
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.Location = New System.Drawing.Point(11, 27)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(37, 13)
        Me.lblFile.TabIndex = 0
        Me.lblFile.Text = "Select"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnExport)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(415, 428)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "RXGE Export"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(231, 379)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(144, 35)
        Me.btnExport.TabIndex = 4
        Me.btnExport.Text = "Export..."
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.picExportIcon)
        Me.GroupBox3.Controls.Add(Me.lblExportResourceData)
        Me.GroupBox3.Location = New System.Drawing.Point(210, 259)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(184, 114)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Resource Information"
        '
        'picExportIcon
        '
        Me.picExportIcon.Location = New System.Drawing.Point(64, 19)
        Me.picExportIcon.Name = "picExportIcon"
        Me.picExportIcon.Size = New System.Drawing.Size(64, 64)
        Me.picExportIcon.TabIndex = 1
        Me.picExportIcon.TabStop = False
        '
        'lblExportResourceData
        '
        Me.lblExportResourceData.Location = New System.Drawing.Point(6, 86)
        Me.lblExportResourceData.Name = "lblExportResourceData"
        Me.lblExportResourceData.Size = New System.Drawing.Size(172, 17)
        Me.lblExportResourceData.TabIndex = 0
        Me.lblExportResourceData.Text = "Label2"
        Me.lblExportResourceData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnExportSelectNone)
        Me.GroupBox2.Controls.Add(Me.btnExportSelectAll)
        Me.GroupBox2.Controls.Add(Me.chkExportResources)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 42)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(196, 380)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Resources"
        '
        'btnExportSelectNone
        '
        Me.btnExportSelectNone.Location = New System.Drawing.Point(112, 340)
        Me.btnExportSelectNone.Name = "btnExportSelectNone"
        Me.btnExportSelectNone.Size = New System.Drawing.Size(74, 28)
        Me.btnExportSelectNone.TabIndex = 2
        Me.btnExportSelectNone.Text = "Select None"
        Me.btnExportSelectNone.UseVisualStyleBackColor = True
        '
        'btnExportSelectAll
        '
        Me.btnExportSelectAll.Location = New System.Drawing.Point(10, 340)
        Me.btnExportSelectAll.Name = "btnExportSelectAll"
        Me.btnExportSelectAll.Size = New System.Drawing.Size(74, 28)
        Me.btnExportSelectAll.TabIndex = 1
        Me.btnExportSelectAll.Text = "Select All"
        Me.btnExportSelectAll.UseVisualStyleBackColor = True
        '
        'chkExportResources
        '
        Me.chkExportResources.FormattingEnabled = True
        Me.chkExportResources.Location = New System.Drawing.Point(10, 18)
        Me.chkExportResources.Name = "chkExportResources"
        Me.chkExportResources.Size = New System.Drawing.Size(176, 319)
        Me.chkExportResources.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkExportTemplates)
        Me.GroupBox1.Location = New System.Drawing.Point(213, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(186, 211)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Templates"
        '
        'chkExportTemplates
        '
        Me.chkExportTemplates.CheckOnClick = True
        Me.chkExportTemplates.FormattingEnabled = True
        Me.chkExportTemplates.Location = New System.Drawing.Point(6, 19)
        Me.chkExportTemplates.Name = "chkExportTemplates"
        Me.chkExportTemplates.Size = New System.Drawing.Size(174, 184)
        Me.chkExportTemplates.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(391, 39)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select the resources and templates to be exported. The export file will contain a" &
    "ll selected resources associated to the templates."
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.pBar)
        Me.TabPage3.Controls.Add(Me.lblImportStatus)
        Me.TabPage3.Controls.Add(Me.btnImportMV)
        Me.TabPage3.Controls.Add(Me.GroupBox7)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(415, 428)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "RMMV Folder Type Import"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'pBar
        '
        Me.pBar.Location = New System.Drawing.Point(15, 288)
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(385, 24)
        Me.pBar.TabIndex = 9
        Me.pBar.Visible = False
        '
        'lblImportStatus
        '
        Me.lblImportStatus.AutoSize = True
        Me.lblImportStatus.Location = New System.Drawing.Point(12, 259)
        Me.lblImportStatus.Name = "lblImportStatus"
        Me.lblImportStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblImportStatus.TabIndex = 8
        '
        'btnImportMV
        '
        Me.btnImportMV.Enabled = False
        Me.btnImportMV.Location = New System.Drawing.Point(135, 204)
        Me.btnImportMV.Name = "btnImportMV"
        Me.btnImportMV.Size = New System.Drawing.Size(151, 30)
        Me.btnImportMV.TabIndex = 7
        Me.btnImportMV.Text = "Start Importation"
        Me.btnImportMV.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtName)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Controls.Add(Me.Label6)
        Me.GroupBox7.Controls.Add(Me.btnBrowse)
        Me.GroupBox7.Controls.Add(Me.txtFolder)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 107)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(400, 74)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Importation properties"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(57, 47)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(141, 20)
        Me.txtName.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Name :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Folder :"
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(312, 21)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(82, 20)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "Browse..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(57, 22)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(249, 20)
        Me.txtFolder.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(403, 82)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'Form4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(437, 470)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form4"
        Me.Text = "RPG Maker MV Extended Generator - Import/Export Assets"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.picImportIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.picExportIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents chkExportTemplates As CheckedListBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents chkExportResources As CheckedListBox
    Friend WithEvents btnExport As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents btnExportSelectNone As Button
    Friend WithEvents btnExportSelectAll As Button
    Friend WithEvents picExportIcon As PictureBox
    Friend WithEvents lblExportResourceData As Label
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents chkImportResources As CheckedListBox
    Friend WithEvents chkImportTemplates As CheckedListBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents btnSelectFile As Button
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents lblFile As Label
    Friend WithEvents picImportIcon As PictureBox
    Friend WithEvents btnImport As Button
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Label5 As Label
    Friend WithEvents btnImportMV As Button
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents txtName As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents btnBrowse As Button
    Friend WithEvents txtFolder As TextBox
    Friend WithEvents pBar As ProgressBar
    Friend WithEvents lblImportStatus As Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
