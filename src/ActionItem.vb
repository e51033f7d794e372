''' <summary>
''' An action of a page: a caption, a key, what it does, and a state function telling whether its button shows pressed.
''' </summary>
Public Class ActionItem

    Private ReadOnly stateFunc As Func(Of Boolean)
    Private ReadOnly run As Action
    Private ReadOnly buttons As New List(Of CheckBox)

    Public Sub New(caption As String, key As String, action As Action, state As Func(Of Boolean))
        Me.Caption = caption
        Me.Key = key
        run = action
        stateFunc = state
    End Sub

    Public ReadOnly Property Caption As String
    Public ReadOnly Property Key As String
    Public Property IsActive As Boolean = True
    Public Property Image As Image

    Public Property IconImage As Image
        Get
            Return Image
        End Get
        Set(value As Image)
            Image = value
        End Set
    End Property

    ''' <summary>A button showing this action.</summary>
    Public Function CreateButton() As Control
        Dim button As New CheckBox With {.Appearance = Appearance.Button, .AutoCheck = False, .AutoSize = True, .FlatStyle = FlatStyle.Flat,
                                         .Margin = Padding.Empty, .TextImageRelation = TextImageRelation.ImageBeforeText, .Name = Key}
        AddHandler button.Click, Sub() run.Invoke()
        buttons.Add(button)
        Refresh()
        Return button
    End Function

    ''' <summary>Shows the current caption, image and state on the action's buttons.</summary>
    Public Sub Refresh()
        For Each button In buttons
            button.Text = Caption
            button.Image = Image
            button.Checked = stateFunc IsNot Nothing AndAlso stateFunc.Invoke()
        Next
    End Sub

End Class
