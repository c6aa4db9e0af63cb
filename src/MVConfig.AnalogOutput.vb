' Event handlers for the configuration form copy the user's combo box, check box and text box
' edits into ActiveData records, each found by field name through get_dataframe_index. A record
' gets the selection in byte 0 (raw, offset or translated), zero in byte 1, and a display string
' in StrValue. The decimal-point and analog-output source handlers remember the previous setting
' in Last* fields and hand it to fix_DP_changed or adjust_DP, so dependent values can be reworked;
' those handlers return early while NoControlFix is set. Analog text boxes send every keystroke
' through proc_txt and are reformatted by fix_DP when focus leaves.
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.Windows.Forms
Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

#Region "Process Changes on Combo boxes"
    ''' <summary>
    ''' Keeps the "CHB TotalDP" record and the LastCHBTotalDP cache in step with the combo, then
    ''' calls fix_DP_changed with code 17 and the previous setting. When ChangeFromMonitor is set,
    ''' the handler does not write the record, so the previous setting is taken from the cache
    ''' instead of from ActiveData.
    ''' </summary>
    Private Sub cboCHBTotalDP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCHBTotalDP.SelectedIndexChanged
        Dim dataidx As Integer
        Dim lastvalue As Byte

        '========================================================================
        ' check for combo initialization

        If NoControlFix Then Exit Sub
        ' The lookup comes after the NoControlFix exit, so nothing is read or written while that
        ' flag is set.
        dataidx = get_dataframe_index("CHB TotalDP")
        '========================================================================
        ' process the change

        If Not (ChangeFromMonitor) Then
            ' The old byte must be read before it is overwritten below, because fix_DP_changed
            ' needs the setting that was in force before this change.
            lastvalue = ActiveData(dataidx).ByteValue(0)
            ActiveData(dataidx).ByteValue(0) = cboCHBTotalDP.SelectedIndex
            ' Byte 1 is cleared so the two bytes together carry only the selected index.
            ActiveData(dataidx).ByteValue(1) = 0
            ActiveData(dataidx).StrValue = cboCHBTotalDP.Text
        Else
            lastvalue = LastCHBTotalDP
        End If

        ' The cache is refreshed only after lastvalue has been taken; a later change flagged
        ' ChangeFromMonitor then sees this value as the previous one.
        LastCHBTotalDP = ActiveData(dataidx).ByteValue(0)
        ' Each DP handler passes its own fixed code (17 here, 8 and 18 in the grand total
        ' handlers, 6 for rate) together with the value from before the change.
        fix_DP_changed(17, lastvalue)
    End Sub

    ''' <summary>
    ''' Same pattern as the CHB TotalDP handler for the "GTotalDP" record, using the LastCHAGTotalDP
    ''' cache and code 8.
    ''' </summary>
    Private Sub cboGrandTotalDP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGrandTotalDP.SelectedIndexChanged
        Dim dataidx As Integer
        Dim lastvalue As Byte

        '========================================================================
        ' check for combo initialization
        If NoControlFix Then Exit Sub
        dataidx = get_dataframe_index("GTotalDP")
        '========================================================================
        ' process the change

        If Not (ChangeFromMonitor) Then
            ' Only the user path reads the previous value from the record; the monitor path uses
            ' the cache.
            lastvalue = ActiveData(dataidx).ByteValue(0)
            ActiveData(dataidx).ByteValue(0) = cboGrandTotalDP.SelectedIndex
            ActiveData(dataidx).ByteValue(1) = 0
            ActiveData(dataidx).StrValue = cboGrandTotalDP.Text
        Else
            lastvalue = LastCHAGTotalDP
        End If

        ' Updated after lastvalue is set, so the cache never hides the value being replaced.
        LastCHAGTotalDP = ActiveData(dataidx).ByteValue(0)
        fix_DP_changed(8, lastvalue)
    End Sub

    ''' <summary>
    ''' Same pattern for the "CHB GTotalDP" record, using LastCHBGTotalDP and code 18.
    ''' </summary>
    Private Sub cboCHBGrandTotalDP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCHBGrandTotalDP.SelectedIndexChanged
        Dim dataidx As Integer
        Dim lastvalue As Byte

        '========================================================================
        ' check for combo initialization
        If NoControlFix Then Exit Sub
        dataidx = get_dataframe_index("CHB GTotalDP")
        '========================================================================
        ' process the change

        If Not (ChangeFromMonitor) Then
            lastvalue = ActiveData(dataidx).ByteValue(0)
            ActiveData(dataidx).ByteValue(0) = cboCHBGrandTotalDP.SelectedIndex
            ActiveData(dataidx).ByteValue(1) = 0
            ' StrValue keeps the visible combo text alongside the numeric index.
            ActiveData(dataidx).StrValue = cboCHBGrandTotalDP.Text
        Else
            lastvalue = LastCHBGTotalDP
        End If

        LastCHBGTotalDP = ActiveData(dataidx).ByteValue(0)
        fix_DP_changed(18, lastvalue)
    End Sub

    ' Rate DP is special case: indexes above 1 are offset in the meter data

    Private Sub cboTempDP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTempDP.SelectedIndexChanged
        Dim dataidx As Integer
        Dim lastvalue As Byte
        Dim newvalue As Byte

        '========================================================================
        ' check for combo initialization
        If NoControlFix Then Exit Sub
        ' Unlike the other DP handlers, this one has no ChangeFromMonitor branch and no Last*
        ' cache: the previous value always comes from the "RateDP" record itself.
        dataidx = get_dataframe_index("RateDP")
        '========================================================================
        ' process the change

        lastvalue = ActiveData(dataidx).ByteValue(0)
        ' Worked numbers: indexes 0 and 1 are stored as they are, index 2 is stored as 6 and index
        ' 3 as 7, so this combo never writes stored values 2 to 5.
        newvalue = cboTempDP.SelectedIndex
        If newvalue > 1 Then newvalue = newvalue + 4

        ActiveData(dataidx).ByteValue(0) = newvalue
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboTempDP.Text

        '========================================================================
        ' fix the data

        If lastvalue > 1 Then lastvalue = lastvalue - 6

        ' Before this call, a previous stored value above 1 has been reduced by 6, so stored 6
        ' reaches fix_DP_changed as 0 and stored 7 as 1.
        fix_DP_changed(6, lastvalue)

    End Sub

    ''' <summary>
    ''' Channel 1 analog output source: the record gets the AOutSrcXlate code for the selected row,
    ''' not the row number, and then both display-range text boxes are rescaled. adjust_DP receives
    ''' LastCH1AoutSrc, the DP derived from the source before this change, so the cache must be
    ''' refreshed only after both calls.
    ''' </summary>
    Public Sub cboAoutSource_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAoutSource.SelectedIndexChanged
        Dim dataidx As Integer
        Dim StrName As String = "AoutSource"

        '========================================================================
        ' check for combo initialization
        If NoControlFix Then Exit Sub
        dataidx = get_dataframe_index(StrName)

        ' The list position and the stored source code differ, so the translation is needed before
        ' the value reaches the record.
        ActiveData(dataidx).ByteValue(0) = AOutSrcXlate(cboAoutSource.SelectedIndex)
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboAoutSource.Text

        '========================================================================
        ' adjust field range values for meter data type for source
        ' If value changes adjust data values

        adjust_DP(txtAoutDisp_1, "AoutDisplay_1", LastCH1AoutSrc)
        ' The second display field also gets the pre-change cache value, because the cache is not
        ' updated until the next line.
        adjust_DP(txtAoutDisp_2, "AoutDisplay_2", LastCH1AoutSrc)

        ' The cache holds what get_AOut_DP derives from the record, not the raw source byte;
        ' adjust_DP compares against this on the next change.
        LastCH1AoutSrc = get_AOut_DP(dataidx)
    End Sub
    ''' <summary>
    ''' Channel 2 version of the source handler, working on the "CH2 ..." fields and the
    ''' LastCH2AoutSrc cache in the same order.
    ''' </summary>
    Public Sub cboCH2AoutSource_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCH2AoutSource.SelectedIndexChanged
        Dim dataidx As Integer
        Dim strname As String = "CH2 AoutSource"

        '========================================================================
        ' check for combo initialization
        If NoControlFix Then Exit Sub
        dataidx = get_dataframe_index(strname)

        ' AOutSrcXlate is shared by all three channels, so their combos must list sources in the
        ' same order.
        ActiveData(dataidx).ByteValue(0) = AOutSrcXlate(cboCH2AoutSource.SelectedIndex)
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboCH2AoutSource.Text

        '========================================================================
        ' adjust field range values for meter data type for source
        ' If value changes adjust data values

        adjust_DP(txtCH2AoutDisp_1, "CH2 AoutDisplay_1", LastCH2AoutSrc)
        adjust_DP(txtCH2AoutDisp_2, "CH2 AoutDisplay_2", LastCH2AoutSrc)

        LastCH2AoutSrc = get_AOut_DP(dataidx)
    End Sub

    ''' <summary>
    ''' Channel 3 version, using the "CH3 ..." fields and LastCH3AoutSrc; the adjust-then-cache
    ''' order matters here too.
    ''' </summary>
    Public Sub cboCH3AoutSource_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCH3AoutSource.SelectedIndexChanged
        Dim dataidx As Integer
        Dim strname As String = "CH3 AoutSource"

        '========================================================================
        ' check for combo initialization
        If NoControlFix Then Exit Sub
        dataidx = get_dataframe_index(strname)

        ActiveData(dataidx).ByteValue(0) = AOutSrcXlate(cboCH3AoutSource.SelectedIndex)
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboCH3AoutSource.Text

        '========================================================================
        ' adjust field range values for meter data type for source
        ' If value changes adjust data values

        adjust_DP(txtCH3AoutDisp_1, "CH3 AoutDisplay_1", LastCH3AoutSrc)
        adjust_DP(txtCH3AoutDisp_2, "CH3 AoutDisplay_2", LastCH3AoutSrc)

        LastCH3AoutSrc = get_AOut_DP(dataidx)
    End Sub

    ''' <summary>
    ''' The break check box only changes what the text box shows. Checked, it shows the stored
    ''' "AoutBreak" value formatted by fix_DP_from_data and allows editing; unchecked, it shows the
    ''' literal "Ignore" and is disabled.
    ''' </summary>
    Private Sub chkBreak_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBreak.CheckedChanged
        Dim dataidx As Integer

        '========================================================================
        ' check for combo initialization
        If NoControlFix Then Exit Sub

        '========================================================================
        ' If checked transfer data value from meter and display it
        ' else clear field. Data value does not change.
        '========================================================================

        If chkBreak.Checked Then
            ' The index is looked up only when checked, because the unchecked branch does not
            ' touch the record.
            dataidx = get_dataframe_index("AoutBreak")
            txtAoutBreak.Text = fix_DP_from_data(dataidx)
            txtAoutBreak.Enabled = True
        Else
            txtAoutBreak.Text = "Ignore"
            txtAoutBreak.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour for channel 2 with "CH2 AoutBreak" and txtCH2AoutBreak.
    ''' </summary>
    Private Sub chkCH2Break_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCH2Break.CheckedChanged
        Dim dataidx As Integer

        '========================================================================
        ' check for combo initialization
        If NoControlFix Then Exit Sub

        '========================================================================
        ' If checked transfer data value from meter and display it
        ' else clear field. Data value does not change.
        '========================================================================

        If chkCH2Break.Checked Then
            dataidx = get_dataframe_index("CH2 AoutBreak")
            txtCH2AoutBreak.Text = fix_DP_from_data(dataidx)
            txtCH2AoutBreak.Enabled = True
        Else
            txtCH2AoutBreak.Text = "Ignore"
            txtCH2AoutBreak.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour for channel 3 with "CH3 AoutBreak" and txtCH3AoutBreak.
    ''' </summary>
    Private Sub chkCh3Break_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCh3Break.CheckedChanged
        Dim dataidx As Integer

        '========================================================================
        ' check for combo initialization
        If NoControlFix Then Exit Sub

        '========================================================================
        ' If checked transfer data value from meter and display it else clear field.
        ' Data value does not change.
        '========================================================================
        If chkCh3Break.Checked Then
            dataidx = get_dataframe_index("CH3 AoutBreak")
            txtCH3AoutBreak.Text = fix_DP_from_data(dataidx)
            txtCH3AoutBreak.Enabled = True
        Else
            txtCH3AoutBreak.Text = "Ignore"
            txtCH3AoutBreak.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' This handler and the combo handlers after it have no NoControlFix check, so each writes
    ''' ActiveData whenever the index changes, including while that flag is set. Quad mode stores
    ''' the raw index.
    ''' </summary>
    Private Sub cboQuadMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboQuadMode.SelectedIndexChanged
        Dim dataidx As Integer

        dataidx = get_dataframe_index("QuadMode")
        ActiveData(dataidx).ByteValue(0) = cboQuadMode.SelectedIndex
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboQuadMode.Text
    End Sub

    Private Sub cboMainDisplay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMainDisplay.SelectedIndexChanged
        Dim dataidx As Integer

        dataidx = get_dataframe_index("MainDisplay")
        ' DisplayXlate turns the list position into the stored display code.
        ActiveData(dataidx).ByteValue(0) = DisplayXlate(cboMainDisplay.SelectedIndex)
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboMainDisplay.Text
    End Sub

    Private Sub cboSelect_8_16_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSelect_8_16.SelectedIndexChanged
        Dim dataidx As Integer

        dataidx = get_dataframe_index("FtIn_8_16")
        ActiveData(dataidx).ByteValue(0) = cboSelect_8_16.SelectedIndex
        ActiveData(dataidx).ByteValue(1) = 0
        ' StrValue gets the index as digits rather than the combo text: index 1 gives "1".
        ActiveData(dataidx).StrValue = cboSelect_8_16.SelectedIndex.ToString()
    End Sub

    Private Sub cboSmallDisplay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSmallDisplay.SelectedIndexChanged
        Dim dataidx As Integer

        dataidx = get_dataframe_index("SmallDisplay")
        ' The table depends on the meter type: feet-inch meters use SDDisplayXlate, other meters
        ' share DisplayXlate with the main display.
        If MeterType_FEET_INCH() Then
            ActiveData(dataidx).ByteValue(0) = SDDisplayXlate(cboSmallDisplay.SelectedIndex)
        Else
            ActiveData(dataidx).ByteValue(0) = DisplayXlate(cboSmallDisplay.SelectedIndex)
        End If

        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboSmallDisplay.Text
    End Sub

    Private Sub cboDisplayIntensity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDisplayIntensity.SelectedIndexChanged
        Dim dataidx As Integer

        dataidx = get_dataframe_index("DisplayIntensity")
        ' The stored value is one-based: the first item (index 0) is stored as 1 and the third as
        ' 3.
        ActiveData(dataidx).ByteValue(0) = cboDisplayIntensity.SelectedIndex + 1
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboDisplayIntensity.Text
    End Sub

#End Region
#Region "Change Processing"

    ''' <summary>
    ''' Every keystroke goes to proc_txt with the field name, the character code and the current
    ''' selection, and the returned value becomes the new caret position. Setting e.Handled stops
    ''' the TextBox from inserting the character itself, so the text changes only through proc_txt.
    ''' </summary>
    Private Sub txtAoutDisp_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAoutDisp_1.KeyPress
        Dim KeyCode As Byte = Asc(e.KeyChar)

        txtAoutDisp_1.SelectionStart = proc_txt(txtAoutDisp_1, "AoutDisplay_1", Asc(e.KeyChar), txtAoutDisp_1.SelectionStart, txtAoutDisp_1.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' On leaving, fix_DP reformats the text for "AoutDisplay_1" and returns a caret index; Select
    ''' with length 0 places the caret there with nothing selected.
    ''' </summary>
    Private Sub txtAoutDisp_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutDisp_1.Leave
        Dim strstart As Integer
        '========================================================================
        ' move text to beginning

        strstart = fix_DP(txtAoutDisp_1, "AoutDisplay_1")
        txtAoutDisp_1.Select(strstart, 0)
    End Sub

    ''' <summary>
    ''' Same keystroke routing for the second display endpoint, "AoutDisplay_2".
    ''' </summary>
    Private Sub txtAoutDisp_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAoutDisp_2.KeyPress
        Dim KeyCode As Byte = Asc(e.KeyChar)

        txtAoutDisp_2.SelectionStart = proc_txt(txtAoutDisp_2, "AoutDisplay_2", Asc(e.KeyChar), txtAoutDisp_2.SelectionStart, txtAoutDisp_2.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Display fields are reformatted on leave but, unlike the output fields, their text is not
    ''' cached.
    ''' </summary>
    Private Sub txtAoutDisp_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutDisp_2.Leave
        Dim strstart As Integer
        '========================================================================
        ' move text to beginning

        strstart = fix_DP(txtAoutDisp_2, "AoutDisplay_2")
        txtAoutDisp_2.Select(strstart, 0)
    End Sub

    ''' <summary>
    ''' Keystrokes for the first output endpoint go through proc_txt under "AoutOutput_1".
    ''' </summary>
    Private Sub txtAoutOutput_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAoutOutput_1.KeyPress
        Dim KeyCode As Byte = Asc(e.KeyChar)

        txtAoutOutput_1.SelectionStart = proc_txt(txtAoutOutput_1, "AoutOutput_1", Asc(e.KeyChar), txtAoutOutput_1.SelectionStart, txtAoutOutput_1.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Output fields also copy their text into a Last* field, and only after fix_DP runs, so the
    ''' cache holds the reformatted form.
    ''' </summary>
    Private Sub txtAoutOutput_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutOutput_1.Leave
        Dim strstart As Integer

        strstart = fix_DP(txtAoutOutput_1, "AoutOutput_1")
        txtAoutOutput_1.Select(strstart, 0)
        LastCH1AoutO1 = txtAoutOutput_1.Text
    End Sub

    Private Sub txtAoutOutput_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAoutOutput_2.KeyPress
        Dim KeyCode As Byte = Asc(e.KeyChar)

        txtAoutOutput_2.SelectionStart = proc_txt(txtAoutOutput_2, "AoutOutput_2", Asc(e.KeyChar), txtAoutOutput_2.SelectionStart, txtAoutOutput_2.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same as the first output field, caching into LastCH1AoutO2.
    ''' </summary>
    Private Sub txtAoutOutput_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoutOutput_2.Leave
        Dim strstart As Integer

        strstart = fix_DP(txtAoutOutput_2, "AoutOutput_2")
        txtAoutOutput_2.Select(strstart, 0)
        LastCH1AoutO2 = txtAoutOutput_2.Text
    End Sub

    ''' <summary>
    ''' Channel 2 display field 1 follows the same proc_txt and fix_DP pattern under "CH2
    ''' AoutDisplay_1".
    ''' </summary>
    Private Sub txtCH2AoutDisp_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH2AoutDisp_1.KeyPress
        Dim KeyCode As Byte = Asc(e.KeyChar)

        txtCH2AoutDisp_1.SelectionStart = proc_txt(txtCH2AoutDisp_1, "CH2 AoutDisplay_1", Asc(e.KeyChar), txtCH2AoutDisp_1.SelectionStart, txtCH2AoutDisp_1.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtCH2AoutDisp_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH2AoutDisp_1.Leave
        Dim strstart As Integer
        '========================================================================
        ' move text to beginning

        strstart = fix_DP(txtCH2AoutDisp_1, "CH2 AoutDisplay_1")
        txtCH2AoutDisp_1.Select(strstart, 0)
    End Sub

    ''' <summary>
    ''' Channel 2 display field 2, field name "CH2 AoutDisplay_2".
    ''' </summary>
    Private Sub txtCH2AoutDisp_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH2AoutDisp_2.KeyPress
        Dim KeyCode As Byte = Asc(e.KeyChar)

        txtCH2AoutDisp_2.SelectionStart = proc_txt(txtCH2AoutDisp_2, "CH2 AoutDisplay_2", Asc(e.KeyChar), txtCH2AoutDisp_2.SelectionStart, txtCH2AoutDisp_2.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtCH2AoutDisp_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH2AoutDisp_2.Leave
        Dim strstart As Integer

        strstart = fix_DP(txtCH2AoutDisp_2, "CH2 AoutDisplay_2")
        txtCH2AoutDisp_2.Select(strstart, 0)
    End Sub

    ''' <summary>
    ''' Channel 2 output field 1, field name "CH2 AoutOutput_1".
    ''' </summary>
    Private Sub txtCH2AoutOutput_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH2AoutOutput_1.KeyPress
        Dim KeyCode As Byte = Asc(e.KeyChar)

        txtCH2AoutOutput_1.SelectionStart = proc_txt(txtCH2AoutOutput_1, "CH2 AoutOutput_1", Asc(e.KeyChar), txtCH2AoutOutput_1.SelectionStart, txtCH2AoutOutput_1.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The text is cached in LastCH2AoutO1 only after fix_DP has reformatted it.
    ''' </summary>
    Private Sub txtCH2AoutOutput_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH2AoutOutput_1.Leave
        Dim strstart As Integer
        strstart = fix_DP(txtCH2AoutOutput_1, "CH2 AoutOutput_1")
        txtCH2AoutOutput_1.Select(strstart, 0)
        LastCH2AoutO1 = txtCH2AoutOutput_1.Text
    End Sub

    ''' <summary>
    ''' Channel 2 output field 2, field name "CH2 AoutOutput_2".
    ''' </summary>
    Private Sub txtCH2AoutOutput_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH2AoutOutput_2.KeyPress
        Dim KeyCode As Byte = Asc(e.KeyChar)

        txtCH2AoutOutput_2.SelectionStart = proc_txt(txtCH2AoutOutput_2, "CH2 AoutOutput_2", Asc(e.KeyChar), txtCH2AoutOutput_2.SelectionStart, txtCH2AoutOutput_2.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtCH2AoutOutput_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH2AoutOutput_2.Leave
        Dim strstart As Integer

        strstart = fix_DP(txtCH2AoutOutput_2, "CH2 AoutOutput_2")
        txtCH2AoutOutput_2.Select(strstart, 0)
        ' The reformatted text goes into LastCH2AoutO2.
        LastCH2AoutO2 = txtCH2AoutOutput_2.Text
    End Sub

    ''' <summary>
    ''' Channel 3 display field 1, field name "CH3 AoutDisplay_1".
    ''' </summary>
    Private Sub txtCH3AoutDisp_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH3AoutDisp_1.KeyPress
        Dim KeyCode As Byte = Asc(e.KeyChar)

        txtCH3AoutDisp_1.SelectionStart = proc_txt(txtCH3AoutDisp_1, "CH3 AoutDisplay_1", Asc(e.KeyChar), txtCH3AoutDisp_1.SelectionStart, txtCH3AoutDisp_1.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtCH3AoutDisp_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH3AoutDisp_1.Leave
        Dim strstart As Integer
        '========================================================================
        ' move text to beginning

        strstart = fix_DP(txtCH3AoutDisp_1, "CH3 AoutDisplay_1")
        txtCH3AoutDisp_1.Select(strstart, 0)
    End Sub

    ''' <summary>
    ''' Channel 3 display field 2, field name "CH3 AoutDisplay_2".
    ''' </summary>
    Private Sub txtCH3AoutDisp_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH3AoutDisp_2.KeyPress
        Dim KeyCode As Byte = Asc(e.KeyChar)

        txtCH3AoutDisp_2.SelectionStart = proc_txt(txtCH3AoutDisp_2, "CH3 AoutDisplay_2", Asc(e.KeyChar), txtCH3AoutDisp_2.SelectionStart, txtCH3AoutDisp_2.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtCH3AoutDisp_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH3AoutDisp_2.Leave
        Dim strstart As Integer

        strstart = fix_DP(txtCH3AoutDisp_2, "CH3 AoutDisplay_2")
        txtCH3AoutDisp_2.Select(strstart, 0)
    End Sub

    ''' <summary>
    ''' Channel 3 output field 1, field name "CH3 AoutOutput_1".
    ''' </summary>
    Private Sub txtCH3AoutOutput_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH3AoutOutput_1.KeyPress
        Dim KeyCode As Byte = Asc(e.KeyChar)

        txtCH3AoutOutput_1.SelectionStart = proc_txt(txtCH3AoutOutput_1, "CH3 AoutOutput_1", Asc(e.KeyChar), txtCH3AoutOutput_1.SelectionStart, txtCH3AoutOutput_1.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The text is cached in LastCH3AoutO1 after reformatting, as on the other channels.
    ''' </summary>
    Private Sub txtCH3AoutOutput_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH3AoutOutput_1.Leave
        Dim strstart As Integer
        strstart = fix_DP(txtCH3AoutOutput_1, "CH3 AoutOutput_1")
        txtCH3AoutOutput_1.Select(strstart, 0)
        LastCH3AoutO1 = txtCH3AoutOutput_1.Text
    End Sub

    ''' <summary>
    ''' Channel 3 output field 2, field name "CH3 AoutOutput_2".
    ''' </summary>
    Private Sub txtCH3AoutOutput_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH3AoutOutput_2.KeyPress
        Dim KeyCode As Byte = Asc(e.KeyChar)

        txtCH3AoutOutput_2.SelectionStart = proc_txt(txtCH3AoutOutput_2, "CH3 AoutOutput_2", Asc(e.KeyChar), txtCH3AoutOutput_2.SelectionStart, txtCH3AoutOutput_2.SelectionLength)
        e.Handled = True
    End Sub

    Private Sub txtCH3AoutOutput_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH3AoutOutput_2.Leave
        Dim strstart As Integer

        strstart = fix_DP(txtCH3AoutOutput_2, "CH3 AoutOutput_2")
        txtCH3AoutOutput_2.Select(strstart, 0)
        ' The reformatted text goes into LastCH3AoutO2.
        LastCH3AoutO2 = txtCH3AoutOutput_2.Text
    End Sub


    ''' <summary>
    ''' The manual analog output value uses the same keystroke routing under "AoutManual".
    ''' </summary>
    Private Sub txtManAout_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtManAout.KeyPress
        Dim KeyCode As Byte = Asc(e.KeyChar)

        txtManAout.SelectionStart = proc_txt(txtManAout, "AoutManual", Asc(e.KeyChar), txtManAout.SelectionStart, txtManAout.SelectionLength)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The text is reformatted and the caret placed, but no Last* copy is kept for this field.
    ''' </summary>
    Private Sub txtManAout_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtManAout.Leave
        Dim strstart As Integer

        strstart = fix_DP(txtManAout, "AoutManual")
        txtManAout.Select(strstart, 0)
    End Sub


    ''' <summary>
    ''' The time base and reset mode combos store the raw index in byte 0 and the combo text in
    ''' StrValue, with no translation, no NoControlFix check and no dependent values reworked.
    ''' </summary>
    Private Sub cboTotalTimeBase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTotalTimeBase.SelectedIndexChanged
        Dim dataidx As Integer

        dataidx = get_dataframe_index("TotalTimeBase")
        ActiveData(dataidx).ByteValue(0) = cboTotalTimeBase.SelectedIndex
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboTotalTimeBase.Text
    End Sub

    ''' <summary>
    ''' Channel B total time base, stored as the raw index under "CHB TotalTimeBase".
    ''' </summary>
    Private Sub cboCHBTotalTimeBase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCHBTotalTimeBase.SelectedIndexChanged
        Dim dataidx As Integer

        dataidx = get_dataframe_index("CHB TotalTimeBase")
        ActiveData(dataidx).ByteValue(0) = cboCHBTotalTimeBase.SelectedIndex
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboCHBTotalTimeBase.Text
    End Sub

    ''' <summary>
    ''' Grand total time base, stored as the raw index under "GTotalTimeBase".
    ''' </summary>
    Private Sub cboGTotalTimeBase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGTotalTimeBase.SelectedIndexChanged
        Dim dataidx As Integer

        dataidx = get_dataframe_index("GTotalTimeBase")
        ActiveData(dataidx).ByteValue(0) = cboGTotalTimeBase.SelectedIndex
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboGTotalTimeBase.Text
    End Sub

    ''' <summary>
    ''' Total reset mode, stored as the raw index under "TotalResetMode".
    ''' </summary>
    Private Sub cboTotalResetMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTotalResetMode.SelectedIndexChanged
        Dim dataidx As Integer

        dataidx = get_dataframe_index("TotalResetMode")
        ActiveData(dataidx).ByteValue(0) = cboTotalResetMode.SelectedIndex
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboTotalResetMode.Text
    End Sub

    ''' <summary>
    ''' Channel B total reset mode, stored as the raw index under "CHB TotalResetMode".
    ''' </summary>
    Private Sub cboCHBTotalResetMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCHBTotalResetMode.SelectedIndexChanged
        Dim dataidx As Integer

        dataidx = get_dataframe_index("CHB TotalResetMode")
        ActiveData(dataidx).ByteValue(0) = cboCHBTotalResetMode.SelectedIndex
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboCHBTotalResetMode.Text
    End Sub

    ''' <summary>
    ''' Grand total reset mode, stored as the raw index under "GTotalResetMode".
    ''' </summary>
    Private Sub cboGTotalResetMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGTotalResetMode.SelectedIndexChanged
        Dim dataidx As Integer

        dataidx = get_dataframe_index("GTotalResetMode")
        ActiveData(dataidx).ByteValue(0) = cboGTotalResetMode.SelectedIndex
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboGTotalResetMode.Text
    End Sub

    ''' <summary>
    ''' Channel B grand total reset mode, stored as the raw index under "CHB GTotalResetMode".
    ''' </summary>
    Private Sub cboCHBGTotalResetMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCHBGTotalResetMode.SelectedIndexChanged
        Dim dataidx As Integer

        dataidx = get_dataframe_index("CHB GTotalResetMode")
        ActiveData(dataidx).ByteValue(0) = cboCHBGTotalResetMode.SelectedIndex
        ActiveData(dataidx).ByteValue(1) = 0
        ActiveData(dataidx).StrValue = cboCHBGTotalResetMode.Text
    End Sub


#End Region
End Class
