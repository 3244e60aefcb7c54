<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BrowserApp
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
        Me.NavPanel = New System.Windows.Forms.Panel()
        Me.AddressBox = New System.Windows.Forms.TextBox()
        Me.BTN_Home = New System.Windows.Forms.PictureBox()
        Me.BTN_Refresh = New System.Windows.Forms.PictureBox()
        Me.BTN_Forward = New System.Windows.Forms.PictureBox()
        Me.BTN_Back = New System.Windows.Forms.PictureBox()
        Me.BTN_Extras = New System.Windows.Forms.PictureBox()
        Me.BTN_Settings = New System.Windows.Forms.PictureBox()
        Me.ExtrasMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewPrivateWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebBrowserMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyLinkAddressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenInNewWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenInTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenPrivateWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.WebControl = New Awesomium.Windows.Forms.WebControl(Me.components)
        Me.NavPanel.SuspendLayout()
        CType(Me.BTN_Home, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BTN_Refresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BTN_Forward, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BTN_Back, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BTN_Extras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BTN_Settings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExtrasMenu.SuspendLayout()
        Me.WebBrowserMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'NavPanel
        '
        Me.NavPanel.Controls.Add(Me.AddressBox)
        Me.NavPanel.Controls.Add(Me.BTN_Home)
        Me.NavPanel.Controls.Add(Me.BTN_Refresh)
        Me.NavPanel.Controls.Add(Me.BTN_Forward)
        Me.NavPanel.Controls.Add(Me.BTN_Back)
        Me.NavPanel.Controls.Add(Me.BTN_Extras)
        Me.NavPanel.Controls.Add(Me.BTN_Settings)
        Me.NavPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.NavPanel.Location = New System.Drawing.Point(0, 0)
        Me.NavPanel.Name = "NavPanel"
        Me.NavPanel.Size = New System.Drawing.Size(818, 22)
        Me.NavPanel.TabIndex = 0
        '
        'AddressBox
        '
        Me.AddressBox.AllowDrop = True
        Me.AddressBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddressBox.Location = New System.Drawing.Point(116, 0)
        Me.AddressBox.Name = "AddressBox"
        Me.AddressBox.Size = New System.Drawing.Size(644, 22)
        Me.AddressBox.TabIndex = 4
        '
        'BTN_Home
        '
        Me.BTN_Home.BackgroundImage = My.Resources.Resources.GoHome
        Me.BTN_Home.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BTN_Home.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTN_Home.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTN_Home.Location = New System.Drawing.Point(87, 0)
        Me.BTN_Home.Name = "BTN_Home"
        Me.BTN_Home.Size = New System.Drawing.Size(29, 22)
        Me.BTN_Home.TabIndex = 13
        Me.BTN_Home.TabStop = False
        '
        'BTN_Refresh
        '
        Me.BTN_Refresh.BackgroundImage = My.Resources.Resources.Refresh
        Me.BTN_Refresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BTN_Refresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTN_Refresh.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTN_Refresh.Location = New System.Drawing.Point(58, 0)
        Me.BTN_Refresh.Name = "BTN_Refresh"
        Me.BTN_Refresh.Size = New System.Drawing.Size(29, 22)
        Me.BTN_Refresh.TabIndex = 12
        Me.BTN_Refresh.TabStop = False
        '
        'BTN_Forward
        '
        Me.BTN_Forward.BackgroundImage = My.Resources.Resources.GoForward
        Me.BTN_Forward.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BTN_Forward.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTN_Forward.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTN_Forward.Location = New System.Drawing.Point(29, 0)
        Me.BTN_Forward.Name = "BTN_Forward"
        Me.BTN_Forward.Size = New System.Drawing.Size(29, 22)
        Me.BTN_Forward.TabIndex = 11
        Me.BTN_Forward.TabStop = False
        '
        'BTN_Back
        '
        Me.BTN_Back.BackgroundImage = My.Resources.Resources.GoBack
        Me.BTN_Back.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BTN_Back.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTN_Back.Dock = System.Windows.Forms.DockStyle.Left
        Me.BTN_Back.Location = New System.Drawing.Point(0, 0)
        Me.BTN_Back.Name = "BTN_Back"
        Me.BTN_Back.Size = New System.Drawing.Size(29, 22)
        Me.BTN_Back.TabIndex = 10
        Me.BTN_Back.TabStop = False
        '
        'BTN_Extras
        '
        Me.BTN_Extras.BackgroundImage = My.Resources.Resources.newTab
        Me.BTN_Extras.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BTN_Extras.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTN_Extras.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTN_Extras.Location = New System.Drawing.Point(760, 0)
        Me.BTN_Extras.Name = "BTN_Extras"
        Me.BTN_Extras.Size = New System.Drawing.Size(29, 22)
        Me.BTN_Extras.TabIndex = 8
        Me.BTN_Extras.TabStop = False
        '
        'BTN_Settings
        '
        Me.BTN_Settings.BackgroundImage = My.Resources.Resources.Settings
        Me.BTN_Settings.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BTN_Settings.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTN_Settings.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTN_Settings.Location = New System.Drawing.Point(789, 0)
        Me.BTN_Settings.Name = "BTN_Settings"
        Me.BTN_Settings.Size = New System.Drawing.Size(29, 22)
        Me.BTN_Settings.TabIndex = 9
        Me.BTN_Settings.TabStop = False
        '
        'ExtrasMenu
        '
        Me.ExtrasMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewWindowToolStripMenuItem, Me.NewPrivateWindowToolStripMenuItem, Me.NewTabToolStripMenuItem})
        Me.ExtrasMenu.Name = "ExtrasMenu"
        Me.ExtrasMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ExtrasMenu.ShowImageMargin = False
        Me.ExtrasMenu.Size = New System.Drawing.Size(160, 70)
        '
        'NewWindowToolStripMenuItem
        '
        Me.NewWindowToolStripMenuItem.Name = "NewWindowToolStripMenuItem"
        Me.NewWindowToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.NewWindowToolStripMenuItem.Text = "New Window"
        '
        'NewPrivateWindowToolStripMenuItem
        '
        Me.NewPrivateWindowToolStripMenuItem.Name = "NewPrivateWindowToolStripMenuItem"
        Me.NewPrivateWindowToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.NewPrivateWindowToolStripMenuItem.Text = "New Private Window"
        '
        'NewTabToolStripMenuItem
        '
        Me.NewTabToolStripMenuItem.Name = "NewTabToolStripMenuItem"
        Me.NewTabToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.NewTabToolStripMenuItem.Text = "New Tab"
        '
        'WebBrowserMenu
        '
        Me.WebBrowserMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyLinkAddressToolStripMenuItem, Me.OpenInNewWindowToolStripMenuItem, Me.OpenInTabToolStripMenuItem, Me.OpenPrivateWindowToolStripMenuItem})
        Me.WebBrowserMenu.Name = "WebBrowserMenu"
        Me.WebBrowserMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.WebBrowserMenu.ShowImageMargin = False
        Me.WebBrowserMenu.Size = New System.Drawing.Size(205, 92)
        '
        'CopyLinkAddressToolStripMenuItem
        '
        Me.CopyLinkAddressToolStripMenuItem.Name = "CopyLinkAddressToolStripMenuItem"
        Me.CopyLinkAddressToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.CopyLinkAddressToolStripMenuItem.Text = "Copy Link Address"
        '
        'OpenInNewWindowToolStripMenuItem
        '
        Me.OpenInNewWindowToolStripMenuItem.Name = "OpenInNewWindowToolStripMenuItem"
        Me.OpenInNewWindowToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.OpenInNewWindowToolStripMenuItem.Text = "Open In New Window"
        '
        'OpenInTabToolStripMenuItem
        '
        Me.OpenInTabToolStripMenuItem.Name = "OpenInTabToolStripMenuItem"
        Me.OpenInTabToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.OpenInTabToolStripMenuItem.Text = "Open In New Tab"
        '
        'OpenPrivateWindowToolStripMenuItem
        '
        Me.OpenPrivateWindowToolStripMenuItem.Name = "OpenPrivateWindowToolStripMenuItem"
        Me.OpenPrivateWindowToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.OpenPrivateWindowToolStripMenuItem.Text = "Open In New Private Window"
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.StatusLabel.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.Location = New System.Drawing.Point(-4, 592)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(0, 20)
        Me.StatusLabel.TabIndex = 2
        '
        'WebControl
        '
        Me.WebControl.ContextMenuStrip = Me.WebBrowserMenu
        Me.WebControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebControl.Location = New System.Drawing.Point(0, 22)
        Me.WebControl.Size = New System.Drawing.Size(818, 590)
        Me.WebControl.Source = New System.Uri("about:blank", System.UriKind.Absolute)
        Me.WebControl.TabIndex = 1
        '
        'BrowserApp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(818, 612)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.WebControl)
        Me.Controls.Add(Me.NavPanel)
        Me.Name = "BrowserApp"
        Me.Text = "BrowserApp"
        Me.NavPanel.ResumeLayout(False)
        Me.NavPanel.PerformLayout()
        CType(Me.BTN_Home, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BTN_Refresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BTN_Forward, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BTN_Back, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BTN_Extras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BTN_Settings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExtrasMenu.ResumeLayout(False)
        Me.WebBrowserMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NavPanel As System.Windows.Forms.Panel
    Friend WithEvents AddressBox As System.Windows.Forms.TextBox
    Private WithEvents WebControl As Awesomium.Windows.Forms.WebControl
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents WebBrowserMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyLinkAddressToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenInNewWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenPrivateWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenInTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtrasMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NewWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewPrivateWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Extras As System.Windows.Forms.PictureBox
    Friend WithEvents BTN_Settings As System.Windows.Forms.PictureBox
    Friend WithEvents BTN_Forward As System.Windows.Forms.PictureBox
    Friend WithEvents BTN_Back As System.Windows.Forms.PictureBox
    Friend WithEvents BTN_Home As System.Windows.Forms.PictureBox
    Friend WithEvents BTN_Refresh As System.Windows.Forms.PictureBox
End Class
