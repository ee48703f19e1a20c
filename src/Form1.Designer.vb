<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.tbConsole = New System.Windows.Forms.TextBox()
        Me.trayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.mnuTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenCommandCenterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SignOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitRentaDorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageEmailAccountsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuitRentaDorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManageMyEmailAccountsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnlineHelpSupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrReadCheck = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cbOnOff = New System.Windows.Forms.CheckBox()
        Me.cbEmailNotify = New System.Windows.Forms.CheckBox()
        Me.cbFooter = New System.Windows.Forms.CheckBox()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.wbMain = New System.Windows.Forms.WebBrowser()
        Me.mnuTray.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbConsole
        '
        Me.tbConsole.Location = New System.Drawing.Point(1089, 299)
        Me.tbConsole.Multiline = True
        Me.tbConsole.Name = "tbConsole"
        Me.tbConsole.Size = New System.Drawing.Size(170, 178)
        Me.tbConsole.TabIndex = 0
        Me.tbConsole.Visible = False
        '
        'trayIcon
        '
        Me.trayIcon.ContextMenuStrip = Me.mnuTray
        Me.trayIcon.Icon = CType(resources.GetObject("trayIcon.Icon"), System.Drawing.Icon)
        Me.trayIcon.Text = "RentaDor"
        Me.trayIcon.Visible = True
        '
        'mnuTray
        '
        Me.mnuTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenCommandCenterToolStripMenuItem, Me.SignOutToolStripMenuItem, Me.ExitRentaDorToolStripMenuItem})
        Me.mnuTray.Name = "mnuTray"
        Me.mnuTray.Size = New System.Drawing.Size(255, 70)
        '
        'OpenCommandCenterToolStripMenuItem
        '
        Me.OpenCommandCenterToolStripMenuItem.Name = "OpenCommandCenterToolStripMenuItem"
        Me.OpenCommandCenterToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.OpenCommandCenterToolStripMenuItem.Text = "Open RentaDor Command Center"
        '
        'SignOutToolStripMenuItem
        '
        Me.SignOutToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.SignOutToolStripMenuItem.Name = "SignOutToolStripMenuItem"
        Me.SignOutToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.SignOutToolStripMenuItem.Text = "Sign Out"
        '
        'ExitRentaDorToolStripMenuItem
        '
        Me.ExitRentaDorToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ExitRentaDorToolStripMenuItem.Name = "ExitRentaDorToolStripMenuItem"
        Me.ExitRentaDorToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ExitRentaDorToolStripMenuItem.Text = "Quit RentaDor"
        '
        'mnuMain
        '
        Me.mnuMain.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.mnuMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(894, 24)
        Me.mnuMain.TabIndex = 16
        Me.mnuMain.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManageEmailAccountsToolStripMenuItem, Me.QuitRentaDorToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ManageEmailAccountsToolStripMenuItem
        '
        Me.ManageEmailAccountsToolStripMenuItem.Name = "ManageEmailAccountsToolStripMenuItem"
        Me.ManageEmailAccountsToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ManageEmailAccountsToolStripMenuItem.Text = "Sign Out"
        '
        'QuitRentaDorToolStripMenuItem
        '
        Me.QuitRentaDorToolStripMenuItem.Name = "QuitRentaDorToolStripMenuItem"
        Me.QuitRentaDorToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.QuitRentaDorToolStripMenuItem.Text = "Quit RentaDor"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManageMyEmailAccountsToolStripMenuItem, Me.SettingsToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'ManageMyEmailAccountsToolStripMenuItem
        '
        Me.ManageMyEmailAccountsToolStripMenuItem.Name = "ManageMyEmailAccountsToolStripMenuItem"
        Me.ManageMyEmailAccountsToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.ManageMyEmailAccountsToolStripMenuItem.Text = "Manage My Email Accounts"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.OnlineHelpSupportToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'OnlineHelpSupportToolStripMenuItem
        '
        Me.OnlineHelpSupportToolStripMenuItem.Name = "OnlineHelpSupportToolStripMenuItem"
        Me.OnlineHelpSupportToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.OnlineHelpSupportToolStripMenuItem.Text = "Online Help && Support"
        '
        'tmrReadCheck
        '
        Me.tmrReadCheck.Enabled = True
        Me.tmrReadCheck.Interval = 10000
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 550)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(894, 22)
        Me.StatusStrip1.TabIndex = 17
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(0, 17)
        '
        'cbOnOff
        '
        Me.cbOnOff.AutoSize = True
        Me.cbOnOff.BackColor = System.Drawing.Color.Transparent
        Me.cbOnOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOnOff.Location = New System.Drawing.Point(348, 42)
        Me.cbOnOff.Name = "cbOnOff"
        Me.cbOnOff.Size = New System.Drawing.Size(124, 17)
        Me.cbOnOff.TabIndex = 18
        Me.cbOnOff.Text = "Enable RentaDor"
        Me.cbOnOff.UseVisualStyleBackColor = False
        '
        'cbEmailNotify
        '
        Me.cbEmailNotify.AutoSize = True
        Me.cbEmailNotify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEmailNotify.Location = New System.Drawing.Point(478, 42)
        Me.cbEmailNotify.Name = "cbEmailNotify"
        Me.cbEmailNotify.Size = New System.Drawing.Size(182, 17)
        Me.cbEmailNotify.TabIndex = 19
        Me.cbEmailNotify.Text = "Receive Email Notifications"
        Me.cbEmailNotify.UseVisualStyleBackColor = True
        '
        'cbFooter
        '
        Me.cbFooter.AutoSize = True
        Me.cbFooter.Enabled = False
        Me.cbFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFooter.Location = New System.Drawing.Point(666, 42)
        Me.cbFooter.Name = "cbFooter"
        Me.cbFooter.Size = New System.Drawing.Size(219, 17)
        Me.cbFooter.TabIndex = 20
        Me.cbFooter.Text = "Invisible Footer (Premium Feature)"
        Me.cbFooter.UseVisualStyleBackColor = True
        '
        'pbLogo
        '
        Me.pbLogo.Image = CType(resources.GetObject("pbLogo.Image"), System.Drawing.Image)
        Me.pbLogo.Location = New System.Drawing.Point(0, 25)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(250, 50)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbLogo.TabIndex = 14
        Me.pbLogo.TabStop = False
        '
        'wbMain
        '
        Me.wbMain.IsWebBrowserContextMenuEnabled = False
        Me.wbMain.Location = New System.Drawing.Point(0, 75)
        Me.wbMain.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbMain.Name = "wbMain"
        Me.wbMain.Size = New System.Drawing.Size(894, 473)
        Me.wbMain.TabIndex = 15
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(894, 572)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.wbMain)
        Me.Controls.Add(Me.tbConsole)
        Me.Controls.Add(Me.cbFooter)
        Me.Controls.Add(Me.cbEmailNotify)
        Me.Controls.Add(Me.cbOnOff)
        Me.Controls.Add(Me.pbLogo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RentaDor - Command Center"
        Me.mnuTray.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbConsole As System.Windows.Forms.TextBox
    Friend WithEvents trayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents mnuTray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExitRentaDorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SignOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents OpenCommandCenterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents wbMain As System.Windows.Forms.WebBrowser
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageEmailAccountsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineHelpSupportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuitRentaDorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageMyEmailAccountsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrReadCheck As System.Windows.Forms.Timer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cbOnOff As System.Windows.Forms.CheckBox
    Friend WithEvents cbEmailNotify As System.Windows.Forms.CheckBox
    Friend WithEvents cbFooter As System.Windows.Forms.CheckBox
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
