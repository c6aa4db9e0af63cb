' Shared enums, structures and module-level state for the meter utility, plus helpers for the
' serial settings screen and for waiting. MVStartupState holds the saved settings;
' setup_serial_screen copies them into the temp working fields and onto the SerialSupport form,
' adjusting it for a USB or serial link. Many enums are bit masks: MF's type and feature bits are
' combined with Or to build the PG print groups. The two wait routines spin on a module counter
' that the loop itself never changes, so another handler must bring it to zero.
Option Strict Off
Option Explicit On
Module MVUtilities

    Public Enum SEND_MODE
        SM_DATA = 1
        SM_MANUAL
        SM_AUTO
        SM_TARE
        SM_TARE_B
        SM_TARE_RESET
        SM_TOTAL_RESET
        SM_GTOTAL_RESET
        SM_CHB_TOTAL_RESET
        SM_CHB_GTOTAL_RESET
        SM_TOTAL_DIR_AND_COUNT
        SM_CLEAR
    End Enum

    ''' <summary>
    ''' Each member is a distinct power of two, so several can be combined with Or into one value,
    ''' e.g. SC_TOT_DIR Or SC_GTOT_DIR = 17.
    ''' </summary>
    Public Enum SEND_COUNT
        SC_TOT_DIR = 1
        SC_CHB_TOT_DIR = 2
        SC_TOT_START_VALUE = 4
        SC_CHB_TOT_START_VAL = 8
        SC_GTOT_DIR = 16
        SC_CHB_GTOT_DIR = 32
        SC_GTOT_START_VALUE = 64
        SC_CHB_GTOT_START_VAL = 128
    End Enum

    Public Enum SEND_OVRD
        NONE = 0
        TOT_UP_DOWN_OVRD = 1
    End Enum
    Public Enum FN
        DEF_FILE = 1
        CFG_FILE
        INI_FILE
        BIN_FILE
        CUST_FILE
    End Enum

    Public Enum READ_WRITE
        RW_READONLY = 0
        RW_WRITEONLY
        RW_READWRITE
    End Enum

    Public Enum ERROR_ACTION
        EA_NONE = 0
        EA_CLOSE
        EA_RETRY
    End Enum

    Public Enum DATA_TYPES
        DT_BOOL = 1
        DT_BYTE
        DT_ULONG
        DT_LONG
        DT_UINT
        DT_INT
        DT_FLOAT
        DT_STRING
        DT_CHAR
        DT_NONE
    End Enum

    Public Enum PROC_TYPE
        PT_NONE = 0
        PT_FIX_RATE_DP
        PT_FIX_TOTAL_DP
        PT_FIX_GTOTAL_DP
        PT_INPUTMODE_DP
        PT_TABLES_16
        PT_TABLES_8
    End Enum

    Public Enum WHICH_DP
        RATE_DP = 0
        TOTAL_DP
        GTOTAL_DP
    End Enum
    Public Enum MON_PW
        MPW_TARE = 0
        MPW_RTOTAL
        MPW_RGTOTAL 'read actual grand total per channel structure
    End Enum

    ''' <summary>
    ''' Enumerates the Meter Types selected in the config screen.
    ''' The values are the index of the types listed in the combo box and must be at 0 based for the index
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum METER_TYPE_CBO
        ''' <summary>
        ''' The order here must match the combo box entries, because a member's value is used
        ''' directly as the combo index.
        ''' </summary>
        MT_PD6000 = 0
        MT_PD6001
        MT_PD6060
        MT_PD6100
        MT_PD6200
        MT_PD6210
        MT_PD6300
        MT_PD6310
        MT_PD7000
        MT_PDD6000
        MT_PD6400
        MT_PD6500
        MT_PD6262
        MT_PD6272
        MT_PD6363
        MT_PD6373
        MT_PD6465
    End Enum

    ''' <summary>
    ''' Counts from 0 in declaration order, so MI_PULSEBATCH is 6.
    ''' </summary>
    Public Enum METER_TYPE
        MI_PROC = 0
        MI_PROCTOT
        MI_PULSETOT
        MI_DUALPROC
        MI_STRAIN
        MI_PROCBATCH
        MI_PULSEBATCH
    End Enum

    ''' <summary>
    ''' Meter models
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum METER_MODEL
        ''' <summary>
        ''' The values are the model numbers themselves, not indexes; MM_PDD6000 shares 6000 with
        ''' MM_PD6000, so converting 6000 back to a name yields either member.
        ''' </summary>
        MM_PD6000 = 6000
        MM_PD6001 = 6001
        MM_PD6060 = 6060
        MM_PD6100 = 6100
        MM_PD6200 = 6200
        MM_PD6210 = 6210
        MM_PD6300 = 6300
        MM_PD6310 = 6310
        MM_PD7000 = 7000
        MM_PDD6000 = 6000
        MM_PD6400 = 6400
        MM_PD6500 = 6500
        MM_PD6262 = 6262
        MM_PD6272 = 6272
        MM_PD6363 = 6363
        MM_PD6373 = 6373
        MM_PD6465 = 6465
    End Enum

    ''' <summary>
    ''' Meter types based on old PDC Type bits
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum MF
        ''' <summary>
        ''' The low byte, selected by TypeMask (&amp;HFF), holds the measurement type bits; the high
        ''' byte, selected by FeatureMask (&amp;HFF00), holds feature bits such as b_TOTAL and
        ''' b_BATCH.
        ''' </summary>
        b_PV = &H1S
        b_PROC = &H2S
        b_PULSE = &H4S
        b_STRAIN = &H8S
        b_TEMP = &H10S
        b_DUAL = &H20S
        TypeMask = &HFFS
        b_TOTAL = &H100S
        b_BATCH = &H200S
        b_PV2 = &H400S
        b_CURRENT = &H800S
        b_VOLTAGE = &H1000S
        b_DUAL_HVI = &H2000S
        b_FEET_INCH = &H4000S
        FeatureMask = &HFF00
    End Enum
    ''' <summary>
    '''     Process Groups for Printout
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum PG
        PD_NONE = 0
        ''' <summary>
        ''' Each group is the Or of its MF bits; for example PD6000 = &amp;H1 Or &amp;H400 Or
        ''' &amp;H800 Or &amp;H1000 = &amp;H1C01.
        ''' </summary>
        PD6000 = (MF.b_PV Or MF.b_PV2 Or MF.b_CURRENT Or MF.b_VOLTAGE)
        PD6001 = (MF.b_PV Or MF.b_PV2 Or MF.b_CURRENT Or MF.b_VOLTAGE Or MF.b_FEET_INCH)
        PD6002 = (MF.b_PROC Or MF.b_TOTAL Or MF.b_PV2 Or MF.b_CURRENT Or MF.b_VOLTAGE)
        PD6200 = (MF.b_PROC Or MF.b_TOTAL Or MF.b_PV2 Or MF.b_CURRENT Or MF.b_VOLTAGE)
        PD6100 = (MF.b_STRAIN Or MF.b_PV2)
        PD6300 = (MF.b_PULSE Or MF.b_TOTAL)
        PD7000 = (MF.b_TEMP)
        PD6060 = (MF.b_PROC Or MF.b_DUAL Or MF.b_CURRENT Or MF.b_VOLTAGE)
        PD6262 = (MF.b_PROC Or MF.b_DUAL Or MF.b_TOTAL Or MF.b_CURRENT Or MF.b_VOLTAGE)
        PD6360 = (MF.b_PULSE Or MF.b_DUAL)
        PD6363 = (MF.b_PULSE Or MF.b_DUAL Or MF.b_TOTAL)
        PD6500 = (0)
        PD6400 = (MF.b_PROC Or MF.b_DUAL Or MF.b_CURRENT Or MF.b_VOLTAGE Or MF.b_DUAL_HVI)
        PD6465 = (0)
        PDD6200 = (MF.b_PROC Or MF.b_TOTAL Or MF.b_PV2 Or MF.b_CURRENT Or MF.b_VOLTAGE)
        PD6110 = (MF.b_STRAIN Or MF.b_BATCH Or MF.b_PV2)
        PD6210 = (MF.b_PROC Or MF.b_TOTAL Or MF.b_BATCH Or MF.b_CURRENT Or MF.b_VOLTAGE)
        PD6310 = (MF.b_PULSE Or MF.b_TOTAL Or MF.b_BATCH)
        PD6272 = (MF.b_PROC Or MF.b_DUAL Or MF.b_TOTAL Or MF.b_BATCH Or MF.b_CURRENT Or MF.b_VOLTAGE)
        PD6373 = (MF.b_PULSE Or MF.b_DUAL Or MF.b_TOTAL Or MF.b_BATCH)
        ' ''ALL
        AllModels = (MF.TypeMask)
        BYPASS = &HFFFE
        PV2 = &H400S
        ' ''ALL minus temp
        noTEMP = (MF.TypeMask And Not (MF.b_TEMP))
        noSTARIN = (MF.TypeMask And Not (MF.b_STRAIN))
        noTEMP_noSTRN = (MF.TypeMask And Not (MF.b_TEMP Or MF.b_STRAIN))
        noTEMP_noSTRN_noPULSE = (MF.TypeMask And Not (MF.b_TEMP Or MF.b_STRAIN Or MF.b_PULSE))
        noTEMP_noSTRN_noDUAL = (MF.TypeMask And Not (MF.b_TEMP Or MF.b_STRAIN Or MF.b_DUAL))
        noTEMP_noDUAL = (MF.TypeMask And Not (MF.b_TEMP Or MF.b_DUAL))
        noTEMP_noPULSE = (MF.TypeMask And Not (MF.b_TEMP Or MF.b_PULSE))
        ' ''
        PULSE = (MF.b_PULSE)
        STRAIN = (MF.b_STRAIN)
        DUAL = (MF.b_DUAL)
        DUAL_PULSE = (MF.b_DUAL Or MF.b_PULSE)
        BATCH = (MF.b_BATCH)
        TOTAL = (MF.b_TOTAL)
        FeetInch = (MF.b_FEET_INCH)
    End Enum

    ''' <summary>
    ''' Values 0 to 5 give a literal number of decimal places; the higher members name which setting
    ''' supplies the decimal point instead.
    ''' </summary>
    Public Enum DP_PLACES
        DPP_0 = 0
        DPP_1 = 1
        DPP_2 = 2
        DPP_3 = 3
        DPP_4 = 4
        DPP_5 = 5
        DPP_RATE = 6
        DPP_TOTAL = 7
        DPP_GTOTAL = 8
        DPP_RELAY = 9
        DPP_PV2 = 10
        DPP_SCALE_INP = 11
        DPP_AOUT_DISP = 12
        DPP_AOUT_OUTPUT = 13
        DPP_DIAM_LEN = 14
        DPP_CHB = 15
        DPP_CHC = 16
        DPP_CHB_TOTAL = 17
        DPP_CHB_GTOTAL = 18
        DPP_RELAY1 = 19
        DPP_RELAY2 = 20
        DPP_RELAY3 = 21
        DPP_RELAY4 = 22
        DPP_RELAY5 = 23
        DPP_RELAY6 = 24
        DPP_RELAY7 = 25
        DPP_RELAY8 = 26
        DPP_PRECLOSE = 27
        DPP_NODP = 28
        DPP_NONE = 29
    End Enum

    Public Enum RM
        RM_2 = &H1
        RM_3 = &H2
        RM_4 = &H4
        RM_20 = 20
        ''' <summary>
        ''' Composite members are the Or of the single members, so RM_2_3 = &amp;H1 Or &amp;H2 = 3.
        ''' </summary>
        RM_2_3 = (RM_2 Or RM_3)
        RM_2_3_20 = (RM_2_3 Or RM_20)
        RM_3_4 = (RM_3 Or RM_4)
        RM_4_20 = (RM_4 Or RM_20)
        RM_3_20 = (RM_3 Or RM_20)
        RM_3_4_20 = (RM_3 Or RM_4 Or RM_20)
        RM_ALL = (RM_2_3_20)
        RM_NONE = 0
    End Enum

    Public Enum DP_RELAY_SPECS
        DPRS_NONE = 0
        DPRS_SETP
        DPRS_RESETP
    End Enum

    Public Enum CHAN_DEF
        CHAN_A = 1
        CHAN_B
    End Enum

    Public Enum PRT_SRC
        ACT_DATA = 0
        SCREEN_TEXT
        ACT_ARRAY
    End Enum

    ''' <summary>
    ''' Marked Serializable so the whole startup record can be written and read back as one object;
    ''' the array members are unsized here.
    ''' </summary>
    <Serializable()> Public Structure MVSTART_UP
        Dim MeterAddr As Byte
        Dim SerPort As String
        Dim BaudRate As Integer
        Dim Parity As Integer
        Dim XmitDelay As Integer
        Dim CharTO As Integer
        Dim MeterTypeMask As Integer
        Dim MonitorUpdateRate As Integer
        Dim LastMeterTypeMask As Integer
        Dim LastProcLevelMode As Integer
        Dim LastTotalMode As Integer
        Dim LastFile As String
        Dim LastExcelFile As String
        Dim Tags() As String
        Dim Units() As String
        Dim Items() As Byte
        Dim ItemColor() As Integer
        Dim LastLogFile As String
        Dim LogInterval As Byte
        Dim LogUnits As Byte
        Dim LogOn As Boolean
        Dim RelayDIOCount As Byte
        Dim LastRelayDIOCount As Integer
        Dim LastIconName As String
        Dim LastCustFileName As String

    End Structure
    ''' <summary>
    ''' The saved settings that setup_serial_screen reads when the serial screen is filled.
    ''' </summary>
    Public MVStartupState As MVSTART_UP

    ''' <summary>
    ''' Describes one meter register: its address, data format, extra processing, access mode,
    ''' limits, decimal places and how it is shown and printed.
    ''' </summary>
    Public Structure MV_TEMPLATE
        Dim Name As String
        Dim Register As Integer
        Dim DataFormat As DATA_TYPES
        Dim SecProcess As PROC_TYPE
        Dim ReadWrite As READ_WRITE
        Dim DispObj As Control
        Dim DefaultValue As String
        Dim Minvalue As Single
        Dim Maxvalue As Single
        Dim DPPLaces As Byte
        Dim RegMap As RM
        Dim TooTip As String
        Dim PrintLabel As String
        Dim UnitsLabel As String
        Dim PrintGroup As PG
        Dim PrintSource As PRT_SRC
        Dim AddCRLF As Boolean
    End Structure

    ''' <summary>
    ''' Pairs a register with its value as text and as raw bytes.
    ''' </summary>
    Public Structure MV_DATA
        Dim Register As Integer
        Dim StrValue As String
        Dim ByteValue() As Byte
    End Structure

    Public Structure METER_TYPES
        Dim PDCModel As String
        Dim PrivLableName As String
        Dim MeterSelIndex As Integer
        Dim MeterTypeMask As Integer
    End Structure

    ''' <summary>
    ''' Serializable like MVSTART_UP, and holds the same monitor tag, unit, item and colour arrays
    ''' together with a meter type mask.
    ''' </summary>
    <Serializable()> Public Structure MONITOR_CUST
        Dim MeterTypeMask As Integer
        Dim Tags() As String
        Dim Units() As String
        Dim Items() As Byte
        Dim ItemColor() As Integer
    End Structure


    ''' <summary>
    ''' Working copies of the serial settings, filled from MVStartupState by setup_serial_screen.
    ''' </summary>
    Public tempMeterAddr As Byte, tempSerPort As String, tempBaudRate As Integer, tempParity As Integer
    Public tempXmitDelay As Integer, tempCharTO As Integer, tempMonitorUpdateRate As Integer
    ''' <summary>
    ''' end_delay is a UInt16, so comm_end_delay can only store timeouts from 0 to 65535; a value
    ''' outside that range raises an overflow when assigned.
    ''' </summary>
    Public end_delay As UInt16, CurrentMeterAddr As Byte
    Public MeterConnected As Boolean
    Public Gen10ms_TO As Integer
    Public USBConnect As Boolean

    ''' <summary>
    ''' Fills the temp fields and the SerialSupport form from MVStartupState, then shows or hides
    ''' the COM port controls depending on whether the link is USB.
    ''' </summary>
    Public Sub setup_serial_screen()

        tempMeterAddr = MVStartupState.MeterAddr
        CurrentMeterAddr = MVStartupState.MeterAddr
        tempSerPort = MVStartupState.SerPort
        tempBaudRate = MVStartupState.BaudRate
        tempParity = MVStartupState.Parity
        tempXmitDelay = MVStartupState.XmitDelay
        tempCharTO = MVStartupState.CharTO
        tempMonitorUpdateRate = MVStartupState.MonitorUpdateRate

        ' Meter addresses start at 1 while combo indexes start at 0, so address 1 selects the
        ' first entry.
        set_cbo_index(SerialSupport.cboMeterID, MVStartupState.MeterAddr - 1)
        ' BaudRate, Parity and MonitorUpdateRate are stored as combo indexes, not as the literal
        ' rate or parity.
        SerialSupport.cboBaudRate.SelectedIndex = MVStartupState.BaudRate
        SerialSupport.cboParity.SelectedIndex = MVStartupState.Parity
        ' Option Strict Off lets these Integer values be assigned straight to the Text properties.
        SerialSupport.txtXmitDelay.Text = MVStartupState.XmitDelay
        SerialSupport.txtCharTO.Text = MVStartupState.CharTO
        SerialSupport.cboMonitorScanRate.SelectedIndex = MVStartupState.MonitorUpdateRate

        ''adjust screen for USB connections.


        If USBConnect Then
            SerialSupport.Visible = True
            SerialSupport.Enabled = True
            SerialSupport.lblComPort.Visible = False
            SerialSupport.butRefreshPortList.Visible = False
            SerialSupport.butRefreshPortList.Enabled = False
            SerialSupport.cboComPort.Visible = False
            SerialSupport.cboComPort.Enabled = False
            SerialSupport.lblSerialsettings.Text = "   Meter USB   "
            SerialSupport.lblUSBisConn.Visible = True
            SerialSupport.butOK.Enabled = True
            SerialSupport.panConnectDot.BackColor = Color.Green
            SerialSupport.lblConnectStatus.ForeColor = Color.Black
            SerialSupport.lblConnectStatus.Text = "Connected"
            SerialSupport.butReadMeterSerialSettings.Enabled = False


        Else
            SerialSupport.panCOMParams.Enabled = True
            SerialSupport.lblComPort.Visible = True
            SerialSupport.butRefreshPortList.Visible = True
            SerialSupport.butRefreshPortList.Enabled = True
            SerialSupport.cboComPort.Visible = True
            SerialSupport.cboComPort.Enabled = True
            SerialSupport.lblSerialsettings.Text = "Serial Settings"
            SerialSupport.lblUSBisConn.Visible = False
            SerialSupport.butReadMeterSerialSettings.Enabled = True
            ' On a serial link, OK is enabled only while a meter is connected.
            If MeterConnected Then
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

        End If
    End Sub

    ''' <summary>
    ''' Detaches tstControl from frameControl; if the removal throws, the exception is not passed on
    ''' and the control's text is set to "Error".
    ''' </summary>
    Public Sub remove_control(ByRef frameControl As Control, ByRef tstControl As Control)
        Try
            frameControl.Controls.Remove(tstControl)
        Catch e As Exception
            tstControl.Text = "Error"
        End Try
    End Sub

    ''' <summary>
    ''' Blocks the caller until end_delay reaches zero while still pumping window messages. A
    ''' timeout of 0 returns at once; otherwise the wait ends only when code run during DoEvents
    ''' clears end_delay.
    ''' </summary>
    Public Sub comm_end_delay(ByVal timeOut As Integer)
        end_delay = timeOut
        While (end_delay <> 0)
            ' DoEvents keeps the form responsive but also lets other event handlers run, including
            ' ones that call back into this module, before the wait finishes.
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Works like comm_end_delay but waits on Gen10ms_TO, an Integer, so any Integer timeout can be
    ''' stored; a nonzero value waits until another handler sets it to zero.
    ''' </summary>
    Public Sub TO_wait(ByVal timeOut As Integer)
        Gen10ms_TO = timeOut
        While (Gen10ms_TO <> 0)
            Application.DoEvents()
        End While
    End Sub

End Module
