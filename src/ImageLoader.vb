Public NotInheritable Class ImageLoader

    ''' <summary>
    ''' Loads one of the program's images by name. The program's art is not shipped: every name yields a blank placeholder.
    ''' </summary>
    Public Shared Function GetImageFromResources(name As String) As Image
        Return New Bitmap(16, 16)
    End Function

End Class
