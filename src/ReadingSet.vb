Imports SystemInformer

''' <summary>
''' The disks' readings for BarChartControl: for each disk of this machine the time it has spent writing (ms) and,
''' when its S.M.A.R.T. table tells, its temperature with the lowest and highest logged.
''' </summary>
Public Class ReadingSet

    Private ReadOnly _readings As Reading()

    Public Sub New(reader As SmartReader)
        _readings = Enumerable.Range(0, reader.DisksCount).Select(Function(i) New Reading(reader, i)).ToArray()
    End Sub

    Public Function Readings() As Reading()
        Return _readings
    End Function

    ''' <summary>The disks' mean write time, the mark each bar is drawn against.</summary>
    Public Function MeanWriteTime() As Integer
        Return If(_readings.Length = 0, 0, CInt(_readings.Average(Function(r) r.WriteTime())))
    End Function

    Public Class Reading

        Private ReadOnly _writeTime As Single
        Private ReadOnly _temperature As Temperature

        Public Sub New(reader As SmartReader, diskId As Integer)
            _writeTime = reader.WriteTime(diskId)
            reader.ReadHealthStatus(diskId)
            If reader.TemperatureRange IsNot Nothing Then
                _temperature = New Temperature(reader.Temperature, reader.TemperatureRange(0), reader.TemperatureRange(1))
            End If
        End Sub

        Public Function WriteTime() As Single
            Return _writeTime
        End Function

        Public Function Temperature() As Temperature
            Return _temperature
        End Function

    End Class

    Public Class Temperature

        Private ReadOnly _current, _lowest, _highest As Single

        Public Sub New(current As Single, lowest As Single, highest As Single)
            _current = current
            _lowest = lowest
            _highest = highest
        End Sub

        Public Function Current() As Single
            Return _current
        End Function

        Public Function Lowest() As Single
            Return _lowest
        End Function

        Public Function Highest() As Single
            Return _highest
        End Function

    End Class

End Class
