Partial Class MVConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()

        '
        'panProg
        '
        Me.panProg.Controls.Add(Me.panTotalizer)
        Me.panProg.Controls.Add(Me.panScale)
        Me.panProg.Location = New System.Drawing.Point(20, 18)
        Me.panProg.Margin = New System.Windows.Forms.Padding(4)
        Me.panProg.Name = "panProg"
        Me.panProg.Size = New System.Drawing.Size(1006, 535)
        Me.panProg.TabIndex = 8
        '
        'tabKFactor
        '
        Me.tabKFactor.Controls.Add(Me.tabCHAKFact)
        Me.tabKFactor.Controls.Add(Me.tabCHBKFact)
        Me.tabKFactor.Location = New System.Drawing.Point(623, 9)
        Me.tabKFactor.Margin = New System.Windows.Forms.Padding(4)
        Me.tabKFactor.Name = "tabKFactor"
        Me.tabKFactor.SelectedIndex = 0
        Me.tabKFactor.Size = New System.Drawing.Size(147, 261)
        Me.tabKFactor.TabIndex = 32
        '
        'tabCHAKFact
        '
        Me.tabCHAKFact.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHAKFact.Controls.Add(Me.lblCHAMeterinUserCal)
        Me.tabCHAKFact.Controls.Add(Me.Label117)
        Me.tabCHAKFact.Controls.Add(Me.Label113)
        Me.tabCHAKFact.Controls.Add(Me.Label114)
        Me.tabCHAKFact.Location = New System.Drawing.Point(4, 25)
        Me.tabCHAKFact.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHAKFact.Name = "tabCHAKFact"
        Me.tabCHAKFact.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHAKFact.Size = New System.Drawing.Size(139, 232)
        Me.tabCHAKFact.TabIndex = 0
        Me.tabCHAKFact.Text = "Ch A"
        '
        'lblCHAMeterinUserCal
        '
        Me.lblCHAMeterinUserCal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCHAMeterinUserCal.Location = New System.Drawing.Point(25, 185)
        Me.lblCHAMeterinUserCal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHAMeterinUserCal.Name = "lblCHAMeterinUserCal"
        Me.lblCHAMeterinUserCal.Size = New System.Drawing.Size(85, 34)
        Me.lblCHAMeterinUserCal.TabIndex = 44
        Me.lblCHAMeterinUserCal.Text = "Meter is in User Cal"
        Me.lblCHAMeterinUserCal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCHAMeterinUserCal.Visible = False
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(33, 121)
        Me.Label117.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(61, 17)
        Me.Label117.TabIndex = 41
        Me.Label117.Text = "K Factor"
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(25, 62)
        Me.Label113.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(24, 17)
        Me.Label113.TabIndex = 37
        Me.Label113.Text = "Or"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label114.Location = New System.Drawing.Point(12, 10)
        Me.Label114.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(105, 17)
        Me.Label114.TabIndex = 36
        Me.Label114.Text = "Select to Use"
        '
        'tabCHBKFact
        '
        Me.tabCHBKFact.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBKFact.Controls.Add(Me.lblCHBMeterinUserCal)
        Me.tabCHBKFact.Controls.Add(Me.Label115)
        Me.tabCHBKFact.Controls.Add(Me.Label83)
        Me.tabCHBKFact.Controls.Add(Me.radCHBSelKFactMode)
        Me.tabCHBKFact.Controls.Add(Me.radCHBSelScaleMode)
        Me.tabCHBKFact.Controls.Add(Me.Label84)
        Me.tabCHBKFact.Controls.Add(Me.txtCHBKFactor)
        Me.tabCHBKFact.Location = New System.Drawing.Point(4, 25)
        Me.tabCHBKFact.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHBKFact.Name = "tabCHBKFact"
        Me.tabCHBKFact.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHBKFact.Size = New System.Drawing.Size(139, 232)
        Me.tabCHBKFact.TabIndex = 1
        Me.tabCHBKFact.Text = "Ch B"
        '
        'lblCHBMeterinUserCal
        '
        Me.lblCHBMeterinUserCal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCHBMeterinUserCal.Location = New System.Drawing.Point(25, 185)
        Me.lblCHBMeterinUserCal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHBMeterinUserCal.Name = "lblCHBMeterinUserCal"
        Me.lblCHBMeterinUserCal.Size = New System.Drawing.Size(85, 34)
        Me.lblCHBMeterinUserCal.TabIndex = 43
        Me.lblCHBMeterinUserCal.Text = "Meter is in User Cal"
        Me.lblCHBMeterinUserCal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCHBMeterinUserCal.Visible = False
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(33, 121)
        Me.Label115.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(61, 17)
        Me.Label115.TabIndex = 40
        Me.Label115.Text = "K Factor"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(25, 62)
        Me.Label83.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(24, 17)
        Me.Label83.TabIndex = 39
        Me.Label83.Text = "Or"
        '
        'radCHBSelKFactMode
        '
        Me.radCHBSelKFactMode.AutoSize = True
        Me.radCHBSelKFactMode.Location = New System.Drawing.Point(27, 84)
        Me.radCHBSelKFactMode.Margin = New System.Windows.Forms.Padding(4)
        Me.radCHBSelKFactMode.Name = "radCHBSelKFactMode"
        Me.radCHBSelKFactMode.Size = New System.Drawing.Size(82, 21)
        Me.radCHBSelKFactMode.TabIndex = 38
        Me.radCHBSelKFactMode.TabStop = True
        Me.radCHBSelKFactMode.Text = "K Factor"
        Me.radCHBSelKFactMode.UseVisualStyleBackColor = True
        '
        'radCHBSelScaleMode
        '
        Me.radCHBSelScaleMode.AutoSize = True
        Me.radCHBSelScaleMode.Location = New System.Drawing.Point(27, 36)
        Me.radCHBSelScaleMode.Margin = New System.Windows.Forms.Padding(4)
        Me.radCHBSelScaleMode.Name = "radCHBSelScaleMode"
        Me.radCHBSelScaleMode.Size = New System.Drawing.Size(64, 21)
        Me.radCHBSelScaleMode.TabIndex = 37
        Me.radCHBSelScaleMode.TabStop = True
        Me.radCHBSelScaleMode.Text = "Scale"
        Me.radCHBSelScaleMode.UseVisualStyleBackColor = True
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.Location = New System.Drawing.Point(12, 10)
        Me.Label84.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(105, 17)
        Me.Label84.TabIndex = 36
        Me.Label84.Text = "Select to Use"
        '
        'txtCHBKFactor
        '
        Me.txtCHBKFactor.Location = New System.Drawing.Point(23, 140)
        Me.txtCHBKFactor.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBKFactor.Name = "txtCHBKFactor"
        Me.txtCHBKFactor.Size = New System.Drawing.Size(88, 22)
        Me.txtCHBKFactor.TabIndex = 10
        '
        'lblKFactor
        '
        Me.lblKFactor.AutoSize = True
        Me.lblKFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKFactor.Location = New System.Drawing.Point(731, 14)
        Me.lblKFactor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKFactor.Name = "lblKFactor"
        Me.lblKFactor.Size = New System.Drawing.Size(127, 17)
        Me.lblKFactor.TabIndex = 26
        Me.lblKFactor.Text = "Input Calibration"
        Me.lblKFactor.Visible = False
        '
        'tabDualTotalizer
        '
        Me.tabDualTotalizer.Controls.Add(Me.tabCHATotal)
        Me.tabDualTotalizer.Controls.Add(Me.tabCHBTotal)
        Me.tabDualTotalizer.Location = New System.Drawing.Point(729, 356)
        Me.tabDualTotalizer.Margin = New System.Windows.Forms.Padding(4)
        Me.tabDualTotalizer.Name = "tabDualTotalizer"
        Me.tabDualTotalizer.SelectedIndex = 0
        Me.tabDualTotalizer.Size = New System.Drawing.Size(913, 153)
        Me.tabDualTotalizer.TabIndex = 27
        '
        'tabCHATotal
        '
        Me.tabCHATotal.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHATotal.Controls.Add(Me.Label58)
        Me.tabCHATotal.Controls.Add(Me.Label59)
        Me.tabCHATotal.Controls.Add(Me.Label60)
        Me.tabCHATotal.Controls.Add(Me.Label61)
        Me.tabCHATotal.Controls.Add(Me.Label53)
        Me.tabCHATotal.Controls.Add(Me.Label54)
        Me.tabCHATotal.Controls.Add(Me.Label55)
        Me.tabCHATotal.Controls.Add(Me.lblCHATotResetMode)
        Me.tabCHATotal.Controls.Add(Me.Label57)
        Me.tabCHATotal.Controls.Add(Me.ShapeContainer3)
        Me.tabCHATotal.Location = New System.Drawing.Point(4, 25)
        Me.tabCHATotal.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHATotal.Name = "tabCHATotal"
        Me.tabCHATotal.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHATotal.Size = New System.Drawing.Size(905, 124)
        Me.tabCHATotal.TabIndex = 0
        Me.tabCHATotal.Text = "Totalizer Options Chan A"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(839, 91)
        Me.Label58.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(32, 17)
        Me.Label58.TabIndex = 26
        Me.Label58.Text = "Sec"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(705, 66)
        Me.Label59.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(138, 17)
        Me.Label59.TabIndex = 25
        Me.Label59.Text = "G-Time Delay (Auto)"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(552, 66)
        Me.Label60.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(140, 17)
        Me.Label60.TabIndex = 24
        Me.Label60.Text = "G-Total Conv. Factor"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(705, 11)
        Me.Label61.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(136, 17)
        Me.Label61.TabIndex = 23
        Me.Label61.Text = "G-Total Reset Mode"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(337, 91)
        Me.Label53.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(32, 17)
        Me.Label53.TabIndex = 17
        Me.Label53.Text = "Sec"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(204, 66)
        Me.Label54.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(122, 17)
        Me.Label54.TabIndex = 16
        Me.Label54.Text = "Time Delay (Auto)"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(51, 66)
        Me.Label55.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(124, 17)
        Me.Label55.TabIndex = 15
        Me.Label55.Text = "Total Conv. Factor"
        '
        'lblCHATotResetMode
        '
        Me.lblCHATotResetMode.AutoSize = True
        Me.lblCHATotResetMode.Location = New System.Drawing.Point(204, 11)
        Me.lblCHATotResetMode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHATotResetMode.Name = "lblCHATotResetMode"
        Me.lblCHATotResetMode.Size = New System.Drawing.Size(120, 17)
        Me.lblCHATotResetMode.TabIndex = 14
        Me.lblCHATotResetMode.Text = "Total Reset Mode"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(75, 11)
        Me.Label57.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(75, 17)
        Me.Label57.TabIndex = 13
        Me.Label57.Text = "Time Base"
        '
        'ShapeContainer3
        '
        Me.ShapeContainer3.Location = New System.Drawing.Point(4, 4)
        Me.ShapeContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer3.Name = "ShapeContainer3"
        Me.ShapeContainer3.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape3})
        Me.ShapeContainer3.Size = New System.Drawing.Size(897, 116)
        Me.ShapeContainer3.TabIndex = 2
        Me.ShapeContainer3.TabStop = False
        '
        'LineShape3
        '
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 332
        Me.LineShape3.X2 = 332
        Me.LineShape3.Y1 = 13
        Me.LineShape3.Y2 = 86
        '
        'tabCHBTotal
        '
        Me.tabCHBTotal.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBTotal.Controls.Add(Me.Label76)
        Me.tabCHBTotal.Controls.Add(Me.Label77)
        Me.tabCHBTotal.Controls.Add(Me.Label78)
        Me.tabCHBTotal.Controls.Add(Me.Label79)
        Me.tabCHBTotal.Controls.Add(Me.txtCHBGTotalDelay)
        Me.tabCHBTotal.Controls.Add(Me.txtCHBGTotalConvFact)
        Me.tabCHBTotal.Controls.Add(Me.cboCHBGTotalResetMode)
        Me.tabCHBTotal.Controls.Add(Me.Label71)
        Me.tabCHBTotal.Controls.Add(Me.Label72)
        Me.tabCHBTotal.Controls.Add(Me.Label73)
        Me.tabCHBTotal.Controls.Add(Me.Label74)
        Me.tabCHBTotal.Controls.Add(Me.Label75)
        Me.tabCHBTotal.Controls.Add(Me.txtCHBTotalDelay)
        Me.tabCHBTotal.Controls.Add(Me.txtCHBTotalConvFact)
        Me.tabCHBTotal.Controls.Add(Me.cboCHBTotalResetMode)
        Me.tabCHBTotal.Controls.Add(Me.cboCHBTotalTimeBase)
        Me.tabCHBTotal.Controls.Add(Me.ShapeContainer4)
        Me.tabCHBTotal.Location = New System.Drawing.Point(4, 25)
        Me.tabCHBTotal.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHBTotal.Name = "tabCHBTotal"
        Me.tabCHBTotal.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHBTotal.Size = New System.Drawing.Size(905, 124)
        Me.tabCHBTotal.TabIndex = 1
        Me.tabCHBTotal.Text = "Totalizer Options Chan B"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(839, 91)
        Me.Label76.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(32, 17)
        Me.Label76.TabIndex = 35
        Me.Label76.Text = "Sec"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(705, 66)
        Me.Label77.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(138, 17)
        Me.Label77.TabIndex = 34
        Me.Label77.Text = "G-Time Delay (Auto)"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(552, 66)
        Me.Label78.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(140, 17)
        Me.Label78.TabIndex = 33
        Me.Label78.Text = "G-Total Conv. Factor"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(705, 11)
        Me.Label79.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(136, 17)
        Me.Label79.TabIndex = 32
        Me.Label79.Text = "G-Total Reset Mode"
        '
        'txtCHBGTotalDelay
        '
        Me.txtCHBGTotalDelay.Location = New System.Drawing.Point(705, 85)
        Me.txtCHBGTotalDelay.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBGTotalDelay.Name = "txtCHBGTotalDelay"
        Me.txtCHBGTotalDelay.Size = New System.Drawing.Size(132, 22)
        Me.txtCHBGTotalDelay.TabIndex = 30
        '
        'txtCHBGTotalConvFact
        '
        Me.txtCHBGTotalConvFact.Location = New System.Drawing.Point(552, 85)
        Me.txtCHBGTotalConvFact.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBGTotalConvFact.Name = "txtCHBGTotalConvFact"
        Me.txtCHBGTotalConvFact.Size = New System.Drawing.Size(132, 22)
        Me.txtCHBGTotalConvFact.TabIndex = 29
        '
        'cboCHBGTotalResetMode
        '
        Me.cboCHBGTotalResetMode.FormattingEnabled = True
        Me.cboCHBGTotalResetMode.Items.AddRange(New Object() {"Auto", "Manual"})
        Me.cboCHBGTotalResetMode.Location = New System.Drawing.Point(705, 30)
        Me.cboCHBGTotalResetMode.Margin = New System.Windows.Forms.Padding(4)
        Me.cboCHBGTotalResetMode.Name = "cboCHBGTotalResetMode"
        Me.cboCHBGTotalResetMode.Size = New System.Drawing.Size(132, 24)
        Me.cboCHBGTotalResetMode.TabIndex = 28
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(337, 91)
        Me.Label71.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(32, 17)
        Me.Label71.TabIndex = 26
        Me.Label71.Text = "Sec"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(204, 66)
        Me.Label72.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(122, 17)
        Me.Label72.TabIndex = 25
        Me.Label72.Text = "Time Delay (Auto)"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(51, 66)
        Me.Label73.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(124, 17)
        Me.Label73.TabIndex = 24
        Me.Label73.Text = "Total Conv. Factor"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(204, 11)
        Me.Label74.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(120, 17)
        Me.Label74.TabIndex = 23
        Me.Label74.Text = "Total Reset Mode"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(75, 11)
        Me.Label75.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(75, 17)
        Me.Label75.TabIndex = 22
        Me.Label75.Text = "Time Base"
        '
        'txtCHBTotalDelay
        '
        Me.txtCHBTotalDelay.Location = New System.Drawing.Point(204, 85)
        Me.txtCHBTotalDelay.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBTotalDelay.Name = "txtCHBTotalDelay"
        Me.txtCHBTotalDelay.Size = New System.Drawing.Size(132, 22)
        Me.txtCHBTotalDelay.TabIndex = 21
        '
        'txtCHBTotalConvFact
        '
        Me.txtCHBTotalConvFact.Location = New System.Drawing.Point(49, 85)
        Me.txtCHBTotalConvFact.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBTotalConvFact.Name = "txtCHBTotalConvFact"
        Me.txtCHBTotalConvFact.Size = New System.Drawing.Size(132, 22)
        Me.txtCHBTotalConvFact.TabIndex = 20
        '
        'cboCHBTotalResetMode
        '
        Me.cboCHBTotalResetMode.FormattingEnabled = True
        Me.cboCHBTotalResetMode.Items.AddRange(New Object() {"Auto", "Manual"})
        Me.cboCHBTotalResetMode.Location = New System.Drawing.Point(204, 30)
        Me.cboCHBTotalResetMode.Margin = New System.Windows.Forms.Padding(4)
        Me.cboCHBTotalResetMode.Name = "cboCHBTotalResetMode"
        Me.cboCHBTotalResetMode.Size = New System.Drawing.Size(132, 24)
        Me.cboCHBTotalResetMode.TabIndex = 19
        '
        'cboCHBTotalTimeBase
        '
        Me.cboCHBTotalTimeBase.FormattingEnabled = True
        Me.cboCHBTotalTimeBase.Items.AddRange(New Object() {"Seconds", "Minutes", "Hours", "Days"})
        Me.cboCHBTotalTimeBase.Location = New System.Drawing.Point(49, 30)
        Me.cboCHBTotalTimeBase.Margin = New System.Windows.Forms.Padding(4)
        Me.cboCHBTotalTimeBase.Name = "cboCHBTotalTimeBase"
        Me.cboCHBTotalTimeBase.Size = New System.Drawing.Size(132, 24)
        Me.cboCHBTotalTimeBase.TabIndex = 18
        '
        'ShapeContainer4
        '
        Me.ShapeContainer4.Location = New System.Drawing.Point(4, 4)
        Me.ShapeContainer4.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer4.Name = "ShapeContainer4"
        Me.ShapeContainer4.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape4})
        Me.ShapeContainer4.Size = New System.Drawing.Size(897, 116)
        Me.ShapeContainer4.TabIndex = 36
        Me.ShapeContainer4.TabStop = False
        '
        'LineShape4
        '
        Me.LineShape4.Name = "LineShape4"
        Me.LineShape4.X1 = 332
        Me.LineShape4.X2 = 332
        Me.LineShape4.Y1 = 10
        Me.LineShape4.Y2 = 83
        '
        'lblTotalOpts
        '
        Me.lblTotalOpts.AutoSize = True
        Me.lblTotalOpts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalOpts.Location = New System.Drawing.Point(47, 363)
        Me.lblTotalOpts.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalOpts.Name = "lblTotalOpts"
        Me.lblTotalOpts.Size = New System.Drawing.Size(133, 17)
        Me.lblTotalOpts.TabIndex = 5
        Me.lblTotalOpts.Text = "Totalizer Options"
        Me.lblTotalOpts.Visible = False
        '
        'lblScale
        '
        Me.lblScale.AutoSize = True
        Me.lblScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScale.Location = New System.Drawing.Point(48, 14)
        Me.lblScale.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.Size = New System.Drawing.Size(102, 17)
        Me.lblScale.TabIndex = 9
        Me.lblScale.Text = "Scale Values"
        Me.lblScale.Visible = False
        '
        'panKFactor
        '
        Me.panKFactor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panKFactor.Controls.Add(Me.txtKFactor)
        Me.panKFactor.Controls.Add(Me.radSelKFactMode)
        Me.panKFactor.Controls.Add(Me.radSelScaleMode)
        Me.panKFactor.Controls.Add(Me.lblMeterinUserCal)
        Me.panKFactor.Controls.Add(Me.Label116)
        Me.panKFactor.Controls.Add(Me.Label112)
        Me.panKFactor.Controls.Add(Me.Label111)
        Me.panKFactor.Enabled = False
        Me.panKFactor.Location = New System.Drawing.Point(839, 4)
        Me.panKFactor.Margin = New System.Windows.Forms.Padding(4)
        Me.panKFactor.Name = "panKFactor"
        Me.panKFactor.Size = New System.Drawing.Size(146, 243)
        Me.panKFactor.TabIndex = 25
        Me.panKFactor.Visible = False
        '
        'txtKFactor
        '
        Me.txtKFactor.Location = New System.Drawing.Point(23, 153)
        Me.txtKFactor.Margin = New System.Windows.Forms.Padding(4)
        Me.txtKFactor.Name = "txtKFactor"
        Me.txtKFactor.Size = New System.Drawing.Size(96, 22)
        Me.txtKFactor.TabIndex = 45
        '
        'radSelKFactMode
        '
        Me.radSelKFactMode.AutoSize = True
        Me.radSelKFactMode.Location = New System.Drawing.Point(20, 84)
        Me.radSelKFactMode.Margin = New System.Windows.Forms.Padding(4)
        Me.radSelKFactMode.Name = "radSelKFactMode"
        Me.radSelKFactMode.Size = New System.Drawing.Size(82, 21)
        Me.radSelKFactMode.TabIndex = 44
        Me.radSelKFactMode.TabStop = True
        Me.radSelKFactMode.Text = "K Factor"
        Me.radSelKFactMode.UseVisualStyleBackColor = True
        '
        'radSelScaleMode
        '
        Me.radSelScaleMode.AutoSize = True
        Me.radSelScaleMode.Location = New System.Drawing.Point(20, 39)
        Me.radSelScaleMode.Margin = New System.Windows.Forms.Padding(4)
        Me.radSelScaleMode.Name = "radSelScaleMode"
        Me.radSelScaleMode.Size = New System.Drawing.Size(64, 21)
        Me.radSelScaleMode.TabIndex = 43
        Me.radSelScaleMode.TabStop = True
        Me.radSelScaleMode.Text = "Scale"
        Me.radSelScaleMode.UseVisualStyleBackColor = True
        '
        'lblMeterinUserCal
        '
        Me.lblMeterinUserCal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeterinUserCal.Location = New System.Drawing.Point(25, 194)
        Me.lblMeterinUserCal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMeterinUserCal.Name = "lblMeterinUserCal"
        Me.lblMeterinUserCal.Size = New System.Drawing.Size(85, 34)
        Me.lblMeterinUserCal.TabIndex = 42
        Me.lblMeterinUserCal.Text = "Meter is in User Cal"
        Me.lblMeterinUserCal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMeterinUserCal.Visible = False
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(33, 121)
        Me.Label116.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(61, 17)
        Me.Label116.TabIndex = 41
        Me.Label116.Text = "K Factor"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(32, 64)
        Me.Label112.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(24, 17)
        Me.Label112.TabIndex = 35
        Me.Label112.Text = "Or"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label111.Location = New System.Drawing.Point(16, 14)
        Me.Label111.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(105, 17)
        Me.Label111.TabIndex = 32
        Me.Label111.Text = "Select to Use"
        '
        'panTotalizer
        '
        Me.panTotalizer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTotalizer.Controls.Add(Me.txtGTotalDelay)
        Me.panTotalizer.Controls.Add(Me.txtGTotalConvFact)
        Me.panTotalizer.Controls.Add(Me.txtTotalDelay)
        Me.panTotalizer.Controls.Add(Me.txtTotalConvFact)
        Me.panTotalizer.Controls.Add(Me.cboGTotalResetMode)
        Me.panTotalizer.Controls.Add(Me.cboGTotalTimeBase)
        Me.panTotalizer.Controls.Add(Me.cboTotalResetMode)
        Me.panTotalizer.Controls.Add(Me.cboTotalTimeBase)
        Me.panTotalizer.Controls.Add(Me.Label63)
        Me.panTotalizer.Controls.Add(Me.Label46)
        Me.panTotalizer.Controls.Add(Me.Label47)
        Me.panTotalizer.Controls.Add(Me.Label48)
        Me.panTotalizer.Controls.Add(Me.Label50)
        Me.panTotalizer.Controls.Add(Me.lblTotalDelay2)
        Me.panTotalizer.Controls.Add(Me.lblTotalDelay)
        Me.panTotalizer.Controls.Add(Me.Label43)
        Me.panTotalizer.Controls.Add(Me.lblTotResetMode)
        Me.panTotalizer.Controls.Add(Me.Label45)
        Me.panTotalizer.Controls.Add(Me.ShapeContainer1)
        Me.panTotalizer.Enabled = False
        Me.panTotalizer.Location = New System.Drawing.Point(43, 377)
        Me.panTotalizer.Margin = New System.Windows.Forms.Padding(4)
        Me.panTotalizer.Name = "panTotalizer"
        Me.panTotalizer.Size = New System.Drawing.Size(913, 137)
        Me.panTotalizer.TabIndex = 5
        Me.panTotalizer.Visible = False
        '
        'txtGTotalDelay
        '
        Me.txtGTotalDelay.Location = New System.Drawing.Point(716, 95)
        Me.txtGTotalDelay.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGTotalDelay.Name = "txtGTotalDelay"
        Me.txtGTotalDelay.Size = New System.Drawing.Size(132, 22)
        Me.txtGTotalDelay.TabIndex = 39
        '
        'txtGTotalConvFact
        '
        Me.txtGTotalConvFact.Location = New System.Drawing.Point(563, 95)
        Me.txtGTotalConvFact.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGTotalConvFact.Name = "txtGTotalConvFact"
        Me.txtGTotalConvFact.Size = New System.Drawing.Size(132, 22)
        Me.txtGTotalConvFact.TabIndex = 38
        '
        'txtTotalDelay
        '
        Me.txtTotalDelay.Location = New System.Drawing.Point(204, 95)
        Me.txtTotalDelay.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTotalDelay.Name = "txtTotalDelay"
        Me.txtTotalDelay.Size = New System.Drawing.Size(132, 22)
        Me.txtTotalDelay.TabIndex = 37
        '
        'txtTotalConvFact
        '
        Me.txtTotalConvFact.Location = New System.Drawing.Point(47, 94)
        Me.txtTotalConvFact.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTotalConvFact.Name = "txtTotalConvFact"
        Me.txtTotalConvFact.Size = New System.Drawing.Size(132, 22)
        Me.txtTotalConvFact.TabIndex = 36
        '
        'cboGTotalResetMode
        '
        Me.cboGTotalResetMode.FormattingEnabled = True
        Me.cboGTotalResetMode.Items.AddRange(New Object() {"Auto", "Manual"})
        Me.cboGTotalResetMode.Location = New System.Drawing.Point(717, 38)
        Me.cboGTotalResetMode.Margin = New System.Windows.Forms.Padding(4)
        Me.cboGTotalResetMode.Name = "cboGTotalResetMode"
        Me.cboGTotalResetMode.Size = New System.Drawing.Size(120, 24)
        Me.cboGTotalResetMode.TabIndex = 35
        '
        'cboGTotalTimeBase
        '
        Me.cboGTotalTimeBase.FormattingEnabled = True
        Me.cboGTotalTimeBase.Items.AddRange(New Object() {"Seconds", "Minutes", "Hours", "Days"})
        Me.cboGTotalTimeBase.Location = New System.Drawing.Point(557, 38)
        Me.cboGTotalTimeBase.Margin = New System.Windows.Forms.Padding(4)
        Me.cboGTotalTimeBase.Name = "cboGTotalTimeBase"
        Me.cboGTotalTimeBase.Size = New System.Drawing.Size(120, 24)
        Me.cboGTotalTimeBase.TabIndex = 34
        '
        'cboTotalResetMode
        '
        Me.cboTotalResetMode.FormattingEnabled = True
        Me.cboTotalResetMode.Items.AddRange(New Object() {"Auto", "Manual"})
        Me.cboTotalResetMode.Location = New System.Drawing.Point(204, 34)
        Me.cboTotalResetMode.Margin = New System.Windows.Forms.Padding(4)
        Me.cboTotalResetMode.Name = "cboTotalResetMode"
        Me.cboTotalResetMode.Size = New System.Drawing.Size(120, 24)
        Me.cboTotalResetMode.TabIndex = 33
        '
        'cboTotalTimeBase
        '
        Me.cboTotalTimeBase.FormattingEnabled = True
        Me.cboTotalTimeBase.Items.AddRange(New Object() {"Seconds", "Minutes", "Hours", "Days"})
        Me.cboTotalTimeBase.Location = New System.Drawing.Point(47, 34)
        Me.cboTotalTimeBase.Margin = New System.Windows.Forms.Padding(4)
        Me.cboTotalTimeBase.Name = "cboTotalTimeBase"
        Me.cboTotalTimeBase.Size = New System.Drawing.Size(120, 24)
        Me.cboTotalTimeBase.TabIndex = 32
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(560, 18)
        Me.Label63.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(127, 17)
        Me.Label63.TabIndex = 31
        Me.Label63.Text = "G-Total Time Base"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(847, 98)
        Me.Label46.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(32, 17)
        Me.Label46.TabIndex = 30
        Me.Label46.Text = "Sec"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(713, 74)
        Me.Label47.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(138, 17)
        Me.Label47.TabIndex = 29
        Me.Label47.Text = "G-Time Delay (Auto)"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(560, 74)
        Me.Label48.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(140, 17)
        Me.Label48.TabIndex = 28
        Me.Label48.Text = "G-Total Conv. Factor"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(713, 18)
        Me.Label50.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(136, 17)
        Me.Label50.TabIndex = 27
        Me.Label50.Text = "G-Total Reset Mode"
        '
        'lblTotalDelay2
        '
        Me.lblTotalDelay2.AutoSize = True
        Me.lblTotalDelay2.Location = New System.Drawing.Point(333, 98)
        Me.lblTotalDelay2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalDelay2.Name = "lblTotalDelay2"
        Me.lblTotalDelay2.Size = New System.Drawing.Size(32, 17)
        Me.lblTotalDelay2.TabIndex = 22
        Me.lblTotalDelay2.Text = "Sec"
        '
        'lblTotalDelay
        '
        Me.lblTotalDelay.AutoSize = True
        Me.lblTotalDelay.Location = New System.Drawing.Point(200, 74)
        Me.lblTotalDelay.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalDelay.Name = "lblTotalDelay"
        Me.lblTotalDelay.Size = New System.Drawing.Size(122, 17)
        Me.lblTotalDelay.TabIndex = 21
        Me.lblTotalDelay.Text = "Time Delay (Auto)"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(47, 74)
        Me.Label43.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(124, 17)
        Me.Label43.TabIndex = 20
        Me.Label43.Text = "Total Conv. Factor"
        '
        'lblTotResetMode
        '
        Me.lblTotResetMode.AutoSize = True
        Me.lblTotResetMode.Location = New System.Drawing.Point(200, 18)
        Me.lblTotResetMode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotResetMode.Name = "lblTotResetMode"
        Me.lblTotResetMode.Size = New System.Drawing.Size(120, 17)
        Me.lblTotResetMode.TabIndex = 19
        Me.lblTotResetMode.Text = "Total Reset Mode"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(47, 18)
        Me.Label45.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(111, 17)
        Me.Label45.TabIndex = 18
        Me.Label45.Text = "Total Time Base"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(911, 135)
        Me.ShapeContainer1.TabIndex = 3
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 337
        Me.LineShape1.X2 = 337
        Me.LineShape1.Y1 = 19
        Me.LineShape1.Y2 = 92
        '
        'panScale
        '
        Me.panScale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panScale.Controls.Add(Me.lblDP)
        Me.panScale.Controls.Add(Me.tabDP)
        Me.panScale.Controls.Add(Me.lblCHBNumbPoints)
        Me.panScale.Controls.Add(Me.cboNumCHBPoints)
        Me.panScale.Controls.Add(Me.dgvPrimaryScale)
        Me.panScale.Controls.Add(Me.dgvPV2Scale)
        Me.panScale.Controls.Add(Me.dgvPV2VScale)
        Me.panScale.Controls.Add(Me.panDP)
        Me.panScale.Controls.Add(Me.dgvPriVScale)
        Me.panScale.Controls.Add(Me.lblPV2NumbPoints)
        Me.panScale.Controls.Add(Me.lblPV2Scale)
        Me.panScale.Controls.Add(Me.lblPriScale)
        Me.panScale.Controls.Add(Me.cboNumPV2Points)
        Me.panScale.Controls.Add(Me.lblPVRateNumbPoints)
        Me.panScale.Controls.Add(Me.cboNumPriPoints)
        Me.panScale.Controls.Add(Me.panExcel)
        Me.panScale.Location = New System.Drawing.Point(43, 25)
        Me.panScale.Margin = New System.Windows.Forms.Padding(4)
        Me.panScale.Name = "panScale"
        Me.panScale.Size = New System.Drawing.Size(913, 326)
        Me.panScale.TabIndex = 8
        '
        'lblDP
        '
        Me.lblDP.AutoSize = True
        Me.lblDP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDP.Location = New System.Drawing.Point(329, 92)
        Me.lblDP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDP.Name = "lblDP"
        Me.lblDP.Size = New System.Drawing.Size(107, 17)
        Me.lblDP.TabIndex = 30
        Me.lblDP.Text = "Decimal Point"
        '
        'tabDP
        '
        Me.tabDP.Controls.Add(Me.tabCHADP)
        Me.tabDP.Controls.Add(Me.tabCHBDP)
        Me.tabDP.Controls.Add(Me.tacCHCDP)
        Me.tabDP.Location = New System.Drawing.Point(476, 81)
        Me.tabDP.Margin = New System.Windows.Forms.Padding(4)
        Me.tabDP.Name = "tabDP"
        Me.tabDP.SelectedIndex = 0
        Me.tabDP.Size = New System.Drawing.Size(193, 172)
        Me.tabDP.TabIndex = 33
        '
        'tabCHADP
        '
        Me.tabCHADP.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHADP.Location = New System.Drawing.Point(4, 25)
        Me.tabCHADP.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHADP.Name = "tabCHADP"
        Me.tabCHADP.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHADP.Size = New System.Drawing.Size(185, 143)
        Me.tabCHADP.TabIndex = 0
        Me.tabCHADP.Text = "Ch-A"
        '
        'tabCHBDP
        '
        Me.tabCHBDP.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBDP.Controls.Add(Me.lblCHBDP3)
        Me.tabCHBDP.Controls.Add(Me.lblCHBDP2)
        Me.tabCHBDP.Controls.Add(Me.lblCHBDP1)
        Me.tabCHBDP.Controls.Add(Me.cboCHBRateDP)
        Me.tabCHBDP.Controls.Add(Me.cboCHBGrandTotalDP)
        Me.tabCHBDP.Controls.Add(Me.cboCHBTotalDP)
        Me.tabCHBDP.Location = New System.Drawing.Point(4, 25)
        Me.tabCHBDP.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHBDP.Name = "tabCHBDP"
        Me.tabCHBDP.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHBDP.Size = New System.Drawing.Size(185, 143)
        Me.tabCHBDP.TabIndex = 1
        Me.tabCHBDP.Text = "Ch-B"
        '
        'lblCHBDP3
        '
        Me.lblCHBDP3.Location = New System.Drawing.Point(11, 94)
        Me.lblCHBDP3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHBDP3.Name = "lblCHBDP3"
        Me.lblCHBDP3.Size = New System.Drawing.Size(60, 33)
        Me.lblCHBDP3.TabIndex = 11
        Me.lblCHBDP3.Text = "Grand Total"
        Me.lblCHBDP3.Visible = False
        '
        'lblCHBDP2
        '
        Me.lblCHBDP2.AutoSize = True
        Me.lblCHBDP2.Location = New System.Drawing.Point(8, 60)
        Me.lblCHBDP2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHBDP2.Name = "lblCHBDP2"
        Me.lblCHBDP2.Size = New System.Drawing.Size(40, 17)
        Me.lblCHBDP2.TabIndex = 10
        Me.lblCHBDP2.Text = "Total"
        Me.lblCHBDP2.Visible = False
        '
        'lblCHBDP1
        '
        Me.lblCHBDP1.AutoSize = True
        Me.lblCHBDP1.Location = New System.Drawing.Point(8, 22)
        Me.lblCHBDP1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHBDP1.Name = "lblCHBDP1"
        Me.lblCHBDP1.Size = New System.Drawing.Size(38, 17)
        Me.lblCHBDP1.TabIndex = 9
        Me.lblCHBDP1.Text = "Rate"
        '
        'cboCHBRateDP
        '
        Me.cboCHBRateDP.FormattingEnabled = True
        Me.cboCHBRateDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        Me.cboCHBRateDP.Location = New System.Drawing.Point(76, 17)
        Me.cboCHBRateDP.Margin = New System.Windows.Forms.Padding(4)
        Me.cboCHBRateDP.Name = "cboCHBRateDP"
        Me.cboCHBRateDP.Size = New System.Drawing.Size(92, 24)
        Me.cboCHBRateDP.TabIndex = 8
        '
        'cboCHBGrandTotalDP
        '
        Me.cboCHBGrandTotalDP.Enabled = False
        Me.cboCHBGrandTotalDP.FormattingEnabled = True
        Me.cboCHBGrandTotalDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        Me.cboCHBGrandTotalDP.Location = New System.Drawing.Point(76, 98)
        Me.cboCHBGrandTotalDP.Margin = New System.Windows.Forms.Padding(4)
        Me.cboCHBGrandTotalDP.Name = "cboCHBGrandTotalDP"
        Me.cboCHBGrandTotalDP.Size = New System.Drawing.Size(92, 24)
        Me.cboCHBGrandTotalDP.TabIndex = 6
        Me.cboCHBGrandTotalDP.Visible = False
        '
        'cboCHBTotalDP
        '
        Me.cboCHBTotalDP.Enabled = False
        Me.cboCHBTotalDP.FormattingEnabled = True
        Me.cboCHBTotalDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        Me.cboCHBTotalDP.Location = New System.Drawing.Point(76, 57)
        Me.cboCHBTotalDP.Margin = New System.Windows.Forms.Padding(4)
        Me.cboCHBTotalDP.Name = "cboCHBTotalDP"
        Me.cboCHBTotalDP.Size = New System.Drawing.Size(92, 24)
        Me.cboCHBTotalDP.TabIndex = 4
        Me.cboCHBTotalDP.Visible = False
        '
        'tacCHCDP
        '
        Me.tacCHCDP.BackColor = System.Drawing.SystemColors.Control
        Me.tacCHCDP.Controls.Add(Me.lblCHCDP1)
        Me.tacCHCDP.Controls.Add(Me.cboCHCDP)
        Me.tacCHCDP.Location = New System.Drawing.Point(4, 25)
        Me.tacCHCDP.Margin = New System.Windows.Forms.Padding(4)
        Me.tacCHCDP.Name = "tacCHCDP"
        Me.tacCHCDP.Size = New System.Drawing.Size(185, 143)
        Me.tacCHCDP.TabIndex = 2
        Me.tacCHCDP.Text = "Ch-C"
        '
        'lblCHCDP1
        '
        Me.lblCHCDP1.AutoSize = True
        Me.lblCHCDP1.Location = New System.Drawing.Point(8, 22)
        Me.lblCHCDP1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHCDP1.Name = "lblCHCDP1"
        Me.lblCHCDP1.Size = New System.Drawing.Size(47, 17)
        Me.lblCHCDP1.TabIndex = 10
        Me.lblCHCDP1.Text = "Power"
        Me.lblCHCDP1.Visible = False
        '
        'cboCHCDP
        '
        Me.cboCHCDP.FormattingEnabled = True
        Me.cboCHCDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        Me.cboCHCDP.Location = New System.Drawing.Point(44, 17)
        Me.cboCHCDP.Margin = New System.Windows.Forms.Padding(4)
        Me.cboCHCDP.Name = "cboCHCDP"
        Me.cboCHCDP.Size = New System.Drawing.Size(92, 24)
        Me.cboCHCDP.TabIndex = 9
        '
        'lblCHBNumbPoints
        '
        Me.lblCHBNumbPoints.AutoSize = True
        Me.lblCHBNumbPoints.Location = New System.Drawing.Point(493, 18)
        Me.lblCHBNumbPoints.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHBNumbPoints.Name = "lblCHBNumbPoints"
        Me.lblCHBNumbPoints.Size = New System.Drawing.Size(116, 17)
        Me.lblCHBNumbPoints.TabIndex = 32
        Me.lblCHBNumbPoints.Text = "Channel B Points"
        '
        'cboNumCHBPoints
        '
        Me.cboNumCHBPoints.FormattingEnabled = True
        Me.cboNumCHBPoints.Items.AddRange(New Object() {"2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32"})
        Me.cboNumCHBPoints.Location = New System.Drawing.Point(487, 43)
        Me.cboNumCHBPoints.Margin = New System.Windows.Forms.Padding(4)
        Me.cboNumCHBPoints.Name = "cboNumCHBPoints"
        Me.cboNumCHBPoints.Size = New System.Drawing.Size(125, 24)
        Me.cboNumCHBPoints.TabIndex = 31
        '
        'dgvPrimaryScale
        '
        Me.dgvPrimaryScale.AllowUserToAddRows = False
        Me.dgvPrimaryScale.AllowUserToDeleteRows = False
        Me.dgvPrimaryScale.AllowUserToResizeColumns = False
        Me.dgvPrimaryScale.AllowUserToResizeRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPrimaryScale.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvPrimaryScale.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.NullValue = Nothing
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPrimaryScale.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvPrimaryScale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvPrimaryScale.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.dgvPrimaryScale.Cursor = System.Windows.Forms.Cursors.Default
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle53.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle53.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle53.NullValue = Nothing
        DataGridViewCellStyle53.SelectionBackColor = System.Drawing.SystemColors.GradientActiveCaption
        DataGridViewCellStyle53.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle53.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPrimaryScale.DefaultCellStyle = DataGridViewCellStyle53
        Me.dgvPrimaryScale.Location = New System.Drawing.Point(40, 43)
        Me.dgvPrimaryScale.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvPrimaryScale.MultiSelect = False
        Me.dgvPrimaryScale.Name = "dgvPrimaryScale"
        Me.dgvPrimaryScale.ReadOnly = True
        Me.dgvPrimaryScale.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle54.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle54.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle54.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle54.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle54.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPrimaryScale.RowHeadersDefaultCellStyle = DataGridViewCellStyle54
        Me.dgvPrimaryScale.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle55.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle55.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPrimaryScale.RowsDefaultCellStyle = DataGridViewCellStyle55
        Me.dgvPrimaryScale.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.dgvPrimaryScale.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        Me.dgvPrimaryScale.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.dgvPrimaryScale.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPrimaryScale.RowTemplate.Height = 18
        Me.dgvPrimaryScale.RowTemplate.ReadOnly = True
        Me.dgvPrimaryScale.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPrimaryScale.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvPrimaryScale.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvPrimaryScale.ShowCellToolTips = False
        Me.dgvPrimaryScale.ShowEditingIcon = False
        Me.dgvPrimaryScale.Size = New System.Drawing.Size(220, 222)
        Me.dgvPrimaryScale.TabIndex = 0
        Me.dgvPrimaryScale.TabStop = False
        Me.dgvPrimaryScale.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle56.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle56
        Me.DataGridViewTextBoxColumn2.DividerWidth = 1
        Me.DataGridViewTextBoxColumn2.HeaderText = "Input"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.ToolTipText = "test ttp"
        Me.DataGridViewTextBoxColumn2.Width = 55
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle57.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle57
        Me.DataGridViewTextBoxColumn3.HeaderText = "Display"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 55
        '
        'dgvPV2Scale
        '
        Me.dgvPV2Scale.AllowUserToAddRows = False
        Me.dgvPV2Scale.AllowUserToDeleteRows = False
        Me.dgvPV2Scale.AllowUserToResizeColumns = False
        Me.dgvPV2Scale.AllowUserToResizeRows = False
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle58.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPV2Scale.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle58
        Me.dgvPV2Scale.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvPV2Scale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvPV2Scale.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn4})
        Me.dgvPV2Scale.Cursor = System.Windows.Forms.Cursors.Default
        Me.dgvPV2Scale.Location = New System.Drawing.Point(647, 43)
        Me.dgvPV2Scale.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvPV2Scale.MultiSelect = False
        Me.dgvPV2Scale.Name = "dgvPV2Scale"
        Me.dgvPV2Scale.ReadOnly = True
        Me.dgvPV2Scale.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvPV2Scale.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle59.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPV2Scale.RowsDefaultCellStyle = DataGridViewCellStyle59
        Me.dgvPV2Scale.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.dgvPV2Scale.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.MenuHighlight
        Me.dgvPV2Scale.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.dgvPV2Scale.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPV2Scale.RowTemplate.Height = 18
        Me.dgvPV2Scale.RowTemplate.ReadOnly = True
        Me.dgvPV2Scale.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPV2Scale.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvPV2Scale.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvPV2Scale.ShowCellToolTips = False
        Me.dgvPV2Scale.ShowEditingIcon = False
        Me.dgvPV2Scale.Size = New System.Drawing.Size(220, 222)
        Me.dgvPV2Scale.TabIndex = 5
        Me.dgvPV2Scale.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle60.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridViewTextBoxColumn1.HeaderText = "Input"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 55
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn4.HeaderText = "Display"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 55
        '
        'dgvPV2VScale
        '
        Me.dgvPV2VScale.AllowUserToAddRows = False
        Me.dgvPV2VScale.AllowUserToDeleteRows = False
        Me.dgvPV2VScale.AllowUserToResizeColumns = False
        Me.dgvPV2VScale.AllowUserToResizeRows = False
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle61.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPV2VScale.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle61
        Me.dgvPV2VScale.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvPV2VScale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvPV2VScale.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8})
        Me.dgvPV2VScale.Cursor = System.Windows.Forms.Cursors.Default
        Me.dgvPV2VScale.Location = New System.Drawing.Point(647, 43)
        Me.dgvPV2VScale.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvPV2VScale.MultiSelect = False
        Me.dgvPV2VScale.Name = "dgvPV2VScale"
        Me.dgvPV2VScale.ReadOnly = True
        Me.dgvPV2VScale.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvPV2VScale.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle62.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPV2VScale.RowsDefaultCellStyle = DataGridViewCellStyle62
        Me.dgvPV2VScale.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.dgvPV2VScale.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.MenuHighlight
        Me.dgvPV2VScale.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.dgvPV2VScale.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPV2VScale.RowTemplate.Height = 18
        Me.dgvPV2VScale.RowTemplate.ReadOnly = True
        Me.dgvPV2VScale.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPV2VScale.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvPV2VScale.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvPV2VScale.ShowCellToolTips = False
        Me.dgvPV2VScale.ShowEditingIcon = False
        Me.dgvPV2VScale.Size = New System.Drawing.Size(220, 222)
        Me.dgvPV2VScale.TabIndex = 28
        Me.dgvPV2VScale.Visible = False
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
    End Sub

End Class
