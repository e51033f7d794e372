' Stands in for System.Management.ManagementObjectCollection (the objects a WMI query returns).
Namespace System.Management

    ''' <summary>
    ''' Unlike System.Management's, it has no Count or CopyTo.
    ''' </summary>
    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable

        Private ReadOnly items As IEnumerable(Of ManagementObject)

        Friend Sub New(items As IEnumerable(Of ManagementObject))
            Me.items = items
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
