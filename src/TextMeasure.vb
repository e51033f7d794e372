''' <summary>Measures text as the program draws it.</summary>
Public NotInheritable Class TextMeasure

    ''' <summary>The width in pixels of text drawn in font.</summary>
    Public Shared Function TextWidth(font As Font, text As String) As Int32
        Return TextRenderer.MeasureText(text, font).Width
    End Function

End Class
