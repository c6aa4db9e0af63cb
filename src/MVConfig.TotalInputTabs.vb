' Moves a shared set of configuration controls onto one of two layouts, either a tab page or a
' plain panel, chosen by a flag or by meter-type checks. Each method follows the same steps: place
' the outer container as a fixed fraction of its parent's size, then derive a height factor and a
' width factor by dividing the container's current size by a reference size. It then multiplies
' hard-coded reference coordinates by those factors and adds the controls to the container.
' Because a control has only one parent, adding it to a container moves it there.
#Region "Imports"

Imports Microsoft.Win32
Imports System.Management
Imports System.Drawing.Printing

#End Region

Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the totalizer and grand-totalizer time-base, reset-mode, conversion-factor and
    ''' delay fields: on the tabCHATotal page when useTabbed is true, otherwise on panTotalizer.
    ''' </summary>
    Public Sub add_total_tab(ByVal useTabbed As Boolean)
        Dim factor_h As Single
        Dim factor_w As Single
        If useTabbed Then

            ' The container's origin is a fixed fraction of panProg's width and height, so it
            ' keeps its relative place when panProg is resized; the fraction results are converted
            ' to Integer by rounding.
            tabDualTotalizer.Location = New Point(0.0423841059602649 * panProg.Width, 0.6896551724137931 * panProg.Height)
            ' The % suffix makes 98 and 677 Integer literals, so the division is floating point;
            ' for a page 147 high, factor_h is 1.5 and a reference y of 24 becomes 36.
            factor_h = tabCHATotal.Height / 98%
            factor_w = tabCHATotal.Width / 677%

            ' Total fields use the left columns (reference x 37 and 153); grand-total fields use x
            ' 414 and 529. The top row is y 24 and the second row is y 69.
            cboTotalTimeBase.Location = New Point(37 * factor_w, 24 * factor_h)
            cboTotalTimeBase.Height = 21 * factor_h
            cboTotalTimeBase.Width = 100 * factor_w

            cboTotalResetMode.Location = New Point(153 * factor_w, 24 * factor_h)
            cboTotalResetMode.Height = 21 * factor_h
            cboTotalResetMode.Width = 100 * factor_w

            txtTotalConvFact.Location = New Point(37 * factor_w, 69 * factor_h)
            txtTotalConvFact.Height = 20 * factor_h
            txtTotalConvFact.Width = 100 * factor_w

            txtTotalDelay.Location = New Point(153 * factor_w, 69 * factor_h)
            txtTotalDelay.Height = 20 * factor_h
            txtTotalDelay.Width = 100 * factor_w

            cboGTotalTimeBase.Location = New Point(414 * factor_w, 24 * factor_h)
            cboGTotalTimeBase.Height = 21 * factor_h
            cboGTotalTimeBase.Width = 100 * factor_w

            cboGTotalResetMode.Location = New Point(529 * factor_w, 24 * factor_h)
            cboGTotalResetMode.Height = 21 * factor_h
            cboGTotalResetMode.Width = 100 * factor_w

            txtGTotalConvFact.Location = New Point(414 * factor_w, 69 * factor_h)
            txtGTotalConvFact.Height = 20 * factor_h
            txtGTotalConvFact.Width = 100 * factor_w

            txtGTotalDelay.Location = New Point(529 * factor_w, 69 * factor_h)
            txtGTotalDelay.Height = 20 * factor_h
            txtGTotalDelay.Width = 100 * factor_w

            ' The sizes are set before reparenting, so each control arrives at its scaled position
            ' on the tab page.
            tabCHATotal.Controls.Add(cboTotalTimeBase)
            tabCHATotal.Controls.Add(cboTotalResetMode)
            tabCHATotal.Controls.Add(txtTotalConvFact)
            tabCHATotal.Controls.Add(txtTotalDelay)
            tabCHATotal.Controls.Add(cboGTotalTimeBase)
            tabCHATotal.Controls.Add(cboGTotalResetMode)
            tabCHATotal.Controls.Add(txtGTotalConvFact)
            tabCHATotal.Controls.Add(txtGTotalDelay)
            ' Only the tabbed layout hides the grand-total time-base combo; the panel branch
            ' leaves its visibility unchanged.
            cboGTotalTimeBase.Visible = False
            ' Each layout has its own caption label, so the text is set on the label that belongs
            ' to the branch taken.
            lblCHATotResetMode.Text = "Total Reset Mode"

        Else
            ' The panel branch measures from panTotalizer itself, while the tabbed branch places
            ' tabDualTotalizer but scales from tabCHATotal.
            panTotalizer.Location = New Point(0.0423841059602649 * panProg.Width, 0.7011494252873564 * panProg.Height)
            ' Reference size here is 112 by 685; the panel's columns (35, 150, 420, 535) and rows
            ' (30, 75) differ slightly from the tabbed ones.
            factor_h = panTotalizer.Height / 112%
            factor_w = panTotalizer.Width / 685%

            cboTotalTimeBase.Location = New Point(35 * factor_w, 30 * factor_h)
            cboTotalTimeBase.Height = 20 * factor_h
            cboTotalTimeBase.Width = 100 * factor_w

            cboTotalResetMode.Location = New Point(150 * factor_w, 30 * factor_h)
            cboTotalResetMode.Height = 20 * factor_h
            cboTotalResetMode.Width = 100 * factor_w

            txtTotalConvFact.Location = New Point(35 * factor_w, 75 * factor_h)
            txtTotalConvFact.Height = 20 * factor_h
            txtTotalConvFact.Width = 100 * factor_w

            txtTotalDelay.Location = New Point(150 * factor_w, 75 * factor_h)
            txtTotalDelay.Height = 20 * factor_h
            txtTotalDelay.Width = 100 * factor_w

            cboGTotalTimeBase.Location = New Point(420 * factor_w, 30 * factor_h)
            cboGTotalTimeBase.Height = 20 * factor_h
            cboGTotalTimeBase.Width = 100 * factor_w

            cboGTotalResetMode.Location = New Point(535 * factor_w, 30 * factor_h)
            cboGTotalResetMode.Height = 20 * factor_h
            cboGTotalResetMode.Width = 100 * factor_w

            txtGTotalConvFact.Location = New Point(420 * factor_w, 75 * factor_h)
            txtGTotalConvFact.Height = 20 * factor_h
            txtGTotalConvFact.Width = 100 * factor_w

            txtGTotalDelay.Location = New Point(535 * factor_w, 75 * factor_h)
            txtGTotalDelay.Height = 20 * factor_h
            txtGTotalDelay.Width = 100 * factor_w

            panTotalizer.Controls.Add(cboTotalTimeBase)
            panTotalizer.Controls.Add(cboTotalResetMode)
            panTotalizer.Controls.Add(txtTotalConvFact)
            panTotalizer.Controls.Add(txtTotalDelay)
            panTotalizer.Controls.Add(cboGTotalTimeBase)
            panTotalizer.Controls.Add(cboGTotalResetMode)
            panTotalizer.Controls.Add(txtGTotalConvFact)
            panTotalizer.Controls.Add(txtGTotalDelay)
            ' lblTotResetMode is the panel-layout counterpart of lblCHATotResetMode.
            lblTotResetMode.Text = "Total Reset Mode"
        End If
    End Sub

    ''' <summary>
    ''' Lays out the decimal-point combos for rate, total and grand total, plus their three labels,
    ''' on the tabCHADP page or on panDP.
    ''' </summary>
    Sub add_DP_tab(ByVal useTabbed As Boolean)
        Dim factor_h As Single
        Dim factor_w As Single
        If useTabbed Then

            ' Positioned relative to panScale, the same way the totalizer container is positioned
            ' relative to panProg.
            tabDP.Location = New Point(0.3927007299270073 * panScale.Width, 0.2830188679245283 * panScale.Height)
            ' Reference size 114 by 137. Combos sit at x 57 with rows at y 14, 46 and 80; labels
            ' sit at x 6 or 8.
            factor_h = tabCHADP.Height / 114%
            factor_w = tabCHADP.Width / 137%

            cboRateDP.Location = New Point(57 * factor_w, 14 * factor_h)
            cboRateDP.Height = 21 * factor_h
            cboRateDP.Width = 70 * factor_w

            cboTotalDP.Location = New Point(57 * factor_w, 46 * factor_h)
            cboTotalDP.Height = 21 * factor_h
            cboTotalDP.Width = 70 * factor_w

            cboGrandTotalDP.Location = New Point(57 * factor_w, 80 * factor_h)
            cboGrandTotalDP.Height = 21 * factor_h
            cboGrandTotalDP.Width = 70 * factor_w

            lblDP1.Location = New Point(6 * factor_w, 18 * factor_h)
            lblDP1.Height = 13 * factor_h
            lblDP1.Width = 45 * factor_w

            lblDP2.Location = New Point(6 * factor_w, 49 * factor_h)
            lblDP2.Height = 13 * factor_h
            lblDP2.Width = 45 * factor_w

            lblDP3.Location = New Point(8 * factor_w, 76 * factor_h)
            lblDP3.Height = 27 * factor_h
            lblDP3.Width = 45 * factor_w

            tabCHADP.Controls.Add(cboRateDP)
            tabCHADP.Controls.Add(cboTotalDP)
            tabCHADP.Controls.Add(cboGrandTotalDP)
            tabCHADP.Controls.Add(lblDP1)
            tabCHADP.Controls.Add(lblDP2)
            tabCHADP.Controls.Add(lblDP3)

        Else
            panDP.Location = New Point(0.291970802919708 * panScale.Width, 0.33962264150943394 * panScale.Height)
            factor_h = panDP.Height / 121%
            factor_w = panDP.Width / 142%

            ' Only in the panel branch does the feet-inch meter type change this layout: cboPV2DP
            ' takes the top-row combo position, and lblDP2 moves up to the top row.
            If MeterType_FEET_INCH() Then
                ' cboPV2DP gets the same coordinates as cboRateDP but is not added to panDP here,
                ' so its parent stays whatever it already was.
                cboPV2DP.Location = New Point(60 * factor_w, 15 * factor_h)
                cboPV2DP.Height = 21 * factor_h
                cboPV2DP.Width = 70 * factor_w

                lblDP2.Location = New Point(9 * factor_w, 19 * factor_h)
                lblDP2.Height = 13 * factor_h
                lblDP2.Width = 45 * factor_w
            Else
                ' In other meter types, lblDP2 sits beside the second-row combo (y 50, next to
                ' cboTotalDP at y 47).
                lblDP2.Location = New Point(9 * factor_w, 50 * factor_h)
                lblDP2.Height = 13 * factor_h
                lblDP2.Width = 45 * factor_w
            End If

            ' These placements run for both meter types, so lblDP1 always labels the top row.
            cboRateDP.Location = New Point(60 * factor_w, 15 * factor_h)
            cboRateDP.Height = 21 * factor_h
            cboRateDP.Width = 70 * factor_w


            lblDP1.Location = New Point(9 * factor_w, 19 * factor_h)
            lblDP1.Height = 13 * factor_h
            lblDP1.Width = 45 * factor_w

            cboTotalDP.Location = New Point(60 * factor_w, 47 * factor_h)
            cboTotalDP.Height = 21 * factor_h
            cboTotalDP.Width = 70 * factor_w

            cboGrandTotalDP.Location = New Point(60 * factor_w, 81 * factor_h)
            cboGrandTotalDP.Height = 21 * factor_h
            cboGrandTotalDP.Width = 70 * factor_w

            lblDP3.Location = New Point(9 * factor_w, 77 * factor_h)
            lblDP3.Height = 27 * factor_h
            lblDP3.Width = 45 * factor_w

            ' cboPV2DP is not in this list; only the six shared controls are moved into panDP.
            panDP.Controls.Add(cboRateDP)
            panDP.Controls.Add(cboTotalDP)
            panDP.Controls.Add(cboGrandTotalDP)
            panDP.Controls.Add(lblDP1)
            panDP.Controls.Add(lblDP2)
            panDP.Controls.Add(lblDP3)
        End If
    End Sub

    ''' <summary>
    ''' Places the pulse, current and voltage input radio buttons and the total enable/disable radio
    ''' buttons, either on tabCHAInput and panCHARadTot, or on three separate panels under panSetup.
    ''' </summary>
    Sub add_input_type_tab(ByVal useTabbed As Boolean)
        Dim factor_h As Single
        Dim factor_w As Single
        If useTabbed Then
            ' Reference size 180 by 132 for the input page; factor_h and factor_w are later
            ' overwritten for the second container.
            tabInputType.Location = New Point(0.03355704697986577 * panSetup.Width, 0.08045977011494253 * panSetup.Height)
            factor_h = tabCHAInput.Height / 180%
            factor_w = tabCHAInput.Width / 132%

            ' radPulseIn is added to the page before the current and voltage buttons are placed;
            ' the order does not affect their coordinates.
            radPulseIn.Location = New Point(24 * factor_w, 45 * factor_h)
            radPulseIn.Height = 17 * factor_h
            radPulseIn.Width = 79 * factor_w

            tabCHAInput.Controls.Add(radPulseIn)

            radCurrentInput.Location = New Point(24 * factor_w, 34 * factor_h)
            radCurrentInput.Height = 17 * factor_h
            radCurrentInput.Width = 83 * factor_w

            radVoltageInput.Location = New Point(24 * factor_w, 57 * factor_h)
            radVoltageInput.Height = 17 * factor_h
            radVoltageInput.Width = 83 * factor_w
            tabCHAInput.Controls.Add(radCurrentInput)
            tabCHAInput.Controls.Add(radVoltageInput)

            ' The factors are recomputed from panCHARadTot (reference 53 by 98) before the total
            ' radio buttons are sized. Placing those buttons before this step would scale them by
            ' the input page's factors instead.
            factor_h = panCHARadTot.Height / 53%
            factor_w = panCHARadTot.Width / 98%

            radTotalEnable.Location = New Point(7 * factor_w, 3 * factor_h)
            radTotalEnable.Height = 17 * factor_h
            radTotalEnable.Width = 80 * factor_w


            radTotalDisable.Location = New Point(7 * factor_w, 28 * factor_h)
            radTotalDisable.Height = 17 * factor_h
            radTotalDisable.Width = 80 * factor_w

            panCHARadTot.Controls.Add(radTotalEnable)
            panCHARadTot.Controls.Add(radTotalDisable)
        Else
            ' Panel branch: each of the three panels is positioned as a fraction of panSetup, and
            ' the factors are recomputed for each panel just before its own controls are placed.
            panPulseInputType.Location = New Point(0.03355704697986577 * panSetup.Width, 0.05747126436781609 * panSetup.Height)
            factor_h = panPulseInputType.Height / 75%
            factor_w = panPulseInputType.Width / 139%


            radPulseIn.Location = New Point(24 * factor_w, 26 * factor_h)
            radPulseIn.Height = 17 * factor_h
            radPulseIn.Width = 79 * factor_w

            panPulseInputType.Controls.Add(radPulseIn)


            ' panProcessInType gets the same origin fractions as panPulseInputType, so both panels
            ' start at the same point in panSetup.
            panProcessInType.Location = New Point(0.03355704697986577 * panSetup.Width, 0.05747126436781609 * panSetup.Height)
            factor_h = panProcessInType.Height / 86%
            factor_w = panProcessInType.Width / 140%

            radCurrentInput.Location = New Point(25 * factor_w, 15 * factor_h)
            radCurrentInput.Height = 17 * factor_h
            radCurrentInput.Width = 83 * factor_w

            radVoltageInput.Location = New Point(25 * factor_w, 46 * factor_h)
            radVoltageInput.Height = 17 * factor_h
            radVoltageInput.Width = 83 * factor_w
            panProcessInType.Controls.Add(radCurrentInput)
            panProcessInType.Controls.Add(radVoltageInput)


            ' panTotEnb is placed lower in panSetup and scaled from a 75 by 140 reference.
            panTotEnb.Location = New Point(0.03355704697986577 * panSetup.Width, 0.2988505747126437 * panSetup.Height)
            factor_h = panTotEnb.Height / 75%
            factor_w = panTotEnb.Width / 140%


            radTotalEnable.Location = New Point(25 * factor_w, 10 * factor_h)
            radTotalEnable.Height = 17 * factor_h
            radTotalEnable.Width = 80 * factor_w


            radTotalDisable.Location = New Point(25 * factor_w, 40 * factor_h)
            radTotalDisable.Height = 17 * factor_h
            radTotalDisable.Width = 80 * factor_w

            panTotEnb.Controls.Add(radTotalEnable)
            panTotEnb.Controls.Add(radTotalDisable)
        End If
    End Sub

    ''' <summary>
    ''' Lays out the function combo and the exponent, diameter, length and inch/cm fields on one of
    ''' three containers. A feet-inch meter type is checked first and overrides useTabbed.
    ''' </summary>
    Sub add_function_tab(ByVal useTabbed As Boolean)
        Dim factor_h As Single
        Dim factor_w As Single
        '// Moved to FtIn Tab
        If MeterType_FEET_INCH() Then
            ' The feet-inch branch positions tabFtInFunction but scales from the tabPV2Function
            ' page. txtExponent is neither placed nor added here.
            tabFtInFunction.Location = New Point(0.05263157894736842 * panSelectMenu.Width, 0.02531645569620253 * panSelectMenu.Height)
            factor_h = tabPV2Function.Height / 108%
            factor_w = tabPV2Function.Width / 157%

            cboFunction.Location = New Point(18 * factor_w, 20 * factor_h)
            cboFunction.Height = 21 * factor_h
            cboFunction.Width = 120 * factor_w

            txtDiameter.Location = New Point(58 * factor_w, 50 * factor_h)
            txtDiameter.Height = 20 * factor_h
            txtDiameter.Width = 50 * factor_w

            txtLength.Location = New Point(58 * factor_w, 80 * factor_h)
            txtLength.Height = 20 * factor_h
            txtLength.Width = 50 * factor_w

            chkInchCm.Location = New Point(118 * factor_w, 55 * factor_h)
            chkInchCm.Height = 31 * factor_h
            chkInchCm.Width = 32 * factor_w

            tabPV2Function.Controls.Add(cboFunction)
            tabPV2Function.Controls.Add(txtDiameter)
            tabPV2Function.Controls.Add(txtLength)
            tabPV2Function.Controls.Add(chkInchCm)

            ' The chosen function container is made visible and enabled here, after its controls
            ' are added.
            tabFtInFunction.Visible = True
            tabFtInFunction.Enabled = True

        ElseIf useTabbed Then
            ' Tabbed branch uses the same 108 by 157 reference and the same coordinates as the
            ' feet-inch branch, plus txtExponent at x 73.
            tabFunction.Location = New Point(0.05263157894736842 * panSelectMenu.Width, 0.02531645569620253 * panSelectMenu.Height)
            factor_h = tabCHAFunction.Height / 108%
            factor_w = tabCHAFunction.Width / 157%

            cboFunction.Location = New Point(18 * factor_w, 20 * factor_h)
            cboFunction.Height = 21 * factor_h
            cboFunction.Width = 120 * factor_w

            txtExponent.Location = New Point(73 * factor_w, 50 * factor_h)
            txtExponent.Height = 20 * factor_h
            txtExponent.Width = 65 * factor_w

            txtDiameter.Location = New Point(58 * factor_w, 50 * factor_h)
            txtDiameter.Height = 20 * factor_h
            txtDiameter.Width = 50 * factor_w

            txtLength.Location = New Point(58 * factor_w, 80 * factor_h)
            txtLength.Height = 20 * factor_h
            txtLength.Width = 50 * factor_w

            chkInchCm.Location = New Point(118 * factor_w, 55 * factor_h)
            chkInchCm.Height = 31 * factor_h
            chkInchCm.Width = 32 * factor_w

            ' Adding to tabCHAFunction moves these controls off any other function container they
            ' were in earlier.
            tabCHAFunction.Controls.Add(cboFunction)
            tabCHAFunction.Controls.Add(txtExponent)
            tabCHAFunction.Controls.Add(txtDiameter)
            tabCHAFunction.Controls.Add(txtLength)
            tabCHAFunction.Controls.Add(chkInchCm)

            tabFunction.Visible = True
            tabFunction.Enabled = True
        Else
            ' Panel branch uses a 120 by 165 reference and coordinates shifted by about 2 to 5
            ' units from the tab layouts.
            panFunction.Location = New Point(0.05263157894736842 * panSelectMenu.Width, 0.04810126582278481 * panSelectMenu.Height)
            factor_h = panFunction.Height / 120%
            factor_w = panFunction.Width / 165%

            cboFunction.Location = New Point(20 * factor_w, 25 * factor_h)
            cboFunction.Height = 21 * factor_h
            cboFunction.Width = 120 * factor_w

            txtExponent.Location = New Point(75 * factor_w, 55 * factor_h)
            txtExponent.Height = 20 * factor_h
            txtExponent.Width = 65 * factor_w

            txtDiameter.Location = New Point(60 * factor_w, 55 * factor_h)
            txtDiameter.Height = 20 * factor_h
            txtDiameter.Width = 50 * factor_w

            txtLength.Location = New Point(60 * factor_w, 85 * factor_h)
            txtLength.Height = 20 * factor_h
            txtLength.Width = 50 * factor_w

            chkInchCm.Location = New Point(120 * factor_w, 60 * factor_h)
            chkInchCm.Height = 31 * factor_h
            chkInchCm.Width = 32 * factor_w

            panFunction.Controls.Add(cboFunction)
            panFunction.Controls.Add(txtExponent)
            panFunction.Controls.Add(txtDiameter)
            panFunction.Controls.Add(txtLength)
            panFunction.Controls.Add(chkInchCm)

            ' panFunction is shown only when MeterType_TEMP returns False; otherwise its Visible
            ' and Enabled states are left unchanged.
            If MeterType_TEMP() = False Then
                panFunction.Visible = True
                panFunction.Enabled = True
            End If
        End If

        ' Runs after every branch, so both function combos end up disabled whichever layout was
        ' chosen.
        cboFunction.Enabled = False
        cboCHBFunction.Enabled = False

        ' Puts the check box under its caption text; the layout applies to all three branches.
        chkInchCm.CheckAlign = ContentAlignment.BottomCenter
        chkInchCm.TextAlign = ContentAlignment.TopCenter
    End Sub

End Class
