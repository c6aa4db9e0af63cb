' Handles the operator controls on the monitor form for tare, total and grand-total resets and for
' batch start and stop. Most buttons only raise a shared request flag such as ReqTareReset or
' reqGTotalReset and return, leaving the action to whatever code reads that flag. Each reset
' button is enabled only through its checkbox, and a checkbox will not stay checked while the
' first byte of its matching reset-mode entry in ActiveData is zero. Batch start and stop send
' their command at once when UpdateBusy is False, with tmrMonTimer stopped during the send, and
' otherwise set SendStartBatch or SendStopBatch instead. Option Compare Text makes string
' comparisons such as result = "Ok" ignore case.
Option Compare Text

Partial Public Class MVMonitor
    Inherits System.Windows.Forms.Form
    'This form handles the monitor functions for the system

    Public Enum MON_STATES
        ''' <summary>
        ''' Values count up from 0 in declaration order, so MS_INIT_CYCLE is 0 and MS_GET_TAG3 is 5.
        ''' </summary>
        MS_INIT_CYCLE
        MS_GET_DP
        MS_GET_RELAYS
        MS_GET_TAG1
        MS_GET_TAG2
        MS_GET_TAG3
    End Enum

    '*** paneled display flags ***

    Private Sub butResetTare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butResetTare.Click
        ' Only records the request; nothing is sent to the meter from this handler.
        ReqTareReset = True
    End Sub

    ''' <summary>
    ''' The four reset-enable handlers share one pattern, and only the data-frame name, the button
    ''' and the flag differ between them.
    ''' </summary>
    Private Sub chkTotalResetEnb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTotalResetEnb.CheckedChanged
        Dim index As Integer

        If chkTotalResetEnb.Checked = True Then
            index = get_dataframe_index("TotalResetMode")
            If ActiveData(index).ByteValue(0) = 0 Then   '*** disallowed if blank ***
                ' Setting Checked to False changes the value, so CheckedChanged runs again and
                ' takes the Else branch. That branch disables butTotalReset and clears
                ' TotalResetEnbFlag when NoControlFix is False, and Exit Sub then ends this outer
                ' call.
                chkTotalResetEnb.Checked = False
                Exit Sub
            End If
            butTotalReset.Enabled = True
            ' When NoControlFix is True the button still follows the checkbox, but
            ' TotalResetEnbFlag keeps whatever value it had before.
            If NoControlFix = False Then
                TotalResetEnbFlag = True
            End If
        Else
            butTotalReset.Enabled = False
            If NoControlFix = False Then
                TotalResetEnbFlag = False
            End If
        End If
    End Sub

    Private Sub chkGTotalResetEnb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGTotalResetEnb.CheckedChanged
        Dim index As Integer

        If chkGTotalResetEnb.Checked = True Then
            index = get_dataframe_index("GTotalResetMode")
            If ActiveData(index).ByteValue(0) = 0 Then   '*** disallowed if blank ***
                chkGTotalResetEnb.Checked = False
                Exit Sub
            End If
            butGTotalReset.Enabled = True
            If NoControlFix = False Then
                GTotalResetEnbFlag = True
            End If
        Else
            butGTotalReset.Enabled = False
            If NoControlFix = False Then
                GTotalResetEnbFlag = False
            End If
        End If
    End Sub

    Private Sub chkCHBTotalResetEnb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCHBTotalResetEnb.CheckedChanged
        Dim index As Integer

        If chkCHBTotalResetEnb.Checked = True Then
            index = get_dataframe_index("CHB TotalResetMode")
            If ActiveData(index).ByteValue(0) = 0 Then   '*** disallowed if blank ***
                chkCHBTotalResetEnb.Checked = False
                Exit Sub
            End If
            butCHBTotalReset.Enabled = True
            If NoControlFix = False Then
                CHBTotalResetEnbFlag = True
            End If
        Else
            butCHBTotalReset.Enabled = False
            If NoControlFix = False Then
                CHBTotalResetEnbFlag = False
            End If
        End If
    End Sub

    Private Sub chkCHBGTotalResetEnb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCHBGTotalResetEnb.CheckedChanged
        Dim index As Integer

        If chkCHBGTotalResetEnb.Checked = True Then
            index = get_dataframe_index("CHB GTotalResetMode")
            If ActiveData(index).ByteValue(0) = 0 Then   '*** disallowed if blank ***
                chkCHBGTotalResetEnb.Checked = False
                Exit Sub
            End If
            butCHBGTotalReset.Enabled = True
            If NoControlFix = False Then
                CHBGTotalResetEnbFlag = True
            End If
        Else
            butCHBGTotalReset.Enabled = False
            If NoControlFix = False Then
                CHBGTotalResetEnbFlag = False
            End If
        End If
    End Sub

    Private Sub butTotalReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTotalReset.Click
        reqTotalReset = True
    End Sub

    Private Sub butGTotalReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGTotalReset.Click
        ' A true Meter_Options(4) stops the grand-total reset before any request flag is set. The
        ' CHB grand-total button makes the same check, while the two plain total-reset buttons
        ' make none.
        If Meter_Options(4) Then
            frmActStat.error_status("Error: Non-resettable total", 500)
            Exit Sub
        End If
        reqGTotalReset = True
    End Sub

    Private Sub butCHBTotalReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCHBTotalReset.Click
        reqCHBTotalReset = True
    End Sub

    Private Sub butCHBGTotalReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCHBGTotalReset.Click
        If Meter_Options(4) Then
            frmActStat.error_status("Error: Non-resettable total", 500)
            Exit Sub
        End If
        reqCHBGTotalReset = True
    End Sub

    '*** batch start/end ***
    Private Sub chkStartBatchEnb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStartBatchEnb.CheckedChanged
        ' Unlike the reset checkboxes, the batch checkboxes enable their buttons with no
        ' ActiveData check.
        If chkStartBatchEnb.Checked = True Then
            butStartBatch.Enabled = True
        Else
            butStartBatch.Enabled = False
        End If
    End Sub

    Private Sub chkStopBatchEnb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStopBatchEnb.CheckedChanged
        If chkStopBatchEnb.Checked = True Then
            butStopBatch.Enabled = True
        Else
            butStopBatch.Enabled = False
        End If
    End Sub

    Private Sub butStartBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStartBatch.Click
        Dim index As Integer
        Dim result As String

        ' While UpdateBusy is True nothing is sent here, and the Else branch sets SendStartBatch
        ' instead.
        If UpdateBusy = False Then    '*** error checking ***
            ' The timer stays stopped for the whole send-and-retry loop below and is restarted
            ' only after it ends.
            tmrMonTimer.Enabled = False
            index = get_dataframe_index("Batch Start")
            ActiveData(index).ByteValue(0) = 1
            ' Assigning Nothing stores the default value of the element type in the second byte.
            ActiveData(index).ByteValue(1) = Nothing

            ' An "Ok" result leaves the loop at once. Any other result string is passed to
            ' close_retry, and the send is repeated unless ErrorAction equals EA_CLOSE when the
            ' loop condition is checked after that call.
            Do
                result = MVStartup.send_command(1, "Batch Start")
                If result = "Ok" Then
                    Exit Do
                Else
                    frmActStat.close_retry(result)
                End If
            Loop Until ErrorAction = ERROR_ACTION.EA_CLOSE
            ' The interval is set to 25 ms on every restart, whatever it was before, so the next
            ' tick follows shortly after the send.
            tmrMonTimer.Interval = 25
            tmrMonTimer.Enabled = True
        Else
            SendStartBatch = True
        End If
    End Sub

    Private Sub butStopBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStopBatch.Click
        Dim index As Integer
        Dim result As String

        ' Follows the same flow as butStartBatch_Click, using the "Batch Stop" entry and
        ' SendStopBatch instead.
        If UpdateBusy = False Then     '*** send response, do error checking ***
            tmrMonTimer.Enabled = False
            index = get_dataframe_index("Batch Stop")
            ActiveData(index).ByteValue(0) = 1
            ActiveData(index).ByteValue(1) = Nothing
            Do
                result = MVStartup.send_command(1, "Batch Stop")
                If result = "Ok" Then
                    Exit Do
                Else
                    frmActStat.close_retry(result)
                End If
            Loop Until ErrorAction = ERROR_ACTION.EA_CLOSE
            tmrMonTimer.Interval = 25
            tmrMonTimer.Enabled = True
        Else
            SendStopBatch = True
        End If
    End Sub

    Private Sub butSetCHBTare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSetCHBTare.Click
        ReqCHBTareSet = True      '*** set tare for CHB function ***
    End Sub

    '*** process password 1 for tare functions ***
    Private Function process_PW_for_tare(ByRef locPWName As String) As Integer
        ' Returns 2 when get_monitor_data("PassWord1", 5) returns False, and in that case
        ' locPWName is never looked up. Otherwise it returns 1 if the first byte of the locPWName
        ' entry is nonzero and 0 if that byte is zero. locPWName is passed ByRef but is never
        ' assigned here.
        Dim index As Integer

        txtMonitorStatus.Text = "Checking Passwords"
        frmActStat.action_status("Checking Passwords", 100)

        '*** get password to see if enabled in meter ***
        If get_monitor_data("PassWord1", 5) = True Then
            index = get_dataframe_index(locPWName)

            If ActiveData(index).ByteValue(0) <> 0 Then
                process_PW_for_tare = 1  '*** password not needed ***
            Else
                process_PW_for_tare = 0
            End If
        Else
            process_PW_for_tare = 2
        End If
    End Function

    Private Sub MVMonitor_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' VisibleChanged fires both when the form is shown and when it is hidden, so both status
        ' forms are repositioned in either case.
        MVStatus.adjust_location()     '*** put status form at lower left of this page ***
        frmActStat.adjust_location()   '*** put ACTIVITY/STATUS form at lower left of this page ***
    End Sub
End Class
