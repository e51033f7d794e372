Partial Class BarChartControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary> 
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary> 
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (Not components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'SmartControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DoubleBuffered = True
        Me.Name = "SmartControl"
        Me.Size = New System.Drawing.Size(410, 248)
        AddHandler Me.Paint, New System.Windows.Forms.PaintEventHandler(AddressOf Me.SmartControl_Paint)
        AddHandler Me.Click, New System.EventHandler(AddressOf Me.SmartControl_Click)
        Me.ResumeLayout(False)

    End Sub

End Class
