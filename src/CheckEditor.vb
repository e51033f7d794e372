''' <summary>
''' A check box bound to its Tweaker: it shows the tweak's value (reversed when Inverted) and, with AutoApply,
''' writes each change back to the tweak.
''' </summary>
Public Class CheckEditor
    Inherits DevExpress.XtraEditors.CheckEdit

    Private tweak As Interfaces.IBooleanTweaker

    Public Property AutoApply As Boolean
    Public Property Inverted As Boolean

    Public Property Tweaker As Interfaces.IBooleanTweaker
        Get
            Return tweak
        End Get
        Set(value As Interfaces.IBooleanTweaker)
            tweak = Nothing
            If value IsNot Nothing Then Me.Value = value.Value
            tweak = value
        End Set
    End Property

    ''' <summary>The tweak's value as the box shows it.</summary>
    Public Property Value As Boolean
        Get
            Return Checked Xor Inverted
        End Get
        Set(value As Boolean)
            Checked = value Xor Inverted
        End Set
    End Property

    Protected Overrides Sub OnCheckedChanged(e As EventArgs)
        If AutoApply AndAlso tweak IsNot Nothing Then tweak.Value = Value
        MyBase.OnCheckedChanged(e)
    End Sub

End Class
