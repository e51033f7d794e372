' Stands in for the S.M.A.R.T. reader's attribute record.
Namespace HDDObserver.Implementation

    ''' <summary>
    ''' Stands in for the S.M.A.R.T. reader's attribute record: one line of the drive's attribute table.
    ''' </summary>
    Public Class DetailedSmartInfo

        Public Property ID As Integer

        Public Property Name As String

        Public Property Value As Integer

        ''' <summary>Top of the attribute's normalized scale (100, 200 or 253).</summary>
        Public Property MaxValue As Integer

        Public Property WorstValue As Integer

        Public Property Threshold As Integer

        Public Property Raw As String

    End Class

End Namespace
