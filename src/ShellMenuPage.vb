Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns

''' <summary>
''' The shell-menu page: the four lists of <see cref="ShellIntegration.RegistryShellMenu"/> (the classes' shell
''' commands, send-to, the user's commands and the new-file types) in a tree, and its two switches.
''' </summary>
Public Class ShellMenuPage
    Inherits UserControl
    Implements IContentPage

    Private ReadOnly shellMenu As New ShellIntegration.RegistryShellMenu()
    Private ReadOnly tree As New TreeList()
    Private ReadOnly images As New ImageList()
    Private ReadOnly shellSwitch As New CheckBox() With {.Text = "Shell menu", .AutoSize = True}
    Private ReadOnly extendedSwitch As New CheckBox() With {.Text = "Extended menu", .AutoSize = True}

    Public Sub New()
        ' Each column's FieldName is the same text as its caption, and the columns appear in the
        ' order of the array, 220 pixels wide.
        tree.Columns.AddRange(New String() {"Name", "Path", "Group", "Key"}.Select(Function(caption, i) New TreeListColumn() With {.Caption = caption, .FieldName = caption, .VisibleIndex = i, .Width = 220}).ToArray())
        images.Images.Add(ImageLoader.GetImageFromResources(""))
        tree.SelectImageList = images
        tree.Dock = DockStyle.Fill
        Dim switches As New FlowLayoutPanel() With {.Dock = DockStyle.Top, .AutoSize = True}
        switches.Controls.AddRange(New Control() {shellSwitch, extendedSwitch})
        ' The tree is added before the switch panel, so the panel is docked at the top first and
        ' the filled tree takes the rest of the page.
        Controls.Add(tree)
        Controls.Add(switches)
    End Sub

    Public Property IsLoading As Boolean Implements IContentPage.IsLoading

    Public Sub LoadContent() Implements IContentPage.LoadContent
        ' IsLoading stays True while the switches and all four groups are filled, and is cleared
        ' only at the end.
        IsLoading = True
        ' The switches take their state from shellMenu before the handlers are attached, so these
        ' assignments write nothing back. After this, each change of a switch goes straight to
        ' shellMenu.
        shellSwitch.Checked = shellMenu.ShellEnabled
        extendedSwitch.Checked = shellMenu.ExtendedMenuEnabled
        AddHandler shellSwitch.CheckedChanged, Sub() shellMenu.ShellEnabled = shellSwitch.Checked
        AddHandler extendedSwitch.CheckedChanged, Sub() shellMenu.ExtendedMenuEnabled = extendedSwitch.Checked
        ' The program's own startup folder is the single entry of the excluded list given to both
        ' class loads.
        Dim excluded() As String = {Application.StartupPath}
        ' Two registry class keys are loaded in turn, each key text passed both as the key and as
        ' the following argument.
        For Each classKey As String In New String() {"*\", "Directory\"}
            shellMenu.LoadClassTreeNodes(tree, "Classes", classKey, classKey, excluded, 0)
        Next
        ' The remaining groups follow in a fixed order, and the send-to and new-file loads also
        ' get the page's image list.
        shellMenu.LoadSendToFiles(tree, "Send to", 0, images)
        shellMenu.LoadCurrentUserNodes(tree, "User", "User", 0)
        shellMenu.LoadShellCommandNodes(tree, "New", "New", 0, images)
        IsLoading = False
    End Sub

    Public Sub ApplyLocalization() Implements IContentPage.ApplyLocalization
    End Sub

End Class
