' Option Compare Text makes the string tests below, such as Text = "", case-insensitive. The
' handlers keep the form's controls in step with the parameter records in ActiveData, looked up by
' parameter name through get_dataframe_index. Numeric boxes pass each keystroke to proc_txt and
' tidy the value on Leave with fix_DP. The filter boxes clamp and encode their own values. The
' combo boxes pack their choices into bits of the InputMode record. Every write updates both
' ByteValue and StrValue so the two forms of a record stay consistent.
Option Compare Text

Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' proc_txt gets the box, the parameter name, the key code and the caret start and selection
    ''' length, and returns the caret position to restore. Setting e.Handled stops the TextBox from
    ''' inserting the key itself, so any change to the text comes only through proc_txt.
    ''' </summary>
    Private Sub txtTotalConvFact_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalConvFact.KeyPress
        Dim tmpByte As Byte = Asc(e.KeyChar)

        Dim pos As Integer
        pos = proc_txt(txtTotalConvFact, "TotalConvFactor", Asc(e.KeyChar), txtTotalConvFact.SelectionStart, txtTotalConvFact.SelectionLength)
        txtTotalConvFact.SelectionStart = pos
        e.Handled = True
    End Sub
    ''' <summary>
    ''' fix_DP returns a caret index, and Select(pos, 0) puts the caret there with nothing selected.
    ''' </summary>
    Private Sub txtTotalConvFact_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalConvFact.Leave
        Dim pos As Integer
        pos = fix_DP(txtTotalConvFact, "TotalConvFactor")
        txtTotalConvFact.Select(pos, 0)
    End Sub

    ''' <summary>
    ''' Same keystroke routing as txtTotalConvFact, but it writes the separate "CHB TotalConvFactor"
    ''' parameter, so the two boxes never share a record.
    ''' </summary>
    Private Sub txtCHBTotalConvFact_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBTotalConvFact.KeyPress
        Dim tmpByte As Byte = Asc(e.KeyChar)

        Dim pos As Integer
        pos = proc_txt(txtCHBTotalConvFact, "CHB TotalConvFactor", Asc(e.KeyChar), txtCHBTotalConvFact.SelectionStart, txtCHBTotalConvFact.SelectionLength)
        txtCHBTotalConvFact.SelectionStart = pos
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Leave tidy-up for the CHB conversion factor, matching txtTotalConvFact_Leave.
    ''' </summary>
    Private Sub txtCHBTotalConvFact_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBTotalConvFact.Leave
        Dim pos As Integer
        pos = fix_DP(txtCHBTotalConvFact, "CHB TotalConvFactor")
        txtCHBTotalConvFact.Select(pos, 0)
    End Sub

    ''' <summary>
    ''' Keystroke routing for the "GTotalConvFactor" parameter.
    ''' </summary>
    Private Sub txtGTotalConvFact_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGTotalConvFact.KeyPress
        Dim tmpByte As Byte = Asc(e.KeyChar)

        Dim pos As Integer
        pos = proc_txt(txtGTotalConvFact, "GTotalConvFactor", Asc(e.KeyChar), txtGTotalConvFact.SelectionStart, txtGTotalConvFact.SelectionLength)
        txtGTotalConvFact.SelectionStart = pos
        e.Handled = True
    End Sub
    Private Sub txtGTotalConvFact_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGTotalConvFact.Leave
        Dim pos As Integer
        pos = fix_DP(txtGTotalConvFact, "GTotalConvFactor")
        txtGTotalConvFact.Select(pos, 0)
    End Sub

    ''' <summary>
    ''' Keystroke routing for the "CHB GTotalConvFactor" parameter.
    ''' </summary>
    Private Sub txtCHBGTotalConvFact_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBGTotalConvFact.KeyPress
        Dim tmpByte As Byte = Asc(e.KeyChar)

        Dim pos As Integer
        pos = proc_txt(txtCHBGTotalConvFact, "CHB GTotalConvFactor", Asc(e.KeyChar), txtCHBGTotalConvFact.SelectionStart, txtCHBGTotalConvFact.SelectionLength)
        txtCHBGTotalConvFact.SelectionStart = pos
        e.Handled = True
    End Sub
    Private Sub txtCHBGTotalConvFact_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBGTotalConvFact.Leave
        Dim pos As Integer
        pos = fix_DP(txtCHBGTotalConvFact, "CHB GTotalConvFactor")
        txtCHBGTotalConvFact.Select(pos, 0)
    End Sub

    ''' <summary>
    ''' The delay boxes follow the conversion-factor pattern, keyed to the "TotalResetDelay" family
    ''' of parameter names.
    ''' </summary>
    Private Sub txtTotalDelay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalDelay.KeyPress
        Dim tmpByte As Byte = Asc(e.KeyChar)

        Dim pos As Integer
        pos = proc_txt(txtTotalDelay, "TotalResetDelay", Asc(e.KeyChar), txtTotalDelay.SelectionStart, txtTotalDelay.SelectionLength)
        txtTotalDelay.SelectionStart = pos
        e.Handled = True
    End Sub
    Private Sub txtTotalDelay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalDelay.Leave
        Dim pos As Integer
        pos = fix_DP(txtTotalDelay, "TotalResetDelay")
        txtTotalDelay.Select(pos, 0)
    End Sub

    Private Sub txtCHBTotalDelay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBTotalDelay.KeyPress
        Dim tmpByte As Byte = Asc(e.KeyChar)

        Dim pos As Integer
        pos = proc_txt(txtCHBTotalDelay, "CHB TotalResetDelay", Asc(e.KeyChar), txtCHBTotalDelay.SelectionStart, txtCHBTotalDelay.SelectionLength)
        txtCHBTotalDelay.SelectionStart = pos
        e.Handled = True
    End Sub
    Private Sub txtCHBTotalDelay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBTotalDelay.Leave
        Dim pos As Integer
        pos = fix_DP(txtCHBTotalDelay, "CHB TotalResetDelay")
        txtCHBTotalDelay.Select(pos, 0)
    End Sub

    Private Sub txtGTotalDelay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGTotalDelay.KeyPress
        Dim tmpByte As Byte = Asc(e.KeyChar)

        Dim pos As Integer
        pos = proc_txt(txtGTotalDelay, "GTotalResetDelay", Asc(e.KeyChar), txtGTotalDelay.SelectionStart, txtGTotalDelay.SelectionLength)
        txtGTotalDelay.SelectionStart = pos
        e.Handled = True
    End Sub
    Private Sub txtGTotalDelay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGTotalDelay.Leave
        Dim pos As Integer
        pos = fix_DP(txtGTotalDelay, "GTotalResetDelay")
        txtGTotalDelay.Select(pos, 0)
    End Sub

    Private Sub txtCHBGTotalDelay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBGTotalDelay.KeyPress
        Dim tmpByte As Byte = Asc(e.KeyChar)

        Dim pos As Integer
        pos = proc_txt(txtCHBGTotalDelay, "CHB GTotalResetDelay", Asc(e.KeyChar), txtCHBGTotalDelay.SelectionStart, txtCHBGTotalDelay.SelectionLength)
        txtCHBGTotalDelay.SelectionStart = pos
        e.Handled = True
    End Sub
    Private Sub txtCHBGTotalDelay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBGTotalDelay.Leave
        Dim pos As Integer
        pos = fix_DP(txtCHBGTotalDelay, "CHB GTotalResetDelay")
        txtCHBGTotalDelay.Select(pos, 0)
    End Sub

    ''' <summary>
    ''' The low nibble of InputMode byte 0 holds the sensor type code. Masking with &amp;HF0 first
    ''' keeps the high nibble, including the &amp;H80 unit flag set by cboDegC_F. For example, byte
    ''' &amp;H83 with index 5 becomes &amp;H80 Or 5 = &amp;H85.
    ''' </summary>
    Private Sub cboTCType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTCType.SelectedIndexChanged
        If NoControlFix Then Exit Sub
        Dim DFIndex As Integer
        DFIndex = get_dataframe_index("InputMode")

        ActiveData(DFIndex).ByteValue(0) = ActiveData(DFIndex).ByteValue(0) And &HF0
        ActiveData(DFIndex).ByteValue(0) = ActiveData(DFIndex).ByteValue(0) Or cboTCType.SelectedIndex
        ' StrValue is the hex text of all bytes from index 0, dash-separated. For example, bytes
        ' &H85 and &H11 give "85-11".
        ActiveData(DFIndex).StrValue = BitConverter.ToString(ActiveData(DFIndex).ByteValue, 0)
    End Sub

    Private Sub cboRTDType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRTDType.SelectedIndexChanged
        If NoControlFix Then Exit Sub
        Dim DFIndex As Integer
        DFIndex = get_dataframe_index("InputMode")

        ActiveData(DFIndex).ByteValue(0) = ActiveData(DFIndex).ByteValue(0) And &HF0
        ' RTD choices are offset by 9 so they share the same nibble as the TC codes. RTD index 0
        ' is stored as 9, and index 2 as 11 (&H0B).
        ActiveData(DFIndex).ByteValue(0) = ActiveData(DFIndex).ByteValue(0) Or (cboRTDType.SelectedIndex + 9)
        ActiveData(DFIndex).StrValue = BitConverter.ToString(ActiveData(DFIndex).ByteValue, 0)
    End Sub

    Private Sub cboNumPV2Points_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNumPV2Points.SelectedIndexChanged
        If NoControlFix Then Exit Sub
        ' A cleared selection (-1) would store a count of 1, so it is ignored.
        If cboNumPV2Points.SelectedIndex = -1 Then Exit Sub
        If NoControlFix Then Exit Sub
        Dim index As Integer
        Dim DFIndex As Integer 'looking at if this parameter is a voltage or mA type table...
        DFIndex = get_dataframe_index("InputMode")
        ' Byte 1 of InputMode equal to &H11 picks the mA count record. Any other value picks the
        ' voltage count record.
        If ActiveData(DFIndex).ByteValue(1) = &H11 Then
            index = get_dataframe_index("PV2ScaleMACount")
        Else
            index = get_dataframe_index("PV2ScaleVCount")
        End If

        ' The list starts at two points, so the stored count is SelectedIndex + 2. Clearing byte 1
        ' leaves the count as a plain 16-bit value, for example index 3 gives bytes 05 00.
        ActiveData(index).ByteValue(0) = cboNumPV2Points.SelectedIndex + 2
        ActiveData(index).ByteValue(1) = 0
        ActiveData(index).StrValue = cboNumPV2Points.Text

        ' init_scales is called only after the new count is stored, so it reads the updated value.
        init_scales()
    End Sub

    Private Sub cboNumPriPoints_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNumPriPoints.SelectedIndexChanged
        If NoControlFix Then Exit Sub
        If cboNumPriPoints.SelectedIndex = -1 Then Exit Sub
        If NoControlFix Then Exit Sub
        Dim index As Integer
        Dim DFIndex As Integer
        DFIndex = get_dataframe_index("InputMode")
        If ActiveData(DFIndex).ByteValue(1) = &H11 Then
            index = get_dataframe_index("PriScaleMACount")
        Else
            index = get_dataframe_index("PriScaleVCount")
        End If

        ActiveData(index).ByteValue(0) = cboNumPriPoints.SelectedIndex + 2
        ActiveData(index).ByteValue(1) = 0
        ActiveData(index).StrValue = cboNumPriPoints.Text

        ' Called after the count is written, as in the PV2 handler.
        init_scales()
    End Sub

    Private Sub cboDegC_F_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDegC_F.SelectedIndexChanged
        If NoControlFix Then Exit Sub

        Dim index As Integer
        Dim DFIndex As Integer
        Dim tmpSingle As Single

        index = get_dataframe_index("Adjust")
        DFIndex = get_dataframe_index("InputMode")
        'only adjust the Adjust parameter when the user changes it.  If the user hasn't, don't adjust it.
        If (((cboDegC_F.SelectedIndex = 1) And ((ActiveData(DFIndex).ByteValue(0) And &H80) = 0)) Or ((cboDegC_F.SelectedIndex = 0) And ((ActiveData(DFIndex).ByteValue(0) And &H80) <> 0))) Then
            ' The conversion runs only when the new selection disagrees with the current &H80
            ' flag. Reselecting the unit already in force therefore leaves Adjust untouched. Only
            ' the 1.8 ratio is applied, with no 32-degree shift.
            If cboDegC_F.SelectedIndex = 1 Then 'Changing to degF from degC so convert degC to degF
                tmpSingle = BitConverter.ToInt16(ActiveData(index).ByteValue, 0)
                ' Example: a raw value of 25 (shown as 2.5) becomes 45, shown as 4.5.
                tmpSingle = tmpSingle * 1.8
            Else 'Changing to degC from degF so convert degF to degC
                tmpSingle = BitConverter.ToInt16(ActiveData(index).ByteValue, 0)
                ' Example: a raw value of 45 becomes 25. A raw value of 7 gives 3.888, which CInt
                ' rounds to 4.
                tmpSingle = tmpSingle / 1.8
            End If
            ' GetBytes(CInt) produces four bytes. Every read here uses ToInt16, so only the first
            ' two bytes carry the value.
            ActiveData(index).ByteValue = BitConverter.GetBytes(CInt(tmpSingle))
            ActiveData(index).StrValue = BitConverter.ToInt16(ActiveData(index).ByteValue, 0)
            ' The display uses the unrounded Single, so 3.888 shows as "0.4", matching the rounded
            ' stored 4.
            txtAdjust.Text = Format(tmpSingle / 10.0, "#0.0")
        End If

        ' The flag is updated only after the comparison above, because that test needs the old
        ' flag. Setting it first would make the conversion never run.
        If cboDegC_F.SelectedIndex = 1 Then
            ActiveData(DFIndex).ByteValue(0) = ActiveData(DFIndex).ByteValue(0) Or &H80
        Else
            ActiveData(DFIndex).ByteValue(0) = ActiveData(DFIndex).ByteValue(0) And &H7F
        End If
        ' Refreshes the hex StrValue after the flag change, as in the type handlers.
        ActiveData(DFIndex).StrValue = BitConverter.ToString(ActiveData(DFIndex).ByteValue, 0)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Pulse meters store the shown filter value plus 200, with the shown value capped at 50. Other
    ''' meters store the value directly, clamped to 0..199. Every key is marked handled at the end,
    ''' so the box shows only text the code sets.
    ''' </summary>
    Private Sub txtFilterValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFilterValue.KeyPress
        Dim tmpByte As Byte = Asc(e.KeyChar)

        Dim index, pos As Integer
        index = get_dataframe_index("FilterValue")
        ' Keys.Enter is 13, compared against the key's character code.
        If tmpByte = Keys.Enter Then  'Enter key
            'convert any leading zeros, then a zero is OFF (setup value = 0).
            If MeterType_PULSE() Then
                ' On pulse meters, blank, 0 or 1 are forced to the minimum of 2, stored as 202.
                If (txtFilterValue.Text = "") Or (txtFilterValue.Text = "0") Or (txtFilterValue.Text = "1") Then
                    txtFilterValue.Text = "2"
                    ActiveData(index).ByteValue = BitConverter.GetBytes(202)
                    ActiveData(index).StrValue = "202"
                End If
            Else
                If txtFilterValue.Text = "" Then
                    ' CInt raises an error if the template default is not numeric.
                    txtFilterValue.Text = ActiveTemplate(index).DefaultValue 'user leaves it blank and hits the enter key
                    ActiveData(index).ByteValue = BitConverter.GetBytes(CInt(txtFilterValue.Text))
                    ActiveData(index).StrValue = txtFilterValue.Text
                ElseIf txtFilterValue.Text = "1" Then
                    txtFilterValue.Text = "0"
                    ActiveData(index).ByteValue = BitConverter.GetBytes(0)
                    ActiveData(index).StrValue = 0
                End If
            End If
        ElseIf (tmpByte <> 45) AndAlso Not radHighSpeed.Checked Then
            'if hi speed check box has been selected then don't process textbox entries
            pos = chk_limits_2(txtFilterValue, "FilterValue", tmpByte)
            txtFilterValue.Select(pos, 0)
            ' A lone "-" or an empty box is skipped so CInt is not given text it cannot convert.
            If (txtFilterValue.Text <> "") And (txtFilterValue.Text <> "-") Then
                pos = 0
                ' pos is reused as the numeric value here, then reused again as a caret index
                ' below.
                pos = CInt(txtFilterValue.Text)
                If MeterType_PULSE() Then
                    ' There is no lower bound on this path; values below 2 are only corrected by
                    ' Enter or Leave. Example: typing 75 is capped to 50, shown as "50" and stored
                    ' as 250.
                    If pos > 50 Then pos = 50
                    txtFilterValue.Text = pos
                    pos = pos + 200
                    ActiveData(index).ByteValue = BitConverter.GetBytes(pos)
                    ActiveData(index).StrValue = pos
                Else
                    ' Example: 250 is clamped to 199, and -3 to 0.
                    If (pos < 0) Then
                        pos = 0
                    ElseIf (pos > 199) Then
                        pos = 199
                    End If
                    txtFilterValue.Text = pos
                    ActiveData(index).ByteValue = BitConverter.GetBytes(pos)
                    ActiveData(index).StrValue = pos
                End If
                ' The text was rewritten, so the caret is moved to the end.
                pos = Len(txtFilterValue.Text)
                txtFilterValue.Select(pos, 0)
            End If
        End If
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Applies the same corrections as the Enter branch, so leaving the box has the same effect as
    ''' pressing Enter. The early Exit Sub returns end the handler once a correction is made.
    ''' </summary>
    Private Sub txtFilterValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilterValue.Leave
        Dim index As Integer
        index = MVUtilities.get_dataframe_index("FilterValue")
        If MVUtilities_2.MeterType_PULSE() Then
            If (txtFilterValue.Text = "") Or (txtFilterValue.Text = "0") Or (txtFilterValue.Text = "1") Then
                txtFilterValue.Text = "2"
                ActiveData(index).ByteValue = BitConverter.GetBytes(202)
                ActiveData(index).StrValue = "202"
                Exit Sub
            End If
        Else
            If txtFilterValue.Text = "" Then
                txtFilterValue.Text = ActiveTemplate(index).DefaultValue 'user leaves it blank and hits the enter key
                ActiveData(index).ByteValue = BitConverter.GetBytes(CInt(txtFilterValue.Text))
                ActiveData(index).StrValue = txtFilterValue.Text
                Exit Sub
            ElseIf txtFilterValue.Text = "1" Then
                txtFilterValue.Text = "0"
                ActiveData(index).ByteValue = BitConverter.GetBytes(0)
                ActiveData(index).StrValue = 0
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same encoding as txtFilterValue_KeyPress for the "CHB FilterValue" record. Unlike that
    ''' handler, digits are processed whatever the state of radCHBHighSpeed.
    ''' </summary>
    Private Sub txtCHBFilterValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBFilterValue.KeyPress
        Dim tmpByte As Byte = Asc(e.KeyChar)

        Dim index, pos As Integer
        index = get_dataframe_index("CHB FilterValue")
        If tmpByte = Keys.Enter Then  'Enter key
            'convert any leading zeros, then a zero is OFF (setup value = 0).
            If MeterType_PULSE() Then
                If (txtCHBFilterValue.Text = "") Or (txtCHBFilterValue.Text = "0") Or (txtCHBFilterValue.Text = "1") Then
                    txtCHBFilterValue.Text = "2"
                    ActiveData(index).ByteValue = BitConverter.GetBytes(202)
                    ActiveData(index).StrValue = "202"
                End If
            Else
                If txtCHBFilterValue.Text = "" Then
                    txtCHBFilterValue.Text = ActiveTemplate(index).DefaultValue 'user leaves it blank and hits the enter key
                    ActiveData(index).ByteValue = BitConverter.GetBytes(CInt(txtCHBFilterValue.Text))
                    ActiveData(index).StrValue = txtCHBFilterValue.Text
                ElseIf txtCHBFilterValue.Text = "1" Then
                    txtCHBFilterValue.Text = "0"
                    ActiveData(index).ByteValue = BitConverter.GetBytes(0)
                    ActiveData(index).StrValue = 0
                End If
            End If
        ElseIf tmpByte <> 45 Then
            ' As in the main filter box, chk_limits_2 returns the caret index and the box is
            ' re-parsed only when it holds more than "-".
            pos = chk_limits_2(txtCHBFilterValue, "CHB FilterValue", tmpByte)
            txtCHBFilterValue.Select(pos, 0)
            If (txtCHBFilterValue.Text <> "") And (txtCHBFilterValue.Text <> "-") Then
                pos = 0
                pos = CInt(txtCHBFilterValue.Text)
                If MeterType_PULSE() Then
                    ' Pulse meters cap the shown value at 50 and store it plus 200, for example 10
                    ' is stored as 210.
                    If pos > 50 Then pos = 50
                    txtCHBFilterValue.Text = pos
                    pos = pos + 200
                    ActiveData(index).ByteValue = BitConverter.GetBytes(pos)
                    ActiveData(index).StrValue = pos
                Else
                    If (pos < 0) Then
                        pos = 0
                    ElseIf (pos > 199) Then
                        pos = 199
                    End If
                    txtCHBFilterValue.Text = pos
                    ActiveData(index).ByteValue = BitConverter.GetBytes(pos)
                    ActiveData(index).StrValue = pos
                End If
                pos = Len(txtCHBFilterValue.Text)
                txtCHBFilterValue.Select(pos, 0)
            End If
        End If
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Leave corrections mirror the Enter branch of txtCHBFilterValue_KeyPress: pulse minimum 2,
    ''' stored 202; blank takes the template default on other meters, and 1 becomes 0.
    ''' </summary>
    Private Sub txtCHBFilterValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBFilterValue.Leave
        Dim DFIndex As Integer

        DFIndex = get_dataframe_index("CHB FilterValue")

        If MeterType_PULSE() Then
            If (txtCHBFilterValue.Text = "") Or (txtCHBFilterValue.Text = "0") Or (txtCHBFilterValue.Text = "1") Then
                txtCHBFilterValue.Text = "2"
                ActiveData(DFIndex).ByteValue = BitConverter.GetBytes(202)
                ActiveData(DFIndex).StrValue = "202"
                Exit Sub
            End If
        Else
            If txtCHBFilterValue.Text = "" Then
                txtCHBFilterValue.Text = ActiveTemplate(DFIndex).DefaultValue 'user leaves it blank and hits the enter key
                ActiveData(DFIndex).ByteValue = BitConverter.GetBytes(CInt(txtCHBFilterValue.Text))
                ActiveData(DFIndex).StrValue = txtCHBFilterValue.Text
                Exit Sub
            ElseIf txtCHBFilterValue.Text = "1" Then
                txtCHBFilterValue.Text = "0"
                ActiveData(DFIndex).ByteValue = BitConverter.GetBytes(0)
                ActiveData(DFIndex).StrValue = 0
                Exit Sub
            End If
        End If
    End Sub

    Private Sub radHighSpeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radHighSpeed.Click
        Dim index As Integer
        index = get_dataframe_index("FilterValue")
        ' This runs for every meter type. The remaining logic applies only to pulse meters.
        chk_limits_2(txtFilterValue, "FilterValue", 32) '32 is a space - filtervalue cannot be blank

        If MeterType_PULSE() Then
            ' The handler sets Checked itself from the state it reads, so each click flips the
            ' option. Turning it on stores 900 and disables the box.
            If Not radHighSpeed.Checked Then
                radHighSpeed.Checked = True
                txtFilterValue.Enabled = False
                ActiveData(index).ByteValue = BitConverter.GetBytes(900)
                ActiveData(index).StrValue = "900"
            Else
                radHighSpeed.Checked = False
                txtFilterValue.Enabled = True
                ' Turning it off re-enables the box, raises a blank or sub-2 entry to 2, and
                ' stores the value plus 200. For example, "5" is stored as 205.
                If txtFilterValue.Text = "" Then
                    txtFilterValue.Text = "2"
                ElseIf CInt(txtFilterValue.Text) < 2 Then
                    txtFilterValue.Text = "2"
                End If
                ' CShort + 200 is widened to Integer before GetBytes, so four bytes are stored as
                ' in the KeyPress path.
                ActiveData(index).ByteValue = BitConverter.GetBytes(CShort(txtFilterValue.Text) + 200)
                ActiveData(index).StrValue = CShort(txtFilterValue.Text) + 200
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of radHighSpeed_Click for the CHB filter record and its text box.
    ''' </summary>
    Private Sub radCHBHighSpeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radCHBHighSpeed.Click
        Dim index As Integer
        index = get_dataframe_index("CHB FilterValue")
        ' As in radHighSpeed_Click, the blank check runs for every meter type.
        chk_limits_2(txtCHBFilterValue, "CHB FilterValue", 32) '32 is a space - filtervalue cannot be blank

        If MeterType_PULSE() Then
            If Not radCHBHighSpeed.Checked Then
                radCHBHighSpeed.Checked = True
                txtCHBFilterValue.Enabled = False
                ActiveData(index).ByteValue = BitConverter.GetBytes(900)
                ActiveData(index).StrValue = "900"
            Else
                radCHBHighSpeed.Checked = False
                txtCHBFilterValue.Enabled = True
                ' A blank or below-2 entry is raised to 2 before the value plus 200 is stored.
                If txtCHBFilterValue.Text = "" Then
                    txtCHBFilterValue.Text = "2"
                ElseIf CInt(txtCHBFilterValue.Text) < 2 Then
                    txtCHBFilterValue.Text = "2"
                End If
                ActiveData(index).ByteValue = BitConverter.GetBytes(CShort(txtCHBFilterValue.Text) + 200)
                ActiveData(index).StrValue = CShort(txtCHBFilterValue.Text) + 200
            End If
        End If
    End Sub
    ''' <summary>
    ''' The bypass box follows the proc_txt pattern on each key, with the "BypassValue" record.
    ''' </summary>
    Private Sub txtBypass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBypass.KeyPress
        Dim tmpByte As Byte = Asc(e.KeyChar)

        Dim pos As Integer
        pos = proc_txt(txtBypass, "BypassValue", Asc(e.KeyChar), txtBypass.SelectionStart, txtBypass.SelectionLength)
        txtBypass.SelectionStart = pos
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Leave tidy-up via fix_DP for the bypass value.
    ''' </summary>
    Private Sub txtBypass_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBypass.Leave
        Dim pos As Integer
        pos = fix_DP(txtBypass, "BypassValue")
        txtBypass.Select(pos, 0)
    End Sub

    ''' <summary>
    ''' The cutoff box follows the same proc_txt pattern, keyed to "CutoffValue".
    ''' </summary>
    Private Sub txtCutoff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCutoff.KeyPress
        Dim tmpByte As Byte = Asc(e.KeyChar)

        Dim pos As Integer
        pos = proc_txt(txtCutoff, "CutoffValue", Asc(e.KeyChar), txtCutoff.SelectionStart, txtCutoff.SelectionLength)
        txtCutoff.SelectionStart = pos
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Leave tidy-up via fix_DP for the cutoff value.
    ''' </summary>
    Private Sub txtCutoff_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCutoff.Leave
        Dim pos As Integer
        pos = fix_DP(txtCutoff, "CutoffValue")
        txtCutoff.Select(pos, 0)
    End Sub

End Class
