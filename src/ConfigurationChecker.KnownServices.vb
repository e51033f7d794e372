Imports System.ServiceProcess
Imports Microsoft.Win32
Imports Localizator

Partial Public Class ConfigurationChecker

    ''' <summary>
    ''' Appends two sub-items to item for the given service and, when AppFlags.s is on, overwrites
    ''' sub-item 5 with a second registry value. The service's DisplayName is compared with each
    ''' decoded text in the chain below, in order. The first equal one picks the two texts; a name
    ''' that matches none falls to the registry read in the Else branch. Both texts are added in a
    ''' fixed order, so the columns they land in depend on how many sub-items the caller had already
    ''' put on item.
    ''' </summary>
    Private Sub FillSubItems(ByVal item As ListViewItem, ByVal service As ServiceController)
        ' The DisplayName reads, the decodes, the registry reads and the sub-item writes all sit
        ' inside this Try. Any exception ends the method silently, and item keeps whatever
        ' sub-items were already added: none, one or two.
        Try
            ' Each condition reads service.DisplayName and decodes its comparison text only when
            ' it is reached. A service matched late, or not at all, therefore pays for every
            ' earlier decode. The string and index passed to DecodeString alone choose the text
            ' compared.
            If service.DisplayName = StringDecoder.DecodeString("", 6) Then
                ' In every named branch, the first sub-item is the decoded text added as it is,
                ' never passed through SG.Tr.
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
                ' The second sub-item here goes through SG.Tr with 1792, which is the second
                ' argument of every SG.Tr call for this column, the Else branch included. Branches
                ' without SG.Tr add the decoded text directly.
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 8), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                ' This branch adds both texts straight from DecodeString. Each branch must keep
                ' its two Add calls in this order; otherwise every later column on the row shifts,
                ' and the sub-item 5 write at the end lands on a different column.
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 7), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 8), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 3) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 5) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 1), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 3) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 3) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 3) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 3) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 0), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 4), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                ' To add a service, put its ElseIf before the Else and give it two Add calls like
                ' its neighbours. Only the first equal condition runs, so a new branch placed
                ' after one whose decoded text equals its own would never be reached.
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 3), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 5) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 4), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 5), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 0), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 3), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 3) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 1) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 5), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 3), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 3) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                ' Matching uses DisplayName only, so two services with equal display names get the
                ' same two columns, whatever their ServiceName.
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 5) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 3), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 1), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 7), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 5), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 1) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 3) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 7), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 3), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 1) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 1) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 1) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 8), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 3), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 1) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 6), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 5) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 3) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 5) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 5) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 1), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 1), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 0), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 1) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 1), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 1), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 1) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                ' The branches that use SG.Tr and those that don't add the same number of
                ' sub-items. Callers can therefore read the two columns by position, whichever
                ' branch ran.
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 3), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 1), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 8), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 4), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 5), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 3) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 1) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 7), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 1) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 5) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 1) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 3), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 5) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 1), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 6), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 3) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 0), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 5) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 1) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 8) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 4), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 0), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 4) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 4))
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 7))
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 3))
                item.SubItems.Add(StringDecoder.DecodeString("", 0))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 6) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 1))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 0), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(StringDecoder.DecodeString("", 2))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 2) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 8))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 2), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 0) Then
                item.SubItems.Add(StringDecoder.DecodeString("", 5))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 8), 1792))
            ElseIf service.DisplayName = StringDecoder.DecodeString("", 7) Then
                ' This is the last named branch; a display name that reaches the Else below has
                ' failed every comparison above.
                item.SubItems.Add(StringDecoder.DecodeString("", 6))
                item.SubItems.Add(SG.Tr(StringDecoder.DecodeString("", 8), 1792))
            Else
                ' The fallback for an unlisted service reads a value from the service's own key,
                ' addressed by ServiceName rather than the DisplayName compared above.
                ' Registry.GetValue returns the SG.Tr("4", 1664) result when the key exists but
                ' lacks that value, and Nothing when the key itself is absent. If the value is
                ' stored as a DWORD, it comes back as an Integer and CStr turns it into its
                ' digits, so a stored 2 shows as "2".
                Dim StartType As String = CStr(Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\services\" & service.ServiceName, StringDecoder.DecodeString("", 6), SG.Tr("4", 1664)))
                ' Unlike the named branches, the first column here holds the registry text rather
                ' than a decoded one.
                item.SubItems.Add(StartType)
                ' The second column uses a fixed key passed through SG.Tr with 1792, the same call
                ' the SG.Tr branches make for this column.
                item.SubItems.Add(SG.Tr("Unknown_Service_Name", 1792))
            End If
            ' This block runs only when AppFlags.s is True; the field is declared False, so the
            ' block is skipped unless that initialiser changes.
            If AppFlags.s Then
                ' Reads the same service key as the fallback, built from ServiceName, but with a
                ' different value name, and falls back to the SG.Tr("1", 1664) result when that
                ' value is missing. The read happens for matched and unmatched services alike.
                Dim Path As String = CStr(Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\services\" & service.ServiceName, StringDecoder.DecodeString("", 1), SG.Tr("1", 1664)))
                ' SubItems(0) is the item's own text, so index 5 is the sixth entry. With three
                ' sub-items on item before this call, the two added here sit at 4 and 5, and this
                ' line overwrites the second. With four, they sit at 5 and 6, and it overwrites
                ' the first. With fewer than three, index 5 does not exist: the indexer throws,
                ' and the catch ends the method with both columns added but no path.
                item.SubItems(5).Text = Path
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
