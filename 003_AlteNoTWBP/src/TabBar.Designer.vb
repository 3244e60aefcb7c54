<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabBar
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.NewTabButton = New AlteNo.TWBP.NewTabButton()
        Me.SuspendLayout()
        '
        'NewTabButton
        '
        Me.NewTabButton.BackColor = System.Drawing.Color.Transparent
        Me.NewTabButton.Location = New System.Drawing.Point(0, 0)
        Me.NewTabButton.Name = "NewTabButton"
        Me.NewTabButton.Size = New System.Drawing.Size(28, 28)
        Me.NewTabButton.TabIndex = 5
        '
        'TabBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.NewTabButton)
        Me.DoubleBuffered = True
        Me.Name = "TabBar"
        Me.Size = New System.Drawing.Size(800, 33)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NewTabButton As AlteNo.TWBP.NewTabButton

End Class
