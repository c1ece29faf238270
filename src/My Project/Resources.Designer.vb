Namespace My.Resources

    ''' <summary>
    ''' The program's own pictures, embedded from Resources\*.png: none (the "no element" choice)
    ''' and missingicon (a resource without an icon). Each call returns a new Bitmap.
    ''' </summary>
    Friend Module Resources

        Private Function GetPicture(ByVal name As String) As Bitmap
            Return New Bitmap(GetType(Resources).Assembly.GetManifestResourceStream(name & ".png"))
        End Function

        Friend ReadOnly Property none() As Bitmap
            Get
                Return GetPicture("none")
            End Get
        End Property

        Friend ReadOnly Property missingicon() As Bitmap
            Get
                Return GetPicture("missingicon")
            End Get
        End Property

    End Module
End Namespace
