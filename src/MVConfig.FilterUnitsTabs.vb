' Moves groups of meter-setup controls into either a tab page or a plain panel, chosen by a
' Boolean flag. The exception is add_units_tab, which chooses its layout from meter-type queries.
' Each add_*_tab method works the same way: it takes the host container's current size, divides it
' by a fixed reference size to get X and Y scale factors, scales fixed coordinates and sizes by
' them, and reparents the controls with Controls.Add. The event handlers write setting bytes and
' strings into ActiveData entries found by name with get_dataframe_index, and they set bits in
' SendTotUpDownCount. Option Strict Off is what lets the Single and Double products below be
' assigned to the Integer Location, Width and Height values, rounding half to even.
Option Strict Off
Option Explicit On

Imports System.Management


Partial Public Class MVConfig
	Inherits System.Windows.Forms.Form

    '********************************************************************************************
    'Description:  This form is used to configure the switches within the meter
    '********************************************************************************************

    Public Sub add_filter_tab(ByVal useTabbed As Boolean)

        ' Each add_*_tab method declares its own pair of factors, so no scaling state carries over
        ' from one call to the next.
        Dim YScaleFactor As Single
        Dim XScaleFactor As Single

        If useTabbed Then
            ' The fractions work out to 10/765 and 30/435 of panAdvProg's size, which matches the
            ' 765x435 reference used in the panel branch; a 1530x870 panAdvProg puts the tab
            ' control at (20, 60).
            tabGenSettings.Location = New Point(panAdvProg.Width * 0.013071895424836602, panAdvProg.Height * 0.06896551724137931)

            ' The width is a fixed 112 pixels and is not scaled, unlike every other dimension in
            ' this method.
            tabGenSettings.Width = 112

            ' The tab-page factors compare tabCHAGenSet against a 319x102 reference, so a page 638
            ' tall and 204 wide gives factor 2, and every control lands at (22, 290).
            YScaleFactor = tabCHAGenSet.Height / 319
            XScaleFactor = tabCHAGenSet.Width / 102
            ' All seven controls get the same point, so they sit on top of one another; the code
            ' further down hides every one of them.
            txtFilterValue.Location = New Point(11 * XScaleFactor, 145 * YScaleFactor)
            txtBypass.Location = New Point(11 * XScaleFactor, 145 * YScaleFactor)
            txtCutoff.Location = New Point(11 * XScaleFactor, 145 * YScaleFactor)
            radHighSpeed.Location = New Point(11 * XScaleFactor, 145 * YScaleFactor)
            lblFilterValue.Location = New Point(11 * XScaleFactor, 145 * YScaleFactor)
            lblBypass.Location = New Point(11 * XScaleFactor, 145 * YScaleFactor)
            lblCutoff.Location = New Point(11 * XScaleFactor, 145 * YScaleFactor)

            ' Controls.Add on a control that already has a parent removes it from that parent, so
            ' these lines move the controls rather than copy them.
            tabCHAGenSet.Controls.Add(txtFilterValue)
            tabCHAGenSet.Controls.Add(txtBypass)
            tabCHAGenSet.Controls.Add(txtCutoff)
            tabCHAGenSet.Controls.Add(radHighSpeed)
            tabCHAGenSet.Controls.Add(lblFilterValue)
            tabCHAGenSet.Controls.Add(lblBypass)
            tabCHAGenSet.Controls.Add(lblCutoff)

            ' Only the tabbed branch makes its container visible and enabled; the panel branch
            ' leaves panGenSettings as it is.
            tabGenSettings.Visible = True
            tabGenSettings.Enabled = True
        Else
            ' At the reference size this places the panel at (10, 25), since 0.05747126436781609
            ' is 25/435.
            panGenSettings.Location = New Point(panAdvProg.Width * 0.013071895424836602, panAdvProg.Height * 0.05747126436781609)

            ' The panel branch scales from panAdvProg, the outer container, and not from
            ' panGenSettings itself; a panAdvProg 1530 wide gives XScaleFactor 2 and x = 30.
            YScaleFactor = panAdvProg.Height / 435
            XScaleFactor = panAdvProg.Width / 765
            txtFilterValue.Location = New Point(15 * XScaleFactor, 145 * YScaleFactor)
            txtBypass.Location = New Point(15 * XScaleFactor, 145 * YScaleFactor)
            txtCutoff.Location = New Point(15 * XScaleFactor, 145 * YScaleFactor)
            radHighSpeed.Location = New Point(15 * XScaleFactor, 145 * YScaleFactor)
            lblFilterValue.Location = New Point(15 * XScaleFactor, 145 * YScaleFactor)
            lblBypass.Location = New Point(15 * XScaleFactor, 145 * YScaleFactor)
            lblCutoff.Location = New Point(15 * XScaleFactor, 145 * YScaleFactor)

            panGenSettings.Controls.Add(txtFilterValue)
            panGenSettings.Controls.Add(txtBypass)
            panGenSettings.Controls.Add(txtCutoff)
            panGenSettings.Controls.Add(radHighSpeed)
            panGenSettings.Controls.Add(lblFilterValue)
            panGenSettings.Controls.Add(lblBypass)
            panGenSettings.Controls.Add(lblCutoff)
        End If

        ' Every control this method moves ends hidden and disabled, whichever layout was picked,
        ' along with the rounding, adjust and RTD total controls; nothing in this method shows
        ' them again.
        lblRounding.Visible = False
        lblRounding.Enabled = False
        cboRounding.Visible = False
        cboRounding.Enabled = False
        lblAdjust.Visible = False
        lblAdjust.Enabled = False
        txtAdjust.Visible = False
        txtAdjust.Enabled = False
        lblRTDTotal.Visible = False
        lblRTDTotal.Enabled = False
        txtRTDTotal.Visible = False
        txtRTDTotal.Enabled = False

        txtFilterValue.Visible = False
        txtFilterValue.Enabled = False
        lblFilterValue.Visible = False
        lblFilterValue.Enabled = False
        txtBypass.Visible = False
        txtBypass.Enabled = False
        lblBypass.Visible = False
        lblBypass.Enabled = False
        txtCutoff.Visible = False
        txtCutoff.Enabled = False
        lblCutoff.Visible = False
        lblCutoff.Enabled = False
        radHighSpeed.Visible = False
        radHighSpeed.Enabled = False

        ' Sizes are set after the If so both layouts share the same base sizes, scaled by
        ' whichever factors the branch chose; with factor 1.5 a text box becomes 112x30, because
        ' 112.5 rounds to even.
        txtFilterValue.Height = 20 * YScaleFactor
        txtFilterValue.Width = 75 * XScaleFactor
        txtBypass.Height = 20 * YScaleFactor
        txtBypass.Width = 75 * XScaleFactor
        txtCutoff.Height = 20 * YScaleFactor
        txtCutoff.Width = 75 * XScaleFactor
        radHighSpeed.Height = 17 * YScaleFactor
        radHighSpeed.Width = 81 * XScaleFactor
        lblFilterValue.Height = 13 * YScaleFactor
        lblFilterValue.Width = 60 * XScaleFactor
        lblBypass.Height = 13 * YScaleFactor
        lblBypass.Width = 60 * XScaleFactor
        lblCutoff.Height = 13 * YScaleFactor
        lblCutoff.Width = 60 * XScaleFactor
    End Sub

    ''' <summary>
    ''' Places the scale/K-factor mode radio buttons and the K-factor text box in either tabCHAKFact
    ''' or panKFactor, using the same base coordinates in both layouts.
    ''' </summary>
    Public Sub add_KFact_tab(ByVal useTabbed As Boolean)

        Dim YScaleFactor As Single
        Dim XScaleFactor As Single

        If useTabbed Then
            ' The container's x is a fixed fraction of panProg's width, so a panProg 1000 wide
            ' puts it at about x = 824.
            tabKFactor.Location = New Point(panProg.Width * 0.823841059602649, panProg.Height * 0.06896551724137931)

            ' The tab reference is 186x102, while the panel branch uses 198x110, so the same base
            ' coordinates give slightly different pixels in the two layouts.
            YScaleFactor = tabCHAKFact.Height / 186
            XScaleFactor = tabCHAKFact.Width / 102
            radSelScaleMode.Location = New Point(20 * XScaleFactor, 29 * YScaleFactor)
            radSelScaleMode.Height = 17 * YScaleFactor
            radSelScaleMode.Width = 65 * XScaleFactor
            radSelKFactMode.Location = New Point(20 * XScaleFactor, 68 * YScaleFactor)
            radSelKFactMode.Height = 17 * YScaleFactor
            radSelKFactMode.Width = 65 * XScaleFactor
            txtKFactor.Location = New Point(17 * XScaleFactor, 114 * YScaleFactor)
            txtKFactor.Height = 20 * YScaleFactor
            txtKFactor.Width = 67 * XScaleFactor

            '** THE FOLLOWING LINES MOVE BUTTONS AND TEXTBOXES FROM ONE TAB CONTROL TO ANOTHER TAB CONTROL
            tabCHAKFact.Controls.Add(txtKFactor)
            tabCHAKFact.Controls.Add(radSelScaleMode)
            tabCHAKFact.Controls.Add(radSelKFactMode)

            ' lblKFactor stays in its current parent, and only its Left edge is moved; its offset
            ' from panProg differs between the two layouts.
            lblKFactor.Left = panProg.Width * 0.8291390728476821
        Else
            panKFactor.Location = New Point(panProg.Width * 0.8013245033112583, panProg.Height * 0.04597701149425287)

            YScaleFactor = panKFactor.Height / 198
            XScaleFactor = panKFactor.Width / 110
            radSelScaleMode.Location = New Point(20 * XScaleFactor, 29 * YScaleFactor)
            radSelScaleMode.Height = 17 * YScaleFactor
            radSelScaleMode.Width = 65 * XScaleFactor
            radSelKFactMode.Location = New Point(20 * XScaleFactor, 68 * YScaleFactor)
            radSelKFactMode.Height = 17 * YScaleFactor
            radSelKFactMode.Width = 65 * XScaleFactor
            txtKFactor.Location = New Point(17 * XScaleFactor, 114 * YScaleFactor)
            txtKFactor.Height = 20 * YScaleFactor
            txtKFactor.Width = 67 * XScaleFactor

            panKFactor.Controls.Add(txtKFactor)
            panKFactor.Controls.Add(radSelScaleMode)
            panKFactor.Controls.Add(radSelKFactMode)

            lblKFactor.Left = panProg.Width * 0.8079470198675497
        End If

    End Sub

    ''' <summary>
    ''' Places the four channel-1 analog-output scaling fields, and enables the fields of each
    ''' channel only when the matching Meter_Options entry is True.
    ''' </summary>
    Public Sub add_AoutScale_tab(ByVal useTabbed As Boolean)

        Dim YScaleFactor As Single
        Dim XScaleFactor As Single

        ' All twelve fields are disabled first, so any channel whose option is False stays
        ' disabled whichever branch runs.
        txtAoutDisp_1.Enabled = False
        txtAoutDisp_2.Enabled = False
        txtAoutOutput_1.Enabled = False
        txtAoutOutput_2.Enabled = False

        txtCH2AoutDisp_1.Enabled = False
        txtCH2AoutDisp_2.Enabled = False
        txtCH2AoutOutput_1.Enabled = False
        txtCH2AoutOutput_2.Enabled = False

        txtCH3AoutDisp_1.Enabled = False
        txtCH3AoutDisp_2.Enabled = False
        txtCH3AoutOutput_1.Enabled = False
        txtCH3AoutOutput_2.Enabled = False


        If useTabbed Then
            ' The tab control and the panel get identical positions relative to panSetup, so
            ' switching layout does not move the group.
            tabCH1Scale.Location = New Point(panSetup.Width * 0.26174496644295303, panSetup.Height * 0.3793103448275862)

            ' The tab reference is 276x94, with base points (27, 22) and (133, 67); the panel
            ' branch uses 280x115 with (25, 30) and (130, 75).
            YScaleFactor = tabCH1Scale.Height / 94
            XScaleFactor = tabCH1Scale.Width / 276
            txtAoutDisp_1.Location = New Point(27 * XScaleFactor, 22 * YScaleFactor)
            txtAoutDisp_2.Location = New Point(27 * XScaleFactor, 67 * YScaleFactor)
            txtAoutOutput_1.Location = New Point(133 * XScaleFactor, 22 * YScaleFactor)
            txtAoutOutput_2.Location = New Point(133 * XScaleFactor, 67 * YScaleFactor)
            ' Only the channel-1 fields are moved and resized; the CH2 and CH3 fields stay where
            ' they are and are only enabled or disabled here.
            tabCH1Scale.Controls.Add(txtAoutDisp_1)
            tabCH1Scale.Controls.Add(txtAoutDisp_2)
            tabCH1Scale.Controls.Add(txtAoutOutput_1)
            tabCH1Scale.Controls.Add(txtAoutOutput_2)

            ' Meter_Options(1) gates the four channel-1 fields, Meter_Options(8) the CH2 fields
            ' and Meter_Options(METER_OP_AOUT_CH3) the CH3 fields.
            If Meter_Options(1) Then
                txtAoutDisp_1.Enabled = True
                txtAoutDisp_2.Enabled = True
                txtAoutOutput_1.Enabled = True
                txtAoutOutput_2.Enabled = True
            End If
            If Meter_Options(8) Then
                txtCH2AoutDisp_1.Enabled = True
                txtCH2AoutDisp_2.Enabled = True
                txtCH2AoutOutput_1.Enabled = True
                txtCH2AoutOutput_2.Enabled = True
            End If
            If Meter_Options(METER_OP_AOUT_CH3) Then
                txtCH3AoutDisp_1.Enabled = True
                txtCH3AoutDisp_2.Enabled = True
                txtCH3AoutOutput_1.Enabled = True
                txtCH3AoutOutput_2.Enabled = True
            End If
        Else
            panAoutScale.Location = New Point(panSetup.Width * 0.26174496644295303, panSetup.Height * 0.3793103448275862)

            YScaleFactor = panAoutScale.Height / 115
            XScaleFactor = panAoutScale.Width / 280
            txtAoutDisp_1.Location = New Point(25 * XScaleFactor, 30 * YScaleFactor)
            txtAoutDisp_2.Location = New Point(25 * XScaleFactor, 75 * YScaleFactor)
            txtAoutOutput_1.Location = New Point(130 * XScaleFactor, 30 * YScaleFactor)
            txtAoutOutput_2.Location = New Point(130 * XScaleFactor, 75 * YScaleFactor)
            panAoutScale.Controls.Add(txtAoutDisp_1)
            panAoutScale.Controls.Add(txtAoutDisp_2)
            panAoutScale.Controls.Add(txtAoutOutput_1)
            panAoutScale.Controls.Add(txtAoutOutput_2)

            ' In the panel layout only channel 1 is re-enabled; channel 2 and 3 fields stay
            ' disabled whatever Meter_Options(8) and Meter_Options(METER_OP_AOUT_CH3) hold.
            If Meter_Options(1) Then
                txtAoutDisp_1.Enabled = True
                txtAoutDisp_2.Enabled = True
                txtAoutOutput_1.Enabled = True
                txtAoutOutput_2.Enabled = True
            End If
        End If

        ' Every field gets a base size of 80x20, scaled by the factors of the branch that ran; at
        ' factor 2 that is 160x40.
        txtAoutDisp_1.Height = 20 * YScaleFactor
        txtAoutDisp_1.Width = 80 * XScaleFactor
        txtAoutDisp_2.Height = 20 * YScaleFactor
        txtAoutDisp_2.Width = 80 * XScaleFactor
        txtAoutOutput_1.Height = 20 * YScaleFactor
        txtAoutOutput_1.Width = 80 * XScaleFactor
        txtAoutOutput_2.Height = 20 * YScaleFactor
        txtAoutOutput_2.Width = 80 * XScaleFactor
    End Sub

    ''' <summary>
    ''' Places the up/down count radio buttons and the count-down start boxes for the total and the
    ''' grand total, each group in its own sub-container.
    ''' </summary>
    Public Sub add_batch_count_tab(ByVal useTabbed As Boolean)

        Dim YScaleFactor As Single
        Dim XScaleFactor As Single

        If useTabbed Then
            ' Both layouts use the same position; with panUserMenu 420x395 that is (10, 197).
            tabBatchUpDn.Location = New Point(panUserMenu.Width * 0.023809523809523808, panUserMenu.Height * 0.49873417721518987)

            'total
            YScaleFactor = panCHATotalUpDn.Height / 63
            ' The factors are taken from this sub-panel's own size, and they are recomputed before
            ' the grand-total group so that each group scales to its own container.
            XScaleFactor = panCHATotalUpDn.Width / 100
            radTotalCountUp.Location = New Point(5 * XScaleFactor, 15 * YScaleFactor)
            radTotalCountUp.Height = 17 * YScaleFactor
            radTotalCountUp.Width = 39 * XScaleFactor

            radTotalCountDown.Location = New Point(45 * XScaleFactor, 15 * YScaleFactor)
            radTotalCountDown.Height = 17 * YScaleFactor
            radTotalCountDown.Width = 53 * XScaleFactor

            ' In the tabbed total group the start box sits at base y 36; every other count-down
            ' start box uses 34.
            txtTCountDownStart.Location = New Point(39 * XScaleFactor, 36 * YScaleFactor)
            txtTCountDownStart.Height = 20 * YScaleFactor
            txtTCountDownStart.Width = 50 * XScaleFactor

            panCHATotalUpDn.Controls.Add(radTotalCountUp)
            panCHATotalUpDn.Controls.Add(radTotalCountDown)
            panCHATotalUpDn.Controls.Add(txtTCountDownStart)

            'gtotal
            YScaleFactor = panCHAGTotalUpDn.Height / 63
            ' This replaces the total group's factors, so any code after this point sees the
            ' grand-total panel's scale.
            XScaleFactor = panCHAGTotalUpDn.Width / 100
            radGTotalCountUp.Location = New Point(5 * XScaleFactor, 15 * YScaleFactor)
            radGTotalCountUp.Height = 17 * YScaleFactor
            radGTotalCountUp.Width = 39 * XScaleFactor

            radGTotalCountDown.Location = New Point(45 * XScaleFactor, 15 * YScaleFactor)
            radGTotalCountDown.Height = 17 * YScaleFactor
            radGTotalCountDown.Width = 53 * XScaleFactor

            txtGTCountDownStart.Location = New Point(39 * XScaleFactor, 34 * YScaleFactor)
            txtGTCountDownStart.Height = 20 * YScaleFactor
            txtGTCountDownStart.Width = 50 * XScaleFactor

            panCHAGTotalUpDn.Controls.Add(radGTotalCountUp)
            panCHAGTotalUpDn.Controls.Add(radGTotalCountDown)
            panCHAGTotalUpDn.Controls.Add(txtGTCountDownStart)
        Else
            panBatchUpDn.Location = New Point(panUserMenu.Width * 0.023809523809523808, panUserMenu.Height * 0.49873417721518987)

            'total
            YScaleFactor = panTotalUpDn.Height / 65
            XScaleFactor = panTotalUpDn.Width / 100
            radTotalCountUp.Location = New Point(5 * XScaleFactor, 15 * YScaleFactor)
            radTotalCountUp.Height = 17 * YScaleFactor
            radTotalCountUp.Width = 39 * XScaleFactor

            radTotalCountDown.Location = New Point(45 * XScaleFactor, 15 * YScaleFactor)
            radTotalCountDown.Height = 17 * YScaleFactor
            radTotalCountDown.Width = 53 * XScaleFactor

            txtTCountDownStart.Location = New Point(39 * XScaleFactor, 34 * YScaleFactor)
            txtTCountDownStart.Height = 20 * YScaleFactor
            txtTCountDownStart.Width = 50 * XScaleFactor

            panTotalUpDn.Controls.Add(radTotalCountUp)
            panTotalUpDn.Controls.Add(radTotalCountDown)
            panTotalUpDn.Controls.Add(txtTCountDownStart)

            'gtotal
            YScaleFactor = panGTotalUpDn.Height / 65
            XScaleFactor = panGTotalUpDn.Width / 100
            radGTotalCountUp.Location = New Point(5 * XScaleFactor, 15 * YScaleFactor)
            radGTotalCountUp.Height = 17 * YScaleFactor
            radGTotalCountUp.Width = 39 * XScaleFactor

            radGTotalCountDown.Location = New Point(45 * XScaleFactor, 15 * YScaleFactor)
            radGTotalCountDown.Height = 17 * YScaleFactor
            radGTotalCountDown.Width = 53 * XScaleFactor

            txtGTCountDownStart.Location = New Point(39 * XScaleFactor, 34 * YScaleFactor)
            txtGTCountDownStart.Height = 20 * YScaleFactor
            txtGTCountDownStart.Width = 50 * XScaleFactor

            panGTotalUpDn.Controls.Add(radGTotalCountUp)
            panGTotalUpDn.Controls.Add(radGTotalCountDown)
            panGTotalUpDn.Controls.Add(txtGTCountDownStart)
        End If
    End Sub

    ''' <summary>
    ''' Ignores useTabbed: the layout comes from MeterType_DUAL and MeterType_TOTAL, which are
    ''' checked from the most specific combination to none.
    ''' </summary>
    Public Sub add_units_tab(ByVal useTabbed As Boolean)

        Dim YScaleFactor As Single
        Dim XScaleFactor As Single

        If (MeterType_DUAL() And MeterType_TOTAL()) Then

            ' In the dual-total case the factors come from tabCHAUnits alone, yet they are also
            ' applied to the boxes that go into tabCHBUnits and tabCHCUnits.
            YScaleFactor = tabCHAUnits.Height / 107
            XScaleFactor = tabCHAUnits.Width / 121
            txtEngUnits.Location = New Point(52 * XScaleFactor, 27 * YScaleFactor)
            txtEngUnits.Height = 20 * YScaleFactor
            txtEngUnits.Width = 63 * XScaleFactor

            txtCHBUnits.Location = New Point(52 * XScaleFactor, 27 * YScaleFactor)
            txtCHBUnits.Height = 20 * YScaleFactor
            txtCHBUnits.Width = 63 * XScaleFactor

            ' The channel-C box uses base x 33 instead of 52, which puts it further left than the
            ' other boxes.
            txtCHCUnits.Location = New Point(33 * XScaleFactor, 27 * YScaleFactor)
            txtCHCUnits.Height = 20 * YScaleFactor
            txtCHCUnits.Width = 63 * XScaleFactor

            txtCHATotalUnits.Location = New Point(52 * XScaleFactor, 52 * YScaleFactor)
            txtCHATotalUnits.Height = 20 * YScaleFactor
            txtCHATotalUnits.Width = 63 * XScaleFactor

            txtCHAGTotalUnits.Location = New Point(52 * XScaleFactor, 78 * YScaleFactor)
            txtCHAGTotalUnits.Height = 20 * YScaleFactor
            txtCHAGTotalUnits.Width = 63 * XScaleFactor

            tabCHAUnits.Controls.Add(txtEngUnits)
            tabCHBUnits.Controls.Add(txtCHBUnits)
            tabCHCUnits.Controls.Add(txtCHCUnits)
            tabCHAUnits.Controls.Add(txtCHATotalUnits)
            tabCHAUnits.Controls.Add(txtCHAGTotalUnits)
        ElseIf (MeterType_DUAL()) Then

            ' 0.3563218390804598 is 155/435, and the factor divides by 155, so YScaleFactor equals
            ' panSetup.Height/435; a panSetup 870 tall makes panDisplay 310 tall and the factor 2.
            panDisplay.Height = 0.3563218390804598 * panSetup.Height

            YScaleFactor = panDisplay.Height / 155
            XScaleFactor = panDisplay.Width / 280

            ' The HVI variant swaps the rows of the engineering-units box and the channel-B box (y
            ' 30 and 75); the channel-C box keeps row 120 in both.
            If Not MeterType_DUAL_HVI() Then
                txtEngUnits.Location = New Point(170 * XScaleFactor, 30 * YScaleFactor)
                txtCHBUnits.Location = New Point(170 * XScaleFactor, 75 * YScaleFactor)
            Else
                txtEngUnits.Location = New Point(170 * XScaleFactor, 75 * YScaleFactor)
                txtCHBUnits.Location = New Point(170 * XScaleFactor, 30 * YScaleFactor)
            End If
            txtEngUnits.Height = 20 * YScaleFactor
            txtEngUnits.Width = 80 * XScaleFactor

            txtCHBUnits.Height = 20 * YScaleFactor
            txtCHBUnits.Width = 80 * XScaleFactor

            txtCHCUnits.Location = New Point(170 * XScaleFactor, 120 * YScaleFactor)
            txtCHCUnits.Height = 20 * YScaleFactor
            txtCHCUnits.Width = 80 * XScaleFactor

            panDisplay.Controls.Add(txtEngUnits)
            panDisplay.Controls.Add(txtCHBUnits)
            panDisplay.Controls.Add(txtCHCUnits)
        ElseIf (MeterType_TOTAL()) Then

            ' The total-only layout uses the same three-row panel height as the dual layout, with
            ' the total and grand-total boxes in rows two and three.
            panDisplay.Height = 0.3563218390804598 * panSetup.Height

            YScaleFactor = panDisplay.Height / 155
            XScaleFactor = panDisplay.Width / 280
            txtEngUnits.Location = New Point(170 * XScaleFactor, 30 * YScaleFactor)
            txtEngUnits.Height = 20 * YScaleFactor
            txtEngUnits.Width = 80 * XScaleFactor

            txtCHATotalUnits.Location = New Point(170 * XScaleFactor, 75 * YScaleFactor)
            txtCHATotalUnits.Height = 20 * YScaleFactor
            txtCHATotalUnits.Width = 80 * XScaleFactor

            txtCHAGTotalUnits.Location = New Point(170 * XScaleFactor, 120 * YScaleFactor)
            txtCHAGTotalUnits.Height = 20 * YScaleFactor
            txtCHAGTotalUnits.Width = 80 * XScaleFactor

            panDisplay.Controls.Add(txtEngUnits)
            panDisplay.Controls.Add(txtCHATotalUnits)
            panDisplay.Controls.Add(txtCHAGTotalUnits)
        Else

            ' The single-channel layout uses 115/435 of panSetup, so with the 115 reference
            ' YScaleFactor again equals panSetup.Height/435, and only one row is placed.
            panDisplay.Height = 0.26436781609195403 * panSetup.Height

            YScaleFactor = panDisplay.Height / 115
            XScaleFactor = panDisplay.Width / 280
            txtEngUnits.Location = New Point(170 * XScaleFactor, 30 * YScaleFactor)
            txtEngUnits.Height = 20 * YScaleFactor
            txtEngUnits.Width = 80 * XScaleFactor

            panDisplay.Controls.Add(txtEngUnits)
        End If
    End Sub

	''' <summary>
	''' Whenever the menu strip is shown or hidden, the other two forms reposition themselves
	''' through their adjust_location methods.
	''' </summary>
	Private Sub MenuStrip1_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuStrip1.VisibleChanged
		MVStatus.adjust_location()
		frmActStat.adjust_location()
	End Sub

    ''' <summary>
    ''' Manual mode stores bytes (1, 0) and the text "Manual" in the TotalResetMode entry, and it
    ''' disables the delay box because no delay is entered in this mode.
    ''' </summary>
    Private Sub radBRTotalResetManual_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radBRTotalResetManual.Click
        Dim index As Integer

        index = get_dataframe_index("TotalResetMode")
        ActiveData(index).ByteValue(0) = 1
        ActiveData(index).ByteValue(1) = 0
        ActiveData(index).StrValue = "Manual"
        txtBRTotalResetDelay.Enabled = False
    End Sub
    ''' <summary>
    ''' Auto mode stores bytes (0, 0) and "Auto", and it re-enables the delay box so a delay can be
    ''' typed.
    ''' </summary>
    Private Sub radBRTotalResetAuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radBRTotalResetAuto.Click
        Dim index As Integer

        index = get_dataframe_index("TotalResetMode")
        ActiveData(index).ByteValue(0) = 0
        ActiveData(index).ByteValue(1) = 0
        ActiveData(index).StrValue = "Auto"
        txtBRTotalResetDelay.Enabled = True
    End Sub
    Private Sub txtBRTotalResetDelay_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBRTotalResetDelay.KeyPress
        ' Asc gives the character code in the current code page, which is then assigned to a Byte.
        Dim KeyAscii As Byte = Asc(eventArgs.KeyChar)

        Dim LocalKeyAscii As Byte = Asc(eventArgs.KeyChar)
        ' proc_txt receives the box, the setting name, the key and the current caret and
        ' selection; the position it returns becomes the new caret, so proc_txt alone decides the
        ' resulting text.
        txtBRTotalResetDelay.SelectionStart = proc_txt(txtBRTotalResetDelay, "TotalResetDelay", LocalKeyAscii, txtBRTotalResetDelay.SelectionStart, txtBRTotalResetDelay.SelectionLength)
        ' Marking the key handled stops the text box from inserting the character itself, which
        ' would otherwise apply the key twice.
        eventArgs.Handled = True
    End Sub

    Private Sub txtBRTotalResetDelay_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBRTotalResetDelay.Leave
        Dim selpos As Integer

        ' When focus leaves, fix_DP reformats the text for TotalResetDelay and returns a caret
        ' position, which is then set with an empty selection.
        selpos = fix_DP(txtBRTotalResetDelay, "TotalResetDelay")
        txtBRTotalResetDelay.Select(selpos, 0)
    End Sub

    ''' <summary>
    ''' TotalUpDown byte 0 holds 0 for counting up and 1 for counting down.
    ''' </summary>
    Private Sub radBRTotalCountUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radBRTotalCountUp.Click
        Dim index As Integer

        index = get_dataframe_index("TotalUpDown")
        ActiveData(index).ByteValue(0) = 0

        ' OR-ing in bit value 1 marks the total direction for sending; repeated clicks leave the
        ' value unchanged, and any other bits already set are kept.
        SendTotUpDownCount = SendTotUpDownCount Or 1

    End Sub

    Private Sub radBRTotalCountDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radBRTotalCountDown.Click
        Dim index As Integer

        index = get_dataframe_index("TotalUpDown")
        ActiveData(index).ByteValue(0) = 1

        SendTotUpDownCount = SendTotUpDownCount Or 1

    End Sub

    ''' <summary>
    ''' The grand-total setting uses its own GTotalUpDown entry, and counting up disables the
    ''' grand-total start box, which the total handlers above leave alone.
    ''' </summary>
    Private Sub radBRGTotalCountUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radBRGTotalCountUp.Click
        Dim index As Integer

        index = get_dataframe_index("GTotalUpDown")
        ActiveData(index).ByteValue(0) = 0

        txtBRGTCountDownStart.Enabled = False
        ' The grand total uses bit value 16, so it can be flagged alongside the total's bit 1;
        ' after one click on each the value is 17.
        SendTotUpDownCount = SendTotUpDownCount Or 16
    End Sub

End Class
