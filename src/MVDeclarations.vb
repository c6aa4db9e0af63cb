Partial Module MVUtilities

    Public Const METER_OP_AOUT_CH3 As Integer = 16

    ' Relay, input and output panels, made by build_panels
    Public panRelay(7), panPreclose(7), panFailSafe(7), panRelayCntrl(7), panDOCntrl(7), panRelayStatus(7) As Panel
    ''' <summary>
    ''' Every array declared with bound 7 here and in the next lines holds eight elements, indexes 0
    ''' to 7.
    ''' </summary>
    Public lblRelayPan(7), lblRelayCntrl(7), lblDOCntrl(7), lblDigIn(7), lblDigOut(7), lblRelayStatus(7) As Label
    Public cboRelAssign(7), cboRelAction(7), cboInBreak(7), cboDigIn(7), cboDigOut(7) As ComboBox
    Public radPCOn(7), radPCOff(7), radFSOn(7), radFSOff(7), radRelayOnOff(7), radDOOnOff(7) As RadioButton
    ''' <summary>
    ''' In txtSetPoint and txtRelPrec, element 0 is R1, so the monitor's "Preclose R2" value goes to
    ''' element 1.
    ''' </summary>
    Public txtRelPrec(7), txtSetPoint(7), txtResetPoint(7), txtSample(7), txtOnDelay(7), txtOffDelay(7) As TextBox
    ''' <summary>
    ''' The bound 103 gives 104 labels, indexes 0 to 103.
    ''' </summary>
    Public lblRelays(103) As Label
    Public lblFKey(3) As Label
    Public cboFKey(3) As ComboBox
    Public RelayResetOn(7) As Boolean
    Public PanelExists As Boolean
    Public LabelPresetIndex As Integer

    ' Combo lists and their translate tables, filled by init_cbo and init_Func_DIO_arrays
    Public firstStr(), secondStr(), thirdStr(), firstMonStr(), secondMonStr(), relayStr(), alarmStr(), menuStr() As String
    Public forceOnStr(), SDfirstStr(), SDsecondStr(), smallDispExtStr(), WorkStr(), PrintList() As String
    Public firstValue(), secondValue(), thirdValue(), relayValue(), alarmValue(), menuValue(), forceOnValue() As Byte
    Public SDfirstValue(), SDsecondValue(), firstList(), relayList() As Byte
    Public DisplayXlate(), SDDisplayXlate(), AOutSrcXlate(), DigIMBXlate(), DigOMBXlate(), FKeyMBXlate(), AoutDPList() As Byte
    ''' <summary>
    ''' This is a jagged array: eight separate Byte arrays, each of which must be created before
    ''' use.
    ''' </summary>
    Public RelayDPList(7)() As Byte

    Public ErrorAction As Integer
    Public IntSfwrRev, StartDataIndex, SendDataPWFlag, WhichMonPW, SendTotUpDownCount As Integer
    Public SendCountUpDnTO As Integer
    Public GPDelay, PassWordTO, MonStatusTO, FuncRHTIndex, Last8th16th, LastItem As Integer
    Public XmitDelay, CharTO, ScreenWidth, ScreenHeight, ROnlyRegisters As Integer
    Public DigIOCount, MeterOption, LastCH1AoutSrc, LastCH2AoutSrc, LastCH3AoutSrc As Byte
    Public LastCHARateDP, LastCHATotalDP, LastCHAGTotalDP, LastCHBTotalDP, LastCHBGTotalDP, LastPV2DP As Byte
    Public LastCH1AoutO1, LastCH1AoutO2, LastCH2AoutO1, LastCH2AoutO2, LastCH3AoutO1, LastCH3AoutO2 As String
    Public LastDiameter, LastLength, CHBLastDiameter, CHBLastLength As String
    ''' <summary>
    ''' LogoFileName is added straight after Application.StartupPath with no separator. IconFileName
    ''' is read from the Resources folder. MVPAppName appears in the default daily log file name and
    ''' in the log dialog filter.
    ''' </summary>
    Public MVPAppName, LogoFileName, IconFileName, AppPath As String
    ''' <summary>
    ''' monitor_comm_check sets CommCheckisOpen but never clears it. It calls check_meter_connection
    ''' only when ComPortReady is True.
    ''' </summary>
    Public WFSendCount, NoNumPtsFix, MVPFactDefsCmd, ComPortReady, CommCheckisOpen, CommCheckfromMonitor As Boolean
    ''' <summary>
    ''' ChangeFromMonitor is True only while the config dropdowns are filled from ActiveData.
    ''' </summary>
    Public ChangeFromMonitor, check_mon_PW, PriFisrtKey, PriVFisrtKey, PV2FisrtKey, PV2VFisrtKey As Boolean
    Public MonitorColors(3) As Color
    Public MonCustomData As MONITOR_CUST
    Public MeterTypeArray() As METER_TYPES
    Public GridCellBackup As Object

End Module
