Imports MeterView_Pro.My

''' <summary>Start-up state: what the start window saves on closing, AppInit reads back.</summary>
Public Class StartupStateTests

    <Fact>
    Public Sub Saved_meter_type_comes_back_at_the_next_start()
        Dim StateFile As String = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "MAStartup.bin")
        ' Deleting the state file makes this start use defaults: meter type index 0 and address
        ' 247, as checked below.
        IO.File.Delete(StateFile)
        MVUtilities.MVStartupState = New MVUtilities.MVSTART_UP

        MyProject.Forms.SerialSupport.MeterPort.Close()
        MyProject.Forms.MVStartup.Show()
        Assert.Equal(0, MyProject.Forms.MVStartup.cboMeterType.SelectedIndex)
        Assert.Equal(CByte(247), MVUtilities.MVStartupState.MeterAddr)

        MyProject.Forms.MVStartup.cboMeterType.SelectedIndex = 4
        MyProject.Forms.MVStartup.Close()
        Assert.True(IO.File.Exists(StateFile))

        ' Clearing the in-memory state means index 4 at the next start can only have come from the
        ' file written on close.
        MVUtilities.MVStartupState = New MVUtilities.MVSTART_UP
        MyProject.Forms.SerialSupport.MeterPort.Close()
        MyProject.Forms.MVStartup.Show()
        Assert.Equal(4, MyProject.Forms.MVStartup.cboMeterType.SelectedIndex)
        ' The address survives the save and reload unchanged.
        Assert.Equal(CByte(247), MVUtilities.MVStartupState.MeterAddr)
        MyProject.Forms.MVStartup.Close()
        MyProject.Forms.MVStartup.Dispose()
    End Sub

    <Fact>
    Public Sub Desktop_shortcut_is_written_when_the_icon_name_changes()
        Dim StateFile As String = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "MAStartup.bin")
        ' The shortcut name comes from the label text, read before the window is shown.
        Dim shortcut As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), MyProject.Forms.MVStartup.lblStartname.Text & ".lnk")
        IO.File.Delete(StateFile)
        IO.File.Delete(shortcut)
        MyProject.Forms.SerialSupport.MeterPort.Close()
        MyProject.Forms.MVStartup.Show()
        ' With no state file, the first start writes the shortcut, its icon path under the
        ' program's folder.
        Assert.Contains("Icon=" & System.Windows.Forms.Application.StartupPath, IO.File.ReadAllText(shortcut))
        Assert.Equal("AppIcon.ico", MVUtilities.MVStartupState.LastIconName)
        MyProject.Forms.MVStartup.Close()
        MyProject.Forms.MVStartup.Dispose()

        ' The first close saved LastIconName as AppIcon.ico, so this start sees no icon name
        ' change and must not write the shortcut again.
        IO.File.Delete(shortcut)
        MyProject.Forms.SerialSupport.MeterPort.Close()
        MyProject.Forms.MVStartup.Show()
        Assert.False(IO.File.Exists(shortcut))
        MyProject.Forms.MVStartup.Close()
        MyProject.Forms.MVStartup.Dispose()
    End Sub

End Class
