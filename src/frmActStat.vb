''' <summary>
''' Shows one shared pop-up for status, error, confirmation, firmware-write and log create-or-append
''' prompts, placing it over whichever main window is visible. Each public entry point first
''' positions the form, then sets which button pair is shown, sets the caption and text, and then
''' either returns or blocks. The click handlers report the user's choice back through shared state
''' such as ErrorAction, MVMonitor.LogAppend and USBSupport.USBWriteFilesFlag. A timer can hide the
''' form after a set number of ticks. The normal font and colour are saved the first time an error
''' is shown and are put back by the other kinds of message.
''' </summary>
Public Class frmActStat
    ''' <summary>
    ''' Ticks left before the timer hides the form. It is loaded by action_status or error_status
    ''' and counted down in tmrStatusTime_Tick.
    ''' </summary>
    Dim LocTick As Integer
    'Flags to increase stat type flexibility
    Enum STAT_TYPE
        ''' <summary>
        ''' The values are distinct bits, so several kinds can be combined with Or into one value
        ''' and tested with And.
        ''' </summary>
        CLOSE = 1
        TIMED = 2
        ADD_INFO = 4
    End Enum
    ''' <summary>
    ''' Holds the select text from confirm_WF_popup or the message from confirm_append. The two
    ''' write/cancel click handlers check its content to tell which prompt is showing.
    ''' </summary>
    Dim OKFlag As String 'Select string
    ''' <summary>
    ''' Version text that butWriteFiles_Click puts into its please-wait message.
    ''' </summary>
    Dim UpdateVersion As String
    ''' <summary>
    ''' Set by confirm_append. It decides whether choosing "create" also calls
    ''' MVMonitor.create_new_fn.
    ''' </summary>
    Dim CallCreateNewFlag As Boolean
    ''' <summary>
    ''' The font from before the first error, captured once by error_status. It stays Nothing until
    ''' an error has been shown, and restore_stat_style does nothing while it is Nothing.
    ''' </summary>
    Dim StatFont As Font
    Dim StatColor As Color
    Private Sub frmActStat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        butActStat.Visible = False
        tmrStatusTime.Enabled = False
    End Sub

    Private Sub restore_stat_style()
        ' Only the font is tested, because error_status saves the font and the colour together.
        If StatFont IsNot Nothing Then
            txtActStatus.Font = StatFont
            txtActStatus.ForeColor = StatColor
        End If
    End Sub

    ''' <summary>
    ''' Shows a message with only the close button and does not return until ErrorAction changes
    ''' from EA_NONE. Inside the shown code, that happens in butCloseStat_Click (EA_CLOSE) or
    ''' butTryAgain_Click (EA_RETRY). Events keep being pumped during the wait, so the rest of the
    ''' UI stays live.
    ''' </summary>
    Public Sub close_retry(ByRef locMess As String)
        ' Placement order is SerialSupport, then MVMonitor, then MVConfig, then MVStartup; the
        ' first visible one wins. For example, a SerialSupport window 800 wide at left 100 and
        ' this form 300 wide gives Left = (800-300)/2 + 100 = 350.
        If SerialSupport.Visible Then
            Me.Top = SerialSupport.Top + 40
            Me.Left = CInt((SerialSupport.Width - Me.Width) / 2) + SerialSupport.Left
        ElseIf MVMonitor.Visible Then
            ' For the monitor and config windows, the form is centred in the left half. For a
            ' window 1000 wide and a form 300 wide, Left = (500-300)/2 + window left = 100 +
            ' window left.
            Me.Top = MVMonitor.Top + (MVMonitor.Height / 4)
            Me.Left = CInt((CInt(MVMonitor.Width / 2) - Me.Width) / 2 + MVMonitor.Left)
        ElseIf MVConfig.Visible Then
            Me.Top = MVConfig.Top + (MVConfig.Height / 4)
            Me.Left = CInt((CInt(MVConfig.Width / 2) - Me.Width) / 2 + MVConfig.Left)
        ElseIf MVStartup.Visible Then
            Me.Top = MVStartup.Top + MVStartup.Height / 6
            Me.Left = MVStartup.Left
        End If
        ' The timer is stopped so that an earlier timed message cannot hide this prompt while the
        ' loop below is waiting.
        tmrStatusTime.Enabled = False
        butCancel.Enabled = False
        butOK.Enabled = False
        butActStat.Enabled = False
        butCancel.Visible = False
        butOK.Visible = False
        butActStat.Visible = False
        butWriteFiles.Visible = False
        butWriteFiles.Enabled = False
        butWFCancel.Visible = False
        butWFCancel.Enabled = False
        butCloseStat.Enabled = True
        butTryAgain.Enabled = False
        butCloseStat.Visible = True
        butTryAgain.Visible = False
        Me.Visible = True
        Me.Enabled = True
        Me.Text = "Status"
        txtActStatus.Text = locMess
        ' Puts the caret after the last character with nothing selected, so the new text does not
        ' appear highlighted.
        txtActStatus.Select(Len(locMess), 0)
        restore_stat_style()
        ' Reset before the loop so that a value left over from an earlier prompt cannot end the
        ' wait at once.
        ErrorAction = ERROR_ACTION.EA_NONE
        Do While ErrorAction = ERROR_ACTION.EA_NONE
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' locTO chooses how the message ends. 0 shows a Close button and no timer. A negative value
    ''' shows no button and no timer, so the caller must hide the form with action_stat_close or
    ''' close_form. A positive value hides the form on its own after that many timer ticks.
    ''' </summary>
    Public Sub action_status(ByRef locMess As String, locTO As Integer)
        'Display status string
        If SerialSupport.Visible Then
            Me.Top = SerialSupport.Top + 40
            Me.Left = CInt((SerialSupport.Width - Me.Width) / 2) + SerialSupport.Left
        ElseIf MVMonitor.Visible Then
            Me.Top = MVMonitor.Top + (MVMonitor.Height / 4)
            Me.Left = CInt((CInt(MVMonitor.Width / 2) - Me.Width) / 2 + MVMonitor.Left)

        ElseIf MVConfig.Visible Then
            Me.Top = MVConfig.Top + (MVConfig.Height / 4)
            Me.Left = CInt((CInt(MVConfig.Width / 2) - Me.Width) / 2 + MVConfig.Left)
        ElseIf MVStartup.Visible Then
            Me.Top = MVStartup.Top + MVStartup.Height / 6
            Me.Left = MVStartup.Left
        End If
        butCancel.Enabled = False
        butOK.Enabled = False
        butCloseStat.Enabled = False
        butTryAgain.Enabled = False
        butCancel.Visible = False
        butOK.Visible = False
        butCloseStat.Visible = False
        butTryAgain.Visible = False
        butWriteFiles.Visible = False
        butWriteFiles.Enabled = False
        butWFCancel.Visible = False
        butWFCancel.Enabled = False
        Me.Visible = True
        Me.Enabled = True
        Me.Text = "Status"
        txtActStatus.Text = locMess
        txtActStatus.Select(Len(locMess), 0)
        restore_stat_style()
        ' Refresh paints the text straight away, so it shows even if the caller goes on with long
        ' work without pumping messages.
        txtActStatus.Refresh()
        If (locTO = 0) Then
            butActStat.Visible = True
            butActStat.Enabled = True
            butActStat.Text = "Close"
            tmrStatusTime.Enabled = False
        Else
            If (locTO < 0) Then
                tmrStatusTime.Enabled = False
                butActStat.Visible = False
                butActStat.Enabled = False
            Else
                LocTick = locTO
                tmrStatusTime.Enabled = True
                butActStat.Visible = False
                butActStat.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Always arms the timer with locTO ticks and shows no buttons. The bold red style stays until
    ''' a later non-error message calls restore_stat_style.
    ''' </summary>
    Public Sub error_status(ByRef locMess As String, locTO As Integer)
        If SerialSupport.Visible Then
            Me.Top = SerialSupport.Top + 40
            Me.Left = CInt((SerialSupport.Width - Me.Width) / 2) + SerialSupport.Left
        ElseIf MVMonitor.Visible Then
            Me.Top = MVMonitor.Top + (MVMonitor.Height / 4)
            Me.Left = CInt((CInt(MVMonitor.Width / 2) - Me.Width) / 2 + MVMonitor.Left)
        ElseIf MVConfig.Visible Then
            Me.Top = MVConfig.Top + (MVConfig.Height / 4)
            Me.Left = CInt((CInt(MVConfig.Width / 2) - Me.Width) / 2 + MVConfig.Left)
        ElseIf MVStartup.Visible Then
            Me.Top = MVStartup.Top + MVStartup.Height / 6
            Me.Left = MVStartup.Left
        End If

        butCancel.Enabled = False
        butOK.Enabled = False
        butCloseStat.Enabled = False
        butTryAgain.Enabled = False
        butCancel.Visible = False
        butOK.Visible = False
        butCloseStat.Visible = False
        butTryAgain.Visible = False
        butWriteFiles.Visible = False
        butWriteFiles.Enabled = False
        butWFCancel.Visible = False
        butWFCancel.Enabled = False

        ' The bold red font is restored by the next message of another kind.
        If StatFont Is Nothing Then
            StatFont = txtActStatus.Font
            StatColor = txtActStatus.ForeColor
        End If
        txtActStatus.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
        txtActStatus.ForeColor = Color.Red
        txtActStatus.Text = locMess
        txtActStatus.Select(Len(locMess), 0)
        Me.Text = "Error"
        Me.Visible = True
        Me.Enabled = True

        LocTick = locTO
        tmrStatusTime.Enabled = True
        butActStat.Visible = False
        butActStat.Enabled = False
    End Sub

    ''' <summary>
    ''' Shows the OK/Cancel pair. OK runs the meter-defaults sequence in butOK_Click, and Cancel
    ''' only hides the form.
    ''' </summary>
    Public Sub confirm_popup(ByRef locMess As String)
        If SerialSupport.Visible Then
            Me.Top = SerialSupport.Top + 40
            Me.Left = CInt((SerialSupport.Width - Me.Width) / 2) + SerialSupport.Left
        ElseIf MVMonitor.Visible Then
            Me.Top = MVMonitor.Top + (MVMonitor.Height / 4)
            Me.Left = CInt((CInt(MVMonitor.Width / 2) - Me.Width) / 2 + MVMonitor.Left)

        ElseIf MVConfig.Visible Then
            Me.Top = MVConfig.Top + (MVConfig.Height / 4)
            Me.Left = CInt((CInt(MVConfig.Width / 2) - Me.Width) / 2 + MVConfig.Left)
        ElseIf MVStartup.Visible Then
            Me.Top = MVStartup.Top + MVStartup.Height / 6
            Me.Left = MVStartup.Left
        End If
        butActStat.Visible = False
        butActStat.Enabled = False
        butCloseStat.Enabled = False
        butTryAgain.Enabled = False
        butCloseStat.Visible = False
        butTryAgain.Visible = False
        butWriteFiles.Visible = False
        butWriteFiles.Enabled = False
        butWFCancel.Visible = False
        butWFCancel.Enabled = False
        butCancel.Enabled = True
        butOK.Enabled = True
        butCancel.Visible = True
        butOK.Visible = True
        restore_stat_style()
        Me.Text = "Confirm"
        txtActStatus.Text = locMess
        txtActStatus.Select(Len(locMess), 0)
        Me.Visible = True
        Me.Enabled = True
    End Sub

    Private Sub tmrStatusTime_Tick(sender As Object, e As EventArgs) Handles tmrStatusTime.Tick
        ' With locTO = 3, the form hides on the third tick and the timer stops.
        LocTick -= 1
        If LocTick = 0 Then
            tmrStatusTime.Enabled = False
            Me.Visible = False
        End If
    End Sub

    Private Sub butActStat_Click(sender As Object, e As EventArgs) Handles butActStat.Click
        If Me.Visible Then
            Me.Visible = False
        End If
    End Sub

    Public Sub action_stat_close()
        Me.Visible = False
        Exit Sub
    End Sub

    ''' <summary>
    ''' Hides the prompt, then acts only when a USB link is up or SerialSupport.test_port returns
    ''' True.
    ''' </summary>
    Private Sub butOK_Click(sender As Object, e As EventArgs) Handles butOK.Click
        Dim locDataIndex As Integer
        Dim locAction As String
        Me.Visible = False
        If USBConnect OrElse SerialSupport.test_port = True Then
            ' For a batch meter, a stop request is sent first. Events are pumped until the send
            ' reaches idle or a communication error. The first byte of the "Batch Stop" frame must
            ' then equal 8; otherwise an error is shown and no defaults are written.
            If MVUtilities_2.MeterType_BATCH() = True Then
                SerialSupport.start_req(1, "Batch Stop")
                Do While SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_IDLE And SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_COMM_ERROR
                    Application.DoEvents()
                Loop
                locAction = "Batch Stop"
                locDataIndex = get_dataframe_index(locAction)
                If ActiveData(locDataIndex).ByteValue(0) <> 8 Then
                    MVStatus.show_error("Error: Batch is running, stop batch to change settings", 0)
                    Exit Sub
                End If
            End If
            locAction = "Meter Defaults"
            locDataIndex = get_dataframe_index(locAction)
            ' The two bytes of the "Meter Defaults" frame are set before send_command, which sends
            ' that frame.
            ActiveData(locDataIndex).ByteValue(0) = 0
            ActiveData(locDataIndex).ByteValue(1) = &HFF
            MVStartup.send_command(1, "Meter Defaults")
            ' The local copy of the startup settings is reset to fixed values and mirrored into
            ' the SerialSupport controls, so the program keeps talking to the meter after its
            ' defaults change.
            MVStartupState.BaudRate = 5
            SerialSupport.cboBaudRate.SelectedIndex = MVStartupState.BaudRate
            MVStartupState.Parity = 3
            SerialSupport.cboParity.SelectedIndex = MVStartupState.Parity
            MVStartupState.MeterAddr = 247
            CurrentMeterAddr = MVStartupState.MeterAddr
            ' The meter list is zero-based, so address 247 selects index 246.
            set_cbo_index(SerialSupport.cboMeterID, MVStartupState.MeterAddr - 1)
            MVStartupState.CharTO = 10
            SerialSupport.txtCharTO.Text = MVStartupState.CharTO
            MVStartupState.XmitDelay = 50
            SerialSupport.txtXmitDelay.Text = MVStartupState.XmitDelay
            ' Only the serial port is reconfigured. A USB link takes no baud or parity settings
            ' here.
            If USBConnect = False Then
                SerialSupport.set_baud_parity()
            End If
            ' Writes the whole startup record as binary to MAStartup.bin in the program folder,
            ' using file number 4.
            FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary)
            FilePut(4, MVStartupState)
            FileClose(4)
            ' Set after the file is written, so this value is not part of the record just saved.
            MVStartupState.Items(1) = 100
            If USBConnect Then
                ' Loads the shared countdown with 300 and pumps events until it reads zero, giving
                ' a pause before the data is fetched again over USB.
                Gen10ms_TO = 300
                Do Until Gen10ms_TO = 0
                    Application.DoEvents()
                Loop
            End If
            MVConfig.start_GPDelay(100)
            ' Sets the shared MVPFactDefsCmd flag, then calls MVConfig's fetch handler directly,
            ' which reads the meter data again.
            MVPFactDefsCmd = True
            MVConfig.butGetMeterData_Click(sender, e)
        End If
    End Sub

    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        Me.Visible = False
    End Sub

    Private Sub butTryAgain_Click(sender As Object, e As EventArgs) Handles butTryAgain.Click
        ' These two handlers end the wait loop in close_retry.
        ErrorAction = ERROR_ACTION.EA_RETRY
        Me.Visible = False
    End Sub

    Private Sub butCloseStat_Click(sender As Object, e As EventArgs) Handles butCloseStat.Click
        ErrorAction = ERROR_ACTION.EA_CLOSE
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' locSelect becomes the label of the write button and is kept in OKFlag. Its content later
    ''' decides the wording of the please-wait text in butWriteFiles_Click.
    ''' </summary>
    Public Sub confirm_WF_popup(ByRef locMess As String, ByRef locSelect As String, ByRef locVersion As String)
        If SerialSupport.Visible Then
            Me.Top = SerialSupport.Top + 40
            Me.Left = CInt((SerialSupport.Width - Me.Width) / 2) + SerialSupport.Left
        ElseIf MVMonitor.Visible Then
            Me.Top = MVMonitor.Top + (MVMonitor.Height / 4)
            Me.Left = CInt((CInt(MVMonitor.Width / 2) - Me.Width) / 2 + MVMonitor.Left)

        ElseIf MVConfig.Visible Then
            Me.Top = MVConfig.Top + (MVConfig.Height / 4)
            Me.Left = CInt((CInt(MVConfig.Width / 2) - Me.Width) / 2 + MVConfig.Left)
        ElseIf MVStartup.Visible Then
            Me.Top = MVStartup.Top + MVStartup.Height / 6
            Me.Left = MVStartup.Left
        End If
        butActStat.Visible = False
        butActStat.Enabled = False
        butCloseStat.Enabled = False
        butTryAgain.Enabled = False
        butCloseStat.Visible = False
        butTryAgain.Visible = False
        OKFlag = locSelect
        UpdateVersion = locVersion
        butWriteFiles.Text = locSelect
        butWFCancel.Text = "Cancel"
        butWFCancel.Enabled = True
        butWriteFiles.Enabled = True
        butWFCancel.Visible = True
        butWriteFiles.Visible = True
        Me.Text = "Confirm"
        txtActStatus.Text = locMess
        txtActStatus.Select(Len(locMess), 0)
        restore_stat_style()
        Me.Visible = True
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Uses the write/cancel pair with its own labels: the write button creates a new log and the
    ''' other button appends. The message is stored in OKFlag, so the click handlers can spot this
    ''' prompt when the message contains "create a new".
    ''' </summary>
    Public Sub confirm_append(ByRef locMess As String, ByRef locCreate As String,
                              ByRef locAppend As String, callCreateNew As Boolean)
        If SerialSupport.Visible Then
            Me.Top = SerialSupport.Top + 40
            Me.Left = CInt((SerialSupport.Width - Me.Width) / 2) + SerialSupport.Left
        ElseIf MVMonitor.Visible Then
            Me.Top = MVMonitor.Top + (MVMonitor.Height / 4)
            Me.Left = CInt((CInt(MVMonitor.Width / 2) - Me.Width) / 2 + MVMonitor.Left)

        ElseIf MVConfig.Visible Then
            Me.Top = MVConfig.Top + (MVConfig.Height / 4)
            Me.Left = CInt((CInt(MVConfig.Width / 2) - Me.Width) / 2 + MVConfig.Left)
        ElseIf MVStartup.Visible Then
            Me.Top = MVStartup.Top + MVStartup.Height / 6
            Me.Left = MVStartup.Left
        End If
        butActStat.Visible = False
        butActStat.Enabled = False
        butCloseStat.Enabled = False
        butTryAgain.Enabled = False
        butCloseStat.Visible = False
        butTryAgain.Visible = False
        OKFlag = locMess
        CallCreateNewFlag = callCreateNew
        butWriteFiles.Text = locCreate
        butWFCancel.Text = locAppend
        butWFCancel.Enabled = True
        butWriteFiles.Enabled = True
        butWFCancel.Visible = True
        butWriteFiles.Visible = True
        Me.Text = "Create or Append to Log"
        txtActStatus.Text = locMess
        txtActStatus.Select(Len(locMess), 0)
        restore_stat_style()
        Me.Visible = True
        Me.Enabled = True
    End Sub

    Private Sub butWriteFiles_Click(sender As Object, e As EventArgs) Handles butWriteFiles.Click
        ' The log prompt is tested first, so a log message that also contains "meter" still counts
        ' as the log case.
        If OKFlag.Contains("create a new") Then
            MVMonitor.LogAppend = False 'clear previous log to create new
            Me.Visible = False
            If CallCreateNewFlag Then
                MVMonitor.create_new_fn()
            End If
        Else
            ' "meter" in the select text picks the meter-write wording; any other text picks the
            ' program-update wording.
            If OKFlag.Contains("meter") Then
                txtActStatus.Text = "Writing MA version " & UpdateVersion & " files to meter" & vbCrLf & "please wait"
            Else
                txtActStatus.Text = "Updating MA to version " & UpdateVersion & vbCrLf & "please wait"
            End If
            txtActStatus.Select(Len(txtActStatus.Text), 0)
            ' Both buttons are hidden so the choice cannot be sent twice. The form stays up with
            ' the please-wait text, and flag 1 is left for the USB support code.
            butWriteFiles.Visible = False
            butWriteFiles.Enabled = False
            butWFCancel.Visible = False
            butWFCancel.Enabled = False
            USBSupport.USBWriteFilesFlag = 1
        End If
    End Sub

    Private Sub butWFCancel_Click(sender As Object, e As EventArgs) Handles butWFCancel.Click
        ' The same OKFlag test as in butWriteFiles_Click keeps the two handlers in agreement on
        ' which prompt is showing.
        If OKFlag.Contains("create a new") Then
            ' In the log prompt this button carries the append label.
            MVMonitor.LogAppend = True
            Me.Visible = False
        Else 'cancel write or update
            ' Flag 2 cancels the write or update.
            USBSupport.USBWriteFilesFlag = 2
        End If
    End Sub

    Public Sub close_form()
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Lets callers lock the buttons during work without hiding the message.
    ''' </summary>
    Public Sub enable_form(locEnable As Boolean)
        Me.Enabled = locEnable
    End Sub

    ''' <summary>
    ''' Unlike the other entry points, it leaves the buttons, caption, caret and position unchanged,
    ''' so a showing prompt can get new text in place.
    ''' </summary>
    Public Sub write_text(ByRef locStr As String)
        txtActStatus.Text = locStr
        txtActStatus.Refresh()
    End Sub

    Public Sub adjust_location()
        ' Does nothing while the form is hidden. The next show call sets the position anyway.
        If Me.Visible Then 'May have moved, so adjust to where it now is if needed
            If SerialSupport.Visible Then
                Me.Top = SerialSupport.Top + 40
                Me.Left = CInt((SerialSupport.Width - Me.Width) / 2) + SerialSupport.Left
            ElseIf MVMonitor.Visible Then
                Me.Top = MVMonitor.Top + (MVMonitor.Height / 4)
                Me.Left = CInt((CInt(MVMonitor.Width / 2) - Me.Width) / 2 + MVMonitor.Left)

            ElseIf MVConfig.Visible Then
                Me.Top = MVConfig.Top + (MVConfig.Height / 4)
                Me.Left = CInt((CInt(MVConfig.Width / 2) - Me.Width) / 2 + MVConfig.Left)
            ElseIf MVStartup.Visible Then
                Me.Top = MVStartup.Top + MVStartup.Height / 6
                Me.Left = MVStartup.Left
            End If
        End If
    End Sub

End Class
