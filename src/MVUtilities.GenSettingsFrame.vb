' Lays out the General Settings controls on the MVConfig form for one of three configurations,
' chosen by locSelect, by making label/input pairs visible, enabled and placed on a grid measured
' in rows of one twenty-ninth of panAdvProg's height. Single meters stack every control in one
' column, with the rounding combobox at the bottom. Dual meters put the CHB controls on the same
' rows as the primary ones, move the rounding combobox and, in Case 1, the gate controls to rows
' starting at 1, and place panGenSettings just under tabGenSettings. RegMapRev decides whether
' rounding appears at all, and panel heights follow from that choice. Controls not named for the
' chosen case keep whatever visibility and position they already had.
Option Strict Off
Option Explicit On

Imports System.Management
Imports System.IO.MemoryStream
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Imports MeterView_Pro.MVModbusClass
Imports MeterView_Pro.MVConfig

Partial Module MVUtilities

    ''' <summary>
    ''' A value of 1 suppresses the rounding label and combobox in every case below; any other value
    ''' shows them and gives panGenSettings extra rows for them.
    ''' </summary>
    Public RegMapRev As UInt16 'set in Setup.vb, needs to be public for interactive settings changes to establish classification methods

    'Sub to set location of 8 items (Label, textbox, comboboxes) in General Settings for validation functions
    Public Sub set_GenSettings_frame(ByVal locSelect As Byte)
        ' voffset is one row unit. Controls sit at whole multiples of it, so a layout can be read
        ' as row numbers: for example, a panAdvProg height of 580 gives 20 px rows, and row 4
        ' lands at y = 80.
        Dim voffset As Single
        Dim hoffset As Single
        ' With Option Strict Off, the Single offsets are silently narrowed to Integer when passed
        ' to New Point and to Height/Top, so fractional rows round to whole pixels.
        voffset = (MVConfig.panAdvProg.Height / 29)
        ' hoffset is the single column's left margin; dual meters use a smaller fraction of the
        ' width. For example, a width of 510 gives 10 px for a single meter and 8 px for a dual
        ' one.
        If MeterType_DUAL() Then
            hoffset = (MVConfig.panAdvProg.Width / 63.75)
        Else
            hoffset = (MVConfig.panAdvProg.Width / 51)
        End If

        ' Only 0, 1 and 2 are handled; any other locSelect leaves the form untouched.
        Select Case locSelect
            ' Three pairs on rows 1-2, 4-5 and 7-8, leaving one blank row between groups.
            Case 0                                            'Standard Meter Configuration
                MVConfig.lblFilterValue.Visible = True        'Filter Value Label
                MVConfig.lblFilterValue.Enabled = True
                MVConfig.lblFilterValue.Location = New Point(hoffset, voffset)
                MVConfig.txtFilterValue.Visible = True        'Filter Value Textbox
                MVConfig.txtFilterValue.Enabled = True
                MVConfig.txtFilterValue.Location = New Point(hoffset, voffset * 2)

                MVConfig.lblBypass.Visible = True             'Bypass level label
                MVConfig.lblBypass.Enabled = True
                MVConfig.lblBypass.Location = New Point(hoffset, voffset * 4)
                MVConfig.txtBypass.Visible = True             'Bypass level textbox
                MVConfig.txtBypass.Enabled = True
                MVConfig.txtBypass.Location = New Point(hoffset, voffset * 5)

                MVConfig.lblCutoff.Visible = True             'Filter Cutoff Label
                MVConfig.lblCutoff.Enabled = True
                MVConfig.lblCutoff.Location = New Point(hoffset, voffset * 7)
                MVConfig.txtCutoff.Visible = True             'Filter Cutoff Textbox
                MVConfig.txtCutoff.Enabled = True
                MVConfig.txtCutoff.Location = New Point(hoffset, voffset * 8)

                ' Twelve rows cover the last pair ending at row 8 plus margin. The dual branch
                ' reads this height when placing panGenSettings, so it must be set first.
                MVConfig.tabGenSettings.Height = voffset * 12
                If Not MeterType_DUAL() Then
                    ' Single meter: rounding continues the same column on rows 10-11, and the
                    ' panel grows to 14 rows; without rounding it is 11 rows.
                    If RegMapRev <> 1 Then          'Don't show for integrated-filter based meters
                        MVConfig.lblRounding.Visible = True           'Rounding Adjustment Label
                        MVConfig.lblRounding.Enabled = True
                        MVConfig.lblRounding.Location = New Point(hoffset, voffset * 10)
                        MVConfig.cboRounding.Visible = True           'Rounding Adjustment Combobox
                        MVConfig.cboRounding.Enabled = True
                        MVConfig.cboRounding.Location = New Point(hoffset, voffset * 11)

                        MVConfig.panGenSettings.Height = voffset * 14
                    Else                            'Don't show for integrated-filter based meters
                        MVConfig.panGenSettings.Height = voffset * 11
                    End If


                Else
                    ' The CHB filter, bypass and cutoff pairs use exactly the same rows and margin
                    ' as their primary counterparts set above.
                    MVConfig.lblCHBFilterValue.Visible = True
                    MVConfig.lblCHBFilterValue.Enabled = True
                    MVConfig.lblCHBFilterValue.Location = New Point(hoffset, voffset)
                    MVConfig.txtCHBFilterValue.Visible = True
                    MVConfig.txtCHBFilterValue.Enabled = True
                    MVConfig.txtCHBFilterValue.Location = New Point(hoffset, voffset * 2)

                    MVConfig.lblCHBBypass.Visible = True
                    MVConfig.lblCHBBypass.Enabled = True
                    MVConfig.lblCHBBypass.Location = New Point(hoffset, voffset * 4)
                    MVConfig.txtCHBBypass.Visible = True
                    MVConfig.txtCHBBypass.Enabled = True
                    MVConfig.txtCHBBypass.Location = New Point(hoffset, voffset * 5)

                    MVConfig.lblCHBCutoff.Visible = True             'Filter Cutoff Label
                    MVConfig.lblCHBCutoff.Enabled = True
                    MVConfig.lblCHBCutoff.Location = New Point(hoffset, voffset * 7)
                    MVConfig.txtCHBCutoff.Visible = True             'Filter Cutoff Textbox
                    MVConfig.txtCHBCutoff.Enabled = True
                    MVConfig.txtCHBCutoff.Location = New Point(hoffset, voffset * 8)

                    If RegMapRev <> 1 Then          'Don't show for integrated-filter based meters
                        ' Puts panGenSettings 10 px above the bottom edge of tabGenSettings, so
                        ' the two overlap slightly. This depends on the tab height assigned
                        ' earlier in this case.
                        MVConfig.panGenSettings.Top = MVConfig.tabGenSettings.Top + MVConfig.tabGenSettings.Height - 10
                        MVConfig.lblRounding.Visible = True           'Rounding Adjustment Label
                        MVConfig.lblRounding.Enabled = True
                        ' Rows restart at 1 for rounding here rather than continuing after row 8.
                        ' The panel then needs only 4 rows, e.g. 80 px when voffset is 20.
                        MVConfig.lblRounding.Location = New Point(hoffset, voffset * 1)
                        MVConfig.cboRounding.Visible = True           'Rounding adjustment Combobox
                        MVConfig.cboRounding.Enabled = True
                        MVConfig.cboRounding.Location = New Point(hoffset, voffset * 2)

                        MVConfig.panGenSettings.Height = voffset * 4
                    Else
                        ' With no rounding, a dual meter has nothing for this panel in Case 0, so
                        ' it is hidden and disabled. Nothing in this sub sets it visible again, so
                        ' it stays hidden until other code restores it.
                        MVConfig.panGenSettings.Visible = False
                        MVConfig.panGenSettings.Enabled = False
                    End If
                End If
            ' Same filter pair as Case 0, but the bypass pair is replaced by the high-speed radio
            ' button, so cutoff moves up to rows 6-7.
            Case 1                                  'High Speed Configuration
                MVConfig.lblFilterValue.Visible = True        'calculation window
                MVConfig.lblFilterValue.Enabled = True
                MVConfig.lblFilterValue.Location = New Point(hoffset, voffset)
                MVConfig.txtFilterValue.Visible = True
                MVConfig.txtFilterValue.Enabled = True
                MVConfig.txtFilterValue.Location = New Point(hoffset, voffset * 2)

                MVConfig.radHighSpeed.Visible = True         'enable high speed mode
                MVConfig.radHighSpeed.Enabled = True
                ' The extra 5 px nudges the radio button down within row 4.
                MVConfig.radHighSpeed.Location = New Point(hoffset, voffset * 4 + 5)

                MVConfig.lblCutoff.Visible = True             'Filter Cutoff Label
                MVConfig.lblCutoff.Enabled = True
                MVConfig.lblCutoff.Location = New Point(hoffset, voffset * 6)
                MVConfig.txtCutoff.Visible = True             'Filter Cutoff Textbox
                MVConfig.txtCutoff.Enabled = True
                MVConfig.txtCutoff.Location = New Point(hoffset, voffset * 7)

                ' Dual meter: CHB filter, radio and cutoff mirror the primary rows 1, 2, 4, 6 and
                ' 7, and the gate and rounding controls restart at row 1 below.
                If MeterType_DUAL() Then
                    MVConfig.lblCHBFilterValue.Visible = True        'calculation window
                    MVConfig.lblCHBFilterValue.Enabled = True
                    MVConfig.lblCHBFilterValue.Location = New Point(hoffset, voffset)
                    MVConfig.txtCHBFilterValue.Visible = True
                    MVConfig.txtCHBFilterValue.Enabled = True
                    MVConfig.txtCHBFilterValue.Location = New Point(hoffset, voffset * 2)

                    MVConfig.radCHBHighSpeed.Visible = True         'enable high speed mode
                    MVConfig.radCHBHighSpeed.Enabled = True
                    MVConfig.radCHBHighSpeed.Location = New Point(hoffset, voffset * 4 + 5)

                    MVConfig.lblCHBCutoff.Visible = True             'Filter Cutoff Label
                    MVConfig.lblCHBCutoff.Enabled = True
                    MVConfig.lblCHBCutoff.Location = New Point(hoffset, voffset * 6)
                    MVConfig.txtCHBCutoff.Visible = True             'Filter Cutoff Textbox
                    MVConfig.txtCHBCutoff.Enabled = True
                    MVConfig.txtCHBCutoff.Location = New Point(hoffset, voffset * 7)

                    ' Eleven rows cover cutoff ending at row 7. The panel Top computed at the end
                    ' of this branch reads this value, so the order matters.
                    MVConfig.tabGenSettings.Height = voffset * 11

                    ' The gate pairs take rows 1-2 and 4-5, the same numbers as the filter and
                    ' radio rows above, with rounding following at 7-8.
                    MVConfig.lblLowGate.Visible = True            'low speed hysteresis
                    MVConfig.lblLowGate.Enabled = True
                    MVConfig.lblLowGate.Location = New Point(hoffset, voffset)
                    MVConfig.txtLowGate.Visible = True
                    MVConfig.txtLowGate.Enabled = True
                    MVConfig.txtLowGate.Location = New Point(hoffset, voffset * 2)

                    MVConfig.lblHighGate.Visible = True           'high speed pickup threshold
                    MVConfig.lblHighGate.Enabled = True
                    MVConfig.lblHighGate.Location = New Point(hoffset, voffset * 4)
                    MVConfig.txtHighGate.Visible = True
                    MVConfig.txtHighGate.Enabled = True
                    MVConfig.txtHighGate.Location = New Point(hoffset, voffset * 5)

                    If RegMapRev <> 1 Then          'Don't show for integrated-filter based meters
                        MVConfig.lblRounding.Visible = True           'Rounding Adjustment Label
                        MVConfig.lblRounding.Enabled = True
                        MVConfig.lblRounding.Location = New Point(hoffset, voffset * 7)
                        MVConfig.cboRounding.Visible = True           'Rounding Adjustment Combobox
                        MVConfig.cboRounding.Enabled = True
                        MVConfig.cboRounding.Location = New Point(hoffset, voffset * 8)

                        ' With rounding the panel needs 11 rows (8 plus margin); without it, 8
                        ' rows covering the gates alone.
                        MVConfig.panGenSettings.Height = voffset * 11
                    Else
                        MVConfig.panGenSettings.Height = voffset * 8
                    End If

                    ' Unlike the dual branches of Cases 0 and 2, the panel is repositioned
                    ' whatever RegMapRev is and is never hidden, because the gate controls always
                    ' need it.
                    MVConfig.panGenSettings.Top = MVConfig.tabGenSettings.Top + MVConfig.tabGenSettings.Height - 10
                Else
                    ' Single meter: the gates continue the one column after cutoff at rows 9-10
                    ' and 12-13, and rounding follows at 15-16. tabGenSettings.Height is not set
                    ' in this branch, so it keeps its earlier value.
                    MVConfig.lblLowGate.Visible = True            'low speed hysteresis
                    MVConfig.lblLowGate.Enabled = True
                    MVConfig.lblLowGate.Location = New Point(hoffset, voffset * 9)
                    MVConfig.txtLowGate.Visible = True
                    MVConfig.txtLowGate.Enabled = True
                    MVConfig.txtLowGate.Location = New Point(hoffset, voffset * 10)

                    MVConfig.lblHighGate.Visible = True           'high speed pickup threshold
                    MVConfig.lblHighGate.Enabled = True
                    MVConfig.lblHighGate.Location = New Point(hoffset, voffset * 12)
                    MVConfig.txtHighGate.Visible = True
                    MVConfig.txtHighGate.Enabled = True
                    MVConfig.txtHighGate.Location = New Point(hoffset, voffset * 13)

                    If RegMapRev <> 1 Then          'Don't show for integrated-filter based meters
                        MVConfig.lblRounding.Visible = True           'Rounding Adjustment Label
                        MVConfig.lblRounding.Enabled = True
                        MVConfig.lblRounding.Location = New Point(hoffset, voffset * 15)
                        MVConfig.cboRounding.Visible = True           'Rounding Adjustment Combobox
                        MVConfig.cboRounding.Enabled = True
                        MVConfig.cboRounding.Location = New Point(hoffset, voffset * 16)

                        ' 19 rows leave room below rounding at row 16; without rounding, 16 rows
                        ' end at the high gate textbox.
                        MVConfig.panGenSettings.Height = voffset * 19

                    Else
                        MVConfig.panGenSettings.Height = voffset * 16
                    End If
                End If

            ' Four pairs on rows 1-2, 4-5, 7-8 and 10-11. There is no cutoff pair; manual adjust
            ' and RTD total take its place and the next rows.
            Case 2                            'RMS CHB Configuration
                MVConfig.lblFilterValue.Visible = True        'Filter Window
                MVConfig.lblFilterValue.Enabled = True
                MVConfig.lblFilterValue.Location = New Point(hoffset, voffset)
                MVConfig.txtFilterValue.Visible = True
                MVConfig.txtFilterValue.Enabled = True
                MVConfig.txtFilterValue.Location = New Point(hoffset, voffset * 2)

                MVConfig.lblBypass.Visible = True             'Bypass Level
                MVConfig.lblBypass.Enabled = True
                MVConfig.lblBypass.Location = New Point(hoffset, voffset * 4)
                MVConfig.txtBypass.Visible = True
                MVConfig.txtBypass.Enabled = True
                MVConfig.txtBypass.Location = New Point(hoffset, voffset * 5)

                ' Adjust and RTD total have no CHB counterparts below, so a dual meter shows them
                ' only for the primary set.
                MVConfig.lblAdjust.Visible = True             'RMS CHB Manual Adjust
                MVConfig.lblAdjust.Enabled = True
                MVConfig.lblAdjust.Location = New Point(hoffset, voffset * 7)
                MVConfig.txtAdjust.Visible = True
                MVConfig.txtAdjust.Enabled = True
                MVConfig.txtAdjust.Location = New Point(hoffset, voffset * 8)

                MVConfig.lblRTDTotal.Visible = True             'RTD Temp Scale
                MVConfig.lblRTDTotal.Enabled = True
                MVConfig.lblRTDTotal.Location = New Point(hoffset, voffset * 10)
                MVConfig.txtRTDTotal.Visible = True
                MVConfig.txtRTDTotal.Enabled = True
                MVConfig.txtRTDTotal.Location = New Point(hoffset, voffset * 11)

                ' Fifteen rows cover the fourth pair ending at row 11 and leave the rows that
                ' single-meter rounding uses inside that span.
                MVConfig.tabGenSettings.Height = voffset * 15
                If Not MeterType_DUAL() Then
                    ' Single meter: rounding goes on rows 13-14, and the panel is 17 rows, or 15
                    ' without rounding.
                    If RegMapRev <> 1 Then          'Don't show for integrated-filter based meters
                        MVConfig.lblRounding.Visible = True           'Rounding Adjustment
                        MVConfig.lblRounding.Enabled = True
                        MVConfig.lblRounding.Location = New Point(hoffset, voffset * 13)
                        MVConfig.cboRounding.Visible = True
                        MVConfig.cboRounding.Enabled = True
                        MVConfig.cboRounding.Location = New Point(hoffset, voffset * 14)

                        MVConfig.panGenSettings.Height = voffset * 17
                    Else
                        MVConfig.panGenSettings.Height = voffset * 15
                    End If

                Else
                    ' Only the filter and bypass pairs are mirrored for CHB, on rows 1-2 and 4-5,
                    ' the same as the primary ones.
                    MVConfig.lblCHBFilterValue.Visible = True        'Filter Window
                    MVConfig.lblCHBFilterValue.Enabled = True
                    MVConfig.lblCHBFilterValue.Location = New Point(hoffset, voffset)
                    MVConfig.txtCHBFilterValue.Visible = True
                    MVConfig.txtCHBFilterValue.Enabled = True
                    MVConfig.txtCHBFilterValue.Location = New Point(hoffset, voffset * 2)

                    MVConfig.lblCHBBypass.Visible = True             'Bypass Level
                    MVConfig.lblCHBBypass.Enabled = True
                    MVConfig.lblCHBBypass.Location = New Point(hoffset, voffset * 4)
                    MVConfig.txtCHBBypass.Visible = True
                    MVConfig.txtCHBBypass.Enabled = True
                    MVConfig.txtCHBBypass.Location = New Point(hoffset, voffset * 5)

                    If RegMapRev <> 1 Then          'Don't show for integrated-filter based meters
                        ' Same placement as the dual branch of Case 0: 10 px overlap with the tab,
                        ' whose height was set just above this branch.
                        MVConfig.panGenSettings.Top = MVConfig.tabGenSettings.Top + MVConfig.tabGenSettings.Height - 10
                        MVConfig.lblRounding.Visible = True           'Rounding Adjustment
                        MVConfig.lblRounding.Enabled = True
                        MVConfig.lblRounding.Location = New Point(hoffset, voffset * 1)
                        MVConfig.cboRounding.Visible = True
                        MVConfig.cboRounding.Enabled = True
                        MVConfig.cboRounding.Location = New Point(hoffset, voffset * 2)

                        MVConfig.panGenSettings.Height = voffset * 4
                    Else
                        ' As in Case 0, a dual meter without rounding leaves the panel empty, so
                        ' it is hidden and disabled.
                        MVConfig.panGenSettings.Visible = False
                        MVConfig.panGenSettings.Enabled = False
                    End If
                End If
        End Select

    End Sub

End Module
