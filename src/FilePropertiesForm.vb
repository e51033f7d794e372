''' <summary>
''' Свойства файла: значок, имя и переданные сведения о файле.
''' </summary>
Public Class FilePropertiesForm
    Inherits Form

    ''' <summary>
    ''' Captions pair with values by position. More than thirteen values would overrun this array,
    ''' while fewer values show fewer rows.
    ''' </summary>
    Private Shared ReadOnly Captions As String() = {"Name", "Original file name", "Internal name", "Path", "Product name", "Product version",
                                                   "Company", "Description", "File version", "Copyright", "Trademarks", "Language", "Comments"}

    Public Sub New(ByVal values As List(Of String), ByVal icon As Image, ByVal name As String)
        Text = name
        Size = New Size(540, 420)
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        Dim picture As New PictureBox With {.Image = icon, .SizeMode = PictureBoxSizeMode.CenterImage, .Dock = DockStyle.Top, .Height = 48}
        Dim list As New ListView With {.View = View.Details, .Dock = DockStyle.Fill, .FullRowSelect = True, .HeaderStyle = ColumnHeaderStyle.None}
        list.Columns.Add("", 150)
        list.Columns.Add("", 360)
        For i As Integer = 0 To values.Count - 1
            ' Each row has a caption and a value; there are no column headers.
            list.Items.Add(New ListViewItem(New String() {Captions(i), values(i)}))
        Next
        Dim okButton As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        ' Enter presses OK, and its DialogResult closes the form when it is shown modally.
        AcceptButton = okButton
        ' The list is added first so that it fills whatever space the picture at the top and the
        ' button at the bottom leave over.
        Controls.Add(list)
        Controls.Add(picture)
        Controls.Add(okButton)
    End Sub

End Class
