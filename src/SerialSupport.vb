''' <summary>
''' The connection screen and the Modbus RTU engine behind every meter job. Used through its
''' default instance: closing only hides it, so its state and MeterPort last for the whole run.
''' One request runs at a time, counted in table entries and sent in blocks of consecutive
''' registers; comm_service moves it on at every tick of MVStartup.tmrCommService.
''' </summary>
Public Class SerialSupport

    ''' <summary>
    ''' States of the request machine. On serial, next_serial_block sets SS_WF_RESPONSE for a read
    ''' or SS_WF_ACK for a write. check_reply passes through SS_RESP_COMPLETE or SS_ACK_COMPLETE
    ''' before it builds the next block. reply_failed ends a job in SS_COMM_ERROR, and a job ends in
    ''' SS_IDLE once setup_block finds no entries left. SS_BUILD_SKIP is a return value of
    ''' setup_block, and next_serial_block loops past it.
    ''' </summary>
    Public Enum SEND_STATUS
        SS_IDLE = 0
        SS_SEND_REQ
        SS_BUILD_SKIP
        SS_WF_RESPONSE
        SS_WF_ACK
        SS_RESP_COMPLETE
        SS_ACK_COMPLETE
        SS_COMM_ERROR
        RS_RETURN_MODBUS_ERR
    End Enum

    ''' <summary>
    ''' Used through SendOvrdFlag. S_REC_TIMEOUT lets the count-register blocks be written at all
    ''' (block_skipped) and lets their unanswered write count as done (reply_failed).
    ''' </summary>
    Public Enum REC_STATUS
        S_REC_NO_ERR = 0
        S_REC_TIMEOUT
    End Enum

    ''' <summary>
    ''' Only REC_FLAG makes second_process act; any other flag returns at once.
    ''' </summary>
    Public Enum XR_FLAG
        XMIT_FLAG = 0
        REC_FLAG
    End Enum

    ''' <summary>
    ''' Read by comm_service to decide whether serial_service runs, and polled by wait_idle.
    ''' </summary>
    Public SendStatus As SEND_STATUS
    Public LastSendStatus As SEND_STATUS
    Public USBSaveStatus As SEND_STATUS
    Public SendOvrdFlag As REC_STATUS
    ''' <summary>
    ''' Bits: 8 = no reply or a bad one, 16 = error reply after the last retry.
    ''' </summary>
    Public CommError As Integer
    ''' <summary>
    ''' Register address and register count of the block being sent. The count is in registers, not
    ''' entries, so a FLOAT adds 2. reply_length and check_reply size the expected reply from it.
    ''' block_skipped may move the start to 152 or 155, and place_rec_data maps that back.
    ''' </summary>
    Public BlockStartReg As Integer
    Public BlockRegCount As Integer
    ''' <summary>
    ''' Write data in wire order, high byte first. A full 64-register block fills 128 of these
    ''' bytes.
    ''' </summary>
    Public DataToGo(255) As Byte
    ''' <summary>
    ''' Reply bytes as received, with the address at 0, the function at 1 and the byte count at 2
    ''' for a read. The largest read reply is 5 + 128 = 133 bytes, and serial_service never reads
    ''' past the end.
    ''' </summary>
    Public DataIn(299) As Byte
    ''' <summary>
    ''' Ticks to wait before the pending frame goes out. It is 0 for a first send and the meter's
    ''' transmit delay for a retry.
    ''' </summary>
    Public MVPXmitDelay As Integer
    ''' <summary>
    ''' Ticks left for the first reply byte. serial_service counts it down only while nothing has
    ''' arrived.
    ''' </summary>
    Public WFMeterResponse As Integer
    ''' <summary>
    ''' Serial sends left for the current block. It is set to 3 and reduced at each send, so a block
    ''' goes out at most three times, and it is cleared on success. On USB, build_packet sets it to
    ''' mark a full file.
    ''' </summary>
    Public MVPXmitRetryCount As Integer
    ''' <summary>
    ''' Table entries, not registers, still to be handled in the current job. Each entry taken or
    ''' skipped reduces it by one.
    ''' </summary>
    Public TotalARReqCount As Integer
    ''' <summary>
    ''' When true, skip_entry ignores the print-group and register-map filters, and only the
    ''' read-only rule for writes remains.
    ''' </summary>
    Public AnyMeterType As Boolean
    Public MonXD As Integer
    Public MeterPort As New IO.Ports.SerialPort

    ''' <summary>
    ''' 64 registers means at most 128 data bytes per request, which DataToGo and SerialOut hold.
    ''' </summary>
    Private Const MAX_BLOCK_REGS As Integer = 64
    Private Const SERIAL_RETRY_COUNT As Integer = 3
    ''' <summary>
    ''' Extra wait for the first reply byte: 50 ticks of 10 ms, so 500 ms on top of the computed
    ''' send time.
    ''' </summary>
    Private Const RESP_TICKS As Integer = 50
    ''' <summary>
    ''' At 10 ms a tick, 100 ticks put one drive scan about every second.
    ''' </summary>
    Private Const USB_SCAN_TICKS As Integer = 100

    ''' <summary>
    ''' Table index where the next block begins; start_job sets it and setup_block moves it past
    ''' each block or skipped entry.
    ''' </summary>
    Private NextDataIndex As Integer
    ''' <summary>
    ''' Largest serial frame: address, 6-byte header, 128 data bytes and 2 CRC bytes, 137 in all.
    ''' </summary>
    Private SerialOut(263) As Byte
    Private SerialOutLen As Integer
    Private ReqAddr As Byte
    Private ReqFunc As Byte
    ''' <summary>
    ''' True from building a frame until serial_service sends it, which happens once MVPXmitDelay
    ''' reaches 0.
    ''' </summary>
    Private XmitPending As Boolean
    Private DataInCount As Integer
    ''' <summary>
    ''' Ticks of silence allowed after the last received byte before the reply is taken as complete.
    ''' </summary>
    Private CharGapTicks As Integer
    Private USBScanCount As Integer
    ''' <summary>
    ''' Bytes the meter's replies will need in the current USB file. build_packet checks it against
    ''' USB_DATA_LIMIT.
    ''' </summary>
    Private USBRespSize As Integer

#Region " Screen"

    ''' <summary>
    ''' Prepares the screen from the saved MVStartupState and resets the request state. It does not
    ''' open the port; that happens in open_port, test_port or serial_service.
    ''' </summary>
    Public Sub init_serial()
        Dim LocalI As Integer

        cboMeterID.Items.Clear()
        ' Modbus addresses run 1 to 247, so list index i stands for address i + 1, which every
        ' reader of cboMeterID adds back.
        For LocalI = 1 To 247
            cboMeterID.Items.Add(CStr(LocalI))
        Next
        fill_port_list()
        ' With no saved port, the first port found becomes the default, so the screen never starts
        ' blank while a port exists.
        If (MVStartupState.SerPort = "") And (cboComPort.Items.Count > 0) Then
            MVStartupState.SerPort = CStr(cboComPort.Items(0))
        End If
        cboComPort.Text = MVStartupState.SerPort
        ' MeterAddr 5 selects index 4. Baud rate and parity are saved as list indexes, not values,
        ' and set_port reads the baud value from cboBaudRate.
        set_cbo_index(cboMeterID, MVStartupState.MeterAddr - 1)
        set_cbo_index(cboBaudRate, MVStartupState.BaudRate)
        set_cbo_index(cboParity, MVStartupState.Parity)
        set_cbo_index(cboMonitorScanRate, MVStartupState.MonitorUpdateRate)
        txtXmitDelay.Text = MVStartupState.XmitDelay
        txtCharTO.Text = MVStartupState.CharTO
        CurrentMeterAddr = MVStartupState.MeterAddr
        MeterPort.DataBits = 8
        SendStatus = SEND_STATUS.SS_IDLE
    End Sub

    ''' <summary>
    ''' Items.Clear also clears the text, so a typed or chosen name is saved first and put back
    ''' after the list is rebuilt.
    ''' </summary>
    Private Sub fill_port_list()
        Dim LocalText As String = cboComPort.Text

        cboComPort.Items.Clear()
        cboComPort.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        cboComPort.Text = LocalText
    End Sub

    ''' <summary>
    ''' OK is enabled only while connected, so settings can be saved only after the port opened and
    ''' the meter answered.
    ''' </summary>
    Private Sub show_connect(ByVal locConnected As Boolean)
        butOK.Enabled = locConnected
        If locConnected Then
            panConnectDot.BackColor = Color.Green
            lblConnectStatus.ForeColor = Color.Black
            lblConnectStatus.Text = "Connected"
        Else
            panConnectDot.BackColor = Color.Red
            lblConnectStatus.ForeColor = Color.Red
            lblConnectStatus.Text = "Disconnected"
        End If
    End Sub

    ''' <summary>
    ''' An edit is tried on the port at once, and OK follows the meter's answer.
    ''' </summary>
    Private Sub apply_edit()
        ' A USB connection does not use MeterPort, so edits are not tried on it.
        If USBConnect Then
            Exit Sub
        End If
        Try
            ' The port is closed first because set_port changes the name only on a closed port.
            If MeterPort.IsOpen Then
                MeterPort.Close()
            End If
            ' Uses the values on the screen, not MVStartupState, so unsaved edits are tried.
            set_port(cboComPort.Text, cboBaudRate.SelectedIndex, cboParity.SelectedIndex)
            MeterPort.Open()
        Catch ex As Exception
        End Try
        ' An open failure is swallowed above; the result is read back from IsOpen.
        ComPortReady = MeterPort.IsOpen
        ' AndAlso keeps the meter from being queried when the port did not open.
        show_connect(ComPortReady AndAlso check_meter_connection())
    End Sub

    Private Sub close_screen()
        ' The form is only hidden, so its port and request state stay in use by the rest of the
        ' program.
        CommCheckisOpen = False
        CommCheckfromMonitor = False
        Me.Visible = False
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        MVStartupState.SerPort = cboComPort.Text
        ' Converts the list index back to the address; index 4 becomes address 5.
        MVStartupState.MeterAddr = cboMeterID.SelectedIndex + 1
        MVStartupState.BaudRate = cboBaudRate.SelectedIndex
        MVStartupState.Parity = cboParity.SelectedIndex
        ' Val reads the leading number and gives 0 for text without one.
        MVStartupState.XmitDelay = CInt(Val(txtXmitDelay.Text))
        MVStartupState.CharTO = CInt(Val(txtCharTO.Text))
        MVStartupState.MonitorUpdateRate = cboMonitorScanRate.SelectedIndex
        CurrentMeterAddr = MVStartupState.MeterAddr
        If Not USBConnect Then
            ' A new name needs a closed port, which open_port does. With the same name, baud and
            ' parity change on the open port.
            If MeterPort.PortName <> MVStartupState.SerPort Then
                open_port()
            Else
                set_baud_parity()
            End If
        End If

        ' Writes the whole MVStartupState structure in binary form to MAStartup.bin beside the
        ' program, using file number 4.
        FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)
        close_screen()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        ' Edits were tried on the port, so the saved settings go back on it.
        CurrentMeterAddr = MVStartupState.MeterAddr
        ' open_port reopens with the saved name, baud and parity, undoing what apply_edit tried.
        cboComPort.Text = MVStartupState.SerPort
        If Not USBConnect Then
            open_port()
        End If
        close_screen()
    End Sub

    Private Sub SerialSupport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close by the user is turned into Cancel and the form stays alive. Other close reasons
        ' are let through.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            butCancel_Click(sender, e)
        End If
    End Sub

    Private Sub butRefreshPortList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefreshPortList.Click
        fill_port_list()
    End Sub

    Private Sub cboComPort_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboComPort.SelectionChangeCommitted
        ' apply_edit reads cboComPort.Text, which may not yet hold the new item when this event
        ' fires.
        cboComPort.Text = CStr(cboComPort.SelectedItem)
        apply_edit()
    End Sub

    Private Sub cboComPort_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboComPort.Leave
        ' A typed name is tried only when it differs from the name the port already has.
        If cboComPort.Text <> MeterPort.PortName Then
            apply_edit()
        End If
    End Sub

    Private Sub cboMeterID_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMeterID.SelectionChangeCommitted
        ' Set before apply_edit so check_meter_connection asks the newly chosen address.
        CurrentMeterAddr = cboMeterID.SelectedIndex + 1
        apply_edit()
    End Sub

    Private Sub cboBaudParity_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBaudRate.SelectionChangeCommitted, cboParity.SelectionChangeCommitted
        apply_edit()
    End Sub

    ''' <summary>
    ''' Reads the meter's own transmit delay and character timeout, one table entry per request.
    ''' Each request is waited for before the next starts, and the second runs only if the first
    ''' succeeded.
    ''' </summary>
    Private Sub butReadMeterSerialSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butReadMeterSerialSettings.Click
        Dim LocalIndex As Integer

        ' Keeps the type and register-map filters of skip_entry from dropping these entries.
        AnyMeterType = True
        start_req(1, "Xmit Delay")
        If wait_idle() Then
            start_req(1, "Char TO")
            If wait_idle() Then
                LocalIndex = get_dataframe_index("Xmit Delay")
                ' Both values are 16-bit words stored low byte first in ByteValue by
                ' place_rec_data.
                XmitDelay = BitConverter.ToUInt16(ActiveData(LocalIndex).ByteValue, 0)
                txtXmitDelay.Text = XmitDelay
                LocalIndex = get_dataframe_index("Char TO")
                CharTO = BitConverter.ToUInt16(ActiveData(LocalIndex).ByteValue, 0)
                txtCharTO.Text = CharTO
            End If
        End If
        AnyMeterType = False
        ' The dot and OK follow the outcome of the last request; a failure leaves CommError
        ' non-zero.
        show_connect(CommError = 0)
    End Sub

#End Region

#Region " Port"

    Public Sub open_port()
        ' Reached from is_USB_connected when the USB drive has gone: back to the serial port.
        If USBConnect Then
            USBConnect = False
            MVStartup.ToolStripMenuItem1.Text = "Connection"
            MVStartup.txtStatus.Text = ""
            MVConfig.ToolStripMenuItem1.Text = "Connection"
            MVMonitor.ToolStripMenuItem1.Text = "Connection"
            MVConfig.ChangeMeterTypeToolStripMenuItem.Enabled = True
            MVMonitor.ChangeMeterTypeToolStripMenuItem.Enabled = True
            ' A request waiting on the USB reply can never finish now, so it is ended with error
            ' bit 8 and wait_idle returns.
            If (SendStatus = SEND_STATUS.SS_WF_RESPONSE) Or (SendStatus = SEND_STATUS.SS_WF_ACK) Then
                SendStatus = SEND_STATUS.SS_COMM_ERROR
                CommError = CommError Or 8
            End If
        End If
        Try
            ' Closing first lets set_port apply the saved name; set_baud_parity always uses
            ' MVStartupState.
            If MeterPort.IsOpen Then
                MeterPort.Close()
            End If
            set_baud_parity()
            MeterPort.Open()
        Catch ex As Exception
        End Try
        ComPortReady = MeterPort.IsOpen
    End Sub

    Public Sub set_baud_parity()
        set_port(MVStartupState.SerPort, MVStartupState.BaudRate, MVStartupState.Parity)
    End Sub

    ''' <summary>
    ''' locBaud is an index into cboBaudRate's items. The parity index picks both parity and stop
    ''' bits: 0 is even with 1 stop bit, 1 is odd with 1, and 2 is none with 2, which gives 11-bit
    ''' characters; any other index is none with 1 stop bit.
    ''' </summary>
    Private Sub set_port(ByVal locPort As String, ByVal locBaud As Integer, ByVal locParity As Integer)
        ' The name can only change while the port is closed.
        If (Not MeterPort.IsOpen) And (locPort <> "") Then
            MeterPort.PortName = locPort
        End If
        MeterPort.BaudRate = CInt(cboBaudRate.Items(locBaud))
        Select Case locParity
            Case 0
                MeterPort.Parity = IO.Ports.Parity.Even
                MeterPort.StopBits = IO.Ports.StopBits.One
            Case 1
                MeterPort.Parity = IO.Ports.Parity.Odd
                MeterPort.StopBits = IO.Ports.StopBits.One
            Case 2
                MeterPort.Parity = IO.Ports.Parity.None
                MeterPort.StopBits = IO.Ports.StopBits.Two
            Case Else
                MeterPort.Parity = IO.Ports.Parity.None
                MeterPort.StopBits = IO.Ports.StopBits.One
        End Select
    End Sub

    ''' <summary>
    ''' Opens the port with the saved settings if it is closed. It reports an error and returns
    ''' False only when the port still will not open. On USB it returns True without checking.
    ''' </summary>
    Public Function test_port() As Boolean
        If USBConnect Then
            Return True
        End If
        If Not MeterPort.IsOpen Then
            Try
                set_baud_parity()
                MeterPort.Open()
            Catch ex As Exception
            End Try
        End If
        ComPortReady = MeterPort.IsOpen
        If Not ComPortReady Then
            MVStatus.show_error("Error - PC serial port is closed", 0)
        End If
        Return ComPortReady
    End Function

    Public Function check_meter_connection() As Boolean
        ' True only when get_comm_available returns exactly "Ok".
        Return get_comm_available() = "Ok"
    End Function

    ''' <summary>
    ''' Blocks the caller until the request ends, pumping messages so timer ticks keep running
    ''' comm_service. It has no timeout of its own and relies on comm_service reaching SS_IDLE or
    ''' SS_COMM_ERROR. It returns True only for SS_IDLE with CommError 0, and always leaves
    ''' SendStatus at SS_IDLE so a new request can start after an error.
    ''' </summary>
    Private Function wait_idle() As Boolean
        Do Until (SendStatus = SEND_STATUS.SS_IDLE) Or (SendStatus = SEND_STATUS.SS_COMM_ERROR) Or (CommError <> 0)
            Application.DoEvents()
        Loop
        wait_idle = (SendStatus = SEND_STATUS.SS_IDLE) And (CommError = 0)
        SendStatus = SEND_STATUS.SS_IDLE
    End Function

