' Runs the application's start screen. On load it places itself, records the OS and assembly
' versions, initializes the app and serial port, loads the logo, icon and seven-segment font, and
' starts a 10 ms timer that calls SerialSupport.comm_service. The Config and Monitor buttons check
' the meter model over serial, then fill ActiveData from the meter (or, for Config, from a default
' file), build the panels and hand over to MVConfig or MVMonitor. Every read and send helper
' starts a SerialSupport request and then polls SendStatus and CommError with
' Application.DoEvents, which lets the timer keep servicing the port. MVStartupState is saved to
' MAStartup.bin on close and on File exit.
Option Compare Text

Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Drawing.Text
Imports System.Management

Public Class MVStartup
    ''' <summary>
    ''' Outcome of verify_meter_type; cmdConfig_Click also sets NOT_CONNECTED itself when the port
    ''' is not ready, and that value sends it to the default-file branch instead of a meter read.
    ''' </summary>
    Enum CHK_MTYPE
        NOT_CONNECTED = 0
        WRONG_TYPE = 1
        COMM_ERROR = 2
        METER_OK = 3
        IO_MISSMATCH = 4
    End Enum

    Public CheckMTypeStatus As CHK_MTYPE
    ''' <summary>
    ''' Names of embedded font resources handed to GetFont during Load.
    ''' </summary>
    Public SSFontSource() As String
    ''' <summary>
    ''' Collection built from SSFontSource; it is disposed in MVStartup_Disposed before the memory
    ''' in SSFontMemory is freed.
    ''' </summary>
    Public SSFont As PrivateFontCollection
    ''' <summary>
    ''' Unmanaged blocks holding the raw font bytes, one per font loaded by GetFont; they must
    ''' outlive SSFont.
    ''' </summary>
    Private SSFontMemory As New List(Of IntPtr)
    ''' <summary>
    ''' After Load this holds the major, minor and build parts joined by underscores, e.g. 2_5_17.
    ''' </summary>
    Public AssmVersionStr As String
    ''' <summary>
    ''' Major, minor and build packed into 16-bit fields, major highest; see the worked example in
    ''' MVStartup_Load.
    ''' </summary>
    Public VersionULong As ULong


    ''' <summary>
    ''' Win32 GDI call that installs a font from memory for this process; pcFonts receives the
    ''' number of fonts added. GetFont calls it once per embedded font.
    ''' </summary>
    <DllImport("Gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function AddFontMemResourceEx(ByVal pbFont As IntPtr, ByVal cbFont As Integer, ByVal pdv As Integer, ByRef pcFonts As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' Shows or hides the title-bar control box, which includes the close button.
    ''' </summary>
    Public Sub exit_control(locCntrl As Boolean)
        Me.ControlBox = locCntrl
    End Sub

    ''' <summary>
    ''' Saves MVStartupState each time this form closes, with the same steps the File menu uses
    ''' before ending the program.
    ''' </summary>
    Private Sub MVStartup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' File number 4 is fixed, so it must not already be open elsewhere at this point; Binary
        ' mode starts at the beginning of the file and FilePut writes the whole structure there.
        FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)
    End Sub

    Private Sub MVStartup_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' The font collection goes first, then the memory its fonts were read from. Disposed
        ' is raised again by a second Dispose, so each block is freed once.
        If SSFont IsNot Nothing Then
            SSFont.Dispose()
        End If
        For Each fontPointer As IntPtr In SSFontMemory
            Marshal.FreeHGlobal(fontPointer)
        Next
        SSFontMemory.Clear()
    End Sub

    ''' <summary>
    ''' Runs when the form loads; placement, version values, serial setup and UI resources are all
    ''' prepared before CheckMeterType and USBFilesAreIdle are set True at the end.
    ''' </summary>
    Private Sub MVStartup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim LocTop As Integer
        Dim LocWidth As Integer
        Dim LocLeft As Integer
        Dim TempRect As Rectangle
        Dim VersionSplit() As String


        ' The working area leaves out the taskbar, so the shared ScreenHeight and ScreenWidth
        ' describe the usable desktop.
        TempRect = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea
        ScreenHeight = TempRect.Height
        ScreenWidth = TempRect.Width

        ' One third of the leftover height goes above the form. Example: a working height of 1040
        ' and a form height of 400 give 640 / 3 = 213.33, stored as 213.
        LocTop = (ScreenHeight - Me.Height) / 3
        Me.Top = LocTop

        ' The span centered horizontally is this form, MVStatus and a 50-pixel gap. Example:
        ' screen 1920, this form 600, MVStatus 300 give a span of 950 and a left edge of (1920 -
        ' 950) / 2 = 485.
        LocWidth = Me.Width + MVStatus.Width + 50
        LocLeft = (ScreenWidth - LocWidth) / 2
        Me.Left = LocLeft

        Dim SearchOperatingSystem As New ManagementClass("Win32_OperatingSystem")

        ' Each instance returned overwrites WinOS, so the Version string of the last one is kept;
        ' with no instances WinOS keeps its earlier value.
        For Each osVer As ManagementObject In SearchOperatingSystem.GetInstances
            WinOS = osVer.GetPropertyValue("Version")
        Next

        AssmVersionStr = Me.GetType.Assembly.GetName().Version.ToString()
        AssmVersionStr = AssmVersionStr.Substring(0, AssmVersionStr.Length - 2)
        VersionSplit = AssmVersionStr.Split(".")

        ' Each part is shifted up by 16 bits before the next is added, so versions compare in
        ' order as plain numbers while every part stays below 65536. Example: 1.2.3 gives (1 *
        ' 65536 + 2) * 65536 + 3 = 4295098371.
        VersionULong = CInt(VersionSplit(0))
        VersionULong = (VersionULong * 65536) + CInt(VersionSplit(1))
        VersionULong = (VersionULong * 65536) + CInt(VersionSplit(2))

        AssmVersionStr = VersionSplit(0) & "_" & VersionSplit(1) & "_" & VersionSplit(2)

        ' Held False while the startup work below runs; it is set back to True as the last step of
        ' Load.
        USBFilesAreIdle = False

        AppInit()
        ' The serial port is initialized and opened here, before the timer that services it is
        ' started further down.
        SerialSupport.init_serial()
        SerialSupport.open_port()

        ' frmActStat is made usable but stays hidden; action_status and close_retry bring it into
        ' use during later reads and sends.
        frmActStat.Enabled = True
        frmActStat.Visible = False

        ' LogoFileName is appended straight to StartupPath, so it has to carry its own leading
        ' path separator. Any failure to load the picture is swallowed and startup goes on without
        ' a logo.
        If LogoFileName <> "" Then
            Try
                picLogo.ImageLocation = Application.StartupPath & LogoFileName
                picLogo.Load()
            Catch ex As Exception

            End Try

        End If

        ttpStartup.SetToolTip(cboMeterType, "Select meter type")
        ttpStartup.SetToolTip(cmdConfig, "Go Configure meter")
        ttpStartup.SetToolTip(cmdMonitor, "Go Monitor meter")

        ' Puts the caret after the last character, as txtStatus_TextChanged does after each later
        ' change.
        Dim CLoc As Integer = txtStatus.Text.Length
        txtStatus.Select(CLoc, 0)

        ' Starts the service loop; the wait loops in this class spin on Application.DoEvents,
        ' which is what lets this timer keep ticking while they wait.
        tmrCommService.Interval = 10
        tmrCommService.Enabled = True

        SSFontSource = New String() {"7SEGMENT_V2.TTF"}
        ' The returned collection has to stay alive while the font is drawn; it and its unmanaged
        ' memory are released only in MVStartup_Disposed.
        SSFont = GetFont(SSFontSource)

        Dim LogoIcon As Icon
        ' The icon file is taken from the Resources folder under the startup path, by the name in
        ' IconFileName.
        LogoIcon = System.Drawing.Icon.ExtractAssociatedIcon(Application.StartupPath & "\Resources\" & IconFileName)
        Me.Icon = LogoIcon

        ' Logs the icon name saved in MVStartupState next to the current one, then the Windows
        ' version read above.
        write_com_log_string("SavedIcon", MVStartupState.LastIconName)
        write_com_log_string("PLIcon", IconFileName)
        write_com_log_string("Win OS", WinOS)

        init_USB_process()
        lblStartname.Text = MVPAppName

        ' Both flags are set only after the serial port, the USB process and the UI have been
        ' initialized.
        CheckMeterType = True
        USBFilesAreIdle = True
    End Sub

    ''' <summary>
    ''' The End statement stops the program at once without raising FormClosing, so the state is
    ''' saved here with the same steps as MVStartup_FormClosing.
    ''' </summary>
    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click

        FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)

        End
    End Sub

    Private Sub cboMeterType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMeterType.SelectedIndexChanged

        ' The selected position indexes MeterTypeArray directly, so the combo items and the array
        ' must stay in the same order.
        MeterTypeMask = MeterTypeArray(cboMeterType.SelectedIndex).MeterTypeMask

        ' Switching to a different meter type resets the first three saved Items to 255 and
        ' records the new mask; reselecting the type already saved leaves them as they are.
        If MVStartupState.MeterTypeMask <> MeterTypeMask Then
            MVStartupState.Items(0) = 255
            MVStartupState.Items(1) = 255
            MVStartupState.Items(2) = 255
            MVStartupState.MeterTypeMask = MeterTypeMask
        End If


        txtStatus.Text = ""
    End Sub



    ''' <summary>
    ''' Prepares configuration: checks the meter, fills ActiveData from the meter or from the
    ''' default file, builds the panels and switches to MVConfig.
    ''' </summary>
    Private Sub cmdConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfig.Click
        Dim LocIndex As Integer
        Dim LocChkMetType As CHK_MTYPE

        SerialSupport.MonXD = 5000
        MeterConnected = False  'in case cables were changed after the comm dropped

        ' Option Compare Text makes this check case-insensitive; the text "Error" in the combo
        ' stops the click before any port access.
        If cboMeterType.Text = "Error" Then
            txtStatus.Text = "Select Meter Type"
            Exit Sub
        End If


        ' Offline path: with no open port the relay and I/O counts come from a fixed byte of 136
        ' (0x88), giving RelayCount = 136 And 15 = 8 and DigIOCount = 136 >> 4 = 8, and
        ' NOT_CONNECTED steers the code into the default-file branch below.
        If ComPortReady = False Then
            MVStatus.show_error("Meter is not connected", 200)
            LocIndex = get_dataframe_index("RelayCount")

            ActiveData(LocIndex).ByteValue(0) = 136
            ActiveData(LocIndex).ByteValue(1) = 0
            RelayCount = ActiveData(LocIndex).ByteValue(0) And &HF
            DigIOCount = ActiveData(LocIndex).ByteValue(0) >> 4
            RegMapRev = 23    ''Set to newest
            LocChkMetType = CHK_MTYPE.NOT_CONNECTED

        Else
            ' With the port open the meter is queried: COMM_ERROR or WRONG_TYPE ends the click,
            ' NOT_CONNECTED (CommError 8) still leads to the default file, and IO_MISSMATCH
            ' carries on like METER_OK.
            MVConfig.butGetMeterData.Enabled = True
            MVConfig.butSendMeterData.Enabled = True
            LocChkMetType = verify_meter_type()
            If (LocChkMetType = CHK_MTYPE.COMM_ERROR) Or (LocChkMetType = CHK_MTYPE.WRONG_TYPE) Then
                Exit Sub
            End If
        End If

        ' A meter that answered is read in full; for NOT_CONNECTED the default file supplies the
        ' data instead.
        If LocChkMetType <> CHK_MTYPE.NOT_CONNECTED Then
            Dim LocBResult As String
            ' Repeats the full read until it returns "Ok", or until the choice made in close_retry
            ' leaves ErrorAction at EA_CLOSE.
            Do
                LocBResult = get_meter_all()

                If LocBResult = "Ok" Then
                    Exit Do
                Else
                    frmActStat.close_retry(LocBResult)
                End If

            Loop While ErrorAction <> ERROR_ACTION.EA_CLOSE

            ' Getting here without "Ok" means the loop ended with ErrorAction at EA_CLOSE, so no
            ' screen is built.
            If LocBResult <> "Ok" Then
                Exit Sub
            End If

            MVConfig.txtConfigStatus.Text = "Data loaded from meter"
            MVConfig.txtDataFileName.Text = "Data from Meter"

            frmActStat.action_status("Loading meter data  -  Complete", 50)

            ' The counts are taken again from the byte just read: low nibble for relays, high
            ' nibble for digital I/O.
            LocIndex = get_dataframe_index("RelayCount")
            RelayCount = ActiveData(LocIndex).ByteValue(0) And &HF
            DigIOCount = ActiveData(LocIndex).ByteValue(0) >> 4
            MeterConnected = True
        Else
            ' A False result from read_deafult_file ends the click and leaves this form as it is.
            If read_deafult_file() = False Then
                Exit Sub
            End If

            MVConfig.txtConfigStatus.Text = "Meter data loaded from Default file"
            MVConfig.txtDataFileName.Text = "Default data"
            LocIndex = get_dataframe_index("RelayCount")
            RelayCount = ActiveData(LocIndex).ByteValue(0) And &HF
            DigIOCount = ActiveData(LocIndex).ByteValue(0) >> 4


            ' MeterOption is forced to 3 both in its ActiveData register and in the global, so the
            ' two agree for data loaded from the default file.
            LocIndex = get_dataframe_index("MeterOption")
            ActiveData(LocIndex).ByteValue(0) = 3
            MeterOption = 3

        End If

        ' The panel build steps run in this order only when the loaded data matches the selected
        ' meter type; after them MVConfig is shown and this form is hidden and disabled.
        If check_meter_type_from_file() = True Then
            fix_dependencies()
            fix_non_used_values()
            build_panels()
            init_cbo()
            place_all()
            init_batch_options()

            MVConfig.tabConfigure.Enabled = True
            MVConfig.Visible = True
            MVConfig.Enabled = True

            Me.Visible = False
            Me.Enabled = False

        Else
            MVStatus.show_error("Error - Meter does not match selected meter type", 0)
            txtStatus.Text = "Error - Meter does not match selected meter type"
        End If

    End Sub

    ''' <summary>
    ''' Stopping the timer for the call keeps ticks from nesting; it restarts only after
    ''' comm_service returns, so the 10 ms interval counts from the end of each call. dbgTickCount
    ''' counts the calls.
    ''' </summary>
    Private Sub tmrCommService_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCommService.Tick

        tmrCommService.Enabled = False
        dbgTickCount += 1
        SerialSupport.comm_service()
        tmrCommService.Enabled = True

    End Sub

    ''' <summary>
    ''' Opens the serial settings screen. With a USB connection it is shown as it is; otherwise the
    ''' PC port is reopened and the meter probed first, and the result is shown as a colored status.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click

        If USBConnect = True Then
            setup_serial_screen()
            SerialSupport.Visible = True
            SerialSupport.Enabled = True
        Else
            ' CommCheckisOpen keeps a second click from reopening the port while the screen is
            ' open; it is set here and not cleared anywhere in this class.
            If CommCheckisOpen = False Then
                CommCheckisOpen = True
                setup_serial_screen()

                ' The port is closed first so set_baud_parity applies its settings to a fresh
                ' Open.
                If SerialSupport.MeterPort.IsOpen = True Then
                    SerialSupport.MeterPort.Close()
                End If

                Try
                    SerialSupport.set_baud_parity()
                    SerialSupport.MeterPort.Open()
                    ComPortReady = True
                Catch ex As Exception
                    ' Any failure to open marks the port not ready and the meter not connected,
                    ' which the red Disconnected state below then shows.
                    txtStatus.Text = "Error - PC serial port is closed"
                    MeterConnected = False
                    ComPortReady = False
                End Try

                ' The OK button and the green dot appear only when check_meter_connection answers
                ' True; a closed port or no answer shows red Disconnected with OK disabled.
                If ComPortReady = True Then
                    If SerialSupport.check_meter_connection() = True Then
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
    ''' Prepares monitoring: needs an open port and an accepted meter type, reads all registers,
    ''' builds the panels and switches to MVMonitor.
    ''' </summary>
    Private Sub cmdMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMonitor.Click
        Dim LocIndex As Integer
        Dim LocBResult As String
        Dim LocChkMetType As CHK_MTYPE


        LocBResult = "Bad"
        MeterConnected = False      'In case cables were changed while in this screen

        If cboMeterType.Text = "Error" Then
            txtStatus.Text = "Select Meter Type"
            Exit Sub
        End If

        ' Unlike cmdConfig_Click there is no offline fallback here: a closed port ends the click.
        If ComPortReady = False Then
            MVStatus.show_error("PC serial port is closed", 0)
            Exit Sub
        End If

        LocChkMetType = verify_meter_type()

        ' Only METER_OK and IO_MISSMATCH go on; NOT_CONNECTED and COMM_ERROR end the click after
        ' verify_meter_type has already shown its error.
        If LocChkMetType = CHK_MTYPE.METER_OK Or LocChkMetType = CHK_MTYPE.IO_MISSMATCH Then

            Do
                LocBResult = get_meter_all()

                If LocBResult = "Ok" Then
                    Exit Do
                Else
                    frmActStat.close_retry(LocBResult)
                    ' Written after each failed attempt, before the loop tests ErrorAction.
                    txtStatus.Text = "Meter is not Connected"
                End If

            Loop While ErrorAction <> ERROR_ACTION.EA_CLOSE

            If LocBResult <> "Ok" Then
                Exit Sub
            End If


            frmActStat.action_status("Loading meter data  -  Complete", 50)
            LocIndex = get_dataframe_index("RelayCount")
            RelayCount = ActiveData(LocIndex).ByteValue(0) And &HF
            DigIOCount = ActiveData(LocIndex).ByteValue(0) >> 4

            MeterConnected = True
            ' Same build sequence as cmdConfig_Click; then the custom monitor is initialized and
            ' MVMonitor is shown with an empty status line.
            If check_meter_type_from_file() = True Then
                fix_dependencies()
                fix_non_used_values()
                build_panels()
                init_cbo()
                place_all()
                init_batch_options()
                Me.Visible = False
                Me.Enabled = False

                MVCustomMon.init_cust_mon(True)
                MVMonitor.txtMonitorStatus.Text = ""
                MVMonitor.Visible = True
                MVMonitor.Enabled = True

            Else
                MVStatus.show_error("Error - Meter does not match selected meter type", 0)
                txtStatus.Text = "Error - Meter does not match selected meter type"
            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads the model block and the read-only block and classifies the meter. The result starts at
    ''' METER_OK, drops to IO_MISSMATCH when the meter's relay or digital I/O count differs from
    ''' RelayCount or DigIOCount, and is replaced by NOT_CONNECTED or COMM_ERROR when CommError is
    ''' nonzero at the end.
    ''' </summary>
    Public Function verify_meter_type() As CHK_MTYPE
        Dim LocIndex As Integer

        verify_meter_type = CHK_MTYPE.METER_OK

        ' Cleared so only errors from the requests below decide the result.
        SerialSupport.CommError = 0

        RegMapRev = 23

        Do
            ' Asks for 8 registers starting at MeterModelRes, then waits until the exchange ends
            ' idle or in a comm error.
            SerialSupport.start_req(8, "MeterModelRes")
            Do Until (SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE) Or (SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR)
                Application.DoEvents()
            Loop
            Dim LoopStats As Short = SerialSupport.SendStatus
            Dim LoopCommError As Short = SerialSupport.CommError

            ' Leaves the loop when the request ended idle, when MVPFactDefsCmd is False, or when
            ' GPDelay is 0; a failed request is retried only while MVPFactDefsCmd is True and
            ' GPDelay is nonzero, after SendStatus and CommError are reset.
            If ((SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE) And (SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_COMM_ERROR) OrElse (MVPFactDefsCmd = False) OrElse GPDelay = 0) Then
                Exit Do
            Else
                SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                SerialSupport.CommError = 0
            End If
        Loop
        ' Put back to idle so the next start_req can run even after SS_COMM_ERROR.
        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
        MVPFactDefsCmd = False     'reset this, it may of been set on the previous call
        If SerialSupport.CommError = 0 Then
            ' Reached only when the model read left no error; reads ROnlyRegisters registers from
            ' Sfwr ID.
            SerialSupport.start_req(ROnlyRegisters, "Sfwr ID")
            Do Until (SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE) Or (SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR)
                Application.DoEvents()
            Loop

            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
            If SerialSupport.CommError = 0 Then
                ' The RelayCount byte holds relays in its low nibble and digital I/O in its high
                ' nibble; e.g. 0x24 means 4 relays and 2 digital I/O, and either count differing
                ' from the globals gives IO_MISSMATCH.
                set_meter_type_from_meter()
                LocIndex = get_dataframe_index("RelayCount")
                If RelayCount <> (ActiveData(LocIndex).ByteValue(0) And &HF) Then
                    verify_meter_type = CHK_MTYPE.IO_MISSMATCH
                End If

                If DigIOCount <> (ActiveData(LocIndex).ByteValue(0) >> 4) Then
                    verify_meter_type = CHK_MTYPE.IO_MISSMATCH
                End If

            End If

        End If

        ' CommError 8 becomes NOT_CONNECTED, which cmdConfig_Click handles by loading the default
        ' file; any other nonzero code becomes COMM_ERROR. Both show the same message.
        If SerialSupport.CommError <> 0 Then
            If SerialSupport.CommError = 8 Then
                MVStatus.show_error("Error - Meter connection or port setup", 0)
                verify_meter_type = CHK_MTYPE.NOT_CONNECTED
            Else
                MVStatus.show_error("Error - Meter connection or port setup", 0)
                verify_meter_type = CHK_MTYPE.COMM_ERROR
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes ActiveData to the meter in a fixed order: the mode register for PV2 and TOTAL types,
    ''' the block from InputMode to MaxRegisters, the calibration tables for non-TEMP types and
    ''' CalScaleMode for PULSE types. A nonzero CommError ends it with an error text naming the
    ''' template entry at StartDataIndex; otherwise "Ok" is returned.
    ''' </summary>
    Public Function send_meter_all() As String
        Dim LocIndex As Integer

        frmActStat.action_status("Sending meter data - Please wait" & vbCrLf & "Do not turn off the meter", 12000)

        MVConfig.txtConfigStatus.Text = "Sending Meter Data - Please Wait"
        send_meter_all = "Ok"

        If MeterType_PV2() Then
            LocIndex = get_dataframe_index("ProcLevelMode")
            SerialSupport.send_data(1, "ProcLevelMode")
            Do
                If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                    Exit Do
                Else
                    If SerialSupport.CommError <> 0 Then
                        MVConfig.txtConfigStatus.Text = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                        send_meter_all = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                        Exit Function
                    Else
                        Application.DoEvents()
                    End If
                End If
            Loop
        End If

        If MeterType_TOTAL() Then
            LocIndex = get_dataframe_index("TotalMode")
            SerialSupport.send_data(1, "TotalMode")
            Do
                If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                    Exit Do
                Else
                    If SerialSupport.CommError <> 0 Then
                        MVConfig.txtConfigStatus.Text = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                        send_meter_all = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                        Exit Function
                    Else
                        Application.DoEvents()
                    End If
                End If
            Loop
        End If

        LocIndex = get_dataframe_index("InputMode")
        ' MaxRegisters minus the index covers every register from InputMode to the end of the map.
        ' Example: InputMode at 40 with MaxRegisters 300 sends 260 registers.
        SerialSupport.send_data(MaxRegisters - LocIndex, "InputMode")
        Do
            If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                Exit Do
            Else
                If SerialSupport.CommError <> 0 Then
                    MVConfig.txtConfigStatus.Text = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                    send_meter_all = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                    SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                    Exit Function
                Else
                    Application.DoEvents()
                End If
            End If
        Loop

        ' Each USE entry below is set to the byte pair 0, 255 in ActiveData.
        LocIndex = get_dataframe_index("USE PRI MA")

        ActiveData(LocIndex).ByteValue(0) = 0
        ActiveData(LocIndex).ByteValue(1) = 255

        LocIndex = get_dataframe_index("USE PRI V")

        ActiveData(LocIndex).ByteValue(0) = 0
        ActiveData(LocIndex).ByteValue(1) = 255

        LocIndex = get_dataframe_index("USE PV2 MA")

        ActiveData(LocIndex).ByteValue(0) = 0
        ActiveData(LocIndex).ByteValue(1) = 255

        LocIndex = get_dataframe_index("USE PV2 V")

        ActiveData(LocIndex).ByteValue(0) = 0
        ActiveData(LocIndex).ByteValue(1) = 255

        LocIndex = get_dataframe_index("USE PRI P")

        ActiveData(LocIndex).ByteValue(0) = 0
        ActiveData(LocIndex).ByteValue(1) = 255

        LocIndex = get_dataframe_index("USE CHB MA")

        ActiveData(LocIndex).ByteValue(0) = 0
        ActiveData(LocIndex).ByteValue(1) = 255

        LocIndex = get_dataframe_index("USE CHB V")

        ActiveData(LocIndex).ByteValue(0) = 0
        ActiveData(LocIndex).ByteValue(1) = 255

        LocIndex = get_dataframe_index("USE CHB P")

        ActiveData(LocIndex).ByteValue(0) = 0
        ActiveData(LocIndex).ByteValue(1) = 255


        'Must Clear the upper half of the calibration registers
        LocIndex = get_dataframe_index("PriScaleMACount")
        ' Entries from the count in this first byte up to 31, and their partners 32 places further
        ' on, are zeroed as 4-byte floats. Example: a count of 5 clears entries 5 to 31 and 37 to
        ' 63; a count of 32 or more clears nothing.
        Dim StartCleanIndex As Integer = ActiveData(LocIndex).ByteValue(0)

        LocIndex = get_dataframe_index("Pri MA Disp1")
        For LoopCnt = StartCleanIndex To 31
            ActiveData(LocIndex + LoopCnt).ByteValue = BitConverter.GetBytes(0.0F)
            ActiveData(LocIndex + LoopCnt + 32).ByteValue = BitConverter.GetBytes(0.0F)
        Next


        LocIndex = get_dataframe_index("PriScaleVCount")
        StartCleanIndex = ActiveData(LocIndex).ByteValue(0)

        LocIndex = get_dataframe_index("Pri V Disp1")
        For LoopCnt = StartCleanIndex To 31
            ActiveData(LocIndex + LoopCnt).ByteValue = BitConverter.GetBytes(0.0F)
            ActiveData(LocIndex + LoopCnt + 32).ByteValue = BitConverter.GetBytes(0.0F)
        Next

        LocIndex = get_dataframe_index("PriScaleVCount")
        StartCleanIndex = ActiveData(LocIndex).ByteValue(0)

        LocIndex = get_dataframe_index("Pri P Disp1")
        For LoopCnt = StartCleanIndex To 31
            ActiveData(LocIndex + LoopCnt).ByteValue = BitConverter.GetBytes(0.0F)
            ActiveData(LocIndex + LoopCnt + 32).ByteValue = BitConverter.GetBytes(0.0F)
        Next

        LocIndex = get_dataframe_index("PV2ScaleMACount")
        StartCleanIndex = ActiveData(LocIndex).ByteValue(0)

        LocIndex = get_dataframe_index("PV2 MA Disp1")
        ' The PV2 tables have 8 entries per half, so the partner is 8 places further on; e.g. a
        ' count of 3 clears entries 3 to 7 and 11 to 15.
        For LoopCnt = StartCleanIndex To 7
            ActiveData(LocIndex + LoopCnt).ByteValue = BitConverter.GetBytes(0.0F)
            ActiveData(LocIndex + LoopCnt + 8).ByteValue = BitConverter.GetBytes(0.0F)
        Next


        LocIndex = get_dataframe_index("PV2ScaleVCount")
        StartCleanIndex = ActiveData(LocIndex).ByteValue(0)

        LocIndex = get_dataframe_index("PV2 V Disp1")
        For LoopCnt = StartCleanIndex To 7
            ActiveData(LocIndex + LoopCnt).ByteValue = BitConverter.GetBytes(0.0F)
            ActiveData(LocIndex + LoopCnt + 8).ByteValue = BitConverter.GetBytes(0.0F)
        Next


        LocIndex = get_dataframe_index("CHB ScaleMACount")
        StartCleanIndex = ActiveData(LocIndex).ByteValue(0)

        LocIndex = get_dataframe_index("CHB MA Disp1")
        For LoopCnt = StartCleanIndex To 31
            ActiveData(LocIndex + LoopCnt).ByteValue = BitConverter.GetBytes(0.0F)
            ActiveData(LocIndex + LoopCnt + 32).ByteValue = BitConverter.GetBytes(0.0F)
        Next


        LocIndex = get_dataframe_index("CHB ScaleVCount")
        StartCleanIndex = ActiveData(LocIndex).ByteValue(0)

        LocIndex = get_dataframe_index("CHB V Disp1")
        For LoopCnt = StartCleanIndex To 31
            ActiveData(LocIndex + LoopCnt).ByteValue = BitConverter.GetBytes(0.0F)
            ActiveData(LocIndex + LoopCnt + 32).ByteValue = BitConverter.GetBytes(0.0F)
        Next

        LocIndex = get_dataframe_index("CHB ScaleVCount")
        StartCleanIndex = ActiveData(LocIndex).ByteValue(0)

        LocIndex = get_dataframe_index("CHB P Disp1")
        For LoopCnt = StartCleanIndex To 31
            ActiveData(LocIndex + LoopCnt).ByteValue = BitConverter.GetBytes(0.0F)
            ActiveData(LocIndex + LoopCnt + 32).ByteValue = BitConverter.GetBytes(0.0F)
        Next

        ' TEMP meters send no tables. PULSE sends 65 registers from Pri P Disp1, PROC or PV 130
        ' from Pri MA Disp1, STRAIN 65 from Pri V Disp1; if no type matches, no send starts and
        ' the wait below ends as soon as SendStatus reads idle.
        If MeterType_TEMP() = False Then
            If MeterType_PULSE() = True Then
                SerialSupport.send_data(65, "Pri P Disp1")
            ElseIf (MeterType_PROC() = True) Or (MeterType_PV() = True) Then
                SerialSupport.send_data(130, "Pri MA Disp1")
            ElseIf (MeterType_STRAIN() = True) Then
                SerialSupport.send_data(65, "Pri V Disp1")
            End If

            Do
                If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                    Exit Do
                Else
                    If SerialSupport.CommError <> 0 Then
                        MVConfig.txtConfigStatus.Text = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                        send_meter_all = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                        Exit Function
                    Else
                        Application.DoEvents()
                    End If
                End If
            Loop

            ' Second table: channel B for DUAL types (65 registers for PULSE, 130 otherwise), else
            ' the PV2 tables for STRAIN (17) or PV2 (34). The DUAL tests come first, so they win
            ' over STRAIN and PV2.
            If (MeterType_DUAL() = True) And (MeterType_PULSE() = True) Then
                SerialSupport.send_data(65, "CHB P Disp1")
            ElseIf (MeterType_DUAL() = True) Then
                SerialSupport.send_data(130, "CHB MA Disp1")
            ElseIf MeterType_STRAIN() Then
                SerialSupport.send_data(17, "PV2 V Disp1")
            ElseIf MeterType_PV2() Then
                SerialSupport.send_data(34, "PV2 MA Disp1")
            End If

            Do
                If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                    Exit Do
                Else
                    If SerialSupport.CommError <> 0 Then
                        MVConfig.txtConfigStatus.Text = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                        send_meter_all = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                        Exit Function
                    Else
                        Application.DoEvents()
                    End If
                End If
            Loop

        End If

        ' PULSE meters also get CalScaleMode; an error here leaves the loop with Exit Do, and
        ' since the function ends right after, the error text set inside is what is returned.
        If MeterType_PULSE() = True Then

            LocIndex = get_dataframe_index("CalScaleMode")
            SerialSupport.send_data(1, "CalScaleMode")

            Do
                If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                    Exit Do
                Else
                    If SerialSupport.CommError <> 0 Then
                        MVConfig.txtConfigStatus.Text = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                        send_meter_all = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                        Exit Do
                    Else
                        Application.DoEvents()
                    End If
                End If
            Loop

        End If

    End Function
    ''' <summary>
    ''' Reads the meter into ActiveData: every register from MeterModelRes to MaxRegisters, the
    ''' calibration tables for non-TEMP types (same type choices and counts as send_meter_all), the
    ''' read-only block at Sfwr ID and one Tare Set register. Returns "Ok", or "Read error near - "
    ''' plus the template name at StartDataIndex for the first read that fails; both buttons pass
    ''' that text to frmActStat.close_retry and retry.
    ''' </summary>
    Public Function get_meter_all() As String
        Dim LocIndex As Integer

        frmActStat.action_status("Loading meter data - Please wait", 12000)

        txtStatus.Text = "Loading Meter Data - Please wait"
        MVConfig.txtConfigStatus.Text = "Loading Meter Data - Please wait"
        get_meter_all = "Ok"

        LocIndex = get_dataframe_index("MeterModelRes")
        SerialSupport.start_req(MaxRegisters - LocIndex, "MeterModelRes")
        Do
            If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                Exit Do
            Else
                If SerialSupport.CommError <> 0 Then
                    MVConfig.txtConfigStatus.Text = "Read error near - " & ActiveTemplate(StartDataIndex).Name
                    get_meter_all = "Read error near - " & ActiveTemplate(StartDataIndex).Name
                    SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                    Exit Function
                Else
                    Application.DoEvents()
                End If
            End If
        Loop

        If MeterType_TEMP() = False Then

            If MeterType_PULSE() = True Then
                SerialSupport.start_req(65, "Pri P Disp1")
            ElseIf (MeterType_PROC() = True) Or (MeterType_PV() = True) Then
                SerialSupport.start_req(130, "Pri MA Disp1")
            ElseIf MeterType_STRAIN() Then
                SerialSupport.start_req(65, "Pri V Disp1")
            End If
            Do
                If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                    Exit Do
                Else
                    If SerialSupport.CommError <> 0 Then
                        MVConfig.txtConfigStatus.Text = "Read error near - " & ActiveTemplate(StartDataIndex).Name
                        get_meter_all = "Read error near - " & ActiveTemplate(StartDataIndex).Name
                        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                        Exit Function
                    Else
                        Application.DoEvents()
                    End If
                End If
            Loop

            If (MeterType_DUAL() = True) And (MeterType_PULSE() = True) Then
                SerialSupport.start_req(65, "CHB P Disp1")
            ElseIf (MeterType_DUAL() = True) Then
                SerialSupport.start_req(130, "CHB MA Disp1")
            ElseIf MeterType_STRAIN() Then
                SerialSupport.start_req(17, "PV2 V Disp1")
            ElseIf MeterType_PV2() Then
                SerialSupport.start_req(34, "PV2 MA Disp1")
            End If
            Do
                If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                    Exit Do
                Else
                    If SerialSupport.CommError <> 0 Then
                        MVConfig.txtConfigStatus.Text = "Read error near - " & ActiveTemplate(StartDataIndex).Name
                        get_meter_all = "Read error near - " & ActiveTemplate(StartDataIndex).Name
                        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                        Exit Function
                    Else
                        Application.DoEvents()
                    End If
                End If
            Loop
        End If

        SerialSupport.start_req(ROnlyRegisters, "Sfwr ID")
        Do
            If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                Exit Do
            Else
                If SerialSupport.CommError <> 0 Then
                    MVConfig.txtConfigStatus.Text = "Read error near - " & ActiveTemplate(StartDataIndex).Name
                    get_meter_all = "Read error near - " & ActiveTemplate(StartDataIndex).Name
                    SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                    Exit Function
                Else
                    Application.DoEvents()
                End If
            End If
        Loop

        ' Last read; an error ends the loop with Exit Do, but the error text is already the return
        ' value.
        SerialSupport.start_req(1, "Tare Set")

        Do
            If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                Exit Do
            Else
                If SerialSupport.CommError <> 0 Then
                    MVConfig.txtConfigStatus.Text = "Read error near - " & ActiveTemplate(StartDataIndex).Name
                    get_meter_all = "Read error near - " & ActiveTemplate(StartDataIndex).Name
                    SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                    Exit Do
                Else
                    Application.DoEvents()
                End If
            End If
        Loop

    End Function

    ''' <summary>
    ''' Sends locCount registers starting at locName only when no exchange is running and
    ''' MeterConnected is True. Returns "Ok" on success, the programming-error text on a comm error,
    ''' and an empty string when it refused because of a busy port or no meter, after showing the
    ''' reason.
    ''' </summary>
    Public Function send_manual_data(ByVal locCount As Integer, ByRef locName As String) As String

        send_manual_data = ""
        If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
            If MeterConnected = True Then
                send_manual_data = "Ok"
                SerialSupport.send_data(locCount, locName)

                Do
                    If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                        Exit Do
                    Else
                        If SerialSupport.CommError <> 0 Then
                            MVConfig.txtConfigStatus.Text = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                            send_manual_data = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                            Exit Function
                        Else
                            Application.DoEvents()
                        End If
                    End If
                Loop
            Else
                MVStatus.show_error("Error - Meter connection or port setup", 0)
                MVConfig.txtConfigStatus.Text = "Error - Meter connection or port setup"
            End If

        Else
            MVStatus.show_error("Error - Busy", 0)
            MVConfig.txtConfigStatus.Text = "Busy"
        End If


    End Function

    ''' <summary>
    ''' Reads BlockSize registers starting at locStr; unlike send_manual_data it checks neither
    ''' MeterConnected nor a busy port first. Returns "Ok" or the read-error text.
    ''' </summary>
    Public Function get_block_data(ByVal BlockSize As Integer, ByVal locStr As String) As String
        MVConfig.txtConfigStatus.Text = "Loading Meter Data - Please wait"

        get_block_data = "Ok"

        SerialSupport.start_req(BlockSize, locStr)

        Do
            If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                Exit Do
            Else
                If SerialSupport.CommError <> 0 Then
                    MVConfig.txtConfigStatus.Text = "Read error near - " & ActiveTemplate(StartDataIndex).Name
                    get_block_data = "Read error near - " & ActiveTemplate(StartDataIndex).Name
                    SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                    Exit Do
                Else
                    Application.DoEvents()
                End If
            End If
        Loop

    End Function

    ''' <summary>
    ''' For BATCH meters the batch status is read first, and the send goes ahead only when the first
    ''' byte of Batch Stop is 0x08; any other value returns "Error: Batch is running" without
    ''' sending. Then BlockSize registers from locStr are sent and "Ok" or the programming-error
    ''' text is returned.
    ''' </summary>
    Public Function send_block_data(ByVal BlockSize As Integer, ByVal locStr As String) As String
        Dim LocIndex As Integer

        MVConfig.txtConfigStatus.Text = "Sending Meter Data - Please wait"

        If MeterType_BATCH() Then
            SerialSupport.start_req(1, "Batch Stop")
            ' This wait also ends on SS_COMM_ERROR, which the next test turns into an error
            ' result.
            Do Until (SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE) Or (SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR)
                Application.DoEvents()
            Loop
            If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR Then
                MVStatus.show_error("Error: Could not read batch status", 0)
                send_block_data = "Error: Could not read batch status"
                Exit Function
            End If
            LocIndex = get_dataframe_index("Batch Stop")
            If ActiveData(LocIndex).ByteValue(0) <> (&H8) Then
                MVStatus.show_error("Error: Batch is running, stop batch to change settings", 0)
                send_block_data = "Error: Batch is running"
                Exit Function
            End If
        End If

        send_block_data = "Ok"

        SerialSupport.send_data(BlockSize, locStr)

        Do
            If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                Exit Do
            Else
                If SerialSupport.CommError <> 0 Then
                    MVConfig.txtConfigStatus.Text = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                    send_block_data = "Programming error near - " & ActiveTemplate(StartDataIndex).Name
                    SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                    Exit Function
                Else
                    Application.DoEvents()
                End If
            End If
        Loop

    End Function

    ''' <summary>
    ''' Same send-and-wait as send_block_data without the batch check; any comm error gives the
    ''' fixed text "Command Error".
    ''' </summary>
    Public Function send_command(ByVal BlockSize As Integer, ByVal locStr As String) As String

        MVConfig.txtConfigStatus.Text = "Sending Meter Command - Please wait"

        send_command = "Ok"

        SerialSupport.send_data(BlockSize, locStr)
        Do
            If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                Exit Do
            Else
                If SerialSupport.CommError <> 0 Then
                    MVConfig.txtConfigStatus.Text = "Command Error"
                    send_command = "Command Error"
                    SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                    Exit Do
                Else
                    Application.DoEvents()
                End If
            End If
        Loop
    End Function


    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        About.Visible = True
    End Sub

    ''' <summary>
    ''' Keeps the caret at the end after each change to the status text.
    ''' </summary>
    Private Sub txtStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatus.TextChanged
        Dim CLoc As Integer = txtStatus.Text.Length
        txtStatus.Select(CLoc, 0)

    End Sub

    ''' <summary>
    ''' Marking each key press handled keeps typed characters out of the combo box, so typing cannot
    ''' edit its text.
    ''' </summary>
    Private Sub cboMeterType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboMeterType.KeyPress
        e.Handled = True
    End Sub


    Private Sub txtDummyCatch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDummyCatch.TextChanged

    End Sub

    ''' <summary>
    ''' Builds a PrivateFontCollection from fonts embedded as manifest resources, each name prefixed
    ''' with the project's resource namespace. Each font's bytes are copied into unmanaged memory,
    ''' added to the collection and also registered with GDI through AddFontMemResourceEx; the block
    ''' is kept in SSFontMemory.
    ''' </summary>
    Function GetFont(ByVal FontResource() As String) As PrivateFontCollection
        Dim asmName As String = Assembly.GetExecutingAssembly.GetName().Name.ToString()
        Dim Font As PrivateFontCollection = New PrivateFontCollection()
        Dim LoopCnt As Integer
        Dim fontStream As Stream

        For LoopCnt = 0 To FontResource.GetUpperBound(0)
            fontStream = Assembly.GetExecutingAssembly.GetManifestResourceStream("MeterView_Pro." & FontResource(LoopCnt))
            Dim fontdata(CInt(fontStream.Length)) As Byte
            fontStream.Read(fontdata, 0, CInt(fontStream.Length))


            ' Marshal.SizeOf for Byte is 1, so the block is exactly fontdata.Length bytes.
            Dim fontPointer As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(System.Byte)) * fontdata.Length)
            Marshal.Copy(fontdata, 0, fontPointer, fontdata.Length)

            ' The collection draws the font from this memory; ff receives the number of fonts that
            ' GDI reports adding.
            Font.AddMemoryFont(fontPointer, fontdata.Length)
            Dim ff As Integer = 1
            Try
                ' A DllNotFoundException is ignored, so the font stays usable through the
                ' collection even if this call cannot run.
                AddFontMemResourceEx(fontPointer, fontdata.Length, 0, ff)
            Catch ex As DllNotFoundException
            End Try
            ' The collection reads the font from this memory for as long as it is used, so the
            ' memory is freed only with the form.
            SSFontMemory.Add(fontPointer)
        Next LoopCnt

        ' MVStartup_Load stores the result in SSFont, which owns it from then on.
        Return Font
    End Function


    ''' <summary>
    ''' Each time the form becomes visible while lblStartname still shows MVPAppName, which Load
    ''' sets, init_constants runs again.
    ''' </summary>
    Private Sub MVStartup_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            If lblStartname.Text = MVPAppName Then
                init_constants()

            End If
        End If
    End Sub

    Private Sub butEraseTest_Click(sender As Object, e As EventArgs) Handles butEraseTest.Click

    End Sub

    Private Sub butEraseTest_DragDrop(sender As Object, e As DragEventArgs) Handles butEraseTest.DragDrop

    End Sub
End Class
