Imports System.IO
Partial Public Class Form7
    Inherits System.Windows.Forms.Form

    Private Sub Form7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Phase 0 is one of the phases that closes without asking.
        phase = 0
        InitializeFrames()
        btnBack.Enabled = False
        btnNext.Enabled = True
        btnNext.Text = "Next >>"
        btnClose.Text = "Close"
        'If there are resources, set default to Add new resources. 
        If myResources.Count = 0 Then
            ' With no resources, there is nothing to export or manage, so only import and add
            ' remain available.
            optImportDefault.Checked = True
            optExportResourcesTemplates.Enabled = False
            optManageResources.Enabled = False
        Else
            optAddNewResources.Checked = True
            optExportResourcesTemplates.Enabled = True
            optManageResources.Enabled = True
        End If
    End Sub
    Private Sub Form7_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim permitted_phases As List(Of Integer)
        Dim permission As Boolean = True
        permitted_phases = New List(Of Integer)
        permitted_phases.Add(0)
        permitted_phases.Add(105)
        permitted_phases.Add(400)
        permitted_phases.Add(500)
        ' Phases 0, 105, 400 and 500 close without a prompt; any other phase asks first, and
        ' answering No cancels the close.
        If permitted_phases.Contains(phase) = False Then
            permission = (MessageBox.Show("If you close the window now, you will lose your changes. Proceed ?", "Discard all changes ?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes)
        End If
        If permission = True Then
            ' Form6 shows its generator area only when at least one resource exists after this
            ' window closes.
            Form6.grpGenerator.Visible = (myResources.Count > 0)
            ' Copied files are deleted only when closing from a phase that needed confirmation; in
            ' the listed phases they are kept.
            If permitted_phases.Contains(phase) = False Then
                If new_copied_files.Count > 0 Then
                    'Delete all new copied files because the operation was interrupted. 
                    For Each copied_file As String In new_copied_files
                        File.Delete(copied_file)
                    Next
                    ' Reset the list so a later operation starts with no files marked for
                    ' deletion.
                    new_copied_files = New List(Of String)
                End If
            Else
                new_copied_files = New List(Of String)
            End If
            ' Form6 reloads its assets on every confirmed close, including after copied files were
            ' deleted.
            Form6.LoadAssets()
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts every page (each group box of the form) at the start page's place and size, hidden,
    ''' and shows the start page. The Tags that handlers read with ToString start empty.
    ''' </summary>
    Private Sub InitializeFrames()
        For Each page As Control In Me.Controls
            If TypeOf page Is GroupBox Then
                page.Location = grpPageStart.Location
                page.Size = grpPageStart.Size
                page.Visible = False
            End If
        Next
        grpPageStart.Visible = True
        Me.Tag = ""
        lstColorsMask.Tag = ""
        lstManageParts.Tag = ""
        lstManageTemplateList.Tag = ""
    End Sub
End Class
