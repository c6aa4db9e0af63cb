Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()

        Me.cboCH3AoutSource.Size = New System.Drawing.Size(172, 24)
        Me.cboCH3AoutSource.TabIndex = 23

        Me.lblAoutControl.AutoSize = True
        Me.lblAoutControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAoutControl.Location = New System.Drawing.Point(20, 182)
        Me.lblAoutControl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAoutControl.Name = "lblAoutControl"
        Me.lblAoutControl.Size = New System.Drawing.Size(146, 17)
        Me.lblAoutControl.TabIndex = 28
        Me.lblAoutControl.Text = "Analog Out Control"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(225, -42)
        Me.Label62.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(146, 17)
        Me.Label62.TabIndex = 25
        Me.Label62.Text = "Analog Out Control"
        '
        'panAoutControl
        '
        Me.panAoutControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panAoutControl.Controls.Add(Me.txtAoutBreak)
        Me.panAoutControl.Controls.Add(Me.chkBreak)
        Me.panAoutControl.Controls.Add(Me.cboAoutSource)
        Me.panAoutControl.Controls.Add(Me.Label64)
        Me.panAoutControl.Controls.Add(Me.Label65)
        Me.panAoutControl.Controls.Add(Me.Label66)
        Me.panAoutControl.Controls.Add(Me.Label67)
        Me.panAoutControl.Controls.Add(Me.Label68)
        Me.panAoutControl.Controls.Add(Me.txtAoutMin)
        Me.panAoutControl.Controls.Add(Me.txtAoutMax)
        Me.panAoutControl.Controls.Add(Me.txtAoutURange)
        Me.panAoutControl.Controls.Add(Me.txtAoutORange)
        Me.panAoutControl.Location = New System.Drawing.Point(13, 196)
        Me.panAoutControl.Margin = New System.Windows.Forms.Padding(4)
        Me.panAoutControl.Name = "panAoutControl"
        Me.panAoutControl.Size = New System.Drawing.Size(219, 276)
        Me.panAoutControl.TabIndex = 24
        '
        'txtAoutBreak
        '
        Me.txtAoutBreak.Location = New System.Drawing.Point(32, 81)
        Me.txtAoutBreak.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAoutBreak.Name = "txtAoutBreak"
        Me.txtAoutBreak.Size = New System.Drawing.Size(95, 22)
        Me.txtAoutBreak.TabIndex = 25
        '
        'chkBreak
        '
        Me.chkBreak.AutoSize = True
        Me.chkBreak.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBreak.Location = New System.Drawing.Point(53, 63)
        Me.chkBreak.Margin = New System.Windows.Forms.Padding(4)
        Me.chkBreak.Name = "chkBreak"
        Me.chkBreak.Size = New System.Drawing.Size(67, 21)
        Me.chkBreak.TabIndex = 24
        Me.chkBreak.Text = "Break"
        Me.chkBreak.UseVisualStyleBackColor = True
        '
        'cboAoutSource
        '
        Me.cboAoutSource.FormattingEnabled = True
        Me.cboAoutSource.Items.AddRange(New Object() {"None"})
        Me.cboAoutSource.Location = New System.Drawing.Point(53, 36)
        Me.cboAoutSource.Margin = New System.Windows.Forms.Padding(4)
        Me.cboAoutSource.Name = "cboAoutSource"
        Me.cboAoutSource.Size = New System.Drawing.Size(89, 24)
        Me.cboAoutSource.TabIndex = 23
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(73, 12)
        Me.Label64.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(53, 17)
        Me.Label64.TabIndex = 22
        Me.Label64.Text = "Source"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(20, 169)
        Me.Label65.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(65, 17)
        Me.Label65.TabIndex = 20
        Me.Label65.Text = "U-Range"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(20, 242)
        Me.Label66.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(77, 17)
        Me.Label66.TabIndex = 19
        Me.Label66.Text = "Min Output"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(20, 206)
        Me.Label67.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(80, 17)
        Me.Label67.TabIndex = 18
        Me.Label67.Text = "Max Output"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(20, 132)
        Me.Label68.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(66, 17)
        Me.Label68.TabIndex = 16
        Me.Label68.Text = "O-Range"
        '
        'txtAoutMin
        '
        Me.txtAoutMin.Location = New System.Drawing.Point(107, 236)
        Me.txtAoutMin.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAoutMin.Name = "txtAoutMin"
        Me.txtAoutMin.Size = New System.Drawing.Size(85, 22)
        Me.txtAoutMin.TabIndex = 13
        '
        'txtAoutMax
        '
        Me.txtAoutMax.Location = New System.Drawing.Point(107, 199)
        Me.txtAoutMax.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAoutMax.Name = "txtAoutMax"
        Me.txtAoutMax.Size = New System.Drawing.Size(85, 22)
        Me.txtAoutMax.TabIndex = 12
        '
        'txtAoutURange
        '
        Me.txtAoutURange.Location = New System.Drawing.Point(107, 162)
        Me.txtAoutURange.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAoutURange.Name = "txtAoutURange"
        Me.txtAoutURange.Size = New System.Drawing.Size(85, 22)
        Me.txtAoutURange.TabIndex = 11
        '
        'txtAoutORange
        '
        Me.txtAoutORange.Location = New System.Drawing.Point(107, 126)
        Me.txtAoutORange.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAoutORange.Name = "txtAoutORange"
        Me.txtAoutORange.Size = New System.Drawing.Size(85, 22)
        Me.txtAoutORange.TabIndex = 10
        '
        'lblFunction
        '
        Me.lblFunction.AutoSize = True
        Me.lblFunction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFunction.Location = New System.Drawing.Point(20, 12)
        Me.lblFunction.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFunction.Name = "lblFunction"
        Me.lblFunction.Size = New System.Drawing.Size(70, 17)
        Me.lblFunction.TabIndex = 22
        Me.lblFunction.Text = "Function"
        Me.lblFunction.Visible = False
        '
        'panFunction
        '
        Me.panFunction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFunction.Controls.Add(Me.cboFunction)
        Me.panFunction.Controls.Add(Me.txtLength)
        Me.panFunction.Controls.Add(Me.txtExponent)
        Me.panFunction.Controls.Add(Me.txtDiameter)
        Me.panFunction.Controls.Add(Me.chkInchCm)
        Me.panFunction.Controls.Add(Me.lblExponent)
        Me.panFunction.Controls.Add(Me.Label184)
        Me.panFunction.Controls.Add(Me.lblLength)
        Me.panFunction.Controls.Add(Me.lblDiameter)
        Me.panFunction.Enabled = False
        Me.panFunction.Location = New System.Drawing.Point(13, 23)
        Me.panFunction.Margin = New System.Windows.Forms.Padding(4)
        Me.panFunction.Name = "panFunction"
        Me.panFunction.Size = New System.Drawing.Size(219, 147)
        Me.panFunction.TabIndex = 21
        Me.panFunction.Visible = False
        '
        'cboFunction
        '
        Me.cboFunction.FormattingEnabled = True
        Me.cboFunction.Items.AddRange(New Object() {"Linear", "Square Root", "Prog Exponent", "RHT"})
        Me.cboFunction.Location = New System.Drawing.Point(52, 22)
        Me.cboFunction.Margin = New System.Windows.Forms.Padding(4)
        Me.cboFunction.Name = "cboFunction"
        Me.cboFunction.Size = New System.Drawing.Size(160, 24)
        Me.cboFunction.TabIndex = 36
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(41, 92)
        Me.txtLength.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(132, 22)
        Me.txtLength.TabIndex = 35
        '
        'txtExponent
        '
        Me.txtExponent.Location = New System.Drawing.Point(41, 68)
        Me.txtExponent.Margin = New System.Windows.Forms.Padding(4)
        Me.txtExponent.Name = "txtExponent"
        Me.txtExponent.Size = New System.Drawing.Size(132, 22)
        Me.txtExponent.TabIndex = 34
        '
        'txtDiameter
        '
        Me.txtDiameter.Location = New System.Drawing.Point(28, 46)
        Me.txtDiameter.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDiameter.Name = "txtDiameter"
        Me.txtDiameter.Size = New System.Drawing.Size(132, 22)
        Me.txtDiameter.TabIndex = 33
        '
        'chkInchCm
        '
        Me.chkInchCm.AutoCheck = False
        Me.chkInchCm.AutoSize = True
        Me.chkInchCm.Location = New System.Drawing.Point(111, 121)
        Me.chkInchCm.Margin = New System.Windows.Forms.Padding(4)
        Me.chkInchCm.Name = "chkInchCm"
        Me.chkInchCm.Size = New System.Drawing.Size(100, 21)
        Me.chkInchCm.TabIndex = 32
        Me.chkInchCm.Text = "CheckBox1"
        Me.chkInchCm.UseVisualStyleBackColor = True
        '
        'lblExponent
        '
        Me.lblExponent.AutoSize = True
        Me.lblExponent.Location = New System.Drawing.Point(27, 74)
        Me.lblExponent.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblExponent.Name = "lblExponent"
        Me.lblExponent.Size = New System.Drawing.Size(67, 17)
        Me.lblExponent.TabIndex = 30
        Me.lblExponent.Text = "Exponent"
        Me.lblExponent.Visible = False
        '
        'Label184
        '
        Me.Label184.AutoSize = True
        Me.Label184.Location = New System.Drawing.Point(27, 12)
        Me.Label184.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(164, 17)
        Me.Label184.TabIndex = 27
        Me.Label184.Text = "Signal Input Conditioning"
        '
        'lblLength
        '
        Me.lblLength.AutoSize = True
        Me.lblLength.Location = New System.Drawing.Point(13, 111)
        Me.lblLength.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(52, 17)
        Me.lblLength.TabIndex = 25
        Me.lblLength.Text = "Length"
        Me.lblLength.Visible = False
        '
        'lblDiameter
        '
        Me.lblDiameter.AutoSize = True
        Me.lblDiameter.Location = New System.Drawing.Point(13, 74)
        Me.lblDiameter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDiameter.Name = "lblDiameter"
        Me.lblDiameter.Size = New System.Drawing.Size(65, 17)
        Me.lblDiameter.TabIndex = 22
        Me.lblDiameter.Text = "Diameter"
        Me.lblDiameter.Visible = False
        '
        'panGenSettings
        '
        Me.panGenSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panGenSettings.Controls.Add(Me.lblCutoff)
        Me.panGenSettings.Controls.Add(Me.lblBypass)
        Me.panGenSettings.Controls.Add(Me.lblFilterValue)
        Me.panGenSettings.Controls.Add(Me.radHighSpeed)
        Me.panGenSettings.Controls.Add(Me.txtCutoff)
        Me.panGenSettings.Controls.Add(Me.txtBypass)
        Me.panGenSettings.Controls.Add(Me.txtFilterValue)
        Me.panGenSettings.Controls.Add(Me.lblHighGate)
        Me.panGenSettings.Controls.Add(Me.cboRounding)
        Me.panGenSettings.Controls.Add(Me.txtHighGate)
        Me.panGenSettings.Controls.Add(Me.lblRounding)
        Me.panGenSettings.Controls.Add(Me.lblLowGate)
        Me.panGenSettings.Controls.Add(Me.lblRTDTotal)
        Me.panGenSettings.Controls.Add(Me.txtLowGate)
        Me.panGenSettings.Controls.Add(Me.txtRTDTotal)
        Me.panGenSettings.Controls.Add(Me.lblAdjust)
        Me.panGenSettings.Controls.Add(Me.txtAdjust)
        Me.panGenSettings.Location = New System.Drawing.Point(13, 31)
        Me.panGenSettings.Margin = New System.Windows.Forms.Padding(4)
        Me.panGenSettings.Name = "panGenSettings"
        Me.panGenSettings.Size = New System.Drawing.Size(146, 430)
        Me.panGenSettings.TabIndex = 33
        '
        'lblCutoff
        '
        Me.lblCutoff.AutoSize = True
        Me.lblCutoff.Location = New System.Drawing.Point(27, 122)
        Me.lblCutoff.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCutoff.Name = "lblCutoff"
        Me.lblCutoff.Size = New System.Drawing.Size(85, 17)
        Me.lblCutoff.TabIndex = 51
        Me.lblCutoff.Text = "Cutoff Value"
        '
        'lblBypass
        '
        Me.lblBypass.AutoSize = True
        Me.lblBypass.Location = New System.Drawing.Point(28, 68)
        Me.lblBypass.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBypass.Name = "lblBypass"
        Me.lblBypass.Size = New System.Drawing.Size(94, 17)
        Me.lblBypass.TabIndex = 50
        Me.lblBypass.Text = "Bypass Value"
        '
        'lblFilterValue
        '
        Me.lblFilterValue.AutoSize = True
        Me.lblFilterValue.Location = New System.Drawing.Point(12, 12)
        Me.lblFilterValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilterValue.Name = "lblFilterValue"
        Me.lblFilterValue.Size = New System.Drawing.Size(79, 17)
        Me.lblFilterValue.TabIndex = 49
        Me.lblFilterValue.Text = "Filter Value"
        '
        'radHighSpeed
        '
        Me.radHighSpeed.AutoCheck = False
        Me.radHighSpeed.AutoSize = True
        Me.radHighSpeed.Location = New System.Drawing.Point(13, 185)
        Me.radHighSpeed.Margin = New System.Windows.Forms.Padding(4)
        Me.radHighSpeed.Name = "radHighSpeed"
        Me.radHighSpeed.Size = New System.Drawing.Size(103, 21)
        Me.radHighSpeed.TabIndex = 48
        Me.radHighSpeed.TabStop = True
        Me.radHighSpeed.Text = "High Speed"
        Me.radHighSpeed.UseVisualStyleBackColor = True
        '
        'txtCutoff
        '
        Me.txtCutoff.Location = New System.Drawing.Point(19, 142)
        Me.txtCutoff.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCutoff.Name = "txtCutoff"
        Me.txtCutoff.Size = New System.Drawing.Size(73, 22)
        Me.txtCutoff.TabIndex = 47
        '
        'txtBypass
        '
        Me.txtBypass.Location = New System.Drawing.Point(19, 90)
        Me.txtBypass.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBypass.Name = "txtBypass"
        Me.txtBypass.Size = New System.Drawing.Size(73, 22)
        Me.txtBypass.TabIndex = 46
        '
        'txtFilterValue
        '
        Me.txtFilterValue.Location = New System.Drawing.Point(19, 33)
        Me.txtFilterValue.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFilterValue.Name = "txtFilterValue"
        Me.txtFilterValue.Size = New System.Drawing.Size(73, 22)
        Me.txtFilterValue.TabIndex = 45
        '
        'lblHighGate
        '
        Me.lblHighGate.AutoSize = True
        Me.lblHighGate.Enabled = False
        Me.lblHighGate.Location = New System.Drawing.Point(15, 265)
        Me.lblHighGate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHighGate.Name = "lblHighGate"
        Me.lblHighGate.Size = New System.Drawing.Size(72, 17)
        Me.lblHighGate.TabIndex = 44
        Me.lblHighGate.Text = "High Gate"
        Me.lblHighGate.Visible = False
        '
        'cboRounding
        '
        Me.cboRounding.FormattingEnabled = True
        Me.cboRounding.Items.AddRange(New Object() {"1", "2", "5", "10", "20", "50", "100"})
        Me.cboRounding.Location = New System.Drawing.Point(21, 378)
        Me.cboRounding.Margin = New System.Windows.Forms.Padding(4)
        Me.cboRounding.Name = "cboRounding"
        Me.cboRounding.Size = New System.Drawing.Size(97, 24)
        Me.cboRounding.TabIndex = 0
        Me.cboRounding.Visible = False
        '
        'txtHighGate
        '
        Me.txtHighGate.Enabled = False
        Me.txtHighGate.Location = New System.Drawing.Point(15, 283)
        Me.txtHighGate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHighGate.Name = "txtHighGate"
        Me.txtHighGate.Size = New System.Drawing.Size(99, 22)
        Me.txtHighGate.TabIndex = 43
        Me.txtHighGate.Visible = False
        '
        'lblRounding
        '
        Me.lblRounding.AutoSize = True
        Me.lblRounding.Enabled = False
        Me.lblRounding.Location = New System.Drawing.Point(27, 358)
        Me.lblRounding.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRounding.Name = "lblRounding"
        Me.lblRounding.Size = New System.Drawing.Size(69, 17)
        Me.lblRounding.TabIndex = 34
        Me.lblRounding.Text = "Rounding"
        Me.lblRounding.Visible = False
        '
        'lblLowGate
        '
        Me.lblLowGate.AutoSize = True
        Me.lblLowGate.Enabled = False
        Me.lblLowGate.Location = New System.Drawing.Point(9, 209)
        Me.lblLowGate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLowGate.Name = "lblLowGate"
        Me.lblLowGate.Size = New System.Drawing.Size(68, 17)
        Me.lblLowGate.TabIndex = 42
        Me.lblLowGate.Text = "Low Gate"
        Me.lblLowGate.Visible = False
        '
        'lblRTDTotal
        '
        Me.lblRTDTotal.AutoSize = True
        Me.lblRTDTotal.Enabled = False
        Me.lblRTDTotal.Location = New System.Drawing.Point(77, 314)
        Me.lblRTDTotal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRTDTotal.Name = "lblRTDTotal"
        Me.lblRTDTotal.Size = New System.Drawing.Size(73, 17)
        Me.lblRTDTotal.TabIndex = 26
        Me.lblRTDTotal.Text = "RTD Total"
        Me.lblRTDTotal.Visible = False
        '
        'txtLowGate
        '
        Me.txtLowGate.Enabled = False
        Me.txtLowGate.Location = New System.Drawing.Point(15, 228)
        Me.txtLowGate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLowGate.Name = "txtLowGate"
        Me.txtLowGate.Size = New System.Drawing.Size(99, 22)
        Me.txtLowGate.TabIndex = 41
        Me.txtLowGate.Visible = False
        '
        'txtRTDTotal
        '
        Me.txtRTDTotal.Enabled = False
        Me.txtRTDTotal.Location = New System.Drawing.Point(77, 332)
        Me.txtRTDTotal.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRTDTotal.Name = "txtRTDTotal"
        Me.txtRTDTotal.Size = New System.Drawing.Size(99, 22)
        Me.txtRTDTotal.TabIndex = 25
        Me.txtRTDTotal.Visible = False
        '
        'lblAdjust
        '
        Me.lblAdjust.AutoSize = True
        Me.lblAdjust.Enabled = False
        Me.lblAdjust.Location = New System.Drawing.Point(77, 258)
        Me.lblAdjust.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAdjust.Name = "lblAdjust"
        Me.lblAdjust.Size = New System.Drawing.Size(47, 17)
        Me.lblAdjust.TabIndex = 24
        Me.lblAdjust.Text = "Adjust"
        Me.lblAdjust.Visible = False
        '
        'txtAdjust
        '
        Me.txtAdjust.Enabled = False
        Me.txtAdjust.Location = New System.Drawing.Point(77, 277)
        Me.txtAdjust.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdjust.Name = "txtAdjust"
        Me.txtAdjust.Size = New System.Drawing.Size(99, 22)
        Me.txtAdjust.TabIndex = 23
        Me.txtAdjust.Visible = False
        '
        'panUserMenu
        '
        Me.panUserMenu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panUserMenu.Controls.Add(Me.tabBatchUpDn)
        Me.panUserMenu.Controls.Add(Me.panBatchUpDn)
        Me.panUserMenu.Controls.Add(Me.Label196)
        Me.panUserMenu.Controls.Add(Me.lblBatchUpDn)
        Me.panUserMenu.Controls.Add(Me.panDigOut)
        Me.panUserMenu.Controls.Add(Me.panAZPTSelect)
        Me.panUserMenu.Controls.Add(Me.Label70)
        Me.panUserMenu.Controls.Add(Me.panDigIn)
        Me.panUserMenu.Controls.Add(Me.Label205)
        Me.panUserMenu.Controls.Add(Me.panFuncKey)
        Me.panUserMenu.Location = New System.Drawing.Point(440, 31)
        Me.panUserMenu.Margin = New System.Windows.Forms.Padding(4)
        Me.panUserMenu.Name = "panUserMenu"
        Me.panUserMenu.Size = New System.Drawing.Size(559, 486)
        Me.panUserMenu.TabIndex = 34
        '
        'tabBatchUpDn
        '
        Me.tabBatchUpDn.Controls.Add(Me.tabCHAUpDown)
        Me.tabBatchUpDn.Controls.Add(Me.tabCHBUpDown)
        Me.tabBatchUpDn.Location = New System.Drawing.Point(13, 248)
        Me.tabBatchUpDn.Margin = New System.Windows.Forms.Padding(4)
        Me.tabBatchUpDn.Name = "tabBatchUpDn"
        Me.tabBatchUpDn.SelectedIndex = 0
        Me.tabBatchUpDn.Size = New System.Drawing.Size(167, 199)
        Me.tabBatchUpDn.TabIndex = 37
        '
        'tabCHAUpDown
        '
        Me.tabCHAUpDown.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHAUpDown.Controls.Add(Me.panCHAGTotalUpDn)
        Me.tabCHAUpDown.Controls.Add(Me.panCHATotalUpDn)
        Me.tabCHAUpDown.Location = New System.Drawing.Point(4, 25)
        Me.tabCHAUpDown.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHAUpDown.Name = "tabCHAUpDown"
        Me.tabCHAUpDown.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHAUpDown.Size = New System.Drawing.Size(159, 170)
        Me.tabCHAUpDown.TabIndex = 0
        Me.tabCHAUpDown.Text = "Ch A"
        '
        'panCHAGTotalUpDn
        '
        Me.panCHAGTotalUpDn.Controls.Add(Me.Label107)
        Me.panCHAGTotalUpDn.Controls.Add(Me.Label108)
        Me.panCHAGTotalUpDn.Controls.Add(Me.Label109)
        Me.panCHAGTotalUpDn.Location = New System.Drawing.Point(11, 90)
        Me.panCHAGTotalUpDn.Margin = New System.Windows.Forms.Padding(4)
        Me.panCHAGTotalUpDn.Name = "panCHAGTotalUpDn"
        Me.panCHAGTotalUpDn.Size = New System.Drawing.Size(133, 78)
        Me.panCHAGTotalUpDn.TabIndex = 11
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(7, 49)
        Me.Label107.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(38, 17)
        Me.Label107.TabIndex = 10
        Me.Label107.Text = "Start"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(7, 0)
        Me.Label108.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(125, 17)
        Me.Label108.TabIndex = 9
        Me.Label108.Text = "Grand Total Count"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(4, -25)
        Me.Label109.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(125, 17)
        Me.Label109.TabIndex = 7
        Me.Label109.Text = "Grand Total Count"
        '
        'panCHATotalUpDn
        '
        Me.panCHATotalUpDn.Controls.Add(Me.lblCHATCountStart)
        Me.panCHATotalUpDn.Controls.Add(Me.Label110)
        Me.panCHATotalUpDn.Location = New System.Drawing.Point(9, 9)
        Me.panCHATotalUpDn.Margin = New System.Windows.Forms.Padding(4)
        Me.panCHATotalUpDn.Name = "panCHATotalUpDn"
        Me.panCHATotalUpDn.Size = New System.Drawing.Size(133, 78)
        Me.panCHATotalUpDn.TabIndex = 10
        '
        'lblCHATCountStart
        '
        Me.lblCHATCountStart.AutoSize = True
        Me.lblCHATCountStart.Location = New System.Drawing.Point(7, 52)
        Me.lblCHATCountStart.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHATCountStart.Name = "lblCHATCountStart"
        Me.lblCHATCountStart.Size = New System.Drawing.Size(38, 17)
        Me.lblCHATCountStart.TabIndex = 11
        Me.lblCHATCountStart.Text = "Start"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(19, 0)
        Me.Label110.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(81, 17)
        Me.Label110.TabIndex = 10
        Me.Label110.Text = "Total Count"
        '
        'tabCHBUpDown
        '
        Me.tabCHBUpDown.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBUpDown.Controls.Add(Me.tabCHBGTotalUpDn)
        Me.tabCHBUpDown.Controls.Add(Me.tabCHBTotalUpDn)
        Me.tabCHBUpDown.Location = New System.Drawing.Point(4, 25)
        Me.tabCHBUpDown.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHBUpDown.Name = "tabCHBUpDown"
        Me.tabCHBUpDown.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHBUpDown.Size = New System.Drawing.Size(159, 170)
        Me.tabCHBUpDown.TabIndex = 1
        Me.tabCHBUpDown.Text = "Ch B"
        '
        'tabCHBGTotalUpDn
        '
        Me.tabCHBGTotalUpDn.Controls.Add(Me.Label85)
        Me.tabCHBGTotalUpDn.Controls.Add(Me.Label104)
        Me.tabCHBGTotalUpDn.Controls.Add(Me.txtCHBGTCountDownStart)
        Me.tabCHBGTotalUpDn.Controls.Add(Me.Label105)
        Me.tabCHBGTotalUpDn.Controls.Add(Me.radCHBGTotalCountDown)
        Me.tabCHBGTotalUpDn.Controls.Add(Me.radCHBGTotalCountUp)
        Me.tabCHBGTotalUpDn.Location = New System.Drawing.Point(11, 90)
        Me.tabCHBGTotalUpDn.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHBGTotalUpDn.Name = "tabCHBGTotalUpDn"
        Me.tabCHBGTotalUpDn.Size = New System.Drawing.Size(133, 78)
        Me.tabCHBGTotalUpDn.TabIndex = 9
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(7, 49)
        Me.Label85.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(38, 17)
        Me.Label85.TabIndex = 10
        Me.Label85.Text = "Start"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(7, 0)
        Me.Label104.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(125, 17)
        Me.Label104.TabIndex = 9
        Me.Label104.Text = "Grand Total Count"
        '
        'txtCHBGTCountDownStart
        '
        Me.txtCHBGTCountDownStart.Location = New System.Drawing.Point(52, 42)
        Me.txtCHBGTCountDownStart.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBGTCountDownStart.Name = "txtCHBGTCountDownStart"
        Me.txtCHBGTCountDownStart.Size = New System.Drawing.Size(65, 22)
        Me.txtCHBGTCountDownStart.TabIndex = 8
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(4, -25)
        Me.Label105.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(125, 17)
        Me.Label105.TabIndex = 7
        Me.Label105.Text = "Grand Total Count"
        '
        'radCHBGTotalCountDown
        '
        Me.radCHBGTotalCountDown.AutoSize = True
        Me.radCHBGTotalCountDown.Location = New System.Drawing.Point(60, 18)
        Me.radCHBGTotalCountDown.Margin = New System.Windows.Forms.Padding(4)
        Me.radCHBGTotalCountDown.Name = "radCHBGTotalCountDown"
        Me.radCHBGTotalCountDown.Size = New System.Drawing.Size(64, 21)
        Me.radCHBGTotalCountDown.TabIndex = 6
        Me.radCHBGTotalCountDown.TabStop = True
        Me.radCHBGTotalCountDown.Text = "Down"
        Me.radCHBGTotalCountDown.UseVisualStyleBackColor = True
        '
        'radCHBGTotalCountUp
        '
        Me.radCHBGTotalCountUp.AutoSize = True
        Me.radCHBGTotalCountUp.Location = New System.Drawing.Point(7, 18)
        Me.radCHBGTotalCountUp.Margin = New System.Windows.Forms.Padding(4)
        Me.radCHBGTotalCountUp.Name = "radCHBGTotalCountUp"
        Me.radCHBGTotalCountUp.Size = New System.Drawing.Size(47, 21)
        Me.radCHBGTotalCountUp.TabIndex = 5
        Me.radCHBGTotalCountUp.TabStop = True
        Me.radCHBGTotalCountUp.Text = "Up"
        Me.radCHBGTotalCountUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radCHBGTotalCountUp.UseVisualStyleBackColor = True
        '
        'tabCHBTotalUpDn
        '
        Me.tabCHBTotalUpDn.Controls.Add(Me.txtCHBTCountDownStart)
        Me.tabCHBTotalUpDn.Controls.Add(Me.lblCHBTCountStart)
        Me.tabCHBTotalUpDn.Controls.Add(Me.Label106)
        Me.tabCHBTotalUpDn.Controls.Add(Me.radCHBTotalCountDown)
        Me.tabCHBTotalUpDn.Controls.Add(Me.radCHBTotalCountUp)
        Me.tabCHBTotalUpDn.Location = New System.Drawing.Point(9, 9)
        Me.tabCHBTotalUpDn.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHBTotalUpDn.Name = "tabCHBTotalUpDn"
        Me.tabCHBTotalUpDn.Size = New System.Drawing.Size(133, 78)
        Me.tabCHBTotalUpDn.TabIndex = 8
        '
        'txtCHBTCountDownStart
        '
        Me.txtCHBTCountDownStart.Location = New System.Drawing.Point(52, 44)
        Me.txtCHBTCountDownStart.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBTCountDownStart.Name = "txtCHBTCountDownStart"
        Me.txtCHBTCountDownStart.Size = New System.Drawing.Size(65, 22)
        Me.txtCHBTCountDownStart.TabIndex = 12
        '
        'lblCHBTCountStart
        '
        Me.lblCHBTCountStart.AutoSize = True
        Me.lblCHBTCountStart.Location = New System.Drawing.Point(7, 52)
        Me.lblCHBTCountStart.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHBTCountStart.Name = "lblCHBTCountStart"
        Me.lblCHBTCountStart.Size = New System.Drawing.Size(38, 17)
        Me.lblCHBTCountStart.TabIndex = 11
        Me.lblCHBTCountStart.Text = "Start"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(19, 0)
        Me.Label106.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(81, 17)
        Me.Label106.TabIndex = 10
        Me.Label106.Text = "Total Count"
        '
        'radCHBTotalCountDown
        '
        Me.radCHBTotalCountDown.AutoSize = True
        Me.radCHBTotalCountDown.Location = New System.Drawing.Point(60, 18)
        Me.radCHBTotalCountDown.Margin = New System.Windows.Forms.Padding(4)
        Me.radCHBTotalCountDown.Name = "radCHBTotalCountDown"
        Me.radCHBTotalCountDown.Size = New System.Drawing.Size(64, 21)
        Me.radCHBTotalCountDown.TabIndex = 9
        Me.radCHBTotalCountDown.TabStop = True
        Me.radCHBTotalCountDown.Text = "Down"
        Me.radCHBTotalCountDown.UseVisualStyleBackColor = True
        '
        'radCHBTotalCountUp
        '
        Me.radCHBTotalCountUp.AutoSize = True
        Me.radCHBTotalCountUp.Location = New System.Drawing.Point(7, 18)
        Me.radCHBTotalCountUp.Margin = New System.Windows.Forms.Padding(4)
        Me.radCHBTotalCountUp.Name = "radCHBTotalCountUp"
        Me.radCHBTotalCountUp.Size = New System.Drawing.Size(47, 21)
        Me.radCHBTotalCountUp.TabIndex = 8
        Me.radCHBTotalCountUp.TabStop = True
        Me.radCHBTotalCountUp.Text = "Up"
        Me.radCHBTotalCountUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radCHBTotalCountUp.UseVisualStyleBackColor = True
        '
        'panBatchUpDn
        '
        Me.panBatchUpDn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panBatchUpDn.Controls.Add(Me.panGTotalUpDn)
        Me.panBatchUpDn.Controls.Add(Me.panTotalUpDn)
        Me.panBatchUpDn.Location = New System.Drawing.Point(171, 236)
        Me.panBatchUpDn.Margin = New System.Windows.Forms.Padding(4)
        Me.panBatchUpDn.Name = "panBatchUpDn"
        Me.panBatchUpDn.Size = New System.Drawing.Size(166, 172)
        Me.panBatchUpDn.TabIndex = 36
        '
        'panGTotalUpDn
        '
        Me.panGTotalUpDn.Controls.Add(Me.radGTotalCountDown)
        Me.panGTotalUpDn.Controls.Add(Me.radGTotalCountUp)
        Me.panGTotalUpDn.Controls.Add(Me.txtGTCountDownStart)
        Me.panGTotalUpDn.Controls.Add(Me.Label2)
        Me.panGTotalUpDn.Controls.Add(Me.Label19)
        Me.panGTotalUpDn.Controls.Add(Me.Label30)
        Me.panGTotalUpDn.Location = New System.Drawing.Point(13, 89)
        Me.panGTotalUpDn.Margin = New System.Windows.Forms.Padding(4)
        Me.panGTotalUpDn.Name = "panGTotalUpDn"
        Me.panGTotalUpDn.Size = New System.Drawing.Size(133, 78)
        Me.panGTotalUpDn.TabIndex = 9
        '
        'radGTotalCountDown
        '
        Me.radGTotalCountDown.AutoSize = True
        Me.radGTotalCountDown.Location = New System.Drawing.Point(51, 20)
        Me.radGTotalCountDown.Margin = New System.Windows.Forms.Padding(4)
        Me.radGTotalCountDown.Name = "radGTotalCountDown"
        Me.radGTotalCountDown.Size = New System.Drawing.Size(64, 21)
        Me.radGTotalCountDown.TabIndex = 15
        Me.radGTotalCountDown.TabStop = True
        Me.radGTotalCountDown.Text = "Down"
        Me.radGTotalCountDown.UseVisualStyleBackColor = True
        '
        'radGTotalCountUp
        '
        Me.radGTotalCountUp.AutoSize = True
        Me.radGTotalCountUp.Location = New System.Drawing.Point(9, 16)
        Me.radGTotalCountUp.Margin = New System.Windows.Forms.Padding(4)
        Me.radGTotalCountUp.Name = "radGTotalCountUp"
        Me.radGTotalCountUp.Size = New System.Drawing.Size(47, 21)
        Me.radGTotalCountUp.TabIndex = 14
        Me.radGTotalCountUp.TabStop = True
        Me.radGTotalCountUp.Text = "Up"
        Me.radGTotalCountUp.UseVisualStyleBackColor = True
        '
        'txtGTCountDownStart
        '
        Me.txtGTCountDownStart.Location = New System.Drawing.Point(53, 44)
        Me.txtGTCountDownStart.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGTCountDownStart.Name = "txtGTCountDownStart"
        Me.txtGTCountDownStart.Size = New System.Drawing.Size(71, 22)
        Me.txtGTCountDownStart.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 49)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 17)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Start"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 0)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(125, 17)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "Grand Total Count"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(4, -25)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(125, 17)
        Me.Label30.TabIndex = 7
        Me.Label30.Text = "Grand Total Count"
        '
        'panTotalUpDn
        '
        Me.panTotalUpDn.Controls.Add(Me.radTotalCountDown)
        Me.panTotalUpDn.Controls.Add(Me.radTotalCountUp)
        Me.panTotalUpDn.Controls.Add(Me.txtTCountDownStart)
        Me.panTotalUpDn.Controls.Add(Me.lblTCountStart)
        Me.panTotalUpDn.Controls.Add(Me.Label9)
        Me.panTotalUpDn.Location = New System.Drawing.Point(13, 7)
        Me.panTotalUpDn.Margin = New System.Windows.Forms.Padding(4)
        Me.panTotalUpDn.Name = "panTotalUpDn"
        Me.panTotalUpDn.Size = New System.Drawing.Size(133, 78)
        Me.panTotalUpDn.TabIndex = 8
        '
        'radTotalCountDown
        '
        Me.radTotalCountDown.AutoSize = True
        Me.radTotalCountDown.Location = New System.Drawing.Point(51, 22)
        Me.radTotalCountDown.Margin = New System.Windows.Forms.Padding(4)
        Me.radTotalCountDown.Name = "radTotalCountDown"
        Me.radTotalCountDown.Size = New System.Drawing.Size(64, 21)
        Me.radTotalCountDown.TabIndex = 14
        Me.radTotalCountDown.TabStop = True
        Me.radTotalCountDown.Text = "Down"
        Me.radTotalCountDown.UseVisualStyleBackColor = True
        '
        'radTotalCountUp
        '
        Me.radTotalCountUp.AutoSize = True
        Me.radTotalCountUp.Location = New System.Drawing.Point(15, 20)
        Me.radTotalCountUp.Margin = New System.Windows.Forms.Padding(4)
        Me.radTotalCountUp.Name = "radTotalCountUp"
        Me.radTotalCountUp.Size = New System.Drawing.Size(47, 21)
        Me.radTotalCountUp.TabIndex = 13
        Me.radTotalCountUp.TabStop = True
        Me.radTotalCountUp.Text = "Up"
        Me.radTotalCountUp.UseVisualStyleBackColor = True
        '
        'txtTCountDownStart
        '
        Me.txtTCountDownStart.Location = New System.Drawing.Point(53, 47)
        Me.txtTCountDownStart.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTCountDownStart.Name = "txtTCountDownStart"
        Me.txtTCountDownStart.Size = New System.Drawing.Size(71, 22)
        Me.txtTCountDownStart.TabIndex = 12
        '
        'lblTCountStart
        '
        Me.lblTCountStart.AutoSize = True
        Me.lblTCountStart.Location = New System.Drawing.Point(7, 49)
        Me.lblTCountStart.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTCountStart.Name = "lblTCountStart"
        Me.lblTCountStart.Size = New System.Drawing.Size(38, 17)
        Me.lblTCountStart.TabIndex = 11
        Me.lblTCountStart.Text = "Start"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 0)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 17)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Total Count"
        '
        'Label196
        '
        Me.Label196.AutoSize = True
        Me.Label196.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label196.Location = New System.Drawing.Point(380, 12)
        Me.Label196.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(116, 17)
        Me.Label196.TabIndex = 26
        Me.Label196.Text = "Digital Outputs"
        '
        'lblBatchUpDn
        '
        Me.lblBatchUpDn.AutoSize = True
        Me.lblBatchUpDn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchUpDn.Location = New System.Drawing.Point(20, 236)
        Me.lblBatchUpDn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBatchUpDn.Name = "lblBatchUpDn"
        Me.lblBatchUpDn.Size = New System.Drawing.Size(50, 17)
        Me.lblBatchUpDn.TabIndex = 37
        Me.lblBatchUpDn.Text = "Count"
        '
        'panDigOut
        '
        Me.panDigOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panDigOut.Location = New System.Drawing.Point(373, 25)
        Me.panDigOut.Margin = New System.Windows.Forms.Padding(4)
        Me.panDigOut.Name = "panDigOut"
        Me.panDigOut.Size = New System.Drawing.Size(166, 436)
        Me.panDigOut.TabIndex = 35
        '
        'panAZPTSelect
        '
        Me.panAZPTSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panAZPTSelect.Controls.Add(Me.Panel8)
        Me.panAZPTSelect.Controls.Add(Me.Panel7)
        Me.panAZPTSelect.Controls.Add(Me.ShapeContainer2)
        Me.panAZPTSelect.Location = New System.Drawing.Point(13, 266)
        Me.panAZPTSelect.Margin = New System.Windows.Forms.Padding(4)
        Me.panAZPTSelect.Name = "panAZPTSelect"
        Me.panAZPTSelect.Size = New System.Drawing.Size(167, 195)
        Me.panAZPTSelect.TabIndex = 38
        Me.panAZPTSelect.Visible = False
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.cboTareMode)
        Me.Panel8.Controls.Add(Me.Label34)
        Me.Panel8.Controls.Add(Me.txtProgTare)
        Me.Panel8.Controls.Add(Me.Label33)
        Me.Panel8.Controls.Add(Me.Label32)
        Me.Panel8.Location = New System.Drawing.Point(7, 86)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(153, 98)
        Me.Panel8.TabIndex = 1
        '
        'cboTareMode
        '
        Me.cboTareMode.FormattingEnabled = True
        Me.cboTareMode.Items.AddRange(New Object() {"Off", "Capture", "Program"})
        Me.cboTareMode.Location = New System.Drawing.Point(53, 31)
        Me.cboTareMode.Margin = New System.Windows.Forms.Padding(4)
        Me.cboTareMode.Name = "cboTareMode"
        Me.cboTareMode.Size = New System.Drawing.Size(85, 24)
        Me.cboTareMode.TabIndex = 8
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(7, 36)
        Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(43, 17)
        Me.Label34.TabIndex = 7
        Me.Label34.Text = "Mode"
        '
        'txtProgTare
        '
        Me.txtProgTare.Location = New System.Drawing.Point(53, 62)
        Me.txtProgTare.Margin = New System.Windows.Forms.Padding(4)
        Me.txtProgTare.Name = "txtProgTare"
        Me.txtProgTare.Size = New System.Drawing.Size(85, 22)
        Me.txtProgTare.TabIndex = 6
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(7, 68)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(38, 17)
        Me.Label33.TabIndex = 5
        Me.Label33.Text = "Tare"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(53, 6)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(38, 17)
        Me.Label32.TabIndex = 4
        Me.Label32.Text = "Tare"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label31)
        Me.Panel7.Controls.Add(Me.txtAZThreshold)
        Me.Panel7.Controls.Add(Me.radAZOff)
        Me.Panel7.Controls.Add(Me.radAZOn)
        Me.Panel7.Controls.Add(Me.Label5)
        Me.Panel7.Location = New System.Drawing.Point(7, 0)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(153, 80)
        Me.Panel7.TabIndex = 0
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(7, 55)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(72, 17)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "Threshold"
        '
        'txtAZThreshold
        '
        Me.txtAZThreshold.Location = New System.Drawing.Point(80, 49)
        Me.txtAZThreshold.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAZThreshold.Name = "txtAZThreshold"
        Me.txtAZThreshold.Size = New System.Drawing.Size(59, 22)
        Me.txtAZThreshold.TabIndex = 3
        '
        'radAZOff
        '
        Me.radAZOff.AutoSize = True
        Me.radAZOff.Location = New System.Drawing.Point(93, 25)
        Me.radAZOff.Margin = New System.Windows.Forms.Padding(4)
        Me.radAZOff.Name = "radAZOff"
        Me.radAZOff.Size = New System.Drawing.Size(48, 21)
        Me.radAZOff.TabIndex = 2
        Me.radAZOff.TabStop = True
        Me.radAZOff.Text = "Off"
        Me.radAZOff.UseVisualStyleBackColor = True
        '
        'radAZOn
        '
        Me.radAZOn.AutoSize = True
        Me.radAZOn.Location = New System.Drawing.Point(20, 25)
        Me.radAZOn.Margin = New System.Windows.Forms.Padding(4)
        Me.radAZOn.Name = "radAZOn"
        Me.radAZOn.Size = New System.Drawing.Size(48, 21)
        Me.radAZOn.TabIndex = 1
        Me.radAZOn.TabStop = True
        Me.radAZOn.Text = "On"
        Me.radAZOn.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(33, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Auto Zero"
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape2})
        Me.ShapeContainer2.Size = New System.Drawing.Size(165, 193)
        Me.ShapeContainer2.TabIndex = 2
        Me.ShapeContainer2.TabStop = False
        '
        'LineShape2
        '
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 21
        Me.LineShape2.X2 = 99
        Me.LineShape2.Y1 = 68
        Me.LineShape2.Y2 = 68
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.Location = New System.Drawing.Point(200, 12)
        Me.Label70.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(103, 17)
        Me.Label70.TabIndex = 36
        Me.Label70.Text = "Digital Inputs"
        '
        'panDigIn
        '
        Me.panDigIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panDigIn.Location = New System.Drawing.Point(193, 25)
        Me.panDigIn.Margin = New System.Windows.Forms.Padding(4)
        Me.panDigIn.Name = "panDigIn"
        Me.panDigIn.Size = New System.Drawing.Size(166, 436)
        Me.panDigIn.TabIndex = 37
        '
        'Label205
        '
        Me.Label205.AutoSize = True
        Me.Label205.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label205.Location = New System.Drawing.Point(20, 12)
        Me.Label205.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label205.Name = "Label205"
        Me.Label205.Size = New System.Drawing.Size(110, 17)
        Me.Label205.TabIndex = 24
        Me.Label205.Text = "Function Keys"
        '
        'panFuncKey
        '
        Me.panFuncKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFuncKey.Location = New System.Drawing.Point(13, 25)
        Me.panFuncKey.Margin = New System.Windows.Forms.Padding(4)
        Me.panFuncKey.Name = "panFuncKey"
        Me.panFuncKey.Size = New System.Drawing.Size(166, 184)
        Me.panFuncKey.TabIndex = 23
        '
        'AdvFeatures_2
        '
        Me.AdvFeatures_2.BackColor = System.Drawing.SystemColors.Control
        Me.AdvFeatures_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AdvFeatures_2.Controls.Add(Me.lblUserInput)
        Me.AdvFeatures_2.Controls.Add(Me.panUser)
        Me.AdvFeatures_2.Location = New System.Drawing.Point(4, 22)
        Me.AdvFeatures_2.Margin = New System.Windows.Forms.Padding(4)
        Me.AdvFeatures_2.Name = "AdvFeatures_2"
        Me.AdvFeatures_2.Size = New System.Drawing.Size(1052, 577)
        Me.AdvFeatures_2.TabIndex = 4
        Me.AdvFeatures_2.Text = "User Input "
        '
        'lblUserInput
        '
        Me.lblUserInput.AutoSize = True
        Me.lblUserInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserInput.Location = New System.Drawing.Point(40, 11)
        Me.lblUserInput.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUserInput.Name = "lblUserInput"
        Me.lblUserInput.Size = New System.Drawing.Size(155, 20)
        Me.lblUserInput.TabIndex = 13
        Me.lblUserInput.Text = "PDxxx User Input"
        '
        'panUser
        '
        Me.panUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panUser.Controls.Add(Me.Label178)
        Me.panUser.Controls.Add(Me.Panel22)
        Me.panUser.Location = New System.Drawing.Point(20, 23)
        Me.panUser.Margin = New System.Windows.Forms.Padding(4)
        Me.panUser.Name = "panUser"
        Me.panUser.Size = New System.Drawing.Size(986, 535)
        Me.panUser.TabIndex = 12
        '
        'Label178
        '
        Me.Label178.AutoSize = True
        Me.Label178.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label178.Location = New System.Drawing.Point(640, 68)
        Me.Label178.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(208, 17)
        Me.Label178.TabIndex = 32
        Me.Label178.Text = "Serial Communication Menu"
        '
        'Panel22
        '
        Me.Panel22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel22.Controls.Add(Me.TextBox11)
        Me.Panel22.Controls.Add(Me.Label191)
        Me.Panel22.Controls.Add(Me.ComboBox21)
        Me.Panel22.Controls.Add(Me.Label192)
        Me.Panel22.Controls.Add(Me.Label193)
        Me.Panel22.Controls.Add(Me.Label194)
        Me.Panel22.Controls.Add(Me.Label195)
        Me.Panel22.Controls.Add(Me.TextBox7)
        Me.Panel22.Controls.Add(Me.TextBox9)
        Me.Panel22.Controls.Add(Me.TextBox10)
        Me.Panel22.Location = New System.Drawing.Point(627, 80)
        Me.Panel22.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(333, 190)
        Me.Panel22.TabIndex = 31
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(180, 25)
        Me.TextBox11.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(105, 22)
        Me.TextBox11.TabIndex = 25
        '
        'Label191
        '
        Me.Label191.AutoSize = True
    End Sub

End Class
