' Renders one configuration entry from the parallel ActiveTemplate and ActiveData arrays onto the
' configuration form and, for one preclose entry, the monitor form, choosing how to update the
' widgets by the entry's template name. place_data_on_screen takes an index into both arrays and
' reads that entry's raw bytes or string. Some branches also read neighbouring entries, or named
' entries located with get_dataframe_index. Values are converted through helpers such as
' fixUtil.fix_DP_from_data and set_cbo_index and written as text, combo selections, radio states
' and enabled flags. Some branches also write back into ActiveData or into module-level caches
' such as LastCH1AoutSrc, XmitDelay and CharTO. Because of Option Compare Text, every name test
' below is case-insensitive, both = and InStr.
Option Compare Text
Option Explicit On
Imports System.Convert
Imports System.Math
Imports Microsoft.Win32

Module MVUtilities

    ''' <summary>
    ''' placeIndex must be valid in both ActiveTemplate and ActiveData. Several branches also read
    ''' up to placeIndex+7, so entries that span several slots must be laid out consecutively. The
    ''' ElseIf tests run in order and the first match wins, so name-specific cases must stay above
    ''' the generic cbo and text fallbacks at the end.
    ''' </summary>
    Public Sub place_data_on_screen(ByVal placeIndex As Integer)
        Dim index As Integer
        Dim nameToFind As String
        Dim frameIndex As Integer
        Dim aout_byte As Byte
        Dim tempString As String
        Dim tempSingle As Single
        Dim BitVal As Integer
        Dim BitSet As Boolean

        nameToFind = "TCountDownStart"
        get_dataframe_index(nameToFind)

        ' Bitwise And of the current map revision mask with the entry's own mask. An entry that
        ' shares no bit with RegMapRev is left untouched on screen.
        If (RegMapRev And ActiveTemplate(placeIndex).RegMap) Then
            ' Skips entries whose control name begins with rad, unless the entry name contains
            ' InputMode. Also skips the listed RateDP, TotalDP and related entries entirely, so
            ' this routine never renders them.
            If (Not (InStr(ActiveTemplate(placeIndex).DispObj.Name, "rad") = 1 And (InStr(ActiveTemplate(placeIndex).Name, "InputMode") = 0))) _
                   And Not ((ActiveTemplate(placeIndex).Name = "RateDP" Or _
                                    ActiveTemplate(placeIndex).Name = "TotalDP" Or _
                                    ActiveTemplate(placeIndex).Name = "GTotalDP" Or _
                                    ActiveTemplate(placeIndex).Name = "CHB RateDP" Or _
                                    ActiveTemplate(placeIndex).Name = "CHB TotalDP" Or _
                                    ActiveTemplate(placeIndex).Name = "CHB GTotalDP" Or _
                                    ActiveTemplate(placeIndex).Name = "CHC RateDP" Or _
                                    ActiveTemplate(placeIndex).Name = "PV2DP")) Then
                ' Scale count combos are only set when the InputMode entry's second byte matches
                ' their mode: &H11 for the MA lists and &H0 for the V lists. The stored count is
                ' offset by two, so a byte of 5 selects combo index 3.
                If ((ActiveTemplate(placeIndex).Name = "PriScaleMACount") Or (ActiveTemplate(placeIndex).Name = "PV2ScaleMACount")) Then
                    nameToFind = "InputMode"
                    frameIndex = get_dataframe_index(nameToFind)
                    If (ActiveData(frameIndex).ByteValue(1) = &H11) Then
                        set_cbo_index(CType((ActiveTemplate(placeIndex).DispObj), ComboBox), CInt(ActiveData(placeIndex).ByteValue(0)) - 2)
                    End If
                ElseIf ((ActiveTemplate(placeIndex).Name = "PriScaleVCount") Or (ActiveTemplate(placeIndex).Name = "PV2ScaleVCount")) Then
                    nameToFind = "InputMode"
                    frameIndex = get_dataframe_index(nameToFind)
                    If (ActiveData(frameIndex).ByteValue(1) = &H0) Then
                        set_cbo_index(CType((ActiveTemplate(placeIndex).DispObj), ComboBox), CInt(ActiveData(placeIndex).ByteValue(0)) - 2)
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "CHB ScaleMACount") Then
                    ' Same rule for channel B, except that the mode is read from the CHB InputMode
                    ' entry.
                    nameToFind = "CHB InputMode"
                    frameIndex = get_dataframe_index(nameToFind)
                    If (ActiveData(frameIndex).ByteValue(1) = &H11) Then
                        set_cbo_index(CType((ActiveTemplate(placeIndex).DispObj), ComboBox), CInt(ActiveData(placeIndex).ByteValue(0)) - 2)
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "CHB ScaleVCount") Then
                    nameToFind = "CHB InputMode"
                    frameIndex = get_dataframe_index(nameToFind)
                    If (ActiveData(frameIndex).ByteValue(1) = &H0) Then
                        set_cbo_index(CType((ActiveTemplate(placeIndex).DispObj), ComboBox), CInt(ActiveData(placeIndex).ByteValue(0)) - 2)
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "MainDisplay") Then
                    ' Main and small display entries are both handed to update_display_list.
                    update_display_list(placeIndex)
                ElseIf (ActiveTemplate(placeIndex).Name = "SmallDisplay") Then
                    update_display_list(placeIndex)
                ElseIf (ActiveTemplate(placeIndex).Name = "DisplayIntensity") Then
                    ' Intensity is stored one-based, so a byte of 1 selects the first combo item.
                    set_cbo_index(MVConfig.cboDisplayIntensity, CInt(ActiveData(placeIndex).ByteValue(0)) - 1)
                ElseIf (ActiveTemplate(placeIndex).Name = "Function") Then
                    ' On feet-inch meters the byte is collapsed to 0 or 1, so a stored 3 still
                    ' selects index 1. Other meters use the byte directly as the index.
                    If MeterType_FEET_INCH() Then
                        If (CInt(ActiveData(placeIndex).ByteValue(0))) > 0 Then
                            set_cbo_index(MVConfig.cboFunction, 1)
                        Else
                            set_cbo_index(MVConfig.cboFunction, 0)
                        End If
                    Else
                        set_cbo_index(MVConfig.cboFunction, ActiveData(placeIndex).ByteValue(0))
                    End If
                    ' fixFunction receives the raw byte even when the combo index was collapsed
                    ' above. The channel B branch passes 2 here instead of 1.
                    fixUtil.fixFunction(ActiveData(placeIndex).ByteValue(0), 1)
                ElseIf (ActiveTemplate(placeIndex).Name = "CHB Function") Then
                    set_cbo_index(MVConfig.cboCHBFunction, ActiveData(placeIndex).ByteValue(0))
                    fixUtil.fixFunction(ActiveData(placeIndex).ByteValue(0), 2)
                ElseIf ((ActiveTemplate(placeIndex).Name = "AoutSource") Or _
                                (ActiveTemplate(placeIndex).Name = "CH2 AoutSource") Or _
                                (ActiveTemplate(placeIndex).Name = "CH3 AoutSource")) Then
                    ' Reverse lookup of the stored source code in AOutSrcXlate to find its combo
                    ' position.
                    aout_byte = ActiveData(placeIndex).ByteValue(0)
                    For index = 0 To AOutSrcXlate.Length - 1
                        If (aout_byte = AOutSrcXlate(index)) Then Exit For
                    Next
                    ' When the loop ends without Exit For, index equals AOutSrcXlate.Length. For
                    ' example, with a four-entry table and no match, index is 4 and becomes 0
                    ' here.
                    If (index = AOutSrcXlate.Length) Then index = 0
                    set_cbo_index(CType((ActiveTemplate(placeIndex).DispObj), ComboBox), index)
                    ' Stores what get_AOut_DP returns in the LastCHnAoutSrc cache for the matching
                    ' channel.
                    Select Case ActiveTemplate(placeIndex).Name

                        Case "AoutSource"
                            LastCH1AoutSrc = get_AOut_DP(placeIndex)

                        Case "CH2 AoutSource"
                            LastCH2AoutSrc = get_AOut_DP(placeIndex)

                        Case "CH3 AoutSource"
                            LastCH3AoutSrc = get_AOut_DP(placeIndex)
                    End Select

                ElseIf ((ActiveTemplate(placeIndex).Name = "InputMode") Or _
                                (ActiveTemplate(placeIndex).Name = "CHB InputMode")) Then
                    ' Input mode entries are not drawn here; they go to
                    ' SerialSupport.second_process with the receive flag. CUShort raises
                    ' OverflowException if placeIndex is negative.
                    SerialSupport.second_process(SerialSupport.XR_FLAG.REC_FLAG, CUShort(placeIndex))

                ElseIf (ActiveTemplate(placeIndex).Name = "ProcLevelMode") Then
                    If (CInt(ActiveData(placeIndex).ByteValue(0))) <> 0 Then
                        MVConfig.radLevelEnb.Checked = True
                        MVConfig.radLevelDis.Checked = False
                    Else
                        MVConfig.radLevelDis.Checked = True
                        MVConfig.radLevelEnb.Checked = False
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "TotalMode") Then
                    ' Bit 0 enables the primary total. While it is set, the process level is
                    ' forced to disabled and both level radios are locked. Clearing it only
                    ' unlocks them and leaves their checked state as it was. For example, a byte
                    ' of 3 enables both totals on a dual meter, and 2 enables only channel B.
                    If (CInt(ActiveData(placeIndex).ByteValue(0)) And &H1) Then
                        MVConfig.radTotalEnable.Checked = True
                        MVConfig.radTotalDisable.Checked = False
                        MVConfig.radLevelEnb.Checked = False
                        MVConfig.radLevelEnb.Enabled = False
                        MVConfig.radLevelDis.Checked = True
                        MVConfig.radLevelDis.Enabled = False
                    Else
                        MVConfig.radTotalDisable.Checked = True
                        MVConfig.radTotalEnable.Checked = False
                        MVConfig.radLevelEnb.Enabled = True
                        MVConfig.radLevelDis.Enabled = True
                    End If
                    ' Bit 1, the channel B total, is only examined on dual-input meters.
                    If (MeterType_DUAL() = True) Then '-------------------- Dual Input
                        If (CInt(ActiveData(placeIndex).ByteValue(0)) And &H2) Then
                            MVConfig.radCHBTotalEnable.Checked = True
                            MVConfig.radCHBTotalDisable.Checked = False
                        Else
                            MVConfig.radCHBTotalDisable.Checked = True
                            MVConfig.radCHBTotalEnable.Checked = False
                        End If
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "CalScaleMode") Then
                    ' Byte 1 holds channel B's calibration bits and byte 0 the primary's. Bit &H2
                    ' takes precedence over &H8: with &H0A both radios are cleared, the scale grid
                    ' and K-factor box are disabled and the label is shown. Otherwise &H8 selects
                    ' K-factor mode, and neither bit selects scale mode. The labels are hidden
                    ' first, so only the &H2 path leaves them visible.
                    If MeterType_DUAL() And MeterType_PULSE() Then
                        MVConfig.lblCHBMeterinUserCal.Visible = False
                        MVConfig.lblCHAMeterinUserCal.Visible = False
                        If (CInt(ActiveData(placeIndex).ByteValue(1)) And &H2) Then
                            MVConfig.radCHBSelKFactMode.Checked = False
                            MVConfig.radCHBSelScaleMode.Checked = False
                            MVConfig.dgvPV2VScale.Enabled = False
                            MVConfig.txtCHBKFactor.Enabled = False
                            MVConfig.lblCHBMeterinUserCal.Visible = True
                        ElseIf (CInt(ActiveData(placeIndex).ByteValue(1)) And &H8) Then
                            MVConfig.radCHBSelKFactMode.Checked = True
                            MVConfig.radCHBSelScaleMode.Checked = False
                        Else
                            MVConfig.radCHBSelScaleMode.Checked = True
                            MVConfig.radCHBSelKFactMode.Checked = False
                        End If
                        If (CInt(ActiveData(placeIndex).ByteValue(0)) And &H2) Then
                            MVConfig.radSelKFactMode.Checked = False
                            MVConfig.radSelScaleMode.Checked = False
                            MVConfig.dgvPriVScale.Enabled = False
                            MVConfig.txtKFactor.Enabled = False
                            MVConfig.lblCHAMeterinUserCal.Visible = True
                        ElseIf (CInt(ActiveData(placeIndex).ByteValue(0)) And &H8) Then
                            MVConfig.radSelKFactMode.Checked = True
                            MVConfig.radSelScaleMode.Checked = False
                        Else
                            MVConfig.radSelScaleMode.Checked = True
                            MVConfig.radSelKFactMode.Checked = False
                        End If
                    ElseIf MeterType_PULSE() Then
                        MVConfig.lblMeterinUserCal.Visible = False
                        If (CInt(ActiveData(placeIndex).ByteValue(0)) And &H2) Then
                            MVConfig.radSelKFactMode.Checked = False
                            MVConfig.radSelScaleMode.Checked = False
                            MVConfig.dgvPriVScale.Enabled = False
                            MVConfig.txtKFactor.Enabled = False
                            MVConfig.lblMeterinUserCal.Visible = True
                        ElseIf (CInt(ActiveData(placeIndex).ByteValue(0)) And &H8) Then
                            MVConfig.radSelKFactMode.Checked = True
                            MVConfig.radSelScaleMode.Checked = False
                        Else
                            MVConfig.radSelScaleMode.Checked = True
                            MVConfig.radSelKFactMode.Checked = False
                        End If
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "TotalUpDown") Then
                    ' The controls are first reset to count up with the countdown start box
                    ' disabled. A nonzero byte then switches both radio sets to count down and
                    ' enables the start box, but only when the meter is not a batch type.
                    MVConfig.radTotalCountUp.Checked = True
                    MVConfig.radBRTotalCountUp.Checked = True
                    MVConfig.txtTCountDownStart.Enabled = False
                    If ActiveData(placeIndex).ByteValue(0) Then
                        MVConfig.radTotalCountDown.Checked = True
                        MVConfig.radBRTotalCountDown.Checked = True
                        If Not MeterType_BATCH() Then
                            MVConfig.txtTCountDownStart.Enabled = True
                        End If
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "GTotalUpDown") Then
                    ' Unlike the total, the grand total countdown boxes are enabled on count down
                    ' whatever the meter type.
                    MVConfig.radGTotalCountUp.Checked = True
                    MVConfig.txtGTCountDownStart.Enabled = False
                    MVConfig.radBRGTotalCountUp.Checked = True
                    MVConfig.txtBRGTCountDownStart.Enabled = False
                    If ActiveData(placeIndex).ByteValue(0) Then
                        MVConfig.radGTotalCountDown.Checked = True
                        MVConfig.txtGTCountDownStart.Enabled = True
                        MVConfig.radBRGTotalCountDown.Checked = True
                        MVConfig.txtBRGTCountDownStart.Enabled = True
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "CHB TotalUpDown") Then
                    MVConfig.radCHBTotalCountUp.Checked = True
                    MVConfig.txtCHBTCountDownStart.Enabled = False
                    If ActiveData(placeIndex).ByteValue(0) Then
                        MVConfig.radCHBTotalCountDown.Checked = True
                        If Not MeterType_BATCH() Then
                            MVConfig.txtCHBTCountDownStart.Enabled = True
                        End If
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "CHB GTotalUpDown") Then
                    MVConfig.radCHBGTotalCountUp.Checked = True
                    MVConfig.txtCHBGTCountDownStart.Enabled = False
                    If ActiveData(placeIndex).ByteValue(0) Then
                        MVConfig.radCHBGTotalCountDown.Checked = True
                        MVConfig.txtCHBGTCountDownStart.Enabled = True
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "Inch cm") Then
                    ' Unchecked means inch. A nonzero byte checks the box and relabels it cm.
                    MVConfig.chkInchCm.Checked = False
                    MVConfig.chkInchCm.Text = "Inch"
                    If ActiveData(placeIndex).ByteValue(0) Then
                        MVConfig.chkInchCm.Checked = True
                        MVConfig.chkInchCm.Text = "cm"
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "CHB Inch cm") Then
                    MVConfig.chkCHBInchCm.Checked = False
                    MVConfig.chkCHBInchCm.Text = "Inch"
                    If ActiveData(placeIndex).ByteValue(0) Then
                        MVConfig.chkCHBInchCm.Checked = True
                        MVConfig.chkCHBInchCm.Text = "cm"
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "AutoZeroThreshold") Then
                    ' Besides the threshold text, this entry also drives the auto zero and bipolar
                    ' radios. Those come from the AutoZeroOnOff and BipolarMode entries, using
                    ' whatever their ActiveData slots hold at the time of this call.
                    tempString = fixUtil.fix_DP_from_data(placeIndex)
                    ActiveTemplate(placeIndex).DispObj.Text = tempString
                    nameToFind = "AutoZeroOnOff"
                    index = get_dataframe_index(nameToFind)
                    If (CInt(ActiveData(index).ByteValue(0))) <> 0 Then
                        MVConfig.radAZOn.Checked = True
                        MVConfig.radAZOff.Checked = False
                        MVConfig.txtAZThreshold.Enabled = True
                    Else
                        MVConfig.radAZOff.Checked = True
                        MVConfig.radAZOn.Checked = False
                        MVConfig.txtAZThreshold.Enabled = False
                    End If
                    nameToFind = "BipolarMode"
                    index = get_dataframe_index(nameToFind)
                    If (CInt(ActiveData(index).ByteValue(0))) <> 0 Then
                        MVConfig.radBipolar.Checked = True
                        MVConfig.radUnipolar.Checked = False
                    Else
                        MVConfig.radUnipolar.Checked = True
                        MVConfig.radBipolar.Checked = False
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "TareTypeFlag") Then
                    ' The tare byte is used directly as the combo index, and only the value 2
                    ' enables the programmed tare box.
                    set_cbo_index(MVConfig.cboTareMode, (CInt(ActiveData(placeIndex).ByteValue(0))))
                    If (CInt(ActiveData(placeIndex).ByteValue(0))) = 2 Then
                        MVConfig.txtProgTare.Enabled = True
                    Else
                        MVConfig.txtProgTare.Enabled = False
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "Units") And MeterType_STRAIN() Then
                    ' Reached only on strain meters; a Units entry on any other meter falls
                    ' through to the generic cbo or text handling below. The Custom comparison is
                    ' case-insensitive.
                    set_cbo_index(MVConfig.cboUnits, CInt(ActiveData(placeIndex).ByteValue(0)))
                    If MVConfig.cboUnits.Text = "Custom" Then
                        MVConfig.txtEngUnits.Enabled = True
                    Else
                        MVConfig.txtEngUnits.Enabled = False
                    End If
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "AoutOutput_")) Then
                    tempString = fixUtil.fix_DP_from_data(placeIndex)
                    ActiveTemplate(placeIndex).DispObj.Text = tempString
                    ' After the text is set, the named channel text box is read back into its
                    ' matching LastCHn cache.
                    Select Case ActiveTemplate(placeIndex).Name

                        Case "AoutOutput_1"
                            LastCH1AoutO1 = MVConfig.txtAoutOutput_1.Text

                        Case "AoutOutput_2"
                            LastCH1AoutO2 = MVConfig.txtAoutOutput_2.Text

                        Case "CH2 AoutOutput_1"
                            LastCH2AoutO1 = MVConfig.txtCH2AoutOutput_1.Text

                        Case "CH2 AoutOutput_2"
                            LastCH2AoutO2 = MVConfig.txtCH2AoutOutput_2.Text

                        Case "CH3 AoutOutput_1"
                            LastCH3AoutO1 = MVConfig.txtCH3AoutOutput_1.Text

                        Case "CH3 AoutOutput_2"
                            LastCH3AoutO2 = MVConfig.txtCH3AoutOutput_2.Text
                    End Select
                ElseIf (ActiveTemplate(placeIndex).Name = "AoutBreak") Then
                    ' The first two bytes are read as an Int16 in host byte order. A value above
                    ' 24000, or the option being off, resets the stored bytes to the template
                    ' default and shows Ignore. For example, &H5DC0 (24000) is kept and 24001 is
                    ' replaced. Negative values are kept whenever the option is on.
                    If (System.BitConverter.ToInt16(ActiveData(placeIndex).ByteValue, 0) > 24000) Or (Not Meter_Options(1)) Then
                        ' GetBytes of an Int16 yields two bytes, so the entry's byte array is
                        ' replaced by a two-byte one.
                        ActiveData(placeIndex).ByteValue = System.BitConverter.GetBytes(ToInt16(ActiveTemplate(placeIndex).DefaultValue))
                        ActiveTemplate(placeIndex).DispObj.Text = "Ignore"
                        ActiveTemplate(placeIndex).DispObj.Enabled = False
                        MVConfig.chkBreak.Checked = False
                    Else
                        tempString = fixUtil.fix_DP_from_data(placeIndex)
                        ActiveTemplate(placeIndex).DispObj.Text = tempString
                        ActiveTemplate(placeIndex).DispObj.Enabled = True
                        MVConfig.chkBreak.Checked = True
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "CH2 AoutBreak") Then
                    ' Same rule as AoutBreak, gated by Meter_Options(8) and driving the channel 2
                    ' checkbox.
                    If (System.BitConverter.ToInt16(ActiveData(placeIndex).ByteValue, 0) > 24000) Or (Not Meter_Options(8)) Then
                        ActiveData(placeIndex).ByteValue = System.BitConverter.GetBytes(ToInt16(ActiveTemplate(placeIndex).DefaultValue))
                        ActiveTemplate(placeIndex).DispObj.Text = "Ignore"
                        ActiveTemplate(placeIndex).DispObj.Enabled = False
                        MVConfig.chkCH2Break.Checked = False
                    Else
                        tempString = fixUtil.fix_DP_from_data(placeIndex)
                        ActiveTemplate(placeIndex).DispObj.Text = tempString
                        ActiveTemplate(placeIndex).DispObj.Enabled = True
                        MVConfig.chkCH2Break.Checked = True
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "CH3 AoutBreak") Then
                    ' Same rule again, gated by the METER_OP_AOUT_CH3 option and driving the
                    ' channel 3 checkbox.
                    If (System.BitConverter.ToInt16(ActiveData(placeIndex).ByteValue, 0) > 24000) Or (Not Meter_Options(METER_OP_AOUT_CH3)) Then
                        ActiveData(placeIndex).ByteValue = System.BitConverter.GetBytes(ToInt16(ActiveTemplate(placeIndex).DefaultValue))
                        ActiveTemplate(placeIndex).DispObj.Text = "Ignore"
                        ActiveTemplate(placeIndex).DispObj.Enabled = False
                        MVConfig.chkCh3Break.Checked = False
                    Else
                        tempString = fixUtil.fix_DP_from_data(placeIndex)
                        ActiveTemplate(placeIndex).DispObj.Text = tempString
                        ActiveTemplate(placeIndex).DispObj.Enabled = True
                        MVConfig.chkCh3Break.Checked = True
                    End If
                ElseIf ((MeterType_TEMP() = True) And ((ActiveTemplate(placeIndex).Name = "AoutDisplay_1") Or (ActiveTemplate(placeIndex).Name = "AoutDisplay_2"))) Then
                    ' Temperature meters store these values as a four-byte Single. It is formatted
                    ' through get_format_string with a first argument of 1 instead of
                    ' fix_DP_from_data.
                    tempSingle = System.BitConverter.ToSingle(ActiveData(placeIndex).ByteValue, 0)
                    tempString = get_format_string(1, tempSingle)
                    ActiveTemplate(placeIndex).DispObj.Text = tempString
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "ManualState") = 1) Then
                    ' Entries with these prefixes are drawn by MVLabelChoices. The prefix must
                    ' start the name, because InStr has to return 1.
                    MVLabelChoices.set_manual_control(placeIndex)
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "Array R") = 1) Then
                    MVLabelChoices.set_relay_frames(placeIndex)
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "Preclose R") = 1) Then
                    ' Maps the entry to a txtRelPrec slot by its distance from Preclose R2.
                    ' Preclose R2 itself gives 1, and an entry two slots after it gives 3. This
                    ' relies on the preclose entries being contiguous in ActiveData.
                    frameIndex = placeIndex - (get_dataframe_index("Preclose R2") - 1)
                    ' On non-batch meters the preclose value is zeroed before display.
                    ' GetBytes(0.0) takes a Double, so it stores eight zero bytes.
                    If Not MeterType_BATCH() Then
                        ActiveData(placeIndex).StrValue = "0.0"
                        ActiveData(placeIndex).ByteValue = System.BitConverter.GetBytes(0.0)
                    End If
                    tempString = fixUtil.fix_DP_from_data(placeIndex)
                    txtRelPrec(frameIndex).Text = tempString
                    ' The formatted text is written back as the entry's string value, so StrValue
                    ' matches what the box shows.
                    ActiveData(placeIndex).StrValue = tempString
                    ' The monitor's preclose box mirrors only the entry that
                    ' MVMonitor.PrecloseIndex points at.
                    If (placeIndex = MVMonitor.PrecloseIndex) Then
                        tempString = fixUtil.fix_DP_from_data(placeIndex)
                        MVMonitor.txtMonPreCls.Text = tempString
                    End If
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "Array F") = 1) Then
                    MVLabelChoices.set_userFkey_frames(placeIndex)
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "Array I") = 1) Then
                    MVLabelChoices.set_userDigIn_frames(placeIndex)
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "Array O") = 1) Then
                    MVLabelChoices.set_userDigOut_frames(placeIndex)
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "Array M") = 1) Then
                    MVLabelChoices.set_man_Relay(placeIndex)
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "Array D") = 1) Then
                    MVLabelChoices.set_man_DigOut(placeIndex)
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "Sfwr I") = 1) Then
                    If (InStr(ActiveTemplate(placeIndex).Name, "Sfwr ID") = 1) Then
                        MVConfig.txtSfwrID.Text = "SFT" & ActiveData(placeIndex).StrValue & CChar(ActiveData(placeIndex + 1).StrValue(0))
                    End If
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "SfwrRev D") = 1) Then
                    If (InStr(ActiveTemplate(placeIndex).Name, "SfwrRev Disp") = 1) Then
                        ' Shows IntSfwrRev in thousandths, so 4500 displays as 4.500. The entry's
                        ' own data is not used.
                        MVConfig.txtSfwrRev.Text = Format(IntSfwrRev / 1000.0F, "0.000")
                    End If
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "SerNum D") = 1) Then
                    If (InStr(ActiveTemplate(placeIndex).Name, "SerNum Disp") = 1) Then
                        MVConfig.txtSerNum.Text = ""
                        ' The serial number joins the strings of this entry and the seven entries
                        ' after it, eight in all. VB compares Nothing with a string as an empty
                        ' string, so both Nothing and empty strings are skipped.
                        For index = 0 To 7
                            tempString = ActiveData(placeIndex + index).StrValue
                            If (ActiveData(placeIndex + index).StrValue <> Nothing) Then
                                MVConfig.txtSerNum.Text = MVConfig.txtSerNum.Text & (ActiveData(placeIndex + index).StrValue)
                            End If
                        Next
                    End If
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "EngUnits D") = 1 Or InStr(ActiveTemplate(placeIndex).Name, "CHB EngUnits D") = 1 Or
                    InStr(ActiveTemplate(placeIndex).Name, "CHC EngUnits D") = 1 Or
                    InStr(ActiveTemplate(placeIndex).Name, "CHA TotalUnits D") = 1 Or
                    InStr(ActiveTemplate(placeIndex).Name, "CHA GTotalUnits D") = 1 Or
                    InStr(ActiveTemplate(placeIndex).Name, "CHB TotalUnits D") = 1 Or
                    InStr(ActiveTemplate(placeIndex).Name, "CHB GTotalUnits D") = 1 Or
                    InStr(ActiveTemplate(placeIndex).Name, "CustomUnits D") = 1 And
                    MeterType_STRAIN()) Then
                    ' In the test above, And binds tighter than Or, so the strain check applies
                    ' only to CustomUnits D; the other unit prefixes match on any meter. Only the
                    ' Disp entry renders. It reads one character from byte 0 of each of up to six
                    ' consecutive entries.
                    If (InStr(ActiveTemplate(placeIndex).Name, "Disp") <> 0) Then
                        tempString = ""
                        ' BitVal is reused here as the remaining display width, starting at six
                        ' positions.
                        BitVal = 6 'Max number of characters in Engineering Units
                        index = 0
                        Do
                            aout_byte = ActiveData(placeIndex + index).ByteValue(0)
                            ' Any character that valid_EU_key rejects becomes a space.
                            If (valid_EU_key(CChar(ChrW(aout_byte))) = False) Then aout_byte = 32 ' Ensure a valid key
                            ' Before revision 4500, Q is shown as q, and M, m, W and w take two
                            ' positions each: they cost an extra unit and are dropped if only one
                            ' position remains. For example, abcdeM yields abcde, since the budget
                            ' is 1 after five characters, while MMM fills all six positions.
                            If (IntSfwrRev < 4500) Then
                                If (Chr(aout_byte) = "Q") Then aout_byte = 113 'Change Q to q 22Apr2015
                                If ((Chr(aout_byte) = "M") Or (Chr(aout_byte) = "m") Or (Chr(aout_byte) = "w") Or (Chr(aout_byte) = "W")) Then
                                    If (BitVal > 1) Then
                                        tempString = tempString + Chr(aout_byte)
                                    End If
                                    BitVal = BitVal - 1
                                Else
                                    tempString = tempString + Chr(aout_byte)
                                End If
                            Else
                                tempString = tempString + Chr(aout_byte)
                            End If
                            BitVal = BitVal - 1
                            ' The loop stops when the width budget is spent or after six entries,
                            ' whichever comes first.
                            If (BitVal <= 0) Then Exit Do
                            index = index + 1
                        Loop While index <= 5
                        ' Custom units on strain meters go to txtEngUnits; every other unit entry
                        ' writes to its own display control.
                        If (InStr(ActiveTemplate(placeIndex).Name, "Custom") = 1 And MeterType_STRAIN()) Then
                            MVConfig.txtEngUnits.Text = (tempString)
                        Else
                            ActiveTemplate(placeIndex).DispObj.Text = (tempString)
                        End If

                    End If
                ElseIf (InStr(ActiveTemplate(placeIndex).Name, "Pri MA D") = 1 Or
                        InStr(ActiveTemplate(placeIndex).Name, "Pri MA I") = 1 Or
                        InStr(ActiveTemplate(placeIndex).Name, "Pri V D") = 1 Or
                        InStr(ActiveTemplate(placeIndex).Name, "Pri V I") = 1 Or
                        InStr(ActiveTemplate(placeIndex).Name, "Pri P D") = 1 Or
                        InStr(ActiveTemplate(placeIndex).Name, "Pri P I") = 1 Or
                        InStr(ActiveTemplate(placeIndex).Name, "PV2 MA D") = 1 Or
                        InStr(ActiveTemplate(placeIndex).Name, "PV2 MA I") = 1 Or
                        InStr(ActiveTemplate(placeIndex).Name, "PV2 V D") = 1 Or
                        InStr(ActiveTemplate(placeIndex).Name, "PV2 V I") = 1 Or
                        InStr(ActiveTemplate(placeIndex).Name, "CHB MA D") = 1 Or
                        InStr(ActiveTemplate(placeIndex).Name, "CHB MA I") = 1 Or
                        InStr(ActiveTemplate(placeIndex).Name, "CHB V D") = 1 Or
                        InStr(ActiveTemplate(placeIndex).Name, "CHB V I") = 1) Then
                    ' In each scale table, only the Disp1 entry calls init_scales. The other
                    ' entries of the table are absorbed here and draw nothing themselves.
                    If (ActiveTemplate(placeIndex).Name = "Pri MA Disp1" _
                            Or ActiveTemplate(placeIndex).Name = "Pri V Disp1" _
                            Or ActiveTemplate(placeIndex).Name = "PV2 MA Disp1" _
                            Or ActiveTemplate(placeIndex).Name = "PV2 V Disp1" _
                            Or ActiveTemplate(placeIndex).Name = "CHB MA Disp1" _
                            Or ActiveTemplate(placeIndex).Name = "CHB V Disp1" _
                            Or ActiveTemplate(placeIndex).Name = "Pri P Disp1") Then
                        init_scales()
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "FilterValue" Or ActiveTemplate(placeIndex).Name = "CHB FilterValue") Then
                    ' CInt needs StrValue to be numeric. On pulse meters the stored code is
                    ' decoded: 900 shows 0, disables the box and marks high speed. Codes 202 to
                    ' 250 show the value less 200, so 215 shows 15. Any other code keeps the
                    ' existing text and just enables the box. Other meter types show the value as
                    ' stored.
                    BitVal = CInt(ActiveData(placeIndex).StrValue)
                    BitSet = False
                    If MeterType_PULSE() Then
                        If (BitVal = 900) Then
                            ActiveTemplate(placeIndex).DispObj.Text = CStr(0)
                            ActiveTemplate(placeIndex).DispObj.Enabled = False 'disable filter
                            BitSet = True
                        ElseIf (BitVal >= 202 And BitVal <= 250) Then
                            ActiveTemplate(placeIndex).DispObj.Text = CStr(BitVal - 200)
                            ActiveTemplate(placeIndex).DispObj.Enabled = True
                        Else
                            ActiveTemplate(placeIndex).DispObj.Enabled = True
                        End If
                    Else
                        ActiveTemplate(placeIndex).DispObj.Text = CStr(BitVal)
                    End If

                    ' BitSet is true only for the pulse code 900, so the high speed radio is
                    ' cleared in every other case.
                    If (ActiveTemplate(placeIndex).Name = "CHB FilterValue") Then
                        MVConfig.radCHBHighSpeed.Checked = BitSet
                    Else
                        MVConfig.radHighSpeed.Checked = BitSet
                    End If
                ElseIf (ActiveTemplate(placeIndex).Name = "Xmit Delay") Then
                    tempString = fixUtil.fix_DP_from_data(placeIndex)
                    ActiveTemplate(placeIndex).DispObj.Text = tempString
                    ' Xmit Delay and Char TO also cache their first raw byte, 0 to 255, in
                    ' module-level variables.
                    XmitDelay = ActiveData(placeIndex).ByteValue(0)
                ElseIf (ActiveTemplate(placeIndex).Name = "Char TO") Then
                    tempString = fixUtil.fix_DP_from_data(placeIndex)
                    ActiveTemplate(placeIndex).DispObj.Text = tempString
                    CharTO = ActiveData(placeIndex).ByteValue(0)
                ElseIf (ActiveTemplate(placeIndex).Name = "GTCountDownStart") Then
                    tempString = fixUtil.fix_DP_from_data(placeIndex)
                    ActiveTemplate(placeIndex).DispObj.Text = tempString
                    ' GTCountDownStart and TotalResetDelay each copy the same formatted text into
                    ' a second BR text box.
                    MVConfig.txtBRGTCountDownStart.Text = tempString
                ElseIf (ActiveTemplate(placeIndex).Name = "TotalResetDelay") Then
                    tempString = fixUtil.fix_DP_from_data(placeIndex)
                    ActiveTemplate(placeIndex).DispObj.Text = tempString
                    MVConfig.txtBRTotalResetDelay.Text = tempString
                ElseIf (ActiveTemplate(placeIndex).Name = "TotalResetMode") Then
                    set_cbo_index(CType(ActiveTemplate(placeIndex).DispObj, ComboBox), CInt(ActiveData(placeIndex).ByteValue(0)))
                    ' Zero means automatic reset and enables the delay box; any other value
                    ' selects manual reset and disables it.
                    If (CInt(ActiveData(placeIndex).ByteValue(0))) = 0 Then
                        MVConfig.radBRTotalResetAuto.Checked = True
                        MVConfig.txtBRTotalResetDelay.Enabled = True
                    Else
                        MVConfig.radBRTotalResetManual.Checked = True
                        MVConfig.txtBRTotalResetDelay.Enabled = False
                    End If
                ElseIf (InStr(ActiveTemplate(placeIndex).DispObj.Name, "cbo") = 1) Then
                    set_cbo_index(CType((ActiveTemplate(placeIndex).DispObj), ComboBox), CInt(ActiveData(placeIndex).ByteValue(0)))
                Else
                    tempString = fixUtil.fix_DP_from_data(placeIndex)
                    ActiveTemplate(placeIndex).DispObj.Text = tempString
                End If
            End If
        End If
    End Sub
End Module
