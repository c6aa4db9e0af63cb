Imports MeterView_Pro.My

''' <summary>
''' The meter jobs from the program's start, against the stand-in meter on a pseudo terminal:
''' what the stand-in's registers hold afterwards is what the program sent.
''' </summary>
Public Class MeterJobTests
    Implements IDisposable

    ' PD6300 (type index 4): a pulse meter with totals.
    Const PD6300 As String = "Meter Data\Meter6__Default_file__.dft"
    Const PD6000 As String = "Meter Data\Meter0__Default_file__.dft"
    Shared ReadOnly StateFile As String = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "MAStartup.bin")

    ' A job that goes wrong waits in a retry prompt: after a minute every prompt is given up.
    Private WithEvents Watchdog As New Timer With {.Interval = 60000, .Enabled = True}

    ''' <summary>
    ''' After the first minute the interval drops to 100 ms, so ErrorAction keeps being set for
    ''' every later prompt as well.
    ''' </summary>
    Private Sub Watchdog_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watchdog.Tick
        Watchdog.Interval = 100
        ErrorAction = 1
    End Sub

    Private ReadOnly TempFiles As New List(Of String)

    ''' <summary>
    ''' The watchdog is stopped before the forms close. The temporary default files are deleted even
    ''' when the test failed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Watchdog.Dispose()
        close_program()
        TempFiles.ForEach(AddressOf IO.File.Delete)
    End Sub

    Private Shared Sub close_program()
        MyProject.Forms.MVPassword.Visible = False
        MyProject.Forms.MVConfig.Visible = False
        MyProject.Forms.SerialSupport.Visible = False
        ' A hidden form is not closed by Close under Mono: the next Show must load it anew.
        MyProject.Forms.MVStartup.Close()
        ' Dispose makes MyProject.Forms create a new MVStartup at the next access, so its Load
        ' runs again.
        MyProject.Forms.MVStartup.Dispose()
    End Sub

    Private Shared Sub choose(ByVal box As ComboBox, ByVal item As String)
        ' Setting SelectedItem in code does not raise SelectionChangeCommitted, so it is raised
        ' afterwards for the handlers that act on a user's choice.
        box.SelectedItem = item
        raise(box, "OnSelectionChangeCommitted")
    End Sub

    ''' <summary>A copy of a default file whose record for one register is replaced.</summary>
    Private Function dft_with(ByVal dft As String, ByVal register As Integer, ByVal value() As Byte) As String
        ' The copy gets a unique name under the temp folder and is listed for Dispose to delete.
        Dim copy As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dft")
        TempFiles.Add(copy)
        ' The paths are written with backslashes and converted to the platform's separator here.
        IO.File.Copy(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, dft.Replace("\"c, IO.Path.DirectorySeparatorChar)), copy)
        ' The stand-in takes the last record of a register.
        Dim record As New MVUtilities.MV_DATA With {.Register = register, .StrValue = "", .ByteValue = value}
        Dim n As Integer = FreeFile()
        FileOpen(n, copy, OpenMode.Binary)
        FilePut(n, record, LOF(n) + 1)
        FileClose(n)
        Return copy
    End Function

    ''' <summary>Shows the start window and waits, as a user would, for its first check of the meter.</summary>
    Private Shared Sub show_start()
        ' A new start finds the port closed, whatever tests before this one left.
        MyProject.Forms.SerialSupport.MeterPort.Close()
        MyProject.Forms.MVStartup.Show()
        ' Waits up to 20 for USBSupport.CheckMeterType to clear, so the start window's first meter
        ' check has finished before the test goes on.
        pump_until(Function() Not USBSupport.CheckMeterType, 20)
    End Sub

    ''' <summary>Starts the program and picks the meter's port and address on the Connection screen.</summary>
    Private Shared Sub start_program(ByVal meter As MeterLink, ByVal address As Integer)
        ' With no state file and a fresh MVStartupState, the start begins with no port. The port
        ' and address then come only from the Connection screen.
        IO.File.Delete(StateFile)
        MVUtilities.MVStartupState = New MVUtilities.MVSTART_UP
        show_start()
        MyProject.Forms.MVStartup.ToolStripMenuItem1.PerformClick()
        choose(MyProject.Forms.SerialSupport.cboComPort, meter.PortName)
        choose(MyProject.Forms.SerialSupport.cboMeterID, CStr(address))
        raise(MyProject.Forms.SerialSupport.butOK, "OnClick")
    End Sub

    Private Shared Sub configure(ByVal typeIndex As Integer)
        MyProject.Forms.MVStartup.cboMeterType.SelectedIndex = typeIndex
        raise(MyProject.Forms.MVStartup.cmdConfig, "OnClick")
    End Sub

    <Fact>
    Public Sub Connection_screen_finds_the_meter_and_keeps_its_settings()
        Using meter = MeterLink.Start(PD6300, 5)
            IO.File.Delete(StateFile)
            MVUtilities.MVStartupState = New MVUtilities.MVSTART_UP
            show_start()
            Dim screen As SerialSupport = MyProject.Forms.SerialSupport
            MyProject.Forms.MVStartup.ToolStripMenuItem1.PerformClick()
            Assert.True(screen.Visible)
            Assert.Contains(meter.PortName, screen.cboComPort.Items.Cast(Of String)())

            ' With only the port chosen the screen is not connected and OK stays disabled.
            ' Choosing address 5, the meter's, connects.
            choose(screen.cboComPort, meter.PortName)
            Assert.Equal("Disconnected", screen.lblConnectStatus.Text)
            Assert.False(screen.butOK.Enabled)
            choose(screen.cboMeterID, "5")
            Assert.Equal("Connected", screen.lblConnectStatus.Text)

            ' Both boxes are set to 99 so the read must overwrite them with the values of
            ' registers 47 and 48.
            screen.txtXmitDelay.Text = "99"
            screen.txtCharTO.Text = "99"
            raise(screen.butReadMeterSerialSettings, "OnClick")
            Assert.Equal(CStr(meter.Registers()(47)), screen.txtXmitDelay.Text)
            Assert.Equal(CStr(meter.Registers()(48)), screen.txtCharTO.Text)

            raise(screen.butOK, "OnClick")
            Assert.False(screen.Visible)
            ' After a full close and a fresh state, the start window loads the state file that OK
            ' wrote. Port, address and connection come back from it.
            close_program()

            MVUtilities.MVStartupState = New MVUtilities.MVSTART_UP
            show_start()
            Assert.Equal(meter.PortName, screen.cboComPort.Text)
            Assert.Equal("5", screen.cboMeterID.Text)
            Assert.True(screen.check_meter_connection())
        End Using
    End Sub

    <Fact>
    Public Sub Engine_reads_and_writes_the_meters_registers()
        Using meter = MeterLink.Start(PD6300)
            start_program(meter, 247)
            Dim index As Integer = get_dataframe_index("FilterValue")
            ' The byte is zeroed first so only a real read can put register 32's value there.
            ' Block 1 is then sent back with 17.
            ActiveData(index).ByteValue(0) = 0
            Assert.Equal("Ok", MyProject.Forms.MVStartup.get_block_data(1, "FilterValue"))
            Assert.Equal(meter.Registers()(32), ActiveData(index).ByteValue(0))

            ActiveData(index).ByteValue(0) = 17
            Assert.Equal("Ok", MyProject.Forms.MVStartup.send_block_data(1, "FilterValue"))
            Assert.Equal(17, meter.Registers()(32))
        End Using
    End Sub

    <Fact>
    Public Sub Configure_takes_the_meters_type_refuses_another_and_reads_defaults_without_one()
        ' The meter's display intensity is 3, not the default 8, so the tabs show what was read.
        Using meter = MeterLink.Start(dft_with(PD6300, 23, {3, 0}))
            start_program(meter, 247)
            ' Type 0 is asked for but the meter is type 4. Configure switches the list to 4, reads
            ' the meter and shows its intensity and software revision.
            configure(0)
            Assert.Equal(4, MyProject.Forms.MVStartup.cboMeterType.SelectedIndex)
            Assert.True(MyProject.Forms.MVConfig.Visible)
            Assert.Equal("Data from Meter", MyProject.Forms.MVConfig.txtDataFileName.Text)
            Assert.Equal("3", MyProject.Forms.MVConfig.cboDisplayIntensity.Text)
            Assert.Equal("4.600", MyProject.Forms.MVConfig.txtSfwrRev.Text)
        End Using
        close_program()

        ' A meter that gives only its family (model 0, InputMode of a PD6000) is not a PD6300.
        Using meter = MeterLink.Start(dft_with(PD6300, 1, {0, 0}))
            start_program(meter, 247)
            configure(4)
            Assert.False(MyProject.Forms.MVConfig.Visible)
            Assert.Equal("Error - Meter does not match selected meter type", MyProject.Forms.MVStartup.txtStatus.Text)
        End Using
        close_program()

        ' The meter has gone: the default file of the chosen type.
        Using meter = MeterLink.Start(PD6300)
            ' The meter is stopped before Configure runs, so the saved port no longer answers.
            start_program(meter, 247)
        End Using
        configure(4)
        Assert.True(MyProject.Forms.MVConfig.Visible)
        Assert.Equal("Default data", MyProject.Forms.MVConfig.txtDataFileName.Text)
    End Sub

    <Fact>
    Public Sub Get_Meter_Data_reads_the_meter_again()
        Using meter = MeterLink.Start(dft_with(PD6300, 23, {3, 0}))
            start_program(meter, 247)
            configure(4)
            Dim config As MVConfig = MyProject.Forms.MVConfig
            config.cboDisplayIntensity.SelectedIndex = 7
            raise(config.butGetMeterData, "OnClick")
            Assert.Equal("3", config.cboDisplayIntensity.Text)
            Assert.Equal("Data loaded from meter", config.txtConfigStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Send_Meter_Data_writes_the_meter()
        Using meter = MeterLink.Start(PD6300)
            start_program(meter, 247)
            configure(4)
            Dim config As MVConfig = MyProject.Forms.MVConfig
            ' List index 2 lands in register 23 as 3, the index plus one.
            config.cboDisplayIntensity.SelectedIndex = 2
            raise(config.butSendMeterData, "OnClick")
            Assert.Equal("Send Complete", config.txtConfigStatus.Text)
            Assert.Equal(3, meter.Registers()(23))
        End Using
    End Sub

    <Fact>
    Public Sub Send_Meter_Data_to_a_batch_meter_lands_while_no_batch_runs()
        ' PD6310 (type index 5) as shipped.
        Using meter = MeterLink.Start("Meter Data\Meter7__Default_file__.dft")
            start_program(meter, 247)
            configure(5)
            Dim config As MVConfig = MyProject.Forms.MVConfig
            config.cboDisplayIntensity.SelectedIndex = 2
            raise(config.butSendMeterData, "OnClick")
            Assert.Equal("Send Complete", config.txtConfigStatus.Text)
            Assert.Equal(3, meter.Registers()(23))

            ' A batch is started on the meter through send_command. The next send is refused and
            ' register 23 keeps the 3 from the first send.
            ActiveData(get_dataframe_index("Batch Start")).ByteValue(0) = 1
            Assert.Equal("Ok", MyProject.Forms.MVStartup.send_command(1, "Batch Start"))
            config.cboDisplayIntensity.SelectedIndex = 4
            raise(config.butSendMeterData, "OnClick")
            Assert.Equal("Error: Batch is running", config.txtConfigStatus.Text)
            Assert.Equal(3, meter.Registers()(23))
        End Using
    End Sub

    <Fact>
    Public Sub Send_Meter_Data_to_a_meter_with_a_password_unlocks_it_for_the_send()
        Using meter = MeterLink.Start(PD6300, 247, "--password 1234")
            start_program(meter, 247)
            configure(4)
            Dim config As MVConfig = MyProject.Forms.MVConfig
            config.cboDisplayIntensity.SelectedIndex = 2
            raise(config.butSendMeterData, "OnClick")
            Dim password As MVPassword = MyProject.Forms.MVPassword
            Assert.True(password.Visible)
            Assert.True(password.txtPassword_1.Enabled And password.txtPassword_2.Enabled And password.txtPassword_3.Enabled)

            password.txtPassword_1.Text = "4321"
            raise(password.butUnlock, "OnClick")
            ' A wrong password in one box fails, and register 23 keeps 8, the default intensity.
            ' All three boxes with 1234 unlock it, and the send then completes once.
            Assert.Equal("Password has FAILED to unlock", config.txtConfigStatus.Text)
            Assert.Equal(8, meter.Registers()(23))

            password.txtPassword_1.Text = "1234"
            password.txtPassword_2.Text = "1234"
            password.txtPassword_3.Text = "1234"
            raise(password.butUnlock, "OnClick")
            Assert.False(password.Visible)
            Assert.Equal("Password restored", config.txtConfigStatus.Text)
            ' One send: no other password's block runs it again after the form has closed.
            Assert.Equal("Sending meter data  -  Complete", MyProject.Forms.frmActStat.txtActStatus.Text)
            Assert.Equal(3, meter.Registers()(23))
        End Using
    End Sub

    <Fact>
    Public Sub Cutoff_is_read_and_sent_in_auto_mode_the_manual_outputs_only_in_manual_mode()
        Using meter = MeterLink.Start(dft_with(PD6000, 71, BitConverter.GetBytes(3.0F)))
            start_program(meter, 247)
            configure(0)
            Dim config As MVConfig = MyProject.Forms.MVConfig
            Assert.Equal(3.0F, CSng(config.txtCutoff.Text))
            config.txtCutoff.Text = "2"
            raise(config.txtCutoff, "OnLeave")
            ActiveData(get_dataframe_index("Array M2")).ByteValue(0) = 1
            raise(config.butSendMeterData, "OnClick")
            Assert.Equal("Send Complete", config.txtConfigStatus.Text)
            Dim regs As Dictionary(Of Integer, Integer) = meter.Registers()
            ' The Single spans two registers, 71 the low word and 72 the high. Joining them gives
            ' the four bytes that ToSingle reads, here 2.0 after the entry of "2".
            Assert.Equal(2.0F, BitConverter.ToSingle(BitConverter.GetBytes(regs(71) Or (regs(72) << 16)), 0))
            ' Array M2 was set to 1, yet register 55 stays 0: in auto mode the manual outputs are
            ' not sent.
            Assert.Equal(0, regs(55))
        End Using
    End Sub

    <Fact>
    Public Sub Force_and_Auto_switch_the_meters_outputs()
        Using meter = MeterLink.Start(PD6300)
            start_program(meter, 247)
            configure(4)
            Dim config As MVConfig = MyProject.Forms.MVConfig
            raise(MVUtilities.radRelayOnOff(1), "OnClick")
            raise(config.butForceManual, "OnClick")
            ' Force Manual sets register 70 to 1 and writes the outputs, 55 set and 54 not, after
            ' relay 2's switch was clicked. Force Auto puts 70 back to 0.
            Assert.Equal(1, meter.Registers()(70))
            Assert.Equal(0, meter.Registers()(54))
            Assert.Equal(1, meter.Registers()(55))

            raise(config.butForceAuto, "OnClick")
            Assert.Equal(0, meter.Registers()(70))
        End Using
    End Sub

    <Fact>
    Public Sub Count_direction_and_count_down_start_go_to_the_meter()
        Using meter = MeterLink.Start(PD6300)
            start_program(meter, 247)
            configure(4)
            Dim config As MVConfig = MyProject.Forms.MVConfig
            ' The first click goes at the next tick of tmrGPDelay.
            raise(config.radTotalCountDown, "OnClick")
            Assert.True(pump_until(Function() meter.Registers()(146) = 1, 20))
            config.txtTCountDownStart.Text = "250"
            raise(config.txtTCountDownStart, "OnLeave")
            ' tmrGPDelay sends the start once the edit has settled.
            Assert.True(pump_until(Function() meter.Registers().ContainsKey(2026), 20))
            Assert.Equal(1, meter.Registers()(2026))
            ' Registers 150 and 151 are each cut to 16 bits and joined low word first into the
            ' Single's four bytes.
            Dim start() As Byte = BitConverter.GetBytes(CUShort(meter.Registers()(150))).Concat(BitConverter.GetBytes(CUShort(meter.Registers()(151)))).ToArray()
            Assert.Equal(250.0F, BitConverter.ToSingle(start, 0))
        End Using
    End Sub

    <Fact>
    Public Sub Factory_defaults_move_the_link_to_the_factory_settings_and_read_the_meter_again()
        Using meter = MeterLink.Start(PD6300, 5)
            start_program(meter, 5)
            configure(4)
            Dim config As MVConfig = MyProject.Forms.MVConfig
            config.cboDisplayIntensity.SelectedIndex = 2
            raise(config.butSetFactDefs, "OnClick")
            raise(MyProject.Forms.frmActStat.butOK, "OnClick")
            ' After factory defaults the link follows the meter to address 247 in both the state
            ' and the Connection screen. The data is read again, so intensity shows the meter's 8
            ' instead of the chosen 3.
            Assert.Equal(CByte(247), MVUtilities.MVStartupState.MeterAddr)
            Assert.Equal("247", MyProject.Forms.SerialSupport.cboMeterID.Text)
            Assert.Equal("Data loaded from meter", config.txtConfigStatus.Text)
            Assert.Equal("8", config.cboDisplayIntensity.Text)
        End Using
    End Sub

End Class
