<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MVCustomMon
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
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtColor_4 = New System.Windows.Forms.TextBox()
        Me.cboBatchCount = New System.Windows.Forms.ComboBox()
        Me.txtColor_3 = New System.Windows.Forms.TextBox()
        Me.txtColor_2 = New System.Windows.Forms.TextBox()
        Me.txtColor_1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtMonUnits_3 = New System.Windows.Forms.TextBox()
        Me.txtMonTag_3 = New System.Windows.Forms.TextBox()
        Me.cboMonItem_3 = New System.Windows.Forms.ComboBox()
        Me.txtMonUnits_2 = New System.Windows.Forms.TextBox()
        Me.txtMonTag_2 = New System.Windows.Forms.TextBox()
        Me.cboMonItem_2 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMonUnits_1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtMonTag_1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboMonItem_1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ttpCustomMon = New System.Windows.Forms.ToolTip(Me.components)
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.ColorDialog = New System.Windows.Forms.ColorDialog()
        Me.butSaveCustom = New System.Windows.Forms.Button()
        Me.butLoadCustom = New System.Windows.Forms.Button()
        Me.txtCustomFileName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.diagLoadCustom = New System.Windows.Forms.OpenFileDialog()
        Me.diagSaveCustom = New System.Windows.Forms.SaveFileDialog()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.txtColor_4)
        Me.Panel3.Controls.Add(Me.cboBatchCount)
        Me.Panel3.Controls.Add(Me.txtColor_3)
        Me.Panel3.Controls.Add(Me.txtColor_2)
        Me.Panel3.Controls.Add(Me.txtColor_1)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.txtMonUnits_3)
        Me.Panel3.Controls.Add(Me.txtMonTag_3)
        Me.Panel3.Controls.Add(Me.cboMonItem_3)
        Me.Panel3.Controls.Add(Me.txtMonUnits_2)
        Me.Panel3.Controls.Add(Me.txtMonTag_2)
        Me.Panel3.Controls.Add(Me.cboMonItem_2)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.txtMonUnits_1)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.txtMonTag_1)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.cboMonItem_1)
        Me.Panel3.Location = New System.Drawing.Point(53, 188)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(593, 190)
        Me.Panel3.TabIndex = 14
        '
        'txtColor_4
        '
        Me.txtColor_4.Location = New System.Drawing.Point(200, 142)
        Me.txtColor_4.Margin = New System.Windows.Forms.Padding(4)
        Me.txtColor_4.Name = "txtColor_4"
        Me.txtColor_4.Size = New System.Drawing.Size(99, 22)
        Me.txtColor_4.TabIndex = 20
        '
        'cboBatchCount
        '
        Me.cboBatchCount.Enabled = False
        Me.cboBatchCount.FormattingEnabled = True
        Me.cboBatchCount.Items.AddRange(New Object() {"Batch Count"})
        Me.cboBatchCount.Location = New System.Drawing.Point(27, 142)
        Me.cboBatchCount.Margin = New System.Windows.Forms.Padding(4)
        Me.cboBatchCount.Name = "cboBatchCount"
        Me.cboBatchCount.Size = New System.Drawing.Size(152, 24)
        Me.cboBatchCount.TabIndex = 19
        Me.cboBatchCount.Text = "Batch Count"
        '
        'txtColor_3
        '
        Me.txtColor_3.Location = New System.Drawing.Point(200, 105)
        Me.txtColor_3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtColor_3.Name = "txtColor_3"
        Me.txtColor_3.Size = New System.Drawing.Size(99, 22)
        Me.txtColor_3.TabIndex = 18
        '
        'txtColor_2
        '
        Me.txtColor_2.Location = New System.Drawing.Point(200, 68)
        Me.txtColor_2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtColor_2.Name = "txtColor_2"
        Me.txtColor_2.Size = New System.Drawing.Size(99, 22)
        Me.txtColor_2.TabIndex = 17
        '
        'txtColor_1
        '
        Me.txtColor_1.Location = New System.Drawing.Point(200, 31)
        Me.txtColor_1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtColor_1.Name = "txtColor_1"
        Me.txtColor_1.Size = New System.Drawing.Size(99, 22)
        Me.txtColor_1.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(200, 12)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 17)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Select Color"
        '
        'txtMonUnits_3
        '
        Me.txtMonUnits_3.Location = New System.Drawing.Point(473, 105)
        Me.txtMonUnits_3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMonUnits_3.Name = "txtMonUnits_3"
        Me.txtMonUnits_3.Size = New System.Drawing.Size(92, 22)
        Me.txtMonUnits_3.TabIndex = 14
        '
        'txtMonTag_3
        '
        Me.txtMonTag_3.Location = New System.Drawing.Point(320, 105)
        Me.txtMonTag_3.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMonTag_3.Name = "txtMonTag_3"
        Me.txtMonTag_3.Size = New System.Drawing.Size(132, 22)
        Me.txtMonTag_3.TabIndex = 13
        '
        'cboMonItem_3
        '
        Me.cboMonItem_3.FormattingEnabled = True
        Me.cboMonItem_3.Items.AddRange(New Object() {"None"})
        Me.cboMonItem_3.Location = New System.Drawing.Point(27, 105)
        Me.cboMonItem_3.Margin = New System.Windows.Forms.Padding(4)
        Me.cboMonItem_3.Name = "cboMonItem_3"
        Me.cboMonItem_3.Size = New System.Drawing.Size(152, 24)
        Me.cboMonItem_3.TabIndex = 12
        '
        'txtMonUnits_2
        '
        Me.txtMonUnits_2.Location = New System.Drawing.Point(473, 68)
        Me.txtMonUnits_2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMonUnits_2.Name = "txtMonUnits_2"
        Me.txtMonUnits_2.Size = New System.Drawing.Size(92, 22)
        Me.txtMonUnits_2.TabIndex = 11
        '
        'txtMonTag_2
        '
        Me.txtMonTag_2.Location = New System.Drawing.Point(320, 68)
        Me.txtMonTag_2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMonTag_2.Name = "txtMonTag_2"
        Me.txtMonTag_2.Size = New System.Drawing.Size(132, 22)
        Me.txtMonTag_2.TabIndex = 10
        '
        'cboMonItem_2
        '
        Me.cboMonItem_2.FormattingEnabled = True
        Me.cboMonItem_2.Items.AddRange(New Object() {"None"})
        Me.cboMonItem_2.Location = New System.Drawing.Point(27, 68)
        Me.cboMonItem_2.Margin = New System.Windows.Forms.Padding(4)
        Me.cboMonItem_2.Name = "cboMonItem_2"
        Me.cboMonItem_2.Size = New System.Drawing.Size(152, 24)
        Me.cboMonItem_2.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(473, 12)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 17)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Units"
        '
        'txtMonUnits_1
        '
        Me.txtMonUnits_1.Location = New System.Drawing.Point(473, 31)
        Me.txtMonUnits_1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMonUnits_1.Name = "txtMonUnits_1"
        Me.txtMonUnits_1.Size = New System.Drawing.Size(92, 22)
        Me.txtMonUnits_1.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(320, 12)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 17)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Tag"
        '
        'txtMonTag_1
        '
        Me.txtMonTag_1.Location = New System.Drawing.Point(320, 31)
        Me.txtMonTag_1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMonTag_1.Name = "txtMonTag_1"
        Me.txtMonTag_1.Size = New System.Drawing.Size(132, 22)
        Me.txtMonTag_1.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(27, 12)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 17)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Item"
        '
        'cboMonItem_1
        '
        Me.cboMonItem_1.FormattingEnabled = True
        Me.cboMonItem_1.Items.AddRange(New Object() {"None"})
        Me.cboMonItem_1.Location = New System.Drawing.Point(27, 31)
        Me.cboMonItem_1.Margin = New System.Windows.Forms.Padding(4)
        Me.cboMonItem_1.Name = "cboMonItem_1"
        Me.cboMonItem_1.Size = New System.Drawing.Size(152, 24)
        Me.cboMonItem_1.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(133, 49)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(404, 29)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Select Items for Display and Logging"
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(440, 410)
        Me.butOK.Margin = New System.Windows.Forms.Padding(4)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(100, 28)
        Me.butOK.TabIndex = 19
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(140, 410)
        Me.butCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(100, 28)
        Me.butCancel.TabIndex = 20
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'butSaveCustom
        '
        Me.butSaveCustom.Location = New System.Drawing.Point(95, 136)
        Me.butSaveCustom.Margin = New System.Windows.Forms.Padding(4)
        Me.butSaveCustom.Name = "butSaveCustom"
        Me.butSaveCustom.Size = New System.Drawing.Size(153, 28)
        Me.butSaveCustom.TabIndex = 30
        Me.butSaveCustom.Text = "Save Custom File"
        Me.butSaveCustom.UseVisualStyleBackColor = True
        '
        'butLoadCustom
        '
        Me.butLoadCustom.Location = New System.Drawing.Point(95, 100)
        Me.butLoadCustom.Margin = New System.Windows.Forms.Padding(4)
        Me.butLoadCustom.Name = "butLoadCustom"
        Me.butLoadCustom.Size = New System.Drawing.Size(153, 28)
        Me.butLoadCustom.TabIndex = 29
        Me.butLoadCustom.Text = "Load Custom File"
        Me.butLoadCustom.UseVisualStyleBackColor = True
        '
        'txtCustomFileName
        '
        Me.txtCustomFileName.Enabled = False
        Me.txtCustomFileName.Location = New System.Drawing.Point(296, 137)
        Me.txtCustomFileName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCustomFileName.Name = "txtCustomFileName"
        Me.txtCustomFileName.Size = New System.Drawing.Size(311, 22)
        Me.txtCustomFileName.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(293, 112)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(122, 17)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Custom File Name"
        '
        'diagLoadCustom
        '
        Me.diagLoadCustom.FileName = "OpenFileDialog1"
        '
        'MVCustomMon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 475)
        Me.ControlBox = False
        Me.Controls.Add(Me.butSaveCustom)
        Me.Controls.Add(Me.butLoadCustom)
        Me.Controls.Add(Me.txtCustomFileName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel3)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "MVCustomMon"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Custom Display and Logging"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtMonUnits_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMonTag_3 As System.Windows.Forms.TextBox
    Friend WithEvents cboMonItem_3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtMonUnits_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMonTag_2 As System.Windows.Forms.TextBox
    Friend WithEvents cboMonItem_2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMonUnits_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMonTag_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboMonItem_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ttpCustomMon As System.Windows.Forms.ToolTip
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents txtColor_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents txtColor_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtColor_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtColor_4 As System.Windows.Forms.TextBox
    Friend WithEvents cboBatchCount As System.Windows.Forms.ComboBox
    Friend WithEvents butSaveCustom As System.Windows.Forms.Button
    Friend WithEvents butLoadCustom As System.Windows.Forms.Button
    Friend WithEvents txtCustomFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents diagLoadCustom As System.Windows.Forms.OpenFileDialog
    Friend WithEvents diagSaveCustom As System.Windows.Forms.SaveFileDialog
End Class
