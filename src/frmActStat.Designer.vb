<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActStat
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
        Me.tmrStatusTime = New System.Windows.Forms.Timer(Me.components)
        Me.butActStat = New System.Windows.Forms.Button()
        Me.txtActStatus = New System.Windows.Forms.TextBox()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.butTryAgain = New System.Windows.Forms.Button()
        Me.butCloseStat = New System.Windows.Forms.Button()
        Me.butWriteFiles = New System.Windows.Forms.Button()
        Me.butWFCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'tmrStatusTime
        '
        Me.tmrStatusTime.Interval = 10
        '
        'butActStat
        '
        Me.butActStat.Location = New System.Drawing.Point(138, 98)
        Me.butActStat.Margin = New System.Windows.Forms.Padding(4)
        Me.butActStat.Name = "butActStat"
        Me.butActStat.Size = New System.Drawing.Size(140, 28)
        Me.butActStat.TabIndex = 1
        Me.butActStat.Text = "Close"
        Me.butActStat.UseVisualStyleBackColor = True
        Me.butActStat.Visible = False
        '
        'txtActStatus
        '
        Me.txtActStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtActStatus.Location = New System.Drawing.Point(18, 15)
        Me.txtActStatus.Margin = New System.Windows.Forms.Padding(4)
        Me.txtActStatus.Multiline = True
        Me.txtActStatus.Name = "txtActStatus"
        Me.txtActStatus.ReadOnly = True
        Me.txtActStatus.Size = New System.Drawing.Size(380, 68)
        Me.txtActStatus.TabIndex = 2
        Me.txtActStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(48, 98)
        Me.butOK.Margin = New System.Windows.Forms.Padding(4)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(107, 28)
        Me.butOK.TabIndex = 3
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        Me.butOK.Visible = False
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(268, 98)
        Me.butCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(100, 28)
        Me.butCancel.TabIndex = 4
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        Me.butCancel.Visible = False
        '
        'butTryAgain
        '
        Me.butTryAgain.Location = New System.Drawing.Point(268, 98)
        Me.butTryAgain.Margin = New System.Windows.Forms.Padding(4)
        Me.butTryAgain.Name = "butTryAgain"
        Me.butTryAgain.Size = New System.Drawing.Size(100, 28)
        Me.butTryAgain.TabIndex = 5
        Me.butTryAgain.Text = "Try Again"
        Me.butTryAgain.UseVisualStyleBackColor = True
        '
        'butCloseStat
        '
        Me.butCloseStat.Location = New System.Drawing.Point(48, 98)
        Me.butCloseStat.Margin = New System.Windows.Forms.Padding(4)
        Me.butCloseStat.Name = "butCloseStat"
        Me.butCloseStat.Size = New System.Drawing.Size(107, 28)
        Me.butCloseStat.TabIndex = 6
        Me.butCloseStat.Text = "Close Status"
        Me.butCloseStat.UseVisualStyleBackColor = True
        Me.butCloseStat.Visible = False
        '
        'butWriteFiles
        '
        Me.butWriteFiles.Location = New System.Drawing.Point(48, 98)
        Me.butWriteFiles.Margin = New System.Windows.Forms.Padding(4)
        Me.butWriteFiles.Name = "butWriteFiles"
        Me.butWriteFiles.Size = New System.Drawing.Size(107, 28)
        Me.butWriteFiles.TabIndex = 7
        Me.butWriteFiles.Text = "Write Files"
        Me.butWriteFiles.UseVisualStyleBackColor = True
        Me.butWriteFiles.Visible = False
        '
        'butWFCancel
        '
        Me.butWFCancel.Location = New System.Drawing.Point(261, 98)
        Me.butWFCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.butWFCancel.Name = "butWFCancel"
        Me.butWFCancel.Size = New System.Drawing.Size(107, 28)
        Me.butWFCancel.TabIndex = 8
        Me.butWFCancel.Text = "Cancel"
        Me.butWFCancel.UseVisualStyleBackColor = True
        Me.butWFCancel.Visible = False
        '
        'frmActStat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(417, 142)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtActStatus)
        Me.Controls.Add(Me.butWFCancel)
        Me.Controls.Add(Me.butWriteFiles)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butActStat)
        Me.Controls.Add(Me.butTryAgain)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butCloseStat)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmActStat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Status"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tmrStatusTime As Timer
    Friend WithEvents butActStat As Button
    Friend WithEvents txtActStatus As TextBox
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button
    Friend WithEvents butTryAgain As Button
    Friend WithEvents butCloseStat As Button
    Friend WithEvents butWriteFiles As Button
    Friend WithEvents butWFCancel As Button
End Class
