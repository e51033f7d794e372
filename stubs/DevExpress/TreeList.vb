' Stands in for the DevExpress WinForms controls: the XtraTreeList tree, built on DataGridView in virtual mode.
' Every node is a row, shown below its parent with its first cell indented by its depth; all nodes are shown expanded.
' A node keeps its values in the order of the tree's Columns; GetValue/SetValue and the indexer take a column,
' a column index or a column's FieldName.
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

Namespace DevExpress.XtraTreeList.Data

    Public Enum UnboundColumnType
        [String]
    End Enum

End Namespace

Namespace DevExpress.XtraTreeList

    Public Enum LineStyle
        Solid
    End Enum

    Public Class OptionsBehavior
        Public Property Editable As Boolean = True
    End Class

    Public Class FocusedNodeChangedEventArgs
        Inherits EventArgs

        Friend Sub New(node As TreeListNode)
            Me.Node = node
        End Sub

        Public ReadOnly Property Node As TreeListNode
    End Class

    Public Class NodeChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class GetCustomNodeCellStyleEventArgs
        Inherits EventArgs

        Friend Sub New(node As TreeListNode, appearance As AppearanceObject)
            Me.Node = node
            Me.Appearance = appearance
        End Sub

        Public ReadOnly Property Node As TreeListNode
        Public ReadOnly Property Appearance As AppearanceObject
    End Class

    Public Class TreeList
        Inherits DataGridView

        Private ReadOnly _rows As New List(Of TreeListNode)
        Private ReadOnly _byId As New Dictionary(Of Integer, TreeListNode)
        Private _nextId, _updates As Integer
        Private _focused As TreeListNode

        Public Sub New()
            Columns = New TreeListColumnCollection(Me)
            Nodes = New TreeListNodes(Me)
            VirtualMode = True
            ' Cells can never be edited here, whatever OptionsBehavior.Editable says; in
            ' DevExpress, Editable is true by default and lets the user edit cells.
            [ReadOnly] = True
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            RowHeadersVisible = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = False
            BackgroundColor = SystemColors.Window
        End Sub

        Public Shadows ReadOnly Property Columns As TreeListColumnCollection
        Public ReadOnly Property Nodes As TreeListNodes
        Public ReadOnly Property Appearance As New ViewAppearances()
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel()
        Public ReadOnly Property OptionsBehavior As New OptionsBehavior()
        Public ReadOnly Property OptionsSelection As New ViewOptionsSelection()
        Public ReadOnly Property OptionsView As New ViewOptionsView()
        Public Property BestFitVisibleOnly As Boolean
        Public Property ColumnsImageList As ImageList
        Public Property SelectImageList As ImageList
        Public Property TreeLineStyle As LineStyle

        Public Event FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs)
        Public Event NodeChanged(sender As Object, e As NodeChangedEventArgs)
        Public Event NodeCellStyle(sender As Object, e As GetCustomNodeCellStyleEventArgs)

        ''' <summary>The node of the current row, or Nothing.</summary>
        Public ReadOnly Property FocusedNode As TreeListNode
            Get
                ' FocusedNode can only be read here, unlike DevExpress, where setting it moves the
                ' focus to that node.
                If CurrentCell Is Nothing OrElse CurrentCell.RowIndex >= _rows.Count Then Return Nothing
                Return _rows(CurrentCell.RowIndex)
            End Get
        End Property

        ''' <summary>Adds a node with the given values under the node with the given Id (-1: at the top level).</summary>
        Public Function AppendNode(nodeData As Object, parentNodeId As Integer, imageIndex As Integer, selectImageIndex As Integer, stateImageIndex As Integer) As TreeListNode
            Dim parent As TreeListNode = Nothing
            _byId.TryGetValue(parentNodeId, parent)
            Dim values = If(TryCast(nodeData, Array), New Object() {})
            ' The three image indexes are ignored, so no node images are shown, unlike DevExpress.
            Dim node As New TreeListNode(Me, _nextId, parent, values.Cast(Of Object)().ToArray())
            _byId(node.Id) = node
            _nextId += 1
            If parent Is Nothing Then Nodes.Add(node) Else parent.Nodes.Add(node)
            OnNodeChanged(node)
            Return node
        End Function

        Public Sub ClearNodes()
            Nodes.Clear()
            _byId.Clear()
            NodesChanged()
        End Sub

        ''' <summary>Every node is always shown expanded.</summary>
        Public Sub ExpandAll()
        End Sub

        Public Sub MakeNodeVisible(node As TreeListNode)
            Dim i = _rows.IndexOf(node)
            If i >= 0 AndAlso Not Rows(i).Displayed Then FirstDisplayedScrollingRowIndex = i
        End Sub

        Public Sub BeginUpdate()
            _updates += 1
        End Sub

        Public Sub EndUpdate()
            _updates -= 1
            NodesChanged()
        End Sub

        Friend Function ColumnIndex(column As Object) As Integer
            If TypeOf column Is TreeListColumn Then Return Columns.IndexOf(DirectCast(column, TreeListColumn))
            If TypeOf column Is Integer Then Return CInt(column)
            Return Columns.FindIndex(Function(c) c.FieldName = CStr(column))
        End Function

        Friend Sub OnNodeChanged(node As TreeListNode)
            ' The event args carry nothing here, while DevExpress passes the changed node and the
            ' kind of change.
            RaiseEvent NodeChanged(Me, New NodeChangedEventArgs())
            NodesChanged()
        End Sub

        ''' <summary>Lays the nodes out again as rows, keeping the focused node focused.</summary>
        Friend Sub NodesChanged()
            If _updates > 0 Then Return
            Dim focused = FocusedNode
            _rows.Clear()
            AddRows(Nodes)
            If MyBase.Columns.Count > 0 Then RowCount = _rows.Count
            Dim i = _rows.IndexOf(focused)
            If i >= 0 AndAlso CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex <> i Then CurrentCell = Rows(i).Cells(CurrentCell.ColumnIndex)
            Invalidate()
            CheckFocus()
        End Sub

        Private Sub AddRows(nodes As TreeListNodes)
            For Each node In nodes
                _rows.Add(node)
                AddRows(node.Nodes)
            Next
        End Sub

        Private Sub CheckFocus()
            Dim node = FocusedNode
            If node Is _focused Then Return
            _focused = node
            RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(node))
        End Sub

        Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            CheckFocus()
        End Sub

        Protected Overrides Sub OnCellValueNeeded(e As DataGridViewCellValueEventArgs)
            MyBase.OnCellValueNeeded(e)
            If e.RowIndex >= _rows.Count Then Return
            Dim node = _rows(e.RowIndex)
            e.Value = node.GetValue(e.ColumnIndex)
            ' Depth shows only as four spaces per level before the first column's text. No tree
            ' lines or expand buttons are drawn, so TreeLineStyle and the image lists have no
            ' effect.
            If e.ColumnIndex = 0 Then e.Value = New String(" "c, node.Level * 4) & Convert.ToString(e.Value)
        End Sub

        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex >= 0 AndAlso e.RowIndex < _rows.Count Then
                Dim appearance As New AppearanceObject()
                RaiseEvent NodeCellStyle(Me, New GetCustomNodeCellStyleEventArgs(_rows(e.RowIndex), appearance))
                ' Only the fore and back colours the handler sets are used. DevExpress also
                ' applies the appearance's font and other settings, and its event args also give
                ' the column.
                If Not appearance.ForeColor.IsEmpty Then e.CellStyle.ForeColor = appearance.ForeColor
                If Not appearance.BackColor.IsEmpty Then e.CellStyle.BackColor = appearance.BackColor
            End If
            MyBase.OnCellFormatting(e)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Columns

    ''' <summary>A tree column: a DataGridView column shown while Visible; a VisibleIndex below 0 hides it.</summary>
    Public Class TreeListColumn
        Inherits DataGridViewTextBoxColumn

        Private _visibleIndex As Integer = -1

        Public Sub New()
            Visible = False
            SortMode = DataGridViewColumnSortMode.NotSortable
        End Sub

        Public Property FieldName As String = ""
        Public Property UnboundType As Data.UnboundColumnType
        Public ReadOnly Property AppearanceHeader As New AppearanceObject()

        Public Property Caption As String
            Get
                Return HeaderText
            End Get
            Set(value As String)
                HeaderText = value
            End Set
        End Property

        Public Property MinWidth As Integer
            Get
                Return MinimumWidth
            End Get
            Set(value As Integer)
                MinimumWidth = value
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return _visibleIndex
            End Get
            Set(value As Integer)
                _visibleIndex = value
                Visible = value >= 0
            End Set
        End Property
    End Class

    Public Class TreeListColumnCollection
        Inherits List(Of TreeListColumn)

        Private ReadOnly _tree As DataGridView

        Friend Sub New(tree As DataGridView)
            _tree = tree
        End Sub

        Public Shadows Sub AddRange(columns As TreeListColumn())
            MyBase.AddRange(columns)
            ' Only columns added through AddRange reach the grid. Columns added with the inherited
            ' Add or Insert are never shown, unlike DevExpress's Columns.Add.
            _tree.Columns.AddRange(columns)
        End Sub

        ''' <summary>The column with the given FieldName, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(fieldName As String) As TreeListColumn
            Get
                Return Find(Function(c) c.FieldName = fieldName)
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Nodes

    Public Class TreeListNode
        Private _values As Object()

        Friend Sub New(tree As TreeList, id As Integer, parent As TreeListNode, values As Object())
            TreeList = tree
            Me.Id = id
            Level = If(parent Is Nothing, 0, parent.Level + 1)
            _values = values
            Nodes = New TreeListNodes(tree)
        End Sub

        Friend ReadOnly Level As Integer
        Public ReadOnly Property Id As Integer
        Public ReadOnly Property TreeList As TreeList
        Public ReadOnly Property Nodes As TreeListNodes

        Public Function GetValue(column As Object) As Object
            Dim i = TreeList.ColumnIndex(column)
            Return If(i >= 0 AndAlso i < _values.Length, _values(i), Nothing)
        End Function

        Public Sub SetValue(column As Object, value As Object)
            Dim i = TreeList.ColumnIndex(column)
            If i < 0 Then Return
            If i >= _values.Length Then ReDim Preserve _values(i)
            _values(i) = value
            TreeList.OnNodeChanged(Me)
        End Sub

        Default Public Property Item(column As Object) As Object
            Get
                Return GetValue(column)
            End Get
            Set(value As Object)
                SetValue(column, value)
            End Set
        End Property
    End Class

    Public Class TreeListNodes
        Inherits ObjectModel.Collection(Of TreeListNode)

        Private ReadOnly _tree As TreeList

        Friend Sub New(tree As TreeList)
            _tree = tree
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _tree.NodesChanged()
        End Sub
    End Class

End Namespace
