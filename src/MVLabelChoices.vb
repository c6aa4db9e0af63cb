' Builds the function lists offered by the configuration form's function keys, digital inputs and
' digital outputs, then refreshes relay, key and I/O controls from single data frames. The lists
' depend on the meter type tests, a total/batch state byte and the firmware revision IntSfwrRev.
' init_Func_DIO_arrays fills the combo boxes together with the FKeyMBXlate, DigIMBXlate and
' DigOMBXlate tables, whose positions match the combo item positions. set_userFkey_frames,
' set_userDigIn_frames and set_userDigOut_frames search those tables to turn a stored code into a
' combo index, so the init routine must run first whenever the meter type or revision changes. The
' frame handlers take an index locI into the parallel ActiveTemplate and ActiveData arrays and
' read a 1-based channel digit from the 8th character of the template name; Option Compare Text
' makes string comparisons here, such as the Select Case on field names, case-insensitive.
Option Compare Text

Module MVLabelChoices
    ''' <summary>
    ''' Each xxxStr array holds combo text and the xxxValue array of the same name holds the byte
    ''' code at the same position, so both are always appended in the same block order and combo
    ''' index i maps to table entry i. The first pass picks input-style lists used for function keys
    ''' and digital inputs; the second pass, after the input combos are filled, overwrites firstStr,
    ''' firstValue, secondStr and secondValue with the output lists used only for the digital
    ''' outputs.
    ''' </summary>
    Public Sub init_Func_DIO_arrays()
        Dim j As Integer, K As Integer, myMax As Integer, batchState As Integer
        Dim func_array As Integer

        ' The first byte of the "TotalMode" frame steers the branches below: single meters treat
        ' any nonzero value as total display, while dual total meters use only its low two bits to
        ' pick one of four channel modes.
        j = get_dataframe_index("TotalMode")
        batchState = ActiveData(j).ByteValue(0)


        ' Alarm entries for relays 5 to 8 are appended only to the digital output lists, and only
        ' when relc is 4.
        alarmStr = {"Alarm/Relay 5", "Alarm/Relay 6", "Alarm/Relay 7", "Alarm/Relay 8"}
        alarmValue = {&HF, &H10, &H11, &H12}

        ' Relay set entries for relays 5 to 8 go into the function key and digital input lists,
        ' between the first and second blocks, and only when relc is 4.
        relayStr = {"Set 5 ", "Set 6 ", "Set 7 ", "Set 8 "}
        relayValue = {&H14, &H15, &H16, &H17}

        ' The menu entries are put ahead of every digital input list and never into the function
        ' key lists, so DigIMBXlate is the FKeyMBXlate layout shifted by four positions.
        menuStr = {"Menu", "Right/F1", "Up/F2", "Enter/F3"}
        menuValue = {1, 2, 3, 4}

        ' From revision 4500 on there are eight force-on entries (&H28 to &H2F) instead of four
        ' (&H28 to &H2B). Throughout this routine the input codes above &H2B are 4 higher on the
        ' newer revision, for example Control Menu is &H43 before and &H47 from 4500, and Reset
        ' Menu is &H42 before and &H46 from 4500.
        If IntSfwrRev >= 4500 Then
            forceOnStr = {"Force On 1", "Force On 2", "Force On 3", "Force On 4", "Force On 5", "Force On 6", "Force On 7", "Force On 8"}
            forceOnValue = {&H28, &H29, &H2A, &H2B, &H2C, &H2D, &H2E, &H2F}
        Else
            forceOnStr = {"Force On 1", "Force On 2", "Force On 3", "Force On 4"}
            forceOnValue = {&H28, &H29, &H2A, &H2B}
        End If

        ' Default third block. Branches that never assign thirdStr and thirdValue, such as PV,
        ' TEMP, dual HVI and the non-pulse dual and dual total cases, keep this two-entry list
        ' ending in the code 0 for "Disable".
        thirdStr = {"Control Menu", "Disable"}
        If IntSfwrRev >= 4500 Then thirdValue = {&H47, &H0} Else thirdValue = {&H43, &H0}


        'Setup Func & DIO based on Type


        'set relay & DIO counts
        Dim relc, DIOfunc, chBfunc As Byte
        ' relc is either 0 or 4; with more than four relays the relay 5 to 8 block is inserted.
        ' The copy loops below always copy four entries for that block, so relc must equal the
        ' length of relayStr and alarmStr.
        relc = 0
        If RelayCount > 4 Then relc = 4
        ' DIOfunc and chBfunc are the item counts wanted in the channel A and channel B function
        ' combos, and later code picks a list by these counts; 4 is the full Linear, Square Root,
        ' Prog Exponent, RHT list.
        DIOfunc = 4
        chBfunc = 4


        ' The type tests run in this order, strain first, then PV, then non-dual process or pulse,
        ' then temperature, with every remaining meter handled as dual; a meter for which several
        ' tests are true takes the first matching branch.
        If MeterType_STRAIN() Then
            DIOfunc = 1

            firstStr = {"Acknowledge", _
                        "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Capture Tare", "Reset Tare", _
                        "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
            secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                         "Line 1 Max", "Line 1 Min", "Line 1 Max/Min", _
                         "Line 2 mV", "Line 2 Max", "Line 2 Min", "Line 2 Max/Min"}
            thirdStr = {"Zero Display", "Control Menu", "Disable"}

            If IntSfwrRev >= 4500 Then
                firstValue = {&H5, &H46, &HA, &HB, &HC, &HD, _
                              &H6, &HF, &H10, &H11, &H12, &H13}
                secondValue = {&H1B, &H1C, &H1D, &H1A, &H21, &H22, &H23, &H33, _
                               &H25, &H26, &H27}
                thirdValue = {&H45, &H47, &H0}
            Else
                firstValue = {&H5, &H42, &HA, &HB, &HC, &HD, _
                              &H6, &HF, &H10, &H11, &H12, &H13}
                secondValue = {&H1B, &H1C, &H1D, &H1A, &H21, &H22, &H23, &H2F, _
                               &H25, &H26, &H27}
                thirdValue = {&H41, &H43, &H0}
            End If

        ElseIf MeterType_PV() Then
            ' A feet-inch meter gets DIOfunc 2, which later selects the two-entry Linear/RHT list
            ' instead of the full one.
            If MeterType_FEET_INCH() Then
                DIOfunc = 2
            Else
                DIOfunc = 4
            End If

            firstStr = {"Acknowledge", _
                        "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Capture Tare", "Reset Tare", _
                        "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
            secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                         "Line 1 Max", "Line 1 Min", "Line 1 Max/Min", _
                         "Line 2 Max", "Line 2 Min", "Line 2 Max/Min"}

            If IntSfwrRev >= 4500 Then
                firstValue = {&H5, &H46, &HA, &HB, &HC, &HD, _
                              &H6, &HF, &H10, &H11, &H12, &H13}
                secondValue = {&H1B, &H1C, &H1D, &H1A, &H21, &H22, &H23, _
                               &H25, &H26, &H27}
            Else
                firstValue = {&H5, &H42, &HA, &HB, &HC, &HD, _
                              &H6, &HF, &H10, &H11, &H12, &H13}
                secondValue = {&H1B, &H1C, &H1D, &H1A, &H21, &H22, &H23, _
                               &H25, &H26, &H27}
            End If

        ElseIf (MeterType_PROC() Or MeterType_PULSE()) And Not MeterType_DUAL() Then
            ' Batch model in total display adds the batch reset entries, Start, Stop and
            ' Start/Stop to the second block and GTotal and BCount entries to the third block.
            ' "Preset 1" carries the same code &H10 that "Set 1 " carries in other lists.
            If MeterType_BATCH() And batchState <> 0 Then 'batch model - display total
                DIOfunc = 3

                firstStr = {"Acknowledge", _
                            "Reset Menu", "Reset Total", "Reset GTotal", "Reset BCount", "Reset Max", "Reset Min", "Reset Max/Min", _
                            "Relay", "Preset 1", "Set 2 ", "Set 3 ", "Set 4 "}
                secondStr = {"Start", "Stop", "Start/Stop", "Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                             "Line 1 Max", "Line 1 Min", "Line 1 Max/Min", _
                             "Line 2 Max", "Line 2 Min", "Line 2 Max/Min"}
                thirdStr = {"Line 2 GTotal", "Line 2 BCount", _
                            "Control Menu", "Disable"}

                If IntSfwrRev >= 4500 Then
                    firstValue = {&H5, &H46, &H8, &H9, &H7, &HA, &HB, &HC, _
                                  &HF, &H10, &H11, &H12, &H13}
                    secondValue = {&H18, &H19, &H32, &H1B, &H1C, &H1D, &H1A, _
                                   &H21, &H22, &H23, &H25, &H26, &H27}
                    thirdValue = {&H30, &H31, &H47, &H0}
                Else
                    firstValue = {&H5, &H42, &H8, &H9, &H7, &HA, &HB, &HC, _
                                  &HF, &H10, &H11, &H12, &H13}
                    secondValue = {&H18, &H19, &H2E, &H1B, &H1C, &H1D, &H1A, _
                                   &H21, &H22, &H23, &H25, &H26, &H27}
                    thirdValue = {&H2C, &H2D, &H43, &H0}
                End If

            ElseIf MeterType_BATCH() And batchState = 0 Then 'batch model - display rate


                ' In the batch rate display, pulse meters leave out the two tare entries, both
                ' text and their codes &HD and &H6, so the first block shrinks from 12 to 10
                ' entries.
                If MeterType_PULSE() Then
                    DIOfunc = 1

                    firstStr = {"Acknowledge", _
                                 "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                                 "Relay", "Preset 1", "Set 2 ", "Set 3 ", "Set 4 "}

                    If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13}
                Else
                    DIOfunc = 4

                    firstStr = {"Acknowledge", _
                                 "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                                 "Capture Tare", "Reset Tare", _
                                 "Relay", "Preset 1", "Set 2 ", "Set 3 ", "Set 4 "}

                    If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &HA, &HB, &HC, &HD, &H6, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &HA, &HB, &HC, &HD, &H6, &HF, &H10, &H11, &H12, &H13}
                End If

                secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                             "Line 1 Max", "Line 1 Min", "Line 1 Max/Min", _
                             "Line 2 Max", "Line 2 Min", "Line 2 Max/Min"}
                thirdStr = {"Line 2 GTotal", "Line 2 BCount", _
                            "Control Menu", "Disable"}

                secondValue = {&H1B, &H1C, &H1D, &H1A, &H21, &H22, &H23, _
                               &H25, &H26, &H27}

                If IntSfwrRev >= 4500 Then thirdValue = {&H30, &H31, &H47, &H0} Else thirdValue = {&H2C, &H2D, &H43, &H0}

            ElseIf batchState Then 'non batching model - total display
                ' Reached only for a non-batch meter whose state byte is nonzero, since any
                ' nonzero byte converts to True here; the total and grand total reset entries use
                ' codes &H8 and &H9.
                DIOfunc = 3

                firstStr = {"Acknowledge", _
                            "Reset Menu", "Reset Total", "Reset GTotal", "Reset Max", "Reset Min", "Reset Max/Min", _
                            "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &H8, &H9, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &H8, &H9, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13}

                secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                             "Line 1 Max", "Line 1 Min", "Line 1 Max/Min", _
                             "Line 2 Max", "Line 2 Min", "Line 2 Max/Min"}
                secondValue = {&H1B, &H1C, &H1D, &H1A, &H21, &H22, &H23, _
                               &H25, &H26, &H27}

                ' Pulse meters add a "Factor" entry to the third block, code &H4B from revision
                ' 4500 and &H47 before.
                If MeterType_PULSE() Then
                    thirdStr = {"Line 2 GTotal", _
                                "Control Menu", "Factor", "Disable"}
                    If IntSfwrRev >= 4500 Then thirdValue = {&H30, &H47, &H4B, &H0} Else thirdValue = {&H2C, &H43, &H47, &H0}
                Else
                    thirdStr = {"Line 2 GTotal", _
                                "Control Menu", "Disable"}
                    If IntSfwrRev >= 4500 Then thirdValue = {&H30, &H47, &H0} Else thirdValue = {&H2C, &H43, &H0}
                End If
            Else 'non batching - rate display


                ' Non-batch rate display mirrors the batch rate case except that the first list
                ' shows "Set 1 " instead of "Preset 1"; pulse meters again drop the tare pair.
                If MeterType_PULSE() Then
                    DIOfunc = 1

                    firstStr = {"Acknowledge", _
                                "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                                "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}

                    If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13}
                Else
                    DIOfunc = 4

                    firstStr = {"Acknowledge", _
                                "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                                "Capture Tare", "Reset Tare", _
                                "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}

                    If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &HA, &HB, &HC, &HD, &H6, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &HA, &HB, &HC, &HD, &H6, &HF, &H10, &H11, &H12, &H13}
                End If

                secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                             "Line 1 Max", "Line 1 Min", "Line 1 Max/Min", _
                             "Line 2 Max", "Line 2 Min", "Line 2 Max/Min"}
                secondValue = {&H1B, &H1C, &H1D, &H1A, &H21, &H22, &H23, _
                               &H25, &H26, &H27}
                If MeterType_PULSE() Then
                    thirdStr = {"Control Menu", "Factor", "Disable"}
                    If IntSfwrRev >= 4500 Then thirdValue = {&H47, &H4B, &H0} Else thirdValue = {&H43, &H47, &H0}
                Else
                    thirdStr = {"Control Menu", "Disable"}
                    If IntSfwrRev >= 4500 Then thirdValue = {&H47, &H0} Else thirdValue = {&H43, &H0}
                End If
            End If

        ElseIf MeterType_TEMP() Then
            ' Temperature meters request zero function entries for both channels, which the combo
            ' update below turns into a single disabled "Linear" item.
            DIOfunc = 0
            chBfunc = 0

            firstStr = {"Acknowledge", _
                        "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
            secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                         "Line 1 Max", "Line 1 Min", "Line 1 Max/Min", _
                         "Line 2 Max", "Line 2 Min", "Line 2 Max/Min"}

            If IntSfwrRev >= 4500 Then
                firstValue = {&H5, &H46, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13}
                secondValue = {&H1B, &H1C, &H1D, &H1A, &H21, &H22, &H23, _
                               &H25, &H26, &H27}
            Else
                firstValue = {&H5, &H42, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13}
                secondValue = {&H1B, &H1C, &H1D, &H1A, &H21, &H22, &H23, _
                               &H25, &H26, &H27}
            End If

        Else 'same display functions for all dual meters
            If MeterType_DUAL() And MeterType_TOTAL() Then
                ' Only the low two bits of the state byte matter here; for example a byte of &H06
                ' gives (&H06 And 3) = 2 and selects the channel B only case. Values 0 to 3 are
                ' all covered, so one of the four branches always runs for a dual total meter.
                If (batchState And 3) = 0 Then '(AB+C)
                    ' In the A, B plus C mode both channels keep the full four-entry function
                    ' list; pulse meters get the Quad Mode and Factor entries in the third block,
                    ' non-pulse meters get per-channel tare entries instead.
                    DIOfunc = 4
                    chBfunc = 4

                    If MeterType_PULSE() Then
                        firstStr = {"Acknowledge", _
                                    "Reset Menu", "Reset Max A,B,C", "Reset Min A,B,C", "Reset Max/Min A,B,C", _
                                    "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                        If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13}

                        thirdStr = {"Quad Mode CH A", "Quad Mode CH B", _
                                    "Control Menu", "Factor", "Disable"}
                        If IntSfwrRev >= 4500 Then thirdValue = {&H3B, &H3C, &H47, &H4B, &H0} Else thirdValue = {&H37, &H38, &H43, &H47, &H0}
                    Else
                        firstStr = {"Acknowledge", _
                                    "Reset Menu", "Reset Max A,B,C", "Reset Min A,B,C", "Reset Max/Min A,B,C", _
                                    "Set Ch A Tare", "Set Ch B Tare", "Tare Reset", _
                                    "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}

                        If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &HA, &HB, &HC, &HD, &HE, &H6, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &HA, &HB, &HC, &HD, &HE, &H6, &HF, &H10, &H11, &H12, &H13}
                    End If

                    secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                                 "Ch A, B, & C", "Line 1 Ch A Max", "Line 1 Ch A Min", "Line 1 Ch A Max/Min", _
                                 "Line 2 Ch B Max", "Line 2 Ch B Min", "Line 2 Ch B Max/Min", _
                                 "Line 2 Ch C Max", "Line 2 Ch C Min", "Line 2 Ch C Max/Min"}
                    ' The dual lists add "Ch A, B, & C" with code &H24 and the channel C max/min
                    ' entries &H1E to &H20 at the end of the second block.
                    secondValue = {&H1B, &H1C, &H1D, &H1A, &H24, &H21, &H22, &H23, _
                                   &H25, &H26, &H27, &H1E, &H1F, &H20}
                ElseIf (batchState And 3) = 1 Then '(CHA only)
                    ' Channel A only: channel A drops to the three-entry list without RHT while
                    ' channel B keeps four; the total A codes are &H34 and &H35 from revision 4500
                    ' and &H30 and &H31 before.
                    DIOfunc = 3
                    chBfunc = 4

                    If MeterType_PULSE() Then
                        firstStr = {"Acknowledge", _
                                    "Reset Menu", "Reset Total A", "Reset GTotal A", "Reset Max A,B,C", "Reset Min A,B,C", "Reset Max/Min A,B,C", _
                                    "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                        If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &H34, &H35, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &H30, &H31, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13}

                        thirdStr = {"Quad Mode CH A", "Quad Mode CH B", _
                                    "Control Menu", "Factor", "Disable"}
                        If IntSfwrRev >= 4500 Then thirdValue = {&H3B, &H3C, &H47, &H4B, &H0} Else thirdValue = {&H37, &H38, &H43, &H47, &H0}
                    Else
                        firstStr = {"Acknowledge", _
                                "Reset Menu", "Reset Total A", "Reset GTotal A", "Reset Max A,B,C", "Reset Min A,B,C", "Reset Max/Min A,B,C", _
                                "Set Ch B Tare", "Tare Reset", _
                                "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                        If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &H34, &H35, &HA, &HB, &HC, &HE, &H6, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &H30, &H31, &HA, &HB, &HC, &HE, &H6, &HF, &H10, &H11, &H12, &H13}
                    End If

                    secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                                 "Ch A, B, & C", "Line 1 Ch A Max", "Line 1 Ch A Min", "Line 1 Ch A Max/Min", _
                                 "Line 2 Ch B Max", "Line 2 Ch B Min", "Line 2 Ch B Max/Min", _
                                 "Line 2 Ch C Max", "Line 2 Ch C Min", "Line 2 Ch C Max/Min"}
                    secondValue = {&H1B, &H1C, &H1D, &H1A, &H24, &H21, &H22, &H23, _
                                   &H25, &H26, &H27, &H1E, &H1F, &H20}
                ElseIf (batchState And 3) = 2 Then '(CHB only)
                    ' Channel B only swaps the limits of the previous case: channel A keeps four
                    ' function entries and channel B gets three; the total B codes are &H36 and
                    ' &H37 from revision 4500 and &H32 and &H33 before.
                    DIOfunc = 4
                    chBfunc = 3 'ch b can be Linear, Sq Rt or Exp only

                    If MeterType_PULSE() Then
                        firstStr = {"Acknowledge", _
                                    "Reset Menu", "Reset Total B", "Reset GTotal B", "Reset Max A,B,C", "Reset Min A,B,C", "Reset Max/Min A, B, & C", _
                                    "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                        If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &H36, &H37, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &H32, &H33, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13}


                        thirdStr = {"Quad Mode CH A", "Quad Mode CH B", _
                                    "Control Menu", "Factor", "Disable"}
                        If IntSfwrRev >= 4500 Then thirdValue = {&H3B, &H3C, &H47, &H4B, &H0} Else thirdValue = {&H37, &H38, &H43, &H47, &H0}
                    Else
                        firstStr = {"Acknowledge", _
                                    "Reset Menu", "Reset Total B", "Reset GTotal B", "Reset Max A,B,C", "Reset Min A,B,C", "Reset Max/Min A,B,C", _
                                    "Set Ch A Tare", "Tare Reset", _
                                    "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                        If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &H36, &H37, &HA, &HB, &HC, &HD, &H6, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &H32, &H33, &HA, &HB, &HC, &HD, &H6, &HF, &H10, &H11, &H12, &H13}
                    End If

                    secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                             "Ch A, B, & C", "Line 1 Ch A Max", "Line 1 Ch A Min", "Line 1 Ch A Max/Min", _
                             "Line 2 Ch B Max", "Line 2 Ch B Min", "Line 2 Ch B Max/Min", _
                             "Line 2 Ch C Max", "Line 2 Ch C Min", "Line 2 Ch C Max/Min"}
                    secondValue = {&H1B, &H1C, &H1D, &H1A, &H24, &H21, &H22, &H23, _
                                   &H25, &H26, &H27, &H1E, &H1F, &H20}
                ElseIf (batchState And 3) = 3 Then '(AB)
                    ' Both channels totalling: each channel drops to three function entries, and
                    ' the first list carries combined, A-only and B-only total and grand total
                    ' resets.
                    DIOfunc = 3
                    chBfunc = 3 'ch b can be Linear, Sq Rt or Exp only

                    firstStr = {"Acknowledge", _
                                "Reset Menu", "Reset Total A,B", "Reset GTotal A,B", "Reset Total A", "Reset GTotal A", "Reset Total B", "Reset GTotal B", _
                                "Reset Max A,B,C", "Reset Min A,B,C", "Rst Max/Min A,B,C", _
                                "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}

                    If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &H8, &H9, &H34, &H35, &H36, &H37, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &H8, &H9, &H30, &H31, &H32, &H33, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13}

                    secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                                 "Ch A,B,C", "Total Ch A,B,C", "GTotal Ch A,B,C", _
                                 "Line 1 Ch A Max", "Line 1 Ch A Min", "Line 1 Ch A Max/Min", _
                                 "Line 2 Ch B Max", "Line 2 Ch B Min", "Line 2 Ch B Max/Min", _
                                 "Line 2 Ch C Max", "Line 2 Ch C Min", "Line 2 Ch C Max/Min"}
                    ' Only the "Total Ch A,B,C" and "GTotal Ch A,B,C" codes depend on the revision
                    ' here (&H38 and &H39 from 4500, &H34 and &H35 before); the other second-block
                    ' codes are shared.
                    If IntSfwrRev >= 4500 Then
                        secondValue = {&H1B, &H1C, &H1D, &H1A, &H24, &H38, &H39, &H21, &H22, &H23, _
                                   &H25, &H26, &H27, &H1E, &H1F, &H20}
                    Else
                        secondValue = {&H1B, &H1C, &H1D, &H1A, &H24, &H34, &H35, &H21, &H22, &H23, _
                                   &H25, &H26, &H27, &H1E, &H1F, &H20}
                    End If
                    ' Only pulse meters replace the third block in this mode; a non-pulse meter
                    ' keeps the default Control Menu / Disable pair set near the top.
                    If MeterType_PULSE() Then
                        'quad mode only pams or paph
                        thirdStr = {"Quad Mode CH A", "Quad Mode CH B", _
                                "Control Menu", "Factor", "Disable"}
                        If IntSfwrRev >= 4500 Then thirdValue = {&H3B, &H3C, &H47, &H4B, &H0} Else thirdValue = {&H37, &H38, &H43, &H47, &H0}
                    End If
                End If
            ElseIf MeterType_DUAL_HVI() Then
                ' Dual HVI meters have a single function entry on both channels and keep the
                ' default third block.
                DIOfunc = 1
                chBfunc = 1

                firstStr = {"Acknowledge", _
                            "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                            "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                             "Amps, Volts, & Pwr", "Line 1 Amps Max", "Line 1 Amps Min", "Line 1 Amps Max/Min", _
                             "Line 2 Volts Max", "Line 2 Volts Min", "Line 2 Volts Max/Min", _
                             "Line 2 Pwr Max", "Line 2 Pwr Min", "Line 2 Pwr Max/Min"}

                If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &HA, &HB, &HC, &HF, &H10, &H11, &H12, &H13}

                secondValue = {&H1B, &H1C, &H1D, &H1A, &H24, &H21, &H22, &H23, _
                               &H25, &H26, &H27, &H1E, &H1F, &H20}
            ElseIf MeterType_DUAL() Then
                ' Plain dual meters limit nothing on channel B, whose count stays at the default
                ' of 4.
                DIOfunc = 4

                firstStr = {"Acknowledge", _
                            "Reset Menu", "Reset Max", "Reset Min", "Reset Max/Min", _
                            "Tare Ch A", "Tare Ch B", "Reset Tare", _
                            "Relay", "Set 1 ", "Set 2 ", "Set 3 ", "Set 4 "}
                secondStr = {"Relay Disable", "Relay Enable", "Output Hold", "Display Hold", _
                             "Ch A, B, & C", "Line 1 Ch A Max", "Line 1 Ch A Min", "Line 1 Ch A Max/Min", _
                             "Line 2 Ch B Max", "Line 2 Ch B Min", "Line 2 Ch B Max/Min", _
                             "Line 2 Ch C Max", "Line 2 Ch C Min", "Line 2 Ch C Max/Min"}
                If IntSfwrRev >= 4500 Then firstValue = {&H5, &H46, &HA, &HB, &HC, &HD, &HE, &H6, &HF, &H10, &H11, &H12, &H13} Else firstValue = {&H5, &H42, &HA, &HB, &HC, &HD, &HE, &H6, &HF, &H10, &H11, &H12, &H13}
                secondValue = {&H1B, &H1C, &H1D, &H1A, &H24, &H21, &H22, &H23, _
                               &H25, &H26, &H27, &H1E, &H1F, &H20}

                If MeterType_PULSE() Then
                    thirdStr = {"Control Menu", "Factor", "Disable"}
                    If IntSfwrRev >= 4500 Then thirdValue = {&H47, &H4B, &H0} Else thirdValue = {&H43, &H47, &H0}
                End If
            End If

        End If
        ' This runs after every branch and overrides it: any pulse meter ends with one function
        ' entry on both channels, even where a branch above set 4 and 4.
        If MeterType_PULSE() Then
            DIOfunc = 1
            chBfunc = 1
        End If

        'update cboFunction
        func_array = MVConfig.cboFunction.SelectedIndex
        ' The function list is rebuilt only when its item count differs from DIOfunc; func_array
        ' holds the previous selection so that a selection beyond the new list's range can be
        ' moved back to the first item.
        If MVConfig.cboFunction.Items.Count <> DIOfunc Then
            MVConfig.cboFunction.Items.Clear()
            ' The branches are chosen by count, and the feet-inch list is used for any remaining
            ' count on a feet-inch meter. With a count of 0 the single-item list never matches the
            ' requested count, so the list is rebuilt on every call.
            If DIOfunc = 4 Then
                MVConfig.cboFunction.Items.AddRange(New Object() {"Linear", "Square Root", "Prog Exponent", "RHT"})
            ElseIf DIOfunc = 3 Then
                MVConfig.cboFunction.Items.AddRange(New Object() {"Linear", "Square Root", "Prog Exponent"})
                ' The three-entry list has indices 0 to 2, so only a previous selection of 3 (RHT)
                ' falls out of range.
                If func_array = 3 Then MVConfig.cboFunction.SelectedIndex = 0
            ElseIf MeterType_FEET_INCH() Then
                ' With entries Linear and RHT at indices 0 and 1, any previous selection above 1
                ' falls out of range.
                MVConfig.cboFunction.Items.AddRange(New Object() {"Linear", "RHT"})
                If func_array > 1 Then MVConfig.cboFunction.SelectedIndex = 0
            Else
                MVConfig.cboFunction.Items.AddRange(New Object() {"Linear"})
                ' Enabled is changed only in this branch; the other branches leave it at whatever
                ' value it already has.
                MVConfig.cboFunction.Enabled = False
                If func_array <> 0 Then MVConfig.cboFunction.SelectedIndex = 0
            End If
        End If

        'update cboCHBFunction
        func_array = MVConfig.cboCHBFunction.SelectedIndex
        ' Channel B's function combo follows the same rules with chBfunc in place of DIOfunc, but
        ' has no feet-inch case.
        If MVConfig.cboCHBFunction.Items.Count <> chBfunc Then
            MVConfig.cboCHBFunction.Items.Clear()
            If chBfunc = 4 Then
                MVConfig.cboCHBFunction.Items.AddRange(New Object() {"Linear", "Square Root", "Prog Exponent", "RHT"})
            ElseIf chBfunc = 3 Then
                MVConfig.cboCHBFunction.Items.AddRange(New Object() {"Linear", "Square Root", "Prog Exponent"})
                If func_array = 3 Then MVConfig.cboCHBFunction.SelectedIndex = 0
            Else
                MVConfig.cboCHBFunction.Items.AddRange(New Object() {"Linear"})
                MVConfig.cboCHBFunction.Enabled = False
                If func_array <> 0 Then MVConfig.cboCHBFunction.SelectedIndex = 0
            End If
        End If


        'setup array values for cboFKey
        ReDim FKeyMBXlate(firstValue.Length + relc + secondValue.Length + forceOnStr.Length + thirdValue.Length - 1)
        ' The table length is the sum of the blocks. Example: a PV meter on revision 4500 or later
        ' with six relays has 12 first, 4 relay, 10 second, 8 force-on and 2 third entries, so
        ' FKeyMBXlate gets 36 entries, indices 0 to 35.
        myMax = 0
        ' K carries on from one loop to the next: a finished For loop leaves K one past its last
        ' value, so each block starts where the previous one stopped. myMax is reused as the index
        ' into the source array and is reset to 0 before each block.
        For K = 0 To firstValue.Length - 1
            FKeyMBXlate(K) = firstValue(myMax)
            myMax += 1
        Next
        ' relc is a Byte, so any nonzero value converts to True and the four relay codes are
        ' copied.
        If relc Then
            myMax = 0
            ' The upper bound K + 4 - 1 is evaluated once when the loop starts, so the loop runs
            ' exactly four times even though K is its own counter.
            For K = K To K + 4 - 1
                FKeyMBXlate(K) = relayValue(myMax)
                myMax += 1
            Next
        End If
        myMax = 0
        For K = K To K + secondValue.Length - 1
            FKeyMBXlate(K) = secondValue(myMax)
            myMax += 1
        Next
        myMax = 0
        ' The size above uses forceOnStr.Length while this loop copies forceOnValue; both branches
        ' at the top give the two arrays the same length, which this relies on.
        For K = K To K + forceOnValue.Length - 1
            FKeyMBXlate(K) = forceOnValue(myMax)
            myMax += 1
        Next
        myMax = 0
        For K = K To K + thirdValue.Length - 1
            FKeyMBXlate(K) = thirdValue(myMax)
            myMax += 1
        Next
        ' Each of the four function key combos receives the text blocks in the same order as
        ' FKeyMBXlate was filled, which keeps the combo index equal to the table index.
        For func_array = 0 To 3
            cboFKey(func_array).Items.Clear()
            cboFKey(func_array).Items.AddRange(firstStr)
            If relc Then cboFKey(func_array).Items.AddRange(relayStr)
            cboFKey(func_array).Items.AddRange(secondStr)
            cboFKey(func_array).Items.AddRange(forceOnStr)
            cboFKey(func_array).Items.AddRange(thirdStr)
        Next

        'setup array values for cboDigIn
        ReDim DigIMBXlate(menuStr.Length + firstValue.Length + relc + secondValue.Length + forceOnStr.Length + thirdValue.Length - 1)
        ' DigIMBXlate is the FKey layout with the four menu codes in front; in the 36-entry
        ' example above it gets 40 entries and, for example, the first firstValue code sits at
        ' index 4 instead of 0.
        myMax = 0
        For K = 0 To menuStr.Length - 1
            DigIMBXlate(K) = menuValue(myMax)
            myMax += 1
        Next
        myMax = 0
        For K = K To K + firstValue.Length - 1
            DigIMBXlate(K) = firstValue(myMax)
            myMax += 1
        Next
        If relc Then
            myMax = 0
            For K = K To K + 4 - 1
                DigIMBXlate(K) = relayValue(myMax)
                myMax += 1
            Next
        End If
        myMax = 0
        For K = K To K + secondValue.Length - 1
            DigIMBXlate(K) = secondValue(myMax)
            myMax += 1
        Next
        myMax = 0
        For K = K To K + forceOnValue.Length - 1
            DigIMBXlate(K) = forceOnValue(myMax)
            myMax += 1
        Next
        myMax = 0
        For K = K To K + thirdValue.Length - 1
            DigIMBXlate(K) = thirdValue(myMax)
            myMax += 1
        Next
        ' One combo per digital I/O line; when DigIOCount is 0 the loop body never runs and no
        ' input combo is touched.
        For func_array = 0 To DigIOCount - 1
            cboDigIn(func_array).Items.Clear()
            cboDigIn(func_array).Items.AddRange(menuStr)
            cboDigIn(func_array).Items.AddRange(firstStr)
            If relc Then cboDigIn(func_array).Items.AddRange(relayStr)
            cboDigIn(func_array).Items.AddRange(secondStr)
            cboDigIn(func_array).Items.AddRange(forceOnStr)
            cboDigIn(func_array).Items.AddRange(thirdStr)
        Next




        'inhibited functionallity

        If MeterType_DUAL() And MeterType_TOTAL() Then
            'dual total inhibits
            If (batchState And 3) = 0 Then '(AB+C)
                ' Second pass: output lists use their own code numbering, for example Acknowledge
                ' is &H1 here against &H5 in the input lists and relays 1 to 4 are &HB to &HE. The
                ' type tests run in a different order than in the first pass, starting with the
                ' dual tests, and a meter matching none of them keeps the input-style lists from
                ' the first pass.
                If MeterType_PULSE() Then
                    firstStr = {"Acknowledge", _
                        "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
                    ' Pulse meters in this mode get no tare entries in the output list, so it has
                    ' 8 entries instead of 11.
                    firstValue = {&H1, &H6, &H7, &H8, _
                        &HB, &HC, &HD, &HE}
                Else
                    firstStr = {"Acknowledge", _
                        "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Ch A Tare", "Ch B Tare", "Tare Reset", _
                        "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
                    firstValue = {&H1, &H6, &H7, &H8, _
                        &H9, &H26, &HA, _
                        &HB, &HC, &HD, &HE}
                End If
                ' ReDim without Preserve gives a one-element array whose element is 0, so
                ' "Disable" maps to code 0.
                secondStr = {"Disable"}
                ReDim secondValue(0)
            ElseIf (batchState And 3) = 1 Then '(CHA only)
                If MeterType_PULSE() Then
                    firstStr = {"Acknowledge", _
                        "Reset Total A", "Reset GTotal A", "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
                    firstValue = {&H1, &H21, &H22, &H6, &H7, &H8, _
                        &HB, &HC, &HD, &HE}
                Else
                    firstStr = {"Acknowledge", _
                        "Reset Total A", "Reset GTotal A", "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Ch B Tare", "Tare Reset", _
                        "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
                    firstValue = {&H1, &H21, &H22, &H6, &H7, &H8, _
                        &H26, &HA, _
                        &HB, &HC, &HD, &HE}
                End If
                secondStr = {"Disable"}
                ReDim secondValue(0)
            ElseIf (batchState And 3) = 2 Then '(CHB only)
                If MeterType_PULSE() Then
                    firstStr = {"Acknowledge", _
                        "Reset Total B", "Reset GTotal B", "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
                    firstValue = {&H1, &H23, &H24, &H6, &H7, &H8, _
                        &HB, &HC, &HD, &HE}
                Else
                    firstStr = {"Acknowledge", _
                        "Reset Total B", "Reset GTotal B", "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Ch A Tare", "Tare Reset", _
                        "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
                    firstValue = {&H1, &H23, &H24, &H6, &H7, &H8, _
                        &H9, &HA, _
                        &HB, &HC, &HD, &HE}
                End If
                secondStr = {"Disable"}
                ReDim secondValue(0)
            ElseIf (batchState And 3) = 3 Then '(AB)
                firstStr = {"Acknowledge", _
                    "Reset Total A,B", "Reset GTotal A,B", "Reset Total A", "Reset GTotal A", "Reset Total B", "Reset GTotal B", _
                    "Reset Max", "Reset Min", "Reset Max/Min", _
                    "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
                ' Combined total resets use &H4 and &H5, the A-only pair &H21 and &H22, and the
                ' B-only pair &H23 and &H24; fix_FkeyDIOs clears these same output codes for some
                ' channel settings.
                firstValue = {&H1, &H4, &H5, &H21, &H22, &H23, &H24, _
                    &H6, &H7, &H8, _
                    &HB, &HC, &HD, &HE}
                secondStr = {"Disable"}
                ReDim secondValue(0)
            End If
        ElseIf MeterType_DUAL_HVI() Then
            'dual high volt inhibits
            firstStr = {"Acknowledge", _
                "Reset Max", "Reset Min", "Reset Max/Min", _
                "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
            ' Dual HVI outputs have no tare entries, giving 8 first-block entries plus the Disable
            ' entry.
            firstValue = {&H1, &H6, &H7, &H8, _
                &HB, &HC, &HD, &HE}
            secondStr = {"Disable"}
            ReDim secondValue(0)
            'dual inhibitis
        ElseIf MeterType_DUAL() Then
            firstStr = {"Acknowledge", _
                "Reset Max", "Reset Min", "Reset Max/Min", _
                "Capture Tare", "Reset Tare", _
                "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
            secondStr = {"Disable"}

            firstValue = {&H1, &H6, &H7, &H8, _
                &H9, &HA, _
                &HB, &HC, &HD, &HE}
            ReDim secondValue(0)
        ElseIf MeterType_TEMP() Then
            firstStr = {"Acknowledge", _
                "Reset Max", "Reset Min", "Reset Max/Min", _
                "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
            secondStr = {"Disable"}

            firstValue = {&H1, &H6, &H7, &H8, _
                &HB, &HC, &HD, &HE}
            ReDim secondValue(0)
        ElseIf MeterType_STRAIN() Then
            firstStr = {"Acknowledge", _
                "Reset Max", "Reset Min", "Reset Max/Min", _
                "Capture Tare", "Reset Tare", _
                "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
            firstValue = {&H1, &H6, &H7, &H8, _
                &H9, &HA, _
                &HB, &HC, &HD, &HE}
            secondStr = {"Disable"}
            ReDim secondValue(0)
        ElseIf (MeterType_PULSE() Or MeterType_PROC()) And Not MeterType_DUAL() Then
            ' Only the batch model in total display keeps more than one second-block entry for
            ' outputs: Batch Start, Batch Stop and an explicit Disable code of &H0.
            If MeterType_BATCH() And batchState <> 0 Then 'batch model - display total
                firstStr = {"Acknowledge", _
                    "Batch End", "BCount Reset", "Reset Total", "Reset GTotal", "Reset Max", "Reset Min", "Reset Max/Min", _
                    "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
                secondStr = {"Batch Start", "Batch Stop", "Disable"}

                firstValue = {&H1, &H2, &H3, &H4, &H5, &H6, &H7, &H8, _
                    &HB, &HC, &HD, &HE}
                secondValue = {&H13, &H14, &H0}
            ElseIf MeterType_BATCH() And batchState = 0 Then 'batch model - display rate
                If MeterType_PULSE() Then
                    firstStr = {"Acknowledge", _
                        "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
                    firstValue = {&H1, &H6, &H7, &H8, _
                        &HB, &HC, &HD, &HE}
                Else
                    firstStr = {"Acknowledge", _
                        "Reset Max", "Reset Min", "Reset Max/Min", _
                        "Capture Tare", "Reset Tare", _
                        "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
                    firstValue = {&H1, &H6, &H7, &H8, _
                        &H9, &HA, _
                        &HB, &HC, &HD, &HE}
                End If
                secondStr = {"Disable"}
                ReDim secondValue(0)
            ElseIf batchState Then 'non batching model - total display
                firstStr = {"Acknowledge", _
                    "Reset Total", "Reset GTotal", "Reset Max", "Reset Min", "Reset Max/Min", _
                    "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
                secondStr = {"Disable"}

                firstValue = {&H1, &H4, &H5, &H6, &H7, &H8, _
                    &HB, &HC, &HD, &HE}
                ReDim secondValue(0)
            Else 'non batching - rate display
                If MeterType_PULSE() Then
                    firstStr = {"Acknowledge", _
                    "Reset Max", "Reset Min", "Reset Max/Min", _
                    "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
                    firstValue = {&H1, &H6, &H7, &H8, _
                                  &HB, &HC, &HD, &HE}
                Else
                    firstStr = {"Acknowledge", _
                                "Reset Max", "Reset Min", "Reset Max/Min", _
                                "Capture Tare", "Reset Tare", _
                                "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
                    firstValue = {&H1, &H6, &H7, &H8, _
                                  &H9, &HA, _
                                  &HB, &HC, &HD, &HE}

                End If
                secondStr = {"Disable"}
                ReDim secondValue(0)
            End If
        ElseIf MeterType_PV() Then
            firstStr = {"Acknowledge", _
                "Reset Max", "Reset Min", "Reset Max/Min", _
                "Capture Tare", "Reset Tare", _
                "Alarm/Relay 1", "Alarm/Relay 2", "Alarm/Relay 3", "Alarm/Relay 4"}
            secondStr = {"Disable"}

            firstValue = {&H1, &H6, &H7, &H8, _
                &H9, &HA, _
                &HB, &HC, &HD, &HE}
            ReDim secondValue(0)
        End If

        'setup array values for cboDigOUt
        ReDim DigOMBXlate(firstValue.Length + relc + secondValue.Length - 1)
        ' The output table has no menu, force-on or third blocks. Example: a PV meter with six
        ' relays gets 10 first entries, 4 alarm entries and the single Disable entry, so
        ' DigOMBXlate has 15 entries.
        myMax = 0
        For K = 0 To firstValue.Length - 1
            DigOMBXlate(K) = firstValue(myMax)
            myMax += 1
        Next
        ' The output lists insert the alarm codes &HF to &H12 for relays 5 to 8, not the relay set
        ' codes used for keys and inputs.
        If relc Then
            myMax = 0
            For K = K To K + 4 - 1
                DigOMBXlate(K) = alarmValue(myMax)
                myMax += 1
            Next
        End If
        myMax = 0
        For K = K To K + secondValue.Length - 1
            DigOMBXlate(K) = secondValue(myMax)
            myMax += 1
        Next
        ' Output combos are filled in the same block order as DigOMBXlate, so each combo index
        ' matches its table entry.
        For func_array = 0 To DigIOCount - 1
            cboDigOut(func_array).Items.Clear()
            cboDigOut(func_array).Items.AddRange(firstStr)
            If relc Then cboDigOut(func_array).Items.AddRange(alarmStr)
            cboDigOut(func_array).Items.AddRange(secondStr)
        Next
    End Sub

    ''' <summary>
    ''' Refreshes one relay's controls from the frame at locI. The 8th character of the template
    ''' name is the 1-based relay number and the text from the 10th character on names the field;
    ''' for example a name with "3" at position 8 and "SetP" from position 10 sets txtSetPoint(2).
    ''' </summary>
    Public Sub set_relay_frames(ByVal locI As Integer)
        Dim Chan As Integer, index As Byte
        Dim ddata As String, modeWord As Int16, action As Integer
        Dim savedNoControlFix As Boolean

        ' NoControlFix is held at True while the controls are written and the caller's value is
        ' put back at the end, so a caller that had it set keeps it set.
        savedNoControlFix = NoControlFix
        NoControlFix = True
        'determing ch being refeshed
        Chan = CByte(Mid$(ActiveTemplate(locI).Name, 8, 1)) - 1
        ' Mid$ with no length returns everything from the 10th character to the end, so the field
        ' name must start exactly there.
        ddata = Mid$(ActiveTemplate(locI).Name, 10)
        ' Frames for relays the meter does not have are ignored.
        If Chan < RelayCount Then
            ' Option Compare Text makes these Case matches case-insensitive; a field name that
            ' matches none of them changes nothing.
            Select Case ddata
                Case "Mode"
                    ' The mode word comes from the first two bytes of the frame. Bits 0 to 2 hold
                    ' the assignment, bits 3 to 5 the action, bit 6 drives radPCOn and bit 7 the
                    ' state radios. Example: &HCA gives assignment 2, action (202 >> 3) And 7 = 1,
                    ' and both bit 6 and bit 7 set.
                    modeWord = BitConverter.ToInt16(ActiveData(locI).ByteValue, 0)

                    'assign source
                    set_relay_source_list(Chan)
                    ' The source list for this relay is rebuilt first, so the mapped index refers
                    ' to the list as it stands after set_relay_source_list.
                    index = map_relay_assign_to_cbo_index(modeWord And &H7)
                    set_cbo_index(cboRelAssign(Chan), index)
                    ' Any nonzero masked result converts to True, so only bit 6 decides the
                    ' checkbox state.
                    If modeWord And &H40 Then
                        radPCOn(Chan).Checked = True
                    Else
                        radPCOn(Chan).Checked = False
                    End If
                    ' Example: a raw action of 7 becomes 6, and when RelayResetOn(Chan) is False
                    ' it becomes 5; a raw 0 stays 0 in every case.
                    action = (modeWord >> 3) And &H7
                    'S5000 for some reason has action values of 1 higher in fstruct for reset delay & alarms & max&min, not sure why
                    If action = 7 Then action = 6
                    'if optional reset delay is not on then subtract 1 from action

                    If RelayResetOn(Chan) = False And action > 0 Then action -= 1

                    ' The action combo is set before fix_action_list and fix_relay_break, which
                    ' both run with the same frame index locI.
                    set_cbo_index(cboRelAction(Chan), action)
                    fix_action_list(locI, Chan)
                    fix_relay_break(locI)
                    'set state
                    If (modeWord And &H80) Then
                        ' Bit 7 selects which of the two state radio buttons to check, so exactly
                        ' one of them is set on each mode refresh.
                        radFSOn(Chan).Checked = True
                    Else
                        radFSOff(Chan).Checked = True
                    End If
                ' The set point frame also feeds the monitor's preset box, but only when this
                ' frame is the one MVMonitor.PresetIndex points at.
                Case "SetP"
                    ddata = fix_DP_from_data(locI)
                    txtSetPoint(Chan).Text = ddata
                    If locI = MVMonitor.PresetIndex Then
                        ddata = fix_DP_from_data(locI)
                        MVMonitor.txtMonPreset.Text = ddata
                    End If
                ' The reset point, delays and sample fields are each formatted through
                ' fix_DP_from_data and shown only in this relay's text box.
                Case "ResetP"
                    ddata = fix_DP_from_data(locI)
                    txtResetPoint(Chan).Text = ddata
                Case "OnDelay"
                    ddata = fix_DP_from_data(locI)
                    txtOnDelay(Chan).Text = ddata
                Case "OffDelay"
                    ddata = fix_DP_from_data(locI)
                    txtOffDelay(Chan).Text = ddata
                Case "Sample"
                    ddata = fix_DP_from_data(locI)
                    txtSample(Chan).Text = ddata
            End Select
        End If
        NoControlFix = savedNoControlFix
    End Sub


    ''' <summary>
    ''' Selects the function key combo entry for the code stored in the frame at locI, using
    ''' FKeyMBXlate built by init_Func_DIO_arrays. The search is linear and stops at the first
    ''' match, so a code present more than once maps to its earliest position.
    ''' </summary>
    Public Sub set_userFkey_frames(ByVal locI As Integer)
        Dim Chan As Integer, ddata As Byte, index As Integer

        ddata = ActiveData(locI).ByteValue(0)
        For index = 0 To FKeyMBXlate.Length - 1
            If ddata = FKeyMBXlate(index) Then Exit For
        Next
        'set to last index before wild cards if ddata was not found
        If index = FKeyMBXlate.Length Then index -= 1
        ' The 8th character of the template name is a 1-based key number, so the key digit must be
        ' 1 to 4 to address one of the four cboFKey combos.
        Chan = CByte(Mid$(ActiveTemplate(locI).Name, 8, 1)) - 1
        set_cbo_index(cboFKey(Chan), index)
    End Sub


    ''' <summary>
    ''' Clears stored key, input and output codes that the current meter type and locChan do not
    ''' allow, setting the frame byte to 0 and moving the combo to its last item. It walks the
    ''' frames from "Array F1" and from "Array O1" by adding 1 to the data index, so the frames for
    ''' the four keys, then the digital inputs, and then the outputs must sit at consecutive
    ''' indices.
    ''' </summary>
    Public Sub fix_FkeyDIOs(ByVal locChan As Byte)
        Dim DataIndex As Integer, chan_index As Integer, funcCode As Byte, tmp_str As String
        Dim is_invalidDIO As Boolean

        tmp_str = "Array F1"
        DataIndex = get_dataframe_index(tmp_str)
        ' Indices 0 to 3 are the four function keys and 4 onward the DigIOCount digital inputs,
        ' all read from one run of consecutive frames.
        For chan_index = 0 To 4 + DigIOCount - 1
            is_invalidDIO = False
            funcCode = ActiveData(DataIndex).ByteValue(0)
            If Not MeterType_DUAL() And (funcCode = &H8 Or funcCode = &H9 Or funcCode = If(IntSfwrRev >= 4500, &H30, &H2C)) Then
                is_invalidDIO = True
            ElseIf MeterType_DUAL() And locChan = &H1 And (funcCode = &H30 Or funcCode = &H31 Or _
                    funcCode = &H34 Or funcCode = &H35) Then
                is_invalidDIO = True
            ElseIf MeterType_DUAL() And locChan = &H2 And (funcCode = &H32 Or funcCode = &H33 Or _
                    funcCode = &H34 Or funcCode = &H35) Then
                is_invalidDIO = True
            End If

            If is_invalidDIO Then
                ' Code 0 is the "Disable" entry in every input list built above, and the last
                ' combo item is that entry, so the stored byte and the combo stay in step.
                ActiveData(DataIndex).ByteValue(0) = 0
                ' Digital input combos are numbered from 0, so the loop index is shifted back by
                ' the four function keys.
                If chan_index < 4 Then
                    set_cbo_index(cboFKey(chan_index), cboFKey(chan_index).Items.Count - 1)
                Else
                    set_cbo_index(cboDigIn(chan_index - 4), cboDigIn(chan_index - 4).Items.Count - 1)
                End If
            End If
            ' The data index advances in step with chan_index, so the n-th frame after "Array F1"
            ' belongs to the n-th control in this key-then-input order.
            DataIndex += 1

        Next

        tmp_str = "Array O1"
        DataIndex = get_dataframe_index(tmp_str)
        For chan_index = 0 To DigIOCount - 1
            is_invalidDIO = False
            funcCode = ActiveData(DataIndex).ByteValue(0)
            ' Output checks use the output numbering: non-dual meters reject &H4 and &H5, the
            ' total and grand total resets; dual meters reject &H21 and &H22 when locChan is 1 and
            ' &H23 and &H24 when it is 2.
            If Not MeterType_DUAL() And (funcCode = &H4 Or funcCode = &H5) Then
                is_invalidDIO = True
            ElseIf MeterType_DUAL() And locChan = &H1 And (funcCode = &H21 Or funcCode = &H22) Then
                is_invalidDIO = True
            ElseIf MeterType_DUAL() And locChan = &H2 And (funcCode = &H23 Or funcCode = &H24) Then
                is_invalidDIO = True
            End If


            If is_invalidDIO Then
                ActiveData(DataIndex).ByteValue(0) = 0
                ' The last output combo item is the single "Disable" entry (code 0) in every
                ' output list built above.
                set_cbo_index(cboDigOut(chan_index), cboDigOut(chan_index).Items.Count - 1)
            End If
            DataIndex += 1
        Next


    End Sub


    ''' <summary>
    ''' Selects the digital input combo entry for the stored code, searching DigIMBXlate like the
    ''' function key handler does. Inputs numbered at or above DigIOCount have their code zeroed and
    ''' their frame marked read-only, while inputs in range are marked read-write.
    ''' </summary>
    Public Sub set_userDigIn_frames(ByVal locI As Integer)
        Dim DigI As Integer, funcCode As Byte, index As Integer

        DigI = CByte(Mid$(ActiveTemplate(locI).Name, 8, 1)) - 1
        If DigI < DigIOCount Then
            funcCode = ActiveData(locI).ByteValue(0)
            For index = 0 To DigIMBXlate.Length - 1
                If funcCode = DigIMBXlate(index) Then Exit For
            Next
            'set to last index before wild cards if ddata was not found
            If index = DigIMBXlate.Length Then index -= 1
            set_cbo_index(cboDigIn(DigI), index)
            ActiveTemplate(locI).ReadWrite = READ_WRITE.RW_READWRITE
        Else
            ' A frame for an input the meter does not have is forced to 0, and being read-only it
            ' is excluded from writes.
            ActiveData(locI).ByteValue(0) = 0
            ActiveTemplate(locI).ReadWrite = READ_WRITE.RW_READONLY
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as the digital input handler but against DigOMBXlate and cboDigOut; an absent
    ''' code falls back to the last entry, which is the output list's "Disable".
    ''' </summary>
    Public Sub set_userDigOut_frames(ByVal locI As Integer)
        Dim DigO As Integer, funcCode As Byte, index As Integer

        DigO = CByte(Mid$(ActiveTemplate(locI).Name, 8, 1)) - 1
        If DigO < DigIOCount Then
            funcCode = ActiveData(locI).ByteValue(0)
            For index = 0 To DigOMBXlate.Length - 1
                If funcCode = DigOMBXlate(index) Then Exit For
            Next
            'set to last index before wild cards if ddata was not found
            If index = DigOMBXlate.Length Then index -= 1
            set_cbo_index(cboDigOut(DigO), index)
            ActiveTemplate(locI).ReadWrite = READ_WRITE.RW_READWRITE
        Else
            ActiveData(locI).ByteValue(0) = 0
            ActiveTemplate(locI).ReadWrite = READ_WRITE.RW_READONLY
        End If
    End Sub


    ''' <summary>
    ''' Shows one relay's manual on/off state. The "ManualState" frame enables this relay's label
    ''' and panel only when its byte is exactly 1; otherwise only the label is disabled and the
    ''' panel keeps its current state.
    ''' </summary>
    Public Sub set_man_Relay(ByVal locI As Integer)
        Dim manI As Integer, relI As Integer, DMstr As String
        relI = CByte(Mid$(ActiveTemplate(locI).Name, 8, 1)) - 1
        If relI < RelayCount Then
            DMstr = "ManualState"
            manI = get_dataframe_index(DMstr)
            If ActiveData(manI).ByteValue(0) = 1 Then
                lblRelayCntrl(relI).Enabled = True
                panRelayCntrl(relI).Enabled = True
            Else
                lblRelayCntrl(relI).Enabled = False
            End If
            ' Any nonzero byte counts as on.
            If ActiveData(locI).ByteValue(0) = 0 Then
                radRelayOnOff(relI).Checked = False
            Else
                radRelayOnOff(relI).Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Digital output counterpart of set_man_Relay: the index comes from the 8th character of the
    ''' template name, outputs at or above DigIOCount are ignored, and the panel is only ever
    ''' enabled here, never disabled.
    ''' </summary>
    Public Sub set_man_DigOut(ByVal locI As Integer)
        Dim DigOutIdex As Integer, DigIOIndex As Integer, DMstr As String
        DigOutIdex = CByte(Mid$(ActiveTemplate(locI).Name, 8, 1)) - 1
        If DigOutIdex < DigIOCount Then
            DMstr = "ManualState"
            DigIOIndex = get_dataframe_index(DMstr)
            If ActiveData(DigIOIndex).ByteValue(0) = 1 Then
                lblDOCntrl(DigOutIdex).Enabled = True
                panDOCntrl(DigOutIdex).Enabled = True
            Else
                lblDOCntrl(DigOutIdex).Enabled = False
            End If
            If ActiveData(locI).ByteValue(0) = 0 Then
                radDOOnOff(DigOutIdex).Checked = False
            Else
                radDOOnOff(DigOutIdex).Checked = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Switches the form between manual and automatic control from the frame at locI. Only a byte
    ''' of exactly 1 means manual; any other value, for example 2, takes the automatic branch.
    ''' </summary>
    Public Sub set_manual_control(ByVal locI As Integer)
        Dim Chan As Integer, lastCh As Integer

        ' Manual: the Auto button is enabled and neutral while the Manual button is highlighted,
        ' and the relay and digital output labels plus the analog output label are enabled.
        If ActiveData(locI).ByteValue(0) = 1 Then
            MVConfig.butForceAuto.Enabled = True
            MVConfig.butForceAuto.BackColor = Color.WhiteSmoke
            MVConfig.butForceManual.BackColor = Color.Yellow
            ' Loops run up to RelayCount and DigIOCount, so a count of 0 gives an end of -1 and
            ' the loop does nothing.
            lastCh = RelayCount - 1
            For Chan = 0 To lastCh
                lblRelayCntrl(Chan).Enabled = True
            Next
            lastCh = DigIOCount - 1
            For Chan = 0 To lastCh
                lblDOCntrl(Chan).Enabled = True
            Next

            MVConfig.lblAoutMan.Enabled = True
        Else
            ' Automatic: the Manual button is enabled and neutral while the Auto button is
            ' highlighted green, and the same labels are disabled; the panels are left unchanged.
            MVConfig.butForceManual.Enabled = True
            MVConfig.butForceManual.BackColor = Color.WhiteSmoke
            MVConfig.butForceAuto.BackColor = Color.LawnGreen
            lastCh = RelayCount - 1
            For Chan = 0 To lastCh
                lblRelayCntrl(Chan).Enabled = False
            Next

            lastCh = DigIOCount - 1
            For Chan = 0 To lastCh
                lblDOCntrl(Chan).Enabled = False
            Next
            MVConfig.lblAoutMan.Enabled = False
        End If
    End Sub

End Module
