' Stands in for System.Management.ManagementObject (a WMI instance; WMI is not here): its properties by name
' (unknown name: WMI's "Not found") and its methods, answered by WmiClasses.
Namespace System.Management

    Public Class ManagementObject
        Inherits ComponentModel.Component

        Friend ReadOnly ClassName As String
        Friend ReadOnly Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(className As String)
            Me.ClassName = className
        End Sub

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Dim value As Object = Nothing
                If Not Properties.TryGetValue(propertyName, value) Then Throw New ManagementException(ManagementStatus.NotFound)
                Return value
            End Get
        End Property

        Public Function InvokeMethod(methodName As String, args As Object()) As Object
            Return WmiClasses.Invoke(Me, methodName, args)
        End Function

    End Class

End Namespace