#End Region

#Region " Requests"

    ''' <summary>
    ''' Reads locCount table entries starting at the entry named locName. On serial the first block
    ''' is built at once and sent by serial_service on a later tick.
    ''' </summary>
    Public Sub start_req(ByVal locCount As Integer, ByVal locName As String)
        start_job(locCount, locName)
        If USBConnect Then
            USB_send_req(False)
        Else
            next_serial_block(False)
        End If
    End Sub

    ''' <summary>
    ''' The write twin of start_req: it writes the same entries from ActiveData, with read-only
    ''' entries left out by skip_entry.
    ''' </summary>
    Public Sub send_data(ByVal locCount As Integer, ByVal locName As String)
        start_job(locCount, locName)
        If USBConnect Then
            USB_send_xmit(False)
        Else
            next_serial_block(True)
        End If
    End Sub

    ''' <summary>
    ''' Resets the error bits and retries and positions the job. Example: index 98 with
    ''' TotalRegisters 100 and locCount 5 gives 2 entries, so the job never runs past the table.
    ''' </summary>
    Private Sub start_job(ByVal locCount As Integer, ByVal locName As String)
        Dim LocalIndex As Integer = get_dataframe_index(locName)

        CommError = 0
        MVPXmitRetryCount = 0
        ' An unknown name, such as "None" in a monitor list, asks for nothing.
        If LocalIndex < 0 Then
            TotalARReqCount = 0
        Else
            StartDataIndex = LocalIndex
            NextDataIndex = LocalIndex
            TotalARReqCount = Math.Min(locCount, TotalRegisters - LocalIndex)
        End If
    End Sub

    ''' <summary>
    ''' Called by check_reply after a read block is placed. When no entries remain,
    ''' next_serial_block leaves SendStatus at SS_IDLE, which ends the job.
    ''' </summary>
    Public Sub continue_req_xmit()
        If USBConnect Then
            USB_send_req(True)
        Else
            next_serial_block(False)
        End If
    End Sub

    Public Sub continue_send_xmit()
        If USBConnect Then
            USB_send_xmit(True)
        Else
            next_serial_block(True)
        End If
    End Sub

    ''' <summary>
    ''' Calls setup_block until a block must be sent or none is left, so skipped entries and blocks
    ''' cost no serial traffic. Function 16 writes multiple registers and function 3 reads holding
    ''' registers. The first send waits no delay and gets SERIAL_RETRY_COUNT tries.
    ''' </summary>
    Private Sub next_serial_block(ByVal locWrite As Boolean)
        Do
            SendStatus = setup_block(locWrite)
            If SendStatus = SEND_STATUS.SS_SEND_REQ Then
                If locWrite Then
                    build_packet(CurrentMeterAddr, 16, BlockStartReg, DataToGo, BlockRegCount)
                    SendStatus = SEND_STATUS.SS_WF_ACK
                Else
                    build_packet(CurrentMeterAddr, 3, BlockStartReg, DataToGo, BlockRegCount)
                    SendStatus = SEND_STATUS.SS_WF_RESPONSE
                End If
                MVPXmitRetryCount = SERIAL_RETRY_COUNT
                MVPXmitDelay = 0
                XmitPending = True
                Exit Sub
            End If
        Loop Until SendStatus = SEND_STATUS.SS_IDLE
    End Sub

    ''' <summary>
    ''' Both wrappers give outside code setup_block for one direction.
    ''' </summary>
    Public Function setup_req_block() As SEND_STATUS
        Return setup_block(False)
    End Function

    Public Function setup_send_block() As SEND_STATUS
        Return setup_block(True)
    End Function

    ''' <summary>
    ''' Takes the next run of entries on consecutive registers, up to MAX_BLOCK_REGS. Returns
    ''' SS_IDLE when none are left, SS_BUILD_SKIP for an entry or block left out, or SS_SEND_REQ
    ''' with BlockStartReg, BlockRegCount and, for writes, DataToGo filled.
    ''' </summary>
    Private Function setup_block(ByVal locWrite As Boolean) As SEND_STATUS
        Dim LocalI As Integer = NextDataIndex

        If TotalARReqCount <= 0 Then
            Return SEND_STATUS.SS_IDLE
        End If
        ' A skipped first entry uses up one entry and returns at once; next_serial_block calls
        ' again for the next one.
        If skip_entry(LocalI, locWrite) Then
            NextDataIndex += 1
            TotalARReqCount -= 1
            Return SEND_STATUS.SS_BUILD_SKIP
        End If

        StartDataIndex = LocalI
        BlockStartReg = ActiveTemplate(LocalI).Register
        BlockRegCount = 0
        ' The first entry is always taken. block_continues judges only the entries after it.
        Do
            If locWrite Then
                put_data_to_go(LocalI)
            End If
            ' Example: a FLOAT at register 100 gives count 2, and an INT at 102 then makes it 3,
            ' so the next entry must be at 103.
            BlockRegCount += reg_count(LocalI)
            LocalI += 1
            TotalARReqCount -= 1
        Loop While (TotalARReqCount > 0) AndAlso block_continues(LocalI, locWrite)
        NextDataIndex = LocalI

        ' Judged after the entries were used up, so a skipped block still moves the job past them.
        If block_skipped(locWrite) Then
            Return SEND_STATUS.SS_BUILD_SKIP
        End If
        Return SEND_STATUS.SS_SEND_REQ
    End Function

    ''' <summary>
    ''' True when an entry must be left out. Writes skip read-only entries. Otherwise an entry needs
    ''' a print group of 0 or one sharing a bit with MeterTypeMask, and a RegMap sharing a bit with
    ''' RegMapRev. Example: PrintGroup 4 with MeterTypeMask 3 gives 4 And 3 = 0, so it is skipped.
    ''' </summary>
    Private Function skip_entry(ByVal locIndex As Integer, ByVal locWrite As Boolean) As Boolean
        If locWrite And (ActiveTemplate(locIndex).ReadWrite = READ_WRITE.RW_READONLY) Then
            Return True
        End If
        If AnyMeterType Then
            Return False
        End If
        ' Print group 0 is tied to no meter type.
        If (ActiveTemplate(locIndex).PrintGroup <> 0) And ((ActiveTemplate(locIndex).PrintGroup And MeterTypeMask) = 0) Then
            Return True
        End If
        Return (ActiveTemplate(locIndex).RegMap And RegMapRev) = 0
    End Function

    ''' <summary>
    ''' The registers of the skip rules start a block. The single values among them also end it,
    ''' and the manual block (54 to ManualState, 70) and relays 5 to 8 (337 to 371) share a block
    ''' with nothing else.
    ''' </summary>
    Private Function block_continues(ByVal locIndex As Integer, ByVal locWrite As Boolean) As Boolean
        Dim LocalReg As Integer = ActiveTemplate(locIndex).Register

        ' Registers must follow with no gap: a block starting at 100 with 3 registers accepts only
        ' register 103 next.
        If skip_entry(locIndex, locWrite) Or (LocalReg <> BlockStartReg + BlockRegCount) Then
            Return False
        End If
        ' A 2-register entry at count 63 would make 65, so it starts the next block instead.
        If BlockRegCount + reg_count(locIndex) > MAX_BLOCK_REGS Then
            Return False
        End If
        ' A block started at one of these single registers holds only that entry.
        Select Case BlockStartReg
            Case 146, 149, 150, 152, 155, 166, 201, 205, 6146, 6149, 6150, 6172
                Return False
            Case 54
                If LocalReg > 70 Then
                    Return False
                End If
            Case 337 To 371
                If LocalReg > 371 Then
                    Return False
                End If
        End Select
        Select Case LocalReg
            ' These registers never join a block started elsewhere, so each starts its own block,
            ' where block_skipped can judge it by BlockStartReg.
            Case 52, 54, 146, 149, 150, 152, 155, 166, 201, 205, 337, 402, 408, 412, 422, 423, 426, 430, 432, 436, 6146, 6149, 6150, 6172
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' The skip rules of the USB twin (USB_send_req, USB_send_xmit), and the traditional
    ''' registers 152 and 155 for 201 and 205 on old register maps.
    ''' </summary>
    Private Function block_skipped(ByVal locWrite As Boolean) As Boolean
        Select Case BlockStartReg
            Case 52, 54
                ' Register 52 is left out only on writes, and the manual block at 54 on reads and
                ' writes alike, whenever byte 0 of ManualState is 0.
                If (locWrite Or BlockStartReg = 54) And (ActiveData(get_dataframe_index("ManualState")).ByteValue(0) = 0) Then
                    Return True
                End If
            Case 402, 408, 412
                ' These blocks go out only when the matching Meter_Options flag is set.
                Return Not Meter_Options(1)
            Case 422, 426, 430
                Return Not Meter_Options(8)
            Case 423, 432, 436
                Return Not Meter_Options(METER_OP_AOUT_CH3)
            Case 201
                ' 23 is binary 10111. When RegMapRev has none of bits 0, 1, 2 or 4, the request
                ' goes to 152 or 155, and place_rec_data stores the reply under 201 or 205.
                If (RegMapRev And 23) = 0 Then
                    BlockStartReg = 152
                End If
            Case 205
                If (RegMapRev And 23) = 0 Then
                    BlockStartReg = 155
                End If
        End Select

        If locWrite Then
            Select Case BlockStartReg
                Case 146, 149, 150, 166, 6146, 6149, 6150, 6172
                    ' Registers 146 and 149 are written only when MeterType_TOTAL() is true. All
                    ' of this group also needs SendOvrdFlag at S_REC_TIMEOUT.
                    If ((BlockStartReg = 146) Or (BlockStartReg = 149)) And Not MeterType_TOTAL() Then
                        Return True
                    End If
                    Return SendOvrdFlag <> REC_STATUS.S_REC_TIMEOUT
                Case 337 To 371
                    ' Relays 5 to 8 are written only when RelayCount is at least 8.
                    Return RelayCount < 8
            End Select
        End If
        Return False
    End Function

    ''' <summary>
    ''' 32-bit formats take two registers and every other format one, including a two-character
    ''' DT_STRING.
    ''' </summary>
    Private Function reg_count(ByVal locIndex As Integer) As Integer
        Select Case ActiveTemplate(locIndex).DataFormat
            Case DATA_TYPES.DT_FLOAT, DATA_TYPES.DT_LONG, DATA_TYPES.DT_ULONG
                Return 2
        End Select
        Return 1
    End Function

    ''' <summary>
    ''' ByteValue holds the value little-endian, so register k is bytes 2k (low) and 2k+1 (high).
    ''' On the wire each register goes high byte first.
    ''' </summary>
    Private Sub put_data_to_go(ByVal locIndex As Integer)
        Dim LocalK As Integer
        Dim LocalWord As Integer
        Dim LocalStr As String = ActiveData(locIndex).StrValue

        ' Registers go in at BlockRegCount, which still counts only the registers before this
        ' entry. A FLOAT with bytes b0 b1 b2 b3 goes out as b1 b0 b3 b2, low word first.
        For LocalK = 0 To reg_count(locIndex) - 1
            LocalWord = ActiveData(locIndex).ByteValue(2 * LocalK) Or (CInt(ActiveData(locIndex).ByteValue(2 * LocalK + 1)) << 8)
            ' A two-character string replaces the word: "AB" is sent as &H41 then &H42, first
            ' character high.
            If (ActiveTemplate(locIndex).DataFormat = DATA_TYPES.DT_STRING) And (Len(LocalStr) = 2) Then
                LocalWord = ((AscW(LocalStr(0)) And &HFF) << 8) Or (AscW(LocalStr(1)) And &HFF)
            End If
            DataToGo(2 * (BlockRegCount + LocalK)) = CByte(LocalWord >> 8)
            DataToGo(2 * (BlockRegCount + LocalK) + 1) = CByte(LocalWord And &HFF)
        Next
    End Sub

    ''' <summary>
    ''' Serial: a whole RTU frame with its CRC, sent by comm_service. USB: the same PDU without
    ''' address and CRC, added to USBDataBuf; a full file sets MVPXmitRetryCount to send it now.
    ''' </summary>
    Public Sub build_packet(ByVal locAddr As Byte, ByVal locFunc As Byte, ByVal locStartReg As Integer, ByVal locData() As Byte, ByVal locRegCount As Integer)
        Dim LocalLen As Integer = 5
        Dim LocalCRC As Integer
        ' Sized for the longest case, a write: 6 header bytes plus 2 per register.
        Dim Pdu(5 + 2 * locRegCount) As Byte

        Pdu(0) = locFunc
        Pdu(1) = CByte((locStartReg >> 8) And &HFF)
        Pdu(2) = CByte(locStartReg And &HFF)
        Pdu(3) = CByte((locRegCount >> 8) And &HFF)
        Pdu(4) = CByte(locRegCount And &HFF)
        ' A read PDU is the function, start and count, 5 bytes, and locData is not used. A write
        ' adds the byte count and the data.
        If locFunc = 16 Then
            Pdu(5) = CByte(2 * locRegCount)
            Array.Copy(locData, 0, Pdu, 6, 2 * locRegCount)
            LocalLen = 6 + 2 * locRegCount
        End If

        If USBConnect Then
            ' A packet count of 0 means a new file, so the reply size starts again at
            ' USB_DATA_START_INDEX.
            If USBOutPacCount = 0 Then
                USBRespSize = USB_DATA_START_INDEX
            End If
            USBDataBuf(USB_RESP_STAT_INDEX) = 0
            USBDataBuf(USB_METER_ADDR_INDEX) = locAddr
            USBStartRegList(USBOutPacCount) = locStartReg
            USBOutPacCount += 1
            Array.Copy(Pdu, 0, USBDataBuf, USBOutIndex, LocalLen)
            USBOutIndex += LocalLen
            ' The replies come back in the same file.
            If locFunc = 3 Then
                ' A read reply is function, byte count and data, 22 bytes for 10 registers. A
                ' write reply echoes function, start and count, 5 bytes.
                USBRespSize += 2 + 2 * locRegCount
            Else
                USBRespSize += 5
            End If
            If (USBOutIndex >= USB_DATA_LIMIT) Or (USBRespSize >= USB_DATA_LIMIT) Or (USBOutPacCount >= USB_MAX_PACS) Then
                ' The packet count is stored in two bytes, low byte first.
                USBDataBuf(USB_PAC_COUNT_INDEX) = CByte(USBOutPacCount And &HFF)
                USBDataBuf(USB_PAC_COUNT_INDEX + 1) = CByte(USBOutPacCount >> 8)
                USBOutPacCount = 0
                MVPXmitRetryCount = USB_RETRY_COUNT
            End If
        Else
            ' Address and PDU are covered by the CRC. A read of 2 registers at 100 from meter 1
            ' gives 01 03 00 64 00 02 and 2 CRC bytes, 8 bytes in all.
            SerialOut(0) = locAddr
            Array.Copy(Pdu, 0, SerialOut, 1, LocalLen)
            LocalLen += 1
            LocalCRC = calc_crc(SerialOut, LocalLen)
            SerialOut(LocalLen) = CByte(LocalCRC And &HFF)
            SerialOut(LocalLen + 1) = CByte(LocalCRC >> 8)
            SerialOutLen = LocalLen + 2
            ' Kept so check_reply can match the reply's address and function.
            ReqAddr = locAddr
            ReqFunc = locFunc
        End If
    End Sub

    ''' <summary>
    ''' CRC-16/Modbus: start &amp;HFFFF, reflected polynomial &amp;HA001, sent low byte first.
    ''' </summary>
    Private Function calc_crc(ByVal locData() As Byte, ByVal locCount As Integer) As Integer
        Dim LocalI As Integer
        Dim LocalBit As Integer
        ' The value never exceeds &HFFFF: it starts there, is XORed with bytes and &HA001, and
        ' only shifts right. So CByte of the low byte and the value >> 8 both fit.
        Dim LocalCRC As Integer = &HFFFF

        For LocalI = 0 To locCount - 1
            LocalCRC = LocalCRC Xor locData(LocalI)
            For LocalBit = 0 To 7
                If (LocalCRC And 1) <> 0 Then
                    LocalCRC = (LocalCRC >> 1) Xor &HA001
                Else
                    LocalCRC = LocalCRC >> 1
                End If
            Next
        Next
        Return LocalCRC
    End Function

