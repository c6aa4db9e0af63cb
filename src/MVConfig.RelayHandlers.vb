' Option Compare Text makes every string test here ignore case, including the "Sample" action
' check and the "LEVEL " units check. The rest of the file handles events on the MVConfig relay
' setup page and on the input-type and totalizer radios. Each relay handler reads the relay number
' from the sending control's Tag. It adds that number to a base entry found by name with
' get_dataframe_index, then edits bits of that ActiveData entry or passes typed keys to proc_txt
' and fix_DP. NoControlFix is shared state: while it is True, several handlers skip writing. The
' totalizer handlers set it around their own radio changes.
Option Compare Text

#Region "Code for Config Menu"
'********************************************************************
'*      Routines to setup SERVICE RELAY pages
'*      to setup
'********************************************************************
Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The relay number comes from the combo's Tag and is zero-based. Each relay owns six
    ''' consecutive data entries: tag 0 uses "Array R1 Mode" and tag 2 uses the entry 12 places
    ''' later. Within a block, +1 and +2 are the set and reset points, as the adjust_DP calls below
    ''' show.
    ''' </summary>
    Sub srv_relay_Assign(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataIndex As Integer
        Dim Relay As Integer
        Dim val As Byte
        ' Code sets NoControlFix to True while it changes controls itself. Skipping here keeps a
        ' programmatic SelectedIndex change from rewriting the mode byte.
        If Not NoControlFix Then ' only when control change are allowed
            dataIndex = get_dataframe_index("Array R1 Mode")
            Relay = CType(CType(sender, ComboBox).Tag, Integer)
            dataIndex += (Relay * 6)
            ' val is read before the mode byte is changed, and it is the value later handed to
            ' adjust_DP for the set and reset boxes.
            val = get_relay_DP(dataIndex)
            ' &HF8 clears only bits 0-2. Bits 3-5 (action), bit 6 (PCOn/PCOff) and bit 7
            ' (fail-safe), which other handlers in this file write, are kept.
            ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) And &HF8 'remove old Assignemt
            ' map_cbo_index_to_relay_assign turns the list position into the code that is ORed
            ' into the just-cleared low bits.
            ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) Or map_cbo_index_to_relay_assign(CByte(cboRelAssign(Relay).SelectedIndex)) 'install new indec
            ' Both calls come after the new assignment bits are in place, so they see the updated
            ' mode entry.
            fix_action_list(dataIndex, Relay)
            fix_relay_break(dataIndex)

            'reset DPs of numeric boxes
            adjust_DP(txtSetPoint(Relay), ActiveTemplate(dataIndex + 1).Name, val)
            adjust_DP(txtResetPoint(Relay), ActiveTemplate(dataIndex + 2).Name, val)

            ' reset AoutS DPs for displays
            adjust_DP(txtAoutDisp_1, "AoutDisplay_1", LastCH1AoutSrc) 'ByteValue(1)
            adjust_DP(txtAoutDisp_2, "AoutDisplay_2", LastCH1AoutSrc) 'ByteValue(1)
            dataIndex = get_dataframe_index("AoutSource")
            LastCH1AoutSrc = get_AOut_DP(dataIndex)

            adjust_DP(txtCH2AoutDisp_1, "CH2 AoutDisplay_1", LastCH2AoutSrc) 'ByteValue(1)
            adjust_DP(txtCH2AoutDisp_2, "CH2 AoutDisplay_2", LastCH2AoutSrc) 'ByteValue(1)
            ' CH2 and CH3 read their saved value from their channel's "AoutDisplay_1" entry, not
            ' from an "AoutSource" entry as CH1 does.
            dataIndex = get_dataframe_index("CH2 AoutDisplay_1")
            LastCH2AoutSrc = get_AOut_DP(dataIndex)

            adjust_DP(txtCH3AoutDisp_1, "CH3 AoutDisplay_1", LastCH3AoutSrc) 'ByteValue(1)
            adjust_DP(txtCH3AoutDisp_2, "CH3 AoutDisplay_2", LastCH3AoutSrc) 'ByteValue(1)
            dataIndex = get_dataframe_index("CH3 AoutDisplay_1")
            LastCH3AoutSrc = get_AOut_DP(dataIndex)

            ' Reset Batching options when RelayAssign Changes
            init_batch_options()
        End If
    End Sub

    ''' <summary>
    ''' Swallowing every key stops the combo from changing through typed text, so only a list
    ''' selection raises the assign handler. The other _kp handlers on combos and radios do the
    ''' same.
    ''' </summary>
    Sub srv_relay_Assign_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' This sets bit 6 of the relay's mode byte. Unlike the assign handler, it runs whatever
    ''' NoControlFix holds. relay_batch_enables then updates the controls that depend on this bit.
    ''' </summary>
    Sub srv_relay_PCOn(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataIndex As Integer
        Dim relay As Integer
        dataIndex = get_dataframe_index("Array R1 Mode")
        relay = CType(CType(sender, RadioButton).Tag, Integer)
        dataIndex += (relay * 6)
        ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) Or &H40
        relay_batch_enables()
    End Sub

    ''' <summary>
    ''' This is the counterpart of srv_relay_PCOn: &amp;HBF clears only bit 6.
    ''' </summary>
    Sub srv_relay_PCOff(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim dataIndex As Integer
        Dim relay As Integer
        dataIndex = get_dataframe_index("Array R1 Mode")
        relay = CType(CType(sender, RadioButton).Tag, Integer)
        dataIndex += (relay * 6)
        ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) And &HBF
        relay_batch_enables()
    End Sub

    Sub srv_relay_Preclose_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Preclose entries sit one per relay from "Preclose R2", and the tag here is one-based. Tag 1
    ''' uses that entry itself, and tag 3 uses the entry two places later. proc_txt receives the
    ''' key, caret and selection, and its result becomes the new caret position. e.Handled then
    ''' stops the TextBox from also inserting the key.
    ''' </summary>
    Sub srv_relay_RelPrec_Val_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dataIndex As Integer
        Dim Relay As Integer
        Dim ch As Byte

        dataIndex = get_dataframe_index("Preclose R2")
        Relay = CType(CType(sender, TextBox).Tag, Integer)
        dataIndex += (Relay - 1)
        ch = CByte(Asc(e.KeyChar))

        txtRelPrec(Relay).SelectionStart = proc_txt(txtRelPrec(Relay), ActiveTemplate(dataIndex).Name, CByte(Asc(e.KeyChar)), txtRelPrec(Relay).SelectionStart, txtRelPrec(Relay).SelectionLength)

        ' On Enter (13), the monitor's preclose box is refreshed only if the monitor is showing
        ' this same entry.
        If MVMonitor.PrecloseIndex = dataIndex And ch = 13 Then
            MVMonitor.txtMonPreCls.Text = ActiveData(dataIndex).StrValue
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' On leaving the box, fix_DP formats it against its template and returns a caret position. The
    ''' caret is put there with nothing selected. The monitor copy is refreshed here without needing
    ''' Enter.
    ''' </summary>
    Sub srv_relay_RelPrec_Val_lv(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataIndex As Integer
        Dim Relay As Integer
        dataIndex = get_dataframe_index("Preclose R2")
        Relay = CType(CType(sender, TextBox).Tag, Integer)
        dataIndex += (Relay - 1)

        Dim temp As Integer = fix_DP(txtRelPrec(Relay), ActiveTemplate(dataIndex).Name)
        txtRelPrec(Relay).Select(temp, 0)

        If MVMonitor.PrecloseIndex = dataIndex Then
            MVMonitor.txtMonPreCls.Text = ActiveData(dataIndex).StrValue
        End If
    End Sub

    ''' <summary>
    ''' The action is stored in bits 3-5; &amp;HC7 clears just those bits. The list position is
    ''' remapped first. With RelayResetOn False, positions above 0 move up by one, and any result of
    ''' 6 becomes 7, so 6 is never stored. Example: reset off, index 5 → 6 → 7, stored as 7 &lt;&lt;
    ''' 3 = &amp;H38.
    ''' </summary>
    Sub srv_relay_Action(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim dataIndex As Integer
        Dim Relay As Integer
        Dim value As Byte

        dataIndex = get_dataframe_index("Array R1 Mode")
        Relay = CType(CType(sender, ComboBox).Tag, Integer)
        dataIndex += (Relay * 6)
        ' Only the data write is guarded. The enabling below always runs, so a programmatic
        ' selection still sets the sample controls.
        If Not NoControlFix Then
            value = CByte(cboRelAction(Relay).SelectedIndex)
            ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) And &HC7
            If Not RelayResetOn(Relay) And value > 0 Then value = value + 1
            If value = 6 Then value = value + 1
            ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) Or (value << 3)
        End If

        ' set the enable state of assocaited controls
        If cboRelAction(Relay).Text = "Sample" Then
            txtSample(Relay).Enabled = True
            lblRelays(Relay * 13 + 2).Enabled = True
            lblRelays(Relay * 13 + 3).Enabled = True
        Else
            txtSample(Relay).Enabled = False
            lblRelays(Relay * 13 + 2).Enabled = False
            lblRelays(Relay * 13 + 3).Enabled = False
        End If

    End Sub

    Sub srv_relay_Action_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' This follows the same keypress path as preclose, but the tag is zero-based with the
    ''' six-entry stride, and no monitor field is updated.
    ''' </summary>
    Sub srv_relay_Sample_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dataIndex As Integer
        Dim Relay As Integer
        Dim ch As Byte

        dataIndex = get_dataframe_index("Array R1 Sample")
        Relay = CType(CType(sender, TextBox).Tag, Integer)
        dataIndex += (Relay * 6)
        ch = CByte(Asc(e.KeyChar))

        txtSample(Relay).SelectionStart = proc_txt(txtSample(Relay), ActiveTemplate(dataIndex).Name, CByte(Asc(e.KeyChar)), txtSample(Relay).SelectionStart, txtSample(Relay).SelectionLength)

        e.Handled = True
    End Sub

    ''' <summary>
    ''' The leave path formats through fix_DP and puts the caret at the returned position, as for
    ''' preclose.
    ''' </summary>
    Sub srv_relay_Sample_lv(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataIndex As Integer
        Dim Relay As Integer

        dataIndex = get_dataframe_index("Array R1 Sample")
        Relay = CType(CType(sender, TextBox).Tag, Integer)
        dataIndex += (Relay * 6)

        Dim temp As Integer = fix_DP(txtSample(Relay), ActiveTemplate(dataIndex).Name)
        txtSample(Relay).Select(temp, 0)

    End Sub

    ''' <summary>
    ''' Set points use the six-entry stride. On Enter (&amp;HD), MVMonitor's preset box is updated
    ''' only when this entry is the one it shows as preset.
    ''' </summary>
    Sub srv_relay_SetPoint_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dataIndex As Integer
        Dim Relay As Integer
        Dim ch As Byte

        dataIndex = get_dataframe_index("Array R1 SetP")
        Relay = CType(CType(sender, TextBox).Tag, Integer)
        dataIndex += (Relay * 6)
        ch = CByte(Asc(e.KeyChar))

        txtSetPoint(Relay).SelectionStart = proc_txt(txtSetPoint(Relay), ActiveTemplate(dataIndex).Name, CByte(Asc(e.KeyChar)), txtSetPoint(Relay).SelectionStart, txtSetPoint(Relay).SelectionLength)


        If dataIndex = MVMonitor.PresetIndex And ch = &HD Then
            MVMonitor.txtMonPreset.Text = ActiveData(dataIndex).StrValue
        End If
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Leaving the box refreshes the monitor preset even without Enter.
    ''' </summary>
    Sub srv_relay_SetPoint_lv(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataIndex As Integer
        Dim Relay As Integer
        Dim temp As Integer
        dataIndex = get_dataframe_index("Array R1 SetP")
        Relay = CType(CType(sender, TextBox).Tag, Integer)
        dataIndex += (Relay * 6)
        temp = fix_DP(txtSetPoint(Relay), ActiveTemplate(dataIndex).Name)
        txtSetPoint(Relay).Select(temp, 0)
        If dataIndex = MVMonitor.PresetIndex Then
            MVMonitor.txtMonPreset.Text = ActiveData(dataIndex).StrValue
        End If
    End Sub

    ''' <summary>
    ''' Reset points use the same keypress path, with no monitor link.
    ''' </summary>
    Sub srv_relay_ResetPoint_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dataIndex As Integer
        Dim Relay As Integer
        Dim ch As Byte

        dataIndex = get_dataframe_index("Array R1 ResetP")
        Relay = CType(CType(sender, TextBox).Tag, Integer)
        dataIndex += (Relay * 6)
        ch = CByte(Asc(e.KeyChar))

        txtResetPoint(Relay).SelectionStart = proc_txt(txtResetPoint(Relay), ActiveTemplate(dataIndex).Name, CByte(Asc(e.KeyChar)), txtResetPoint(Relay).SelectionStart, txtResetPoint(Relay).SelectionLength)

        e.Handled = True
    End Sub

    Sub srv_relay_ResetPoint_lv(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataIndex As Integer
        Dim Relay As Integer
        dataIndex = get_dataframe_index("Array R1 ResetP")
        Relay = CType(CType(sender, TextBox).Tag, Integer)
        dataIndex += (Relay * 6)
        Dim temp As Integer = fix_DP(txtResetPoint(Relay), ActiveTemplate(dataIndex).Name)
        txtResetPoint(Relay).Select(temp, 0)
    End Sub

    ''' <summary>
    ''' The on-delay and off-delay handlers below repeat the keypress and leave pattern, each with
    ''' its own base entry and a stride of six.
    ''' </summary>
    Sub srv_relay_OnDelay_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dataIndex As Integer
        Dim Relay As Integer
        Dim ch As Byte

        dataIndex = get_dataframe_index("Array R1 OnDelay")
        Relay = CType(CType(sender, TextBox).Tag, Integer)
        dataIndex += (Relay * 6)
        ch = CByte(Asc(e.KeyChar))

        txtOnDelay(Relay).SelectionStart = proc_txt(txtOnDelay(Relay), ActiveTemplate(dataIndex).Name, CByte(Asc(e.KeyChar)), txtOnDelay(Relay).SelectionStart, txtOnDelay(Relay).SelectionLength)

        e.Handled = True
    End Sub

    Sub srv_relay_OnDelay_lv(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataIndex As Integer
        Dim Relay As Integer
        dataIndex = get_dataframe_index("Array R1 OnDelay")
        Relay = CType(CType(sender, TextBox).Tag, Integer)
        dataIndex += (Relay * 6)

        Dim temp As Integer = fix_DP(txtOnDelay(Relay), ActiveTemplate(dataIndex).Name)
        txtOnDelay(Relay).Select(temp, 0)
    End Sub

    Sub srv_relay_OffDelay_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim dataIndex As Integer
        Dim Relay As Integer
        Dim ch As Byte

        dataIndex = get_dataframe_index("Array R1 OffDelay")
        Relay = CType(CType(sender, TextBox).Tag, Integer)
        dataIndex += (Relay * 6)
        ch = CByte(Asc(e.KeyChar))

        txtOffDelay(Relay).SelectionStart = proc_txt(txtOffDelay(Relay), ActiveTemplate(dataIndex).Name, CByte(Asc(e.KeyChar)), txtOffDelay(Relay).SelectionStart, txtOffDelay(Relay).SelectionLength)

        e.Handled = True
    End Sub

    Sub srv_relay_OffDelay_lv(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataIndex As Integer
        Dim Relay As Integer
        dataIndex = get_dataframe_index("Array R1 OffDelay")
        Relay = CType(CType(sender, TextBox).Tag, Integer)
        dataIndex += (Relay * 6)

        Dim temp As Integer = fix_DP(txtOffDelay(Relay), ActiveTemplate(dataIndex).Name)
        txtOffDelay(Relay).Select(temp, 0)
    End Sub

    ''' <summary>
    ''' Bit 7 is cleared first and then set only if radFSOn is checked. A call while that radio is
    ''' being unchecked therefore leaves the bit clear, with no assumption about which radio fired.
    ''' </summary>
    Sub srv_relay_FSOn(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Turns fail safe on for the selected relay
        Dim dataIndex As Integer
        Dim Relay As Integer

        dataIndex = get_dataframe_index("Array R1 Mode")
        Relay = CType(CType(sender, RadioButton).Tag, Integer)
        dataIndex += (Relay * 6)
        ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) And &H7F
        If radFSOn(Relay).Checked Then
            ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) Or &H80
        End If
    End Sub

    ''' <summary>
    ''' This mirrors srv_relay_FSOn: bit 7 ends up set exactly when radFSOff is not checked.
    ''' </summary>
    Sub srv_relay_FSOff(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Turns fail safe off for the selected relay
        Dim dataIndex As Integer
        Dim Relay As Integer

        dataIndex = get_dataframe_index("Array R1 Mode")
        Relay = CType(CType(sender, RadioButton).Tag, Integer)
        dataIndex += (Relay * 6)
        ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) And &H7F
        If Not radFSOff(Relay).Checked Then
            ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) Or &H80
        End If

    End Sub

    ''' <summary>
    ''' The input-break choice is stored in bits 0-1 of byte 1. The list position is ORed in
    ''' directly, so positions 0-3 are the stored codes. There is no NoControlFix guard here.
    ''' </summary>
    Sub srv_relay_InBreak(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim dataIndex As Integer
        Dim Relay As Integer
        dataIndex = get_dataframe_index("Array R1 Mode")
        Relay = CType(CType(sender, ComboBox).Tag, Integer)
        dataIndex += (Relay * 6)
        ActiveData(dataIndex).ByteValue(1) = ActiveData(dataIndex).ByteValue(1) And &HFC
        ActiveData(dataIndex).ByteValue(1) = ActiveData(dataIndex).ByteValue(1) Or cboInBreak(Relay).SelectedIndex
    End Sub

    Sub srv_relay_InBreak_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    ' radCurrentInput, radVoltageInput, and cboFormulaSource are all defined in I/O page
    Private Sub radCurrentInput_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radCurrentInput.CheckedChanged
        ' CheckedChanged fires both when the radio turns on and when it turns off, but only the
        ' checked case writes. &H11 goes into byte 1 of InputMode. Every relay's break setting is
        ' then redone, stepping six entries from "Array R1 Mode"; with RelayCount 4 that is base,
        ' +6, +12 and +18. init_scales runs last.
        Dim dataIndex As Integer
        Dim relay As Integer
        If Not NoControlFix Then
            If MeterType_CURRENT() Then
                dataIndex = get_dataframe_index("InputMode")
                If radCurrentInput.Checked = True Then
                    ActiveData(dataIndex).ByteValue(1) = &H11S
                    dataIndex = get_dataframe_index("Array R1 Mode")
                    For relay = 0 To RelayCount - 1
                        fix_relay_break(dataIndex)
                        dataIndex += 6
                    Next
                    init_scales()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This works like the current-input handler, but it requires MeterType_VOLTAGE and writes 0
    ''' into byte 1 of InputMode.
    ''' </summary>
    Private Sub radVoltageInput_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radVoltageInput.CheckedChanged
        Dim dataIndex As Integer
        Dim relay As Integer
        If Not NoControlFix Then
            If MeterType_VOLTAGE() Then
                dataIndex = get_dataframe_index("InputMode")
                If radVoltageInput.Checked = True Then
                    ActiveData(dataIndex).ByteValue(1) = &H0S
                    dataIndex = get_dataframe_index("Array R1 Mode")
                    For relay = 0 To RelayCount - 1
                        fix_relay_break(dataIndex)
                        dataIndex += 6
                    Next
                    init_scales()
                End If
            End If
        End If
    End Sub

    ' if meter is a TOTAL, the panels on the I/O page are disabled
    ' fails if accessed while the panel is not visable
    Private Sub radTotalEnble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radTotalEnable.Click

        ' On a non-DUAL meter, enabling totals replaces TotalMode byte 0 with 1. It also forces
        ' the level radios off and disabled while NoControlFix is True, so their handlers do not
        ' write, and clears ProcLevelMode directly. A DUAL meter only sets bit 0 and keeps the
        ' other bits.
        Dim dataIndex As Integer
        Dim str As String
        Dim x As Integer

        str = "TotalMode"
        dataIndex = get_dataframe_index(str)
        If radTotalEnable.Checked Then
            If Not MeterType_DUAL() Then
                ActiveData(dataIndex).ByteValue(0) = &H1S
                NoControlFix = True
                radLevelEnb.Checked = False
                radLevelEnb.Enabled = False
                radLevelDis.Checked = True
                radLevelDis.Enabled = False
                str = "ProcLevelMode"
                dataIndex = get_dataframe_index(str)
                ActiveData(dataIndex).ByteValue(0) = &H0S
                NoControlFix = False
                ' The comparison ignores case, but the trailing space counts, so "LEVEL" without
                ' the space is left as it is.
                If txtEngUnits.Text = "LEVEL " Then  ' the user may have typed a new unit name, only fix if there
                    txtEngUnits.Text = "mA   "
                End If
                set_scales(1) ' do not complain about input scale limits, it is DUAL now
                If MeterType_TOTAL() Then
                    panBatchUpDn.Visible = True
                    lblBatchUpDn.Visible = True
                End If
            Else
                ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) Or &H1S ' turn on bit
            End If
            ' These refreshes run on both the DUAL and non-DUAL paths.
            enable_disable_totals()
            set_DP_controls()
            ' On TOTAL meters, each relay's assign list and break are rebuilt, six entries apart,
            ' and the combos are reloaded. MainDisplay gets &HC only if it was 0, before its
            ' display list is rebuilt.
            If MeterType_TOTAL() Then
                str = "Array R1 Mode"
                dataIndex = get_dataframe_index(str)
                For x = 0 To RelayCount - 1
                    fix_assign_list_on_total_change(dataIndex, x)
                    fix_relay_break(dataIndex)
                    dataIndex += 6
                Next

                init_cbo()
                tabDualTotalizer.Enabled = True

                str = "MainDisplay"
                dataIndex = get_dataframe_index(str)
                If ActiveData(dataIndex).ByteValue(0) = 0 Then
                    ActiveData(dataIndex).ByteValue(0) = &HCS
                End If
                update_display_list(dataIndex)

                init_Func_DIO_arrays()
                init_scales()
            End If
        End If
        ' This check runs even when radTotalEnable ends up unchecked.
        If MeterType_PULSE() And radHighSpeed.Checked = True Then
            txtFilterValue.Enabled = False
        End If
    End Sub

    Private Sub radTotalDisable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radTotalDisable.Click

        Dim dataIndex As Integer
        Dim str As String
        Dim val As Byte
        Dim x As Integer

        str = "TotalMode"
        dataIndex = get_dataframe_index(str)
        ' Disabling mirrors enabling. For TOTAL meters, the per-relay loop here also rebuilds the
        ' action list, and the batch options are reset after the combos reload.
        If radTotalDisable.Checked Then
            If Not MeterType_DUAL() Then
                ActiveData(dataIndex).ByteValue(0) = &H0S
                If MeterType_TOTAL() Then
                    panBatchUpDn.Visible = False
                    lblBatchUpDn.Visible = False
                End If
            Else
                ' And clears only bit 0 of the DUAL total mode, and the other bits are kept.
                ActiveData(dataIndex).ByteValue(0) = ActiveData(dataIndex).ByteValue(0) And &HFES ' turn off bit
            End If
            enable_disable_totals()
            set_DP_controls()

            If MeterType_TOTAL() Then
                str = "Array R1 Mode"
                dataIndex = get_dataframe_index(str)
                For x = 0 To RelayCount - 1
                    fix_assign_list_on_total_change(dataIndex, x)
                    fix_action_list(dataIndex, x)
                    fix_relay_break(dataIndex)
                    dataIndex += 6
                Next

                init_cbo()
                init_batch_options()

                str = "MainDisplay"
                dataIndex = get_dataframe_index(str)
                val = ActiveData(dataIndex).ByteValue(0)
                ' The range keeps 12 through 17 (&HC-&H11). For example, &HC, which enable sets
                ' when MainDisplay was 0, is reset to 0 here. SmallDisplay values in the same
                ' range become 21 instead.
                If val > &HBS And val < &H12S Then
                    ActiveData(dataIndex).ByteValue(0) = &H0S
                End If
                update_display_list(dataIndex)

                str = "SmallDisplay"
                dataIndex = get_dataframe_index(str)
                val = ActiveData(dataIndex).ByteValue(0)
                If val > &HBS And val < &H12S Then
                    ActiveData(dataIndex).ByteValue(0) = 21
                End If
                update_display_list(dataIndex)

                ' Each analog-output channel that Meter_Options reports present gets the same
                ' check: source 4 or 5 is reset to 0, and then that channel's list is rebuilt.
                If Meter_Options(1) Then
                    str = "AoutSource"
                    dataIndex = get_dataframe_index(str)
                    val = ActiveData(dataIndex).ByteValue(0)
                    If val = 4 Or val = 5 Then 'If AoutSource equals "Value for Total4" or "Value for Total5"
                        ActiveData(dataIndex).ByteValue(0) = &H0S
                    End If
                    update_display_list(dataIndex)
                End If

                If Meter_Options(8) Then
                    str = "CH2 AoutSource"
                    dataIndex = get_dataframe_index(str)
                    val = ActiveData(dataIndex).ByteValue(0)
                    If val = 4 Or val = 5 Then 'If CH2 AoutSource equals "Value for Total4" or "Value for Total5"
                        ActiveData(dataIndex).ByteValue(0) = &H0S
                    End If
                    update_display_list(dataIndex)
                End If

                If Meter_Options(METER_OP_AOUT_CH3) Then
                    str = "CH3 AoutSource"
                    dataIndex = get_dataframe_index(str)
                    val = ActiveData(dataIndex).ByteValue(0)
                    If val = 4 Or val = 5 Then 'If CH3 AoutSource equals "Value for Total4" or "Value for Total5"
                        ActiveData(dataIndex).ByteValue(0) = &H0S
                    End If
                    update_display_list(dataIndex)
                End If

                ' if not a DUAL, then turn LEVEL_SCREEN mode ON
                If Not MeterType_DUAL() Then
                    ' The level radios are enabled again but left on the disabled choice.
                    ' NoControlFix keeps their handlers from writing while ProcLevelMode is set to
                    ' 0 directly.
                    NoControlFix = True
                    radLevelEnb.Enabled = True
                    radLevelDis.Checked = True
                    radLevelDis.Enabled = True
                    str = "ProcLevelMode"
                    dataIndex = get_dataframe_index(str)
                    ActiveData(dataIndex).ByteValue(0) = &H0S
                    NoControlFix = False
                End If

                init_Func_DIO_arrays()
                fix_FkeyDIOs(1)

                ' Unlike in the enable handler, this filter check runs only for TOTAL meters and
                ' only while radTotalDisable is checked.
                If MeterType_PULSE() And radHighSpeed.Checked = True Then
                    txtFilterValue.Enabled = False
                End If
            End If
        End If
    End Sub

End Class

#End Region
