' Stands in for System.Management.ManagementException and ManagementStatus (WMI's errors; WMI is not here).
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Enum ManagementStatus
        NotFound = &H80041002
        InvalidClass = &H80041010
        InvalidQuery = &H80041017
    End Enum

    Public Class ManagementException
        Inherits SystemException

        Friend Sub New(code As ManagementStatus)
            MyBase.New(Regex.Replace(code.ToString(), "(?<=.)[A-Z]", Function(m) " " & m.Value.ToLower()))
        End Sub

    End Class

End Namespace
