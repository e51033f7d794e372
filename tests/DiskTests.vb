Imports Microsoft.Win32

Public Class DiskTests

    <Fact>
    Public Sub RunOverOneDriveRaisesBeginProgressAndEnd()
        Dim seen As New List(Of String)
        ' The run may write the settings key's default value, so it is saved here and restored
        ' afterwards; Nothing means the value did not exist, and the restore then deletes it
        ' instead of writing it.
        Dim lastRun = Registry.GetValue("HKEY_CURRENT_USER\" & SettingsStore.KeyPath, "", Nothing)
        Using form As New Form(), page As New ClusterRunView()
            form.Controls.Add(page)
            form.Show()
            Dim list = DirectCast(page.Controls.Find("listWithDrives", True)(0), ItemListView)
            ' Starts from the second row and unchecks each row through the check editor in column
            ' 0, so the run covers only the first drive.
            For i = 1 To list.Items.Count - 1
                DirectCast(list.GetEmbeddedControl(0, i), CheckEditor).Checked = False
            Next
            AddHandler page.DefragmentationStarted, Sub() seen.Add("begin")
            AddHandler page.DefragmentationCompleted, Sub() seen.Add("end")
            page.StartRun()
            Dim deadline = DateTime.Now.AddSeconds(60)
            ' Waits at most 60 seconds, checking every 10 ms and pumping the message loop so the
            ' page's events and progress updates are processed while this thread waits.
            While Not seen.Contains("end") AndAlso DateTime.Now < deadline
                Application.DoEvents()
                ' "progress" is added at most once: only while the last entry is "begin". After it
                ' is added, or after "end", a non-zero bar in column 7 of the first row no longer
                ' counts.
                If seen.LastOrDefault() = "begin" AndAlso DirectCast(list.GetEmbeddedControl(7, 0), ProgressBar).Value > 0 Then seen.Add("progress")
                Threading.Thread.Sleep(10)
            End While
        End Using
        Using key = Registry.CurrentUser.CreateSubKey(SettingsStore.KeyPath)
            If lastRun Is Nothing Then key.DeleteValue("", False) Else key.SetValue("", lastRun)
        End Using
        ' Compared only after the registry is restored, so a failing assertion still leaves the
        ' key as it was.
        Assert.Equal({"begin", "progress", "end"}, seen)
    End Sub

    <Fact>
    Public Sub DiskHealthShowsTemperatureAndDescriptionsOfTableAndOpensWithoutOne()
        Dim table = Path.GetTempFileName()
        ' A table in smartctl -A layout. The header line does not match SmartReader's pattern and
        ' is skipped, which leaves attributes 5, 9 and 194. The raw value of 194 gives 36 as the
        ' temperature and 20/45 as its range.
        File.WriteAllLines(table, {
            "ID# ATTRIBUTE_NAME          FLAG     VALUE WORST THRESH TYPE      UPDATED  WHEN_FAILED RAW_VALUE",
            "  5 Reallocated_Sector_Ct   0x0033   100   100   010    Pre-fail  Always       -       0",
            "  9 Power_On_Hours          0x0032   095   095   000    Old_age   Always       -       4410",
            "194 Temperature_Celsius     0x0022   036   045   000    Old_age   Always       -       36 (Min/Max 20/45)"})
        Dim before = Registry.GetValue("HKEY_CURRENT_USER\" & SettingsStore.KeyPath, "SmartAttributesFile", Nothing)
        ' SmartReader reads the table's path from this setting. The path has no "{0}", so
        ' String.Format returns it unchanged for disk 0.
        Registry.SetValue("HKEY_CURRENT_USER\" & SettingsStore.KeyPath, "SmartAttributesFile", table)
        Try
            Using page As New SmartDetailsPanel(New SystemInformer.SmartReader(), 0)
                ' 36 °C is 36 × 9 / 5 + 32 = 96.8 °F.
                Assert.Equal("36°C / 96.8°F", page.Controls.Find("lblSmartTemp", True)(0).Text)
                Dim grid = DirectCast(page.Controls.Find("grdSmart", True)(0), DevExpress.XtraGrid.GridControl)
                Dim rows = DirectCast(grid.DataSource, DataTable).Rows
                Assert.Equal({"Reallocated Sectors Count", "Power-on Hours (POH)", "Temperature"}, {rows(0)("Description"), rows(1)("Description"), rows(2)("Description")})
                Dim view = DirectCast(grid.MainView, DevExpress.XtraGrid.Views.Grid.GridView)
                ' The grid shows the file's attribute name with its underscores turned into
                ' spaces.
                Assert.Equal("Temperature Celsius", view.GetRowCellDisplayText(2, view.Columns.First(Function(c) c.Caption = "Attribute name")))
                ' the selected first row is described in its own label; the graphics-error label keeps its text
                Assert.EndsWith(": ""Reallocated Sectors Count", page.Controls.Find("lblAtributeDescription", True)(0).Text)
                Assert.Equal("Failed to initialize graphic module.", page.Controls.Find("lbGraphsError", True)(0).Text)
            End Using
            ' The setting still points at this file, but an empty file yields no attributes, so
            ' the description label keeps its default text.
            File.WriteAllText(table, "")
            Using page As New SmartDetailsPanel(New SystemInformer.SmartReader(), 0)
                Assert.Equal("Attribute description", page.Controls.Find("lblAtributeDescription", True)(0).Text)
            End Using
        Finally
            Using key = Registry.CurrentUser.CreateSubKey(SettingsStore.KeyPath)
                If before Is Nothing Then key.DeleteValue("SmartAttributesFile", False) Else key.SetValue("SmartAttributesFile", before)
            End Using
            File.Delete(table)
        End Try
    End Sub

    <Fact>
    Public Sub ChartPaintsDiskThatHasNotWrittenYet()
        ' GetUninitializedObject runs no constructor, so each field of the set and of its one
        ' reading keeps its default of zero or Nothing, as for a disk that has never written.
        Dim data = DirectCast(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(ReadingSet)), ReadingSet)
        Dim unwritten = DirectCast(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(ReadingSet.Reading)), ReadingSet.Reading)
        GetType(ReadingSet).GetField("_readings", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(data, {unwritten})
        Using chart As New BarChartControl(), picture As New Bitmap(chart.Width, chart.Height)
            chart.SetData(data)
            ' The test passes when drawing throws nothing; it makes no assertion.
            chart.DrawToBitmap(picture, New Rectangle(Point.Empty, chart.Size))
        End Using
    End Sub

    <Fact>
    Public Sub ChartConvertsCelsiusToWholeFahrenheit()
        Dim convert = GetType(BarChartControl).GetMethod("ConvertCelsiusToFahrenheit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        ' 36.6 °C is 97.88 °F, so the expected 97 requires the fraction to be dropped, not
        ' rounded. -40 is the point where both scales agree.
        Assert.Equal({212, 97, -40}, {100.0F, 36.6F, -40.0F}.Select(Function(c) CInt(convert.Invoke(Nothing, {c}))))
    End Sub

End Class
