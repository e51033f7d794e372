' Stands in for the DevExpress WinForms controls: the XtraGrid grid, built on DataGridView.
' Setting GridControl.DataSource to a DataTable shows the main GridView's visible columns (in VisibleIndex order) over its rows;
' a column whose FieldName is a field of the table shows that field, any other column asks CustomUnboundColumnData for its cells.
' Row handles are the grid's row indexes.
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.Data

    Public Enum UnboundColumnType
        [Integer]
        [Object]
        [String]
        [Boolean]
    End Enum

End Namespace

Namespace DevExpress.Utils

    ''' <summary>The appearances of the parts of a grid or tree view.</summary>
    Public Class ViewAppearances
        ''' <summary>
        ''' These appearances have no owner control, so values set on them are only stored and never
        ''' colour the grid, unlike DevExpress, where they paint the matching parts of the view.
        ''' </summary>
        Public ReadOnly Property ColumnFilterButton As New AppearanceObject()
        Public ReadOnly Property ColumnFilterButtonActive As New AppearanceObject()
        Public ReadOnly Property Empty As New AppearanceObject()
        Public ReadOnly Property EvenRow As New AppearanceObject()
        Public ReadOnly Property FilterCloseButton As New AppearanceObject()
        Public ReadOnly Property FilterPanel As New AppearanceObject()
        Public ReadOnly Property FixedLine As New AppearanceObject()
        Public ReadOnly Property FocusedCell As New AppearanceObject()
        Public ReadOnly Property FocusedRow As New AppearanceObject()
        Public ReadOnly Property FooterPanel As New AppearanceObject()
        Public ReadOnly Property GroupButton As New AppearanceObject()
        Public ReadOnly Property GroupFooter As New AppearanceObject()
        Public ReadOnly Property GroupPanel As New AppearanceObject()
        Public ReadOnly Property GroupRow As New AppearanceObject()
        Public ReadOnly Property HeaderPanel As New AppearanceObject()
        Public ReadOnly Property HideSelectionRow As New AppearanceObject()
        Public ReadOnly Property HorzLine As New AppearanceObject()
        Public ReadOnly Property OddRow As New AppearanceObject()
        Public ReadOnly Property Preview As New AppearanceObject()
        Public ReadOnly Property Row As New AppearanceObject()
        Public ReadOnly Property RowSeparator As New AppearanceObject()
        Public ReadOnly Property SelectedRow As New AppearanceObject()
        Public ReadOnly Property TreeLine As New AppearanceObject()
        Public ReadOnly Property VertLine As New AppearanceObject()
    End Class

    Public Class ViewOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean
        Public Property EnableAppearanceFocusedRow As Boolean
        Public Property EnableAppearanceHideSelection As Boolean
        Public Property UseIndicatorForSelection As Boolean
    End Class

    Public Class ViewOptionsView
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property EnableAppearanceOddRow As Boolean
        Public Property ShowGroupPanel As Boolean
    End Class

End Namespace

Namespace DevExpress.XtraGrid

    Public Class GridControl
        Inherits DataGridView

        Public Sub New()
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            RowHeadersVisible = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = False
            BackgroundColor = SystemColors.Window
            BindingContext = New BindingContext()
        End Sub

        Public Property MainView As BaseView
        Public ReadOnly Property ViewCollection As New List(Of BaseView)
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel()

        Private ReadOnly Property View As GridView
            Get
                Return TryCast(MainView, GridView)
            End Get
        End Property

        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                MyBase.DataSource = Nothing
                Columns.Clear()
                ' Only a DataTable source gets bound columns, and with any other source every
                ' column is treated as unbound, unlike DevExpress, which binds the fields of any
                ' list source.
                If View IsNot Nothing Then View.AddColumns(Me, TryCast(value, DataTable))
                MyBase.DataSource = value
            End Set
        End Property

        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            Dim column = TryCast(Columns(e.ColumnIndex), GridColumn)
            If column IsNot Nothing AndAlso column.DataPropertyName = "" AndAlso View IsNot Nothing Then e.Value = View.CellValue(e.RowIndex, column)
            MyBase.OnCellFormatting(e)
        End Sub

        Protected Overrides Sub OnCurrentCellDirtyStateChanged(e As EventArgs)
            MyBase.OnCurrentCellDirtyStateChanged(e)
            If IsCurrentCellDirty AndAlso View IsNot Nothing Then
                ' Here CellValueChanging carries no column, row or value, unlike DevExpress, and
                ' the edit is committed at once after the event is raised.
                View.OnCellValueChanging()
                CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End Sub

        ''' <summary>A value a cell cannot show is left out without the error dialog.</summary>
        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
            MyBase.OnDataError(False, e)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            If View IsNot Nothing Then View.OnDoubleClick(e)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Columns

    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property FixedWidth As Boolean
        Public Property [ReadOnly] As Boolean
    End Class

    Public Class OptionsColumnFilter
        Public Property AllowAutoFilter As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property ImmediateUpdateAutoFilter As Boolean = True
    End Class

    ''' <summary>A grid column: a DataGridView column shown by the grid while Visible.</summary>
    Public Class GridColumn
        Inherits DataGridViewColumn

        Public Sub New()
            MyBase.New(New DataGridViewTextBoxCell())
            Visible = False
        End Sub

        Public Property FieldName As String = ""
        ''' <summary>
        ''' VisibleIndex only orders the columns, and a column shows only when Visible is also set,
        ''' unlike DevExpress, where a VisibleIndex of 0 or more makes the column visible.
        ''' </summary>
        Public Property VisibleIndex As Integer = -1
        Public Property UnboundType As Data.UnboundColumnType
        Public Property ColumnEdit As RepositoryItem
        Public ReadOnly Property AppearanceCell As New AppearanceObject()
        Public ReadOnly Property AppearanceHeader As New AppearanceObject()
        Public ReadOnly Property OptionsColumn As New OptionsColumn()
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter()

        Public Property Caption As String
            Get
                Return HeaderText
            End Get
            Set(value As String)
                HeaderText = value
            End Set
        End Property
    End Class

    Public Class GridColumnCollection
        Inherits List(Of GridColumn)

        ''' <summary>The column with the given FieldName, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return Find(Function(c) c.FieldName = fieldName)
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

    Public Enum ShowButtonModeEnum
        ShowForFocusedRow
    End Enum

    Public Class CustomColumnDataEventArgs
        Inherits EventArgs

        Friend Sub New(column As GridColumn, rowHandle As Integer)
            Me.Column = column
            Me.RowHandle = rowHandle
            IsGetData = True
        End Sub

        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property IsGetData As Boolean
        Public Property Value As Object
    End Class

    Public Class CellValueChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String
        Public Property GridControl As GridControl

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

    Public Enum DrawFocusRectStyle
        RowFocus = 1
    End Enum

    Public Class OptionsCustomization
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AllowSort As Boolean = True
    End Class

    Public Class GridView
        Inherits BaseView

        Public ReadOnly Property Columns As New GridColumnCollection()
        Public ReadOnly Property Appearance As New ViewAppearances()
        Public ReadOnly Property OptionsCustomization As New OptionsCustomization()
        Public ReadOnly Property OptionsSelection As New ViewOptionsSelection()
        Public ReadOnly Property OptionsView As New ViewOptionsView()
        Public Property FocusRectStyle As DrawFocusRectStyle
        Public Property PaintStyleName As String
        Public Property ShowButtonMode As ShowButtonModeEnum

        Public Event CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs)
        Public Event CellValueChanging(sender As Object, e As CellValueChangedEventArgs)
        Public Event DoubleClick(sender As Object, e As EventArgs)

        Friend Sub OnCellValueChanging()
            RaiseEvent CellValueChanging(Me, New CellValueChangedEventArgs())
        End Sub

        Friend Sub OnDoubleClick(e As EventArgs)
            RaiseEvent DoubleClick(Me, e)
        End Sub

        ''' <summary>Adds the visible columns to the grid, each shown as text, check box or picture.</summary>
        Friend Sub AddColumns(grid As GridControl, table As DataTable)
            For Each column In Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex)
                Dim bound = table IsNot Nothing AndAlso column.FieldName <> "" AndAlso table.Columns.Contains(column.FieldName)
                Dim type = If(bound, table.Columns(column.FieldName).DataType, Nothing)
                column.DataPropertyName = If(bound, column.FieldName, "")
                If TypeOf column.ColumnEdit Is RepositoryItemPictureEdit OrElse GetType(Image).IsAssignableFrom(type) Then
                    column.CellTemplate = New DataGridViewImageCell()
                    column.DefaultCellStyle.NullValue = Nothing
                ElseIf type Is GetType(Boolean) OrElse (Not bound AndAlso column.UnboundType = Data.UnboundColumnType.Boolean) Then
                    column.CellTemplate = New DataGridViewCheckBoxCell()
                Else
                    column.CellTemplate = New DataGridViewTextBoxCell()
                End If
                ' Unbound columns are always read-only, and CustomUnboundColumnData is only asked
                ' for values (IsGetData) and never given edits, unlike DevExpress, which passes
                ' edits back with IsSetData.
                column.ReadOnly = Not bound OrElse column.OptionsColumn.ReadOnly OrElse Not column.OptionsColumn.AllowEdit
                column.Resizable = If(column.OptionsColumn.FixedWidth, DataGridViewTriState.False, DataGridViewTriState.True)
                column.SortMode = If(OptionsCustomization.AllowSort, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
                grid.Columns.Add(column)
            Next
        End Sub

        ''' <summary>The value of a column in a row: the table's field, else what CustomUnboundColumnData gives.</summary>
        Friend Function CellValue(rowHandle As Integer, column As GridColumn) As Object
            If column Is Nothing OrElse GridControl Is Nothing OrElse rowHandle < 0 OrElse rowHandle >= GridControl.Rows.Count Then Return Nothing
            If column.DataPropertyName <> "" Then Return GetRowCellValue(rowHandle, column.DataPropertyName)
            Dim e As New CustomColumnDataEventArgs(column, rowHandle)
            RaiseEvent CustomUnboundColumnData(Me, e)
            Return e.Value
        End Function

        ''' <summary>The value of a field of the data table in a row, or Nothing.</summary>
        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            If GridControl Is Nothing OrElse rowHandle < 0 OrElse rowHandle >= GridControl.Rows.Count Then Return Nothing
            Dim row = TryCast(GridControl.Rows(rowHandle).DataBoundItem, DataRowView)
            If row Is Nothing OrElse Not row.Row.Table.Columns.Contains(fieldName) Then Return Nothing
            Return row(fieldName)
        End Function

        Public Function GetRowCellDisplayText(rowHandle As Integer, column As GridColumn) As String
            Return Convert.ToString(CellValue(rowHandle, column))
        End Function

        Public Function GetSelectedRows() As Integer()
            If GridControl Is Nothing Then Return New Integer() {}
            Return GridControl.SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) r.Index).OrderBy(Function(i) i).ToArray()
        End Function

        Public Sub SelectRow(rowHandle As Integer)
            If GridControl Is Nothing OrElse rowHandle < 0 OrElse rowHandle >= GridControl.Rows.Count Then Return
            GridControl.ClearSelection()
            Dim first = GridControl.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
            If first IsNot Nothing Then GridControl.CurrentCell = GridControl.Rows(rowHandle).Cells(first.Index)
            GridControl.Rows(rowHandle).Selected = True
        End Sub
    End Class

End Namespace
