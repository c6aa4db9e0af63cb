<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MVStatus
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
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.butClose = New System.Windows.Forms.Button()
        Me.tmrCloseStatus = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtStatus.Location = New System.Drawing.Point(17, 12)
        Me.txtStatus.Multiline = True
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(285, 55)
        Me.txtStatus.TabIndex = 0
        '
        'butClose
        '
        Me.butClose.Location = New System.Drawing.Point(107, 80)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(105, 23)
        Me.butClose.TabIndex = 2
        Me.butClose.Text = "Close"
        Me.butClose.UseVisualStyleBackColor = True
        '
        'MVStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(322, 115)
        Me.ControlBox = False
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.txtStatus)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MVStatus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Error"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents tmrCloseStatus As System.Windows.Forms.Timer
End Class
