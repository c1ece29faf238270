' Declares, in one part of a designer-generated partial form class, the controls for a
' resource-editing page: a panel, an icon picture with import and remove buttons, name, category
' and part labels, and a template list. It also holds fields that keep state while a template is
' added or resources are imported or entered by hand. These fields are class-level, so every
' handler of the form shares them.
Imports System.Drawing
Imports System.Runtime.Serialization.Formatters.Binary

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form7
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class bind to these controls' events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents txtManageTemplatePosX As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents btnManageResourcesEdit As System.Windows.Forms.Button
    Friend WithEvents grpPageEditResources As System.Windows.Forms.GroupBox
    Friend WithEvents pnlEditResources As System.Windows.Forms.Panel
    Friend WithEvents GroupBox32 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEditResourceRemoveIcon As System.Windows.Forms.Button
    Friend WithEvents btnEditResourceImportIcon As System.Windows.Forms.Button
    Friend WithEvents picEditResourceIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblEditResourcePart As System.Windows.Forms.Label
    Friend WithEvents lblEditResourceCategory As System.Windows.Forms.Label
    Friend WithEvents lblEditResourceName As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents GroupBox33 As System.Windows.Forms.GroupBox
    Friend WithEvents lstEditResourceTemplates As System.Windows.Forms.ListBox

    'Add New Template
    Dim new_template As gen2Template

    'Add New Resources
    Dim ress_import As gen2Importer
    ''' <summary>
    ''' These fields stay Nothing until assigned, and the integer fields, the counter included,
    ''' start at zero.
    ''' </summary>
    Dim new_manual_ressource As gen2Resource
    Dim new_manual_category_id As Integer
    Dim new_manual_part_id As Integer
    Dim cpt_add_template As Integer
    Dim src_icon_path As String

    'Manage Resources

End Class
