Partial Class MVMonitor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeMeterTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lblMeterID = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.panDisplayRelays = New System.Windows.Forms.Panel()
        Me.panMonTare = New System.Windows.Forms.Panel()
        Me.lblTareStatus = New System.Windows.Forms.Label()
        Me.chkSetTareEnb = New System.Windows.Forms.CheckBox()
        Me.butSetTare = New System.Windows.Forms.Button()
        Me.butSetCHBTare = New System.Windows.Forms.Button()
        Me.chkResetTareEnb = New System.Windows.Forms.CheckBox()
        Me.butResetTare = New System.Windows.Forms.Button()
        Me.panBatchCount = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBatchCount = New System.Windows.Forms.TextBox()
        Me.lblBatchControl = New System.Windows.Forms.Label()
        Me.panBatchControl = New System.Windows.Forms.Panel()
        Me.chkStartBatchEnb = New System.Windows.Forms.CheckBox()
        Me.butStartBatch = New System.Windows.Forms.Button()
        Me.chkStopBatchEnb = New System.Windows.Forms.CheckBox()
        Me.butStopBatch = New System.Windows.Forms.Button()
        Me.chkTotalResetEnb = New System.Windows.Forms.CheckBox()
        Me.butTotalReset = New System.Windows.Forms.Button()
        Me.chkGTotalResetEnb = New System.Windows.Forms.CheckBox()
        Me.butGTotalReset = New System.Windows.Forms.Button()
        Me.chkCHBTotalResetEnb = New System.Windows.Forms.CheckBox()
        Me.butCHBTotalReset = New System.Windows.Forms.Button()
        Me.chkCHBGTotalResetEnb = New System.Windows.Forms.CheckBox()
        Me.butCHBGTotalReset = New System.Windows.Forms.Button()
        Me.lblPreset = New System.Windows.Forms.Label()
        Me.txtMonPreset = New System.Windows.Forms.TextBox()
        Me.lblPreCls = New System.Windows.Forms.Label()
        Me.txtMonPreCls = New System.Windows.Forms.TextBox()
        Me.butPreClsSend = New System.Windows.Forms.Button()
        Me.panMonDisplay = New System.Windows.Forms.Panel()
        Me.lblTag_1 = New System.Windows.Forms.Label()
        Me.txtDisp_1 = New System.Windows.Forms.TextBox()
        Me.panDisp_1 = New System.Windows.Forms.Panel()
        Me.txtDisp_1FT = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDisp_1IN = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDisp_1Frac = New System.Windows.Forms.TextBox()
        Me.lbl16th_1 = New System.Windows.Forms.Label()
        Me.lbl8th_1 = New System.Windows.Forms.Label()
        Me.lblUnits_1 = New System.Windows.Forms.Label()
        Me.lblTag_2 = New System.Windows.Forms.Label()
        Me.txtDisp_2 = New System.Windows.Forms.TextBox()
        Me.panDisp_2 = New System.Windows.Forms.Panel()
        Me.txtDisp_2FT = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDisp_2IN = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDisp_2Frac = New System.Windows.Forms.TextBox()
        Me.lbl16th_2 = New System.Windows.Forms.Label()
        Me.lbl8th_2 = New System.Windows.Forms.Label()
        Me.lblUnits_2 = New System.Windows.Forms.Label()
        Me.lblTag_3 = New System.Windows.Forms.Label()
        Me.txtDisp_3 = New System.Windows.Forms.TextBox()
        Me.panDisp_3 = New System.Windows.Forms.Panel()
        Me.txtDisp_3FT = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDisp_3IN = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDisp_3Frac = New System.Windows.Forms.TextBox()
        Me.lbl16th_3 = New System.Windows.Forms.Label()
        Me.lbl8th_3 = New System.Windows.Forms.Label()
        Me.lblUnits_3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboLogInterval = New System.Windows.Forms.ComboBox()
        Me.cboLogUnits = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLogFileName = New System.Windows.Forms.TextBox()
        Me.butSaveAs = New System.Windows.Forms.Button()
        Me.butStartLog = New System.Windows.Forms.Button()
        Me.butStopLog = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMonitorStatus = New System.Windows.Forms.TextBox()
        Me.tmrMonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tmrLogTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ttpMonitor = New System.Windows.Forms.ToolTip(Me.components)
        Me.LogFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip2.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMonTare.SuspendLayout()
        Me.panBatchCount.SuspendLayout()
        Me.panBatchControl.SuspendLayout()
        Me.panMonDisplay.SuspendLayout()
        Me.panDisp_1.SuspendLayout()
        Me.panDisp_2.SuspendLayout()
        Me.panDisp_3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip2
        '
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolStripMenuItem3, Me.ToolStripMenuItem2, Me.ToolStripMenuItem1, Me.AboutToolStripMenuItem})
        Me.MenuStrip2.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.MenuStrip2.Size = New System.Drawing.Size(700, 24)
        Me.MenuStrip2.TabIndex = 0
        Me.MenuStrip2.Text = "MenuStrip2"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChangeMeterTypeToolStripMenuItem, Me.ToolStripSeparator1, Me.PrintConfigurationToolStripMenuItem, Me.ToolStripSeparator2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ChangeMeterTypeToolStripMenuItem
        '
        Me.ChangeMeterTypeToolStripMenuItem.Name = "ChangeMeterTypeToolStripMenuItem"
        Me.ChangeMeterTypeToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.ChangeMeterTypeToolStripMenuItem.Text = "Change Meter Type"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(174, 6)
        '
        'PrintConfigurationToolStripMenuItem
        '
        Me.PrintConfigurationToolStripMenuItem.Name = "PrintConfigurationToolStripMenuItem"
        Me.PrintConfigurationToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.PrintConfigurationToolStripMenuItem.Text = "Print Configuration"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(174, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(72, 20)
        Me.ToolStripMenuItem3.Text = "Configure"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(56, 20)
        Me.ToolStripMenuItem2.Text = "Custom"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(81, 20)
        Me.ToolStripMenuItem1.Text = "Connection"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'picLogo
        '
        Me.picLogo.InitialImage = Nothing
        Me.picLogo.Location = New System.Drawing.Point(35, 30)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(150, 52)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 1
        Me.picLogo.TabStop = False
        '
        'lblMeterID
        '
        Me.lblMeterID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeterID.Location = New System.Drawing.Point(8, 84)
        Me.lblMeterID.Name = "lblMeterID"
        Me.lblMeterID.Size = New System.Drawing.Size(220, 18)
        Me.lblMeterID.TabIndex = 2
        Me.lblMeterID.Text = "Meter ID"
        Me.lblMeterID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 105)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Relay Status"
        '
        'panDisplayRelays
        '
        Me.panDisplayRelays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panDisplayRelays.Location = New System.Drawing.Point(8, 120)
        Me.panDisplayRelays.Name = "panDisplayRelays"
        Me.panDisplayRelays.Size = New System.Drawing.Size(220, 29)
        Me.panDisplayRelays.TabIndex = 4
        '
        'panMonTare
        '
        Me.panMonTare.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panMonTare.Controls.Add(Me.butResetTare)
        Me.panMonTare.Controls.Add(Me.chkResetTareEnb)
        Me.panMonTare.Controls.Add(Me.butSetCHBTare)
        Me.panMonTare.Controls.Add(Me.butSetTare)
        Me.panMonTare.Controls.Add(Me.chkSetTareEnb)
        Me.panMonTare.Controls.Add(Me.lblTareStatus)
        Me.panMonTare.Location = New System.Drawing.Point(8, 158)
        Me.panMonTare.Name = "panMonTare"
        Me.panMonTare.Size = New System.Drawing.Size(220, 95)
        Me.panMonTare.TabIndex = 5
        '
        'lblTareStatus
        '
        Me.lblTareStatus.AutoSize = True
        Me.lblTareStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTareStatus.Location = New System.Drawing.Point(6, 5)
        Me.lblTareStatus.Name = "lblTareStatus"
        Me.lblTareStatus.Size = New System.Drawing.Size(33, 13)
        Me.lblTareStatus.TabIndex = 0
        Me.lblTareStatus.Text = "Tare"
        '
        'chkSetTareEnb
        '
        Me.chkSetTareEnb.Location = New System.Drawing.Point(12, 30)
        Me.chkSetTareEnb.Name = "chkSetTareEnb"
        Me.chkSetTareEnb.Size = New System.Drawing.Size(15, 14)
        Me.chkSetTareEnb.TabIndex = 1
        Me.ttpMonitor.SetToolTip(Me.chkSetTareEnb, "Enable the tare buttons")
        Me.chkSetTareEnb.UseVisualStyleBackColor = True
        '
        'butSetTare
        '
        Me.butSetTare.Enabled = False
        Me.butSetTare.Location = New System.Drawing.Point(36, 25)
        Me.butSetTare.Name = "butSetTare"
        Me.butSetTare.Size = New System.Drawing.Size(140, 23)
        Me.butSetTare.TabIndex = 2
        Me.butSetTare.Text = "Set Tare"
        Me.butSetTare.UseVisualStyleBackColor = True
        '
        'butSetCHBTare
        '
        Me.butSetCHBTare.Enabled = False
        Me.butSetCHBTare.Location = New System.Drawing.Point(36, 55)
        Me.butSetCHBTare.Name = "butSetCHBTare"
        Me.butSetCHBTare.Size = New System.Drawing.Size(140, 23)
        Me.butSetCHBTare.TabIndex = 3
        Me.butSetCHBTare.Text = "Tare Ch B"
        Me.butSetCHBTare.UseVisualStyleBackColor = True
        Me.butSetCHBTare.Visible = False
        '
        'chkResetTareEnb
        '
        Me.chkResetTareEnb.Location = New System.Drawing.Point(12, 60)
        Me.chkResetTareEnb.Name = "chkResetTareEnb"
        Me.chkResetTareEnb.Size = New System.Drawing.Size(15, 14)
        Me.chkResetTareEnb.TabIndex = 4
        Me.ttpMonitor.SetToolTip(Me.chkResetTareEnb, "Enable the reset tare button")
        Me.chkResetTareEnb.UseVisualStyleBackColor = True
        '
        'butResetTare
        '
        Me.butResetTare.Enabled = False
        Me.butResetTare.Location = New System.Drawing.Point(36, 55)
        Me.butResetTare.Name = "butResetTare"
        Me.butResetTare.Size = New System.Drawing.Size(140, 23)
        Me.butResetTare.TabIndex = 5
        Me.butResetTare.Text = "Reset Tare"
        Me.butResetTare.UseVisualStyleBackColor = True
        '
        'panBatchCount
        '
        Me.panBatchCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panBatchCount.Controls.Add(Me.txtBatchCount)
        Me.panBatchCount.Controls.Add(Me.Label7)
        Me.panBatchCount.Location = New System.Drawing.Point(8, 168)
        Me.panBatchCount.Name = "panBatchCount"
        Me.panBatchCount.Size = New System.Drawing.Size(220, 66)
        Me.panBatchCount.TabIndex = 6
        Me.panBatchCount.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Batch Count"
        '
        'txtBatchCount
        '
        Me.txtBatchCount.BackColor = System.Drawing.SystemColors.Window
        Me.txtBatchCount.Location = New System.Drawing.Point(10, 22)
        Me.txtBatchCount.Name = "txtBatchCount"
        Me.txtBatchCount.ReadOnly = True
        Me.txtBatchCount.Size = New System.Drawing.Size(198, 20)
        Me.txtBatchCount.TabIndex = 1
        Me.txtBatchCount.TabStop = False
        Me.txtBatchCount.Text = "0"
        Me.txtBatchCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBatchControl
        '
        Me.lblBatchControl.AutoSize = True
        Me.lblBatchControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchControl.Location = New System.Drawing.Point(16, 265)
        Me.lblBatchControl.Name = "lblBatchControl"
        Me.lblBatchControl.Size = New System.Drawing.Size(84, 13)
        Me.lblBatchControl.TabIndex = 7
        Me.lblBatchControl.Text = "Batch Control"
        '
        'panBatchControl
        '
        Me.panBatchControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panBatchControl.Controls.Add(Me.butPreClsSend)
        Me.panBatchControl.Controls.Add(Me.txtMonPreCls)
        Me.panBatchControl.Controls.Add(Me.lblPreCls)
        Me.panBatchControl.Controls.Add(Me.txtMonPreset)
        Me.panBatchControl.Controls.Add(Me.lblPreset)
        Me.panBatchControl.Controls.Add(Me.butCHBGTotalReset)
        Me.panBatchControl.Controls.Add(Me.chkCHBGTotalResetEnb)
        Me.panBatchControl.Controls.Add(Me.butCHBTotalReset)
        Me.panBatchControl.Controls.Add(Me.chkCHBTotalResetEnb)
        Me.panBatchControl.Controls.Add(Me.butGTotalReset)
        Me.panBatchControl.Controls.Add(Me.chkGTotalResetEnb)
        Me.panBatchControl.Controls.Add(Me.butTotalReset)
        Me.panBatchControl.Controls.Add(Me.chkTotalResetEnb)
        Me.panBatchControl.Controls.Add(Me.butStopBatch)
        Me.panBatchControl.Controls.Add(Me.chkStopBatchEnb)
        Me.panBatchControl.Controls.Add(Me.butStartBatch)
        Me.panBatchControl.Controls.Add(Me.chkStartBatchEnb)
        Me.panBatchControl.Location = New System.Drawing.Point(8, 275)
        Me.panBatchControl.Name = "panBatchControl"
        Me.panBatchControl.Size = New System.Drawing.Size(220, 205)
        Me.panBatchControl.TabIndex = 8
        '
        'chkStartBatchEnb
        '
        Me.chkStartBatchEnb.Location = New System.Drawing.Point(12, 15)
        Me.chkStartBatchEnb.Name = "chkStartBatchEnb"
        Me.chkStartBatchEnb.Size = New System.Drawing.Size(15, 14)
        Me.chkStartBatchEnb.TabIndex = 0
        Me.ttpMonitor.SetToolTip(Me.chkStartBatchEnb, "Enable the batch start button")
        Me.chkStartBatchEnb.UseVisualStyleBackColor = True
        '
        'butStartBatch
        '
        Me.butStartBatch.Enabled = False
        Me.butStartBatch.Location = New System.Drawing.Point(36, 10)
        Me.butStartBatch.Name = "butStartBatch"
        Me.butStartBatch.Size = New System.Drawing.Size(140, 23)
        Me.butStartBatch.TabIndex = 1
        Me.butStartBatch.Text = "Start"
        Me.butStartBatch.UseVisualStyleBackColor = True
        '
        'chkStopBatchEnb
        '
        Me.chkStopBatchEnb.Location = New System.Drawing.Point(12, 40)
        Me.chkStopBatchEnb.Name = "chkStopBatchEnb"
        Me.chkStopBatchEnb.Size = New System.Drawing.Size(15, 14)
        Me.chkStopBatchEnb.TabIndex = 2
        Me.ttpMonitor.SetToolTip(Me.chkStopBatchEnb, "Enable the batch stop button")
        Me.chkStopBatchEnb.UseVisualStyleBackColor = True
        '
        'butStopBatch
        '
        Me.butStopBatch.Enabled = False
        Me.butStopBatch.Location = New System.Drawing.Point(36, 35)
        Me.butStopBatch.Name = "butStopBatch"
        Me.butStopBatch.Size = New System.Drawing.Size(140, 23)
        Me.butStopBatch.TabIndex = 3
        Me.butStopBatch.Text = "Stop"
        Me.butStopBatch.UseVisualStyleBackColor = True
        '
        'chkTotalResetEnb
        '
        Me.chkTotalResetEnb.Location = New System.Drawing.Point(12, 70)
        Me.chkTotalResetEnb.Name = "chkTotalResetEnb"
        Me.chkTotalResetEnb.Size = New System.Drawing.Size(15, 14)
        Me.chkTotalResetEnb.TabIndex = 4
        Me.ttpMonitor.SetToolTip(Me.chkTotalResetEnb, "Enable the total reset button")
        Me.chkTotalResetEnb.UseVisualStyleBackColor = True
        '
        'butTotalReset
        '
        Me.butTotalReset.Enabled = False
        Me.butTotalReset.Location = New System.Drawing.Point(36, 65)
        Me.butTotalReset.Name = "butTotalReset"
        Me.butTotalReset.Size = New System.Drawing.Size(140, 23)
        Me.butTotalReset.TabIndex = 5
        Me.butTotalReset.Text = "Total Reset"
        Me.butTotalReset.UseVisualStyleBackColor = True
        '
        'chkGTotalResetEnb
        '
        Me.chkGTotalResetEnb.Location = New System.Drawing.Point(12, 95)
        Me.chkGTotalResetEnb.Name = "chkGTotalResetEnb"
        Me.chkGTotalResetEnb.Size = New System.Drawing.Size(15, 14)
        Me.chkGTotalResetEnb.TabIndex = 6
        Me.ttpMonitor.SetToolTip(Me.chkGTotalResetEnb, "Enable the grand total reset button")
        Me.chkGTotalResetEnb.UseVisualStyleBackColor = True
        '
        'butGTotalReset
        '
        Me.butGTotalReset.Enabled = False
        Me.butGTotalReset.Location = New System.Drawing.Point(36, 90)
        Me.butGTotalReset.Name = "butGTotalReset"
        Me.butGTotalReset.Size = New System.Drawing.Size(140, 23)
        Me.butGTotalReset.TabIndex = 7
        Me.butGTotalReset.Text = "GTotal Reset"
        Me.butGTotalReset.UseVisualStyleBackColor = True
        '
        'chkCHBTotalResetEnb
        '
        Me.chkCHBTotalResetEnb.Location = New System.Drawing.Point(12, 80)
        Me.chkCHBTotalResetEnb.Name = "chkCHBTotalResetEnb"
        Me.chkCHBTotalResetEnb.Size = New System.Drawing.Size(15, 14)
        Me.chkCHBTotalResetEnb.TabIndex = 8
        Me.ttpMonitor.SetToolTip(Me.chkCHBTotalResetEnb, "Enable the channel B total reset button")
        Me.chkCHBTotalResetEnb.UseVisualStyleBackColor = True
        Me.chkCHBTotalResetEnb.Visible = False
        '
        'butCHBTotalReset
        '
        Me.butCHBTotalReset.Enabled = False
        Me.butCHBTotalReset.Location = New System.Drawing.Point(36, 75)
        Me.butCHBTotalReset.Name = "butCHBTotalReset"
        Me.butCHBTotalReset.Size = New System.Drawing.Size(140, 23)
        Me.butCHBTotalReset.TabIndex = 9
        Me.butCHBTotalReset.Text = "Ch-B Total Reset"
        Me.butCHBTotalReset.UseVisualStyleBackColor = True
        Me.butCHBTotalReset.Visible = False
        '
        'chkCHBGTotalResetEnb
        '
        Me.chkCHBGTotalResetEnb.Location = New System.Drawing.Point(12, 105)
        Me.chkCHBGTotalResetEnb.Name = "chkCHBGTotalResetEnb"
        Me.chkCHBGTotalResetEnb.Size = New System.Drawing.Size(15, 14)
        Me.chkCHBGTotalResetEnb.TabIndex = 10
        Me.ttpMonitor.SetToolTip(Me.chkCHBGTotalResetEnb, "Enable the channel B grand total reset button")
        Me.chkCHBGTotalResetEnb.UseVisualStyleBackColor = True
        Me.chkCHBGTotalResetEnb.Visible = False
        '
        'butCHBGTotalReset
        '
        Me.butCHBGTotalReset.Enabled = False
        Me.butCHBGTotalReset.Location = New System.Drawing.Point(36, 100)
        Me.butCHBGTotalReset.Name = "butCHBGTotalReset"
        Me.butCHBGTotalReset.Size = New System.Drawing.Size(140, 23)
        Me.butCHBGTotalReset.TabIndex = 11
        Me.butCHBGTotalReset.Text = "Ch-B GTotal Reset"
        Me.butCHBGTotalReset.UseVisualStyleBackColor = True
        Me.butCHBGTotalReset.Visible = False
        '
        'lblPreset
        '
        Me.lblPreset.AutoSize = True
        Me.lblPreset.Location = New System.Drawing.Point(10, 133)
        Me.lblPreset.Name = "lblPreset"
        Me.lblPreset.Size = New System.Drawing.Size(37, 13)
        Me.lblPreset.TabIndex = 12
        Me.lblPreset.Text = "Preset"
        '
        'txtMonPreset
        '
        Me.txtMonPreset.Location = New System.Drawing.Point(70, 130)
        Me.txtMonPreset.Name = "txtMonPreset"
        Me.txtMonPreset.Size = New System.Drawing.Size(90, 20)
        Me.txtMonPreset.TabIndex = 13
        Me.txtMonPreset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPreCls
        '
        Me.lblPreCls.AutoSize = True
        Me.lblPreCls.Location = New System.Drawing.Point(10, 163)
        Me.lblPreCls.Name = "lblPreCls"
        Me.lblPreCls.Size = New System.Drawing.Size(47, 13)
        Me.lblPreCls.TabIndex = 14
        Me.lblPreCls.Text = "Preclose"
        '
        'txtMonPreCls
        '
        Me.txtMonPreCls.Location = New System.Drawing.Point(70, 160)
        Me.txtMonPreCls.Name = "txtMonPreCls"
        Me.txtMonPreCls.Size = New System.Drawing.Size(90, 20)
        Me.txtMonPreCls.TabIndex = 15
        Me.txtMonPreCls.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'butPreClsSend
        '
        Me.butPreClsSend.Location = New System.Drawing.Point(166, 158)
        Me.butPreClsSend.Name = "butPreClsSend"
        Me.butPreClsSend.Size = New System.Drawing.Size(45, 23)
        Me.butPreClsSend.TabIndex = 16
        Me.butPreClsSend.Text = "Send"
        Me.ttpMonitor.SetToolTip(Me.butPreClsSend, "Send the preset and preclose values to the meter")
        Me.butPreClsSend.UseVisualStyleBackColor = True
        '
        'panMonDisplay
        '
        Me.panMonDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panMonDisplay.Controls.Add(Me.lblUnits_3)
        Me.panMonDisplay.Controls.Add(Me.panDisp_3)
        Me.panMonDisplay.Controls.Add(Me.txtDisp_3)
        Me.panMonDisplay.Controls.Add(Me.lblTag_3)
        Me.panMonDisplay.Controls.Add(Me.lblUnits_2)
        Me.panMonDisplay.Controls.Add(Me.panDisp_2)
        Me.panMonDisplay.Controls.Add(Me.txtDisp_2)
        Me.panMonDisplay.Controls.Add(Me.lblTag_2)
        Me.panMonDisplay.Controls.Add(Me.lblUnits_1)
        Me.panMonDisplay.Controls.Add(Me.panDisp_1)
        Me.panMonDisplay.Controls.Add(Me.txtDisp_1)
        Me.panMonDisplay.Controls.Add(Me.lblTag_1)
        Me.panMonDisplay.Location = New System.Drawing.Point(236, 30)
        Me.panMonDisplay.Name = "panMonDisplay"
        Me.panMonDisplay.Size = New System.Drawing.Size(456, 218)
        Me.panMonDisplay.TabIndex = 9
        '
        'lblTag_1
        '
        Me.lblTag_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTag_1.Location = New System.Drawing.Point(6, 6)
        Me.lblTag_1.Name = "lblTag_1"
        Me.lblTag_1.Size = New System.Drawing.Size(90, 62)
        Me.lblTag_1.TabIndex = 0
        Me.lblTag_1.Text = "Display 1"
        Me.lblTag_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDisp_1
        '
        Me.txtDisp_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisp_1.Location = New System.Drawing.Point(100, 6)
        Me.txtDisp_1.Name = "txtDisp_1"
        Me.txtDisp_1.ReadOnly = True
        Me.txtDisp_1.Size = New System.Drawing.Size(290, 20)
        Me.txtDisp_1.TabIndex = 1
        Me.txtDisp_1.TabStop = False
        Me.txtDisp_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panDisp_1
        '
        Me.panDisp_1.Controls.Add(Me.lbl8th_1)
        Me.panDisp_1.Controls.Add(Me.lbl16th_1)
        Me.panDisp_1.Controls.Add(Me.txtDisp_1Frac)
        Me.panDisp_1.Controls.Add(Me.Label6)
        Me.panDisp_1.Controls.Add(Me.txtDisp_1IN)
        Me.panDisp_1.Controls.Add(Me.Label3)
        Me.panDisp_1.Controls.Add(Me.txtDisp_1FT)
        Me.panDisp_1.Location = New System.Drawing.Point(100, 6)
        Me.panDisp_1.Name = "panDisp_1"
        Me.panDisp_1.Size = New System.Drawing.Size(290, 62)
        Me.panDisp_1.TabIndex = 2
        Me.panDisp_1.Visible = False
        '
        'txtDisp_1FT
        '
        Me.txtDisp_1FT.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisp_1FT.Location = New System.Drawing.Point(0, 0)
        Me.txtDisp_1FT.Name = "txtDisp_1FT"
        Me.txtDisp_1FT.ReadOnly = True
        Me.txtDisp_1FT.Size = New System.Drawing.Size(90, 20)
        Me.txtDisp_1FT.TabIndex = 0
        Me.txtDisp_1FT.TabStop = False
        Me.txtDisp_1FT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(91, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "ft"
        '
        'txtDisp_1IN
        '
        Me.txtDisp_1IN.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisp_1IN.Location = New System.Drawing.Point(108, 0)
        Me.txtDisp_1IN.Name = "txtDisp_1IN"
        Me.txtDisp_1IN.ReadOnly = True
        Me.txtDisp_1IN.Size = New System.Drawing.Size(64, 20)
        Me.txtDisp_1IN.TabIndex = 2
        Me.txtDisp_1IN.TabStop = False
        Me.txtDisp_1IN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(173, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(15, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "in"
        '
        'txtDisp_1Frac
        '
        Me.txtDisp_1Frac.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisp_1Frac.Location = New System.Drawing.Point(190, 0)
        Me.txtDisp_1Frac.Name = "txtDisp_1Frac"
        Me.txtDisp_1Frac.ReadOnly = True
        Me.txtDisp_1Frac.Size = New System.Drawing.Size(64, 20)
        Me.txtDisp_1Frac.TabIndex = 4
        Me.txtDisp_1Frac.TabStop = False
        Me.txtDisp_1Frac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl16th_1
        '
        Me.lbl16th_1.AutoSize = True
        Me.lbl16th_1.Location = New System.Drawing.Point(256, 40)
        Me.lbl16th_1.Name = "lbl16th_1"
        Me.lbl16th_1.Size = New System.Drawing.Size(25, 13)
        Me.lbl16th_1.TabIndex = 5
        Me.lbl16th_1.Text = "/16"
        '
        'lbl8th_1
        '
        Me.lbl8th_1.AutoSize = True
        Me.lbl8th_1.Location = New System.Drawing.Point(256, 40)
        Me.lbl8th_1.Name = "lbl8th_1"
        Me.lbl8th_1.Size = New System.Drawing.Size(19, 13)
        Me.lbl8th_1.TabIndex = 6
        Me.lbl8th_1.Text = "/8"
        Me.lbl8th_1.Visible = False
        '
        'lblUnits_1
        '
        Me.lblUnits_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnits_1.Location = New System.Drawing.Point(394, 6)
        Me.lblUnits_1.Name = "lblUnits_1"
        Me.lblUnits_1.Size = New System.Drawing.Size(56, 62)
        Me.lblUnits_1.TabIndex = 3
        Me.lblUnits_1.Text = "Units"
        Me.lblUnits_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTag_2
        '
        Me.lblTag_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTag_2.Location = New System.Drawing.Point(6, 76)
        Me.lblTag_2.Name = "lblTag_2"
        Me.lblTag_2.Size = New System.Drawing.Size(90, 62)
        Me.lblTag_2.TabIndex = 4
        Me.lblTag_2.Text = "Display 2"
        Me.lblTag_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDisp_2
        '
        Me.txtDisp_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisp_2.Location = New System.Drawing.Point(100, 76)
        Me.txtDisp_2.Name = "txtDisp_2"
        Me.txtDisp_2.ReadOnly = True
        Me.txtDisp_2.Size = New System.Drawing.Size(290, 20)
        Me.txtDisp_2.TabIndex = 5
        Me.txtDisp_2.TabStop = False
        Me.txtDisp_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panDisp_2
        '
        Me.panDisp_2.Controls.Add(Me.lbl8th_2)
        Me.panDisp_2.Controls.Add(Me.lbl16th_2)
        Me.panDisp_2.Controls.Add(Me.txtDisp_2Frac)
        Me.panDisp_2.Controls.Add(Me.Label12)
        Me.panDisp_2.Controls.Add(Me.txtDisp_2IN)
        Me.panDisp_2.Controls.Add(Me.Label11)
        Me.panDisp_2.Controls.Add(Me.txtDisp_2FT)
        Me.panDisp_2.Location = New System.Drawing.Point(100, 76)
        Me.panDisp_2.Name = "panDisp_2"
        Me.panDisp_2.Size = New System.Drawing.Size(290, 62)
        Me.panDisp_2.TabIndex = 6
        Me.panDisp_2.Visible = False
        '
        'txtDisp_2FT
        '
        Me.txtDisp_2FT.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisp_2FT.Location = New System.Drawing.Point(0, 0)
        Me.txtDisp_2FT.Name = "txtDisp_2FT"
        Me.txtDisp_2FT.ReadOnly = True
        Me.txtDisp_2FT.Size = New System.Drawing.Size(90, 20)
        Me.txtDisp_2FT.TabIndex = 0
        Me.txtDisp_2FT.TabStop = False
        Me.txtDisp_2FT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(91, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(13, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "ft"
        '
        'txtDisp_2IN
        '
        Me.txtDisp_2IN.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisp_2IN.Location = New System.Drawing.Point(108, 0)
        Me.txtDisp_2IN.Name = "txtDisp_2IN"
        Me.txtDisp_2IN.ReadOnly = True
        Me.txtDisp_2IN.Size = New System.Drawing.Size(64, 20)
        Me.txtDisp_2IN.TabIndex = 2
        Me.txtDisp_2IN.TabStop = False
        Me.txtDisp_2IN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(173, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(15, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "in"
        '
        'txtDisp_2Frac
        '
        Me.txtDisp_2Frac.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisp_2Frac.Location = New System.Drawing.Point(190, 0)
        Me.txtDisp_2Frac.Name = "txtDisp_2Frac"
        Me.txtDisp_2Frac.ReadOnly = True
        Me.txtDisp_2Frac.Size = New System.Drawing.Size(64, 20)
        Me.txtDisp_2Frac.TabIndex = 4
        Me.txtDisp_2Frac.TabStop = False
        Me.txtDisp_2Frac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl16th_2
        '
        Me.lbl16th_2.AutoSize = True
        Me.lbl16th_2.Location = New System.Drawing.Point(256, 40)
        Me.lbl16th_2.Name = "lbl16th_2"
        Me.lbl16th_2.Size = New System.Drawing.Size(25, 13)
        Me.lbl16th_2.TabIndex = 5
        Me.lbl16th_2.Text = "/16"
        '
        'lbl8th_2
        '
        Me.lbl8th_2.AutoSize = True
        Me.lbl8th_2.Location = New System.Drawing.Point(256, 40)
        Me.lbl8th_2.Name = "lbl8th_2"
        Me.lbl8th_2.Size = New System.Drawing.Size(19, 13)
        Me.lbl8th_2.TabIndex = 6
        Me.lbl8th_2.Text = "/8"
        Me.lbl8th_2.Visible = False
        '
        'lblUnits_2
        '
        Me.lblUnits_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnits_2.Location = New System.Drawing.Point(394, 76)
        Me.lblUnits_2.Name = "lblUnits_2"
        Me.lblUnits_2.Size = New System.Drawing.Size(56, 62)
        Me.lblUnits_2.TabIndex = 7
        Me.lblUnits_2.Text = "Units"
        Me.lblUnits_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTag_3
        '
        Me.lblTag_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTag_3.Location = New System.Drawing.Point(6, 146)
        Me.lblTag_3.Name = "lblTag_3"
        Me.lblTag_3.Size = New System.Drawing.Size(90, 62)
        Me.lblTag_3.TabIndex = 8
        Me.lblTag_3.Text = "Display 3"
        Me.lblTag_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDisp_3
        '
        Me.txtDisp_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisp_3.Location = New System.Drawing.Point(100, 146)
        Me.txtDisp_3.Name = "txtDisp_3"
        Me.txtDisp_3.ReadOnly = True
        Me.txtDisp_3.Size = New System.Drawing.Size(290, 20)
        Me.txtDisp_3.TabIndex = 9
        Me.txtDisp_3.TabStop = False
        Me.txtDisp_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panDisp_3
        '
        Me.panDisp_3.Controls.Add(Me.lbl8th_3)
        Me.panDisp_3.Controls.Add(Me.lbl16th_3)
        Me.panDisp_3.Controls.Add(Me.txtDisp_3Frac)
        Me.panDisp_3.Controls.Add(Me.Label15)
        Me.panDisp_3.Controls.Add(Me.txtDisp_3IN)
        Me.panDisp_3.Controls.Add(Me.Label14)
        Me.panDisp_3.Controls.Add(Me.txtDisp_3FT)
        Me.panDisp_3.Location = New System.Drawing.Point(100, 146)
        Me.panDisp_3.Name = "panDisp_3"
        Me.panDisp_3.Size = New System.Drawing.Size(290, 62)
        Me.panDisp_3.TabIndex = 10
        Me.panDisp_3.Visible = False
        '
        'txtDisp_3FT
        '
        Me.txtDisp_3FT.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisp_3FT.Location = New System.Drawing.Point(0, 0)
        Me.txtDisp_3FT.Name = "txtDisp_3FT"
        Me.txtDisp_3FT.ReadOnly = True
        Me.txtDisp_3FT.Size = New System.Drawing.Size(90, 20)
        Me.txtDisp_3FT.TabIndex = 0
        Me.txtDisp_3FT.TabStop = False
        Me.txtDisp_3FT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(91, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(13, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "ft"
        '
        'txtDisp_3IN
        '
        Me.txtDisp_3IN.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisp_3IN.Location = New System.Drawing.Point(108, 0)
        Me.txtDisp_3IN.Name = "txtDisp_3IN"
        Me.txtDisp_3IN.ReadOnly = True
        Me.txtDisp_3IN.Size = New System.Drawing.Size(64, 20)
        Me.txtDisp_3IN.TabIndex = 2
        Me.txtDisp_3IN.TabStop = False
        Me.txtDisp_3IN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(173, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(15, 13)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "in"
        '
        'txtDisp_3Frac
        '
        Me.txtDisp_3Frac.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisp_3Frac.Location = New System.Drawing.Point(190, 0)
        Me.txtDisp_3Frac.Name = "txtDisp_3Frac"
        Me.txtDisp_3Frac.ReadOnly = True
        Me.txtDisp_3Frac.Size = New System.Drawing.Size(64, 20)
        Me.txtDisp_3Frac.TabIndex = 4
        Me.txtDisp_3Frac.TabStop = False
        Me.txtDisp_3Frac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl16th_3
        '
        Me.lbl16th_3.AutoSize = True
        Me.lbl16th_3.Location = New System.Drawing.Point(256, 40)
        Me.lbl16th_3.Name = "lbl16th_3"
        Me.lbl16th_3.Size = New System.Drawing.Size(25, 13)
        Me.lbl16th_3.TabIndex = 5
        Me.lbl16th_3.Text = "/16"
        '
        'lbl8th_3
        '
        Me.lbl8th_3.AutoSize = True
        Me.lbl8th_3.Location = New System.Drawing.Point(256, 40)
        Me.lbl8th_3.Name = "lbl8th_3"
        Me.lbl8th_3.Size = New System.Drawing.Size(19, 13)
        Me.lbl8th_3.TabIndex = 6
        Me.lbl8th_3.Text = "/8"
        Me.lbl8th_3.Visible = False
        '
        'lblUnits_3
        '
        Me.lblUnits_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnits_3.Location = New System.Drawing.Point(394, 146)
        Me.lblUnits_3.Name = "lblUnits_3"
        Me.lblUnits_3.Size = New System.Drawing.Size(56, 62)
        Me.lblUnits_3.TabIndex = 11
        Me.lblUnits_3.Text = "Units"
        Me.lblUnits_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.butStopLog)
        Me.Panel2.Controls.Add(Me.butStartLog)
        Me.Panel2.Controls.Add(Me.butSaveAs)
        Me.Panel2.Controls.Add(Me.txtLogFileName)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.cboLogUnits)
        Me.Panel2.Controls.Add(Me.cboLogInterval)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Location = New System.Drawing.Point(236, 256)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(456, 140)
        Me.Panel2.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Data Logging"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Log Interval"
        '
        'cboLogInterval
        '
        Me.cboLogInterval.FormattingEnabled = True
        Me.cboLogInterval.Location = New System.Drawing.Point(90, 33)
        Me.cboLogInterval.MaxDropDownItems = 12
        Me.cboLogInterval.Name = "cboLogInterval"
        Me.cboLogInterval.Size = New System.Drawing.Size(60, 21)
        Me.cboLogInterval.TabIndex = 2
        Me.ttpMonitor.SetToolTip(Me.cboLogInterval, "Select the logging interval")
        '
        'cboLogUnits
        '
        Me.cboLogUnits.FormattingEnabled = True
        Me.cboLogUnits.Items.AddRange(New Object() {"Seconds", "Minutes", "Hours"})
        Me.cboLogUnits.Location = New System.Drawing.Point(158, 33)
        Me.cboLogUnits.Name = "cboLogUnits"
        Me.cboLogUnits.Size = New System.Drawing.Size(90, 21)
        Me.cboLogUnits.TabIndex = 3
        Me.ttpMonitor.SetToolTip(Me.cboLogUnits, "Select the logging interval units")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Log File"
        '
        'txtLogFileName
        '
        Me.txtLogFileName.BackColor = System.Drawing.SystemColors.Window
        Me.txtLogFileName.Location = New System.Drawing.Point(90, 67)
        Me.txtLogFileName.Name = "txtLogFileName"
        Me.txtLogFileName.ReadOnly = True
        Me.txtLogFileName.Size = New System.Drawing.Size(262, 20)
        Me.txtLogFileName.TabIndex = 5
        Me.txtLogFileName.TabStop = False
        '
        'butSaveAs
        '
        Me.butSaveAs.Location = New System.Drawing.Point(362, 65)
        Me.butSaveAs.Name = "butSaveAs"
        Me.butSaveAs.Size = New System.Drawing.Size(80, 23)
        Me.butSaveAs.TabIndex = 6
        Me.butSaveAs.Text = "Save As"
        Me.ttpMonitor.SetToolTip(Me.butSaveAs, "Choose the log file")
        Me.butSaveAs.UseVisualStyleBackColor = True
        '
        'butStartLog
        '
        Me.butStartLog.Location = New System.Drawing.Point(90, 102)
        Me.butStartLog.Name = "butStartLog"
        Me.butStartLog.Size = New System.Drawing.Size(80, 23)
        Me.butStartLog.TabIndex = 7
        Me.butStartLog.Text = "Start Log"
        Me.ttpMonitor.SetToolTip(Me.butStartLog, "Start data logging")
        Me.butStartLog.UseVisualStyleBackColor = True
        '
        'butStopLog
        '
        Me.butStopLog.Enabled = False
        Me.butStopLog.Location = New System.Drawing.Point(180, 102)
        Me.butStopLog.Name = "butStopLog"
        Me.butStopLog.Size = New System.Drawing.Size(80, 23)
        Me.butStopLog.TabIndex = 8
        Me.butStopLog.Text = "Stop Log"
        Me.ttpMonitor.SetToolTip(Me.butStopLog, "Stop data logging")
        Me.butStopLog.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 494)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Status"
        '
        'txtMonitorStatus
        '
        Me.txtMonitorStatus.BackColor = System.Drawing.SystemColors.Window
        Me.txtMonitorStatus.Location = New System.Drawing.Point(56, 490)
        Me.txtMonitorStatus.Name = "txtMonitorStatus"
        Me.txtMonitorStatus.ReadOnly = True
        Me.txtMonitorStatus.Size = New System.Drawing.Size(636, 20)
        Me.txtMonitorStatus.TabIndex = 12
        Me.txtMonitorStatus.TabStop = False
        '
        'tmrMonTimer
        '
        Me.tmrMonTimer.Interval = 500
        '
        'tmrLogTimer
        '
        Me.tmrLogTimer.Interval = 1000
        '
        'ttpMonitor
        '
        Me.ttpMonitor.IsBalloon = True
        '
        'LogFileDialog
        '
        Me.LogFileDialog.DefaultExt = "csv"
        '
        'MVMonitor
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(700, 520)
        Me.Controls.Add(Me.txtMonitorStatus)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.panMonDisplay)
        Me.Controls.Add(Me.lblBatchControl)
        Me.Controls.Add(Me.panBatchControl)
        Me.Controls.Add(Me.panBatchCount)
        Me.Controls.Add(Me.panMonTare)
        Me.Controls.Add(Me.panDisplayRelays)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblMeterID)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.MenuStrip2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip2
        Me.MaximizeBox = False
        Me.Name = "MVMonitor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Monitor"
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMonTare.ResumeLayout(False)
        Me.panMonTare.PerformLayout()
        Me.panBatchCount.ResumeLayout(False)
        Me.panBatchCount.PerformLayout()
        Me.panBatchControl.ResumeLayout(False)
        Me.panBatchControl.PerformLayout()
        Me.panDisp_1.ResumeLayout(False)
        Me.panDisp_1.PerformLayout()
        Me.panDisp_2.ResumeLayout(False)
        Me.panDisp_2.PerformLayout()
        Me.panDisp_3.ResumeLayout(False)
        Me.panDisp_3.PerformLayout()
        Me.panMonDisplay.ResumeLayout(False)
        Me.panMonDisplay.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip2 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ChangeMeterTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panMonDisplay As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cboLogUnits As System.Windows.Forms.ComboBox
    Friend WithEvents cboLogInterval As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblMeterID As System.Windows.Forms.Label
    Friend WithEvents txtDisp_1 As System.Windows.Forms.TextBox
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMonitorStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtDisp_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDisp_2 As System.Windows.Forms.TextBox
    Friend WithEvents butStopLog As System.Windows.Forms.Button
    Friend WithEvents butStartLog As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblTag_3 As System.Windows.Forms.Label
    Friend WithEvents lblTag_2 As System.Windows.Forms.Label
    Friend WithEvents lblTag_1 As System.Windows.Forms.Label
    Friend WithEvents panDisplayRelays As System.Windows.Forms.Panel
    Friend WithEvents tmrMonTimer As System.Windows.Forms.Timer
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblUnits_3 As System.Windows.Forms.Label
    Friend WithEvents lblUnits_2 As System.Windows.Forms.Label
    Friend WithEvents lblUnits_1 As System.Windows.Forms.Label
    Friend WithEvents ttpMonitor As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtLogFileName As System.Windows.Forms.TextBox
    Friend WithEvents LogFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents butSaveAs As System.Windows.Forms.Button
    Friend WithEvents panBatchControl As System.Windows.Forms.Panel
    Friend WithEvents lblBatchControl As System.Windows.Forms.Label
    Friend WithEvents tmrLogTimer As System.Windows.Forms.Timer
    Friend WithEvents butPreClsSend As System.Windows.Forms.Button
    Friend WithEvents lblPreCls As System.Windows.Forms.Label
    Friend WithEvents lblPreset As System.Windows.Forms.Label
    Friend WithEvents txtMonPreCls As System.Windows.Forms.TextBox
    Friend WithEvents txtMonPreset As System.Windows.Forms.TextBox
    Friend WithEvents panMonTare As System.Windows.Forms.Panel
    Friend WithEvents chkResetTareEnb As System.Windows.Forms.CheckBox
    Friend WithEvents chkSetTareEnb As System.Windows.Forms.CheckBox
    Friend WithEvents butResetTare As System.Windows.Forms.Button
    Friend WithEvents butSetTare As System.Windows.Forms.Button
    Friend WithEvents lblTareStatus As System.Windows.Forms.Label
    Friend WithEvents chkTotalResetEnb As System.Windows.Forms.CheckBox
End Class
