<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TWBPTabs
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
        Me.TabInstanceContainer = New System.Windows.Forms.Panel()
        Me.TabContainer = New AlteNo.TWBP.TabBar()
        Me.SuspendLayout()
        '
        'TabInstanceContainer
        '
        Me.TabInstanceContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabInstanceContainer.Location = New System.Drawing.Point(1, 33)
        Me.TabInstanceContainer.Name = "TabInstanceContainer"
        Me.TabInstanceContainer.Size = New System.Drawing.Size(873, 463)
        Me.TabInstanceContainer.TabIndex = 0
        '
        'TabContainer
        '
        Me.TabContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabContainer.BackColor = System.Drawing.Color.Black
        Me.TabContainer.Location = New System.Drawing.Point(0, 0)
        Me.TabContainer.Name = "TabContainer"
        Me.TabContainer.Size = New System.Drawing.Size(875, 33)
        Me.TabContainer.TabCount = 0
        Me.TabContainer.TabIndex = 1
        Me.TabContainer.UniversalWidth = 200
        '
        'TWBPTabs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabContainer)
        Me.Controls.Add(Me.TabInstanceContainer)
        Me.Name = "TWBPTabs"
        Me.Size = New System.Drawing.Size(875, 497)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents TabInstanceContainer As System.Windows.Forms.Panel
    Public WithEvents TabContainer As AlteNo.TWBP.TabBar

End Class
