' Drives the monitor form's periodic work from one timer tick, picking one of four paths from
' shared flags: switch to the config form, run a communication check, wait for a password entry,
' or poll the meter. A poll reads the required frames into ActiveData through get_monitor_data,
' refreshes the tare, batch, reset and display controls from those bytes, then sends any queued
' batch, preclose, tare or reset commands. The timer is disabled for the whole tick and re-enabled
' only at the end of a complete poll, so ticks never overlap with serial work. Any failed read or
' queued send calls mon_comm_error_action and returns at once. With Option Compare Text, string
' tests made with = and <> (such as ADStatus against "Ok" and the startup items against LastItem)
' ignore case; String.Contains is a method and is not affected.
Option Compare Text
Imports VB = Microsoft.VisualBasic

Partial Public Class MVMonitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses the form-level request flags (GotoConfigFlag, CommCheckfromMonitor, check_mon_PW,
    ''' SendStartBatch, ReqTareSet and the rest), which other handlers set and this tick acts on and
    ''' clears.
    ''' </summary>
    Private Sub tmrMonTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMonTimer.Tick
        Dim temp As Integer
        Dim ADStatus As String
        Dim tempByte As Byte
        ' Split replaces this array each time, so its declared size has no effect on the feet/inch
        ' parsing below.
        Dim tempval(5) As String
        Dim LookFor As String
        Dim tempCBO As ComboBox

        ' Config switch: the timer stays off because nothing here re-enables it, so monitoring
        ' stops until the config form brings it back.
        If GotoConfigFlag = True Then 'if last click was to go to config mode, switch to config
            tmrMonTimer.Enabled = False
            GotoConfigFlag = False
            ' ChangeFromMonitor is held True only while the decimal-point combo boxes are loaded
            ' from ActiveData, then cleared.
            ChangeFromMonitor = True
            LookFor = "RateDP"
            ' Each combo index comes from byte 0 of the matching frame, so the config form opens
            ' showing the decimal places last read from the meter.
            temp = get_dataframe_index(LookFor)
            Select Case MeterType_TEMP()
                Case False
                    set_cbo_index(MVConfig.cboRateDP, ActiveData(temp).ByteValue(0))
                Case True 'TEMP
                    tempByte = ActiveData(temp).ByteValue(0)
                    ' Worked example: a stored 6 becomes combo index 2, while 0 and 1 pass through
                    ' unchanged.
                    If (tempByte > 1) Then tempByte = tempByte - 4 'weird, set to 2 = change to 6, for temp
                    set_cbo_index(MVConfig.cboTempDP, tempByte)
            End Select

            LookFor = "TotalDP"
            temp = get_dataframe_index(LookFor)
            set_cbo_index(MVConfig.cboTotalDP, ActiveData(temp).ByteValue(0))

            LookFor = "GTotalDP"
            temp = get_dataframe_index(LookFor)
            set_cbo_index(MVConfig.cboGrandTotalDP, ActiveData(temp).ByteValue(0))

            LookFor = "PV2DP"
            temp = get_dataframe_index(LookFor)
            set_cbo_index(MVConfig.cboPV2DP, ActiveData(temp).ByteValue(0))

            LookFor = "CHB RateDP"
            temp = get_dataframe_index(LookFor)
            set_cbo_index(MVConfig.cboCHBRateDP, ActiveData(temp).ByteValue(0))

            LookFor = "CHB TotalDP"
            temp = get_dataframe_index(LookFor)
            set_cbo_index(MVConfig.cboCHBTotalDP, ActiveData(temp).ByteValue(0))

            LookFor = "CHB GTotalDP"
            temp = get_dataframe_index(LookFor)
            set_cbo_index(MVConfig.cboCHBGrandTotalDP, ActiveData(temp).ByteValue(0))

            ChangeFromMonitor = False

            ' The monitor is hidden and disabled, and the meter port is closed, before the config
            ' form is shown.
            Me.Enabled = False
            Me.Visible = False
            MVConfig.txtConfigStatus.Text = ""
            If SerialSupport.MeterPort.IsOpen = True Then SerialSupport.MeterPort.Close()
            MVConfig.Enabled = True
            MVConfig.Visible = True
        ElseIf CommCheckfromMonitor Then ' controls if commcheck button is clicked during communication
            ' The check runs only while the SerialSupport form is hidden, and the timer is
            ' re-armed at 200 ms either way, so no meter polling happens while this flag is set.
            If (SerialSupport.Visible = False) Then monitor_comm_check()

            tmrMonTimer.Enabled = False
            ' Interval is changed while the timer is disabled, and re-enabling it starts a fresh
            ' 200 ms countdown.
            tmrMonTimer.Interval = 200
            tmrMonTimer.Enabled = True
        ElseIf check_mon_PW Then
            ' While a password entry is pending, each tick only re-arms the timer at 200 ms, and
            ' no meter I/O happens until check_mon_PW is cleared.
            tmrMonTimer.Enabled = False
            tmrMonTimer.Interval = 200
            tmrMonTimer.Enabled = True
        Else
            ' UpdateBusy stays True through the whole poll and is cleared only when the poll
            ' finishes; the early Exit Sub paths skip that reset.
            UpdateBusy = True
            tmrMonTimer.Enabled = False
            ' When the monitor form is hidden, the timer is left disabled and nothing else runs.
            If (Me.Visible = True) Then
                tmrMonTimer.Interval = Convert.ToDouble(SerialSupport.cboMonitorScanRate.Text) * 1000

                ' Polling is skipped while the custom-monitor, serial-support or action-status
                ' form is visible, but the timer is still re-enabled below with the new interval.
                If ((MVCustomMon.Visible = False) And (SerialSupport.Visible = False) And (frmActStat.Visible = False)) Then
                    If USBConnect Then
                        ' Over USB, the monitor request must be built first; if building it fails,
                        ' the poll ends through the error action.
                        If Not USB_build_monitor_req() Then
                            mon_comm_error_action()
                            Exit Sub
                        End If
                        MonStatusTO = 15
                        txtMonitorStatus.Text = "Reading meter data"
                    End If
                    LookFor = "RateDP"
                    ' Every read in this sequence follows the same rule: success continues, and
                    ' failure calls mon_comm_error_action and leaves the tick with the timer still
                    ' disabled.
                    If (get_monitor_data(LookFor, 4) = True) Then
                        MonStatusTO = 15
                        txtMonitorStatus.Text = "Reading meter data"
                        ' The action-status form is closed after a good read unless it is showing
                        ' the data-logging message; Contains here is an exact, case-sensitive
                        ' match.
                        If (frmActStat.txtActStatus.Text.Contains("Data logging is active.") = False) Then frmActStat.action_stat_close()
                    Else
                        mon_comm_error_action()
                        Exit Sub
                    End If

                    ' Dual-channel meters also need channel B's rate frame.
                    If MeterType_DUAL() Then  'DUAL CHANNEL
                        LookFor = "CHB RateDP"
                        If (get_monitor_data(LookFor, 4) = True) Then
                            If (frmActStat.txtActStatus.Text.Contains("Data logging is active.") = False) Then frmActStat.action_stat_close()
                        Else
                            mon_comm_error_action()
                            Exit Sub
                        End If
                    End If

                    LookFor = "RelayStatus"
                    If (get_monitor_data(LookFor, 1) = True) Then
                        LookFor = "RelayStatus"
                        temp = get_dataframe_index(LookFor)
                        ' Byte 1 of the relay frame is kept in RforLog and passed to
                        ' set_alarm_status to update the alarm display.
                        RforLog = ActiveData(temp).ByteValue(1)
                        set_alarm_status(RforLog)
                    Else
                        mon_comm_error_action()
                        Exit Sub
                    End If

                    LookFor = "Meter States"
                    If (get_monitor_data(LookFor, 1) = True) Then
                        If (frmActStat.txtActStatus.Text.Contains("Data logging is active.") = False) Then frmActStat.action_stat_close()
                    Else
                        mon_comm_error_action()
                        Exit Sub
                    End If

                    ' Only batch meters read the Batch Stop frame here; its byte 0 later chooses
                    ' the batch control state.
                    If MeterType_BATCH() Then ' BATCH METER
                        LookFor = "Batch Stop"
                        If (get_monitor_data(LookFor, 1) = True) Then
                            If (frmActStat.txtActStatus.Text.Contains("Data logging is active.") = False) Then frmActStat.action_stat_close()
                        Else
                            mon_comm_error_action()
                            Exit Sub
                        End If
                    End If

                    ' not during a batch start or stop operation
                    If ((SendStartBatch = False) And (SendStopBatch = False)) Then
                        LookFor = "Tare Set"
                        If (get_monitor_data(LookFor, 3) = True) Then
                            ' NoControlFix is True only while this block changes control Checked
                            ' and Enabled states, and is set False again at the end of the block.
                            NoControlFix = True
                            LookFor = "Tare Set"
                            temp = get_dataframe_index(LookFor)
                            ' Any non-zero byte 0 marks tare as active and turns the button green;
                            ' zero makes it transparent.
                            If (ActiveData(temp).ByteValue(0) <> 0) Then
                                butSetTare.BackColor = Color.LightGreen
                            Else
                                butSetTare.BackColor = Color.Transparent
                            End If
                            LookFor = "CHB Tare Set"
                            ' No separate read is made here for CHB Tare Set; its button shows
                            ' whatever byte 0 ActiveData currently holds for that frame.
                            temp = get_dataframe_index(LookFor)
                            If (ActiveData(temp).ByteValue(0) <> 0) Then
                                butSetCHBTare.BackColor = Color.LightGreen
                            Else
                                butSetCHBTare.BackColor = Color.Transparent
                            End If

                            ' When batch operations apply, byte 0 of Batch Stop sets which batch
                            ' and reset controls are usable. Codes 3, 5, 6 and 7 leave the
                            ' controls as they are, and codes not listed change nothing.
                            If (is_batch_ops()) Then
                                LookFor = "Batch Stop"
                                temp = get_dataframe_index(LookFor)
                                Select Case ActiveData(temp).ByteValue(0) 'stop
                                    Case 3 'batch is stopped due to start pressed error
                                        'do nothing
                                    Case 5 'batch was in the pre-close countdown (I think now relay pre-close countdown)
                                        'do nothing
                                    Case 6 'batch is stopped due to pre-close countdown
                                        'do nothing
                                    Case 7 'batch was waiting in the pre-close state (I think now relay pre-close)
                                        'do nothing

                                    Case 0, 8 'running
                                        'allow start
                                        If (chkStartBatchEnb.Checked = True) Then butStartBatch.Enabled = True
                                        'stop is now either display full stop or go to pause
                                        butStopBatch.Enabled = False
                                        ' Running state: start is enabled only if its enable box
                                        ' is checked, and stop is disabled.
                                        butStopBatch.Text = "Stop"
                                        'allow resets
                                        chkTotalResetEnb.Checked = TotalResetEnbFlag
                                        chkTotalResetEnb.Enabled = True
                                        chkGTotalResetEnb.Checked = GTotalResetEnbFlag
                                        chkGTotalResetEnb.Enabled = True
                                        chkCHBTotalResetEnb.Checked = CHBTotalResetEnbFlag
                                        chkCHBTotalResetEnb.Enabled = True
                                        chkCHBGTotalResetEnb.Checked = CHBGTotalResetEnbFlag
                                        chkCHBGTotalResetEnb.Enabled = True
                                        'allow start log if not logging
                                        If (butStartLog.Enabled = True) Then
                                            ' These menu items are re-enabled only when the
                                            ' start-log button is enabled, which means logging is
                                            ' not running.
                                            ToolStripMenuItem3.Enabled = True
                                            ToolStripMenuItem1.Enabled = True
                                        End If
                                        'allow preclose programming
                                        txtMonPreset.Enabled = True
                                        txtMonPreCls.Enabled = True
                                        butPreClsSend.Enabled = True
                                    ' Pause state: start is blocked, the stop button becomes
                                    ' "Pause", and all total/grand-total resets, menu items and
                                    ' preset/preclose entry are disabled and unchecked.
                                    Case 1 'pause
                                        butStartBatch.Enabled = False
                                        If (chkStopBatchEnb.Checked = True) Then butStopBatch.Enabled = True
                                        butStopBatch.Text = "Pause"
                                        chkTotalResetEnb.Checked = False
                                        chkGTotalResetEnb.Checked = False
                                        chkTotalResetEnb.Enabled = False
                                        chkGTotalResetEnb.Enabled = False
                                        chkCHBTotalResetEnb.Checked = False
                                        chkCHBGTotalResetEnb.Checked = False
                                        chkCHBTotalResetEnb.Enabled = False
                                        chkCHBGTotalResetEnb.Enabled = False
                                        ToolStripMenuItem3.Enabled = False
                                        ToolStripMenuItem1.Enabled = False
                                        txtMonPreset.Enabled = False
                                        txtMonPreCls.Enabled = False
                                        butPreClsSend.Enabled = False
                                    ' Stopped or remote-stop states: start and stop follow their
                                    ' enable boxes, and resets and preclose editing stay blocked,
                                    ' just as in the pause state.
                                    Case 2, 4, 16 'stopped, waiting to stop when batch comes in,  or remote stop
                                        If (chkStartBatchEnb.Checked = True) Then butStartBatch.Enabled = True
                                        If (chkStopBatchEnb.Checked = True) Then butStopBatch.Enabled = True
                                        butStopBatch.Text = "Stop"
                                        chkTotalResetEnb.Checked = False
                                        chkGTotalResetEnb.Checked = False
                                        chkTotalResetEnb.Enabled = False
                                        chkGTotalResetEnb.Enabled = False
                                        chkCHBTotalResetEnb.Checked = False
                                        chkCHBGTotalResetEnb.Checked = False
                                        chkCHBTotalResetEnb.Enabled = False
                                        chkCHBGTotalResetEnb.Enabled = False
                                        ToolStripMenuItem3.Enabled = False
                                        ToolStripMenuItem1.Enabled = False
                                        txtMonPreset.Enabled = False
                                        txtMonPreCls.Enabled = False
                                        butPreClsSend.Enabled = False
                                End Select
                            End If
                            NoControlFix = False
                        Else
                            mon_comm_error_action()
                            Exit Sub
                        End If
                    End If

                    ' Each of the three display slots is read only when its startup-state item
                    ' differs from LastItem. The frame is named by the text in the matching
                    ' custom-monitor combo box, and the value is formatted by mon_build_str.
                    If MVStartupState.Items(0) <> LastItem Then
                        temp = get_dataframe_index(MVCustomMon.cboMonItem_1.Text)
                        If (get_monitor_data(MVCustomMon.cboMonItem_1.Text, 1) = True) Then
                            txtDisp_1.Text = mon_build_str(temp)
                            ' On feet/inch meters, every item except PV2 and PV % is shown in the
                            ' split panel. For example, "12.5.3" gives feet "12", inches "5" and
                            ' fraction "3", and "12.5" leaves the fraction as two spaces.
                            If MeterType_FEET_INCH() And temp <> get_dataframe_index("PV2") And temp <> get_dataframe_index("PV %") Then
                                txtDisp_1.Visible = False
                                panDisp_1.Visible = True
                                tempval = txtDisp_1.Text.Split(".")
                                If tempval.Length > 0 Then txtDisp_1FT.Text = tempval(0) Else txtDisp_1FT.Text = "  "
                                If tempval.Length > 1 Then txtDisp_1IN.Text = tempval(1) Else txtDisp_1IN.Text = "  "
                                If tempval.Length > 2 Then txtDisp_1Frac.Text = tempval(2) Else txtDisp_1Frac.Text = "  "
                                ' Last8th16th = 1 shows the eighths label; any other value shows
                                ' sixteenths.
                                If Last8th16th = 1 Then
                                    lbl8th_1.Visible = True
                                    lbl16th_1.Visible = False
                                Else
                                    lbl16th_1.Visible = True
                                    lbl8th_1.Visible = False
                                End If
                            Else
                                panDisp_1.Visible = False
                                txtDisp_1.Visible = True
                            End If
                        Else
                            mon_comm_error_action()
                            Exit Sub
                        End If
                    End If
                    ' Slot 2 follows the same steps as slot 1, using its own combo box and display
                    ' controls.
                    If MVStartupState.Items(1) <> LastItem Then
                        temp = get_dataframe_index(MVCustomMon.cboMonItem_2.Text)
                        If (get_monitor_data(MVCustomMon.cboMonItem_2.Text, 1) = True) Then
                            txtDisp_2.Text = mon_build_str(temp)
                            If MeterType_FEET_INCH() And temp <> get_dataframe_index("PV2") And temp <> get_dataframe_index("PV %") Then
                                txtDisp_2.Visible = False
                                panDisp_2.Visible = True
                                tempval = txtDisp_2.Text.Split(".")
                                If tempval.Length > 0 Then txtDisp_2FT.Text = tempval(0) Else txtDisp_2FT.Text = "  "
                                If tempval.Length > 1 Then txtDisp_2IN.Text = tempval(1) Else txtDisp_2IN.Text = "  "
                                If tempval.Length > 2 Then txtDisp_2Frac.Text = tempval(2) Else txtDisp_2Frac.Text = "  "
                                If Last8th16th = 1 Then
                                    lbl8th_2.Visible = True
                                    lbl16th_2.Visible = False
                                Else
                                    lbl16th_2.Visible = True
                                    lbl8th_2.Visible = False
                                End If
                            Else
                                panDisp_2.Visible = False
                                txtDisp_2.Visible = True
                            End If
                        Else
                            mon_comm_error_action()
                            Exit Sub
                        End If
                    End If
                    ' Slot 3 follows the same steps as slot 1, using its own combo box and display
                    ' controls.
                    If MVStartupState.Items(2) <> LastItem Then
                        temp = get_dataframe_index(MVCustomMon.cboMonItem_3.Text)
                        If (get_monitor_data(MVCustomMon.cboMonItem_3.Text, 1) = True) Then
                            txtDisp_3.Text = mon_build_str(temp)
                            If MeterType_FEET_INCH() And temp <> get_dataframe_index("PV2") And temp <> get_dataframe_index("PV %") Then
                                txtDisp_3.Visible = False
                                panDisp_3.Visible = True
                                tempval = txtDisp_3.Text.Split(".")
                                If tempval.Length > 0 Then txtDisp_3FT.Text = tempval(0) Else txtDisp_3FT.Text = "  "
                                If tempval.Length > 1 Then txtDisp_3IN.Text = tempval(1) Else txtDisp_3IN.Text = "  "
                                If tempval.Length > 2 Then txtDisp_3Frac.Text = tempval(2) Else txtDisp_3Frac.Text = "  "
                                If Last8th16th = 1 Then
                                    lbl8th_3.Visible = True
                                    lbl16th_3.Visible = False
                                Else
                                    lbl16th_3.Visible = True
                                    lbl8th_3.Visible = False
                                End If
                            Else
                                panDisp_3.Visible = False
                                txtDisp_3.Visible = True
                            End If
                        Else
                            mon_comm_error_action()
                            Exit Sub
                        End If
                    End If

                    ' The batch count is tied to the first slot's startup state, not to a slot of
                    ' its own.
                    If MVStartupState.Items(0) <> LastItem Then
                        LookFor = "Batch Count"
                        temp = get_dataframe_index(LookFor)
                        LookFor = "Batch Count"
                        If (get_monitor_data(LookFor, 1) = True) Then
                            ' BitConverter reads bytes 0 to 3 in the platform's byte order
                            ' (little-endian on x86/x64), so the bytes 10 00 00 00 show as 16.
                            txtBatchCount.Text = BitConverter.ToUInt32(ActiveData(temp).ByteValue, 0)
                        Else
                            mon_comm_error_action()
                            Exit Sub
                        End If
                    End If
                    ' now send commands
                    If SendStartBatch Then
                        LookFor = "Batch Start"
                        temp = get_dataframe_index(LookFor)
                        ' Bytes 0 and 1 of the command frame are set to 1 and 0 before
                        ' send_command is called with the same frame name.
                        ActiveData(temp).ByteValue(0) = 1
                        ActiveData(temp).ByteValue(1) = 0
                        ADStatus = MVStartup.send_command(1, "Batch Start")
                        If ADStatus <> "Ok" Then
                            mon_comm_error_action()
                            Exit Sub
                        Else
                            ' The flag is cleared only on "Ok", so a failed send leaves the
                            ' command queued for a later poll.
                            SendStartBatch = False
                        End If
                    ElseIf SendStopBatch Then
                        LookFor = "Batch Stop"
                        temp = get_dataframe_index(LookFor)
                        ActiveData(temp).ByteValue(0) = 1
                        ActiveData(temp).ByteValue(1) = 0
                        ADStatus = MVStartup.send_command(1, "Batch Stop")
                        If ADStatus <> "Ok" Then
                            mon_comm_error_action()
                            Exit Sub
                        Else
                            SendStopBatch = False
                        End If
                    End If
                    If SendPreclose Then
                        ' The preset block must be accepted before the preclose block is sent, and
                        ' SendPreclose is cleared only when both return "Ok".
                        If (MVStartup.send_block_data(1, PresetName) <> "Ok") Then
                            mon_comm_error_action()
                            Exit Sub
                        End If
                        If (MVStartup.send_block_data(1, PrecloseName) <> "Ok") Then
                            mon_comm_error_action()
                            Exit Sub
                        End If
                        SendPreclose = False
                    End If
                    ' Each queued tare or reset request sets SendDataPWFlag to name the operation
                    ' and WhichMonPW to pick the password, then calls process_PW_for_tare. A
                    ' result of 0 sends the command, 1 opens the password form and starts the 200
                    ' ms waiting branch, and any other value runs the error action.
                    If (ReqTareSet = True) Then
                        SendDataPWFlag = 4
                        WhichMonPW = 0
                        LookFor = "PassWord3"
                        temp = process_PW_for_tare(LookFor)
                        If (temp = 0) Then ' all param are okay, send it
                            LookFor = "Tare Set"
                            temp = get_dataframe_index(LookFor)
                            ActiveData(temp).ByteValue(0) = 1
                            ActiveData(temp).ByteValue(1) = 0
                            ' Repeats the send until it returns "Ok" or close_retry leaves
                            ' ErrorAction at EA_CLOSE; any other ErrorAction value sends again.
                            Do
                                ADStatus = MVStartup.send_command(1, "Tare Set")
                                If (ADStatus = "Ok") Then Exit Do
                                frmActStat.close_retry(ADStatus)
                            Loop Until (ErrorAction = ERROR_ACTION.EA_CLOSE)
                        ElseIf temp = 1 Then
                            check_mon_PW = True
                            MVPassword.Visible = True
                            MVPassword.PW_init()
                        Else
                            ' Unlike failed reads, this error path does not leave the tick, so
                            ' later requests are still handled and the timer is re-enabled.
                            mon_comm_error_action()
                        End If
                        ' The request flag is cleared whatever the result, including when the
                        ' password form was opened.
                        ReqTareSet = False
                    End If

                    ' Tare reset uses the same PassWord3 check as tare set, with SendDataPWFlag 6,
                    ' and retries in the same way.
                    If (ReqTareReset = True) Then
                        SendDataPWFlag = 6
                        WhichMonPW = 0
                        LookFor = "PassWord3"
                        temp = process_PW_for_tare(LookFor)
                        If (temp = 0) Then ' all param are okay, send it
                            LookFor = "Tare Reset"
                            temp = get_dataframe_index(LookFor)
                            ActiveData(temp).ByteValue(0) = 1
                            ActiveData(temp).ByteValue(1) = 0
                            Do
                                ADStatus = MVStartup.send_command(1, "Tare Reset")
                                If (ADStatus = "Ok") Then Exit Do
                                frmActStat.close_retry(ADStatus)
                            Loop Until (ErrorAction = ERROR_ACTION.EA_CLOSE)
                        ElseIf temp = 1 Then
                            check_mon_PW = True
                            MVPassword.Visible = True
                            MVPassword.PW_init()
                        Else
                            mon_comm_error_action()
                        End If
                        ReqTareReset = False
                    End If
                    ' Channel B tare uses SendDataPWFlag 5 and the same PassWord3 check as channel
                    ' A.
                    If (ReqCHBTareSet = True) Then
                        SendDataPWFlag = 5
                        WhichMonPW = 0
                        LookFor = "PassWord3"
                        temp = process_PW_for_tare(LookFor)
                        If (temp = 0) Then ' all param are okay, send it
                            ' Strain meters use the "Zero Set" frame and command in place of "CHB
                            ' Tare Set", and the same choice is made again inside the retry loop.
                            If MeterType_STRAIN() Then
                                LookFor = "Zero Set"
                            Else
                                LookFor = "CHB Tare Set"
                            End If

                            temp = get_dataframe_index(LookFor)
                            ActiveData(temp).ByteValue(0) = 1
                            ActiveData(temp).ByteValue(1) = 0
                            Do
                                If MeterType_STRAIN() Then
                                    ADStatus = MVStartup.send_command(1, "Zero Set")
                                Else
                                    ADStatus = MVStartup.send_command(1, "CHB Tare Set")
                                End If

                                If (ADStatus = "Ok") Then Exit Do
                                frmActStat.close_retry(ADStatus)
                            Loop Until (ErrorAction = ERROR_ACTION.EA_CLOSE)
                        ElseIf temp = 1 Then
                            check_mon_PW = True
                            MVPassword.Visible = True
                            MVPassword.PW_init()
                        Else
                            mon_comm_error_action()
                        End If
                        ReqCHBTareSet = False
                    End If
                    ' Total resets check PassWordTot with WhichMonPW 1, and grand-total resets
                    ' check PassWordGTot with WhichMonPW 2. The channel B versions below use the
                    ' same passwords with their own SendDataPWFlag values (9 and 10).
                    If reqTotalReset = True Then
                        SendDataPWFlag = 7
                        WhichMonPW = 1
                        LookFor = "PassWordTot"
                        temp = process_PW_for_tare(LookFor)
                        If temp = 0 Then 'OK WHEN TEMP = 0
                            LookFor = "Reset Total"
                            temp = get_dataframe_index(LookFor)
                            ActiveData(temp).ByteValue(0) = 1
                            ActiveData(temp).ByteValue(1) = 0
                            Do
                                ADStatus = MVStartup.send_command(1, "Reset Total")
                                If ADStatus = "Ok" Then Exit Do
                                frmActStat.close_retry(ADStatus)
                            Loop Until ErrorAction = ERROR_ACTION.EA_CLOSE
                        ElseIf temp = 1 Then
                            check_mon_PW = True
                            MVPassword.Visible = True
                            MVPassword.PW_init()
                        Else
                            mon_comm_error_action()
                        End If
                        reqTotalReset = False
                    End If
                    ' Grand-total reset uses SendDataPWFlag 8 and retries until "Ok" or until
                    ' ErrorAction is EA_CLOSE.
                    If reqGTotalReset = True Then
                        SendDataPWFlag = 8
                        WhichMonPW = 2
                        LookFor = "PassWordGTot"
                        temp = process_PW_for_tare(LookFor)
                        If temp = 0 Then
                            LookFor = "Reset GTotal"
                            temp = get_dataframe_index(LookFor)
                            ActiveData(temp).ByteValue(0) = 1
                            ActiveData(temp).ByteValue(1) = 0
                            Do
                                ADStatus = MVStartup.send_command(1, "Reset GTotal")
                                If ADStatus = "Ok" Then Exit Do
                                frmActStat.close_retry(ADStatus)
                            Loop Until ErrorAction = ERROR_ACTION.EA_CLOSE
                        ElseIf temp = 1 Then
                            check_mon_PW = True
                            MVPassword.Visible = True
                            MVPassword.PW_init()
                        Else
                            mon_comm_error_action()
                        End If
                        reqGTotalReset = False
                    End If
                    ' Channel B total reset shares the PassWordTot check with the channel A total
                    ' reset.
                    If reqCHBTotalReset = True Then
                        SendDataPWFlag = 9
                        WhichMonPW = 1
                        LookFor = "PassWordTot"
                        temp = process_PW_for_tare(LookFor)
                        If temp = 0 Then
                            LookFor = "CHB Reset Total"
                            temp = get_dataframe_index(LookFor)
                            ActiveData(temp).ByteValue(0) = 1
                            ActiveData(temp).ByteValue(1) = 0
                            Do
                                ADStatus = MVStartup.send_command(1, "CHB Reset Total")
                                If ADStatus = "Ok" Then Exit Do
                                frmActStat.close_retry(ADStatus)
                            Loop Until ErrorAction = ERROR_ACTION.EA_CLOSE
                        ElseIf temp = 1 Then
                            check_mon_PW = True
                            MVPassword.Visible = True
                            MVPassword.PW_init()
                        Else
                            mon_comm_error_action()
                        End If
                        reqCHBTotalReset = False
                    End If
                    ' Channel B grand-total reset shares the PassWordGTot check with the channel A
                    ' grand-total reset.
                    If reqCHBGTotalReset = True Then
                        SendDataPWFlag = 10
                        WhichMonPW = 2
                        LookFor = "PassWordGTot"
                        temp = process_PW_for_tare(LookFor)
                        If temp = 0 Then
                            LookFor = "CHB Reset GTotal"
                            temp = get_dataframe_index(LookFor)
                            ActiveData(temp).ByteValue(0) = 1
                            ActiveData(temp).ByteValue(1) = 0
                            Do
                                ADStatus = MVStartup.send_command(1, "CHB Reset GTotal")
                                If ADStatus = "Ok" Then Exit Do
                                frmActStat.close_retry(ADStatus)
                            Loop Until ErrorAction = ERROR_ACTION.EA_CLOSE
                        ElseIf temp = 1 Then
                            check_mon_PW = True
                            MVPassword.Visible = True
                            MVPassword.PW_init()
                        Else
                            mon_comm_error_action()
                        End If
                        reqCHBGTotalReset = False
                    End If
                End If
                ' The timer starts again with the interval set at the top of this poll, and only
                ' after all reads and commands have finished.
                tmrMonTimer.Enabled = True
                UpdateBusy = False

                ' The config request is checked again here, so a request raised during this poll
                ' is handled now instead of on the next tick. The steps match the first branch,
                ' including turning the timer back off.
                If GotoConfigFlag = True Then 'if last click was to go to config mode, switch to config
                    tmrMonTimer.Enabled = False
                    GotoConfigFlag = False
                    ChangeFromMonitor = True
                    LookFor = "RateDP"
                    temp = get_dataframe_index(LookFor)
                    Select Case MeterType_TEMP()
                        Case False
                            set_cbo_index(MVConfig.cboRateDP, ActiveData(temp).ByteValue(0))
                        Case True 'TEMP
                            tempByte = ActiveData(temp).ByteValue(0)
                            ' As in the first branch, a stored 6 becomes combo index 2.
                            If (tempByte > 1) Then tempByte = tempByte - 4 'weird, set to 2 = change to 6, for temp
                            set_cbo_index(MVConfig.cboTempDP, tempByte)
                    End Select

                    LookFor = "TotalDP"
                    temp = get_dataframe_index(LookFor)
                    set_cbo_index(MVConfig.cboTotalDP, ActiveData(temp).ByteValue(0))

                    LookFor = "GTotalDP"
                    temp = get_dataframe_index(LookFor)
                    set_cbo_index(MVConfig.cboGrandTotalDP, ActiveData(temp).ByteValue(0))

                    LookFor = "PV2DP"
                    temp = get_dataframe_index(LookFor)
                    set_cbo_index(MVConfig.cboPV2DP, ActiveData(temp).ByteValue(0))

                    LookFor = "CHB RateDP"
                    temp = get_dataframe_index(LookFor)
                    set_cbo_index(MVConfig.cboCHBRateDP, ActiveData(temp).ByteValue(0))

                    LookFor = "CHB TotalDP"
                    temp = get_dataframe_index(LookFor)
                    set_cbo_index(MVConfig.cboCHBTotalDP, ActiveData(temp).ByteValue(0))

                    LookFor = "CHB GTotalDP"
                    temp = get_dataframe_index(LookFor)
                    set_cbo_index(MVConfig.cboCHBGrandTotalDP, ActiveData(temp).ByteValue(0))
                    ChangeFromMonitor = False

                    Me.Enabled = False
                    Me.Visible = False
                    MVConfig.txtConfigStatus.Text = ""
                    ' The meter port is closed before the config form is enabled and shown, just
                    ' as in the first branch.
                    If SerialSupport.MeterPort.IsOpen = True Then SerialSupport.MeterPort.Close()
                    MVConfig.Enabled = True
                    MVConfig.Visible = True
                End If
            End If
        End If
    End Sub

End Class
