' Option Compare Text makes every string comparison here case-insensitive, so a reply such as "OK"
' also matches "Ok". The form takes numeric passwords, turns each into the four bytes of a Single,
' and stores them in consecutive ActiveData slots starting at the "PassWord1" index before sending
' each slot to the meter. PW_init decides which fields the user can fill in and sets the matching
' flags. butUnlock_Click then handles the flagged fields in a fixed order. After a successful
' unlock it calls send_after_PW, which runs the pending action chosen by the shared
' SendDataPWFlag, and then resends the same password block. All of these steps share the
' module-level globals ActiveData, ErrorAction, check_mon_PW and PassWordTO.
Option Compare Text

Public Class MVPassword

    ''' <summary>
    ''' Set by PW_init and read by butUnlock_Click. PW1Flag to PW3Flag follow whether each stored
    ''' password slot is set, and PWTFlag or PWGTFlag follow the chosen monitor field.
    ''' </summary>
    Public PW1Flag As Boolean
    Public PW2Flag As Boolean
    Public PW3Flag As Boolean
    Public PWTFlag As Boolean
    Public PWGTFlag As Boolean

    ''' <summary>
    ''' Clears check_mon_PW, the same flag a completed restore clears, and closes the form without
    ''' sending anything to the meter.
    ''' </summary>
    Private Sub butQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butQuit.Click
        check_mon_PW = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each flagged block below runs in turn. A block that closes the form also leaves this
    ''' handler, so no later flagged block runs after the form has closed.
    ''' </summary>
    Private Sub butUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUnlock.Click


        Dim num_temp As Integer
        ' The password slots are consecutive from this index: PassWord1 at +0, PassWord2 at +1,
        ' PassWord3 at +2, PassWordTot at +3 and PassWordGTot at +4. The later blocks rely on that
        ' layout.
        num_temp = get_dataframe_index("PassWord1")

        If PW1Flag Then
            Try
                ' CSng throws on empty or non-numeric text, and the Catch below handles it. For
                ' example, "1234" becomes 1234.0F, and GetBytes stores its four bytes in the slot.
                ActiveData(num_temp).ByteValue = BitConverter.GetBytes(CSng(txtPassword_1.Text))
                ' Unlike the other blocks, PassWord1 gets a single attempt with no retry loop. A
                ' failed send clears the field and leaves the handler.
                If MVStartup.send_block_data(1, "PassWord1") <> "Ok" Then
                    MVStatus.show_error("Password has Failed to unlock", 100)
                    MVConfig.txtConfigStatus.Text = "Password has FAILED to unlock"
                    txtPassword_1.Text = ""
                    Exit Sub
                End If
                ' PassWordTO is set only after the unlock send has succeeded.
                PassWordTO = 100
                ' When send_after_PW returns True, the same password block is sent again and
                ' treated as the reset. When it returns False, the reset send is skipped but the
                ' form still closes.
                If send_after_PW() Then
                    ' ActiveData has not changed since the unlock, so these are the same bytes
                    ' that were sent a moment ago.
                    If MVStartup.send_block_data(1, "PassWord1") <> "Ok" Then
                        MVStatus.show_error("Password has Failed to reset", 100)
                        MVConfig.txtConfigStatus.Text = "Password has FAILED to reset"
                        txtPassword_1.Text = ""
                        Exit Sub
                    End If
                    check_mon_PW = False
                    MVStatus.show_error("Send complete - Password restored", 200)
                    MVConfig.txtConfigStatus.Text = "Password restored"
                End If
                ' Exit Sub after closing stops any later flagged block from running against a
                ' closed form.
                Me.Visible = False
                Me.Close()
                Exit Sub
            Catch ex As Exception
                MVStatus.show_error("Error - User must use numeric characters only", 200)
                txtPWStatus.Text = "Error - User must use numeric characters only"
                txtPassword_1.Text = ""
            End Try
        End If

        If PW2Flag Then
            Try
                ' PassWord2 uses the slot one past PassWord1.
                ActiveData(num_temp + 1).ByteValue = BitConverter.GetBytes(CSng(txtPassword_2.Text))
                ' The loop ends only when a send returns Ok or when ErrorAction is EA_CLOSE, which
                ' leaves the whole handler, and any later flagged blocks are skipped.
                Do
                    If MVStartup.send_block_data(1, "PassWord2") = "Ok" Then
                        Exit Do
                    End If
                    ' Clearing the text box does not change what is retried: each pass resends the
                    ' bytes already stored in ActiveData.
                    frmActStat.close_retry("Password has Failed to unlock")
                    MVConfig.txtConfigStatus.Text = "Password has FAILED to unlock"
                    txtPassword_2.Text = ""
                    If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                        Exit Sub
                    End If
                Loop
                PassWordTO = 100
                If send_after_PW() Then
                    Do
                        If MVStartup.send_block_data(1, "PassWord2") = "Ok" Then
                            Exit Do
                        End If
                        frmActStat.close_retry("Password has Failed to reset")
                        MVConfig.txtConfigStatus.Text = "Password has FAILED to reset"
                        txtPassword_2.Text = ""
                        If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                            Exit Sub
                        End If
                    Loop
                    check_mon_PW = False
                    ' Blocks two to five report through frmActStat, while the PassWord1 block
                    ' reports through MVStatus.
                    frmActStat.action_status("Send complete - Password restored", 200)
                    MVConfig.txtConfigStatus.Text = "Password restored"
                End If

                Me.Visible = False
                Me.Close()
                Exit Sub
            Catch ex As Exception
                MVStatus.show_error("Error - User must use numeric characters only", 200)
                txtPWStatus.Text = "Error - User must use numeric characters only"
                txtPassword_2.Text = ""
            End Try
        End If

        If PW3Flag Then
            Try
                ' Follows the same pattern as the PassWord2 block, using the slot two past
                ' PassWord1.
                ActiveData(num_temp + 2).ByteValue = BitConverter.GetBytes(CSng(txtPassword_3.Text))
                Do
                    If MVStartup.send_block_data(1, "PassWord3") = "Ok" Then
                        Exit Do
                    End If
                    frmActStat.close_retry("Password has Failed to unlock")
                    MVConfig.txtConfigStatus.Text = "Password has FAILED to unlock"
                    txtPassword_3.Text = ""
                    If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                        Exit Sub
                    End If
                Loop
                PassWordTO = 100
                If send_after_PW() Then
                    Do
                        If MVStartup.send_block_data(1, "PassWord3") = "Ok" Then
                            Exit Do
                        End If
                        frmActStat.close_retry("Password has Failed to reset")
                        MVConfig.txtConfigStatus.Text = "Password has FAILED to reset"
                        txtPassword_3.Text = ""
                        If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                            Exit Sub
                        End If
                    Loop
                    check_mon_PW = False
                    frmActStat.action_status("Send complete - Password restored", 200)
                    MVConfig.txtConfigStatus.Text = "Password restored"
                End If

                Me.Visible = False
                Me.Close()
                Exit Sub
            Catch ex As Exception
                MVStatus.show_error("Error - User must use numeric characters only", 200)
                txtPWStatus.Text = "Error - User must use numeric characters only"
                txtPassword_3.Text = ""
            End Try
        End If
        If PWTFlag Then
            Try
                ' The total slot is three past PassWord1. Its flag is set only in PW_init's
                ' monitor branch when WhichMonPW is 1.
                ActiveData(num_temp + 3).ByteValue = BitConverter.GetBytes(CSng(txtPassword_Tot.Text))
                Do
                    If MVStartup.send_block_data(1, "PassWordTot") = "Ok" Then
                        Exit Do
                    End If
                    frmActStat.close_retry("Password has Failed to unlock")
                    MVConfig.txtConfigStatus.Text = "Password has FAILED to unlock"
                    txtPassword_Tot.Text = ""
                    If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                        Exit Sub
                    End If
                Loop
                PassWordTO = 100
                If send_after_PW() Then
                    Do
                        If MVStartup.send_block_data(1, "PassWordTot") = "Ok" Then
                            Exit Do
                        End If
                        frmActStat.close_retry("Password has Failed to reset")
                        MVConfig.txtConfigStatus.Text = "Password has FAILED to reset"
                        txtPassword_Tot.Text = ""
                        If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                            Exit Sub
                        End If
                    Loop
                    check_mon_PW = False
                    frmActStat.action_status("Send complete - Password restored", 200)
                    MVConfig.txtConfigStatus.Text = "Password restored"
                End If

                Me.Visible = False
                Me.Close()
                Exit Sub
            Catch ex As Exception
                MVStatus.show_error("Error - User must use numeric characters only", 200)
                txtPWStatus.Text = "Error - User must use numeric characters only"
                txtPassword_Tot.Text = ""
            End Try
        End If
        If PWGTFlag Then
            Try
                ' The grand total slot is four past PassWord1. Its flag is set when WhichMonPW is
                ' 2.
                ActiveData(num_temp + 4).ByteValue = BitConverter.GetBytes(CSng(txtPassword_GTot.Text))
                Do
                    If MVStartup.send_block_data(1, "PassWordGTot") = "Ok" Then
                        Exit Do
                    End If
                    frmActStat.close_retry("Password has Failed to unlock")
                    MVConfig.txtConfigStatus.Text = "Password has FAILED to unlock"
                    txtPassword_GTot.Text = ""
                    If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                        Exit Sub
                    End If
                Loop
                PassWordTO = 100
                If send_after_PW() Then
                    Do
                        If MVStartup.send_block_data(1, "PassWordGTot") = "Ok" Then
                            Exit Do
                        End If
                        frmActStat.close_retry("Password has Failed to reset")
                        MVConfig.txtConfigStatus.Text = "Password has FAILED to reset"
                        txtPassword_GTot.Text = ""
                        If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                            Exit Sub
                        End If
                    Loop
                    check_mon_PW = False
                    frmActStat.action_status("Send complete - Password restored", 200)
                    MVConfig.txtConfigStatus.Text = "Password restored"
                End If

                Me.Visible = False
                ' No Exit Sub is needed here because this is the last flagged block.
                Me.Close()
            Catch ex As Exception
                MVStatus.show_error("Error - User must use numeric characters only", 200)
                txtPWStatus.Text = "Error - User must use numeric characters only"
                txtPassword_GTot.Text = ""
            End Try
        End If
    End Sub

    Private Sub MVPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
    ''' <summary>
    ''' The first branch shows a single monitor password field. The second branch sets up the three
    ''' numbered fields from the stored slots. In the first branch, a WhichMonPW value other than 1
    ''' or 2 sets no flag and changes neither total field.
    ''' </summary>
    Public Sub PW_init()
        ' VB's And/Or evaluate both sides, so both Visible properties are read every time.
        If (MVMonitor.Visible And WhichMonPW <> 0) Or (MVConfig.Visible And WhichMonPW <> 0) Then
            txtPassword_1.Visible = False : lblPW1.Visible = False
            txtPassword_2.Visible = False : lblPW2.Visible = False
            txtPassword_3.Visible = False : lblPW3.Visible = False

            Select Case WhichMonPW
                Case 1
                    txtPassword_GTot.Visible = False
                    lblPWGTotal.Visible = False
                    PWTFlag = True
                    lblPWTotal.Visible = True
                    txtPassword_Tot.Text = ""
                    txtPassword_Tot.Visible = True
                Case 2
                    txtPassword_Tot.Visible = False
                    lblPWTotal.Visible = False
                    PWGTFlag = True
                    lblPWGTotal.Visible = True
                    txtPassword_GTot.Text = ""
                    txtPassword_GTot.Visible = True
            End Select

        Else
            ' A slot counts as holding a password when byte 0 of its stored value is nonzero. Only
            ' that one byte of the four is tested.
            Dim num_temp As Integer
            txtPassword_Tot.Visible = False
            lblPWTotal.Visible = False
            txtPassword_GTot.Visible = False
            lblPWGTotal.Visible = False
            num_temp = get_dataframe_index("PassWord1")
            ' A set slot gets a blank, enabled field, so the user must type the password.
            If ActiveData(num_temp).ByteValue(0) <> 0 Then
                PW1Flag = True
                txtPassword_1.Text = ""
                txtPassword_1.Enabled = True
            Else
                PW1Flag = False
                ' The integer 0 is converted to the text "0". The field is disabled and its flag
                ' is False, so butUnlock_Click never reads it.
                txtPassword_1.Text = 0
                txtPassword_1.Enabled = False
            End If
            ' Steps to the next consecutive slot, PassWord2 and then PassWord3.
            num_temp = num_temp + 1
            If ActiveData(num_temp).ByteValue(0) <> 0 Then
                PW2Flag = True
                txtPassword_2.Text = ""
                txtPassword_2.Enabled = True
            Else
                PW2Flag = False
                txtPassword_2.Text = 0
                txtPassword_2.Enabled = False
            End If

            num_temp = num_temp + 1
            If ActiveData(num_temp).ByteValue(0) <> 0 Then
                PW3Flag = True
                txtPassword_3.Text = ""
                txtPassword_3.Enabled = True
            Else
                PW3Flag = False
                txtPassword_3.Text = 0
                txtPassword_3.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the action selected by SendDataPWFlag: 1 sends all meter data, 2 sets manual, 3 sets
    ''' auto, 4 to 10 are tare or reset commands, and 11 sends count data. Any other value leaves
    ''' current_value at its default of False. Only flags 1 to 3 can return False after the user
    ''' closes a retry prompt.
    ''' </summary>
    Public Function send_after_PW() As Boolean
        Dim current_value As Boolean
        If SendDataPWFlag = 1 Then          ' Send All

            MVConfig.txtConfigStatus.Text = "Sending meter data"
            txtPWStatus.Text = "Sending meter data"
            Dim result As String
            Do
                ' Retries until the send returns "Ok". If the user closes after a failure, the
                ' function returns False without the delay or the completion status.
                result = MVStartup.send_meter_all
                If result = "Ok" Then Exit Do
                frmActStat.close_retry(result)
                If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                    current_value = False
                    Return current_value
                End If
            Loop

            ' The delay runs only after a successful send.
            comm_end_delay(100)

            MVConfig.txtConfigStatus.Text = "Send complete"
            frmActStat.action_status("Sending meter data  -  Complete", 100)
            current_value = True

        ElseIf SendDataPWFlag = 3 Then      ' Set Automode
            Dim result As String = ""
            Dim num_temp As Integer
            ' The status message is shown before the send starts, so the user sees it during any
            ' retries.
            frmActStat.action_status("Sending Auto Mode - Please wait", 12000)
            num_temp = get_dataframe_index("ManualState")
            ' Byte 0 of ManualState is 0 for auto here and 1 for manual in the next branch. It is
            ' written before the send, so the send carries the new mode.
            ActiveData(num_temp).ByteValue(0) = 0
            Do
                result = MVStartup.send_manual_data(1, "ManualState")
                If result = "Ok" Then
                    Exit Do
                End If
                frmActStat.close_retry(result)
                If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                    current_value = False
                    Return current_value
                End If
            Loop
            ' set_manual_control is called only after ManualState has been sent successfully.
            set_manual_control(num_temp)

            comm_end_delay(100)

            frmActStat.action_status("Meter changed to Auto mode", 200)
            current_value = True
        ElseIf SendDataPWFlag = 2 Then      ' Set Manual
            Dim result As String
            Dim num_temp As Integer
            frmActStat.action_status("Sending Manual Mode - Please wait", 12000)
            num_temp = get_dataframe_index("ManualState")
            ' Manual mode writes 1 into ManualState, then sends that block and an "Array M1"
            ' block, each with its own retry loop.
            ActiveData(num_temp).ByteValue(0) = 1
            Do
                result = MVStartup.send_manual_data(1, "ManualState")
                If result = "Ok" Then
                    Exit Do
                End If
                frmActStat.close_retry(result)
                If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                    current_value = False
                    Return current_value
                End If
            Loop
            Do
                ' This send starts only after ManualState succeeded. If the user closes here, the
                ' function returns False even though ManualState was already sent.
                result = MVStartup.send_manual_data(17, "Array M1")
                If result = "Ok" Then
                    Exit Do
                End If
                frmActStat.close_retry(result)
                If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                    current_value = False
                    Return current_value
                End If
            Loop
            set_manual_control(num_temp)

            comm_end_delay(100)

            frmActStat.action_status("Meter changed to Manual mode", 200)
            current_value = True
        ElseIf SendDataPWFlag = 4 Or SendDataPWFlag = 5 Or SendDataPWFlag = 7 _
            Or SendDataPWFlag = 8 Or SendDataPWFlag = 9 Or SendDataPWFlag = 10 _
            Or SendDataPWFlag = 6 Then      ' Tare and Resets
            Dim result As String
            ' "Error" is the starting value. Every case from 4 to 10 replaces it with a dataframe
            ' name, which is used both to find the slot and to name the send.
            Dim target_str As String = "Error"
            Dim num_temp As Integer
            Select Case SendDataPWFlag
                Case 4
                    target_str = "Tare Set"
                Case 5
                    ' For flag 5, MeterType_STRAIN chooses between "Zero Set" and "CHB Tare Set".
                    If MeterType_STRAIN() Then
                        target_str = "Zero Set"
                    Else
                        target_str = "CHB Tare Set"
                    End If
                Case 6
                    target_str = "Tare Reset"
                Case 7
                    target_str = "Reset Total"
                Case 8
                    target_str = "Reset GTotal"
                Case 9
                    target_str = "CHB Reset Total"
                Case 10
                    target_str = "CHB Reset GTotal"
            End Select
            If target_str = "Error" Then
                current_value = True
                Return current_value
            End If
            num_temp = get_dataframe_index(target_str)
            ' The command slot is set to byte 0 = 1 and byte 1 = 0 before sending. For example,
            ' flag 7 writes these bytes into the "Reset Total" slot.
            ActiveData(num_temp).ByteValue(0) = 1
            ActiveData(num_temp).ByteValue(1) = 0
            ' A Do...Loop Until checks after each pass. A first-try "Ok" leaves through Exit Do,
            ' and a failure ends the loop only when close_retry leaves ErrorAction at EA_CLOSE.
            Do
                result = MVStartup.send_manual_data(1, target_str)
                If result = "Ok" Then Exit Do
                frmActStat.close_retry(result)
            Loop Until ErrorAction = ERROR_ACTION.EA_CLOSE
            ' Both outcomes return True, so a closed prompt here still lets butUnlock_Click go on
            ' to resend the password block.
            If ErrorAction = ERROR_ACTION.EA_CLOSE Then
                current_value = True
                Return current_value
            End If
            current_value = True
        ElseIf SendDataPWFlag = 11 Then      ' Count up Resets
            ' The result of send_count_data is not checked, and flag 11 always returns True.
            send_count_data()
            current_value = True
        End If
        ' Flags 1 to 3 reach this line with True after success. Unlisted values reach it with
        ' False.
        Return current_value
    End Function
End Class
