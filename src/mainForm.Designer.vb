<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainForm))
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.UserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SignInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SignOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditJalvoviaSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChecksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditOnSiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshNowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.timerRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorkerRefresh = New System.ComponentModel.BackgroundWorker()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStripTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowChecksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.pictureBoxLoading = New System.Windows.Forms.PictureBox()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout
        Me.ContextMenuStripTray.SuspendLayout
        CType(Me.pictureBoxLoading,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom),System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.AutoScroll = true
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 24)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(8, 10, 0, 0)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(283, 327)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UserToolStripMenuItem, Me.ChecksToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(282, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'UserToolStripMenuItem
        '
        Me.UserToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SignInToolStripMenuItem, Me.SignOutToolStripMenuItem, Me.ToolStripSeparator1, Me.EditJalvoviaSettingsToolStripMenuItem})
        Me.UserToolStripMenuItem.Name = "UserToolStripMenuItem"
        Me.UserToolStripMenuItem.Size = New System.Drawing.Size(42, 20)
        Me.UserToolStripMenuItem.Text = "User"
        '
        'SignInToolStripMenuItem
        '
        Me.SignInToolStripMenuItem.Name = "SignInToolStripMenuItem"
        Me.SignInToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.SignInToolStripMenuItem.Text = "sign in"
        '
        'SignOutToolStripMenuItem
        '
        Me.SignOutToolStripMenuItem.Name = "SignOutToolStripMenuItem"
        Me.SignOutToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.SignOutToolStripMenuItem.Text = "sign out"
        Me.SignOutToolStripMenuItem.Visible = false
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(181, 6)
        '
        'EditJalvoviaSettingsToolStripMenuItem
        '
        Me.EditJalvoviaSettingsToolStripMenuItem.Name = "EditJalvoviaSettingsToolStripMenuItem"
        Me.EditJalvoviaSettingsToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.EditJalvoviaSettingsToolStripMenuItem.Text = "edit jalvovia settings"
        Me.EditJalvoviaSettingsToolStripMenuItem.Visible = false
        '
        'ChecksToolStripMenuItem
        '
        Me.ChecksToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.EditOnSiteToolStripMenuItem, Me.ToolStripSeparator2, Me.RefreshNowToolStripMenuItem})
        Me.ChecksToolStripMenuItem.Name = "ChecksToolStripMenuItem"
        Me.ChecksToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.ChecksToolStripMenuItem.Text = "Checks"
        Me.ChecksToolStripMenuItem.Visible = false
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'EditOnSiteToolStripMenuItem
        '
        Me.EditOnSiteToolStripMenuItem.Name = "EditOnSiteToolStripMenuItem"
        Me.EditOnSiteToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.EditOnSiteToolStripMenuItem.Text = "Edit on jalvovia.com"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(181, 6)
        '
        'RefreshNowToolStripMenuItem
        '
        Me.RefreshNowToolStripMenuItem.Name = "RefreshNowToolStripMenuItem"
        Me.RefreshNowToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.RefreshNowToolStripMenuItem.Text = "Refresh now"
        '
        'timerRefresh
        '
        Me.timerRefresh.Interval = 57000
        '
        'BackgroundWorkerRefresh
        '
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = true
        '
        'ContextMenuStripTray
        '
        Me.ContextMenuStripTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowChecksToolStripMenuItem, Me.ToolStripSeparator3, Me.ExitToolStripMenuItem1})
        Me.ContextMenuStripTray.Name = "ContextMenuStripTray"
        Me.ContextMenuStripTray.Size = New System.Drawing.Size(145, 54)
        '
        'ShowChecksToolStripMenuItem
        '
        Me.ShowChecksToolStripMenuItem.Name = "ShowChecksToolStripMenuItem"
        Me.ShowChecksToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.ShowChecksToolStripMenuItem.Text = "Show Checks"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(141, 6)
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(144, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'pictureBoxLoading
        '
        Me.pictureBoxLoading.BackColor = System.Drawing.Color.White
        Me.pictureBoxLoading.InitialImage = CType(resources.GetObject("pictureBoxLoading.InitialImage"),System.Drawing.Image)
        Me.pictureBoxLoading.Location = New System.Drawing.Point(107, 141)
        Me.pictureBoxLoading.Name = "pictureBoxLoading"
        Me.pictureBoxLoading.Size = New System.Drawing.Size(66, 66)
        Me.pictureBoxLoading.TabIndex = 3
        Me.pictureBoxLoading.TabStop = false
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(115, 20)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for updates"
        '
        'mainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(282, 351)
        Me.Controls.Add(Me.pictureBoxLoading)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = false
        Me.Name = "mainForm"
        Me.Text = "jalvovia net v1.1"
        Me.MenuStrip1.ResumeLayout(false)
        Me.MenuStrip1.PerformLayout
        Me.ContextMenuStripTray.ResumeLayout(false)
        CType(Me.pictureBoxLoading,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents UserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SignInToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SignOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents timerRefresh As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EditJalvoviaSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundWorkerRefresh As System.ComponentModel.BackgroundWorker
    Friend WithEvents pictureBoxLoading As System.Windows.Forms.PictureBox
    Friend WithEvents ChecksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshNowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStripTray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ShowChecksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditOnSiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
