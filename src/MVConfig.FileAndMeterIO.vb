' Moves the meter configuration between disk files, the connected meter and the shared ActiveData
' record array, and keeps decimal-point selections in step with that array. ActiveTemplate
' supplies the register number for each ActiveData slot. Saves stamp those numbers into the
' records, and a file read matches them back by register rather than by position. Every successful
' load from a file, the meter or the defaults passes check_meter_type_from_file and then rebuilds
' the form with the same six calls in the same order. Option Compare Text makes string comparisons
' here case-insensitive, including the sysmsg = "Ok" tests and the InStr error check.
Option Compare Text

Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads a binary file made by the config save. It holds an Integer record count, then
    ''' fixed-size records that are copied into ActiveData by register number. Slots whose register
    ''' is absent from the file keep their previous contents.
    ''' </summary>
    Private Sub ReadConfigFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadConfigFileToolStripMenuItem.Click
        Dim DFLength As Integer
        Dim reg_indx As Integer
        Dim file_indx As Integer
        Dim DFIndex As Integer
        Dim reg As Integer
        Dim TempStr As String

        Dim FileErr As Boolean = True

        'search file in meter data directory
        MVStartup.OpenFileDialog1.Title = "Read Meter Config File"
        MVStartup.OpenFileDialog1.InitialDirectory = Application.StartupPath & "\Meter Data"

        MVStartup.OpenFileDialog1.Filter = MVPAppName & " files (*.MVP)|*.MVP|All files (*.*)|*.*"
        MVStartup.OpenFileDialog1.FilterIndex = 1
        MVStartup.OpenFileDialog1.RestoreDirectory = True
        MVStartup.OpenFileDialog1.FileName = MVStartupState.LastFile

        If MVStartup.OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                FileOpen(2, MVStartup.OpenFileDialog1.FileName, OpenMode.Binary, , )
                FileGet(2, DFLength)
                ' The END_ARRAY slot serves as a scratch buffer: each record is read into it and
                ' then copied out, so its own contents are overwritten on every pass.
                DFIndex = get_dataframe_index("END_ARRAY")
                ' The save writes DFLength + 2 records: the map and scales, then the read only block.
                For file_indx = 0 To DFLength + 1
                    FileGet(2, ActiveData(DFIndex))
                    reg = ActiveData(DFIndex).Register
                    ' Every slot whose template register equals the record's register receives the
                    ' copy, so duplicate register numbers in the template all get the same value.
                    For reg_indx = 0 To TotalRegisters
                        If ActiveTemplate(reg_indx).Register = reg Then
                            ActiveData(reg_indx).Register = ActiveData(DFIndex).Register
                            ActiveData(reg_indx).ByteValue = ActiveData(DFIndex).ByteValue
                            ActiveData(reg_indx).StrValue = ActiveData(DFIndex).StrValue
                        End If
                    Next reg_indx
                Next file_indx
                FileClose(2)
                FileErr = False
            Catch ex As Exception
                ' A file that ends before the expected count raises an end-of-file error whose
                ' message contains "read beyond"; that is treated as success, keeping whatever
                ' records were already copied.
                If InStr(ex.Message, "read beyond") Then
                    'take care of old config file - needed when added new register per customer request 3/30/07
                    FileErr = False
                Else
                    ' Records copied before this failure stay in ActiveData, but the form is not
                    ' rebuilt from them.
                    MVStatus.show_error("Config File Read Error", 0)
                    txtConfigStatus.Text = "Config File Read Error"
                    txtDataFileName.Text = ""
                End If
                ' Closing again in its own Try covers a failed FileOpen, where there is no open
                ' file and FileClose would throw.
                Try
                    FileClose(2)
                Catch
                End Try
            End Try
            If FileErr = False Then
                MVStartupState.LastFile = MVStartup.OpenFileDialog1.FileName
                TempStr = MVStartup.OpenFileDialog1.FileName
                ' Mid is 1-based and LastIndexOf is 0-based, hence +2. For "C:\x\a.MVP",
                ' LastIndexOf is 4, so Mid starts at position 6 and gives "a.MVP". With no
                ' backslash it starts at 1 and keeps the whole name.
                TempStr = Mid(TempStr, TempStr.LastIndexOf("\") + 2)

                ' The rebuild runs only after the loaded data passes the meter type check. On a
                ' mismatch, ActiveData still holds the file's values.
                If check_meter_type_from_file() Then
                    fix_dependencies()
                    fix_non_used_values()
                    build_panels()
                    init_cbo()
                    place_all()
                    init_batch_options()
                    frmActStat.action_status("Meter data loaded from file - " & TempStr, 200)
                    txtConfigStatus.Text = "Meter data loaded from file"
                    txtDataFileName.Text = "Data from file - " & TempStr
                Else
                    MVStatus.show_error("Error - File does not match selected meter type", 200)
                    txtConfigStatus.Text = "Error - File does not match selected meter type"
                    txtDataFileName.Text = ""
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Persists MVStartupState, including LastFile, to MAStartup.bin before End stops the process
    ''' at once, without the usual form closing events.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)
        End
    End Sub

    ''' <summary>
    ''' Reads the whole configuration from the meter. The serial port is tested only when not on
    ''' USB, and the meter type is verified before any read.
    ''' </summary>
    Public Sub butGetMeterData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGetMeterData.Click
        Dim verify_result As MVStartup.CHK_MTYPE
        Dim sysmsg As String

        If USBConnect = False Then
            If SerialSupport.test_port() = False Then
                Exit Sub
            End If
        End If

        If MeterConnected = False Then
            txtConfigStatus.Text = "Error - PC serial port is closed"
            MeterConnected = False
            ComPortReady = False
            Exit Sub
        End If

        ' Waits for any running GPDelay countdown to reach zero, pumping messages so the form
        ' stays responsive, then starts a new 350 delay before verifying.
        If MVPFactDefsCmd Then
            frmActStat.action_status("Please wait for meter reset", 60000)
            txtConfigStatus.Text = "Please wait for meter reset"
            Do Until GPDelay = 0
                Application.DoEvents()
            Loop
            start_GPDelay(350)
        End If

        ' Only METER_OK leads to a read. Both mismatch results show an error box, and any other
        ' result is treated as a comm failure that sets only the status text.
        verify_result = MVStartup.verify_meter_type()
        If verify_result = MVStartup.CHK_MTYPE.METER_OK Then
            frmActStat.action_status("Loading meter data - Please wait", 12000)
            txtConfigStatus.Text = "Loading meter data - Please wait"
            ' Retries until the read returns "Ok". Only ErrorAction EA_CLOSE abandons the read; any
            ' other value retries.
            Do
                sysmsg = MVStartup.get_meter_all()
                If sysmsg = "Ok" Then
                    Exit Do
                Else
                    MVStatus.show_error(sysmsg, 0)
                    If ErrorAction = ERROR_ACTION.EA_CLOSE Then Exit Sub
                End If
            Loop

            frmActStat.action_status("Loading meter data  -  Complete", 100)

            ' This status is set before the type check below and is overwritten if the check
            ' fails.
            txtConfigStatus.Text = "Data loaded from meter"
            txtDataFileName.Text = "Data from Meter"

            ' The same type check used for files is applied here to the data just read from the
            ' meter into ActiveData.
            If check_meter_type_from_file() Then
                fix_dependencies()
                fix_non_used_values()
                build_panels()
                init_cbo()
                place_all()
                init_batch_options()
            Else
                MVStatus.show_error("Error - Meter does not match selected meter type", 0)
                txtConfigStatus.Text = "Error - Meter does not match selected meter type"
                txtDataFileName.Text = ""
            End If
        ElseIf verify_result = MVStartup.CHK_MTYPE.IO_MISSMATCH Then
            'in verify
            MVStatus.show_error("Meter IO Missmatch - Restart Meter and " & MVPAppName, 0)
            txtConfigStatus.Text = "Meter IO Missmatch - Restart Meter and " & MVPAppName
            Exit Sub
        ElseIf verify_result = MVStartup.CHK_MTYPE.WRONG_TYPE Then
            txtConfigStatus.Text = "Meter Type Missmatch - Restart Meter and " & MVPAppName
            MVStatus.show_error("Meter Type Missmatch - Restart Meter and " & MVPAppName, 0)
            Exit Sub
        Else
            'comm error
            txtConfigStatus.Text = "Meter Comm Error on Verify"
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Sends ActiveData to the meter, but only when the serial layer is idle; any other SendStatus
    ''' makes the click do nothing and show no message.
    ''' </summary>
    Private Sub butSendMeterData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSendMeterData.Click
        Dim count As Integer
        Dim lastindex As Integer
        Dim reg As Integer
        Dim sysmsg As String
        Dim DFIndex As Integer

        If USBConnect = False Then
            If SerialSupport.test_port() = False Then
                Exit Sub
            End If
        End If

        If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
            If MeterConnected Then
                'need to stop batch before send
                If MeterType_BATCH() Then
                    SerialSupport.start_req(1, "Batch Stop")

                    ' Polls until the Batch Stop request finishes either way, pumping messages so
                    ' the serial layer can progress.
                    Do While SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_IDLE And SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_COMM_ERROR
                        Application.DoEvents()
                    Loop
                    If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR Then
                        MVStatus.show_error("Error: Could not read batch status", 0)
                        txtConfigStatus.Text = "Error: Could not read batch status"
                        Exit Sub
                    End If

                    DFIndex = get_dataframe_index("Batch Stop")
                    ' Only a first reply byte of 8 lets the send continue.
                    If ActiveData(DFIndex).ByteValue(0) <> 8 Then
                        MVStatus.show_error("Error: Batch is running, stop batch to change settings", 0)
                        txtConfigStatus.Text = "Error: Batch is running"
                        Exit Sub
                    End If

                End If

                ' Set before the password check and not cleared anywhere in this handler, so it
                ' stays 1 on every exit path.
                SendDataPWFlag = 1
                txtConfigStatus.Text = "Checking Passwords"

                frmActStat.action_status("Checking Passwords", 100)
                Do
                    sysmsg = MVStartup.get_block_data(5, "PassWord1")
                    If sysmsg = "Ok" Then
                        Exit Do
                    Else
                        MVStatus.show_error(sysmsg, 0)
                        If ErrorAction = ERROR_ACTION.EA_CLOSE Then Exit Sub
                    End If
                Loop

                ' The three records starting at PassWord1 are checked. A nonzero first byte in any
                ' of them marks a password as set, shows the password form, and blocks the send
                ' below, so PW_init can run up to three times.
                lastindex = get_dataframe_index("PassWord1")
                count = 0
                For reg = 0 To 2
                    If ActiveData(lastindex + reg).ByteValue(0) <> 0 Then
                        count = -1
                        MVPassword.Visible = True
                        MVPassword.PW_init()
                    End If
                Next reg

                If count = 0 Then
                    Do
                        sysmsg = MVStartup.send_meter_all()
                        If sysmsg = "Ok" Then
                            Exit Do
                        Else
                            ' Unlike the meter read, a failed send is reported through
                            ' close_retry. ErrorAction EA_CLOSE abandons the send.
                            frmActStat.close_retry(sysmsg)
                            If ErrorAction = ERROR_ACTION.EA_CLOSE Then Exit Sub
                        End If
                    Loop

                    ' Gives a 100 pause after the last send before the completion status is shown.
                    comm_end_delay(100)

                    frmActStat.action_status("Sending meter data  -  Complete", 100)

                    txtConfigStatus.Text = "Send Complete"
                End If
            Else
                ' Reached when the port test passed but MeterConnected is False; both connection
                ' flags are cleared so later actions see the port as closed.
                txtConfigStatus.Text = "Error - PC serial port is closed"
                MeterConnected = False
                ComPortReady = False
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns 0 when the port test fails, when a batch runs or its state can't be read, or when
    ''' the password read is abandoned. Returns 1 when no password is set and 2 when at least one
    ''' is set. The port is always tested here, even over USB.
    ''' </summary>
    Private Function check_PW_set() As Integer
        Dim lastindex As Integer
        Dim sysmsg As String
        Dim reg As Integer
        Dim DFIndex As Integer

        ' 0 is the result for every early exit, so callers can treat anything but 1 or 2 as not
        ' ready.
        check_PW_set = 0
        If SerialSupport.test_port() = False Then
            Exit Function
        End If

        'need to stop batch before set passwords
        If MeterType_BATCH() Then
            SerialSupport.start_req(1, "Batch Stop")

            Do While SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_IDLE And SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_COMM_ERROR
                Application.DoEvents()
            Loop
            If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR Then
                MVStatus.show_error("Error: Could not read batch status", 0)
                txtConfigStatus.Text = "Error: Could not read batch status"
                Exit Function
            End If

            DFIndex = get_dataframe_index("Batch Stop")
            If ActiveData(DFIndex).ByteValue(0) <> 8 Then
                MVStatus.show_error("Error: Batch is running, stop batch to change settings", 0)
                txtConfigStatus.Text = "Error: Batch is running"
                Exit Function
            End If
        End If

        txtConfigStatus.Text = "Checking Passwords"

        frmActStat.action_status("Checking Passwords", 100)
        Do
            sysmsg = MVStartup.get_block_data(5, "PassWord1")
            If sysmsg = "Ok" Then
                Exit Do
            Else
                ' Read failures are reported through close_retry here, whereas the send handler
                ' reports the same read through show_error.
                frmActStat.close_retry(sysmsg)
                If ErrorAction = ERROR_ACTION.EA_CLOSE Then Exit Function
            End If
        Loop

        ' Set only after a successful password read, so a 1 means the records below were freshly
        ' read.
        check_PW_set = 1

        lastindex = get_dataframe_index("PassWord1")
        ' Any of the three PassWord1 records with a nonzero first byte raises the result to 2 and
        ' opens the password form.
        For reg = 0 To 2
            If ActiveData(lastindex + reg).ByteValue(0) <> 0 Then
                check_PW_set = 2
                MVPassword.Visible = True
                MVPassword.PW_init()
            End If
        Next reg

    End Function

    ''' <summary>
    ''' Does the same save-and-terminate as the Exit menu item.
    ''' </summary>
    Private Sub butExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExit.Click
        FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)

        End

    End Sub

    Private Sub MVConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim MVIcon As System.Drawing.Icon

        'load logo
        Try
            ' LogoFileName is appended to StartupPath without a separator, so it must carry its
            ' own leading backslash. Any load failure is swallowed and leaves the picture empty.
            picLogo.ImageLocation = Application.StartupPath & LogoFileName
            picLogo.Load()

        Catch ex As Exception

        End Try
        set_config_tooltip()

        ' Unlike the logo, the icon load sits outside any Try, so a failure here propagates out of
        ' the Load handler.
        MVIcon = Icon.ExtractAssociatedIcon(Application.StartupPath & "\Resources\" & IconFileName)
        Me.Icon = MVIcon
        MVStatus.adjust_location()
        frmActStat.adjust_location()
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim ForceMonitor As Boolean = True

        If MeterConnected = True Or ForceMonitor Then
            ' Initialises the custom monitor first, then disables and hides this form while the
            ' monitor form is shown.
            MVCustomMon.init_cust_mon(True)
            Me.Enabled = False
            Me.Visible = False
            MVMonitor.Enabled = True
            MVMonitor.Visible = True
        Else
            txtConfigStatus.Text = "Monitor Error - Meter is NOT connected"
        End If

    End Sub

    Private Sub MenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)

    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Writes the configuration in the layout the file read expects. It starts with a count N, then
    ''' records 0 to MaxRegisters+ScaleRegisters, then StartROnly to EndROnly, which is N+2 records.
    ''' For example, 100 fixed records give indexes 0 to 100 (101 records), and a read-only range of
    ''' 50 to 59 gives 10, so N is 109 and 111 records follow. There is no Try, so a failure in
    ''' FileOpen or a write propagates out of the handler.
    ''' </summary>
    Private Sub SaveConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveConfigurationToolStripMenuItem.Click
        Dim CurReg As Integer
        Dim RegSize As Integer
        Dim Tempstr As String
        Dim DFCount As Integer

        MVStartup.SaveFileDialog1.Title = "Save Meter Config File"
        MVStartup.SaveFileDialog1.InitialDirectory = Application.StartupPath & "\Meter Data"
        MVStartup.SaveFileDialog1.Filter = MVPAppName & " files (*.MVP)|*.MVP|All files (*.*)|*.*"
        MVStartup.SaveFileDialog1.FilterIndex = 1
        MVStartup.SaveFileDialog1.RestoreDirectory = True
        MVStartup.SaveFileDialog1.FileName = ""

        If MVStartup.SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Tempstr = MVStartup.SaveFileDialog1.FileName
            FileOpen(2, MVStartup.SaveFileDialog1.FileName, OpenMode.Binary, , )
            ' CUShort throws OverflowException if the sum falls outside 0 to 65535. The result is
            ' then stored in an Integer, so four bytes are written, matching the Integer that the
            ' read takes first.
            DFCount = CUShort(MaxRegisters + ScaleRegisters + (EndROnly - StartROnly))
            FilePut(2, DFCount)
            ' With a break box unchecked, the matching AoutBreak record gets the 4 bytes of
            ' Integer 32000. This changes ActiveData itself, not just the file, so the value stays
            ' in memory after saving.
            If chkBreak.Checked = False Then
                ActiveData(get_dataframe_index("AoutBreak")).ByteValue = BitConverter.GetBytes(32000)
            End If
            If chkCH2Break.Checked = False Then
                ActiveData(get_dataframe_index("CH2 AoutBreak")).ByteValue = BitConverter.GetBytes(32000)
            End If
            If chkCh3Break.Checked = False Then
                ActiveData(get_dataframe_index("CH3 AoutBreak")).ByteValue = BitConverter.GetBytes(32000)
            End If
            'write all fix values
            RegSize = CUShort(MaxRegisters + ScaleRegisters)
            For CurReg = 0 To RegSize
                ' Each record is stamped with its template register before writing, because the
                ' file read matches records by register number alone.
                ActiveData(CurReg).Register = ActiveTemplate(CurReg).Register
                FilePut(2, ActiveData(CurReg))
            Next CurReg
            'write relative only
            For CurReg = StartROnly To EndROnly
                ActiveData(CurReg).Register = ActiveTemplate(CurReg).Register
                FilePut(2, ActiveData(CurReg))
            Next CurReg

            FileClose(2)
            ' Remembered so the next Read Config dialog opens with this file name.
            MVStartupState.LastFile = MVStartup.SaveFileDialog1.FileName
        End If

    End Sub

    ''' <summary>
    ''' Loads the default file through read_deafult_file and, when it passes the type check, runs
    ''' the same six-step rebuild as the other load paths.
    ''' </summary>
    Private Sub LoadDefaultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadDefaultsToolStripMenuItem.Click
        Dim SetFocus = picLogo.Focus()

        If read_deafult_file() Then
            If check_meter_type_from_file() Then
                fix_dependencies()
                fix_non_used_values()
                build_panels()
                init_cbo()
                place_all()
                init_batch_options()
                frmActStat.action_status("Meter default configuration is loaded", 200)
                txtConfigStatus.Text = "Meter default data loaded"
                txtDataFileName.Text = "Default data"
            Else
                MVStatus.show_error("Error - File does not match selected meter type", 0)
                txtConfigStatus.Text = "Error - File does not match selected meter type"
                txtDataFileName.Text = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the defaults in the same layout as the config save, to a file name built from the
    ''' selected meter's MeterSelIndex. Unlike the config save, it does not apply the 32000
    ''' break-value substitution for unchecked boxes.
    ''' </summary>
    Private Sub SaveDefaultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDefaultsToolStripMenuItem.Click
        Dim Filepath As String
        Dim DFCount As Integer
        Dim CurReg As Integer
        Dim RegSize As Integer
        Dim reg As Integer

        Filepath = Application.StartupPath & "\Meter Data\Meter" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).MeterSelIndex & "__Default_file__.dft"

        Try
            FileOpen(1, Filepath, OpenMode.Binary)
            DFCount = CUShort(MaxRegisters + ScaleRegisters + (EndROnly - StartROnly))
            FilePut(1, DFCount)
            RegSize = CUShort(MaxRegisters + ScaleRegisters)
            For CurReg = 0 To RegSize
                reg = get_dataframe_index("PriScaleVCount")
                ActiveData(CurReg).Register = ActiveTemplate(CurReg).Register
                FilePut(1, ActiveData(CurReg))
            Next CurReg
            'write relative only
            For CurReg = StartROnly To EndROnly
                ActiveData(CurReg).Register = ActiveTemplate(CurReg).Register
                FilePut(1, ActiveData(CurReg))
            Next CurReg

            FileClose(1)
            frmActStat.action_status("Default File Saved", 0)
            txtConfigStatus.Text = "Default File Saved"
            txtDataFileName.Text = ""
        Catch ex As Exception
            ' Any failure while opening or writing lands here and is reported both as an error box
            ' and in the status text.
            MVStatus.show_error("Default File Save Error", 0)
            txtConfigStatus.Text = "Default File Save Error"
            txtDataFileName.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Stores the chosen rate decimal point in RateDP as a two-byte value with the high byte
    ''' zeroed, then passes code 6 and the previous value to fix_DP_changed. If SelectedIndex is -1,
    ''' CByte throws.
    ''' </summary>
    Private Sub cboRateDP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRateDP.SelectedIndexChanged

        Dim SetFocus As Boolean
        Dim newindex As Integer
        Dim oldDP As Byte

        ' While NoControlFix is True, selection changes are ignored entirely, leaving ActiveData
        ' and LastCHARateDP untouched.
        If NoControlFix = True Then Exit Sub

        newindex = get_dataframe_index("RateDP")

        ' When the change comes from the monitor, ActiveData is not written here; the old value
        ' comes from LastCHARateDP instead. For example, with LastCHARateDP at 2 and RateDP
        ' already 3, oldDP is 2 and LastCHARateDP becomes 3.
        If ChangeFromMonitor = False Then
            oldDP = ActiveData(newindex).ByteValue(0)
            ActiveData(newindex).ByteValue(0) = CByte(cboRateDP.SelectedIndex)
            ActiveData(newindex).ByteValue(1) = 0
            ActiveData(newindex).StrValue = cboRateDP.Text

        Else
            oldDP = LastCHARateDP
        End If
        ' Recording the current value in both paths gives the next monitor-driven change the right
        ' previous value.
        LastCHARateDP = ActiveData(newindex).ByteValue(0)

        fix_DP_changed(6, oldDP)
    End Sub
    ''' <summary>
    ''' Unlike RateDP, this handler has no monitor path and no remembered last value; the old value
    ''' is always read from ActiveData before the combo index overwrites it. Code 15 goes to
    ''' fix_DP_changed.
    ''' </summary>
    Private Sub cboCHBRateDP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCHBRateDP.SelectedIndexChanged
        Dim SetFocus As Boolean
        Dim newindex As Integer
        Dim oldDP As Byte

        If NoControlFix = True Then Exit Sub

        newindex = get_dataframe_index("CHB RateDP")

        oldDP = ActiveData(newindex).ByteValue(0)

        ActiveData(newindex).ByteValue(0) = CByte(cboCHBRateDP.SelectedIndex)
        ActiveData(newindex).ByteValue(1) = 0
        ActiveData(newindex).StrValue = cboCHBRateDP.Text

        fix_DP_changed(15, oldDP)
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the CHB handler for CHC RateDP, using code 16.
    ''' </summary>
    Private Sub cboCHCDP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCHCDP.SelectedIndexChanged
        Dim SetFocus As Boolean
        Dim newindex As Integer
        Dim oldDP As Byte

        If NoControlFix = True Then Exit Sub

        newindex = get_dataframe_index("CHC RateDP")

        oldDP = ActiveData(newindex).ByteValue(0)

        ActiveData(newindex).ByteValue(0) = CByte(cboCHCDP.SelectedIndex)
        ActiveData(newindex).ByteValue(1) = 0
        ActiveData(newindex).StrValue = cboCHCDP.Text

        fix_DP_changed(16, oldDP)
    End Sub

    ''' <summary>
    ''' Follows the RateDP pattern for PV2DP, tracking LastPV2DP so that monitor-driven changes can
    ''' supply the previous value. Code 10 goes to fix_DP_changed.
    ''' </summary>
    Private Sub cboPV2DP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPV2DP.SelectedIndexChanged

        Dim SetFocus As Boolean
        Dim newindex As Integer
        Dim oldDP As Byte

        If NoControlFix = True Then Exit Sub

        newindex = get_dataframe_index("PV2DP")

        If ChangeFromMonitor = False Then
            oldDP = ActiveData(newindex).ByteValue(0)
            ActiveData(newindex).ByteValue(0) = CByte(cboPV2DP.SelectedIndex)
            ActiveData(newindex).ByteValue(1) = 0
            ActiveData(newindex).StrValue = cboPV2DP.Text

        Else
            oldDP = LastPV2DP
        End If
        LastPV2DP = ActiveData(newindex).ByteValue(0)

        fix_DP_changed(10, oldDP)

    End Sub

    ''' <summary>
    ''' Follows the RateDP pattern for TotalDP, with LastCHATotalDP as the remembered value and code
    ''' 7 for fix_DP_changed.
    ''' </summary>
    Private Sub cboTotalDP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTotalDP.SelectedIndexChanged

        Dim SetFocus As Boolean
        Dim newindex As Integer
        Dim oldDP As Byte

        If NoControlFix = True Then Exit Sub

        newindex = get_dataframe_index("TotalDP")


        If ChangeFromMonitor = False Then
            oldDP = ActiveData(newindex).ByteValue(0)
            ActiveData(newindex).ByteValue(0) = CByte(cboTotalDP.SelectedIndex)
            ActiveData(newindex).ByteValue(1) = 0
            ActiveData(newindex).StrValue = cboTotalDP.Text

        Else
            oldDP = LastCHATotalDP
        End If
        LastCHATotalDP = ActiveData(newindex).ByteValue(0)

        fix_DP_changed(7, oldDP)
    End Sub


End Class
