Namespace Localizator

    ''' <summary>
    ''' The program's default language: texts come back as they are given, formatted with their arguments.
    ''' </summary>
    Public NotInheritable Class SG

        Public Shared Function Tr(text As String, id As Int32, ParamArray args() As Object) As String
            If args Is Nothing OrElse args.Length = 0 Then Return text
            Return String.Format(text, args)
        End Function

    End Class

End Namespace
