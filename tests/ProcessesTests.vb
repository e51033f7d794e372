Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns

Public Class ProcessesTests

    Private Shared Function Nice(pid As Integer) As Integer
        Dim stat = File.ReadAllText("/proc/" & pid & "/stat")
        Return CInt(stat.Substring(stat.LastIndexOf(")"c) + 2).Split(" "c)(16))
    End Function

    <Fact>
    Public Sub GetProcessListHoldsOwnChildWithItsParent()
        Using child = Process.Start("sleep", "30")
            Try
                Dim rows = ProcessHelper.GetProcessList()
                ' Only the parent id is read under a plain name; the other values have hidden (empty) names that WMI does not find.
                Assert.Contains(rows, Function(r) r(10) = CStr(Process.GetCurrentProcess().Id))
            Finally
                child.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FillTreeNestsChildUnderItsParent()
        Using tree As New TreeList(), images As New ImageList()
            tree.Columns.AddRange(Enumerable.Range(0, 11).Select(Function(i) New TreeListColumn() With {.FieldName = "t" & i}).ToArray())
            Dim parent = New String(10) {}, child = New String(10) {}
            parent(1) = "100" : parent(10) = "1"
            child(1) = "101" : child(10) = "100"
            ProcessHelper.FillTree(tree, images, New List(Of String()) From {parent, child})
            Assert.Equal(1, tree.Nodes.Count)
            Assert.Equal("101", tree.Nodes(0).Nodes.Single().GetValue(1))
        End Using
    End Sub

    <Fact>
    Public Sub SetProcessPriorityReachesChildProcess()
        Using child = Process.Start("sleep", "30")
            Try
                ' Every priority name is the hidden (empty) text, so the first of them, real time, is set.
                Assert.True(ProcessHelper.SetProcessPriority(child.Id, Localizator.SG.Tr(Localizator.SG.Tr("", 1716), 1716)))
                Assert.Equal(-20, Nice(child.Id))
            Finally
                child.Kill()
            End Try
        End Using
    End Sub

End Class
