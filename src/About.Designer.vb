<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lTitle = New System.Windows.Forms.Label()
        Me.lVersion = New System.Windows.Forms.Label()
        Me.lLicenseType = New System.Windows.Forms.Label()
        Me.bClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lTitle
        '
        Me.lTitle.AutoSize = True
        Me.lTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lTitle.Location = New System.Drawing.Point(12, 12)
        Me.lTitle.Name = "lTitle"
        '
        'lVersion
        '
        Me.lVersion.AutoSize = True
        Me.lVersion.Location = New System.Drawing.Point(12, 44)
        Me.lVersion.Name = "lVersion"
        '
        'lLicenseType
        '
        Me.lLicenseType.AutoSize = True
        Me.lLicenseType.Location = New System.Drawing.Point(12, 68)
        Me.lLicenseType.Name = "lLicenseType"
        '
        'bClose
        '
        Me.bClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bClose.Location = New System.Drawing.Point(247, 100)
        Me.bClose.Name = "bClose"
        Me.bClose.Size = New System.Drawing.Size(75, 25)
        Me.bClose.Text = "OK"
        '
        'About
        '
        Me.AcceptButton = Me.bClose
        Me.ClientSize = New System.Drawing.Size(334, 137)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lTitle, Me.lVersion, Me.lLicenseType, Me.bClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lTitle As System.Windows.Forms.Label
    Friend WithEvents lVersion As System.Windows.Forms.Label
    Friend WithEvents lLicenseType As System.Windows.Forms.Label
    Friend WithEvents bClose As System.Windows.Forms.Button
End Class
