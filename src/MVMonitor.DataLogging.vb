' Logs monitor readings to a CSV file on a timer, saves the logging settings, and switches between
' the monitor, configuration and startup forms. It also handles preset, preclose and tare edits
' made while monitoring. butStartLog_Click sets LogTime to Now, sets MVStartupState.LogOn and
' enables tmrLogTimer. Each tick then writes one row once LogTime has passed, and butStopLog_Click
' undoes all of this. MVStartupState, LogTime, LogAppend and LogStream are shared across these
' handlers. Each settings change writes the whole MVStartupState record to MAStartup.bin through
' file number 4. Option Compare Text makes string = and <> case-insensitive here, so "none"
' matches "None".
Option Compare Text

Imports System.IO

Partial Public Class MVMonitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes at most one CSV row per tick, and only while logging is on. The file is opened,
    ''' written and closed within the same tick, so no handle stays open between entries.
    ''' </summary>
    Private Sub tmrLogTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLogTimer.Tick
        'This is the data logging routine

        Dim locLogFileName As String
        Dim locLogInterval As Double
        Dim locFileExists As Boolean
        Dim loccnt, locbiti As Integer

        If (MVStartupState.LogOn) Then
            ' frmActStat is the new-or-append prompt shown by butStartLog_Click, so no row is
            ' written while that choice is pending.
            If (LogTime < Now And Not frmActStat.Visible) Then
                'Determine next log interval based on last interval expired
                'by keeping uniform updates independent of polling cycle loop time
                locLogInterval = log_interval()
                ' The next due time counts from this tick's Now, not from the old LogTime. A late
                ' tick therefore moves all later entries back rather than catching up.
                LogTime = Now.AddSeconds(locLogInterval)

                ' Any stored path containing USE_DEFAULT, in any case, is replaced by a per-day
                ' file under Log Files. The MMddyy stamp makes a new file start with the first
                ' entry of each calendar day.
                If (InStr(MVStartupState.LastLogFile, "USE_DEFAULT", CompareMethod.Text) <> 0) Then
                    locLogFileName = Format(Now.Date, "MMddyy")
                    locLogFileName = Application.StartupPath & "\Log Files\" & MVPAppName & " Log " & locLogFileName & ".csv"
                Else
                    locLogFileName = MVStartupState.LastLogFile
                End If

                Try 'added 8/21/07
                    locFileExists = File.Exists(locLogFileName)
                    ' A missing file, or LogAppend being False, truncates or creates the file and
                    ' writes the header block. LogAppend is then set True, so later ticks take the
                    ' append branch until something clears it.
                    If (Not locFileExists Or Not LogAppend) Then
                        LogStream = New StreamWriter(locLogFileName, False)
                        LogAppend = True
                        LogStream.WriteLine("-----------------------------------------------------")
                        ' locLogFileName is reused from here on as the line buffer. The path is no
                        ' longer needed because the stream is already open.
                        locLogFileName = "Name: " & locLogFileName & "    Created " & CStr(Now)
                        LogStream.WriteLine(locLogFileName)
                        LogStream.WriteLine("")
                        ' Both the meter ID and the interval are shown 1-based from their combo
                        ' indices, the same +1 that log_interval uses.
                        locLogFileName = "Meter ID:    " & CStr(SerialSupport.cboMeterID.SelectedIndex + 1) & ", " _
                        & "Serial Port:   " & SerialSupport.cboComPort.Text & ", " _
                        & "Logging Rate: 1 update every " & CStr(cboLogInterval.SelectedIndex + 1) & " " & cboLogUnits.Text
                        LogStream.WriteLine(locLogFileName)
                        LogStream.WriteLine("")
                        LogStream.WriteLine("")
                        LogStream.WriteLine("-----------------------------------------------------")
                        LogStream.WriteLine("-----------------------------------------------------")

                        locLogFileName = "Date & Time, "
                        ' The Batch Count header column appears only for batch meters, which
                        ' matches the extra field added to each data row below.
                        If (MeterType_BATCH()) Then
                            locLogFileName = locLogFileName & "Batch Count,"
                        End If
                        ' The header lists three value/units pairs, then one column for all relay
                        ' states.
                        locLogFileName = locLogFileName & MVCustomMon.txtMonTag_1.Text & ",    Units," _
                        & MVCustomMon.txtMonTag_2.Text & ",    Units," _
                        & MVCustomMon.txtMonTag_3.Text & ",    Units,R1  R2  R3  R4  R5  R6  R7  R8"
                        LogStream.WriteLine(locLogFileName)
                        LogStream.WriteLine("-----------------------------------------------------")
                    Else
                        ' Opens the existing file with append = True, so earlier rows and the
                        ' header are kept.
                        LogStream = New StreamWriter(locLogFileName, True)
                    End If

                    ' Each row starts with a 24-hour timestamp and a comma.
                    locLogFileName = Format(Now, "MM/dd/yy HH:mm:ss") & ","

                    If (MeterType_BATCH()) Then
                        locLogFileName = locLogFileName & txtBatchCount.Text & ","
                    End If

                    ' An unused monitor slot still writes two empty fields. This keeps every later
                    ' column under its header.
                    If (MVCustomMon.cboMonItem_1.Text <> "None") Then
                        locLogFileName = locLogFileName & txtDisp_1.Text & "," & MVCustomMon.txtMonUnits_1.Text & ","
                    Else
                        locLogFileName = locLogFileName & ",,"
                    End If

                    If (MVCustomMon.cboMonItem_2.Text <> "None") Then
                        locLogFileName = locLogFileName & txtDisp_2.Text & "," & MVCustomMon.txtMonUnits_2.Text & ","
                    Else
                        locLogFileName = locLogFileName & ",,"
                    End If

                    If (MVCustomMon.cboMonItem_3.Text <> "None") Then
                        locLogFileName = locLogFileName & txtDisp_3.Text & "," & MVCustomMon.txtMonUnits_3.Text & ","
                    Else
                        locLogFileName = locLogFileName & ",,"
                    End If

                    ' locbiti walks the bits of RforLog as 1, 2, 4 and so on, with bit 0 being R1.
                    ' For example, RelayCount 3 and RforLog 5 (binary 101) give "On  Off On  ".
                    ' Each state is padded to four characters and no commas are added, so all
                    ' relays share one CSV field.
                    locbiti = 1
                    For loccnt = 0 To RelayCount - 1
                        If (RforLog And locbiti) Then
                            locLogFileName = locLogFileName & "On  "
                        Else
                            locLogFileName = locLogFileName & "Off "
                        End If
                        locbiti = locbiti * 2
                    Next loccnt

                    LogStream.WriteLine(locLogFileName)

                    LogStream.Close()

                Catch ex As Exception
                    ' Any failure in the block, whether opening or writing, shows this same
                    ' message. That entry is skipped, and because LogTime was already advanced,
                    ' the next attempt waits a full interval.
                    MVStatus.show_error("Error - Log file in use by another process", 0)
                End Try

            End If

        End If
    End Sub
    ''' <summary>
    ''' With USB connected, this returns True without sending anything. Otherwise it starts a serial
    ''' request and waits until SendStatus returns to idle. It returns False when CommError is seen
    ''' and forces the status back to idle so later requests can start.
    ''' </summary>
    Function get_monitor_data(ByRef locName As String, ByVal locCount As Integer) As Boolean
        Dim nextAR As Boolean = True

        If Not USBConnect Then
            SerialSupport.start_req(locCount, locName)

            While ((SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_IDLE))
                If (SerialSupport.CommError) Then
                    txtMonitorStatus.Text = "Meter Communication error"
                    nextAR = False
                    SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                    Exit While
                End If
                ' DoEvents keeps the form responsive during the wait, but it also lets other
                ' handlers, including timer ticks, run before this function returns.
                Application.DoEvents()
            End While
        End If
        Return (nextAR)
    End Function

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' The flag is set even when UpdateBusy is True, in which case the check is not run from
        ' here.
        CommCheckfromMonitor = True
        If Not UpdateBusy Then
            monitor_comm_check()
        End If
    End Sub

    ''' <summary>
    ''' For USB, the serial screen is shown without testing the link. For serial, CommCheckisOpen
    ''' lets only one check run at a time, and it is not cleared in this method.
    ''' </summary>
    Sub monitor_comm_check() 'check the meter connection and setup the serial number array 
        Dim Success As Boolean

        If USBConnect Then
            setup_serial_screen()

            SerialSupport.Visible = True
            SerialSupport.Enabled = True
            Exit Sub
        Else
            If Not CommCheckisOpen Then
                CommCheckisOpen = True

                setup_serial_screen()

                ' When the port is not ready, no test is sent and the screen shows Disconnected.
                ' OK is enabled only after a successful check.
                If (ComPortReady) Then
                    Success = SerialSupport.check_meter_connection()

                    If (Success) Then
                        SerialSupport.butOK.Enabled = True
                        SerialSupport.panConnectDot.BackColor = Color.Green
                        SerialSupport.lblConnectStatus.ForeColor = Color.Black
                        SerialSupport.lblConnectStatus.Text = "Connected"
                    Else
                        SerialSupport.butOK.Enabled = False
                        SerialSupport.panConnectDot.BackColor = Color.Red
                        SerialSupport.lblConnectStatus.ForeColor = Color.Red
                        SerialSupport.lblConnectStatus.Text = "Disconnected"
                    End If
                Else
                    SerialSupport.butOK.Enabled = False
                    SerialSupport.panConnectDot.BackColor = Color.Red
                    SerialSupport.lblConnectStatus.ForeColor = Color.Red
                    SerialSupport.lblConnectStatus.Text = "Disconnected"
                End If

                SerialSupport.Visible = True
                SerialSupport.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops monitor updates before hiding this form, so the timer does not update it while
    ''' configuration is showing.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Config - go with custom view
        tmrMonTimer.Enabled = False    'disable monitor updates
        Me.Enabled = False
        Me.Visible = False

        MVConfig.Enabled = True
        MVConfig.Visible = True
    End Sub

    Private Sub MVMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        picLogo.ImageLocation = Application.StartupPath & LogoFileName
        picLogo.Load()

        ' Each array is indexed by the number of decimal places. For example, RateDPStr(2)
        ' "###0.00" formats 12.3456 as "12.35". RateDPStr_forTemp has empty entries at 2–5 and
        ' repeats the 0 and 1 place patterns at 6 and 7.
        RateDPStr = New String() {"#####0", "####0.0", "###0.00", "##0.000", "#0.0000", "0.00000"}
        RateDPStr_forTemp = New String() {"#####0", "####0.0", "", "", "", "", "#####0", "####0.0"}
        TotalDPStr = New String() {"#########0", "########0.0", "#######0.00", "######0.000", "#####0.0000", "####0.00000"}


        ' By the family's name: a font made from the memory font's family has no metrics under Mono.
        locFont = New Font(MVStartup.SSFont.Families(0).Name, 20, FontStyle.Bold)
        txtBatchCount.Font = locFont

        ' One Font object is shared by every 36-point display box.
        locFont = New Font(MVStartup.SSFont.Families(0).Name, 36, FontStyle.Bold)
        txtDisp_1.Font = locFont
        txtDisp_1FT.Font = locFont
        txtDisp_1IN.Font = locFont
        txtDisp_1Frac.Font = locFont

        txtDisp_1.Visible = False ' set as invisible, later turned on for standard displays
        panDisp_1.Visible = False
        txtDisp_2.Font = locFont
        txtDisp_2FT.Font = locFont
        txtDisp_2IN.Font = locFont
        txtDisp_2Frac.Font = locFont
        txtDisp_2.Visible = False ' set as invisible, later turned on for standard displays
        panDisp_2.Visible = False

        txtDisp_3.Font = locFont
        txtDisp_3FT.Font = locFont
        txtDisp_3IN.Font = locFont
        txtDisp_3Frac.Font = locFont
        txtDisp_3.Visible = False ' set as invisible, later turned on for standard displays
        panDisp_3.Visible = False

        'set application icon if available
        icon = Icon.ExtractAssociatedIcon(Application.StartupPath & "\Resources\" & IconFileName)

        ' these next two lines make sure the two property windows are ok relative to the form
        MVStatus.adjust_location()
        frmActStat.adjust_location()

    End Sub

    ''' <summary>
    ''' Returns seconds as the list index plus 1, times 60 for unit index 1 or 3600 for index 2. Any
    ''' other unit index leaves plain seconds. Example: interval index 4 with unit index 1 gives
    ''' (4+1)*60 = 300 seconds.
    ''' </summary>
    Function log_interval() As Double
        Dim LogInt As Double

        LogInt = cboLogInterval.SelectedIndex + 1
        Select Case cboLogUnits.SelectedIndex
            Case 1
                LogInt = LogInt * 60
            Case 2
                LogInt = LogInt * 3600
        End Select
        Return LogInt

    End Function

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click


        ' Exit is refused while the log timer runs. Otherwise the settings are saved and End ends
        ' the program at once.
        If Not tmrLogTimer.Enabled Then
            'save custom monitor settings
            MVStartupState.LogInterval = cboLogInterval.SelectedIndex + 1
            MVStartupState.LogUnits = cboLogUnits.SelectedIndex

            ' File number 4 is hard-coded for every save in this file. Each open must be closed
            ' before the next one.
            FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary)
            FilePut(4, MVStartupState)
            FileClose(4)

            End
        Else
            frmActStat.action_status("Data logging is active. Stop data logging before closing application", 0)
        End If
    End Sub

    Private Sub ToolStripMenuItem2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' Use custom 

        MVCustomMon.init_cust_mon(False)

        MVCustomMon.Visible = True
        MVCustomMon.Enabled = True

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        About.Visible = True

    End Sub

    ''' <summary>
    ''' Saves the settings whether or not logging is on. ControlBox is turned off while logging,
    ''' which stops this route from being used then. End ends the program before the close can
    ''' finish normally.
    ''' </summary>
    Private Sub MVMonitor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'save custom monitor settings
        MVStartupState.LogInterval = cboLogInterval.SelectedIndex + 1
        MVStartupState.LogUnits = cboLogUnits.SelectedIndex
        FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)

        End

    End Sub

    Private Sub butStartLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStartLog.Click
        ' The prompt appears only if the last stored path is an existing file. The loop below
        ' keeps the start steps from running until the user has answered.
        If File.Exists(MVStartupState.LastLogFile) Then

            frmActStat.confirm_append("Log file exists. Do you want to create a new log or append to existing log?", "Create New", "Append", True)

            'This is done to chill until the msgbox accepted (handled) and it is unloaded by the function
            'Have the form send a message now and then unload it.
            While frmActStat.Visible
                Application.DoEvents()
            End While
        End If

        ' Because LogTime equals Now, the first tick after starting writes a row straight away.
        LogTime = Now 'initialize log timer on start

        ' LogOn is written to MAStartup.bin at the end of this handler along with the other
        ' settings.
        MVStartupState.LogOn = True
        tmrLogTimer.Enabled = True  'start logging timer
        butStopLog.Enabled = True
        butStartLog.Enabled = False
        butSaveAs.Enabled = False

        ControlBox = False      'disable controlbox while logging (otherwise screen erroroneously exits)

        ToolStripMenuItem3.Enabled = False  'disable config/monitors until logging complete
        ChangeMeterTypeToolStripMenuItem.Enabled = False
        ToolStripMenuItem1.Enabled = False  'disable comm check

        'save startup bin status
        FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)
    End Sub

    Private Sub butStopLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStopLog.Click
        ' Reverses butStartLog_Click and saves the state again. Change Meter Type is re-enabled
        ' only for a serial connection.
        MVStartupState.LogOn = False
        tmrLogTimer.Enabled = False  'stop logging timer
        butStopLog.Enabled = False
        butStartLog.Enabled = True
        butSaveAs.Enabled = True

        ControlBox = True       'enable controlbox when logging stops

        ToolStripMenuItem3.Enabled = True  'enable config/monitors when logging stops
        If Not USBConnect Then
            ChangeMeterTypeToolStripMenuItem.Enabled = True
        End If
        ToolStripMenuItem1.Enabled = True   'enable comm check

        'save startup bin status
        FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)

    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click

        ' Logging is stopped first, because configuration must not run while rows are being
        ' written.
        If (MVStartupState.LogOn) Then
            butStopLog_Click(sender, e)
        End If

        ' When an update is in progress, only GotoConfigFlag is set and the form stays as it is.
        If Not UpdateBusy Then
            tmrMonTimer.Enabled = False    'disable monitor updates

            ' ChangeFromMonitor is True only while the decimal-place combos are loaded from the
            ' first byte of each active data frame.
            ChangeFromMonitor = True
            'setup configuration dropdown with the last values
            'on last settings changes for backup/restore
            set_cbo_index(MVConfig.cboRateDP, ActiveData(get_dataframe_index("RateDP")).ByteValue(0))
            set_cbo_index(MVConfig.cboTotalDP, ActiveData(get_dataframe_index("TotalDP")).ByteValue(0))
            set_cbo_index(MVConfig.cboGrandTotalDP, ActiveData(get_dataframe_index("GTotalDP")).ByteValue(0))
            set_cbo_index(MVConfig.cboPV2DP, ActiveData(get_dataframe_index("PV2DP")).ByteValue(0))
            set_cbo_index(MVConfig.cboCHBRateDP, ActiveData(get_dataframe_index("CHB RateDP")).ByteValue(0))
            set_cbo_index(MVConfig.cboCHBTotalDP, ActiveData(get_dataframe_index("CHB TotalDP")).ByteValue(0))
            set_cbo_index(MVConfig.cboCHBGrandTotalDP, ActiveData(get_dataframe_index("CHB GTotalDP")).ByteValue(0))

            ChangeFromMonitor = False

            Me.Enabled = False
            Me.Visible = False

            MVConfig.txtConfigStatus.Text = ""   'reset config status message

            ' The serial port is closed before the configuration form is shown.
            If SerialSupport.MeterPort.IsOpen Then
                SerialSupport.MeterPort.Close()
            End If

            MVConfig.Enabled = True
            MVConfig.Visible = True

        Else
            GotoConfigFlag = True
        End If
    End Sub

    Private Sub ToolStripMenuItem3_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.EnabledChanged

        ' This tests the form's Enabled, not the menu item's. Switching the timer off and on with
        ' a 5 ms interval restarts its count, so the next monitor update comes almost at once.
        If (Me.Enabled) Then
            tmrMonTimer.Enabled = False    'disable monitor updates
            tmrMonTimer.Interval = 5
            tmrMonTimer.Enabled = True     'enable monitor updates

        End If
    End Sub

    Private Sub cboLogInterval_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLogInterval.SelectedIndexChanged
        'save last logging interval
        MVStartupState.LogInterval = cboLogInterval.SelectedIndex + 1

        FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)
    End Sub

    Private Sub ChangeMeterTypeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeMeterTypeToolStripMenuItem.Click

        If (MVStartupState.LogOn) Then
            butStopLog_Click(sender, e)
        End If

        tmrMonTimer.Enabled = False    'disable monitor updates
        MVStartup.Visible = True
        MVStartup.Enabled = True

        Me.Visible = False
        Me.Enabled = False

    End Sub

    Private Sub cboLogInterval_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLogInterval.KeyPress
        ' Marking every key as handled stops typing, so a value can only be picked from the list.
        e.Handled = True
    End Sub

    Private Sub cboLogUnits_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLogUnits.KeyPress
        ' Same as for the interval box: units can only be picked from the list.
        e.Handled = True
    End Sub

    Private Sub PrintConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintConfigurationToolStripMenuItem.Click
        PrintConfig()
    End Sub

    Private Sub butSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveAs.Click
        LogFileDialog.Title = "Log File Name"
        LogFileDialog.InitialDirectory = Application.StartupPath & "\Log Files"
        LogFileDialog.Filter = MVPAppName & " Log files (*.csv)|*.csv|All files (*.*)|*.*"
        LogFileDialog.FilterIndex = 1
        LogFileDialog.RestoreDirectory = True
        LogFileDialog.FileName = MVStartupState.LastLogFile

        If LogFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            If File.Exists(LogFileDialog.FileName) Then

                ' Unlike the start button, this passes False and does not wait for the answer. The
                ' chosen path is stored either way.
                frmActStat.confirm_append("Log file exists. Do you want to create a new log or append to existing log?", "Create New", "Append", False)

            End If
            MVStartupState.LastLogFile = LogFileDialog.FileName

            ' InStr returns a position, and any nonzero result counts as True.
            If (InStr(MVStartupState.LastLogFile, "USE_DEFAULT", CompareMethod.Text)) Then
                txtLogFileName.Text = "USE_DEFAULTS"
            Else
                txtLogFileName.Text = Path.GetFileName(MVStartupState.LastLogFile)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same dialog as Save As, but with no check for an existing file and no USE_DEFAULT display
    ''' handling.
    ''' </summary>
    Sub create_new_fn()
        LogFileDialog.Title = "Log File Name"
        LogFileDialog.InitialDirectory = Application.StartupPath & "\Log Files"
        LogFileDialog.Filter = MVPAppName & " Log files (*.csv)|*.csv|All files (*.*)|*.*"
        LogFileDialog.FilterIndex = 1
        LogFileDialog.RestoreDirectory = True
        LogFileDialog.FileName = MVStartupState.LastLogFile

        If LogFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            MVStartupState.LastLogFile = LogFileDialog.FileName
            txtLogFileName.Text = Path.GetFileName(MVStartupState.LastLogFile)
        End If

    End Sub

    Private Sub cboLogUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLogUnits.SelectedIndexChanged
        'save last logging interval units
        MVStartupState.LogUnits = cboLogUnits.SelectedIndex

        FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)

    End Sub

    Private Sub butPreClsSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPreClsSend.Click
        ' Only sets a flag. The preclose is not sent from this handler.
        SendPreclose = True
    End Sub

    Private Sub txtMonPreset_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonPreset.KeyPress
        Dim locPosData As Integer
        Dim locbyte As Byte

        locbyte = Asc(e.KeyChar)

        ' Every key is passed to proc_txt, and its return value becomes the new caret position.
        ' e.Handled is always set, so the box never inserts the character itself.
        txtMonPreset.SelectionStart = MVConfig.proc_txt(txtMonPreset, PresetName, Asc(e.KeyChar), txtMonPreset.SelectionStart, txtMonPreset.SelectionLength)

        If locbyte = 13 Then   'Is it an CR? update the rel set point with new preset
            locPosData = get_dataframe_index("Array R1 SetP")

            ' Relay set-point frames are six entries apart from Array R1 SetP. For example, R1
            ' SetP at 40 and the preset frame at 52 give (52-40)/6 = 2, which updates
            ' txtSetPoint(2).
            locPosData = (get_dataframe_index(PresetName) - locPosData) / 6
            txtSetPoint(locPosData).Text = ActiveData(PresetIndex).StrValue

        End If
        e.Handled = True

    End Sub

    Private Sub txtMonPreset_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMonPreset.Leave
        Dim locSelLen, locSelStart As Integer
        Dim locindex As Integer

        locSelStart = fix_DP(txtMonPreset, PresetName)

        ' locSelLen is never assigned and stays 0. The caret goes to the position from fix_DP with
        ' nothing selected.
        txtMonPreset.Select(locSelStart, locSelLen)

        locindex = get_dataframe_index("Array R1 SetP")

        locindex = (get_dataframe_index(PresetName) - locindex) / 6
        ' Refreshes the relay set point on leaving the box as well, even when Enter was not
        ' pressed.
        txtSetPoint(locindex).Text = ActiveData(PresetIndex).StrValue

    End Sub

    Private Sub txtMonPreCls_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonPreCls.KeyPress
        Dim locElem As Integer
        Dim locByte As Byte


        locByte = Asc(e.KeyChar)

        txtMonPreCls.SelectionStart = MVConfig.proc_txt(txtMonPreCls, PrecloseName, Asc(e.KeyChar), txtMonPreCls.SelectionStart, txtMonPreCls.SelectionLength)

        'Change R2 value to preclose if modified during monitoring
        If locByte = 13 Then      'Is it an CR? 
            ' Offsets from the Preclose R2 frame plus one. The R2 frame itself gives element 1,
            ' and the next frame gives 2.
            locElem = PrecloseIndex - get_dataframe_index("Preclose R2") + 1
            txtRelPrec(locElem).Text = ActiveData(PrecloseIndex).StrValue
            If radPCOn(1).Checked Then  'Update preclose  if Follow is off 
                txtRelPrec(locElem).Text = ActiveData(PrecloseIndex).StrValue
            Else
                txtSetPoint(locElem).Text = ActiveData(PrecloseIndex).StrValue
            End If
        End If
        e.Handled = True

    End Sub

    Private Sub txtMonPreCls_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMonPreCls.Leave
        Dim locElem As Integer

        Dim locSelLen, locSelStart As Integer

        ' fix_DP returns the caret position. With locSelLen left at 0, nothing is selected.
        locSelStart = fix_DP(txtMonPreCls, PrecloseName)

        txtMonPreCls.Select(locSelStart, locSelLen)

        locElem = PrecloseIndex - get_dataframe_index("Preclose R2") + 1
        'Change R2 value to preclose if modified during monitoring
        If radPCOn(1).Checked Then  'Update preclose  if Follow is off 
            txtRelPrec(locElem).Text = ActiveData(PrecloseIndex).StrValue
        Else
            txtSetPoint(locElem).Text = ActiveData(PrecloseIndex).StrValue
        End If


    End Sub

    Private Sub chkSetTareEnb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSetTareEnb.CheckedChanged
        Dim locElem As Integer
        Dim locTotalMode As Byte

        locElem = get_dataframe_index("TotalMode")
        ' Only the low two bits of TotalMode are used. Bit 0 set keeps butSetTare disabled and bit
        ' 1 set keeps butSetCHBTare disabled. For example, TotalMode 6 And 3 = 2, so only
        ' butSetTare is enabled.
        locTotalMode = ActiveData(locElem).ByteValue(0) And 3

        If (chkSetTareEnb.Checked) Then

            If ((locTotalMode And 1) = 0) Then
                butSetTare.Enabled = True
            End If
            If ((locTotalMode And 2) = 0) Then
                butSetCHBTare.Enabled = True
            End If
        Else
            ' Unchecking disables both buttons. Checking only ever enables them.
            butSetTare.Enabled = False
            butSetCHBTare.Enabled = False
        End If
    End Sub

    Private Sub chkResetTareEnb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkResetTareEnb.CheckedChanged

        If (chkResetTareEnb.Checked) Then
            ' The reset button follows the checkbox exactly.
            butResetTare.Enabled = True
        Else
            butResetTare.Enabled = False
        End If
    End Sub

    Private Sub butSetTare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSetTare.Click

        ' Only raises ReqTareSet. The tare request is not sent from this handler.
        ReqTareSet = True

    End Sub
End Class
