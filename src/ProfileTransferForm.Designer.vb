Imports System.ComponentModel
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors
Imports Localizator

Partial Class ProfileTransferForm
    Inherits BaseForm

    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As IContainer

    '''<summary>
    ''' Clean up any resources being used.
    '''</summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Windows Form Designer generated code"

    '''<summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    '''</summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.buttonEdit1 = New DevExpress.XtraEditors.ButtonEdit()
        Me.folderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.defaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.radioGroup1 = New DevExpress.XtraEditors.RadioGroup()
        Me.Del = New DevExpress.XtraEditors.SimpleButton()
        Me.pictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.Ok = New DevExpress.XtraEditors.SimpleButton()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.Panel.SuspendLayout()
        CType(Me.buttonEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.radioGroup1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel
        '
        Me.Panel.Controls.Add(Me.btnCancel)
        Me.Panel.Controls.Add(Me.Ok)
        Me.Panel.Controls.Add(Me.pictureEdit1)
        Me.Panel.Controls.Add(Me.Del)
        Me.Panel.Controls.Add(Me.radioGroup1)
        Me.Panel.Controls.Add(Me.buttonEdit1)
        Me.Panel.Controls.Add(Me.Label5)
        Me.Panel.Controls.Add(Me.Label4)
        Me.Panel.Controls.Add(Me.Label3)
        Me.Panel.Controls.Add(Me.Label2)
        Me.Panel.Controls.Add(Me.label1)
        Me.Panel.Size = New System.Drawing.Size(518, 280)
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(125, 41)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(0, 13)
        Me.label1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(125, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = SG.Tr("Name object:", 1643, New Object() {})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(27, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = SG.Tr("Last Directory:", 1644, New Object() {})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(27, 102)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(121, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = SG.Tr("Seek removing mode:", 1645, New Object() {})
        '
        'buttonEdit1
        '
        Me.buttonEdit1.Location = New System.Drawing.Point(154, 99)
        Me.buttonEdit1.Name = "buttonEdit1"
        Me.buttonEdit1.Properties.Appearance.ForeColor = System.Drawing.Color.Green
        Me.buttonEdit1.Properties.Appearance.Options.UseForeColor = True
        Me.buttonEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.buttonEdit1.Size = New System.Drawing.Size(352, 20)
        Me.buttonEdit1.TabIndex = 6
        AddHandler Me.buttonEdit1.Click, AddressOf Me.buttonSearchFolderClick
        '
        'defaultLookAndFeel1
        '
        Me.defaultLookAndFeel1.LookAndFeel.SkinName = "Coffee"
        '
        'radioGroup1
        '
        Me.radioGroup1.EditValue = SG.Tr(SG.Tr("Make it generally", 1646, New Object() {}), 1646, New Object() {})
        Me.radioGroup1.Location = New System.Drawing.Point(154, 125)
        Me.radioGroup1.Name = "radioGroup1"
        Me.radioGroup1.Properties.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.radioGroup1.Properties.Appearance.Options.UseForeColor = True
        Me.radioGroup1.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(SG.Tr(SG.Tr("Previously", 1646, New Object() {}), 1646, New Object() {}), SG.Tr("The object is removed from the automatic", 1647, New Object() {})), New DevExpress.XtraEditors.Controls.RadioGroupItem(SG.Tr("Directory", 1648, New Object() {}), SG.Tr("The object is removed from the automatic", 1649, New Object() {})), New DevExpress.XtraEditors.Controls.RadioGroupItem(SG.Tr(SG.Tr("Make it generally", 1650, New Object() {}), 1650, New Object() {}), SG.Tr(SG.Tr("The object is removed from the automatic and files and", 1650, New Object() {}), 1650, New Object() {}))})
        Me.radioGroup1.Size = New System.Drawing.Size(352, 96)
        Me.radioGroup1.TabIndex = 7
        '
        'Del
        '
        Me.Del.Location = New System.Drawing.Point(154, 239)
        Me.Del.Name = "Del"
        Me.Del.Size = New System.Drawing.Size(112, 28)
        Me.Del.TabIndex = 8
        Me.Del.Text = SG.Tr("Delete item", 1608, New Object() {})
        AddHandler Me.Del.Click, AddressOf Me.DeleteClick
        '
        'pictureEdit1
        '
        Me.pictureEdit1.Location = New System.Drawing.Point(30, 125)
        Me.pictureEdit1.Name = "pictureEdit1"
        Me.pictureEdit1.Size = New System.Drawing.Size(108, 96)
        Me.pictureEdit1.TabIndex = 9
        '
        'Ok
        '
        Me.Ok.Location = New System.Drawing.Point(276, 239)
        Me.Ok.Name = "Ok"
        Me.Ok.Size = New System.Drawing.Size(112, 28)
        Me.Ok.TabIndex = 10
        Me.Ok.Text = SG.Tr("Ok", 1269, New Object() {})
        AddHandler Me.Ok.Click, AddressOf Me.OkClick
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(394, 239)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 28)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = SG.Tr("Cancel", 1016, New Object() {})
        AddHandler Me.btnCancel.Click, AddressOf Me.BtnCancelClick
        '
        'ProfileTransferForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 280)
        Me.Name = "Form11"
        Me.Text = SG.Tr("Remove startup source", 1651, New Object() {})
        Me.Panel.ResumeLayout(False)
        Me.Panel.PerformLayout()
        CType(Me.buttonEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.radioGroup1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

    '--=Компоненты=-------------------------------------------------------------------------------------------
    Private label1 As Label
    Private Label2 As Label
    Private Label3 As Label
    Private Label4 As Label
    Private Label5 As Label
    Private buttonEdit1 As ButtonEdit
    Private folderBrowserDialog1 As FolderBrowserDialog
    Private defaultLookAndFeel1 As DefaultLookAndFeel
    Private radioGroup1 As RadioGroup
    Private Del As SimpleButton
    Private Ok As SimpleButton
    Private btnCancel As SimpleButton
    Private pictureEdit1 As PictureEdit

End Class