#End Region

#Region " Service"

    ''' <summary>
    ''' Called on every tick of MVStartup.tmrCommService (10 ms).
    ''' </summary>
    Public Sub comm_service()
        ' A general 10 ms countdown for other code that stops at 0.
        If Gen10ms_TO > 0 Then
            Gen10ms_TO -= 1
        End If

        ' The drive scan is slow, so it runs on the first tick, then about once a second, and
        ' never inside a serial request.
        If USBScanCount = 0 Then
            If USBConnect Or (SendStatus = SEND_STATUS.SS_IDLE) Then
                is_USB_connected()
            End If
        End If
        ' Mod keeps the count in 0 to 99, so the scan runs when it wraps to 0.
        USBScanCount = (USBScanCount + 1) Mod USB_SCAN_TICKS

        ' The USB path keeps its own state. Serial work is done only while a frame waits to be
        ' sent or answered.
        If USBConnect Then
            USB_send_rec()
        ElseIf (SendStatus = SEND_STATUS.SS_WF_RESPONSE) Or (SendStatus = SEND_STATUS.SS_WF_ACK) Then
            serial_service()
        End If
    End Sub

    ''' <summary>
    ''' Each tick does one of two things: send the pending frame once its delay is over, or collect
    ''' reply bytes and decide whether the reply is complete, late or missing.
    ''' </summary>
    Private Sub serial_service()
        Dim LocalN As Integer

        If XmitPending Then
            If MVPXmitDelay > 0 Then
                MVPXmitDelay -= 1
                Exit Sub
            End If
            XmitPending = False
            ' Every send uses up one try, including the first.
            MVPXmitRetryCount -= 1
            DataInCount = 0
            ' The meter waits its transmit delay before it answers; slow lines add the request's time.
            WFMeterResponse = to_ticks(MVStartupState.XmitDelay + (SerialOutLen * 10000) \ MeterPort.BaudRate) + RESP_TICKS
            Try
                If Not MeterPort.IsOpen Then
                    MeterPort.Open()
                End If
                ' Drops stray bytes so the reply starts at DataIn(0).
                MeterPort.DiscardInBuffer()
                MeterPort.Write(SerialOut, 0, SerialOutLen)
            Catch ex As Exception
                ' A failed write is only logged. With no reply, the response timeout then drives
                ' the retries.
                write_com_log_string(ex.Message, "ERROR")
            End Try
            write_com_log(SerialOut, BlockStartReg, "Xmit ", SerialOutLen)
            Exit Sub
        End If

        ' Mono raises no DataReceived, so the port is polled.
        Try
            ' Reads only what is waiting and only what fits, so DataIn never overruns.
            LocalN = Math.Min(MeterPort.BytesToRead, DataIn.Length - DataInCount)
            If LocalN > 0 Then
                LocalN = MeterPort.Read(DataIn, DataInCount, LocalN)
            End If
        Catch ex As Exception
            LocalN = 0
        End Try

        If LocalN > 0 Then
            DataInCount += LocalN
            ' Each byte restarts the gap: CharTO plus four byte-times. Example: CharTO 5 at 9600
            ' gives 40000 \ 9600 = 4, so to_ticks(9) + 1 = 2 ticks.
            CharGapTicks = to_ticks(MVStartupState.CharTO + 40000 \ MeterPort.BaudRate) + 1
        ElseIf DataInCount > 0 Then
            ' Only one timer runs at a time: the gap once bytes have come, the first-byte wait
            ' before.
            CharGapTicks -= 1
        ElseIf WFMeterResponse > 0 Then
            WFMeterResponse -= 1
        End If

        ' A reply ends when it reaches its expected length or the line falls silent. Nothing at
        ' all before the wait runs out is failure 8.
        If (DataInCount > 0) And ((DataInCount >= reply_length()) Or (CharGapTicks <= 0)) Then
            check_reply()
        ElseIf (DataInCount = 0) And (WFMeterResponse = 0) Then
            reply_failed(8)
        End If
    End Sub

    ''' <summary>
    ''' Rounds up to whole 10 ms ticks: 0 gives 0, 1 to 10 give 1, 11 gives 2.
    ''' </summary>
    Private Function to_ticks(ByVal locMs As Integer) As Integer
        Return (locMs + 9) \ 10
    End Function

    ''' <summary>
    ''' An error reply (function with bit 7) is address, function, code and CRC, 5 bytes. A read
    ''' reply is 3 + 2n + 2 bytes, and a write reply echoes 8. Before 2 bytes arrive, the normal
    ''' length for the request is assumed.
    ''' </summary>
    Private Function reply_length() As Integer
        If (DataInCount >= 2) AndAlso ((DataIn(1) And &H80) <> 0) Then
            Return 5
        ElseIf ReqFunc = 3 Then
            Return 5 + 2 * BlockRegCount
        End If
        Return 8
    End Function

    Private Sub check_reply()
        ' Bytes past the expected length are ignored. Anything shorter than 5 bytes fails without
        ' a CRC check.
        Dim LocalLen As Integer = Math.Min(DataInCount, reply_length())
        Dim LocalCRC As Integer
        Dim LocalOK As Boolean

        write_com_log(DataIn, BlockStartReg, "Rec  ", DataInCount)
        If LocalLen >= 5 Then
            LocalCRC = calc_crc(DataIn, LocalLen - 2)
            ' The CRC covers all but the last two bytes, which hold it low byte first.
            LocalOK = (DataIn(0) = ReqAddr) And (DataIn(LocalLen - 2) = (LocalCRC And &HFF)) And (DataIn(LocalLen - 1) = (LocalCRC >> 8))
        End If

        ' On success the next block is built at once, and XmitPending has it sent on the next
        ' tick.
        If LocalOK And (DataIn(1) = ReqFunc) Then
            If ReqFunc = 16 Then
                SendStatus = SEND_STATUS.SS_ACK_COMPLETE
                MVPXmitRetryCount = 0
                continue_send_xmit()
                Exit Sub
            ElseIf DataIn(2) = 2 * BlockRegCount Then
                place_rec_data()
                SendStatus = SEND_STATUS.SS_RESP_COMPLETE
                MVPXmitRetryCount = 0
                continue_req_xmit()
                Exit Sub
            End If
        End If

        ' A valid error reply counts as 16 and any other bad reply as 8. Both are retried first in
        ' reply_failed.
        If LocalOK And (DataIn(1) = (ReqFunc Or &H80)) Then
            reply_failed(16)
        Else
            reply_failed(8)
        End If
    End Sub

    Private Sub reply_failed(ByVal locError As Integer)
        ' A write of the count registers may go unanswered, and that is taken as done.
        If (SendStatus = SEND_STATUS.SS_WF_ACK) And (SendOvrdFlag = REC_STATUS.S_REC_TIMEOUT) And (DataInCount = 0) Then
            SendStatus = SEND_STATUS.SS_ACK_COMPLETE
            continue_send_xmit()
        ElseIf MVPXmitRetryCount > 0 Then
            ' A retry waits the meter's transmit delay first.
            MVPXmitDelay = to_ticks(MVStartupState.XmitDelay)
            XmitPending = True
        Else
            ' SS_COMM_ERROR stops serial_service for this job and makes wait_idle return False.
            ' Bits are ORed, so CommError can carry both 8 and 16.
            SendStatus = SEND_STATUS.SS_COMM_ERROR
            CommError = CommError Or locError
            write_com_log_string("Reply error " & locError, "ERROR")
        End If
    End Sub

#End Region

#Region " Replies"

    ''' <summary>
    ''' Puts a read reply in DataIn ([address][3][byte count][data]) into every entry whose
    ''' registers lie in it, found by BlockStartReg: a USB reply carries only that per packet.
    ''' </summary>
    Public Sub place_rec_data()
        Dim LocalI As Integer
        Dim LocalK As Integer
        Dim LocalRegs As Integer
        Dim LocalOffset As Integer
        Dim LocalStart As Integer = BlockStartReg
        ' Registers actually in the reply, from its byte count.
        Dim LocalCount As Integer = DataIn(2) \ 2

        ' The reverse of the 152/155 move in block_skipped, so data lands in the entries for 201
        ' and 205.
        If (RegMapRev And 23) = 0 Then
            If LocalStart = 152 Then
                LocalStart = 201
            ElseIf LocalStart = 155 Then
                LocalStart = 205
            End If
        End If

        ' Every entry is checked, not just the job's. Example: a 4-register reply at 100 fills a
        ' FLOAT at 102 (2 + 2 <= 4) but not one at 103.
        For LocalI = 0 To TotalRegisters
            LocalRegs = reg_count(LocalI)
            LocalOffset = ActiveTemplate(LocalI).Register - LocalStart
            If (LocalOffset >= 0) And (LocalOffset + LocalRegs <= LocalCount) Then
                For LocalK = 0 To LocalRegs - 1
                    ' Wire data starts at DataIn(3), high byte first, and is stored low byte
                    ' first.
                    ActiveData(LocalI).ByteValue(2 * LocalK) = DataIn(4 + 2 * (LocalOffset + LocalK))
                    ActiveData(LocalI).ByteValue(2 * LocalK + 1) = DataIn(3 + 2 * (LocalOffset + LocalK))
                Next
                set_str_value(LocalI)
                ' The meter's options and software revision steer the screens as the default file's do.
                If ActiveTemplate(LocalI).Name = "MeterOption" Then
                    MeterOption = ActiveData(LocalI).ByteValue(0)
                ElseIf ActiveTemplate(LocalI).Name = "IntFmwrRev_1" Then
                    IntSfwrRev = BitConverter.ToInt16(ActiveData(LocalI).ByteValue, 0)
                End If
                If ActiveTemplate(LocalI).SecProcess <> PROC_TYPE.PT_NONE Then
                    second_process(XR_FLAG.REC_FLAG, CUShort(LocalI))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Decodes ByteValue, low byte first, into the shown text. Strings put byte 1 first, matching
    ''' put_data_to_go, and any unlisted format reads as an unsigned 16-bit value.
    ''' </summary>
    Private Sub set_str_value(ByVal locIndex As Integer)
        Dim LocalBytes() As Byte = ActiveData(locIndex).ByteValue

        Select Case ActiveTemplate(locIndex).DataFormat
            Case DATA_TYPES.DT_FLOAT
                ActiveData(locIndex).StrValue = BitConverter.ToSingle(LocalBytes, 0).ToString
            Case DATA_TYPES.DT_LONG
                ActiveData(locIndex).StrValue = BitConverter.ToInt32(LocalBytes, 0).ToString
            Case DATA_TYPES.DT_ULONG
                ActiveData(locIndex).StrValue = BitConverter.ToUInt32(LocalBytes, 0).ToString
            Case DATA_TYPES.DT_INT
                ActiveData(locIndex).StrValue = BitConverter.ToInt16(LocalBytes, 0).ToString
            Case DATA_TYPES.DT_STRING
                ActiveData(locIndex).StrValue = ChrW(LocalBytes(1)) & ChrW(LocalBytes(0))
            Case DATA_TYPES.DT_CHAR
                ActiveData(locIndex).StrValue = ChrW(LocalBytes(0))
            Case Else
                ActiveData(locIndex).StrValue = BitConverter.ToUInt16(LocalBytes, 0).ToString
        End Select
    End Sub

    ''' <summary>
    ''' REC_FLAG with PT_INPUTMODE_DP puts InputMode (byte 1: 17 mA, 0 V, 34 RTD, 35 TC, 64-72
    ''' strain; byte 0: sensor type, bit 7 degF) on MVConfig's input-type controls. The control
    ''' handlers must not write back, so NoControlFix is held and both bytes are kept.
    ''' </summary>
    Public Sub second_process(ByVal locFlag As XR_FLAG, ByVal locIndex As UShort)
        Dim LocalNCF As Boolean = NoControlFix
        Dim LocalB0 As Byte
        Dim LocalB1 As Byte

        If (locFlag <> XR_FLAG.REC_FLAG) Or (ActiveTemplate(locIndex).SecProcess <> PROC_TYPE.PT_INPUTMODE_DP) Then
            Exit Sub
        End If
        LocalB0 = ActiveData(locIndex).ByteValue(0)
        LocalB1 = ActiveData(locIndex).ByteValue(1)
        ' Setting the controls below raises their handlers, and NoControlFix is held True while
        ' they run.
        NoControlFix = True

        If ActiveTemplate(locIndex).Name = "CHB InputMode" Then
            If LocalB1 = &H11 Then
                MVConfig.radCHBCurrentInput.Checked = True
            ElseIf LocalB1 = 0 Then
                MVConfig.radCHBVoltageInput.Checked = True
            End If
        Else
            Select Case LocalB1
                Case &H11
                    MVConfig.radCurrentInput.Checked = True
                Case 0
                    MVConfig.radVoltageInput.Checked = True
                Case 34
                    MVConfig.radRTDType.Checked = True
                    MVConfig.cboRTDType.Enabled = True
                    MVConfig.cboRTDType.Visible = True
                    MVConfig.cboTCType.Enabled = False
                    MVConfig.cboTCType.Visible = False
                    MVConfig.lblSensorType.Text = "RTD Type"
                    ' The RTD list index is the low nibble minus 9, so byte 0 of &H0B selects
                    ' index 2.
                    set_cbo_index(MVConfig.cboRTDType, (LocalB0 And &HF) - 9)
                Case 35
                    MVConfig.radTCType.Checked = True
                    MVConfig.cboTCType.Enabled = True
                    MVConfig.cboTCType.Visible = True
                    MVConfig.cboRTDType.Enabled = False
                    MVConfig.cboRTDType.Visible = False
                    MVConfig.lblSensorType.Text = "TC Type"
                    set_cbo_index(MVConfig.cboTCType, LocalB0 And &HF)
                Case 64 To 72
                    ' Bits 1 to 3 of byte 1 give the strain range: 68 (&H44) gives index 2, and
                    ' with bit 0 clear the ratio is on.
                    set_cbo_index(MVConfig.cboStarinRange, (LocalB1 And &HE) \ 2)
                    If (LocalB1 And 1) <> 0 Then
                        MVConfig.radRatioOff.Checked = True
                    Else
                        MVConfig.radRatioOn.Checked = True
                    End If
            End Select
            If (LocalB1 = 34) Or (LocalB1 = 35) Then
                If (LocalB0 And &H80) <> 0 Then
                    set_cbo_index(MVConfig.cboDegC_F, 1)
                Else
                    set_cbo_index(MVConfig.cboDegC_F, 0)
                End If
            End If
        End If

        ' Written back in case a control handler changed the stored bytes while the controls were
        ' set.
        ActiveData(locIndex).ByteValue(0) = LocalB0
        ActiveData(locIndex).ByteValue(1) = LocalB1
        ' The earlier value is restored rather than False, so a caller that had set it keeps it.
        NoControlFix = LocalNCF
    End Sub

#End Region

End Class
