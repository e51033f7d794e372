' Lists the machine's Windows services in a ListView, one row per service, built from
' ServiceController data plus each service's Start and ImagePath values under the registry
' Services key. PopulateServices takes a snapshot of services, clears the list and adds rows
' between BeginUpdate and EndUpdate, using GetStatusText for the status column. AddServiceItem
' adds a single row from strings the caller already has.
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports System.IO

Partial Public Class ConfigurationChecker

    ''' <summary>
    ''' Columns are filled in the order display name, startup type, status, description, then a
    ''' fifth column set below.
    ''' </summary>
    Private Sub AddServiceItem(ByVal listView As ListView, ByVal DisplayName As String, ByVal StartupType As String, ByVal Status As String, ByVal Description As String)
        ' Status values equal to one of the decoded constants become localized text, and any other
        ' value is kept as given.
        Select Case Status
            Case StringDecoder.DecodeString("", 4)
                Status = Localizator.SG.Tr("Running", 2569)
            Case StringDecoder.DecodeString("", 7)
                Status = Localizator.SG.Tr("Disabled", 2570)
            Case StringDecoder.DecodeString("", 8)
                Status = Localizator.SG.Tr("Stopped", 2568)
        End Select
        Dim Item As ListViewItem = New System.Windows.Forms.ListViewItem(New String() {DisplayName, StartupType, Status, Description, ""})
        ' Rows whose startup type equals the localized "Disabled" text start checked.
        If StartupType = Localizator.SG.Tr("Disabled", 1779) Then
            Item.Checked = True
            Item.SubItems(4).Text = StringDecoder.DecodeString("", 4)
        Else
            Item.SubItems(4).Text = StringDecoder.DecodeString("", 0)
        End If
        ' This compares Status after the translation above has been applied.
        If Status = StringDecoder.DecodeString("", 2) Then
            Item.ForeColor = Color.Maroon
        Else
            Item.ForeColor = Color.Navy
        End If
        listView.Items.Add(Item)
    End Sub

    Public Sub PopulateServices(ByVal listView As ListView, ByVal imageList As ImageList)
        Dim services As ServiceController() = ServiceController.GetServices()
        listView.SmallImageList = imageList
        listView.BeginUpdate()
        listView.Items.Clear()
        ' The icon is appended on every call, so Count - 1 in the loop always points at the image
        ' just added.
        imageList.Images.Add(ImageLoader.GetImageFromResources("greenok.png"))

        ' Any exception ends the scan, shows one message and keeps the rows added so far;
        ' EndUpdate still runs after the Catch.
        Try
            Dim service As ServiceController
            For Each service In services
                Dim Item As ListViewItem = listView.Items.Add(service.DisplayName, 0)
                Item.SubItems.Add(GetStatusText(service.Status))
                Dim startupType As String
                ' If the Start value is missing, the localized "Error" text is returned, and CDbl
                ' throws if that text is not numeric.
                startupType = CStr(Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" + service.ServiceName, "Start", Localizator.SG.Tr("Error", 1237)))
                ' For example, Start = 3 fails the checks for 2 and 4 and gives Manual; any other
                ' value adds no sub-item here, so the later columns shift left by one.
                If Math.Abs(CDbl(startupType) - 2) < 0.01 Then
                    Item.SubItems.Add(Localizator.SG.Tr("Automatic", 1777))
                ElseIf Math.Abs(CDbl(startupType) - 4) < 0.01 Then
                    Item.SubItems.Add(Localizator.SG.Tr("Disabled", 1779))
                ElseIf Math.Abs(CDbl(startupType) - 3) < 0.01 Then
                    Item.SubItems.Add(Localizator.SG.Tr("Manual", 1778))
                End If
                Dim path As String = CStr(Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\" + service.ServiceName, "ImagePath", Localizator.SG.Tr("Error", 1237)))
                Item.SubItems.Add(path)
                ' The ImagePath text is resolved to an executable path before its last write date
                ' is read.
                Item.SubItems.Add(GetLastWriteDate(PathResolver.ResolveExecutablePath(path)))
                FillSubItems(Item, service)
                Item.SubItems.Add("")
                Item.ImageIndex = imageList.Images.Count - 1
                service.Dispose()
            Next
        Catch ex As Exception
            MessageBox.Show(Localizator.SG.Tr("Something went wrong during system services scanning", 1791))
        End Try

        listView.EndUpdate()

    End Sub

    ''' <summary>
    ''' Paused maps to the "Stopped" text and Stopped to the "Disabled" text, using the same ids as
    ''' AddServiceItem.
    ''' </summary>
    Public Shared Function GetStatusText(ByVal status As ServiceControllerStatus) As String
        Select Case status
            Case ServiceControllerStatus.Paused
                Return Localizator.SG.Tr("Stopped", 2568)
            Case ServiceControllerStatus.Running
                Return Localizator.SG.Tr("Running", 2569)
            Case ServiceControllerStatus.Stopped
                Return Localizator.SG.Tr("Disabled", 2570)
            Case ServiceControllerStatus.ContinuePending
                Return Localizator.SG.Tr("Enabling...", 2571)
            Case ServiceControllerStatus.PausePending
                Return Localizator.SG.Tr("Disabling...", 2572)
            Case ServiceControllerStatus.StartPending
                Return Localizator.SG.Tr("Starting...", 2573)
            Case ServiceControllerStatus.StopPending
                Return Localizator.SG.Tr("Stopping...", 2574)
        End Select
        ' Any status not listed above gives an empty string.
        Return ""
    End Function
End Class
