' Turns raw meter readings held in ActiveData into display strings, and handles a lost meter
' connection. mon_build_str chooses a format string from a decimal-place byte that matches the
' requested value, often moves its index to a shared storage slot, then reads that slot's first
' four bytes as a Single. Some entries return early with their own formats: feet/inch meters, PV
' %, millivolt readings and open temperature inputs. mon_comm_error_action blanks the displays and
' either leaves polling running for a retry or hands control back to the startup form.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.IO.Ports
Imports Microsoft.VisualBasic

Partial Public Class MVMonitor
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each branch either returns a finished string or leaves a format string in ActiveType,
    ''' sometimes after changing locIndex to another slot; the shared lines at the end then format
    ''' the Single stored at the final locIndex.
    ''' </summary>
    Public Function mon_build_str(ByVal locIndex As Integer) As String
        Dim templocation, locDPIndex As Integer
        Dim Decimals As Double
        Dim RateDP As Byte
        Dim ActiveType As String

        ' On feet/inch meters every entry except PV2 and PV % is converted from its string value
        ' instead of a binary number.
        If MeterType_FEET_INCH() = True And locIndex <> get_dataframe_index("PV2") And locIndex <> get_dataframe_index("PV %") Then
            Return convert_decimal_to_feet(ActiveData(locIndex).StrValue, locIndex, ".")
        ElseIf locIndex = get_dataframe_index("Total") Or locIndex = get_dataframe_index("Channel A Total") Then
            ' Total and Channel A Total share TotalDP, and the index moves to the Total slot so
            ' the value is read from there; the Grand Total pair below does the same.
            ActiveType = TotalDPStr(ActiveData(get_dataframe_index("TotalDP")).ByteValue(0))
            locIndex = get_dataframe_index("Total")
        ElseIf locIndex = get_dataframe_index("Channel B Total") Then
            ActiveType = TotalDPStr(ActiveData(get_dataframe_index("CHB TotalDP")).ByteValue(0))
        ElseIf locIndex = get_dataframe_index("Grand Total") Or locIndex = get_dataframe_index("Channel A Grand Total") Then
            ActiveType = TotalDPStr(ActiveData(get_dataframe_index("GTotalDP")).ByteValue(0))
            locIndex = get_dataframe_index("Grand Total")
        ElseIf locIndex = get_dataframe_index("Channel B Grand Total") Then
            ActiveType = TotalDPStr(ActiveData(get_dataframe_index("CHB GTotalDP")).ByteValue(0))
        ElseIf locIndex = get_dataframe_index("PV2") Then
            ActiveType = TotalDPStr(ActiveData(get_dataframe_index("PV2DP")).ByteValue(0))
        ElseIf locIndex = get_dataframe_index("PV %") Then
            ' PV % is a 16-bit integer shown with no decimals, so no decimal-place byte is looked
            ' up.
            Return Format(BitConverter.ToInt16(ActiveData(locIndex).ByteValue, 0), "###0")
        ElseIf locIndex = get_dataframe_index("Milli Volt") Or locIndex = get_dataframe_index("Channel A Milli Volt") Then
            locIndex = get_dataframe_index("Milli Volt")
            ' Millivolt readings always get two decimals; Channel A Milli Volt is read from the
            ' Milli Volt slot.
            Return Format(BitConverter.ToSingle(ActiveData(locIndex).ByteValue, 0), "###0.00")
        ElseIf locIndex = get_dataframe_index("Channel B Milli Volt") Then
            Return Format(BitConverter.ToSingle(ActiveData(locIndex).ByteValue, 0), "###0.00")
        ElseIf ActiveTemplate(locIndex).DPPLaces = 9 Then
            templocation = 0
            If InStr(ActiveTemplate(locIndex).Name, "Relay 1 SP", CompareMethod.Text) Then
                templocation = get_dataframe_index("Array R1 Mode")
            ElseIf InStr(ActiveTemplate(locIndex).Name, "Relay 2 SP", CompareMethod.Text) Then
                templocation = get_dataframe_index("Array R2 Mode")
            ElseIf InStr(ActiveTemplate(locIndex).Name, "Relay 3 SP", CompareMethod.Text) Then
                templocation = get_dataframe_index("Array R3 Mode")
            ElseIf InStr(ActiveTemplate(locIndex).Name, "Relay 4 SP", CompareMethod.Text) Then
                templocation = get_dataframe_index("Array R4 Mode")
            ElseIf InStr(ActiveTemplate(locIndex).Name, "Relay 5 SP", CompareMethod.Text) Then
                templocation = get_dataframe_index("Array R5 Mode")
            ElseIf InStr(ActiveTemplate(locIndex).Name, "Relay 6 SP", CompareMethod.Text) Then
                templocation = get_dataframe_index("Array R6 Mode")
            ElseIf InStr(ActiveTemplate(locIndex).Name, "Relay 7 SP", CompareMethod.Text) Then
                templocation = get_dataframe_index("Array R7 Mode")
            ElseIf InStr(ActiveTemplate(locIndex).Name, "Relay 8 SP", CompareMethod.Text) Then
                templocation = get_dataframe_index("Array R8 Mode")
            End If
            ' If no relay name matched, templocation stays 0 and RateDP keeps its default of 0.
            If templocation <> 0 Then
                RateDP = 0
                ' The low three bits of the mode byte choose which decimal-place byte applies. For
                ' example, mode byte 13 gives 13 And 7 = 5, which selects CHB TotalDP, while mode
                ' 3 keeps 0 decimals.
                If (ActiveData(templocation).ByteValue(0) And 7) = 0 Then
                    locDPIndex = get_dataframe_index("RateDP")
                    RateDP = ActiveData(locDPIndex).ByteValue(0)
                ElseIf (ActiveData(templocation).ByteValue(0) And 7) = 1 Then
                    locDPIndex = get_dataframe_index("TotalDP")
                    RateDP = ActiveData(locDPIndex).ByteValue(0)
                ElseIf (ActiveData(templocation).ByteValue(0) And 7) = 2 Then
                    locDPIndex = get_dataframe_index("GTotalDP")
                    RateDP = ActiveData(locDPIndex).ByteValue(0)
                ElseIf (ActiveData(templocation).ByteValue(0) And 7) = 3 Then
                    'Do nothing
                    RateDP = 0
                ElseIf (ActiveData(templocation).ByteValue(0) And 7) = 4 Then
                    locDPIndex = get_dataframe_index("CHB RateDP")
                    RateDP = ActiveData(locDPIndex).ByteValue(0)
                ElseIf (ActiveData(templocation).ByteValue(0) And 7) = 5 Then
                    locDPIndex = get_dataframe_index("CHB TotalDP")
                    RateDP = ActiveData(locDPIndex).ByteValue(0)
                ElseIf (ActiveData(templocation).ByteValue(0) And 7) = 6 Then
                    locDPIndex = get_dataframe_index("CHB GTotalDP")
                    RateDP = ActiveData(locDPIndex).ByteValue(0)
                ElseIf (ActiveData(templocation).ByteValue(0) And 7) = 7 Then
                    locDPIndex = get_dataframe_index("CHC RateDP")
                    RateDP = ActiveData(locDPIndex).ByteValue(0)
                End If
            End If
            ' Temperature meters map the chosen byte through their own format table.
            If MeterType_TEMP() = True Then
                ActiveType = RateDPStr_forTemp(RateDP)
            Else
                ActiveType = RateDPStr(RateDP)
            End If
            'Channel B and Ch C logic
        ElseIf locIndex = get_dataframe_index("Channel B") Or locIndex = get_dataframe_index("Channel B Min") Or locIndex = get_dataframe_index("Channel B Max") Or locIndex = get_dataframe_index("Channel B Gross") Or locIndex = get_dataframe_index("Channel B Net") Or locIndex = get_dataframe_index("Channel B Batch Count") Then
            ' All Channel B rate, min/max, gross, net and batch count values take their decimals
            ' from CHB RateDP.
            ActiveType = RateDPStr(ActiveData(get_dataframe_index("CHB RateDP")).ByteValue(0))
        ElseIf locIndex = get_dataframe_index("Channel C") Or locIndex = get_dataframe_index("Channel C Min") Or locIndex = get_dataframe_index("Channel C Max") Or locIndex = get_dataframe_index("Total Sum A+B") Or locIndex = get_dataframe_index("Total Diff A-B") Then
            ' Channel C values and the A+B sum and A-B difference totals take their decimals from
            ' CHC RateDP.
            ActiveType = RateDPStr(ActiveData(get_dataframe_index("CHC RateDP")).ByteValue(0))
        Else
            RateDP = ActiveData(get_dataframe_index("RateDP")).ByteValue(0)
            If MeterType_TEMP() = True Then
                ' Temperature meters fold RateDP to 0 or 1. Values 1 and 7 become 1, and all other
                ' values, including 6, become 0.
                Select Case RateDP
                    Case 0
                        RateDP = 0
                    Case 1
                        RateDP = 1
                    Case 6
                        RateDP = 0
                    Case 7
                        RateDP = 1
                    Case Else
                        RateDP = 0
                End Select
                ' If bit 0 of Meter States is set on a temperature meter, the text Open is
                ' returned instead of a number.
                If ActiveData(get_dataframe_index("Meter States")).ByteValue(0) And 1 Then
                    Return "Open"
                End If
            Else
                ' Channel A names are mapped to the primary Rate, Max, Min, Gross, Net and Batch
                ' Count slots, so both names read the same bytes. Under Option Compare Text these
                ' name tests ignore case.
                If ActiveTemplate(locIndex).Name = "PV1" Or ActiveTemplate(locIndex).Name = "Channel A" Then
                    locIndex = get_dataframe_index("Rate")
                ElseIf ActiveTemplate(locIndex).Name = "Channel A Max" Then
                    locIndex = get_dataframe_index("Max")
                ElseIf ActiveTemplate(locIndex).Name = "Channel A Min" Then
                    locIndex = get_dataframe_index("Min")
                ElseIf ActiveTemplate(locIndex).Name = "Channel A Gross" Then
                    locIndex = get_dataframe_index("Gross")
                ElseIf ActiveTemplate(locIndex).Name = "Channel A Net" Then
                    locIndex = get_dataframe_index("Net")
                ElseIf ActiveTemplate(locIndex).Name = "Channel A Batch Count" Then
                    locIndex = get_dataframe_index("Batch Count")
                End If
            End If
            ActiveType = RateDPStr(RateDP)
        End If
        Decimals = BitConverter.ToSingle(ActiveData(locIndex).ByteValue, 0)
        ' The slot's first four bytes are read as a Single and formatted with the chosen format
        ' string.
        Return Format(BitConverter.ToSingle(ActiveData(locIndex).ByteValue, 0), ActiveType)
    End Function
    ''' <summary>
    ''' Called when meter communication fails. The three displays show dashes so stale readings are
    ''' not left on screen, and the activity status is closed with an error message.
    ''' </summary>
    Public Sub mon_comm_error_action()
        txtDisp_1.Text = "------"
        txtDisp_2.Text = "------"
        txtDisp_3.Text = "------"
        'Communciation failed. close established communication. 
        frmActStat.close_retry("Error - Meter communication lost")
        ' In retry mode the monitor timer stays enabled, so the next tick tries to talk to the
        ' meter again.
        If ErrorAction = ERROR_ACTION.EA_RETRY Then
            tmrMonTimer.Enabled = True
        Else
            ' Otherwise polling stops, the startup form becomes visible and usable with an empty
            ' status, and this form is hidden and disabled.
            tmrMonTimer.Enabled = False
            MVStartup.Visible = True
            MVStartup.Enabled = True
            MVStartup.txtStatus.Text = ""
            Me.Visible = False
            Me.Enabled = False
        End If
    End Sub
End Class
