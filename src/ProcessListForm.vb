''' <summary>
''' Shows the nodes in ProcessHelper.TreeNodes as two-column list items and lets the user remove
''' entries. Each removal deletes from both the list view and TreeNodes at the same index, which
''' keeps the two aligned.
''' </summary>
Public Class ProcessListForm

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Try
            ' With nothing selected, SelectedItems(0) throws, and the empty Catch turns the click
            ' into a no-op.
            Dim iRowNumberToDelete As Int16 = livKillProcessList.SelectedItems(0).Index
            livKillProcessList.SelectedItems(0).Remove()
            ProcessHelper.TreeNodes.RemoveAt(iRowNumberToDelete)
        Catch
        End Try

    End Sub
    Private Sub ProcessListForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim arrRow(1) As String

        Try
            ' List rows are added in TreeNodes order, which the delete handler depends on for
            ' index alignment.
            For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In ProcessHelper.TreeNodes
                arrRow(0) = CStr(node.GetValue(StringDecoder.DecodeString("", 0)))
                arrRow(1) = CStr(node.GetValue(StringDecoder.DecodeString("", 4)))
                livKillProcessList.Items.Add(New ListViewItem(arrRow))
            Next
        Catch
        End Try

    End Sub

End Class
