' Stands in for the defragmenter's cluster-map renderer (see the class below).
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Stands in for the cluster-map renderer: a grid of cells, each a share of the partition's clusters, painted free, used
''' or defragmented from the engine's progress samples, repainted while a refresh runs.
''' </summary>
Public Class HeatGrid
    Inherits Control

    Private Const CellSize As Integer = 8

    ''' <summary>Colours of a cell not yet passed, free, used, defragmented.</summary>
    Public Shared ReadOnly CellColors As Color() = {Color.Empty, Color.White, Color.RoyalBlue, Color.SeaGreen}

    Private _cells As Byte()
    Private ReadOnly _timer As New Timer With {.Interval = 100}

    Public Sub New()
        DoubleBuffered = True
        AddHandler _timer.Tick, Sub() Invalidate()
    End Sub

    Private ReadOnly Property Columns As Integer
        Get
            Return Math.Max(1, Width \ CellSize)
        End Get
    End Property

    Public Sub StartRefresh()
        _timer.Start()
    End Sub

    Public Sub StopRefresh()
        _timer.Stop()
        Invalidate()
    End Sub

    Public Sub ResetCells()
        _cells = Nothing
        Invalidate()
    End Sub

    ''' <summary>Marks the cells of the sample's clusters: its used clusters spread evenly over them.</summary>
    Public Sub ApplySample(e As ProgressEventArgs, clustersCount As Long)
        Dim cellCount = Columns * Math.Max(1, Height \ CellSize)
        If _cells Is Nothing OrElse _cells.Length <> cellCount Then _cells = New Byte(cellCount - 1) {}
        Dim first = CInt(e.Cluster * cellCount \ clustersCount)
        Dim last = CInt(Math.Min(cellCount, (e.Cluster + e.Count) * cellCount \ clustersCount)) - 1
        Dim share = e.UsedCount / e.Count
        For k = first To last
            Dim used = Math.Floor((k - first + 1) * share) > Math.Floor((k - first) * share)
            _cells(k) = CByte(If(Not used, 1, If(e.Task = StatusKind.Idle, 2, 3)))
        Next
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _cells Is Nothing Then Return
        For k = 0 To _cells.Length - 1
            If _cells(k) = 0 Then Continue For
            Dim x = (k Mod Columns) * CellSize, y = (k \ Columns) * CellSize
            Using brush As New SolidBrush(CellColors(_cells(k)))
                e.Graphics.FillRectangle(brush, x, y, CellSize - 1, CellSize - 1)
            End Using
        Next
    End Sub

End Class
