' Builds the form's designer controls on construction and, when disposed, releases the designer's
' component container before the base form cleans up.
Imports System.Runtime.CompilerServices

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Dim MovingOx As Integer = 0
    Dim MovingOy As Integer = 0
    Dim MouseOx As Integer = 0
    Dim MouseOy As Integer = 0
    Dim form_maximized_state As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The component container is released only on an explicit Dispose call, not during
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs inside Finally so the base form is disposed even if releasing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.

End Class
