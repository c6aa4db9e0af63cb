' Sets up the decimal-point and scale controls on the MVConfig form from the meter-type checks and
' the bytes currently held in ActiveData. set_DP_controls looks up the ProcLevelMode and TotalMode
' dataframes through get_dataframe_index, then shows, hides, enables and relabels the
' decimal-point combos and labels for each channel. set_scales places the scale panel and its
' point-count combos as fixed fractions of panProg and panScale sizes, choosing a layout from the
' scale count and meter type. Both only read shared form and ActiveData state and write control
' properties, so the result depends on the dataframe values loaded when they are called.
Partial Module MVUtilities

#Region "Public Subs"
    ''' <summary>
    ''' Runs in four stages, each able to override the one before: choose a tabbed or single-panel
    ''' container, lay out the primary channel from TotalMode bit 0, lay out channel B on dual
    ''' meters from TotalMode bit 1, then relabel everything for dual HVI meters.
    ''' </summary>
    Public Sub set_DP_controls()
        Dim dframe As String
        Dim index As Integer

        ' Dual meters get per-channel decimal points on tabDP, so the single panDP is hidden;
        ' every other meter type hides tabDP at the end of the Else branch.
        If MeterType_DUAL() Then
            MVConfig.tabDP.Visible = True
            MVConfig.tabDP.Enabled = True
            MVConfig.panDP.Visible = False
            MVConfig.panDP.Enabled = False
        Else
            If MeterType_FEET_INCH() Then
                dframe = "ProcLevelMode"
                index = get_dataframe_index(dframe)
                ' Only byte 0 of ProcLevelMode is tested: zero hides the panel and its label for
                ' feet-inch meters, and any nonzero value shows them.
                If ActiveData(index).ByteValue(0) = 0 Then
                    MVConfig.lblDP.Visible = False
                    MVConfig.panDP.Visible = False
                Else
                    MVConfig.lblDP.Visible = True
                    MVConfig.panDP.Visible = True
                End If
            Else
                ' On other non-dual meters the panel is always shown, and lblDP visibility is left
                ' as it was.
                MVConfig.panDP.Visible = True
                MVConfig.panDP.Enabled = True
            End If
            MVConfig.tabDP.Visible = False
            MVConfig.tabDP.Enabled = False
        End If

        dframe = "TotalMode"
        index = get_dataframe_index(dframe)
        ' Bit 0 selects the totalizer layout for the primary channel. For example, byte 3 (binary
        ' 11) takes this branch and also the channel B branch below, while byte 2 takes the Else
        ' branch here.
        If (CByte(ActiveData(index).ByteValue(0) And &H1) <> 0) Then
            MVConfig.lblDP1.Visible = True
            MVConfig.lblDP1.Text = "Rate"
            MVConfig.cboRateDP.Visible = True
            MVConfig.cboRateDP.Enabled = True
            MVConfig.lblDP2.Visible = True

            MVConfig.lblDP2.Text = "Total"
            MVConfig.cboTotalDP.Visible = True
            MVConfig.cboTotalDP.Enabled = True
            MVConfig.lblDP3.Visible = True

            ' lblDP3 is made visible, but its text is not set here, so it keeps whatever text it
            ' already has.
            MVConfig.cboGrandTotalDP.Visible = True
            MVConfig.cboGrandTotalDP.Enabled = True
            MVConfig.cboPV2DP.Visible = False
            MVConfig.cboPV2DP.Enabled = False
        Else
            If MeterType_DUAL_HVI() Then
                MVConfig.lblDP1.Visible = True
                MVConfig.lblDP1.Text = "Amps"
            Else
                MVConfig.lblDP1.Visible = True
                MVConfig.lblDP1.Text = "PV"
            End If
            MVConfig.cboRateDP.Visible = True
            MVConfig.cboRateDP.Enabled = True
            MVConfig.lblDP2.Visible = False

            MVConfig.cboTotalDP.Visible = False
            MVConfig.cboTotalDP.Enabled = False
            MVConfig.lblDP3.Visible = False

            MVConfig.cboGrandTotalDP.Visible = False
            MVConfig.cboGrandTotalDP.Enabled = False
            MVConfig.cboPV2DP.Visible = False
            MVConfig.cboPV2DP.Enabled = False

            'dual IGNORE display PV as only volts are displayed when proc in in primary( amps ) or total amps mode
            dframe = "ProcLevelMode"
            ' ProcLevelMode is looked up again because the earlier lookup only runs in the
            ' feet-inch branch.
            index = get_dataframe_index(dframe)
            If Not (ActiveData(index).ByteValue(0) = 0) Then
                ' Feet-inch meters lose the rate combo and its label completely, leaving only the
                ' PV2 selector, while other meters keep it and relabel it PV1.
                If MeterType_FEET_INCH() Then
                    MVConfig.lblDP1.Visible = False
                    MVConfig.cboRateDP.Visible = False
                    MVConfig.cboRateDP.Enabled = False
                    MVConfig.cboPV2DP.Visible = True
                    MVConfig.cboPV2DP.Enabled = True
                    MVConfig.lblDP2.Visible = True

                    MVConfig.lblDP2.Text = "PV2"
                Else
                    MVConfig.lblDP1.Text = "PV1"
                    MVConfig.cboPV2DP.Visible = True
                    MVConfig.cboPV2DP.Enabled = True
                    MVConfig.lblDP2.Visible = True

                    MVConfig.lblDP2.Text = "PV2"
                End If
            End If
        End If

        ' Channel B controls are changed only on dual meters, driven by bit 1 (&H2) of the same
        ' TotalMode byte.
        If MeterType_DUAL() Then
            dframe = "TotalMode"
            index = get_dataframe_index(dframe)
            If (CByte(ActiveData(index).ByteValue(0) And &H2) <> 0) Then
                MVConfig.lblCHBDP1.Visible = True
                MVConfig.lblCHBDP1.Text = "Rate"
                MVConfig.cboCHBRateDP.Visible = True
                MVConfig.cboCHBRateDP.Enabled = True
                MVConfig.lblCHBDP2.Visible = True

                MVConfig.cboCHBTotalDP.Visible = True
                MVConfig.cboCHBTotalDP.Enabled = True
                MVConfig.lblCHBDP3.Visible = True

                MVConfig.cboCHBGrandTotalDP.Visible = True
                MVConfig.cboCHBGrandTotalDP.Enabled = True
            Else
                If MeterType_DUAL_HVI() Then
                    MVConfig.lblCHBDP1.Visible = True
                    MVConfig.lblCHBDP1.Text = "Volts"
                Else
                    MVConfig.lblCHBDP1.Visible = True
                    MVConfig.lblCHBDP1.Text = "PV"

                End If
                MVConfig.cboCHBRateDP.Visible = True
                MVConfig.cboCHBRateDP.Enabled = True
                MVConfig.lblCHBDP2.Visible = False

                MVConfig.cboCHBTotalDP.Visible = False
                MVConfig.cboCHBTotalDP.Enabled = False
                MVConfig.lblCHBDP3.Visible = False

                MVConfig.cboCHBGrandTotalDP.Visible = False
                MVConfig.cboCHBGrandTotalDP.Enabled = False
            End If
        End If

        If MeterType_DUAL() AndAlso MeterType_DUAL_HVI() Then
            ' The / operator divides in Double before CInt rounds. For example, tabDP.Width 290
            ' gives 57 * 2 = 114.
            MVConfig.cboCHCDP.Left = CInt(57 * (MVConfig.tabDP.Width / 145))
            MVConfig.lblCHCDP1.Visible = True
            MVConfig.lblCHCDP1.Text = "Power"
            MVConfig.tabCHADP.Text = "Amps"
            MVConfig.tabCHBDP.Text = "Volts"
            MVConfig.tacCHCDP.Text = "Power"
            MVConfig.lblPriScale.Text = "Amps Scale"
            MVConfig.lblPV2Scale.Text = "Volts Scale"

        End If
    End Sub

    ''' <summary>
    ''' Positions are products of a Double ratio and a pixel size, assigned to integer properties,
    ''' so each one is rounded to whole pixels.
    ''' </summary>
    Public Sub set_scales(ByVal numbScales As Byte)
        MVConfig.panScale.Visible = True
        MVConfig.panScale.Enabled = True
        MVConfig.lblScale.Visible = True

        ' Only exactly 1 gets the narrow layout; 0, 2 and any larger count get the wide layout.
        If numbScales = 1 Then
            If MeterType_PULSE() Then
                ' With panProg.Width 755, a pulse meter puts panScale at 32 and lblScale at 42,
                ' while other meters use 174 and 184.
                MVConfig.panScale.Left = 0.0423841059602649 * MVConfig.panProg.Width
                MVConfig.lblScale.Left = 0.05562913907284768 * MVConfig.panProg.Width
            Else
                MVConfig.panScale.Left = 0.2304635761589404 * MVConfig.panProg.Width
                MVConfig.lblScale.Left = 0.24370860927152319 * MVConfig.panProg.Width
            End If
            ' panScale.Width must be set before the lines below, because they are fractions of it.
            ' With panProg.Width 755 the width becomes 392 and panDP.Left becomes 220.
            MVConfig.panScale.Width = 0.519205298013245 * MVConfig.panProg.Width
            MVConfig.panDP.Left = 0.5612244897959183 * MVConfig.panScale.Width
            MVConfig.lblDP.Left = 0.6275510204081632 * MVConfig.panScale.Width
            ' With panScale.Height 53 this places lblDP at 15.
            MVConfig.lblDP.Top = 0.2830188679245283 * MVConfig.panScale.Height
            MVConfig.panExcel.Left = 0.07653061224489796 * MVConfig.panScale.Width
            MVConfig.cboNumPriPoints.Left = 0.6147959183673469 * MVConfig.panScale.Width
            MVConfig.cboNumPriPoints.Width = 0.2423469387755102 * MVConfig.panScale.Width
            MVConfig.lblPVRateNumbPoints.Left = 0.6275510204081632 * MVConfig.panScale.Width
            ' With one scale, the second point-count combos for PV2 and channel B are both hidden.
            MVConfig.cboNumPV2Points.Visible = False
            MVConfig.cboNumPV2Points.Enabled = False
            MVConfig.lblPV2NumbPoints.Visible = False
            MVConfig.cboNumCHBPoints.Visible = False
            MVConfig.cboNumCHBPoints.Enabled = False
            MVConfig.lblCHBNumbPoints.Visible = False
        Else
            ' With panProg.Width 755 the panel starts at 30 and is 685 wide, and the positions
            ' that follow are fractions of that width.
            MVConfig.panScale.Left = 0.039735099337748346 * MVConfig.panProg.Width
            MVConfig.panScale.Width = 0.9072847682119205 * MVConfig.panProg.Width

            MVConfig.lblScale.Left = 0.052980132450331126 * MVConfig.panProg.Width
            MVConfig.panDP.Left = 0.3883211678832117 * MVConfig.panScale.Width
            MVConfig.lblDP.Left = 0.42773722627737226 * MVConfig.panScale.Width
            MVConfig.lblDP.Top = 0.2830188679245283 * MVConfig.panScale.Height
            MVConfig.panExcel.Left = 0.25547445255474455 * MVConfig.panScale.Width
            MVConfig.cboNumPriPoints.Left = 0.32116788321167883 * MVConfig.panScale.Width
            MVConfig.cboNumPriPoints.Width = 0.1386861313868613 * MVConfig.panScale.Width
            MVConfig.lblPVRateNumbPoints.Left = 0.3284671532846715 * MVConfig.panScale.Width
            ' Non-dual meters show the PV2 point-count combo, and dual meters show the channel B
            ' one instead; the PV2 combo's Enabled is not changed here.
            If Not MeterType_DUAL() Then
                MVConfig.cboNumPV2Points.Visible = True
                MVConfig.lblPV2NumbPoints.Visible = True
                MVConfig.cboNumCHBPoints.Visible = False
                MVConfig.cboNumCHBPoints.Enabled = False
                MVConfig.lblCHBNumbPoints.Visible = False
            Else
                MVConfig.cboNumPV2Points.Visible = False
                MVConfig.cboNumPV2Points.Enabled = False
                MVConfig.lblPV2NumbPoints.Visible = False
                MVConfig.cboNumCHBPoints.Visible = True

                MVConfig.lblCHBNumbPoints.Visible = True
                If MeterType_PULSE() Then
                    ' Dual pulse meters shrink the panel to 570 for panProg.Width 755 and
                    ' recompute the shared positions from the new width (tabDP.Left 212).
                    ' panDP.Left keeps the value computed from the earlier 685 width.
                    MVConfig.panScale.Width = 0.7549668874172185 * MVConfig.panProg.Width
                    MVConfig.tabDP.Left = 0.3719298245614035 * MVConfig.panScale.Width
                    MVConfig.lblDP.Left = 0.4245614035087719 * MVConfig.panScale.Width
                    MVConfig.lblDP.Top = 0.2830188679245283 * MVConfig.panScale.Height
                    MVConfig.panExcel.Left = 0.20701754385964913 * MVConfig.panScale.Width
                    MVConfig.cboNumPriPoints.Left = 0.3719298245614035 * MVConfig.panScale.Width
                    MVConfig.cboNumPriPoints.Width = 0.11403508771929824 * MVConfig.panScale.Width
                    MVConfig.lblPVRateNumbPoints.Left = 0.3719298245614035 * MVConfig.panScale.Width
                    MVConfig.cboNumCHBPoints.Left = 0.5035087719298246 * MVConfig.panScale.Width
                    MVConfig.cboNumCHBPoints.Width = 0.11403508771929824 * MVConfig.panScale.Width
                    MVConfig.lblCHBNumbPoints.Left = 0.5035087719298246 * MVConfig.panScale.Width

                    MVConfig.dgvPV2VScale.Left = 0.6526315789473685 * MVConfig.panScale.Width
                    MVConfig.lblPV2Scale.Left = 0.6842105263157895 * MVConfig.panScale.Width
                    ' This overrides the Top set just above, so on dual meters lblDP ends at 12
                    ' for a panScale.Height of 53.
                    MVConfig.lblDP.Top = 0.22641509433962265 * MVConfig.panScale.Height

                Else

                    ' Dual non-pulse meters keep the wide-layout positions and only raise lblDP to
                    ' the same 0.226 height ratio.
                    MVConfig.lblDP.Top = 0.22641509433962265 * MVConfig.panScale.Height
                End If
            End If
        End If
    End Sub


#End Region

End Module
