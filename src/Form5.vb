''' <summary>
''' The About box: the program's name and version, and a button that closes it.
''' </summary>
Public Class Form5

    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblAbout.Text = "RPG Maker MV Extended Generator" & vbCrLf & "Version " & myVersion
    End Sub

End Class
