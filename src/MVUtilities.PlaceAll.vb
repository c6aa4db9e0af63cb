' Pushes the loaded meter data onto the configuration, monitor and custom monitor screens. It
' first walks the writable-plus-scale register range and then the read-only range, and sends each
' template entry whose print group matches MeterTypeMask to place_data_on_screen. NoControlFix
' stays True during those loops. Then, by meter type, it sets the decimal-point combo boxes and
' the tare button colours and calls enable_disable_totals. Last, it fills three monitor unit
' labels by combining the unit index tables and turning each chosen code into text with
' get_units_text.
Imports System.Deployment.Application
Imports System.Reflection
Imports System.Reflection.Assembly
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Win32.Registry
Imports VB = Microsoft.VisualBasic

Partial Module MVUtilities

    Public MaxRegisters As UShort
    Public ScaleRegisters As UShort
    Public StartROnly As UShort
    Public EndROnly As UShort
    Public RelayCount As Byte
    ''' <summary>
    ''' Bit mask ANDed with each template entry's PrintGroup; any shared bit makes the entry
    ''' eligible for display.
    ''' </summary>
    Public MeterTypeMask As Integer
    ''' <summary>
    ''' Set True by place_all while it loads the screens in bulk and reset to False afterward.
    ''' </summary>
    Public NoControlFix As Boolean
    ''' <summary>
    ''' Unit code tables that place_all joins into one lookup table indexed by MVStartupState.Items.
    ''' </summary>
    Public MeterUnitsIndex_A As Byte()
    Public MeterUnitsIndex_B As Byte()
    Public MeterUnitsIndex_C As Byte()
    'Global Meter Template used by most code in this program
    '*************************************************************************************************

    Sub place_all()

        Dim Width As Integer
        Dim Index As Integer
        Dim row_2 As Integer
        Dim value As Byte
        Dim units_def As Byte()
        Dim temp_string As String
        Dim temp_byte_arr() As Byte

        NoControlFix = True 'Indicate a screen intensive load

        'Cycle through the global array and export only live values
        Width = MaxRegisters + ScaleRegisters - 1
        ' Template index 0 is never visited; e.g. MaxRegisters 100 and ScaleRegisters 20 give
        ' indices 1 to 119.
        For Index = 1 To Width
            ' The bitwise And yields an Integer, and VB treats any nonzero result as True.
            If (ActiveTemplate(Index).PrintGroup And MeterTypeMask) Then place_data_on_screen(Index)
        Next Index

        'Do the same for the readonly registers
        'Cycle through the global array and export only live values
        For Index = StartROnly To EndROnly
            If (ActiveTemplate(Index).PrintGroup And MeterTypeMask) Then place_data_on_screen(Index)
        Next Index

        'Resume GUI execution
        NoControlFix = False

        'Some cbo require special fixes. Do NOT allow these cbo to execute selected index changed code.
        Index = get_dataframe_index("RateDP")

        If MeterType_TEMP() Then
            value = ActiveData(Index).ByteValue(0)
            ' Temperature meters store values above 1 offset by 4, so a stored 6 selects combo
            ' index 2.
            If value > 1 Then value -= 4
            set_cbo_index(MVConfig.cboTempDP, value)
        Else
            set_cbo_index(MVConfig.cboRateDP, ActiveData(Index).ByteValue(0))
        End If

        If MeterType_DUAL() Then
            Index = get_dataframe_index("CHB RateDP")
            set_cbo_index(MVConfig.cboCHBRateDP, ActiveData(Index).ByteValue(0))

            Index = get_dataframe_index("CHC RateDP")
            set_cbo_index(MVConfig.cboCHCDP, ActiveData(Index).ByteValue(0))
        Else
            Index = get_dataframe_index("PV2DP")
            set_cbo_index(MVConfig.cboPV2DP, ActiveData(Index).ByteValue(0))
        End If

        If MeterType_TOTAL() Then
            Index = get_dataframe_index("TotalDP")
            set_cbo_index(MVConfig.cboTotalDP, ActiveData(Index).ByteValue(0))
            Index = get_dataframe_index("GTotalDP")
            set_cbo_index(MVConfig.cboGrandTotalDP, ActiveData(Index).ByteValue(0))

            If MeterType_DUAL() Then
                Index = get_dataframe_index("CHB TotalDP")
                set_cbo_index(MVConfig.cboCHBTotalDP, ActiveData(Index).ByteValue(0))
                Index = get_dataframe_index("CHB GTotalDP")
                set_cbo_index(MVConfig.cboCHBGrandTotalDP, ActiveData(Index).ByteValue(0))
            End If
        End If

        'Set the tare enable color
        Index = get_dataframe_index("Tare Set")
        ' Any nonzero tare byte counts as set and turns the button green.
        If ActiveData(Index).ByteValue(0) Then
            MVMonitor.butSetTare.BackColor = Color.LightGreen
        Else
            MVMonitor.butSetTare.BackColor = Color.Transparent
        End If

        Index = get_dataframe_index("CHB Tare Set")
        If ActiveData(Index).ByteValue(0) Then
            MVMonitor.butSetCHBTare.BackColor = Color.LightGreen
        Else
            MVMonitor.butSetCHBTare.BackColor = Color.Transparent
        End If

        enable_disable_totals()
        '==========================================================================================================
        'Ref Unit Labels
        '==========================================================================================================
        units_def = {1, 2, 3, 0, 4, 5, 6, 7}
        temp_string = ""

        ' The upper bound equals the total length, so the array holds one trailing zero byte past
        ' the three tables.
        ReDim temp_byte_arr(MeterUnitsIndex_A.Length + MeterUnitsIndex_B.Length _
                                  + MeterUnitsIndex_C.Length)
        Buffer.BlockCopy(MeterUnitsIndex_A, 0, temp_byte_arr, 0, MeterUnitsIndex_A.Length)

        ' With more than four relays the order is A, C, B. Otherwise C is not copied, and its part
        ' of the array stays zero.
        If RelayCount > 4 Then 'Meter type = AH
            Buffer.BlockCopy(MeterUnitsIndex_C, 0, temp_byte_arr, MeterUnitsIndex_A.Length,
                                          MeterUnitsIndex_C.Length)

            Buffer.BlockCopy(MeterUnitsIndex_B, 0, temp_byte_arr, MeterUnitsIndex_A.Length + _
                                          MeterUnitsIndex_C.Length, MeterUnitsIndex_B.Length)
        Else ' <= 4 relays
            Buffer.BlockCopy(MeterUnitsIndex_B, 0, temp_byte_arr, MeterUnitsIndex_A.Length,
                                          MeterUnitsIndex_B.Length)
        End If

        For Index = 0 To 2
            ' Each of the three monitor slots picks a unit code from the combined table at its
            ' stored position.
            value = temp_byte_arr(MVStartupState.Items(Index))
            If value > 19 Then
                ' Codes from 20 up refer to relays, each taking 6 dataframe rows after "Array R1
                ' Mode". For example, code 22 reads row R1 Mode + 12, and the low three bits of
                ' its mode pass through units_def, so mode 3 maps to code 0.
                row_2 = get_dataframe_index("Array R1 Mode") + ((value - &H14) * &H6)
                value = units_def(ActiveData(row_2).ByteValue(0) And &H7)
            End If
            ' The text is saved in MVStartupState.Units and also shown in the matching custom
            ' monitor text box.
            temp_string = get_units_text(value)
            MVStartupState.Units(Index) = temp_string

            Select Case Index
                Case 0
                    MVCustomMon.txtMonUnits_1.Text = temp_string
                Case 1
                    MVCustomMon.txtMonUnits_2.Text = temp_string
                Case 2
                    MVCustomMon.txtMonUnits_3.Text = temp_string
            End Select
        Next Index

    End Sub

    ''' <summary>
    ''' Returns the current text of the configuration box for unit codes 1 to 7, and an empty string
    ''' for any other code, including 0.
    ''' </summary>
    Public Function get_units_text(ByVal locIndex As Byte) As String

        Dim temp_string As String = ""

        Select Case locIndex

            Case 1
                temp_string = MVConfig.txtEngUnits.Text

            'TOTALS CNA ND CNB are the same
            Case 2
                temp_string = MVConfig.txtCHATotalUnits.Text

            'TOTALS GNA ND GNB are the same
            Case 3
                temp_string = MVConfig.txtCHAGTotalUnits.Text

            Case 4
                temp_string = MVConfig.txtCHBUnits.Text

            Case 5
                temp_string = MVConfig.txtCHBTotalUnits.Text

            Case 6
                temp_string = MVConfig.txtCHBGTotalUnits.Text

            Case 7
                temp_string = MVConfig.txtCHCUnits.Text

        End Select

        Return temp_string

    End Function

End Module
