Partial Class MVConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MVConfig))
        Me.Label191.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label191.Location = New System.Drawing.Point(47, 31)
        Me.Label191.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(108, 17)
        Me.Label191.TabIndex = 22
        Me.Label191.Text = "Slave / Meter ID"
        '
        'ComboBox21
        '
        Me.ComboBox21.FormattingEnabled = True
        Me.ComboBox21.Location = New System.Drawing.Point(187, 86)
        Me.ComboBox21.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.Size = New System.Drawing.Size(105, 24)
        Me.ComboBox21.TabIndex = 21
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label192.Location = New System.Drawing.Point(33, 118)
        Me.Label192.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(103, 17)
        Me.Label192.TabIndex = 20
        Me.Label192.Text = "Transmit Delay"
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label193.Location = New System.Drawing.Point(187, 117)
        Me.Label193.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(98, 17)
        Me.Label193.TabIndex = 19
        Me.Label193.Text = "Byte Time Out"
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label194.Location = New System.Drawing.Point(187, 62)
        Me.Label194.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(44, 17)
        Me.Label194.TabIndex = 18
        Me.Label194.Text = "Parity"
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label195.Location = New System.Drawing.Point(33, 68)
        Me.Label195.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(75, 17)
        Me.Label195.TabIndex = 16
        Me.Label195.Text = "Baud Rate"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(187, 135)
        Me.TextBox7.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(105, 22)
        Me.TextBox7.TabIndex = 13
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(33, 135)
        Me.TextBox9.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(105, 22)
        Me.TextBox9.TabIndex = 11
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(33, 86)
        Me.TextBox10.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(105, 22)
        Me.TextBox10.TabIndex = 10
        '
        'butGetMeterData
        '
        Me.butGetMeterData.Location = New System.Drawing.Point(680, 677)
        Me.butGetMeterData.Margin = New System.Windows.Forms.Padding(4)
        Me.butGetMeterData.Name = "butGetMeterData"
        Me.butGetMeterData.Size = New System.Drawing.Size(133, 28)
        Me.butGetMeterData.TabIndex = 4
        Me.butGetMeterData.Text = "Get Meter Data"
        Me.butGetMeterData.UseVisualStyleBackColor = True
        '
        'butSendMeterData
        '
        Me.butSendMeterData.Location = New System.Drawing.Point(827, 677)
        Me.butSendMeterData.Margin = New System.Windows.Forms.Padding(4)
        Me.butSendMeterData.Name = "butSendMeterData"
        Me.butSendMeterData.Size = New System.Drawing.Size(133, 28)
        Me.butSendMeterData.TabIndex = 5
        Me.butSendMeterData.Text = "Send Meter Data"
        Me.butSendMeterData.UseVisualStyleBackColor = True
        '
        'butExit
        '
        Me.butExit.Location = New System.Drawing.Point(973, 677)
        Me.butExit.Margin = New System.Windows.Forms.Padding(4)
        Me.butExit.Name = "butExit"
        Me.butExit.Size = New System.Drawing.Size(80, 28)
        Me.butExit.TabIndex = 6
        Me.butExit.Text = "Exit"
        Me.butExit.UseVisualStyleBackColor = True
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(13, 646)
        Me.picLogo.Margin = New System.Windows.Forms.Padding(4)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(167, 62)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 9
        Me.picLogo.TabStop = False
        '
        'ttpConfig
        '
        Me.ttpConfig.IsBalloon = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(207, 661)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 17)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Data File "
        '
        'txtDataFileName
        '
        Me.txtDataFileName.Location = New System.Drawing.Point(280, 652)
        Me.txtDataFileName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDataFileName.Name = "txtDataFileName"
        Me.txtDataFileName.ReadOnly = True
        Me.txtDataFileName.Size = New System.Drawing.Size(372, 22)
        Me.txtDataFileName.TabIndex = 10
        '
        'PrintDialogMVConfig
        '
        Me.PrintDialogMVConfig.AllowSelection = True
        Me.PrintDialogMVConfig.Document = Me.PrintMVConfig
        Me.PrintDialogMVConfig.UseEXDialog = True
        '
        'txtGridDummy
        '
        Me.txtGridDummy.Enabled = False
        Me.txtGridDummy.Location = New System.Drawing.Point(907, 708)
        Me.txtGridDummy.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGridDummy.Name = "txtGridDummy"
        Me.txtGridDummy.Size = New System.Drawing.Size(132, 22)
        Me.txtGridDummy.TabIndex = 12
        Me.txtGridDummy.Visible = False
        '
        'tmrStatusTO
        '
        Me.tmrStatusTO.Interval = 2000
        '
        'tmrGPDelay
        '
        Me.tmrGPDelay.Enabled = True
        '
        'MVConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1087, 719)
        Me.Controls.Add(Me.txtGridDummy)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtDataFileName)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.butExit)
        Me.Controls.Add(Me.butSendMeterData)
        Me.Controls.Add(Me.butGetMeterData)
        Me.Controls.Add(Me.tabConfigure)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtConfigStatus)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "MVConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MeterView Pro Configure"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tabConfigure.ResumeLayout(False)
        Me.Setup.ResumeLayout(False)
        Me.Setup.PerformLayout()
        Me.panSetup.ResumeLayout(False)
        Me.panSetup.PerformLayout()
        Me.panQuadMode.ResumeLayout(False)
        Me.panQuadMode.PerformLayout()
        Me.tabAoutScale.ResumeLayout(False)
        Me.tabCH1Scale.ResumeLayout(False)
        Me.tabCH1Scale.PerformLayout()
        Me.tabCH2Scale.ResumeLayout(False)
        Me.tabCH2Scale.PerformLayout()
        Me.tabCH3Scale.ResumeLayout(False)
        Me.tabCH3Scale.PerformLayout()
        Me.tabInputType.ResumeLayout(False)
        Me.tabCHAInput.ResumeLayout(False)
        Me.tabCHAInput.PerformLayout()
        Me.tabCHBInput.ResumeLayout(False)
        Me.tabCHBInput.PerformLayout()
        Me.panCHBRadTot.ResumeLayout(False)
        Me.panCHBRadTot.PerformLayout()
        Me.panLevel.ResumeLayout(False)
        Me.panLevel.PerformLayout()
        Me.panStrainInputType.ResumeLayout(False)
        Me.panStrainInputType.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.panProcessInType.ResumeLayout(False)
        Me.panProcessInType.PerformLayout()
        Me.panTotEnb.ResumeLayout(False)
        Me.panTotEnb.PerformLayout()
        Me.panTempDP.ResumeLayout(False)
        Me.panTempDP.PerformLayout()
        Me.panPulseInputType.ResumeLayout(False)
        Me.panPulseInputType.PerformLayout()
        Me.panManControl.ResumeLayout(False)
        Me.panManControl.PerformLayout()
        Me.panManRelays.ResumeLayout(False)
        Me.panManRelays.PerformLayout()
        Me.panManAout.ResumeLayout(False)
        Me.panManAout.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.panDisplay.ResumeLayout(False)
        Me.panDisplay.PerformLayout()
        Me.tabUnits.ResumeLayout(False)
        Me.tabCHAUnits.ResumeLayout(False)
        Me.tabCHAUnits.PerformLayout()
        Me.tabCHBUnits.ResumeLayout(False)
        Me.tabCHBUnits.PerformLayout()
        Me.tabCHCUnits.ResumeLayout(False)
        Me.tabCHCUnits.PerformLayout()
        Me.panTempInType.ResumeLayout(False)
        Me.panTempInType.PerformLayout()
        Me.panInfo.ResumeLayout(False)
        Me.panInfo.PerformLayout()
        Me.panAoutScale.ResumeLayout(False)
        Me.panAoutScale.PerformLayout()
        Me.Programming.ResumeLayout(False)
        Me.Programming.PerformLayout()
        Me.panProg.ResumeLayout(False)
        Me.panProg.PerformLayout()
        Me.tabKFactor.ResumeLayout(False)
        Me.tabCHAKFact.ResumeLayout(False)
        Me.tabCHAKFact.PerformLayout()
        Me.tabCHBKFact.ResumeLayout(False)
        Me.tabCHBKFact.PerformLayout()
        Me.tabDualTotalizer.ResumeLayout(False)
        Me.tabCHATotal.ResumeLayout(False)
        Me.tabCHATotal.PerformLayout()
        Me.tabCHBTotal.ResumeLayout(False)
        Me.tabCHBTotal.PerformLayout()
        Me.panKFactor.ResumeLayout(False)
        Me.panKFactor.PerformLayout()
        Me.panTotalizer.ResumeLayout(False)
        Me.panTotalizer.PerformLayout()
        Me.panScale.ResumeLayout(False)
        Me.panScale.PerformLayout()
        Me.tabDP.ResumeLayout(False)
        Me.tabCHBDP.ResumeLayout(False)
        Me.tabCHBDP.PerformLayout()
        Me.tacCHCDP.ResumeLayout(False)
        Me.tacCHCDP.PerformLayout()
        CType(Me.dgvPrimaryScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPV2Scale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPV2VScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDP.ResumeLayout(False)
        Me.panDP.PerformLayout()
        CType(Me.dgvPriVScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panExcel.ResumeLayout(False)
        Me.lblRelayTab.ResumeLayout(False)
        Me.tabRelays.ResumeLayout(False)
        Me.RelayBatch.ResumeLayout(False)
        Me.RelayBatch.PerformLayout()
        Me.panRBatchCount.ResumeLayout(False)
        Me.panRBatchGTCount.ResumeLayout(False)
        Me.panRBatchGTCount.PerformLayout()
        Me.panRBatchTCount.ResumeLayout(False)
        Me.panRBatchTCount.PerformLayout()
        Me.panRBatchControl.ResumeLayout(False)
        Me.panRBatchControl.PerformLayout()
        Me.AdvFeatures.ResumeLayout(False)
        Me.AdvFeatures.PerformLayout()
        Me.panAdvProg.ResumeLayout(False)
        Me.panAdvProg.PerformLayout()
        Me.tabGenSettings.ResumeLayout(False)
        Me.tabCHBGenSet.ResumeLayout(False)
        Me.tabCHBGenSet.PerformLayout()
        Me.panSelectMenu.ResumeLayout(False)
        Me.panSelectMenu.PerformLayout()
        Me.tabFtInFunction.ResumeLayout(False)
        Me.tabPV1Function.ResumeLayout(False)
        Me.tabPV1Function.PerformLayout()
        Me.tabPV2Function.ResumeLayout(False)
        Me.tabPV2Function.PerformLayout()
        Me.tabFunction.ResumeLayout(False)
        Me.tabCHAFunction.ResumeLayout(False)
        Me.tabCHAFunction.PerformLayout()
        Me.tabCHBFunction.ResumeLayout(False)
        Me.tabCHBFunction.PerformLayout()
        Me.tabMath.ResumeLayout(False)
        Me.tabMath.PerformLayout()
        Me.tabMultiAout.ResumeLayout(False)
        Me.tabAOutCh1.ResumeLayout(False)
        Me.tabAOutCh1.PerformLayout()
        Me.tabAOutCh2.ResumeLayout(False)
        Me.tabAOutCh2.PerformLayout()
        Me.tabAOutCh3.ResumeLayout(False)
        Me.tabAOutCh3.PerformLayout()
        Me.panAoutControl.ResumeLayout(False)
        Me.panAoutControl.PerformLayout()
        Me.panFunction.ResumeLayout(False)
        Me.panFunction.PerformLayout()
        Me.panGenSettings.ResumeLayout(False)
        Me.panGenSettings.PerformLayout()
        Me.panUserMenu.ResumeLayout(False)
        Me.panUserMenu.PerformLayout()
        Me.tabBatchUpDn.ResumeLayout(False)
        Me.tabCHAUpDown.ResumeLayout(False)
        Me.panCHAGTotalUpDn.ResumeLayout(False)
        Me.panCHAGTotalUpDn.PerformLayout()
        Me.panCHATotalUpDn.ResumeLayout(False)
        Me.panCHATotalUpDn.PerformLayout()
        Me.tabCHBUpDown.ResumeLayout(False)
        Me.tabCHBGTotalUpDn.ResumeLayout(False)
        Me.tabCHBGTotalUpDn.PerformLayout()
        Me.tabCHBTotalUpDn.ResumeLayout(False)
        Me.tabCHBTotalUpDn.PerformLayout()
        Me.panBatchUpDn.ResumeLayout(False)
        Me.panGTotalUpDn.ResumeLayout(False)
        Me.panGTotalUpDn.PerformLayout()
        Me.panTotalUpDn.ResumeLayout(False)
        Me.panTotalUpDn.PerformLayout()
        Me.panAZPTSelect.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.AdvFeatures_2.ResumeLayout(False)
        Me.AdvFeatures_2.PerformLayout()
        Me.panUser.ResumeLayout(False)
        Me.panUser.PerformLayout()
        Me.Panel22.ResumeLayout(False)
        Me.Panel22.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
