<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BrowserForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BMarks = New System.Windows.Forms.PictureBox()
        Me.Prefs = New System.Windows.Forms.PictureBox()
        Me.AddressBox = New System.Windows.Forms.TextBox()
        Me.NavReload = New System.Windows.Forms.PictureBox()
        Me.NavHome = New System.Windows.Forms.PictureBox()
        Me.NavForward = New System.Windows.Forms.PictureBox()
        Me.NavBack = New System.Windows.Forms.PictureBox()
        Me.WebControl = New Awesomium.Windows.Forms.WebControl(Me.components)
        Me.TabTitleTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.BMarks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Prefs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavReload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavHome, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavForward, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.Controls.Add(Me.BMarks)
        Me.Panel1.Controls.Add(Me.Prefs)
        Me.Panel1.Controls.Add(Me.AddressBox)
        Me.Panel1.Controls.Add(Me.NavReload)
        Me.Panel1.Controls.Add(Me.NavHome)
        Me.Panel1.Controls.Add(Me.NavForward)
        Me.Panel1.Controls.Add(Me.NavBack)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1194, 40)
        Me.Panel1.TabIndex = 0
        '
        'BMarks
        '
        Me.BMarks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BMarks.BackgroundImage = My.Resources.Resources.bookmarks_2
        Me.BMarks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BMarks.Location = New System.Drawing.Point(1136, 11)
        Me.BMarks.Name = "BMarks"
        Me.BMarks.Size = New System.Drawing.Size(20, 20)
        Me.BMarks.TabIndex = 7
        Me.BMarks.TabStop = False
        '
        'Prefs
        '
        Me.Prefs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Prefs.BackgroundImage = My.Resources.Resources.prefsActs_2
        Me.Prefs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Prefs.Location = New System.Drawing.Point(1162, 11)
        Me.Prefs.Name = "Prefs"
        Me.Prefs.Size = New System.Drawing.Size(20, 20)
        Me.Prefs.TabIndex = 6
        Me.Prefs.TabStop = False
        '
        'AddressBox
        '
        Me.AddressBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddressBox.Location = New System.Drawing.Point(116, 11)
        Me.AddressBox.Name = "AddressBox"
        Me.AddressBox.Size = New System.Drawing.Size(1014, 20)
        Me.AddressBox.TabIndex = 5
        '
        'NavReload
        '
        Me.NavReload.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NavReload.BackgroundImage = My.Resources.Resources.refresh_2
        Me.NavReload.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.NavReload.Location = New System.Drawing.Point(90, 11)
        Me.NavReload.Name = "NavReload"
        Me.NavReload.Size = New System.Drawing.Size(20, 20)
        Me.NavReload.TabIndex = 4
        Me.NavReload.TabStop = False
        '
        'NavHome
        '
        Me.NavHome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NavHome.BackgroundImage = My.Resources.Resources.homepage_2
        Me.NavHome.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.NavHome.Location = New System.Drawing.Point(64, 11)
        Me.NavHome.Name = "NavHome"
        Me.NavHome.Size = New System.Drawing.Size(20, 20)
        Me.NavHome.TabIndex = 3
        Me.NavHome.TabStop = False
        '
        'NavForward
        '
        Me.NavForward.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NavForward.BackgroundImage = My.Resources.Resources.forward_3
        Me.NavForward.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.NavForward.Location = New System.Drawing.Point(38, 11)
        Me.NavForward.Name = "NavForward"
        Me.NavForward.Size = New System.Drawing.Size(20, 20)
        Me.NavForward.TabIndex = 2
        Me.NavForward.TabStop = False
        '
        'NavBack
        '
        Me.NavBack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NavBack.BackgroundImage = My.Resources.Resources.back_3
        Me.NavBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.NavBack.Location = New System.Drawing.Point(12, 11)
        Me.NavBack.Name = "NavBack"
        Me.NavBack.Size = New System.Drawing.Size(20, 20)
        Me.NavBack.TabIndex = 1
        Me.NavBack.TabStop = False
        '
        'WebControl
        '
        Me.WebControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebControl.Location = New System.Drawing.Point(0, 40)
        Me.WebControl.Size = New System.Drawing.Size(1194, 562)
        Me.WebControl.TabIndex = 1
        '
        'TabTitleTimer
        '
        Me.TabTitleTimer.Enabled = True
        Me.TabTitleTimer.Interval = 50
        '
        'BrowserForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1194, 602)
        Me.Controls.Add(Me.WebControl)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "BrowserForm"
        Me.Text = "BrowserForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.BMarks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Prefs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavReload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavHome, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavForward, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BMarks As System.Windows.Forms.PictureBox
    Friend WithEvents Prefs As System.Windows.Forms.PictureBox
    Friend WithEvents AddressBox As System.Windows.Forms.TextBox
    Friend WithEvents NavReload As System.Windows.Forms.PictureBox
    Friend WithEvents NavHome As System.Windows.Forms.PictureBox
    Friend WithEvents NavForward As System.Windows.Forms.PictureBox
    Friend WithEvents NavBack As System.Windows.Forms.PictureBox
    Private WithEvents WebControl As Awesomium.Windows.Forms.WebControl
    Friend WithEvents TabTitleTimer As System.Windows.Forms.Timer
End Class
