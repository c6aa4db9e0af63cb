''' <summary>
''' Builds the register template (ActiveTemplate / ActiveData), the meter type table and the print
''' order. init_template runs once from AppInit, before any window touches the template.
''' </summary>
''' <remarks>
''' Table layout, by index:
'''   0 .. MaxRegisters-1                      the map: identity, then the settings from InputMode on
'''   MaxRegisters .. +ScaleRegisters-1        the calibration tables
'''   StartROnly .. EndROnly                   the read only block from "Sfwr ID"
'''   then the live values and commands, and "END_ARRAY" at TotalRegisters.
''' Blocks read or written by count are consecutive in the table and ascend in register numbers.
''' A FLOAT, LONG or ULONG entry takes two registers, every other format one.
''' </remarks>
Partial Module MVUtilities

    ' Short names for the columns of the table in build_template.
    Private Const tU As DATA_TYPES = DATA_TYPES.DT_UINT
    Private Const tI As DATA_TYPES = DATA_TYPES.DT_INT
    Private Const tF As DATA_TYPES = DATA_TYPES.DT_FLOAT
    Private Const tUL As DATA_TYPES = DATA_TYPES.DT_ULONG
    Private Const tS As DATA_TYPES = DATA_TYPES.DT_STRING
    Private Const tC As DATA_TYPES = DATA_TYPES.DT_CHAR
    Private Const tN As DATA_TYPES = DATA_TYPES.DT_NONE
    Private Const pN As PROC_TYPE = PROC_TYPE.PT_NONE
    Private Const pIM As PROC_TYPE = PROC_TYPE.PT_INPUTMODE_DP
    Private Const RO As READ_WRITE = READ_WRITE.RW_READONLY
    Private Const WO As READ_WRITE = READ_WRITE.RW_WRITEONLY
    Private Const RW As READ_WRITE = READ_WRITE.RW_READWRITE
    Private Const sD As PRT_SRC = PRT_SRC.ACT_DATA
    Private Const sT As PRT_SRC = PRT_SRC.SCREEN_TEXT
    Private Const sA As PRT_SRC = PRT_SRC.ACT_ARRAY

    ''' <summary>
    ''' Room for the table while it is built. The arrays are cut to TotalRegisters + 2 afterwards.
    ''' </summary>
    Private Const TEMPLATE_ROOM As Integer = 1023

    ''' <summary>
    ''' AppInit steps 4 to 6: the meter types, the template with its counts and default data, the
    ''' print order and the lists init_cbo has not set yet.
    ''' </summary>
    Public Sub init_template()
        Dim i As Integer

        ' Fills MeterTypeArray from the items of MVStartup.cboMeterType, so that combo box must
        ' already hold its items when init_template runs. build_template then replaces
        ' ActiveTemplate and ActiveData outright. Running init_template a second time would throw
        ' away any values already read from a meter.
        init_meter_types()
        ' Creates the register table, sets TotalRegisters, MaxRegisters, ScaleRegisters,
        ' StartROnly, EndROnly and ROnlyRegisters, and loads every default value. Anything that
        ' looks up an entry with get_dataframe_index depends on this step having run.
        build_template()
        ' Only assigns a fixed array of names. It reads nothing from the template, so its position
        ' among these calls does not matter.
        init_print_list()

        ' Rate and Modbus only, as set_relay_source_list gives a single channel without totals.
        ' set_relay_frames replaces each list once the relays are placed.
        For i = 0 To 7
            ' A new two-byte array is created for each of the eight relays, so later code can
            ' change one relay's list without changing the others. RelayDPList must have at least
            ' indexes 0 to 7.
            RelayDPList(i) = New Byte() {6, 6}
        Next

        ' The units lists of a single channel PV meter, until init_cbo sets the real ones.
        If MeterUnitsIndex_A Is Nothing Then MeterUnitsIndex_A = New Byte() {1, 20, 21, 22, 23}
        ' Each units list is set only while it is still Nothing. If init_cbo has already filled a
        ' list, that list is kept and not overwritten by these fallbacks.
        If MeterUnitsIndex_B Is Nothing Then MeterUnitsIndex_B = New Byte() {1, 1, 0}
        ' The same Nothing check applies to channel C, so a list set earlier by init_cbo survives.
        If MeterUnitsIndex_C Is Nothing Then MeterUnitsIndex_C = New Byte() {24, 25, 26, 27}
    End Sub

    ''' <summary>
    ''' One entry per item of MVStartup.cboMeterType, in the same order. PDCModel is the model as
    ''' set_meter_type_from_meter builds it from the meter, MeterSelIndex names the default file.
    ''' </summary>
    Private Sub init_meter_types()
        ' ReDim without Preserve gives 11 empty slots, 0 to 10, and drops any earlier contents.
        ' The eleven set_meter_type calls below fill each slot once.
        ReDim MeterTypeArray(10)
        ' The first argument is both the slot in MeterTypeArray and the item index in
        ' cboMeterType. Inserting a combo item without shifting these indexes would attach each
        ' model to the wrong label.
        set_meter_type(0, "PD6000", PG.PD6000, METER_TYPE_CBO.MT_PD6000)
        set_meter_type(1, "PD6060", PG.PD6060, METER_TYPE_CBO.MT_PD6060)
        set_meter_type(2, "PD6200", PG.PD6200, METER_TYPE_CBO.MT_PD6200)
        set_meter_type(3, "PD6210", PG.PD6210, METER_TYPE_CBO.MT_PD6210)
        set_meter_type(4, "PD6300", PG.PD6300, METER_TYPE_CBO.MT_PD6300)
        set_meter_type(5, "PD6310", PG.PD6310, METER_TYPE_CBO.MT_PD6310)
        set_meter_type(6, "PD7000", PG.PD7000, METER_TYPE_CBO.MT_PD7000)
        ' The demo meter reports 6200 with software ID "07" and "0..." after it.
        set_meter_type(7, "DEMO", PG.PDD6200, METER_TYPE_CBO.MT_PDD6000)
        ' Slots 8 to 10 come after the demo entry at slot 7, which matches the order of the combo
        ' box items.
        set_meter_type(8, "PD6100", PG.PD6100, METER_TYPE_CBO.MT_PD6100)
        set_meter_type(9, "PD6400", PG.PD6400, METER_TYPE_CBO.MT_PD6400)
        set_meter_type(10, "PD6500", PG.PD6500, METER_TYPE_CBO.MT_PD6500)
    End Sub

    ''' <summary>
    ''' Fills the four fields of one MeterTypeArray slot. The label is taken from the combo item at
    ''' the same index, so it follows whatever text the combo box holds.
    ''' </summary>
    Private Sub set_meter_type(ByVal index As Integer, ByVal model As String, ByVal mask As PG, ByVal selIndex As METER_TYPE_CBO)
        MeterTypeArray(index).PDCModel = model
        MeterTypeArray(index).MeterTypeMask = mask
        MeterTypeArray(index).MeterSelIndex = selIndex
        ' Items(index) throws ArgumentOutOfRangeException when the combo box has fewer than index
        ' + 1 items. Slot 10 therefore needs at least 11 items to be present.
        MeterTypeArray(index).PrivLableName = MVStartup.cboMeterType.Items(index).ToString
    End Sub

    ''' <summary>
    ''' Fills the template in table order, sets the counts and loads every entry's default value
    ''' into ActiveData.
    ''' </summary>
    Private Sub build_template()
        ' i is passed ByRef to every add_tpl call and moves on by one per entry. The first entry,
        ' MeterModelRes, therefore lands at index 0. The same variable is reused afterwards as the
        ' counter of the default-loading loop.
        Dim i As Integer = 0
        ' cf points at the MVConfig default instance. Each entry that names a cf control is tied
        ' to that control on the configuration form.
        Dim cf As MVConfig = MVConfig
        ' Entries with no control of their own.
        Dim dc As Control = MVStartup.txtDummyCatch

        ' ReDim without Preserve drops any earlier table. TEMPLATE_ROOM + 1 slots (0 to 1023) must
        ' hold every entry up to and including END_ARRAY, because the arrays are only cut to size
        ' after the last add_tpl.
        ReDim ActiveTemplate(TEMPLATE_ROOM)
        ' ActiveData is sized the same as ActiveTemplate, so index n in one array always describes
        ' the same entry as index n in the other.
        ReDim ActiveData(TEMPLATE_ROOM)

        ' Identity (read only): MeterModelRes and the 7 entries after it are read by verify_meter_type
        add_tpl(i, "MeterModelRes", 0, tU, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        ' Identity entries are read only and use the dummy control. Their defaults exist only so
        ' that ActiveData holds a value before a meter answers.
        add_tpl(i, "IntMeterType", 1, tU, pN, RO, dc, "6000", 0, 65535, 0, "", "Model", "", PG.AllModels, sD, False)
        add_tpl(i, "RelayCount", 2, tU, pN, RO, dc, "136", 0, 65535, 0, "", "Relays", "", PG.AllModels, sD, False)
        add_tpl(i, "MeterOption", 3, tU, pN, RO, dc, "3", 0, 65535, 0, "", "Options", "", PG.AllModels, sD, False)
        add_tpl(i, "IntFmwrRev_1", 4, tU, pN, RO, dc, "4600", 0, 65535, 0, "", "Software Revision", "", PG.AllModels, sD, False)
        add_tpl(i, "IntFmwrRev_2", 5, tU, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "IntHwrRev", 6, tU, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "IntSpare", 7, tU, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)

        ' Modes
        add_tpl(i, "InputMode", 8, tU, pIM, RW, cf.radCurrentInput, "4352", 0, 65535, 0, "Set meter for 4-20 mA input", "Input", "", PG.AllModels, sD, False)
        add_tpl(i, "CHB InputMode", 9, tU, pIM, RW, cf.radCHBCurrentInput, "4352", 0, 65535, 0, "Set Channel B for 4-20 mA input", "Input", "", PG.DUAL, sD, False)
        ' Register numbers run one per entry from 8 to 23 because each of these settings is a
        ' UINT, which takes a single register.
        add_tpl(i, "ProcLevelMode", 10, tU, pN, RW, dc, "0", 0, 65535, 0, "", "Dual-Scale", "", PG.PV2, sD, False)
        add_tpl(i, "TotalMode", 11, tU, pN, RW, dc, "0", 0, 65535, 0, "", "Totalizer", "", PG.AllModels, sD, False)
        add_tpl(i, "CalScaleMode", 12, tU, pN, RW, dc, "1285", 0, 65535, 0, "", "Calibration Mode", "", PG.PULSE, sD, False)
        add_tpl(i, "BipolarMode", 13, tU, pN, RW, dc, "0", 0, 65535, 0, "", "Bipolar", "", PG.STRAIN, sD, False)
        ' Units is a single entry whose print source is sA, unlike the other settings in this
        ' block.
        add_tpl(i, "Units", 14, tU, pN, RW, cf.cboUnits, "0", 0, 65535, 0, "Select the weight units", "Units", "", PG.STRAIN, sA, False)
        add_tpl(i, "Rounding", 15, tU, pN, RW, cf.cboRounding, "0", 0, 65535, 0, "Select the display rounding", "Rounding", "", PG.AllModels, sT, False)
        add_tpl(i, "QuadMode", 16, tU, pN, RW, cf.cboQuadMode, "0", 0, 65535, 0, "Select the counting mode", "Counting Mode", "", PG.PULSE, sT, False)
        add_tpl(i, "FtIn_8_16", 17, tU, pN, RW, cf.cboSelect_8_16, "1", 0, 65535, 0, "Select 1/8 or 1/16 inch resolution", "Inch Fraction", "", PG.FeetInch, sT, False)
        add_tpl(i, "Math", 18, tU, pN, RW, cf.cboMath, "0", 0, 65535, 0, "Select the math function for Channel C", "Math Function", "", PG.DUAL, sT, False)
        add_tpl(i, "TareTypeFlag", 19, tU, pN, RW, cf.cboTareMode, "0", 0, 65535, 0, "Select the tare mode", "Tare Mode", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "AutoZeroOnOff", 20, tU, pN, RW, dc, "0", 0, 65535, 0, "", "Auto Zero", "", PG.STRAIN, sD, False)
        ' MainDisplay is the first entry here with AddCRLF set to True. The others in this block
        ' pass False.
        add_tpl(i, "MainDisplay", 21, tU, pN, RW, cf.cboMainDisplay, "0", 0, 65535, 0, "Select the main display item", "Main Display", "", PG.AllModels, sT, True)
        add_tpl(i, "SmallDisplay", 22, tU, pN, RW, cf.cboSmallDisplay, "21", 0, 65535, 0, "Select the small display item", "Small Display", "", PG.AllModels, sT, False)
        ' DisplayIntensity has its range limited to 1 through 8, where most other UINT settings in
        ' this block allow 0 through 65535.
        add_tpl(i, "DisplayIntensity", 23, tU, pN, RW, cf.cboDisplayIntensity, "8", 1, 8, 0, "Select the display intensity", "Display Intensity", "", PG.AllModels, sT, False)

        ' Decimal points: two blocks of 4 read by count (RateDP + 3, CHB RateDP + 3)
        add_tpl(i, "RateDP", 24, tU, pN, RW, cf.cboRateDP, "0", 0, 5, 0, "Select the rate / PV decimal point", "Decimal Point", "", PG.AllModels, sT, False)
        ' mon_build_str uses byte 0 of TotalDP for "Total" and "Channel A Total", and for relay
        ' set points whose mode source is 1.
        add_tpl(i, "TotalDP", 25, tU, pN, RW, cf.cboTotalDP, "0", 0, 5, 0, "Select the total decimal point", "Total Decimal Point", "", PG.TOTAL, sT, False)
        ' mon_build_str uses byte 0 of GTotalDP for "Grand Total" and "Channel A Grand Total", and
        ' for relay mode source 2.
        add_tpl(i, "GTotalDP", 26, tU, pN, RW, cf.cboGrandTotalDP, "0", 0, 5, 0, "Select the grand total decimal point", "Grand Total Decimal Point", "", PG.TOTAL, sT, False)
        ' mon_build_str reads this byte when it formats the "PV2" value.
        add_tpl(i, "PV2DP", 27, tU, pN, RW, cf.cboPV2DP, "0", 0, 5, 0, "Select the PV2 decimal point", "PV2 Decimal Point", "", PG.PV2, sT, False)
        ' mon_build_str uses byte 0 of CHB RateDP for the Channel B value, Min, Max, Gross, Net
        ' and Batch Count, and for relay mode source 4.
        add_tpl(i, "CHB RateDP", 28, tU, pN, RW, cf.cboCHBRateDP, "0", 0, 5, 0, "Select the Channel B decimal point", "Decimal Point", "", PG.DUAL, sT, False)
        ' Used by mon_build_str for "Channel B Total" and for relay mode source 5. The CHB
        ' GTotalDP entry on the next line serves "Channel B Grand Total" and relay mode source 6.
        add_tpl(i, "CHB TotalDP", 29, tU, pN, RW, cf.cboCHBTotalDP, "0", 0, 5, 0, "Select the Channel B total decimal point", "Total Decimal Point", "", PG.DUAL, sT, False)
        add_tpl(i, "CHB GTotalDP", 30, tU, pN, RW, cf.cboCHBGrandTotalDP, "0", 0, 5, 0, "Select the Channel B grand total decimal point", "Grand Total Decimal Point", "", PG.DUAL, sT, False)
        ' mon_build_str uses byte 0 of CHC RateDP for Channel C, its Min and Max, "Total Sum A+B"
        ' and "Total Diff A-B", and for relay mode source 7.
        add_tpl(i, "CHC RateDP", 31, tU, pN, RW, cf.cboCHCDP, "0", 0, 5, 0, "Select the Channel C decimal point", "Decimal Point", "", PG.DUAL, sT, False)

        ' Input settings
        add_tpl(i, "FilterValue", 32, tU, pN, RW, cf.txtFilterValue, "4", 0, 199, 0, "Enter the filter value (0 = off)", "Filter", "", PG.AllModels, sD, False)
        add_tpl(i, "CHB FilterValue", 33, tU, pN, RW, cf.txtCHBFilterValue, "4", 0, 199, 0, "Enter the Channel B filter value (0 = off)", "Filter", "", PG.DUAL, sD, False)
        ' DPPlaces is 1 here, but load_default_data divides only FLOAT defaults. This UINT
        ' therefore stores its default of 2 unchanged.
        add_tpl(i, "BypassValue", 34, tU, pN, RW, cf.txtBypass, "2", 0, 999, 1, "Enter the filter bypass value", "Filter Bypass", " %", PG.AllModels, sT, False)
        add_tpl(i, "CHB BypassValue", 35, tU, pN, RW, cf.txtCHBBypass, "2", 0, 999, 1, "Enter the Channel B filter bypass value", "Filter Bypass", " %", PG.DUAL, sT, False)
        add_tpl(i, "LowGate", 36, tU, pN, RW, cf.txtLowGate, "10", 0, 9999, 1, "Enter the low gate time", "Low Gate", " sec", PG.PULSE, sT, False)
        add_tpl(i, "HighGate", 37, tU, pN, RW, cf.txtHighGate, "30", 0, 9999, 1, "Enter the high gate time", "High Gate", " sec", PG.PULSE, sT, False)
        ' Adjust uses the signed type because its range reaches -999. load_default_data converts
        ' its default with CShort, and a UINT conversion could not hold a negative value.
        add_tpl(i, "Adjust", 38, tI, pN, RW, cf.txtAdjust, "0", -999, 999, 1, "Enter the temperature offset", "Offset Adjust", "", PG.PD7000, sT, False)
        add_tpl(i, "RTDTotal", 39, tU, pN, RW, cf.txtRTDTotal, "0", 0, 9999, 1, "Enter the RTD lead resistance", "RTD Lead Resistance", " Ohm", PG.PD7000, sT, False)
        add_tpl(i, "AutoZeroThreshold", 40, tU, pN, RW, cf.txtAZThreshold, "5", 0, 9999, 0, "Enter the auto zero threshold", "Auto Zero Threshold", "", PG.STRAIN, sT, False)

        ' Calibration table point counts (byte 0 = points)
        add_tpl(i, "PriScaleMACount", 41, tU, pN, RW, cf.cboNumPriPoints, "2", 2, 32, 0, "Select the number of scaling points", "", "", PG.noTEMP_noPULSE, sD, False)
        ' The V count shares cboNumPriPoints with the mA count on the line above, so one control
        ' stands for both entries.
        add_tpl(i, "PriScaleVCount", 42, tU, pN, RW, cf.cboNumPriPoints, "2", 2, 32, 0, "Select the number of scaling points", "", "", PG.noTEMP, sD, False)
        ' PV2 counts stop at 8 because the PV2 tables below have only 8 display and 8 input
        ' points.
        add_tpl(i, "PV2ScaleMACount", 43, tU, pN, RW, cf.cboNumPV2Points, "2", 2, 8, 0, "Select the number of PV2 scaling points", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2ScaleVCount", 44, tU, pN, RW, cf.cboNumPV2Points, "2", 2, 8, 0, "Select the number of PV2 scaling points", "", "", PG.PV2, sD, False)
        add_tpl(i, "CHB ScaleMACount", 45, tU, pN, RW, cf.cboNumCHBPoints, "2", 2, 32, 0, "Select the number of Channel B scaling points", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB ScaleVCount", 46, tU, pN, RW, cf.cboNumCHBPoints, "2", 2, 32, 0, "Select the number of Channel B scaling points", "", "", PG.DUAL, sD, False)

        ' The meter's own serial timing
        add_tpl(i, "Xmit Delay", 47, tU, pN, RW, dc, "50", 0, 255, 0, "", "Transmit Delay", " ms", PG.AllModels, sD, False)
        add_tpl(i, "Char TO", 48, tU, pN, RW, dc, "10", 0, 255, 0, "", "Character Timeout", " ms", PG.AllModels, sD, False)

        ' Manual mode: 52 and 54 are written (54 also read) only while ManualState is set; Array M1 + 16 is sent by count
        add_tpl(i, "AoutManual", 52, tU, pN, RW, cf.txtManAout, "4000", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "", "Manual Output", " mA", PG.AllModels, sD, False)
        ' M1 to M8 sit at 54 to 61 and D1 to D8 at 62 to 69, so the 16 entries from Array M1 are
        ' consecutive in both the table and the register numbers. ManualState follows at 70.
        add_tpl(i, "Array M1", 54, tU, pN, RW, dc, "0", 0, 1, 0, "", "Manual Relays", "", PG.AllModels, sA, False)
        add_tpl(i, "Array M2", 55, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array M3", 56, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array M4", 57, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array M5", 58, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array M6", 59, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array M7", 60, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array M8", 61, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array D1", 62, tU, pN, RW, dc, "0", 0, 1, 0, "", "Manual Outputs", "", PG.AllModels, sA, False)
        add_tpl(i, "Array D2", 63, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array D3", 64, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array D4", 65, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array D5", 66, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array D6", 67, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array D7", 68, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array D8", 69, tU, pN, RW, dc, "0", 0, 1, 0, "", "", "", PG.AllModels, sA, False)
        ' ManualState takes 0 or 1.
        add_tpl(i, "ManualState", 70, tU, pN, RW, dc, "0", 0, 1, 0, "", "Relay and Output Mode", "", PG.AllModels, sD, False)

        ' Programming values
        add_tpl(i, "CutoffValue", 71, tF, pN, RW, cf.txtCutoff, "0", -99999, 999999, DP_PLACES.DPP_RATE, "Enter the low flow cutoff value", "Cutoff", "", PG.noTEMP, sT, False)
        add_tpl(i, "CHB CutoffValue", 73, tF, pN, RW, cf.txtCHBCutoff, "0", -99999, 999999, DP_PLACES.DPP_CHB, "Enter the Channel B low flow cutoff value", "Cutoff", "", PG.DUAL, sT, False)
        ' With DPPlaces 3, load_default_data turns the default of 1000 into 1000 / 10^3 = 1.0,
        ' stores it as a 4-byte Single and sets StrValue to "1.0".
        add_tpl(i, "KFactor", 75, tF, pN, RW, cf.txtKFactor, "1000", 1, 99999999, 3, "Enter the K-Factor in pulses per unit", "K-Factor", "", PG.PULSE, sT, False)
        add_tpl(i, "CHB KFactor", 77, tF, pN, RW, cf.txtCHBKFactor, "1000", 1, 99999999, 3, "Enter the Channel B K-Factor in pulses per unit", "K-Factor", "", PG.PULSE, sT, False)
        ' ProgTareValue covers 79 and 80, which leaves 81 free for Function.
        add_tpl(i, "ProgTareValue", 79, tF, pN, RW, cf.txtProgTare, "0", -99999, 999999, DP_PLACES.DPP_RATE, "Enter the programmed tare value", "Programmed Tare", "", PG.noTEMP_noPULSE, sT, False)

        ' Function + 3 (Function, Inch cm, Diameter, Length) for each channel
        add_tpl(i, "Function", 81, tU, pN, RW, cf.cboFunction, "0", 0, 65535, 0, "Select the input function", "Function", "", PG.noTEMP, sT, True)
        add_tpl(i, "Inch cm", 82, tU, pN, RW, cf.chkInchCm, "0", 0, 65535, 0, "Select inch or cm tank dimensions", "Inch / cm", "", PG.noTEMP, sD, False)
        add_tpl(i, "Diameter", 83, tF, pN, RW, cf.txtDiameter, "0", 0, 999999, DP_PLACES.DPP_DIAM_LEN, "Enter the tank diameter", "Diameter", "", PG.noTEMP, sT, False)
        add_tpl(i, "Length", 85, tF, pN, RW, cf.txtLength, "0", 0, 999999, DP_PLACES.DPP_DIAM_LEN, "Enter the tank length", "Length", "", PG.noTEMP, sT, False)
        ' Exponent's default of 1500 with 3 places loads as 1500 / 1000 = 1.5, with StrValue
        ' "1.5".
        add_tpl(i, "Exponent", 87, tF, pN, RW, cf.txtExponent, "1500", 0, 9999, 3, "Enter the programmable exponent", "Exponent", "", PG.noTEMP, sT, False)
        add_tpl(i, "CHB Function", 89, tU, pN, RW, cf.cboCHBFunction, "0", 0, 65535, 0, "Select the Channel B input function", "Function", "", PG.DUAL, sT, True)
        add_tpl(i, "CHB Inch cm", 90, tU, pN, RW, cf.chkCHBInchCm, "0", 0, 65535, 0, "Select inch or cm tank dimensions", "Inch / cm", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB Diameter", 91, tF, pN, RW, cf.txtCHBDiameter, "0", 0, 999999, DP_PLACES.DPP_DIAM_LEN, "Enter the Channel B tank diameter", "Diameter", "", PG.DUAL, sT, False)
        add_tpl(i, "CHB Length", 93, tF, pN, RW, cf.txtCHBLength, "0", 0, 999999, DP_PLACES.DPP_DIAM_LEN, "Enter the Channel B tank length", "Length", "", PG.DUAL, sT, False)
        add_tpl(i, "CHB Exponent", 95, tF, pN, RW, cf.txtCHBExponent, "1500", 0, 9999, 3, "Enter the Channel B programmable exponent", "Exponent", "", PG.DUAL, sT, False)
        ' Adder and Factor at 97 to 100 close the group. Factor's default of 1000 with 3 places
        ' loads as 1.0.
        add_tpl(i, "Adder", 97, tF, pN, RW, cf.txtAdder, "0", -99999, 999999, DP_PLACES.DPP_CHC, "Enter the math adder", "Adder", "", PG.DUAL, sT, False)
        add_tpl(i, "Factor", 99, tF, pN, RW, cf.txtFactor, "1000", -99999, 999999, 3, "Enter the math factor", "Factor", "", PG.DUAL, sT, False)

        ' User inputs: Array F1 + 11 (keys then digital inputs) and Array O1 + 7
        add_tpl(i, "Array F1", 101, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the function key", "Function Keys", "", PG.AllModels, sA, False)
        add_tpl(i, "Array F2", 102, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the function key", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array F3", 103, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the function key", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array F4", 104, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the function key", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array I1", 105, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital input", "Digital Inputs", "", PG.AllModels, sA, False)
        add_tpl(i, "Array I2", 106, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital input", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array I3", 107, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital input", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array I4", 108, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital input", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array I5", 109, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital input", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array I6", 110, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital input", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array I7", 111, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital input", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array I8", 112, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital input", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array O1", 113, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital output", "Digital Outputs", "", PG.AllModels, sA, False)
        add_tpl(i, "Array O2", 114, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital output", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array O3", 115, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital output", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array O4", 116, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital output", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array O5", 117, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital output", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array O6", 118, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital output", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array O7", 119, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital output", "", "", PG.AllModels, sA, False)
        add_tpl(i, "Array O8", 120, tU, pN, RW, dc, "0", 0, 255, 0, "Assign the digital output", "", "", PG.AllModels, sA, False)

        ' Passwords: PassWord1 + 4 read by count
        add_tpl(i, "PassWord1", 121, tF, pN, RW, dc, "0", 0, 99999, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "PassWord2", 123, tF, pN, RW, dc, "0", 0, 99999, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "PassWord3", 125, tF, pN, RW, dc, "0", 0, 99999, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "PassWordTot", 127, tF, pN, RW, dc, "0", 0, 99999, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "PassWordGTot", 129, tF, pN, RW, dc, "0", 0, 99999, 0, "", "", "", PG.AllModels, sD, False)

        ' Units text: six entries of one character each per group
        add_tpl(i, "EngUnits Disp", 131, tC, pN, RW, cf.txtEngUnits, " ", 0, 255, 0, "Enter the units text", "Units", "", PG.AllModels, sA, False)
        add_tpl(i, "EngUnits D2", 132, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "EngUnits D3", 133, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "EngUnits D4", 134, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "EngUnits D5", 135, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "EngUnits D6", 136, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.AllModels, sD, False)
        ' The channel B units text takes registers 137 to 142, directly after the channel A group.
        add_tpl(i, "CHB EngUnits Disp", 137, tC, pN, RW, cf.txtCHBUnits, " ", 0, 255, 0, "Enter the units text", "Units", "", PG.DUAL, sA, False)
        add_tpl(i, "CHB EngUnits D2", 138, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB EngUnits D3", 139, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB EngUnits D4", 140, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB EngUnits D5", 141, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB EngUnits D6", 142, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.DUAL, sD, False)

        ' Count direction and count-down start: 146/149/150/166 (channel B 6146/6149/6150/6172), each its own block
        add_tpl(i, "TotalUpDown", 146, tU, pN, RW, dc, "0", 0, 1, 0, "", "Total Count", "", PG.TOTAL, sD, False)
        add_tpl(i, "GTotalUpDown", 149, tU, pN, RW, dc, "0", 0, 1, 0, "", "Grand Total Count", "", PG.TOTAL, sD, False)
        ' TCountDownStart is a FLOAT using 150 and 151.
        add_tpl(i, "TCountDownStart", 150, tF, pN, RW, cf.txtTCountDownStart, "0", 0, 999999, DP_PLACES.DPP_TOTAL, "Enter the total count down start value", "Total Count Down Start", "", PG.TOTAL, sT, False)

        ' Totalizer: TotalTimeBase + 7 (152-155 stay free: old maps answer 201/205 there)
        add_tpl(i, "TotalTimeBase", 156, tU, pN, RW, cf.cboTotalTimeBase, "1", 0, 3, 0, "Select the totalizer time base", "Time Base", "", PG.TOTAL, sT, True)
        add_tpl(i, "TotalConvFactor", 157, tF, pN, RW, cf.txtTotalConvFact, "1000", 1, 9999999, 3, "Enter the totalizer conversion factor", "Total Conversion Factor", "", PG.TOTAL, sT, False)
        ' The default of 1 matters on the monitor page. chkTotalResetEnb_CheckedChanged unticks
        ' itself whenever byte 0 of "TotalResetMode" is 0, so with this default the box can be
        ' armed until a meter reports 0.
        add_tpl(i, "TotalResetMode", 159, tU, pN, RW, cf.cboTotalResetMode, "1", 0, 1, 0, "Select the total reset mode", "Total Reset", "", PG.TOTAL, sT, False)
        add_tpl(i, "TotalResetDelay", 160, tU, pN, RW, cf.txtTotalDelay, "50", 0, 9999, 1, "Enter the total reset delay", "Total Reset Delay", " sec", PG.TOTAL, sT, False)
        add_tpl(i, "GTotalTimeBase", 161, tU, pN, RW, cf.cboGTotalTimeBase, "1", 0, 3, 0, "Select the grand total time base", "Grand Total Time Base", "", PG.TOTAL, sT, False)
        add_tpl(i, "GTotalConvFactor", 162, tF, pN, RW, cf.txtGTotalConvFact, "1000", 1, 9999999, 3, "Enter the grand total conversion factor", "Grand Total Conversion Factor", "", PG.TOTAL, sT, False)
        ' chkGTotalResetEnb refuses to arm when byte 0 of this entry is 0. butGTotalReset
        ' additionally refuses when Meter_Options(4) is set.
        add_tpl(i, "GTotalResetMode", 164, tU, pN, RW, cf.cboGTotalResetMode, "1", 0, 1, 0, "Select the grand total reset mode", "Grand Total Reset", "", PG.TOTAL, sT, False)
        add_tpl(i, "GTotalResetDelay", 165, tU, pN, RW, cf.txtGTotalDelay, "50", 0, 9999, 1, "Enter the grand total reset delay", "Grand Total Reset Delay", " sec", PG.TOTAL, sT, False)
        add_tpl(i, "GTCountDownStart", 166, tF, pN, RW, cf.txtGTCountDownStart, "0", 0, 999999, DP_PLACES.DPP_GTOTAL, "Enter the grand total count down start value", "Grand Total Count Down Start", "", PG.TOTAL, sT, False)
        add_tpl(i, "CHB TotalTimeBase", 168, tU, pN, RW, cf.cboCHBTotalTimeBase, "1", 0, 3, 0, "Select the totalizer time base", "Time Base", "", PG.TOTAL, sT, True)
        add_tpl(i, "CHB TotalConvFactor", 169, tF, pN, RW, cf.txtCHBTotalConvFact, "1000", 1, 9999999, 3, "Enter the totalizer conversion factor", "Total Conversion Factor", "", PG.TOTAL, sT, False)
        ' The channel B total reset checkbox reads this entry by the name "CHB TotalResetMode",
        ' under the same rule that 0 refuses arming.
        add_tpl(i, "CHB TotalResetMode", 171, tU, pN, RW, cf.cboCHBTotalResetMode, "1", 0, 1, 0, "Select the total reset mode", "Total Reset", "", PG.TOTAL, sT, False)
        add_tpl(i, "CHB TotalResetDelay", 172, tU, pN, RW, cf.txtCHBTotalDelay, "50", 0, 9999, 1, "Enter the total reset delay", "Total Reset Delay", " sec", PG.TOTAL, sT, False)
        ' Unlike the other time base entries, CHB GTotalTimeBase is bound to the dummy control and
        ' uses the sD print source.
        add_tpl(i, "CHB GTotalTimeBase", 173, tU, pN, RW, dc, "1", 0, 3, 0, "", "Grand Total Time Base", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHB GTotalConvFactor", 174, tF, pN, RW, cf.txtCHBGTotalConvFact, "1000", 1, 9999999, 3, "Enter the grand total conversion factor", "Grand Total Conversion Factor", "", PG.TOTAL, sT, False)
        ' chkCHBGTotalResetEnb looks up "CHB GTotalResetMode". butCHBGTotalReset also checks
        ' Meter_Options(4).
        add_tpl(i, "CHB GTotalResetMode", 176, tU, pN, RW, cf.cboCHBGTotalResetMode, "1", 0, 1, 0, "Select the grand total reset mode", "Grand Total Reset", "", PG.TOTAL, sT, False)
        add_tpl(i, "CHB GTotalResetDelay", 177, tU, pN, RW, cf.txtCHBGTotalDelay, "50", 0, 9999, 1, "Enter the grand total reset delay", "Grand Total Reset Delay", " sec", PG.TOTAL, sT, False)

        ' Units text, continued
        add_tpl(i, "CHC EngUnits Disp", 178, tC, pN, RW, cf.txtCHCUnits, " ", 0, 255, 0, "Enter the units text", "Units", "", PG.DUAL, sA, False)
        add_tpl(i, "CHC EngUnits D2", 179, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHC EngUnits D3", 180, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHC EngUnits D4", 181, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHC EngUnits D5", 182, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHC EngUnits D6", 183, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.DUAL, sD, False)
        ' The custom units group, 184 to 189, belongs to the STRAIN print group only.
        add_tpl(i, "CustomUnits Disp", 184, tC, pN, RW, dc, " ", 0, 255, 0, "", "Custom Units", "", PG.STRAIN, sA, False)
        add_tpl(i, "CustomUnits D2", 185, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.STRAIN, sD, False)
        add_tpl(i, "CustomUnits D3", 186, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.STRAIN, sD, False)
        add_tpl(i, "CustomUnits D4", 187, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.STRAIN, sD, False)
        add_tpl(i, "CustomUnits D5", 188, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.STRAIN, sD, False)
        add_tpl(i, "CustomUnits D6", 189, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.STRAIN, sD, False)
        ' The channel A total units group ends at 195. The grand total group starts at 206, and
        ' RelayStatus at 201, PV % at 202 and Meter States at 205, entered further down, sit
        ' inside that gap.
        add_tpl(i, "CHA TotalUnits Disp", 190, tC, pN, RW, cf.txtCHATotalUnits, " ", 0, 255, 0, "Enter the units text", "Total Units", "", PG.TOTAL, sA, False)
        add_tpl(i, "CHA TotalUnits D2", 191, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHA TotalUnits D3", 192, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHA TotalUnits D4", 193, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHA TotalUnits D5", 194, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHA TotalUnits D6", 195, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        ' CHA GTotalUnits runs from 206 to 211. The CHB total and grand total groups continue
        ' without a gap up to 223.
        add_tpl(i, "CHA GTotalUnits Disp", 206, tC, pN, RW, cf.txtCHAGTotalUnits, " ", 0, 255, 0, "Enter the units text", "Grand Total Units", "", PG.TOTAL, sA, False)
        add_tpl(i, "CHA GTotalUnits D2", 207, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHA GTotalUnits D3", 208, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHA GTotalUnits D4", 209, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHA GTotalUnits D5", 210, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHA GTotalUnits D6", 211, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHB TotalUnits Disp", 212, tC, pN, RW, cf.txtCHBTotalUnits, " ", 0, 255, 0, "Enter the units text", "Total Units", "", PG.TOTAL, sA, False)
        add_tpl(i, "CHB TotalUnits D2", 213, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHB TotalUnits D3", 214, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHB TotalUnits D4", 215, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHB TotalUnits D5", 216, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHB TotalUnits D6", 217, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHB GTotalUnits Disp", 218, tC, pN, RW, cf.txtCHBGTotalUnits, " ", 0, 255, 0, "Enter the units text", "Grand Total Units", "", PG.TOTAL, sA, False)
        add_tpl(i, "CHB GTotalUnits D2", 219, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHB GTotalUnits D3", 220, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHB GTotalUnits D4", 221, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHB GTotalUnits D5", 222, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHB GTotalUnits D6", 223, tC, pN, RW, dc, " ", 0, 255, 0, "", "", "", PG.TOTAL, sD, False)

        ' Relays: R1 Mode at 301, 9 registers a relay (Mode, SetP, ResetP, OnDelay, OffDelay, Sample), R5-R8 at 337-372
        add_tpl(i, "Array R1 Mode", 301, tU, pN, RW, dc, "0", 0, 65535, 0, "Relay", "Relay 1", "", PG.AllModels, sD, True)
        ' Set point and reset point defaults of 1000 and 900 are FLOATs scaled by DPP_RELAY.
        ' Whether load_default_data divides them depends on whether that value is 5 or less.
        add_tpl(i, "Array R1 SetP", 302, tF, pN, RW, dc, "1000", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Set Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R1 ResetP", 304, tF, pN, RW, dc, "900", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Reset Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R1 OnDelay", 306, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     On Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R1 OffDelay", 307, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     Off Delay", " sec", PG.AllModels, sD, False)
        ' The Sample value is a FLOAT at 308 and 309. Its default of 10 with DPPlaces 1 loads as
        ' 10 / 10 = 1.0.
        add_tpl(i, "Array R1 Sample", 308, tF, pN, RW, dc, "10", 1, 99999, 1, "Relay", "     Sample Time", " sec", PG.AllModels, sD, False)
        ' 310 is 301 + 9, so relay 2 starts right after relay 1's Sample value.
        add_tpl(i, "Array R2 Mode", 310, tU, pN, RW, dc, "0", 0, 65535, 0, "Relay", "Relay 2", "", PG.AllModels, sD, True)
        add_tpl(i, "Array R2 SetP", 311, tF, pN, RW, dc, "1000", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Set Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R2 ResetP", 313, tF, pN, RW, dc, "900", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Reset Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R2 OnDelay", 315, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     On Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R2 OffDelay", 316, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     Off Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R2 Sample", 317, tF, pN, RW, dc, "10", 1, 99999, 1, "Relay", "     Sample Time", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R3 Mode", 319, tU, pN, RW, dc, "0", 0, 65535, 0, "Relay", "Relay 3", "", PG.AllModels, sD, True)
        add_tpl(i, "Array R3 SetP", 320, tF, pN, RW, dc, "1000", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Set Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R3 ResetP", 322, tF, pN, RW, dc, "900", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Reset Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R3 OnDelay", 324, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     On Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R3 OffDelay", 325, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     Off Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R3 Sample", 326, tF, pN, RW, dc, "10", 1, 99999, 1, "Relay", "     Sample Time", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R4 Mode", 328, tU, pN, RW, dc, "0", 0, 65535, 0, "Relay", "Relay 4", "", PG.AllModels, sD, True)
        add_tpl(i, "Array R4 SetP", 329, tF, pN, RW, dc, "1000", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Set Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R4 ResetP", 331, tF, pN, RW, dc, "900", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Reset Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R4 OnDelay", 333, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     On Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R4 OffDelay", 334, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     Off Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R4 Sample", 335, tF, pN, RW, dc, "10", 1, 99999, 1, "Relay", "     Sample Time", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R5 Mode", 337, tU, pN, RW, dc, "0", 0, 65535, 0, "Relay", "Relay 5", "", PG.AllModels, sD, True)
        add_tpl(i, "Array R5 SetP", 338, tF, pN, RW, dc, "1000", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Set Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R5 ResetP", 340, tF, pN, RW, dc, "900", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Reset Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R5 OnDelay", 342, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     On Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R5 OffDelay", 343, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     Off Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R5 Sample", 344, tF, pN, RW, dc, "10", 1, 99999, 1, "Relay", "     Sample Time", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R6 Mode", 346, tU, pN, RW, dc, "0", 0, 65535, 0, "Relay", "Relay 6", "", PG.AllModels, sD, True)
        add_tpl(i, "Array R6 SetP", 347, tF, pN, RW, dc, "1000", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Set Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R6 ResetP", 349, tF, pN, RW, dc, "900", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Reset Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R6 OnDelay", 351, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     On Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R6 OffDelay", 352, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     Off Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R6 Sample", 353, tF, pN, RW, dc, "10", 1, 99999, 1, "Relay", "     Sample Time", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R7 Mode", 355, tU, pN, RW, dc, "0", 0, 65535, 0, "Relay", "Relay 7", "", PG.AllModels, sD, True)
        add_tpl(i, "Array R7 SetP", 356, tF, pN, RW, dc, "1000", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Set Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R7 ResetP", 358, tF, pN, RW, dc, "900", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Reset Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R7 OnDelay", 360, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     On Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R7 OffDelay", 361, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     Off Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R7 Sample", 362, tF, pN, RW, dc, "10", 1, 99999, 1, "Relay", "     Sample Time", " sec", PG.AllModels, sD, False)
        ' Relay 8 starts at 364, and its Sample value at 371 and 372 is the last relay register.
        add_tpl(i, "Array R8 Mode", 364, tU, pN, RW, dc, "0", 0, 65535, 0, "Relay", "Relay 8", "", PG.AllModels, sD, True)
        add_tpl(i, "Array R8 SetP", 365, tF, pN, RW, dc, "1000", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Set Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R8 ResetP", 367, tF, pN, RW, dc, "900", -99999, 999999, DP_PLACES.DPP_RELAY, "Relay", "     Reset Point", "get", PG.AllModels, sD, False)
        add_tpl(i, "Array R8 OnDelay", 369, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     On Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R8 OffDelay", 370, tU, pN, RW, dc, "0", 0, 9999, 1, "Relay", "     Off Delay", " sec", PG.AllModels, sD, False)
        add_tpl(i, "Array R8 Sample", 371, tF, pN, RW, dc, "10", 1, 99999, 1, "Relay", "     Sample Time", " sec", PG.AllModels, sD, False)

        ' Batch preclose values, relays 2-8
        add_tpl(i, "Preclose R2", 373, tF, pN, RW, dc, "0", 0, 999999, DP_PLACES.DPP_PRECLOSE, "", "     Preclose", "", PG.BATCH, sD, False)
        add_tpl(i, "Preclose R3", 375, tF, pN, RW, dc, "0", 0, 999999, DP_PLACES.DPP_PRECLOSE, "", "     Preclose", "", PG.BATCH, sD, False)
        add_tpl(i, "Preclose R4", 377, tF, pN, RW, dc, "0", 0, 999999, DP_PLACES.DPP_PRECLOSE, "", "     Preclose", "", PG.BATCH, sD, False)
        add_tpl(i, "Preclose R5", 379, tF, pN, RW, dc, "0", 0, 999999, DP_PLACES.DPP_PRECLOSE, "", "     Preclose", "", PG.BATCH, sD, False)
        add_tpl(i, "Preclose R6", 381, tF, pN, RW, dc, "0", 0, 999999, DP_PLACES.DPP_PRECLOSE, "", "     Preclose", "", PG.BATCH, sD, False)
        add_tpl(i, "Preclose R7", 383, tF, pN, RW, dc, "0", 0, 999999, DP_PLACES.DPP_PRECLOSE, "", "     Preclose", "", PG.BATCH, sD, False)
        add_tpl(i, "Preclose R8", 385, tF, pN, RW, dc, "0", 0, 999999, DP_PLACES.DPP_PRECLOSE, "", "     Preclose", "", PG.BATCH, sD, False)

        ' Analog outputs: Source 402/422/423, Display pair 408/426/432, Output pair 412/430/436
        add_tpl(i, "AoutSource", 402, tU, pN, RW, cf.cboAoutSource, "0", 0, 65535, 0, "Select the analog output source", "Source", "", PG.AllModels, sT, False)
        ' AoutBreak is a signed entry. Its default of 32000 still fits CShort's limit of 32767, so
        ' load_default_data does not overflow on it.
        add_tpl(i, "AoutBreak", 403, tI, pN, RW, cf.txtAoutBreak, "32000", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "Enter the output on input break", "Break Output", " mA", PG.AllModels, sT, False)
        add_tpl(i, "AoutMax", 404, tU, pN, RW, cf.txtAoutMax, "21000", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "Enter the maximum output", "Max Output", " mA", PG.AllModels, sT, False)
        add_tpl(i, "AoutMin", 405, tU, pN, RW, cf.txtAoutMin, "3000", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "Enter the minimum output", "Min Output", " mA", PG.AllModels, sT, False)
        add_tpl(i, "AoutORange", 406, tU, pN, RW, cf.txtAoutORange, "20500", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "Enter the over-range output", "Over-Range Output", " mA", PG.AllModels, sT, False)
        add_tpl(i, "AoutURange", 407, tU, pN, RW, cf.txtAoutURange, "3500", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "Enter the under-range output", "Under-Range Output", " mA", PG.AllModels, sT, False)
        ' The display values at 408 to 411 are FLOATs. The two output values at 412 and 413 are
        ' UINTs, so their defaults of 4000 and 20000 are stored unscaled.
        add_tpl(i, "AoutDisplay_1", 408, tF, pN, RW, cf.txtAoutDisp_1, "0", -99999, 999999, DP_PLACES.DPP_AOUT_DISP, "Enter display value 1", "Display 1", "get", PG.AllModels, sT, False)
        add_tpl(i, "AoutDisplay_2", 410, tF, pN, RW, cf.txtAoutDisp_2, "1000", -99999, 999999, DP_PLACES.DPP_AOUT_DISP, "Enter display value 2", "Display 2", "get", PG.AllModels, sT, False)
        add_tpl(i, "AoutOutput_1", 412, tU, pN, RW, cf.txtAoutOutput_1, "4000", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "Enter output 1", "Output 1", " mA", PG.AllModels, sT, False)
        add_tpl(i, "AoutOutput_2", 413, tU, pN, RW, cf.txtAoutOutput_2, "20000", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "Enter output 2", "Output 2", " mA", PG.AllModels, sT, False)
        ' Channels 2 and 3 put their source and break registers side by side (422/423 and
        ' 424/425), then the display and output sets for channel 2 at 426 to 431 and for channel 3
        ' at 432 to 437.
        add_tpl(i, "CH2 AoutSource", 422, tU, pN, RW, cf.cboCH2AoutSource, "0", 0, 65535, 0, "Select the channel 2 analog output source", "Source", "", PG.AllModels, sT, False)
        add_tpl(i, "CH3 AoutSource", 423, tU, pN, RW, cf.cboCH3AoutSource, "0", 0, 65535, 0, "Select the channel 3 analog output source", "Source", "", PG.AllModels, sT, False)
        add_tpl(i, "CH2 AoutBreak", 424, tI, pN, RW, cf.txtCH2AoutBreak, "32000", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "Enter the channel 2 output on input break", "Break Output", " mA", PG.AllModels, sT, False)
        add_tpl(i, "CH3 AoutBreak", 425, tI, pN, RW, cf.txtCH3AoutBreak, "32000", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "Enter the channel 3 output on input break", "Break Output", " mA", PG.AllModels, sT, False)
        add_tpl(i, "CH2 AoutDisplay_1", 426, tF, pN, RW, cf.txtCH2AoutDisp_1, "0", -99999, 999999, DP_PLACES.DPP_AOUT_DISP, "Enter display value 1", "Display 1", "get", PG.AllModels, sT, False)
        add_tpl(i, "CH2 AoutDisplay_2", 428, tF, pN, RW, cf.txtCH2AoutDisp_2, "1000", -99999, 999999, DP_PLACES.DPP_AOUT_DISP, "Enter display value 2", "Display 2", "get", PG.AllModels, sT, False)
        add_tpl(i, "CH2 AoutOutput_1", 430, tU, pN, RW, cf.txtCH2AoutOutput_1, "4000", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "Enter output 1", "Output 1", " mA", PG.AllModels, sT, False)
        add_tpl(i, "CH2 AoutOutput_2", 431, tU, pN, RW, cf.txtCH2AoutOutput_2, "20000", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "Enter output 2", "Output 2", " mA", PG.AllModels, sT, False)
        add_tpl(i, "CH3 AoutDisplay_1", 432, tF, pN, RW, cf.txtCH3AoutDisp_1, "0", -99999, 999999, DP_PLACES.DPP_AOUT_DISP, "Enter display value 1", "Display 1", "get", PG.AllModels, sT, False)
        add_tpl(i, "CH3 AoutDisplay_2", 434, tF, pN, RW, cf.txtCH3AoutDisp_2, "1000", -99999, 999999, DP_PLACES.DPP_AOUT_DISP, "Enter display value 2", "Display 2", "get", PG.AllModels, sT, False)
        add_tpl(i, "CH3 AoutOutput_1", 436, tU, pN, RW, cf.txtCH3AoutOutput_1, "4000", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "Enter output 1", "Output 1", " mA", PG.AllModels, sT, False)
        add_tpl(i, "CH3 AoutOutput_2", 437, tU, pN, RW, cf.txtCH3AoutOutput_2, "20000", 0, 24000, DP_PLACES.DPP_AOUT_OUTPUT, "Enter output 2", "Output 2", " mA", PG.AllModels, sT, False)

        ' Channel B count direction and count-down start (A + 6000, 6172 for the grand total start)
        add_tpl(i, "CHB TotalUpDown", 6146, tU, pN, RW, dc, "0", 0, 1, 0, "", "Total Count", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHB GTotalUpDown", 6149, tU, pN, RW, dc, "0", 0, 1, 0, "", "Grand Total Count", "", PG.TOTAL, sD, False)
        add_tpl(i, "CHB TCountDownStart", 6150, tF, pN, RW, cf.txtCHBTCountDownStart, "0", 0, 999999, DP_PLACES.DPP_CHB_TOTAL, "Enter the Channel B total count down start value", "Total Count Down Start", "", PG.TOTAL, sT, False)
        add_tpl(i, "CHB GTCountDownStart", 6172, tF, pN, RW, cf.txtCHBGTCountDownStart, "0", 0, 999999, DP_PLACES.DPP_CHB_GTOTAL, "Enter the Channel B grand total count down start value", "Grand Total Count Down Start", "", PG.TOTAL, sT, False)

        ' Calibration tables: Disp1-32, the inputs 32 entries on (Inp1-32) and the USE word; PV2 tables 8 + 8 + 1
        add_tpl(i, "Pri MA Disp1", 1000, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "PV mA Scale", "", PG.noTEMP_noPULSE, sA, True)
        ' The defaults give a two-point table. Inp1 and Inp2 default to 4 and 20, and Disp1 and
        ' Disp2 to 0 and 100. The other 30 points default to 0, which matches the default count of
        ' 2 in PriScaleMACount.
        add_tpl(i, "Pri MA Disp2", 1002, tF, pN, RW, dc, "100", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp3", 1004, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp4", 1006, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp5", 1008, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp6", 1010, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp7", 1012, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp8", 1014, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp9", 1016, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp10", 1018, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp11", 1020, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp12", 1022, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp13", 1024, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp14", 1026, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp15", 1028, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp16", 1030, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp17", 1032, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp18", 1034, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp19", 1036, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp20", 1038, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp21", 1040, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp22", 1042, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp23", 1044, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp24", 1046, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp25", 1048, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp26", 1050, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp27", 1052, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp28", 1054, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp29", 1056, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp30", 1058, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp31", 1060, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Disp32", 1062, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        ' Inputs start 64 registers after Disp1, at 1000 + 32 * 2 = 1064. Their allowed range is 0
        ' to 24000.
        add_tpl(i, "Pri MA Inp1", 1064, tF, pN, RW, dc, "4", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp2", 1066, tF, pN, RW, dc, "20", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp3", 1068, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp4", 1070, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp5", 1072, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp6", 1074, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp7", 1076, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp8", 1078, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp9", 1080, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp10", 1082, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp11", 1084, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp12", 1086, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp13", 1088, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp14", 1090, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp15", 1092, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp16", 1094, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp17", 1096, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp18", 1098, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp19", 1100, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp20", 1102, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp21", 1104, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp22", 1106, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp23", 1108, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp24", 1110, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp25", 1112, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp26", 1114, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp27", 1116, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp28", 1118, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp29", 1120, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp30", 1122, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp31", 1124, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri MA Inp32", 1126, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        ' The USE word is a single UINT at 1064 + 64 = 1128. The next table therefore starts at
        ' 1129.
        add_tpl(i, "USE PRI MA", 1128, tU, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.noTEMP_noPULSE, sD, False)
        ' The V table follows the same 129-register layout. Its input points default to 0 and 10,
        ' and its range is -30000 to 30000.
        add_tpl(i, "Pri V Disp1", 1129, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "PV V Scale", "", PG.noTEMP_noPULSE, sA, True)
        add_tpl(i, "Pri V Disp2", 1131, tF, pN, RW, dc, "100", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp3", 1133, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp4", 1135, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp5", 1137, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp6", 1139, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp7", 1141, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp8", 1143, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp9", 1145, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp10", 1147, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp11", 1149, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp12", 1151, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp13", 1153, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp14", 1155, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp15", 1157, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp16", 1159, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp17", 1161, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp18", 1163, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp19", 1165, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp20", 1167, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp21", 1169, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp22", 1171, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp23", 1173, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp24", 1175, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp25", 1177, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp26", 1179, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp27", 1181, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp28", 1183, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp29", 1185, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp30", 1187, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp31", 1189, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Disp32", 1191, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.noTEMP_noPULSE, sD, False)
        ' V inputs allow negative values, down to -30000, unlike the mA inputs.
        add_tpl(i, "Pri V Inp1", 1193, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp2", 1195, tF, pN, RW, dc, "10", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp3", 1197, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp4", 1199, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp5", 1201, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp6", 1203, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp7", 1205, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp8", 1207, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp9", 1209, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp10", 1211, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp11", 1213, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp12", 1215, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp13", 1217, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp14", 1219, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp15", 1221, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp16", 1223, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp17", 1225, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp18", 1227, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp19", 1229, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp20", 1231, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp21", 1233, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp22", 1235, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp23", 1237, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp24", 1239, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp25", 1241, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp26", 1243, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp27", 1245, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp28", 1247, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp29", 1249, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp30", 1251, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp31", 1253, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Pri V Inp32", 1255, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "USE PRI V", 1257, tU, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.noTEMP_noPULSE, sD, False)
        ' The pulse table starts at 1129 + 129 = 1258. Its inputs default to 0 and 1000, and its
        ' range is 0 to 99999000.
        add_tpl(i, "Pri P Disp1", 1258, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "Pulse Scale", "", PG.PULSE, sA, True)
        add_tpl(i, "Pri P Disp2", 1260, tF, pN, RW, dc, "100", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp3", 1262, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp4", 1264, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp5", 1266, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp6", 1268, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp7", 1270, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp8", 1272, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp9", 1274, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp10", 1276, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp11", 1278, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp12", 1280, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp13", 1282, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp14", 1284, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp15", 1286, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp16", 1288, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp17", 1290, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp18", 1292, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp19", 1294, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp20", 1296, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp21", 1298, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp22", 1300, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp23", 1302, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp24", 1304, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp25", 1306, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp26", 1308, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp27", 1310, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp28", 1312, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp29", 1314, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp30", 1316, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp31", 1318, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Disp32", 1320, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_RATE, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp1", 1322, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp2", 1324, tF, pN, RW, dc, "1000", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp3", 1326, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp4", 1328, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp5", 1330, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp6", 1332, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp7", 1334, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp8", 1336, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp9", 1338, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp10", 1340, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp11", 1342, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp12", 1344, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp13", 1346, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp14", 1348, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp15", 1350, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp16", 1352, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp17", 1354, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp18", 1356, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp19", 1358, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp20", 1360, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp21", 1362, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp22", 1364, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp23", 1366, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp24", 1368, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp25", 1370, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp26", 1372, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp27", 1374, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp28", 1376, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp29", 1378, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp30", 1380, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp31", 1382, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        add_tpl(i, "Pri P Inp32", 1384, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PULSE, sD, False)
        ' USE PRI P at 1386 closes the pulse table. The PV2 tables begin at 1387.
        add_tpl(i, "USE PRI P", 1386, tU, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.PULSE, sD, False)
        ' Each PV2 table has 8 Disp FLOATs, 8 Inp FLOATs and a USE word, 33 registers. So PV2 V
        ' Disp1 is at 1387 + 33 = 1420.
        add_tpl(i, "PV2 MA Disp1", 1387, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "PV2 mA Scale", "", PG.PV2, sA, True)
        add_tpl(i, "PV2 MA Disp2", 1389, tF, pN, RW, dc, "100", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Disp3", 1391, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Disp4", 1393, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Disp5", 1395, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Disp6", 1397, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Disp7", 1399, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Disp8", 1401, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Inp1", 1403, tF, pN, RW, dc, "4", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Inp2", 1405, tF, pN, RW, dc, "20", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Inp3", 1407, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Inp4", 1409, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Inp5", 1411, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Inp6", 1413, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Inp7", 1415, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 MA Inp8", 1417, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "USE PV2 MA", 1419, tU, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.PV2, sD, False)
        ' The PV2 V table ends with its USE word at 1452. The channel B tables begin at 1453 with
        ' the full 32-point layout again.
        add_tpl(i, "PV2 V Disp1", 1420, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "PV2 V Scale", "", PG.PV2, sA, True)
        add_tpl(i, "PV2 V Disp2", 1422, tF, pN, RW, dc, "100", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Disp3", 1424, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Disp4", 1426, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Disp5", 1428, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Disp6", 1430, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Disp7", 1432, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Disp8", 1434, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_PV2, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Inp1", 1436, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Inp2", 1438, tF, pN, RW, dc, "10", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Inp3", 1440, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Inp4", 1442, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Inp5", 1444, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Inp6", 1446, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Inp7", 1448, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "PV2 V Inp8", 1450, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "USE PV2 V", 1452, tU, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.PV2, sD, False)
        ' The channel B tables repeat the 129-register layout: mA at 1453, V at 1582 and pulse at
        ' 1711. Their display points use DPP_CHB.
        add_tpl(i, "CHB MA Disp1", 1453, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "Ch. B Rate mA Scale", "", PG.DUAL, sA, True)
        add_tpl(i, "CHB MA Disp2", 1455, tF, pN, RW, dc, "100", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp3", 1457, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp4", 1459, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp5", 1461, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp6", 1463, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp7", 1465, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp8", 1467, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp9", 1469, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp10", 1471, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp11", 1473, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp12", 1475, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp13", 1477, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp14", 1479, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp15", 1481, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp16", 1483, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp17", 1485, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp18", 1487, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp19", 1489, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp20", 1491, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp21", 1493, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp22", 1495, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp23", 1497, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp24", 1499, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp25", 1501, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp26", 1503, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp27", 1505, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp28", 1507, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp29", 1509, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp30", 1511, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp31", 1513, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Disp32", 1515, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp1", 1517, tF, pN, RW, dc, "4", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp2", 1519, tF, pN, RW, dc, "20", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp3", 1521, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp4", 1523, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp5", 1525, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp6", 1527, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp7", 1529, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp8", 1531, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp9", 1533, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp10", 1535, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp11", 1537, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp12", 1539, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp13", 1541, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp14", 1543, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp15", 1545, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp16", 1547, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp17", 1549, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp18", 1551, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp19", 1553, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp20", 1555, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp21", 1557, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp22", 1559, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp23", 1561, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp24", 1563, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp25", 1565, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp26", 1567, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp27", 1569, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp28", 1571, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp29", 1573, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp30", 1575, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp31", 1577, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB MA Inp32", 1579, tF, pN, RW, dc, "0", 0, 24000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "USE CHB MA", 1581, tU, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        ' 1582 is 1453 + 129.
        add_tpl(i, "CHB V Disp1", 1582, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "Ch. B Rate V Scale", "", PG.DUAL, sA, True)
        add_tpl(i, "CHB V Disp2", 1584, tF, pN, RW, dc, "100", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp3", 1586, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp4", 1588, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp5", 1590, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp6", 1592, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp7", 1594, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp8", 1596, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp9", 1598, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp10", 1600, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp11", 1602, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp12", 1604, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp13", 1606, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp14", 1608, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp15", 1610, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp16", 1612, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp17", 1614, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp18", 1616, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp19", 1618, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp20", 1620, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp21", 1622, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp22", 1624, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp23", 1626, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp24", 1628, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp25", 1630, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp26", 1632, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp27", 1634, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp28", 1636, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp29", 1638, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp30", 1640, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp31", 1642, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Disp32", 1644, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp1", 1646, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp2", 1648, tF, pN, RW, dc, "10", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp3", 1650, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp4", 1652, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp5", 1654, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp6", 1656, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp7", 1658, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp8", 1660, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp9", 1662, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp10", 1664, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp11", 1666, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp12", 1668, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp13", 1670, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp14", 1672, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp15", 1674, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp16", 1676, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp17", 1678, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp18", 1680, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp19", 1682, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp20", 1684, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp21", 1686, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp22", 1688, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp23", 1690, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp24", 1692, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp25", 1694, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp26", 1696, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp27", 1698, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp28", 1700, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp29", 1702, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp30", 1704, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp31", 1706, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB V Inp32", 1708, tF, pN, RW, dc, "0", -30000, 30000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "USE CHB V", 1710, tU, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        ' 1711 is 1582 + 129, and USE CHB P at 1839 ends the calibration block.
        add_tpl(i, "CHB P Disp1", 1711, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "Ch. B Pulse Scale", "", PG.DUAL, sA, True)
        add_tpl(i, "CHB P Disp2", 1713, tF, pN, RW, dc, "100", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp3", 1715, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp4", 1717, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp5", 1719, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp6", 1721, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp7", 1723, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp8", 1725, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp9", 1727, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp10", 1729, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp11", 1731, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp12", 1733, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp13", 1735, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp14", 1737, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp15", 1739, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp16", 1741, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp17", 1743, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp18", 1745, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp19", 1747, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp20", 1749, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp21", 1751, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp22", 1753, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp23", 1755, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp24", 1757, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp25", 1759, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp26", 1761, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp27", 1763, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp28", 1765, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp29", 1767, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp30", 1769, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp31", 1771, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Disp32", 1773, tF, pN, RW, dc, "0", -99999, 999999, DP_PLACES.DPP_CHB, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp1", 1775, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp2", 1777, tF, pN, RW, dc, "1000", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp3", 1779, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp4", 1781, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp5", 1783, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp6", 1785, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp7", 1787, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp8", 1789, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp9", 1791, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp10", 1793, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp11", 1795, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp12", 1797, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp13", 1799, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp14", 1801, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp15", 1803, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp16", 1805, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp17", 1807, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp18", 1809, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp19", 1811, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp20", 1813, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp21", 1815, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp22", 1817, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp23", 1819, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp24", 1821, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp25", 1823, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp26", 1825, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp27", 1827, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp28", 1829, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp29", 1831, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp30", 1833, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp31", 1835, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "CHB P Inp32", 1837, tF, pN, RW, dc, "0", 0, 99999000, DP_PLACES.DPP_SCALE_INP, "", "", "", PG.DUAL, sD, False)
        ' This is the last calibration entry. ScaleRegisters counts every entry from Pri MA Disp1
        ' up to here, so inserting any entry between them changes that count.
        add_tpl(i, "USE CHB P", 1839, tU, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)

        ' Read only block, read by count from Sfwr ID
        add_tpl(i, "Sfwr ID", 500, tS, pN, RO, cf.txtSfwrID, "00", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        ' STRING entries keep their default only in StrValue. load_default_data leaves their bytes
        ' at 0.
        add_tpl(i, "Sfwr Info", 501, tS, pN, RO, dc, "01", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "SfwrRev Disp", 502, tU, pN, RO, cf.txtSfwrRev, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        ' SerNum Disp and D2 to D8 are eight STRING entries at 503 to 510. EndROnly is computed as
        ' SerNum Disp + 7, which is SerNum D8, so the serial number group must keep exactly these
        ' eight consecutive entries.
        add_tpl(i, "SerNum Disp", 503, tS, pN, RO, cf.txtSerNum, "00", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "SerNum D2", 504, tS, pN, RO, dc, "00", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "SerNum D3", 505, tS, pN, RO, dc, "00", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "SerNum D4", 506, tS, pN, RO, dc, "00", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "SerNum D5", 507, tS, pN, RO, dc, "00", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "SerNum D6", 508, tS, pN, RO, dc, "00", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "SerNum D7", 509, tS, pN, RO, dc, "00", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "SerNum D8", 510, tS, pN, RO, dc, "00", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)

        ' Live values (RelayStatus 201 and Meter States 205 have old-map substitutes 152 and 155)
        add_tpl(i, "RelayStatus", 201, tU, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        ' PV % is the only signed live value. mon_build_str decodes it with BitConverter.ToInt16
        ' and not as a Single, so it needs the 2-byte layout that DT_INT gives.
        add_tpl(i, "PV %", 202, tI, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.PV2, sD, False)
        ' On temperature meters, mon_build_str shows "Open" for a reading when bit 0 of byte 0
        ' here is set.
        add_tpl(i, "Meter States", 205, tU, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        ' Live FLOATs run in pairs from 2000 (Rate) to 2016 (Milli Volt). Each uses two registers,
        ' which puts Batch Count at 2018.
        add_tpl(i, "Rate", 2000, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "Max", 2002, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "Min", 2004, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "Total", 2006, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "Grand Total", 2008, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.TOTAL, sD, False)
        add_tpl(i, "PV2", 2010, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.PV2, sD, False)
        add_tpl(i, "Gross", 2012, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.noTEMP_noPULSE, sD, False)
        add_tpl(i, "Net", 2014, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.noTEMP_noPULSE, sD, False)
        ' mon_build_str reads Milli Volt as a Single with the format "###0.00". Its decimals do
        ' not come from any DP entry.
        add_tpl(i, "Milli Volt", 2016, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.STRAIN, sD, False)

        ' Batch Count + 2, Tare Set + 2 and the other commands
        add_tpl(i, "Batch Count", 2018, tUL, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.BATCH, sD, False)
        ' butStartBatch sets byte 0 to 1 and clears byte 1 before sending "Batch Start". The
        ' little-endian UINT therefore goes out as 1, whatever the default was.
        add_tpl(i, "Batch Start", 2020, tU, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        ' The default of 8 loads as bytes 8 and 0. butStopBatch overwrites them with 1 and 0
        ' before sending "Batch Stop", so the default is only seen until that button is used.
        add_tpl(i, "Batch Stop", 2021, tU, pN, RW, dc, "8", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        ' The tare, zero and CHB tare commands at 2022 to 2025 are read-write UINTs. The four
        ' reset commands after them are write only.
        add_tpl(i, "Tare Set", 2022, tU, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "Tare Reset", 2023, tU, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "Zero Set", 2024, tU, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "CHB Tare Set", 2025, tU, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        ' The reset commands at 2026 to 2029 are write only, one register each, in the order
        ' total, grand total, CHB total, CHB grand total.
        add_tpl(i, "Reset Total", 2026, tU, pN, WO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "Reset GTotal", 2027, tU, pN, WO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "CHB Reset Total", 2028, tU, pN, WO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "CHB Reset GTotal", 2029, tU, pN, WO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)

        ' Relay set points as the monitor reads them: the registers of the set points in the map
        add_tpl(i, "Relay 1 SP", 302, tF, pN, RO, dc, "0", 0, 65535, DP_PLACES.DPP_RELAY, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "Relay 2 SP", 311, tF, pN, RO, dc, "0", 0, 65535, DP_PLACES.DPP_RELAY, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "Relay 3 SP", 320, tF, pN, RO, dc, "0", 0, 65535, DP_PLACES.DPP_RELAY, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "Relay 4 SP", 329, tF, pN, RO, dc, "0", 0, 65535, DP_PLACES.DPP_RELAY, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "Relay 5 SP", 338, tF, pN, RO, dc, "0", 0, 65535, DP_PLACES.DPP_RELAY, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "Relay 6 SP", 347, tF, pN, RO, dc, "0", 0, 65535, DP_PLACES.DPP_RELAY, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "Relay 7 SP", 356, tF, pN, RO, dc, "0", 0, 65535, DP_PLACES.DPP_RELAY, "", "", "", PG.AllModels, sD, False)
        ' 365 = 302 + 7 * 9, the set point register of relay 8.
        add_tpl(i, "Relay 8 SP", 365, tF, pN, RO, dc, "0", 0, 65535, DP_PLACES.DPP_RELAY, "", "", "", PG.AllModels, sD, False)

        ' Channel values: Channel A shares the register of the plain value, which comes first
        add_tpl(i, "Channel A", 2000, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel A Max", 2002, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel A Min", 2004, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel A Total", 2006, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel A Grand Total", 2008, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel A Gross", 2012, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel A Net", 2014, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel A Milli Volt", 2016, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        ' Channel A Batch Count is a ULONG like Batch Count, at the same register 2018.
        add_tpl(i, "Channel A Batch Count", 2018, tUL, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        ' Channel B values start at 8000 and follow the same offsets as the Channel A values from
        ' 2000: Max + 2, Min + 4, Total + 6 and so on, up to Batch Count at 8018.
        add_tpl(i, "Channel B", 8000, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel B Max", 8002, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel B Min", 8004, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel B Total", 8006, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel B Grand Total", 8008, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel B Gross", 8012, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel B Net", 8014, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel B Milli Volt", 8016, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel B Batch Count", 8018, tUL, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        ' Channel C and the A + B sum and A - B difference are FLOATs from 2046 to 2055.
        add_tpl(i, "Channel C", 2046, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel C Max", 2048, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Channel C Min", 2050, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Total Sum A+B", 2052, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)
        add_tpl(i, "Total Diff A-B", 2054, tF, pN, RO, dc, "0", 0, 65535, 0, "", "", "", PG.DUAL, sD, False)

        ' Factory defaults (write 0xFF00) and the USB drive commands
        add_tpl(i, "Meter Defaults", 9000, tU, pN, WO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "EraseFAT", 9010, tU, pN, WO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)
        add_tpl(i, "MeterReset", 9011, tU, pN, WO, dc, "0", 0, 65535, 0, "", "", "", PG.AllModels, sD, False)

        ' Scratch record for the file loaders
        add_tpl(i, "END_ARRAY", -1, tN, pN, RW, dc, "0", 0, 65535, 0, "", "", "", PG.PD_NONE, sD, False)

        ' i has moved one past END_ARRAY.
        TotalRegisters = i - 1
        ' Preserve keeps entries 0 to TotalRegisters and trims the unused room. The arrays end one
        ' slot past END_ARRAY, at TotalRegisters + 1.
        ReDim Preserve ActiveTemplate(TotalRegisters + 1)
        ReDim Preserve ActiveData(TotalRegisters + 1)
        ' The slot after END_ARRAY stays unnamed, with an empty buffer.
        ActiveTemplate(TotalRegisters + 1).Name = ""
        ActiveTemplate(TotalRegisters + 1).DispObj = dc
        ' Byte(20) creates 21 bytes, indexes 0 to 20, the same size as the buffers of the other
        ' entries.
        ActiveData(TotalRegisters + 1).ByteValue = New Byte(20) {}
        ActiveData(TotalRegisters + 1).StrValue = ""

        ' MaxRegisters is the index of the first calibration entry. It is also the number of map
        ' entries, because the map starts at 0.
        MaxRegisters = get_dataframe_index("Pri MA Disp1")
        ' StartROnly is the index of the first read-only entry, "Sfwr ID".
        StartROnly = get_dataframe_index("Sfwr ID")
        ' The calibration block lies between the map and the read-only block, so its size is the
        ' difference between those two indexes.
        ScaleRegisters = StartROnly - MaxRegisters
        ' SerNum Disp is 3 entries after Sfwr ID, so EndROnly = StartROnly + 3 + 7 = StartROnly +
        ' 10. That index is SerNum D8.
        EndROnly = get_dataframe_index("SerNum Disp") + 7
        ' With the layout above this gives (StartROnly + 10) - StartROnly + 1 = 11 entries: Sfwr
        ' ID, Sfwr Info, SfwrRev Disp and the eight serial number entries.
        ROnlyRegisters = EndROnly - StartROnly + 1

        ' The loop runs up to and including END_ARRAY, but not the extra slot after it. That
        ' slot's ByteValue and StrValue were set by hand above.
        For i = 0 To TotalRegisters
            load_default_data(i)
        Next
    End Sub

    ''' <summary>
    ''' One table entry: fill_record with the change flag off, no values yet and every register map.
    ''' </summary>
    Private Sub add_tpl(ByRef index As Integer, ByVal Name As String, ByVal Register As Integer,
                        ByVal Format As DATA_TYPES, ByVal SecProcess As PROC_TYPE, ByVal ReadWrite As READ_WRITE,
                        ByVal DispObj As Control, ByVal DefValue As String, ByVal Min As Single, ByVal Max As Single,
                        ByVal DPPlaces As Byte, ByVal ToolTip As String, ByVal PrintLabel As String,
                        ByVal UnitsLabel As String, ByVal PrintGroup As PG, ByVal PrintSource As PRT_SRC,
                        ByVal AddCRLF As Boolean)
        ' index is passed on ByRef, and fill_record moves it past the new entry. That is how
        ' build_template's i ends one past END_ARRAY. The two empty strings and False are the
        ' starting values and change flag of every entry.
        fill_record(index, Name, Register, False, Format, SecProcess, ReadWrite, "", "", DispObj, DefValue,
                    Min, Max, DPPlaces, RM.RM_ALL, ToolTip, PrintLabel, UnitsLabel, PrintGroup, PrintSource, AddCRLF)
    End Sub

    ''' <summary>
    ''' Puts an entry's DefaultValue into ActiveData the way fix_DP would store it: a count for the
    ''' integer formats, the value divided by 10^DPPLaces for a FLOAT with 0 to 5 places (a FLOAT with
    ''' a DP selector holds its default as shown), one character in byte 0 for CHAR and the two
    ''' characters in StrValue for STRING (its bytes stay 0: StrValue is what is sent).
    ''' </summary>
    Private Sub load_default_data(ByVal index As Integer)
        Dim defStr As String = ActiveTemplate(index).DefaultValue
        ' Val reads the leading number with "." as the decimal sign. A blank or non-numeric
        ' default such as " " gives 0.
        Dim raw As Double = Val(defStr)
        Dim value As Single
        ' bytes stays Nothing for CHAR and STRING entries, and for types with no Case. The copy at
        ' the end is then skipped.
        Dim bytes() As Byte = Nothing

        ' DT_NONE, used only by END_ARRAY, matches no Case. Its buffer and StrValue keep what
        ' fill_record gave them.
        Select Case ActiveTemplate(index).DataFormat
            Case DATA_TYPES.DT_FLOAT
                value = CSng(raw)
                ' Only DPPLaces of 0 to 5 are treated as a place count. Larger values leave the
                ' default as written, so raw passes through unchanged.
                If ActiveTemplate(index).DPPLaces <= 5 Then
                    ' For example, KFactor: 1000 / 10^3 = 1.0. Relay Sample: 10 / 10^1 = 1.0. With
                    ' DPPLaces 0 the value is unchanged, so a password default of 0 stays 0.
                    value = CSng(raw / 10 ^ ActiveTemplate(index).DPPLaces)
                End If
                ' A Single is 4 bytes, which fills bytes 0 to 3 of the entry's buffer.
                bytes = BitConverter.GetBytes(value)
                ' Always with a decimal, as fix_DP shows it: a two character text such as "20" would
                ' read like a STRING entry to a reader of the default file.
                ActiveData(index).StrValue = Format(value, "0.0####")
            Case DATA_TYPES.DT_INT
                ' CShort throws OverflowException for a default outside -32768 to 32767. Signed
                ' defaults in the table must stay within that range.
                bytes = BitConverter.GetBytes(CShort(raw))
                ActiveData(index).StrValue = CStr(CShort(raw))
            Case DATA_TYPES.DT_UINT, DATA_TYPES.DT_BYTE, DATA_TYPES.DT_BOOL
                ' CUShort throws for a negative default or one above 65535. DT_BYTE and DT_BOOL
                ' entries are stored as 2 bytes, like a UINT.
                bytes = BitConverter.GetBytes(CUShort(raw))
                ActiveData(index).StrValue = CStr(CUShort(raw))
            Case DATA_TYPES.DT_LONG
                ' DT_LONG gets a 4-byte signed value. No entry in build_template uses this type.
                bytes = BitConverter.GetBytes(CInt(raw))
                ActiveData(index).StrValue = CStr(CInt(raw))
            Case DATA_TYPES.DT_ULONG
                ' Used by the Batch Count entries. The default "0" gives four zero bytes.
                bytes = BitConverter.GetBytes(CUInt(raw))
                ActiveData(index).StrValue = CStr(CUInt(raw))
            Case DATA_TYPES.DT_CHAR
                ' Only byte 0 is written: the low 8 bits of the first character's code, so a space
                ' gives 32. An empty default leaves byte 0 as fill_record set it, but StrValue
                ' still becomes "".
                If defStr <> "" Then ActiveData(index).ByteValue(0) = CByte(AscW(defStr(0)) And &HFF)
                ActiveData(index).StrValue = defStr
            Case DATA_TYPES.DT_STRING
                ' The text goes only into StrValue, and no bytes are produced.
                ActiveData(index).StrValue = defStr
        End Select

        ' Copied into the 21-byte buffer fill_record made, so readers of bytes 2 and 3 still find them.
        If bytes IsNot Nothing Then
            ' Copies 2 or 4 bytes to the start of the existing buffer and leaves the rest
            ' untouched. It throws if fill_record did not give the entry a buffer at least that
            ' long.
            Buffer.BlockCopy(bytes, 0, ActiveData(index).ByteValue, 0, bytes.Length)
        End If
    End Sub

    ''' <summary>
    ''' Print order for PrintConfig. The KEY_ entries open its sections: channels A, B and C, the
    ''' general part, the three analog outputs and the closing part.
    ''' </summary>
    Private Sub init_print_list()
        ' Each name other than a KEY_ marker is the name of a template entry. A grouped setting is
        ' listed once, by its first entry, and each such first entry has print source sA. Examples
        ' are "Pri MA Disp1" for a whole calibration table and "Array F1" for the function keys.
        PrintList = New String() {
            "KEY_CHA",
            "InputMode", "RateDP", "TotalDP", "GTotalDP", "PV2DP",
            "Units", "EngUnits Disp", "CHA TotalUnits Disp", "CHA GTotalUnits Disp",
            "FilterValue", "BypassValue", "CutoffValue", "LowGate", "HighGate", "Adjust", "RTDTotal",
            "TareTypeFlag", "ProgTareValue", "AutoZeroOnOff", "AutoZeroThreshold", "Rounding",
            "KFactor", "Pri MA Disp1", "Pri V Disp1", "Pri P Disp1",
            "Function", "Exponent", "Diameter", "Length", "Inch cm",
            "PV2 MA Disp1", "PV2 V Disp1",
            "TotalTimeBase", "TotalConvFactor", "TotalResetMode", "TotalResetDelay", "TotalUpDown", "TCountDownStart",
            "GTotalTimeBase", "GTotalConvFactor", "GTotalResetMode", "GTotalResetDelay", "GTotalUpDown", "GTCountDownStart",
            "KEY_CHB",
            "CHB InputMode", "CHB RateDP", "CHB TotalDP", "CHB GTotalDP",
            "CHB EngUnits Disp", "CHB TotalUnits Disp", "CHB GTotalUnits Disp",
            "CHB FilterValue", "CHB BypassValue", "CHB CutoffValue", "CHB KFactor",
            "CHB MA Disp1", "CHB V Disp1", "CHB P Disp1",
            "CHB Function", "CHB Exponent", "CHB Diameter", "CHB Length", "CHB Inch cm",
            "CHB TotalTimeBase", "CHB TotalConvFactor", "CHB TotalResetMode", "CHB TotalResetDelay", "CHB TotalUpDown", "CHB TCountDownStart",
            "CHB GTotalConvFactor", "CHB GTotalResetMode", "CHB GTotalResetDelay", "CHB GTotalUpDown", "CHB GTCountDownStart",
            "KEY_CHC",
            "CHC RateDP", "CHC EngUnits Disp", "Math", "Adder", "Factor",
            "KEY_OPEN_1",
            "MainDisplay", "SmallDisplay", "DisplayIntensity", "QuadMode", "FtIn_8_16",
            "Array R1 Mode", "Array R1 SetP", "Array R1 ResetP", "Array R1 OnDelay", "Array R1 OffDelay", "Array R1 Sample",
            "Array R2 Mode", "Array R2 SetP", "Array R2 ResetP", "Array R2 OnDelay", "Array R2 OffDelay", "Array R2 Sample", "Preclose R2",
            "Array R3 Mode", "Array R3 SetP", "Array R3 ResetP", "Array R3 OnDelay", "Array R3 OffDelay", "Array R3 Sample", "Preclose R3",
            "Array R4 Mode", "Array R4 SetP", "Array R4 ResetP", "Array R4 OnDelay", "Array R4 OffDelay", "Array R4 Sample", "Preclose R4",
            "Array R5 Mode", "Array R5 SetP", "Array R5 ResetP", "Array R5 OnDelay", "Array R5 OffDelay", "Array R5 Sample", "Preclose R5",
            "Array R6 Mode", "Array R6 SetP", "Array R6 ResetP", "Array R6 OnDelay", "Array R6 OffDelay", "Array R6 Sample", "Preclose R6",
            "Array R7 Mode", "Array R7 SetP", "Array R7 ResetP", "Array R7 OnDelay", "Array R7 OffDelay", "Array R7 Sample", "Preclose R7",
            "Array R8 Mode", "Array R8 SetP", "Array R8 ResetP", "Array R8 OnDelay", "Array R8 OffDelay", "Array R8 Sample", "Preclose R8",
            "Array F1", "Array I1", "Array O1", "ManualState", "Array M1", "Array D1",
            "KEY_AOUT_1",
            "AoutSource", "AoutDisplay_1", "AoutDisplay_2", "AoutOutput_1", "AoutOutput_2",
            "AoutBreak", "AoutMax", "AoutMin", "AoutORange", "AoutURange",
            "KEY_AOUT_2",
            "CH2 AoutSource", "CH2 AoutDisplay_1", "CH2 AoutDisplay_2", "CH2 AoutOutput_1", "CH2 AoutOutput_2", "CH2 AoutBreak",
            "KEY_AOUT_3",
            "CH3 AoutSource", "CH3 AoutDisplay_1", "CH3 AoutDisplay_2", "CH3 AoutOutput_1", "CH3 AoutOutput_2", "CH3 AoutBreak",
            "KEY_OPEN_2",
            "Xmit Delay", "Char TO"}
    End Sub

End Module
