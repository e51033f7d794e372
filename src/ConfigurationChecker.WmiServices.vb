Partial Public Class ConfigurationChecker

#Region "Service"

    Private _wmiServices As Object
    Private _wmiService As Object
    ''' <summary>
    ''' A management class for Win32_Service; Populate reads the collection of service objects from
    ''' it through a late-bound call.
    ''' </summary>
    Private ReadOnly _serviceClass As Object = New Management.ManagementClass("Win32_Service")

    Public Sub Populate(ByVal serviceList As ListView, ByVal iconList As ImageList)
        Try
            Application.DoEvents()
            Dim items As New List(Of ListViewItem)
            serviceList.SmallImageList = iconList
            Dim enumerator As IEnumerator
            ' There are nine slots (0 to 8), and the item's columns follow this order. The array
            ' is reused for every service, so each slot is written again on each pass before the
            ' item is built.
            Dim row(8) As String
            ' The list is emptied up front. New rows are gathered in items and only added at the
            ' end, so if the enumeration fails the list stays empty.
            serviceList.Items.Clear()
            Application.DoEvents()
            Dim item As ListViewItem
            Dim itemIcon As Icon
            ' A member of the management class is fetched by a decoded name with
            ' WmiErrorMapper.WmiRootPath appended. The result is then treated as an enumerable of
            ' service objects.
            _wmiServices = CallByName(_serviceClass, StringDecoder.DecodeString("", 3), CallType.Get, StringDecoder.DecodeString("", 0) & WmiErrorMapper.WmiRootPath)
            enumerator = CType(_wmiServices, IEnumerable).GetEnumerator()
            While enumerator.MoveNext()
                Application.DoEvents()
                _wmiService = enumerator.Current
                ' A failure on one service is logged and skips only that service; the loop goes on
                ' with the next one.
                Try
                    row(0) = CallByName(_wmiService, StringDecoder.DecodeString("", 7), CallType.Get).ToString()
                    row(1) = CallByName(_wmiService, StringDecoder.DecodeString("", 1), CallType.Get).ToString()
                    Application.DoEvents()
                    row(2) = CallByName(_wmiService, StringDecoder.DecodeString("", 3), CallType.Get).ToString()
                    row(3) = CallByName(_wmiService, StringDecoder.DecodeString("", 7), CallType.Get).ToString()
                    ' The text is rewritten only when its lowercase form holds one decoded text
                    ' and lacks another. This happens before the path is resolved, so the resolver
                    ' sees the rewritten text.
                    If InStr(row(3).ToLower(), StringDecoder.DecodeString("", 2)) > 0 AndAlso InStr(row(3).ToLower(), StringDecoder.DecodeString("", 4)) = 0 Then
                        row(3) = row(3).Replace(StringDecoder.DecodeString("", 0), StringDecoder.DecodeString("", 4))
                    End If
                    row(7) = PathResolver.ResolveExecutablePath(row(3))
                    Application.DoEvents()
                    ' There are three outcomes: no resolved path, a path that exists, or a path
                    ' that is missing. Each gets its own translated status.
                    If row(7) <> "" Then
                        If PathResolver.PathExists(row(7)) Then
                            row(4) = Localizator.SG.Tr(StringDecoder.DecodeString("", 7), 1034)
                        Else
                            row(4) = Localizator.SG.Tr(StringDecoder.DecodeString("", 4), 1237)
                        End If
                    Else
                        row(4) = Localizator.SG.Tr(StringDecoder.DecodeString("", 2), 1237)
                    End If
                    Try
                        row(5) = GetLastWriteDate(row(7))
                        Application.DoEvents()
                    Catch ex As Exception
                        ErrorLogger.Log(ex)
                    End Try
                    row(6) = ""
                    Application.DoEvents()
                    row(8) = CallByName(_wmiService, StringDecoder.DecodeString("", 8), CallType.Get).ToString()
                    item = New ListViewItem(row)
                    ' Rows whose status equals this translated text are drawn in maroon.
                    If row(4) = Localizator.SG.Tr(StringDecoder.DecodeString("", 0), 1237) Then
                        item.ForeColor = Color.Maroon
                    End If
                    Application.DoEvents()
                    ' IconExtractor returns Nothing for an empty or missing path, and then the
                    ' item keeps no image.
                    itemIcon = IconExtractor.ExtractIcon(row(7), IconExtractor.IconSize.Small, "")
                    If itemIcon IsNot Nothing Then
                        iconList.Images.Add(itemIcon)
                        itemIcon.Dispose()
                        ' The icon was just appended, so the last index points at it.
                        item.ImageIndex = iconList.Images.Count - 1
                    End If
                    items.Add(item)
                    Application.DoEvents()
                Catch ex As Exception
                    ErrorLogger.Log(ex)
                End Try
            End While
            ' All rows are added in one batch between BeginUpdate and EndUpdate.
            serviceList.BeginUpdate()
            For Each listItem As ListViewItem In items
                serviceList.Items.Add(listItem)
            Next
            serviceList.EndUpdate()
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns only the date part as a short date in the current culture. It returns "" for a
    ''' missing file or for any exception; for example, an empty path makes FileInfo throw, and the
    ''' result is "".
    ''' </summary>
    Private Shared Function GetLastWriteDate(ByVal fileName As String) As String
        Try
            Dim info As IO.FileInfo = New IO.FileInfo(fileName)
            If Not info.Exists Then Return ""
            Dim lastWriteDate As String = info.LastWriteTime.Date.ToShortDateString()
            Return lastWriteDate
        Catch
        End Try
        Return ""
    End Function

#End Region

End Class
