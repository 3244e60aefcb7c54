<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Settings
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
        Me.HomePageLabel = New System.Windows.Forms.Label()
        Me.HomePageBox = New System.Windows.Forms.TextBox()
        Me.NewTabPageLabel = New System.Windows.Forms.Label()
        Me.NewTabPageBox = New System.Windows.Forms.TextBox()
        Me.PopUpsBox = New System.Windows.Forms.CheckBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'HomePageLabel
        '
        Me.HomePageLabel.AutoSize = True
        Me.HomePageLabel.Location = New System.Drawing.Point(12, 15)
        Me.HomePageLabel.Name = "HomePageLabel"
        Me.HomePageLabel.Text = "Home page"
        '
        'HomePageBox
        '
        Me.HomePageBox.Location = New System.Drawing.Point(100, 12)
        Me.HomePageBox.Name = "HomePageBox"
        Me.HomePageBox.Size = New System.Drawing.Size(300, 20)
        Me.HomePageBox.TabIndex = 0
        '
        'NewTabPageLabel
        '
        Me.NewTabPageLabel.AutoSize = True
        Me.NewTabPageLabel.Location = New System.Drawing.Point(12, 45)
        Me.NewTabPageLabel.Name = "NewTabPageLabel"
        Me.NewTabPageLabel.Text = "New tab page"
        '
        'NewTabPageBox
        '
        Me.NewTabPageBox.Location = New System.Drawing.Point(100, 42)
        Me.NewTabPageBox.Name = "NewTabPageBox"
        Me.NewTabPageBox.Size = New System.Drawing.Size(300, 20)
        Me.NewTabPageBox.TabIndex = 1
        '
        'PopUpsBox
        '
        Me.PopUpsBox.AutoSize = True
        Me.PopUpsBox.Location = New System.Drawing.Point(100, 72)
        Me.PopUpsBox.Name = "PopUpsBox"
        Me.PopUpsBox.TabIndex = 2
        Me.PopUpsBox.Text = "Allow pop-ups"
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(325, 100)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.Text = "Save"
        '
        'Settings
        '
        Me.AcceptButton = Me.SaveButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(412, 135)
        Me.Controls.Add(Me.HomePageLabel)
        Me.Controls.Add(Me.HomePageBox)
        Me.Controls.Add(Me.NewTabPageLabel)
        Me.Controls.Add(Me.NewTabPageBox)
        Me.Controls.Add(Me.PopUpsBox)
        Me.Controls.Add(Me.SaveButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Settings"
        Me.Text = "Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HomePageLabel As System.Windows.Forms.Label
    Friend WithEvents HomePageBox As System.Windows.Forms.TextBox
    Friend WithEvents NewTabPageLabel As System.Windows.Forms.Label
    Friend WithEvents NewTabPageBox As System.Windows.Forms.TextBox
    Friend WithEvents PopUpsBox As System.Windows.Forms.CheckBox
    Friend WithEvents SaveButton As System.Windows.Forms.Button

End Class
