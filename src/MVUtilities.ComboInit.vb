' Rebuilds every combo box whose choices depend on the meter's type and settings, together with
' the code tables that sit beside those combos. init_cbo reads TotalMode, RelayCount and
' ProcLevelMode from ActiveData and picks string and code arrays for the detected meter type. It
' lays each list out as the first list, then four extra relay entries when more than four relays
' exist, then the second list, so a combo's SelectedIndex indexes straight into DisplayXlate,
' SDDisplayXlate, AOutSrcXlate or AoutDPList. The display and monitoring combos must be filled
' before relayStr and relayValue are redefined for the analog-output lists. It ends by resetting
' MVStartupState whenever the meter configuration changed.
Option Explicit On

Partial Module MVUtilities
    ''' <summary>
    ''' Every list choice rests on ActiveData and the MeterType_ tests as they stand when this is
    ''' called. The module-level arrays (firstStr, firstValue, secondStr, secondValue, relayStr and
    ''' the rest) are overwritten on each call and act as scratch space between sections. A later
    ''' section therefore reads whatever the last matching branch left in them.
    ''' </summary>
    Public Sub init_cbo()
        ' ii serves first as a frame index and then as the source cursor in each copy loop. jj is
        ' the destination index, and the value a loop leaves in it is read again afterward, so the
        ' copy loops must not be reordered.
        Dim ii As Integer, jj As Integer, ByteTemp As Byte
        Dim DispTotalMode As Byte, DispRelayCount As Integer, DispProcLevelMode As Integer
        Dim RelayCountCorrection As Integer, AoutSource As Integer, AoutSource_CH2 As Integer, AoutSource_CH3 As Integer
        Dim SearchStr As String
        SearchStr = "TotalMode"
        ' get_dataframe_index turns a frame name into its slot in ActiveData, and only byte 0 of
        ' each frame is read, so each setting is taken as a single byte.
        ii = get_dataframe_index(SearchStr)
        ' TotalMode is kept whole here. Dual meters later mask it with &H3, while the other meter
        ' types compare the whole byte with 0 or 1.
        DispTotalMode = ActiveData(ii).ByteValue(0)
        SearchStr = "RelayCount"
        ii = get_dataframe_index(SearchStr)
        ' DispRelayCount is used only to detect a changed relay setting for MVStartupState at the
        ' end; the list layout itself is driven by the global RelayCount.
        DispRelayCount = ActiveData(ii).ByteValue(0)
        SearchStr = "ProcLevelMode"
        ii = get_dataframe_index(SearchStr)
        ' Strain meters treat any nonzero ProcLevelMode as the multi-PV layout (PV1, PV2, PV %),
        ' while PV/process and feet-inch meters test for exactly 1.
        DispProcLevelMode = ActiveData(ii).ByteValue(0)
        ' These are the entries for relays 5 to 8, spliced in between the first and second lists
        ' whenever RelayCountCorrection is 4. Codes 5–8 continue the codes 1–4 that firstValue
        ' gives Relay 1–4 SP. Both arrays are reassigned with different content further down for
        ' the analog-output lists.
        relayStr = {"Relay 5 SP", "Relay 6 SP", "Relay 7 SP", "Relay 8 SP"}
        relayValue = {5, 6, 7, 8}
        '################## 7-4-2020 updated units selection list for main display dialog    #####################
        MeterUnitsIndex_C = {24, 25, 26, 27}
        ' Appended only to the small display combo, after its second list, and never to the main
        ' display combo.
        smallDispExtStr = {"Engineering Units", "Off"}  'small display extra items added to list
        '################## 7-4-2020 updated units selection list for main display dialog    #####################
        RelayCountCorrection = 0
        If RelayCount > 4 Then
            RelayCountCorrection = 4
        End If
        ' Branch order matters because a meter can pass several of these tests and only the first
        ' match builds the lists. The dual-pulse and dual-total cases must come before DUAL_HVI
        ' and plain DUAL, and BATCH must come before TEMP and PULSE.
        If MeterType_DUAL() And MeterType_PULSE() Then
            ' Only the low two bits of TotalMode choose the list: 0 gives no totals, 1 Channel A
            ' totals, 2 Channel B totals and 3 both. For example, TotalMode 5 gives 5 And 3 = 1,
            ' which selects the Channel A lists.
            If (DispTotalMode And &H3) = 0 Then
                ' Each firstStr entry pairs by position with a firstValue code. Here "Ch B" is 24
                ' and "Ch A & B" is 25, so the codes do not follow list order and must be edited
                ' as pairs.
                firstStr = {"Ch A", "Ch B", "Ch C", "Ch A & B", "Ch A & C", "Ch B & C", "Ch A, B, & C", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                firstValue = {0, 24, 26, 25, 41, 42, 43, 1, 2, 3, 4}
                secondStr = {"Ch A Max", "Ch A Min", "Ch A Max/Min", "Ch B Max", "Ch B Min", "Ch B Max/Min", "Ch C Max", "Ch C Min", "Ch C Max/Min", "Ch A Rate/Units", "Ch B Rate/Units", "Ch C/Units", "Modbus"}
                ' In every branch of this section secondValue ends with three codes (18, 21, 23),
                ' where secondStr ends with a single "Modbus" item. The value array therefore runs
                ' two entries longer than the string array, and the translate tables below take
                ' their size from the value arrays.
                secondValue = {9, 10, 11, 27, 28, 29, 30, 31, 32, 33, 34, 35, 18, 21, 23}
                ' These lists feed the three custom monitoring combos. They are shorter than the
                ' display lists, and secondMonStr always ends with "None" instead of "Modbus".
                firstMonStr = {"Channel A", "Channel B", "Channel C", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Channel A Max", "Channel A Min", "Channel B Max", "Channel B Min", "Channel C Max", "Channel C Min", "None"}
                ' In every branch MeterUnitsIndex_A has one entry per firstMonStr item and
                ' MeterUnitsIndex_B one per secondMonStr item, so adding a monitoring item means
                ' adding its units index at the same position. Relay 1–4 SP take 20–23, and "None"
                ' takes 0.
                MeterUnitsIndex_A = {1, 4, 7, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 4, 4, 7, 7, 0}
            ElseIf (DispTotalMode And &H3) = 1 Then
                ' Mode 1 puts the Channel A total entries (codes 13–16) before the relays, and
                ' adds Total/GTotal units codes 52 and 54 ahead of Modbus.
                firstStr = {"Ch A", "Ch B", "Ch C", "Ch A & B", "Ch A & C", "Ch B & C", "Ch A, B, & C", "Ch A Total", "Ch A Grand Total", "Ch A Rate/Total", "Ch A Rate/GTotal", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                firstValue = {0, 24, 26, 25, 41, 42, 43, 13, 14, 15, 16, 1, 2, 3, 4}
                secondStr = {"Ch A Max", "Ch A Min", "Ch A Max/Min", "Ch B Max", "Ch B Min", "Ch B Max/Min", "Ch C Max", "Ch C Min", "Ch C Max/Min", "Ch A Rate/Units", "Ch B Rate/Units", "Ch C/Units", "Ch A Total/Units", "Ch A GTotal/Units", "Modbus"}
                secondValue = {9, 10, 11, 27, 28, 29, 30, 31, 32, 33, 34, 35, 52, 54, 18, 21, 23}
                firstMonStr = {"Channel A", "Channel B", "Channel C", "Channel A Total", "Channel A Grand Total", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Channel A Max", "Channel A Min", "Channel B Max", "Channel B Min", "Channel C Max", "Channel C Min", "None"}
                ' Channel A Total and Grand Total take units indexes 2 and 3; the Channel B
                ' equivalents below use 5 and 6.
                MeterUnitsIndex_A = {1, 4, 7, 2, 3, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 4, 4, 7, 7, 0}
            ElseIf (DispTotalMode And &H3) = 2 Then
                ' Mode 2 mirrors mode 1 for Channel B, with codes 44–47 in firstValue and 53 and
                ' 55 in secondValue.
                firstStr = {"Ch A", "Ch B", "Ch C", "Ch A & B", "Ch A & C", "Ch B & C", "Ch A, B, & C", "Ch B Total", "Ch B Grand Total", "Ch B Rate/Total", "Ch B Rate/GTotal", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                firstValue = {0, 24, 26, 25, 41, 42, 43, 44, 45, 46, 47, 1, 2, 3, 4}
                secondStr = {"Ch A Max", "Ch A Min", "Ch A Max/Min", "Ch B Max", "Ch B Min", "Ch B Max/Min", "Ch C Max", "Ch C Min", "Ch C Max/Min", "Ch A Rate/Units", "Ch B Rate/Units", "Ch C/Units", "Ch B Total/Units", "Ch B GTotal/Units", "Modbus"}
                secondValue = {9, 10, 11, 27, 28, 29, 30, 31, 32, 33, 34, 35, 53, 55, 18, 21, 23}
                firstMonStr = {"Channel A", "Channel B", "Channel C", "Channel B Total", "Channel B Grand Total", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Channel A Max", "Channel A Min", "Channel B Max", "Channel B Min", "Channel C Max", "Channel C Min", "None"}
                MeterUnitsIndex_A = {1, 4, 7, 5, 6, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 4, 4, 7, 7, 0}
            ElseIf (DispTotalMode And &H3) = 3 Then            'same list as single meter type (change back if 2ch meter different setup)
                ' Mode 3 interleaves the A and B total codes (13/44, 14/45, 15/46, 16/47) and adds
                ' the combined-total choices 50, 51, 68 and 69.
                firstStr = {"Ch A", "Ch B", "Ch C", "Ch A & B", "Ch A & C", "Ch B & C", "Ch A, B, & C", "Ch A Total", "Ch B Total", "Ch A Grand Total", "Ch B Grand Total", "Ch A Rate/Total", "Ch B Rate/Total", "Ch A Rate/GTotal", "Ch B Rate/GTotal", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                firstValue = {0, 24, 26, 25, 41, 42, 43, 13, 44, 14, 45, 15, 46, 16, 47, 1, 2, 3, 4}
                secondStr = {"Ch A Max", "Ch A Min", "Ch A Max/Min", "Ch B Max", "Ch B Min", "Ch B Max/Min", "Ch C Max", "Ch C Min", "Ch C Max/Min", "Ch A Rate/Units", "Ch B Rate/Units", "Ch C/Units", "Ch A Total/Units", "Ch A GTotal/Units", "Ch B Total/Units", "Ch B GTotal/Units", "Ch A & B Total", "Total A, B, & Sum A+B", "Total Sum A+B", "Total Diff A-B", "Modbus"}
                secondValue = {9, 10, 11, 27, 28, 29, 30, 31, 32, 33, 34, 35, 52, 54, 53, 55, 50, 51, 68, 69, 18, 21, 23}
                firstMonStr = {"Channel A", "Channel B", "Channel C", "Channel A Total", "Channel B Total", "Channel A Grand Total", "Channel B Grand Total", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Channel A Max", "Channel A Min", "Channel B Max", "Channel B Min", "Channel C Max", "Channel C Min", "Total Sum A+B", "Total Diff A-B", "None"}
                MeterUnitsIndex_A = {1, 4, 7, 2, 5, 3, 6, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 4, 4, 7, 7, 2, 2, 0}
            End If

        ElseIf MeterType_DUAL() And MeterType_TOTAL() Then
            ' Uses the same TotalMode split as the dual-pulse case. In modes 0–2 the second list
            ' keeps Gross and Net/Gross (36 and 37 for Ch A, 39 and 40 for Ch B) for each channel
            ' whose totals are not shown. Mode 3 matches the dual-pulse mode 3 lists exactly.
            If (DispTotalMode And &H3) = 0 Then
                firstStr = {"Ch A", "Ch B", "Ch C", "Ch A & B", "Ch A & C", "Ch B & C", "Ch A, B, & C", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                firstValue = {0, 24, 26, 25, 41, 42, 43, 1, 2, 3, 4}
                secondStr = {"Ch A Max", "Ch A Min", "Ch A Max/Min", "Ch B Max", "Ch B Min", "Ch B Max/Min", "Ch C Max", "Ch C Min", "Ch C Max/Min", "Ch A Rate/Units", "Ch B Rate/Units", "Ch C/Units", "Ch A Gross", "Ch A Net/Gross", "Ch B Gross", "Ch B Net/Gross", "Modbus"}
                secondValue = {9, 10, 11, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36, 37, 39, 40, 18, 21, 23}
                firstMonStr = {"Channel A", "Channel B", "Channel C", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Channel A Max", "Channel A Min", "Channel B Max", "Channel B Min", "Channel C Max", "Channel C Min", "None"}
                MeterUnitsIndex_A = {1, 4, 7, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 4, 4, 7, 7, 0}
            ElseIf (DispTotalMode And &H3) = 1 Then
                firstStr = {"Ch A", "Ch B", "Ch C", "Ch A & B", "Ch A & C", "Ch B & C", "Ch A, B, & C", "Ch A Total", "Ch A Grand Total", "Ch A Rate/Total", "Ch A Rate/GTotal", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                firstValue = {0, 24, 26, 25, 41, 42, 43, 13, 14, 15, 16, 1, 2, 3, 4}
                secondStr = {"Ch A Max", "Ch A Min", "Ch A Max/Min", "Ch B Max", "Ch B Min", "Ch B Max/Min", "Ch C Max", "Ch C Min", "Ch C Max/Min", "Ch A Rate/Units", "Ch B Rate/Units", "Ch C/Units", "Ch A Total/Units", "Ch A GTotal/Units", "Ch B Gross", "Ch B Net/Gross", "Modbus"}
                secondValue = {9, 10, 11, 27, 28, 29, 30, 31, 32, 33, 34, 35, 52, 54, 39, 40, 18, 21, 23}
                firstMonStr = {"Channel A", "Channel B", "Channel C", "Channel A Total", "Channel A Grand Total", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Channel A Max", "Channel A Min", "Channel B Max", "Channel B Min", "Channel C Max", "Channel C Min", "None"}
                MeterUnitsIndex_A = {1, 4, 7, 2, 3, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 4, 4, 7, 7, 0}
            ElseIf (DispTotalMode And &H3) = 2 Then
                firstStr = {"Ch A", "Ch B", "Ch C", "Ch A & B", "Ch A & C", "Ch B & C", "Ch A, B, & C", "Ch B Total", "Ch B Grand Total", "Ch B Rate/Total", "Ch B Rate/GTotal", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                firstValue = {0, 24, 26, 25, 41, 42, 43, 44, 45, 46, 47, 1, 2, 3, 4}
                secondStr = {"Ch A Max", "Ch A Min", "Ch A Max/Min", "Ch B Max", "Ch B Min", "Ch B Max/Min", "Ch C Max", "Ch C Min", "Ch C Max/Min", "Ch A Rate/Units", "Ch B Rate/Units", "Ch C/Units", "Ch B Total/Units", "Ch B GTotal/Units", "Ch A Gross", "Ch A Net/Gross", "Modbus"}
                secondValue = {9, 10, 11, 27, 28, 29, 30, 31, 32, 33, 34, 35, 53, 55, 36, 37, 18, 21, 23}
                firstMonStr = {"Channel A", "Channel B", "Channel C", "Channel B Total", "Channel B Grand Total", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Channel A Max", "Channel A Min", "Channel B Max", "Channel B Min", "Channel C Max", "Channel C Min", "None"}
                MeterUnitsIndex_A = {1, 4, 7, 5, 6, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 4, 4, 7, 7, 0}
            ElseIf (DispTotalMode And &H3) = 3 Then            'same list as single meter type (change back if 2ch meter different setup)
                firstStr = {"Ch A", "Ch B", "Ch C", "Ch A & B", "Ch A & C", "Ch B & C", "Ch A, B, & C", "Ch A Total", "Ch B Total", "Ch A Grand Total", "Ch B Grand Total", "Ch A Rate/Total", "Ch B Rate/Total", "Ch A Rate/GTotal", "Ch B Rate/GTotal", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                firstValue = {0, 24, 26, 25, 41, 42, 43, 13, 44, 14, 45, 15, 46, 16, 47, 1, 2, 3, 4}
                secondStr = {"Ch A Max", "Ch A Min", "Ch A Max/Min", "Ch B Max", "Ch B Min", "Ch B Max/Min", "Ch C Max", "Ch C Min", "Ch C Max/Min", "Ch A Rate/Units", "Ch B Rate/Units", "Ch C/Units", "Ch A Total/Units", "Ch A GTotal/Units", "Ch B Total/Units", "Ch B GTotal/Units", "Ch A & B Total", "Total A, B, & Sum A+B", "Total Sum A+B", "Total Diff A-B", "Modbus"}
                secondValue = {9, 10, 11, 27, 28, 29, 30, 31, 32, 33, 34, 35, 52, 54, 53, 55, 50, 51, 68, 69, 18, 21, 23}
                firstMonStr = {"Channel A", "Channel B", "Channel C", "Channel A Total", "Channel B Total", "Channel A Grand Total", "Channel B Grand Total", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Channel A Max", "Channel A Min", "Channel B Max", "Channel B Min", "Channel C Max", "Channel C Min", "Total Sum A+B", "Total Diff A-B", "None"}
                MeterUnitsIndex_A = {1, 4, 7, 2, 5, 3, 6, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 4, 4, 7, 7, 2, 2, 0}
            End If

        ElseIf MeterType_DUAL_HVI() Then
            ' Uses the same codes as the dual-pulse mode 0 lists, relabelled Amps, Volts and Power
            ' for the three channels.
            firstStr = {"Amps", "Volts", "Power", "Amps & Volts", "Amps & Power", "Volts & Power", "Amps, Volts, & Power", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
            secondStr = {"Amps Max", "Amps Min", "Amps Max/Min", "Volts Max", "Volts Min", "Volts Max/Min", "Power Max", "Power Min", "Power Max/Min", "Amps & Units", "Volts & Units", "Power & Units", "Modbus"}
            firstValue = {0, 24, 26, 25, 41, 42, 43, 1, 2, 3, 4}
            secondValue = {9, 10, 11, 27, 28, 29, 30, 31, 32, 33, 34, 35, 18, 21, 23}
            firstMonStr = {"Amps", "Volts", "Power", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
            secondMonStr = {"Amps Max", "Amps Min", "Volts Max", "Volts Min", "Power Max", "Power Min", "None"}
            MeterUnitsIndex_A = {1, 4, 7, 20, 21, 22, 23}
            MeterUnitsIndex_B = {1, 1, 4, 4, 7, 7, 0}
        ElseIf MeterType_DUAL() Then
            ' A plain dual meter gets the dual-total mode 0 lists unchanged, Gross entries
            ' included.
            firstStr = {"Ch A", "Ch B", "Ch C", "Ch A & B", "Ch A & C", "Ch B & C", "Ch A, B, & C", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
            secondStr = {"Ch A Max", "Ch A Min", "Ch A Max/Min", "Ch B Max", "Ch B Min", "Ch B Max/Min", "Ch C Max", "Ch C Min", "Ch C Max/Min", "Ch A Rate/Units", "Ch B Rate/Units", "Ch C/Units", "Ch A Gross", "Ch A Net/Gross", "Ch B Gross", "Ch B Net/Gross", "Modbus"}
            firstValue = {0, 24, 26, 25, 41, 42, 43, 1, 2, 3, 4}
            secondValue = {9, 10, 11, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36, 37, 39, 40, 18, 21, 23}
            firstMonStr = {"Channel A", "Channel B", "Channel C", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
            secondMonStr = {"Channel A Max", "Channel A Min", "Channel B Max", "Channel B Min", "Channel C Max", "Channel C Min", "None"}
            MeterUnitsIndex_A = {1, 4, 7, 20, 21, 22, 23}
            MeterUnitsIndex_B = {1, 1, 4, 4, 7, 7, 0}
        ElseIf MeterType_STRAIN() Then
            'revised 6-15-18 conform to 6-15-2018 work instruction
            'new strain gauge menu added 6-16-2018
            If (DispProcLevelMode = 0) Then
                ' Code 38, the Milli Volt choice, appears only in the strain lists.
                firstStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondStr = {"Rate & Units", "Max", "Min", "Max / Min", "Gross", "Net / Gross", "Milli Volt", "Modbus"}
                firstValue = {0, 1, 2, 3, 4}
                secondValue = {33, 9, 10, 11, 36, 37, 38, 18, 21, 23}
                firstMonStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Max", "Min", "Gross", "Net", "Milli Volt", "None"}
                MeterUnitsIndex_A = {1, 20, 21, 22, 23}
                ' Max, Min, Gross and Net take units index 1; Milli Volt and None take 0.
                MeterUnitsIndex_B = {1, 1, 1, 1, 0, 0}
            Else
                firstStr = {"PV1", "PV2", "PV %", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}           '6-15-18 conform to 6-15-18 work instruction
                secondStr = {"Rate & Units", "Max", "Min", "Max / Min", "Gross", "Net / Gross", "Milli Volt", "Modbus"}
                ' PV2 (19) and PV % (20) sit between PV1 and the relays. In the monitoring list
                ' this moves Max from index 5 to 7, and the MVStartupState defaults below depend
                ' on that position.
                firstValue = {0, 19, 20, 1, 2, 3, 4}
                secondValue = {33, 9, 10, 11, 36, 37, 38, 18, 21, 23}
                firstMonStr = {"PV1", "PV2", "PV %", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Max", "Min", "Gross", "Net", "Milli Volt", "None"}
                MeterUnitsIndex_A = {1, 1, 1, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 1, 1, 0, 0}
            End If
        ElseIf MeterType_BATCH() Then           'batch control menu 3/2017
            ' For batch meters the decimal-point label is renamed here. Within this method only
            ' the batch and temperature branches set lblDP1.
            MVConfig.lblDP1.Text = "Process"            'changed to Process 05-05-2018
            If DispTotalMode = 1 Then
                ' With TotalMode 1, batch adds "Batch Count" (code 17) to the rate and total codes
                ' 12–16, and its second list starts with "Rate & Preset", code 22.
                firstStr = {"Rate", "Total", "Grand Total", "Rate / Total", "Rate / Grand Total", "Batch Count", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"} 'revised relay names 6-15-18
                secondStr = {"Rate & Preset", "Rate & Units", "Total & Units", "Grand Total & Units", "Max", "Min", "Max / Min", "Modbus"}
                firstValue = {12, 13, 14, 15, 16, 17, 1, 2, 3, 4}
                secondValue = {22, 33, 52, 54, 9, 10, 11, 18, 21, 23}
                firstMonStr = {"Rate", "Total", "Grand Total", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Max", "Min", "None"}
                ' Rate, Total and Grand Total take units indexes 1, 2 and 3, the same pair 2 and 3
                ' that the Channel A total entries use.
                MeterUnitsIndex_A = {1, 2, 3, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 0}
            Else
                ' Any TotalMode other than 1 gives a single PV, and the second list then depends
                ' on whether the batch meter also passes the pulse test.
                firstStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}       'revised relay names 6-15-18
                firstValue = {0, 1, 2, 3, 4}
                ' Pulse input drops Gross and Net/Gross (36 and 37) from both the display and the
                ' monitoring lists.
                If MeterType_PULSE() Then    'pulse only supports rate 6-15-18
                    secondStr = {"Rate & Units", "Max", "Min", "Max / Min", "Modbus"}
                    secondValue = {33, 9, 10, 11, 18, 21, 23}
                    firstMonStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                    secondMonStr = {"Max", "Min", "None"}
                    MeterUnitsIndex_A = {1, 20, 21, 22, 23}
                    MeterUnitsIndex_B = {1, 1, 0}
                Else            'if rate polarity added to the ma input types, the strOnly/codeOnly strings must be updated 6-15-18
                    secondStr = {"Rate & Units", "Max", "Min", "Max / Min", "Gross", "Net / Gross", "Modbus"}
                    secondValue = {33, 9, 10, 11, 36, 37, 18, 21, 23}
                    firstMonStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                    secondMonStr = {"Max", "Min", "Gross", "Net", "None"}
                    MeterUnitsIndex_A = {1, 20, 21, 22, 23}
                    MeterUnitsIndex_B = {1, 1, 1, 1, 0}
                End If
            End If
        ElseIf MeterType_TEMP() Then        'thermocouple (4-20-2017)
            ' Temperature meters also reload the thermocouple and RTD type combos. Clearing them
            ' first means repeated calls do not duplicate items, and WorkStr only holds each array
            ' for its AddRange.
            MVConfig.lblDP1.Text = "Temp"
            MVConfig.cboTCType.Items.Clear()
            WorkStr = {"J", "K", "T", "E", "R", "S", "B", "N", "C"}
            MVConfig.cboTCType.Items.AddRange(WorkStr)
            MVConfig.cboRTDType.Items.Clear()
            WorkStr = {"100 Ohm (385)", "100 Ohm (392)", "1000 Ohm (385)", "1000 Ohm (392)", "10 Ohm Copper", "120 Ohm Nickel"}
            MVConfig.cboRTDType.Items.AddRange(WorkStr)
            firstStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
            secondStr = {"Rate & Units", "Max", "Min", "Max / Min", "Modbus"}
            firstValue = {0, 1, 2, 3, 4}
            secondValue = {33, 9, 10, 11, 18, 21, 23}
            ' revised 6-15-18 to match 6-15-2018 work instruction
            firstMonStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
            secondMonStr = {"Max", "Min", "None"}
            MeterUnitsIndex_A = {1, 20, 21, 22, 23}
            MeterUnitsIndex_B = {1, 1, 0}
        ElseIf MeterType_PULSE() Then
            ' Only TotalMode 0 and 1 are handled. For any other value this branch assigns nothing,
            ' so the arrays keep what they last held.
            If (DispTotalMode = 0) Then
                firstStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}           'revised relay names 6-15-18
                secondStr = {"Rate & Units", "Max", "Min", "Max / Min", "Modbus"}
                firstValue = {0, 1, 2, 3, 4}
                secondValue = {33, 9, 10, 11, 18, 21, 23}
                firstMonStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Max", "Min", "None"}
                MeterUnitsIndex_A = {1, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 0}
            ElseIf (DispTotalMode = 1) Then
                ' TotalMode 1 replaces PV with rate, total and grand total (codes 12–16), which
                ' puts the monitoring Max entry at index 7.
                firstStr = {"Rate", "Total", "Grand Total", "Rate / Total", "Rate / Grand Total", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}           'revised relay names 6-15-18
                secondStr = {"Rate & Units", "Total & Units", "Grand Total & Units", "Max", "Min", "Max / Min", "Modbus"}
                firstValue = {12, 13, 14, 15, 16, 1, 2, 3, 4}
                secondValue = {33, 52, 54, 9, 10, 11, 18, 21, 23}
                firstMonStr = {"Rate", "Total", "Grand Total", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Max", "Min", "None"}
                MeterUnitsIndex_A = {1, 2, 3, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 0}
            End If
        ElseIf MeterType_FEET_INCH() Then
            ' revised 6-15-18 to follow 6-15-18 work instruction
            If (DispProcLevelMode = 1) Then         'case "Multi PV with fix tape" for tape feet-in
                ' Feet-inch meters build a separate small-display set (the SD arrays) beside the
                ' main one, and the main display offers PV. ProcLevelMode 1 gives the small
                ' display PV2 and PV % before the relays; any other value offers only the relays
                ' there.
                firstStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondStr = {"Max", "Min", "Max / Min", "Modbus"}
                firstValue = {0, 1, 2, 3, 4}
                secondValue = {9, 10, 11, 18, 21, 23}
                SDfirstStr = {"PV2", "PV %", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                ' SDsecondValue starts with code 33 for "L & Units", the same code other meters
                ' use for "Rate & Units", while the main feet-inch second list has no 33.
                SDsecondStr = {"L & Units", "Max", "Min", "Max / Min", "Modbus"}
                SDfirstValue = {19, 20, 1, 2, 3, 4}
                SDsecondValue = {33, 9, 10, 11, 18, 21, 23}
                firstMonStr = {"PV1", "PV2", "PV %", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Max", "Min", "None"}
                MeterUnitsIndex_A = {1, 1, 1, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 0}
            Else
                firstStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondStr = {"Max", "Min", "Max / Min", "Modbus"}
                firstValue = {0, 1, 2, 3, 4}
                secondValue = {9, 10, 11, 18, 21, 23}
                SDfirstStr = {"Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                SDsecondStr = {"L & Units", "Max", "Min", "Max / Min", "Modbus"}
                SDfirstValue = {1, 2, 3, 4}
                SDsecondValue = {33, 9, 10, 11, 18, 21, 23}
                firstMonStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Max", "Min", "None"}
                MeterUnitsIndex_A = {1, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 0}
            End If
        ElseIf MeterType_PV() Or MeterType_PROC() Then
            ' The totals layout applies only to process meters, since MeterType_PV() excludes it
            ' even when TotalMode is 1. A process meter with TotalMode 1 gets the totals lists
            ' whatever its ProcLevelMode is.
            If DispTotalMode = 1 And (Not MeterType_PV()) Then
                firstStr = {"Rate", "Total", "Grand Total", "Rate / Total", "Rate / Grand Total", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondStr = {"Rate & Units", "Total & Units", "Grand Total & Units", "Max", "Min", "Max / Min", "Modbus"}
                firstValue = {12, 13, 14, 15, 16, 1, 2, 3, 4}
                secondValue = {33, 52, 54, 9, 10, 11, 18, 21, 23}
                firstMonStr = {"Rate", "Total", "Grand Total", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Max", "Min", "None"}
                MeterUnitsIndex_A = {1, 2, 3, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 0}
            ElseIf DispProcLevelMode = 1 Then
                ' RegMapRev 1 leaves Gross and Net/Gross (36, 37) out of the display lists. The
                ' monitoring lists below keep Gross and Net for every RegMapRev.
                If RegMapRev = 1 Then
                    firstStr = {"PV1", "PV2", "PV %", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}           'revised 6-15-18 to match 6-15-18 work instruction
                    secondStr = {"Rate & Units", "Max", "Min", "Max / Min", "Modbus"}
                    firstValue = {0, 19, 20, 1, 2, 3, 4}
                    secondValue = {33, 9, 10, 11, 18, 21, 23}
                Else
                    firstStr = {"PV1", "PV2", "PV %", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}           'revised 6-15-18 to match 6-15-18 work instruction
                    secondStr = {"Rate & Units", "Max", "Min", "Max / Min", "Gross", "Net / Gross", "Modbus"}
                    firstValue = {0, 19, 20, 1, 2, 3, 4}
                    secondValue = {33, 9, 10, 11, 36, 37, 18, 21, 23}
                End If
                ' With PV1, PV2, PV % and four relays, Max lands at index 7, which is the value
                ' ByteTemp picks below for a nonzero ProcLevelMode.
                firstMonStr = {"PV1", "PV2", "PV %", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Max", "Min", "Gross", "Net", "None"}
                MeterUnitsIndex_A = {1, 1, 1, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 1, 1, 0}
            Else
                If RegMapRev = 1 Then
                    firstStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}           'revised relay names 6-15-18
                    secondStr = {"Rate & Units", "Max", "Min", "Max / Min", "Modbus"}
                    firstValue = {0, 1, 2, 3, 4}
                    secondValue = {33, 9, 10, 11, 18, 21, 23}
                Else
                    firstStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}           'revised relay names 6-15-18
                    secondStr = {"Rate & Units", "Max", "Min", "Max / Min", "Gross", "Net / Gross", "Modbus"}
                    firstValue = {0, 1, 2, 3, 4}
                    secondValue = {33, 9, 10, 11, 36, 37, 18, 21, 23}
                End If
                ' With a single PV and four relays, Max sits at index 5, matching ByteTemp for
                ' ProcLevelMode 0.
                firstMonStr = {"PV", "Relay 1 SP", "Relay 2 SP", "Relay 3 SP", "Relay 4 SP"}
                secondMonStr = {"Max", "Min", "Gross", "Net", "None"}
                MeterUnitsIndex_A = {1, 20, 21, 22, 23}
                MeterUnitsIndex_B = {1, 1, 1, 1, 0}
            End If
        End If
        '##########################################################################################################################################################
        '####################################################   SECTION FOR MAIN DISPLAY LARGE FIELD (X1, X2, X3) REFROM   ########################################
        '##########################################################################################################################################################
        '########################## reform the arrays for the first line test multipmatching the list of options on the CBO box ###################################
        '#######################################################################################################################################################################
        ReDim DisplayXlate(0 To firstValue.Length + RelayCountCorrection + secondValue.Length - 1)     'modified for 4 or 8 relays on main display
        ii = 0
        For jj = 0 To firstValue.Length - 1
            DisplayXlate(jj) = firstValue(ii)
            ii += 1
        Next jj
        If RelayCountCorrection <> 0 Then           'adds relay SP to list
            ii = 0
            ' The bound uses a literal 4 instead of RelayCountCorrection; the two are equal
            ' whenever this block runs, so relayValue must keep exactly four elements.
            For jj = firstValue.Length To firstValue.Length + 4 - 1         'adds 4 more relay SP selections to main display large print
                DisplayXlate(jj) = relayValue(ii)
                ii += 1
            Next jj
        End If
        ii = 0
        ' Second codes start right after the relay block, so with no extra relays they follow the
        ' first codes directly.
        For jj = firstValue.Length + RelayCountCorrection To firstValue.Length + RelayCountCorrection + secondValue.Length - 1
            DisplayXlate(jj) = secondValue(ii)
            ii += 1
        Next jj
        ' Only feet-inch meters rebuild SDDisplayXlate, using the same three-part layout as
        ' DisplayXlate but from the SD arrays; for other meter types this method leaves it
        ' untouched.
        If MeterType_FEET_INCH() Then                           'revised 11-9-17
            ReDim SDDisplayXlate(0 To SDfirstValue.Length + RelayCountCorrection + SDsecondValue.Length - 1)
            ii = 0
            For jj = 0 To SDfirstValue.Length - 1
                SDDisplayXlate(jj) = SDfirstValue(ii)
                ii += 1
            Next jj
            If RelayCountCorrection <> 0 Then           'adds relay SP to list 
                ii = 0
                For jj = SDfirstValue.Length To SDfirstValue.Length + 4 - 1         'adds 4 more relay SP selections to main display large print
                    SDDisplayXlate(jj) = relayValue(ii)
                    ii += 1
                Next jj
            End If
            ii = 0
            For jj = SDfirstValue.Length + RelayCountCorrection To SDfirstValue.Length + RelayCountCorrection + SDsecondValue.Length - 1
                SDDisplayXlate(jj) = SDsecondValue(ii)
                ii += 1
            Next jj
        End If
        '###########################################################################################################################################################################
        '########    SECTION FOR COMBO BOXES USED ON USB CONFIG TAB s (CONFIGURE MAIN, SMALL DISP ITEM AND CUSTOM MONITORING TAB)
        '################################################### update a list of items  for the main display configuration menu ######################################
        MVConfig.cboMainDisplay.Items.Clear()
        MVCustomMon.cboMonItem_1.Items.Clear()      'added 7-12-2017
        MVCustomMon.cboMonItem_2.Items.Clear()
        MVCustomMon.cboMonItem_3.Items.Clear()
        MVConfig.cboSmallDisplay.Items.Clear()      'added 6-30-2020
        MVConfig.cboMainDisplay.Items.AddRange(firstStr)
        ' The small display starts with the same items as the main display plus smallDispExtStr;
        ' feet-inch meters replace this list further down.
        MVConfig.cboSmallDisplay.Items.AddRange(firstStr)      'added 6-30-2020
        If RelayCountCorrection <> 0 Then           'adds relay SP to list
            ' Relay 5–8 entries are added under the same condition that reserved their slots in
            ' DisplayXlate, which keeps combo and table indexes aligned.
            MVConfig.cboMainDisplay.Items.AddRange(relayStr)
            MVConfig.cboSmallDisplay.Items.AddRange(relayStr)
        End If
        MVConfig.cboMainDisplay.Items.AddRange(secondStr)
        MVConfig.cboSmallDisplay.Items.AddRange(secondStr)      'added 6-30-2020
        '################################ config update to custom monitoring menu for combo boxes ##########################
        '########################################################################################################################################################
        MVConfig.cboSmallDisplay.Items.AddRange(smallDispExtStr)      'added 7-4-2020                   'small display first line extended items
        ' All three monitoring combos receive identical lists, so the item count of cboMonItem_1
        ' used below equals that of the other two.
        MVCustomMon.cboMonItem_1.Items.AddRange(firstMonStr)      'added 7-12-2017
        MVCustomMon.cboMonItem_2.Items.AddRange(firstMonStr)
        MVCustomMon.cboMonItem_3.Items.AddRange(firstMonStr)
        ' These four entries sit between firstMonStr and secondMonStr, which is why the Max/Min
        ' defaults below move by four when there are eight relays.
        If RelayCountCorrection <> 0 Then           'adds relay SP to list
            MVCustomMon.cboMonItem_1.Items.AddRange(relayStr)
            MVCustomMon.cboMonItem_2.Items.AddRange(relayStr)
            MVCustomMon.cboMonItem_3.Items.AddRange(relayStr)
        End If
        MVCustomMon.cboMonItem_1.Items.AddRange(secondMonStr)
        MVCustomMon.cboMonItem_2.Items.AddRange(secondMonStr)
        MVCustomMon.cboMonItem_3.Items.AddRange(secondMonStr)
        '########################################################################################################################################################
        '################################ feet-in custom monitoring menu update if needed ##########################
        If MeterType_FEET_INCH() Then           'process has second dp and program menu needs to be reprogrammed to accommodate 10-30-17 updated for 11-2-17 version
            ' For feet-inch meters the small display list built above is discarded and rebuilt
            ' from the SD arrays, so its indexes follow SDDisplayXlate instead of DisplayXlate.
            MVConfig.cboSmallDisplay.Items.Clear()          'added 7-8-2020
            MVConfig.cboSmallDisplay.Items.AddRange(SDfirstStr)          'added 7-8-2020
            ' Uses the same relay condition as the SDDisplayXlate fill, so the rebuilt list stays
            ' aligned with that table.
            If RelayCountCorrection <> 0 Then           'adds relay SP to list
                MVConfig.cboSmallDisplay.Items.AddRange(relayStr)          'added 7-8-2020
            End If
            MVConfig.cboSmallDisplay.Items.AddRange(SDsecondStr)
            MVConfig.cboSmallDisplay.Items.AddRange(smallDispExtStr)      'added 7-4-2020                   'small display first line extended items
        End If

        'updates to change the set point selection in the data stru array from DIO menu 6-6-18
        '##########################################################################################
        'new section to update the set point list prior to main DIO renu, then reload the data stru array set point choices
        '##########################################################################################
        relayStr = {"Set Point 5", "Set Point 6", "Set Point 7", "Set Point 8"}     'revise to handle extra relays
        relayValue = {10, 11, 12, 13}
        ' relayList supplies the AoutDPList entries 23–26 for set points 5–8, continuing the 19–22
        ' that firstList gives set points 1–4.
        relayList = {23, 24, 25, 26}
        ' These branches reuse firstStr, firstValue, secondStr and secondValue for the
        ' analog-output source list and add firstList, one entry per first item, for AoutDPList. A
        ' meter type matching none of these tests keeps the display-section arrays and whatever
        ' firstList last held.
        If MeterType_DUAL() And MeterType_TOTAL() Then
            If (DispTotalMode And &H3) = 0 Then
                ' firstValue holds the analog-output source code and firstList the matching
                ' AoutDPList entry. Items of one channel share a list entry, for example 6 for the
                ' Ch A items and 15 for the Ch B items.
                firstStr = {"Ch A", "Ch B", "Ch C", "Ch A Max", "Ch A Min", "Ch B Max", "Ch B Min", "Ch A or B Max", "Ch A or B Min", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4"}
                firstValue = {0, 14, 15, 1, 2, 16, 17, 18, 19, 6, 7, 8, 9}
                firstList = {6, 15, 16, 6, 6, 15, 15, 6, 6, 19, 20, 21, 22}

            ElseIf (DispTotalMode And &H3) = 1 Then
                ' TotalMode 1 adds Ch A Total and Grand Total with codes 4 and 5 and list entries
                ' 7 and 8.
                firstStr = {"Ch A Rate", "Ch B Rate", "Ch C", "Ch A Total", "Ch A Grand Total", "Ch A Max", "Ch A Min", "Ch B Max", "Ch B Min", "Ch A or B Max", "Ch A or B Min", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4"}
                firstValue = {0, 14, 15, 4, 5, 1, 2, 16, 17, 18, 19, 6, 7, 8, 9}
                firstList = {6, 15, 16, 7, 8, 6, 6, 15, 15, 6, 6, 19, 20, 21, 22}

            ElseIf (DispTotalMode And &H3) = 2 Then
                ' TotalMode 2 adds Ch B Total and Grand Total with codes 20 and 21 and list
                ' entries 17 and 18.
                firstStr = {"Ch A Rate", "Ch B Rate", "Ch C", "Ch B Total", "Ch B Grand Total", "Ch A Max", "Ch A Min", "Ch B Max", "Ch B Min", "Ch A or B Max", "Ch A or B Min", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4"}
                firstValue = {0, 14, 15, 20, 21, 1, 2, 16, 17, 18, 19, 6, 7, 8, 9}
                firstList = {6, 15, 16, 17, 18, 6, 6, 15, 15, 6, 6, 19, 20, 21, 22}

            ElseIf (DispTotalMode And &H3) = 3 Then            'corrected setpoint total for ch B and added same list to single meter type
                ' TotalMode 3 carries both channels' totals, interleaving the A and B codes 4/20
                ' and 5/21.
                firstStr = {"Ch A Rate", "Ch B Rate", "Ch C", "Ch A Total", "Ch B Total", "Ch A Grand Total", "Ch B Grand Total", "Ch A Max", "Ch A Min", "Ch B Max", "Ch B Min", "Ch A or B Max", "Ch A or B Min", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4"}
                firstValue = {0, 14, 15, 4, 20, 5, 21, 1, 2, 16, 17, 18, 19, 6, 7, 8, 9}
                firstList = {6, 15, 16, 7, 17, 8, 18, 6, 6, 15, 15, 6, 6, 19, 20, 21, 22}
            End If
            ' Every branch in this section ends with the single Modbus Value choice, code 3, after
            ' the set points.
            secondStr = {"Modbus Value"}
            secondValue = {3}
        ElseIf MeterType_DUAL_HVI() Then
            ' HVI reuses the dual codes and list entries with Amps, Volts and Power labels.
            firstStr = {"Amps", "Volts", "Power", "Amps Max", "Amps Min", "Volts Max", "Volts Min", "Amps or Volts Max", "Amps or Volts Min", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4"}
            firstList = {6, 15, 16, 6, 6, 15, 15, 6, 6, 19, 20, 21, 22}
            secondStr = {"Modbus Value"}
            firstValue = {0, 14, 15, 1, 2, 16, 17, 18, 19, 6, 7, 8, 9}
            secondValue = {3}

        ElseIf MeterType_DUAL() Then
            firstStr = {"Ch A", "Ch B", "Ch C", "Ch A Max", "Ch A Min", "Ch B Max", "Ch B Min", "Ch A or B Max", "Ch A or B Min", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4"}
            firstList = {6, 15, 16, 6, 6, 15, 15, 6, 6, 19, 20, 21, 22}
            secondStr = {"Modbus Value"}
            firstValue = {0, 14, 15, 1, 2, 16, 17, 18, 19, 6, 7, 8, 9}
            secondValue = {3}

        ElseIf MeterType_PV() Then
            ' PV, strain and temperature meters share codes 0, 1 and 2 for value, Max and Min;
            ' only the labels differ.
            firstStr = {"PV Value", "Max Value", "Min Value", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4"}
            firstList = {6, 6, 6, 19, 20, 21, 22}
            secondStr = {"Modbus Value"}
            firstValue = {0, 1, 2, 6, 7, 8, 9}
            secondValue = {3}
        ElseIf MeterType_STRAIN() Then
            firstStr = {"Strain Value", "Max Value", "Min Value", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4"}
            firstList = {6, 6, 6, 19, 20, 21, 22}
            secondStr = {"Modbus Value"}
            firstValue = {0, 1, 2, 6, 7, 8, 9}
            secondValue = {3}
        ElseIf (MeterType_PROC() Or MeterType_PULSE()) Then                 'changed to Proc from Batch 6-15-2018
            ' Process and pulse meters share these lists, and only TotalMode 1 adds rate, total
            ' and grand total (codes 0, 4 and 5).
            If DispTotalMode = 1 Then
                firstStr = {"Rate", "Total", "Grand Total", "Max Value", "Min Value", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4"}
                firstList = {6, 7, 8, 6, 6, 19, 20, 21, 22}
                secondStr = {"Modbus Value"}
                firstValue = {0, 4, 5, 1, 2, 6, 7, 8, 9}
                secondValue = {3}
            Else
                firstStr = {"PV Value", "Max Value", "Min Value", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4"}
                firstList = {6, 6, 6, 19, 20, 21, 22}
                secondStr = {"Modbus Value"}
                firstValue = {0, 1, 2, 6, 7, 8, 9}
                secondValue = {3}
            End If
        ElseIf MeterType_TEMP() Then
            firstStr = {"Process", "Max Value", "Min Value", "Set Point 1", "Set Point 2", "Set Point 3", "Set Point 4"}
            firstList = {6, 6, 6, 19, 20, 21, 22}
            secondStr = {"Modbus Value"}
            firstValue = {0, 1, 2, 6, 7, 8, 9}
            secondValue = {3}

        End If
        ' Sized for the first entries, the four optional relay entries and two more slots, using
        ' firstValue.Length; firstList has the same length as firstValue in every branch above.
        ' Example for a PV meter with four relays: slots 0–8 exist, firstList fills 0–6, slot 7
        ' gets 6 and slot 8 stays 0.
        ReDim AoutDPList(0 To firstValue.Length + RelayCountCorrection + 1)      'fault 1 and fault 2 option also in list
        ii = 0
        For jj = 0 To firstList.Length - 1
            AoutDPList(jj) = firstList(ii)
            ii += 1
        Next jj
        If RelayCountCorrection <> 0 Then
            ii = 0
            For jj = firstList.Length To firstList.Length + 4 - 1
                AoutDPList(jj) = relayList(ii)
                ii += 1
            Next jj
        End If
        ' jj still holds the value its last completed For loop left, one past that loop's end:
        ' firstList.Length without extra relays or firstList.Length + 4 with them. That slot lines
        ' up with the "Modbus Value" combo item.
        AoutDPList(jj) = 6
        'end of new section to init DIO config menu 6-6-18
        '##########################################################################################
        'new section to update DIO alarm list
        '##########################################################################################
        ReDim AOutSrcXlate(0 To firstValue.Length + RelayCountCorrection + secondValue.Length - 1)
        ii = 0
        For jj = 0 To firstValue.Length - 1
            AOutSrcXlate(jj) = firstValue(ii)
            ii += 1
        Next jj
        If RelayCountCorrection <> 0 Then
            ii = 0
            For jj = firstValue.Length To firstValue.Length + 4 - 1
                AOutSrcXlate(jj) = relayValue(ii)
                ii += 1
            Next jj
        End If
        ii = 0
        ' Starting at jj works because the previous loop leaves jj one past its last index, which
        ' equals firstValue.Length + RelayCountCorrection whether or not the relay block ran.
        For jj = jj To firstValue.Length + RelayCountCorrection + secondValue.Length - 1
            AOutSrcXlate(jj) = secondValue(ii)
            ii += 1
        Next jj
        '#########################################################################################
        '###################################  AOUT SOURCE menu update ############################
        '#########################################################################################
        NoControlFix = True     '8-13-2019 to correct problem with defaulting to cur value 0 and cause trouble
        ' Selections are saved by index before clearing. If the list layout changed, the same
        ' index may name a different item after the rebuild.
        AoutSource = MVConfig.cboAoutSource.SelectedIndex
        AoutSource_CH2 = MVConfig.cboCH2AoutSource.SelectedIndex
        AoutSource_CH3 = MVConfig.cboCH3AoutSource.SelectedIndex
        MVConfig.cboAoutSource.Items.Clear()
        MVConfig.cboCH2AoutSource.Items.Clear()
        MVConfig.cboCH3AoutSource.Items.Clear()
        MVConfig.cboAoutSource.Items.AddRange(firstStr)
        MVConfig.cboCH2AoutSource.Items.AddRange(firstStr)
        MVConfig.cboCH3AoutSource.Items.AddRange(firstStr)

        If RelayCountCorrection <> 0 Then           'adds relay SP to list
            MVConfig.cboAoutSource.Items.AddRange(relayStr)
            MVConfig.cboCH2AoutSource.Items.AddRange(relayStr)
            MVConfig.cboCH3AoutSource.Items.AddRange(relayStr)
        End If
        MVConfig.cboAoutSource.Items.AddRange(secondStr)
        MVConfig.cboCH2AoutSource.Items.AddRange(secondStr)
        MVConfig.cboCH3AoutSource.Items.AddRange(secondStr)
        ' A saved index is restored only if it still fits the new list. A value of -1 (nothing
        ' selected) or an index that is now too large falls back to 0, so a saved 12 against a
        ' rebuilt list of 8 items selects item 0.
        If AoutSource < MVConfig.cboAoutSource.Items.Count And AoutSource >= 0 Then
            MVConfig.cboAoutSource.SelectedIndex = AoutSource
        Else
            MVConfig.cboAoutSource.SelectedIndex = 0
        End If

        If AoutSource_CH2 < MVConfig.cboCH2AoutSource.Items.Count And AoutSource_CH2 >= 0 Then
            MVConfig.cboCH2AoutSource.SelectedIndex = AoutSource_CH2
        Else
            MVConfig.cboCH2AoutSource.SelectedIndex = 0
        End If

        If AoutSource_CH3 < MVConfig.cboCH3AoutSource.Items.Count And AoutSource_CH3 >= 0 Then
            MVConfig.cboCH3AoutSource.SelectedIndex = AoutSource_CH3
        Else
            MVConfig.cboCH3AoutSource.SelectedIndex = 0
        End If
        ' Lowered only after all three SelectedIndex assignments, so any events they raise still
        ' see the flag set.
        NoControlFix = False

        '##############################################
        'setup custom functions from the relay pages
        '##############################################
        MVLabelChoices.init_Func_DIO_arrays()

        ' The math combo is rebuilt only for dual meters. A dual-total meter in TotalMode 3 gets
        ' eight total-based operations after the twelve common ones.
        If MeterType_DUAL() Then
            MVConfig.cboMath.Items.Clear()
            If MeterType_TOTAL() And ((DispTotalMode And &H3) = 3) Then
                MVConfig.cboMath.Items.AddRange(New Object() {"Sum", "Difference", "Absolute Difference", "Average", "Multiplication", "Division", "Maximum of A or B", "Minimum of A or B", "Draw", "Weighted Average", "Ratio", "Concentration", "Total Sum", "Grand Total Sum", "Total Difference", "Grand Total Difference", "Total Ratio", "Total Percent", "Total Ratio2", "Ratio2"})
            Else
                MVConfig.cboMath.Items.AddRange(New Object() {"Sum", "Difference", "Absolute Difference", "Average", "Multiplication", "Division", "Maximum of A or B", "Minimum of A or B", "Draw", "Weighted Average", "Ratio", "Concentration"})
            End If
        End If

        ' The last monitoring item is the "None" entry, since every secondMonStr ends with it and
        ' the relay entries come before it.
        LastItem = MVCustomMon.cboMonItem_1.Items.Count - 1

        'Changed from MeterTypeMask to three factors when meter is set for Fut Size
        If CByte(MVStartupState.Items(1)) >= CByte(LastItem) _
            Or (Not (MeterTypeMask = MVStartupState.LastMeterTypeMask)) _
            Or (Not (DispProcLevelMode = MVStartupState.LastProcLevelMode)) _
            Or (Not (DispTotalMode = MVStartupState.LastTotalMode)) _
            Or (Not (DispRelayCount = MVStartupState.LastRelayDIOCount)) Then
            ' Reached when the stored slot-1 item is at or past the last monitoring index, or when
            ' the meter type, proc level mode, total mode or relay count differs from the values
            ' stored on the previous call. The three monitoring slots then get defaults for the
            ' new layout. CByte raises OverflowException for values outside 0–255.
            With MVStartupState
                ' Defaults for single-input meters: slot 0 shows item 0, and slots 1 and 2 show
                ' the Max and Min entries found below. Batch, HVI, dual and feet-inch meters
                ' overwrite these afterward.
                .Items(0) = 0
                .Tags(0) = "PV"
                .Units(0) = "Units"

                ' ByteTemp is the index of "Max", one past the last firstMonStr entry. A PV meter
                ' with ProcLevelMode 0 has PV plus four relays, so Max is at 5; multi-PV or a
                ' totals mode adds two entries and puts it at 7. For dual meters ByteTemp stays 0
                ' here, which is harmless because the dual branch overwrites slots 1 and 2.
                If Not MeterType_DUAL() Then                                'if not a dual meter, then find the DTYPE to list the right units for PV A
                    If MeterType_PV() Or MeterType_STRAIN() Then
                        If (DispProcLevelMode <> 0) Then
                            ByteTemp = 7
                        Else
                            ByteTemp = 5
                        End If

                    ElseIf MeterType_TEMP() Then
                        ByteTemp = 5
                    ElseIf MeterType_PROC() Or MeterType_PULSE() Then
                        If (DispTotalMode <> 0) Or (DispProcLevelMode <> 0) Then
                            ByteTemp = 7
                        Else
                            ByteTemp = 5
                        End If
                    End If
                End If
                ' With eight relays, relayStr adds four entries before secondMonStr, so Max moves
                ' four places, for example from 5 to 9.
                If RelayCount = 8 Then
                    ByteTemp += 4
                End If
                .Items(1) = ByteTemp
                .Tags(1) = "MAX"
                .Units(1) = "Units"
                ' Min always follows Max directly in these secondMonStr lists, hence ByteTemp + 1.
                .Items(2) = ByteTemp + 1
                .Tags(2) = "MIN"
                .Units(2) = "Units"
                ' Batch takes Total for slot 0, Rate for slot 1 and Grand Total for slot 2,
                ' matching positions 1, 0 and 2 of the batch TotalMode 1 monitoring list.
                If MeterType_BATCH() Then
                    .Items(0) = 1
                    .Tags(0) = "Batch Total"
                    .Units(0) = "Units"
                    .Items(1) = 0
                    .Tags(1) = "Rate"
                    .Units(1) = "Units"
                    .Items(2) = 2
                    .Tags(2) = "Grand Total"                  'corrected item number assignements grand total was 3 now 2
                    .Units(2) = "Units"
                ElseIf MeterType_DUAL_HVI() Then
                    .Items(0) = 1
                    .Tags(0) = "Volts"
                    .Units(0) = "V"
                    .Items(1) = 0
                    .Tags(1) = "Amps"
                    .Units(1) = "A"
                    .Items(2) = 2
                    .Tags(2) = "Power"
                    .Units(2) = "VA"

                ElseIf MeterType_DUAL() Then
                    ' Dual meters show the three channels in order, items 0 to 2.
                    .Items(0) = 0
                    .Tags(0) = "Ch A"
                    .Units(0) = "units"
                    .Items(1) = 1
                    .Tags(1) = "Ch B"
                    .Units(1) = "units"
                    .Items(2) = 2
                    .Tags(2) = "Ch C"
                    .Units(2) = "units"

                ElseIf MeterType_FEET_INCH() Then
                    ' Feet-inch follows the same Max/Min rule as ByteTemp. firstMonStr has seven
                    ' entries in ProcLevelMode 1 and five otherwise, and four more come before Max
                    ' when more than four relays are present.
                    .Items(0) = 0
                    .Tags(0) = "PV1"
                    .Units(0) = "feet"
                    If (DispProcLevelMode = 1) Then      'added addition for multiPV
                        .Items(1) = 7
                        .Items(2) = 8
                    Else
                        .Items(1) = 5
                        .Items(2) = 6
                    End If
                    If RelayCount > 4 Then
                        .Items(1) += 4
                        .Items(2) += 4
                    End If
                    .Tags(1) = "MAX"
                    .Units(1) = "feet"
                    .Tags(2) = "MIN"
                    .Units(2) = "feet"
                End If

            End With
        End If

        ' The current settings are stored on every call, so a changed setting triggers the reset
        ' above only on the first call after the change.
        MVStartupState.LastMeterTypeMask = MeterTypeMask
        MVStartupState.LastRelayDIOCount = DispRelayCount
        MVStartupState.LastProcLevelMode = DispProcLevelMode
        MVStartupState.LastTotalMode = DispTotalMode

        With MVCustomMon
            ' Called with the index of the last cboMonItem_1 entry, after MVStartupState has been
            ' brought up to date.
            set_cbo_index(.cboMonItem_1, LastItem)
        End With

        ' Runs last, after every list and translate table above has been rebuilt.
        calc_preset_close_index()

    End Sub

End Module
