' Sets the hover help text on the meter configuration form and handles the menu item that opens
' the serial connection screen. set_config_tooltip walks the ActiveTemplate entries and keeps
' those with tooltip text whose RegMap bits overlap RegMapRev. Names of the form "Array R<n>
' <field>", "Array F<n>", "Array I<n>" and "Array O<n>" are parsed into a zero-based index for the
' matching control array. Other entries use their own DispObj and TooTip. Fixed controls and the
' linearization grids come after the loop, with wording chosen by MeterType_FEET_INCH and
' MeterType_DUAL.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class MVConfig
	Inherits System.Windows.Forms.Form

	Public Sub set_config_tooltip()
        Dim i As Integer
        Dim j As Integer
        Dim NumString As String

        ' The upper bound is inclusive, so entries 0 through MaxRegisters are visited. An entry is
        ' skipped unless it has non-empty tooltip text and shares at least one RegMap bit with
        ' RegMapRev.
        For i = 0 To MaxRegisters
            If ActiveTemplate(i).TooTip <> "" And (RegMapRev And ActiveTemplate(i).RegMap) <> 0 Then
                NumString = ActiveTemplate(i).Name
                If InStr(NumString, "Array R", CompareMethod.Text) <> 0 Then
                    ' The prefix is assumed to start at position 1, so the 8th character is the
                    ' single digit. For "Array R3 Mode" this gives CByte("3") - 1 = 2. A non-digit
                    ' there makes CByte raise an error. Only one digit is read, so indexes stop at
                    ' 8.
                    j = CByte(Mid(NumString, 8, 1)) - 1
                    ' Skips template entries for relays beyond RelayCount, so relay controls with
                    ' no matching relay keep no tooltip.
                    If j < RelayCount Then
                        ' Position 9 is the separator, so the field name starts at 10. For
                        ' example, "Array R3 SetP" yields "SetP".
                        NumString = Mid(NumString, 10)
                        ' Because of Option Compare Text, these Case matches ignore letter case. A
                        ' field name that matches no Case sets no tooltip.
                        Select Case NumString
                            ' Text shown to the user is one-based again (j + 1). A single "Mode"
                            ' entry also covers the preclose, action, loop-break and fail-safe
                            ' controls of that relay.
                            Case "Mode" : ttpConfig.SetToolTip(cboRelAssign(j), "Set Relay " & j + 1 & " Assignment")
                                ttpConfig.SetToolTip(radPCOn(j), "Select Relay " & j + 1 & " Preclose On")
                                ttpConfig.SetToolTip(radPCOff(j), "Select Relay " & j + 1 & " Preclose Off")
                                ttpConfig.SetToolTip(cboRelAction(j), "Set Relay " & j + 1 & " Action")
                                ttpConfig.SetToolTip(cboInBreak(j), "Select Relay " & j + 1 & " loop-break option")
                                ttpConfig.SetToolTip(radFSOn(j), "Turn Relay " & j + 1 & " Fail Safe On")
                                ttpConfig.SetToolTip(radFSOff(j), "Turn Relay " & j + 1 & " Fail Safe Off")
                            Case "SetP"
                                ' Feet-inch meters take set points as comma-separated feet, inches
                                ' and fraction, so a second tooltip line explains the format.
                                If MeterType_FEET_INCH() Then
                                    ttpConfig.SetToolTip(txtSetPoint(j), "Assign a Relay " & j + 1 & " Set point" & vbCrLf &
                                    "Use comma to separate Ft, In, & fraction values")
                                Else
                                    ttpConfig.SetToolTip(txtSetPoint(j), "Assign a Relay " & j + 1 & " Set point")
                                End If
                            Case "ResetP"
                                If MeterType_FEET_INCH() Then
                                    ttpConfig.SetToolTip(txtResetPoint(j), "Assign a Relay " & j + 1 & " Reset point" & vbCrLf &
                                    "Use comma to separate Ft, In, & fraction values")
                                Else
                                    ttpConfig.SetToolTip(txtResetPoint(j), "Assign a Relay " & j + 1 & " Reset point")
                                End If
                            Case "OnDelay" : ttpConfig.SetToolTip(txtOnDelay(j), "Enter Relay " & j + 1 & " On Delay time")
                            Case "OffDelay" : ttpConfig.SetToolTip(txtOffDelay(j), "Enter Relay " & j + 1 & " Off Delay time")
                            Case "Sample" : ttpConfig.SetToolTip(txtSample(j), "Enter Relay " & j + 1 & " Sample time")
                        End Select
                    End If
                ElseIf InStr(NumString, "Array F", CompareMethod.Text) <> 0 Then
                    ' Uses the same digit parse as the relay branch. For example, "Array F2" gives
                    ' index 1.
                    j = CByte(Mid(NumString, 8, 1)) - 1
                    ttpConfig.SetToolTip(cboFKey(j), "Assign Function Key " & j + 1)
                ElseIf InStr(NumString, "Array I", CompareMethod.Text) <> 0 Then
                    j = CByte(Mid(NumString, 8, 1)) - 1
                    ' Digital inputs and outputs are bounded by DigIOCount. Higher-numbered
                    ' template entries are ignored.
                    If j < DigIOCount Then
                        ttpConfig.SetToolTip(cboDigIn(j), "Assign Digital Input " & j + 1)
                    End If
                ElseIf InStr(NumString, "Array O", CompareMethod.Text) <> 0 Then
                    j = CByte(Mid(NumString, 8, 1)) - 1
                    If j < DigIOCount Then
                        ttpConfig.SetToolTip(cboDigOut(j), "Assign Digital Output " & j + 1)
                    End If
                ElseIf InStr(NumString, "AoutDisplay_", CompareMethod.Text) <> 0 Then
                    If MeterType_FEET_INCH() Then
                        ttpConfig.SetToolTip(ActiveTemplate(i).DispObj, ActiveTemplate(i).TooTip & vbCrLf &
                        "Use comma to separate Ft, In, & fraction values")
                    Else
                        ttpConfig.SetToolTip(ActiveTemplate(i).DispObj, ActiveTemplate(i).TooTip)
                    End If
                ElseIf NumString = "CutoffValue" Then
                    If MeterType_FEET_INCH() Then
                        ttpConfig.SetToolTip(ActiveTemplate(i).DispObj, ActiveTemplate(i).TooTip & vbCrLf &
                        "Use comma to separate Ft, In, & fraction values")
                    Else
                        ttpConfig.SetToolTip(ActiveTemplate(i).DispObj, ActiveTemplate(i).TooTip)
                    End If
                Else
                    ' Any entry that matches no pattern falls here and uses its own DispObj and
                    ' TooTip as they stand.
                    ttpConfig.SetToolTip(ActiveTemplate(i).DispObj, ActiveTemplate(i).TooTip)
                End If
            End If
        Next i

        ttpConfig.SetToolTip(radVoltageInput, "Set meter for +/- 10 VDC input")
        ttpConfig.SetToolTip(radTCType, "Set meter for Thermocouple input")
        ttpConfig.SetToolTip(radRTDType, "Set meter for RTD input")
        ttpConfig.SetToolTip(cboTCType, "Select Thermocouple type")
        ttpConfig.SetToolTip(cboRTDType, "Select RTD type")
        ttpConfig.SetToolTip(cboDegC_F, "Select degrees C or degrees F")
        ttpConfig.SetToolTip(radTotalEnable, "Enable the Totalizer features")
        ttpConfig.SetToolTip(radTotalDisable, "Disable the Totalizer features")
        ttpConfig.SetToolTip(radLevelEnb, "Enable the Level features")
        ttpConfig.SetToolTip(radLevelDis, "Disable the Level features")
        ttpConfig.SetToolTip(cboTempDP, "Set decimal point for Temperature")
        ttpConfig.SetToolTip(butForceAuto, "Set meter for automatic operation")
        ttpConfig.SetToolTip(butForceManual, "Set meter for manual operation")
        ttpConfig.SetToolTip(txtManAout, "Enter a value to simulate an analog output")
        ' Index 0 to 7 inclusive covers eight toggles. Both radRelayOnOff and radDOOnOff need at
        ' least eight elements, or indexing fails.
        For i = 0 To 7
            ttpConfig.SetToolTip(radRelayOnOff(i), "Toggle Relay " & i + 1 & " On or Off")
            ttpConfig.SetToolTip(radDOOnOff(i), "Toggle Digital Out " & i + 1 & " On or Off")
        Next i
        ttpConfig.SetToolTip(butGetMeterData, "Read your current meter settings")
        ttpConfig.SetToolTip(butSendMeterData, "Write new settings to your meter")
        ttpConfig.SetToolTip(butExit, "Exit the program")

        ' Single-channel meters get generic grid wording, and the feet-inch hint goes only on the
        ' two primary grids. Dual meters label the grids by channel: Ch A for the primary grids
        ' and Ch B for the PV2 grids.
        If MeterType_DUAL() = False Then
            If MeterType_FEET_INCH() Then
                ttpConfig.SetToolTip(dgvPrimaryScale, "Enter the values for your Linearization points" & vbCrLf &
                "Use comma to separate Ft, In, & fraction values")
            Else
                ttpConfig.SetToolTip(dgvPrimaryScale, "Enter the values for your Linearization points")
            End If
            If MeterType_FEET_INCH() Then
                ttpConfig.SetToolTip(dgvPriVScale, "Enter the values for your Linearization points" & vbCrLf &
                "Use comma to separate Ft, In, & fraction values")
            Else
                ttpConfig.SetToolTip(dgvPriVScale, "Enter the values for your Linearization points")
            End If
            ttpConfig.SetToolTip(dgvPV2Scale, "Enter the values for your Linearization points")
            ttpConfig.SetToolTip(dgvPV2VScale, "Enter the values for your Linearization points")
        Else
            ttpConfig.SetToolTip(dgvPrimaryScale, "Enter the values for Ch A Linearization points")
            ttpConfig.SetToolTip(dgvPV2Scale, "Enter the values for your Ch B Linearization points")
            ttpConfig.SetToolTip(dgvPriVScale, "Enter the values for Ch A Linearization points")
            ttpConfig.SetToolTip(dgvPV2VScale, "Enter the values for your Ch B Linearization points")
        End If

        ttpConfig.SetToolTip(butExcelExport, "Export your linearization table to Excel")
        ttpConfig.SetToolTip(butExcelImport, "Import your linearization table from Excel")
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Over USB the screen is shown straight away, without the connection probe below.
        If USBConnect = True Then
            setup_serial_screen()
            SerialSupport.Visible = True
            SerialSupport.Enabled = True
        Else
            ' CommCheckisOpen is set before the probe, so a repeated click takes this path only
            ' while the flag is still false.
            If Not CommCheckisOpen Then
                CommCheckisOpen = True
                setup_serial_screen()

                ' When the port is not ready, the meter is not probed and the screen shows the
                ' disconnected state.
                If ComPortReady Then
                    ' The OK button is enabled only when check_meter_connection reports success.
                    ' The dot colour and status label show the same result.
                    If (SerialSupport.check_meter_connection()) Then
                        SerialSupport.butOK.Enabled = True
                        SerialSupport.panConnectDot.BackColor = Color.Green

                        SerialSupport.lblConnectStatus.ForeColor = Color.Black
                        SerialSupport.lblConnectStatus.Text = "Connected"
                    Else
                        SerialSupport.butOK.Enabled = False
                        SerialSupport.panConnectDot.BackColor = Color.Red

                        SerialSupport.lblConnectStatus.ForeColor = Color.Red
                        SerialSupport.lblConnectStatus.Text = "Disconnected"
                    End If
                Else
                    SerialSupport.butOK.Enabled = False
                    SerialSupport.panConnectDot.BackColor = Color.Red
                    SerialSupport.lblConnectStatus.ForeColor = Color.Red
                    SerialSupport.lblConnectStatus.Text = "Disconnected"
                End If

                ' The screen is shown whether or not the probe succeeded, so the user can see the
                ' connection status either way.
                SerialSupport.Visible = True
                SerialSupport.Enabled = True
            End If
        End If
    End Sub
End Class
