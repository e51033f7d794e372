' Stands in for System.Management.ManagementClass (a WMI class; WMI is not here): its instances from WmiClasses.
Namespace System.Management

    Public Class ManagementClass
        Inherits ManagementObject

        Public Sub New(path As String)
            MyBase.New(path)
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Return New ManagementObjectCollection(WmiClasses.GetInstances(ClassName))
        End Function

    End Class

End Namespace
