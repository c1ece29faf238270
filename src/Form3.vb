' Holds the control fields and form-level state of a Windows Forms window: labels, text boxes,
' combo boxes, radio buttons, list views, a list box, picture boxes, panels, group boxes, buttons
' and a data grid, plus a label array and sizing values. Each control field is Friend WithEvents,
' so Handles clauses in this class can bind to its events and code elsewhere in the assembly can
' reach it. The DesignerGenerated attribute marks the class for the Windows Forms designer. No
' logic runs here, and every field stays Nothing or zero until it is assigned.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend allows access from anywhere in the assembly. WithEvents lets Handles clauses bind to
    ''' the control's events. Assigning a new control to the field moves those bindings to it, and
    ''' assigning Nothing drops them.
    ''' </summary>
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' If these two radio buttons share one parent container, checking one clears the other, so at
    ''' most one of them is on at a time.
    ''' </summary>
    Friend WithEvents optTemplateColorMask As System.Windows.Forms.RadioButton
    Friend WithEvents optTemplateColorFiles As System.Windows.Forms.RadioButton
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEditMask As System.Windows.Forms.Button
    Friend WithEvents btnAddMask As System.Windows.Forms.Button
    Friend WithEvents btnRemoveMask As System.Windows.Forms.Button
    ''' <summary>
    ''' A ListView shows images only after its SmallImageList or LargeImageList property is set to
    ''' an ImageList. Declaring both fields does not link them.
    ''' </summary>
    Friend WithEvents lstMask As System.Windows.Forms.ListView
    Friend WithEvents imlMask As System.Windows.Forms.ImageList
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtTemplateY As System.Windows.Forms.TextBox
    Friend WithEvents txtTemplateX As System.Windows.Forms.TextBox
    Friend WithEvents btnDuplicateCategory As System.Windows.Forms.Button
    Friend WithEvents btnResetPriorities As System.Windows.Forms.Button
    Friend WithEvents grpResourceData As System.Windows.Forms.GroupBox
    Friend WithEvents grpGeneralInformation As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDownFile As System.Windows.Forms.Button
    Friend WithEvents btnUpFile As System.Windows.Forms.Button
    Friend WithEvents btnRemoveFile As System.Windows.Forms.Button
    ''' <summary>
    ''' A ListBox keeps its items in order and reports SelectedIndex as -1 when nothing is selected.
    ''' Code behind the up, down and remove buttons has to allow for that case.
    ''' </summary>
    Friend WithEvents lstResourceFiles As System.Windows.Forms.ListBox
    Friend WithEvents cmbFileTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnAddFile As System.Windows.Forms.Button
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemoveIcon As System.Windows.Forms.Button
    Friend WithEvents btnImportIcon As System.Windows.Forms.Button
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtResourceName As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbResourceCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cmbResourcePart As System.Windows.Forms.ComboBox
    Friend WithEvents grpFileInformation As System.Windows.Forms.GroupBox
    Friend WithEvents grpMaskData As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemoveMaskFile As System.Windows.Forms.Button
    Friend WithEvents btnImportMaskFile As System.Windows.Forms.Button
    Friend WithEvents pnlMask As System.Windows.Forms.Panel
    Friend WithEvents picMaskFile As System.Windows.Forms.PictureBox
    Friend WithEvents lstFileMask As System.Windows.Forms.ListView
    Friend WithEvents grpFileData As System.Windows.Forms.GroupBox
    Friend WithEvents pnlFile As System.Windows.Forms.Panel
    Friend WithEvents picFile As System.Windows.Forms.PictureBox
    Friend WithEvents btnImportFile As System.Windows.Forms.Button
    Friend WithEvents btnUpdateFileData As System.Windows.Forms.Button
    Friend WithEvents cmbFileSubPart As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnUpdateResource As System.Windows.Forms.Button
    Friend WithEvents btnRemoveResource As System.Windows.Forms.Button
    Friend WithEvents btnAddResource As System.Windows.Forms.Button
    ''' <summary>
    ''' CurrentRow is Nothing when the grid has no rows or no current cell. Code that reads the
    ''' selected row has to check for this.
    ''' </summary>
    Friend WithEvents dataResources As System.Windows.Forms.DataGridView
    Friend WithEvents lblWrongSubPartName As System.Windows.Forms.Label

    'Localization data
    Private locLabels() As Label

    'Preview resize data
    Private FormDimension As Size
    ''' <summary>
    ''' Size stores integer Width and Height, so any dimension saved here keeps only whole-pixel
    ''' precision.
    ''' </summary>
    Private PreviewDimension As Size
    ''' <summary>
    ''' These are Double rather than Integer so that a factor such as 1.5 keeps its fraction. Both
    ''' start at 0, and multiplying by a zero scale would reduce a dimension to 0.
    ''' </summary>
    Private ScaleX As Double
    Private ScaleY As Double
End Class
