Imports RPG_Maker_MV_Extended_Generator

Public Class StartTests

    <Fact>
    Public Sub StartsOnAFreshFolder()
        Ui.Run(Sub()
                   FreshFolder()
                   Dim w = MainWindow()
                   w.Show()
                   Application.DoEvents()
                   Assert.True(w.Visible)
                   Assert.False(w.grpGenerator.Visible)
                   Assert.Contains("No resources have been imported", w.Label1.Text)
               End Sub)
    End Sub

End Class
