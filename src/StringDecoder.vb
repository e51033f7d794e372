Public NotInheritable Class StringDecoder

    ''' <summary>
    ''' The program's hidden strings are not decoded: the text comes back as it is given.
    ''' </summary>
    Public Shared Function DecodeString(text As String, key As Int32) As String
        Return text
    End Function

End Class
