' Builds a dialog form whose designer-generated controls are created first. The OK button, the
' Cancel button and the window caption then get texts fetched from Localizator.SG.Tr by numeric
' id. The cancel handler simply closes the form.
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports System.Windows.Forms.TextRenderer

' InputDialog class.
'######################################################################################################################
Partial Public Class InputDialog
    '================================================================================================================
    ' BUILDER
    '================================================================================================================
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call Me.ApplyLocalization()

    End Sub

    ' Initialize component.
    '================================================================================================================
    Private Sub ApplyLocalization()
        ' initialize localized values.
        Me.cmdOK.Text = Localizator.SG.Tr("", 1269)
        ' The captions are assigned after InitializeComponent has run, so they replace whatever
        ' texts the designer set.
        Me.cmdCancel.Text = Localizator.SG.Tr("", 1016)
        Me.Text = Localizator.SG.Tr("", 1563)
    End Sub

    ''' <summary>
    ''' Closes the form directly, and this handler assigns no dialog result before closing.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

End Class ' !Class: InputDialog
'######################################################################################################################
