Imports MeterView_Pro.My

''' <summary>
''' The monitor's jobs from the start window's Monitor button, against the stand-in meter: the
''' display shows the stand-in's values, a command lands in its registers.
''' </summary>
Public Class MonitorTests
    Implements IDisposable

    ''' <summary>
    ''' The default-file paths are relative to the program's startup folder and written with
    ''' backslashes; start_monitor turns each backslash into the platform's directory separator
    ''' before copying.
    ''' </summary>
    Const PD6000 As String = "Meter Data\Meter0__Default_file__.dft"
    ''' <summary>
    ''' The batch tests start with this file and meter-type index 5, the same pair one case of the
    ''' batch-panel theory uses.
    ''' </summary>
    Const PD6310 As String = "Meter Data\Meter7__Default_file__.dft"
    ' A batch set-up: totalizer on, F1 is Start/Stop, relays 1 and 2 are the preset and preclose,
    ' the batch is stopped (8).
    Shared ReadOnly BatchSetup() As Object = {"TotalMode", New Byte() {1, 0}, "Array F1", New Byte() {&H32, 0}, "Array R1 Mode", New Byte() {1, 0},
                                               "Array R2 Mode", New Byte() {1, 0}, "Batch Stop", New Byte() {8, 0}, "Batch Count", BitConverter.GetBytes(42UI)}
    ''' <summary>
    ''' Read once for the class; start_monitor writes MAStartup.bin here and copies the default
    ''' files from here.
    ''' </summary>
    Shared ReadOnly StartPath As String = System.Windows.Forms.Application.StartupPath

    Private Meter As MeterLink
    ' The stand-in's options, as a test sets them before start_monitor.
    Private MeterOptions As String = ""
    ''' <summary>
    ''' Every name handed out by temp_file, for Dispose to delete; IO.File.Delete does not throw for
    ''' a file that was never written, such as a log whose start failed.
    ''' </summary>
    Private ReadOnly Temp As New List(Of String)

    ' A job that goes wrong waits in a retry prompt: after a minute every prompt is given up.
    Private WithEvents Watchdog As New Timer With {.Interval = 60000, .Enabled = True}

    ''' <summary>
    ''' After the first tick the interval drops to 100 ms, so ErrorAction is set again ten times a
    ''' second for the rest of the test and a prompt raised after the first minute meets it too; as
    ''' a Forms timer it ticks inside modal loops and during DoEvents.
    ''' </summary>
    Private Sub Watchdog_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watchdog.Tick
        Watchdog.Interval = 100
        ErrorAction = 1
    End Sub

    ''' <summary>
    ''' Read through the My.Forms default instance on each use: once Dispose sets it to Nothing, the
    ''' next read builds a new monitor form.
    ''' </summary>
    Private ReadOnly Property Mon As MVMonitor
        Get
            Return MyProject.Forms.MVMonitor
        End Get
    End Property

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test and calls this after it; the
    ''' watchdog goes first so it cannot act on the prompts while the forms are taken down.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Watchdog.Dispose()
        ' Closing the monitor ends the program (End): it is left as Change Meter Type leaves it and
        ' dropped, so the next test gets a fresh one as at the next start.
        If Mon.Visible Then Mon.ChangeMeterTypeToolStripMenuItem.PerformClick()
        ' With the default instance cleared, the next test's Mon is a new form with none of this
        ' test's state.
        MyProject.Forms.MVMonitor = Nothing
        MyProject.Forms.MVCustomMon.Visible = False
        MyProject.Forms.MVPassword.Visible = False
        MyProject.Forms.frmActStat.Visible = False
        MyProject.Forms.SerialSupport.Visible = False
        ' start_monitor also clears and re-shows the start window, so closing it here only ends
        ' this test's copy.
        MyProject.Forms.MVStartup.Close()
        MyProject.Forms.SerialSupport.MeterPort.Close()
        If Meter IsNot Nothing Then Meter.Dispose()
        ' Each temp name is deleted, whether it was a log, a default-file copy or a saved custom
        ' set-up.
        For Each name In Temp
            IO.File.Delete(name)
        Next
    End Sub

    ''' <summary>
    ''' Only a unique name is made and remembered for Dispose; the file itself is created by the
    ''' caller, the program or a dialog.
    ''' </summary>
    Private Function temp_file(ByVal extension As String) As String
        Dim name As String = IO.Path.Combine(IO.Path.GetTempPath(), "mon-" & Guid.NewGuid().ToString("N") & extension)
        Temp.Add(name)
        Return name
    End Function

    ''' <summary>
    ''' The register is looked up in whichever template the program holds when this runs, so the
    ''' same name can give different registers for different meter types.
    ''' </summary>
    Private Shared Function register(ByVal name As String) As Integer
        Return MVUtilities.ActiveTemplate(MVUtilities.get_dataframe_index(name)).Register
    End Function

    ''' <summary>
    ''' Starts the program and the stand-in with a default file whose named entries (name, bytes as
    ''' the program keeps them) are replaced, picks the meter on the Connection screen and presses
    ''' Monitor; returns once the three displays show a reading.
    ''' </summary>
    Private Sub start_monitor(ByVal dft As String, ByVal typeIndex As Integer, ByVal ParamArray values() As Object)
        ' As the program was left last time: the factory link on a port that is gone, so the start
        ' opens no other meter's line.
        Dim stateFile As String = IO.Path.Combine(StartPath, "MAStartup.bin")
        ' FilePut in binary mode writes over the start of an existing file and leaves any longer
        ' tail, so the old state file is deleted first; Delete does nothing when the file is
        ' missing.
        IO.File.Delete(stateFile)
        Dim state As New MVUtilities.MVSTART_UP With {.SerPort = "/dev/ttyUSB-gone", .MeterAddr = 247, .BaudRate = 5, .Parity = 3, .CharTO = 10, .XmitDelay = 50, .LastLogFile = "USE_DEFAULTS"}
        ' The same file number is used again for the default-file copy below, which is safe
        ' because FileClose frees it first.
        Dim n As Integer = FreeFile()
        FileOpen(n, stateFile, OpenMode.Binary)
        FilePut(n, state)
        FileClose(n)
        ' A fresh start: the port closed, a new start window (one another test left hidden would
        ' keep its old state).
        MyProject.Forms.SerialSupport.MeterPort.Close()
        ' Setting the default instance to Nothing makes the Show below build a new start window.
        MyProject.Forms.MVStartup = Nothing
        MyProject.Forms.MVStartup.Show()
        ' The start's meter check runs on the first ticks, before a user clicks anything.
        pump_until(Function() Not USBSupport.CheckMeterType, 10)

        ' The shipped default file stays untouched: the entries are appended to a temporary copy
        ' that Dispose deletes.
        Dim copy As String = temp_file(".dft")
        IO.File.Copy(IO.Path.Combine(StartPath, dft.Replace("\"c, IO.Path.DirectorySeparatorChar)), copy)
        ' The stand-in takes the last record of a register.
        FileOpen(n, copy, OpenMode.Binary)
        ' values holds name and bytes in pairs, so i steps by 2; with no values the loop runs zero
        ' times and the copy is used as shipped, and an odd count fails at values(i + 1). For
        ' example "Rate", float(12.5) appends one record with Rate's register and the four bytes
        ' of 12.5.
        For i As Integer = 0 To values.Length - 1 Step 2
            Dim record As New MVUtilities.MV_DATA With {.Register = register(CStr(values(i))), .StrValue = "", .ByteValue = CType(values(i + 1), Byte())}
            ' LOF(n) + 1 is the 1-based byte position just past the end, so each record is
            ' appended after the file's own records and wins as the last record of its register.
            FilePut(n, record, LOF(n) + 1)
        Next
        FileClose(n)
        Meter = MeterLink.Start(copy, 247, MeterOptions)

        MyProject.Forms.MVStartup.ToolStripMenuItem1.PerformClick()
        Dim screen As SerialSupport = MyProject.Forms.SerialSupport
        ' The port list is refreshed so it is read after the link made by MeterLink.Start exists.
        screen.butRefreshPortList.PerformClick()
        screen.cboComPort.SelectedItem = Meter.PortName
        ' Setting SelectedItem in code does not raise SelectionChangeCommitted, which WinForms
        ' raises only for a user's choice, so raise calls the protected OnSelectionChangeCommitted
        ' by reflection.
        raise(screen.cboComPort, "OnSelectionChangeCommitted")
        Assert.Equal("Connected", screen.lblConnectStatus.Text)
        ' raise calls OnClick directly, which raises Click without going through PerformClick's
        ' own checks on the button.
        raise(screen.butOK, "OnClick")

        MyProject.Forms.MVStartup.cboMeterType.SelectedIndex = typeIndex
        raise(MyProject.Forms.MVStartup.cmdMonitor, "OnClick")
        ' The activity status text is the assertion's message, so a failed start shows what the
        ' program reported.
        Assert.True(Mon.Visible, MyProject.Forms.frmActStat.txtActStatus.Text)
        ' And evaluates all three boxes on every poll; the wait ends as soon as all three are
        ' non-empty or after 20 seconds.
        Assert.True(pump_until(Function() Mon.txtDisp_1.Text <> "" And Mon.txtDisp_2.Text <> "" And Mon.txtDisp_3.Text <> "", 20), MyProject.Forms.frmActStat.txtActStatus.Text)
    End Sub

    ''' <summary>Answers the next file dialog as a user does: types the name and presses Save or Open.</summary>
    Private Shared Sub answer_file_dialog(ByVal fileName As String)
        ' The dialog is modal, so this timer is started before the click that opens it and does
        ' its work from ticks that run inside the dialog's modal loop, polling every 200 ms until
        ' the dialog appears.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick,
            Sub()
                ' The TypeOf test is True only when FirstOrDefault found a Save or Open button, so
                ' it picks the visible modal form that has one as a direct child.
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso TypeOf f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Save" OrElse b.Text = "Open") Is Button)
                If dialog Is Nothing Then Return
                ' The timer is disposed before acting, so a later tick cannot answer the same
                ' dialog again; until a dialog appears each tick just returns.
                t.Dispose()
                ' The first drop-down-style combo box in the dialog is taken as the file-name box.
                dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
            End Sub
        t.Start()
    End Sub

    ''' <summary>Answers the next colour dialog: clicks the first base colour, then OK.</summary>
    Private Shared Sub answer_colour_dialog()
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick,
            Sub()
                ' The colour dialog is recognised only by the caption "Color" on a visible modal
                ' form.
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso f.Text = "Color")
                If dialog Is Nothing Then Return
                t.Dispose()
                ' The swatch is found by its control type name, then by the child at that
                ' location, so the lookup depends on the dialog's layout.
                Dim swatch As Control = dialog.Controls.Cast(Of Control)().First(Function(c) c.GetType().Name = "BaseColorControl").Controls.Cast(Of Control)().First(Function(c) c.Location = New Drawing.Point(0, 15))
                raise(swatch, "OnClick")
                dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
            End Sub
        t.Start()
    End Sub

    Private Function meter_value(ByVal name As String) As Integer
        Dim value As Integer = 0
        Meter.Registers().TryGetValue(register(name), value)
        Return value
    End Function

    ''' <summary>A FLOAT entry as the stand-in holds it: low word at the register, high word after it.</summary>
    Private Function meter_float(ByVal name As String) As Single
        ' The dump is read once so both words come from the same snapshot.
        Dim regs As Dictionary(Of Integer, Integer) = Meter.Registers()
        Dim low, high As Integer
        regs.TryGetValue(register(name), low)
        regs.TryGetValue(register(name) + 1, high)
        ' The high word is shifted into the top 16 bits; an Integer shift discards overflow
        ' instead of throwing. For 500, low = 0 and high = &H43FA give &H43FA0000, whose four
        ' bytes read back as 500.0.
        Return BitConverter.ToSingle(BitConverter.GetBytes(low Or (high << 16)), 0)
    End Function

    ''' <summary>Types into a box as a user does: the old text selected, the keys, then Enter.</summary>
    Private Shared Sub type_keys(ByVal box As TextBox, ByVal keys As String)
        ' Each character and then vbCr, the character Enter gives in KeyPress, reaches the box's
        ' KeyPress handlers through its protected OnKeyPress.
        box.SelectAll()
        For Each key As Char In keys & vbCr
            box.GetType().GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New KeyPressEventArgs(key)})
        Next
    End Sub

    ''' <summary>
    ''' The four bytes come in the machine's byte order, the order meter_float expects when it reads
    ''' them back.
    ''' </summary>
    Private Shared Function float(ByVal value As Single) As Byte()
        Return BitConverter.GetBytes(value)
    End Function

    <Fact>
    Public Sub Monitor_shows_the_meters_values_and_relay_lamps()
        ' Two decimals, four relays of which 1 and 3 are on.
        start_monitor(PD6000, 0, "RateDP", New Byte() {2, 0}, "RelayCount", New Byte() {&H44, 0}, "RelayStatus", New Byte() {0, 5},
                      "Rate", float(12.5), "Max", float(20.25), "Min", float(-3))
        ' Values are read once the start has seen all three displays filled; the expected text
        ' follows RateDP, so 12.5 shows as "12.50" and -3 as "-3.00".
        Assert.Equal("12.50", Mon.txtDisp_1.Text)
        Assert.Equal("20.25", Mon.txtDisp_2.Text)
        Assert.Equal("-3.00", Mon.txtDisp_3.Text)
        Assert.Equal({"PV", "MAX", "MIN"}, {Mon.lblTag_1.Text, Mon.lblTag_2.Text, Mon.lblTag_3.Text})
        Assert.True(Mon.txtDisp_1.Visible)
        Assert.Equal("DSEG7 Classic", Mon.txtDisp_1.Font.Name)
        Assert.Equal(Drawing.Color.Red.ToArgb(), Mon.txtDisp_1.ForeColor.ToArgb())

        ' Only the first four lamps are compared, the ones a four-relay meter shows.
        Assert.Equal({Drawing.Color.Red, Drawing.Color.Green, Drawing.Color.Red, Drawing.Color.Green}, MVUtilities.panRelayStatus.Take(4).Select(Function(p) p.BackColor))
        ' The lamp array holds eight panels; for this meter the last four are hidden.
        Assert.Equal({True, True, True, True, False, False, False, False}, MVUtilities.panRelayStatus.Select(Function(p) p.Visible))
    End Sub

    <Fact>
    Public Sub Log_Save_As_Start_and_Stop_write_rows_to_the_chosen_file()
        ' With one decimal, 8 and 1 are logged as "8.0" and "1.0".
        start_monitor(PD6000, 0, "RateDP", New Byte() {1, 0}, "Rate", float(7.5), "Max", float(8), "Min", float(1))
        Dim logFile As String = temp_file(".csv")
        answer_file_dialog(logFile)
        Mon.butSaveAs.PerformClick()
        ' The monitor's box shows only the file name, not the full path the dialog was given.
        Assert.Equal(IO.Path.GetFileName(logFile), Mon.txtLogFileName.Text)

        Mon.butStartLog.PerformClick()
        Assert.True(Mon.butStopLog.Enabled)
        ' More than 11 lines means line index 10, the row checked below, has been written.
        Assert.True(pump_until(Function() IO.File.Exists(logFile) AndAlso IO.File.ReadAllLines(logFile).Length > 11, 10))
        Mon.butStopLog.PerformClick()
        Assert.False(Mon.tmrLogTimer.Enabled)

        Dim lines() As String = IO.File.ReadAllLines(logFile)
        Assert.Equal("Date & Time, PV,    Units,MAX,    Units,MIN,    Units,R1  R2  R3  R4  R5  R6  R7  R8", lines(8))
        ' The row is date and time, then value and units for each of the three items, then eight
        ' relay columns.
        Assert.Matches("^\d\d/\d\d/\d\d \d\d:\d\d:\d\d,7\.5,[^,]*,8\.0,[^,]*,1\.0,[^,]*,(Off ){8}$", lines(10))
    End Sub

    <Fact>
    Public Sub Log_Append_keeps_the_rows_already_in_the_file()
        start_monitor(PD6000, 0, "Rate", float(3))
        Dim logFile As String = temp_file(".csv")
        IO.File.WriteAllText(logFile, "earlier row" & vbCrLf)
        ' Setting the last log file directly makes Start ask create-or-append for that file
        ' instead of opening a Save As dialog.
        MVUtilities.MVStartupState.LastLogFile = logFile

        ' The prompt asks create or append; Append is the second button.
        Dim choice As String = ""
        ' The prompt is modal, so this timer is enabled before Start is pressed and its tick runs
        ' inside the prompt's loop.
        Dim answer As New Timer With {.Interval = 300, .Enabled = True}
        AddHandler answer.Tick, Sub()
                                    answer.Dispose()
                                    choice = MyProject.Forms.frmActStat.butWFCancel.Text
                                    MyProject.Forms.frmActStat.butWFCancel.PerformClick()
                                End Sub
        Mon.butStartLog.PerformClick()
        Assert.Equal("Append", choice)
        ' More than one line means a new row follows the row written before logging started.
        Assert.True(pump_until(Function() IO.File.ReadAllLines(logFile).Length > 1, 10))
        Mon.butStopLog.PerformClick()

        Dim lines() As String = IO.File.ReadAllLines(logFile)
        Assert.Equal("earlier row", lines(0))
        Assert.Matches("^[^,]+,3,", lines(1))
    End Sub

    <Fact>
    Public Sub Log_row_leaves_the_columns_of_a_None_item_empty()
        start_monitor(PD6000, 0, "Rate", float(5), "Max", float(6), "Min", float(7))
        Mon.ToolStripMenuItem2.PerformClick()
        ' The change takes effect only when OK is pressed on the next line.
        MyProject.Forms.MVCustomMon.cboMonItem_2.SelectedItem = "None"
        MyProject.Forms.MVCustomMon.butOK.PerformClick()

        Dim logFile As String = temp_file(".csv")
        MVUtilities.MVStartupState.LastLogFile = logFile
        Mon.butStartLog.PerformClick()
        Assert.True(pump_until(Function() IO.File.Exists(logFile) AndAlso IO.File.ReadAllLines(logFile).Length > 10, 10))
        Mon.butStopLog.PerformClick()
        ' The second item's value and units columns are both empty, hence three commas between the
        ' rate's units and 7.
        Assert.Matches("^[^,]+,5,[^,]*,,,7,", IO.File.ReadAllLines(logFile)(10))
    End Sub

    <Fact>
    Public Sub Custom_Monitor_sets_items_tags_units_and_colours_and_keeps_them_in_a_file()
        start_monitor(PD6000, 0, "Rate", float(5), "Max", float(6), "Min", float(7), "Gross", float(8))
        Dim custom As MVCustomMon = MyProject.Forms.MVCustomMon
        Mon.ToolStripMenuItem2.PerformClick()
        Assert.True(custom.Visible)
        custom.cboMonItem_1.SelectedItem = "Gross"
        custom.txtMonTag_1.Text = "Load"
        custom.txtMonUnits_1.Text = "kg"
        answer_colour_dialog()
        raise(custom.txtColor_1, "OnClick")
        Dim chosen As Drawing.Color = custom.txtColor_1.BackColor
        ' The chosen colour must differ from red, the default display colour, or the check on the
        ' monitor could not tell them apart.
        Assert.NotEqual(Drawing.Color.Red.ToArgb(), chosen.ToArgb())

        ' Save also presses OK.
        Dim setup As String = temp_file(".mvc")
        answer_file_dialog(setup)
        custom.butSaveCustom.PerformClick()
        ' Save closes the custom form as OK does and applies tag, units and colour to the monitor.
        Assert.False(custom.Visible)
        Assert.Equal({"Load", "kg"}, {Mon.lblTag_1.Text, Mon.lblUnits_1.Text})
        Assert.Equal(chosen.ToArgb(), Mon.txtDisp_1.ForeColor.ToArgb())
        Assert.True(pump_until(Function() Mon.txtDisp_1.Text = "8", 5))

        ' The items are changed without saving, so the Load below must bring back what was saved.
        Mon.ToolStripMenuItem2.PerformClick()
        custom.cboMonItem_1.SelectedItem = "PV"
        custom.txtMonTag_1.Text = "Flow"
        answer_file_dialog(setup)
        custom.butLoadCustom.PerformClick()
        Assert.Equal({"Gross", "Load", "kg"}, {custom.cboMonItem_1.Text, custom.txtMonTag_1.Text, custom.txtMonUnits_1.Text})
        Assert.Equal(chosen.ToArgb(), custom.txtColor_1.BackColor.ToArgb())
        ' OK applies the loaded set-up and closes the custom form.
        custom.butOK.PerformClick()
    End Sub

    ''' <summary>Types the password into the fields the password form shows and presses Unlock.</summary>
    Private Shared Sub unlock(ByVal typed As String)
        Dim form As MVPassword = MyProject.Forms.MVPassword
        For Each box As TextBox In {form.txtPassword_1, form.txtPassword_2, form.txtPassword_3, form.txtPassword_Tot, form.txtPassword_GTot}
            ' Only the boxes the form currently offers get the text, since the password form shows
            ' different boxes for different commands.
            If box.Visible And box.Enabled Then box.Text = typed
        Next
        form.butUnlock.PerformClick()
    End Sub

    <Fact>
    Public Sub Tare_set_and_reset_go_through_MVPassword_when_the_meter_has_one()
        MeterOptions = "--password 1234"
        start_monitor(PD6000, 0)
        Mon.chkSetTareEnb.Checked = True
        Mon.butSetTare.PerformClick()
        Assert.True(pump_until(Function() MyProject.Forms.MVPassword.Visible, 10))
        unlock("4321")
        Assert.Equal("Password has FAILED to unlock", MyProject.Forms.MVConfig.txtConfigStatus.Text)
        ' A refused password writes nothing, so the register still reads 0.
        Assert.Equal(0, meter_value("Tare Set"))
        unlock("1234")
        Assert.True(pump_until(Function() meter_value("Tare Set") = 1, 10))

        Mon.chkResetTareEnb.Checked = True
        Mon.butResetTare.PerformClick()
        Assert.True(pump_until(Function() MyProject.Forms.MVPassword.Visible, 10))
        unlock("1234")
        Assert.True(pump_until(Function() meter_value("Tare Reset") = 1, 10))
    End Sub

    <Fact>
    Public Sub Zero_through_the_password_form_on_a_strain_meter_sends_zero()
        MeterOptions = "--password 1234"
        start_monitor("Meter Data\Meter3__Default_file__.dft", 8)
        Mon.chkSetTareEnb.Checked = True
        Mon.butSetCHBTare.PerformClick()
        Assert.True(pump_until(Function() MyProject.Forms.MVPassword.Visible, 10))
        unlock("1234")
        Assert.True(pump_until(Function() meter_value("Zero Set") = 1, 10))
        ' A strain meter's second button sends Zero only, so channel B's tare register stays 0.
        Assert.Equal(0, meter_value("CHB Tare Set"))
    End Sub

    <Theory>
    <InlineData("Meter Data\Meter3__Default_file__.dft", 8, "Zero", "Zero Set")>
    <InlineData("Meter Data\Meter2__Default_file__.dft", 1, "Tare Ch B", "CHB Tare Set")>
    Public Sub Second_tare_button_sends_zero_on_strain_meters_and_channel_B_tare_on_dual_meters(ByVal dft As String, ByVal typeIndex As Integer, ByVal caption As String, ByVal command As String)
        start_monitor(dft, typeIndex)
        Mon.chkSetTareEnb.Checked = True
        ' The same button carries a different caption and command for each meter type.
        Assert.Equal(caption, Mon.butSetCHBTare.Text)
        Mon.butSetCHBTare.PerformClick()
        Assert.True(pump_until(Function() meter_value(command) = 1, 10))
    End Sub

    <Fact>
    Public Sub Total_resets_land_in_the_meter_without_a_password()
        start_monitor("Meter Data\Meter6__Default_file__.dft", 4, "TotalMode", New Byte() {1, 0})
        Mon.chkTotalResetEnb.Checked = True
        Mon.butTotalReset.PerformClick()
        Assert.True(pump_until(Function() meter_value("Reset Total") = 1, 10))
        Assert.False(MyProject.Forms.MVPassword.Visible)
    End Sub

    <Fact>
    Public Sub Total_resets_go_through_their_passwords()
        MeterOptions = "--password 1234"
        start_monitor("Meter Data\Meter6__Default_file__.dft", 4, "TotalMode", New Byte() {1, 0})
        ' A refused password gives the program's retry prompt: Close gives up.
        Dim closer As New Timer With {.Interval = 200, .Enabled = True}
        Dim prompt As String = ""
        AddHandler closer.Tick, Sub()
                                    If Not MyProject.Forms.frmActStat.butCloseStat.Visible Then Return
                                    closer.Dispose()
                                    prompt = MyProject.Forms.frmActStat.txtActStatus.Text
                                    MyProject.Forms.frmActStat.butCloseStat.PerformClick()
                                End Sub
        Mon.chkGTotalResetEnb.Checked = True
        Mon.butGTotalReset.PerformClick()
        Assert.True(pump_until(Function() MyProject.Forms.MVPassword.Visible, 10))
        ' A grand-total reset asks for its password in the grand-total box.
        Assert.True(MyProject.Forms.MVPassword.txtPassword_GTot.Visible)
        unlock("4321")
        Assert.Equal("Password has Failed to unlock", prompt)
        Assert.Equal(0, meter_value("Reset GTotal"))
        unlock("1234")
        Assert.True(pump_until(Function() meter_value("Reset GTotal") = 1, 10))

        Mon.chkTotalResetEnb.Checked = True
        Mon.butTotalReset.PerformClick()
        Assert.True(pump_until(Function() MyProject.Forms.MVPassword.Visible, 10))
        unlock("1234")
        Assert.True(pump_until(Function() meter_value("Reset Total") = 1, 10))
    End Sub

    <Theory>
    <InlineData("Meter Data\Meter5__Default_file__.dft", 3)>
    <InlineData("Meter Data\Meter7__Default_file__.dft", 5)>
    Public Sub Monitor_shows_the_batch_panel_of_a_shipped_batch_meter(ByVal dft As String, ByVal typeIndex As Integer)
        start_monitor(dft, typeIndex)
        Assert.True(Mon.panBatchControl.Visible And Mon.panBatchCount.Visible)
        Assert.Equal("Preclose", Mon.lblPreCls.Text)
    End Sub

    <Fact>
    Public Sub Batch_preset_preclose_start_and_stop_land_in_the_meter()
        ' BatchSetup is an Object array, so VB passes it as the ParamArray itself and its pairs
        ' become the entries to replace.
        start_monitor(PD6310, 5, BatchSetup)
        ' The count comes from the four bytes of 42UI that BatchSetup writes to Batch Count.
        Assert.True(pump_until(Function() Mon.txtBatchCount.Text = "42", 5))
        type_keys(Mon.txtMonPreset, "500")
        type_keys(Mon.txtMonPreCls, "480")
        Mon.butPreClsSend.PerformClick()
        ' The preset lands in relay 1's set point and the preclose in relay 2's preclose; both are
        ' FLOAT entries read back as two words.
        Assert.True(pump_until(Function() meter_float("Array R1 SetP") = 500 And meter_float("Preclose R2") = 480, 10))

        Mon.chkStartBatchEnb.Checked = True
        Mon.butStartBatch.PerformClick()
        Assert.True(pump_until(Function() meter_value("Batch Start") = 1, 10))
        ' The running batch makes Stop a pause button; stopping it resets the batch (8).
        Mon.chkStopBatchEnb.Checked = True
        ' Stop only turns into Pause once the monitor has read the running batch back from the
        ' meter, hence the wait.
        Assert.True(pump_until(Function() Mon.butStopBatch.Enabled And Mon.butStopBatch.Text = "Pause", 10))
        Mon.butStopBatch.PerformClick()
        Assert.True(pump_until(Function() meter_value("Batch Stop") = 8 And Mon.butStartBatch.Enabled, 10))
    End Sub

    <Fact>
    Public Sub Typing_in_the_batch_count_colour_box_opens_no_colour_dialog()
        start_monitor(PD6310, 5, BatchSetup)
        Mon.ToolStripMenuItem2.PerformClick()
        Dim custom As MVCustomMon = MyProject.Forms.MVCustomMon
        Assert.True(custom.txtColor_4.Visible)
        Dim opened As Boolean = False
        ' Setting Text below runs the TextChanged handling at once; if it opened the modal colour
        ' dialog, this timer would tick inside it, note it and press Cancel before the assignment
        ' returns.
        Dim t As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler t.Tick, Sub()
                               Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso f.Text = "Color")
                               If dialog Is Nothing Then Return
                               opened = True
                               dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                           End Sub
        custom.txtColor_4.Text = "blue"
        ' The timer is disposed right after the assignment, so only a dialog opened by that
        ' assignment is seen.
        t.Dispose()
        Assert.False(opened)
        custom.butCancel.PerformClick()
    End Sub

    <Fact>
    Public Sub Menu_About_Connection_Exit_and_Change_Meter_Type()
        start_monitor(PD6000, 0, "Rate", float(9))
        Mon.AboutToolStripMenuItem.PerformClick()
        Assert.True(MyProject.Forms.About.Visible)
        MyProject.Forms.About.butAboutOK.PerformClick()

        Mon.ToolStripMenuItem1.PerformClick()
        Dim screen As SerialSupport = MyProject.Forms.SerialSupport
        Assert.True(pump_until(Function() screen.Visible, 10))
        Assert.Equal("Connected", screen.lblConnectStatus.Text)
        raise(screen.butOK, "OnClick")
        ' Clearing the display makes the wait prove a fresh reading arrived over the reconnected
        ' link.
        Mon.txtDisp_1.Text = ""
        Assert.True(pump_until(Function() Mon.txtDisp_1.Text = "9", 10))

        ' Exit is refused while logging; Change Meter Type is offered again once logging stops.
        MVUtilities.MVStartupState.LastLogFile = temp_file(".csv")
        Mon.butStartLog.PerformClick()
        Mon.ExitToolStripMenuItem.PerformClick()
        Assert.Contains("Data logging is active", MyProject.Forms.frmActStat.txtActStatus.Text)
        ' While logging runs, Change Meter Type is disabled as well as Exit being refused.
        Assert.False(Mon.ChangeMeterTypeToolStripMenuItem.Enabled)
        Mon.butStopLog.PerformClick()
        Mon.ChangeMeterTypeToolStripMenuItem.PerformClick()
        Assert.False(Mon.Visible)
        ' Leaving the monitor stops its read timer, so it no longer polls the meter.
        Assert.False(Mon.tmrMonTimer.Enabled)
        Assert.True(MyProject.Forms.MVStartup.Visible)
    End Sub

    <Fact>
    Public Sub Configure_leaves_the_monitor_for_the_configure_window_with_the_meters_decimal_points()
        start_monitor(PD6000, 0, "RateDP", New Byte() {3, 0})
        Mon.ToolStripMenuItem3.PerformClick()
        Assert.True(pump_until(Function() MyProject.Forms.MVConfig.Visible, 10))
        Assert.False(Mon.Visible)
        Assert.Equal(3, MyProject.Forms.MVConfig.cboRateDP.SelectedIndex)
        ' Change Meter Type from the configure window returns to the start window, as from the
        ' monitor.
        MyProject.Forms.MVConfig.ChangeMeterTypeToolStripMenuItem.PerformClick()
        Assert.True(MyProject.Forms.MVStartup.Visible)
    End Sub

End Class
