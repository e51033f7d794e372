' Stands in for the hardware-monitor library's sensor reading: name, current, minimum and maximum value, kind.
Public Class ReportItem

    Private ReadOnly name As String
    Private ReadOnly kind As ItemFlags
    Private value, minimum, maximum As Single

    Public Sub New(name As String, kind As ItemFlags, value As Single)
        Me.name = name
        Me.kind = kind
        Me.value = value
        minimum = value
        maximum = value
    End Sub

    Public Function GetName() As String
        Return name
    End Function

    Public Function GetValue() As Single
        Return value
    End Function

    Public Function GetMinimum() As Single
        Return minimum
    End Function

    Public Function GetMaximum() As Single
        Return maximum
    End Function

    Public Function GetKind() As ItemFlags
        Return kind
    End Function

    ''' <summary>Takes a new reading, widening the minimum and maximum.</summary>
    Friend Sub Update(newValue As Single)
        value = newValue
        minimum = Math.Min(minimum, newValue)
        maximum = Math.Max(maximum, newValue)
    End Sub

End Class
