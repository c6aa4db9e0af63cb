Imports MeterView_Pro.My

''' <summary>
''' The USB link: the stand-in meter answers MODCOMM.bin on a loop-mounted drive whose mount path
''' holds MACOMM (stubs/MeterSim/usb-drive.sh, run as root).
''' </summary>
Public Class UsbTests

    Private Shared Sub run(ByVal file As String, ByVal args As String)
        Dim p As Process = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False})
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
    End Sub

    ''' <summary>
    ''' Attaches the drive with a stand-in PD6300 (type index 4: the start window's type comes from
    ''' the meter) on it, runs the job from the program's start and removes the drive again.
    ''' </summary>
    Private Shared Sub with_drive(ByVal job As Action(Of String))
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(root, "stubs", "MeterSim"))
            root = IO.Path.GetDirectoryName(root.TrimEnd(IO.Path.DirectorySeparatorChar))
        Loop
        Dim sim As String = IO.Path.Combine(root, "stubs", "MeterSim")
        Dim name As String = Guid.NewGuid().ToString("N")
        Dim drive As String = IO.Path.Combine(IO.Path.GetTempPath(), "MACOMM-" & name)
        Dim image As String = IO.Path.Combine(IO.Path.GetTempPath(), name & ".img")
        Dim dump As String = IO.Path.Combine(IO.Path.GetTempPath(), name & ".txt")
        Dim dft As String = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "Meter Data", "Meter6__Default_file__.dft")

        run("sh", String.Format("""{0}"" ""{1}"" ""{2}""", IO.Path.Combine(sim, "usb-drive.sh"), drive, image))
        Dim meter As Process = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}"" --usb ""{2}"" --dump ""{3}""",
            IO.Path.Combine(sim, "bin", "Debug", "net48", "MeterSim.exe"), dft, drive, dump)) With {.UseShellExecute = False})
        ' A link that never answers keeps the program waiting: after a minute its waits end as a
        ' comm error and any prompt is given up.
        Dim watchdog As New Timer With {.Interval = 60000, .Enabled = True}
        AddHandler watchdog.Tick, Sub()
                                      watchdog.Interval = 100
                                      MyProject.Forms.SerialSupport.CommError = 8
                                      MyProject.Forms.SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR
                                      ErrorAction = 1
                                  End Sub
        Try
            Assert.True(pump_until(Function() IO.File.Exists(IO.Path.Combine(drive, "MODCOMM.bin")), 20))
            IO.File.Delete(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "MAStartup.bin"))
            MVUtilities.MVStartupState = New MVUtilities.MVSTART_UP
            ' A new start's drive scan counter starts at 0, whatever tests before this one left.
            GetType(SerialSupport).GetField("USBScanCount", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(MyProject.Forms.SerialSupport, 0)
            job(dump)
        Finally
            watchdog.Dispose()
            If Not meter.HasExited Then meter.Kill()
            meter.WaitForExit()
            run("sh", String.Format("""{0}"" --remove ""{1}""", IO.Path.Combine(sim, "usb-drive.sh"), drive))
            IO.Directory.Delete(drive, True)
            IO.File.Delete(image)
            IO.File.Delete(dump)
            ' The program goes back to the serial line once the drive is gone.
            pump_until(Function() Not MVUtilities.USBConnect, 10)
        End Try
    End Sub

    <Fact>
    Public Sub Meter_jobs_run_over_the_USB_drive()
        with_drive(Sub(dump)
                       ' Configure pressed while the start's meter check waits for the drive.
                       Dim press As New Timer With {.Interval = 10, .Enabled = True}
                       AddHandler press.Tick, Sub()
                                                  If MyProject.Forms.SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_WF_RESPONSE Then Return
                                                  press.Dispose()
                                                  MyProject.Forms.MVStartup.cmdConfig.PerformClick()
                                              End Sub
                       MyProject.Forms.MVStartup.Show()
                       Assert.True(pump_until(Function() MyProject.Forms.MVConfig.Visible, 30))
                       Assert.Equal("USB Connection", MyProject.Forms.MVStartup.ToolStripMenuItem1.Text)
                       Assert.True(USBSupport.is_USB_connected())
                       Assert.Equal("Data from Meter", MyProject.Forms.MVConfig.txtDataFileName.Text)
                       Assert.Equal(4, MyProject.Forms.MVStartup.cboMeterType.SelectedIndex)
                       Assert.DoesNotContain("Meter connection or port setup", MyProject.Forms.MVStatus.txtStatus.Text)

                       Dim index As Integer = MVUtilities.get_dataframe_index("DisplayIntensity")
                       MVUtilities.ActiveData(index).ByteValue(0) = 5
                       Assert.Equal("Ok", MyProject.Forms.MVStartup.send_block_data(1, "DisplayIntensity"))
                       Assert.Contains("23=5", IO.File.ReadAllLines(dump))
                       MyProject.Forms.MVConfig.Visible = False
                   End Sub)
        Assert.False(MVUtilities.USBConnect)
        MyProject.Forms.MVStartup.Close()
        MyProject.Forms.MVStartup.Dispose()
    End Sub

    ''' <summary>
    ''' An error packet while retries remain: the request goes out again, not the reply. The test
    ''' answers the request file itself, in a folder that stands for the drive.
    ''' </summary>
    <Fact>
    Public Sub An_error_reply_is_retried_with_the_request()
        Dim serial As SerialSupport = MyProject.Forms.SerialSupport
        Dim drive As String = IO.Path.Combine(IO.Path.GetTempPath(), "MACOMM-" & Guid.NewGuid().ToString("N"))
        Dim file As String = IO.Path.Combine(drive, "MODCOMM.bin")
        IO.Directory.CreateDirectory(drive)
        Try
            USBSupport.set_app_ID()
            USBSupport.CommDriveLetter = drive & IO.Path.DirectorySeparatorChar
            USBSupport.USBDataBufSize = USBSupport.USB_DEF_BUF_SIZE
            ReDim USBSupport.USBDataBuf(USBSupport.USBDataBufSize)
            ' One packet to address 247: read 1 register from 10.
            USBSupport.USBDataBuf(USBSupport.USB_PAC_COUNT_INDEX) = 1
            USBSupport.USBDataBuf(USBSupport.USB_METER_ADDR_INDEX) = 247
            Array.Copy(New Byte() {3, 0, 10, 0, 1}, 0, USBSupport.USBDataBuf, USBSupport.USB_DATA_START_INDEX, 5)
            Dim request() As Byte = CType(USBSupport.USBDataBuf.Clone(), Byte())
            serial.SendStatus = SerialSupport.SEND_STATUS.SS_WF_RESPONSE
            serial.MVPXmitRetryCount = USBSupport.USB_RETRY_COUNT
            serial.MVPXmitDelay = 0
            USBSupport.USB_send_rec()
            Assert.Equal(request, IO.File.ReadAllBytes(file))

            ' The meter answers with an error packet: function 3 with &H80 added, exception code 2.
            Dim reply() As Byte = CType(request.Clone(), Byte())
            reply(USBSupport.USB_RESP_STAT_INDEX) = 1
            reply(USBSupport.USB_DATA_START_INDEX) = &H83
            reply(USBSupport.USB_DATA_START_INDEX + 1) = 2
            IO.File.WriteAllBytes(file, reply)
            For tick As Integer = 1 To 2 * USBSupport.USB_RETRY_TIME
                If serial.MVPXmitRetryCount < USBSupport.USB_RETRY_COUNT - 1 Then Exit For
                USBSupport.USB_send_rec()
            Next
            Assert.Equal(USBSupport.USB_RETRY_COUNT - 2, serial.MVPXmitRetryCount)
            Assert.Equal(request, IO.File.ReadAllBytes(file))
        Finally
            serial.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
            serial.MVPXmitRetryCount = 0
            USBSupport.CommDriveLetter = ""
            IO.Directory.Delete(drive, True)
        End Try
    End Sub

    <Fact>
    Public Sub Removing_the_drive_at_the_start_window_goes_back_to_the_serial_line()
        with_drive(Sub(dump)
                       ' The start window already on the meter's type, as the last run left it.
                       Dim n As Integer = FreeFile()
                       FileOpen(n, IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "MAStartup.bin"), OpenMode.Binary)
                       FilePut(n, New MVUtilities.MVSTART_UP With {.SerPort = "/dev/ttyUSB-gone", .MeterAddr = 247, .BaudRate = 5, .Parity = 3, .MeterTypeMask = MVUtilities.PG.PD6300})
                       FileClose(n)
                       MyProject.Forms.MVStartup.Show()
                       Assert.True(pump_until(Function() Not USBSupport.CheckMeterType, 30))
                       Assert.Equal("USB Connected", MyProject.Forms.MVStartup.txtStatus.Text)
                   End Sub)
        Assert.False(MVUtilities.USBConnect)
        Assert.Equal("Connection", MyProject.Forms.MVStartup.ToolStripMenuItem1.Text)
        Assert.Equal("", MyProject.Forms.MVStartup.txtStatus.Text)
        MyProject.Forms.MVStartup.Close()
        MyProject.Forms.MVStartup.Dispose()
    End Sub

End Class
