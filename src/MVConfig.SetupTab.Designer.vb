Partial Class MVConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Me.txtCH3AoutOutput_1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCH3AoutOutput_1.Name = "txtCH3AoutOutput_1"
        Me.txtCH3AoutOutput_1.Size = New System.Drawing.Size(105, 22)
        Me.txtCH3AoutOutput_1.TabIndex = 12
        '
        'txtCH3AoutDisp_2
        '
        Me.txtCH3AoutDisp_2.Location = New System.Drawing.Point(36, 82)
        Me.txtCH3AoutDisp_2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCH3AoutDisp_2.Name = "txtCH3AoutDisp_2"
        Me.txtCH3AoutDisp_2.Size = New System.Drawing.Size(105, 22)
        Me.txtCH3AoutDisp_2.TabIndex = 11
        '
        'txtCH3AoutDisp_1
        '
        Me.txtCH3AoutDisp_1.AcceptsReturn = True
        Me.txtCH3AoutDisp_1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtCH3AoutDisp_1.Location = New System.Drawing.Point(36, 27)
        Me.txtCH3AoutDisp_1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCH3AoutDisp_1.Name = "txtCH3AoutDisp_1"
        Me.txtCH3AoutDisp_1.Size = New System.Drawing.Size(105, 22)
        Me.txtCH3AoutDisp_1.TabIndex = 10
        '
        'tabInputType
        '
        Me.tabInputType.Controls.Add(Me.tabCHAInput)
        Me.tabInputType.Controls.Add(Me.tabCHBInput)
        Me.tabInputType.Location = New System.Drawing.Point(857, 6)
        Me.tabInputType.Margin = New System.Windows.Forms.Padding(4)
        Me.tabInputType.Name = "tabInputType"
        Me.tabInputType.SelectedIndex = 0
        Me.tabInputType.Size = New System.Drawing.Size(187, 254)
        Me.tabInputType.TabIndex = 42
        '
        'tabCHAInput
        '
        Me.tabCHAInput.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHAInput.Controls.Add(Me.panCHARadTot)
        Me.tabCHAInput.Controls.Add(Me.Label81)
        Me.tabCHAInput.Controls.Add(Me.Label82)
        Me.tabCHAInput.Controls.Add(Me.ShapeContainer5)
        Me.tabCHAInput.Location = New System.Drawing.Point(4, 25)
        Me.tabCHAInput.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHAInput.Name = "tabCHAInput"
        Me.tabCHAInput.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHAInput.Size = New System.Drawing.Size(179, 225)
        Me.tabCHAInput.TabIndex = 0
        Me.tabCHAInput.Text = "Ch-A"
        '
        'panCHARadTot
        '
        Me.panCHARadTot.Location = New System.Drawing.Point(23, 146)
        Me.panCHARadTot.Margin = New System.Windows.Forms.Padding(4)
        Me.panCHARadTot.Name = "panCHARadTot"
        Me.panCHARadTot.Size = New System.Drawing.Size(131, 65)
        Me.panCHARadTot.TabIndex = 20
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.Location = New System.Drawing.Point(47, 123)
        Me.Label81.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(72, 17)
        Me.Label81.TabIndex = 16
        Me.Label81.Text = "Totalizer"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.Location = New System.Drawing.Point(37, 17)
        Me.Label82.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(85, 17)
        Me.Label82.TabIndex = 15
        Me.Label82.Text = "Input Type"
        '
        'ShapeContainer5
        '
        Me.ShapeContainer5.Location = New System.Drawing.Point(4, 4)
        Me.ShapeContainer5.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer5.Name = "ShapeContainer5"
        Me.ShapeContainer5.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.linCHAInputType})
        Me.ShapeContainer5.Size = New System.Drawing.Size(171, 217)
        Me.ShapeContainer5.TabIndex = 19
        Me.ShapeContainer5.TabStop = False
        '
        'linCHAInputType
        '
        Me.linCHAInputType.Name = "linCHAInputType"
        Me.linCHAInputType.X1 = 23
        Me.linCHAInputType.X2 = 100
        Me.linCHAInputType.Y1 = 84
        Me.linCHAInputType.Y2 = 84
        '
        'tabCHBInput
        '
        Me.tabCHBInput.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBInput.Controls.Add(Me.radCHBPulseIn)
        Me.tabCHBInput.Controls.Add(Me.panCHBRadTot)
        Me.tabCHBInput.Controls.Add(Me.Label80)
        Me.tabCHBInput.Controls.Add(Me.Label44)
        Me.tabCHBInput.Controls.Add(Me.radCHBCurrentInput)
        Me.tabCHBInput.Controls.Add(Me.radCHBVoltageInput)
        Me.tabCHBInput.Controls.Add(Me.ShapeContainer6)
        Me.tabCHBInput.Location = New System.Drawing.Point(4, 25)
        Me.tabCHBInput.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHBInput.Name = "tabCHBInput"
        Me.tabCHBInput.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHBInput.Size = New System.Drawing.Size(179, 225)
        Me.tabCHBInput.TabIndex = 1
        Me.tabCHBInput.Text = "Ch-B"
        '
        'radCHBPulseIn
        '
        Me.radCHBPulseIn.AutoCheck = False
        Me.radCHBPulseIn.AutoSize = True
        Me.radCHBPulseIn.Checked = True
        Me.radCHBPulseIn.Location = New System.Drawing.Point(32, 55)
        Me.radCHBPulseIn.Margin = New System.Windows.Forms.Padding(4)
        Me.radCHBPulseIn.Name = "radCHBPulseIn"
        Me.radCHBPulseIn.Size = New System.Drawing.Size(103, 21)
        Me.radCHBPulseIn.TabIndex = 15
        Me.radCHBPulseIn.TabStop = True
        Me.radCHBPulseIn.Text = "  Pulse (Hz)"
        Me.radCHBPulseIn.UseVisualStyleBackColor = True
        '
        'panCHBRadTot
        '
        Me.panCHBRadTot.Controls.Add(Me.radCHBTotalDisable)
        Me.panCHBRadTot.Controls.Add(Me.radCHBTotalEnable)
        Me.panCHBRadTot.Location = New System.Drawing.Point(23, 146)
        Me.panCHBRadTot.Margin = New System.Windows.Forms.Padding(4)
        Me.panCHBRadTot.Name = "panCHBRadTot"
        Me.panCHBRadTot.Size = New System.Drawing.Size(131, 65)
        Me.panCHBRadTot.TabIndex = 14
        '
        'radCHBTotalDisable
        '
        Me.radCHBTotalDisable.AutoSize = True
        Me.radCHBTotalDisable.Location = New System.Drawing.Point(9, 34)
        Me.radCHBTotalDisable.Margin = New System.Windows.Forms.Padding(4)
        Me.radCHBTotalDisable.Name = "radCHBTotalDisable"
        Me.radCHBTotalDisable.Size = New System.Drawing.Size(76, 21)
        Me.radCHBTotalDisable.TabIndex = 12
        Me.radCHBTotalDisable.TabStop = True
        Me.radCHBTotalDisable.Text = "Disable"
        Me.radCHBTotalDisable.UseVisualStyleBackColor = True
        '
        'radCHBTotalEnable
        '
        Me.radCHBTotalEnable.AutoSize = True
        Me.radCHBTotalEnable.Location = New System.Drawing.Point(9, 4)
        Me.radCHBTotalEnable.Margin = New System.Windows.Forms.Padding(4)
        Me.radCHBTotalEnable.Name = "radCHBTotalEnable"
        Me.radCHBTotalEnable.Size = New System.Drawing.Size(73, 21)
        Me.radCHBTotalEnable.TabIndex = 11
        Me.radCHBTotalEnable.TabStop = True
        Me.radCHBTotalEnable.Text = "Enable"
        Me.radCHBTotalEnable.UseVisualStyleBackColor = True
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(47, 123)
        Me.Label80.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(72, 17)
        Me.Label80.TabIndex = 10
        Me.Label80.Text = "Totalizer"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(37, 17)
        Me.Label44.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(85, 17)
        Me.Label44.TabIndex = 9
        Me.Label44.Text = "Input Type"
        '
        'radCHBCurrentInput
        '
        Me.radCHBCurrentInput.AutoSize = True
        Me.radCHBCurrentInput.Location = New System.Drawing.Point(32, 41)
        Me.radCHBCurrentInput.Margin = New System.Windows.Forms.Padding(4)
        Me.radCHBCurrentInput.Name = "radCHBCurrentInput"
        Me.radCHBCurrentInput.Size = New System.Drawing.Size(110, 21)
        Me.radCHBCurrentInput.TabIndex = 6
        Me.radCHBCurrentInput.TabStop = True
        Me.radCHBCurrentInput.Text = "Current (mA)"
        Me.radCHBCurrentInput.UseVisualStyleBackColor = True
        '
        'radCHBVoltageInput
        '
        Me.radCHBVoltageInput.AutoSize = True
        Me.radCHBVoltageInput.Location = New System.Drawing.Point(32, 69)
        Me.radCHBVoltageInput.Margin = New System.Windows.Forms.Padding(4)
        Me.radCHBVoltageInput.Name = "radCHBVoltageInput"
        Me.radCHBVoltageInput.Size = New System.Drawing.Size(100, 21)
        Me.radCHBVoltageInput.TabIndex = 7
        Me.radCHBVoltageInput.TabStop = True
        Me.radCHBVoltageInput.Text = "Voltage (V)"
        Me.radCHBVoltageInput.UseVisualStyleBackColor = True
        '
        'ShapeContainer6
        '
        Me.ShapeContainer6.Location = New System.Drawing.Point(4, 4)
        Me.ShapeContainer6.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer6.Name = "ShapeContainer6"
        Me.ShapeContainer6.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.linCHBInputType})
        Me.ShapeContainer6.Size = New System.Drawing.Size(171, 217)
        Me.ShapeContainer6.TabIndex = 13
        Me.ShapeContainer6.TabStop = False
        '
        'linCHBInputType
        '
        Me.linCHBInputType.Name = "linCHBInputType"
        Me.linCHBInputType.X1 = 23
        Me.linCHBInputType.X2 = 100
        Me.linCHBInputType.Y1 = 84
        Me.linCHBInputType.Y2 = 84
        '
        'panLevel
        '
        Me.panLevel.BackColor = System.Drawing.SystemColors.Control
        Me.panLevel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panLevel.Controls.Add(Me.radLevelDis)
        Me.panLevel.Controls.Add(Me.radLevelEnb)
        Me.panLevel.Enabled = False
        Me.panLevel.Location = New System.Drawing.Point(33, 332)
        Me.panLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.panLevel.Name = "panLevel"
        Me.panLevel.Size = New System.Drawing.Size(186, 92)
        Me.panLevel.TabIndex = 35
        Me.panLevel.Visible = False
        '
        'radLevelDis
        '
        Me.radLevelDis.AutoSize = True
        Me.radLevelDis.Location = New System.Drawing.Point(33, 49)
        Me.radLevelDis.Margin = New System.Windows.Forms.Padding(4)
        Me.radLevelDis.Name = "radLevelDis"
        Me.radLevelDis.Size = New System.Drawing.Size(76, 21)
        Me.radLevelDis.TabIndex = 1
        Me.radLevelDis.TabStop = True
        Me.radLevelDis.Text = "Disable"
        Me.radLevelDis.UseVisualStyleBackColor = True
        '
        'radLevelEnb
        '
        Me.radLevelEnb.AutoSize = True
        Me.radLevelEnb.Location = New System.Drawing.Point(33, 12)
        Me.radLevelEnb.Margin = New System.Windows.Forms.Padding(4)
        Me.radLevelEnb.Name = "radLevelEnb"
        Me.radLevelEnb.Size = New System.Drawing.Size(73, 21)
        Me.radLevelEnb.TabIndex = 0
        Me.radLevelEnb.TabStop = True
        Me.radLevelEnb.Text = "Enable"
        Me.radLevelEnb.UseVisualStyleBackColor = True
        '
        'panStrainInputType
        '
        Me.panStrainInputType.BackColor = System.Drawing.SystemColors.Control
        Me.panStrainInputType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panStrainInputType.Controls.Add(Me.Panel5)
        Me.panStrainInputType.Controls.Add(Me.Panel4)
        Me.panStrainInputType.Controls.Add(Me.Label4)
        Me.panStrainInputType.Controls.Add(Me.cboStarinRange)
        Me.panStrainInputType.Enabled = False
        Me.panStrainInputType.Location = New System.Drawing.Point(4, 411)
        Me.panStrainInputType.Margin = New System.Windows.Forms.Padding(4)
        Me.panStrainInputType.Name = "panStrainInputType"
        Me.panStrainInputType.Size = New System.Drawing.Size(185, 221)
        Me.panStrainInputType.TabIndex = 40
        Me.panStrainInputType.Visible = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.radRatioOff)
        Me.Panel5.Controls.Add(Me.radRatioOn)
        Me.Panel5.Location = New System.Drawing.Point(20, 135)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(140, 62)
        Me.Panel5.TabIndex = 5
        '
        'radRatioOff
        '
        Me.radRatioOff.AutoSize = True
        Me.radRatioOff.Location = New System.Drawing.Point(13, 31)
        Me.radRatioOff.Margin = New System.Windows.Forms.Padding(4)
        Me.radRatioOff.Name = "radRatioOff"
        Me.radRatioOff.Size = New System.Drawing.Size(85, 21)
        Me.radRatioOff.TabIndex = 2
        Me.radRatioOff.TabStop = True
        Me.radRatioOff.Text = "Ratio Off"
        Me.radRatioOff.UseVisualStyleBackColor = True
        '
        'radRatioOn
        '
        Me.radRatioOn.AutoSize = True
        Me.radRatioOn.Location = New System.Drawing.Point(13, 6)
        Me.radRatioOn.Margin = New System.Windows.Forms.Padding(4)
        Me.radRatioOn.Name = "radRatioOn"
        Me.radRatioOn.Size = New System.Drawing.Size(85, 21)
        Me.radRatioOn.TabIndex = 0
        Me.radRatioOn.TabStop = True
        Me.radRatioOn.Text = "Ratio On"
        Me.radRatioOn.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.radBipolar)
        Me.Panel4.Controls.Add(Me.radUnipolar)
        Me.Panel4.Location = New System.Drawing.Point(20, 62)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(140, 62)
        Me.Panel4.TabIndex = 4
        '
        'radBipolar
        '
        Me.radBipolar.AutoSize = True
        Me.radBipolar.Location = New System.Drawing.Point(13, 31)
        Me.radBipolar.Margin = New System.Windows.Forms.Padding(4)
        Me.radBipolar.Name = "radBipolar"
        Me.radBipolar.Size = New System.Drawing.Size(73, 21)
        Me.radBipolar.TabIndex = 1
        Me.radBipolar.TabStop = True
        Me.radBipolar.Text = "Bipolar"
        Me.radBipolar.UseVisualStyleBackColor = True
        '
        'radUnipolar
        '
        Me.radUnipolar.AutoSize = True
        Me.radUnipolar.Location = New System.Drawing.Point(13, 6)
        Me.radUnipolar.Margin = New System.Windows.Forms.Padding(4)
        Me.radUnipolar.Name = "radUnipolar"
        Me.radUnipolar.Size = New System.Drawing.Size(82, 21)
        Me.radUnipolar.TabIndex = 0
        Me.radUnipolar.TabStop = True
        Me.radUnipolar.Text = "Unipolar"
        Me.radUnipolar.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(115, 25)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Range"
        '
        'cboStarinRange
        '
        Me.cboStarinRange.FormattingEnabled = True
        Me.cboStarinRange.Items.AddRange(New Object() {"15", "30", "150", "300"})
        Me.cboStarinRange.Location = New System.Drawing.Point(20, 18)
        Me.cboStarinRange.Margin = New System.Windows.Forms.Padding(4)
        Me.cboStarinRange.Name = "cboStarinRange"
        Me.cboStarinRange.Size = New System.Drawing.Size(81, 24)
        Me.cboStarinRange.TabIndex = 2
        '
        'lblTempDP
        '
        Me.lblTempDP.AutoSize = True
        Me.lblTempDP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempDP.Location = New System.Drawing.Point(47, 271)
        Me.lblTempDP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTempDP.Name = "lblTempDP"
        Me.lblTempDP.Size = New System.Drawing.Size(107, 17)
        Me.lblTempDP.TabIndex = 39
        Me.lblTempDP.Text = "Decimal Point"
        '
        'panProcessInType
        '
        Me.panProcessInType.BackColor = System.Drawing.SystemColors.Control
        Me.panProcessInType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panProcessInType.Controls.Add(Me.radVoltageInput)
        Me.panProcessInType.Controls.Add(Me.radCurrentInput)
        Me.panProcessInType.Enabled = False
        Me.panProcessInType.Location = New System.Drawing.Point(221, 474)
        Me.panProcessInType.Margin = New System.Windows.Forms.Padding(4)
        Me.panProcessInType.Name = "panProcessInType"
        Me.panProcessInType.Size = New System.Drawing.Size(186, 105)
        Me.panProcessInType.TabIndex = 1
        Me.panProcessInType.Visible = False
        '
        'radVoltageInput
        '
        Me.radVoltageInput.AutoSize = True
        Me.radVoltageInput.Location = New System.Drawing.Point(4, 32)
        Me.radVoltageInput.Margin = New System.Windows.Forms.Padding(4)
        Me.radVoltageInput.Name = "radVoltageInput"
        Me.radVoltageInput.Size = New System.Drawing.Size(100, 21)
        Me.radVoltageInput.TabIndex = 1
        Me.radVoltageInput.TabStop = True
        Me.radVoltageInput.Text = "Voltage (V)"
        Me.radVoltageInput.UseVisualStyleBackColor = True
        '
        'radCurrentInput
        '
        Me.radCurrentInput.AutoSize = True
        Me.radCurrentInput.Location = New System.Drawing.Point(29, 50)
        Me.radCurrentInput.Margin = New System.Windows.Forms.Padding(4)
        Me.radCurrentInput.Name = "radCurrentInput"
        Me.radCurrentInput.Size = New System.Drawing.Size(110, 21)
        Me.radCurrentInput.TabIndex = 0
        Me.radCurrentInput.TabStop = True
        Me.radCurrentInput.Text = "Current (mA)"
        Me.radCurrentInput.UseVisualStyleBackColor = True
        '
        'panTotEnb
        '
        Me.panTotEnb.BackColor = System.Drawing.SystemColors.Control
        Me.panTotEnb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTotEnb.Controls.Add(Me.radTotalDisable)
        Me.panTotEnb.Controls.Add(Me.radTotalEnable)
        Me.panTotEnb.Enabled = False
        Me.panTotEnb.Location = New System.Drawing.Point(17, 182)
        Me.panTotEnb.Margin = New System.Windows.Forms.Padding(4)
        Me.panTotEnb.Name = "panTotEnb"
        Me.panTotEnb.Size = New System.Drawing.Size(186, 92)
        Me.panTotEnb.TabIndex = 10
        Me.panTotEnb.Visible = False
        '
        'radTotalDisable
        '
        Me.radTotalDisable.AutoSize = True
        Me.radTotalDisable.Location = New System.Drawing.Point(33, 41)
        Me.radTotalDisable.Margin = New System.Windows.Forms.Padding(4)
        Me.radTotalDisable.Name = "radTotalDisable"
        Me.radTotalDisable.Size = New System.Drawing.Size(76, 21)
        Me.radTotalDisable.TabIndex = 1
        Me.radTotalDisable.TabStop = True
        Me.radTotalDisable.Text = "Disable"
        Me.radTotalDisable.UseVisualStyleBackColor = True
        '
        'radTotalEnable
        '
        Me.radTotalEnable.AutoSize = True
        Me.radTotalEnable.Location = New System.Drawing.Point(32, 11)
        Me.radTotalEnable.Margin = New System.Windows.Forms.Padding(4)
        Me.radTotalEnable.Name = "radTotalEnable"
        Me.radTotalEnable.Size = New System.Drawing.Size(73, 21)
        Me.radTotalEnable.TabIndex = 0
        Me.radTotalEnable.TabStop = True
        Me.radTotalEnable.Text = "Enable"
        Me.radTotalEnable.UseVisualStyleBackColor = True
        '
        'panTempDP
        '
        Me.panTempDP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTempDP.Controls.Add(Me.Label6)
        Me.panTempDP.Controls.Add(Me.cboTempDP)
        Me.panTempDP.Location = New System.Drawing.Point(33, 283)
        Me.panTempDP.Margin = New System.Windows.Forms.Padding(4)
        Me.panTempDP.Name = "panTempDP"
        Me.panTempDP.Size = New System.Drawing.Size(186, 86)
        Me.panTempDP.TabIndex = 37
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(47, 18)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 17)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Temp"
        '
        'cboTempDP
        '
        Me.cboTempDP.FormattingEnabled = True
        Me.cboTempDP.Items.AddRange(New Object() {"dddd", "dddd.d", "dddd u", "dddd.d u"})
        Me.cboTempDP.Location = New System.Drawing.Point(40, 37)
        Me.cboTempDP.Margin = New System.Windows.Forms.Padding(4)
        Me.cboTempDP.Name = "cboTempDP"
        Me.cboTempDP.Size = New System.Drawing.Size(92, 24)
        Me.cboTempDP.TabIndex = 1
        '
        'panPulseInputType
        '
        Me.panPulseInputType.BackColor = System.Drawing.SystemColors.Control
        Me.panPulseInputType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panPulseInputType.Controls.Add(Me.radPulseIn)
        Me.panPulseInputType.Enabled = False
        Me.panPulseInputType.Location = New System.Drawing.Point(25, 38)
        Me.panPulseInputType.Margin = New System.Windows.Forms.Padding(4)
        Me.panPulseInputType.Name = "panPulseInputType"
        Me.panPulseInputType.Size = New System.Drawing.Size(185, 92)
        Me.panPulseInputType.TabIndex = 24
        Me.panPulseInputType.Visible = False
        '
        'radPulseIn
        '
        Me.radPulseIn.AutoSize = True
        Me.radPulseIn.Location = New System.Drawing.Point(24, 30)
        Me.radPulseIn.Margin = New System.Windows.Forms.Padding(4)
        Me.radPulseIn.Name = "radPulseIn"
        Me.radPulseIn.Size = New System.Drawing.Size(103, 21)
        Me.radPulseIn.TabIndex = 0
        Me.radPulseIn.TabStop = True
        Me.radPulseIn.Text = "  Pulse (Hz)"
        Me.radPulseIn.UseVisualStyleBackColor = True
        '
        'lblLevel
        '
        Me.lblLevel.AutoSize = True
        Me.lblLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevel.Location = New System.Drawing.Point(47, 283)
        Me.lblLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.Size = New System.Drawing.Size(143, 17)
        Me.lblLevel.TabIndex = 36
        Me.lblLevel.Text = "Dual-Scale (Level)"
        Me.lblLevel.Visible = False
        '
        'lblTotalizer
        '
        Me.lblTotalizer.AutoSize = True
        Me.lblTotalizer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalizer.Location = New System.Drawing.Point(47, 148)
        Me.lblTotalizer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalizer.Name = "lblTotalizer"
        Me.lblTotalizer.Size = New System.Drawing.Size(72, 17)
        Me.lblTotalizer.TabIndex = 11
        Me.lblTotalizer.Text = "Totalizer"
        Me.lblTotalizer.Visible = False
        '
        'lblAoutScale
        '
        Me.lblAoutScale.AutoSize = True
        Me.lblAoutScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAoutScale.Location = New System.Drawing.Point(267, 185)
        Me.lblAoutScale.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAoutScale.Name = "lblAoutScale"
        Me.lblAoutScale.Size = New System.Drawing.Size(134, 17)
        Me.lblAoutScale.TabIndex = 21
        Me.lblAoutScale.Text = "Analog Out Scale"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(280, 363)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(89, 17)
        Me.lblInfo.TabIndex = 34
        Me.lblInfo.Text = "Information"
        '
        'panManRelay
        '
        Me.panManRelay.AutoSize = True
        Me.panManRelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panManRelay.Location = New System.Drawing.Point(680, 18)
        Me.panManRelay.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.panManRelay.Name = "panManRelay"
        Me.panManRelay.Size = New System.Drawing.Size(161, 17)
        Me.panManRelay.TabIndex = 19
        Me.panManRelay.Text = "Manual Control Menu"
        '
        'panManControl
        '
        Me.panManControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panManControl.Controls.Add(Me.butForceAuto)
        Me.panManControl.Controls.Add(Me.butForceManual)
        Me.panManControl.Controls.Add(Me.Label16)
        Me.panManControl.Controls.Add(Me.panManRelays)
        Me.panManControl.Controls.Add(Me.Label29)
        Me.panManControl.Controls.Add(Me.panManAout)
        Me.panManControl.Location = New System.Drawing.Point(667, 31)
        Me.panManControl.Margin = New System.Windows.Forms.Padding(4)
        Me.panManControl.Name = "panManControl"
        Me.panManControl.Size = New System.Drawing.Size(286, 473)
        Me.panManControl.TabIndex = 25
        '
        'butForceAuto
        '
        Me.butForceAuto.Location = New System.Drawing.Point(55, 431)
        Me.butForceAuto.Margin = New System.Windows.Forms.Padding(4)
        Me.butForceAuto.Name = "butForceAuto"
        Me.butForceAuto.Size = New System.Drawing.Size(73, 28)
        Me.butForceAuto.TabIndex = 34
        Me.butForceAuto.Text = "Auto"
        Me.butForceAuto.UseVisualStyleBackColor = True
        '
        'butForceManual
        '
        Me.butForceManual.Location = New System.Drawing.Point(155, 431)
        Me.butForceManual.Margin = New System.Windows.Forms.Padding(4)
        Me.butForceManual.Name = "butForceManual"
        Me.butForceManual.Size = New System.Drawing.Size(73, 28)
        Me.butForceManual.TabIndex = 35
        Me.butForceManual.Text = "Force"
        Me.butForceManual.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(27, 92)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(200, 17)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "Relay and Digital Out Test"
        '
        'panManRelays
        '
        Me.panManRelays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panManRelays.Controls.Add(Me.Label18)
        Me.panManRelays.Controls.Add(Me.Label28)
        Me.panManRelays.Location = New System.Drawing.Point(20, 105)
        Me.panManRelays.Margin = New System.Windows.Forms.Padding(4)
        Me.panManRelays.Name = "panManRelays"
        Me.panManRelays.Size = New System.Drawing.Size(239, 313)
        Me.panManRelays.TabIndex = 32
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(127, 12)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(85, 34)
        Me.Label18.TabIndex = 30
        Me.Label18.Text = "  Dig Out" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Force     ON"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(13, 12)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(81, 34)
        Me.Label28.TabIndex = 29
        Me.Label28.Text = "    Relay" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Force    ON"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(27, 12)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(94, 17)
        Me.Label29.TabIndex = 31
        Me.Label29.Text = "Output Test"
        '
        'panManAout
        '
        Me.panManAout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panManAout.Controls.Add(Me.lblAoutMan)
        Me.panManAout.Controls.Add(Me.Label177)
        Me.panManAout.Controls.Add(Me.txtManAout)
        Me.panManAout.Location = New System.Drawing.Point(20, 25)
        Me.panManAout.Margin = New System.Windows.Forms.Padding(4)
        Me.panManAout.Name = "panManAout"
        Me.panManAout.Size = New System.Drawing.Size(239, 61)
        Me.panManAout.TabIndex = 30
        '
        'lblAoutMan
        '
        Me.lblAoutMan.AutoSize = True
        Me.lblAoutMan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAoutMan.Location = New System.Drawing.Point(13, 25)
        Me.lblAoutMan.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAoutMan.Name = "lblAoutMan"
        Me.lblAoutMan.Size = New System.Drawing.Size(99, 17)
        Me.lblAoutMan.TabIndex = 22
        Me.lblAoutMan.Text = "Analog Output"
        '
        'Label177
        '
        Me.Label177.AutoSize = True
        Me.Label177.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label177.Location = New System.Drawing.Point(200, 25)
        Me.Label177.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(28, 17)
        Me.Label177.TabIndex = 21
        Me.Label177.Text = "mA"
        '
        'txtManAout
        '
        Me.txtManAout.Location = New System.Drawing.Point(127, 18)
        Me.txtManAout.Margin = New System.Windows.Forms.Padding(4)
        Me.txtManAout.Name = "txtManAout"
        Me.txtManAout.Size = New System.Drawing.Size(65, 22)
        Me.txtManAout.TabIndex = 20
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.cboReset)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Enabled = False
        Me.Panel3.Location = New System.Drawing.Point(427, 517)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(339, 55)
        Me.Panel3.TabIndex = 8
        Me.Panel3.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(40, 18)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 17)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Reset Select"
        '
        'cboReset
        '
        Me.cboReset.FormattingEnabled = True
        Me.cboReset.Items.AddRange(New Object() {"None"})
        Me.cboReset.Location = New System.Drawing.Point(160, 12)
        Me.cboReset.Margin = New System.Windows.Forms.Padding(4)
        Me.cboReset.Name = "cboReset"
        Me.cboReset.Size = New System.Drawing.Size(139, 24)
        Me.cboReset.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, -14)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 17)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Reset"
        Me.Label8.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(280, 18)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(61, 17)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Display"
        '
        'panDisplay
        '
        Me.panDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panDisplay.Controls.Add(Me.cboSelect_8_16)
        Me.panDisplay.Controls.Add(Me.tabUnits)
        Me.panDisplay.Controls.Add(Me.lblCHCUnits)
        Me.panDisplay.Controls.Add(Me.lblCHBUnits)
        Me.panDisplay.Controls.Add(Me.cboUnits)
        Me.panDisplay.Controls.Add(Me.lblDisplayIntensity)
        Me.panDisplay.Controls.Add(Me.lblEngUnits)
        Me.panDisplay.Controls.Add(Me.Label22)
        Me.panDisplay.Controls.Add(Me.Label21)
        Me.panDisplay.Controls.Add(Me.cboDisplayIntensity)
        Me.panDisplay.Controls.Add(Me.cboSmallDisplay)
        Me.panDisplay.Controls.Add(Me.cboMainDisplay)
        Me.panDisplay.Location = New System.Drawing.Point(260, 31)
        Me.panDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.panDisplay.Name = "panDisplay"
        Me.panDisplay.Size = New System.Drawing.Size(373, 184)
        Me.panDisplay.TabIndex = 6
        '
        'cboSelect_8_16
        '
        Me.cboSelect_8_16.FormattingEnabled = True
        Me.cboSelect_8_16.Items.AddRange(New Object() {"1/8", "1/16"})
        Me.cboSelect_8_16.Location = New System.Drawing.Point(139, 37)
        Me.cboSelect_8_16.Margin = New System.Windows.Forms.Padding(4)
        Me.cboSelect_8_16.Name = "cboSelect_8_16"
        Me.cboSelect_8_16.Size = New System.Drawing.Size(65, 24)
        Me.cboSelect_8_16.TabIndex = 46
        '
        'tabUnits
        '
        Me.tabUnits.Controls.Add(Me.tabCHAUnits)
        Me.tabUnits.Controls.Add(Me.tabCHBUnits)
        Me.tabUnits.Controls.Add(Me.tabCHCUnits)
        Me.tabUnits.Location = New System.Drawing.Point(196, 12)
        Me.tabUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.tabUnits.Name = "tabUnits"
        Me.tabUnits.SelectedIndex = 0
        Me.tabUnits.Size = New System.Drawing.Size(172, 164)
        Me.tabUnits.TabIndex = 45
        '
        'tabCHAUnits
        '
        Me.tabCHAUnits.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHAUnits.Controls.Add(Me.txtCHAGTotalUnits)
        Me.tabCHAUnits.Controls.Add(Me.txtCHATotalUnits)
        Me.tabCHAUnits.Controls.Add(Me.txtEngUnits)
        Me.tabCHAUnits.Controls.Add(Me.Label122)
        Me.tabCHAUnits.Controls.Add(Me.Label123)
        Me.tabCHAUnits.Controls.Add(Me.Label124)
        Me.tabCHAUnits.Controls.Add(Me.Label125)
        Me.tabCHAUnits.Location = New System.Drawing.Point(4, 25)
        Me.tabCHAUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHAUnits.Name = "tabCHAUnits"
        Me.tabCHAUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHAUnits.Size = New System.Drawing.Size(164, 135)
        Me.tabCHAUnits.TabIndex = 0
        Me.tabCHAUnits.Text = "Ch-A"
        '
        'txtCHAGTotalUnits
        '
        Me.txtCHAGTotalUnits.Location = New System.Drawing.Point(81, 95)
        Me.txtCHAGTotalUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHAGTotalUnits.Name = "txtCHAGTotalUnits"
        Me.txtCHAGTotalUnits.Size = New System.Drawing.Size(68, 22)
        Me.txtCHAGTotalUnits.TabIndex = 21
        '
        'txtCHATotalUnits
        '
        Me.txtCHATotalUnits.Location = New System.Drawing.Point(81, 65)
        Me.txtCHATotalUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHATotalUnits.Name = "txtCHATotalUnits"
        Me.txtCHATotalUnits.Size = New System.Drawing.Size(68, 22)
        Me.txtCHATotalUnits.TabIndex = 20
        '
        'txtEngUnits
        '
        Me.txtEngUnits.Location = New System.Drawing.Point(81, 34)
        Me.txtEngUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEngUnits.Name = "txtEngUnits"
        Me.txtEngUnits.Size = New System.Drawing.Size(68, 22)
        Me.txtEngUnits.TabIndex = 19
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(8, 98)
        Me.Label122.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(55, 17)
        Me.Label122.TabIndex = 18
        Me.Label122.Text = "G Total"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(8, 69)
        Me.Label123.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(40, 17)
        Me.Label123.TabIndex = 17
        Me.Label123.Text = "Total"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label124.Location = New System.Drawing.Point(56, 10)
        Me.Label124.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(45, 17)
        Me.Label124.TabIndex = 16
        Me.Label124.Text = "Units"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(8, 38)
        Me.Label125.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(38, 17)
        Me.Label125.TabIndex = 15
        Me.Label125.Text = "Rate"
        '
        'tabCHBUnits
        '
        Me.tabCHBUnits.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBUnits.Controls.Add(Me.txtCHBUnits)
        Me.tabCHBUnits.Controls.Add(Me.txtCHBGTotalUnits)
        Me.tabCHBUnits.Controls.Add(Me.txtCHBTotalUnits)
        Me.tabCHBUnits.Controls.Add(Me.Label121)
        Me.tabCHBUnits.Controls.Add(Me.Label120)
        Me.tabCHBUnits.Controls.Add(Me.Label119)
        Me.tabCHBUnits.Controls.Add(Me.Label118)
        Me.tabCHBUnits.Location = New System.Drawing.Point(4, 25)
        Me.tabCHBUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHBUnits.Name = "tabCHBUnits"
        Me.tabCHBUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHBUnits.Size = New System.Drawing.Size(164, 135)
        Me.tabCHBUnits.TabIndex = 1
        Me.tabCHBUnits.Text = "Ch-B"
        '
        'txtCHBUnits
        '
        Me.txtCHBUnits.Location = New System.Drawing.Point(84, 34)
        Me.txtCHBUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBUnits.Name = "txtCHBUnits"
        Me.txtCHBUnits.Size = New System.Drawing.Size(68, 22)
        Me.txtCHBUnits.TabIndex = 20
        '
        'txtCHBGTotalUnits
        '
        Me.txtCHBGTotalUnits.Location = New System.Drawing.Point(69, 96)
        Me.txtCHBGTotalUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBGTotalUnits.Name = "txtCHBGTotalUnits"
        Me.txtCHBGTotalUnits.Size = New System.Drawing.Size(83, 22)
        Me.txtCHBGTotalUnits.TabIndex = 14
        '
        'txtCHBTotalUnits
        '
        Me.txtCHBTotalUnits.Location = New System.Drawing.Point(69, 64)
        Me.txtCHBTotalUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBTotalUnits.Name = "txtCHBTotalUnits"
        Me.txtCHBTotalUnits.Size = New System.Drawing.Size(83, 22)
        Me.txtCHBTotalUnits.TabIndex = 13
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(8, 98)
        Me.Label121.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(55, 17)
        Me.Label121.TabIndex = 8
        Me.Label121.Text = "G Total"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(8, 69)
        Me.Label120.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(40, 17)
        Me.Label120.TabIndex = 7
        Me.Label120.Text = "Total"
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.Location = New System.Drawing.Point(56, 10)
        Me.Label119.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(45, 17)
        Me.Label119.TabIndex = 6
        Me.Label119.Text = "Units"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(8, 38)
        Me.Label118.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(38, 17)
        Me.Label118.TabIndex = 5
        Me.Label118.Text = "Rate"
        '
        'tabCHCUnits
        '
        Me.tabCHCUnits.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHCUnits.Controls.Add(Me.txtCHCUnits)
        Me.tabCHCUnits.Controls.Add(Me.Label126)
        Me.tabCHCUnits.Location = New System.Drawing.Point(4, 25)
        Me.tabCHCUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHCUnits.Name = "tabCHCUnits"
        Me.tabCHCUnits.Size = New System.Drawing.Size(164, 135)
        Me.tabCHCUnits.TabIndex = 2
        Me.tabCHCUnits.Text = "Ch-C"
        '
        'txtCHCUnits
        '
        Me.txtCHCUnits.Location = New System.Drawing.Point(41, 34)
        Me.txtCHCUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHCUnits.Name = "txtCHCUnits"
        Me.txtCHCUnits.Size = New System.Drawing.Size(68, 22)
        Me.txtCHCUnits.TabIndex = 22
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label126.Location = New System.Drawing.Point(56, 10)
        Me.Label126.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(45, 17)
        Me.Label126.TabIndex = 21
        Me.Label126.Text = "Units"
        '
        'lblCHCUnits
        '
        Me.lblCHCUnits.AutoSize = True
        Me.lblCHCUnits.Location = New System.Drawing.Point(227, 129)
        Me.lblCHCUnits.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHCUnits.Name = "lblCHCUnits"
        Me.lblCHCUnits.Size = New System.Drawing.Size(74, 17)
        Me.lblCHCUnits.TabIndex = 10
        Me.lblCHCUnits.Text = "Ch C Units"
        '
        'lblCHBUnits
        '
        Me.lblCHBUnits.AutoSize = True
        Me.lblCHBUnits.Location = New System.Drawing.Point(227, 74)
        Me.lblCHBUnits.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHBUnits.Name = "lblCHBUnits"
        Me.lblCHBUnits.Size = New System.Drawing.Size(74, 17)
        Me.lblCHBUnits.TabIndex = 9
        Me.lblCHBUnits.Text = "Ch B Units"
        '
        'cboUnits
        '
        Me.cboUnits.FormattingEnabled = True
        Me.cboUnits.Items.AddRange(New Object() {"Pound", "Kilogram", "Ounce", "Gram", "Ton", "Metric Ton", "Custom"})
        Me.cboUnits.Location = New System.Drawing.Point(227, 37)
        Me.cboUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.cboUnits.Name = "cboUnits"
        Me.cboUnits.Size = New System.Drawing.Size(105, 24)
        Me.cboUnits.TabIndex = 8
        Me.cboUnits.Visible = False
        '
        'lblDisplayIntensity
        '
        Me.lblDisplayIntensity.AutoSize = True
        Me.lblDisplayIntensity.Location = New System.Drawing.Point(27, 129)
        Me.lblDisplayIntensity.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDisplayIntensity.Name = "lblDisplayIntensity"
        Me.lblDisplayIntensity.Size = New System.Drawing.Size(110, 17)
        Me.lblDisplayIntensity.TabIndex = 7
        Me.lblDisplayIntensity.Text = "Display Intensity"
        '
        'lblEngUnits
        '
        Me.lblEngUnits.AutoSize = True
        Me.lblEngUnits.Location = New System.Drawing.Point(227, 18)
        Me.lblEngUnits.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEngUnits.Name = "lblEngUnits"
        Me.lblEngUnits.Size = New System.Drawing.Size(40, 17)
        Me.lblEngUnits.TabIndex = 6
        Me.lblEngUnits.Text = "Units"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(27, 74)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(97, 17)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "Line 2 Display"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(27, 18)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(97, 17)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Line 1 Display"
        '
        'cboDisplayIntensity
        '
        Me.cboDisplayIntensity.FormattingEnabled = True
        Me.cboDisplayIntensity.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.cboDisplayIntensity.Location = New System.Drawing.Point(133, 135)
        Me.cboDisplayIntensity.Margin = New System.Windows.Forms.Padding(4)
        Me.cboDisplayIntensity.Name = "cboDisplayIntensity"
        Me.cboDisplayIntensity.Size = New System.Drawing.Size(105, 24)
        Me.cboDisplayIntensity.TabIndex = 3
        '
        'cboSmallDisplay
        '
        Me.cboSmallDisplay.FormattingEnabled = True
        Me.cboSmallDisplay.Items.AddRange(New Object() {"None"})
        Me.cboSmallDisplay.Location = New System.Drawing.Point(27, 92)
        Me.cboSmallDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.cboSmallDisplay.Name = "cboSmallDisplay"
        Me.cboSmallDisplay.Size = New System.Drawing.Size(177, 24)
        Me.cboSmallDisplay.TabIndex = 1
        '
        'cboMainDisplay
        '
        Me.cboMainDisplay.FormattingEnabled = True
        Me.cboMainDisplay.Items.AddRange(New Object() {"None"})
        Me.cboMainDisplay.Location = New System.Drawing.Point(27, 37)
        Me.cboMainDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.cboMainDisplay.Name = "cboMainDisplay"
        Me.cboMainDisplay.Size = New System.Drawing.Size(99, 24)
        Me.cboMainDisplay.TabIndex = 0
        '
        'panTempInType
        '
        Me.panTempInType.BackColor = System.Drawing.SystemColors.Control
        Me.panTempInType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTempInType.Controls.Add(Me.radTCType)
        Me.panTempInType.Controls.Add(Me.radRTDType)
        Me.panTempInType.Controls.Add(Me.cboRTDType)
        Me.panTempInType.Controls.Add(Me.Label3)
        Me.panTempInType.Controls.Add(Me.cboDegC_F)
        Me.panTempInType.Controls.Add(Me.lblSensorType)
        Me.panTempInType.Controls.Add(Me.cboTCType)
        Me.panTempInType.Enabled = False
        Me.panTempInType.Location = New System.Drawing.Point(40, 31)
        Me.panTempInType.Margin = New System.Windows.Forms.Padding(4)
        Me.panTempInType.Name = "panTempInType"
        Me.panTempInType.Size = New System.Drawing.Size(186, 227)
        Me.panTempInType.TabIndex = 22
        Me.panTempInType.Visible = False
        '
        'radTCType
        '
        Me.radTCType.AutoSize = True
        Me.radTCType.Location = New System.Drawing.Point(33, 18)
        Me.radTCType.Margin = New System.Windows.Forms.Padding(4)
        Me.radTCType.Name = "radTCType"
        Me.radTCType.Size = New System.Drawing.Size(120, 21)
        Me.radTCType.TabIndex = 9
        Me.radTCType.TabStop = True
        Me.radTCType.Text = "Thermocouple"
        Me.radTCType.UseVisualStyleBackColor = True
        '
        'radRTDType
        '
        Me.radRTDType.AutoSize = True
        Me.radRTDType.Location = New System.Drawing.Point(33, 55)
        Me.radRTDType.Margin = New System.Windows.Forms.Padding(4)
        Me.radRTDType.Name = "radRTDType"
        Me.radRTDType.Size = New System.Drawing.Size(58, 21)
        Me.radRTDType.TabIndex = 8
        Me.radRTDType.TabStop = True
        Me.radRTDType.Text = "RTD"
        Me.radRTDType.UseVisualStyleBackColor = True
        '
        'cboRTDType
        '
        Me.cboRTDType.FormattingEnabled = True
        Me.cboRTDType.Items.AddRange(New Object() {"None"})
        Me.cboRTDType.Location = New System.Drawing.Point(20, 117)
        Me.cboRTDType.Margin = New System.Windows.Forms.Padding(4)
        Me.cboRTDType.Name = "cboRTDType"
        Me.cboRTDType.Size = New System.Drawing.Size(139, 24)
        Me.cboRTDType.TabIndex = 7
        Me.cboRTDType.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 154)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Degrees C or F"
        '
        'cboDegC_F
        '
        Me.cboDegC_F.FormattingEnabled = True
        Me.cboDegC_F.Items.AddRange(New Object() {"Degrees C", "Degrees F"})
        Me.cboDegC_F.Location = New System.Drawing.Point(20, 175)
        Me.cboDegC_F.Margin = New System.Windows.Forms.Padding(4)
        Me.cboDegC_F.Name = "cboDegC_F"
        Me.cboDegC_F.Size = New System.Drawing.Size(139, 24)
        Me.cboDegC_F.TabIndex = 5
        '
        'lblSensorType
        '
        Me.lblSensorType.AutoSize = True
        Me.lblSensorType.Location = New System.Drawing.Point(20, 92)
        Me.lblSensorType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSensorType.Name = "lblSensorType"
        Me.lblSensorType.Size = New System.Drawing.Size(62, 17)
        Me.lblSensorType.TabIndex = 4
        Me.lblSensorType.Text = "TC Type"
        '
        'cboTCType
        '
        Me.cboTCType.FormattingEnabled = True
        Me.cboTCType.Items.AddRange(New Object() {"None"})
        Me.cboTCType.Location = New System.Drawing.Point(20, 117)
        Me.cboTCType.Margin = New System.Windows.Forms.Padding(4)
        Me.cboTCType.Name = "cboTCType"
        Me.cboTCType.Size = New System.Drawing.Size(139, 24)
        Me.cboTCType.TabIndex = 3
        Me.cboTCType.Visible = False
        '
        'panInfo
        '
        Me.panInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panInfo.Controls.Add(Me.txtSfwrID)
        Me.panInfo.Controls.Add(Me.Label25)
        Me.panInfo.Controls.Add(Me.txtSerNum)
        Me.panInfo.Controls.Add(Me.Label26)
        Me.panInfo.Controls.Add(Me.txtSfwrRev)
        Me.panInfo.Location = New System.Drawing.Point(260, 412)
        Me.panInfo.Margin = New System.Windows.Forms.Padding(4)
        Me.panInfo.Name = "panInfo"
        Me.panInfo.Size = New System.Drawing.Size(373, 92)
        Me.panInfo.TabIndex = 33
        '
        'txtSfwrID
        '
        Me.txtSfwrID.Location = New System.Drawing.Point(160, 98)
        Me.txtSfwrID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSfwrID.Name = "txtSfwrID"
        Me.txtSfwrID.ReadOnly = True
        Me.txtSfwrID.Size = New System.Drawing.Size(145, 22)
        Me.txtSfwrID.TabIndex = 23
        Me.txtSfwrID.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(20, 80)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(98, 17)
        Me.Label25.TabIndex = 22
        Me.Label25.Text = "Serial Number"
        Me.Label25.Visible = False
        '
        'txtSerNum
        '
        Me.txtSerNum.Location = New System.Drawing.Point(133, 74)
        Me.txtSerNum.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSerNum.Name = "txtSerNum"
        Me.txtSerNum.ReadOnly = True
        Me.txtSerNum.Size = New System.Drawing.Size(199, 22)
        Me.txtSerNum.TabIndex = 21
        Me.txtSerNum.Text = "ABCDEFGGGGGGGGGH"
        Me.txtSerNum.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(20, 31)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(123, 17)
        Me.Label26.TabIndex = 20
        Me.Label26.Text = "Firmware Revision"
        '
        'txtSfwrRev
        '
        Me.txtSfwrRev.Location = New System.Drawing.Point(193, 25)
        Me.txtSfwrRev.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSfwrRev.Name = "txtSfwrRev"
        Me.txtSfwrRev.ReadOnly = True
        Me.txtSfwrRev.Size = New System.Drawing.Size(139, 22)
        Me.txtSfwrRev.TabIndex = 0
        '
        'panAoutScale
        '
        Me.panAoutScale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panAoutScale.Controls.Add(Me.txtAoutOutput_2)
        Me.panAoutScale.Controls.Add(Me.txtAoutDisp_2)
        Me.panAoutScale.Controls.Add(Me.txtAoutOutput_1)
        Me.panAoutScale.Controls.Add(Me.txtAoutDisp_1)
        Me.panAoutScale.Controls.Add(Me.Label10)
        Me.panAoutScale.Controls.Add(Me.Label12)
        Me.panAoutScale.Controls.Add(Me.Label13)
        Me.panAoutScale.Controls.Add(Me.Label14)
        Me.panAoutScale.Controls.Add(Me.lblAOut2)
        Me.panAoutScale.Controls.Add(Me.lblAOut1)
        Me.panAoutScale.Location = New System.Drawing.Point(260, 203)
        Me.panAoutScale.Margin = New System.Windows.Forms.Padding(4)
        Me.panAoutScale.Name = "panAoutScale"
        Me.panAoutScale.Size = New System.Drawing.Size(373, 141)
        Me.panAoutScale.TabIndex = 20
        '
        'txtAoutOutput_2
        '
        Me.txtAoutOutput_2.Location = New System.Drawing.Point(193, 95)
        Me.txtAoutOutput_2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAoutOutput_2.Name = "txtAoutOutput_2"
        Me.txtAoutOutput_2.Size = New System.Drawing.Size(89, 22)
        Me.txtAoutOutput_2.TabIndex = 13
        '
        'txtAoutDisp_2
        '
        Me.txtAoutDisp_2.Location = New System.Drawing.Point(37, 97)
        Me.txtAoutDisp_2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAoutDisp_2.Name = "txtAoutDisp_2"
        Me.txtAoutDisp_2.Size = New System.Drawing.Size(99, 22)
        Me.txtAoutDisp_2.TabIndex = 12
        '
        'txtAoutOutput_1
        '
        Me.txtAoutOutput_1.Location = New System.Drawing.Point(177, 38)
        Me.txtAoutOutput_1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAoutOutput_1.Name = "txtAoutOutput_1"
        Me.txtAoutOutput_1.Size = New System.Drawing.Size(89, 22)
        Me.txtAoutOutput_1.TabIndex = 11
        '
        'txtAoutDisp_1
        '
        Me.txtAoutDisp_1.Location = New System.Drawing.Point(31, 38)
        Me.txtAoutDisp_1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAoutDisp_1.Name = "txtAoutDisp_1"
        Me.txtAoutDisp_1.Size = New System.Drawing.Size(105, 22)
        Me.txtAoutDisp_1.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(173, 74)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 17)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Output 2 Value"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(173, 18)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(103, 17)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Output 1 Value"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(33, 74)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(106, 17)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Display 2 Value"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(33, 18)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(106, 17)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Display 1 Value"
        '
        'lblAOut2
        '
        Me.lblAOut2.AutoSize = True
        Me.lblAOut2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAOut2.Location = New System.Drawing.Point(293, 98)
        Me.lblAOut2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAOut2.Name = "lblAOut2"
        Me.lblAOut2.Size = New System.Drawing.Size(34, 20)
        Me.lblAOut2.TabIndex = 5
        Me.lblAOut2.Text = "mA"
        '
        'lblAOut1
        '
        Me.lblAOut1.AutoSize = True
        Me.lblAOut1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAOut1.Location = New System.Drawing.Point(293, 43)
        Me.lblAOut1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAOut1.Name = "lblAOut1"
        Me.lblAOut1.Size = New System.Drawing.Size(34, 20)
        Me.lblAOut1.TabIndex = 4
        Me.lblAOut1.Text = "mA"
        '
        'Programming
        '
        Me.Programming.BackColor = System.Drawing.SystemColors.Control
        Me.Programming.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Programming.Controls.Add(Me.lblProgTab)
        Me.Programming.Controls.Add(Me.panProg)
        Me.Programming.Location = New System.Drawing.Point(4, 22)
        Me.Programming.Margin = New System.Windows.Forms.Padding(4)
        Me.Programming.Name = "Programming"
        Me.Programming.Padding = New System.Windows.Forms.Padding(4)
        Me.Programming.Size = New System.Drawing.Size(1052, 577)
        Me.Programming.TabIndex = 1
        Me.Programming.Text = "Programming"
        '
        'lblProgTab
        '
        Me.lblProgTab.AutoSize = True
        Me.lblProgTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgTab.Location = New System.Drawing.Point(40, 6)
        Me.lblProgTab.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProgTab.Name = "lblProgTab"
        Me.lblProgTab.Size = New System.Drawing.Size(179, 20)
        Me.lblProgTab.TabIndex = 9
        Me.lblProgTab.Text = "PDxxx Programming"
        '
        'panProg
        '
        Me.panProg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panProg.Controls.Add(Me.tabKFactor)
        Me.panProg.Controls.Add(Me.lblKFactor)
        Me.panProg.Controls.Add(Me.tabDualTotalizer)
        Me.panProg.Controls.Add(Me.lblTotalOpts)
        Me.panProg.Controls.Add(Me.lblScale)
        Me.panProg.Controls.Add(Me.panKFactor)
    End Sub
End Class
