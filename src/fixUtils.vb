' Keeps the MVConfig configuration form and the parameter table in step. Entries are found by name
' through get_dataframe_index; ActiveTemplate gives each entry's limits, decimal places and data
' format, and ActiveData holds its byte image (ByteValue) and display text (StrValue). Keystroke
' filters check input as it is typed, fix_DP commits an edited value with its minimum, adjust_DP
' and fix_DP_changed rescale values when a decimal-point source changes, and fix_DP_from_data
' turns stored bytes back into text. Relay source lists, RelayDPList and the two mapping functions
' all read the low bits of TotalMode and must agree on item order. Feet-inch fields pass through
' pick_dec_feet_format and the two converters, and Option Compare Text makes string = tests ignore
' case.
Option Compare Text

Partial Module fixUtil
#Region "Utility Functions"

    ''' <summary>
    ''' Shows only the entry fields that the chosen function of one channel needs. channel 1 handles
    ''' channel A and any other value handles channel B. Every field of that channel is first hidden
    ''' and disabled. Then funcIndex 2 brings back the exponent field, and 3 brings back the
    ''' diameter, length and inch/cm check box. Any other funcIndex leaves them all hidden.
    ''' </summary>
    Public Sub fixFunction(ByVal funcIndex As Byte, ByVal channel As Byte)

        If channel = 1 Then
            MVConfig.lblCHADiameter.Visible = False
            MVConfig.lblCHALength.Visible = False
            MVConfig.lblCHAExponent.Visible = False
            MVConfig.lblDiameter.Visible = False
            MVConfig.lblLength.Visible = False
            MVConfig.lblFtInDiameter.Visible = False
            MVConfig.lblFtInLength.Visible = False
            MVConfig.lblExponent.Visible = False
            MVConfig.chkInchCm.Visible = False
            MVConfig.chkInchCm.Enabled = False

            MVConfig.txtDiameter.Visible = False
            MVConfig.txtDiameter.Enabled = False
            MVConfig.txtLength.Visible = False
            MVConfig.txtLength.Enabled = False
            MVConfig.txtExponent.Visible = False
            MVConfig.txtExponent.Enabled = False

            ' Channel A has three label sets over shared text boxes. Dual meters use the
            ' CHA-prefixed labels, feet-inch meters (for diameter and length) use the FtIn labels,
            ' and all other meters use the plain ones.
            If funcIndex = 2 Then
                If MeterType_DUAL() Then
                    MVConfig.lblCHAExponent.Visible = True
                Else
                    MVConfig.lblExponent.Visible = True
                End If
                MVConfig.txtExponent.Visible = True
                MVConfig.txtExponent.Enabled = True
            ElseIf funcIndex = 3 Then
                If MeterType_DUAL() Then
                    MVConfig.lblCHADiameter.Visible = True
                    MVConfig.lblCHALength.Visible = True
                ElseIf MeterType_FEET_INCH() Then
                    MVConfig.lblFtInDiameter.Visible = True
                    MVConfig.lblFtInLength.Visible = True
                Else
                    MVConfig.lblDiameter.Visible = True
                    MVConfig.lblLength.Visible = True
                End If

                MVConfig.txtDiameter.Visible = True
                MVConfig.txtDiameter.Enabled = True
                MVConfig.txtLength.Visible = True
                MVConfig.txtLength.Enabled = True
                MVConfig.chkInchCm.Visible = True
                MVConfig.chkInchCm.Enabled = True

            End If
        Else
            ' Channel B has a single label set, and unlike channel A its labels are re-enabled as
            ' well as made visible.
            MVConfig.lblCHBDiameter.Visible = False
            MVConfig.lblCHBExponent.Visible = False
            MVConfig.lblCHBLength.Visible = False
            MVConfig.chkCHBInchCm.Visible = False
            MVConfig.chkCHBInchCm.Enabled = False

            MVConfig.txtCHBDiameter.Visible = False
            MVConfig.txtCHBDiameter.Enabled = False
            MVConfig.txtCHBLength.Visible = False
            MVConfig.txtCHBLength.Enabled = False
            MVConfig.txtCHBExponent.Visible = False
            MVConfig.txtCHBExponent.Enabled = False

            If funcIndex = 2 Then
                MVConfig.lblCHBExponent.Visible = True
                MVConfig.lblCHBExponent.Enabled = True
                MVConfig.txtCHBExponent.Visible = True
                MVConfig.txtCHBExponent.Enabled = True
            ElseIf funcIndex = 3 Then
                MVConfig.lblCHBDiameter.Visible = True
                MVConfig.lblCHBDiameter.Enabled = True
                MVConfig.txtCHBDiameter.Visible = True
                MVConfig.txtCHBDiameter.Enabled = True
                MVConfig.lblCHBLength.Visible = True
                MVConfig.lblCHBLength.Enabled = True
                MVConfig.txtCHBLength.Visible = True
                MVConfig.txtCHBLength.Enabled = True
                MVConfig.chkCHBInchCm.Visible = True
                MVConfig.chkCHBInchCm.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes fixed placeholder values into the parameter table for settings that the current meter
    ''' type or option set does not use, so those entries still hold defined values. Every write
    ''' here sets both the byte image and the matching text, so ByteValue and StrValue never
    ''' disagree for these entries.
    ''' </summary>
    Public Sub fix_non_used_values()
        Dim index As Integer
        Dim dataS As UShort
        Dim dataF As Single
        Dim tstStr As String

        If MeterType_TEMP() = False Then
            ' Adjust and RTDTotal are written as UShort 1, which gives two bytes each.
            dataS = 1  ' because Dual and Avg have to work with Adjust and RTDTotal of 1.0

            tstStr = "Adjust"
            index = get_dataframe_index(tstStr)
            ActiveData(index).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index).StrValue = "1"

            tstStr = "RTDTotal"
            index = get_dataframe_index(tstStr)
            ActiveData(index).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index).StrValue = "1"

        End If

        ' LowGate and HighGate take the bytes of an Integer literal, so they get four bytes. The
        ' UShort writes above and BypassValue below get two.
        If MeterType_PULSE() = False Then
            tstStr = "LowGate"
            index = get_dataframe_index(tstStr)
            ActiveData(index).ByteValue = BitConverter.GetBytes(10)
            ActiveData(index).StrValue = "10"

            tstStr = "HighGate"
            index = get_dataframe_index(tstStr)
            ActiveData(index).ByteValue = BitConverter.GetBytes(30)
            ActiveData(index).StrValue = "30"
        End If

        If MeterType_PULSE() Then
            tstStr = "BypassValue"
            index = get_dataframe_index(tstStr)
            ActiveData(index).ByteValue = BitConverter.GetBytes(CUShort(2))
            ActiveData(index).StrValue = "2"
        End If

        If MeterType_TEMP() Then
            fix_no_function()
        End If

        If MeterType_TOTAL() = False Then
            fix_no_total()
        End If

        ' With option 1 off, the first analog output's two display points and two output points
        ' are zeroed. Each pair relies on the _2 entry sitting directly after the _1 entry in the
        ' table, hence index + 1. Display points are written as Single bytes and output points as
        ' UShort bytes.
        If Meter_Options(1) = False Then
            dataS = 0
            dataF = 0.0
            tstStr = "AoutDisplay_1"
            index = get_dataframe_index(tstStr)
            ActiveData(index).ByteValue = BitConverter.GetBytes(dataF)
            ActiveData(index + 1).ByteValue = BitConverter.GetBytes(dataF)

            ActiveData(index).StrValue = "0.0"
            ActiveData(index + 1).StrValue = "0.0"

            tstStr = "AoutOutput_1"
            index = get_dataframe_index(tstStr)
            ActiveData(index).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index + 1).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index).StrValue = "0"
            ActiveData(index + 1).StrValue = "0"

        End If

        ' Same pattern for the CH2 analog output, gated by option 8.
        If Meter_Options(8) = False Then
            dataS = 0
            dataF = 0.0
            tstStr = "CH2 AoutDisplay_1"
            index = get_dataframe_index(tstStr)
            ActiveData(index).ByteValue = BitConverter.GetBytes(dataF)
            ActiveData(index + 1).ByteValue = BitConverter.GetBytes(dataF)

            ActiveData(index).StrValue = "0.0"
            ActiveData(index + 1).StrValue = "0.0"

            tstStr = "CH2 AoutOutput_1"
            index = get_dataframe_index(tstStr)
            ActiveData(index).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index + 1).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index).StrValue = "0"
            ActiveData(index + 1).StrValue = "0"

        End If

        ' Same pattern for the CH3 analog output, gated by METER_OP_AOUT_CH3.
        If Meter_Options(METER_OP_AOUT_CH3) = False Then
            dataS = 0
            dataF = 0.0
            tstStr = "CH3 AoutDisplay_1"
            index = get_dataframe_index(tstStr)
            ActiveData(index).ByteValue = BitConverter.GetBytes(dataF)
            ActiveData(index + 1).ByteValue = BitConverter.GetBytes(dataF)

            ActiveData(index).StrValue = "0.0"
            ActiveData(index + 1).StrValue = "0.0"

            tstStr = "CH3 AoutOutput_1"
            index = get_dataframe_index(tstStr)
            ActiveData(index).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index + 1).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index).StrValue = "0"
            ActiveData(index + 1).StrValue = "0"

        End If
    End Sub

    ''' <summary>
    ''' Resets the totaliser parameters to neutral values. Starting at TotalTimeBase the table holds
    ''' two four-entry groups. Each loop pass writes UShort 0, Single 1.0, UShort 0 and UShort 0,
    ''' then moves index on by 4, so eight consecutive entries are covered. TotalDP and the entry
    ''' after it both become 0.
    ''' </summary>
    Public Sub fix_no_total()
        Dim index As Integer
        Dim dataS As UShort
        Dim dataF As Single
        Dim tstStr As String
        Dim loopCount As Integer

        dataS = 0
        dataF = 1.0
        tstStr = "TotalTimeBase"
        index = get_dataframe_index(tstStr)
        For loopCount = 0 To 1      ' Grand or no
            ActiveData(index).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index).StrValue = "0"
            ActiveData(index + 1).ByteValue = BitConverter.GetBytes(dataF)
            ActiveData(index + 1).StrValue = "1.0"
            ActiveData(index + 2).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index + 2).StrValue = "0"
            ActiveData(index + 3).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index + 3).StrValue = "0"
            index += 4
        Next

        tstStr = "TotalDP"
        index = get_dataframe_index(tstStr)
        ActiveData(index).ByteValue = BitConverter.GetBytes(dataS)
        ActiveData(index).StrValue = "0"
        ActiveData(index + 1).ByteValue = BitConverter.GetBytes(dataS)
        ActiveData(index + 1).StrValue = "0"

        ' Dual meters get the same treatment for the channel B block, which must have the same
        ' layout after CHB TotalTimeBase.
        If MeterType_DUAL() Then
            tstStr = "CHB TotalTimeBase"
            index = get_dataframe_index(tstStr)
            For loopCount = 0 To 1      ' Grand or no
                ActiveData(index).ByteValue = BitConverter.GetBytes(dataS)
                ActiveData(index).StrValue = "0"
                ActiveData(index + 1).ByteValue = BitConverter.GetBytes(dataF)
                ActiveData(index + 1).StrValue = "1.0"
                ActiveData(index + 2).ByteValue = BitConverter.GetBytes(dataS)
                ActiveData(index + 2).StrValue = "0"
                ActiveData(index + 3).ByteValue = BitConverter.GetBytes(dataS)
                ActiveData(index + 3).StrValue = "0"
                index += 4
            Next

            tstStr = "CHB TotalDP"
            index = get_dataframe_index(tstStr)
            ActiveData(index).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index).StrValue = "0"
            ActiveData(index + 1).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index + 1).StrValue = "0"

        End If

    End Sub

    ''' <summary>
    ''' Clears the function block. The Function entry and the next entry become UShort 0, and the
    ''' two after them become Single 0.0, so four consecutive entries in this order must follow
    ''' Function in the table. Dual meters repeat this for CHB Function.
    ''' </summary>
    Public Sub fix_no_function()
        Dim index As Integer
        Dim dataS As UShort
        Dim dataF As Single
        Dim tstStr As String

        dataS = 0
        dataF = 0.0
        tstStr = "Function"
        index = get_dataframe_index(tstStr)
        ActiveData(index).ByteValue = BitConverter.GetBytes(dataS)
        ActiveData(index).StrValue = "0"
        ActiveData(index + 1).ByteValue = BitConverter.GetBytes(dataS)
        ActiveData(index + 1).StrValue = "0"
        ActiveData(index + 2).ByteValue = BitConverter.GetBytes(dataF)
        ActiveData(index + 2).StrValue = "0.0"
        ActiveData(index + 3).ByteValue = BitConverter.GetBytes(dataF)
        ActiveData(index + 3).StrValue = "0.0"

        If MeterType_DUAL() Then
            tstStr = "CHB Function"
            index = get_dataframe_index(tstStr)
            ActiveData(index).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index).StrValue = "0"
            ActiveData(index + 1).ByteValue = BitConverter.GetBytes(dataS)
            ActiveData(index + 1).StrValue = "0"
            ActiveData(index + 2).ByteValue = BitConverter.GetBytes(dataF)
            ActiveData(index + 2).StrValue = "0.0"
            ActiveData(index + 3).ByteValue = BitConverter.GetBytes(dataF)
            ActiveData(index + 3).StrValue = "0.0"

        End If

    End Sub

    ''' <summary>
    ''' Rescales the display column of a channel's scaling grids after that channel's decimal-point
    ''' setting moved away from lastDPValue. locChan 1 covers the primary channel and 2 the second
    ''' channel; other values change nothing. Grid rows are paired with consecutive table entries
    ''' starting at the matching Disp1 entry.
    ''' </summary>
    Public Sub fix_scale_DP(ByVal lastDPValue As Byte, ByVal locChan As Byte)

        Dim index As Integer
        Dim tstStr As String
        Dim tstByte As Byte
        Dim offset As Integer
        Dim upperBound As Integer

        tstStr = "InputMode"
        index = get_dataframe_index(tstStr)
        tstByte = ActiveData(index).ByteValue(1)

        tstStr = "CHB InputMode"
        index = get_dataframe_index(tstStr)
        tstByte = ActiveData(index).ByteValue(1)

        ' Each point count comes from byte 0 of its count entry. A count of 0 makes the loop run
        ' zero times, and the grid must hold at least as many rows as the count.
        If locChan = 1 Then
            If MeterType_PROC() Or MeterType_PV() Or MeterType_STRAIN() Then
                tstStr = "PriScaleMACount"
                index = get_dataframe_index(tstStr)
                upperBound = ActiveData(index).ByteValue(0)
                tstStr = "Pri MA Disp1"
                index = get_dataframe_index(tstStr)
                ' adjust_DP works on a Control, so each cell value goes through the hidden
                ' txtGridDummy text box. The value is copied in, rescaled and stored under the
                ' entry name at index, then copied back into column 1. index steps by one per row,
                ' so row n maps to the entry n places after Disp1.
                For offset = 0 To upperBound - 1
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPrimaryScale.Rows(offset).Cells(1).Value
                    tstStr = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(index).Name, lastDPValue)
                    MVConfig.dgvPrimaryScale.Rows(offset).Cells(1).Value = MVConfig.txtGridDummy.Text
                    index += 1
                Next

                tstStr = "PriScaleVCount"
                index = get_dataframe_index(tstStr)
                upperBound = ActiveData(index).ByteValue(0)
                tstStr = "Pri V Disp1"
                index = get_dataframe_index(tstStr)
                For offset = 0 To upperBound - 1
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPriVScale.Rows(offset).Cells(1).Value
                    tstStr = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(index).Name, lastDPValue)
                    MVConfig.dgvPriVScale.Rows(offset).Cells(1).Value = MVConfig.txtGridDummy.Text
                    index += 1
                Next
            ElseIf MeterType_PULSE() Then
                ' Pulse meters have a single grid, dgvPriVScale. Its count is still read from
                ' PriScaleVCount, but its entries start at Pri P Disp1.
                tstStr = "PriScaleVCount"
                index = get_dataframe_index(tstStr)
                upperBound = ActiveData(index).ByteValue(0)
                tstStr = "Pri P Disp1"
                index = get_dataframe_index(tstStr)
                For offset = 0 To upperBound - 1
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPriVScale.Rows(offset).Cells(1).Value
                    tstStr = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(index).Name, lastDPValue)
                    MVConfig.dgvPriVScale.Rows(offset).Cells(1).Value = MVConfig.txtGridDummy.Text
                    index += 1
                Next
            End If
        End If

        If locChan = 2 Then
            ' Channel 2 tests PV2 first, so a meter that reports both PV2 and dual takes the PV2
            ' branch.
            If MeterType_PV2() Then
                tstStr = "PV2ScaleMACount"
                index = get_dataframe_index(tstStr)
                upperBound = ActiveData(index).ByteValue(0)
                tstStr = "PV2 MA Disp1"
                index = get_dataframe_index(tstStr)
                For offset = 0 To upperBound - 1
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPV2Scale.Rows(offset).Cells(1).Value
                    tstStr = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(index).Name, lastDPValue)
                    MVConfig.dgvPV2Scale.Rows(offset).Cells(1).Value = MVConfig.txtGridDummy.Text
                    index += 1
                Next

                tstStr = "PV2ScaleVCount"
                index = get_dataframe_index(tstStr)
                upperBound = ActiveData(index).ByteValue(0)
                tstStr = "PV2 V Disp1"
                index = get_dataframe_index(tstStr)
                For offset = 0 To upperBound - 1
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPV2VScale.Rows(offset).Cells(1).Value
                    tstStr = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(index).Name, lastDPValue)
                    MVConfig.dgvPV2VScale.Rows(offset).Cells(1).Value = MVConfig.txtGridDummy.Text
                    index += 1
                Next
            ElseIf MeterType_DUAL() And MeterType_PULSE() Then
                ' The dual-and-pulse test must stay ahead of the plain dual test; otherwise a dual
                ' pulse meter would take the two-grid branch. In this branch only dgvPV2VScale is
                ' rescaled, against the CHB P entries.
                tstStr = "CHB ScaleVCount"
                index = get_dataframe_index(tstStr)
                upperBound = ActiveData(index).ByteValue(0)
                tstStr = "CHB P Disp1"
                index = get_dataframe_index(tstStr)
                For offset = 0 To upperBound - 1
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPV2VScale.Rows(offset).Cells(1).Value
                    tstStr = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(index).Name, lastDPValue)
                    MVConfig.dgvPV2VScale.Rows(offset).Cells(1).Value = MVConfig.txtGridDummy.Text
                    index += 1
                Next
            ElseIf MeterType_DUAL() Then
                ' Plain dual meters rescale both second-channel grids, mapped to the CHB MA and
                ' CHB V entries.
                tstStr = "CHB ScaleMACount"
                index = get_dataframe_index(tstStr)
                upperBound = ActiveData(index).ByteValue(0)
                tstStr = "CHB MA Disp1"
                index = get_dataframe_index(tstStr)
                For offset = 0 To upperBound - 1
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPV2Scale.Rows(offset).Cells(1).Value
                    tstStr = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(index).Name, lastDPValue)
                    MVConfig.dgvPV2Scale.Rows(offset).Cells(1).Value = MVConfig.txtGridDummy.Text
                    index += 1
                Next

                tstStr = "CHB ScaleVCount"
                index = get_dataframe_index(tstStr)
                upperBound = ActiveData(index).ByteValue(0)
                tstStr = "CHB V Disp1"
                index = get_dataframe_index(tstStr)
                For offset = 0 To upperBound - 1
                    MVConfig.txtGridDummy.Text = MVConfig.dgvPV2VScale.Rows(offset).Cells(1).Value
                    tstStr = MVConfig.txtGridDummy.Text
                    adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(index).Name, lastDPValue)
                    MVConfig.dgvPV2VScale.Rows(offset).Cells(1).Value = MVConfig.txtGridDummy.Text
                    index += 1
                Next

            End If
        End If


    End Sub

    ''' <summary>
    ''' Copies the text of a units control into six consecutive table entries, one character code
    ''' per entry in byte 0, and pads the rest with spaces. For example, "kg" becomes k, g and four
    ''' spaces, and an empty box gives six spaces. The text is expected to hold at most six
    ''' characters, because each extra character lands in the next entry beyond the six.
    ''' </summary>
    Public Sub fix_units_text(ByRef locName As String, ByRef locControl As TextBox)

        Dim index As Integer
        Dim loopIndex As Integer
        Dim strL As String
        Dim lenL As Integer
        Dim countL As Integer
        Dim tempStr As String

        index = get_dataframe_index(locName)
        ' On strain meters with Custom selected in the units box, the engineering-units text goes
        ' to the CustomUnits Disp entries instead. Under Option Compare Text both string tests
        ' ignore case.
        If locName = "EngUnits Disp" And MeterType_STRAIN() And MVConfig.cboUnits.Text = "Custom" Then
            tempStr = "CustomUnits Disp"
            index = get_dataframe_index(tempStr)
        End If
        strL = locControl.Text
        lenL = strL.Length
        If lenL <> 0 Then
            For countL = 1 To lenL
                ActiveData(index + countL - 1).ByteValue(0) = Asc(Mid(strL, countL, 1))
            Next
            For countL = lenL + 1 To 6
                ActiveData(index + countL - 1).ByteValue(0) = 32      ' Space
            Next
        Else
            For loopIndex = 1 To 6
                ActiveData(index + loopIndex - 1).ByteValue(0) = 32
            Next
        End If

    End Sub

    ''' <summary>
    ''' Edits a units text box by hand for one keystroke. When a character is inserted, it also
    ''' stores the new text in the table the same way fix_units_text does. The control's text and
    ''' caret are set directly.
    ''' </summary>
    Public Sub fix_units_keypress(ByRef locName As String, ByRef locControl As TextBox, ByVal locKey As KeyPressEventArgs)

        Dim index As Integer
        Dim loopIndex As Integer
        Dim strK As String
        Dim lenK As Integer
        Dim countK As Integer
        Dim maxLen As Byte
        Dim keyPressed As Char
        Dim cursorEnd As Integer
        Dim selLen As Integer
        Dim tempStr As String
        Dim cursorLength As Integer = 1

        strK = locControl.Text
        lenK = strK.Length
        keyPressed = locKey.KeyChar
        maxLen = 6

        ' Below software revision 4500, each m or w takes one place from the six-character limit,
        ' whether it is typed now or already in the text. For example, text "mm" with key "w"
        ' gives maxLen 3, so the insert is still allowed with two characters present.
        If IntSfwrRev < 4500 Then
            If keyPressed = "m" Or keyPressed = "w" Or keyPressed = "M" Or keyPressed = "W" Then
                maxLen -= 1
            End If
            For countK = 1 To lenK
                tempStr = Mid(strK, countK, 1)
                If tempStr = "m" Or tempStr = "w" Or tempStr = "M" Or tempStr = "W" Then
                    maxLen -= 1
                End If
            Next
        End If
        cursorEnd = locControl.SelectionStart
        selLen = locControl.SelectionLength
        ' Character code 8 removes the single character before the caret, ignoring any selection,
        ' and leaves the caret where that character was. With the caret at the start, it falls
        ' through to the other tests.
        If Asc(keyPressed) = 8 AndAlso cursorEnd > 0 Then ' Backspace
            locControl.Text = strK.Remove(cursorEnd - 1, cursorLength)
            locControl.Select(cursorEnd - 1, 0)
        ElseIf Asc(keyPressed) = 46 AndAlso cursorEnd < lenK Then    ' del
            ' Character code 46, with the caret before the end, removes the selected span starting
            ' at the caret. With no selection, nothing is removed.
            locControl.Text = strK.Remove(cursorEnd, selLen)
            locControl.Select(cursorEnd, 0)
        ElseIf valid_EU_key(keyPressed) AndAlso (lenK - selLen) < maxLen Then
            ' An accepted character replaces the selection. Only the characters that stay count
            ' toward the limit, so lenK - selLen must be below maxLen. The caret is put right
            ' after the new character.
            locControl.Text = strK.Substring(0, cursorEnd) & keyPressed & strK.Substring(cursorEnd + selLen)
            locControl.Select(cursorEnd + cursorLength, 0)

            ' Only this insert path writes the table; the two removal paths above change the
            ' control alone.
            index = get_dataframe_index(locName)
            If locName = "EngUnits Disp" And MeterType_STRAIN() And MVConfig.cboUnits.Text = "Custom" Then
                tempStr = "CustomUnits Disp"
                index = get_dataframe_index(tempStr)
            End If
            strK = locControl.Text
            lenK = strK.Length
            If lenK <> 0 Then
                For countK = 0 To lenK - 1
                    ActiveData(index + countK).ByteValue(0) = Asc(strK(countK))
                Next
            End If
            ' Spaces fill from the end of the text up to maxLen - 1. When maxLen is below six, the
            ' entries past it keep their earlier bytes.
            For loopIndex = lenK To maxLen - 1
                ActiveData(index + loopIndex).ByteValue(0) = 32
            Next
        End If

    End Sub

    ''' <summary>
    ''' Filters one keystroke for a numeric entry and returns the resulting text length. locChar is
    ''' the character code. Accepted characters are appended at the end of the text, not at the
    ''' caret. Feet-inch fields are handed to chk_limits_feet. A code of 0 appends nothing but still
    ''' runs the maximum check on the current text, which can clamp it.
    ''' </summary>
    Public Function chk_limits_2(ByRef tstControl As Control, ByRef frameName As String, ByVal locChar As Byte) As Integer
        Dim num As Integer
        Dim tstStr As String
        Dim tstSng As Single
        Dim strLen As Integer
        Dim decPlaces As Byte
        Dim dataIndex As Integer
        Dim flagX As Boolean

        flagX = False

        dataIndex = get_dataframe_index(frameName)
        If pick_dec_feet_format(dataIndex) Then     ' fixes Relay Prev for acc in Batch
            num = chk_limits_feet(tstControl, frameName, locChar)
            Return num
        End If


        num = tstControl.Text.Length
        tstStr = tstControl.Text

        ' Code 8 drops the last character of the text, if there is one.
        If locChar = 8 Then ' backspace
            strLen = tstStr.Length
            If strLen <> 0 Then
                tstControl.Text = tstStr.Remove(strLen - 1, 1)
            End If
            num = tstControl.Text.Length
        Else
            ' A decimal point is refused when the template allows no decimals or when the text
            ' already holds one. decPlaces is still 0 at this point, so InStr searches from
            ' position 1. A minus sign is taken only on an empty text. Codes 1 to 47 and codes
            ' above 57 are refused.
            If locChar = 46 And ActiveTemplate(dataIndex).DPPLaces = 0 Then
                flagX = True
            ElseIf locChar = 46 Then   'value being entered is a decimal point
                If InStr(decPlaces + 1, tstControl.Text, ".", CompareMethod.Text) <> 0 Then
                    flagX = True
                End If
            ElseIf locChar = 45 Then  'Negative sign value
                If tstStr <> "" Then
                    flagX = True
                End If
            ElseIf locChar < 48 And locChar > 0 Then  'value not 0-9
                flagX = True
            ElseIf locChar > 57 Then   'value not 0-9
                flagX = True
            Else
                If locChar <> 0 Then
                    tstStr = tstStr & Chr(locChar)
                End If
                '-----------
                tstSng = str_to_single(ActiveTemplate(dataIndex).Maxvalue, dataIndex)
                If MeterType_DUAL_HVI() = True And (Not (InStr(frameName, "Pri V I", CompareMethod.Text) = 0) Or Not (InStr(frameName, "CHB V I", CompareMethod.Text) = 0)) Then
                    tstSng = 99999.9
                End If
                If dataIndex = get_dataframe_index("Adjust") Then
                    If MVConfig.cboDegC_F.Text = "Deg C" Then
                        tstSng /= 1.8
                    End If
                End If

                ' The raw maximum is brought to display units with the decimal-point value.
                ' Temperature templates with DPPLaces 6, 9 or 12 follow their own rules. A
                ' decimal-point value of 14 means a fixed 999.999 (99999.9 on pulse meters), and
                ' values up to 5 divide by a power of ten: for example, Maxvalue 99999 with 2
                ' places allows 999.99. Any other value leaves the maximum unscaled.
                decPlaces = get_DP_value(dataIndex)
                '-----------
                strLen = ActiveTemplate(dataIndex).DPPLaces
                If MeterType_TEMP() And (strLen = 6 Or strLen = 9 Or strLen = 12) Then
                    If strLen = 12 Then
                        decPlaces = 1
                        tstSng = 9999.9
                    ElseIf strLen = 9 Then
                        If decPlaces = 0 Then
                            tstSng = 9999
                        Else
                            tstSng = 9999.9
                        End If
                    Else    'strLen = 6
                        tstSng /= 10 ^ decPlaces
                    End If
                ElseIf decPlaces = 14 Then
                    tstSng = 999.999
                    If MeterType_PULSE() Then
                        tstSng = 99999.9
                    End If
                ElseIf decPlaces <= 5 Then
                    tstSng /= 10 ^ decPlaces
                End If
                '-----------

                'Verify that it won't go over the max
                ' This is more tricky now, since it's possible
                ' to hit the decimal point, which takes a space
                If str_to_single(tstStr, dataIndex) > tstSng Then
                    ' Going over the maximum replaces the text with the maximum itself, converted
                    ' from Single to text, and refuses the key.
                    tstControl.Text = tstSng
                    flagX = True
                End If
            End If

            ' flagX marks a refused key, so only an accepted non-zero code is appended to the
            ' text.
            If flagX = False Then
                If locChar <> 0 Then
                    tstControl.Text = tstControl.Text & Chr(locChar)
                End If
            End If
            num = tstControl.Text.Length
        End If
        Return num
    End Function

    ''' <summary>
    ''' Per-keystroke check of a "feet,inches,fractions" entry. Digits, up to two commas and a
    ''' leading minus are taken while feet stay within 99, inches within 11 and fractions below
    ''' 8 or 16, as convert_feet_to_decimal limits them. Returns the new text length.
    ''' </summary>
    Public Function chk_limits_feet(ByRef tstControl As Control, ByRef frameName As String, ByVal locChar As Byte) As Integer
        Dim tstStr As String = tstControl.Text
        Dim fData() As String
        Dim denom As Integer = 16

        ' FtIn format 1 means eighths; any other non-zero format keeps sixteenths.
        If pick_dec_feet_format(get_dataframe_index(frameName)) = 1 Then denom = 8
        If locChar = 8 Then
            If tstStr.Length <> 0 Then tstControl.Text = tstStr.Remove(tstStr.Length - 1, 1)
        ElseIf locChar = 45 Then
            If tstStr = "" Then tstControl.Text = "-"
        ElseIf locChar = 44 Or (locChar >= 48 And locChar <= 57) Then
            tstStr = tstStr & Chr(locChar)
            ' The leading minus is trimmed before splitting, so "-5,3" is checked as feet 5 and
            ' inches 3. For example, with sixteenths "12,11,15" passes, while "12,12" or a fourth
            ' field is refused and the text stays as it was.
            fData = tstStr.TrimStart("-"c).Split(",")
            If fData.Length <= 3 _
              AndAlso (fData(0) = "" OrElse CInt(fData(0)) <= 99) _
              AndAlso (fData.Length < 2 OrElse fData(1) = "" OrElse CInt(fData(1)) <= 11) _
              AndAlso (fData.Length < 3 OrElse fData(2) = "" OrElse CInt(fData(2)) < denom) Then
                tstControl.Text = tstStr
            End If
        End If
        Return tstControl.Text.Length
    End Function

    ''' <summary>
    ''' Commits an edited value when entry ends. The text is read, with feet-inch text converted to
    ''' decimal first. Blank input is replaced by a default, the value is raised to the entry's
    ''' minimum and formatted to its decimal places, then it is stored in the table and written back
    ''' to the control. Returns the new text length, or the old length when an analog-output clash
    ''' stops the commit. Only the lower limit is applied here; chk_limits_2 holds the upper one for
    ''' keystrokes.
    ''' </summary>
    Public Function fix_DP(ByRef tstControl As Control, ByVal locStr As String) As Integer

        Dim dataIndexF As Integer
        Dim decPlaces, decPlaces1 As Byte
        Dim num As Integer
        Dim tstSng As Single
        Dim minSng As Single
        Dim blankStr As String
        Dim lastChar As Integer
        Dim sTest As String

        dataIndexF = get_dataframe_index(locStr)

        num = Len(tstControl.Text)

        If dataIndexF = get_dataframe_index("BypassValue") Then
            tstSng = 0.01
        End If

        blankStr = tstControl.Text
        If (pick_dec_feet_format(dataIndexF)) Then ' feet
            blankStr = convert_feet_to_decimal(blankStr, dataIndexF)
        End If

        ' An empty box takes the template DefaultValue. When DPPLaces is at most 5, that default
        ' is a raw integer scaled down: for example, default 1500 with 2 places becomes 15. A lone
        ' point or a lone minus counts as 0.
        If blankStr = "" Then
            blankStr = ActiveTemplate(dataIndexF).DefaultValue
            If Not blankStr = "" Then
                If ActiveTemplate(dataIndexF).DPPLaces <= 5 Then
                    tstSng = CSng(blankStr) / 10 ^ ActiveTemplate(dataIndexF).DPPLaces
                    blankStr = tstSng
                End If
            End If
        ElseIf blankStr = "." Or blankStr = "-" Then
            blankStr = "0"
        End If

        ' The minimum is derived the same way chk_limits_2 derives the maximum, with three
        ' differences. A DPPLaces of 14 gives a minimum of 0, and the temperature fallbacks are
        ' -999.9 or -999.
        minSng = ActiveTemplate(dataIndexF).Minvalue
        If MeterType_DUAL_HVI() = True And (Not (InStr(locStr, "Pri V I", CompareMethod.Text) = 0) Or Not (InStr(locStr, "CHB V I", CompareMethod.Text) = 0)) Then
            minSng = -9999.9
        End If

        If dataIndexF = get_dataframe_index("Adjust") Then
            If MVConfig.cboDegC_F.Text = "Deg C" Then
                minSng /= 1.8
            End If
        End If

        tstSng = str_to_single(blankStr, dataIndexF)
        decPlaces = get_DP_value(dataIndexF)
        decPlaces1 = ActiveTemplate(dataIndexF).DPPLaces
        If MeterType_TEMP() And (decPlaces1 = 6 Or decPlaces1 = 9 Or decPlaces1 = 12) Then
            If decPlaces1 = 12 Then
                decPlaces = 1
                minSng = -999.9
            ElseIf decPlaces1 = 9 Then
                If decPlaces = 0 Then
                    minSng = -999
                Else
                    minSng = -999.9
                End If
            Else    'decPlaces1 = 6
                minSng /= 10 ^ decPlaces
            End If
        ElseIf decPlaces1 = 14 Then
            minSng = 0
        ElseIf decPlaces <= 5 Then
            minSng /= 10 ^ decPlaces
        End If

        ' HighGate must stay at least one above the current LowGate text, so LowGate 10 gives a
        ' minimum of 11. It never goes below the template minimum. The LowGate box must hold a
        ' number, because CSng is applied to it.
        If dataIndexF = get_dataframe_index("HighGate") Then
            minSng = CSng(MVConfig.txtLowGate.Text) + 1.0
            If minSng < ActiveTemplate(dataIndexF).Minvalue Then
                minSng = ActiveTemplate(dataIndexF).Minvalue
            End If
        End If

        If tstSng < minSng Then
            tstSng = minSng
        End If

        ' Feet-inch values stay as plain decimals here and become feet text again only when
        ' written to the control.
        If pick_dec_feet_format(dataIndexF) Then ' feet 
            blankStr = tstSng.ToString
        Else
            blankStr = get_format_string(decPlaces, tstSng)
            ' Temperature meters keep 6 characters when the text has a point and 4 otherwise.
            If MeterType_TEMP() Then
                If InStr(blankStr, ".", CompareMethod.Text) Then
                    blankStr = Mid(blankStr, 1, 6)
                Else
                    blankStr = Mid(blankStr, 1, 4)
                End If

            Else
                ' Other meters keep 6 characters when there is no point. With a point, the text
                ' changes only when the point is the seventh character: the first seven characters
                ' get a 0 appended, so 123456.789 becomes 123456.0. With the point anywhere else,
                ' the formatted text is kept whole.
                lastChar = InStr(blankStr, ".", CompareMethod.Text)
                If InStr(blankStr, ".", CompareMethod.Text) <> 0 Then
                    sTest = Mid(blankStr, 1, 7)
                    If InStr(blankStr, ".", CompareMethod.Text) = 7 Then
                        blankStr = sTest & "0"
                    End If
                Else
                    blankStr = Mid(blankStr, 1, 6)
                End If
            End If
        End If

        'number and analogsource equal?
        If Meter_Options(1) Then
            ' The two output points of an analog output may not be equal. When the new value
            ' matches the other point's text box, the status line shows Aout Scale error and its
            ' timeout is started with 1500. Nothing is stored, and the control keeps its text.
            If dataIndexF = get_dataframe_index("AoutOutput_1") Then
                If MVConfig.txtAoutOutput_2.Text = blankStr Then
                    blankStr = LastCH1AoutO1
                    'AoutOutput_1 is being changed to the same value as AoutOutput_2
                    'this is not allowed as the output damping values can't be
                    'the same value

                    MVConfig.txtConfigStatus.Text = "Aout Scale error"
                    MVConfig.start_stat_TO(1500)
                    Return num
                End If
            End If
            If dataIndexF = get_dataframe_index("AoutOutput_2") Then
                If MVConfig.txtAoutOutput_1.Text = blankStr Then
                    blankStr = LastCH1AoutO2
                    'AoutOutput_2 is being changed to the same value as AoutOutput_1
                    'this is not allowed as the output damping values can't be
                    'the same value

                    MVConfig.txtConfigStatus.Text = "Aout Scale error"
                    MVConfig.start_stat_TO(1500)
                    Return num
                End If
            End If
        End If

        ' Same equality check for the two CH2 output points.
        If Meter_Options(8) Then
            If dataIndexF = get_dataframe_index("CH2 AoutOutput_1") Then
                If MVConfig.txtCH2AoutOutput_2.Text = blankStr Then
                    blankStr = LastCH2AoutO1
                    'AoutOutput_1 is being changed to the same value as AoutOutput_2
                    'this is not allowed as the output damping values can't be
                    'the same value
                    MVConfig.txtConfigStatus.Text = "Aout Scale error"
                    MVConfig.start_stat_TO(1500)
                    Return num
                End If
            End If
            If dataIndexF = get_dataframe_index("CH2 AoutOutput_2") Then
                If MVConfig.txtCH2AoutOutput_1.Text = blankStr Then
                    blankStr = LastCH2AoutO2
                    'AoutOutput_2 is being changed to the same value as AoutOutput_1
                    'this is not allowed as the output damping values can't be
                    'the same value
                    MVConfig.txtConfigStatus.Text = "Aout Scale error"
                    MVConfig.start_stat_TO(1500)
                    Return num
                End If
            End If
        End If

        ' Same equality check for the two CH3 output points.
        If Meter_Options(METER_OP_AOUT_CH3) Then
            If dataIndexF = get_dataframe_index("CH3 AoutOutput_1") Then
                If MVConfig.txtCH3AoutOutput_2.Text = blankStr Then
                    blankStr = LastCH1AoutO1
                    'AoutOutput_1 is being changed to the same value as AoutOutput_2
                    'this is not allowed as the output damping values can't be
                    'the same value
                    MVConfig.txtConfigStatus.Text = "Aout Scale error"
                    MVConfig.start_stat_TO(1500)
                    Return num
                End If
            End If
            If dataIndexF = get_dataframe_index("CH3 AoutOutput_2") Then
                If MVConfig.txtCH3AoutOutput_1.Text = blankStr Then
                    blankStr = LastCH1AoutO2
                    'AoutOutput_2 is being changed to the same value as AoutOutput_1
                    'this is not allowed as the output damping values can't be
                    'the same value
                    MVConfig.txtConfigStatus.Text = "Aout Scale error"
                    MVConfig.start_stat_TO(1500)
                    Return num
                End If
            End If
        End If

        ' Storage depends on the template's data format. Floats keep the text as StrValue. Integer
        ' formats store the value times 10 to the decimal places as the four bytes of an Int32, so
        ' 12.34 with 2 places becomes 1234, and StrValue is read back from the first two bytes as
        ' an Int16. Byte entries store the unscaled value. Any other format is not stored.
        Select Case ActiveTemplate(dataIndexF).DataFormat
            Case DATA_TYPES.DT_FLOAT
                ActiveData(dataIndexF).ByteValue = BitConverter.GetBytes(str_to_single(blankStr, dataIndexF))
                ActiveData(dataIndexF).StrValue = blankStr
            Case DATA_TYPES.DT_INT, DATA_TYPES.DT_UINT
                ActiveData(dataIndexF).ByteValue = BitConverter.GetBytes(CInt(str_to_single(blankStr, dataIndexF) * 10 ^ decPlaces))
                ActiveData(dataIndexF).StrValue = BitConverter.ToInt16(ActiveData(dataIndexF).ByteValue, 0)
            Case DATA_TYPES.DT_BYTE
                ActiveData(dataIndexF).ByteValue = BitConverter.GetBytes(CInt(str_to_single(blankStr, dataIndexF)))
                ActiveData(dataIndexF).StrValue = BitConverter.ToInt16(ActiveData(dataIndexF).ByteValue, 0)
        End Select

        ' Feet fields get feet-inch text back in the control, with commas between the parts.
        If pick_dec_feet_format(dataIndexF) Then
            tstControl.Text = convert_decimal_to_feet(blankStr, dataIndexF, ",")
        Else
            tstControl.Text = blankStr
        End If

        num = Len(tstControl.Text)
        Return num
    End Function

    ''' <summary>
    ''' Rescales one displayed value when the decimal-point source it follows moves from lastDPValue
    ''' to the current get_DP_value. The result is formatted and truncated, then written back to the
    ''' control. It is stored in the table only for float entries; for other formats only the
    ''' control changes. Returns the new text length.
    ''' </summary>
    Public Function adjust_DP(ByRef tstControl As Control, ByVal locStr As String, ByVal lastDPValue As Byte) As Integer
        'lastDPValue refers to what data point the get_DP_value
        'is based off of.
        Dim tstStr As String
        Dim tstIndex As Integer
        Dim num As Integer
        Dim num1 As Integer
        Dim decPlaces As Byte
        Dim tstSng As Single

        tstIndex = get_dataframe_index(locStr)
        num = Len(tstControl.Text)
        tstStr = tstControl.Text
        ' A blank text, a lone point or a lone minus counts as 0, so the parse below always gets a
        ' number.
        If tstStr = "" Or tstStr = "." Or tstStr = "-" Then
            tstStr = "0"
        End If

        If pick_dec_feet_format(tstIndex) Then ' feet
            tstStr = convert_feet_to_decimal(tstStr, tstIndex)
        End If

        tstSng = str_to_single(tstStr, tstIndex)
        decPlaces = get_DP_value(tstIndex)
        ' Temperature templates with DPPLaces 9 keep their value. Otherwise the difference
        ' (current minus last) picks the direction. A negative difference multiplies by lookup_DP
        ' of its size, a positive one divides by lookup_DP of it, and zero leaves the value as it
        ' is.
        If MeterType_TEMP() And ActiveTemplate(tstIndex).DPPLaces = 9 Then
        Else
            num1 = CInt(decPlaces) - lastDPValue
            If Not num1 = 0 Then
                If num1 < 0 Then
                    tstSng = tstSng * lookup_DP(-num1)
                Else
                    tstSng = tstSng / lookup_DP(num1)
                End If
            End If
        End If

        If pick_dec_feet_format(tstIndex) Then
            tstStr = tstSng.ToString
        Else
            tstStr = get_format_string(decPlaces, tstSng)
            ' Truncation for non-temperature meters differs from fix_DP: a text with a point is
            ' simply cut to seven characters.
            If MeterType_TEMP() Then
                If InStr(tstStr, ".", CompareMethod.Text) Then
                    tstStr = Mid(tstStr, 1, 6)
                Else
                    tstStr = Mid(tstStr, 1, 4)
                End If

            Else
                If InStr(tstStr, ".", CompareMethod.Text) Then
                    tstStr = Mid(tstStr, 1, 7)
                Else
                    tstStr = Mid(tstStr, 1, 6)
                End If
            End If
        End If
        Select Case ActiveTemplate(tstIndex).DataFormat
            Case DATA_TYPES.DT_FLOAT
                ActiveData(tstIndex).ByteValue = BitConverter.GetBytes(str_to_single(tstStr, tstIndex))
                ActiveData(tstIndex).StrValue = tstStr
        End Select

        If pick_dec_feet_format(tstIndex) Then
            tstControl.Text = convert_decimal_to_feet(tstStr, tstIndex, ",")
        Else
            tstControl.Text = tstStr
        End If
        num = Len(tstControl.Text)

        Return num
    End Function

    ''' <summary>
    ''' Turns the stored bytes of an entry into the text shown in its control, the reverse of
    ''' fix_DP's storage. Integer formats are divided by 10 to the decimal places, so an Int16 of
    ''' 1234 with 2 places gives 12.34. INT reads signed 16 bits, BYTE and UINT read unsigned 16
    ''' bits, and LONG and ULONG read 32 bits. BOOL gives the unscaled value, and FLOAT gives the
    ''' Single itself.
    ''' </summary>
    Public Function fix_DP_from_data(ByVal locIndex As Integer) As String
        Dim dTest As Single
        Dim strTest As String
        Dim decimalPlaces As Byte

        If locIndex = get_dataframe_index("AoutBreak") Then
            dTest = 0.01
        End If
        decimalPlaces = get_DP_value(locIndex)

        Select Case ActiveTemplate(locIndex).DataFormat
            Case DATA_TYPES.DT_FLOAT
                dTest = BitConverter.ToSingle(ActiveData(locIndex).ByteValue, 0)
            Case DATA_TYPES.DT_INT
                dTest = BitConverter.ToInt16(ActiveData(locIndex).ByteValue, 0) / 10 ^ decimalPlaces
            Case DATA_TYPES.DT_BYTE, DATA_TYPES.DT_UINT
                dTest = BitConverter.ToUInt16(ActiveData(locIndex).ByteValue, 0) / 10 ^ decimalPlaces
            Case DATA_TYPES.DT_BOOL
                dTest = BitConverter.ToUInt16(ActiveData(locIndex).ByteValue, 0)
            Case DATA_TYPES.DT_LONG
                dTest = BitConverter.ToInt32(ActiveData(locIndex).ByteValue, 0) / 10 ^ decimalPlaces
            Case DATA_TYPES.DT_ULONG
                dTest = BitConverter.ToUInt32(ActiveData(locIndex).ByteValue, 0) / 10 ^ decimalPlaces
            Case Else
                strTest = ""
        End Select
        ' Feet fields skip this formatted text and convert the unformatted value instead.
        strTest = get_format_string(decimalPlaces, dTest)

        If pick_dec_feet_format(locIndex) Then ' feet
            fix_DP_from_data = convert_decimal_to_feet(dTest.ToString, locIndex, ",")
        Else
            If MeterType_TEMP() Then
                If InStr(strTest, ".", CompareMethod.Text) Then
                    fix_DP_from_data = Mid(strTest, 1, 6)
                Else
                    fix_DP_from_data = Mid(strTest, 1, 4)
                End If
            Else
                ' Unlike fix_DP, a point at the seventh character keeps eight characters
                ' (123456.7), and a point anywhere else keeps seven.
                If InStr(strTest, ".", CompareMethod.Text) Then
                    If InStr(strTest, ".", CompareMethod.Text) = 7 Then
                        fix_DP_from_data = Mid(strTest, 1, 8)
                    Else
                        fix_DP_from_data = Mid(strTest, 1, 7)
                    End If
                Else
                    fix_DP_from_data = Mid(strTest, 1, 6)
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Keeps a relay's action list in step with the relay type, held in the low three bits of byte
    ''' 0 of frameIndex. Types 1, 2, 5 and 6 have no Auto w/ Man Reset item at position 1, and all
    ''' other types have it. Whether the item is present is judged by whether item 1 contains Reset,
    ''' so the list must hold at least two items.
    ''' </summary>
    Public Sub fix_action_list(frameIndex As Integer, arrayIndex As Integer)
        Dim locsel As Byte
        Dim locStr As String
        Dim loctyp As Byte

        locsel = cboRelAction(arrayIndex).SelectedIndex
        locStr = cboRelAction(arrayIndex).Items(1)
        loctyp = ActiveData(frameIndex).ByteValue(0) And 7
        If loctyp = 1 Or loctyp = 2 Or loctyp = 5 Or loctyp = 6 Then
            If InStr(locStr, "Reset", CompareMethod.Text) Then
                ' Removing item 1 shifts later items down, so the selection moves down one to stay
                ' on the same action: index 3 becomes 2, and the removed item itself (1) becomes
                ' 0. The cap of 5 bounds the selection to the shorter list.
                If locsel <> 0 Then
                    locsel -= 1
                End If
                If locsel > 5 Then
                    locsel = 5
                End If
                cboRelAction(arrayIndex).Items.RemoveAt(1)
                RelayResetOn(arrayIndex) = False
            End If
        Else
            If InStr(locStr, "Reset", CompareMethod.Text) = 0 Then
                cboRelAction(arrayIndex).Items.Insert(1, "Auto w/ Man Reset")
                RelayResetOn(arrayIndex) = True
                ' Inserting shifts later items up, so a non-zero selection moves up one, capped at
                ' 6. Selection 0 stays on the first item.
                If locsel <> 0 Then
                    locsel += 1
                End If
                If locsel > 6 Then
                    locsel = 6
                End If
            End If
        End If
        ' The selection is re-applied in every case, even when the list did not change.
        set_cbo_index(cboRelAction(arrayIndex), locsel)
    End Sub

    ''' <summary>
    ''' Rebuilds a relay's source list after the total mode changed and keeps the relay on the same
    ''' source where the new list still has it. It then writes the new source code into the low
    ''' three bits of the relay's table entry and rescales its setpoint (dataIndex + 1) and reset
    ''' point (dataIndex + 2).
    ''' </summary>
    Public Sub fix_assign_list_on_total_change(dataIndex As Integer, controlIndex As Integer)

        Dim frameIndex As Integer
        Dim totStr As String
        Dim totType As Byte
        Dim loctyp As Byte
        Dim locCommonDP As Byte

        totStr = cboRelAssign(controlIndex).Text
        loctyp = cboRelAssign(controlIndex).SelectedIndex
        ' The old selection's decimal-point source must be read before set_relay_source_list
        ' replaces RelayDPList. It becomes the lastDPValue for the rescaling at the end.
        locCommonDP = get_common_DP(RelayDPList(controlIndex)(loctyp))

        frameIndex = get_dataframe_index("TotalMode")
        ' The low two bits of TotalMode pick the list layout. set_relay_source_list and both
        ' mapping functions read the same bits.
        totType = ActiveData(frameIndex).ByteValue(0) And 3

        set_relay_source_list(controlIndex)

        ' The new position is found by matching the old text against the list that
        ' set_relay_source_list has just built. Only the channel part is matched, so any Ch A
        ' source lands on Ch A Rate at 0 and any Ch B source on the first Ch B item. For example,
        ' mode 2 maps Ch B to 1, Ch C to 4 and Modbus to 5. Text that matches nothing keeps the
        ' old index.
        If MeterType_DUAL() Then
            If MeterType_TOTAL() Then
                If totType = 3 Then
                    If InStr(totStr, "Ch A", CompareMethod.Text) <> 0 Then
                        loctyp = 0
                    ElseIf InStr(totStr, "Ch B", CompareMethod.Text) <> 0 Then
                        loctyp = 3
                    ElseIf InStr(totStr, "Ch C", CompareMethod.Text) <> 0 Then
                        loctyp = 6
                    ElseIf InStr(totStr, "Modbus", CompareMethod.Text) <> 0 Then
                        loctyp = 7
                    End If
                ElseIf totType = 2 Then
                    If InStr(totStr, "Ch A", CompareMethod.Text) <> 0 Then
                        loctyp = 0
                    ElseIf InStr(totStr, "Ch B", CompareMethod.Text) <> 0 Then
                        loctyp = 1
                    ElseIf InStr(totStr, "Ch C", CompareMethod.Text) <> 0 Then
                        loctyp = 4
                    ElseIf InStr(totStr, "Modbus", CompareMethod.Text) <> 0 Then
                        loctyp = 5
                    End If
                ElseIf totType = 1 Then
                    If InStr(totStr, "Ch A", CompareMethod.Text) <> 0 Then
                        loctyp = 0
                    ElseIf InStr(totStr, "Ch B", CompareMethod.Text) <> 0 Then
                        loctyp = 3
                    ElseIf InStr(totStr, "Ch C", CompareMethod.Text) <> 0 Then
                        loctyp = 4
                    ElseIf InStr(totStr, "Modbus", CompareMethod.Text) <> 0 Then
                        loctyp = 5
                    End If
                Else
                    If InStr(totStr, "Ch A", CompareMethod.Text) <> 0 Then
                        loctyp = 0
                    ElseIf InStr(totStr, "Ch B", CompareMethod.Text) <> 0 Then
                        loctyp = 1
                    ElseIf InStr(totStr, "Ch C", CompareMethod.Text) <> 0 Then
                        loctyp = 2
                    ElseIf InStr(totStr, "Modbus", CompareMethod.Text) <> 0 Then
                        loctyp = 3
                    End If
                End If
            Else
                If InStr(totStr, "Ch A", CompareMethod.Text) <> 0 Then
                    loctyp = 0
                ElseIf InStr(totStr, "Ch B", CompareMethod.Text) <> 0 Then
                    loctyp = 1
                ElseIf InStr(totStr, "Ch C", CompareMethod.Text) <> 0 Then
                    loctyp = 2
                ElseIf InStr(totStr, "Modbus", CompareMethod.Text) <> 0 Then
                    loctyp = 3
                End If
            End If
        Else
            ' On single-channel meters with totals on, only Modbus moves (to 3). With totals off,
            ' any text containing Total, including Grand Total and Batch Total, falls back to Rate
            ' at 0, and Modbus goes to 1.
            If MeterType_TOTAL() And (totType And 1) = 1 Then
                If InStr(totStr, "Modbus", CompareMethod.Text) <> 0 Then
                    loctyp = 3
                End If
            Else
                If InStr(totStr, "Total", CompareMethod.Text) <> 0 Then
                    loctyp = 0
                ElseIf InStr(totStr, "Modbus", CompareMethod.Text) <> 0 Then
                    loctyp = 1
                End If
            End If
        End If
        ' Once the index is set, the low three bits of byte 0 are replaced with the stored code
        ' for that position while the upper five bits are kept. For example, &H2A with code 4
        ' gives &H2C.
        set_cbo_index(cboRelAssign(controlIndex), loctyp)

        ' Updates the assignment value in the data array
        ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) And &HF8 'keep upper five bits
        ' replace lower three bits with new rel source
        ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) Or map_cbo_index_to_relay_assign(cboRelAssign(controlIndex).SelectedIndex)

        ' Both points are rescaled from the old source's decimal-point value to the one their own
        ' entries now use.
        adjust_DP(txtSetPoint(controlIndex), ActiveTemplate(dataIndex + 1).Name, locCommonDP)
        adjust_DP(txtResetPoint(controlIndex), ActiveTemplate(dataIndex + 2).Name, locCommonDP)

    End Sub


    ''' <summary>
    ''' Refills a relay's source combo box for the meter type and total mode. It also sets that
    ''' relay's RelayDPList entry to a parallel array that gives each item's decimal-point source
    ''' code, in the same order as the items. These codes are the dpSource values fix_DP_changed
    ''' compares against: for example, Ch B Total is 17, and Modbus shares 6 with the first rate.
    ''' </summary>
    Public Sub set_relay_source_list(controlIndex As Integer)
        Dim frameIndex As Integer
        Dim totType As Byte

        frameIndex = get_dataframe_index("TotalMode")
        totType = ActiveData(frameIndex).ByteValue(0) And 3

        cboRelAssign(controlIndex).Items.Clear()

        If MeterType_DUAL() Then
            If MeterType_TOTAL() Then
                If totType = 3 Then
                    cboRelAssign(controlIndex).Items.AddRange(New String() {"Ch A Rate", "Ch A Total", "Ch A Grand Total", "Ch B Rate", "Ch B Total", "Ch B Grand Total", "Ch C", "Modbus"})
                    RelayDPList(controlIndex) = New Byte() {6, 7, 8, 15, 17, 18, 16, 6}
                ElseIf totType = 2 Then
                    cboRelAssign(controlIndex).Items.AddRange(New String() {"Ch A Rate", "Ch B Rate", "Ch B Total", "Ch B Grand Total", "Ch C", "Modbus"})
                    RelayDPList(controlIndex) = New Byte() {6, 15, 17, 18, 16, 6}
                ElseIf totType = 1 Then
                    cboRelAssign(controlIndex).Items.AddRange(New String() {"Ch A Rate", "Ch A Total", "Ch A Grand Total", "Ch B Rate", "Ch C", "Modbus"})
                    RelayDPList(controlIndex) = New Byte() {6, 7, 8, 15, 16, 6}
                Else
                    cboRelAssign(controlIndex).Items.AddRange(New String() {"Ch A Rate", "Ch B Rate", "Ch C", "Modbus"})
                    RelayDPList(controlIndex) = New Byte() {6, 15, 16, 6}
                End If
            Else
                ' HVI dual meters show Amps, Volts and Power but reuse the same four source codes.
                If MeterType_DUAL_HVI() Then
                    cboRelAssign(controlIndex).Items.AddRange(New String() {"Amps", "Volts", "Power", "Modbus"})
                Else
                    cboRelAssign(controlIndex).Items.AddRange(New String() {"Ch A Rate", "Ch B Rate", "Ch C", "Modbus"})
                End If
                RelayDPList(controlIndex) = New Byte() {6, 15, 16, 6}
            End If
        Else
            ' Single-channel meters list totals only when bit 0 of the total mode is set. Batch
            ' meters name the total Batch Total.
            If MeterType_TOTAL() And (totType And 1) = 1 Then
                If MeterType_BATCH() Then
                    cboRelAssign(controlIndex).Items.AddRange(New String() {"Rate", "Batch Total", "Grand Total", "Modbus"})
                Else
                    cboRelAssign(controlIndex).Items.AddRange(New String() {"Rate", "Total", "Grand Total", "Modbus"})
                End If
                RelayDPList(controlIndex) = New Byte() {6, 7, 8, 6}
            Else
                cboRelAssign(controlIndex).Items.AddRange(New String() {"Rate", "Modbus"})
                RelayDPList(controlIndex) = New Byte() {6, 6}
            End If
        End If

    End Sub

    ''' <summary>
    ''' Maps a stored three-bit relay source code (0 to 7) to its position in the list that
    ''' set_relay_source_list builds for the current total mode. Codes with no item in the list map
    ''' to 0. For example, in dual total mode 2, code 5 gives position 2 (Ch B Total) and code 3
    ''' gives 5 (Modbus). The table is placed in the shared firstValue array, which this function
    ''' and map_cbo_index_to_relay_assign each overwrite on every call.
    ''' </summary>
    Public Function map_relay_assign_to_cbo_index(locAssign As Byte) As Byte
        Dim currentTotal As Byte
        Dim frameIndex As Integer

        frameIndex = get_dataframe_index("TotalMode")
        currentTotal = ActiveData(frameIndex).ByteValue(0) And 3
        If MeterType_DUAL() Then
            If MeterType_TOTAL() Then
                If currentTotal = 3 Then
                    firstValue = {0, 1, 2, 7, 3, 4, 5, 6}
                ElseIf currentTotal = 2 Then
                    firstValue = {0, 0, 0, 5, 1, 2, 3, 4}
                ElseIf currentTotal = 1 Then
                    firstValue = {0, 1, 2, 5, 3, 3, 3, 4}
                Else
                    firstValue = {0, 0, 0, 3, 1, 1, 1, 2}
                End If
            Else
                firstValue = {0, 0, 0, 3, 1, 1, 1, 2}
            End If
        Else
            If MeterType_TOTAL() And (currentTotal And 1) = 1 Then
                firstValue = {0, 1, 2, 3, 0, 0, 0, 0}
            Else
                firstValue = {0, 0, 0, 1, 0, 0, 0, 0}
            End If
        End If
        map_relay_assign_to_cbo_index = firstValue(locAssign)
    End Function

    ''' <summary>
    ''' The inverse mapping: list position to stored code. The table has one entry per list item, so
    ''' locIndex must be below the list length. For example, in dual total mode 2, position 2 gives
    ''' code 5 and position 5 gives code 3. In every layout here, a code produced by this function
    ''' maps back to the same position through map_relay_assign_to_cbo_index.
    ''' </summary>
    Public Function map_cbo_index_to_relay_assign(locIndex As Byte) As Byte
        Dim currentTotal As Byte
        Dim frameIndex As Integer

        frameIndex = get_dataframe_index("TotalMode")
        currentTotal = ActiveData(frameIndex).ByteValue(0) And 3
        If MeterType_DUAL() Then
            If MeterType_TOTAL() Then
                If currentTotal = 3 Then
                    firstValue = {0, 1, 2, 4, 5, 6, 7, 3}
                ElseIf currentTotal = 2 Then
                    firstValue = {0, 4, 5, 6, 7, 3}
                ElseIf currentTotal = 1 Then
                    firstValue = {0, 1, 2, 4, 7, 3}
                Else
                    firstValue = {0, 4, 7, 3}
                End If
            Else
                firstValue = {0, 4, 7, 3}
            End If
        Else
            If MeterType_TOTAL() And (currentTotal And 1) = 1 Then
                firstValue = {0, 1, 2, 3}
            Else
                firstValue = {0, 3}
            End If
        End If

        map_cbo_index_to_relay_assign = firstValue(locIndex)
    End Function

    ''' <summary>
    ''' Called with the code of a decimal-point source whose setting moved from lastDPValue.
    ''' Rescales every shown value that follows that source, and NoControlFix is held True for the
    ''' whole run and cleared at the end.
    ''' </summary>
    Public Sub fix_DP_changed(ByVal dpSource As Byte, ByVal lastDPValue As Byte)
        Dim sourceType, tstAssign1 As Byte
        Dim dataIndex, loopIndex As Integer
        NoControlFix = True
        dataIndex = get_dataframe_index("Array R1 SetP")

        ' Relay set and reset points sit six entries apart per relay, starting at Array R1 SetP,
        ' with the reset point directly after the setpoint. Each relay's source code is looked up
        ' in RelayDPList by its current selection.
        For loopIndex = 0 To RelayCount - 1
            sourceType = RelayDPList(loopIndex)(cboRelAssign(loopIndex).SelectedIndex)
            If sourceType = dpSource Then
                adjust_DP(txtSetPoint(loopIndex), ActiveTemplate(dataIndex).Name, lastDPValue)
                adjust_DP(txtResetPoint(loopIndex), ActiveTemplate(dataIndex + 1).Name, lastDPValue)
            End If
            dataIndex += 6
        Next

        ' Batch preclose values start at Preclose R2, one entry per relay from the second relay
        ' on. They follow only the total sources 7, 8, 17 and 18.
        If MeterType_BATCH() Then
            dataIndex = get_dataframe_index("Preclose R2")
            For loopIndex = 1 To RelayCount - 1
                sourceType = RelayDPList(loopIndex)(cboRelAssign(loopIndex).SelectedIndex)
                If sourceType = dpSource And (sourceType = 7 Or sourceType = 8 Or sourceType = 17 Or sourceType = 18) Then
                    adjust_DP(txtRelPrec(loopIndex), ActiveTemplate(dataIndex).Name, lastDPValue)
                End If
                dataIndex += 1
            Next
        End If

        If Meter_Options(8) Then
            ' Analog output sources 19 to 26 follow a relay: the relay at code minus 19 supplies
            ' its own source code. For example, source 21 uses the relay at index 2.
            tstAssign1 = AoutDPList(MVConfig.cboCH2AoutSource.SelectedIndex)
            If tstAssign1 >= 19 And tstAssign1 <= 26 Then
                tstAssign1 = RelayDPList(tstAssign1 - 19)(cboRelAssign(tstAssign1 - 19).SelectedIndex)
            End If
            ' Analog display points rescale from the last decimal-point value recorded for that
            ' output rather than from lastDPValue. The record is refreshed from get_AOut_DP
            ' afterwards.
            If tstAssign1 = dpSource Then
                adjust_DP(MVConfig.txtCH2AoutDisp_1, "CH2 AoutDisplay_1", LastCH2AoutSrc)
                adjust_DP(MVConfig.txtCH2AoutDisp_2, "CH2 AoutDisplay_2", LastCH2AoutSrc)

                dataIndex = get_dataframe_index("CH2 AoutDisplay_1")
                LastCH2AoutSrc = get_AOut_DP(dataIndex)
            End If

        End If

        If Meter_Options(METER_OP_AOUT_CH3) Then
            tstAssign1 = AoutDPList(MVConfig.cboCH3AoutSource.SelectedIndex)
            If tstAssign1 >= 19 And tstAssign1 <= 26 Then
                tstAssign1 = RelayDPList(tstAssign1 - 19)(cboRelAssign(tstAssign1 - 19).SelectedIndex)
            End If
            If tstAssign1 = dpSource Then
                adjust_DP(MVConfig.txtCH3AoutDisp_1, "CH3 AoutDisplay_1", LastCH3AoutSrc)
                adjust_DP(MVConfig.txtCH3AoutDisp_2, "CH3 AoutDisplay_2", LastCH3AoutSrc)

                dataIndex = get_dataframe_index("CH3 AoutDisplay_1")
                LastCH3AoutSrc = get_AOut_DP(dataIndex)
            End If
        End If

        dataIndex = MVConfig.cboAoutSource.SelectedIndex
        ' The first analog output is rescaled only when option 1 is on and the meter is not a
        ' temperature meter.
        If Meter_Options(1) And Not MeterType_TEMP() Then
            tstAssign1 = AoutDPList(MVConfig.cboAoutSource.SelectedIndex)

            If tstAssign1 >= 19 And tstAssign1 <= 26 Then
                tstAssign1 = RelayDPList(tstAssign1 - 19)(cboRelAssign(tstAssign1 - 19).SelectedIndex)
            End If
            If tstAssign1 = dpSource Then
                adjust_DP(MVConfig.txtAoutDisp_1, "AoutDisplay_1", LastCH1AoutSrc)
                adjust_DP(MVConfig.txtAoutDisp_2, "AoutDisplay_2", LastCH1AoutSrc)

                dataIndex = get_dataframe_index("AoutDisplay_1")
                LastCH1AoutSrc = get_AOut_DP(dataIndex)
            End If
        End If
        ' Single fields follow fixed codes. The cutoff follows 6 and the channel B cutoff follows
        ' 15. The total and grand total countdown starts follow 7 and 8, with the total one
        ' skipped on batch meters. The channel B countdown starts follow 17 and 18, on dual
        ' non-batch meters only.
        If dpSource = 6 And Not MeterType_TEMP() Then
            dataIndex = adjust_DP(MVConfig.txtCutoff, "CutoffValue", lastDPValue)
        End If
        If MeterType_DUAL() AndAlso dpSource = 15 Then
            dataIndex = adjust_DP(MVConfig.txtCHBCutoff, "CHB CutoffValue", lastDPValue)
        End If

        If dpSource = 7 And Not MeterType_BATCH() Then
            dataIndex = adjust_DP(MVConfig.txtTCountDownStart, "TCountDownStart", lastDPValue)
        End If

        If dpSource = 8 Then
            dataIndex = adjust_DP(MVConfig.txtGTCountDownStart, "GTCountDownStart", lastDPValue)
        End If

        If dpSource = 17 And Not MeterType_BATCH() And MeterType_DUAL() Then
            dataIndex = adjust_DP(MVConfig.txtCHBTCountDownStart, "CHB TCountDownStart", lastDPValue)
        End If

        If dpSource = 18 And Not MeterType_BATCH() And MeterType_DUAL() Then
            dataIndex = adjust_DP(MVConfig.txtCHBGTCountDownStart, "CHB GTCountDownStart", lastDPValue)
        End If
        ' Code 6 drives channel 1 scales, while codes 15 and 10 drive channel 2. When the RHT
        ' function is selected (FuncRHTIndex for channel A, index 3 for channel B), the scales are
        ' recomputed by the RHT calculation and init_scales instead of being rescaled.
        If Not MeterType_TEMP() Then
            If dpSource = 6 Then

                If MVConfig.cboFunction.SelectedIndex = FuncRHTIndex Then
                    RHT_calc(MVConfig.chkInchCm.Checked)
                    init_scales()

                Else
                    fix_scale_DP(lastDPValue, 1)
                End If
            ElseIf dpSource = 15 Then

                If MVConfig.cboCHBFunction.SelectedIndex = 3 Then
                    RHT_CHB_calc(MVConfig.chkCHBInchCm.Checked)
                    init_scales()

                Else
                    fix_scale_DP(lastDPValue, 2)
                End If

            ElseIf dpSource = 10 Then
                fix_scale_DP(lastDPValue, 2)
            End If
        End If
        NoControlFix = False
    End Sub

    ''' <summary>
    ''' Shows or hides a relay's input-break selector. The relay index is the eighth character of
    ''' the entry name minus one, so relay numbers must be one digit. The selector is shown on
    ''' temperature meters, and on other meters when the relay follows a rate whose input mode byte
    ''' 1 is 17 (checked per channel on dual meters). Its index comes from the low two bits of byte
    ''' 1 of the entry. Otherwise it is reset to 0 and hidden.
    ''' </summary>
    Public Sub fix_relay_break(locIndex As Integer)
        Dim tstInt As Integer

        tstInt = CByte(Mid(ActiveTemplate(locIndex).Name, 8, 1)) - 1
        If Not MeterType_DUAL() And (InStr(cboRelAssign(tstInt).Text, "Rate", CompareMethod.Text) <> 0) And (ActiveData(get_dataframe_index("InputMode")).ByteValue(1) = 17) Then 'PH7 or Cond No TC
            set_cbo_index(cboInBreak(tstInt), ActiveData(locIndex).ByteValue(1) And 3)
            cboInBreak(tstInt).Visible = True
            cboInBreak(tstInt).Enabled = True
            ' Each relay owns 13 labels in lblRelays, and offset 11 is the one that goes with this
            ' selector.
            lblRelays(tstInt * 13 + 11).Visible = True
        ElseIf MeterType_TEMP() Then
            set_cbo_index(cboInBreak(tstInt), ActiveData(locIndex).ByteValue(1) And 3)
            cboInBreak(tstInt).Visible = True
            cboInBreak(tstInt).Enabled = True
            lblRelays(tstInt * 13 + 11).Visible = True
        Else
            If MeterType_DUAL() And ((((InStr(cboRelAssign(tstInt).Text, "A Rate", CompareMethod.Text) <> 0) And (ActiveData(get_dataframe_index("InputMode")).ByteValue(1) = 17)) Or ((InStr(cboRelAssign(tstInt).Text, "B Rate", CompareMethod.Text) <> 0) And ActiveData(get_dataframe_index("CHB InputMode")).ByteValue(1) = 17))) Then 'Dual 'No TC
                set_cbo_index(cboInBreak(tstInt), ActiveData(locIndex).ByteValue(1) And 3)
                cboInBreak(tstInt).Visible = True
                cboInBreak(tstInt).Enabled = True
                lblRelays(tstInt * 13 + 11).Visible = True
            Else
                set_cbo_index(cboInBreak(tstInt), 0)
                cboInBreak(tstInt).Visible = False
                cboInBreak(tstInt).Enabled = False
                lblRelays(tstInt * 13 + 11).Visible = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns 0 for entries shown as decimals. For feet-inch entries on feet-inch meters, it
    ''' returns FtIn_8_16 byte 0 plus one. Callers treat 1 as eighths and anything else as
    ''' sixteenths, and use a non-zero result as True. Every call resets Last8th16th to 0 and sets
    ''' it to the result when the result is non-zero, so it reflects the latest call.
    ''' </summary>
    Public Function pick_dec_feet_format(ByVal dataIndex As Integer) As Integer
        Last8th16th = 0
        If MeterType_FEET_INCH() Then
            Dim ft_8_16_index As Integer
            Dim ft_8_16 As Integer
            Dim name As String

            ft_8_16_index = get_dataframe_index("FtIn_8_16")
            ft_8_16 = ActiveData(ft_8_16_index).ByteValue(0) + 1

            name = ActiveTemplate(dataIndex).Name
            ' Contains is case-sensitive even under Option Compare Text, while the = tests in this
            ' list ignore case.
            If name.Contains("AoutDisplay_") Or name.Contains("SetP") Or name.Contains("ResetP") _
                    Or name.Contains("Pri MA D") Or name.Contains("Pri V D") Or name = "CutoffValue" _
                    Or name = "Rate" Or name = "PV2" Or name = "PV%" Or name = "Max" Or name = "Min" _
                    Or name = "Relay 1 SP" Or name = "Relay 2 SP" _
                    Or name = "Relay 3 SP" Or name = "Relay 4 SP" _
                    Or name = "Relay 5 SP" Or name = "Relay 6 SP" _
                    Or name = "Relay 7 SP" Or name = "Relay 8 SP" _
                    Then
                pick_dec_feet_format = ft_8_16
                Last8th16th = ft_8_16
            Else
                pick_dec_feet_format = 0
            End If
        Else
            pick_dec_feet_format = 0
        End If

    End Function

    ''' <summary>
    ''' Turns a decimal feet value into feet, inches and eighths or sixteenths, joined by locDelim.
    ''' The sign is removed first and put back on the feet. For example, with sixteenths 5.3 gives 5
    ''' feet and 3.6 inches, so 3 inches. The remainder gives 0.6 × 16 = 9.6, so 9 sixteenths, which
    ''' rounds up to 10, giving 5,3,10.
    ''' </summary>
    Public Function convert_decimal_to_feet(ByRef strIn As String, ByVal dataIndex As Integer, locDelim As String) As String
        Dim decFeet As Single
        Dim feet, inches, fractions As Integer
        Dim BN As Boolean
        Dim denom As Single
        Dim FtStr As String


        decFeet = CSng(strIn)

        If pick_dec_feet_format(dataIndex) = 1 Then
            denom = 8
        Else
            denom = 16
        End If

        'do all unsigned calcs
        If decFeet < 0 Then
            BN = True
            decFeet = -decFeet
        Else
            BN = False
        End If

        feet = Math.Floor(decFeet)                      'get Feet
        decFeet -= feet                                 '...and remove them
        decFeet *= 12.0                                 'move to inches
        inches = Math.Floor(decFeet)                    'get inches
        decFeet -= inches                               '...and remove them
        decFeet *= denom                                'move to fractions
        fractions = Math.Floor(decFeet)                 'get fractions

        ' Rounding the fraction can carry into inches and then into feet: 15.5 sixteenths becomes
        ' 0 and adds an inch.
        If (decFeet - fractions) >= 0.5 Then
            fractions += 1
            If fractions >= denom Then
                fractions = 0
                inches += 1
                If inches >= 12 Then
                    inches = 0
                    feet += 1
                End If
            End If
        End If

        If BN Then      'add in negative sign
            feet = 0 - feet
        End If

        ' Results are clamped to 99,11,denom-1 at the top and to -9,11,denom-1 at the bottom.
        If feet > 99 Then
            feet = 99
            inches = 11
            fractions = denom - 1
        ElseIf feet < -9 Then
            feet = -9
            inches = 11
            fractions = denom - 1
        End If
        ' A negative value under one foot would lose its sign in the feet part, so it is written
        ' with -0, which convert_feet_to_decimal reads back as negative.
        If BN = True And feet = 0 Then
            FtStr = "-0" & locDelim & inches.ToString & locDelim & fractions.ToString
        Else
            FtStr = feet.ToString & locDelim & inches.ToString & locDelim & fractions.ToString
        End If
        Return FtStr
    End Function

    ''' <summary>
    ''' The reverse of convert_decimal_to_feet for comma-separated text. Feet, inches divided by 12
    ''' and fraction divided by 12 and by denom are added, or subtracted when the first field starts
    ''' with a minus. For example, with sixteenths 5,3,10 gives 5 + 0.25 + 10/192, about 5.302. Each
    ''' field is clamped (99, 11, denom - 1), and a field CInt cannot read counts as 0. The variable
    ''' fractions serves as the scratch value for every field.
    ''' </summary>
    Public Function convert_feet_to_decimal(ByRef feetIn As String, ByVal dataIndex As Integer) As String
        Dim feet, inches, fractions, denom As Single
        Dim isNeg As Boolean

        Dim fData() As String = New String(10) {}

        If pick_dec_feet_format(dataIndex) = 1 Then
            denom = 8
        Else
            denom = 16
        End If

        fData = feetIn.Split(",")
        If fData.Length > 0 Then
            Try
                fractions = CInt(fData(0))
                If fractions > 99 Then
                    fractions = 99
                End If
            Catch ex As Exception
                fractions = 0
            End Try
            feet = fractions
            ' The sign is taken from the text, not from the parsed number, so -0,6,0 still gives
            ' -0.5.
            isNeg = fData(0).Trim().StartsWith("-")

            If fData.Length > 1 Then
                Try
                    fractions = CInt(fData(1))
                    If fractions > 11 Then
                        fractions = 11
                    End If
                    fractions = fractions / 12
                Catch ex As Exception
                    fractions = 0
                End Try
                If isNeg Then feet -= fractions Else feet += fractions

            End If

            If fData.Length > 2 Then
                Try
                    fractions = CInt(fData(2))
                    If fractions > denom - 1 Then
                        fractions = denom - 1
                    End If
                    fractions = (fractions / 12) / denom
                Catch ex As Exception
                    fractions = 0
                End Try
                If isNeg Then feet -= fractions Else feet += fractions
            End If
            convert_feet_to_decimal = feet.ToString
        Else
            convert_feet_to_decimal = "0.0"
        End If

    End Function

#End Region
End Module
