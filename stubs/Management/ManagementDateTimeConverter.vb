' Stands in for System.Management.ManagementDateTimeConverter (WMI's DMTF dates: yyyymmddHHMMSS.mmmmmm+UUU).
Imports System.Globalization

Namespace System.Management

    Public NotInheritable Class ManagementDateTimeConverter

        Public Shared Function ToDateTime(dmtfDate As String) As DateTime
            Dim local = DateTime.ParseExact(dmtfDate.Substring(0, 21), "yyyyMMddHHmmss.ffffff", CultureInfo.InvariantCulture)
            Return New DateTimeOffset(local, TimeSpan.FromMinutes(CInt(dmtfDate.Substring(21)))).LocalDateTime
        End Function

        ''' <summary>
        ''' Public in System.Management, but only Friend here.
        ''' </summary>
        Friend Shared Function ToDmtfDateTime(time As DateTime) As String
            Return time.ToString("yyyyMMddHHmmss.ffffff", CultureInfo.InvariantCulture) & TimeZoneInfo.Local.GetUtcOffset(time).TotalMinutes.ToString("+000;-000")
        End Function

    End Class

End Namespace
