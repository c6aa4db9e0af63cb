' Handles the meter configuration form's controls for channel B totals, process level, sensor
' type, count direction, countdown start values, units text, auto or manual mode, Excel transfer
' and closing. Most handlers find a setting in ActiveData by name with get_dataframe_index, write
' the chosen byte there, and then call shared helpers that rebuild combo lists, display choices,
' scales and decimal point controls from that data. Count direction and countdown start edits also
' OR a bit into SendTotUpDownCount, so several pending changes add up without clearing each other.
' The auto and manual buttons talk to the meter through SerialSupport and MVStartup in a fixed
' order: link check, batch state, passwords, then ManualState. Option Compare Text makes the
' string tests in this file ignore case, so a returned "OK" also equals "Ok".
Option Compare Text

Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns on total for channel B by setting bit 1 of the TotalMode byte, then rebuilds the
    ''' dependent controls. On a totalizer meter, each relay's assignment and break settings are
    ''' rechecked so they can use the new total.
    ''' </summary>
    Private Sub radCHBTotalEnble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBTotalEnable.Click
        Dim index As Integer
        index = get_dataframe_index("TotalMode")
        If radCHBTotalEnable.Checked Then
            ' The OR sets only this bit and keeps the others, e.g. &H01 becomes &H03.
            ActiveData(index).ByteValue(0) = ActiveData(index).ByteValue(0) Or &H2 'enable bit for total chan B
            enable_disable_totals()
            set_DP_controls()
            If MeterType_TOTAL() Then
                'R1 Relay control
                index = get_dataframe_index("Array R1 Mode")
                ' Each relay's settings take six consecutive ActiveData entries, starting at
                ' "Array R1 Mode", so with RelayCount = 3 the loop visits base, base+6 and
                ' base+12.
                For i As Integer = 0 To RelayCount - 1
                    fix_assign_list_on_total_change(index, i)
                    fix_relay_break(index)
                    index += 6
                Next i
                init_cbo() 'repopulate where fixUtil.fix_assign_list_on_total_change() is called above
                Me.tabDualTotalizer.Enabled = True
                ' When channel B totals come on, selection 3 of the channel B function list is
                ' moved back to the first entry.
                If Me.cboCHBFunction.SelectedIndex = 3 Then 'PFKey1
                    Me.cboCHBFunction.SelectedIndex = 0
                End If
                init_Func_DIO_arrays()
            End If
        End If
        ' This test is outside the Checked branch, so it runs on every click of this radio button.
        If MeterType_PULSE() And radCHBHighSpeed.Checked Then
            Me.txtCHBFilterValue.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Turns off total for channel B. On a totalizer meter, it also moves every relay, display and
    ''' analog output that used a total onto a non-total source, so that no saved setting points at
    ''' a total that no longer exists.
    ''' </summary>
    Private Sub radCHBTotalDisable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBTotalDisable.Click
        Dim index As Integer
        index = get_dataframe_index("TotalMode")
        If radCHBTotalDisable.Checked Then
            ' AND with &HFD clears only bit 1, e.g. &H03 becomes &H01, and leaves &H01 unchanged.
            ActiveData(index).ByteValue(0) = ActiveData(index).ByteValue(0) And &HFD 'disable bit for total chan B
            enable_disable_totals()
            set_DP_controls()
            If MeterType_TOTAL() Then
                'R1 Relay control
                index = get_dataframe_index("Array R1 Mode")
                For i As Integer = 0 To RelayCount - 1
                    fix_assign_list_on_total_change(index, i)
                    ' Unlike the enable path, the relay action list is also rechecked here,
                    ' because actions that rely on the total must be dropped.
                    fix_action_list(index, i)
                    fix_relay_break(index)
                    index += 6
                Next i
                init_cbo()
                'display values, who supports Total if not enabled
                '              set Main display to PVLevel or Value--PROCLEVEL or REFERENCE
                index = get_dataframe_index("MainDisplay")
                ' Display sources 44 to 48 are total sources. Any other value is kept.
                ' update_display_list is called even when nothing was changed, so the display list
                ' is always rebuilt.
                Select Case ActiveData(index).ByteValue(0)
                    Case 44 To 48 'total=Main Functions-total, 45=CHA,46=GTotalA,47=CHB,48=CHB-GTotal
                        ActiveData(index).ByteValue(0) = 24 'to PVLevel
                End Select
                update_display_list(index)
                index = get_dataframe_index("SmallDisplay")
                Select Case ActiveData(index).ByteValue(0)
                    Case 44 To 48 'total=Main Functions-total, 45=CHA,46=GTotalA,47=CHB,48=CHB-GTotal
                        ' The small display falls back to 21, not 24 as for the main display.
                        ActiveData(index).ByteValue(0) = 21
                End Select
                update_display_list(index)
                'as above for analog channels using total
                If Meter_Options(1) Then
                    index = get_dataframe_index("AoutSource")
                    Select Case ActiveData(index).ByteValue(0)
                        Case 20 To 21 'they use total=CH-S Total
                            ActiveData(index).ByteValue(0) = 14 'to PV Level
                    End Select
                    update_display_list(index)
                End If
                If Meter_Options(8) Then
                    index = get_dataframe_index("CH2 AoutSource")
                    Select Case ActiveData(index).ByteValue(0)
                        Case 20 To 21 'they use total=CH-S Total
                            ActiveData(index).ByteValue(0) = 14 'to PV Level
                    End Select
                    update_display_list(index)
                End If
                If Meter_Options(METER_OP_AOUT_CH3) Then
                    index = get_dataframe_index("CH3 AoutSource")
                    Select Case ActiveData(index).ByteValue(0)
                        Case 20 To 21 'they use total=CH-S Total
                            ActiveData(index).ByteValue(0) = 14 'to PV Level
                    End Select
                    update_display_list(index)
                End If
                init_Func_DIO_arrays()
                ' Function keys and digital I/O lists are rebuilt before fix_FkeyDIOs, so that the
                ' total reset it inserts goes into the new arrays.
                fix_FkeyDIOs(2) 'insert total reset if needed
                If MeterType_PULSE() And radCHBHighSpeed.Checked Then
                    Me.txtCHBFilterValue.Enabled = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes 1 to ProcLevelMode. On a PV2 meter it also switches the displays and input scales to
    ''' the level view. On feet-inch meters only the feet-inch function tab is enabled, and the
    ''' displays are left as they are.
    ''' </summary>
    Private Sub radLevelEnb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radLevelEnb.CheckedChanged
        ' While NoControlFix is set, a change to this radio button writes nothing and refreshes
        ' nothing, so other code can set the control without setting off this chain.
        If NoControlFix Then
            Exit Sub
        End If
        'enable bit for Level == 1
        Dim index As Integer
        index = get_dataframe_index("ProcLevelMode")
        If radLevelEnb.Checked Then
            ActiveData(index).ByteValue(0) = 1 'enabled
            If MeterType_PV2() Then
                init_cbo()
                If MeterType_FEET_INCH() = False Then
                    'Set displays PVLevel 0, PVLinear 21
                    index = get_dataframe_index("MainDisplay")
                    ActiveData(index).ByteValue(0) = 0
                    update_display_list(index)
                    index = get_dataframe_index("SmallDisplay")
                    ActiveData(index).ByteValue(0) = 21
                    update_display_list(index)
                    ' On strain meters the engineering units text is left alone.
                    If MeterType_STRAIN() = False Then
                        Me.txtEngUnits.Text = "LEVEL "
                    End If
                Else
                    Me.tabFtInFunction.Enabled = True
                End If
                ' set_scales runs before init_scales, so the scales are refreshed from the mode
                ' just chosen.
                set_scales(2) 'code label and input scales to PVLEVEL
                set_DP_controls()
                init_scales()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes 0 to ProcLevelMode. On a PV2 meter it puts the displays back to 0 and 21 for every
    ''' meter variant, then switches the scales to PV1 and restores the input type radio from the
    ''' stored InputMode.
    ''' </summary>
    Private Sub radLevelDis_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radLevelDis.CheckedChanged
        If NoControlFix Then
            Exit Sub
        End If
        'enable bit for Level == 1
        Dim index As Integer
        index = get_dataframe_index("ProcLevelMode")
        If radLevelDis.Checked Then
            ActiveData(index).ByteValue(0) = 0 'disabled
            If MeterType_PV2() Then
                init_cbo()
                'Set displays PVLevel 0, PVLinear 21
                index = get_dataframe_index("MainDisplay")
                ActiveData(index).ByteValue(0) = 0
                update_display_list(index)
                index = get_dataframe_index("SmallDisplay")
                ActiveData(index).ByteValue(0) = 21
                update_display_list(index)
                If MeterType_FEET_INCH() = False Then
                    If MeterType_STRAIN() = False Then
                        Me.txtEngUnits.Text = "mA   "
                    End If
                Else
                    ' The PV1 tab is selected before the tab control is disabled, so the control
                    ' does not stay on a feet-inch page it no longer allows.
                    Me.tabFtInFunction.SelectedTab = Me.tabPV1Function
                    Me.tabFtInFunction.Enabled = False
                End If
                set_scales(1) 'code label and input scales to PV1
                set_DP_controls()
                index = get_dataframe_index("InputMode")
                ' The second InputMode byte picks the radio button: 17 checks current input, and
                ' any other value checks voltage input.
                If ActiveData(index).ByteValue(1) = 17 Then
                    Me.radCurrentInput.Checked = True
                Else
                    Me.radVoltageInput.Checked = True
                End If
                init_scales()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores 35 in the second InputMode byte, shows the TC type list and hides the RTD list, so
    ''' that only one sensor list is active at a time.
    ''' </summary>
    Private Sub radTCType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radTCType.CheckedChanged
        If NoControlFix Then
            Exit Sub
        End If
        If radTCType.Checked Then
            Dim input_mode_index As Integer
            input_mode_index = get_dataframe_index("InputMode")
            ActiveData(input_mode_index).ByteValue(1) = 35 'TC input
            Me.cboTCType.Enabled = True
            Me.cboTCType.Visible = True
            Me.cboTCType.SelectedIndex = 0
            ' This call is needed because setting SelectedIndex to 0 raises no
            ' SelectedIndexChanged when the index is already 0. When the index did change, the
            ' handler runs twice.
            cboTCType_SelectedIndexChanged(sender, e)
            Me.lblSensorType.Text = "TC Type"
            Me.cboRTDType.Enabled = False
            Me.cboRTDType.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Like the TC handler, but it stores 34 and swaps the two sensor lists the other way round.
    ''' </summary>
    Private Sub radRTDType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRTDType.CheckedChanged
        If NoControlFix Then
            Exit Sub
        End If
        If radRTDType.Checked Then
            Dim input_mode_index As Integer
            input_mode_index = get_dataframe_index("InputMode")
            ActiveData(input_mode_index).ByteValue(1) = 34 'RTD input
            Me.cboRTDType.Enabled = True
            Me.cboRTDType.Visible = True
            Me.cboRTDType.SelectedIndex = 0
            ' This call is needed for the same reason as the TC handler: an unchanged
            ' SelectedIndex raises no event.
            cboRTDType_SelectedIndexChanged(sender, e)
            Me.lblSensorType.Text = "RTD Type"
            Me.cboTCType.Enabled = False
            Me.cboTCType.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Each count direction handler writes 1 (down) or 0 (up) to its own UpDown entry and enables
    ''' the matching countdown start box only for counting down. It then sets its own bit in
    ''' SendTotUpDownCount: &amp;H1 total, &amp;H2 channel B total, &amp;H10 grand total, &amp;H20
    ''' channel B grand total.
    ''' </summary>
    Private Sub radTotalCountDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radTotalCountDown.Click
        Dim index As Integer
        index = get_dataframe_index("TotalUpDown")
        ActiveData(index).ByteValue(0) = 1 'CountDown
        Me.txtTCountDownStart.Enabled = True
        SendTotUpDownCount = SendTotUpDownCount Or &H1
    End Sub
    Private Sub radTotalCountUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radTotalCountUp.Click
        Dim index As Integer
        index = get_dataframe_index("TotalUpDown")
        ActiveData(index).ByteValue(0) = 0 'CountUp
        Me.txtTCountDownStart.Enabled = False
        SendTotUpDownCount = SendTotUpDownCount Or &H1
    End Sub
    ''' <summary>
    ''' A mouse click raises both Click and MouseClick, so this repeats the Click handler's work.
    ''' The second OR leaves the flag unchanged.
    ''' </summary>
    Private Sub radTotalCountUp_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles radTotalCountUp.MouseClick
        Dim index As Integer
        index = get_dataframe_index("TotalUpDown")
        ActiveData(index).ByteValue(0) = 0 'CountUp
        Me.txtTCountDownStart.Enabled = False
        SendTotUpDownCount = SendTotUpDownCount Or &H1
    End Sub
    Private Sub radGTotalCountUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radGTotalCountUp.Click
        Dim index As Integer
        index = get_dataframe_index("GTotalUpDown")
        ActiveData(index).ByteValue(0) = 0 'CountUp
        Me.txtGTCountDownStart.Enabled = False
        SendTotUpDownCount = SendTotUpDownCount Or &H10
    End Sub
    Private Sub radGTotalCountDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radGTotalCountDown.Click
        Dim index As Integer
        index = get_dataframe_index("GTotalUpDown")
        ActiveData(index).ByteValue(0) = 1 'CountDown
        Me.txtGTCountDownStart.Enabled = True
        SendTotUpDownCount = SendTotUpDownCount Or &H10
    End Sub
    Private Sub radCHBTotalCountDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBTotalCountDown.Click
        Dim index As Integer
        index = get_dataframe_index("CHB TotalUpDown")
        ActiveData(index).ByteValue(0) = 1 'CountDown
        Me.txtCHBTCountDownStart.Enabled = True
        SendTotUpDownCount = SendTotUpDownCount Or &H2
    End Sub
    Private Sub radCHBTotalCountUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBTotalCountUp.Click
        Dim index As Integer
        index = get_dataframe_index("CHB TotalUpDown")
        ActiveData(index).ByteValue(0) = 0 'CountUp
        Me.txtCHBTCountDownStart.Enabled = False
        SendTotUpDownCount = SendTotUpDownCount Or &H2
    End Sub
    Private Sub radCHBGTotalCountUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBGTotalCountUp.Click
        Dim index As Integer
        index = get_dataframe_index("CHB GTotalUpDown")
        ActiveData(index).ByteValue(0) = 0 'CountUp
        Me.txtCHBGTCountDownStart.Enabled = False
        SendTotUpDownCount = SendTotUpDownCount Or &H20
    End Sub
    Private Sub radCHBGTotalCountDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBGTotalCountDown.Click
        Dim index As Integer
        index = get_dataframe_index("CHB GTotalUpDown")
        ActiveData(index).ByteValue(0) = 1 'CountDown
        Me.txtCHBGTCountDownStart.Enabled = True
        SendTotUpDownCount = SendTotUpDownCount Or &H20
    End Sub
    ''' <summary>
    ''' proc_txt does the editing itself: it gets the typed character, the caret position and the
    ''' selection length for the named entry, and returns the new caret position. e.Handled = True
    ''' stops the TextBox from also inserting the key.
    ''' </summary>
    Private Sub txtTCountDownStart_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTCountDownStart.KeyPress
        Dim k As Byte = CByte(Asc(e.KeyChar))
        txtTCountDownStart.SelectionStart = proc_txt(txtTCountDownStart, "TCountDownStart", CByte(Asc(e.KeyChar)), txtTCountDownStart.SelectionStart, txtTCountDownStart.SelectionLength)
        ' Enter (13) marks the start value as changed with bit &H4 without waiting for focus to
        ' leave the box. Other keys only edit the text.
        If k = 13 Then
            'enter has been pressed edit LED display
            SendTotUpDownCount = SendTotUpDownCount Or &H4
        End If
        e.Handled = True
    End Sub
    ''' <summary>
    ''' On leaving the box, fix_DP reformats the value for its decimal point setting and returns a
    ''' caret position, which is applied with an empty selection. The value is then marked changed
    ''' with &amp;H4.
    ''' </summary>
    Private Sub txtTCountDownStart_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTCountDownStart.Leave
        Dim index As Integer
        index = fix_DP(txtTCountDownStart, "TCountDownStart")
        txtTCountDownStart.Select(index, 0)
        ' This countdown box sets SendCountUpDnTO to 3, and the other three boxes set it to 2.
        SendCountUpDnTO = 3
        SendTotUpDownCount = SendTotUpDownCount Or &H4
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the total countdown box, for GTCountDownStart, using bit
    ''' &amp;H40.
    ''' </summary>
    Private Sub txtGTCountDownStart_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGTCountDownStart.KeyPress
        Dim k As Byte = CByte(Asc(e.KeyChar))
        txtGTCountDownStart.SelectionStart = proc_txt(txtGTCountDownStart, "GTCountDownStart", CByte(Asc(e.KeyChar)), txtGTCountDownStart.SelectionStart, txtGTCountDownStart.SelectionLength)
        If k = 13 Then
            'enter has been pressed edit LED display
            SendTotUpDownCount = SendTotUpDownCount Or &H40
        End If
        e.Handled = True
    End Sub
    Private Sub txtGTCountDownStart_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGTCountDownStart.Leave
        Dim index As Integer
        index = fix_DP(txtGTCountDownStart, "GTCountDownStart")
        txtGTCountDownStart.Select(index, 0)
        SendCountUpDnTO = 2
        SendTotUpDownCount = SendTotUpDownCount Or &H40
    End Sub
    ''' <summary>
    ''' Follows the same pattern, for CHB TCountDownStart, using bit &amp;H8.
    ''' </summary>
    Private Sub txtCHBTCountDownStart_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBTCountDownStart.KeyPress
        Dim k As Byte = CByte(Asc(e.KeyChar))
        txtCHBTCountDownStart.SelectionStart = proc_txt(txtCHBTCountDownStart, "CHB TCountDownStart", CByte(Asc(e.KeyChar)), txtCHBTCountDownStart.SelectionStart, txtCHBTCountDownStart.SelectionLength)
        If k = 13 Then
            'enter has been pressed edit LED display
            SendTotUpDownCount = SendTotUpDownCount Or &H8
        End If
        e.Handled = True
    End Sub
    Private Sub txtCHBTCountDownStart_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBTCountDownStart.Leave
        Dim index As Integer
        index = fix_DP(txtCHBTCountDownStart, "CHB TCountDownStart")
        txtCHBTCountDownStart.Select(index, 0)
        SendCountUpDnTO = 2
        SendTotUpDownCount = SendTotUpDownCount Or &H8
    End Sub
    ''' <summary>
    ''' Follows the same pattern, for CHB GTCountDownStart, using bit &amp;H80. Together the eight
    ''' bits from &amp;H1 to &amp;H80 fill the whole byte.
    ''' </summary>
    Private Sub txtCHBGTCountDownStart_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBGTCountDownStart.KeyPress
        Dim k As Byte = CByte(Asc(e.KeyChar))
        txtCHBGTCountDownStart.SelectionStart = proc_txt(txtCHBGTCountDownStart, "CHB GTCountDownStart", CByte(Asc(e.KeyChar)), txtCHBGTCountDownStart.SelectionStart, txtCHBGTCountDownStart.SelectionLength)
        If k = 13 Then
            'enter has been pressed edit LED display
            SendTotUpDownCount = SendTotUpDownCount Or &H80
        End If
        e.Handled = True
    End Sub
    Private Sub txtCHBGTCountDownStart_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBGTCountDownStart.Leave
        Dim index As Integer
        index = fix_DP(txtCHBGTCountDownStart, "CHB GTCountDownStart")
        txtCHBGTCountDownStart.Select(index, 0)
        SendCountUpDnTO = 2
        SendTotUpDownCount = SendTotUpDownCount Or &H80
    End Sub
    ''' <summary>
    ''' Only this units box is guarded by NoControlFix. The other units boxes pass every text change
    ''' to fix_units_text.
    ''' </summary>
    Private Sub txtEngUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEngUnits.TextChanged
        If NoControlFix Then
            Exit Sub
        End If
        fix_units_text("EngUnits Disp", Me.txtEngUnits)
    End Sub
    ''' <summary>
    ''' Each units KeyPress handler passes the key to fix_units_keypress with the box's entry name
    ''' and then marks the key as handled, so that helper alone decides what text the box gets.
    ''' </summary>
    Private Sub txtEngUnits_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEngUnits.KeyPress
        fix_units_keypress("EngUnits Disp", Me.txtEngUnits, e)
        e.Handled = True
    End Sub
    Private Sub txtCHBUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHBUnits.TextChanged
        fix_units_text("CHB EngUnits Disp", Me.txtCHBUnits)
    End Sub
    Private Sub txtCHBUnits_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBUnits.KeyPress
        fix_units_keypress("CHB EngUnits Disp", Me.txtCHBUnits, e)
        e.Handled = True
    End Sub
    Private Sub txtCHCUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHCUnits.TextChanged
        fix_units_text("CHC EngUnits Disp", Me.txtCHCUnits)
    End Sub
    Private Sub txtCHCUnits_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHCUnits.KeyPress
        fix_units_keypress("CHC EngUnits Disp", Me.txtCHCUnits, e)
        e.Handled = True
    End Sub
    Private Sub txtCHATotalUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHATotalUnits.TextChanged
        fix_units_text("CHA TotalUnits Disp", Me.txtCHATotalUnits)
    End Sub
    Private Sub txtCHATotalUnits_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHATotalUnits.KeyPress
        fix_units_keypress("CHA TotalUnits Disp", Me.txtCHATotalUnits, e)
        e.Handled = True
    End Sub
    Private Sub txtCHAGTotalUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHAGTotalUnits.TextChanged
        fix_units_text("CHA GTotalUnits Disp", Me.txtCHAGTotalUnits)
    End Sub
    Private Sub txtCHAGTotalUnits_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHAGTotalUnits.KeyPress
        fix_units_keypress("CHA GTotalUnits Disp", Me.txtCHAGTotalUnits, e)
        e.Handled = True
    End Sub
    Private Sub txtCHBTotalUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHBTotalUnits.TextChanged
        fix_units_text("CHB TotalUnits Disp", Me.txtCHBTotalUnits)
    End Sub
    Private Sub txtCHBTotalUnits_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBTotalUnits.KeyPress
        fix_units_keypress("CHB TotalUnits Disp", Me.txtCHBTotalUnits, e)
        e.Handled = True
    End Sub
    Private Sub txtCHBGTotalUnits_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHBGTotalUnits.TextChanged
        fix_units_text("CHB GTotalUnits Disp", Me.txtCHBGTotalUnits)
    End Sub
    Private Sub txtCHBGTotalUnits_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBGTotalUnits.KeyPress
        fix_units_keypress("CHB GTotalUnits Disp", Me.txtCHBGTotalUnits, e)
        e.Handled = True
    End Sub
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' Uses the default instance of the About form and only makes it visible, so repeated
        ' clicks do not open more windows.
        About.Visible = True
    End Sub

    ''' <summary>
    ''' Puts the meter into auto mode by writing 0 to ManualState. It stops early if there is no USB
    ''' link and the serial port test fails, if a batch meter is not reset, if the password read is
    ''' abandoned, or if any password is set.
    ''' </summary>
    Private Sub butForceAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butForceAuto.Click
        Dim code As String, index As Integer
        If USBConnect = False AndAlso (SerialSupport.test_port() = False) Then
            Exit Sub
        End If
        If MeterType_BATCH() Then
            SerialSupport.start_req(1, "Batch Stop")
            ' Application.DoEvents keeps the form responsive while this loop waits for the Batch
            ' Stop request to end in either SS_IDLE or SS_COMM_ERROR.
            Do Until SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Or SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR
                Application.DoEvents()
            Loop
            If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR Then
                MVStatus.show_error("Error: Could not read batch status", 0)
                Me.txtConfigStatus.Text = "Error: Could not read batch status"
                Exit Sub
            End If
            index = get_dataframe_index("Batch Stop")  'get Batch Stop data
            ' Any Batch Stop value other than 8 blocks the change.
            If ActiveData(index).ByteValue(0) <> 8 Then  'check if batch is reset
                MVStatus.show_error("Error: Batch is running, stop batch to change settings", 0)
                Me.txtConfigStatus.Text = "Error: Batch is running"
                Exit Sub
            End If
        End If
        ' The auto button sets this flag to 3, and the manual button sets it to 2.
        SendDataPWFlag = 3  'check and send if necessary break change control password
        Me.txtConfigStatus.Text = "Checking Passwords"
        frmActStat.action_status("Checking Passwords", 100)
        ' Retries the password block read until it returns "Ok". After close_retry, an ErrorAction
        ' of EA_CLOSE ends the method without changing mode.
        Do  'passwords and manualstate OK?
            code = MVStartup.get_block_data(5, "PassWord1")  'read Password block
            If code = "Ok" Then
                Exit Do
            End If
            frmActStat.close_retry(code)
            If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                Exit Sub
            End If
        Loop
        index = get_dataframe_index("PassWord1") 'PW1.Value()
        Dim ShowPW As Boolean = False
        ' Checks the first byte of three entries in a row, starting at PassWord1. If any of them
        ' is nonzero, for example values 0, 5, 0, the password form opens and the mode is not sent
        ' from here. PW_init runs once for each nonzero entry.
        For j As Integer = 0 To 2
            If ActiveData(index + j).ByteValue(0) <> 0 Then
                ShowPW = True
                MVPassword.Visible = True
                MVPassword.PW_init()
            End If
        Next
        If ShowPW Then
            Exit Sub  'do nothing if user cancels password
        End If
        frmActStat.action_status("Sending Auto Mode - Please wait", 12000)
        index = get_dataframe_index("ManualState")
        ActiveData(index).ByteValue(0) = 0
        ' Uses the same retry pattern as the password read. ActiveData is already set to 0 before
        ' the first attempt, so a cancelled send leaves the local value at 0.
        Do
            code = MVStartup.send_manual_data(1, "ManualState")
            If code = "Ok" Then
                Exit Do
            End If
            frmActStat.close_retry(code)
            If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                Exit Sub
            End If
        Loop
        ' index still points at ManualState here, because it was not changed after the send loop.
        set_manual_control(index)
        frmActStat.action_status("Meter changed to Auto mode", 200)
    End Sub

    ''' <summary>
    ''' Does the same checks as the auto button, then writes 1 to ManualState. After that it also
    ''' sends the "Array M1" block, so the manual values go to the meter along with the mode.
    ''' </summary>
    Private Sub butForceManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butForceManual.Click
        Dim code As String, index As Integer
        If USBConnect = False AndAlso (SerialSupport.test_port() = False) Then
            Exit Sub
        End If
        If MeterType_BATCH() Then
            SerialSupport.start_req(1, "Batch Stop")
            Do Until SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Or SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR
                Application.DoEvents()
            Loop
            If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR Then
                MVStatus.show_error("Error: Could not read batch status", 0)
                Me.txtConfigStatus.Text = "Error: Could not read batch status"
                Exit Sub
            End If
            index = get_dataframe_index("Batch Stop")  'get Batch Stop data
            If ActiveData(index).ByteValue(0) <> 8 Then  'check if batch is reset
                MVStatus.show_error("Error: Batch is running, stop batch to change settings", 0)
                Me.txtConfigStatus.Text = "Error: Batch is running"
                Exit Sub
            End If
        End If
        SendDataPWFlag = 2  'check and send if necessary break change control password
        Me.txtConfigStatus.Text = "Checking Passwords"
        frmActStat.action_status("Checking Passwords", 100)
        Do  'passwords and manualstate OK?
            code = MVStartup.get_block_data(5, "PassWord1")  'read Password block
            If code = "Ok" Then
                Exit Do
            End If
            frmActStat.close_retry(code)
            If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                Exit Sub
            End If
        Loop
        index = get_dataframe_index("PassWord1") 'PW1.Value()
        Dim ShowPW As Boolean = False
        For j As Integer = 0 To 2
            If ActiveData(index + j).ByteValue(0) <> 0 Then
                ShowPW = True
                MVPassword.Visible = True
                MVPassword.PW_init()
            End If
        Next
        If ShowPW Then
            Exit Sub  'do nothing if user cancels password
        End If
        frmActStat.action_status("Sending Manual Mode - Please wait", 12000)
        index = get_dataframe_index("ManualState")
        ActiveData(index).ByteValue(0) = 1
        Do
            code = MVStartup.send_manual_data(1, "ManualState")
            If code = "Ok" Then
                Exit Do
            End If
            frmActStat.close_retry(code)
            If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                Exit Sub
            End If
        Loop

        ' This second send happens only after ManualState was accepted. Closing here leaves the
        ' meter in manual mode without the M1 data having been sent.
        Do
            code = MVStartup.send_manual_data(17, "Array M1")
            If code = "Ok" Then
                Exit Do
            End If
            frmActStat.close_retry(code)
            If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                Exit Sub
            End If
        Loop

        set_manual_control(index)
        frmActStat.action_status("Meter changed to Manual mode", 200)
    End Sub

    ''' <summary>
    ''' Saves MVStartupState to MAStartup.bin in the startup folder as binary, using the fixed file
    ''' number 4. It then ends the process with End, so no code after this runs in the application,
    ''' including other closing handlers.
    ''' </summary>
    Private Sub MVConfig_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FileOpen(4, Application.StartupPath & "\MAStartup.bin", OpenMode.Binary, OpenAccess.Default, OpenShare.Default, -1)
        FilePut(4, MVStartupState)
        FileClose(4)
        End 'kill application early
    End Sub

    ''' <summary>
    ''' Both Excel buttons hand all the work to excel_out or excel_in, with no connection or
    ''' password checks here.
    ''' </summary>
    Private Sub butExcelExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExcelExport.Click
        excel_out()
    End Sub

    Private Sub butExcelImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExcelImport.Click
        excel_in()
    End Sub

End Class
