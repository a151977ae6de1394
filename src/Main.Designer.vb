<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.pMain = New System.Windows.Forms.Panel()
        Me.ToolTipHelper = New System.Windows.Forms.ToolTip(Me.components)
        Me.bLicense = New System.Windows.Forms.Button()
        Me.bHelp = New System.Windows.Forms.Button()
        Me.bLang = New System.Windows.Forms.Button()
        Me.cmsLangs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tResetKH = New System.Windows.Forms.Timer(Me.components)
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.lProgress = New System.Windows.Forms.Label()
        Me.cmsHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiVFS = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVCU = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiHHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHTSS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiHTrans = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiHLatest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHRecommend = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FacebookItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHTwitter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiHAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsLicense = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiLBuy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLInput = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLRetrieve = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FileSizeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.UpdateCheckTimer = New System.Windows.Forms.Timer(Me.components)
        Me.LicenseCheckTimer = New System.Windows.Forms.Timer(Me.components)
        Me.cbAutoRun = New System.Windows.Forms.CheckBox()
        Me.cbToTray = New System.Windows.Forms.CheckBox()
        Me.cmsHelp.SuspendLayout()
        Me.cmsLicense.SuspendLayout()
        Me.SuspendLayout()
        '
        'pMain
        '
        Me.pMain.AutoScroll = True
        Me.pMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pMain.Location = New System.Drawing.Point(9, 9)
        Me.pMain.Name = "pMain"
        Me.pMain.Size = New System.Drawing.Size(536, 502)
        Me.pMain.TabIndex = 0
        '
        'ToolTipHelper
        '
        Me.ToolTipHelper.IsBalloon = True
        '
        'bLicense
        '
        Me.bLicense.AccessibleName = "license"
        Me.bLicense.AutoSize = True
        Me.bLicense.FlatAppearance.BorderSize = 0
        Me.bLicense.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bLicense.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bLicense.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bLicense.Image = Global.My.Resources.Resources.license32
        Me.bLicense.Location = New System.Drawing.Point(594, 535)
        Me.bLicense.Name = "bLicense"
        Me.bLicense.Size = New System.Drawing.Size(38, 38)
        Me.bLicense.TabIndex = 143
        Me.bLicense.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipHelper.SetToolTip(Me.bLicense, "Language")
        Me.bLicense.UseVisualStyleBackColor = True
        '
        'bHelp
        '
        Me.bHelp.AccessibleName = "help_btn"
        Me.bHelp.AutoSize = True
        Me.bHelp.FlatAppearance.BorderSize = 0
        Me.bHelp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bHelp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bHelp.Image = Global.My.Resources.Resources.help32
        Me.bHelp.Location = New System.Drawing.Point(638, 535)
        Me.bHelp.Name = "bHelp"
        Me.bHelp.Size = New System.Drawing.Size(38, 38)
        Me.bHelp.TabIndex = 142
        Me.bHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipHelper.SetToolTip(Me.bHelp, "Language")
        Me.bHelp.UseVisualStyleBackColor = True
        '
        'bLang
        '
        Me.bLang.AccessibleName = "lang_tip"
        Me.bLang.AutoSize = True
        Me.bLang.FlatAppearance.BorderSize = 0
        Me.bLang.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bLang.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bLang.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bLang.Image = Global.My.Resources.Resources.lang32
        Me.bLang.Location = New System.Drawing.Point(693, 535)
        Me.bLang.Name = "bLang"
        Me.bLang.Size = New System.Drawing.Size(38, 38)
        Me.bLang.TabIndex = 139
        Me.bLang.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipHelper.SetToolTip(Me.bLang, "Language")
        Me.bLang.UseVisualStyleBackColor = True
        '
        'cmsLangs
        '
        Me.cmsLangs.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmsLangs.Name = "cms"
        Me.cmsLangs.Size = New System.Drawing.Size(61, 4)
        '
        'tResetKH
        '
        Me.tResetKH.Enabled = True
        Me.tResetKH.Interval = 30000
        '
        'TrayIcon
        '
        Me.TrayIcon.Icon = CType(resources.GetObject("ni.Icon"), System.Drawing.Icon)
        Me.TrayIcon.Text = "GarveVex® Key Launcher"
        Me.TrayIcon.Visible = True
        '
        'lProgress
        '
        Me.lProgress.AutoSize = True
        Me.lProgress.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lProgress.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.lProgress.ForeColor = System.Drawing.Color.Yellow
        Me.lProgress.Location = New System.Drawing.Point(293, 287)
        Me.lProgress.Name = "lProgress"
        Me.lProgress.Size = New System.Drawing.Size(216, 32)
        Me.lProgress.TabIndex = 140
        Me.lProgress.Text = "Testing, please wait..."
        Me.lProgress.Visible = False
        '
        'cmsHelp
        '
        Me.cmsHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiVFS, Me.tsmiVCU, Me.tsmiHHelp, Me.tsmiNew, Me.tsmiSupport, Me.ToolStripSeparator1, Me.tsmiHHome, Me.tsmiWE, Me.tsmiHTSS, Me.ToolStripSeparator3, Me.tsmiHTrans, Me.ToolStripSeparator6, Me.tsmiHLatest, Me.tsmiHRecommend, Me.ToolStripSeparator2, Me.FacebookItem, Me.tsmiHTwitter, Me.ToolStripSeparator4, Me.tsmiHAbout})
        Me.cmsHelp.Name = "cms"
        Me.cmsHelp.Size = New System.Drawing.Size(260, 342)
        '
        'tsmiVFS
        '
        Me.tsmiVFS.Name = "tsmiVFS"
        Me.tsmiVFS.Size = New System.Drawing.Size(259, 22)
        Me.tsmiVFS.Text = "166"
        Me.tsmiVFS.Visible = False
        '
        'tsmiVCU
        '
        Me.tsmiVCU.Name = "tsmiVCU"
        Me.tsmiVCU.Size = New System.Drawing.Size(259, 22)
        Me.tsmiVCU.Text = "|sanet.st|nobody01|"
        Me.tsmiVCU.Visible = False
        '
        'tsmiHHelp
        '
        Me.tsmiHHelp.AccessibleDescription = "online_help"
        Me.tsmiHHelp.Name = "tsmiHHelp"
        Me.tsmiHHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.tsmiHHelp.Size = New System.Drawing.Size(259, 22)
        Me.tsmiHHelp.Text = "Online Help"
        '
        'tsmiNew
        '
        Me.tsmiNew.AccessibleDescription = "update_his"
        Me.tsmiNew.Name = "tsmiNew"
        Me.tsmiNew.Size = New System.Drawing.Size(259, 22)
        Me.tsmiNew.Text = "Update historyfff"
        '
        'tsmiSupport
        '
        Me.tsmiSupport.AccessibleDescription = "support"
        Me.tsmiSupport.Name = "tsmiSupport"
        Me.tsmiSupport.Size = New System.Drawing.Size(259, 22)
        Me.tsmiSupport.Text = "Request support"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(256, 6)
        '
        'tsmiHHome
        '
        Me.tsmiHHome.AccessibleDescription = "prod_home"
        Me.tsmiHHome.Name = "tsmiHHome"
        Me.tsmiHHome.Size = New System.Drawing.Size(259, 22)
        Me.tsmiHHome.Text = "Product Homepage"
        '
        'tsmiWE
        '
        Me.tsmiWE.AccessibleDescription = "we_all_features1"
        Me.tsmiWE.Name = "tsmiWE"
        Me.tsmiWE.Size = New System.Drawing.Size(259, 22)
        Me.tsmiWE.Text = "Know all features of GarveVex®"
        '
        'tsmiHTSS
        '
        Me.tsmiHTSS.AccessibleDescription = "comp_home"
        Me.tsmiHTSS.Name = "tsmiHTSS"
        Me.tsmiHTSS.Size = New System.Drawing.Size(259, 22)
        Me.tsmiHTSS.Text = "Company Homepage"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(256, 6)
        '
        'tsmiHTrans
        '
        Me.tsmiHTrans.AccessibleDescription = "free_key"
        Me.tsmiHTrans.Name = "tsmiHTrans"
        Me.tsmiHTrans.Size = New System.Drawing.Size(259, 22)
        Me.tsmiHTrans.Text = "Get Free License Key via Translation"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(256, 6)
        '
        'tsmiHLatest
        '
        Me.tsmiHLatest.AccessibleDescription = "check_new"
        Me.tsmiHLatest.Name = "tsmiHLatest"
        Me.tsmiHLatest.Size = New System.Drawing.Size(259, 22)
        Me.tsmiHLatest.Text = "Check Latest Version"
        '
        'tsmiHRecommend
        '
        Me.tsmiHRecommend.AccessibleDescription = "recommend_menu"
        Me.tsmiHRecommend.Name = "tsmiHRecommend"
        Me.tsmiHRecommend.Size = New System.Drawing.Size(259, 22)
        Me.tsmiHRecommend.Text = "Recommend to Friends"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(256, 6)
        '
        'FacebookItem
        '
        Me.FacebookItem.AccessibleDescription = "facebook_menu"
        Me.FacebookItem.Name = "FacebookItem"
        Me.FacebookItem.Size = New System.Drawing.Size(259, 22)
        Me.FacebookItem.Text = "Find Us on Facebook"
        '
        'tsmiHTwitter
        '
        Me.tsmiHTwitter.AccessibleDescription = "twitter_menu"
        Me.tsmiHTwitter.Name = "tsmiHTwitter"
        Me.tsmiHTwitter.Size = New System.Drawing.Size(259, 22)
        Me.tsmiHTwitter.Text = "Find Us on Twitter"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(256, 6)
        '
        'tsmiHAbout
        '
        Me.tsmiHAbout.Name = "tsmiHAbout"
        Me.tsmiHAbout.Size = New System.Drawing.Size(259, 22)
        Me.tsmiHAbout.Text = "About PDF to Text"
        '
        'cmsLicense
        '
        Me.cmsLicense.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLBuy, Me.tsmiLInput, Me.tsmiLRetrieve})
        Me.cmsLicense.Name = "cms"
        Me.cmsLicense.Size = New System.Drawing.Size(181, 70)
        '
        'tsmiLBuy
        '
        Me.tsmiLBuy.AccessibleDescription = "purchase"
        Me.tsmiLBuy.Name = "tsmiLBuy"
        Me.tsmiLBuy.Size = New System.Drawing.Size(180, 22)
        Me.tsmiLBuy.Text = "Purchase License"
        '
        'tsmiLInput
        '
        Me.tsmiLInput.AccessibleDescription = "input_key"
        Me.tsmiLInput.Name = "tsmiLInput"
        Me.tsmiLInput.Size = New System.Drawing.Size(180, 22)
        Me.tsmiLInput.Text = "Input License Key"
        '
        'tsmiLRetrieve
        '
        Me.tsmiLRetrieve.AccessibleDescription = "retrieve_key"
        Me.tsmiLRetrieve.Name = "tsmiLRetrieve"
        Me.tsmiLRetrieve.Size = New System.Drawing.Size(180, 22)
        Me.tsmiLRetrieve.Text = "Retrieve License Key"
        '
        'BackgroundTimer
        '
        Me.BackgroundTimer.Enabled = True
        Me.BackgroundTimer.Interval = 1000
        '
        'FileSizeTimer
        '
        Me.FileSizeTimer.Enabled = True
        Me.FileSizeTimer.Interval = 60000
        '
        'UpdateCheckTimer
        '
        Me.UpdateCheckTimer.Enabled = True
        Me.UpdateCheckTimer.Interval = 120000
        '
        'LicenseCheckTimer
        '
        Me.LicenseCheckTimer.Enabled = True
        Me.LicenseCheckTimer.Interval = 90000
        '
        'cbAutoRun
        '
        Me.cbAutoRun.AccessibleDescription = "auto_run2"
        Me.cbAutoRun.AutoSize = True
        Me.cbAutoRun.Location = New System.Drawing.Point(34, 564)
        Me.cbAutoRun.Name = "cbAutoRun"
        Me.cbAutoRun.Size = New System.Drawing.Size(73, 19)
        Me.cbAutoRun.TabIndex = 144
        Me.cbAutoRun.Text = "auto_run"
        Me.cbAutoRun.UseVisualStyleBackColor = True
        '
        'cbToTray
        '
        Me.cbToTray.AccessibleDescription = "to_tray"
        Me.cbToTray.AutoSize = True
        Me.cbToTray.Location = New System.Drawing.Point(168, 564)
        Me.cbToTray.Name = "cbToTray"
        Me.cbToTray.Size = New System.Drawing.Size(62, 19)
        Me.cbToTray.TabIndex = 145
        Me.cbToTray.Text = "to_tray"
        Me.cbToTray.UseVisualStyleBackColor = True
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(803, 606)
        Me.Controls.Add(Me.cbToTray)
        Me.Controls.Add(Me.cbAutoRun)
        Me.Controls.Add(Me.bLicense)
        Me.Controls.Add(Me.bHelp)
        Me.Controls.Add(Me.lProgress)
        Me.Controls.Add(Me.bLang)
        Me.Controls.Add(Me.pMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GarveVex® Key Launcher"
        Me.cmsHelp.ResumeLayout(False)
        Me.cmsLicense.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pMain As System.Windows.Forms.Panel
    Friend WithEvents ToolTipHelper As System.Windows.Forms.ToolTip
    Friend WithEvents bLang As System.Windows.Forms.Button
    Friend WithEvents cmsLangs As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tResetKH As System.Windows.Forms.Timer
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents lProgress As System.Windows.Forms.Label
    Friend WithEvents cmsHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiVFS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiVCU As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiHHome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHTSS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiHTrans As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiHLatest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHRecommend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FacebookItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHTwitter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiHAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsLicense As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiLBuy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLInput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLRetrieve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bHelp As System.Windows.Forms.Button
    Friend WithEvents bLicense As System.Windows.Forms.Button
    Friend WithEvents BackgroundTimer As System.Windows.Forms.Timer
    Friend WithEvents FileSizeTimer As System.Windows.Forms.Timer
    Friend WithEvents UpdateCheckTimer As System.Windows.Forms.Timer
    Friend WithEvents LicenseCheckTimer As System.Windows.Forms.Timer
    Friend WithEvents cbAutoRun As System.Windows.Forms.CheckBox
    Friend WithEvents cbToTray As System.Windows.Forms.CheckBox

End Class
