' Stands in for the defragmentation engine (see the class below).
Imports System.IO
Imports System.Threading

''' <summary>
''' Stands in for the defragmentation engine (a device-level operation that cannot be had here). It walks the partitions
''' it is given on a background thread, cluster run by cluster run, with the cluster counts of each drive's real total and
''' used space, and raises the engine's events as it goes. It moves no data: a defragmentation reports the used clusters
''' packed at the front, an analysis reports them spread over the partition.
''' </summary>
Public Class RunSettings

    Private Const ClusterSize As Long = 4096
    Private Const Steps As Integer = 100
    Private Const Pace As Integer = 20

    Public Event PartitionBegin As EventHandler(Of ItemEventArgs)
    Public Event PartitionEnd As EventHandler(Of ItemEventArgs)
    Public Event AnalyzeBegin As EventHandler(Of ClusterEventArgs)
    Public Event AnalyzeEnd As EventHandler(Of SummaryEventArgs)
    Public Event ClusterBegin As EventHandler(Of ResultEventArgs)
    Public Event ClusterEnd As EventHandler(Of StatusEventArgs)
    Public Event Progress As EventHandler(Of ProgressEventArgs)
    Public Event ReportCreated As EventHandler(Of BatchEventArgs)
    Public Event TaskEnd As EventHandler

    Private _worker As Thread
    Private _stop As Boolean

    Public Property ShowDebugMessages As Boolean

    Public Property ShowDebugLevel As Integer

    Public Property ClustersCount As Long

    Public Property CurrentCluster As Long

    Public Property ProcessedClusters As Long

    Public Property TotalProgress As Integer

    Public Property IsAnalyze As Boolean

    ''' <summary>The tasks finished in the last run.</summary>
    Public ReadOnly Property FinishedTasks As New List(Of RunResult)

    Public Sub Start(tasks As RunResult())
        _stop = False
        FinishedTasks.Clear()
        ProcessedClusters = 0
        TotalProgress = 0
        IsAnalyze = tasks.All(Function(t) t.Task = StatusKind.Idle)
        _worker = New Thread(Sub() Run(tasks)) With {.IsBackground = True}
        _worker.Start()
    End Sub

    Public Sub [Stop](wait As Boolean)
        _stop = True
        If wait AndAlso _worker IsNot Nothing Then _worker.Join()
    End Sub

    Private Sub Run(tasks As RunResult())
        For i = 0 To tasks.Length - 1
            Dim task = tasks(i)
            Dim total = New DriveInfo(task.Item).TotalSize \ ClusterSize
            Dim used = CLng(total * task.UsedPercent / 100.0)
            ClustersCount = total
            CurrentCluster = 0
            RaiseEvent PartitionBegin(Me, New ItemEventArgs(task))
            If task.Task = StatusKind.Idle Then RaiseEvent AnalyzeBegin(Me, New ClusterEventArgs(task))
            Dim chunk = Math.Max(1, total \ Steps)
            While CurrentCluster < total AndAlso Not _stop
                Dim pos = CurrentCluster
                Dim count = Math.Min(chunk, total - pos)
                RaiseEvent ClusterBegin(Me, New ResultEventArgs(pos))
                Thread.Sleep(Pace)
                Dim usedCount = If(task.Task = StatusKind.Idle,
                                   (pos + count) * used \ total - pos * used \ total,
                                   Math.Max(0, Math.Min(count, used - pos)))
                RaiseEvent Progress(Me, New ProgressEventArgs(pos, count, usedCount, task.Task))
                CurrentCluster = pos + count
                ProcessedClusters += count
                TotalProgress = CInt((i + CurrentCluster / total) * 100 / tasks.Length)
                RaiseEvent ClusterEnd(Me, New StatusEventArgs(CurrentCluster, total))
            End While
            If _stop Then Exit For
            FinishedTasks.Add(task)
            If task.Task = StatusKind.Idle Then
                RaiseEvent AnalyzeEnd(Me, New SummaryEventArgs(task))
            Else
                RaiseEvent ReportCreated(Me, New BatchEventArgs())
            End If
            RaiseEvent PartitionEnd(Me, New ItemEventArgs(task))
        Next
        RaiseEvent TaskEnd(Me, EventArgs.Empty)
    End Sub

End Class
