Imports RPG_Maker_MV_Extended_Generator

Public Class StartTests

    <Fact>
    Public Sub StartsOnAFreshFolder()
        Ui.Run(Sub()
                   FreshFolder()
                   Dim w = MainWindow()
                   w.Show()
                   Assert.True(w.Visible)
                   ' With nothing imported into a fresh folder, the generator panel stays hidden
                   ' and the label says so; starting up still writes Resources_mv\none.png, which
                   ' is read back and checked to be 64 pixels wide.
                   Assert.False(w.grpGenerator.Visible)
                   Assert.Contains("No resources have been imported", w.Label1.Text)
                   Assert.True(File.Exists(Path.Combine(MyPath, "Resources_mv", "none.png")))
                   Assert.Equal(64, GetImageFromStream(MyPath & "Resources_mv\none.png").Width)
               End Sub)
    End Sub

End Class
