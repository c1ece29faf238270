Public Class Form4

    ''' <summary>
    ''' This handler is empty, so closing the dialog changes no state.
    ''' </summary>
    Private Sub Form4_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub
End Class
