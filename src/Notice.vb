''' <summary>
''' A notice of the main window: a key (one notice per key), its severity, title and prompt, and an optional action
''' with the caption of its button.
''' </summary>
Public Class Notice

    Public Sub New(key As String, severity As NoticeSeverity, title As String, prompt As String)
        Me.New(key, severity, title, prompt, Nothing, Nothing)
    End Sub

    Public Sub New(key As String, severity As NoticeSeverity, title As String, prompt As String, actionName As String, action As MethodInvoker)
        Me.Key = key
        Me.Severity = severity
        Me.Title = title
        Me.Prompt = prompt
        Me.ActionName = actionName
        Me.Action = action
    End Sub

    Public ReadOnly Property Key As String
    Public ReadOnly Property Severity As NoticeSeverity
    Public ReadOnly Property Title As String
    Public ReadOnly Property Prompt As String
    Public ReadOnly Property ActionName As String
    Public ReadOnly Property Action As MethodInvoker
    ''' <summary>An action taking ActionParameters, run when Action is Nothing.</summary>
    Public Property ActionWithParameters As Action(Of Object)
    Public Property ActionParameters As Object
    ''' <summary>Whether the notice can be hidden.</summary>
    Public Property Cancellable As Boolean = True
    ''' <summary>Whether the notice goes away when its action runs.</summary>
    Public Property HideOnAction As Boolean = True

End Class
