' Builds every dynamic control for relay, digital I/O and function-key setup at run time and
' places them in containers on the MVConfig and MVMonitor forms. Each control is kept in a
' module-level array indexed by relay or channel number. Each also carries that index in its Tag,
' and the MVConfig handlers attached here get these controls as the event sender. The first loop
' builds one scaled relay configuration card per relay; later loops build fixed-size rows for
' manual relay and digital-output toggles, function keys, digital inputs, digital outputs and the
' monitor status strip. RelayCount, DigIOCount, Meter_Options and the MeterType functions are read
' only while building, so visibility and enabled state reflect their values at call time.
' PanelExists makes a repeat call clear the host containers before rebuilding.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks
Imports System
Imports System.Management
Imports System.Media

Partial Module MVUtilities
    ''' <summary>
    ''' Runs top to bottom with no early exit. It always creates 8 relay cards and 8 rows of each
    ''' I/O kind, then hides the surplus ones instead of skipping them, so every array slot from 0
    ''' to 7 holds a live control afterwards. The arrays must have at least 8 entries, and lblRelays
    ''' at least 104, or the indexing throws.
    ''' </summary>
    Public Sub build_panels()
        Dim rel_idx, ctl_idx As Integer
        Dim rela_top, rela_left, cntrl_top As Integer
        Dim left, top, pan_offset As Integer
        ' Base height, in unscaled layout units, shared by most single-line labels, text boxes and
        ' combo boxes on the relay cards; the status strip uses it unscaled.
        Dim rela_cntrl_size = 15
        Dim frm_hgt_fac, frm_wid_fac As Single
        Dim vert_multi, horz_multi As Single

        ' On a rebuild, the old controls are removed from all seven hosts so the new set does not
        ' stack on top of them. On the first call the flag is still False and nothing is cleared;
        ' it is set True at the end of this routine.
        If PanelExists = True Then
            MVConfig.Relays_1_4.Controls.Clear()
            MVConfig.Relays_5_8.Controls.Clear()
            MVConfig.panManRelays.Controls.Clear()
            MVConfig.panFuncKey.Controls.Clear()
            MVConfig.panDigIn.Controls.Clear()
            MVConfig.panDigOut.Controls.Clear()
            MVMonitor.panDisplayRelays.Controls.Clear()
        End If

        ' Fixed pixel offsets for the unscaled containers: cntrl_top is the first row of the
        ' manual toggle grid, rela_top is the label row and rela_left (30) the combo box row of
        ' each function-key and digital I/O entry.
        cntrl_top = 45
        rela_top = 15
        rela_left = rela_top + 15

        ' Card size is a fixed fraction of the Relays_1_4 host, so the cards grow with that
        ' container. For example, a host 419 high and 742 wide gives a card 387 by 160.
        frm_hgt_fac = 0.9236276849642004 * MVConfig.Relays_1_4.Height
        frm_wid_fac = 0.215633423180593 * MVConfig.Relays_1_4.Width

        ' Layout coordinates below are written for a 387 by 160 card, and these multipliers
        ' rescale them to the real card. With the 419 by 742 host above, both come out as 1.0, so
        ' every coordinate is used as written; a host twice as tall doubles every vertical
        ' position and height.
        vert_multi = frm_hgt_fac / 387
        horz_multi = frm_wid_fac / 160

        pan_offset = 0
        ' One pass per relay card, creating the card, its title label and all its setting controls
        ' in a fixed vertical order.
        For rel_idx = 0 To 7
            ' Relays 5 to 8 live in a second host, so subtracting 4 reuses the same four
            ' horizontal slots there. Once set, pan_offset stays 4 for the rest of the loop.
            If rel_idx > CShort(3) Then
                pan_offset = 4
            End If

            panRelay(rel_idx) = New Panel
            ' Cards beyond the configured relay count are still built but start hidden. For
            ' example, with RelayCount 4, relays 5 to 8 (indexes 4 to 7) are invisible.
            If rel_idx > RelayCount - 1 Then
                panRelay(rel_idx).Visible = False
            End If
            panRelay(rel_idx).Tag = rel_idx
            panRelay(rel_idx).Height = frm_hgt_fac
            panRelay(rel_idx).Width = frm_wid_fac
            panRelay(rel_idx).BorderStyle = BorderStyle.FixedSingle
            ' Column x is 178 units per slot plus a 22 margin, scaled. For rel_idx 5: pan_offset 4
            ' gives slot 1, so x = (178 + 22) * horz_multi = 200 at unit scale, the same place as
            ' relay 2 in the first host.
            panRelay(rel_idx).Location = New Point(((178 * (rel_idx - pan_offset)) + 22) * horz_multi, 17 * vert_multi)

            'Relay Label
            lblRelayPan(rel_idx) = New Label
            If rel_idx > RelayCount - 1 Then
                lblRelayPan(rel_idx).Visible = False
            End If
            ' Addition binds tighter than &, so rel_idx + 1 is computed first and rel_idx 0 reads
            ' "Relay 1".
            lblRelayPan(rel_idx).Text = "Relay " & rel_idx + 1
            lblRelayPan(rel_idx).Tag = rel_idx
            ' Title height comes straight from the host height rather than from vert_multi. With a
            ' 419-high host it is 15, matching the other single-line controls.
            lblRelayPan(rel_idx).Height = 0.03579952267303103 * MVConfig.Relays_1_4.Height
            lblRelayPan(rel_idx).Width = 55 * horz_multi
            lblRelayPan(rel_idx).Font = New Font(lblRelayPan(rel_idx).Font, FontStyle.Bold)
            ' The title sits 3 units right of the card's left edge and at y 9, while the card
            ' starts at y 17, so the title overlaps the card's top border.
            lblRelayPan(rel_idx).Location = New Point(((178 * (rel_idx - pan_offset)) + 25) * horz_multi, 9 * vert_multi)

            ' Title and card always go into the same host, split at index 4 like pan_offset above.
            If rel_idx < CShort(4) Then
                MVConfig.Relays_1_4.Controls.Add(lblRelayPan(rel_idx))
                MVConfig.Relays_1_4.Controls.Add(panRelay(rel_idx))
            Else
                MVConfig.Relays_5_8.Controls.Add(lblRelayPan(rel_idx))
                MVConfig.Relays_5_8.Controls.Add(panRelay(rel_idx))
            End If

            'Assign #
            top = 10
            left = 13

            'Label
            ctl_idx = rel_idx * CShort(13) + 0
            lblRelays(ctl_idx) = New Label
            lblRelays(ctl_idx).Text = "Assign"
            lblRelays(ctl_idx).Tag = rel_idx
            lblRelays(ctl_idx).Height = rela_cntrl_size * vert_multi
            lblRelays(ctl_idx).Width = 65 * horz_multi
            lblRelays(ctl_idx).Location = New Point(left * horz_multi, top * vert_multi)
            panRelay(rel_idx).Controls.Add(lblRelays(ctl_idx))

            'Value
            cboRelAssign(rel_idx) = New ComboBox
            cboRelAssign(rel_idx).Items.Add("None")
            ' The starting selection is set before AddHandler, so filling in the "None" default
            ' does not invoke srv_relay_Assign.
            cboRelAssign(rel_idx).SelectedIndex = 0
            cboRelAssign(rel_idx).Tag = rel_idx
            cboRelAssign(rel_idx).Height = rela_cntrl_size * vert_multi
            cboRelAssign(rel_idx).Width = 130 * horz_multi
            cboRelAssign(rel_idx).Location = New Point(left * horz_multi, (top + 16) * vert_multi)
            AddHandler cboRelAssign(rel_idx).SelectedIndexChanged, AddressOf MVConfig.srv_relay_Assign
            AddHandler cboRelAssign(rel_idx).KeyPress, AddressOf MVConfig.srv_relay_Assign_kp

            panRelay(rel_idx).Controls.Add(cboRelAssign(rel_idx))
            ' On these meter types the Assign row stays visible but greyed out; the combo box
            ' still exists and keeps its handlers.
            If MeterType_PV() = True Or MeterType_STRAIN() = True Or MeterType_TEMP() = True Then
                lblRelays(ctl_idx).Enabled = False
                cboRelAssign(rel_idx).Enabled = False
            End If

            'Preclose
            top = top + 45
            ' Vertical layout runs down the card in fixed steps from top 10: preclose 55, action
            ' 100, set/reset point 145, sample 190, delay labels 235, delay values 251, fail safe
            ' 279, input break 335. Changing one step shifts every later row.
            panPreclose(rel_idx) = New Panel
            panPreclose(rel_idx).Tag = rel_idx
            panPreclose(rel_idx).Height = 50 * vert_multi
            panPreclose(rel_idx).Width = 130 * horz_multi
            panPreclose(rel_idx).BorderStyle = BorderStyle.None
            ' The whole preclose group starts disabled, so its radio buttons and text box cannot
            ' be used until the panel is enabled.
            panPreclose(rel_idx).Enabled = False
            panPreclose(rel_idx).Location = New Point(left * horz_multi, (top - 7) * vert_multi)
            panPreclose(rel_idx).SendToBack()
            ' Positions of the preclose children are relative to this inner panel, not to the
            ' card.
            panRelay(rel_idx).Controls.Add(panPreclose(rel_idx))

            'On
            radPCOn(rel_idx) = New RadioButton
            radPCOn(rel_idx).Text = "On"
            radPCOn(rel_idx).Tag = rel_idx
            radPCOn(rel_idx).Height = 30 * vert_multi
            radPCOn(rel_idx).Width = 25 * horz_multi
            radPCOn(rel_idx).CheckAlign = ContentAlignment.BottomCenter
            radPCOn(rel_idx).TextAlign = ContentAlignment.TopCenter
            radPCOn(rel_idx).Location = New Point(3 * horz_multi, 11 * vert_multi)
            AddHandler radPCOn(rel_idx).Click, AddressOf MVConfig.srv_relay_PCOn
            ' On and Off sit in the same container, so choosing one clears the other
            ' automatically. They are wired to separate Click handlers, which fire only on user
            ' clicks and not when code sets Checked.
            panPreclose(rel_idx).Controls.Add(radPCOn(rel_idx))

            'Off
            radPCOff(rel_idx) = New RadioButton
            radPCOff(rel_idx).Text = "Off"
            radPCOff(rel_idx).Tag = rel_idx
            radPCOff(rel_idx).Height = 30 * vert_multi
            radPCOff(rel_idx).Width = 25 * horz_multi
            radPCOff(rel_idx).CheckAlign = ContentAlignment.BottomCenter
            radPCOff(rel_idx).TextAlign = ContentAlignment.TopCenter
            radPCOff(rel_idx).Location = New Point(30 * horz_multi, 11 * vert_multi)
            AddHandler radPCOff(rel_idx).Click, AddressOf MVConfig.srv_relay_PCOff
            panPreclose(rel_idx).Controls.Add(radPCOff(rel_idx))

            'Preclose Label
            ctl_idx = rel_idx * CShort(13) + 12
            ' Preclose uses the last slot (12) of the relay's lblRelays block, although it is
            ' placed inside the preclose panel rather than on the card.
            lblRelays(ctl_idx) = New Label
            lblRelays(ctl_idx).Text = "Preclose"
            lblRelays(ctl_idx).Tag = rel_idx
            lblRelays(ctl_idx).Height = rela_cntrl_size * vert_multi
            lblRelays(ctl_idx).Width = 60 * horz_multi
            lblRelays(ctl_idx).Location = New Point(72 * horz_multi, 7 * vert_multi)
            panPreclose(rel_idx).Controls.Add(lblRelays(ctl_idx))

            'Preclose val
            txtRelPrec(rel_idx) = New TextBox
            ' Unlike the other value boxes, which start with the text "None", this box starts
            ' empty.
            txtRelPrec(rel_idx).Text = ""
            txtRelPrec(rel_idx).Tag = rel_idx
            txtRelPrec(rel_idx).Height = rela_cntrl_size * vert_multi
            txtRelPrec(rel_idx).Width = 58 * horz_multi
            txtRelPrec(rel_idx).Location = New Point(70 * horz_multi, 25 * vert_multi)
            AddHandler txtRelPrec(rel_idx).KeyPress, AddressOf MVConfig.srv_relay_RelPrec_Val_kp
            AddHandler txtRelPrec(rel_idx).Leave, AddressOf MVConfig.srv_relay_RelPrec_Val_lv
            panPreclose(rel_idx).Controls.Add(txtRelPrec(rel_idx))

            ' Preclose is only ever shown for batch meters. Even then, relay 1's group stays
            ' hidden, so on a batch meter relays 2 to 8 show it and relay 1 never does.
            If Not MeterType_BATCH() Then
                panPreclose(rel_idx).Visible = False
            Else
                If rel_idx = 0 Then
                    panPreclose(0).Visible = False
                End If
            End If

            'ACTION
            top = top + 45

            'label
            ctl_idx = rel_idx * CShort(13) + 1
            ' Slot 1 holds the Action label; slot order in lblRelays does not follow the on-screen
            ' order.
            lblRelays(ctl_idx) = New Label      'ctl_idx = Action
            lblRelays(ctl_idx).Text = "Action"
            lblRelays(ctl_idx).Tag = rel_idx
            lblRelays(ctl_idx).Height = rela_cntrl_size * vert_multi
            lblRelays(ctl_idx).Width = 85 * horz_multi
            lblRelays(ctl_idx).Location = New Point(left * horz_multi, top * vert_multi)
            panRelay(rel_idx).Controls.Add(lblRelays(ctl_idx))

            'value
            cboRelAction(rel_idx) = New ComboBox
            cboRelAction(rel_idx).Items.Add("None")
            cboRelAction(rel_idx).SelectedIndex = 0
            cboRelAction(rel_idx).Tag = rel_idx
            cboRelAction(rel_idx).Height = rela_cntrl_size * vert_multi
            cboRelAction(rel_idx).Width = 130 * horz_multi
            cboRelAction(rel_idx).Location = New Point(left * horz_multi, (top + 16) * vert_multi)
            AddHandler cboRelAction(rel_idx).SelectedIndexChanged, AddressOf MVConfig.srv_relay_Action
            AddHandler cboRelAction(rel_idx).KeyPress, AddressOf MVConfig.srv_relay_Action_kp

            panRelay(rel_idx).Controls.Add(cboRelAction(rel_idx))
            ' The "None" placeholder and its selection are removed here and the seven action names
            ' take their place. The list then has no selected item until something else sets one,
            ' since the handler was attached earlier.
            cboRelAction(rel_idx).Items.Clear()
            cboRelAction(rel_idx).Items.AddRange(New Object() {"Auto", "Auto w/ Man Reset", "Latching", "Latch w/ Clear",
                                                               "Pump Alternate", "Sample", "Off"})
            ' Each relay's RelayResetOn flag is set True on every build, overwriting any earlier
            ' value.
            RelayResetOn(rel_idx) = True

            'SET PNT
            top = top + 45

            'label
            ctl_idx = rel_idx * CShort(13) + 4
            ' Overwritten on each pass, so after the loop it holds the Set Point slot of the last
            ' relay: 7 * 13 + 4 = 95.
            LabelPresetIndex = ctl_idx
            lblRelays(ctl_idx) = New Label
            lblRelays(ctl_idx).Text = "Set Point"
            lblRelays(ctl_idx).Tag = rel_idx
            lblRelays(ctl_idx).Height = rela_cntrl_size * vert_multi
            lblRelays(ctl_idx).Width = 55 * horz_multi
            lblRelays(ctl_idx).Location = New Point(left * horz_multi, top * vert_multi)
            panRelay(rel_idx).Controls.Add(lblRelays(ctl_idx))

            'Value
            txtSetPoint(rel_idx) = New TextBox
            ' Value boxes start with the literal text "None" until real settings are written into
            ' them.
            txtSetPoint(rel_idx).Text = "None"
            txtSetPoint(rel_idx).Tag = rel_idx
            txtSetPoint(rel_idx).Height = rela_cntrl_size * vert_multi
            txtSetPoint(rel_idx).Width = 60 * horz_multi
            txtSetPoint(rel_idx).Location = New Point(left * horz_multi, (top + 16) * vert_multi)
            AddHandler txtSetPoint(rel_idx).KeyPress, AddressOf MVConfig.srv_relay_SetPoint_kp
            AddHandler txtSetPoint(rel_idx).Leave, AddressOf MVConfig.srv_relay_SetPoint_lv
            panRelay(rel_idx).Controls.Add(txtSetPoint(rel_idx))

            'RST PNT
            'label
            ctl_idx = rel_idx * CShort(13) + 5
            lblRelays(ctl_idx) = New Label
            lblRelays(ctl_idx).Text = "Reset Point"
            lblRelays(ctl_idx).Tag = rel_idx
            lblRelays(ctl_idx).Height = rela_cntrl_size * vert_multi
            lblRelays(ctl_idx).Width = 55 * horz_multi
            ' Reset Point forms a second column 72 units to the right of the Set Point column on
            ' the same row; the delay and Sec labels use the same column offset.
            lblRelays(ctl_idx).Location = New Point((left + 72) * horz_multi, top * vert_multi)
            panRelay(rel_idx).Controls.Add(lblRelays(ctl_idx))

            'value
            txtResetPoint(rel_idx) = New TextBox
            txtResetPoint(rel_idx).Text = "None"
            txtResetPoint(rel_idx).Tag = rel_idx
            txtResetPoint(rel_idx).Height = rela_cntrl_size * vert_multi
            txtResetPoint(rel_idx).Width = 60 * horz_multi
            txtResetPoint(rel_idx).Location = New Point((left + 72) * horz_multi, (top + 16) * vert_multi)
            AddHandler txtResetPoint(rel_idx).KeyPress, AddressOf MVConfig.srv_relay_ResetPoint_kp
            AddHandler txtResetPoint(rel_idx).Leave, AddressOf MVConfig.srv_relay_ResetPoint_lv
            panRelay(rel_idx).Controls.Add(txtResetPoint(rel_idx))

            'SAMPLE
            top = top + 45

            'label
            ctl_idx = rel_idx * CShort(13) + 2
            ' Slot 2 is the Sample Time label and slot 3 the Sec unit label beside the sample box.
            lblRelays(ctl_idx) = New Label
            lblRelays(ctl_idx).Text = "Sample Time"
            lblRelays(ctl_idx).Tag = rel_idx
            lblRelays(ctl_idx).Height = rela_cntrl_size * vert_multi
            lblRelays(ctl_idx).Width = 85 * horz_multi
            lblRelays(ctl_idx).Location = New Point(left * horz_multi, top * vert_multi)
            panRelay(rel_idx).Controls.Add(lblRelays(ctl_idx))

            'value
            txtSample(rel_idx) = New TextBox
            txtSample(rel_idx).Text = "None"
            txtSample(rel_idx).Tag = rel_idx
            txtSample(rel_idx).Height = rela_cntrl_size * vert_multi
            txtSample(rel_idx).Width = 95 * horz_multi
            txtSample(rel_idx).Location = New Point(left * horz_multi, (top + 16) * vert_multi)
            AddHandler txtSample(rel_idx).KeyPress, AddressOf MVConfig.srv_relay_Sample_kp
            AddHandler txtSample(rel_idx).Leave, AddressOf MVConfig.srv_relay_Sample_lv
            panRelay(rel_idx).Controls.Add(txtSample(rel_idx))

            'seconds
            ctl_idx = rel_idx * CShort(13) + 3
            lblRelays(ctl_idx) = New Label
            lblRelays(ctl_idx).Text = "Sec"
            lblRelays(ctl_idx).Tag = rel_idx
            lblRelays(ctl_idx).Height = rela_cntrl_size * vert_multi
            lblRelays(ctl_idx).Width = 48 * horz_multi
            ' Sec sits just right of the 95-wide sample box and 5 units lower than the box top, so
            ' it lines up with the text baseline.
            lblRelays(ctl_idx).Location = New Point((left + 100) * horz_multi, (top + 16 + 5) * vert_multi)
            panRelay(rel_idx).Controls.Add(lblRelays(ctl_idx))

            'ON DELAY
            top = top + 45
            ' On Delay and Off Delay labels share one row, in the left and right columns, using
            ' slots 6 and 7.
            ctl_idx = rel_idx * CShort(13) + 6
            lblRelays(ctl_idx) = New Label        'ctl_idx = OnDelay
            lblRelays(ctl_idx).Text = "On Delay"
            lblRelays(ctl_idx).Tag = rel_idx
            lblRelays(ctl_idx).Height = rela_cntrl_size * vert_multi
            lblRelays(ctl_idx).Width = 65 * horz_multi
            lblRelays(ctl_idx).Location = New Point(left * horz_multi, top * vert_multi)
            panRelay(rel_idx).Controls.Add(lblRelays(ctl_idx))

            'OFF DELAY
            ctl_idx = rel_idx * CShort(13) + 7
            lblRelays(ctl_idx) = New Label        'ctl_idx = OffDelay
            lblRelays(ctl_idx).Text = "Off Delay"
            lblRelays(ctl_idx).Tag = rel_idx
            lblRelays(ctl_idx).Height = rela_cntrl_size * vert_multi
            lblRelays(ctl_idx).Width = 65 * horz_multi
            lblRelays(ctl_idx).Location = New Point((left + 72) * horz_multi, top * vert_multi)
            panRelay(rel_idx).Controls.Add(lblRelays(ctl_idx))

            'ON DELAY Value
            top = top + 16
            ' top moves by only 16 here, so both delay boxes sit directly under their labels on
            ' the same row instead of on a fresh 45-unit row.
            txtOnDelay(rel_idx) = New TextBox
            txtOnDelay(rel_idx).Text = "None"
            txtOnDelay(rel_idx).Tag = rel_idx
            txtOnDelay(rel_idx).Height = rela_cntrl_size * vert_multi
            txtOnDelay(rel_idx).Width = 60 * horz_multi
            txtOnDelay(rel_idx).Location = New Point(left * horz_multi, top * vert_multi)

            AddHandler txtOnDelay(rel_idx).KeyPress, AddressOf MVConfig.srv_relay_OnDelay_kp
            AddHandler txtOnDelay(rel_idx).Leave, AddressOf MVConfig.srv_relay_OnDelay_lv
            panRelay(rel_idx).Controls.Add(txtOnDelay(rel_idx))

            'OFF DELAY Value
            txtOffDelay(rel_idx) = New TextBox
            txtOffDelay(rel_idx).Text = "None"
            txtOffDelay(rel_idx).Tag = rel_idx
            txtOffDelay(rel_idx).Height = rela_cntrl_size * vert_multi
            txtOffDelay(rel_idx).Width = 60 * horz_multi
            txtOffDelay(rel_idx).Location = New Point((left + 72) * horz_multi, top * vert_multi)
            AddHandler txtOffDelay(rel_idx).KeyPress, AddressOf MVConfig.srv_relay_OffDelay_kp
            AddHandler txtOffDelay(rel_idx).Leave, AddressOf MVConfig.srv_relay_OffDelay_lv

            panRelay(rel_idx).Controls.Add(txtOffDelay(rel_idx))

            'FAIL SAFE
            top = top + 28
            ' A smaller step of 28 follows, since the delay values took only 16 units beyond their
            ' labels.
            ctl_idx = rel_idx * CShort(13) + 10
            lblRelays(ctl_idx) = New Label
            lblRelays(ctl_idx).Text = "Fail Safe"
            lblRelays(ctl_idx).Tag = rel_idx
            lblRelays(ctl_idx).Height = rela_cntrl_size * vert_multi
            lblRelays(ctl_idx).Width = 75 * horz_multi
            lblRelays(ctl_idx).Location = New Point(left * horz_multi, top * vert_multi)
            ' BringToFront is called before the label is added to the card, while it has no parent
            ' yet.
            lblRelays(ctl_idx).BringToFront()
            panRelay(rel_idx).Controls.Add(lblRelays(ctl_idx))

            'FAIL SAFE Panel
            panFailSafe(rel_idx) = New Panel
            ' The fail-safe panel groups its own On/Off pair so it works apart from the preclose
            ' pair on the same card. Its top is 16 below the label, so the 33-high frame sits
            ' under the caption.
            panFailSafe(rel_idx).Tag = rel_idx
            panFailSafe(rel_idx).Height = 33 * vert_multi
            panFailSafe(rel_idx).Width = 130 * horz_multi
            panFailSafe(rel_idx).BorderStyle = BorderStyle.FixedSingle
            panFailSafe(rel_idx).Location = New Point(left * horz_multi, (top + 16) * vert_multi)
            panFailSafe(rel_idx).SendToBack()
            panRelay(rel_idx).Controls.Add(panFailSafe(rel_idx))

            'FAIL SAFE Panel ON
            radFSOn(rel_idx) = New RadioButton
            radFSOn(rel_idx).Text = "On"
            radFSOn(rel_idx).Tag = rel_idx
            radFSOn(rel_idx).Height = rela_cntrl_size * vert_multi
            radFSOn(rel_idx).Width = 40 * horz_multi
            radFSOn(rel_idx).Location = New Point(15 * horz_multi, 8 * vert_multi)
            ' These buttons use CheckedChanged, not Click. When the user switches the choice, both
            ' buttons raise it, one turning on and the other off, and setting Checked from code
            ' raises it too.
            AddHandler radFSOn(rel_idx).CheckedChanged, AddressOf MVConfig.srv_relay_FSOn
            panFailSafe(rel_idx).Controls.Add(radFSOn(rel_idx))

            'FAIL SAFE Panel OFF
            radFSOff(rel_idx) = New RadioButton
            radFSOff(rel_idx).Text = "Off"
            radFSOff(rel_idx).Tag = rel_idx
            radFSOff(rel_idx).Height = rela_cntrl_size * vert_multi
            radFSOff(rel_idx).Width = 40 * horz_multi
            radFSOff(rel_idx).Location = New Point(75 * horz_multi, 8 * vert_multi)
            AddHandler radFSOff(rel_idx).CheckedChanged, AddressOf MVConfig.srv_relay_FSOff
            panFailSafe(rel_idx).Controls.Add(radFSOff(rel_idx))

            'Input Break
            top = top + 56
            ' The 56-unit step clears the 33-high fail-safe frame placed 16 below its label before
            ' Input Break begins.
            ctl_idx = rel_idx * CShort(13) + 11
            lblRelays(ctl_idx) = New Label
            lblRelays(ctl_idx).Text = "Input Break"
            lblRelays(ctl_idx).Tag = rel_idx
            lblRelays(ctl_idx).Height = rela_cntrl_size * vert_multi
            lblRelays(ctl_idx).Width = 100 * horz_multi
            lblRelays(ctl_idx).Location = New Point(left * horz_multi, top * vert_multi)
            panRelay(rel_idx).Controls.Add(lblRelays(ctl_idx))

            'Input Break Value
            cboInBreak(rel_idx) = New ComboBox
            cboInBreak(rel_idx).Items.Add("None")
            cboInBreak(rel_idx).SelectedIndex = 0
            cboInBreak(rel_idx).Tag = rel_idx
            cboInBreak(rel_idx).Height = rela_cntrl_size * vert_multi
            cboInBreak(rel_idx).Width = 130 * horz_multi
            cboInBreak(rel_idx).Location = New Point(left * horz_multi, (top + 16) * vert_multi)
            AddHandler cboInBreak(rel_idx).SelectedIndexChanged, AddressOf MVConfig.srv_relay_InBreak
            AddHandler cboInBreak(rel_idx).KeyPress, AddressOf MVConfig.srv_relay_InBreak_kp
            panRelay(rel_idx).Controls.Add(cboInBreak(rel_idx))
            ' As with Action, the "None" default is replaced by the three break choices, with
            ' nothing selected afterwards.
            cboInBreak(rel_idx).Items.Clear()
            cboInBreak(rel_idx).Items.AddRange(New Object() {"Ignore", "Off", "On"})

        Next rel_idx

        ' Builds the manual control grid in panManRelays with fixed pixel sizes (no scaling). Each
        ' row holds a relay toggle and a digital-output toggle, both indexed 0 to 7.
        For rel_idx = 0 To 7
            lblRelayCntrl(rel_idx) = New Label
            If rel_idx > RelayCount - 1 Then
                lblRelayCntrl(rel_idx).Visible = False
            End If
            lblRelayCntrl(rel_idx).Text = "R " & rel_idx + 1
            lblRelayCntrl(rel_idx).Tag = rel_idx
            lblRelayCntrl(rel_idx).Height = 15
            lblRelayCntrl(rel_idx).Width = 30
            lblRelayCntrl(rel_idx).BorderStyle = BorderStyle.FixedSingle
            lblRelayCntrl(rel_idx).Enabled = False
            ' Rows are 25 pixels apart from cntrl_top; relay 3 (rel_idx 2) is at y 95.
            lblRelayCntrl(rel_idx).Location = New Point(15, (25 * rel_idx) + cntrl_top)
            MVConfig.panManRelays.Controls.Add(lblRelayCntrl(rel_idx))

            panRelayCntrl(rel_idx) = New Panel
            If rel_idx > RelayCount - 1 Then
                panRelayCntrl(rel_idx).Visible = False
            End If
            panRelayCntrl(rel_idx).Tag = rel_idx
            panRelayCntrl(rel_idx).Height = 15
            panRelayCntrl(rel_idx).Width = 30
            panRelayCntrl(rel_idx).Location = New Point(50, (25 * rel_idx) + cntrl_top)
            MVConfig.panManRelays.Controls.Add(panRelayCntrl(rel_idx))

            radRelayOnOff(rel_idx) = New RadioButton
            radRelayOnOff(rel_idx).Text = ""
            radRelayOnOff(rel_idx).Tag = rel_idx
            ' With AutoCheck off, clicking does not change the button's state; only
            ' srv_man_Relay_event or other code sets Checked. Each button sits alone in its own
            ' panel, so relays do not exclude each other.
            radRelayOnOff(rel_idx).AutoCheck = False
            radRelayOnOff(rel_idx).Height = 15
            radRelayOnOff(rel_idx).Width = 20
            radRelayOnOff(rel_idx).Location = New Point(5, 1)
            AddHandler radRelayOnOff(rel_idx).Click, AddressOf MVConfig.srv_man_Relay_event
            panRelayCntrl(rel_idx).Controls.Add(radRelayOnOff(rel_idx))

            '***********************************
            'Digital OUTPUT CONTROL ************
            '***********************************

            lblDOCntrl(rel_idx) = New Label
            ' Digital-output rows hide by DigIOCount rather than RelayCount, so the two columns
            ' can show different row counts.
            If rel_idx > DigIOCount - 1 Then
                lblDOCntrl(rel_idx).Visible = False
            End If
            lblDOCntrl(rel_idx).Text = "DO " & rel_idx + 1
            lblDOCntrl(rel_idx).Tag = rel_idx
            lblDOCntrl(rel_idx).Height = 15
            lblDOCntrl(rel_idx).Width = 35
            lblDOCntrl(rel_idx).BorderStyle = BorderStyle.FixedSingle
            lblDOCntrl(rel_idx).Enabled = False
            lblDOCntrl(rel_idx).Location = New Point(100, (25 * rel_idx) + cntrl_top)
            MVConfig.panManRelays.Controls.Add(lblDOCntrl(rel_idx))

            panDOCntrl(rel_idx) = New Panel
            If rel_idx > DigIOCount - 1 Then
                panDOCntrl(rel_idx).Visible = False
            End If
            panDOCntrl(rel_idx).Tag = rel_idx
            panDOCntrl(rel_idx).Height = 15
            panDOCntrl(rel_idx).Width = 30
            panDOCntrl(rel_idx).Location = New Point(140, (25 * rel_idx) + cntrl_top)
            MVConfig.panManRelays.Controls.Add(panDOCntrl(rel_idx))

            radDOOnOff(rel_idx) = New RadioButton
            radDOOnOff(rel_idx).Text = ""
            radDOOnOff(rel_idx).Tag = rel_idx
            radDOOnOff(rel_idx).AutoCheck = False
            radDOOnOff(rel_idx).Height = 15
            radDOOnOff(rel_idx).Width = 30
            radDOOnOff(rel_idx).Location = New Point(5, 1)
            ' Same pattern as the relay toggle: AutoCheck is off and the state is driven by
            ' srv_man_DigOut_event.
            AddHandler radDOOnOff(rel_idx).Click, AddressOf MVConfig.srv_man_DigOut_event
            panDOCntrl(rel_idx).Controls.Add(radDOOnOff(rel_idx))

        Next rel_idx

        '***********************************
        'FUNCTION KEYS
        '***********************************

        For rel_idx = 0 To 3
            'Labels
            lblFKey(rel_idx) = New Label
            ' Four function keys stacked 41 pixels apart, each with a label at rela_top and a
            ' combo box at rela_left. For key 2 (rel_idx 1) that gives y 56 and 71.
            lblFKey(rel_idx).Text = "Function Key " & rel_idx + 1
            lblFKey(rel_idx).Tag = rel_idx
            lblFKey(rel_idx).Height = 15
            lblFKey(rel_idx).Width = 100
            lblFKey(rel_idx).Location = New Point(10, (41 * rel_idx) + rela_top)
            MVConfig.panFuncKey.Controls.Add(lblFKey(rel_idx))

            'Value
            cboFKey(rel_idx) = New ComboBox
            cboFKey(rel_idx).Items.Add("None")
            cboFKey(rel_idx).SelectedIndex = 0
            cboFKey(rel_idx).Tag = rel_idx
            cboFKey(rel_idx).Height = 15
            cboFKey(rel_idx).Width = 109
            cboFKey(rel_idx).Location = New Point(7, (41 * rel_idx) + rela_left)
            ' As with the other combo boxes, the default selection is set before the handlers are
            ' attached, so it does not invoke srv_user_FKey.
            AddHandler cboFKey(rel_idx).SelectedIndexChanged, AddressOf MVConfig.srv_user_FKey
            AddHandler cboFKey(rel_idx).KeyPress, AddressOf MVConfig.srv_user_FKey_kp
            MVConfig.panFuncKey.Controls.Add(cboFKey(rel_idx))

        Next rel_idx

        ' The fourth key is always created, but when Meter_Options(2) is false it is both hidden
        ' and disabled.
        If Not Meter_Options(2) Then
            lblFKey(3).Visible = False
            cboFKey(3).Visible = False
            cboFKey(3).Enabled = False
        End If

        'Digital Input Control
        '***********************
        'Labels
        For rel_idx = 0 To 7
            ' Digital input entries use the same 41-pixel stacking as the function keys and are
            ' hidden past DigIOCount, label and combo box alike.
            lblDigIn(rel_idx) = New Label
            If rel_idx > DigIOCount - 1 Then
                lblDigIn(rel_idx).Visible = False
            End If
            lblDigIn(rel_idx).Text = "Digital In " & rel_idx + 1
            lblDigIn(rel_idx).Tag = rel_idx
            lblDigIn(rel_idx).Height = 15
            lblDigIn(rel_idx).Width = 100
            lblDigIn(rel_idx).Location = New Point(11, (41 * rel_idx) + rela_top)
            MVConfig.panDigIn.Controls.Add(lblDigIn(rel_idx))

            'Value
            cboDigIn(rel_idx) = New ComboBox
            If rel_idx > DigIOCount - 1 Then
                cboDigIn(rel_idx).Visible = False
            End If
            cboDigIn(rel_idx).Items.Add("None")
            cboDigIn(rel_idx).SelectedIndex = 0
            cboDigIn(rel_idx).Tag = rel_idx
            cboDigIn(rel_idx).Height = 15
            cboDigIn(rel_idx).Width = 109
            cboDigIn(rel_idx).Location = New Point(7, (41 * rel_idx) + rela_left)
            AddHandler cboDigIn(rel_idx).SelectedIndexChanged, AddressOf MVConfig.srv_user_DigIn
            AddHandler cboDigIn(rel_idx).KeyPress, AddressOf MVConfig.srv_user_DigIn_kp
            MVConfig.panDigIn.Controls.Add(cboDigIn(rel_idx))
        Next rel_idx

        'Digital Output Control
        '***********************
        'Labels
        For rel_idx = 0 To 7
            ' Digital output setup mirrors the digital input loop exactly, only with its own host
            ' panel, texts and handlers.
            lblDigOut(rel_idx) = New Label
            If rel_idx > DigIOCount - 1 Then
                lblDigOut(rel_idx).Visible = False
            End If
            lblDigOut(rel_idx).Text = "Digital Out " & rel_idx + 1
            lblDigOut(rel_idx).Tag = rel_idx
            lblDigOut(rel_idx).Height = 15
            lblDigOut(rel_idx).Width = 100
            lblDigOut(rel_idx).Location = New Point(11, (41 * rel_idx) + rela_top)
            MVConfig.panDigOut.Controls.Add(lblDigOut(rel_idx))

            'Value
            cboDigOut(rel_idx) = New ComboBox
            If rel_idx > DigIOCount - 1 Then
                cboDigOut(rel_idx).Visible = False
            End If
            cboDigOut(rel_idx).Items.Add("None")
            cboDigOut(rel_idx).SelectedIndex = 0
            cboDigOut(rel_idx).Tag = rel_idx
            cboDigOut(rel_idx).Height = 15
            cboDigOut(rel_idx).Width = 109
            cboDigOut(rel_idx).Location = New Point(7, (41 * rel_idx) + rela_left)
            AddHandler cboDigOut(rel_idx).SelectedIndexChanged, AddressOf MVConfig.srv_user_DigOut
            AddHandler cboDigOut(rel_idx).KeyPress, AddressOf MVConfig.srv_user_DigOut_kp
            MVConfig.panDigOut.Controls.Add(cboDigOut(rel_idx))
        Next rel_idx

        ' Monitor status strip: one small green square per relay, 26 pixels apart from x 15, so
        ' relay 8 (rel_idx 7) is at x 197. Surplus relays are hidden as on the cards.
        For rel_idx = 0 To 7
            panRelayStatus(rel_idx) = New Panel
            If rel_idx > RelayCount - 1 Then
                panRelayStatus(rel_idx).Visible = False
            End If
            panRelayStatus(rel_idx).Tag = rel_idx
            panRelayStatus(rel_idx).Height = rela_cntrl_size
            panRelayStatus(rel_idx).Width = 15
            panRelayStatus(rel_idx).BorderStyle = BorderStyle.FixedSingle
            panRelayStatus(rel_idx).BackColor = Color.MediumSeaGreen
            panRelayStatus(rel_idx).Location = New Point(15 + 26 * rel_idx, 6)
            MVMonitor.panDisplayRelays.Controls.Add(panRelayStatus(rel_idx))

            lblRelayStatus(rel_idx) = New Label
            ' Option Strict Off lets the integer relay number convert to text implicitly, showing
            ' 1 to 8 inside each square.
            lblRelayStatus(rel_idx).Text = rel_idx + 1
            lblRelayStatus(rel_idx).Tag = rel_idx
            lblRelayStatus(rel_idx).Height = rela_cntrl_size
            lblRelayStatus(rel_idx).Width = rela_cntrl_size
            lblRelayStatus(rel_idx).Location = New Point(0, 0)
            panRelayStatus(rel_idx).Controls.Add(lblRelayStatus(rel_idx))
        Next rel_idx

        'Panels already exist
        PanelExists = True
    End Sub

End Module
