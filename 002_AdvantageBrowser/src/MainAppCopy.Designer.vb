<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainAppCopy
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl = New AlteNo.TWBP.TWBPTabs()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.Size = New System.Drawing.Size(1000, 700)
        Me.TabControl.TabIndex = 0
        Me.TabControl.TabTopColour = New AlteNo.TWBP.TWBPColour(System.Drawing.Color.White)
        Me.TabControl.TabBottomColour = New AlteNo.TWBP.TWBPColour(System.Drawing.Color.LightGray)
        Me.TabControl.bgTabTopColour = New AlteNo.TWBP.TWBPColour("#808080")
        Me.TabControl.bgTabBottomColour = New AlteNo.TWBP.TWBPColour("#5A5A5A")
        '
        'MainAppCopy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.TabControl)
        Me.Name = "MainAppCopy"
        Me.Text = "Advantage Browser"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl As AlteNo.TWBP.TWBPTabs

End Class
