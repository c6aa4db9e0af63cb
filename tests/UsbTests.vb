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

    <Fact>
    Public Sub Meter_jobs_run_over_the_USB_drive()
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(root, "stubs", "MeterSim"))
            root = IO.Path.GetDirectoryName(root.TrimEnd(IO.Path.DirectorySeparatorChar))
        Loop
        Dim sim As String = IO.Path.Combine(root, "stubs", "MeterSim")
        Dim name As String = Guid.NewGuid().ToString("N")
        Dim drive As String = IO.Path.Combine(IO.Path.GetTempPath(), "MACOMM-" & name)
        Dim image As String = IO.Path.Combine(IO.Path.GetTempPath(), name & ".img")
        Dim dump As String = IO.Path.Combine(IO.Path.GetTempPath(), name & ".txt")
        ' A PD6300 (type index 4): the start window's type comes from the meter.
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
            MyProject.Forms.MVStartup.Show()
            Assert.True(pump_until(Function() MyProject.Forms.MVStartup.txtStatus.Text = "USB Connected", 30))
            Assert.Equal("USB Connection", MyProject.Forms.MVStartup.ToolStripMenuItem1.Text)
            Assert.True(pump_until(Function() Not USBSupport.CheckMeterType, 30))

            MyProject.Forms.MVStartup.cmdConfig.PerformClick()
            Assert.Equal("Data from Meter", MyProject.Forms.MVConfig.txtDataFileName.Text)
            Assert.Equal(4, MyProject.Forms.MVStartup.cboMeterType.SelectedIndex)

            Dim index As Integer = MVUtilities.get_dataframe_index("DisplayIntensity")
            MVUtilities.ActiveData(index).ByteValue(0) = 5
            Assert.Equal("Ok", MyProject.Forms.MVStartup.send_block_data(1, "DisplayIntensity"))
            Assert.Contains("23=5", IO.File.ReadAllLines(dump))
        Finally
            watchdog.Dispose()
            MyProject.Forms.MVConfig.Visible = False
            If Not meter.HasExited Then meter.Kill()
            meter.WaitForExit()
            run("sh", String.Format("""{0}"" --remove ""{1}""", IO.Path.Combine(sim, "usb-drive.sh"), drive))
            IO.Directory.Delete(drive, True)
            IO.File.Delete(image)
            IO.File.Delete(dump)
            ' The program goes back to the serial line once the drive is gone.
            pump_until(Function() Not MVUtilities.USBConnect, 10)
            MyProject.Forms.MVStartup.Close()
        End Try
        Assert.False(MVUtilities.USBConnect)
    End Sub

End Class
