' Event handlers for the configuration form's tare, auto-zero, strain range, channel B, scaling
' and math controls, plus two layout routines. Each handler writes the user's choice into an
' ActiveData entry located by name through get_dataframe_index, usually into ByteValue(0) and
' sometimes ByteValue(1) or StrValue. Most handlers return at once while NoControlFix is True, so
' values set by code are not written back into ActiveData. Text boxes share one pattern: KeyPress
' sends every key through proc_txt and takes the caret position it returns, and Leave normalises
' the entry with fix_DP. Channel B diameter and length edits are checked through RHT_CHB_calc, and
' the earlier text is restored when that check fails.
Option Compare Text
Imports System.ComponentModel, System.Data.OleDb, System.IO, System.IO.Ports, System.Threading, System.Windows.Forms, Microsoft.VisualBasic.PowerPacks
Imports MeterView_Pro.MVUtilities, MeterView_Pro.MVUtilities_2, MeterView_Pro.MVConfigFix, MeterView_Pro.HardwareDefinitions, MeterView_Pro.hwUtilities, MeterView_Pro.hwUtilities_2, MeterView_Pro.fixUtil

Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

#Region " Configuration ITEM_STATE change routines and error checking"

    ''' <summary>
    ''' Sets BipolarMode to 0 and loads the unipolar range labels, then reselects the range already
    ''' stored in InputMode. The handler acts only for the button that became checked, because the
    ''' paired button also raises CheckedChanged when it clears.
    ''' </summary>
    Private Sub radUnipolar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radUnipolar.CheckedChanged
        Dim i As Integer, j As Integer, k As Integer
        If radUnipolar.Checked = True Then
            i = get_dataframe_index("BipolarMode")
            ActiveData(i).ByteValue(0) = 0
            cboStarinRange.Items.Clear() : cboStarinRange.Items.AddRange(New String() {"15 mV", "30 mV", "150 mV", "300 mV"})
            ' The range code sits in bits 1 and 2 of InputMode byte 1. For example 0x04 And 0x06
            ' gives 4, and halving it gives index 2, which is "150 mV". The masked value is always
            ' even, so the division assigned to an Integer is exact.
            j = get_dataframe_index("InputMode") : k = (ActiveData(j).ByteValue(1) And &H6) : k = k / 2
            set_cbo_index(cboStarinRange, k)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the unipolar handler with BipolarMode set to 1. The second and fourth range labels
    ''' differ, but both lists use the same two-bit index from InputMode.
    ''' </summary>
    Private Sub radBipolar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radBipolar.CheckedChanged
        Dim i As Integer, j As Integer, k As Integer
        If radBipolar.Checked = True Then
            i = get_dataframe_index("BipolarMode")
            ActiveData(i).ByteValue(0) = 1
            cboStarinRange.Items.Clear() : cboStarinRange.Items.AddRange(New String() {"15 mV", "25 mV", "150 mV", "250 mV"})
            j = get_dataframe_index("InputMode") : k = (ActiveData(j).ByteValue(1) And &H6) : k = k / 2
            set_cbo_index(cboStarinRange, k)
        End If
    End Sub

    ''' <summary>
    ''' proc_txt receives the key code, caret and selection length and returns the new caret
    ''' position. Setting e.Handled stops the TextBox from inserting the character itself, so
    ''' proc_txt's edit is the only one applied.
    ''' </summary>
    Private Sub txtProgTare_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProgTare.KeyPress
        Dim KeyVal As Byte = Asc(e.KeyChar)
        txtProgTare.SelectionStart = proc_txt(txtProgTare, "ProgTareValue", Asc(e.KeyChar), txtProgTare.SelectionStart, txtProgTare.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' fix_DP tidies the value for ProgTareValue and returns a caret position, where the caret is
    ''' then placed with an empty selection.
    ''' </summary>
    Private Sub txtProgTare_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProgTare.Leave
        Dim x As Integer
        x = fix_DP(txtProgTare, "ProgTareValue") : txtProgTare.Select(x, 0)
    End Sub

    ''' <summary>
    ''' Same key routing as the program tare box, tied to the AutoZeroThreshold entry.
    ''' </summary>
    Private Sub txtAZThreshold_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAZThreshold.KeyPress
        Dim KeyVal As Byte = Asc(e.KeyChar)
        txtAZThreshold.SelectionStart = proc_txt(txtAZThreshold, "AutoZeroThreshold", Asc(e.KeyChar), txtAZThreshold.SelectionStart, txtAZThreshold.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtAZThreshold_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAZThreshold.Leave
        Dim x As Integer
        x = fix_DP(txtAZThreshold, "AutoZeroThreshold") : txtAZThreshold.Select(x, 0)
    End Sub

    ''' <summary>
    ''' Unlike most handlers here, the auto-zero pair does not check NoControlFix, so checking these
    ''' buttons in code also writes AutoZeroOnOff.
    ''' </summary>
    Private Sub radAZOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAZOn.CheckedChanged
        Dim i As Integer
        i = get_dataframe_index("AutoZeroOnOff")
        If radAZOn.Checked Then
            ActiveData(i).ByteValue(0) = 1 : txtAZThreshold.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Turning auto-zero off also disables the threshold box, keeping it editable only while
    ''' AutoZeroOnOff is 1.
    ''' </summary>
    Private Sub radAZOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAZOff.CheckedChanged
        Dim i As Integer
        i = get_dataframe_index("AutoZeroOnOff")
        If radAZOff.Checked Then
            ActiveData(i).ByteValue(0) = 0 : txtAZThreshold.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The combo's SelectedIndex is stored as the tare type code, so the order of the list items
    ''' decides the stored value. Option Compare Text makes the "Program" test ignore case.
    ''' </summary>
    Private Sub cboTareMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTareMode.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub
        Dim iTare As Integer
        iTare = get_dataframe_index("TareTypeFlag")
        ActiveData(iTare).ByteValue(0) = cboTareMode.SelectedIndex
        If cboTareMode.Text = "Program" Then txtProgTare.Enabled = True Else txtProgTare.Enabled = False
    End Sub

    ''' <summary>
    ''' Stores the units index. Only the "Custom" item (case-insensitive under Option Compare Text)
    ''' enables the engineering-units text box.
    ''' </summary>
    Private Sub cboUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUnits.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub
        Dim iUnits As Integer
        iUnits = get_dataframe_index("Units") : ActiveData(iUnits).ByteValue(0) = cboUnits.SelectedIndex
        If cboUnits.Text = "Custom" Then txtEngUnits.Enabled = True Else txtEngUnits.Enabled = False
    End Sub

    ''' <summary>
    ''' Rounding keeps the list index in byte 0 and always clears byte 1.
    ''' </summary>
    Private Sub cboRounding_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRounding.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub
        Dim iRounding As Integer
        iRounding = get_dataframe_index("Rounding") : ActiveData(iRounding).ByteValue(0) = cboRounding.SelectedIndex : ActiveData(iRounding).ByteValue(1) = 0
    End Sub

    ''' <summary>
    ''' Stores both the index and the displayed text of the channel B function. Any nonzero function
    ''' is checked with RHT_CHB_calc using the current inch/cm state, and index 0 rebuilds the scale
    ''' tables instead. fixFunction then runs in every case with the stored code and 2.
    ''' </summary>
    Private Sub cboCHBFunction_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCHBFunction.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub
        Dim iTare As Integer
        iTare = get_dataframe_index("CHB Function")
        ActiveData(iTare).ByteValue(0) = cboCHBFunction.SelectedIndex : ActiveData(iTare).ByteValue(1) = 0
        ActiveData(iTare).StrValue = cboCHBFunction.Text
        If cboCHBFunction.SelectedIndex <> 0 Then
            RHT_CHB_calc(chkCHBInchCm.Checked)
            ' Function index 3 also needs a diameter and a length. If either text converts to 0,
            ' only a status message is raised and the selection is kept.
            If (cboCHBFunction.SelectedIndex = 3) Then
                If (CSng(txtCHBDiameter.Text) = 0) Or (CSng(txtCHBLength.Text) = 0) Then
                    frmActStat.action_status("Set RHT Diameter and Length to non zero values", 300)
                End If
            End If
        Else : init_scales()
        End If
        fixFunction(ActiveData(iTare).ByteValue(0), 2)
    End Sub

    ''' <summary>
    ''' Current input is coded as 0x11 in byte 1 of CHB InputMode. cboNumCHBPoints tests this value
    ''' to choose which point count to update.
    ''' </summary>
    Private Sub radCHBCurrentInput_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBCurrentInput.CheckedChanged
        If NoControlFix = True Then Exit Sub
        Dim idx As Integer, j As Integer
        idx = get_dataframe_index("CHB InputMode")
        If radCHBCurrentInput.Checked = True Then
            ActiveData(idx).ByteValue(1) = &H11
            ' Relay entries are assumed to sit 6 data entries apart, starting at "Array R1 Mode".
            ' With RelayCount 3 the visited indices are idx, idx+6 and idx+12, and each gets
            ' fix_relay_break before the scales are rebuilt.
            idx = get_dataframe_index("Array R1 Mode")
            For j = 0 To RelayCount - 1
                fix_relay_break(idx)
                idx = idx + 6
            Next
            init_scales()
        End If
    End Sub

    ''' <summary>
    ''' Voltage input clears byte 1 to 0, then revisits every relay break and rebuilds the scales
    ''' the same way the current-input handler does.
    ''' </summary>
    Private Sub radCHBVoltageInput_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBVoltageInput.CheckedChanged
        If NoControlFix = True Then Exit Sub
        Dim idx As Integer, j As Integer
        idx = get_dataframe_index("CHB InputMode")
        If radCHBVoltageInput.Checked = True Then
            ActiveData(idx).ByteValue(1) = 0
            idx = get_dataframe_index("Array R1 Mode")
            For j = 0 To RelayCount - 1
                fix_relay_break(idx)
                idx = idx + 6
            Next
            init_scales()
        End If
    End Sub

    ''' <summary>
    ''' Same key routing, tied to the CHB Exponent entry.
    ''' </summary>
    Private Sub txtCHBExponent_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBExponent.KeyPress
        Dim KeyVal As Byte = Asc(e.KeyChar)
        txtCHBExponent.SelectionStart = proc_txt(txtCHBExponent, "CHB Exponent", Asc(e.KeyChar), txtCHBExponent.SelectionStart, txtCHBExponent.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtCHBExponent_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHBExponent.Leave
        Dim i As Integer
        i = fix_DP(txtCHBExponent, "CHB Exponent") : txtCHBExponent.Select(i, 0)
    End Sub

    ''' <summary>
    ''' Keeps the text as it was on entry so Leave can put it back when RHT_CHB_calc rejects the new
    ''' diameter.
    ''' </summary>
    Private Sub txtCHBDiameter_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHBDiameter.Enter
        CHBLastDiameter = txtCHBDiameter.Text
    End Sub

    Private Sub txtCHBDiameter_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBDiameter.KeyPress
        Dim KeyVal As Byte = Asc(e.KeyChar)
        txtCHBDiameter.SelectionStart = proc_txt(txtCHBDiameter, "CHB Diameter", Asc(e.KeyChar), txtCHBDiameter.SelectionStart, txtCHBDiameter.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' While NoControlFix is True this Leave handler skips everything, including fix_DP. The length
    ''' handler instead always normalises and only suppresses the message.
    ''' </summary>
    Private Sub txtCHBDiameter_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHBDiameter.Leave
        If NoControlFix = True Then Exit Sub
        Dim i As Integer
        i = fix_DP(txtCHBDiameter, "CHB Diameter") : txtCHBDiameter.Select(i, 0)
        ' A zero in either field only raises a status message, because the calculation is not
        ' attempted until both values are nonzero.
        If (CSng(txtCHBDiameter.Text) = 0) Or (CSng(txtCHBLength.Text) = 0) Then
            frmActStat.action_status("Set RHT Diameter and Length to non zero values", 300)
        Else
            ' When RHT_CHB_calc returns False, the saved text is restored and renormalised so the
            ' box shows an accepted value again.
            If Not RHT_CHB_calc(chkCHBInchCm.Checked) Then
                txtCHBDiameter.Text = CHBLastDiameter
                i = fix_DP(txtCHBDiameter, "CHB Diameter") : txtCHBDiameter.Select(i, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the length text on entry for the same restore path used by the diameter box.
    ''' </summary>
    Private Sub txtCHBLength_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHBLength.Enter
        CHBLastLength = txtCHBLength.Text
    End Sub

    Private Sub txtCHBLength_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBLength.KeyPress
        Dim KeyVal As Byte = Asc(e.KeyChar)
        txtCHBLength.SelectionStart = proc_txt(txtCHBLength, "CHB Length", Asc(e.KeyChar), txtCHBLength.SelectionStart, txtCHBLength.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Normalises the length before the zero check. NoControlFix suppresses only the status message
    ''' here, not the normalising or the recalculation.
    ''' </summary>
    Private Sub txtCHBLength_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCHBLength.Leave
        Dim i As Integer
        i = fix_DP(txtCHBLength, "CHB Length") : txtCHBLength.Select(i, 0)
        If (CSng(txtCHBDiameter.Text) = 0) Or (CSng(txtCHBLength.Text) = 0) Then
            If NoControlFix = False Then
                frmActStat.action_status("Set RHT Diameter and Length to non zero values", 300)
            End If
        Else
            ' A rejected recalculation restores the length saved on Enter and renormalises it.
            If Not RHT_CHB_calc(chkCHBInchCm.Checked) Then
                txtCHBLength.Text = CHBLastLength
                i = fix_DP(txtCHBLength, "CHB Length") : txtCHBLength.Select(i, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' bNew is the opposite of Checked as read on entry. The unit change is committed only if
    ''' RHT_CHB_calc accepts it with bNew; then Checked, the stored byte (True becomes 1) and the
    ''' caption (" cm " for True, "Inch" otherwise) are set together.
    ''' </summary>
    Private Sub chkCHBInchCm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCHBInchCm.Click
        Dim bNew As Boolean = True, iUnits As Integer
        If NoControlFix = True Then Exit Sub
        If chkCHBInchCm.Checked = True Then bNew = False
        If RHT_CHB_calc(bNew) Then
            chkCHBInchCm.Checked = bNew : iUnits = get_dataframe_index("CHB Inch cm")
            ActiveData(iUnits).ByteValue(0) = Convert.ToByte(bNew) : chkCHBInchCm.Text = "Inch"
            If bNew = True Then chkCHBInchCm.Text = " cm "
        Else
            frmActStat.action_status("Error - Capacity overflow, adjust diameter and/or length", 0)
            txtConfigStatus.Text = "Error - Capacity overflow, adjust diameter and/or length"
        End If
    End Sub

    ''' <summary>
    ''' Stores the math index in byte 0, clears byte 1, and keeps the item text in StrValue.
    ''' </summary>
    Private Sub cboMath_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMath.SelectedIndexChanged
        If NoControlFix = True Then Exit Sub
        Dim sMath As String, iMath As Integer
        sMath = "Math" : iMath = get_dataframe_index(sMath)
        ActiveData(iMath).ByteValue(0) = cboMath.SelectedIndex : ActiveData(iMath).ByteValue(1) = 0 : ActiveData(iMath).StrValue = cboMath.Text
    End Sub

    ''' <summary>
    ''' Same key routing, tied to the Adder entry.
    ''' </summary>
    Private Sub txtAdder_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdder.KeyPress
        Dim KeyVal As Byte = Asc(e.KeyChar)
        txtAdder.SelectionStart = proc_txt(txtAdder, "Adder", Asc(e.KeyChar), txtAdder.SelectionStart, txtAdder.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtAdder_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdder.Leave
        Dim i As Integer
        i = fix_DP(txtAdder, "Adder") : txtAdder.Select(i, 0)
    End Sub

    ''' <summary>
    ''' Same key routing, tied to the Factor entry.
    ''' </summary>
    Private Sub txtFactor_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFactor.KeyPress
        Dim KeyVal As Byte = Asc(e.KeyChar)
        txtFactor.SelectionStart = proc_txt(txtFactor, "Factor", Asc(e.KeyChar), txtFactor.SelectionStart, txtFactor.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtFactor_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFactor.Leave
        Dim i As Integer
        i = fix_DP(txtFactor, "Factor") : txtFactor.Select(i, 0)
    End Sub

    ''' <summary>
    ''' The low nibble of CalScaleMode byte 0 selects channel A's scaling method, and the high
    ''' nibble is kept. For example 0x38 And 0xF0 gives 0x30, and Or 5 gives 0x35.
    ''' </summary>
    Private Sub radSelScaleMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSelScaleMode.CheckedChanged
        If radSelScaleMode.Checked = False Then Exit Sub
        Dim iCalScaleMode As Integer
        If NoControlFix = False Then
            iCalScaleMode = get_dataframe_index("CalScaleMode") : ActiveData(iCalScaleMode).ByteValue(0) = (ActiveData(iCalScaleMode).ByteValue(0) And &HF0) : ActiveData(iCalScaleMode).ByteValue(0) = (ActiveData(iCalScaleMode).ByteValue(0) Or 5)
        End If
        ' The control states update even when NoControlFix is True, so the screen follows a mode
        ' set in code without writing the data again.
        dgvPriVScale.Enabled = True : txtKFactor.Enabled = False : lblMeterinUserCal.Visible = False : lblCHAMeterinUserCal.Visible = False
    End Sub

    ''' <summary>
    ''' K-factor mode writes 8 into the same low nibble, so 0x35 becomes 0x38. It swaps which input,
    ''' the scale grid or the K-factor box, is enabled.
    ''' </summary>
    Private Sub radSelKFactMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSelKFactMode.CheckedChanged
        If radSelKFactMode.Checked = False Then Exit Sub
        Dim iCalScaleMode As Integer
        If NoControlFix = False Then
            iCalScaleMode = get_dataframe_index("CalScaleMode") : ActiveData(iCalScaleMode).ByteValue(0) = (ActiveData(iCalScaleMode).ByteValue(0) And &HF0) : ActiveData(iCalScaleMode).ByteValue(0) = (ActiveData(iCalScaleMode).ByteValue(0) Or 8)
        End If
        dgvPriVScale.Enabled = False : txtKFactor.Enabled = True : lblMeterinUserCal.Visible = False : lblCHAMeterinUserCal.Visible = False
    End Sub

    ''' <summary>
    ''' Channel B uses byte 1 of CalScaleMode with the same nibble codes: 5 for scale mode, 8 for
    ''' K-factor mode.
    ''' </summary>
    Private Sub radCHBSelScaleMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBSelScaleMode.CheckedChanged
        If radCHBSelScaleMode.Checked = False Then Exit Sub
        Dim iCalScaleMode As Integer
        iCalScaleMode = get_dataframe_index("CalScaleMode")
        If NoControlFix = False Then
            ActiveData(iCalScaleMode).ByteValue(1) = (ActiveData(iCalScaleMode).ByteValue(1) And &HF0) : ActiveData(iCalScaleMode).ByteValue(1) = (ActiveData(iCalScaleMode).ByteValue(1) Or 5)
        End If
        dgvPV2VScale.Enabled = True : txtCHBKFactor.Enabled = False : lblCHBMeterinUserCal.Visible = False
    End Sub

    Private Sub radCHBSelKFactMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCHBSelKFactMode.CheckedChanged
        If radCHBSelKFactMode.Checked = False Then Exit Sub
        Dim iCalScaleMode As Integer
        If NoControlFix = False Then
            iCalScaleMode = get_dataframe_index("CalScaleMode") : ActiveData(iCalScaleMode).ByteValue(1) = (ActiveData(iCalScaleMode).ByteValue(1) And &HF0) : ActiveData(iCalScaleMode).ByteValue(1) = (ActiveData(iCalScaleMode).ByteValue(1) Or 8)
        End If
        dgvPV2VScale.Enabled = False : txtCHBKFactor.Enabled = True : lblCHBMeterinUserCal.Visible = False
    End Sub

    ''' <summary>
    ''' Index -1 means no item is selected, and it would give a stored count of 1, so the handler
    ''' leaves. The stored point count is the index plus 2: the first item is 2 points, the third is
    ''' 4.
    ''' </summary>
    Private Sub cboNumCHBPoints_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNumCHBPoints.SelectedIndexChanged
        If NoControlFix = True Then
            Exit Sub
        End If

        If cboNumCHBPoints.SelectedIndex = -1 Then
            Exit Sub
        End If

        Dim iCHBIn As Integer
        Dim idx As Integer
        iCHBIn = get_dataframe_index("CHB InputMode")

        ' 0x11 is the current-input code set by radCHBCurrentInput. The count goes to the mA table
        ' in that case and to the voltage table otherwise.
        If ActiveData(iCHBIn).ByteValue(1) = &H11 Then
            idx = get_dataframe_index("CHB ScaleMACount")
        Else
            idx = get_dataframe_index("CHB ScaleVCount")
        End If

        ActiveData(idx).ByteValue(0) = CByte(cboNumCHBPoints.SelectedIndex + 2)
        ActiveData(idx).ByteValue(1) = 0
        ActiveData(idx).StrValue = cboNumCHBPoints.Text
        init_scales()
    End Sub

    ''' <summary>
    ''' Swallowing every key means the point count can change only by picking from the list.
    ''' </summary>
    Private Sub cboNumCHBPoints_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboNumCHBPoints.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Typed keys are discarded here too, so the range index always comes from the list.
    ''' </summary>
    Private Sub cboStarinRange_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboStarinRange.KeyPress
        e.Handled = True
    End Sub
#End Region

    ''' <summary>
    ''' All three analog-output channels are disabled first, and each is re-enabled only when its
    ''' Meter_Options flag is set. Break value and break checkbox are enabled only for meters that
    ''' are neither strain nor pulse types.
    ''' </summary>
    Public Sub add_multi_aout(ByVal useTabbed As Boolean)
        Dim Scale_Y As Single, Scale_X As Single

        cboAoutSource.Enabled = False

        txtAoutBreak.Enabled = False
        chkBreak.Enabled = False

        cboCH2AoutSource.Enabled = False

        txtCH2AoutBreak.Enabled = False
        chkCH2Break.Enabled = False

        cboCH3AoutSource.Enabled = False

        txtCH3AoutBreak.Enabled = False
        chkCh3Break.Enabled = False

        If useTabbed = True Then
            ' The tab control is placed at fixed fractions of panSelectMenu's size. Scale factors
            ' are the current tab size over a 159 x 74 layout, so a tab 318 wide gives Scale_X 2
            ' and the source combo lands at x 28.
            tabMultiAout.Location = New Point(0.05263157894736842 * panSelectMenu.Width, 0.4050632911392405 * panSelectMenu.Height)
            Scale_Y = tabAOutCh1.Height / 74 : Scale_X = tabAOutCh1.Width / 159

            cboAoutSource.Location = New Point(14 * Scale_X, 21 * Scale_Y)
            tabAOutCh1.Controls.Add(cboAoutSource)

            txtAoutBreak.Location = New Point(79 * Scale_X, 50 * Scale_Y)
            tabAOutCh1.Controls.Add(txtAoutBreak)

            chkBreak.Location = New Point(12 * Scale_X, 53 * Scale_Y) : tabAOutCh1.Controls.Add(chkBreak)
            If Meter_Options(1) = True Then
                cboAoutSource.Enabled = True

                If MeterType_STRAIN() = False And MeterType_PULSE() = False Then
                    txtAoutBreak.Enabled = True : chkBreak.Enabled = True
                End If
            End If

            If Meter_Options(8) = True Then

                cboCH2AoutSource.Enabled = True

                If MeterType_STRAIN() = False And MeterType_PULSE() = False Then
                    txtCH2AoutBreak.Enabled = True : chkCH2Break.Enabled = True
                End If
            End If

            If Meter_Options(METER_OP_AOUT_CH3) = True Then

                cboCH3AoutSource.Enabled = True

                If MeterType_STRAIN() = False And MeterType_PULSE() = False Then
                    txtCH3AoutBreak.Enabled = True : chkCh3Break.Enabled = True
                End If
            End If
        Else
            ' In the untabbed layout only channel 1 is moved, into panAoutControl, and scaled
            ' against a 165 x 225 layout. Channels 2 and 3 stay disabled.
            Scale_Y = panAoutControl.Height / 225 : Scale_X = panAoutControl.Width / 165

            cboAoutSource.Location = New Point(15 * Scale_X, 25 * Scale_Y)
            panAoutControl.Controls.Add(cboAoutSource)

            txtAoutBreak.Location = New Point(80 * Scale_X, 53 * Scale_Y)
            panAoutControl.Controls.Add(txtAoutBreak)

            chkBreak.Location = New Point(12 * Scale_X, 56 * Scale_Y)
            panAoutControl.Controls.Add(chkBreak)

            If Meter_Options(1) = True Then
                cboAoutSource.Enabled = True

                If MeterType_STRAIN() = False And MeterType_PULSE() = False Then
                    txtAoutBreak.Enabled = True : chkBreak.Enabled = True
                End If
            End If
        End If
        ' Only channel 1's controls are resized. They use whichever scale factors the chosen
        ' layout computed, so both branches must set Scale_X and Scale_Y.
        cboAoutSource.Height = 21 * Scale_Y : cboAoutSource.Width = 130 * Scale_X
        txtAoutBreak.Height = 20 * Scale_Y : txtAoutBreak.Width = 65 * Scale_X

        chkBreak.Height = 17 * Scale_Y : chkBreak.Width = 54 * Scale_X
    End Sub

    ''' <summary>
    ''' Passes the same layout choice to all eight tab builders in a fixed order: totaliser, decimal
    ''' point, function, input type, filter, K-factor, batch count and units.
    ''' </summary>
    Public Sub add_tabbed(ByVal useTabbed As Boolean)
        add_total_tab(useTabbed) : add_DP_tab(useTabbed) : add_function_tab(useTabbed)
        add_input_type_tab(useTabbed) : add_filter_tab(useTabbed) : add_KFact_tab(useTabbed)
        add_batch_count_tab(useTabbed) : add_units_tab(useTabbed)
    End Sub
End Class
