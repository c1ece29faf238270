Partial Public Class Form7
    Inherits Form

    Dim phase As Integer = 0
    Dim edited_template As Integer = -1
    Dim pure_viable_positions As New List(Of Rectangle)
    Dim grow_viable_positions As New List(Of Rectangle)
    Dim total_viable_positions As New List(Of Rectangle)
    Dim template_chosen_pos As Integer = 0
    Dim new_parts As Integer = 0
    Dim new_copied_files As New List(Of String)
    Dim selected_templates As New List(Of Integer)
    Dim available_subparts As New List(Of String)
    Dim manual_src_pics As New List(Of Image)
    Dim manual_dst_paths As New List(Of String)
    Dim added_files As New List(Of Integer)
    Dim resource_list_id As New List(Of Integer)
    Dim resource_files_to_delete As New List(Of String)
    ' Each category's name when the categories page opened, in myCategories order; Nothing for
    ' one added or duplicated on the page.
    Dim category_old_names As New List(Of String)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components stays Nothing when the designer added none, and it is released only on
            ' explicit disposal, not from the finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form still releases its handle if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
