<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAboutName As System.Windows.Forms.Label
    Friend WithEvents lblAboutVersion As System.Windows.Forms.Label
    Friend WithEvents butAboutOK As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAboutName = New System.Windows.Forms.Label
        Me.lblAboutVersion = New System.Windows.Forms.Label
        Me.butAboutOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblAboutName
        '
        Me.lblAboutName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblAboutName.Location = New System.Drawing.Point(12, 15)
        Me.lblAboutName.Name = "lblAboutName"
        Me.lblAboutName.Size = New System.Drawing.Size(260, 25)
        Me.lblAboutName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAboutVersion
        '
        Me.lblAboutVersion.Location = New System.Drawing.Point(12, 45)
        Me.lblAboutVersion.Name = "lblAboutVersion"
        Me.lblAboutVersion.Size = New System.Drawing.Size(260, 20)
        Me.lblAboutVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'butAboutOK
        '
        Me.butAboutOK.Location = New System.Drawing.Point(104, 80)
        Me.butAboutOK.Name = "butAboutOK"
        Me.butAboutOK.Size = New System.Drawing.Size(75, 25)
        Me.butAboutOK.Text = "OK"
        '
        'About
        '
        Me.AcceptButton = Me.butAboutOK
        Me.ClientSize = New System.Drawing.Size(284, 120)
        Me.Controls.Add(Me.lblAboutName)
        Me.Controls.Add(Me.lblAboutVersion)
        Me.Controls.Add(Me.butAboutOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

End Class
