<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelRes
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
        Me.tc = New System.Windows.Forms.TabControl()
        Me.tpPrograms = New System.Windows.Forms.TabPage()
        Me.llSelFile = New System.Windows.Forms.LinkLabel()
        Me.tbAppsFilter = New System.Windows.Forms.TextBox()
        Me.tlvApps = New TSSFL.UIControl.TListView()
        Me.ilApps = New System.Windows.Forms.ImageList(Me.components)
        Me.tpFolders = New System.Windows.Forms.TabPage()
        Me.tpWeb = New System.Windows.Forms.TabPage()
        Me.llWeb = New System.Windows.Forms.LinkLabel()
        Me.lTitle = New System.Windows.Forms.Label()
        Me.tbTitle = New System.Windows.Forms.TextBox()
        Me.lURL = New System.Windows.Forms.Label()
        Me.tbURL = New System.Windows.Forms.TextBox()
        Me.ilTabs = New System.Windows.Forms.ImageList(Me.components)
        Me.tt = New System.Windows.Forms.ToolTip(Me.components)
        Me.lProgress = New System.Windows.Forms.Label()
        Me.tc.SuspendLayout()
        Me.tpPrograms.SuspendLayout()
        Me.tpWeb.SuspendLayout()
        Me.SuspendLayout()
        '
        'tc
        '
        Me.tc.Controls.Add(Me.tpPrograms)
        Me.tc.Controls.Add(Me.tpFolders)
        Me.tc.Controls.Add(Me.tpWeb)
        Me.tc.ImageList = Me.ilTabs
        Me.tc.ItemSize = New System.Drawing.Size(115, 35)
        Me.tc.Location = New System.Drawing.Point(9, 9)
        Me.tc.Name = "tc"
        Me.tc.SelectedIndex = 0
        Me.tc.Size = New System.Drawing.Size(672, 559)
        Me.tc.TabIndex = 5
        '
        'tpPrograms
        '
        Me.tpPrograms.AccessibleDescription = "prog_file"
        Me.tpPrograms.Controls.Add(Me.llSelFile)
        Me.tpPrograms.Controls.Add(Me.tbAppsFilter)
        Me.tpPrograms.Controls.Add(Me.tlvApps)
        Me.tpPrograms.ImageIndex = 0
        Me.tpPrograms.Location = New System.Drawing.Point(4, 39)
        Me.tpPrograms.Name = "tpPrograms"
        Me.tpPrograms.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPrograms.Size = New System.Drawing.Size(664, 516)
        Me.tpPrograms.TabIndex = 1
        Me.tpPrograms.Text = "Program or other file"
        Me.tpPrograms.UseVisualStyleBackColor = True
        '
        'llSelFile
        '
        Me.llSelFile.AccessibleDescription = "sel_other"
        Me.llSelFile.AutoSize = True
        Me.llSelFile.LinkColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.llSelFile.Location = New System.Drawing.Point(491, 13)
        Me.llSelFile.Name = "llSelFile"
        Me.llSelFile.Size = New System.Drawing.Size(139, 15)
        Me.llSelFile.TabIndex = 26
        Me.llSelFile.TabStop = True
        Me.llSelFile.Text = "Select other program/file"
        '
        'tbAppsFilter
        '
        Me.tbAppsFilter.AccessibleDescription = "search_prog"
        Me.tbAppsFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbAppsFilter.Location = New System.Drawing.Point(9, 9)
        Me.tbAppsFilter.Name = "tbAppsFilter"
        Me.tbAppsFilter.Size = New System.Drawing.Size(476, 23)
        Me.tbAppsFilter.TabIndex = 4
        Me.tbAppsFilter.Text = "Search program..."
        '
        'tlvApps
        '
        Me.tlvApps.FullRowSelect = True
        Me.tlvApps.GridLines = True
        Me.tlvApps.HideSelection = False
        Me.tlvApps.LargeImageList = Me.ilApps
        Me.tlvApps.Location = New System.Drawing.Point(9, 41)
        Me.tlvApps.Name = "tlvApps"
        Me.tlvApps.ShowItemToolTips = True
        Me.tlvApps.Size = New System.Drawing.Size(644, 465)
        Me.tlvApps.TabIndex = 0
        Me.tlvApps.UseCompatibleStateImageBehavior = False
        '
        'ilApps
        '
        Me.ilApps.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilApps.ImageSize = New System.Drawing.Size(32, 32)
        Me.ilApps.TransparentColor = System.Drawing.Color.Transparent
        '
        'tpFolders
        '
        Me.tpFolders.AccessibleDescription = "folder_drive"
        Me.tpFolders.ImageIndex = 1
        Me.tpFolders.Location = New System.Drawing.Point(4, 39)
        Me.tpFolders.Name = "tpFolders"
        Me.tpFolders.Padding = New System.Windows.Forms.Padding(3)
        Me.tpFolders.Size = New System.Drawing.Size(664, 516)
        Me.tpFolders.TabIndex = 2
        Me.tpFolders.Text = "Folder or drive"
        Me.tpFolders.UseVisualStyleBackColor = True
        '
        'tpWeb
        '
        Me.tpWeb.AccessibleDescription = "site_page"
        Me.tpWeb.Controls.Add(Me.llWeb)
        Me.tpWeb.Controls.Add(Me.lTitle)
        Me.tpWeb.Controls.Add(Me.tbTitle)
        Me.tpWeb.Controls.Add(Me.lURL)
        Me.tpWeb.Controls.Add(Me.tbURL)
        Me.tpWeb.ImageIndex = 2
        Me.tpWeb.Location = New System.Drawing.Point(4, 39)
        Me.tpWeb.Name = "tpWeb"
        Me.tpWeb.Padding = New System.Windows.Forms.Padding(3)
        Me.tpWeb.Size = New System.Drawing.Size(664, 516)
        Me.tpWeb.TabIndex = 3
        Me.tpWeb.Text = "Web site or page"
        Me.tpWeb.UseVisualStyleBackColor = True
        '
        'llWeb
        '
        Me.llWeb.AccessibleDescription = "add_web"
        Me.llWeb.AutoSize = True
        Me.llWeb.LinkColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.llWeb.Location = New System.Drawing.Point(110, 73)
        Me.llWeb.Name = "llWeb"
        Me.llWeb.Size = New System.Drawing.Size(162, 15)
        Me.llWeb.TabIndex = 27
        Me.llWeb.TabStop = True
        Me.llWeb.Text = "Add/change web site or page"
        '
        'lTitle
        '
        Me.lTitle.AccessibleDescription = "title_opt"
        Me.lTitle.AutoSize = True
        Me.lTitle.Location = New System.Drawing.Point(12, 45)
        Me.lTitle.Name = "lTitle"
        Me.lTitle.Size = New System.Drawing.Size(84, 15)
        Me.lTitle.TabIndex = 8
        Me.lTitle.Text = "Title (optional)"
        '
        'tbTitle
        '
        Me.tbTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbTitle.Location = New System.Drawing.Point(113, 41)
        Me.tbTitle.Name = "tbTitle"
        Me.tbTitle.Size = New System.Drawing.Size(252, 23)
        Me.tbTitle.TabIndex = 7
        '
        'lURL
        '
        Me.lURL.AccessibleDescription = "url"
        Me.lURL.AutoSize = True
        Me.lURL.Location = New System.Drawing.Point(70, 13)
        Me.lURL.Name = "lURL"
        Me.lURL.Size = New System.Drawing.Size(28, 15)
        Me.lURL.TabIndex = 6
        Me.lURL.Text = "URL"
        '
        'tbURL
        '
        Me.tbURL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbURL.Location = New System.Drawing.Point(113, 9)
        Me.tbURL.Name = "tbURL"
        Me.tbURL.Size = New System.Drawing.Size(252, 23)
        Me.tbURL.TabIndex = 5
        '
        'ilTabs
        '
        Me.ilTabs.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilTabs.ImageSize = New System.Drawing.Size(32, 32)
        Me.ilTabs.TransparentColor = System.Drawing.Color.Transparent
        '
        'tt
        '
        Me.tt.IsBalloon = True
        '
        'lProgress
        '
        Me.lProgress.AutoSize = True
        Me.lProgress.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lProgress.Font = New System.Drawing.Font("Segoe UI", 16.0!)
        Me.lProgress.ForeColor = System.Drawing.Color.Yellow
        Me.lProgress.Location = New System.Drawing.Point(207, 279)
        Me.lProgress.Name = "lProgress"
        Me.lProgress.Size = New System.Drawing.Size(216, 32)
        Me.lProgress.TabIndex = 134
        Me.lProgress.Text = "Testing, please wait..."
        Me.lProgress.Visible = False
        '
        'SelRes
        '
        Me.AccessibleDescription = "sel_resource"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(689, 577)
        Me.Controls.Add(Me.lProgress)
        Me.Controls.Add(Me.tc)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelRes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select resource"
        Me.tc.ResumeLayout(False)
        Me.tpPrograms.ResumeLayout(False)
        Me.tpPrograms.PerformLayout()
        Me.tpWeb.ResumeLayout(False)
        Me.tpWeb.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tc As System.Windows.Forms.TabControl
    Friend WithEvents tpPrograms As System.Windows.Forms.TabPage
    Friend WithEvents tlvApps As TSSFL.UIControl.TListView
    Friend WithEvents ilTabs As System.Windows.Forms.ImageList
    Friend WithEvents tpFolders As System.Windows.Forms.TabPage
    Friend WithEvents tpWeb As System.Windows.Forms.TabPage
    Friend WithEvents tt As System.Windows.Forms.ToolTip
    Friend WithEvents ilApps As System.Windows.Forms.ImageList
    Friend WithEvents tbAppsFilter As System.Windows.Forms.TextBox
    Friend WithEvents llSelFile As System.Windows.Forms.LinkLabel
    Friend WithEvents lTitle As System.Windows.Forms.Label
    Friend WithEvents tbTitle As System.Windows.Forms.TextBox
    Friend WithEvents lURL As System.Windows.Forms.Label
    Friend WithEvents tbURL As System.Windows.Forms.TextBox
    Friend WithEvents llWeb As System.Windows.Forms.LinkLabel
    Friend WithEvents lProgress As System.Windows.Forms.Label
End Class
