' Form3's load handler sets up an editor for templates, categories, parts, resources and masks. It
' compares the pnlPreviewForm panel with Form6's picPreview to get horizontal and vertical scale
' factors, fills each list, then selects the first entry of every non-empty list or refreshes the
' detail area directly for empty ones. AddPreviewTemplate draws one template as a bordered,
' captioned box on the preview panel.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The second "=" is a comparison, so form_maximized_state receives True or False for
        ' whether the window opened maximized.
        form_maximized_state = Me.WindowState = FormWindowState.Maximized
        FormDimension.Width = Form6.picPreview.Width
        FormDimension.Height = Form6.picPreview.Height

        PreviewDimension.Width = pnlPreviewForm.Width
        PreviewDimension.Height = pnlPreviewForm.Height
        ' Ratio of preview panel size to Form6's preview size. For example, a 320-pixel panel
        ' against a 640-pixel picPreview gives ScaleX 0.5.
        ScaleX = PreviewDimension.Width / FormDimension.Width
        ScaleY = PreviewDimension.Height / FormDimension.Height

        UpdateTemplateList()
        UpdateCategoryList()
        UpdatePartList()
        UpdateResourceList()
        UpdateMaskList()

        ' Only empty lists get a direct Update call here, because they have nothing to select.
        If (myTemplates.Count > 0) Then
            lstTemplates.SelectedIndex = 0
            lstTemplatePriority.SelectedIndex = 0
        Else
            UpdateTemplateData()
            UpdatePriorityData()
        End If
        If (myCategories.Count > 0) Then
            lstCategories.SelectedIndex = 0
        Else
            UpdateCategoryData()
        End If
        If (myParts.Count > 0) Then
            lstParts.SelectedIndex = 0
        Else
            UpdatePartData()
        End If
        If (myResources.Count > 0) Then
            dataResources.Rows(0).Selected = True
        Else
            UpdateResourceData()
        End If
        If (myMasksColors.Count > 0) Then
            lstMask.Items(0).Selected = True
        Else
            UpdateMaskData()
        End If

        ' Leaves locLabels as a new one-element array (index 0 only), dropping its earlier
        ' contents.
        ReDim locLabels(0)
    End Sub

    Private Sub AddPreviewTemplate(ByVal template As gen2Template, ByVal dimens As Rectangle)
        Dim previewTemplate As New Label()
        Controls.Add(previewTemplate)
        previewTemplate.AutoSize = False
        previewTemplate.BorderStyle = BorderStyle.FixedSingle
        previewTemplate.BackColor = SystemColors.AppWorkspace
        previewTemplate.Font = New Font(previewTemplate.Font.FontFamily, 18.0F, FontStyle.Bold)
        previewTemplate.TextAlign = ContentAlignment.MiddleCenter
        previewTemplate.Text = template.Name
        ' Setting Parent moves the label from the form onto pnlPreviewForm, so the dimens
        ' coordinates are relative to the panel.
        previewTemplate.Parent = pnlPreviewForm
        previewTemplate.Width = dimens.Width
        previewTemplate.Height = dimens.Height
        previewTemplate.Location = New Point(dimens.X, dimens.Y)
        ' Each label's name ends with its template's Key.
        previewTemplate.Name = "lblPreviewTemplate_" + template.Key
    End Sub
End Class
