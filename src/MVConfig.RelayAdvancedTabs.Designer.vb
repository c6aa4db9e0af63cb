Partial Class MVConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim DataGridViewCellStyle143 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle144 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle145 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle146 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle147 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle148 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle149 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle150 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle151 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle143.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle143.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle143
        Me.DataGridViewTextBoxColumn7.HeaderText = "Input"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.Width = 55
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle144.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle144.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle144
        Me.DataGridViewTextBoxColumn8.HeaderText = "Display"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.Width = 55
        '
        'panDP
        '
        Me.panDP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panDP.Controls.Add(Me.lblDP3)
        Me.panDP.Controls.Add(Me.lblDP2)
        Me.panDP.Controls.Add(Me.lblDP1)
        Me.panDP.Controls.Add(Me.cboGrandTotalDP)
        Me.panDP.Controls.Add(Me.cboTotalDP)
        Me.panDP.Controls.Add(Me.cboRateDP)
        Me.panDP.Controls.Add(Me.cboPV2DP)
        Me.panDP.Location = New System.Drawing.Point(293, 113)
        Me.panDP.Margin = New System.Windows.Forms.Padding(4)
        Me.panDP.Name = "panDP"
        Me.panDP.Size = New System.Drawing.Size(189, 153)
        Me.panDP.TabIndex = 29
        '
        'lblDP3
        '
        Me.lblDP3.Location = New System.Drawing.Point(13, 102)
        Me.lblDP3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDP3.Name = "lblDP3"
        Me.lblDP3.Size = New System.Drawing.Size(60, 37)
        Me.lblDP3.TabIndex = 13
        Me.lblDP3.Text = "Grand Total"
        '
        'lblDP2
        '
        Me.lblDP2.AutoSize = True
        Me.lblDP2.Location = New System.Drawing.Point(12, 69)
        Me.lblDP2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDP2.Name = "lblDP2"
        Me.lblDP2.Size = New System.Drawing.Size(40, 17)
        Me.lblDP2.TabIndex = 12
        Me.lblDP2.Text = "Total"
        '
        'lblDP1
        '
        Me.lblDP1.AutoSize = True
        Me.lblDP1.Location = New System.Drawing.Point(5, 26)
        Me.lblDP1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDP1.Name = "lblDP1"
        Me.lblDP1.Size = New System.Drawing.Size(38, 17)
        Me.lblDP1.TabIndex = 11
        Me.lblDP1.Text = "Rate"
        '
        'cboGrandTotalDP
        '
        Me.cboGrandTotalDP.FormattingEnabled = True
        Me.cboGrandTotalDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        Me.cboGrandTotalDP.Location = New System.Drawing.Point(73, 113)
        Me.cboGrandTotalDP.Margin = New System.Windows.Forms.Padding(4)
        Me.cboGrandTotalDP.Name = "cboGrandTotalDP"
        Me.cboGrandTotalDP.Size = New System.Drawing.Size(63, 24)
        Me.cboGrandTotalDP.TabIndex = 10
        '
        'cboTotalDP
        '
        Me.cboTotalDP.FormattingEnabled = True
        Me.cboTotalDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        Me.cboTotalDP.Location = New System.Drawing.Point(73, 80)
        Me.cboTotalDP.Margin = New System.Windows.Forms.Padding(4)
        Me.cboTotalDP.Name = "cboTotalDP"
        Me.cboTotalDP.Size = New System.Drawing.Size(63, 24)
        Me.cboTotalDP.TabIndex = 9
        '
        'cboRateDP
        '
        Me.cboRateDP.FormattingEnabled = True
        Me.cboRateDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        Me.cboRateDP.Location = New System.Drawing.Point(73, 26)
        Me.cboRateDP.Margin = New System.Windows.Forms.Padding(4)
        Me.cboRateDP.Name = "cboRateDP"
        Me.cboRateDP.Size = New System.Drawing.Size(63, 24)
        Me.cboRateDP.TabIndex = 8
        '
        'cboPV2DP
        '
        Me.cboPV2DP.Enabled = False
        Me.cboPV2DP.FormattingEnabled = True
        Me.cboPV2DP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        Me.cboPV2DP.Location = New System.Drawing.Point(80, 58)
        Me.cboPV2DP.Margin = New System.Windows.Forms.Padding(4)
        Me.cboPV2DP.Name = "cboPV2DP"
        Me.cboPV2DP.Size = New System.Drawing.Size(92, 24)
        Me.cboPV2DP.TabIndex = 7
        '
        'dgvPriVScale
        '
        Me.dgvPriVScale.AllowUserToAddRows = False
        Me.dgvPriVScale.AllowUserToDeleteRows = False
        Me.dgvPriVScale.AllowUserToResizeColumns = False
        Me.dgvPriVScale.AllowUserToResizeRows = False
        DataGridViewCellStyle145.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle145.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPriVScale.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle145
        Me.dgvPriVScale.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle146.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle146.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle146.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle146.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle146.NullValue = Nothing
        DataGridViewCellStyle146.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle146.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle146.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPriVScale.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle146
        Me.dgvPriVScale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvPriVScale.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.dgvPriVScale.Cursor = System.Windows.Forms.Cursors.Default
        DataGridViewCellStyle147.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle147.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle147.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle147.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle147.NullValue = Nothing
        DataGridViewCellStyle147.SelectionBackColor = System.Drawing.SystemColors.GradientActiveCaption
        DataGridViewCellStyle147.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle147.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPriVScale.DefaultCellStyle = DataGridViewCellStyle147
        Me.dgvPriVScale.Location = New System.Drawing.Point(40, 43)
        Me.dgvPriVScale.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvPriVScale.MultiSelect = False
        Me.dgvPriVScale.Name = "dgvPriVScale"
        Me.dgvPriVScale.ReadOnly = True
        Me.dgvPriVScale.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle148.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle148.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle148.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle148.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle148.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle148.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle148.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPriVScale.RowHeadersDefaultCellStyle = DataGridViewCellStyle148
        Me.dgvPriVScale.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle149.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle149.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle149.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle149.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPriVScale.RowsDefaultCellStyle = DataGridViewCellStyle149
        Me.dgvPriVScale.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.dgvPriVScale.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        Me.dgvPriVScale.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.dgvPriVScale.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPriVScale.RowTemplate.Height = 18
        Me.dgvPriVScale.RowTemplate.ReadOnly = True
        Me.dgvPriVScale.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPriVScale.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvPriVScale.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvPriVScale.ShowCellToolTips = False
        Me.dgvPriVScale.ShowEditingIcon = False
        Me.dgvPriVScale.Size = New System.Drawing.Size(220, 222)
        Me.dgvPriVScale.TabIndex = 0
        Me.dgvPriVScale.TabStop = False
        Me.dgvPriVScale.Visible = False
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle150.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle150.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle150
        Me.DataGridViewTextBoxColumn5.DividerWidth = 1
        Me.DataGridViewTextBoxColumn5.HeaderText = "Input"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Width = 60
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle151.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle151.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle151
        Me.DataGridViewTextBoxColumn6.HeaderText = "Display"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Width = 60
        '
        'lblPV2NumbPoints
        '
        Me.lblPV2NumbPoints.AutoSize = True
        Me.lblPV2NumbPoints.Location = New System.Drawing.Point(507, 18)
        Me.lblPV2NumbPoints.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPV2NumbPoints.Name = "lblPV2NumbPoints"
        Me.lblPV2NumbPoints.Size = New System.Drawing.Size(77, 17)
        Me.lblPV2NumbPoints.TabIndex = 26
        Me.lblPV2NumbPoints.Text = "PV2 Points"
        '
        'lblPV2Scale
        '
        Me.lblPV2Scale.AutoSize = True
        Me.lblPV2Scale.Location = New System.Drawing.Point(687, 18)
        Me.lblPV2Scale.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPV2Scale.Name = "lblPV2Scale"
        Me.lblPV2Scale.Size = New System.Drawing.Size(73, 17)
        Me.lblPV2Scale.TabIndex = 8
        Me.lblPV2Scale.Text = "PV2 Scale"
        '
        'lblPriScale
        '
        Me.lblPriScale.AutoSize = True
        Me.lblPriScale.Location = New System.Drawing.Point(73, 18)
        Me.lblPriScale.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPriScale.Name = "lblPriScale"
        Me.lblPriScale.Size = New System.Drawing.Size(107, 17)
        Me.lblPriScale.TabIndex = 7
        Me.lblPriScale.Text = "PV / Rate Scale"
        Me.lblPriScale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboNumPV2Points
        '
        Me.cboNumPV2Points.FormattingEnabled = True
        Me.cboNumPV2Points.Items.AddRange(New Object() {"2", "3", "4", "5", "6", "7", "8"})
        Me.cboNumPV2Points.Location = New System.Drawing.Point(487, 43)
        Me.cboNumPV2Points.Margin = New System.Windows.Forms.Padding(4)
        Me.cboNumPV2Points.Name = "cboNumPV2Points"
        Me.cboNumPV2Points.Size = New System.Drawing.Size(125, 24)
        Me.cboNumPV2Points.TabIndex = 6
        '
        'lblPVRateNumbPoints
        '
        Me.lblPVRateNumbPoints.AutoSize = True
        Me.lblPVRateNumbPoints.Location = New System.Drawing.Point(300, 18)
        Me.lblPVRateNumbPoints.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPVRateNumbPoints.Name = "lblPVRateNumbPoints"
        Me.lblPVRateNumbPoints.Size = New System.Drawing.Size(103, 17)
        Me.lblPVRateNumbPoints.TabIndex = 2
        Me.lblPVRateNumbPoints.Text = "PV/Rate Points"
        '
        'cboNumPriPoints
        '
        Me.cboNumPriPoints.FormattingEnabled = True
        Me.cboNumPriPoints.Items.AddRange(New Object() {"2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32"})
        Me.cboNumPriPoints.Location = New System.Drawing.Point(293, 43)
        Me.cboNumPriPoints.Margin = New System.Windows.Forms.Padding(4)
        Me.cboNumPriPoints.Name = "cboNumPriPoints"
        Me.cboNumPriPoints.Size = New System.Drawing.Size(125, 24)
        Me.cboNumPriPoints.TabIndex = 0
        '
        'panExcel
        '
        Me.panExcel.Controls.Add(Me.butExcelImport)
        Me.panExcel.Controls.Add(Me.butExcelExport)
        Me.panExcel.Location = New System.Drawing.Point(40, 277)
        Me.panExcel.Margin = New System.Windows.Forms.Padding(4)
        Me.panExcel.Name = "panExcel"
        Me.panExcel.Size = New System.Drawing.Size(443, 37)
        Me.panExcel.TabIndex = 0
        '
        'butExcelImport
        '
        Me.butExcelImport.Location = New System.Drawing.Point(276, 5)
        Me.butExcelImport.Margin = New System.Windows.Forms.Padding(4)
        Me.butExcelImport.Name = "butExcelImport"
        Me.butExcelImport.Size = New System.Drawing.Size(152, 26)
        Me.butExcelImport.TabIndex = 1
        Me.butExcelImport.TabStop = False
        Me.butExcelImport.Text = "Import from Excel"
        Me.butExcelImport.UseVisualStyleBackColor = True
        '
        'butExcelExport
        '
        Me.butExcelExport.Location = New System.Drawing.Point(13, 5)
        Me.butExcelExport.Margin = New System.Windows.Forms.Padding(4)
        Me.butExcelExport.Name = "butExcelExport"
        Me.butExcelExport.Size = New System.Drawing.Size(152, 25)
        Me.butExcelExport.TabIndex = 0
        Me.butExcelExport.TabStop = False
        Me.butExcelExport.Text = "Export to Excel"
        Me.butExcelExport.UseVisualStyleBackColor = True
        '
        'lblRelayTab
        '
        Me.lblRelayTab.BackColor = System.Drawing.SystemColors.Control
        Me.lblRelayTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRelayTab.Controls.Add(Me.tabRelays)
        Me.lblRelayTab.Location = New System.Drawing.Point(4, 22)
        Me.lblRelayTab.Margin = New System.Windows.Forms.Padding(4)
        Me.lblRelayTab.Name = "lblRelayTab"
        Me.lblRelayTab.Padding = New System.Windows.Forms.Padding(4)
        Me.lblRelayTab.Size = New System.Drawing.Size(1052, 577)
        Me.lblRelayTab.TabIndex = 2
        Me.lblRelayTab.Text = "Relays"
        '
        'tabRelays
        '
        Me.tabRelays.Controls.Add(Me.RelayBatch)
        Me.tabRelays.Controls.Add(Me.Relays_1_4)
        Me.tabRelays.Controls.Add(Me.Relays_5_8)
        Me.tabRelays.Location = New System.Drawing.Point(27, 12)
        Me.tabRelays.Margin = New System.Windows.Forms.Padding(4)
        Me.tabRelays.Name = "tabRelays"
        Me.tabRelays.SelectedIndex = 0
        Me.tabRelays.Size = New System.Drawing.Size(1000, 548)
        Me.tabRelays.TabIndex = 12
        '
        'RelayBatch
        '
        Me.RelayBatch.BackColor = System.Drawing.SystemColors.Control
        Me.RelayBatch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RelayBatch.Controls.Add(Me.Label90)
        Me.RelayBatch.Controls.Add(Me.Label49)
        Me.RelayBatch.Controls.Add(Me.panRBatchCount)
        Me.RelayBatch.Controls.Add(Me.panRBatchControl)
        Me.RelayBatch.Location = New System.Drawing.Point(4, 25)
        Me.RelayBatch.Margin = New System.Windows.Forms.Padding(4)
        Me.RelayBatch.Name = "RelayBatch"
        Me.RelayBatch.Padding = New System.Windows.Forms.Padding(4)
        Me.RelayBatch.Size = New System.Drawing.Size(992, 519)
        Me.RelayBatch.TabIndex = 2
        Me.RelayBatch.Text = "Batch Mode"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(272, 47)
        Me.Label90.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(53, 17)
        Me.Label90.TabIndex = 17
        Me.Label90.Text = "Control"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(542, 47)
        Me.Label49.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(105, 17)
        Me.Label49.TabIndex = 16
        Me.Label49.Text = "Count Direction"
        '
        'panRBatchCount
        '
        Me.panRBatchCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRBatchCount.Controls.Add(Me.panRBatchGTCount)
        Me.panRBatchCount.Controls.Add(Me.panRBatchTCount)
        Me.panRBatchCount.Location = New System.Drawing.Point(530, 57)
        Me.panRBatchCount.Name = "panRBatchCount"
        Me.panRBatchCount.Size = New System.Drawing.Size(200, 237)
        Me.panRBatchCount.TabIndex = 1
        '
        'panRBatchGTCount
        '
        Me.panRBatchGTCount.Controls.Add(Me.txtBRGTCountDownStart)
        Me.panRBatchGTCount.Controls.Add(Me.Label37)
        Me.panRBatchGTCount.Controls.Add(Me.radBRGTotalCountDown)
        Me.panRBatchGTCount.Controls.Add(Me.radBRGTotalCountUp)
        Me.panRBatchGTCount.Controls.Add(Me.Label27)
        Me.panRBatchGTCount.Location = New System.Drawing.Point(3, 102)
        Me.panRBatchGTCount.Name = "panRBatchGTCount"
        Me.panRBatchGTCount.Size = New System.Drawing.Size(194, 129)
        Me.panRBatchGTCount.TabIndex = 1
        '
        'txtBRGTCountDownStart
        '
        Me.txtBRGTCountDownStart.Location = New System.Drawing.Point(101, 94)
        Me.txtBRGTCountDownStart.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBRGTCountDownStart.Name = "txtBRGTCountDownStart"
        Me.txtBRGTCountDownStart.Size = New System.Drawing.Size(75, 22)
        Me.txtBRGTCountDownStart.TabIndex = 22
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(19, 97)
        Me.Label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(79, 17)
        Me.Label37.TabIndex = 21
        Me.Label37.Text = "Start Count"
        '
        'radBRGTotalCountDown
        '
        Me.radBRGTotalCountDown.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radBRGTotalCountDown.Location = New System.Drawing.Point(53, 55)
        Me.radBRGTotalCountDown.Margin = New System.Windows.Forms.Padding(4)
        Me.radBRGTotalCountDown.Name = "radBRGTotalCountDown"
        Me.radBRGTotalCountDown.Size = New System.Drawing.Size(89, 21)
        Me.radBRGTotalCountDown.TabIndex = 20
        Me.radBRGTotalCountDown.TabStop = True
        Me.radBRGTotalCountDown.Text = "Down"
        Me.radBRGTotalCountDown.UseVisualStyleBackColor = True
        '
        'radBRGTotalCountUp
        '
        Me.radBRGTotalCountUp.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radBRGTotalCountUp.Location = New System.Drawing.Point(53, 30)
        Me.radBRGTotalCountUp.Margin = New System.Windows.Forms.Padding(4)
        Me.radBRGTotalCountUp.Name = "radBRGTotalCountUp"
        Me.radBRGTotalCountUp.Size = New System.Drawing.Size(89, 21)
        Me.radBRGTotalCountUp.TabIndex = 19
        Me.radBRGTotalCountUp.TabStop = True
        Me.radBRGTotalCountUp.Text = "Up"
        Me.radBRGTotalCountUp.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(37, 5)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(125, 17)
        Me.Label27.TabIndex = 18
        Me.Label27.Text = "Grand Total Count"
        '
        'panRBatchTCount
        '
        Me.panRBatchTCount.Controls.Add(Me.radBRTotalCountDown)
        Me.panRBatchTCount.Controls.Add(Me.radBRTotalCountUp)
        Me.panRBatchTCount.Controls.Add(Me.Label15)
        Me.panRBatchTCount.Location = New System.Drawing.Point(3, 12)
        Me.panRBatchTCount.Name = "panRBatchTCount"
        Me.panRBatchTCount.Size = New System.Drawing.Size(194, 87)
        Me.panRBatchTCount.TabIndex = 0
        '
        'radBRTotalCountDown
        '
        Me.radBRTotalCountDown.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radBRTotalCountDown.Location = New System.Drawing.Point(53, 55)
        Me.radBRTotalCountDown.Margin = New System.Windows.Forms.Padding(4)
        Me.radBRTotalCountDown.Name = "radBRTotalCountDown"
        Me.radBRTotalCountDown.Size = New System.Drawing.Size(89, 21)
        Me.radBRTotalCountDown.TabIndex = 17
        Me.radBRTotalCountDown.TabStop = True
        Me.radBRTotalCountDown.Text = "Down"
        Me.radBRTotalCountDown.UseVisualStyleBackColor = True
        '
        'radBRTotalCountUp
        '
        Me.radBRTotalCountUp.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radBRTotalCountUp.Location = New System.Drawing.Point(53, 30)
        Me.radBRTotalCountUp.Margin = New System.Windows.Forms.Padding(4)
        Me.radBRTotalCountUp.Name = "radBRTotalCountUp"
        Me.radBRTotalCountUp.Size = New System.Drawing.Size(89, 21)
        Me.radBRTotalCountUp.TabIndex = 16
        Me.radBRTotalCountUp.TabStop = True
        Me.radBRTotalCountUp.Text = "Up"
        Me.radBRTotalCountUp.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(37, 5)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(121, 17)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "Batch Total Count"
        '
        'panRBatchControl
        '
        Me.panRBatchControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRBatchControl.Controls.Add(Me.Label41)
        Me.panRBatchControl.Controls.Add(Me.txtBRTotalResetDelay)
        Me.panRBatchControl.Controls.Add(Me.Label96)
        Me.panRBatchControl.Controls.Add(Me.Label91)
        Me.panRBatchControl.Controls.Add(Me.radBRTotalResetAuto)
        Me.panRBatchControl.Controls.Add(Me.radBRTotalResetManual)
        Me.panRBatchControl.Location = New System.Drawing.Point(260, 57)
        Me.panRBatchControl.Name = "panRBatchControl"
        Me.panRBatchControl.Size = New System.Drawing.Size(200, 237)
        Me.panRBatchControl.TabIndex = 0
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(39, 17)
        Me.Label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(117, 17)
        Me.Label41.TabIndex = 40
        Me.Label41.Text = "Batch Start Mode"
        '
        'txtBRTotalResetDelay
        '
        Me.txtBRTotalResetDelay.Location = New System.Drawing.Point(41, 151)
        Me.txtBRTotalResetDelay.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBRTotalResetDelay.Name = "txtBRTotalResetDelay"
        Me.txtBRTotalResetDelay.Size = New System.Drawing.Size(80, 22)
        Me.txtBRTotalResetDelay.TabIndex = 39
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(146, 154)
        Me.Label96.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(32, 17)
        Me.Label96.TabIndex = 38
        Me.Label96.Text = "Sec"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(38, 130)
        Me.Label91.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(122, 17)
        Me.Label91.TabIndex = 22
        Me.Label91.Text = "Time Delay (Auto)"
        '
        'radBRTotalResetAuto
        '
        Me.radBRTotalResetAuto.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radBRTotalResetAuto.Location = New System.Drawing.Point(47, 67)
        Me.radBRTotalResetAuto.Margin = New System.Windows.Forms.Padding(4)
        Me.radBRTotalResetAuto.Name = "radBRTotalResetAuto"
        Me.radBRTotalResetAuto.Size = New System.Drawing.Size(105, 21)
        Me.radBRTotalResetAuto.TabIndex = 19
        Me.radBRTotalResetAuto.TabStop = True
        Me.radBRTotalResetAuto.Text = "Automatic"
        Me.radBRTotalResetAuto.UseVisualStyleBackColor = True
        '
        'radBRTotalResetManual
        '
        Me.radBRTotalResetManual.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radBRTotalResetManual.Location = New System.Drawing.Point(47, 42)
        Me.radBRTotalResetManual.Margin = New System.Windows.Forms.Padding(4)
        Me.radBRTotalResetManual.Name = "radBRTotalResetManual"
        Me.radBRTotalResetManual.Size = New System.Drawing.Size(105, 21)
        Me.radBRTotalResetManual.TabIndex = 18
        Me.radBRTotalResetManual.TabStop = True
        Me.radBRTotalResetManual.Text = "Manual"
        Me.radBRTotalResetManual.UseVisualStyleBackColor = True
        '
        'Relays_1_4
        '
        Me.Relays_1_4.BackColor = System.Drawing.SystemColors.Control
        Me.Relays_1_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Relays_1_4.Location = New System.Drawing.Point(4, 25)
        Me.Relays_1_4.Margin = New System.Windows.Forms.Padding(4)
        Me.Relays_1_4.Name = "Relays_1_4"
        Me.Relays_1_4.Padding = New System.Windows.Forms.Padding(4)
        Me.Relays_1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Relays_1_4.Size = New System.Drawing.Size(992, 519)
        Me.Relays_1_4.TabIndex = 0
        Me.Relays_1_4.Text = "Relay 1 - 4 Setup"
        '
        'Relays_5_8
        '
        Me.Relays_5_8.BackColor = System.Drawing.SystemColors.Control
        Me.Relays_5_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Relays_5_8.Location = New System.Drawing.Point(4, 25)
        Me.Relays_5_8.Margin = New System.Windows.Forms.Padding(4)
        Me.Relays_5_8.Name = "Relays_5_8"
        Me.Relays_5_8.Padding = New System.Windows.Forms.Padding(4)
        Me.Relays_5_8.Size = New System.Drawing.Size(992, 519)
        Me.Relays_5_8.TabIndex = 1
        Me.Relays_5_8.Text = "Relay 5 - 8 Setup"
        '
        'AdvFeatures
        '
        Me.AdvFeatures.BackColor = System.Drawing.SystemColors.Control
        Me.AdvFeatures.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AdvFeatures.Controls.Add(Me.lblAdvancedTab)
        Me.AdvFeatures.Controls.Add(Me.panAdvProg)
        Me.AdvFeatures.Location = New System.Drawing.Point(4, 22)
        Me.AdvFeatures.Margin = New System.Windows.Forms.Padding(4)
        Me.AdvFeatures.Name = "AdvFeatures"
        Me.AdvFeatures.Padding = New System.Windows.Forms.Padding(4)
        Me.AdvFeatures.Size = New System.Drawing.Size(1052, 577)
        Me.AdvFeatures.TabIndex = 3
        Me.AdvFeatures.Text = "Advanced Features"
        '
        'lblAdvancedTab
        '
        Me.lblAdvancedTab.AutoSize = True
        Me.lblAdvancedTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvancedTab.Location = New System.Drawing.Point(40, 6)
        Me.lblAdvancedTab.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAdvancedTab.Name = "lblAdvancedTab"
        Me.lblAdvancedTab.Size = New System.Drawing.Size(229, 20)
        Me.lblAdvancedTab.TabIndex = 11
        Me.lblAdvancedTab.Text = "PDxxx Advanced Features"
        '
        'panAdvProg
        '
        Me.panAdvProg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panAdvProg.Controls.Add(Me.tabGenSettings)
        Me.panAdvProg.Controls.Add(Me.butSetFactDefs)
        Me.panAdvProg.Controls.Add(Me.Label69)
        Me.panAdvProg.Controls.Add(Me.Label174)
        Me.panAdvProg.Controls.Add(Me.lblSelect)
        Me.panAdvProg.Controls.Add(Me.panSelectMenu)
        Me.panAdvProg.Controls.Add(Me.panGenSettings)
        Me.panAdvProg.Controls.Add(Me.panUserMenu)
        Me.panAdvProg.Location = New System.Drawing.Point(13, 18)
        Me.panAdvProg.Margin = New System.Windows.Forms.Padding(4)
        Me.panAdvProg.Name = "panAdvProg"
        Me.panAdvProg.Size = New System.Drawing.Size(1019, 535)
        Me.panAdvProg.TabIndex = 10
        '
        'tabGenSettings
        '
        Me.tabGenSettings.Controls.Add(Me.tabCHAGenSet)
        Me.tabGenSettings.Controls.Add(Me.tabCHBGenSet)
        Me.tabGenSettings.Location = New System.Drawing.Point(848, 7)
        Me.tabGenSettings.Margin = New System.Windows.Forms.Padding(4)
        Me.tabGenSettings.Name = "tabGenSettings"
        Me.tabGenSettings.SelectedIndex = 0
        Me.tabGenSettings.Size = New System.Drawing.Size(147, 425)
        Me.tabGenSettings.TabIndex = 36
        '
        'tabCHAGenSet
        '
        Me.tabCHAGenSet.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHAGenSet.Location = New System.Drawing.Point(4, 25)
        Me.tabCHAGenSet.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHAGenSet.Name = "tabCHAGenSet"
        Me.tabCHAGenSet.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHAGenSet.Size = New System.Drawing.Size(139, 396)
        Me.tabCHAGenSet.TabIndex = 0
        Me.tabCHAGenSet.Text = "Ch A"
        '
        'tabCHBGenSet
        '
        Me.tabCHBGenSet.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBGenSet.Controls.Add(Me.radCHBHighSpeed)
        Me.tabCHBGenSet.Controls.Add(Me.txtCHBFilterValue)
        Me.tabCHBGenSet.Controls.Add(Me.lblCHBFilterValue)
        Me.tabCHBGenSet.Controls.Add(Me.lblCHBCutoff)
        Me.tabCHBGenSet.Controls.Add(Me.txtCHBBypass)
        Me.tabCHBGenSet.Controls.Add(Me.txtCHBCutoff)
        Me.tabCHBGenSet.Controls.Add(Me.lblCHBBypass)
        Me.tabCHBGenSet.Location = New System.Drawing.Point(4, 25)
        Me.tabCHBGenSet.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHBGenSet.Name = "tabCHBGenSet"
        Me.tabCHBGenSet.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHBGenSet.Size = New System.Drawing.Size(139, 396)
        Me.tabCHBGenSet.TabIndex = 1
        Me.tabCHBGenSet.Text = "Ch B"
        '
        'radCHBHighSpeed
        '
        Me.radCHBHighSpeed.AutoCheck = False
        Me.radCHBHighSpeed.AutoSize = True
        Me.radCHBHighSpeed.Enabled = False
        Me.radCHBHighSpeed.Location = New System.Drawing.Point(13, 160)
        Me.radCHBHighSpeed.Margin = New System.Windows.Forms.Padding(4)
        Me.radCHBHighSpeed.Name = "radCHBHighSpeed"
        Me.radCHBHighSpeed.Size = New System.Drawing.Size(103, 21)
        Me.radCHBHighSpeed.TabIndex = 45
        Me.radCHBHighSpeed.TabStop = True
        Me.radCHBHighSpeed.Text = "High Speed"
        Me.radCHBHighSpeed.UseVisualStyleBackColor = True
        Me.radCHBHighSpeed.Visible = False
        '
        'txtCHBFilterValue
        '
        Me.txtCHBFilterValue.Enabled = False
        Me.txtCHBFilterValue.Location = New System.Drawing.Point(21, 223)
        Me.txtCHBFilterValue.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBFilterValue.Name = "txtCHBFilterValue"
        Me.txtCHBFilterValue.Size = New System.Drawing.Size(99, 22)
        Me.txtCHBFilterValue.TabIndex = 35
        Me.txtCHBFilterValue.Visible = False
        '
        'lblCHBFilterValue
        '
        Me.lblCHBFilterValue.AutoSize = True
        Me.lblCHBFilterValue.Enabled = False
        Me.lblCHBFilterValue.Location = New System.Drawing.Point(19, 203)
        Me.lblCHBFilterValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHBFilterValue.Name = "lblCHBFilterValue"
        Me.lblCHBFilterValue.Size = New System.Drawing.Size(79, 17)
        Me.lblCHBFilterValue.TabIndex = 36
        Me.lblCHBFilterValue.Text = "Filter Value"
        Me.lblCHBFilterValue.Visible = False
        '
        'lblCHBCutoff
        '
        Me.lblCHBCutoff.AutoSize = True
        Me.lblCHBCutoff.Enabled = False
        Me.lblCHBCutoff.Location = New System.Drawing.Point(21, 300)
        Me.lblCHBCutoff.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHBCutoff.Name = "lblCHBCutoff"
        Me.lblCHBCutoff.Size = New System.Drawing.Size(85, 17)
        Me.lblCHBCutoff.TabIndex = 40
        Me.lblCHBCutoff.Text = "Cutoff Value"
        Me.lblCHBCutoff.Visible = False
        '
        'txtCHBBypass
        '
        Me.txtCHBBypass.Enabled = False
        Me.txtCHBBypass.Location = New System.Drawing.Point(21, 270)
        Me.txtCHBBypass.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBBypass.Name = "txtCHBBypass"
        Me.txtCHBBypass.Size = New System.Drawing.Size(99, 22)
        Me.txtCHBBypass.TabIndex = 37
        Me.txtCHBBypass.Visible = False
        '
        'txtCHBCutoff
        '
        Me.txtCHBCutoff.Enabled = False
        Me.txtCHBCutoff.Location = New System.Drawing.Point(16, 319)
        Me.txtCHBCutoff.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBCutoff.Name = "txtCHBCutoff"
        Me.txtCHBCutoff.Size = New System.Drawing.Size(99, 22)
        Me.txtCHBCutoff.TabIndex = 39
        Me.txtCHBCutoff.Visible = False
        '
        'lblCHBBypass
        '
        Me.lblCHBBypass.AutoSize = True
        Me.lblCHBBypass.Enabled = False
        Me.lblCHBBypass.Location = New System.Drawing.Point(21, 250)
        Me.lblCHBBypass.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHBBypass.Name = "lblCHBBypass"
        Me.lblCHBBypass.Size = New System.Drawing.Size(94, 17)
        Me.lblCHBBypass.TabIndex = 38
        Me.lblCHBBypass.Text = "Bypass Value"
        Me.lblCHBBypass.Visible = False
        '
        'butSetFactDefs
        '
        Me.butSetFactDefs.Location = New System.Drawing.Point(13, 474)
        Me.butSetFactDefs.Margin = New System.Windows.Forms.Padding(4)
        Me.butSetFactDefs.Name = "butSetFactDefs"
        Me.butSetFactDefs.Size = New System.Drawing.Size(147, 43)
        Me.butSetFactDefs.TabIndex = 0
        Me.butSetFactDefs.Text = "Reset Meter Factory Defaults"
        Me.butSetFactDefs.UseVisualStyleBackColor = True
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(467, 18)
        Me.Label69.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(86, 17)
        Me.Label69.TabIndex = 35
        Me.Label69.Text = "User Menu"
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label174.Location = New System.Drawing.Point(20, 18)
        Me.Label174.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(66, 17)
        Me.Label174.TabIndex = 19
        Me.Label174.Text = "General"
        '
        'lblSelect
        '
        Me.lblSelect.AutoSize = True
        Me.lblSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelect.Location = New System.Drawing.Point(193, 18)
        Me.lblSelect.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(97, 17)
        Me.lblSelect.TabIndex = 23
        Me.lblSelect.Text = "Select Menu"
        '
        'panSelectMenu
        '
        Me.panSelectMenu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panSelectMenu.Controls.Add(Me.tabFtInFunction)
        Me.panSelectMenu.Controls.Add(Me.tabFunction)
        Me.panSelectMenu.Controls.Add(Me.tabMultiAout)
        Me.panSelectMenu.Controls.Add(Me.lblAoutControl)
        Me.panSelectMenu.Controls.Add(Me.Label62)
        Me.panSelectMenu.Controls.Add(Me.panAoutControl)
        Me.panSelectMenu.Controls.Add(Me.lblFunction)
        Me.panSelectMenu.Controls.Add(Me.panFunction)
        Me.panSelectMenu.Location = New System.Drawing.Point(173, 31)
        Me.panSelectMenu.Margin = New System.Windows.Forms.Padding(4)
        Me.panSelectMenu.Name = "panSelectMenu"
        Me.panSelectMenu.Size = New System.Drawing.Size(253, 486)
        Me.panSelectMenu.TabIndex = 22
        '
        'tabFtInFunction
        '
        Me.tabFtInFunction.Controls.Add(Me.tabPV1Function)
        Me.tabFtInFunction.Controls.Add(Me.tabPV2Function)
        Me.tabFtInFunction.Location = New System.Drawing.Point(4, 224)
        Me.tabFtInFunction.Margin = New System.Windows.Forms.Padding(4)
        Me.tabFtInFunction.Name = "tabFtInFunction"
        Me.tabFtInFunction.SelectedIndex = 0
        Me.tabFtInFunction.Size = New System.Drawing.Size(220, 165)
        Me.tabFtInFunction.TabIndex = 38
        Me.tabFtInFunction.Tag = ""
        '
        'tabPV1Function
        '
        Me.tabPV1Function.BackColor = System.Drawing.SystemColors.Control
        Me.tabPV1Function.Controls.Add(Me.ComboBox2)
        Me.tabPV1Function.Controls.Add(Me.Label17)
        Me.tabPV1Function.Location = New System.Drawing.Point(4, 25)
        Me.tabPV1Function.Margin = New System.Windows.Forms.Padding(4)
        Me.tabPV1Function.Name = "tabPV1Function"
        Me.tabPV1Function.Padding = New System.Windows.Forms.Padding(4)
        Me.tabPV1Function.Size = New System.Drawing.Size(212, 136)
        Me.tabPV1Function.TabIndex = 0
        Me.tabPV1Function.Text = "PV1"
        '
        'ComboBox2
        '
        Me.ComboBox2.Enabled = False
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Linear"})
        Me.ComboBox2.Location = New System.Drawing.Point(24, 25)
        Me.ComboBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(159, 24)
        Me.ComboBox2.TabIndex = 40
        Me.ComboBox2.Tag = "2"
        Me.ComboBox2.Text = "Linear"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(20, 6)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(164, 17)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "Signal Input Conditioning"
        '
        'tabPV2Function
        '
        Me.tabPV2Function.BackColor = System.Drawing.SystemColors.Control
        Me.tabPV2Function.Controls.Add(Me.Label52)
        Me.tabPV2Function.Controls.Add(Me.lblFtInLength)
        Me.tabPV2Function.Controls.Add(Me.lblFtInDiameter)
        Me.tabPV2Function.Location = New System.Drawing.Point(4, 25)
        Me.tabPV2Function.Margin = New System.Windows.Forms.Padding(4)
        Me.tabPV2Function.Name = "tabPV2Function"
        Me.tabPV2Function.Padding = New System.Windows.Forms.Padding(4)
        Me.tabPV2Function.Size = New System.Drawing.Size(212, 136)
        Me.tabPV2Function.TabIndex = 1
        Me.tabPV2Function.Text = "PV2"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(20, 6)
        Me.Label52.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(164, 17)
        Me.Label52.TabIndex = 36
        Me.Label52.Text = "Signal Input Conditioning"
        '
        'lblFtInLength
        '
        Me.lblFtInLength.AutoSize = True
        Me.lblFtInLength.Location = New System.Drawing.Point(11, 105)
        Me.lblFtInLength.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFtInLength.Name = "lblFtInLength"
        Me.lblFtInLength.Size = New System.Drawing.Size(52, 17)
        Me.lblFtInLength.TabIndex = 35
        Me.lblFtInLength.Text = "Length"
        Me.lblFtInLength.Visible = False
        '
        'lblFtInDiameter
        '
        Me.lblFtInDiameter.AutoSize = True
        Me.lblFtInDiameter.Location = New System.Drawing.Point(11, 68)
        Me.lblFtInDiameter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFtInDiameter.Name = "lblFtInDiameter"
        Me.lblFtInDiameter.Size = New System.Drawing.Size(65, 17)
        Me.lblFtInDiameter.TabIndex = 33
        Me.lblFtInDiameter.Text = "Diameter"
        Me.lblFtInDiameter.Visible = False
        '
        'tabFunction
        '
        Me.tabFunction.Controls.Add(Me.tabCHAFunction)
        Me.tabFunction.Controls.Add(Me.tabCHBFunction)
        Me.tabFunction.Controls.Add(Me.tabMath)
        Me.tabFunction.Location = New System.Drawing.Point(45, 180)
        Me.tabFunction.Margin = New System.Windows.Forms.Padding(4)
        Me.tabFunction.Name = "tabFunction"
        Me.tabFunction.SelectedIndex = 0
        Me.tabFunction.Size = New System.Drawing.Size(220, 165)
        Me.tabFunction.TabIndex = 36
        Me.tabFunction.Tag = ""
        '
        'tabCHAFunction
        '
        Me.tabCHAFunction.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHAFunction.Controls.Add(Me.lblCHAExponent)
        Me.tabCHAFunction.Controls.Add(Me.Label24)
        Me.tabCHAFunction.Controls.Add(Me.lblCHALength)
        Me.tabCHAFunction.Controls.Add(Me.lblCHADiameter)
        Me.tabCHAFunction.Location = New System.Drawing.Point(4, 25)
        Me.tabCHAFunction.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHAFunction.Name = "tabCHAFunction"
        Me.tabCHAFunction.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHAFunction.Size = New System.Drawing.Size(212, 136)
        Me.tabCHAFunction.TabIndex = 0
        Me.tabCHAFunction.Text = "Ch A"
        '
        'lblCHAExponent
        '
        Me.lblCHAExponent.AutoSize = True
        Me.lblCHAExponent.Location = New System.Drawing.Point(24, 68)
        Me.lblCHAExponent.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHAExponent.Name = "lblCHAExponent"
        Me.lblCHAExponent.Size = New System.Drawing.Size(67, 17)
        Me.lblCHAExponent.TabIndex = 39
        Me.lblCHAExponent.Text = "Exponent"
        Me.lblCHAExponent.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(20, 6)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(164, 17)
        Me.Label24.TabIndex = 36
        Me.Label24.Text = "Signal Input Conditioning"
        '
        'lblCHALength
        '
        Me.lblCHALength.AutoSize = True
        Me.lblCHALength.Location = New System.Drawing.Point(11, 105)
        Me.lblCHALength.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHALength.Name = "lblCHALength"
        Me.lblCHALength.Size = New System.Drawing.Size(52, 17)
        Me.lblCHALength.TabIndex = 35
        Me.lblCHALength.Text = "Length"
        Me.lblCHALength.Visible = False
        '
        'lblCHADiameter
        '
        Me.lblCHADiameter.AutoSize = True
        Me.lblCHADiameter.Location = New System.Drawing.Point(11, 68)
        Me.lblCHADiameter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHADiameter.Name = "lblCHADiameter"
        Me.lblCHADiameter.Size = New System.Drawing.Size(65, 17)
        Me.lblCHADiameter.TabIndex = 33
        Me.lblCHADiameter.Text = "Diameter"
        Me.lblCHADiameter.Visible = False
        '
        'tabCHBFunction
        '
        Me.tabCHBFunction.BackColor = System.Drawing.SystemColors.Control
        Me.tabCHBFunction.Controls.Add(Me.chkCHBInchCm)
        Me.tabCHBFunction.Controls.Add(Me.lblCHBExponent)
        Me.tabCHBFunction.Controls.Add(Me.txtCHBExponent)
        Me.tabCHBFunction.Controls.Add(Me.cboCHBFunction)
        Me.tabCHBFunction.Controls.Add(Me.Label38)
        Me.tabCHBFunction.Controls.Add(Me.lblCHBLength)
        Me.tabCHBFunction.Controls.Add(Me.txtCHBLength)
        Me.tabCHBFunction.Controls.Add(Me.lblCHBDiameter)
        Me.tabCHBFunction.Controls.Add(Me.txtCHBDiameter)
        Me.tabCHBFunction.Location = New System.Drawing.Point(4, 25)
        Me.tabCHBFunction.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCHBFunction.Name = "tabCHBFunction"
        Me.tabCHBFunction.Padding = New System.Windows.Forms.Padding(4)
        Me.tabCHBFunction.Size = New System.Drawing.Size(212, 136)
        Me.tabCHBFunction.TabIndex = 1
        Me.tabCHBFunction.Text = "Ch B"
        '
        'chkCHBInchCm
        '
        Me.chkCHBInchCm.AutoCheck = False
        Me.chkCHBInchCm.AutoSize = True
        Me.chkCHBInchCm.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkCHBInchCm.Location = New System.Drawing.Point(157, 68)
        Me.chkCHBInchCm.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCHBInchCm.Name = "chkCHBInchCm"
        Me.chkCHBInchCm.Size = New System.Drawing.Size(38, 38)
        Me.chkCHBInchCm.TabIndex = 40
        Me.chkCHBInchCm.Text = "Inch"
        Me.chkCHBInchCm.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkCHBInchCm.UseVisualStyleBackColor = True
        '
        'lblCHBExponent
        '
        Me.lblCHBExponent.AutoSize = True
        Me.lblCHBExponent.Enabled = False
        Me.lblCHBExponent.Location = New System.Drawing.Point(24, 68)
        Me.lblCHBExponent.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHBExponent.Name = "lblCHBExponent"
        Me.lblCHBExponent.Size = New System.Drawing.Size(67, 17)
        Me.lblCHBExponent.TabIndex = 39
        Me.lblCHBExponent.Text = "Exponent"
        Me.lblCHBExponent.Visible = False
        '
        'txtCHBExponent
        '
        Me.txtCHBExponent.Enabled = False
        Me.txtCHBExponent.Location = New System.Drawing.Point(97, 62)
        Me.txtCHBExponent.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBExponent.Name = "txtCHBExponent"
        Me.txtCHBExponent.Size = New System.Drawing.Size(85, 22)
        Me.txtCHBExponent.TabIndex = 38
        Me.txtCHBExponent.Visible = False
        '
        'cboCHBFunction
        '
        Me.cboCHBFunction.FormattingEnabled = True
        Me.cboCHBFunction.Items.AddRange(New Object() {"Linear", "Square Root", "Prog Exponent", "RHT"})
        Me.cboCHBFunction.Location = New System.Drawing.Point(24, 25)
        Me.cboCHBFunction.Margin = New System.Windows.Forms.Padding(4)
        Me.cboCHBFunction.Name = "cboCHBFunction"
        Me.cboCHBFunction.Size = New System.Drawing.Size(159, 24)
        Me.cboCHBFunction.TabIndex = 37
        Me.cboCHBFunction.Tag = "2"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(20, 6)
        Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(164, 17)
        Me.Label38.TabIndex = 36
        Me.Label38.Text = "Signal Input Conditioning"
        '
        'lblCHBLength
        '
        Me.lblCHBLength.AutoSize = True
        Me.lblCHBLength.Enabled = False
        Me.lblCHBLength.Location = New System.Drawing.Point(11, 105)
        Me.lblCHBLength.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHBLength.Name = "lblCHBLength"
        Me.lblCHBLength.Size = New System.Drawing.Size(52, 17)
        Me.lblCHBLength.TabIndex = 35
        Me.lblCHBLength.Text = "Length"
        Me.lblCHBLength.Visible = False
        '
        'txtCHBLength
        '
        Me.txtCHBLength.Enabled = False
        Me.txtCHBLength.Location = New System.Drawing.Point(77, 98)
        Me.txtCHBLength.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBLength.Name = "txtCHBLength"
        Me.txtCHBLength.Size = New System.Drawing.Size(65, 22)
        Me.txtCHBLength.TabIndex = 34
        Me.txtCHBLength.Visible = False
        '
        'lblCHBDiameter
        '
        Me.lblCHBDiameter.AutoSize = True
        Me.lblCHBDiameter.Enabled = False
        Me.lblCHBDiameter.Location = New System.Drawing.Point(11, 68)
        Me.lblCHBDiameter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCHBDiameter.Name = "lblCHBDiameter"
        Me.lblCHBDiameter.Size = New System.Drawing.Size(65, 17)
        Me.lblCHBDiameter.TabIndex = 33
        Me.lblCHBDiameter.Text = "Diameter"
        Me.lblCHBDiameter.Visible = False
        '
        'txtCHBDiameter
        '
        Me.txtCHBDiameter.Enabled = False
        Me.txtCHBDiameter.Location = New System.Drawing.Point(77, 62)
        Me.txtCHBDiameter.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCHBDiameter.Name = "txtCHBDiameter"
        Me.txtCHBDiameter.Size = New System.Drawing.Size(65, 22)
        Me.txtCHBDiameter.TabIndex = 32
        Me.txtCHBDiameter.Visible = False
        '
        'tabMath
        '
        Me.tabMath.BackColor = System.Drawing.SystemColors.Control
        Me.tabMath.Controls.Add(Me.txtFactor)
        Me.tabMath.Controls.Add(Me.txtAdder)
        Me.tabMath.Controls.Add(Me.Label36)
        Me.tabMath.Controls.Add(Me.Label35)
        Me.tabMath.Controls.Add(Me.cboMath)
        Me.tabMath.Controls.Add(Me.Label23)
        Me.tabMath.Location = New System.Drawing.Point(4, 25)
        Me.tabMath.Margin = New System.Windows.Forms.Padding(4)
        Me.tabMath.Name = "tabMath"
        Me.tabMath.Size = New System.Drawing.Size(212, 136)
        Me.tabMath.TabIndex = 2
        Me.tabMath.Text = "Ch C"
        '
        'txtFactor
        '
        Me.txtFactor.Location = New System.Drawing.Point(87, 92)
        Me.txtFactor.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFactor.Name = "txtFactor"
        Me.txtFactor.Size = New System.Drawing.Size(92, 22)
        Me.txtFactor.TabIndex = 5
        '
        'txtAdder
        '
        Me.txtAdder.Location = New System.Drawing.Point(87, 62)
        Me.txtAdder.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdder.Name = "txtAdder"
        Me.txtAdder.Size = New System.Drawing.Size(92, 22)
        Me.txtAdder.TabIndex = 4
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(20, 68)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(46, 17)
        Me.Label36.TabIndex = 3
        Me.Label36.Text = "Adder"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(20, 98)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(48, 17)
        Me.Label35.TabIndex = 2
        Me.Label35.Text = "Factor"
        '
        'cboMath
        '
        Me.cboMath.FormattingEnabled = True
        Me.cboMath.Items.AddRange(New Object() {"Sum", "Difference", "Absolute Difference", "Average", "Multiplication", "Division", "Maximum of A or B", "Minimum of A or B", "Draw", "Weighted Average", "Ratio", "Concentration"})
        Me.cboMath.Location = New System.Drawing.Point(20, 25)
        Me.cboMath.Margin = New System.Windows.Forms.Padding(4)
        Me.cboMath.Name = "cboMath"
        Me.cboMath.Size = New System.Drawing.Size(159, 24)
        Me.cboMath.TabIndex = 1
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(47, 6)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(97, 17)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Math Function"
        '
        'tabMultiAout
        '
        Me.tabMultiAout.Controls.Add(Me.tabAOutCh1)
        Me.tabMultiAout.Controls.Add(Me.tabAOutCh2)
        Me.tabMultiAout.Controls.Add(Me.tabAOutCh3)
        Me.tabMultiAout.Location = New System.Drawing.Point(148, 12)
        Me.tabMultiAout.Margin = New System.Windows.Forms.Padding(4)
        Me.tabMultiAout.Name = "tabMultiAout"
        Me.tabMultiAout.SelectedIndex = 0
        Me.tabMultiAout.Size = New System.Drawing.Size(223, 117)
        Me.tabMultiAout.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabMultiAout.TabIndex = 37
        '
        'tabAOutCh1
        '
        Me.tabAOutCh1.BackColor = System.Drawing.SystemColors.Control
        Me.tabAOutCh1.Controls.Add(Me.Label51)
        Me.tabAOutCh1.Location = New System.Drawing.Point(4, 25)
        Me.tabAOutCh1.Margin = New System.Windows.Forms.Padding(4)
        Me.tabAOutCh1.Name = "tabAOutCh1"
        Me.tabAOutCh1.Padding = New System.Windows.Forms.Padding(4)
        Me.tabAOutCh1.Size = New System.Drawing.Size(215, 88)
        Me.tabAOutCh1.TabIndex = 0
        Me.tabAOutCh1.Text = "Ch 1"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(71, 5)
        Me.Label51.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(53, 17)
        Me.Label51.TabIndex = 35
        Me.Label51.Text = "Source"
        '
        'tabAOutCh2
        '
        Me.tabAOutCh2.BackColor = System.Drawing.SystemColors.Control
        Me.tabAOutCh2.Controls.Add(Me.chkCH2Break)
        Me.tabAOutCh2.Controls.Add(Me.txtCH2AoutBreak)
        Me.tabAOutCh2.Controls.Add(Me.Label40)
        Me.tabAOutCh2.Controls.Add(Me.cboCH2AoutSource)
        Me.tabAOutCh2.Location = New System.Drawing.Point(4, 25)
        Me.tabAOutCh2.Margin = New System.Windows.Forms.Padding(4)
        Me.tabAOutCh2.Name = "tabAOutCh2"
        Me.tabAOutCh2.Padding = New System.Windows.Forms.Padding(4)
        Me.tabAOutCh2.Size = New System.Drawing.Size(215, 88)
        Me.tabAOutCh2.TabIndex = 1
        Me.tabAOutCh2.Text = "Ch 2"
        '
        'chkCH2Break
        '
        Me.chkCH2Break.AutoSize = True
        Me.chkCH2Break.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCH2Break.Location = New System.Drawing.Point(16, 60)
        Me.chkCH2Break.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCH2Break.Name = "chkCH2Break"
        Me.chkCH2Break.Size = New System.Drawing.Size(67, 21)
        Me.chkCH2Break.TabIndex = 37
        Me.chkCH2Break.Text = "Break"
        Me.chkCH2Break.UseVisualStyleBackColor = True
        '
        'txtCH2AoutBreak
        '
        Me.txtCH2AoutBreak.Location = New System.Drawing.Point(105, 58)
        Me.txtCH2AoutBreak.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCH2AoutBreak.Name = "txtCH2AoutBreak"
        Me.txtCH2AoutBreak.Size = New System.Drawing.Size(85, 22)
        Me.txtCH2AoutBreak.TabIndex = 36
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(71, 5)
        Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(53, 17)
        Me.Label40.TabIndex = 35
        Me.Label40.Text = "Source"
        '
        'cboCH2AoutSource
        '
        Me.cboCH2AoutSource.FormattingEnabled = True
        Me.cboCH2AoutSource.Items.AddRange(New Object() {"Process Value", "Max Value", "Min Value", "Modbus Value", "Total", "Grand Total", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4", "Set Point 5", "Set Point 6", "Set Point 7", "Set Point 8"})
        Me.cboCH2AoutSource.Location = New System.Drawing.Point(19, 25)
        Me.cboCH2AoutSource.Margin = New System.Windows.Forms.Padding(4)
        Me.cboCH2AoutSource.Name = "cboCH2AoutSource"
        Me.cboCH2AoutSource.Size = New System.Drawing.Size(172, 24)
        Me.cboCH2AoutSource.TabIndex = 33
        '
        'tabAOutCh3
        '
        Me.tabAOutCh3.BackColor = System.Drawing.SystemColors.Control
        Me.tabAOutCh3.Controls.Add(Me.chkCh3Break)
        Me.tabAOutCh3.Controls.Add(Me.txtCH3AoutBreak)
        Me.tabAOutCh3.Controls.Add(Me.Label39)
        Me.tabAOutCh3.Controls.Add(Me.cboCH3AoutSource)
        Me.tabAOutCh3.Location = New System.Drawing.Point(4, 25)
        Me.tabAOutCh3.Margin = New System.Windows.Forms.Padding(4)
        Me.tabAOutCh3.Name = "tabAOutCh3"
        Me.tabAOutCh3.Size = New System.Drawing.Size(215, 88)
        Me.tabAOutCh3.TabIndex = 2
        Me.tabAOutCh3.Text = "Ch 3"
        '
        'chkCh3Break
        '
        Me.chkCh3Break.AutoSize = True
        Me.chkCh3Break.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCh3Break.Location = New System.Drawing.Point(16, 60)
        Me.chkCh3Break.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCh3Break.Name = "chkCh3Break"
        Me.chkCh3Break.Size = New System.Drawing.Size(67, 21)
        Me.chkCh3Break.TabIndex = 38
        Me.chkCh3Break.Text = "Break"
        Me.chkCh3Break.UseVisualStyleBackColor = True
        '
        'txtCH3AoutBreak
        '
        Me.txtCH3AoutBreak.Location = New System.Drawing.Point(105, 58)
        Me.txtCH3AoutBreak.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCH3AoutBreak.Name = "txtCH3AoutBreak"
        Me.txtCH3AoutBreak.Size = New System.Drawing.Size(85, 22)
        Me.txtCH3AoutBreak.TabIndex = 32
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(71, 5)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(53, 17)
        Me.Label39.TabIndex = 31
        Me.Label39.Text = "Source"
        '
        'cboCH3AoutSource
        '
        Me.cboCH3AoutSource.FormattingEnabled = True
        Me.cboCH3AoutSource.Items.AddRange(New Object() {"Process Value", "Max Value", "Min Value", "Modbus Value", "Total", "Grand Total", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4", "Set Point 5", "Set Point 6", "Set Point 7", "Set Point 8"})
        Me.cboCH3AoutSource.Location = New System.Drawing.Point(19, 25)
        Me.cboCH3AoutSource.Margin = New System.Windows.Forms.Padding(4)
        Me.cboCH3AoutSource.Name = "cboCH3AoutSource"
    End Sub
End Class
