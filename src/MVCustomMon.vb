' Lets the user choose which parameter, tag, unit text and colour each of three monitor display
' slots shows, plus the colour of the batch count, and applies those choices and a
' meter-type-dependent control layout to the MVMonitor form. init_cust_mon is the hub: it copies
' MVStartupState and the shared MonitorColors array into this form and onto MVMonitor, restarts
' the monitor timer, then shows, hides, enables and positions tare, batch and total reset controls
' by meter type and total mode. OK writes the edited values back into MVStartupState, saves it to
' MAStartup.bin and reruns init_cust_mon; Cancel reruns it without saving, so the fields return to
' the stored values. Load and Save move the same fields through an .mvc file via MonCustomData,
' and Load accepts a file only when its MeterTypeMask equals the current one. Option Compare Text
' makes the "None" tests and other string comparisons here case-insensitive.
Option Compare Text

Public Class MVCustomMon
    Public Sub set_custommon_tooltip()
    End Sub
    ''' <summary>
    ''' Only attaches hover hints; the values in the fields are filled by init_cust_mon, not by this
    ''' handler.
    ''' </summary>
    Private Sub MVCustomMon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        set_custommon_tooltip()
        ttpCustomMon.SetToolTip(butOK, "Save changes and exit")
        ttpCustomMon.SetToolTip(butCancel, "Exit without saving Changes")
        ttpCustomMon.SetToolTip(cboMonItem_1, "Select parameter for display 1")
        ttpCustomMon.SetToolTip(cboMonItem_2, "Select parameter for display 2")
        ttpCustomMon.SetToolTip(cboMonItem_3, "Select parameter for display 3")
        ttpCustomMon.SetToolTip(txtMonTag_1, "Enter tag for display 1")
        ttpCustomMon.SetToolTip(txtMonTag_2, "Enter tag for display 2")
        ttpCustomMon.SetToolTip(txtMonTag_3, "Enter tag for display 3")
        ttpCustomMon.SetToolTip(txtMonUnits_1, "Enter units for display 1")
        ttpCustomMon.SetToolTip(txtMonUnits_2, "Enter units for display 2")
        ttpCustomMon.SetToolTip(txtMonUnits_3, "Enter units for display 3")

    End Sub

    ''' <summary>
    ''' Pushes the stored startup state onto this form and MVMonitor and rebuilds MVMonitor's
    ''' control panels for the current meter type. With InitMode True it also refills the logging
    ''' interval list, restores the logging choices and forces logging off; OK and Cancel pass
    ''' False, so logging controls are left as they are.
    ''' </summary>
    Public Sub init_cust_mon(ByVal InitMode As Boolean)

        Dim i As Integer
        Dim data_index As Integer
        Dim total_mode As Byte
        Dim tmp_index As Integer
        Dim pc_value As Integer

        tmp_index = cboMonItem_1.SelectedIndex
        tmp_index = cboMonItem_1.Items.Count

        'Display 1 
        set_cbo_index(cboMonItem_1, MVStartupState.Items(0))
        ' Tag and units go into the edit boxes, and one colour goes to all four variants of
        ' display 1 (plain, FT, IN, Frac) and to the swatch, so they stay matched.
        txtMonTag_1.Text = MVStartupState.Tags(0)
        txtMonUnits_1.Text = MVStartupState.Units(0)
        MVMonitor.txtDisp_1.ForeColor = MonitorColors(0)
        MVMonitor.txtDisp_1FT.ForeColor = MonitorColors(0)
        MVMonitor.txtDisp_1IN.ForeColor = MonitorColors(0)
        MVMonitor.txtDisp_1Frac.ForeColor = MonitorColors(0)
        txtColor_1.BackColor = MonitorColors(0)

        ' Both branches hide txtDisp_1 and panDisp_1; the selection only decides whether the tag
        ' and unit labels are refreshed and shown. Because of Option Compare Text, "none" in any
        ' case also counts as None.
        If cboMonItem_1.Text <> "None" Then
            MVMonitor.txtDisp_1.Visible = False
            MVMonitor.panDisp_1.Visible = False
            MVMonitor.lblTag_1.Text = MVStartupState.Tags(0)
            MVMonitor.lblTag_1.Visible = True
            MVMonitor.lblUnits_1.Text = MVStartupState.Units(0)
            MVMonitor.lblUnits_1.Visible = True
        Else
            MVMonitor.txtDisp_1.Visible = False
            MVMonitor.panDisp_1.Visible = False
            MVMonitor.lblTag_1.Visible = False
            MVMonitor.lblUnits_1.Visible = False
        End If

        'Display 2
        set_cbo_index(cboMonItem_2, MVStartupState.Items(1))
        ' Same steps as display 1, using slot 1 of Tags, Units and MonitorColors.
        txtMonTag_2.Text = MVStartupState.Tags(1)
        txtMonUnits_2.Text = MVStartupState.Units(1)
        MVMonitor.txtDisp_2.ForeColor = MonitorColors(1)
        txtColor_2.BackColor = MonitorColors(1)
        MVMonitor.txtDisp_2FT.ForeColor = MonitorColors(1)
        MVMonitor.txtDisp_2IN.ForeColor = MonitorColors(1)
        MVMonitor.txtDisp_2Frac.ForeColor = MonitorColors(1)
        If cboMonItem_2.Text <> "None" Then
            MVMonitor.txtDisp_2.Visible = False
            MVMonitor.panDisp_2.Visible = False
            MVMonitor.lblTag_2.Text = MVStartupState.Tags(1)
            MVMonitor.lblTag_2.Visible = True
            MVMonitor.lblUnits_2.Text = MVStartupState.Units(1)
            MVMonitor.lblUnits_2.Visible = True
        Else
            MVMonitor.txtDisp_2.Visible = False
            MVMonitor.panDisp_2.Visible = False
            MVMonitor.lblTag_2.Visible = False
            MVMonitor.lblUnits_2.Visible = False
        End If

        'Display 3
        set_cbo_index(cboMonItem_3, MVStartupState.Items(2))
        ' Same steps as display 1, using slot 2 of Tags, Units and MonitorColors.
        txtMonTag_3.Text = MVStartupState.Tags(2)
        txtMonUnits_3.Text = MVStartupState.Units(2)
        MVMonitor.txtDisp_3.ForeColor = MonitorColors(2)
        txtColor_3.BackColor = MonitorColors(2)
        MVMonitor.txtDisp_3FT.ForeColor = MonitorColors(2)
        MVMonitor.txtDisp_3IN.ForeColor = MonitorColors(2)
        MVMonitor.txtDisp_3Frac.ForeColor = MonitorColors(2)
        If cboMonItem_3.Text <> "None" Then
            MVMonitor.txtDisp_3.Visible = False
            MVMonitor.panDisp_3.Visible = False
            MVMonitor.lblTag_3.Text = MVStartupState.Tags(2)
            MVMonitor.lblTag_3.Visible = True
            MVMonitor.lblUnits_3.Text = MVStartupState.Units(2)
            MVMonitor.lblUnits_3.Visible = True
        Else
            MVMonitor.txtDisp_3.Visible = False
            MVMonitor.panDisp_3.Visible = False
            MVMonitor.lblTag_3.Visible = False
            MVMonitor.lblUnits_3.Visible = False
        End If

        'Display Batch Count
        MVMonitor.txtBatchCount.ForeColor = MonitorColors(3)
        ' Slot 3 of MonitorColors belongs to the batch count readout and its swatch txtColor_4,
        ' which is made visible only in the batch branch below.
        txtColor_4.BackColor = MonitorColors(3)

        ' This shows the whole stored path, while the Load and Save handlers put only the file
        ' name in this box.
        txtCustomFileName.Text = MVStartupState.LastCustFileName


        'Show Meter ID in left pane
        MVMonitor.lblMeterID.Text = "Meter ID " & MVStartupState.MeterAddr

        ' Switching Enabled off and on restarts the timer's 5 ms countdown, and MonState is reset
        ' so the next tick sees MS_GET_DP.
        MVMonitor.tmrMonTimer.Enabled = False
        MVMonitor.tmrMonTimer.Interval = 5
        MVMonitor.tmrMonTimer.Enabled = True
        MVMonitor.MonState = MVMonitor.MON_STATES.MS_GET_DP

        data_index = get_dataframe_index("TotalMode")
        ' Only the low two bits of the TotalMode byte are kept, so total_mode is always 0 to 3;
        ' e.g. a byte of 6 gives 6 And 3 = 2. The dual-total branch treats 1, 2 and 3 separately,
        ' while the other branches only test for non-zero.
        total_mode = ActiveData(data_index).ByteValue(0) And 3
        ' The tare panel starts hidden; only the meter-type branches further down make it visible,
        ' so the layout block that follows just sizes and places it.
        MVMonitor.panMonTare.Visible = False

        ' Strain is tested before dual, so a meter that is both gets the strain layout. Strain and
        ' dual meters get a 115-high panel with a second tare button (Zero or Tare Ch A); the
        ' others get a 95-high panel with that button hidden. Child tops are fractions of the
        ' panel height, e.g. 0.21739... * 115 = 25 and 0.47826... * 115 = 55 for the two tare
        ' buttons, and the panel top scales with panMonDisplay's height.
        If MeterType_STRAIN() = True Then

            MVMonitor.panMonTare.Height = 115
            MVMonitor.panMonTare.Top = 0.7241379310344828 * MVMonitor.panMonDisplay.Height
            MVMonitor.chkSetTareEnb.Top = 0.391304347826087 * MVMonitor.panMonTare.Height
            ' The reset-tare tick is cleared and the tare buttons start disabled and transparent
            ' each time this runs.
            MVMonitor.chkResetTareEnb.Checked = False
            MVMonitor.chkResetTareEnb.Top = 0.782608695652174 * MVMonitor.panMonTare.Height
            MVMonitor.butSetTare.Enabled = False
            MVMonitor.butSetTare.BackColor = Color.Transparent
            MVMonitor.butSetTare.Top = 0.21739130434782608 * MVMonitor.panMonTare.Height
            MVMonitor.butSetTare.Text = "Tare"
            MVMonitor.butSetCHBTare.Text = "Zero"
            MVMonitor.butSetCHBTare.Visible = True
            MVMonitor.butSetCHBTare.Enabled = False
            MVMonitor.butSetCHBTare.BackColor = Color.Transparent
            MVMonitor.butSetCHBTare.Top = 0.4782608695652174 * MVMonitor.panMonTare.Height
            MVMonitor.butResetTare.Top = 0.7391304347826086 * MVMonitor.panMonTare.Height
            MVMonitor.butResetTare.Enabled = False

        ElseIf (MeterType_DUAL() = False) Then


            ' Single-tare layout: e.g. butSetTare at 0.26315... * 95 = 25, chkSetTareEnb at
            ' 0.31578... * 95 = 30 and butResetTare at 0.57894... * 95 = 55.
            MVMonitor.panMonTare.Height = 95
            MVMonitor.panMonTare.Top = 0.7471264367816092 * MVMonitor.panMonDisplay.Height
            MVMonitor.chkSetTareEnb.Top = 0.3157894736842105 * MVMonitor.panMonTare.Height
            MVMonitor.chkResetTareEnb.Checked = False
            MVMonitor.chkResetTareEnb.Top = 0.631578947368421 * MVMonitor.panMonTare.Height
            MVMonitor.butSetTare.Enabled = False
            MVMonitor.butSetTare.Text = "Tare"
            MVMonitor.butSetTare.BackColor = Color.Transparent
            MVMonitor.butSetTare.Top = 0.2631578947368421 * MVMonitor.panMonTare.Height
            MVMonitor.butSetCHBTare.Visible = False
            MVMonitor.butSetCHBTare.Enabled = False
            MVMonitor.butResetTare.Top = 0.5789473684210527 * MVMonitor.panMonTare.Height
            MVMonitor.butResetTare.Enabled = False

        Else

            ' Dual meters reuse the strain geometry (115 high, rows at 25, 55 and 85) but label
            ' the first button per channel.
            MVMonitor.panMonTare.Height = 115
            MVMonitor.panMonTare.Top = 0.7241379310344828 * MVMonitor.panMonDisplay.Height
            MVMonitor.chkSetTareEnb.Top = 0.391304347826087 * MVMonitor.panMonTare.Height
            MVMonitor.chkResetTareEnb.Checked = False
            MVMonitor.chkResetTareEnb.Top = 0.782608695652174 * MVMonitor.panMonTare.Height

            MVMonitor.butSetTare.Enabled = False
            MVMonitor.butSetTare.BackColor = Color.Transparent
            MVMonitor.butSetTare.Top = 0.21739130434782608 * MVMonitor.panMonTare.Height
            MVMonitor.butSetTare.Text = "Tare Ch A"
            MVMonitor.butSetCHBTare.Visible = True
            MVMonitor.butSetCHBTare.Enabled = False
            MVMonitor.butSetCHBTare.BackColor = Color.Transparent
            MVMonitor.butSetCHBTare.Top = 0.4782608695652174 * MVMonitor.panMonTare.Height
            MVMonitor.butResetTare.Top = 0.7391304347826086 * MVMonitor.panMonTare.Height
            MVMonitor.butResetTare.Enabled = False

        End If

        ' Every batch and total control is reset to hidden and disabled before the meter-type
        ' branch re-shows the ones it needs, so controls shown for an earlier meter type do not
        ' stay on screen.
        MVMonitor.panBatchCount.Visible = False
        MVMonitor.panBatchCount.Top = 0.7701149425287356 * MVMonitor.panMonDisplay.Height
        MVMonitor.panBatchControl.Visible = False
        MVMonitor.lblBatchControl.Visible = False
        MVMonitor.chkStartBatchEnb.Enabled = False
        MVMonitor.chkStartBatchEnb.Visible = False
        MVMonitor.chkStopBatchEnb.Enabled = False
        MVMonitor.chkStopBatchEnb.Visible = False
        MVMonitor.butStartBatch.Enabled = False
        MVMonitor.butStartBatch.Visible = False
        MVMonitor.butStopBatch.Enabled = False
        MVMonitor.butStopBatch.Visible = False
        MVMonitor.txtMonPreset.Enabled = False
        MVMonitor.txtMonPreset.Visible = False
        MVMonitor.txtMonPreCls.Enabled = False
        MVMonitor.txtMonPreCls.Visible = False
        MVMonitor.butPreClsSend.Enabled = False
        MVMonitor.butPreClsSend.Visible = False
        MVMonitor.lblPreCls.Enabled = False
        MVMonitor.lblPreCls.Visible = False
        MVMonitor.lblPreset.Enabled = False
        MVMonitor.lblPreset.Visible = False
        MVMonitor.chkTotalResetEnb.Enabled = False
        MVMonitor.chkTotalResetEnb.Visible = False
        MVMonitor.chkGTotalResetEnb.Enabled = False
        MVMonitor.chkGTotalResetEnb.Visible = False
        MVMonitor.butTotalReset.Enabled = False
        MVMonitor.butTotalReset.Enabled = False
        MVMonitor.butTotalReset.Visible = False
        MVMonitor.butGTotalReset.Enabled = False
        MVMonitor.butGTotalReset.Enabled = False
        MVMonitor.butGTotalReset.Visible = False
        MVMonitor.chkCHBTotalResetEnb.Enabled = False
        MVMonitor.chkCHBTotalResetEnb.Visible = False
        MVMonitor.chkCHBGTotalResetEnb.Enabled = False
        MVMonitor.chkCHBGTotalResetEnb.Visible = False
        MVMonitor.butCHBTotalReset.Enabled = False
        MVMonitor.butCHBTotalReset.Enabled = False
        MVMonitor.butCHBTotalReset.Visible = False
        MVMonitor.butCHBGTotalReset.Enabled = False
        MVMonitor.butCHBGTotalReset.Enabled = False
        MVMonitor.butCHBGTotalReset.Visible = False
        ' The dual-total branch renames these to Ch-A; restoring the plain text here keeps those
        ' labels from carrying over to other meter types.
        MVMonitor.butTotalReset.Text = "Total Reset"
        MVMonitor.butGTotalReset.Text = "GTotal Reset"
        ' The batch count swatch and cboBatchCount are shown by the batch branch only.
        txtColor_4.Visible = False
        cboBatchCount.Visible = False

        ' Branches are tested in order, so a meter matching several types takes the first: batch,
        ' strain, PV, single-channel totaliser, dual totaliser, then plain dual. A meter matching
        ' none keeps every batch, total and tare control hidden.
        If MeterType_BATCH() Then
            MVMonitor.lblBatchControl.Visible = True
            MVMonitor.lblBatchControl.Text = "Batch Control"
            MVMonitor.lblBatchControl.Top = 265
            MVMonitor.lblBatchControl.BringToFront()
            MVMonitor.panBatchControl.Visible = True
            MVMonitor.panBatchControl.Height = 205
            MVMonitor.panBatchControl.Top = 275
            MVMonitor.txtMonPreset.Visible = True
            MVMonitor.txtMonPreCls.Visible = True
            MVMonitor.butPreClsSend.Visible = True
            MVMonitor.lblPreCls.Visible = True
            MVMonitor.lblPreset.Visible = True
            MVMonitor.butStartBatch.Visible = True
            MVMonitor.butStopBatch.Visible = True
            MVMonitor.chkStartBatchEnb.Visible = True
            MVMonitor.chkStopBatchEnb.Visible = True
            MVMonitor.butTotalReset.Visible = True
            MVMonitor.butGTotalReset.Visible = True
            MVMonitor.chkTotalResetEnb.Visible = True
            MVMonitor.chkGTotalResetEnb.Visible = True
            ' pc_value counts from the "Preclose R2" entry starting at 1: if PrecloseIndex equals
            ' that entry's index the result is 1, one past it gives 2. It selects the matching
            ' preclose or set-point box on MVUtilities.
            pc_value = MVMonitor.PrecloseIndex - get_dataframe_index("Preclose R2") + 1
            ' When radPCOn(1) is checked the second entry edits a preclose value; otherwise it
            ' edits preset 2, and the label text follows.
            If MVUtilities.radPCOn(1).Checked = True Then
                MVMonitor.lblPreCls.Text = "Preclose"
                MVMonitor.txtMonPreCls.Text = MVUtilities.txtRelPrec(pc_value).Text

            Else
                MVMonitor.lblPreCls.Text = "Preset 2"
                MVMonitor.txtMonPreCls.Text = MVUtilities.txtSetPoint(pc_value).Text
            End If
            ' Three exclusive cases: batch operations enable all preset and start/stop entry plus
            ' the batch count panel; otherwise a non-zero total mode enables just the reset check
            ' boxes; otherwise a non-pulse meter gets the tare panel.
            If is_batch_ops() Then
                MVMonitor.panBatchCount.Visible = True
                MVMonitor.txtMonPreset.Enabled = True
                MVMonitor.txtMonPreCls.Enabled = True
                MVMonitor.butPreClsSend.Enabled = True
                MVMonitor.lblPreCls.Enabled = True
                MVMonitor.lblPreset.Enabled = True
                MVMonitor.chkStartBatchEnb.Enabled = True
                MVMonitor.chkStopBatchEnb.Enabled = True
                MVMonitor.chkTotalResetEnb.Enabled = True
                MVMonitor.chkGTotalResetEnb.Enabled = True
            ElseIf (total_mode <> 0) Then
                MVMonitor.chkTotalResetEnb.Enabled = True
                MVMonitor.chkGTotalResetEnb.Enabled = True

            ElseIf Not (MeterType_PULSE()) Then
                MVMonitor.panMonTare.Visible = True
            End If

            ' Each reset button is enabled whenever its check box is already ticked; that Checked
            ' state is not cleared here, unlike chkResetTareEnb above.
            If (MVMonitor.chkTotalResetEnb.Checked = True) Then
                MVMonitor.butTotalReset.Enabled = True
            End If

            If (MVMonitor.chkGTotalResetEnb.Checked = True) Then
                MVMonitor.butGTotalReset.Enabled = True
            End If

            ' Inside panBatchControl the reset rows sit at 65 and 90, each check box 5 lower than
            ' its button.
            MVMonitor.butTotalReset.Top = 65
            MVMonitor.butGTotalReset.Top = 90
            MVMonitor.chkTotalResetEnb.Top = 70
            MVMonitor.chkGTotalResetEnb.Top = 95
            txtColor_4.Visible = True
            cboBatchCount.Visible = True

        ElseIf MeterType_STRAIN() = True Then

            ' Strain meters show only the tare panel, with no batch or total controls.
            MVMonitor.panMonTare.Visible = True

        ElseIf MeterType_PV() Then

            ' PV meters show the tare panel unless MeterType_FEET_INCH is true.
            If Not MeterType_FEET_INCH() Then
                MVMonitor.panMonTare.Visible = True
            End If


        ElseIf MeterType_TOTAL() And Not MeterType_DUAL() Then

            ' Single-channel totaliser: an 80-high panel at 400 holding only the two reset rows,
            ' placed at 15 and 40 below.
            MVMonitor.lblBatchControl.Visible = True
            MVMonitor.lblBatchControl.Text = "Total / Grand Total Reset"
            MVMonitor.lblBatchControl.Top = 390
            MVMonitor.lblBatchControl.BringToFront()
            MVMonitor.panBatchControl.Visible = True
            MVMonitor.panBatchControl.Height = 80
            MVMonitor.panBatchControl.Top = 400
            MVMonitor.butTotalReset.Visible = True
            MVMonitor.butGTotalReset.Visible = True
            MVMonitor.chkTotalResetEnb.Visible = True
            MVMonitor.chkGTotalResetEnb.Visible = True
            ' Any non-zero total mode enables both reset check boxes; a zero mode on a non-pulse
            ' meter shows the tare panel instead.
            If (total_mode <> 0) Then
                MVMonitor.chkTotalResetEnb.Enabled = True
                MVMonitor.chkGTotalResetEnb.Enabled = True

            ElseIf Not (MeterType_PULSE()) Then
                MVMonitor.panMonTare.Visible = True
            End If

            If (MVMonitor.chkTotalResetEnb.Checked = True) Then
                MVMonitor.butTotalReset.Enabled = True
            End If

            If (MVMonitor.chkGTotalResetEnb.Checked = True) Then
                MVMonitor.butGTotalReset.Enabled = True
            End If

            MVMonitor.butTotalReset.Top = 15
            MVMonitor.butGTotalReset.Top = 40
            MVMonitor.chkTotalResetEnb.Top = 20
            MVMonitor.chkGTotalResetEnb.Top = 45
        ElseIf MeterType_DUAL() And MeterType_TOTAL() Then

            ' Dual totaliser: a 140-high panel at 340 with channel A rows at 15 and 40 and channel
            ' B rows at 75 and 100, all made visible but left disabled until total_mode picks
            ' which channel may be reset.
            MVMonitor.lblBatchControl.Visible = True
            MVMonitor.lblBatchControl.Text = "Total / Grand Total Reset"
            MVMonitor.lblBatchControl.Top = 330
            MVMonitor.lblBatchControl.BringToFront()
            MVMonitor.panBatchControl.Visible = True
            MVMonitor.panBatchControl.Height = 140
            MVMonitor.panBatchControl.Top = 340
            MVMonitor.butTotalReset.Text = "Ch-A Total Reset"
            MVMonitor.butGTotalReset.Text = "Ch-A GTotal Reset"
            MVMonitor.butTotalReset.Top = 15
            MVMonitor.butGTotalReset.Top = 40
            MVMonitor.chkTotalResetEnb.Top = 20
            MVMonitor.chkGTotalResetEnb.Top = 45
            MVMonitor.butCHBTotalReset.Top = 75
            MVMonitor.butCHBGTotalReset.Top = 100
            MVMonitor.chkCHBTotalResetEnb.Top = 80
            MVMonitor.chkCHBGTotalResetEnb.Top = 105

            MVMonitor.butTotalReset.Visible = True
            MVMonitor.butGTotalReset.Visible = True
            MVMonitor.chkTotalResetEnb.Visible = True
            MVMonitor.chkGTotalResetEnb.Visible = True
            MVMonitor.butCHBTotalReset.Visible = True
            MVMonitor.butCHBGTotalReset.Visible = True
            MVMonitor.chkCHBTotalResetEnb.Visible = True
            MVMonitor.chkCHBGTotalResetEnb.Visible = True
            ' 1 enables channel A resets, 2 channel B, 3 both channels with the tare panel hidden;
            ' 0 enables none and shows tare on non-pulse meters. E.g. a TotalMode byte of 7 gives
            ' 3, so all four check boxes are enabled.
            If (total_mode = 1) Then
                MVMonitor.chkTotalResetEnb.Enabled = True
                MVMonitor.chkGTotalResetEnb.Enabled = True

                If (MVMonitor.chkTotalResetEnb.Checked = True) Then
                    MVMonitor.butTotalReset.Enabled = True
                End If

                If (MVMonitor.chkGTotalResetEnb.Checked = True) Then
                    MVMonitor.butGTotalReset.Enabled = True
                End If
                If Not (MeterType_PULSE()) Then
                    MVMonitor.panMonTare.Visible = True
                End If


            ElseIf (total_mode = 2) Then

                MVMonitor.chkCHBTotalResetEnb.Enabled = True
                MVMonitor.chkCHBGTotalResetEnb.Enabled = True
                If (MVMonitor.chkCHBTotalResetEnb.Checked = True) Then
                    MVMonitor.butCHBTotalReset.Enabled = True

                End If

                If (MVMonitor.chkCHBGTotalResetEnb.Checked = True) Then
                    MVMonitor.butCHBGTotalReset.Enabled = True
                End If
                If Not (MeterType_PULSE()) Then
                    MVMonitor.panMonTare.Visible = True
                End If


            ElseIf (total_mode = 3) Then
                MVMonitor.chkTotalResetEnb.Enabled = True
                MVMonitor.chkGTotalResetEnb.Enabled = True
                MVMonitor.chkCHBTotalResetEnb.Enabled = True
                MVMonitor.chkCHBGTotalResetEnb.Enabled = True
                If (MVMonitor.chkTotalResetEnb.Checked = True) Then
                    MVMonitor.butTotalReset.Enabled = True
                End If

                If (MVMonitor.chkGTotalResetEnb.Checked = True) Then
                    MVMonitor.butGTotalReset.Enabled = True
                End If

                If (MVMonitor.chkCHBTotalResetEnb.Checked = True) Then
                    MVMonitor.butCHBTotalReset.Enabled = True
                End If

                If (MVMonitor.chkCHBGTotalResetEnb.Checked = True) Then
                    MVMonitor.butCHBGTotalReset.Enabled = True
                End If
                MVMonitor.panMonTare.Visible = False
            Else
                If Not (MeterType_PULSE()) Then
                    MVMonitor.panMonTare.Visible = True
                End If
            End If

        ElseIf MeterType_DUAL() Then
            ' Dual meters without totals show the tare panel unless MeterType_DUAL_HVI is true.
            If (MeterType_DUAL_HVI() = True) Then
                MVMonitor.panMonTare.Visible = False
            Else
                MVMonitor.panMonTare.Visible = True
            End If

        End If

        If InitMode = True Then 'If init mode, load logging parameters

            'Fill the time interval options (1-60)
            MVMonitor.cboLogInterval.Items.Clear()

            ' The items hold 1 to 60 at indexes 0 to 59, which is why LogInterval is reduced by
            ' one when restored; e.g. LogInterval 5 selects index 4, which shows 5.
            For i = 0 To 59 Step 1
                MVMonitor.cboLogInterval.Items.Add(i + 1)
            Next i

            'Restore logging state from last invocation of the program
            set_cbo_index(MVMonitor.cboLogInterval, MVStartupState.LogInterval - 1)
            ' LogUnits is stored as the combo index itself, so it is passed without adjustment.
            set_cbo_index(MVMonitor.cboLogUnits, MVStartupState.LogUnits)
            MVMonitor.LogTime = Now
            Call MVMonitor.LogTime.AddSeconds(MVMonitor.log_interval())
            ' After init, logging is stopped: Start enabled, Stop disabled, LogOn cleared and the
            ' log timer off, whatever state was saved.
            MVMonitor.butStopLog.Enabled = False
            MVMonitor.butStartLog.Enabled = True
            MVStartupState.LogOn = False
            MVMonitor.tmrLogTimer.Enabled = False
            ' InStr with vbTextCompare finds USE_DEFAULT anywhere and in any case, so a stored
            ' USE_DEFAULTS name also matches; the box then shows the fixed text instead of a path.
            If (InStr(MVStartupState.LastLogFile, "USE_DEFAULT", vbTextCompare) <> 0) Then 'This is the defaults file name
                MVMonitor.txtLogFileName.Text = "USE_DEFAULTS"

            Else 'Not default, show only the file name
                ' GetFileName drops the folder part, so only the name is shown.
                MVMonitor.txtLogFileName.Text = System.IO.Path.GetFileName(MVStartupState.LastLogFile)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Hides and disables the form, then reloads its fields and MVMonitor from MVStartupState,
    ''' which Cancel never writes, so edited selections, tags and units are dropped.
    ''' </summary>
    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Visible = False
        Enabled = False
        init_cust_mon(False)
    End Sub

    ''' <summary>
    ''' Commits the three selections, tags, units and all four colours into MVStartupState, then
    ''' writes the whole structure to MAStartup.bin in the application folder. Colours are stored as
    ''' ARGB integers, the same form the custom-file loader turns back with Color.FromArgb.
    ''' </summary>
    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click

        MVStartupState.Items(0) = cboMonItem_1.SelectedIndex
        MVStartupState.Items(1) = cboMonItem_2.SelectedIndex
        MVStartupState.Items(2) = cboMonItem_3.SelectedIndex
        MVStartupState.Tags(0) = txtMonTag_1.Text
        MVStartupState.Tags(1) = txtMonTag_2.Text
        MVStartupState.Tags(2) = txtMonTag_3.Text
        MVStartupState.Units(0) = txtMonUnits_1.Text
        MVStartupState.Units(1) = txtMonUnits_2.Text
        MVStartupState.Units(2) = txtMonUnits_3.Text

        MVStartupState.ItemColor(0) = MonitorColors(0).ToArgb()
        MVStartupState.ItemColor(1) = MonitorColors(1).ToArgb()
        MVStartupState.ItemColor(2) = MonitorColors(2).ToArgb()
        MVStartupState.ItemColor(3) = MonitorColors(3).ToArgb()

        ' File number 4 is opened, written and closed in one go, so it is free again for the next
        ' save.
        FileOpen(4, Application.StartupPath & "\" & "MAStartup.bin", OpenMode.Binary)
        FilePut(4, MVStartupState)
        FileClose(4)

        ' Rerunning init_cust_mon with False reapplies the new choices to MVMonitor without
        ' touching the logging controls.
        init_cust_mon(False)
        Visible = False
        Enabled = False
    End Sub

    Private Sub cboMonItem_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboMonItem_1.KeyPress
        ' Swallowing every typed character keeps text out of the combo, so the parameter is picked
        ' from the list; arrow keys raise KeyDown rather than KeyPress and are not blocked here.
        e.Handled = True
    End Sub

    Private Sub cboMonItem_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboMonItem_2.KeyPress
        ' Same as display 1: typed characters are discarded.
        e.Handled = True
    End Sub

    Private Sub cboMonItem_3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboMonItem_3.KeyPress
        ' Same as display 1: typed characters are discarded.
        e.Handled = True
    End Sub

    Private Sub cboMonItem_1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMonItem_1.SelectedIndexChanged

    End Sub

    Private Sub txtColor_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtColor_1.Click
        Dim success As Boolean

        ' AllowFullOpen False limits the dialog to the basic palette, and the swatch's current
        ' colour is preselected.
        ColorDialog.AllowFullOpen = False
        ColorDialog.Color = txtColor_1.BackColor

        success = (ColorDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK)
        ' On OK the shared MonitorColors slot, display 1's main box and the swatch change at once;
        ' the FT, IN and Frac boxes take the colour when init_cust_mon next runs. Cancelling the
        ' dialog changes nothing.
        If (success = True) Then
            MonitorColors(0) = ColorDialog.Color
            MVMonitor.txtDisp_1.ForeColor = ColorDialog.Color
            txtColor_1.BackColor = ColorDialog.Color
        End If

    End Sub

    Private Sub txtColor_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtColor_2.Click
        Dim success As Boolean

        ColorDialog.AllowFullOpen = False
        ColorDialog.Color = txtColor_2.BackColor

        success = (ColorDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK)
        ' As for display 1: slot 1, txtDisp_2 and the swatch change on OK, the other display 2
        ' variants on the next init_cust_mon.
        If (success = True) Then
            MonitorColors(1) = ColorDialog.Color
            MVMonitor.txtDisp_2.ForeColor = ColorDialog.Color
            txtColor_2.BackColor = ColorDialog.Color
        End If

    End Sub

    Private Sub txtColor_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtColor_3.Click
        Dim success As Boolean

        ColorDialog.AllowFullOpen = False
        ColorDialog.Color = txtColor_3.BackColor

        success = (ColorDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK)
        ' As for display 1: slot 2, txtDisp_3 and the swatch change on OK, the other display 3
        ' variants on the next init_cust_mon.
        If (success = True) Then
            MonitorColors(2) = ColorDialog.Color
            MVMonitor.txtDisp_3.ForeColor = ColorDialog.Color
            txtColor_3.BackColor = ColorDialog.Color
        End If


    End Sub

    Private Sub txtColor_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtColor_4.Click
        Dim success As Boolean

        ColorDialog.AllowFullOpen = False
        ColorDialog.Color = txtColor_4.BackColor

        success = (ColorDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK)
        ' Slot 3 drives the batch count readout, so that is the MVMonitor box updated here.
        If (success = True) Then
            MonitorColors(3) = ColorDialog.Color
            MVMonitor.txtBatchCount.ForeColor = ColorDialog.Color
            txtColor_4.BackColor = ColorDialog.Color
        End If

    End Sub

    ''' <summary>
    ''' Reads a whole MonCustomData record from the chosen .mvc file into this form's fields and
    ''' MonitorColors, but not into MVStartupState; nothing persists until OK is clicked.
    ''' </summary>
    Private Sub butLoadCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLoadCustom.Click

        diagLoadCustom.Title = "Load Custom Setup File"
        diagLoadCustom.InitialDirectory = Application.StartupPath & "\" & "Meter Data"
        diagLoadCustom.Filter = MVPAppName & " Custom files (*.mvc)|*.mvc"
        diagLoadCustom.FilterIndex = 1
        diagLoadCustom.RestoreDirectory = True
        diagLoadCustom.FileName = txtCustomFileName.Text

        If (diagLoadCustom.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            ' The remembered path and the file name box are updated before the file is read, so
            ' they change even when the type check below rejects the file.
            MVStartupState.LastCustFileName = diagLoadCustom.FileName
            txtCustomFileName.Text = System.IO.Path.GetFileName(diagLoadCustom.FileName)

            FileOpen(5, diagLoadCustom.FileName, OpenMode.Binary)
            FileGet(5, MonCustomData)
            FileClose(5)

            'Check compatibility of meter type. 
            If (MonCustomData.MeterTypeMask = MeterTypeMask) Then
                ' SelectedIndex is set straight from the saved numbers, which came from
                ' SelectedIndex at save time, so the combos must hold the same item lists as when
                ' the file was written.
                cboMonItem_1.SelectedIndex = MonCustomData.Items(0)
                cboMonItem_2.SelectedIndex = MonCustomData.Items(1)
                cboMonItem_3.SelectedIndex = MonCustomData.Items(2)

                txtMonTag_1.Text = MonCustomData.Tags(0)
                txtMonTag_2.Text = MonCustomData.Tags(1)
                txtMonTag_3.Text = MonCustomData.Tags(2)

                txtMonUnits_1.Text = MonCustomData.Units(0)
                txtMonUnits_2.Text = MonCustomData.Units(1)
                txtMonUnits_3.Text = MonCustomData.Units(2)

                ' Colours come back from ARGB integers; the swatches change now, and MVMonitor
                ' picks them up when init_cust_mon next runs.
                MonitorColors(0) = Color.FromArgb(MonCustomData.ItemColor(0))
                txtColor_1.BackColor = MonitorColors(0)

                MonitorColors(1) = Color.FromArgb(MonCustomData.ItemColor(1))
                txtColor_2.BackColor = MonitorColors(1)

                MonitorColors(2) = Color.FromArgb(MonCustomData.ItemColor(2))
                txtColor_3.BackColor = MonitorColors(2)


                MonitorColors(3) = Color.FromArgb(MonCustomData.ItemColor(3))
                txtColor_4.BackColor = MonitorColors(3)
            Else
                ' A mismatched mask leaves the fields and colours as they were.
                MVStatus.show_error("Custom file does not match meter type, try again", 300)
            End If
        Else
            ' Cancelling the open dialog is reported with this same message.
            MVStatus.show_error("Custom File Error", 300)
        End If

    End Sub


    ''' <summary>
    ''' Copies the current fields and colours, stamped with the meter's MeterTypeMask, into
    ''' MonCustomData and writes it to the chosen file, then clicks OK so the same settings are also
    ''' saved as the startup state and the form closes.
    ''' </summary>
    Private Sub butSaveCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveCustom.Click
        Dim CustomName As String
        diagSaveCustom.Title = "Save Custom Setup File"
        diagSaveCustom.InitialDirectory = Application.StartupPath & "\" & "Meter Data"
        diagSaveCustom.Filter = MVPAppName & " Custom files (*.mvc)|*.mvc"
        diagSaveCustom.FilterIndex = 1
        diagSaveCustom.RestoreDirectory = True
        diagSaveCustom.FileName = txtCustomFileName.Text

        If (diagSaveCustom.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            CustomName = System.IO.Path.GetFileName(diagSaveCustom.FileName)
            MVStartupState.LastCustFileName = diagSaveCustom.FileName
            txtCustomFileName.Text = CustomName
            ' The stamped mask is what lets the loader refuse a file saved for a different meter
            ' type.
            MonCustomData.MeterTypeMask = MeterTypeMask
            MonCustomData.Items(0) = cboMonItem_1.SelectedIndex
            MonCustomData.Items(1) = cboMonItem_2.SelectedIndex
            MonCustomData.Items(2) = cboMonItem_3.SelectedIndex


            MonCustomData.Tags(0) = txtMonTag_1.Text
            MonCustomData.Tags(1) = txtMonTag_2.Text
            MonCustomData.Tags(2) = txtMonTag_3.Text
            MonCustomData.Units(0) = txtMonUnits_1.Text
            MonCustomData.Units(1) = txtMonUnits_2.Text
            MonCustomData.Units(2) = txtMonUnits_3.Text

            MonCustomData.ItemColor(0) = MonitorColors(0).ToArgb()
            MonCustomData.ItemColor(1) = MonitorColors(1).ToArgb()
            MonCustomData.ItemColor(2) = MonitorColors(2).ToArgb()
            MonCustomData.ItemColor(3) = MonitorColors(3).ToArgb()

            ' File number 5 is also used by the loader; both close it before returning, so the
            ' numbers do not clash.
            FileOpen(5, diagSaveCustom.FileName, OpenMode.Binary)
            FilePut(5, MonCustomData)
            FileClose(5)

            ' PerformClick runs the OK handler, which rewrites MAStartup.bin and hides the form.
            butOK.PerformClick()
        Else
            ' Cancelling the save dialog is reported with this message and leaves the form open
            ' with its edits.
            MVStatus.show_error("Custom File Error", 300)
        End If

    End Sub

End Class
