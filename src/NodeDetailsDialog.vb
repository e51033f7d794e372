''' <summary>
''' The details of the process tree's focused row: each column's caption with the row's value in it.
''' </summary>
Public Class NodeDetailsDialog
    Inherits Form

    Public Sub New(ByVal owner As ProcessTreeForm)
        Text = "Details"
        Size = New Size(460, 320)
        StartPosition = FormStartPosition.CenterParent
        Dim list As New ListView()
        list.Dock = DockStyle.Fill
        list.View = View.Details
        list.Columns.Add("", 160)
        list.Columns.Add("", 260)
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = owner.ProcessTree.FocusedNode
        If node IsNot Nothing Then
            For Each column As DevExpress.XtraTreeList.Columns.TreeListColumn In owner.ProcessTree.Columns
                list.Items.Add(New ListViewItem(New String() {column.Caption, Convert.ToString(node.GetValue(column.FieldName))}))
            Next
        End If
        Controls.Add(list)
    End Sub

End Class
