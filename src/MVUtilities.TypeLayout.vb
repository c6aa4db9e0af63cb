' Reshapes the MVConfig form so that its tabs, panels and input controls match the meter type
' chosen in MVStartup.cboMeterType and the flags in Meter_Options. fix_dependencies first settles
' which tab pages exist in tabConfigure and tabRelays. It then drives a long list of controls back
' to a common hidden-and-disabled starting state, and finally lets one meter-type branch re-show,
' enable and position what that type needs. Positions and sizes are written as fractions of
' container sizes such as panSetup, panDisplay, panAdvProg, panSelectMenu and panUserMenu, so each
' container must be sized before the controls measured against it. Along the way the method reads
' mode bytes from ActiveData through get_dataframe_index, calls set_scales, set_DP_controls and
' set_GenSettings_frame, sets the shared FuncRHTIndex, and for one dual type writes input-mode
' bytes back into ActiveData.
Imports System.IO.Ports
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.CompilerServices
Imports mvbasUtility.Meters

Partial Module MVUtilities
    ''' <summary>
    ''' Every tab add is guarded by a Contains check, and control properties are assigned outright
    ''' rather than toggled. The routine can therefore run again after the meter type changes
    ''' without duplicating tab pages. Its outcome depends on the current sizes of the container
    ''' panels and on the contents of ActiveData at the time of the call.
    ''' </summary>
    Public Sub fix_dependencies()
        ' Holds the ActiveData position returned by get_dataframe_index. Each later lookup
        ' overwrites it, so each lookup's result is read before the next one replaces it.
        Dim temp As Integer

        'remove extra tabs from configure tabs
        If MVConfig.tabConfigure.TabPages.Contains(MVConfig.AdvFeatures_2) Then MVConfig.tabConfigure.TabPages.Remove(MVConfig.AdvFeatures_2)

        ' TEMP meters lose the Programming tab and every other type gets it back. When it is
        ' missing, the relay and advanced tabs are taken out and then appended after it, because
        ' TabPages.Add adds to the end; this is what keeps Programming ahead of them in the tab
        ' strip.
        If MeterType_TEMP() Then
            If MVConfig.tabConfigure.TabPages.Contains(MVConfig.Programming) = True Then
                MVConfig.tabConfigure.TabPages.Remove(MVConfig.Programming)
            End If
        Else
            'check if tab is present and if so remove so not to duplicate
            If MVConfig.tabConfigure.TabPages.Contains(MVConfig.Programming) = False Then
                ' Removing both pages first means all three are appended in one fixed order,
                ' Programming, relay, advanced, whichever of them were present beforehand.
                If MVConfig.tabConfigure.TabPages.Contains(MVConfig.lblRelayTab) Then MVConfig.tabConfigure.TabPages.Remove(MVConfig.lblRelayTab)
                If MVConfig.tabConfigure.TabPages.Contains(MVConfig.AdvFeatures) Then MVConfig.tabConfigure.TabPages.Remove(MVConfig.AdvFeatures)
                MVConfig.tabConfigure.TabPages.Add(MVConfig.Programming)
                MVConfig.tabConfigure.TabPages.Add(MVConfig.lblRelayTab)
                MVConfig.tabConfigure.TabPages.Add(MVConfig.AdvFeatures)
            End If
        End If
        'check for batch control
        If MeterType_BATCH() = False Then
            'remove tab if needed
            If MVConfig.tabRelays.TabPages.Contains(MVConfig.RelayBatch) Then MVConfig.tabRelays.TabPages.Remove(MVConfig.RelayBatch)
            ' The relay tab is renamed by position, not by reference. With Programming removed for
            ' TEMP meters it sits one slot earlier, at index 1, and otherwise at index 2.
            ' Reordering tabConfigure's pages would make this rename a different tab.
            If MeterType_TEMP() Then
                MVConfig.tabConfigure.TabPages(1).Text = "Relays"
            Else
                MVConfig.tabConfigure.TabPages(2).Text = "Relays"
            End If

            ' Guarded add, so a repeated call leaves exactly one Relays_1_4 page.
            If MVConfig.tabRelays.TabPages.Contains(MVConfig.Relays_1_4) = False Then
                MVConfig.tabRelays.TabPages.Add(MVConfig.Relays_1_4)
            End If
        Else
            ' For batch meters both relay pages are cleared and RelayBatch is added before
            ' Relays_1_4 is appended again, so the batch page comes first in tabRelays.
            ' Relays_5_8, removed here, is appended again by the relay-count check below when it
            ' is needed.
            If MVConfig.tabRelays.TabPages.Contains(MVConfig.Relays_1_4) Then MVConfig.tabRelays.TabPages.Remove(MVConfig.Relays_1_4)
            If MVConfig.tabRelays.TabPages.Contains(MVConfig.Relays_5_8) Then MVConfig.tabRelays.TabPages.Remove(MVConfig.Relays_5_8)
            If MVConfig.tabRelays.TabPages.Contains(MVConfig.RelayBatch) = False Then
                MVConfig.tabRelays.TabPages.Add(MVConfig.RelayBatch)
            End If
            MVConfig.tabConfigure.TabPages(2).Text = "Batch Control"

            If MVConfig.tabRelays.TabPages.Contains(MVConfig.Relays_1_4) = False Then
                MVConfig.tabRelays.TabPages.Add(MVConfig.Relays_1_4)
            End If
        End If
        'add 5-8 tab if needed
        If RelayCount <> 8 Then
            ' Only a RelayCount of exactly 8 keeps the 5-8 page; any other value, such as 4 or 0,
            ' removes it. In the batch path, where the page was just removed, the add below puts
            ' it after RelayBatch and Relays_1_4.
            If MVConfig.tabRelays.TabPages.Contains(MVConfig.Relays_5_8) = True Then
                MVConfig.tabRelays.TabPages.Remove(MVConfig.Relays_5_8)
            End If
        Else
            If MVConfig.tabRelays.TabPages.Contains(MVConfig.Relays_5_8) = False Then
                MVConfig.tabRelays.TabPages.Add(MVConfig.Relays_5_8)
            End If
        End If

        'update setup tab label
        MVConfig.lblSetupTab.Text = MVStartup.cboMeterType.Text & " Setup"

        'update programming label
        MVConfig.lblProgTab.Text = MVStartup.cboMeterType.Text & " Programming"

        'update advanced label
        MVConfig.lblAdvancedTab.Text = MVStartup.cboMeterType.Text & " Advanced Features"

        'update user label
        MVConfig.lblUserInput.Text = MVStartup.cboMeterType.Text & " User Input"


        'hide and disable problem controls
        MVConfig.tabInputType.Visible = False
        ' From here down to the analog output option block, most optional panels, tabs, labels and
        ' grids are hidden and disabled. Each meter-type branch below then only switches on what
        ' it uses; anything a branch does not switch back on stays hidden for that type.
        MVConfig.tabInputType.Enabled = False
        MVConfig.panQuadMode.Visible = False
        MVConfig.panQuadMode.Enabled = False
        MVConfig.panProcessInType.Visible = False
        MVConfig.panProcessInType.Enabled = False
        MVConfig.lblTempIn.Visible = False
        MVConfig.panPulseInputType.Visible = False
        MVConfig.panPulseInputType.Enabled = False
        MVConfig.panTempInType.Visible = False
        MVConfig.panTempInType.Enabled = False
        MVConfig.panStrainInputType.Visible = False
        MVConfig.panStrainInputType.Enabled = False
        MVConfig.panTotEnb.Visible = False
        MVConfig.panTotEnb.Enabled = False
        MVConfig.lblTotalizer.Visible = False
        MVConfig.panTempDP.Visible = False
        MVConfig.panTempDP.Enabled = False
        MVConfig.lblTempDP.Visible = False
        MVConfig.panLevel.Visible = False
        MVConfig.panLevel.Enabled = False
        MVConfig.lblLevel.Visible = False
        MVConfig.panAZPTSelect.Visible = False
        MVConfig.panAZPTSelect.Enabled = False
        ' Sizes are fractions of the container, rounded to the nearest integer when stored in the
        ' Integer property. With panSetup.Height at 435, panDisplay gets a height of 115. The
        ' dual, total and strain paths later replace this value.
        MVConfig.panDisplay.Height = 0.26436781609195403 * CDbl(MVConfig.panSetup.Height)
        MVConfig.cboDisplayIntensity.Left = 0.6071428571428571 * CDbl(MVConfig.panDisplay.Width)
        ' These Top values read panDisplay.Height, so they must follow the height assignment
        ' above. With a height of 115 the combo box lands at 75 and its label at 60, keeping the
        ' label 15 pixels above it. With panDisplay.Width at 280 both sit at a Left of 170.
        MVConfig.cboDisplayIntensity.Top = 0.6521739130434783 * CDbl(MVConfig.panDisplay.Height)
        MVConfig.lblDisplayIntensity.Left = 0.6071428571428571 * CDbl(MVConfig.panDisplay.Width)
        MVConfig.lblDisplayIntensity.Top = 0.5217391304347826 * CDbl(MVConfig.panDisplay.Height)
        ' The tabbed units control starts hidden; only the dual totalizer path shows it again.
        MVConfig.tabUnits.Visible = False
        MVConfig.tabUnits.Enabled = False
        MVConfig.cboUnits.Visible = False
        MVConfig.cboUnits.Enabled = False
        ' txtEngUnits is the one units field left visible and enabled in the starting state. The
        ' single-channel paths below reuse it, and the total and dual paths add the other units
        ' fields.
        MVConfig.txtEngUnits.Visible = True
        MVConfig.txtEngUnits.Enabled = True
        MVConfig.txtCHATotalUnits.Visible = False
        MVConfig.txtCHATotalUnits.Enabled = False
        MVConfig.txtCHAGTotalUnits.Visible = False
        MVConfig.txtCHAGTotalUnits.Enabled = False
        ' Both display selectors share one width; with panDisplay.Width at 280 each is 114 wide.
        ' The feet-inch PV path narrows the main one and widens the small one.
        MVConfig.cboMainDisplay.Width = 0.40714285714285714 * CDbl(MVConfig.panDisplay.Width)
        MVConfig.cboSmallDisplay.Width = 0.40714285714285714 * CDbl(MVConfig.panDisplay.Width)
        MVConfig.cboSelect_8_16.Visible = False
        MVConfig.cboSelect_8_16.Enabled = False
        MVConfig.tabAoutScale.Visible = False
        MVConfig.tabAoutScale.Enabled = False
        MVConfig.panAoutScale.Enabled = False
        ' In the starting state the single analog output scale panel stays visible but disabled,
        ' while the tabbed version is hidden. The option block below swaps them when a
        ' multi-output option is set, or enables the panel when only Meter_Options(1) is set.
        MVConfig.panAoutScale.Visible = True
        MVConfig.lblAoutScale.Enabled = False
        ' Default vertical layout of the setup area, with panSetup.Height at 435: the output scale
        ' tab and panel sit at 165 and their label at 155. The info panel sits at 305 with a
        ' height of 105, and its label at 295, so each label is 10 pixels above its panel. The
        ' dual, total and strain paths move these down to make room for a taller display panel.
        MVConfig.tabAoutScale.Top = 0.3793103448275862 * CDbl(MVConfig.panSetup.Height)
        MVConfig.panAoutScale.Top = 0.3793103448275862 * CDbl(MVConfig.panSetup.Height)
        MVConfig.lblAoutScale.Top = 0.3563218390804598 * CDbl(MVConfig.panSetup.Height)
        MVConfig.panInfo.Top = 0.7011494252873564 * CDbl(MVConfig.panSetup.Height)
        MVConfig.panInfo.Height = 0.2413793103448276 * CDbl(MVConfig.panSetup.Height)
        MVConfig.lblInfo.Top = 0.6781609195402298 * CDbl(MVConfig.panSetup.Height)
        MVConfig.panScale.Visible = False
        MVConfig.panScale.Enabled = False
        MVConfig.lblScale.Visible = False
        MVConfig.panScale.Visible = False
        MVConfig.panScale.Enabled = False
        MVConfig.dgvPrimaryScale.Visible = False
        MVConfig.dgvPrimaryScale.Enabled = False
        MVConfig.dgvPriVScale.Visible = False
        MVConfig.dgvPriVScale.Enabled = False
        MVConfig.dgvPV2Scale.Visible = False
        MVConfig.dgvPV2Scale.Enabled = False
        MVConfig.dgvPV2VScale.Visible = False
        MVConfig.dgvPV2VScale.Enabled = False
        MVConfig.cboNumPV2Points.Visible = False
        MVConfig.cboNumPV2Points.Enabled = False
        MVConfig.lblPV2NumbPoints.Visible = False
        MVConfig.cboNumCHBPoints.Visible = False
        MVConfig.cboNumCHBPoints.Enabled = False
        MVConfig.lblCHBNumbPoints.Visible = False
        MVConfig.lblPV2Scale.Visible = False
        MVConfig.lblCHCDP1.Visible = False
        ' K-factor controls start hidden; the single pulse path shows the panel and the dual pulse
        ' path shows the tab.
        MVConfig.tabKFactor.Visible = False
        MVConfig.tabKFactor.Enabled = False
        MVConfig.panKFactor.Visible = False
        MVConfig.panKFactor.Enabled = False
        MVConfig.lblKFactor.Visible = False
        MVConfig.tabDualTotalizer.Visible = False
        MVConfig.tabDualTotalizer.Enabled = False
        MVConfig.panTotalizer.Visible = False
        MVConfig.panTotalizer.Enabled = False
        MVConfig.lblTotalOpts.Visible = False
        ' The panel and tab forms of the general settings area get the same height, so either
        ' fills the same space; with panAdvProg.Height at 435 that is 240. Each branch below calls
        ' set_GenSettings_frame with its own argument.
        MVConfig.panGenSettings.Visible = True
        MVConfig.panGenSettings.Enabled = True
        MVConfig.tabGenSettings.Visible = False
        MVConfig.tabGenSettings.Enabled = False
        MVConfig.panGenSettings.Height = 0.5517241379310345 * CDbl(MVConfig.panAdvProg.Height)
        MVConfig.tabGenSettings.Height = 0.5517241379310345 * CDbl(MVConfig.panAdvProg.Height)
        MVConfig.panFunction.Visible = False
        MVConfig.panFunction.Enabled = False
        MVConfig.tabFunction.Visible = False
        MVConfig.tabFunction.Enabled = False
        MVConfig.tabMultiAout.Enabled = False
        MVConfig.tabMultiAout.Visible = False
        MVConfig.panAoutControl.Enabled = False
        MVConfig.panAoutControl.Visible = True
        MVConfig.lblAoutControl.Enabled = False
        ' panSelectMenu is sized before the two Top values below because they are measured against
        ' its new height. With panAdvProg.Height at 435 the menu becomes 395 tall, putting the
        ' output control label at 150 and its panel at 160. The TEMP path shrinks this menu again
        ' and moves these controls up.
        MVConfig.panSelectMenu.Height = 0.9080459770114943 * CDbl(MVConfig.panAdvProg.Height)
        MVConfig.lblAoutControl.Top = 0.379746835443038 * CDbl(MVConfig.panSelectMenu.Height)
        MVConfig.panAoutControl.Top = 0.4050632911392405 * CDbl(MVConfig.panSelectMenu.Height)
        MVConfig.tabFtInFunction.Visible = False
        MVConfig.tabFtInFunction.Enabled = False
        ' The batch up/down panel and tab start hidden; the process and pulse paths show the panel
        ' for single-channel meters or the tab for dual ones.
        MVConfig.panBatchUpDn.Enabled = False
        MVConfig.panBatchUpDn.Visible = False
        MVConfig.lblBatchUpDn.Visible = False
        MVConfig.tabBatchUpDn.Enabled = False
        MVConfig.tabBatchUpDn.Visible = False

        ' Meter_Options(2) gives the function key panel more height: with panUserMenu.Height at
        ' 395 it is 191 tall, otherwise 150.
        If Meter_Options(2) Then
            MVConfig.panFuncKey.Height = 0.4835443037974684 * CDbl(MVConfig.panUserMenu.Height)
        Else
            MVConfig.panFuncKey.Height = 0.379746835443038 * CDbl(MVConfig.panUserMenu.Height)
        End If
        ' The same test, option 8 or the third analog output channel, is passed to both add_
        ' helpers here. It is repeated in the layout blocks below to choose between placing the
        ' tabbed scale control and the single panel, so keep every copy in step if the condition
        ' changes.
        MVConfig.add_multi_aout((Meter_Options(8) Or Meter_Options(METER_OP_AOUT_CH3)))
        MVConfig.add_AoutScale_tab((Meter_Options(8) Or Meter_Options(METER_OP_AOUT_CH3)))
        ' There are three outcomes. With either multi-output option the tabbed controls replace
        ' the single scale panel. Otherwise, with Meter_Options(1), the single panel and the
        ' control panel are enabled. With neither, the starting state remains, with the scale
        ' panel showing but disabled.
        If Meter_Options(8) Or Meter_Options(METER_OP_AOUT_CH3) Then
            MVConfig.panAoutControl.Enabled = True
            MVConfig.lblAoutControl.Enabled = True
            ' Positions for the tabbed form: with panSelectMenu at 395 the control label moves to
            ' 147 and tabMultiAout to 160. With panSetup at 435 the scale tab sits at 165 and its
            ' label at 150.
            MVConfig.lblAoutControl.Top = 0.3721518987341772 * CDbl(MVConfig.panSelectMenu.Height)
            MVConfig.tabMultiAout.Visible = True
            MVConfig.tabMultiAout.Enabled = True
            MVConfig.tabMultiAout.Top = 0.4050632911392405 * CDbl(MVConfig.panSelectMenu.Height)
            MVConfig.panAoutScale.Enabled = False
            MVConfig.panAoutScale.Visible = False
            MVConfig.tabAoutScale.Visible = True
            MVConfig.tabAoutScale.Enabled = True
            MVConfig.lblAoutScale.Enabled = True
            MVConfig.tabAoutScale.Top = 0.3793103448275862 * CDbl(MVConfig.panSetup.Height)
            MVConfig.lblAoutScale.Top = 0.3448275862068966 * CDbl(MVConfig.panSetup.Height)
        ElseIf Meter_Options(1) Then
            MVConfig.panAoutControl.Enabled = True
            MVConfig.lblAoutControl.Enabled = True
            MVConfig.panAoutScale.Enabled = True
            MVConfig.panAoutScale.Visible = True
            MVConfig.lblAoutScale.Enabled = True
            MVConfig.panAoutScale.Top = 0.3793103448275862 * CDbl(MVConfig.panSetup.Height)
            MVConfig.lblAoutScale.Top = 0.3563218390804598 * CDbl(MVConfig.panSetup.Height)
        End If
        MVConfig.add_tabbed(MeterType_DUAL())
        ' lblTempIn was hidden in the starting state and is shown again here, and no later step
        ' hides it, so it ends up visible for every meter type.
        MVConfig.lblTempIn.Visible = True
        ' The input radio buttons are hidden here, and each input branch below shows only the ones
        ' it needs.
        MVConfig.radPulseIn.Visible = False
        MVConfig.radPulseIn.Visible = False
        MVConfig.radCurrentInput.Visible = False
        MVConfig.radCurrentInput.Visible = False
        ' Restoring Enabled and the Text captions undoes what the DUAL_HVI path does, where
        ' buttons are disabled and captions become Amps and Volts. Switching from that type to
        ' another therefore does not leave those edits behind.
        MVConfig.radCurrentInput.Enabled = True
        MVConfig.radCurrentInput.Text = "Current (mA)"
        MVConfig.radVoltageInput.Visible = False
        MVConfig.radVoltageInput.Visible = False
        MVConfig.radVoltageInput.Enabled = True
        MVConfig.radCHBCurrentInput.Visible = False
        MVConfig.radCHBCurrentInput.Visible = False
        MVConfig.radCHBCurrentInput.Enabled = True
        MVConfig.radCHBVoltageInput.Visible = False
        MVConfig.radCHBVoltageInput.Visible = False
        MVConfig.radCHBVoltageInput.Enabled = True
        MVConfig.radCHBVoltageInput.Text = "Voltage (V)"
        MVConfig.radCHBPulseIn.Visible = False
        MVConfig.radCHBPulseIn.Visible = False

        ' FuncRHTIndex is shared module state: 1 for feet-inch meters and 3 for all others. It is
        ' set on every call, before any input branch runs.
        If MeterType_FEET_INCH() Then
            FuncRHTIndex = 1
        Else
            FuncRHTIndex = 3
        End If
        ' Batch meters hide the channel A count-down start field and its label.
        If MeterType_BATCH() Then
            MVConfig.txtTCountDownStart.Enabled = False
            MVConfig.txtTCountDownStart.Visible = False
            MVConfig.lblTCountStart.Visible = False
        End If
        ' Both checks use And, so both type functions are evaluated. The channel B field and both
        ' count-start labels are hidden only for a meter that is both batch and dual.
        If MeterType_BATCH() And MeterType_DUAL() Then
            MVConfig.txtCHBTCountDownStart.Enabled = False
            MVConfig.txtCHBTCountDownStart.Visible = False
            MVConfig.lblCHATCountStart.Visible = False
            MVConfig.lblCHBTCountStart.Visible = False
        End If
        ' Dual meters get a taller display panel to hold the channel B and C units fields. With
        ' panSetup at 435 it becomes 155 tall. The intensity selector moves to a Left of 20 for a
        ' width of 280 and down to 120, with its label at 105; these Tops read the new height, so
        ' they must follow it.
        If MeterType_DUAL() Then
            MVConfig.panDisplay.Height = 0.3563218390804598 * CDbl(MVConfig.panSetup.Height)
            MVConfig.cboDisplayIntensity.Left = 0.07142857142857142 * CDbl(MVConfig.panDisplay.Width)
            MVConfig.cboDisplayIntensity.Top = 0.7741935483870968 * CDbl(MVConfig.panDisplay.Height)
            MVConfig.lblDisplayIntensity.Left = 0.07142857142857142 * CDbl(MVConfig.panDisplay.Width)
            MVConfig.lblDisplayIntensity.Top = 0.6774193548387096 * CDbl(MVConfig.panDisplay.Height)
            MVConfig.txtCHBUnits.Visible = True
            MVConfig.txtCHBUnits.Enabled = True
            MVConfig.txtCHCUnits.Visible = True
            MVConfig.txtCHCUnits.Enabled = True
            ' Dual totalizers use the tabbed units control and hide the per-channel labels. Other
            ' dual meters keep the three plain fields and labels, which DUAL_HVI relabels as amps,
            ' volts and power while also renaming the general settings tabs to match.
            If MeterType_TOTAL() Then
                MVConfig.tabUnits.Visible = True
                MVConfig.tabUnits.Enabled = True
                MVConfig.lblEngUnits.Visible = False
                MVConfig.lblCHBUnits.Visible = False
                MVConfig.lblCHCUnits.Visible = False
                MVConfig.txtCHATotalUnits.Visible = True
                MVConfig.txtCHATotalUnits.Enabled = True
                MVConfig.txtCHAGTotalUnits.Visible = True
                MVConfig.txtCHAGTotalUnits.Enabled = True
            Else
                MVConfig.tabUnits.Visible = False
                MVConfig.tabUnits.Enabled = False
                MVConfig.lblEngUnits.Visible = True
                MVConfig.lblCHBUnits.Visible = True
                MVConfig.lblCHCUnits.Visible = True
                If MeterType_DUAL_HVI() = False Then
                    MVConfig.lblEngUnits.Text = "Ch A Units"
                    MVConfig.lblCHBUnits.Text = "Ch B Units"
                    MVConfig.lblCHCUnits.Text = "Ch C Units"
                Else
                    MVConfig.lblEngUnits.Text = "Amps Units"
                    MVConfig.lblCHBUnits.Text = "Volts Units"
                    MVConfig.lblCHCUnits.Text = "Power Units"
                    MVConfig.tabCHAGenSet.Text = "Amps"
                    MVConfig.tabCHBGenSet.Text = "Volts"
                End If
            End If
            ' With the taller display, the output scale control and info panel shift down. With
            ' panSetup at 435 the scale tab or panel sits at 205, and its label at 190 for the tab
            ' or 195 for the panel. The info panel moves to 350 with a height of 60, and its label
            ' to 340. The single-channel total path repeats these values.
            If Meter_Options(8) Or Meter_Options(METER_OP_AOUT_CH3) Then
                MVConfig.tabAoutScale.Top = 0.47126436781609193 * CDbl(MVConfig.panSetup.Height)
                MVConfig.lblAoutScale.Top = 0.4367816091954023 * CDbl(MVConfig.panSetup.Height)
            Else
                MVConfig.panAoutScale.Top = 0.47126436781609193 * CDbl(MVConfig.panSetup.Height)
                MVConfig.lblAoutScale.Top = 0.4482758620689655 * CDbl(MVConfig.panSetup.Height)
            End If
            MVConfig.panInfo.Top = 0.8045977011494253 * CDbl(MVConfig.panSetup.Height)
            MVConfig.panInfo.Height = 0.13793103448275862 * CDbl(MVConfig.panSetup.Height)
            MVConfig.lblInfo.Top = 0.7816091954022989 * CDbl(MVConfig.panSetup.Height)
        Else
            ' Single-channel meters drop the B and C units fields. A totalizer reuses the dual
            ' display layout and the total units boxes, and relabels the B and C labels as Total
            ' Units and G Total Units beside Rate Units.
            MVConfig.txtCHBUnits.Visible = False
            MVConfig.txtCHBUnits.Enabled = False
            MVConfig.txtCHCUnits.Visible = False
            MVConfig.txtCHCUnits.Enabled = False
            If MeterType_TOTAL() Then
                MVConfig.panDisplay.Height = 0.3563218390804598 * CDbl(MVConfig.panSetup.Height)
                MVConfig.cboDisplayIntensity.Left = 0.07142857142857142 * CDbl(MVConfig.panDisplay.Width)
                MVConfig.cboDisplayIntensity.Top = 0.7741935483870968 * CDbl(MVConfig.panDisplay.Height)
                MVConfig.lblDisplayIntensity.Left = 0.07142857142857142 * CDbl(MVConfig.panDisplay.Width)
                MVConfig.lblDisplayIntensity.Top = 0.6774193548387096 * CDbl(MVConfig.panDisplay.Height)
                MVConfig.txtEngUnits.Visible = True
                MVConfig.txtEngUnits.Enabled = True
                MVConfig.lblEngUnits.Text = "Rate Units"
                MVConfig.lblEngUnits.Visible = True
                MVConfig.txtCHATotalUnits.Visible = True
                MVConfig.txtCHATotalUnits.Enabled = True
                MVConfig.lblCHBUnits.Visible = True
                MVConfig.lblCHBUnits.Text = "Total Units"
                MVConfig.txtCHAGTotalUnits.Visible = True
                MVConfig.txtCHAGTotalUnits.Enabled = True
                MVConfig.lblCHCUnits.Visible = True
                MVConfig.lblCHCUnits.Text = "G Total Units"
                If Meter_Options(8) Or Meter_Options(METER_OP_AOUT_CH3) Then
                    MVConfig.tabAoutScale.Top = 0.47126436781609193 * CDbl(MVConfig.panSetup.Height)
                    MVConfig.lblAoutScale.Top = 0.4367816091954023 * CDbl(MVConfig.panSetup.Height)
                Else
                    MVConfig.panAoutScale.Top = 0.47126436781609193 * CDbl(MVConfig.panSetup.Height)
                    MVConfig.lblAoutScale.Top = 0.4482758620689655 * CDbl(MVConfig.panSetup.Height)
                End If
                MVConfig.panInfo.Top = 0.8045977011494253 * CDbl(MVConfig.panSetup.Height)
                MVConfig.panInfo.Height = 0.13793103448275862 * CDbl(MVConfig.panSetup.Height)
                MVConfig.lblInfo.Top = 0.7816091954022989 * CDbl(MVConfig.panSetup.Height)
            Else
                ' Plain single-channel meters keep the starting panDisplay height of 115, so
                ' txtEngUnits sits at 30. The strain path below moves it again after resizing the
                ' display.
                MVConfig.txtEngUnits.Visible = True
                MVConfig.txtEngUnits.Enabled = True
                MVConfig.txtEngUnits.Top = 0.2608695652173913 * CDbl(MVConfig.panDisplay.Height)
                MVConfig.lblEngUnits.Text = "Units"
                MVConfig.lblEngUnits.Visible = True
                MVConfig.lblCHBUnits.Visible = False
                MVConfig.lblCHCUnits.Visible = False
            End If
        End If
        ' Only the first matching branch of this chain runs. The first five require a non-dual
        ' meter, and any dual meter that is not TOTAL is caught by the sixth, so the dual process
        ' and dual pulse branches run only for dual totalizers. A dual TOTAL meter that is neither
        ' PROC nor PULSE matches no branch and keeps the starting layout.
        If MeterType_STRAIN() And (MeterType_DUAL() = False) Then
            MVConfig.panStrainInputType.Visible = True
            MVConfig.panStrainInputType.Enabled = True
            ' Each single-channel input panel (strain, process, pulse, temperature) is placed at
            ' the same spot. With panSetup at 298 wide and 435 tall that is Left 10, Top 25.
            MVConfig.panStrainInputType.Left = 0.03355704697986577 * CDbl(MVConfig.panSetup.Width)
            MVConfig.panStrainInputType.Top = 0.05747126436781609 * CDbl(MVConfig.panSetup.Height)
            MVConfig.panStrainInputType.BringToFront()
            MVConfig.lblTempIn.BringToFront()

            ' Strain meters show the level panel lower than PV meters do: at 240, with its label
            ' at 230, when panSetup is 435 tall.
            MVConfig.panLevel.Top = 0.5517241379310345 * CDbl(MVConfig.panSetup.Height)

            MVConfig.lblLevel.Top = 0.5287356321839081 * CDbl(MVConfig.panSetup.Height)

            MVConfig.panLevel.Visible = True
            MVConfig.panLevel.Enabled = True
            MVConfig.lblLevel.Visible = True
            MVConfig.lblLevel.BringToFront()
            ' Strain meters are set to voltage input by checking that radio and unchecking
            ' current, even though both radios stay hidden from the reset above.
            MVConfig.radCurrentInput.Checked = False
            MVConfig.radVoltageInput.Checked = True
            ' This overrides any display height set in the units block above, and the intensity
            ' controls and txtEngUnits are then placed against the new height. With panSetup at
            ' 435 and panDisplay 280 wide, the panel is 145 tall. The selector lands at Left 135,
            ' Top 110, its label at Left 45, Top 115, and the units field at 75.
            MVConfig.panDisplay.Height = 0.3333333333333333 * CDbl(MVConfig.panSetup.Height)
            ' Strain variant of the output scale and info placement, with panSetup at 435: the
            ' scale tab sits at 197 with its label at 183, or the panel at 195 with its label at
            ' 185. The info panel moves to 340 with a height of 70, and its label to 330.
            If Meter_Options(8) Or Meter_Options(METER_OP_AOUT_CH3) Then
                MVConfig.tabAoutScale.Top = 0.4528735632183908 * CDbl(MVConfig.panSetup.Height)
                MVConfig.lblAoutScale.Top = 0.4206896551724138 * CDbl(MVConfig.panSetup.Height)
            Else
                MVConfig.panAoutScale.Top = 0.4482758620689655 * CDbl(MVConfig.panSetup.Height)
                MVConfig.lblAoutScale.Top = 0.42528735632183906 * CDbl(MVConfig.panSetup.Height)
            End If
            MVConfig.panInfo.Top = 0.7816091954022989 * CDbl(MVConfig.panSetup.Height)
            MVConfig.panInfo.Height = 0.16091954022988506 * CDbl(MVConfig.panSetup.Height)
            MVConfig.lblInfo.Top = 0.7586206896551724 * CDbl(MVConfig.panSetup.Height)
            MVConfig.cboDisplayIntensity.Left = 0.48214285714285715 * CDbl(MVConfig.panDisplay.Width)
            MVConfig.cboDisplayIntensity.Top = 0.7586206896551724 * CDbl(MVConfig.panDisplay.Height)
            MVConfig.lblDisplayIntensity.Left = 0.16071428571428573 * CDbl(MVConfig.panDisplay.Width)
            MVConfig.lblDisplayIntensity.Top = 0.7931034482758621 * CDbl(MVConfig.panDisplay.Height)
            MVConfig.txtEngUnits.Top = 0.5172413793103449 * CDbl(MVConfig.panDisplay.Height)
            ' The units combo becomes available for strain meters, and the channel B units label
            ' is reused for the caption Custom.
            MVConfig.cboUnits.Visible = True
            MVConfig.cboUnits.Enabled = True
            MVConfig.lblCHBUnits.Visible = True
            MVConfig.lblCHBUnits.Text = "Custom"

            ' The first byte of the ProcLevelMode entry picks the scale mode: any nonzero value
            ' calls set_scales(2), and zero calls set_scales(1). The entry is found by exact name,
            ' so the string must match the dataframe's entry name.
            temp = get_dataframe_index("ProcLevelMode")
            If (ActiveData(temp).ByteValue(0) <> 0) Then
                set_scales(2)
            Else
                set_scales(1)
            End If
            ' In every branch that calls both, set_DP_controls runs after set_scales.
            set_DP_controls()
            MVConfig.lblPVRateNumbPoints.Text = "  PV1 Points"
            MVConfig.panFunction.Visible = True
            MVConfig.panFunction.Enabled = True
            MVConfig.lblFunction.Visible = True
            ' For strain meters the function panel is shown but its selector is locked. PV and
            ' process meters leave the selector enabled, and pulse meters force it to the first
            ' entry before locking it.
            MVConfig.cboFunction.Enabled = False
            MVConfig.panAZPTSelect.Visible = True
            MVConfig.panAZPTSelect.Enabled = True
            ' set_GenSettings_frame takes 0 for the strain, PV, process and dual analog paths, 1
            ' for the two pulse paths and 2 for TEMP.
            Call set_GenSettings_frame(0)
        ElseIf MeterType_PV() And (MeterType_DUAL() = False) Then

            ' PV meters reuse the process input panel at the common input position and show the
            ' current and voltage radios for the user to choose. The level panel sits higher than
            ' for strain, at 130 with its label at 120 for a panSetup height of 435.
            MVConfig.panProcessInType.Visible = True
            MVConfig.panProcessInType.Enabled = True

            MVConfig.panProcessInType.Left = 0.03355704697986577 * CDbl(MVConfig.panSetup.Width)

            MVConfig.panProcessInType.Top = 0.05747126436781609 * CDbl(MVConfig.panSetup.Height)

            MVConfig.panProcessInType.BringToFront()
            MVConfig.lblTempIn.BringToFront()
            MVConfig.lblTempIn.BringToFront()
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radCurrentInput.BringToFront()
            MVConfig.radVoltageInput.BringToFront()
            MVConfig.panLevel.Top = 0.2988505747126437 * CDbl(MVConfig.panSetup.Height)
            MVConfig.lblLevel.Top = 0.27586206896551724 * CDbl(MVConfig.panSetup.Height)
            MVConfig.panLevel.Visible = True
            MVConfig.panLevel.Enabled = True
            MVConfig.lblLevel.Visible = True
            MVConfig.lblLevel.BringToFront()
            ' Feet-inch PV meters split the display selectors unevenly, 75 and 134 wide at a panel
            ' width of 280, and show cboSelect_8_16. With ProcLevelMode at zero, the function tabs
            ' are returned to the PV1 page before being disabled, so the control is not left
            ' locked on another page.
            If MeterType_FEET_INCH() Then
                MVConfig.cboMainDisplay.Width = 0.26785714285714285 * CDbl(MVConfig.panDisplay.Width)
                MVConfig.cboSmallDisplay.Width = 0.4785714285714286 * CDbl(MVConfig.panDisplay.Width)
                MVConfig.cboSelect_8_16.Visible = True
                MVConfig.cboSelect_8_16.Enabled = True
                temp = get_dataframe_index("ProcLevelMode")
                If (ActiveData(temp).ByteValue(0) <> 0) Then
                    MVConfig.tabFtInFunction.Enabled = True
                Else
                    MVConfig.tabFtInFunction.SelectedTab = MVConfig.tabPV1Function
                    MVConfig.tabFtInFunction.Enabled = False
                End If
            End If

            ' The same ProcLevelMode lookup decides the scale mode for all PV meters, whether
            ' feet-inch or not.
            temp = get_dataframe_index("ProcLevelMode")
            If (ActiveData(temp).ByteValue(0) <> 0) Then
                set_scales(2)
            Else
                set_scales(1)
            End If
            set_DP_controls()
            MVConfig.panFunction.Visible = True
            MVConfig.panFunction.Enabled = True
            MVConfig.lblFunction.Visible = True
            MVConfig.cboFunction.Enabled = True
            Call set_GenSettings_frame(0)
        ElseIf MeterType_PROC() And (MeterType_DUAL() = False) Then
            ' lflow records whether the totalizer mode byte is nonzero; further down it decides
            ' which reset and batch controls are shown.
            Dim lflow As Boolean

            MVConfig.panProcessInType.Visible = True
            MVConfig.panProcessInType.Enabled = True

            MVConfig.panProcessInType.Left = 0.03355704697986577 * CDbl(MVConfig.panSetup.Width)

            MVConfig.panProcessInType.Top = 0.05747126436781609 * CDbl(MVConfig.panSetup.Height)

            MVConfig.panProcessInType.BringToFront()
            MVConfig.lblTempIn.BringToFront()
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radCurrentInput.BringToFront()
            MVConfig.radVoltageInput.BringToFront()
            MVConfig.panTotEnb.Visible = True
            MVConfig.panTotEnb.Enabled = True
            MVConfig.panTotEnb.BringToFront()
            MVConfig.lblTotalizer.Visible = True
            MVConfig.lblTotalizer.BringToFront()
            MVConfig.panLevel.Top = 0.5517241379310345 * CDbl(MVConfig.panSetup.Height)
            MVConfig.lblLevel.Top = 0.5287356321839081 * CDbl(MVConfig.panSetup.Height)
            ' Batch process meters keep the level panel hidden. Others show it at 240, with its
            ' label at 230, for a panSetup height of 435.
            If MeterType_BATCH() = False Then
                MVConfig.panLevel.Visible = True
                MVConfig.panLevel.Enabled = True
                MVConfig.lblLevel.Visible = True
                MVConfig.lblLevel.BringToFront()
            End If
            MVConfig.panTotalizer.Visible = True
            MVConfig.lblTotalOpts.Visible = True
            lflow = False
            ' A nonzero TotalMode byte enables the totalizer options and selects set_scales(1)
            ' regardless of level mode. With TotalMode at zero, ProcLevelMode decides instead; for
            ' example, a level byte of 3 gives set_scales(2).
            temp = get_dataframe_index("TotalMode")
            If (ActiveData(temp).ByteValue(0) <> 0) Then
                lflow = True
                set_scales(1)
                MVConfig.lblTotalOpts.Enabled = True
                MVConfig.panTotalizer.Enabled = True
            Else
                MVConfig.lblTotalOpts.Enabled = False
                MVConfig.panTotalizer.Enabled = False
                temp = get_dataframe_index("ProcLevelMode")
                If (ActiveData(temp).ByteValue(0) <> 0) Then
                    set_scales(2)
                Else
                    set_scales(1)
                End If
            End If

            set_DP_controls()
            MVConfig.panFunction.Visible = True
            MVConfig.panFunction.Enabled = True
            MVConfig.lblFunction.Visible = True
            MVConfig.cboFunction.Enabled = True
            Call set_GenSettings_frame(0)

            ' The batch up/down panel is placed in the user menu. With panUserMenu 395 tall and
            ' 420 wide, its label sits at 225 and the panel at 235, both at Left 10.
            MVConfig.panBatchUpDn.Enabled = True
            MVConfig.panBatchUpDn.Visible = True
            MVConfig.lblBatchUpDn.Visible = True
            MVConfig.lblBatchUpDn.BringToFront()
            MVConfig.lblBatchUpDn.Top = 0.569620253164557 * CDbl(MVConfig.panUserMenu.Height)
            MVConfig.panBatchUpDn.Top = 0.5949367088607594 * CDbl(MVConfig.panUserMenu.Height)
            MVConfig.panBatchUpDn.Left = 0.023809523809523808 * CDbl(MVConfig.panUserMenu.Width)
            ' The reset-mode, delay and up/down controls are switched only when the totalizer is
            ' on: batch meters hide them all and other meters show them. With TotalMode at zero,
            ' the reset-mode and delay controls keep the state left by earlier code, since the
            ' starting-state block does not touch them. The up/down panel stays shown from just
            ' above.
            If lflow = True Then
                If MeterType_BATCH() And (lflow = True) Then
                    MVConfig.lblTotResetMode.Text = "Batch Mode"
                    MVConfig.lblTotResetMode.Visible = False
                    MVConfig.lblTotResetMode.Enabled = False
                    MVConfig.cboTotalResetMode.Visible = False
                    MVConfig.cboTotalResetMode.Enabled = False
                    MVConfig.lblTotalDelay.Visible = False
                    MVConfig.lblTotalDelay2.Visible = False
                    MVConfig.txtTotalDelay.Visible = False
                    MVConfig.txtTotalDelay.Enabled = False
                    MVConfig.lblBatchUpDn.Visible = False
                    MVConfig.panBatchUpDn.Visible = False
                    MVConfig.panBatchUpDn.Enabled = False
                Else
                    MVConfig.lblTotResetMode.Text = "Total Reset Mode"
                    MVConfig.lblTotResetMode.Visible = True
                    MVConfig.lblTotResetMode.Enabled = True
                    MVConfig.cboTotalResetMode.Visible = True
                    MVConfig.cboTotalResetMode.Enabled = True
                    MVConfig.lblTotalDelay.Visible = True
                    MVConfig.lblTotalDelay2.Visible = True
                    MVConfig.txtTotalDelay.Visible = True
                    MVConfig.txtTotalDelay.Enabled = True
                    MVConfig.lblBatchUpDn.Visible = True
                    MVConfig.panBatchUpDn.Visible = True
                    MVConfig.panBatchUpDn.Enabled = True
                End If
            End If
        ElseIf MeterType_PULSE() And (MeterType_DUAL() = False) Then
            ' The pulse branch follows the process branch but always uses set_scales(1), shows the
            ' K-factor panel, and locks the function selector on its first entry.
            Dim lflow As Boolean

            MVConfig.panPulseInputType.Visible = True
            MVConfig.panPulseInputType.Enabled = True
            MVConfig.panPulseInputType.BringToFront()
            MVConfig.panPulseInputType.Left = 0.03355704697986577 * CDbl(MVConfig.panSetup.Width)

            MVConfig.panPulseInputType.Top = 0.05747126436781609 * CDbl(MVConfig.panSetup.Height)

            MVConfig.lblTempIn.BringToFront()
            MVConfig.radPulseIn.Visible = True
            MVConfig.radPulseIn.Visible = True
            ' Pulse is the only input offered, so its radio is both shown and checked.
            MVConfig.radPulseIn.Checked = True
            MVConfig.panTotEnb.Visible = True
            MVConfig.panTotEnb.Enabled = True
            MVConfig.panTotEnb.BringToFront()
            MVConfig.lblTotalizer.Visible = True
            MVConfig.lblTotalizer.BringToFront()
            set_scales(1)
            MVConfig.panKFactor.Visible = True
            MVConfig.panKFactor.Enabled = True
            MVConfig.lblKFactor.Visible = True
            ' The totalizer panel is enabled here and then set again from the TotalMode byte
            ' below, so that byte decides its final state.
            MVConfig.panTotalizer.Visible = True
            MVConfig.panTotalizer.Enabled = True
            MVConfig.lblTotalOpts.Visible = True
            lflow = False
            temp = get_dataframe_index("TotalMode")
            If (ActiveData(temp).ByteValue(0) <> 0) Then
                lflow = True
                MVConfig.lblTotalOpts.Enabled = True
                MVConfig.panTotalizer.Enabled = True
            Else
                MVConfig.lblTotalOpts.Enabled = False
                MVConfig.panTotalizer.Enabled = False
            End If

            set_DP_controls()
            MVConfig.lblFunction.Visible = True
            MVConfig.panFunction.Visible = True
            MVConfig.panFunction.Enabled = True
            MVConfig.cboFunction.SelectedIndex = 0
            MVConfig.cboFunction.Enabled = False
            Call set_GenSettings_frame(1)

            MVConfig.panBatchUpDn.Enabled = True
            MVConfig.panBatchUpDn.Visible = True
            MVConfig.lblBatchUpDn.Visible = True
            MVConfig.lblBatchUpDn.BringToFront()
            MVConfig.lblBatchUpDn.Top = 0.569620253164557 * CDbl(MVConfig.panUserMenu.Height)
            MVConfig.panBatchUpDn.Top = 0.5949367088607594 * CDbl(MVConfig.panUserMenu.Height)
            MVConfig.panBatchUpDn.Left = 0.023809523809523808 * CDbl(MVConfig.panUserMenu.Width)
            ' Same reset-mode rules as the process branch, keyed on lflow; with TotalMode at zero
            ' the reset and delay controls are left as they were.
            If lflow = True Then
                If MeterType_BATCH() And (lflow = True) Then
                    MVConfig.lblTotResetMode.Text = "Batch Mode"
                    MVConfig.lblTotResetMode.Visible = False
                    MVConfig.lblTotResetMode.Enabled = False
                    MVConfig.cboTotalResetMode.Visible = False
                    MVConfig.cboTotalResetMode.Enabled = False
                    MVConfig.lblTotalDelay.Visible = False
                    MVConfig.lblTotalDelay2.Visible = False
                    MVConfig.txtTotalDelay.Visible = False
                    MVConfig.txtTotalDelay.Enabled = False
                    MVConfig.lblBatchUpDn.Visible = False
                    MVConfig.panBatchUpDn.Visible = False
                    MVConfig.panBatchUpDn.Enabled = False
                Else
                    MVConfig.lblTotResetMode.Text = "Total Reset Mode"
                    MVConfig.lblTotResetMode.Visible = True
                    MVConfig.lblTotResetMode.Enabled = True
                    MVConfig.cboTotalResetMode.Visible = True
                    MVConfig.cboTotalResetMode.Enabled = True
                    MVConfig.lblTotalDelay.Visible = True
                    MVConfig.lblTotalDelay2.Visible = True
                    MVConfig.txtTotalDelay.Visible = True
                    MVConfig.txtTotalDelay.Enabled = True
                    MVConfig.lblBatchUpDn.Visible = True
                    MVConfig.panBatchUpDn.Visible = True
                    MVConfig.panBatchUpDn.Enabled = True
                End If
            End If
        ElseIf MeterType_TEMP() And (MeterType_DUAL() = False) Then
            'temp 
            MVConfig.panTempInType.Visible = True
            ' TEMP meters show the temperature input panel at the common input position, together
            ' with the decimal point panel.
            MVConfig.panTempInType.Enabled = True
            MVConfig.panTempInType.BringToFront()
            MVConfig.panTempInType.Left = 0.03355704697986577 * CDbl(MVConfig.panSetup.Width)

            MVConfig.panTempInType.Top = 0.05747126436781609 * CDbl(MVConfig.panSetup.Height)

            MVConfig.lblTempIn.BringToFront()
            MVConfig.panTempDP.Visible = True
            MVConfig.panTempDP.Enabled = True
            MVConfig.lblTempDP.Visible = True

            ' TEMP meters shrink panSelectMenu and move the analog output controls to its top,
            ' overriding the positions set earlier in the method because this branch runs after
            ' them. With panAdvProg at 435 the menu is 255 tall, and the label, panel and
            ' tabMultiAout land at 6, 13 and 19 after rounding.
            MVConfig.panSelectMenu.Height = 0.5862068965517241 * CDbl(MVConfig.panAdvProg.Height)
            MVConfig.lblAoutControl.Top = 0.02531645569620253 * CDbl(MVConfig.panSelectMenu.Height)
            MVConfig.panAoutControl.Top = 0.05063291139240506 * CDbl(MVConfig.panSelectMenu.Height)
            MVConfig.tabMultiAout.Top = 0.0759493670886076 * CDbl(MVConfig.panSelectMenu.Height)
            Call set_GenSettings_frame(2)

        ElseIf MeterType_DUAL() And (MeterType_TOTAL() = False) Then
            'dual input present
            'modify overall display crop unnedeed controls
            MVConfig.tabInputType.Visible = True
            ' Dual analog meters use the tabbed input type control. With panSetup at 298 by 435 it
            ' sits at Left 10, Top 30 and is 117 tall.
            MVConfig.tabInputType.Enabled = True
            MVConfig.tabInputType.Left = 0.03355704697986577 * CDbl(MVConfig.panSetup.Width)
            MVConfig.tabInputType.Top = 0.06896551724137931 * CDbl(MVConfig.panSetup.Height)
            MVConfig.tabInputType.Height = 0.2689655172413793 * CDbl(MVConfig.panSetup.Height)
            MVConfig.linCHAInputType.Visible = False
            MVConfig.linCHBInputType.Visible = False
            MVConfig.tabInputType.BringToFront()
            ' Radio Tops scale with the tab's height, which must be set first. With a height of
            ' 117 they land at 33 and 56; with 234 they would land at 66 and 112. The division is
            ' floating point, and the result is rounded when stored.
            MVConfig.radCurrentInput.Top = 33 * MVConfig.tabInputType.Height / 117
            MVConfig.radVoltageInput.Top = 56 * MVConfig.tabInputType.Height / 117
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radCurrentInput.BringToFront()
            MVConfig.radVoltageInput.BringToFront()
            MVConfig.radCHBCurrentInput.Visible = True
            MVConfig.radCHBCurrentInput.Visible = True
            MVConfig.radCHBVoltageInput.Visible = True
            MVConfig.radCHBVoltageInput.Visible = True
            ' DUAL_HVI fixes the inputs instead of offering them. Channel A keeps only the current
            ' radio, disabled, and channel B keeps only the voltage radio, moved up to the first
            ' slot at 33 for a height of 117. Both InputMode entries in ActiveData are
            ' overwritten, so this branch changes configuration data as well as the form.
            If MeterType_DUAL_HVI() Then
                'deactivate voltage input
                MVConfig.radCurrentInput.Enabled = False
                MVConfig.radVoltageInput.Visible = False
                MVConfig.radVoltageInput.Enabled = False

                temp = get_dataframe_index("InputMode")
                ActiveData(temp).ByteValue(0) = 17 '$11

                MVConfig.radCHBVoltageInput.Top = 33 * MVConfig.tabInputType.Height / 117
                MVConfig.radCHBCurrentInput.Visible = False
                MVConfig.radCHBCurrentInput.Enabled = False
                MVConfig.radCHBVoltageInput.Enabled = False
                temp = get_dataframe_index("CHB InputMode")
                ActiveData(temp).ByteValue(0) = 0 '$00;'default to voltage
                MVConfig.tabCHAInput.Text = "Amps"
                MVConfig.tabCHBInput.Text = "Volts"
                MVConfig.radCurrentInput.Text = "Amps"
                MVConfig.radCHBVoltageInput.Text = "Volts"
            End If
            ' Dual meters use scale mode 2 here with no ProcLevelMode lookup.
            set_scales(2)
            set_DP_controls()
            MVConfig.tabFunction.Visible = True
            MVConfig.tabFunction.Enabled = True
            MVConfig.tabFunction.Visible = True
            MVConfig.cboFunction.Enabled = True
            MVConfig.cboCHBFunction.Enabled = True
            ' For DUAL_HVI the math selector is set to entry 4 and locked, and the channel
            ' function tabs are renamed to match the amps and volts inputs.
            If MeterType_DUAL_HVI() Then
                'rename input tabs and function
                MVConfig.tabCHAFunction.Text = "Amps"
                MVConfig.tabCHBFunction.Text = "Volts"
                MVConfig.tabMath.Text = "Power"
                MVConfig.cboMath.SelectedIndex = 4
                MVConfig.cboMath.Enabled = False
            End If
            Call set_GenSettings_frame(0)
        ElseIf MeterType_DUAL() And MeterType_PROC() Then
            'process input
            MVConfig.tabInputType.Visible = True
            ' Dual process totalizers use a taller input tab, 206 at a panSetup height of 435, and
            ' show the channel separator lines. The radio Tops divide by 206 instead of 117, so at
            ' this height they again land at 33 and 56.
            MVConfig.tabInputType.Enabled = True
            MVConfig.tabInputType.Left = 0.03355704697986577 * CDbl(MVConfig.panSetup.Width)
            MVConfig.tabInputType.Top = 0.06896551724137931 * CDbl(MVConfig.panSetup.Height)
            MVConfig.tabInputType.Height = 0.4735632183908046 * CDbl(MVConfig.panSetup.Height)
            MVConfig.linCHAInputType.Visible = True
            MVConfig.linCHBInputType.Visible = True
            MVConfig.tabInputType.BringToFront()
            MVConfig.radCurrentInput.Top = 33 * MVConfig.tabInputType.Height / 206
            MVConfig.radVoltageInput.Top = 56 * MVConfig.tabInputType.Height / 206
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radCurrentInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radVoltageInput.Visible = True
            MVConfig.radCurrentInput.BringToFront()
            MVConfig.radVoltageInput.BringToFront()
            MVConfig.radCHBCurrentInput.Visible = True
            MVConfig.radCHBCurrentInput.Visible = True
            MVConfig.radCHBVoltageInput.Visible = True
            MVConfig.radCHBVoltageInput.Visible = True
            MVConfig.tabDualTotalizer.Visible = True
            set_scales(2)
            ' A nonzero TotalMode byte enables the options label and the dual totalizer tab. Zero
            ' disables the options label and the single totalizer panel.
            temp = get_dataframe_index("TotalMode")
            If (ActiveData(temp).ByteValue(0) <> 0) Then
                MVConfig.lblTotalOpts.Enabled = True
                MVConfig.tabDualTotalizer.Enabled = True
            Else
                MVConfig.lblTotalOpts.Enabled = False
                MVConfig.panTotalizer.Enabled = False
            End If
            set_DP_controls()
            MVConfig.tabFunction.Visible = True
            MVConfig.tabFunction.Enabled = True
            MVConfig.lblFunction.Visible = True
            MVConfig.cboFunction.Enabled = True
            MVConfig.cboCHBFunction.Enabled = True
            Call set_GenSettings_frame(0)

            ' Dual process and dual pulse meters use the tabbed up/down control instead of the
            ' panel. With panUserMenu 395 tall and 420 wide it sits at Top 215, Left 10.
            MVConfig.tabBatchUpDn.Enabled = True
            MVConfig.tabBatchUpDn.Visible = True
            MVConfig.tabBatchUpDn.Top = 0.5443037974683544 * CDbl(MVConfig.panUserMenu.Height)
            MVConfig.tabBatchUpDn.Left = 0.023809523809523808 * CDbl(MVConfig.panUserMenu.Width)
        ElseIf MeterType_DUAL() And MeterType_PULSE() Then
            'pulse input
            MVConfig.tabInputType.Visible = True
            MVConfig.tabInputType.Enabled = True
            MVConfig.tabInputType.Left = 0.03355704697986577 * CDbl(MVConfig.panSetup.Width)
            MVConfig.tabInputType.Top = 0.06896551724137931 * CDbl(MVConfig.panSetup.Height)
            MVConfig.tabInputType.Height = 0.4735632183908046 * CDbl(MVConfig.panSetup.Height)
            MVConfig.linCHAInputType.Visible = True
            MVConfig.linCHBInputType.Visible = True
            MVConfig.tabInputType.BringToFront()
            ' Both channels are switched to pulse input by showing and checking their pulse
            ' radios.
            MVConfig.radPulseIn.Visible = True
            MVConfig.radPulseIn.Visible = True
            MVConfig.radPulseIn.Checked = True
            MVConfig.radCHBPulseIn.Visible = True
            MVConfig.radCHBPulseIn.Visible = True
            MVConfig.radCHBPulseIn.Checked = True
            ' The quadrature mode panel is shown only for dual pulse meters, at Left 10 and Top
            ' 225 for a setup panel of 298 by 435.
            MVConfig.panQuadMode.Visible = True
            MVConfig.panQuadMode.Enabled = True
            MVConfig.panQuadMode.Left = 0.03355704697986577 * CDbl(MVConfig.panSetup.Width)

            MVConfig.panQuadMode.Top = 0.5172413793103449 * CDbl(MVConfig.panSetup.Height)

            ' Dual pulse meters use scale mode 2 and the tabbed K-factor control.
            set_scales(2)
            MVConfig.tabKFactor.Visible = True
            MVConfig.tabKFactor.Enabled = True
            MVConfig.lblKFactor.Visible = True

            MVConfig.tabDualTotalizer.Visible = True
            ' Here a zero TotalMode byte disables the dual totalizer tab itself, along with the
            ' options label.
            temp = get_dataframe_index("TotalMode")
            If (ActiveData(temp).ByteValue(0) <> 0) Then
                MVConfig.lblTotalOpts.Enabled = True
                MVConfig.tabDualTotalizer.Enabled = True
            Else
                MVConfig.lblTotalOpts.Enabled = False
                MVConfig.tabDualTotalizer.Enabled = False
            End If
            set_DP_controls()
            MVConfig.tabFunction.Visible = True
            MVConfig.tabFunction.Enabled = True
            MVConfig.lblFunction.Visible = True
            ' The pulse frame argument 1 is shared with the single-channel pulse path.
            Call set_GenSettings_frame(1)

            MVConfig.tabBatchUpDn.Enabled = True
            MVConfig.tabBatchUpDn.Visible = True
            MVConfig.tabBatchUpDn.Top = 0.5443037974683544 * CDbl(MVConfig.panUserMenu.Height)
            MVConfig.tabBatchUpDn.Left = 0.023809523809523808 * CDbl(MVConfig.panUserMenu.Width)
        End If
    End Sub

End Module
