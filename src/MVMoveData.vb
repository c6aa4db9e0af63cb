' Moves meter scale tables between the configuration screen's grids, the ActiveData registers and
' Excel workbooks, and builds a text configuration report for printing. excel_out writes each
' table as a mode header, a "DecPt=" row and numbered Point/Input/Display rows. excel_in finds
' those marker rows again and copies each point into the grids and into ActiveData: display values
' go from a table's start register and input values a fixed step above. Both build the same braced
' file-name pattern from meter type and input mode, so a saved file passes the open filter, and
' PrintConfig walks PrintList, filters and formats registers into PrintStr, then prints.
Option Compare Text

''' <summary>
''' Option Compare Text makes = and InStr comparisons on strings in this module case-insensitive, so
''' markers such as "DecPt=", "Current Mode" and "A_I " match whatever their letter case;
''' String.Contains calls are not affected and stay case-sensitive.
''' </summary>
Module MVMoveData

    ''' <summary>
    ''' Report text built by PrintConfig; each run replaces it with a new date and meter header
    ''' before appending the entries, and it is complete before the print job starts.
    ''' </summary>
    Public PrintStr As String

    Public HeaderStr As String
    'column selector
    Public Const MA_SCALE As Integer = 1
    ''' <summary>
    ''' V_SCALE also covers pulse and strain tables.
    ''' </summary>
    Public Const V_SCALE As Integer = 2

    ''' <summary>
    ''' Imports scale tables from a workbook the user picks. It checks the Excel version, filters
    ''' the open dialog by meter mode and reads the first table into the grids and ActiveData, plus
    ''' a second one when PV2 level mode is on or the meter is dual. It then reformats the grids and
    ''' decimal-point selectors. Status and errors go to txtConfigStatus; a failure inside the
    ''' workbook Try closes Excel and rethrows.
    ''' </summary>
    Sub excel_in()

        Dim TypeVersion As String
        Dim EnabledStr As String
        Dim SearchStr As String
        Dim TestStr As String
        ' Holds MA_SCALE or V_SCALE to choose between the mA and the voltage grid pair; when no
        ' branch assigns it, it stays 0, and the later If/Else tests treat that as the voltage
        ' side.
        Dim ScaleType As Byte
        ' Same selector for the second table (PV2 or channel B); set for PV/PROC meters and by the
        ' channel B header search on dual meters, otherwise 0, which the tests treat as the
        ' voltage grids.
        Dim ScaleTypeCHB As Byte
        ' Worksheet row cursor. After the marker searches it holds the first data row of the first
        ' table; a For loop that finds no match leaves it one past its end bound, e.g. 21 for the
        ' 1 To 20 searches.
        Dim RowCount As Integer
        ' Second row cursor; after the first table's load loop it points at the row that ended the
        ' list, and the searches for the second table all start from there.
        Dim RowCount1 As Integer
        ' Index of the first display register of the first table; the matching input register for
        ' point n sits at StartRegOffset + n + 32.
        Dim StartRegOffset As Integer
        ' Index of the first display register of the second table; its input registers sit
        ' NumPointsCHB above the display registers.
        Dim StartRegOffsetCHB As Integer
        Dim NumPoints As Integer
        ' Row capacity and input-register step for the second table: 8 unless the meter is dual,
        ' where it becomes 32.
        Dim NumPointsCHB As Byte
        Dim ScaleCount As Integer
        Dim RegOffset As Integer
        Dim DP1 As Byte
        Dim DP2 As Byte
        Dim DP As Byte
        ' Stays True until a branch confirms that the chosen file fits the meter mode; while it is
        ' True nothing is loaded and the status reports a file type error.
        Dim Update As Boolean
        Dim fvalue As Single

        'assume excel is present
        'if excel not installed Activator.CreateInstance will throw ClassNotRegistered Exception
        Dim xlsApp As New Microsoft.Office.Interop.Excel.Application
        Dim xlsBooks As Microsoft.Office.Interop.Excel.Workbook
        Dim xlsSheet As Microsoft.Office.Interop.Excel.Worksheet

        Dim xlsrng As Microsoft.Office.Interop.Excel.Range
        Dim dvalue As Double
        Dim SheetType As String

        ' Get the APP Version
        TypeVersion = xlsApp.Application.Version
        write_com_log_string("Excel Ver " & TypeVersion & " open for inport", "Excel")
        ' Check our Version # is supported
        If Not Double.TryParse(TypeVersion, dvalue) Or dvalue < 11 Then
            write_com_log_string("Excel Ver " & TypeVersion & " Error", "Excel")
            MVStatus.show_error("Error - Excel 2003 or later required", 0)
            ' Two collect-and-wait rounds let wrappers freed by the first round's finalizers be
            ' collected in the second before Excel is told to quit.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            xlsApp.Quit()
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlsApp)
            Exit Sub
        End If

        'define file type for open
        SheetType = "xls"
        ' Only a version string containing "11.0" gets the .xls extension; any later accepted
        ' version gets .xlsx.
        If InStr(TypeVersion, "11.0") = 0 Then SheetType = "xlsx"

        ' Label half of the dialog filter; the pattern half is built in TypeVersion below.
        SearchStr = MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName
        TestStr = ""
        ' Dual meters other than pulse encode both channel modes in the file name. TestStr keeps
        ' that fragment so the chosen name can be checked against it later, e.g. channel A current
        ' and channel B voltage give "A_I B_V ".
        If MeterType_DUAL() And Not MeterType_PULSE() Then

            TypeVersion = "*{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Dual "

            If MVConfig.radCurrentInput.Checked Then
                TestStr = "A_I "
            Else
                TestStr = "A_V "
            End If
            If MVConfig.radCHBCurrentInput.Checked Then
                TestStr = TestStr & "B_I "
            Else
                TestStr = TestStr & "B_V "
            End If

            ' Completes the pattern, e.g. "*{Name Dual A_I B_V Mode}.xlsx" for a meter whose
            ' PrivLableName is Name.
            TypeVersion = TypeVersion & TestStr & "Mode}." & SheetType

        ElseIf MeterType_PULSE() Then
            ' Pulse meters, dual or not, share one pattern, because the dual branch above excludes
            ' pulse.
            TypeVersion = "*{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Pulse Mode}." & SheetType

        ElseIf MeterType_PV() Or MeterType_PROC() Then
            If MVConfig.radCurrentInput.Checked Then
                'mA mode
                TypeVersion = "*{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Current Mode}." & SheetType
            Else
                ' Voltage input mode
                TypeVersion = "*{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Voltage Mode}." & SheetType
            End If

        ElseIf MeterType_STRAIN() Then
            ' Strain meters
            TypeVersion = "*{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Strain Mode}." & SheetType

        Else
            ' A meter type matched by none of the tests has no scale file pattern, so Excel is
            ' shut down before any dialog opens.
            MVConfig.txtConfigStatus.text = "Excel bad meter type error"
            xlsApp.Quit()
            NAR(xlsApp)
            Exit Sub
        End If

        ' Set Open dialog defaults
        MVStartup.OpenFileDialog1.Title = "Read Excel Data File"
        ' Files are expected under the Meter Data folder beside the executable; RestoreDirectory
        ' puts the working directory back after the dialog closes.
        MVStartup.OpenFileDialog1.InitialDirectory = Application.StartupPath & "\Meter Data"
        MVStartup.OpenFileDialog1.FilterIndex = 1
        MVStartup.OpenFileDialog1.RestoreDirectory = True
        ' The filter pairs a label with a pattern, giving e.g. "Name|*{Name Pulse Mode}.xls"; the
        ' braces are literal file-name characters.
        MVStartup.OpenFileDialog1.Filter = SearchStr & "|" & TypeVersion
        MVStartup.OpenFileDialog1.FileName = ""

        ' Get a file
        If MVStartup.OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            ' Remembered as soon as the dialog returns OK, before the existence and mode checks
            ' below.
            MVStartupState.LastExcelFile = MVStartup.OpenFileDialog1.FileName

            ' TypeVersion is reused from here on to hold the chosen path, which the mode tests
            ' search with InStr.
            TypeVersion = MVStartup.OpenFileDialog1.FileName
            'check dual mode type
            If IO.File.Exists(MVStartup.OpenFileDialog1.FileName) And
            ((Not MeterType_DUAL()) Or
            (MeterType_DUAL() And InStr(TypeVersion, TestStr) <> 0)) Then

                ' Reached only when the file exists and, for dual meters, its name contains the
                ' channel fragment built above, e.g. "A_I B_V "; otherwise the file name error
                ' branch at the end runs.
                MVConfig.txtConfigStatus.Text = "Loading Excel scales"

                ' Everything that touches the workbook runs inside this Try, so a COM or
                ' conversion error closes the workbook and Excel before the exception is rethrown.
                Try
                xlsBooks = xlsApp.Workbooks.Open(MVStartup.OpenFileDialog1.FileName)

                ' The data must be on a sheet named Sheet1; a workbook without one raises here and
                ' goes to the Catch.
                xlsSheet = xlsBooks.Worksheets("Sheet1")
                xlsrng = xlsSheet.Cells(1, 1)
                ' Register defaults for the two decimal points; a "DecPt=" row in the file
                ' overrides them.
                DP1 = ActiveData(get_dataframe_index("RateDP")).ByteValue(0)
                DP2 = ActiveData(get_dataframe_index("PV2DP")).ByteValue(0)

                'select Multi or single scale load
                ' set keywords
                NumPointsCHB = 8
                ' Cleared only by a branch below that accepts this meter type and input mode.
                Update = True
                TypeVersion = MVStartup.OpenFileDialog1.FileName
                If MeterType_DUAL() Then

                    ' Row 5, column A holds the channel A header that excel_out writes, e.g.
                    ' "Channel A Scale: Current Mode"; its text picks the register block and grid
                    ' pair.
                    xlsrng = xlsSheet.Cells(5, 1)
                    EnabledStr = CStr(xlsrng.Value)

                    ' Set ScaleType based on meter type, dual HVI etc.
                    If InStr(EnabledStr, "Current") <> 0 Then
                        ' mA tables start at Pri MA Disp1; pulse and voltage both use the voltage
                        ' grids, each with its own register block.
                        StartRegOffset = get_dataframe_index("Pri MA Disp1")
                        ScaleType = MA_SCALE
                    ElseIf InStr(EnabledStr, "Pulse") <> 0 Then
                        StartRegOffset = get_dataframe_index("Pri P Disp1")
                        ScaleType = V_SCALE
                    Else
                        StartRegOffset = get_dataframe_index("Pri V Disp1")
                        ScaleType = V_SCALE
                    End If

                    Update = False
                    ' Dual meters keep channel B's decimal point in CHB RateDP instead of PV2DP.
                    DP2 = ActiveData(get_dataframe_index("CHB RateDP")).ByteValue(0)

                ElseIf MeterType_PULSE() Then
                    StartRegOffset = get_dataframe_index("Pri P Disp1")
                    ScaleType = V_SCALE
                    Update = False

                ElseIf MeterType_STRAIN() Then
                    ' Strain tables use the voltage grids for both levels; ScaleTypeCHB is left at
                    ' 0, which the second-table tests treat as voltage.
                    StartRegOffset = get_dataframe_index("Pri V Disp1")
                    StartRegOffsetCHB = get_dataframe_index("PV2 V Disp1")
                    ScaleType = V_SCALE
                    Update = False

                ElseIf MeterType_BATCH() Then
                    'mA type
                    If MVConfig.radCurrentInput.Checked Then
                        ' Batch files are accepted only when the file name shows the same input
                        ' mode as the radio button; a mismatch leaves Update True.
                        If InStr(TypeVersion, "Current Mode") <> 0 Then
                            StartRegOffset = get_dataframe_index("Pri MA Disp1")
                            ScaleType = MA_SCALE
                            Update = False
                        End If
                    Else
                        'Volt type
                        If InStr(TypeVersion, "Voltage Mode") <> 0 Then
                            StartRegOffset = get_dataframe_index("Pri V Disp1")
                            ScaleType = V_SCALE
                            Update = False
                        End If
                    End If

                ElseIf MeterType_PV() Or MeterType_PROC() Then
                    ' PV/PROC mode
                    If MVConfig.radCurrentInput.Checked Then
                        'mA type
                        If InStr(TypeVersion, "Current Mode") <> 0 Then
                            ' PV and process meters prepare both register blocks; the second is
                            ' used only when PV2 level mode turns out to be enabled.
                            StartRegOffset = get_dataframe_index("Pri MA Disp1")
                            StartRegOffsetCHB = get_dataframe_index("PV2 MA Disp1")
                            ScaleType = MA_SCALE
                            ScaleTypeCHB = MA_SCALE
                            Update = False
                        End If
                    Else
                        'Volt type
                        If InStr(TypeVersion, "Voltage Mode") <> 0 Then
                            StartRegOffset = get_dataframe_index("Pri V Disp1")
                            StartRegOffsetCHB = get_dataframe_index("PV2 V Disp1")
                            ScaleType = V_SCALE
                            ScaleTypeCHB = V_SCALE
                            Update = False
                        End If
                    End If

                End If

                'find start of PV list of scales
                For RowCount = 1 To 20
                    ' Scans rows 1 to 20 of column A for the first "DecPt=" marker; the value two
                    ' columns to its right becomes the first table's decimal point.
                    xlsrng = xlsSheet.Cells(RowCount, 1)
                    EnabledStr = CStr(xlsrng.Value)

                    If EnabledStr = "DecPt=" Then
                        'get DP for list
                        xlsrng = xlsSheet.Cells(RowCount, 3)
                        ' Converted to Byte from the cell, so a non-numeric or out-of-range value
                        ' raises and lands in the Catch.
                        DP1 = xlsrng.Value
                        Exit For
                    End If
                Next

                ' The first data row is the first row in 1 to 20 whose column A equals 1, the
                ' point number excel_out writes; the numeric cell matches "1" through late-bound
                ' conversion.
                For RowCount = 1 To 20
                    xlsrng = xlsSheet.Cells(RowCount, 1)
                    If xlsrng.Value = "1" Then
                        Exit For
                    End If
                Next

                'found start of scale list
                'RowCount is row number of start of scale list
                'StartRegOffset is register offset of scale start
                If RowCount < 20 And Not Update Then
                    ' Loading needs the start row within rows 1 to 19 and an accepted mode; when
                    ' the search found nothing RowCount is 21 and the format error below is shown.
                    NumPoints = 0
                    If ScaleType = MA_SCALE Then
                        ' The grid is first sized to the 32-point maximum so a row exists for
                        ' every point read, then trimmed to the real count after the loop.
                        MVConfig.dgvPrimaryScale.RowCount = NumPoints + 32
                    Else
                        MVConfig.dgvPriVScale.RowCount = NumPoints + 32
                    End If

                    'main load loop
                    For RowCount1 = RowCount To RowCount + 31

                        xlsrng = xlsSheet.Cells(RowCount1, 1)
                        ' A blank or zero point number in column A ends the table; otherwise at
                        ' most 32 rows are read.
                        If xlsrng.Value = 0 Then
                            Exit For
                        End If

                        If ScaleType = MA_SCALE Then
                            ' The row header shows the point number; column B of the sheet is the
                            ' input value and column C the display value.
                            MVConfig.dgvPrimaryScale.Rows(NumPoints).HeaderCell.Value = CStr(xlsrng.Value)

                            xlsrng = xlsSheet.Cells(RowCount1, 2)
                            MVConfig.dgvPrimaryScale.Rows(NumPoints).Cells(0).Value = xlsrng.Value
                            ' Input values go 32 registers above the display block: point 0 at
                            ' StartRegOffset + 32, point 3 at StartRegOffset + 35. Each register
                            ' gets the cell text and the four bytes of the value as a Single.
                            ActiveData(StartRegOffset + NumPoints + 32).StrValue = xlsrng.Value
                            ActiveData(StartRegOffset + NumPoints + 32).ByteValue = BitConverter.GetBytes(CSng(xlsrng.Value))

                            xlsrng = xlsSheet.Cells(RowCount1, 3)
                            If MeterType_FEET_INCH() Then
                                ' On feet-inch meters the grid shows convert_feet_to_decimal's
                                ' result, while the register below still takes the raw cell value.
                                MVConfig.dgvPrimaryScale.Rows(NumPoints).Cells(1).Value = convert_feet_to_decimal(CStr(xlsrng.Value), StartRegOffset + NumPoints)
                            Else
                                MVConfig.dgvPrimaryScale.Rows(NumPoints).Cells(1).Value = CStr(xlsrng.Value)
                            End If
                            ' Display values fill StartRegOffset + NumPoints, one register per
                            ' point.
                            ActiveData(StartRegOffset + NumPoints).StrValue = xlsrng.Value
                            ActiveData(StartRegOffset + NumPoints).ByteValue = BitConverter.GetBytes(CSng(xlsrng.Value))

                        Else

                            ' Same layout for the voltage grid, which also receives pulse and
                            ' strain tables.
                            MVConfig.dgvPriVScale.Rows(NumPoints).HeaderCell.Value = CStr(xlsrng.Value)

                            xlsrng = xlsSheet.Cells(RowCount1, 2)
                            MVConfig.dgvPriVScale.Rows(NumPoints).Cells(0).Value = CStr(xlsrng.Value)

                            ActiveData(StartRegOffset + NumPoints + 32).StrValue = xlsrng.Value
                            ActiveData(StartRegOffset + NumPoints + 32).ByteValue = BitConverter.GetBytes(CSng(xlsrng.Value))

                            xlsrng = xlsSheet.Cells(RowCount1, 3)
                            If MeterType_FEET_INCH() Then
                                MVConfig.dgvPriVScale.Rows(NumPoints).Cells(1).Value = convert_feet_to_decimal(CStr(xlsrng.Value), StartRegOffset + NumPoints)
                            Else
                                MVConfig.dgvPriVScale.Rows(NumPoints).Cells(1).Value = xlsrng.Value
                            End If
                            ActiveData(StartRegOffset + NumPoints).StrValue = xlsrng.Value
                            ActiveData(StartRegOffset + NumPoints).ByteValue = BitConverter.GetBytes(CSng(xlsrng.Value))
                        End If

                        'bump count
                        NumPoints = NumPoints + 1

                    Next RowCount1

                    'update configure screen PV list parameters
                    MVConfig.txtConfigStatus.Text = "PV/Rate Excel scale load complete"

                    ' set special update fix
                    NoNumPtsFix = True
                    ' The combo's first entry stands for 2 points, so index = count − 2; a 5-point
                    ' table selects index 3. excel_out reverses this with SelectedIndex + 2.
                    set_cbo_index(MVConfig.cboNumPriPoints, NumPoints - 2)

                    If ScaleType = MA_SCALE Then
                        'update label data
                        MVConfig.dgvPrimaryScale.RowCount = NumPoints
                        ' The count goes into the first byte of the count register, and the second
                        ' byte is zeroed.
                        ScaleCount = get_dataframe_index("PriScaleMACount")
                        ActiveData(ScaleCount).ByteValue(0) = NumPoints
                        ActiveData(ScaleCount).ByteValue(1) = 0
                    Else
                        'update label data
                        MVConfig.dgvPriVScale.RowCount = NumPoints
                        ScaleCount = get_dataframe_index("PriScaleVCount")
                        ActiveData(ScaleCount).ByteValue(0) = NumPoints
                        ActiveData(ScaleCount).ByteValue(1) = 0
                    End If
                    ' NoNumPtsFix is True only while the point-count combo and the count registers
                    ' are rewritten.
                    NoNumPtsFix = False

                    'check for dual scale mode PV2 scale is enabled
                    ScaleCount = get_dataframe_index("ProcLevelMode")
                    ' A second table is read when ProcLevelMode's first byte is 1 on a PV2 meter,
                    ' or on any dual meter.
                    If (MeterType_PV2() And ActiveData(ScaleCount).ByteValue(0) = 1) Or MeterType_DUAL() Then


                        ' Three rows past the row that ended table one is where excel_out puts the
                        ' channel B header: with 4 points, table one ends at row 13 and the header
                        ' is at row 16.
                        If MeterType_DUAL() Then
                            ' Check HVI channels for CHB Scaling Top Level
                            ' Channel A is mA then look for pulse if Pulse input
                            ' search for Pulse type
                            xlsrng = xlsSheet.Cells(RowCount1 + 3, 1)
                            EnabledStr = CStr(xlsrng.Value)

                            If InStr(EnabledStr, "Current") <> 0 Then
                                StartRegOffsetCHB = get_dataframe_index("CHB MA Disp1")
                                ScaleTypeCHB = MA_SCALE
                            Else
                                StartRegOffsetCHB = get_dataframe_index("CHB V Disp1")
                                ScaleTypeCHB = V_SCALE
                            End If

                            ' PV2 Scale sits below PV1 scale
                            NumPointsCHB = 32

                        End If

                        ' This search finds the channel B header from the end row, and Pulse or
                        ' Voltage text there overrides the guess made above; with no match the
                        ' earlier choice stays.
                        If MeterType_DUAL() Then
                            'search for  PV2 list
                            For RowCount1 = RowCount1 To RowCount1 + 20
                                xlsrng = xlsSheet.Cells(RowCount1, 1)
                                EnabledStr = CStr(xlsrng.Value)

                                ' Set ScaleType(CHB) based on meter type, dual HVI etc.
                                If InStr(EnabledStr, "Current") <> 0 Then
                                    StartRegOffsetCHB = get_dataframe_index("CHB MA Disp1")
                                    ScaleTypeCHB = MA_SCALE
                                    Exit For
                                ElseIf InStr(EnabledStr, "Pulse") <> 0 Then
                                    StartRegOffsetCHB = get_dataframe_index("CHB P Disp1")
                                    ScaleTypeCHB = V_SCALE
                                    Exit For
                                ElseIf InStr(EnabledStr, "Voltage") <> 0 Then
                                    StartRegOffsetCHB = get_dataframe_index("CHB V Disp1")
                                    ScaleTypeCHB = V_SCALE
                                    Exit For
                                End If
                            Next

                        End If

                        'get DP
                        For RowCount1 = RowCount1 To RowCount1 + 20
                            ' The next "DecPt=" at or after the current row gives the second
                            ' decimal point; RowCount1 keeps advancing from where the previous
                            ' search stopped.
                            xlsrng = xlsSheet.Cells(RowCount1, 1)
                            EnabledStr = CStr(xlsrng.Value)
                            If EnabledStr = "DecPt=" Then
                                xlsrng = xlsSheet.Cells(RowCount1, 3)
                                DP2 = xlsrng.Value
                                Exit For
                            End If
                        Next

                        'find start of PV2 list of scales
                        RowCount = RowCount1
                        ' The second table's first point row is searched from the DecPt row; in
                        ' excel_out's layout it is the very next row.
                        For RowCount1 = RowCount To RowCount + 20
                            xlsrng = xlsSheet.Cells(RowCount1, 1)
                            If xlsrng.Value = "1" Then
                                Exit For
                            End If
                        Next


                        'load PV2 scales
                        If RowCount1 < (RowCount + 20) Then
                            'found start of scale list   
                            'StartRegOffsetCHB  is register offset of scale start
                            'RowCount1 is the row of the list
                            NumPoints = 0
                            ' The grid is sized to the row capacity (8, or 32 on dual meters)
                            ' before loading.
                            If ScaleTypeCHB = MA_SCALE Then
                                MVConfig.dgvPV2Scale.RowCount = NumPointsCHB
                            Else
                                MVConfig.dgvPV2VScale.RowCount = NumPointsCHB
                            End If

                            'Load PV2 scales
                            For RowCount = RowCount1 To (RowCount1 + NumPointsCHB - 1)
                                xlsrng = xlsSheet.Cells(RowCount, 1)
                                ' Reads at most NumPointsCHB rows and stops at the first blank or
                                ' zero point number.
                                If xlsrng.Value = 0 Then
                                    Exit For
                                End If

                                If ScaleTypeCHB = MA_SCALE Then
                                    MVConfig.dgvPV2Scale.Rows(NumPoints).HeaderCell.Value = CStr(xlsrng.Value)

                                    xlsrng = xlsSheet.Cells(RowCount, 2)
                                    MVConfig.dgvPV2Scale.Rows(NumPoints).Cells(0).Value = xlsrng.Value
                                    ' Second-table inputs are offset by NumPointsCHB: on a PV2
                                    ' meter point 2 goes to StartRegOffsetCHB + 10, on a dual
                                    ' meter to StartRegOffsetCHB + 34.
                                    ActiveData(StartRegOffsetCHB + NumPoints + NumPointsCHB).StrValue = xlsrng.Value
                                    ActiveData(StartRegOffsetCHB + NumPoints + NumPointsCHB).ByteValue = BitConverter.GetBytes(CSng(xlsrng.Value))

                                    xlsrng = xlsSheet.Cells(RowCount, 3)
                                    MVConfig.dgvPV2Scale.Rows(NumPoints).Cells(1).Value = xlsrng.Value
                                    ActiveData(StartRegOffsetCHB + NumPoints).StrValue = xlsrng.Value
                                    ActiveData(StartRegOffsetCHB + NumPoints).ByteValue = BitConverter.GetBytes(CSng(xlsrng.Value))
                                Else

                                    MVConfig.dgvPV2VScale.Rows(NumPoints).HeaderCell.Value = CStr(xlsrng.Value)

                                    xlsrng = xlsSheet.Cells(RowCount, 2)
                                    MVConfig.dgvPV2VScale.Rows(NumPoints).Cells(0).Value = xlsrng.Value
                                    ActiveData(StartRegOffsetCHB + NumPoints + NumPointsCHB).StrValue = xlsrng.Value
                                    ActiveData(StartRegOffsetCHB + NumPoints + NumPointsCHB).ByteValue = BitConverter.GetBytes(CSng(xlsrng.Value))

                                    xlsrng = xlsSheet.Cells(RowCount, 3)
                                    MVConfig.dgvPV2VScale.Rows(NumPoints).Cells(1).Value = xlsrng.Value
                                    ActiveData(StartRegOffsetCHB + NumPoints).StrValue = xlsrng.Value
                                    ActiveData(StartRegOffsetCHB + NumPoints).ByteValue = BitConverter.GetBytes(CSng(xlsrng.Value))
                                End If

                                'bump count
                                NumPoints = NumPoints + 1

                            Next

                            'update configure screen PV2 list parameters
                            NoNumPtsFix = True
                            ' PV2 tables update the PV2 combo and count registers, dual meters the
                            ' channel B ones, though both use the same pair of grids.
                            If Not MeterType_DUAL() Then
                                set_cbo_index(MVConfig.cboNumPV2Points, NumPoints - 2)
                                If ScaleTypeCHB = MA_SCALE Then
                                    'update label data
                                    MVConfig.dgvPV2Scale.RowCount = NumPoints
                                    ScaleCount = get_dataframe_index("PV2ScaleMACount")
                                    ActiveData(ScaleCount).ByteValue(0) = NumPoints
                                    ActiveData(ScaleCount).ByteValue(1) = 0
                                Else
                                    'update label data
                                    MVConfig.dgvPV2VScale.RowCount = NumPoints
                                    ScaleCount = get_dataframe_index("PV2ScaleVCount")
                                    ActiveData(ScaleCount).ByteValue(0) = NumPoints
                                    ActiveData(ScaleCount).ByteValue(1) = 0
                                End If
                                MVConfig.txtConfigStatus.Text = "PV/Rate and PV2 Excel scale load complete"
                            Else
                                set_cbo_index(MVConfig.cboNumCHBPoints, NumPoints - 2)
                                If ScaleTypeCHB = MA_SCALE Then
                                    'update label data
                                    MVConfig.dgvPV2Scale.RowCount = NumPoints
                                    ScaleCount = get_dataframe_index("CHB ScaleMACount")
                                    ActiveData(ScaleCount).ByteValue(0) = NumPoints
                                    ActiveData(ScaleCount).ByteValue(1) = 0
                                Else
                                    'update label data
                                    MVConfig.dgvPV2VScale.RowCount = NumPoints
                                    ScaleCount = get_dataframe_index("CHB ScaleVCount")
                                    ActiveData(ScaleCount).ByteValue(0) = NumPoints
                                    ActiveData(ScaleCount).ByteValue(1) = 0
                                End If
                                MVConfig.txtConfigStatus.Text = "Channel A and Channel B Excel scale load complete"

                            End If
                            NoNumPtsFix = False

                        Else
                            ' set PV2 scale to minimum 2 entries
                            If MeterType_DUAL() Then
                                ' When no first point row is found, the second table falls back to
                                ' its 2-point minimum and a format error is reported.
                                MVConfig.cboNumCHBPoints.SelectedIndex = 0
                            Else
                                MVConfig.cboNumPV2Points.SelectedIndex = 0
                            End If
                            If ScaleTypeCHB = MA_SCALE Then
                                'update label data
                                MVConfig.dgvPV2Scale.RowCount = 2
                            Else
                                'update label data
                                MVConfig.dgvPV2VScale.RowCount = 2
                            End If
                            MVConfig.txtConfigStatus.Text = "Excel PV2 file format error"
                        End If

                    End If

                Else

                    If Update Then
                        ' Update still True means no branch accepted the meter mode; otherwise the
                        ' first table's start row was missing.
                        MVConfig.txtConfigStatus.Text = "Excel file type error"
                    Else
                        MVConfig.txtConfigStatus.Text = "Excel PV/Rate file format error"
                    End If
                End If

                ' update the GUI only if data load was successful
                If Not Update Then
                    ' Second pass over the loaded grids: each display value goes through adjust_DP
                    ' with the table's decimal point, and each input value is reformatted.
                    ' RegOffset advances one display register per row, so adjust_DP receives that
                    ' point's template name.
                    RegOffset = StartRegOffset
                    DP = DP1

                    ' In feet_inch mode, the decimal list doesn't exist
                    If Not MeterType_FEET_INCH() Then
                        ' Feet-inch tables skip this pass; other tables take their row count from
                        ' the count register written above.
                        If ScaleType = MA_SCALE Then
                            ScaleCount = get_dataframe_index("PriScaleMACount")
                        Else
                            ScaleCount = get_dataframe_index("PriScaleVCount")
                        End If

                        ' The row count comes from the count register, not from the grid's
                        ' RowCount.
                        For RowCount = 0 To ActiveData(ScaleCount).ByteValue(0) - 1

                            If ScaleType = MA_SCALE Then
                                EnabledStr = CStr(MVConfig.dgvPrimaryScale.Rows(0).Cells(1).Value)
                                EnabledStr = CStr(MVConfig.dgvPrimaryScale.Rows(0).Cells(1).Value)
                                ' txtGridDummy carries the cell text into adjust_DP and back,
                                ' because that routine works on a text box.
                                MVConfig.txtGridDummy.Text = MVConfig.dgvPrimaryScale.Rows(RowCount).Cells(1).Value
                                adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(RegOffset).Name, DP)
                                MVConfig.dgvPrimaryScale.Rows(RowCount).Cells(1).Value = MVConfig.txtGridDummy.Text

                                TestStr = CStr(MVConfig.dgvPrimaryScale.Rows(RowCount).Cells(0).Value)
                                ' values will be set properly now we removed leading zeros
                                fvalue = str_to_single(TestStr, 0)
                                ' Input text is parsed with str_to_single and rewritten with three
                                ' decimals, e.g. 4 becomes "4.000" and 12.5 becomes "12.500".
                                MVConfig.dgvPrimaryScale.Rows(RowCount).Cells(0).Value = Format(fvalue, "##0.000")
                            Else
                                MVConfig.txtGridDummy.Text = MVConfig.dgvPriVScale.Rows(RowCount).Cells(1).Value
                                adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(RegOffset).Name, DP)
                                MVConfig.dgvPriVScale.Rows(RowCount).Cells(1).Value = MVConfig.txtGridDummy.Text

                                TestStr = CStr(MVConfig.dgvPriVScale.Rows(RowCount).Cells(0).Value)
                                ' values will be set properly now we removed leading zeros
                                fvalue = str_to_single(TestStr, 0)
                                ' Strain inputs keep two decimals and pulse inputs one, e.g. 1000
                                ' becomes "1000.00" or "1000.0".
                                If MeterType_STRAIN() Then
                                    MVConfig.dgvPriVScale.Rows(RowCount).Cells(0).Value = Format(fvalue, "#####0.00")
                                ElseIf MeterType_PULSE() Then
                                    MVConfig.dgvPriVScale.Rows(RowCount).Cells(0).Value = Format(fvalue, "#####0.0")
                                Else
                                    MVConfig.dgvPriVScale.Rows(RowCount).Cells(0).Value = Format(fvalue, "##0.000")
                                End If

                            End If

                            'bump to next table entry
                            RegOffset = RegOffset + 1

                        Next
                    End If
                    'PV2 scale update

                    ScaleCount = get_dataframe_index("ProcLevelMode")
                    If (MeterType_PV2() And ActiveData(ScaleCount).ByteValue(0) = 1) Or MeterType_DUAL() Then

                        ' The second table gets the same treatment from its own start register and
                        ' decimal point; the count register is chosen by meter kind and input
                        ' type.
                        RegOffset = StartRegOffsetCHB
                        DP = DP2

                        If Not MeterType_DUAL() Then

                            If ScaleTypeCHB = MA_SCALE Then
                                ScaleCount = get_dataframe_index("PV2ScaleMACount")
                            Else
                                ScaleCount = get_dataframe_index("PV2ScaleVCount")
                            End If
                        Else
                            If ScaleTypeCHB = MA_SCALE Then
                                ScaleCount = get_dataframe_index("CHB ScaleMACount")
                            Else
                                ScaleCount = get_dataframe_index("CHB ScaleVCount")
                            End If
                        End If

                        For RowCount = 0 To ActiveData(ScaleCount).ByteValue(0) - 1

                            If ScaleTypeCHB = MA_SCALE Then
                                MVConfig.txtGridDummy.Text = MVConfig.dgvPV2Scale.Rows(RowCount).Cells(1).Value
                                adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(RegOffset).Name, DP)
                                MVConfig.dgvPV2Scale.Rows(RowCount).Cells(1).Value = MVConfig.txtGridDummy.Text

                                TestStr = CStr(MVConfig.dgvPV2Scale.Rows(RowCount).Cells(0).Value)
                                ' values will be set properly now we removed leading zeros
                                fvalue = str_to_single(TestStr, 0)
                                MVConfig.dgvPV2Scale.Rows(RowCount).Cells(0).Value = Format(fvalue, "##0.000")
                            Else
                                MVConfig.txtGridDummy.Text = MVConfig.dgvPV2VScale.Rows(RowCount).Cells(1).Value
                                adjust_DP(MVConfig.txtGridDummy, ActiveTemplate(RegOffset).Name, DP)
                                MVConfig.dgvPV2VScale.Rows(RowCount).Cells(1).Value = MVConfig.txtGridDummy.Text

                                TestStr = CStr(MVConfig.dgvPV2VScale.Rows(RowCount).Cells(0).Value)
                                ' values will be set properly now we removed leading zeros
                                fvalue = str_to_single(TestStr, 0)
                                If MeterType_STRAIN() Then
                                    MVConfig.dgvPV2VScale.Rows(RowCount).Cells(0).Value = Format(fvalue, "#####0.00")
                                ElseIf MeterType_PULSE() Then
                                    MVConfig.dgvPV2VScale.Rows(RowCount).Cells(0).Value = Format(fvalue, "#####0.0")
                                Else
                                    MVConfig.dgvPV2VScale.Rows(RowCount).Cells(0).Value = Format(fvalue, "##0.000")
                                End If

                            End If

                            'bump to next table entry
                            RegOffset = RegOffset + 1

                        Next

                    End If


                    'Set DP selects
                    MVConfig.cboRateDP.SelectedIndex = DP1
                    ' The first decimal point goes to cboRateDP and the second to cboPV2DP, or to
                    ' cboCHBRateDP on dual meters; each byte is used directly as the combo index.
                    If Not MeterType_DUAL() Then
                        MVConfig.cboPV2DP.SelectedIndex = DP2
                    Else
                        MVConfig.cboCHBRateDP.SelectedIndex = DP2
                    End If

                End If

                ' Free up mem
                NAR(xlsrng)
                ' Range and sheet wrappers are released before the workbook is closed and Excel
                ' quits, so no wrapper still refers to Excel.
                NAR(xlsSheet)

                System.GC.Collect()
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
                System.GC.WaitForPendingFinalizers()

                ' Closed without saving because the import only reads the file.
                xlsBooks.Close(False)
                NAR(xlsBooks)
                xlsApp.Workbooks.Close()
                NAR(xlsApp.Workbooks)
                xlsApp.Quit()
                NAR(xlsApp)
                Catch ex As Exception
                    ' xlsBooks is Nothing if Open itself failed, so the close is guarded before
                    ' Excel is quit and the exception rethrown.
                    If xlsBooks IsNot Nothing Then xlsBooks.Close(False)
                    NAR(xlsBooks)
                    xlsApp.Quit()
                    NAR(xlsApp)
                    Throw
                End Try

            Else
                ' Reached when the chosen file does not exist or, on dual meters, its name lacks
                ' the expected channel fragment.
                MVConfig.txtConfigStatus.Text = "Excel file name error"
                xlsApp.Quit()
                NAR(xlsApp)
            End If
        Else
            ' Dialog cancelled: only the Excel instance needs shutting down.
            MVConfig.txtConfigStatus.Text = "Excel file dialog error"
            xlsApp.Quit()
            NAR(xlsApp)
        End If

    End Sub

    ''' <summary>
    ''' Exports the current grids into a new workbook laid out for excel_in. It writes date and
    ''' meter rows, a merged mode header in row 5, a Point/Input/Display header in row 7, a "DecPt="
    ''' row and numbered points, then a second table when PV2 level mode is on or the meter is dual.
    ''' The user picks the file name in a dialog preset to the braced pattern.
    ''' </summary>
    Sub excel_out()

        Dim I As Integer
        Dim rownum As Integer
        Dim colNum As Integer
        Dim NumPoints As Integer
        Dim NumPointsCHB As Integer
        Dim StartOffset As Integer
        Dim RegOffset As Integer
        Dim TypeStr As String
        Dim ModeStr As String
        Dim TempStr As String
        Dim TempStr1 As String
        Dim SearchStr As String
        Dim dp1 As Byte
        Dim dp2 As Byte
        Dim ScaleType As Byte
        Dim ScaleTypeCHB As Byte
        Dim SheetType As String
        ' Byte buffer passed to write_com_log when creating the workbook fails.
        Dim ErrorStr(3) As Byte

        Dim xlsApp As Microsoft.Office.Interop.Excel.Application
        Dim xlsBooks As Microsoft.Office.Interop.Excel.Workbook
        Dim xlsSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlsrng As Microsoft.Office.Interop.Excel.Range

        'assume excel is present
        'if excel not installed Activator.CreateInstance will throw ClassNotRegistered Exception

        Try
            Dim objExcelType As Type
            ' CreateObject raises when no Excel is registered. The method then exits before the
            ' workbook is made.
            objExcelType = CreateObject("Excel.Application").GetType()
        Catch urex As Exception
            TypeStr = urex.Message
            MVStatus.show_error("Excel is not installed", 0)
            Exit Sub
        End Try

        Try

            xlsApp = New Microsoft.Office.Interop.Excel.Application

            ' Get the APP Version
            TypeStr = xlsApp.Application.Version
            write_com_log_string("Excel Ver " & TypeStr & " open for export", "Excel")

            ' Microsoft Office 11.0 or later
            ' Check our Version # is supported
            Dim dvalue As Double
            ' Same version rule as the import: a number of at least 11, otherwise the instance is
            ' quit and released.
            If Not Double.TryParse(TypeStr, dvalue) Or dvalue < 11 Then
                write_com_log_string("Excel Ver " & TypeStr & " Error", "Excel")
                MVStatus.show_error("Error - Excel 2003 or later required", 0)
                GC.Collect()
                GC.WaitForPendingFinalizers()
                GC.Collect()
                GC.WaitForPendingFinalizers()
                xlsApp.Quit()
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(xlsApp)
                Exit Sub
            End If

            'check type of excel file
            SheetType = "xls"
            ' Matches the import's choice, so the saved extension fits the pattern excel_in
            ' filters for.
            If InStr(TypeStr, "11.0") = 0 Then
                SheetType = "xlsx"
            End If

            ' Alerts are off, so SaveAs does not stop on Excel's own prompts, such as confirming
            ' replacement of an existing file.
            xlsApp.DisplayAlerts = False

            ' A fresh workbook; its active sheet receives both tables.
            xlsBooks = xlsApp.Workbooks.Add()
            xlsSheet = xlsBooks.ActiveSheet

        Catch ex As Exception
            Dim ErrorType As Integer = -1
            write_com_log(ErrorStr, ErrorType, ex.Message, 1)
            TypeStr = ex.Message
            MVStatus.show_error("Excel " & TypeStr, 0)
            Exit Sub
        End Try

        'start of list
        rownum = 7
        ' rownum is the header row of the first table; colNum numbers points from 1 and also
        ' indexes grid rows as colNum − 1.
        colNum = 1

        'enter meter type and info into template
        xlsrng = xlsSheet.Range("A2:C2")
        ' Merge(True) merges each row of the range across columns A to C so the header text has
        ' room.
        xlsrng.Merge(True)
        ' Rows 2 and 3 hold the date and meter type; excel_in does not read them.
        xlsSheet.Cells(2, 1) = "Date: " + Format(Now, "MM/dd/yyyy")
        xlsrng = xlsSheet.Range("A3:C3")
        xlsrng.Merge(True)
        xlsSheet.Cells(3, 1) = "Meter Type " + MVStartup.cboMeterType.Text
        xlsrng = xlsSheet.Range("A5:C5")
        xlsrng.Merge(True)
        ModeStr = ""
        TempStr = ""
        TempStr1 = ""

        ' decode channel info and key type in headers and build data set

        If MeterType_STRAIN() Then
            ' ModeStr goes into the file name, TempStr into the first table's header, TempStr1
            ' into the second table's header.
            ModeStr = "Strain Mode"
            TempStr = "Strain Mode"
            TempStr1 = "Strain Mode"
            ' Strain uses the voltage grids for both tables.
            ScaleType = V_SCALE
            ScaleTypeCHB = V_SCALE

        ElseIf (MeterType_DUAL() And Not MeterType_PULSE()) Then

            ' Dual meters set each channel's grid pair from that channel's own input radio button.
            ModeStr = "Dual Mode"

            If MVConfig.radCurrentInput.Checked Then
                TempStr = "Current Mode"
                ScaleType = MA_SCALE
            Else
                TempStr = "Voltage Mode"
                ScaleType = V_SCALE
            End If

            ' Set ScaleType(CHB) based on meter type, dual HVI etc.
            If MVConfig.radCHBCurrentInput.Checked Then
                TempStr1 = "Current Mode"
                ScaleTypeCHB = MA_SCALE
            Else
                TempStr1 = "Voltage Mode"
                ScaleTypeCHB = V_SCALE
            End If

        ElseIf (MeterType_DUAL() And MeterType_PULSE()) Then
            ' Dual pulse sets only ScaleType; ScaleTypeCHB stays 0, so a second table comes from
            ' the voltage grids.
            ModeStr = "Dual Mode"
            TempStr = "Pulse Mode"
            TempStr1 = "Pulse Mode"
            ScaleType = V_SCALE

        ElseIf Not MeterType_PULSE() Then
            ' Single-channel non-pulse meters use the same input type for both levels.
            If MVConfig.radCurrentInput.Checked Then
                'mA mode
                ModeStr = "Current Mode"
                TempStr = "Current Mode"
                ScaleType = MA_SCALE
                TempStr1 = "Current Mode"
                ScaleTypeCHB = MA_SCALE
            Else
                ' Voltage input mode
                ModeStr = "Voltage Mode"
                TempStr = "Voltage Mode"
                ScaleType = V_SCALE
                TempStr1 = "Voltage Mode"
                ScaleTypeCHB = V_SCALE
            End If
        Else
            'pulse input
            ModeStr = "Pulse Mode"
            ' Plain pulse meters set no second-table header text, and ScaleTypeCHB stays 0.
            TempStr = "Pulse Mode"
            ScaleType = V_SCALE
        End If

        ' all scales at top level are level 1 scales
        If MeterType_DUAL() Then
            ' Row 5 carries the header that excel_in reads on dual meters to choose the channel A
            ' register block.
            xlsSheet.Cells(5, 1) = "Channel A Scale: " + TempStr
        Else
            xlsSheet.Cells(5, 1) = "PV/Rate Scale: " + TempStr
        End If

        xlsSheet.Cells(rownum, 1) = "Point"
        xlsSheet.Cells(rownum, 2) = "Input"
        xlsSheet.Cells(rownum, 3) = "Display"

        'get PV scale info and build into output data
        RegOffset = get_dataframe_index("RateDP")
        ' The decimal point is written in column C of the row after the header, where excel_in
        ' looks for it.
        dp1 = ActiveData(RegOffset).ByteValue(0)

        xlsSheet.Cells(rownum + 1, 1) = "DecPt="
        xlsSheet.Cells(rownum + 1, 3) = dp1

        ' Point count is the combo index plus 2; index 3 writes 5 points, in rows 9 to 13.
        NumPoints = MVConfig.cboNumPriPoints.SelectedIndex + 2
        For StartOffset = rownum + 2 To ((rownum + 2) + NumPoints - 1)

            ' Column A gets the point number; the row numbered 1 is how excel_in finds where a
            ' table starts.
            xlsSheet.Cells(StartOffset, 1) = colNum

            For I = 2 To 3
                If ScaleType = MA_SCALE Then
                    ' Column B takes grid column 0 (input) and column C grid column 1 (display).
                    xlsSheet.Cells(StartOffset, I) = MVConfig.dgvPrimaryScale.Rows(colNum - 1).Cells(I - 2).Value
                Else
                    xlsSheet.Cells(StartOffset, I) = MVConfig.dgvPriVScale.Rows(colNum - 1).Cells(I - 2).Value
                End If
            Next I

            'bump table entry
            colNum += 1
        Next

        'set start of level 2 scale
        rownum = StartOffset + 3
        ' After the loop StartOffset is one past the last point row, and the second header sits
        ' three rows further down: with 5 points rows 9 to 13 are filled, StartOffset is 14 and
        ' the header goes to row 17, where excel_in expects it at end row + 3.
        colNum = 1

        'set up second level scale
        RegOffset = get_dataframe_index("ProcLevelMode")

        ' Same condition excel_in uses to decide whether to read a second table.
        If (MeterType_PV2() And ActiveData(RegOffset).ByteValue(0) = 1) Or MeterType_DUAL() Then

            ' Builds an A:C range address for the header row, e.g. "A17:C17".
            TypeStr = "A" + CStr(rownum) + ":C" + CStr(rownum)
            xlsrng = xlsSheet.Range(TypeStr)
            xlsrng.Merge(True)

            If Not MeterType_DUAL() Then
                xlsSheet.Cells(rownum, 1) = "PV2 Scale: " + TempStr1
            Else
                xlsSheet.Cells(rownum, 1) = "Channel B Scale: " + TempStr1
            End If

            ' The layout repeats below the header: a blank row, the Point/Input/Display row, the
            ' "DecPt=" row, then the points.
            rownum = rownum + 2
            xlsSheet.Cells(rownum, 1) = "Point"
            xlsSheet.Cells(rownum, 2) = "Input"
            xlsSheet.Cells(rownum, 3) = "Display"

            'get PV2 scale info
            If MeterType_DUAL() Then
                RegOffset = get_dataframe_index("CHB RateDP")
                ' Dual meters take channel B's point count and decimal point, others the PV2 ones;
                ' both counts are combo index plus 2.
                NumPointsCHB = MVConfig.cboNumCHBPoints.SelectedIndex + 2
            Else
                RegOffset = get_dataframe_index("PV2DP")
                NumPointsCHB = MVConfig.cboNumPV2Points.SelectedIndex + 2
            End If

            ' Make up header and copy CHB scale 

            dp2 = ActiveData(RegOffset).ByteValue(0)
            xlsSheet.Cells(rownum + 1, 1) = "DecPt="
            xlsSheet.Cells(rownum + 1, 3) = dp2

            For StartOffset = rownum + 2 To ((rownum + 2) + NumPointsCHB - 1)

                xlsSheet.Cells(StartOffset, 1) = colNum

                For I = 2 To 3
                    If ScaleTypeCHB = MA_SCALE Then
                        ' Same column mapping as the first table, taken from the second pair of
                        ' grids.
                        xlsSheet.Cells(StartOffset, I) = MVConfig.dgvPV2Scale.Rows(colNum - 1).Cells(I - 2).Value
                    Else
                        xlsSheet.Cells(StartOffset, I) = MVConfig.dgvPV2VScale.Rows(colNum - 1).Cells(I - 2).Value
                    End If
                Next I


                'bump table entry
                colNum += 1
            Next

        End If

        SearchStr = MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName
        If MeterType_PULSE() Then
            ' Pulse is tested before dual, so dual pulse meters also get the Pulse Mode pattern,
            ' as in excel_in.
            TypeStr = "{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Pulse Mode}." & SheetType
        ElseIf MeterType_DUAL() Then
            TypeStr = "{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Dual "

            If MeterType_PULSE() Then
                TempStr1 = "Pulse "
            Else
                If MVConfig.radCurrentInput.Checked Then
                    TempStr1 = "A_I "
                Else
                    TempStr1 = "A_V "
                End If
                If MVConfig.radCHBCurrentInput.Checked Then
                    TempStr1 = TempStr1 & "B_I "
                Else
                    TempStr1 = TempStr1 & "B_V "
                End If
            End If

            ' Gives e.g. "{Name Dual A_I B_V Mode}.xlsx"; the filter below adds a leading * so any
            ' prefix matches.
            TypeStr = TypeStr & TempStr1 & "Mode}." & SheetType

        ElseIf MeterType_PV() Or MeterType_PROC() Then
            If MVConfig.radCurrentInput.Checked Then
                'mA mode
                TypeStr = "{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Current Mode}." & SheetType
            Else
                ' Voltage input mode
                TypeStr = "{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Voltage Mode}." & SheetType
            End If
        ElseIf MeterType_STRAIN() Then
            TypeStr = "{" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PrivLableName & " Strain Mode}." & SheetType
        Else
            ' Unsupported meter type: the built workbook is discarded unsaved and Excel is shut
            ' down.
            MVConfig.txtConfigStatus.text = "Excel bad neter type error"
            NAR(xlsrng)
            NAR(xlsSheet)
            xlsBooks.Close(False)
            NAR(xlsBooks)
            xlsApp.Quit()
            NAR(xlsApp)
            Exit Sub
        End If

        ' Set Save dialog defaults
        MVStartup.SaveFileDialog1.Title = "Save Excel Data File"
        MVStartup.SaveFileDialog1.InitialDirectory = Application.StartupPath & "\Meter Data"
        MVStartup.SaveFileDialog1.FilterIndex = 1
        MVStartup.SaveFileDialog1.RestoreDirectory = True
        If MeterType_DUAL() Then
            ' Dual file names embed the full pattern; other meters rebuild it from ModeStr, e.g.
            ' "Filename {Name Voltage Mode}.xls". Both end with text the import's filter accepts.
            MVStartup.SaveFileDialog1.FileName = "Filename " + TypeStr
            MVStartup.SaveFileDialog1.Filter = SearchStr & "|*" & TypeStr
        Else
            TempStr = "Filename {" & SearchStr & " " & ModeStr & "}." & SheetType
            MVStartup.SaveFileDialog1.FileName = TempStr
            MVStartup.SaveFileDialog1.Filter = SearchStr & "|*" & TypeStr
        End If

        ' Get a file
        If MVStartup.SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            TypeStr = MVStartup.SaveFileDialog1.FileName
            MVStartup.SaveFileDialog1.FileName = TypeStr
            Try

                ' A save failure is shown in a message box, and the cleanup below runs either way.
                xlsBooks.SaveAs(MVStartup.SaveFileDialog1.FileName)
                MVConfig.txtConfigStatus.Text = "Excel scale save complete"

            Catch ex As Exception
                MsgBox(ex.Message)
                MVConfig.txtConfigStatus.Text = "Excel scale save Error"

            End Try

        End If

        ' Free up mem

        NAR(xlsrng)
        ' Same release order as the import: wrappers first, two collection rounds, then close
        ' unsaved and quit.
        NAR(xlsSheet)

        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()

        ' Closed with False because any copy the user wanted was already written by SaveAs.
        xlsBooks.Close(False)
        NAR(xlsBooks)
        xlsApp.Workbooks.Close()
        NAR(xlsApp.Workbooks)
        xlsApp.Quit()
        NAR(xlsApp)

    End Sub

    ''' <summary>
    ''' Releases a COM wrapper completely; any exception, such as for Nothing or a non-COM object,
    ''' is swallowed so the cleanup sequence continues.
    ''' </summary>
    Private Sub NAR(ByVal o As Object)
        Try
            ' FinalReleaseComObject drops the wrapper's reference count to zero in one call,
            ' unlike ReleaseComObject.
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(o)
        Catch
        Finally
            o = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds PrintStr from a fixed header plus one line per printable register in PrintList order,
    ''' then shows the print dialog and prints. Keyword entries open sections, and a chain of tests
    ''' drops entries that do not apply to the meter or the current settings. Each kept entry is
    ''' formatted from screen text, grids or register bytes, then given a label and units.
    ''' </summary>
    Sub PrintConfig()

        Dim RegOffset As Integer
        Dim temp_index As Integer
        Dim index As Integer
        Dim index1 As Integer
        Dim index2 As Integer
        Dim JumpCount As Integer
        Dim PrintString As String
        Dim StringEntry As String
        Dim TypeStr As String
        Dim TempStr As String
        ' Initialized once; each printed entry sets it from its template's units label.
        Dim UnitsStr As String = ""
        Dim ErrorFlag As Boolean
        ' True inside a channel or analog-output section, where labels are indented by five
        ' spaces.
        Dim PrintChan As Boolean = False
        Dim PrintTemp As String
        ' Current section: 1 to 3 for channels A to C, 4 and 8 for open sections, 5 to 7 for
        ' analog outputs 1 to 3; used to drop entries whose channel or option is absent.
        Dim PrintCHB As Byte = 0

        ' Build print string data set
        PrintStr = "Meter Configuration" & vbTab & "Date: " & Format(Now, "MM/dd/yyyy") & vbCrLf
        PrintStr = PrintStr & MVStartup.cboMeterType.Text & vbTab & "Software ID: " & MVConfig.txtSfwrID.Text & "  Revision: " & MVConfig.txtSfwrRev.Text & vbCrLf
        PrintStr = PrintStr & "Printed by " & MVPAppName & vbTab & MVStartup.AssmVersionStr & vbCrLf
        ' The vbLf adds a blank line between the header and the entries.
        PrintStr = PrintStr & vbLf & "Meter ID: " + SerialSupport.cboMeterID.Text + vbCrLf + vbLf

        'Print info by scanning dictionary entries
        For index = 0 To PrintList.Length - 1

            ' Blank PrintList entries are skipped.
            If PrintList(index) <> "" Then

                ' Looked up before the keyword tests; keyword entries never use it.
                RegOffset = get_dataframe_index(PrintList(index))

                'scan for keywords and setup channel type for printing
                If PrintList(index) = "KEY_CHA" Then
                    ' Channel headings print only on dual meters, but the section number is set
                    ' either way, so channel B and C entries can be dropped on other meters.
                    PrintCHB = 1

                    If MeterType_DUAL() Then
                        PrintChan = True
                        PrintStr = PrintStr & "Channel A" & vbCrLf
                    End If

                ElseIf PrintList(index) = "KEY_CHB" Then
                    PrintCHB = 2

                    If MeterType_DUAL() Then
                        PrintChan = True
                        PrintStr = PrintStr & vbCrLf & "Channel B" & vbCrLf
                    End If

                ElseIf PrintList(index) = "KEY_CHC" Then
                    PrintCHB = 3

                    If MeterType_DUAL() Then
                        PrintChan = True
                        PrintStr = PrintStr & vbCrLf & "Channel C" & vbCrLf
                    End If

                ElseIf PrintList(index) = "KEY_OPEN_1" Then
                    ' Open sections end the indentation and add a blank line.
                    PrintChan = False
                    PrintCHB = 4
                    PrintStr = PrintStr & vbCrLf

                ElseIf PrintList(index) = "KEY_AOUT_1" Then
                    PrintCHB = 5
                    If Meter_Options(1) Then
                        PrintChan = True
                        ' The numbered heading is used when a second (option 8) or third output
                        ' option is present.
                        If Meter_Options(8) Or Meter_Options(METER_OP_AOUT_CH3) Then
                            PrintStr = PrintStr & vbCrLf & "Channel 1 Analog Output" & vbCrLf
                        Else
                            PrintStr = PrintStr & vbCrLf & "Analog Output" & vbCrLf
                        End If
                    End If

                ElseIf PrintList(index) = "KEY_AOUT_2" Then
                    PrintCHB = 6
                    If Meter_Options(8) Then
                        PrintChan = True
                        PrintStr = PrintStr & vbCrLf & "Channel 2 Analog Output" & vbCrLf
                    End If

                ElseIf PrintList(index) = "KEY_AOUT_3" Then
                    PrintCHB = 7

                    If Meter_Options(METER_OP_AOUT_CH3) Then
                        PrintChan = True
                        PrintStr = PrintStr & vbCrLf & "Channel 3 Analog Output" & vbCrLf
                    End If

                ElseIf PrintList(index) = "KEY_OPEN_2" Then
                    PrintChan = False
                    PrintCHB = 8
                    PrintStr = PrintStr & vbCrLf
                Else
                    ' continue if we have an active register
                    If RegOffset <> -1 Then
                        ' An entry prints only with an index above 0 and below TotalRegisters, a
                        ' print group sharing a bit with MeterTypeMask, and a register map sharing
                        ' a bit with RegMapRev.
                        If RegOffset > 0 And
                            (RegOffset < TotalRegisters) And
                            (ActiveTemplate(RegOffset).PrintGroup And MeterTypeMask) <> 0 And
                            (RegMapRev And ActiveTemplate(RegOffset).RegMap) <> 0 Then

                            ' handle special cases for printing
                            ErrorFlag = False
                            ' The ElseIf chain stops at the first matching test; an entry that
                            ' passes can still be dropped later while it is formatted.
                            If (PrintCHB = 2 Or PrintCHB = 3) And Not MeterType_DUAL() Then
                                ErrorFlag = True
                                'skip printing if analog option is disabled
                            ElseIf PrintCHB = 5 And Not Meter_Options(1) Then
                                ErrorFlag = True
                            ElseIf PrintCHB = 6 And Not Meter_Options(8) Then
                                ErrorFlag = True
                            ElseIf PrintCHB = 7 And Not Meter_Options(METER_OP_AOUT_CH3) Then
                                ErrorFlag = True

                            ElseIf ActiveTemplate(RegOffset).Name = "PV2DP" Then

                                ' PV2 decimal point prints only with level mode enabled on a PV2
                                ' meter.
                                If Not MVConfig.radLevelEnb.Checked Then
                                    ErrorFlag = True
                                ElseIf Not MeterType_PV2() Then
                                    ErrorFlag = True
                                End If

                                ' condition to skip level 2 config if DetailConfig is off
                            ElseIf (InStr(ActiveTemplate(RegOffset).Name, "PV2 MA") <> 0 Or
                                InStr(ActiveTemplate(RegOffset).Name, "PV2 V") <> 0) And
                                (Not MVConfig.radLevelEnb.Checked Or Not MeterType_PV2()) Then
                                ' PV2 scale tables follow the same rule as the PV2 decimal point.
                                ErrorFlag = True
                            ElseIf (ActiveTemplate(RegOffset).Name = "TotalDP" Or
                                ActiveTemplate(RegOffset).Name = "GTotalDP") And
                                MVConfig.radTotalDisable.Checked Then
                                ' Total decimal points are hidden while the totalizer is disabled.
                                ErrorFlag = True
                            ElseIf ActiveTemplate(RegOffset).Name = "EngUnits Disp" And
                                    MeterType_STRAIN() And
                                    MVConfig.cboUnits.Text <> "Custom" Then
                                ' Together with the strain test further down, EngUnits Disp never
                                ' prints for strain meters.
                                ErrorFlag = True
                            ElseIf ActiveTemplate(RegOffset).Name = "KFactor" And
                                Not MVConfig.radSelKFactMode.Checked Then
                                ' K-factor and pulse scale exclude each other: KFactor prints only
                                ' in K-factor mode, Pri P Disp1 only outside it; the channel B
                                ' pair follows the same rule and also needs a dual meter.
                                ErrorFlag = True
                            ElseIf ActiveTemplate(RegOffset).Name = "Pri P Disp1" And
                                MVConfig.radSelKFactMode.Checked Then
                                ErrorFlag = True
                            ElseIf ActiveTemplate(RegOffset).Name = "CHB KFactor" And
                                (Not MeterType_DUAL() Or Not MVConfig.radCHBSelKFactMode.Checked) Then
                                ErrorFlag = True
                            ElseIf ActiveTemplate(RegOffset).Name = "CHB P Disp1" And
                                (Not MeterType_DUAL() Or MVConfig.radCHBSelKFactMode.Checked) Then
                                ErrorFlag = True
                            ElseIf ActiveTemplate(RegOffset).Name = "EngUnits Disp" And
                                    MeterType_STRAIN() Then
                                ErrorFlag = True
                            ElseIf ActiveTemplate(RegOffset).Name = "TotalTimeBase" And
                                MeterType_DUAL() Then
                                ' On dual meters the time base is printed beside the grand total
                                ' reset delay instead.
                                ErrorFlag = True
                            ElseIf ActiveTemplate(RegOffset).Name = "GTotalTimeBase" And
                                MeterType_DUAL() Then
                                ErrorFlag = True
                            ElseIf ActiveTemplate(RegOffset).Name = "Function" And
                                MeterType_FEET_INCH() Then
                                ' Feet-inch meters print their function line together with the
                                ' scale tables.
                                ErrorFlag = True
                            ElseIf ActiveTemplate(RegOffset).Name = "Exponent" And
                            Not MVConfig.cboFunction.SelectedIndex = 2 Then
                                ' Exponent applies only when the function combo is on index 2.
                                ErrorFlag = True
                            ElseIf (ActiveTemplate(RegOffset).Name = "Diameter" Or
                                ActiveTemplate(RegOffset).Name = "Length" Or
                                ActiveTemplate(RegOffset).Name = "Inch cm") And
                                Not MVConfig.cboFunction.SelectedIndex = FuncRHTIndex Then
                                ' Tank dimensions print only for the function at FuncRHTIndex, and
                                ' never on feet-inch meters.
                                ErrorFlag = True
                            ElseIf (ActiveTemplate(RegOffset).Name = "Diameter" Or
                                ActiveTemplate(RegOffset).Name = "Length" Or
                                ActiveTemplate(RegOffset).Name = "Inch cm") And
                                MeterType_FEET_INCH() Then
                                ErrorFlag = True
                            ElseIf ActiveTemplate(RegOffset).Name = "CHB Exponent" And
                            Not MVConfig.cboCHBFunction.SelectedIndex = 2 Then
                                ' Channel B uses fixed indices: 2 for the exponent, 3 for the
                                ' dimensions.
                                ErrorFlag = True
                            ElseIf (ActiveTemplate(RegOffset).Name = "CHB Diameter" Or
                                ActiveTemplate(RegOffset).Name = "CHB Length" Or
                                ActiveTemplate(RegOffset).Name = "CHB Inch cm") And
                                Not MVConfig.cboCHBFunction.SelectedIndex = 3 Then
                                ErrorFlag = True
                            ElseIf (ActiveTemplate(RegOffset).Name = "CHB Diameter" Or
                                ActiveTemplate(RegOffset).Name = "CHB Length" Or
                                ActiveTemplate(RegOffset).Name = "CHB Inch cm") And
                                Not MVConfig.cboCHBFunction.SelectedIndex = 3 Then
                                ErrorFlag = True
                            ElseIf (ActiveTemplate(RegOffset).Name = "BypassValue" And
                                MeterType_PULSE()) Or
                                (ActiveTemplate(RegOffset).Name = "CHB BypassValue" And
                                MeterType_PULSE()) Then
                                ' Pulse inputs have no bypass value and use Pri P Disp1 instead of
                                ' the mA and voltage scale tables.
                                ErrorFlag = True
                            ElseIf (MeterType_PULSE() And (
                                ActiveTemplate(RegOffset).Name = "Pri MA Disp1" Or
                                ActiveTemplate(RegOffset).Name = "Pri V Disp1" Or
                                ActiveTemplate(RegOffset).Name = "PV2 MA Disp1" Or
                                ActiveTemplate(RegOffset).Name = "PV2 V Disp1" Or
                                ActiveTemplate(RegOffset).Name = "CHB MA Disp1" Or
                                ActiveTemplate(RegOffset).Name = "CHB V Disp1")) Then
                                ErrorFlag = True

                            End If

                            If Not ErrorFlag Then
                                TempStr = ""

                                'check for newline to add
                                If ActiveTemplate(RegOffset).AddCRLF Then
                                    ' AddCRLF puts a blank line before this entry; TempStr is
                                    ' prefixed to the printed line.
                                    TempStr = vbCrLf
                                End If

                                StringEntry = ""
                                ' lookup text
                                If ActiveTemplate(RegOffset).PrintSource = PRT_SRC.SCREEN_TEXT Then
                                    ' Custom strain units print a fixed text instead of the
                                    ' control's text.
                                    If ActiveTemplate(RegOffset).Name = "SmallDisplay" And
                                        MeterType_STRAIN() And
                                        MVConfig.cboUnits.Text = "Custom" Then
                                        StringEntry += "Custom Units"

                                    ElseIf ActiveTemplate(RegOffset).Name = "GTotalResetDelay" And
                                        MeterType_DUAL() Then

                                        ' Get time base units for printout
                                        PrintTemp = "TotalTimeBase"
                                        temp_index = get_dataframe_index(PrintTemp)

                                        ' On dual meters the reset delay carries its own units and
                                        ' is followed by an indented TotalTimeBase line.
                                        StringEntry += ActiveTemplate(RegOffset).DispObj.Text & ActiveTemplate(RegOffset).UnitsLabel
                                        StringEntry += vbCrLf & "     Time Base:" & vbTab & ActiveTemplate(temp_index).DispObj.Text

                                    Else
                                        ' just dump obj.text
                                        StringEntry += ActiveTemplate(RegOffset).DispObj.Text

                                    End If

                                    ' lookup data buffer value only, no text processing or error checking here
                                ElseIf ActiveTemplate(RegOffset).PrintSource = PRT_SRC.ACT_ARRAY Then
                                    If ActiveTemplate(RegOffset).Name = "Pri MA Disp1" Then
                                        If MVConfig.radCurrentInput.Checked Then
                                            If MeterType_FEET_INCH() Then
                                                ' Feet-inch meters get a Linear function line
                                                ' written straight into PrintStr ahead of the table
                                                ' entry.
                                                PrintStr = PrintStr & vbCrLf & "Function" & vbTab & "Linear" & vbCrLf
                                            End If

                                            ' Each scale row becomes "Input= x, Display= y"
                                            ' followed by a line break and tab, so the rows line
                                            ' up under the value column. The row count is the
                                            ' combo's text read as a number.
                                            For index1 = 0 To CInt(MVConfig.cboNumPriPoints.Text) - 1
                                                StringEntry = StringEntry & "Input= " & MVConfig.dgvPrimaryScale.Rows(index1).Cells(0).Value & ", Display= " & MVConfig.dgvPrimaryScale.Rows(index1).Cells(1).Value & vbCrLf & vbTab
                                            Next

                                        Else

                                            ' Table for the inactive input type: flagged so the
                                            ' final check drops the line.
                                            ErrorFlag = True
                                            'skip
                                        End If

                                    ElseIf ActiveTemplate(RegOffset).Name = "Pri V Disp1" Then
                                        If Not MVConfig.radCurrentInput.Checked Then
                                            If MeterType_FEET_INCH() Then
                                                PrintStr = PrintStr & vbCrLf & "Function" & vbTab & "Linear" & vbCrLf
                                            End If

                                            For index1 = 0 To CInt(MVConfig.cboNumPriPoints.Text) - 1
                                                StringEntry = StringEntry & "Input= " & MVConfig.dgvPriVScale.Rows(index1).Cells(0).Value & ", Display= " & MVConfig.dgvPriVScale.Rows(index1).Cells(1).Value & vbCrLf & vbTab
                                            Next
                                        Else
                                            ErrorFlag = True
                                            'skip
                                        End If

                                    ElseIf ActiveTemplate(RegOffset).Name = "Pri P Disp1" Then

                                        ' The pulse scale is read from the voltage grid.
                                        For index1 = 0 To CInt(MVConfig.cboNumPriPoints.Text) - 1
                                            StringEntry = StringEntry & "Input= " & MVConfig.dgvPriVScale.Rows(index1).Cells(0).Value & ", Display= " & MVConfig.dgvPriVScale.Rows(index1).Cells(1).Value & vbCrLf & vbTab
                                        Next

                                    ElseIf ActiveTemplate(RegOffset).Name = "PV2 MA Disp1" Then

                                        If MVConfig.radCurrentInput.Checked Then
                                            'print function string
                                            If MeterType_FEET_INCH() And MVConfig.radLevelEnb.Checked Then
                                                ' TempStr (blank line or empty) precedes the
                                                ' function line; the RHT function adds diameter,
                                                ' length and the inch/cm choice.
                                                PrintStr = PrintStr & TempStr & "Function" & vbTab & MVConfig.cboFunction.Text & vbCrLf
                                                If MVConfig.cboFunction.Text = "RHT" Then
                                                    PrintStr = PrintStr & "  Diameter" & vbTab & MVConfig.txtDiameter.Text & vbCrLf
                                                    PrintStr = PrintStr & "  Length" & vbTab & MVConfig.txtLength.Text & vbCrLf
                                                    PrintStr = PrintStr & "  Inch / cm" & vbTab
                                                    If Not MVConfig.chkInchCm.Checked Then
                                                        PrintStr = PrintStr & "Inch" & vbCrLf
                                                    Else
                                                        PrintStr = PrintStr & "cm" & vbCrLf
                                                    End If

                                                End If

                                            End If

                                            For index1 = 0 To CInt(MVConfig.cboNumPV2Points.Text) - 1
                                                StringEntry = StringEntry & "Input= " & MVConfig.dgvPV2Scale.Rows(index1).Cells(0).Value & ", Display= " & MVConfig.dgvPV2Scale.Rows(index1).Cells(1).Value & vbCrLf & vbTab
                                            Next

                                        Else

                                            ErrorFlag = True
                                            'skip
                                        End If

                                    ElseIf ActiveTemplate(RegOffset).Name = "PV2 V Disp1" Then

                                        If Not MVConfig.radCurrentInput.Checked Then

                                            'print function string
                                            If MeterType_FEET_INCH() And MVConfig.radLevelEnb.Checked Then
                                                PrintStr = PrintStr & TempStr & "Function" & vbTab & MVConfig.cboFunction.Text & vbCrLf
                                                If MVConfig.cboFunction.Text = "RHT" Then
                                                    PrintStr = PrintStr & "  Diameter" & vbTab & MVConfig.txtDiameter.Text & vbCrLf
                                                    PrintStr = PrintStr & "  Length" & vbTab & MVConfig.txtLength.Text & vbCrLf
                                                    PrintStr = PrintStr & "  Inch / cm" & vbTab
                                                    If Not MVConfig.chkInchCm.Checked Then
                                                        PrintStr = PrintStr & "Inch" & vbCrLf
                                                    Else
                                                        PrintStr = PrintStr & "cm" & vbCrLf
                                                    End If

                                                End If
                                            End If

                                            For index1 = 0 To CInt(MVConfig.cboNumPV2Points.Text) - 1
                                                StringEntry = StringEntry & "Input= " & MVConfig.dgvPV2VScale.Rows(index1).Cells(0).Value & ", Display= " & MVConfig.dgvPV2VScale.Rows(index1).Cells(1).Value & vbCrLf & vbTab
                                            Next
                                        Else
                                            ErrorFlag = True
                                            'skip
                                        End If
                                    ElseIf ActiveTemplate(RegOffset).Name = "CHB MA Disp1" Then

                                        If MVConfig.radCHBCurrentInput.Checked Then
                                            For index1 = 0 To CInt(MVConfig.cboNumCHBPoints.Text) - 1
                                                ' On dual meters channel B's tables live in the PV2
                                                ' grids.
                                                StringEntry = StringEntry & "Input= " & MVConfig.dgvPV2Scale.Rows(index1).Cells(0).Value & ", Display= " & MVConfig.dgvPV2Scale.Rows(index1).Cells(1).Value & vbCrLf & vbTab
                                            Next
                                        Else

                                            ErrorFlag = True
                                            'skip
                                        End If

                                    ElseIf ActiveTemplate(RegOffset).Name = "CHB V Disp1" Then

                                        If Not MVConfig.radCHBCurrentInput.Checked Then

                                            For index1 = 0 To CInt(MVConfig.cboNumCHBPoints.Text) - 1
                                                StringEntry = StringEntry & "Input= " & MVConfig.dgvPV2VScale.Rows(index1).Cells(0).Value & ", Display= " & MVConfig.dgvPV2VScale.Rows(index1).Cells(1).Value & vbCrLf & vbTab
                                            Next
                                        Else
                                            ErrorFlag = True
                                            'skip
                                        End If

                                    ElseIf ActiveTemplate(RegOffset).Name = "CHB P Disp1" Then

                                        For index1 = 0 To CInt(MVConfig.cboNumCHBPoints.Text) - 1
                                            StringEntry = StringEntry & "Input= " & MVConfig.dgvPV2VScale.Rows(index1).Cells(0).Value & ", Display= " & MVConfig.dgvPV2VScale.Rows(index1).Cells(1).Value & vbCrLf & vbTab
                                        Next


                                    ElseIf ActiveTemplate(RegOffset).Name = "Array M1" Then
                                        ' process relay count dependent lists
                                        For index1 = 0 To RelayCount - 1
                                            ' Relay states come from consecutive registers
                                            ' starting at this one, four per line: six relays
                                            ' print "R1=On, R2=Off, R3=Off, R4=On" and then a new
                                            ' tabbed line "R5=Off, R6=Off".
                                            If index1 = 4 Then
                                                StringEntry += vbCrLf + vbTab
                                            End If
                                            If index1 <> 0 And index1 <> 4 Then
                                                StringEntry += ", "
                                            End If
                                            If ActiveData(RegOffset + index1).ByteValue(0) <> 0 Then
                                                StringEntry += "R" + CStr(index1 + 1) + "=On"
                                            Else
                                                StringEntry += "R" + CStr(index1 + 1) + "=Off"
                                            End If
                                        Next

                                    ElseIf ActiveTemplate(RegOffset).Name = "Array D1" Then
                                        ' Digital outputs use the same four-per-line layout.
                                        For index1 = 0 To DigIOCount - 1
                                            If index1 = 4 Then
                                                StringEntry += vbCrLf + vbTab
                                            End If
                                            If index1 <> 0 And index1 <> 4 Then
                                                StringEntry += ", "
                                            End If
                                            If ActiveData(RegOffset + index1).ByteValue(0) <> 0 Then
                                                StringEntry += "DO" + CStr(index1 + 1) + "=On"
                                            Else
                                                StringEntry += "DO" + CStr(index1 + 1) + "=Off"
                                            End If
                                        Next

                                    ElseIf InStr(ActiveTemplate(RegOffset).Name, "Array F") <> 0 Then
                                        index2 = CInt(Mid(ActiveTemplate(RegOffset).Name, 8, 1)) - 1
                                        ' Three function keys are printed, or four when option 2
                                        ' is present.
                                        temp_index = 2
                                        If Meter_Options(2) Then
                                            temp_index = 3
                                        End If

                                        ' Two keys per line: loop index 2 starts a new tabbed
                                        ' line, giving e.g. "k1,     k2" and then "k3,     k4".
                                        For index1 = 0 To temp_index
                                            If index1 = 4 Then
                                                StringEntry += vbCrLf + vbTab
                                            End If
                                            If index1 = 2 Then
                                                StringEntry += vbCrLf + vbTab
                                            ElseIf index1 <> 0 And index1 <> 4 Then
                                                StringEntry += ",     "
                                            End If
                                            StringEntry += cboFKey(index1).Text
                                        Next

                                    ElseIf InStr(ActiveTemplate(RegOffset).Name, "Array I") <> 0 Then
                                        index2 = CInt(Mid(ActiveTemplate(RegOffset).Name, 8, 1)) - 1

                                        For index1 = 0 To DigIOCount - 1

                                            ' Digital inputs print two per line, breaking before
                                            ' entries 2, 4 and 6.
                                            If index1 = 2 Or index1 = 4 Or index1 = 6 Then
                                                StringEntry += vbCrLf + vbTab
                                            End If
                                            If index1 <> 0 And index1 <> 2 And index1 <> 4 And index1 <> 6 Then
                                                StringEntry += ",     "
                                            End If
                                            StringEntry += cboDigIn(index1).Text
                                        Next

                                    ElseIf InStr(ActiveTemplate(RegOffset).Name, "Array O") <> 0 Then
                                        index2 = CInt(Mid(ActiveTemplate(RegOffset).Name, 8, 1)) - 1

                                        For index1 = 0 To DigIOCount - 1
                                            If index1 = 2 Or index1 = 4 Or index1 = 6 Then
                                                StringEntry += vbCrLf + vbTab
                                            End If
                                            If index1 <> 0 And index1 <> 2 And index1 <> 4 And index1 <> 6 Then
                                                StringEntry += ",     "
                                            End If
                                            StringEntry += cboDigOut(index1).Text
                                        Next
                                    ElseIf (ActiveTemplate(RegOffset).Name = "EngUnits Disp" And
                                        Not MeterType_STRAIN()) Or
                                    ActiveTemplate(RegOffset).Name = "CHB EngUnits Disp" Or
                                    ActiveTemplate(RegOffset).Name = "CHC EngUnits Disp" Or
                                    ActiveTemplate(RegOffset).Name = "CHA TotalUnits Disp" Or
                                    ActiveTemplate(RegOffset).Name = "CHA GTotalUnits Disp" Or
                                    ActiveTemplate(RegOffset).Name = "CHB TotalUnits Disp" Or
                                    ActiveTemplate(RegOffset).Name = "CHB GTotalUnits Disp" Then
                                        ' process for special text formating here                   
                                        For index1 = 0 To 5
                                            ' Units text is six characters, one per register, each
                                            ' taken from that register's first byte.
                                            StringEntry += Chr(ActiveData(RegOffset + index1).ByteValue(0))
                                        Next
                                    ElseIf ActiveTemplate(RegOffset).Name = "Units" And
                                    MVConfig.cboUnits.Text = "Custom" Then
                                        ' Custom units come from the text box rather than from the
                                        ' register.
                                        StringEntry += MVConfig.txtEngUnits.Text
                                    Else
                                        StringEntry += ActiveTemplate(RegOffset).DispObj.Text

                                    End If
                                Else
                                    ' decode raw register data by format
                                    Select Case ActiveTemplate(RegOffset).DataFormat
                                        ' The remaining entries are decoded from the register
                                        ' bytes according to the template's data format.
                                        Case DATA_TYPES.DT_UINT, DATA_TYPES.DT_INT, DATA_TYPES.DT_CHAR
                                            If ActiveTemplate(RegOffset).SecProcess = PROC_TYPE.PT_INPUTMODE_DP Then
                                                ' For input-mode registers the second byte selects
                                                ' the printed text: 34 RTD, 35 TC, 128 pulse, 17
                                                ' current, 0 voltage, 64 to 72 strain; any other
                                                ' value adds nothing.
                                                If ActiveData(RegOffset).ByteValue(1) = 34 Then
                                                    StringEntry += "RTD Type " & MVConfig.cboRTDType.Text & " input in " & MVConfig.cboDegC_F.Text
                                                ElseIf ActiveData(RegOffset).ByteValue(1) = 35 Then
                                                    StringEntry += "TC Type " & MVConfig.cboTCType.Text & " input in " & MVConfig.cboDegC_F.Text
                                                ElseIf ActiveData(RegOffset).ByteValue(1) = 128 Then
                                                    StringEntry += "Pulse "
                                                    StringEntry += vbCrLf & "     Totalizer:" & vbTab
                                                    If MVConfig.radTotalEnable.Checked Then
                                                        StringEntry += "Enabled"
                                                    Else
                                                        StringEntry += "Disabled"
                                                    End If
                                                ElseIf ActiveData(RegOffset).ByteValue(1) = 17 Then
                                                    StringEntry += "Current "
                                                    If MeterType_TOTAL() Then
                                                        StringEntry += vbCrLf & "     Totalizer:" & vbTab
                                                        If MVConfig.radTotalEnable.Checked Then
                                                            StringEntry += "Enabled"
                                                        Else
                                                            StringEntry += "Disabled"
                                                        End If
                                                    End If
                                                    ' Totalizer and dual-scale lines are added only when
                                                    ' the meter supports them.
                                                    If MeterType_PV2() Then
                                                        StringEntry += vbCrLf & "Dual-Scale:" & vbTab
                                                        If MVConfig.radLevelEnb.Checked Then
                                                            StringEntry += "Enabled"
                                                        Else
                                                            StringEntry += "Disabled"
                                                        End If
                                                    End If
                                                ElseIf ActiveData(RegOffset).ByteValue(1) = 0 Then
                                                    StringEntry += "Voltage "
                                                    If MeterType_TOTAL() Then
                                                        StringEntry += vbCrLf & "     Totalizer:" & vbTab
                                                        If MVConfig.radTotalEnable.Checked Then
                                                            StringEntry += "Enabled"
                                                        Else
                                                            StringEntry += "Disable"
                                                        End If
                                                    End If
                                                    If MeterType_PV2() Then
                                                        StringEntry += vbCrLf & "Dual-Scale:" & vbTab
                                                        If MVConfig.radLevelEnb.Checked Then
                                                            StringEntry += "Enabled"
                                                        Else
                                                            StringEntry += "Disabled"
                                                        End If
                                                    End If
                                                ElseIf ActiveData(RegOffset).ByteValue(1) >= 64 And ActiveData(RegOffset).ByteValue(1) <= 72 Then
                                                    ' The strain range text depends on the code, taken
                                                    ' in pairs, and on unipolar versus bipolar; code 72
                                                    ' enters this branch but matches no Case, so its
                                                    ' range is left empty.
                                                    StringEntry += "Strain" & vbCrLf & "Range: " & vbTab
                                                    If MVConfig.radUnipolar.Checked Then
                                                        Select Case ActiveData(RegOffset).ByteValue(1)
                                                            Case 64, 65
                                                                StringEntry += "15 mV"
                                                            Case 66, 67
                                                                StringEntry += "30 mV"
                                                            Case 68, 69
                                                                StringEntry += "150 mV"
                                                            Case 70, 71
                                                                StringEntry += "300 mV"
                                                        End Select
                                                    Else
                                                        Select Case ActiveData(RegOffset).ByteValue(1)
                                                            Case 64, 65
                                                                StringEntry += "15 mV"
                                                            Case 66, 67
                                                                StringEntry += "25 mV"
                                                            Case 68, 69
                                                                StringEntry += "150 mV"
                                                            Case 70, 71
                                                                StringEntry += "250 mV"
                                                        End Select
                                                    End If
                                                    StringEntry += vbCrLf & "Ratio:" & vbTab
                                                    If MVConfig.radRatioOn.Checked Then
                                                        StringEntry += "On"
                                                    Else
                                                        StringEntry += "Off"
                                                    End If
                                                    StringEntry += vbCrLf & "Bipolar - Unipolar:" & vbTab
                                                    If MVConfig.radUnipolar.Checked Then
                                                        StringEntry += "Unipolar "
                                                    Else
                                                        StringEntry += "Bipolar "
                                                    End If
                                                    StringEntry += vbCrLf & "Dual-Scale:" & vbTab
                                                    If MVConfig.radLevelEnb.Checked Then
                                                        StringEntry += "Enabled"
                                                    Else
                                                        StringEntry += "Disabled"
                                                    End If
                                                End If

                                            ElseIf InStr(ActiveTemplate(RegOffset).Name, "Inch cm") <> 0 Then
                                                ' First byte 0 means inch; anything else means cm.
                                                If ActiveData(RegOffset).ByteValue(0) = 0 Then
                                                    StringEntry += "Inch"
                                                Else
                                                    StringEntry += "cm"
                                                End If

                                            ElseIf InStr(ActiveTemplate(RegOffset).Name, "TareTypeFlag") <> 0 Then
                                                ' Tare types 0, 1 and 2 are named; other values
                                                ' print nothing.
                                                Select Case ActiveData(RegOffset).ByteValue(0)
                                                    Case 0
                                                        StringEntry += "Off "
                                                    Case 1
                                                        StringEntry += "Capture "
                                                    Case 2
                                                        StringEntry += "Programmed "
                                                End Select

                                            ElseIf InStr(ActiveTemplate(RegOffset).Name, "AutoZeroOnOff") <> 0 Then
                                                Select Case ActiveData(RegOffset).ByteValue(0)
                                                    Case 0
                                                        StringEntry += "Off "
                                                    Case 1
                                                        StringEntry += "On "
                                                End Select

                                            ElseIf ActiveTemplate(RegOffset).Name = "RateDP" And MeterType_TEMP() Then
                                                JumpCount = get_dataframe_index("RateDP")
                                                ' Temperature decimal point: 0 or 6 print "0", 1 or
                                                ' 7 print "1".
                                                Select Case ActiveData(JumpCount).ByteValue(0)
                                                    Case 0, 6
                                                        StringEntry += "0 "
                                                    Case 1, 7
                                                        StringEntry += "1 "
                                                End Select

                                            ElseIf ActiveTemplate(RegOffset).Name = "ManualState" Then
                                                If ActiveData(RegOffset).ByteValue(0) <> 0 Then
                                                    StringEntry += "Manual "
                                                Else
                                                    StringEntry += "Auto "
                                                End If

                                            ElseIf ActiveTemplate(RegOffset).Name = "TotalUpDown" Or
                                                ActiveTemplate(RegOffset).Name = "GTotalUpDown" Or
                                                ActiveTemplate(RegOffset).Name = "CHB TotalUpDown" Or
                                                ActiveTemplate(RegOffset).Name = "CHB GTotalUpDown" Then
                                                If ActiveData(RegOffset).ByteValue(0) <> 0 Then
                                                    StringEntry += "Count Down"
                                                Else
                                                    StringEntry += "Count Up"
                                                End If

                                            ElseIf InStr(ActiveTemplate(RegOffset).Name, "Array R") <> 0 Then
                                                ' The eighth character of names like "Array R3 Mode"
                                                ' is the relay number, giving index 2; relays at or
                                                ' above RelayCount are dropped.
                                                index2 = CInt(Mid(ActiveTemplate(RegOffset).Name, 8, 1)) - 1
                                                If index2 < RelayCount Then
                                                    If InStr(ActiveTemplate(RegOffset).Name, "Mode") <> 0 Then
                                                        If Not MeterType_STRAIN() And Not MeterType_TEMP() Then
                                                            StringEntry += "Assign= " & cboRelAssign(index2).Text & ", "
                                                        End If
                                                        StringEntry += "Action= " & cboRelAction(index2).Text & vbCrLf & vbTab
                                                        If radFSOn(index2).Checked Then
                                                            StringEntry += "Fail Safe= On "
                                                        Else
                                                            StringEntry += "Fail Safe= Off"
                                                        End If
                                                        StringEntry += ", Break Input= " & cboInBreak(index2).Text
                                                        ' Preclose is shown on batch meters for every relay
                                                        ' except the first.
                                                        If index2 <> 0 And MeterType_BATCH() Then
                                                            If radPCOn(index2).Checked Then
                                                                StringEntry += ", Preclose= On   "
                                                                JumpCount = get_dataframe_index("Preclose R2") - 1
                                                            Else
                                                                StringEntry += ", Preclose= Off"
                                                            End If
                                                        End If
                                                    ElseIf InStr(ActiveTemplate(RegOffset).Name, "OnDelay") <> 0 Then
                                                        StringEntry += txtOnDelay(index2).Text
                                                    ElseIf InStr(ActiveTemplate(RegOffset).Name, "OffDelay") <> 0 Then
                                                        StringEntry += txtOffDelay(index2).Text
                                                    End If
                                                Else
                                                    ErrorFlag = True
                                                End If

                                            ElseIf ActiveTemplate(RegOffset).Name = "FilterValue" Then
                                                If MeterType_PULSE() Then
                                                    If MVConfig.radHighSpeed.Checked Then
                                                        StringEntry += "High Speed"
                                                    Else
                                                        StringEntry += MVConfig.txtFilterValue.Text
                                                    End If
                                                Else
                                                    StringEntry += MVConfig.txtFilterValue.Text
                                                End If

                                            ElseIf ActiveTemplate(RegOffset).Name = "CHB FilterValue" Then
                                                If MeterType_PULSE() Then
                                                    If MVConfig.radCHBHighSpeed.Checked Then
                                                        StringEntry += "High Speed"
                                                    Else
                                                        StringEntry += MVConfig.txtCHBFilterValue.Text
                                                    End If
                                                Else
                                                    StringEntry += MVConfig.txtCHBFilterValue.Text
                                                End If

                                            Else
                                                ' Default integer decode reads the first two bytes
                                                ' as a signed Int16 in machine byte order; bytes 44
                                                ' and 1 print "300 ".
                                                StringEntry += CStr(BitConverter.ToInt16(ActiveData(RegOffset).ByteValue, 0)) & " "
                                            End If

                                        Case DATA_TYPES.DT_FLOAT
                                            If InStr(ActiveTemplate(RegOffset).Name, "Array R") <> 0 Then
                                                index2 = CInt(Mid(ActiveTemplate(RegOffset).Name, 8, 1)) - 1
                                                If index2 < RelayCount Then
                                                    ' ResetP is tested before SetP because "ResetP" also
                                                    ' contains "SetP".
                                                    If InStr(ActiveTemplate(RegOffset).Name, "ResetP") <> 0 Then
                                                        StringEntry += txtResetPoint(index2).Text
                                                    ElseIf InStr(ActiveTemplate(RegOffset).Name, "SetP") <> 0 Then
                                                        StringEntry += txtSetPoint(index2).Text
                                                    ElseIf InStr(ActiveTemplate(RegOffset).Name, "Sample") <> 0 Then
                                                        StringEntry += txtSample(index2).Text
                                                    End If
                                                Else
                                                    ErrorFlag = True
                                                End If
                                            ElseIf InStr(ActiveTemplate(RegOffset).Name, "Preclose R") <> 0 Then
                                                ' The eleventh character of "Preclose R2" is the
                                                ' relay number, giving index 1.
                                                index2 = CInt(Mid(ActiveTemplate(RegOffset).Name, 11, 1)) - 1
                                                If index2 < RelayCount Then
                                                    StringEntry += txtRelPrec(index2).Text
                                                Else
                                                    ErrorFlag = True
                                                End If
                                            Else
                                                ' Other floats print their four bytes read as a
                                                ' Single.
                                                StringEntry += CStr(BitConverter.ToSingle(ActiveData(RegOffset).ByteValue, 0)) & " "
                                            End If
                                    End Select

                                End If
                                '-----------------------------------------------------------------------------
                                TypeStr = ""
                                'load options if any here
                                If (ActiveTemplate(RegOffset).Name = "RateDP" And
                                    MeterType_TEMP()) Then
                                    ' Label selection: the first matching test wins, so HVI labels
                                    ' take precedence over the general dual ones, and dual ones
                                    ' over feet-inch.
                                    TypeStr = "Decimal Point:"

                                    ' toggle checks here for options
                                ElseIf ActiveTemplate(RegOffset).Name = "RateDP" And
                                    (MeterType_PV() Or MeterType_STRAIN()) Then
                                    TypeStr = "PV1 Decimal Point:"
                                ElseIf (ActiveTemplate(RegOffset).Name = "RateDP" And
                                    MVConfig.radLevelEnb.Checked And
                                    MeterType_PV2()) Then
                                    TypeStr = "PV1 Decimal Point:"
                                ElseIf ActiveTemplate(RegOffset).Name = "Pri MA Disp1" And
                                    MeterType_DUAL_HVI() Then
                                    TypeStr = "Ch-A Amps Scale:"
                                ElseIf ActiveTemplate(RegOffset).Name = "CHB V Disp1" And
                                    MeterType_DUAL_HVI() Then
                                    TypeStr = "Ch-V Volts Scale:"
                                ElseIf ActiveTemplate(RegOffset).Name = "Pri MA Disp1" And
                                        MeterType_DUAL() Then
                                    If PrintChan Then
                                        ' Inside a channel section the label gets a five-space
                                        ' indent before its text.
                                        TypeStr = "     "
                                    End If
                                    TypeStr = TypeStr & "Ch. A Rate mA Scale:"
                                ElseIf ActiveTemplate(RegOffset).Name = "Pri V Disp1" And
                                   MeterType_DUAL() Then
                                    If PrintChan Then
                                        TypeStr = "     "
                                    End If
                                    TypeStr = TypeStr & "Ch. A Rate V Scale:"
                                ElseIf ActiveTemplate(RegOffset).Name = "Pri MA Disp1" And
                                    MeterType_FEET_INCH() Then
                                    TypeStr = "PV mA Scale:"
                                ElseIf ActiveTemplate(RegOffset).Name = "Pri V Disp1" And
                                    MeterType_FEET_INCH() Then
                                    TypeStr = "PV V Scale:"
                                ElseIf ActiveTemplate(RegOffset).Name = "Pri P Disp1" And
                                    MeterType_DUAL() Then
                                    If PrintChan Then
                                        TypeStr = "     "
                                    End If
                                    TypeStr = TypeStr & "Ch. A Pulse Scale:"
                                ElseIf ActiveTemplate(RegOffset).Name = "KFactor" And
                        (MeterType_DUAL()) Then
                                    If PrintChan Then
                                        TypeStr = "     "
                                    End If
                                    TypeStr = TypeStr & "Ch. A K-Factor:"

                                    ' Totalizer options 
                                    ' toggle checks here for options
                                ElseIf (ActiveTemplate(RegOffset).Name = "EngUnits Disp" And
                                    MeterType_TOTAL()) Then
                                    If PrintChan Then
                                        TypeStr = "     "
                                    End If
                                    TypeStr = TypeStr & "Rate Units:"
                                ElseIf (ActiveTemplate(RegOffset).Name = "CHB EngUnits Disp" And
                                    MeterType_TOTAL()) Then
                                    If PrintChan Then
                                        TypeStr = "     "
                                    End If
                                    TypeStr = TypeStr & "Rate Units:"

                                Else
                                    If PrintChan Then
                                        TypeStr = "     "
                                    End If

                                    ' The default label is the template's PrintLabel plus a colon.
                                    TypeStr = TypeStr & ActiveTemplate(RegOffset).PrintLabel & ":"

                                End If

                                '------------------------------------------------------------------------
                                'add label to config print string

                                ' Load in the UnitsLabel string
                                If ActiveTemplate(RegOffset).UnitsLabel = "get" Then
                                    ' "get" defers the units to print time: the temperature unit,
                                    ' Hz for pulse, or on HVI meters the analog output source or
                                    ' relay units.
                                    If MeterType_TEMP() Then
                                        UnitsStr = " " + MVConfig.cboDegC_F.Text
                                    ElseIf MeterType_PULSE() Then
                                        UnitsStr = " Hz"
                                    ElseIf MeterType_DUAL_HVI() Then
                                        ' The CH2 and CH3 names are tested before the plain
                                        ' AoutDisplay name, which both of them contain.
                                        If ActiveTemplate(RegOffset).Name.Contains("CH2 AoutDisplay") Then
                                            UnitsStr = get_HVI_AOut_units(MVConfig.cboCH2AoutSource.Text)
                                        ElseIf ActiveTemplate(RegOffset).Name.Contains("CH3 AoutDisplay") Then
                                            UnitsStr = get_HVI_AOut_units(MVConfig.cboCH3AoutSource.Text)
                                        ElseIf ActiveTemplate(RegOffset).Name.Contains("AoutDisplay") Then
                                            UnitsStr = get_HVI_AOut_units(MVConfig.cboAoutSource.Text)
                                        ElseIf (ActiveTemplate(RegOffset).Name.Contains("SetP") Or
                                        ActiveTemplate(RegOffset).Name.Contains("ResetP")) Then
                                            UnitsStr = get_HVI_relay_units(RegOffset)
                                        End If

                                    ElseIf (ActiveTemplate(RegOffset).Name.Contains("AoutDisplay") Or
                                        ActiveTemplate(RegOffset).Name.Contains("SetP") Or
                                        ActiveTemplate(RegOffset).Name.Contains("ResetP")) Then
                                        UnitsStr = ""

                                    End If
                                ElseIf (ActiveTemplate(RegOffset).Name = "GTotalResetDelay" And
                                        MeterType_DUAL()) Then
                                    ' Get time base units for printout
                                    PrintTemp = "TotalTimeBase"
                                    temp_index = get_dataframe_index(PrintTemp)

                                    ' On dual meters the reset delay takes the TotalTimeBase
                                    ' units, matching the time base line added earlier.
                                    UnitsStr = ActiveTemplate(temp_index).UnitsLabel

                                Else

                                    If Not MeterType_DUAL_HVI() Then
                                        UnitsStr = ActiveTemplate(RegOffset).UnitsLabel
                                    Else

                                        ' HVI meters show " A" where the template says mA.
                                        If ActiveTemplate(RegOffset).UnitsLabel = "mA" Then
                                            UnitsStr = " A"
                                        Else
                                            UnitsStr = ActiveTemplate(RegOffset).UnitsLabel

                                        End If
                                    End If

                                End If

                                ' Line layout: optional blank line, label, tab, value, units.
                                PrintString = TempStr & TypeStr & vbTab & StringEntry & UnitsStr & vbCrLf
                                ' ErrorFlag is checked again because formatting can set it, e.g.
                                ' for a table of the inactive input type or a relay beyond
                                ' RelayCount.
                                If Not ErrorFlag Then
                                    PrintStr = PrintStr & PrintString
                                End If
                            End If
                        End If
                    End If
                End If

            End If

        Next index

        'start a print job
        Try

            ' Printing happens only if the user confirms the dialog, and PrintStr is already
            ' complete by then.
            If MVConfig.PrintDialogMVConfig.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                MVConfig.PrintMVConfig.Print()

                MVConfig.txtConfigStatus.Text = "Print complete"
            End If

        Catch ex As Exception

            ' Any exception from the dialog or from Print shows this fixed message.
            MVConfig.txtConfigStatus.Text = "Print file currently open - Close file and try again"

        End Try

    End Sub

End Module
