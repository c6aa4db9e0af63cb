<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SerialSupport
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
        Me.lblSerialsettings = New System.Windows.Forms.Label()
        Me.panCOMParams = New System.Windows.Forms.Panel()
        Me.butReadMeterSerialSettings = New System.Windows.Forms.Button()
        Me.txtCharTO = New System.Windows.Forms.TextBox()
        Me.lblCharTO = New System.Windows.Forms.Label()
        Me.txtXmitDelay = New System.Windows.Forms.TextBox()
        Me.lblXmitDelay = New System.Windows.Forms.Label()
        Me.cboParity = New System.Windows.Forms.ComboBox()
        Me.lblParity = New System.Windows.Forms.Label()
        Me.cboBaudRate = New System.Windows.Forms.ComboBox()
        Me.lblBaudRate = New System.Windows.Forms.Label()
        Me.cboMeterID = New System.Windows.Forms.ComboBox()
        Me.lblMeterID = New System.Windows.Forms.Label()
        Me.butRefreshPortList = New System.Windows.Forms.Button()
        Me.cboComPort = New System.Windows.Forms.ComboBox()
        Me.lblComPort = New System.Windows.Forms.Label()
        Me.lblUSBisConn = New System.Windows.Forms.Label()
        Me.cboMonitorScanRate = New System.Windows.Forms.ComboBox()
        Me.lblMonitorScanRate = New System.Windows.Forms.Label()
        Me.panConnectDot = New System.Windows.Forms.Panel()
        Me.lblConnectStatus = New System.Windows.Forms.Label()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.panCOMParams.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSerialsettings
        '
        Me.lblSerialsettings.AutoSize = True
        Me.lblSerialsettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerialsettings.Location = New System.Drawing.Point(20, 12)
        Me.lblSerialsettings.Name = "lblSerialsettings"
        Me.lblSerialsettings.Size = New System.Drawing.Size(127, 20)
        Me.lblSerialsettings.TabIndex = 0
        Me.lblSerialsettings.Text = "Serial Settings"
        '
        'panCOMParams
        '
        Me.panCOMParams.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panCOMParams.Controls.Add(Me.butReadMeterSerialSettings)
        Me.panCOMParams.Controls.Add(Me.txtCharTO)
        Me.panCOMParams.Controls.Add(Me.lblCharTO)
        Me.panCOMParams.Controls.Add(Me.txtXmitDelay)
        Me.panCOMParams.Controls.Add(Me.lblXmitDelay)
        Me.panCOMParams.Controls.Add(Me.cboParity)
        Me.panCOMParams.Controls.Add(Me.lblParity)
        Me.panCOMParams.Controls.Add(Me.cboBaudRate)
        Me.panCOMParams.Controls.Add(Me.lblBaudRate)
        Me.panCOMParams.Controls.Add(Me.cboMeterID)
        Me.panCOMParams.Controls.Add(Me.lblMeterID)
        Me.panCOMParams.Controls.Add(Me.butRefreshPortList)
        Me.panCOMParams.Controls.Add(Me.cboComPort)
        Me.panCOMParams.Controls.Add(Me.lblComPort)
        Me.panCOMParams.Location = New System.Drawing.Point(20, 40)
        Me.panCOMParams.Name = "panCOMParams"
        Me.panCOMParams.Size = New System.Drawing.Size(330, 235)
        Me.panCOMParams.TabIndex = 1
        '
        'lblComPort
        '
        Me.lblComPort.AutoSize = True
        Me.lblComPort.Location = New System.Drawing.Point(10, 15)
        Me.lblComPort.Name = "lblComPort"
        Me.lblComPort.Size = New System.Drawing.Size(55, 13)
        Me.lblComPort.TabIndex = 0
        Me.lblComPort.Text = "Serial Port"
        '
        'cboComPort
        '
        Me.cboComPort.FormattingEnabled = True
        Me.cboComPort.Location = New System.Drawing.Point(145, 12)
        Me.cboComPort.Name = "cboComPort"
        Me.cboComPort.Size = New System.Drawing.Size(110, 21)
        Me.cboComPort.TabIndex = 1
        '
        'butRefreshPortList
        '
        Me.butRefreshPortList.Location = New System.Drawing.Point(260, 11)
        Me.butRefreshPortList.Name = "butRefreshPortList"
        Me.butRefreshPortList.Size = New System.Drawing.Size(60, 23)
        Me.butRefreshPortList.TabIndex = 2
        Me.butRefreshPortList.Text = "Refresh"
        Me.butRefreshPortList.UseVisualStyleBackColor = True
        '
        'lblMeterID
        '
        Me.lblMeterID.AutoSize = True
        Me.lblMeterID.Location = New System.Drawing.Point(10, 45)
        Me.lblMeterID.Name = "lblMeterID"
        Me.lblMeterID.Size = New System.Drawing.Size(75, 13)
        Me.lblMeterID.TabIndex = 3
        Me.lblMeterID.Text = "Meter Address"
        '
        'cboMeterID
        '
        Me.cboMeterID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMeterID.FormattingEnabled = True
        Me.cboMeterID.Location = New System.Drawing.Point(145, 42)
        Me.cboMeterID.Name = "cboMeterID"
        Me.cboMeterID.Size = New System.Drawing.Size(110, 21)
        Me.cboMeterID.TabIndex = 4
        '
        'lblBaudRate
        '
        Me.lblBaudRate.AutoSize = True
        Me.lblBaudRate.Location = New System.Drawing.Point(10, 75)
        Me.lblBaudRate.Name = "lblBaudRate"
        Me.lblBaudRate.Size = New System.Drawing.Size(58, 13)
        Me.lblBaudRate.TabIndex = 5
        Me.lblBaudRate.Text = "Baud Rate"
        '
        'cboBaudRate
        '
        Me.cboBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaudRate.FormattingEnabled = True
        Me.cboBaudRate.Items.AddRange(New Object() {"300", "600", "1200", "2400", "4800", "9600", "19200", "38400"})
        Me.cboBaudRate.Location = New System.Drawing.Point(145, 72)
        Me.cboBaudRate.Name = "cboBaudRate"
        Me.cboBaudRate.Size = New System.Drawing.Size(110, 21)
        Me.cboBaudRate.TabIndex = 6
        '
        'lblParity
        '
        Me.lblParity.AutoSize = True
        Me.lblParity.Location = New System.Drawing.Point(10, 105)
        Me.lblParity.Name = "lblParity"
        Me.lblParity.Size = New System.Drawing.Size(33, 13)
        Me.lblParity.TabIndex = 7
        Me.lblParity.Text = "Parity"
        '
        'cboParity
        '
        Me.cboParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParity.FormattingEnabled = True
        Me.cboParity.Items.AddRange(New Object() {"Even", "Odd", "None, 2 Stop", "None, 1 Stop"})
        Me.cboParity.Location = New System.Drawing.Point(145, 102)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(110, 21)
        Me.cboParity.TabIndex = 8
        '
        'lblXmitDelay
        '
        Me.lblXmitDelay.AutoSize = True
        Me.lblXmitDelay.Location = New System.Drawing.Point(10, 135)
        Me.lblXmitDelay.Name = "lblXmitDelay"
        Me.lblXmitDelay.Size = New System.Drawing.Size(102, 13)
        Me.lblXmitDelay.TabIndex = 9
        Me.lblXmitDelay.Text = "Transmit Delay (ms)"
        '
        'txtXmitDelay
        '
        Me.txtXmitDelay.Location = New System.Drawing.Point(145, 132)
        Me.txtXmitDelay.Name = "txtXmitDelay"
        Me.txtXmitDelay.Size = New System.Drawing.Size(60, 20)
        Me.txtXmitDelay.TabIndex = 10
        '
        'lblCharTO
        '
        Me.lblCharTO.AutoSize = True
        Me.lblCharTO.Location = New System.Drawing.Point(10, 165)
        Me.lblCharTO.Name = "lblCharTO"
        Me.lblCharTO.Size = New System.Drawing.Size(125, 13)
        Me.lblCharTO.TabIndex = 11
        Me.lblCharTO.Text = "Character Timeout (ms)"
        '
        'txtCharTO
        '
        Me.txtCharTO.Location = New System.Drawing.Point(145, 162)
        Me.txtCharTO.Name = "txtCharTO"
        Me.txtCharTO.Size = New System.Drawing.Size(60, 20)
        Me.txtCharTO.TabIndex = 12
        '
        'butReadMeterSerialSettings
        '
        Me.butReadMeterSerialSettings.Location = New System.Drawing.Point(145, 195)
        Me.butReadMeterSerialSettings.Name = "butReadMeterSerialSettings"
        Me.butReadMeterSerialSettings.Size = New System.Drawing.Size(175, 28)
        Me.butReadMeterSerialSettings.TabIndex = 13
        Me.butReadMeterSerialSettings.Text = "Read Meter Serial Settings"
        Me.butReadMeterSerialSettings.UseVisualStyleBackColor = True
        '
        'lblUSBisConn
        '
        Me.lblUSBisConn.AutoSize = True
        Me.lblUSBisConn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUSBisConn.Location = New System.Drawing.Point(200, 14)
        Me.lblUSBisConn.Name = "lblUSBisConn"
        Me.lblUSBisConn.Size = New System.Drawing.Size(102, 16)
        Me.lblUSBisConn.TabIndex = 2
        Me.lblUSBisConn.Text = "USB Connected"
        Me.lblUSBisConn.Visible = False
        '
        'lblMonitorScanRate
        '
        Me.lblMonitorScanRate.AutoSize = True
        Me.lblMonitorScanRate.Location = New System.Drawing.Point(30, 290)
        Me.lblMonitorScanRate.Name = "lblMonitorScanRate"
        Me.lblMonitorScanRate.Size = New System.Drawing.Size(110, 13)
        Me.lblMonitorScanRate.TabIndex = 3
        Me.lblMonitorScanRate.Text = "Monitor Scan Rate (s)"
        '
        'cboMonitorScanRate
        '
        Me.cboMonitorScanRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonitorScanRate.FormattingEnabled = True
        Me.cboMonitorScanRate.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "10", "15", "30", "60"})
        Me.cboMonitorScanRate.Location = New System.Drawing.Point(165, 287)
        Me.cboMonitorScanRate.Name = "cboMonitorScanRate"
        Me.cboMonitorScanRate.Size = New System.Drawing.Size(110, 21)
        Me.cboMonitorScanRate.TabIndex = 4
        '
        'panConnectDot
        '
        Me.panConnectDot.BackColor = System.Drawing.Color.Red
        Me.panConnectDot.Location = New System.Drawing.Point(30, 325)
        Me.panConnectDot.Name = "panConnectDot"
        Me.panConnectDot.Size = New System.Drawing.Size(16, 16)
        Me.panConnectDot.TabIndex = 5
        '
        'lblConnectStatus
        '
        Me.lblConnectStatus.AutoSize = True
        Me.lblConnectStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectStatus.ForeColor = System.Drawing.Color.Red
        Me.lblConnectStatus.Location = New System.Drawing.Point(55, 325)
        Me.lblConnectStatus.Name = "lblConnectStatus"
        Me.lblConnectStatus.Size = New System.Drawing.Size(88, 16)
        Me.lblConnectStatus.TabIndex = 6
        Me.lblConnectStatus.Text = "Disconnected"
        '
        'butOK
        '
        Me.butOK.Enabled = False
        Me.butOK.Location = New System.Drawing.Point(185, 355)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(75, 28)
        Me.butOK.TabIndex = 7
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(275, 355)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(75, 28)
        Me.butCancel.TabIndex = 8
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'SerialSupport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 400)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.lblConnectStatus)
        Me.Controls.Add(Me.panConnectDot)
        Me.Controls.Add(Me.cboMonitorScanRate)
        Me.Controls.Add(Me.lblMonitorScanRate)
        Me.Controls.Add(Me.lblUSBisConn)
        Me.Controls.Add(Me.panCOMParams)
        Me.Controls.Add(Me.lblSerialsettings)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SerialSupport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Connection"
        Me.panCOMParams.ResumeLayout(False)
        Me.panCOMParams.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSerialsettings As System.Windows.Forms.Label
    Friend WithEvents panCOMParams As System.Windows.Forms.Panel
    Friend WithEvents lblComPort As System.Windows.Forms.Label
    Friend WithEvents cboComPort As System.Windows.Forms.ComboBox
    Friend WithEvents butRefreshPortList As System.Windows.Forms.Button
    Friend WithEvents lblMeterID As System.Windows.Forms.Label
    Friend WithEvents cboMeterID As System.Windows.Forms.ComboBox
    Friend WithEvents lblBaudRate As System.Windows.Forms.Label
    Friend WithEvents cboBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblParity As System.Windows.Forms.Label
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents lblXmitDelay As System.Windows.Forms.Label
    Friend WithEvents txtXmitDelay As System.Windows.Forms.TextBox
    Friend WithEvents lblCharTO As System.Windows.Forms.Label
    Friend WithEvents txtCharTO As System.Windows.Forms.TextBox
    Friend WithEvents butReadMeterSerialSettings As System.Windows.Forms.Button
    Friend WithEvents lblUSBisConn As System.Windows.Forms.Label
    Friend WithEvents lblMonitorScanRate As System.Windows.Forms.Label
    Friend WithEvents cboMonitorScanRate As System.Windows.Forms.ComboBox
    Friend WithEvents panConnectDot As System.Windows.Forms.Panel
    Friend WithEvents lblConnectStatus As System.Windows.Forms.Label
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
End Class
