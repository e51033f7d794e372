''' <summary>Formats values for the program's labels.</summary>
Public NotInheritable Class ValueFormatter

    ''' <summary>The value as text; an empty text for a missing value.</summary>
    Public Shared Function ToText(value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return String.Empty
        Return value.ToString()
    End Function

End Class
