Partial Module MVUtilities

    ''' <summary>
    ''' Runs once from MVStartup_Load: names and files, the saved start-up state (factory link
    ''' values on the first run), the monitor colours, the meter types and the register table,
    ''' and the saved meter type selected again.
    ''' </summary>
    Public Sub AppInit()
        Dim i As Integer

        AppPath = Application.StartupPath
        MVPAppName = MVStartup.lblStartname.Text
        LogoFileName = IO.Path.DirectorySeparatorChar & "Resources" & IO.Path.DirectorySeparatorChar & "Logo.png"
        IconFileName = "AppIcon.ico"

        FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary)
        Try
            FileGet(4, MVStartupState)
        Catch ex As Exception
            ' First run: the file was empty, so the meter's factory link settings apply.
            MVStartupState = New MVSTART_UP
            MVStartupState.MeterAddr = 247
            MVStartupState.BaudRate = 5
            MVStartupState.Parity = 3
            MVStartupState.CharTO = 10
            MVStartupState.XmitDelay = 50
            MVStartupState.LastLogFile = "USE_DEFAULTS"
            MVStartupState.MeterTypeMask = PG.PD6000
        End Try
        FileClose(4)
        If MVStartupState.LogInterval < 1 Then MVStartupState.LogInterval = 1
        If MVStartupState.Items Is Nothing OrElse MVStartupState.Items.Length < 3 Then MVStartupState.Items = New Byte() {255, 255, 255}
        If MVStartupState.Tags Is Nothing OrElse MVStartupState.Tags.Length < 3 Then MVStartupState.Tags = New String() {"", "", ""}
        If MVStartupState.Units Is Nothing OrElse MVStartupState.Units.Length < 3 Then MVStartupState.Units = New String() {"", "", ""}
        If MVStartupState.ItemColor Is Nothing OrElse MVStartupState.ItemColor.Length < 4 Then ReDim MVStartupState.ItemColor(3)
        CurrentMeterAddr = MVStartupState.MeterAddr
        If MVStartupState.LastIconName <> IconFileName Then
            write_desktop_icon()
            MVStartupState.LastIconName = IconFileName
        End If

        For i = 0 To 3
            If MVStartupState.ItemColor(i) = 0 Then MVStartupState.ItemColor(i) = Color.Red.ToArgb()
            MonitorColors(i) = Color.FromArgb(MVStartupState.ItemColor(i))
        Next
        ReDim MonCustomData.Tags(2)
        ReDim MonCustomData.Units(2)
        ReDim MonCustomData.Items(2)
        ReDim MonCustomData.ItemColor(3)

        init_template()

        For i = 0 To MeterTypeArray.Length - 1
            If MeterTypeArray(i).MeterTypeMask = MVStartupState.MeterTypeMask Then
                MVStartup.cboMeterType.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs each time the start window is shown: clears the request flags and countdowns left by
    ''' the configure and monitor windows.
    ''' </summary>
    Public Sub init_constants()
        ErrorAction = ERROR_ACTION.EA_NONE
        GPDelay = 0
        SendCountUpDnTO = 0
        SendTotUpDownCount = 0
        WFSendCount = False
        check_mon_PW = False
        ChangeFromMonitor = False
        CommCheckisOpen = False
        CommCheckfromMonitor = False
        MVPFactDefsCmd = False
        SendDataPWFlag = 0
        WhichMonPW = 0
    End Sub

End Module
