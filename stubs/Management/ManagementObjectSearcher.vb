' Stands in for System.Management.ManagementObjectSearcher (WQL queries; WMI is not here):
' "select * from Class [where Prop = 'value' and Prop like 'pattern' ...]", values with WQL's \ escapes, LIKE with % and _.
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class ManagementObjectSearcher
        Inherits ComponentModel.Component

        Private Const Condition As String = "(\w+)\s*(=|like)\s*'((?:\\.|[^'\\])*)'"
        Private ReadOnly query As String

        Public Sub New(queryString As String)
            query = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            ' Only select * with = or like conditions joined by and is accepted. Column lists, or,
            ' other operators and unquoted values, which WMI takes, throw Invalid query here.
            Dim parsed = Regex.Match(query, "^\s*select\s+\*\s+from\s+(\w+)(?:\s+where\s+((?:" & Condition & "\s+and\s+)*" & Condition & "))?\s*$", RegexOptions.IgnoreCase)
            If Not parsed.Success Then Throw New ManagementException(ManagementStatus.InvalidQuery)
            Dim conditions = Regex.Matches(parsed.Groups(2).Value, Condition, RegexOptions.IgnoreCase).Cast(Of Match)().ToList()
            Return New ManagementObjectCollection(WmiClasses.GetInstances(parsed.Groups(1).Value).Where(Function(o) conditions.All(Function(c) Fits(o, c))).ToList())
        End Function

        Private Shared Function Fits(instance As ManagementObject, condition As Match) As Boolean
            Dim actual = Convert.ToString(instance(condition.Groups(1).Value))
            Dim value = Regex.Replace(condition.Groups(3).Value, "\\(.)", "$1")
            If condition.Groups(2).Value = "=" Then Return String.Equals(actual, value, StringComparison.OrdinalIgnoreCase)
            Dim pattern = String.Join(".*", value.Split("%"c).Select(Function(p) String.Join(".", p.Split("_"c).Select(AddressOf Regex.Escape))))
            Return Regex.IsMatch(actual, "^" & pattern & "$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        End Function

    End Class

End Namespace
