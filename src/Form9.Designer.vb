<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form9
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form9))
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
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnDiscard = New System.Windows.Forms.Button()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.btnColorGradientDown)
        Me.GroupBox14.Controls.Add(Me.btnColorGradientUp)
        Me.GroupBox14.Controls.Add(Me.GroupBox16)
        Me.GroupBox14.Controls.Add(Me.GroupBox15)
        Me.GroupBox14.Controls.Add(Me.btnColorRemoveGradient)
        Me.GroupBox14.Controls.Add(Me.lstColorsGradients)
        Me.GroupBox14.Location = New System.Drawing.Point(12, 68)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(356, 222)
        Me.GroupBox14.TabIndex = 4
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Gradient colors"
        '
        'btnColorGradientDown
        '
        Me.btnColorGradientDown.Location = New System.Drawing.Point(155, 138)
        Me.btnColorGradientDown.Name = "btnColorGradientDown"
        Me.btnColorGradientDown.Size = New System.Drawing.Size(24, 26)
        Me.btnColorGradientDown.TabIndex = 16
        Me.btnColorGradientDown.Text = "↓"
        Me.btnColorGradientDown.UseVisualStyleBackColor = True
        '
        'btnColorGradientUp
        '
        Me.btnColorGradientUp.Location = New System.Drawing.Point(155, 44)
        Me.btnColorGradientUp.Name = "btnColorGradientUp"
        Me.btnColorGradientUp.Size = New System.Drawing.Size(24, 26)
        Me.btnColorGradientUp.TabIndex = 15
        Me.btnColorGradientUp.Text = "↑"
        Me.btnColorGradientUp.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.btnColorBrowseGradient)
        Me.GroupBox16.Location = New System.Drawing.Point(193, 124)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(151, 59)
        Me.GroupBox16.TabIndex = 14
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Import gradient file"
        '
        'btnColorBrowseGradient
        '
        Me.btnColorBrowseGradient.Location = New System.Drawing.Point(28, 19)
        Me.btnColorBrowseGradient.Name = "btnColorBrowseGradient"
        Me.btnColorBrowseGradient.Size = New System.Drawing.Size(101, 22)
        Me.btnColorBrowseGradient.TabIndex = 7
        Me.btnColorBrowseGradient.Text = "Browse file..."
        Me.btnColorBrowseGradient.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.btnColorAddGradient)
        Me.GroupBox15.Controls.Add(Me.Label23)
        Me.GroupBox15.Controls.Add(Me.lblColorGradientColor)
        Me.GroupBox15.Controls.Add(Me.btnColorChangeGradient)
        Me.GroupBox15.Location = New System.Drawing.Point(193, 10)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(151, 108)
        Me.GroupBox15.TabIndex = 14
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Create new gradient"
        '
        'btnColorAddGradient
        '
        Me.btnColorAddGradient.Location = New System.Drawing.Point(28, 71)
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
        Me.lblColorGradientColor.Location = New System.Drawing.Point(9, 37)
        Me.lblColorGradientColor.Name = "lblColorGradientColor"
        Me.lblColorGradientColor.Size = New System.Drawing.Size(97, 20)
        Me.lblColorGradientColor.TabIndex = 5
        '
        'btnColorChangeGradient
        '
        Me.btnColorChangeGradient.Location = New System.Drawing.Point(112, 38)
        Me.btnColorChangeGradient.Name = "btnColorChangeGradient"
        Me.btnColorChangeGradient.Size = New System.Drawing.Size(33, 19)
        Me.btnColorChangeGradient.TabIndex = 6
        Me.btnColorChangeGradient.Text = "•••"
        Me.btnColorChangeGradient.UseVisualStyleBackColor = True
        '
        'btnColorRemoveGradient
        '
        Me.btnColorRemoveGradient.Location = New System.Drawing.Point(31, 189)
        Me.btnColorRemoveGradient.Name = "btnColorRemoveGradient"
        Me.btnColorRemoveGradient.Size = New System.Drawing.Size(97, 24)
        Me.btnColorRemoveGradient.TabIndex = 13
        Me.btnColorRemoveGradient.Text = "Remove"
        Me.btnColorRemoveGradient.UseVisualStyleBackColor = True
        '
        'lstColorsGradients
        '
        Me.lstColorsGradients.FullRowSelect = True
        Me.lstColorsGradients.HideSelection = False
        Me.lstColorsGradients.LabelWrap = False
        Me.lstColorsGradients.Location = New System.Drawing.Point(6, 17)
        Me.lstColorsGradients.Name = "lstColorsGradients"
        Me.lstColorsGradients.Size = New System.Drawing.Size(143, 166)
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
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(76, 296)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(96, 29)
        Me.btnSave.TabIndex = 17
        Me.btnSave.Text = "Save changes"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(363, 70)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'btnDiscard
        '
        Me.btnDiscard.Location = New System.Drawing.Point(214, 296)
        Me.btnDiscard.Name = "btnDiscard"
        Me.btnDiscard.Size = New System.Drawing.Size(97, 29)
        Me.btnDiscard.TabIndex = 18
        Me.btnDiscard.Text = "Discard changes"
        Me.btnDiscard.UseVisualStyleBackColor = True
        '
        'Form9
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 329)
        Me.Controls.Add(Me.btnDiscard)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.GroupBox14)
        Me.Controls.Add(Me.Label6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form9"
        Me.Text = "RPG Maker MV Extended Generator - Colors"
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents btnColorGradientDown As System.Windows.Forms.Button
    Friend WithEvents btnColorGradientUp As System.Windows.Forms.Button
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents btnColorBrowseGradient As System.Windows.Forms.Button
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents btnColorAddGradient As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblColorGradientColor As System.Windows.Forms.Label
    Friend WithEvents btnColorChangeGradient As System.Windows.Forms.Button
    Friend WithEvents btnColorRemoveGradient As System.Windows.Forms.Button
    Friend WithEvents lstColorsGradients As System.Windows.Forms.ListView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents imlGradients As System.Windows.Forms.ImageList
    Friend WithEvents btnDiscard As System.Windows.Forms.Button
End Class
