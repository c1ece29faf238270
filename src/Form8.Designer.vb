<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form8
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
        Me.pnlExport = New System.Windows.Forms.Panel()
        Me.picNew = New System.Windows.Forms.PictureBox()
        Me.picBG = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnLoadPicture = New System.Windows.Forms.Button()
        Me.btnExportPicture = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlExport.SuspendLayout()
        CType(Me.picNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlExport
        '
        Me.pnlExport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlExport.AutoScroll = True
        Me.pnlExport.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlExport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlExport.Controls.Add(Me.picNew)
        Me.pnlExport.Controls.Add(Me.picBG)
        Me.pnlExport.Location = New System.Drawing.Point(13, 57)
        Me.pnlExport.Name = "pnlExport"
        Me.pnlExport.Size = New System.Drawing.Size(596, 239)
        Me.pnlExport.TabIndex = 0
        '
        'picNew
        '
        Me.picNew.BackColor = System.Drawing.Color.White
        Me.picNew.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picNew.Location = New System.Drawing.Point(323, 99)
        Me.picNew.Name = "picNew"
        Me.picNew.Size = New System.Drawing.Size(73, 31)
        Me.picNew.TabIndex = 1
        Me.picNew.TabStop = False
        '
        'picBG
        '
        Me.picBG.BackColor = System.Drawing.SystemColors.ControlLight
        Me.picBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBG.Location = New System.Drawing.Point(88, 59)
        Me.picBG.Name = "picBG"
        Me.picBG.Size = New System.Drawing.Size(191, 114)
        Me.picBG.TabIndex = 0
        Me.picBG.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(17, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(591, 36)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select the position for exportation of the picture. If you have a template with s" & _
    "everal elements per sheet, you can load an existing file with the Load button. C" & _
    "lick on Export to export the file."
        '
        'btnLoadPicture
        '
        Me.btnLoadPicture.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLoadPicture.Location = New System.Drawing.Point(48, 304)
        Me.btnLoadPicture.Name = "btnLoadPicture"
        Me.btnLoadPicture.Size = New System.Drawing.Size(120, 28)
        Me.btnLoadPicture.TabIndex = 2
        Me.btnLoadPicture.Text = "Load picture..."
        Me.btnLoadPicture.UseVisualStyleBackColor = True
        '
        'btnExportPicture
        '
        Me.btnExportPicture.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnExportPicture.Location = New System.Drawing.Point(253, 304)
        Me.btnExportPicture.Name = "btnExportPicture"
        Me.btnExportPicture.Size = New System.Drawing.Size(120, 28)
        Me.btnExportPicture.TabIndex = 3
        Me.btnExportPicture.Text = "Export picture..."
        Me.btnExportPicture.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(471, 304)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(120, 28)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Form8
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(621, 335)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExportPicture)
        Me.Controls.Add(Me.btnLoadPicture)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pnlExport)
        Me.Name = "Form8"
        Me.Text = "RPG Maker MV Extended Generator - Export character"
        Me.pnlExport.ResumeLayout(False)
        CType(Me.picNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlExport As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnLoadPicture As System.Windows.Forms.Button
    Friend WithEvents btnExportPicture As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents picNew As System.Windows.Forms.PictureBox
    Friend WithEvents picBG As System.Windows.Forms.PictureBox
End Class
