' Shows report sections as group boxes of ReadingRow controls, packed into as many 425-pixel
' columns as the width allows. The constructor builds one GroupControl per section with one row
' per item and keeps every row in rows, so UpdateRows refreshes values in place without
' rebuilding. On each layout pass of ItemsPanel, the groups are placed one by one, tallest first,
' into whichever column is currently shortest.
Imports DevExpress.XtraEditors

Public Class GroupedItemPanel

    Private Const ColumnWidth As Int32 = 425

    ''' <summary>
    ''' Flat list over all sections, in section order and then item order.
    ''' </summary>
    Private ReadOnly rows As List(Of ReadingRow) = New List(Of ReadingRow)
    Private ReadOnly groups As List(Of GroupControl)

    Public Sub New(data As ReportData)
        MyBase.New()

        InitializeComponent()

        groups = New List(Of GroupControl)

        AddHandler ItemsPanel.Layout, AddressOf ItemsPanel_Layout

        For sectionIndex As Int32 = 0 To data.GetSections().Length - 1
            AddSection(data.GetSections()(sectionIndex), sectionIndex, data)
            ' Estimates 27 pixels per section plus 23 per item; for the first section the If
            ' starts from 0 rather than the designer height. Example: sections of 3 and 2 items
            ' give 27 + 69 = 96, then 96 + 27 + 46 = 169.
            Height = If(sectionIndex = 0, 0, Height) + 27 + data.GetSections()(sectionIndex).GetItems().Length * 23
        Next
    End Sub

    Public Sub UpdateRows(data As ReportData)
        For Each row As ReadingRow In rows
            row.UpdateRow(data)
        Next
    End Sub

    Private Sub ItemsPanel_Layout(sender As Object, e As LayoutEventArgs)
        ' Integer division with at least one column: width 900 gives 2 columns, width 300 gives 1.
        Dim columnsCount As Int32 = If((Width \ ColumnWidth > 0), Width \ ColumnWidth, 1)
        Dim columns(columnsCount - 1) As List(Of Control)

        For i As Int32 = 0 To columnsCount - 1
            columns(i) = New List(Of Control)
        Next

        For Each groupControl As GroupControl In groups
            Dim index As Int32 = ShortestColumn(columns)
            Dim y As Int32 = ColumnHeight(columns(index))

            ' Columns start 10 pixels apart, so column 1 begins at x 435.
            groupControl.Location = New Point(index * (ColumnWidth + 10), y)
            columns(index).Add(groupControl)
        Next

        ItemsPanel.AutoScrollPosition = New Point(0, 0)
    End Sub

    ''' <summary>
    ''' Returns the first column with the least ColumnHeight; only a strictly smaller height
    ''' replaces the pick, so ties go to the lower index, and an empty array gives 0.
    ''' </summary>
    Private Shared Function ShortestColumn(columns As List(Of Control)()) As Int32
        If columns.Length = 0 Then
            Return 0
        End If

        Dim index As Int32 = 0

        Dim minX As Int32 = ColumnHeight(columns(0))

        For i As Int32 = 1 To columns.Length - 1
            Dim y As Int32 = ColumnHeight(columns(i))

            If minX > y Then
                minX = y
                index = i
            End If
        Next

        Return index
    End Function

    ''' <summary>
    ''' Adds each control's height plus a 5-pixel gap; an empty column is 0.
    ''' </summary>
    Private Shared Function ColumnHeight(controls As IEnumerable(Of Control)) As Int32
        Dim result As Int32 = 0

        For Each c As Control In controls
            result += c.Height + 5
        Next

        Return result
    End Function

    Private Sub AddSection(section As ReportSection, sectionIndex As Int32, data As ReportData)
        Dim groupControl As GroupControl = New GroupControl()
        groupControl.Text = section.GetName().Replace(StringDecoder.DecodeString("", 1), Localizator.SG.Tr(StringDecoder.DecodeString("", 6), 2561))
        groupControl.Size = New Size(430, 10)

        For rowIndex As Int32 = 0 To section.GetItems().Length - 1
            Dim row As ReadingRow = New ReadingRow(data, sectionIndex, rowIndex)

            rows.Add(row)
            AddRow(groupControl, rowIndex, row)
        Next

        groups.Add(groupControl)
        ' CompareByHeight returns 1 when p1 is not taller, so the list stays sorted tallest first
        ' and layout places the tallest groups first.
        groups.Sort(AddressOf CompareByHeight)
        ItemsPanel.Controls.Add(groupControl)
    End Sub

    Private Shared Sub AddRow(ctrlContainer As GroupControl, rowIndex As Int32, row As ReadingRow)
        ' Rows start 25 pixels down with a 5-pixel gap, and the group grows to the last row's top
        ' plus 27: row height 18 and rowIndex 2 give y 71 and group height 98.
        Dim y As Int32 = 25 + rowIndex * (row.Height + 5)
        row.Location = New Point(10, y)
        ctrlContainer.Controls.Add(row)
        ctrlContainer.Height = y + 27
    End Sub

    Private Shared Function CompareByHeight(p1 As GroupControl, p2 As GroupControl) As Int32
        If p1 Is Nothing OrElse p2 Is Nothing Then
            Return 0
        End If

        If p1 Is p2 Then
            Return 0
        End If

        If p1.Height <= p2.Height Then
            Return 1
        End If

        Return -1
    End Function

End Class
