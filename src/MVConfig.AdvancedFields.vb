' Event handlers for the configuration and service tabs of the MVConfig form, keeping the
' ActiveData entries in step with the controls. Each numeric text box sends every keystroke to
' proc_txt together with a data-frame name, and on Leave calls fix_DP with the same name to
' reformat the text and get back a caret position. get_dataframe_index turns a name into an index
' into ActiveData, whose entries hold a byte array and a display string. Function, diameter,
' length and inch/cm changes call RHT_calc and either roll back or report when it returns False.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

#Region "Config Tab Methods"

#Region "channel B page text boxes"

    ''' <summary>
    ''' proc_txt gets the box, its data-frame name, the key code narrowed to a byte and the current
    ''' selection, and returns where the caret should go. Setting e.Handled afterwards stops the
    ''' TextBox inserting the key itself, so proc_txt is the only path that changes the text; every
    ''' KeyPress handler below follows this pattern.
    ''' </summary>
    Private Sub txtCHBBypass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtCHBBypass.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCHBBypass.SelectionStart = proc_txt(txtCHBBypass, "CHB BypassValue", KeyAscii, txtCHBBypass.SelectionStart,
                                               txtCHBBypass.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' fix_DP reformats the finished entry against the "CHB BypassValue" entry and returns a caret
    ''' position; Select with length 0 places the caret there with nothing selected. Every other
    ''' Leave handler here starts the same way.
    ''' </summary>
    Private Sub txtCHBBypass_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBBypass.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtCHBBypass, "CHB BypassValue")
        txtCHBBypass.Select(cursor_pos, 0)
    End Sub

    ''' <summary>
    ''' Same keystroke routing as the bypass box, tied to the "CHB CutoffValue" entry; the name must
    ''' match the one used in the Leave handler so both act on the same entry.
    ''' </summary>
    Private Sub txtCHBCutoff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtCHBCutoff.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCHBCutoff.SelectionStart = proc_txt(txtCHBCutoff, "CHB CutoffValue", KeyAscii, txtCHBCutoff.SelectionStart,
                                               txtCHBCutoff.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtCHBCutoff_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBCutoff.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtCHBCutoff, "CHB CutoffValue")
        txtCHBCutoff.Select(cursor_pos, 0)
    End Sub

#End Region

    ''' <summary>
    ''' When NoControlFix is set the handler returns at once, so the stored function code, the RHT
    ''' scales and fixFunction are all left alone.
    ''' </summary>
    Private Sub cboFunction_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles cboFunction.SelectedIndexChanged
        If NoControlFix Then
            Exit Sub
        End If

        Dim tmp_ptr As Integer
        tmp_ptr = get_dataframe_index("Function")

        '- refined bitfield assignment for calculations
        If (MeterType_FEET_INCH() And cboFunction.SelectedIndex = 1) Then
            ActiveData(tmp_ptr).ByteValue(0) = CByte(3) 'feet/inch RHT
        Else
            ActiveData(tmp_ptr).ByteValue(0) = CByte(cboFunction.SelectedIndex)
        End If

        ' The second byte is always cleared, so only byte 0 carries the function code.
        ActiveData(tmp_ptr).ByteValue(1) = CByte(0)
        ActiveData(tmp_ptr).StrValue = cboFunction.Text

        ' Any non-zero choice recalculates the RHT values in the unit the checkbox currently
        ' shows; choice 0 resets the scales through init_scales instead.
        If cboFunction.SelectedIndex <> 0 Then
            RHT_calc(chkInchCm.Checked)
            ' The zero-size warning is only raised for the RHT function index. Because Or does not
            ' short-circuit, both boxes are always parsed.
            If (cboFunction.SelectedIndex = FuncRHTIndex) AndAlso (CSng(txtDiameter.Text) = 0 Or CSng(txtLength.Text) = 0) Then
                frmActStat.action_status("Set RHT Diameter and Length to non zero values", 300)
            End If
        Else
            init_scales()
        End If
        ' fixFunction gets the stored code, not the list index, so in the feet/inch case it sees
        ' 3.
        fixFunction(ActiveData(tmp_ptr).ByteValue(0), 1)

    End Sub

    ''' <summary>
    ''' Exponent entry uses the same proc_txt and fix_DP pair as the other numeric boxes.
    ''' </summary>
    Private Sub txtExponent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtExponent.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtExponent.SelectionStart = proc_txt(txtExponent, "Exponent", KeyAscii, txtExponent.SelectionStart,
                                              txtExponent.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtExponent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExponent.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtExponent, "Exponent")
        txtExponent.Select(cursor_pos, 0)
    End Sub

    ''' <summary>
    ''' The text on entry is kept so that Leave can put it back when RHT_calc rejects the new
    ''' diameter.
    ''' </summary>
    Private Sub txtDiameter_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiameter.Enter
        LastDiameter = txtDiameter.Text
    End Sub

    Private Sub txtDiameter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtDiameter.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtDiameter.SelectionStart = proc_txt(txtDiameter, "Diameter", KeyAscii, txtDiameter.SelectionStart,
                                              txtDiameter.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same NoControlFix guard as the function list: nothing is reformatted or checked while it is
    ''' set.
    ''' </summary>
    Private Sub txtDiameter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiameter.Leave
        If NoControlFix Then
            Exit Sub
        End If
        Dim cursor_pos As Integer
        cursor_pos = fix_DP(txtDiameter, "Diameter")
        txtDiameter.Select(cursor_pos, 0)

        ' A zero diameter or length only raises a warning and leaves the box as typed. RHT_calc is
        ' not called, so no rollback to LastDiameter happens in this case.
        If CSng(txtDiameter.Text) = 0 Or CSng(txtLength.Text) = 0 Then
            frmActStat.action_status("Set RHT Diameter and Length to non zero values", 300)
            Exit Sub
        End If

        ' When RHT_calc returns False, the text from the Enter event is restored and reformatted,
        ' so a rejected diameter never stays on screen.
        If RHT_calc(chkInchCm.Checked) = False Then
            'Invalid diameter choice. Set back to original
            txtDiameter.Text = LastDiameter
            cursor_pos = fix_DP(txtDiameter, "Diameter")
            txtDiameter.Select(cursor_pos, 0)
        End If


    End Sub

    ''' <summary>
    ''' tmp_flg is the opposite of the current Checked state, and the new unit is tried in RHT_calc
    ''' before anything is committed. For example, Checked True gives tmp_flg False; if RHT_calc
    ''' accepts it, Checked becomes False, byte 0 is stored and the caption reads "Inch".
    ''' </summary>
    Private Sub chkInchCm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInchCm.Click
        Dim tmp_flg As Boolean
        Dim tmp_ptr As Integer
        tmp_flg = True
        If chkInchCm.Checked = True Then
            tmp_flg = False
        End If
        If RHT_calc(tmp_flg) = True Then
            chkInchCm.Checked = tmp_flg
            tmp_ptr = get_dataframe_index("Inch cm")
            ' Convert.ToByte on a Boolean gives 1 for True and 0 for False, so the stored byte
            ' mirrors the new Checked state.
            ActiveData(tmp_ptr).ByteValue(0) = Convert.ToByte(tmp_flg)

            chkInchCm.Text = "Inch"
            If tmp_flg Then
                chkInchCm.Text = " cm "
            End If
        Else
            ' On failure, Checked and the stored unit byte are left unchanged, and the overflow
            ' message goes both to the status form and to txtConfigStatus.
            frmActStat.action_status("Error - Capacity overflow, adjust diameter and/or length", 0)
            txtConfigStatus.Text = "Error - Capacity overflow, adjust diameter and/or length"
        End If
    End Sub

    ''' <summary>
    ''' The length on entry is kept for the rollback in txtLength_Leave.
    ''' </summary>
    Private Sub txtLength_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLength.Enter
        LastLength = txtLength.Text
    End Sub

    Private Sub txtLength_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtLength.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtLength.SelectionStart = proc_txt(txtLength, "Length", KeyAscii, txtLength.SelectionStart,
                                            txtLength.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The flow matches txtDiameter_Leave, zero check and rollback included, but there is no
    ''' NoControlFix check here, so it always runs.
    ''' </summary>
    Private Sub txtLength_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLength.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtLength, "Length")
        txtLength.Select(cursor_pos, 0)

        If CSng(txtDiameter.Text) = 0 Or CSng(txtLength.Text) = 0 Then
            frmActStat.action_status("Set RHT Diameter and Length to non zero values", 300)
            Exit Sub
        End If

        ' Rejected lengths revert to the text from the Enter event and are reformatted.
        If RHT_calc(chkInchCm.Checked) = False Then
            'Invalid length choice. Set back to original
            txtLength.Text = LastLength
            cursor_pos = fix_DP(txtLength, "Length")
            txtLength.Select(cursor_pos, 0)
        End If


    End Sub

    ''' <summary>
    ''' Analog output range and limit boxes each tie to their own entry name; apart from that name
    ''' they only run the shared keystroke and reformat steps.
    ''' </summary>
    Private Sub txtAoutORange_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtAoutORange.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtAoutORange.SelectionStart = proc_txt(txtAoutORange, "AoutORange", KeyAscii, txtAoutORange.SelectionStart,
                                                txtAoutORange.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtAoutORange_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutORange.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtAoutORange, "AoutORange")
        txtAoutORange.Select(cursor_pos, 0)
    End Sub

    Private Sub txtAoutURange_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtAoutURange.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtAoutURange.SelectionStart = proc_txt(txtAoutURange, "AoutURange", KeyAscii, txtAoutURange.SelectionStart,
                                                txtAoutURange.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtAoutURange_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutURange.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtAoutURange, "AoutURange")
        txtAoutURange.Select(cursor_pos, 0)
    End Sub

    Private Sub txtAoutMax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtAoutMax.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtAoutMax.SelectionStart = proc_txt(txtAoutMax, "AoutMax", KeyAscii, txtAoutMax.SelectionStart,
                                             txtAoutMax.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtAoutMax_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutMax.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtAoutMax, "AoutMax")
        txtAoutMax.Select(cursor_pos, 0)
    End Sub

    Private Sub txtAoutMin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtAoutMin.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtAoutMin.SelectionStart = proc_txt(txtAoutMin, "AoutMin", KeyAscii, txtAoutMin.SelectionStart,
                                             txtAoutMin.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtAoutMin_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutMin.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtAoutMin, "AoutMin")
        txtAoutMin.Select(cursor_pos, 0)
    End Sub

    ''' <summary>
    ''' The three break-value boxes (AoutBreak, CH2 AoutBreak, CH3 AoutBreak) share this pattern and
    ''' differ only in the entry name.
    ''' </summary>
    Private Sub txtAoutBreak_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtAoutBreak.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtAoutBreak.SelectionStart = proc_txt(txtAoutBreak, "AoutBreak", KeyAscii, txtAoutBreak.SelectionStart,
                                               txtAoutBreak.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtAoutBreak_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutBreak.Leave
        Dim cursor_pos As Integer
        cursor_pos = fix_DP(txtAoutBreak, "AoutBreak")
        txtAoutBreak.Select(cursor_pos, 0)
    End Sub

    Private Sub txtCH2AoutBreak_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtCH2AoutBreak.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCH2AoutBreak.SelectionStart = proc_txt(txtCH2AoutBreak, "CH2 AoutBreak", KeyAscii,
                                                  txtCH2AoutBreak.SelectionStart, txtCH2AoutBreak.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtCH2AoutBreak_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH2AoutBreak.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtCH2AoutBreak, "CH2 AoutBreak")
        txtCH2AoutBreak.Select(cursor_pos, 0)
    End Sub

    Private Sub txtCH3AoutBreak_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtCH3AoutBreak.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCH3AoutBreak.SelectionStart = proc_txt(txtCH3AoutBreak, "CH3 AoutBreak", KeyAscii,
                                                  txtCH3AoutBreak.SelectionStart, txtCH3AoutBreak.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtCH3AoutBreak_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH3AoutBreak.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtCH3AoutBreak, "CH3 AoutBreak")
        txtCH3AoutBreak.Select(cursor_pos, 0)
    End Sub

    ''' <summary>
    ''' The low gate keystrokes are handled as usual; its Leave handler also adjusts the high gate.
    ''' </summary>
    Private Sub txtLowGate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtLowGate.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtLowGate.SelectionStart = proc_txt(txtLowGate, "LowGate", KeyAscii, txtLowGate.SelectionStart,
                                             txtLowGate.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtLowGate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLowGate.Leave
        Dim cursor_pos As Integer
        Dim tmp_low, tmp_high As Single '7/20/11 when storing to array a down conversion from single to integer occurs
        Dim misc_index As Integer
        cursor_pos = fix_DP(txtLowGate, "LowGate")
        txtLowGate.Select(cursor_pos, 0)
        ' Empty text and a lone "-" or "." are skipped, because the text may be only partly typed.
        If txtLowGate.Text <> "" And txtLowGate.Text <> "-" And txtLowGate.Text <> "." Then
            tmp_low = CSng(txtLowGate.Text)
            tmp_high = CSng(txtHighGate.Text)
            ' The high gate is kept at least 1.0 above the low gate by raising it to low + 1.0.
            ' For example, low 50.0 and high 50.5 gives 50.0 > 49.5, so high becomes 51.0.
            If tmp_low > tmp_high - 1.0 Then
                'lowgate.text > highgate.text
                'change highgate.text to lowgate.text + 1
                tmp_high = tmp_low + 1.0
                'test highgate.text to whether it is at minimum
                misc_index = get_dataframe_index("HighGate")
                ' After being raised, the high gate is still held at or above the HighGate
                ' template minimum.
                If tmp_high < ActiveTemplate(misc_index).Minvalue Then
                    tmp_high = ActiveTemplate(misc_index).Minvalue
                End If
                ' The display is rounded to one decimal place and then parsed back, so the stored
                ' tenths match what is shown. 51.0 is stored as 510 in a four-byte Integer from
                ' BitConverter, which replaces the entry's byte array.
                txtHighGate.Text = Format(tmp_high, "##0.0")
                'New code to update array
                ActiveData(misc_index).ByteValue = BitConverter.GetBytes(CInt(CSng(txtHighGate.Text) * 10))
                ActiveData(misc_index).StrValue = txtHighGate.Text
            End If
        End If
    End Sub

    Private Sub txtHighGate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtHighGate.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtHighGate.SelectionStart = proc_txt(txtHighGate, "HighGate", keyAscii, txtHighGate.SelectionStart,
                                              txtHighGate.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Only reformats the text: raising or lowering the high gate here never changes the low gate.
    ''' </summary>
    Private Sub txtHighGate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHighGate.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtHighGate, "HighGate")
        txtHighGate.Select(cursor_pos, 0)
    End Sub

    ''' <summary>
    ''' Adjust is a plain numeric box with no cross-check against other fields.
    ''' </summary>
    Private Sub txtAdjust_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtAdjust.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtAdjust.SelectionStart = proc_txt(txtAdjust, "Adjust", KeyAscii, txtAdjust.SelectionStart,
                                            txtAdjust.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtAdjust_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjust.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtAdjust, "Adjust")
        txtAdjust.Select(cursor_pos, 0)
    End Sub

    '---constant sonic speed boxes
    Private Sub txtRTDTotal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtRTDTotal.KeyPress
        ' RTDTotal entry, one of the constant sonic speed boxes, follows the standard keystroke
        ' routing.
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtRTDTotal.SelectionStart = proc_txt(txtRTDTotal, "RTDTotal", KeyAscii, txtRTDTotal.SelectionStart,
                                              txtRTDTotal.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtRTDTotal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRTDTotal.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtRTDTotal, "RTDTotal")
        txtRTDTotal.Select(cursor_pos, 0)
    End Sub

    ''' <summary>
    ''' Channel A and channel B K-factor boxes are separate entries ("KFactor" and "CHB KFactor")
    ''' with identical handling.
    ''' </summary>
    Private Sub txtKFactor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtKFactor.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtKFactor.SelectionStart = proc_txt(txtKFactor, "KFactor", KeyAscii, txtKFactor.SelectionStart,
                                             txtKFactor.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtKFactor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKFactor.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtKFactor, "KFactor")
        txtKFactor.Select(cursor_pos, 0)
    End Sub

    Private Sub txtCHBKFactor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtCHBKFactor.KeyPress
        Dim KeyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCHBKFactor.SelectionStart = proc_txt(txtCHBKFactor, "CHB KFactor", KeyAscii, txtCHBKFactor.SelectionStart,
                                                txtCHBKFactor.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtCHBKFactor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBKFactor.Leave
        Dim cursor_pos As Integer

        cursor_pos = fix_DP(txtCHBKFactor, "CHB KFactor")
        txtCHBKFactor.Select(cursor_pos, 0)
    End Sub

#End Region

#Region "Service Page"

    ''' <summary>
    ''' None of the service handlers has a Handles clause. Each one reads a position from the
    ''' sender's Tag and adds it to the index of the group's first entry, so the group's entries
    ''' must sit next to each other in ActiveData. For example, Tag 2 addresses the entry two places
    ''' after "Array M1".
    ''' </summary>
    Public Sub srv_man_Relay_event(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmpIndex, tagIndex As Integer
        tmpIndex = get_dataframe_index("Array M1")
        tagIndex = CInt(CType(sender, RadioButton).Tag)
        ' Any non-zero byte counts as on and is switched to 0; otherwise it becomes 1. The radio
        ' button is then set to match the stored byte, not to whatever state the click gave it.
        If ActiveData(tmpIndex + tagIndex).ByteValue(0) <> 0 Then
            ActiveData(tmpIndex + tagIndex).ByteValue(0) = CByte(0)
            radRelayOnOff(tagIndex).Checked = False
        Else
            ActiveData(tmpIndex + tagIndex).ByteValue(0) = CByte(1)
            radRelayOnOff(tagIndex).Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for the digital outputs, with the group starting at "Array D1" and the
    ''' radDOOnOff buttons.
    ''' </summary>
    Public Sub srv_man_DigOut_event(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmpIndex, tagIndex As Integer
        tmpIndex = get_dataframe_index("Array D1")
        tagIndex = CInt(CType(sender, RadioButton).Tag)
        If ActiveData(tmpIndex + tagIndex).ByteValue(0) <> 0 Then
            ActiveData(tmpIndex + tagIndex).ByteValue(0) = CByte(0)
            radDOOnOff(tagIndex).Checked = False
        Else
            ActiveData(tmpIndex + tagIndex).ByteValue(0) = CByte(1)
            radDOOnOff(tagIndex).Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The selected list position is passed through FKeyMBXlate, so the stored byte is the
    ''' translated code, not the raw index.
    ''' </summary>
    Public Sub srv_user_FKey(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmpIndex, tagIndex As Integer
        tmpIndex = get_dataframe_index("Array F1")
        tagIndex = CInt(CType(sender, ComboBox).Tag)
        ActiveData(tmpIndex + tagIndex).ByteValue(0) = FKeyMBXlate(cboFKey(tagIndex).SelectedIndex)
    End Sub

    ''' <summary>
    ''' Swallowing every key means these combo boxes can only be changed by picking from the list,
    ''' which keeps the index handed to the translation functions valid. The two _kp handlers below
    ''' do the same.
    ''' </summary>
    Public Sub srv_user_FKey_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Digital input choices are translated by DigIMBXlate and stored at the "Array I1" index plus
    ''' the Tag.
    ''' </summary>
    Public Sub srv_user_DigIn(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmpIndex, tagIndex As Integer
        tmpIndex = get_dataframe_index("Array I1")
        tagIndex = CInt(CType(sender, ComboBox).Tag)
        ActiveData(tmpIndex + tagIndex).ByteValue(0) = DigIMBXlate(cboDigIn(tagIndex).SelectedIndex)
    End Sub

    Public Sub srv_user_DigIn_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Digital output choices are translated by DigOMBXlate and stored at the "Array O1" index plus
    ''' the Tag.
    ''' </summary>
    Public Sub srv_user_DigOut(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmpIndex, tagIndex As Integer
        tmpIndex = get_dataframe_index("Array O1")
        tagIndex = CInt(CType(sender, ComboBox).Tag)
        ActiveData(tmpIndex + tagIndex).ByteValue(0) = DigOMBXlate(cboDigOut(tagIndex).SelectedIndex)
    End Sub

    Public Sub srv_user_DigOut_kp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

#End Region

End Class
