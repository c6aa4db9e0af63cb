Option Compare Text

''' <summary>
''' Option Compare Text makes every = and &lt;&gt; between strings in this file, and InStr calls
''' that give no compare method, ignore case. So "batch total" matches "Batch Total".
''' String.Contains is a .NET method, so it stays case-sensitive; for string items the
''' Items(j).Contains tests below are case-sensitive.
''' </summary>
Module MVUtilities_2

  '********************************************************************
  'Name:    relay_batch_enables
  'Written: 11/04/13
  'Purpose: control access to preclose enable checkbox
  '     by radio buttons, update main, small, Custom Monitor,
  '     and FKey global combo boxes with Set or Preset
  'Calls:
  'Called:  timPollDelay_Tick during startup
  '     cboRelAssign_SelectedIndexChanged
  '     cboBatch_SelectedIndexChanged
  '     cboOpCodeIn_SelectedIndexChanged
  'Inputs:  none
  'Output:  enable/ disable preclose control
  'Updates (21)change update in cboRelAssign_SelectedIndexChanged to not change indexes
  'Updates (563)  add lock to prevent recursive call to the function, add index change check
  '          to allow user batch selection
  'Updates (606) change load main, small, and custom monitor preset enable to not
  '          chane index, use load from cboRelAssign_SelectedIndexChanged
  'Updates (3062) new function based on old function relay_batch_enables
  '********************************************************************
  Public Sub relay_batch_enables()
    ' Relay labels are grouped 13 per relay, so relay i uses lblRelays(i*13) to lblRelays(i*13 +
    ' 12). For relay 3 (i = 2) that is 26 to 38, and +4 is label 30.
    Dim i, j, k As Integer
    ' On non-batch meters nothing is changed, and set_non_batch is not called either.
    If MeterType_BATCH() Then      'only run this if current meter allows batch
      For i = 0 To 7
        If cboRelAssign(i).Text = "Batch Total" Then
          cboRelAction(i).Enabled = False      'disable On/Off action selection
          lblRelays((i * 13) + 5).Visible = False
          txtResetPoint(i).Visible = False
          txtResetPoint(i).Enabled = False
          lblRelays((i * 13) + 2).Visible = False
          lblRelays((i * 13) + 3).Visible = False
          txtSample(i).Visible = False
          txtSample(i).Enabled = False
          lblRelays((i * 13) + 4).Text = "Preset " & (i + 1).ToString
          ' With preclose on, the preclose value is editable and the set point is locked; with
          ' preclose off it is the other way round.
          If radPCOn(i).Checked Then
            txtSetPoint(i).Enabled = False
            txtRelPrec(i).Enabled = True
          Else
            txtSetPoint(i).Enabled = True
            txtRelPrec(i).Enabled = False
          End If
          'update main display combo box, change relay SP to preset
          For j = 0 To (MVConfig.cboMainDisplay.Items.Count - 1)
            ' Only the first matching item is renamed. Once renamed it no longer contains "Relay
            ' n", so calling this again changes nothing.
            If MVConfig.cboMainDisplay.Items(j).Contains("Relay " & (i + 1).ToString) Then
              MVConfig.cboMainDisplay.Items(j) = "Preset " & (i + 1).ToString
              Exit For                              'only one entry for each relay SP
            End If
          Next
          'update small display combo box, change relay SP to preset
          For j = 0 To (MVConfig.cboSmallDisplay.Items.Count - 1)
            If MVConfig.cboSmallDisplay.Items(j).Contains("Relay " & (i + 1).ToString) Then
              MVConfig.cboSmallDisplay.Items(j) = "Preset " & (i + 1).ToString
              Exit For                              'only one entry for each relay SP
            End If
          Next
          'update Custom Monitor combo boxes, change relay SP to preset
          For j = 0 To (MVCustomMon.cboMonItem_1.Items.Count - 1)
            If MVCustomMon.cboMonItem_1.Items(j).Contains("Relay " & (i + 1).ToString) Then
              MVCustomMon.cboMonItem_1.Items(j) = "Preset " & (i + 1).ToString
              Exit For                              'only one entry for each relay SP
            End If
          Next
          For j = 0 To (MVCustomMon.cboMonItem_2.Items.Count - 1)
            If MVCustomMon.cboMonItem_2.Items(j).Contains("Relay " & (i + 1).ToString) Then
              MVCustomMon.cboMonItem_2.Items(j) = "Preset " & (i + 1).ToString
              Exit For                              'only one entry for each relay SP
            End If
          Next
          For j = 0 To (MVCustomMon.cboMonItem_3.Items.Count - 1)
            If MVCustomMon.cboMonItem_3.Items(j).Contains("Relay " & (i + 1).ToString) Then
              MVCustomMon.cboMonItem_3.Items(j) = "Preset " & (i + 1).ToString
              Exit For                              'only one entry for each relay SP
            End If
          Next
          ' The F-key and digital input lists use "Set n", not "Relay n". set_non_batch must write
          ' back exactly these forms so the two routines can swap the names back and forth.
          For k = 0 To 3
            For j = 0 To (cboFKey(k).Items.Count - 1)
              If cboFKey(k).Items(j).Contains("Set " & (i + 1).ToString) Then
                cboFKey(k).Items(j) = "Preset " & (i + 1).ToString
                Exit For                              'only one entry for each relay SP
              End If
            Next
          Next
          For k = 0 To (DigIOCount - 1)
            For j = 0 To (cboDigIn(k).Items.Count - 1)
              If cboDigIn(k).Items(j).Contains("Set " & (i + 1).ToString) Then
                cboDigIn(k).Items(j) = "Preset " & (i + 1).ToString
                Exit For
              End If
            Next
          Next
        Else
          set_non_batch(i)
        End If
      Next
    End If
  End Sub

  '********************************************************************
  'Name:    set_non_batch
  'Written: 07/02/17
  'Purpose: set relay control that is not for SoftPLC or batch totalizing application
  '     by radio buttons, update main and small combo boxes with Set or Preset
  'Calls:
  'Called:  relay_batch_enables
  '     cboRelAssign_SelectedIndexChanged
  '     cboBatch_SelectedIndexChanged
  '     cboOpCodeIn_SelectedIndexChanged
  'Inputs:  none
  'Output:  enable/ disable preclose control
  'Updates: none
  '********************************************************************
  Public Sub set_non_batch(ByVal locIndex As Integer)
    Dim j, k As Integer

    cboRelAction(locIndex).Enabled = True      'enable On/Off action selection
    lblRelays((locIndex * 13) + 5).Visible = True
    txtResetPoint(locIndex).Visible = True
    txtResetPoint(locIndex).Enabled = True
    lblRelays((locIndex * 13) + 2).Visible = True
    lblRelays((locIndex * 13) + 3).Visible = True
    txtSample(locIndex).Visible = True
    txtSample(locIndex).Enabled = True
    lblRelays((locIndex * 13) + 4).Text = "Set Point"
    txtSetPoint(locIndex).Enabled = True
    txtRelPrec(locIndex).Enabled = True

    'update main display combo box, change preset to relay SP
    For j = 0 To (MVConfig.cboMainDisplay.Items.Count - 1)
      If MVConfig.cboMainDisplay.Items(j).Contains("Preset " & (locIndex + 1).ToString) Then
        ' The restored text must still contain the "Relay n" searched for in relay_batch_enables,
        ' or the next batch switch will not find the item.
        MVConfig.cboMainDisplay.Items(j) = "Relay " & (locIndex + 1).ToString & " SP"
        Exit For                              'only one entry for each relay SP
      End If
    Next
    'update small display combo box, change preset to relay SP
    For j = 0 To (MVConfig.cboSmallDisplay.Items.Count - 1)
      If MVConfig.cboSmallDisplay.Items(j).Contains("Preset " & (locIndex + 1).ToString) Then
        MVConfig.cboSmallDisplay.Items(j) = "Relay " & (locIndex + 1).ToString & " SP"
        Exit For                              'only one entry for each relay SP
      End If
    Next
    'update Custom Monitor combo boxes, change preset to relay SP
    For j = 0 To (MVCustomMon.cboMonItem_1.Items.Count - 1)
      If MVCustomMon.cboMonItem_1.Items(j).Contains("Preset " & (locIndex + 1).ToString) Then
        MVCustomMon.cboMonItem_1.Items(j) = "Relay " & (locIndex + 1).ToString & " SP"
        Exit For                              'only one entry for each relay SP
      End If
    Next
    For j = 0 To (MVCustomMon.cboMonItem_2.Items.Count - 1)
      If MVCustomMon.cboMonItem_2.Items(j).Contains("Preset " & (locIndex + 1).ToString) Then
        MVCustomMon.cboMonItem_2.Items(j) = "Relay " & (locIndex + 1).ToString & " SP"
        Exit For                              'only one entry for each relay SP
      End If
    Next
    For j = 0 To (MVCustomMon.cboMonItem_3.Items.Count - 1)
      If MVCustomMon.cboMonItem_3.Items(j).Contains("Preset " & (locIndex + 1).ToString) Then
        MVCustomMon.cboMonItem_3.Items(j) = "Relay " & (locIndex + 1).ToString & " SP"
        Exit For                              'only one entry for each relay SP
      End If
    Next
    For k = 0 To 3
      For j = 0 To (cboFKey(k).Items.Count - 1)
        If cboFKey(k).Items(j).Contains("Preset " & (locIndex + 1).ToString) Then
          ' The F-key and digital input lists go back to "Set n", which is the text
          ' relay_batch_enables searches for.
          cboFKey(k).Items(j) = "Set " & (locIndex + 1).ToString
          Exit For                              'only one entry for each relay SP
        End If
      Next
    Next
    For k = 0 To (DigIOCount - 1)
      For j = 0 To (cboDigIn(k).Items.Count - 1)
        If cboDigIn(k).Items(j).Contains("Preset " & (locIndex + 1).ToString) Then
          cboDigIn(k).Items(j) = "Set " & (locIndex + 1).ToString
          Exit For
        End If
      Next
    Next

  End Sub

  '********************************************************************
  'Name:    init_batch_options
  'Written: 05/23/11
  'Purpose: enable batch options
  'Calls:
  'Called:  timPollDelay_Tick during startup
  '     cboRelAssign_SelectedIndexChanged
  '     cboBatch_SelectedIndexChanged
  '     cboOpCodeIn_SelectedIndexChanged
  'Inputs:  none
  'Output:  enable/ disable preclose control
  'Updates:  (208) change preclose relay to 0.0
  '     Add clearing register 1 MODE and REG to Grand total
  'Updates (534) rework to only update info if both relays are batch totalizer
  '        Invoke get_dataframe_index(ref sReqString) to get data index
  'Updates (563) change set/clear of ValueType to byte, not WORD
  '********************************************************************
  Public Function init_batch_options()
    ' This always returns an empty string.
    init_batch_options = ""

    If MeterType_BATCH() Then
      Dim j As Integer
      Dim R1ModeIndex As Integer
      Dim R2PrecloseIndex As Integer
      Dim PrecloseString As String

      ' The index starts at relay 2's mode and preclose entries because the loop starts at relay
      ' index 1. Mode entries are 6 apart and preclose entries 1 apart, which is why the two
      ' indexes advance differently at the end of each pass.
      R1ModeIndex = get_dataframe_index("Array R2 Mode")
      R2PrecloseIndex = get_dataframe_index("Preclose R2")

      For i As Integer = 1 To 7   'skip first relay
        ' Each relay is first reset to preclose off and disabled, then re-enabled below only when
        ' it qualifies. A relay that stops qualifying therefore loses its preclose state.
        lblRelays((i * 13) + 12).Enabled = False       'disable preclose control label
        radPCOff(i).Checked = True
        panPreclose(i).Enabled = False        'disable preclose control

        ' Preclose is offered only on a Batch Total relay whose previous relay is also Batch
        ' Total. Relay 1 never gets it.
        If (cboRelAssign(i).Text = "Batch Total") And (cboRelAssign(i - 1).Text = "Batch Total") Then
          'enable preclose on relay i
          lblRelays((i * 13) + 12).Enabled = True
          panPreclose(i).Enabled = True

          'load preclose flag status
          If (ActiveData(R1ModeIndex).ByteValue(0) And &H40) <> 0 Then
            radPCOn(i).Checked = True
            txtRelPrec(i).Text = ActiveData(R2PrecloseIndex).StrValue
          End If
        Else            'clear out all entries
          txtRelPrec(i).Text = 0
          ' &HBF is Not &H40, so only the preclose flag bit tested above is cleared and the other
          ' mode bits are kept.
          ActiveData(R1ModeIndex).ByteValue(0) = ActiveData(R1ModeIndex).ByteValue(0) And &HBF    'clear preclose control bit
          ActiveData(R2PrecloseIndex).StrValue = "0.0"           'clear values
          ActiveData(R2PrecloseIndex).ByteValue = System.BitConverter.GetBytes(0.0)
        End If

        'move to next relay
        R1ModeIndex += 6
        R2PrecloseIndex += 1
      Next

      ' The order matters. The relay labels and combos are updated first, then the preset index is
      ' recalculated from ActiveData, then it is used below.
      relay_batch_enables() 'enable/ disable batch buttons
      calc_preset_close_index()     'calculate the index of the batch preset and close items
      ' A PresetIndex of 0 means no preset relay was found (see calc_preset_close_index).
      If MVMonitor.PresetIndex Then
        PrecloseString = "Array R1 SetP"                                  'get index to Relay 1 preset
        j = get_dataframe_index(PrecloseString)
        ' This turns the preset's set-point index into a relay number from the 6-entry relay
        ' stride. A preset 12 entries after "Array R1 SetP" gives relay index 2.
        j = (get_dataframe_index(MVMonitor.PresetName) - j) / 6 'calculate index to preset
        PrecloseString = fix_DP_from_data(MVMonitor.PresetIndex)
        txtSetPoint(j).Text = PrecloseString
        MVMonitor.txtMonPreset.Text = PrecloseString

        MVMonitor.txtMonPreCls.Text = ActiveData(MVMonitor.PrecloseIndex).StrValue
      End If
    End If
  End Function      'init_batch_options
  '********************************************************************
  'Name:    calc_preset_close_index
  'Written: 03/26/11
  'Purpose: calculates the index of the batch preset and preclose data items
  'Calls:
  'Called:
  'Inputs:  none
  'Output:  the index of the preset and preclose data items in globals
  'Notes:   It is assumed that Relay 1 cannot be a batch totalizer
  'Updates:  (273) check second cycle is totalizer before going to preclose
  '     changed get_dataframe_index() to global loaction, removed call
  'Updates (563) set index, clear for error conditions
  '********************************************************************
  Public Sub calc_preset_close_index()
    Dim i As Integer
    Dim sReqString As String
    Dim j As Integer

    ' Both indexes stay 0 when no totalizer relay is found, and callers treat 0 as "not found".
    MVMonitor.PresetIndex = 0       'set for error condition
    MVMonitor.PrecloseIndex = 0
    sReqString = "Array R1 Mode"
    j = get_dataframe_index(sReqString)  'get relay 1 mode index

    For i = 0 To 7
      ' The first relay with mode bit 0 set is the preset relay, and its set point is at mode + 1.
      If (ActiveData(j).ByteValue(0) And &H1) <> 0 Then    'see if totalizer
        MVMonitor.PresetIndex = j + 1                      'got set point index
        MVMonitor.PresetName = ActiveTemplate(j + 1).Name
        Exit For        'exit if set point found
      End If
      j = j + 6     'point to next relay mode
    Next

    ' This moves past the preset relay. If no preset was found, i is 8 after the first loop and
    ' the second loop does not run.
    j += 6      'point to next relay mode after the preset relay
    'at this point data index can only be 2 or larger
    For i = (i + 1) To 7
      If (ActiveData(j).ByteValue(0) And &H1) <> 0 Then    'see if totalizer
        sReqString = "Preclose R2"
        j = get_dataframe_index(sReqString)  'get preclose index adress

        ' Relay index i (zero-based) maps to "Preclose R2" + i − 1, so i = 1 is Preclose R2 and i
        ' = 2 is the entry after it.
        j = j + i - 1                                        'find preclose index
        MVMonitor.PrecloseIndex = j                      'got preclose index
        MVMonitor.PrecloseName = ActiveTemplate(j).Name
        Exit For        'exit if preclose found
      End If
      j = j + 6     'point to next relay mode
    Next
  End Sub     'calc_preset_close_index

  '********************************************************************
  'Name:    is_batch_ops
  'Written: 04/09/11
  'Purpose: determines if this device will do batch operations (send it, monitor batch info, etc.)
  'Calls:
  'Called:  cmdShowBatch_Click
  'Inputs:  ActiveData
  'Output:  true if batch ops, false if not
  'Notes:   It is assumed that Relay 1 cannot be a batch totalizer
  'Updates: (273)
  '********************************************************************
  Public Function is_batch_ops() As Boolean
    Dim i As Integer
    Dim j As Integer
    Dim sReqString As String

    is_batch_ops = False
    sReqString = "TotalMode"      'see if totalizer running
    j = get_dataframe_index(sReqString)
    ' The low two bits of TotalMode non-zero mean the totalizer is running. Batch operation also
    ' needs start and stop both assigned.
    If (ActiveData(j).ByteValue(0) And 3) <> 0 Then
      'if totalizer running see, see if we can start/ stop it
      If check_start_stop() Then
        sReqString = "Array R1 Mode"  'get relay mode address
        j = get_dataframe_index(sReqString)

        ' The loop counter only limits the scan to seven relays. The mode index starts at relay 1
        ' and steps 6 entries each pass.
        For i = 1 To 7
          ' Only mode value 1 in the low two bits counts here; 3 does not.
          If (ActiveData(j).ByteValue(0) And 3) = 1 Then           'if first totalizer cycle
            is_batch_ops = True
            Exit For
          End If
          j += 6      'point to next relay mode
        Next
      End If
    End If
  End Function    'is_batch_ops

  '********************************************************************
  'Name:    check_start_stop
  'Written: 04/09/11
  'Purpose: determines if we can start and stop the totalizer
  'Calls:
  'Called:  is_batch_ops
  'Inputs:  cboFKey, cboDigIn
  'Output:  true if start/sop is available, false if not
  'Notes:
  'Updates:
  ' (1031) add digital input
  '********************************************************************
  Public Function check_start_stop() As Boolean
    ' Bit 1 records a Start assignment and bit 2 a Stop assignment, on any F-key or digital input.
    ' "Start/Stop" sets both bits. Example: F-key "Start" plus digital input "Stop" gives 3
    ' (True), while Start alone gives 1 (False).
    Dim i As Integer
    Dim j As Integer = 0    'make shure exception does not unassigned value

    'set flag bits of start and stop config
    Try
      For i = 0 To 3
        If cboFKey(i).Text = "Start" Then
          j = j Or 1
          Exit For
        End If
      Next
      For i = 0 To (DigIOCount - 1)
        If cboDigIn(i).Text = "Start" Then
          j = j Or 1
          Exit For
        End If
      Next
      For i = 0 To 3
        If cboFKey(i).Text = "Stop" Then
          j = j Or 2
          Exit For
        End If
      Next
      For i = 0 To (DigIOCount - 1)
        If cboDigIn(i).Text = "Stop" Then
          j = j Or 2
          Exit For
        End If
      Next
      For i = 0 To 3
        If cboFKey(i).Text = "Start/Stop" Then
          j = 3
          Exit For
        End If
      Next
      For i = 0 To (DigIOCount - 1)
        If cboDigIn(i).Text = "Start/Stop" Then
          j = 3
          Exit For
        End If
      Next
    Catch ex As Exception
      ' When any combo access throws, start/stop is treated as available.
      j = 3
    End Try

    If j = 3 Then
      Return True
    Else
      Return False
    End If

  End Function    'check_start_stop

  '********************************************************************
  'Name:    set_alarm_status 
  'Written: 09/09/15
  'Purpose: set alarm good/bad status 
  'Updates: 
  'Called:
  'Inputs: 
  'Output:  
  'Notes: 
  'Updates:
  '********************************************************************
  Public Sub set_alarm_status(ByVal worki As Integer)

    ' Bit j of worki drives relay j's panel, red when set and green when clear. Example: worki = 5
    ' turns relays 1 and 3 red.
    Dim j As Integer
    Dim tMask As Integer = 1

    For j = 0 To (RelayCount - 1)
      If ((worki And tMask) <> 0) Then
        panRelayStatus(j).BackColor = Color.Red
      Else
        panRelayStatus(j).BackColor = Color.Green
      End If
      tMask = tMask * 2
    Next

  End Sub     'set_alarm_status

  '********************************************************************
  'Name:    find_cell_index
  'Written: 04/26/13
  'Purpose: find the ActiveData index for a IO table cell
  'Updates: 
  'Called:
  'Inputs: locRow and locCol of calling cell based on up/down and up2/down2 in registers
  'Output:  
  'Notes: Only for use with non-temperature meters
  'Updates:
  '********************************************************************
  Public Function find_cell_index(ByVal PV2Flag As Boolean, ByVal locRow As Integer, ByVal locCol As Integer) As Integer
    Dim sReqString As String

    ' On temperature meters nothing is assigned, so the function returns 0.
    If Not MeterType_TEMP() Then      'only for non tempiture monitors
      'offset so we read columns up and rows to the acending order
      If locCol = 0 Then
        locCol = 1
      Else
        locCol = 0
      End If

      ' On non-dual meters the PV2 tables use a column stride of 8, which matches the PV2
      ' MaxOffset in init_scales. Dual meters use the 32-entry CHB tables. The non-dual branch
      ' chooses mA or V from radCurrentInput, not from radCHBCurrentInput.
      If PV2Flag Then   'look for chb scale output index
        If Not MeterType_DUAL() Then
          If MVConfig.radCurrentInput.Checked Then
            sReqString = "PV2 MA Disp1"
          Else                  'voltage input
            sReqString = "PV2 V Disp1"
          End If
          find_cell_index = get_dataframe_index(sReqString) + locRow + (locCol * 8)
        ElseIf MeterType_PULSE() Then      'add/subtract EU
          sReqString = "CHB P Disp1"     'only scale
          find_cell_index = get_dataframe_index(sReqString) + locRow + (locCol * 32)
        ElseIf MVConfig.radCHBCurrentInput.Checked Then
          sReqString = "CHB MA Disp1"
          find_cell_index = get_dataframe_index(sReqString) + locRow + (locCol * 32)
        Else        'voltage input
          sReqString = "CHB V Disp1"
          find_cell_index = get_dataframe_index(sReqString) + locRow + (locCol * 32)
        End If
      Else
        If MeterType_PULSE() Then      'add/subtract EU
          sReqString = "Pri P Disp1"     'only scale
          find_cell_index = get_dataframe_index(sReqString) + locRow + (locCol * 32)
        Else
          If MVConfig.radCurrentInput.Checked Then
            sReqString = "Pri MA Disp1"
            find_cell_index = get_dataframe_index(sReqString) + locRow + (locCol * 32)
          Else        'voltage input
            sReqString = "Pri V Disp1"
            find_cell_index = get_dataframe_index(sReqString) + locRow + (locCol * 32)
          End If
        End If
      End If
    End If

  End Function    'find_cell_index

  '********************************************************************
  'Name:    init_scales
  'Written: 03/19/10
  'Purpose: manage display for the PV and Rate scale and remote display scale
  '         values in the meter
  'Calls:  update_EU(locType, dgvPrimaryScale.Rows(index).Cells(index).Value)
  'Called: MVConfig.cboVTableMode_SelectedIndexChanged
  '     MVConfig_FormLoad
  '     MVConfig.cboPV2IO_SelectedIndexChanged
  'Inputs: locVIndex - if present we can't add/ subtract points to the list
  ' - if absent we can add/ subtract points from the list
  '     LoadedArrays.ActiveData array
  'Output: hows the current active scale(s)
  'Updates: (272) make low, high, and scale uniformly sized
  '    Add check in index loop to see it index is in range
  '    Add test code around RowCount and Rows(j) code to send better message (Index)
  ' (545) remove procName, add num points program
  ' (547) add program to update number of points combo box values
  '     fix MA, V, and P value limits and steps in cells
  ' (571) only replace spaces in CHB table
  ' (736) scale to use strain/ dual for PV table heading
  ' (746) add fix PV2 lable
  ' (775) add change point selection visible
  ' (841) add vibration meter type
  ' (1032) fix button enable for pulse and mA
  ' (1137) add Deta P calumn for fixed above char line for HVI MA type
  ' (1137) fix main PV table when pulse 
  ' (1140) remove delta p and make MA PV table cell center
  ' (1165) add dual HVI temperature PV type
  '********************************************************************
  Public Sub init_scales()

    Dim LoadCount As Integer        'loop counter
    Dim sReqString As String      'get data index string
    Dim MaxOffset As Byte      'start of ActiveData offset for value display
    Dim PV1FuncValue As Byte      'store function value
    Dim LoadIndex As Integer      'temp index value
    Dim DateStr As String       'string for input date
    Dim InputMode As Byte
    Dim InputMode2 As Byte
    Dim numbPoints As Integer
    Dim numbMAPoints As Integer

    ' Every grid and the PV2 label are hidden and disabled first, so only the grid chosen below
    ' ends up visible. BringToFront then raises that grid in z-order.
    MVConfig.dgvPrimaryScale.Visible = False
    MVConfig.dgvPrimaryScale.Enabled = False
    MVConfig.dgvPriVScale.Visible = False
    MVConfig.dgvPriVScale.Enabled = False
    MVConfig.dgvPV2Scale.Visible = False
    MVConfig.dgvPV2Scale.Enabled = False
    MVConfig.dgvPV2VScale.Visible = False
    MVConfig.dgvPV2VScale.Enabled = False
    MVConfig.lblPV2Scale.Visible = False

    'set for current or voltage input
    sReqString = "InputMode"            'address of the table length
    LoadIndex = get_dataframe_index(sReqString)
    ' The input mode code is in the second byte (ByteValue(1)) of the entry. RHT_calc reads the
    ' same byte.
    InputMode = ActiveData(LoadIndex).ByteValue(1)
    sReqString = "CHB InputMode"            'address of the CHB table length
    LoadIndex = get_dataframe_index(sReqString)
    InputMode2 = ActiveData(LoadIndex).ByteValue(1)

    ' NoControlFix is held True for the whole routine. set_cbo_index saves and restores it, so its
    ' calls here leave it True until the routine clears it at the end.
    NoControlFix = True             'setting combo boxes won't cause multiple boxes to have same index
    If MeterType_PROC() Or MeterType_PV() Or MeterType_STRAIN() Or MeterType_DUAL_HVI() Then
      'get EU scale column size
      MaxOffset = 32                 'length of start of V column
      sReqString = "PriScaleMACount"            'address of the table length
      LoadIndex = get_dataframe_index(sReqString)
      numbMAPoints = ActiveData(LoadIndex).ByteValue(0)

      ' The grid row count must be set before Rows(n) is written. The second column's data starts
      ' MaxOffset entries after Disp1, so a point count above MaxOffset would make the first
      ' column read into the second column's block.
      MVConfig.dgvPrimaryScale.RowCount = numbMAPoints
      'get variable from ActiveData array
      sReqString = "Pri MA Disp1"
      LoadIndex = get_dataframe_index(sReqString)
      'load EU scale
      For LoadCount = 0 To (numbMAPoints - 1)
        'this is to create empty column labels
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPrimaryScale.Rows(LoadCount).Cells(1).Value = DateStr
        DateStr = CStr(LoadCount + 1)
        MVConfig.dgvPrimaryScale.Rows(LoadCount).HeaderCell.Value = DateStr
      Next

      'force conversion as signed int and add low index
      For LoadCount = MaxOffset To (MaxOffset + numbMAPoints - 1)
        ' Cells(0) comes from the block MaxOffset entries after Disp1 and Cells(1) from Disp1
        ' itself. find_cell_index swaps the column for this reason. Row 2 of the MA grid reads
        ' Cells(0) from "Pri MA Disp1" + 34 and Cells(1) from "Pri MA Disp1" + 2.
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPrimaryScale.Rows(LoadCount - MaxOffset).Cells(0).Value = DateStr
      Next

      'get variable from ActiveData array
      sReqString = "PriScaleVCount"            'address of the table length
      LoadIndex = get_dataframe_index(sReqString)
      numbPoints = ActiveData(LoadIndex).ByteValue(0)

      MVConfig.dgvPriVScale.RowCount = numbPoints
      'get variable from ActiveData array
      sReqString = "Pri V Disp1"            'address of the table length
      LoadIndex = get_dataframe_index(sReqString)      'get variable from ActiveData array
      'load EU scale
      For LoadCount = 0 To (numbPoints - 1)
        'this is to create empty column labels
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPriVScale.Rows(LoadCount).Cells(1).Value = DateStr
        DateStr = CStr(LoadCount + 1)
        MVConfig.dgvPriVScale.Rows(LoadCount).HeaderCell.Value = DateStr
      Next

      'force conversion as signed int and add low index
      For LoadCount = MaxOffset To (MaxOffset + numbPoints - 1)
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPriVScale.Rows(LoadCount - MaxOffset).Cells(0).Value = DateStr
      Next

      'setup mV / mA
      If (InputMode = 17) Then          'current input mode
        If MeterType_DUAL() Then
          If MeterType_DUAL_HVI() Then
            MVConfig.lblPriScale.Text = "Amps Scale"
            MVConfig.lblPVRateNumbPoints.Text = "Amps Points"
          Else
            MVConfig.lblPriScale.Text = "Channel A Scale (mA)"      'setup for current / voltage mode
            MVConfig.lblPVRateNumbPoints.Text = "Ch-A Points"      'setup for current / voltage mode
          End If
        ElseIf MeterType_FEET_INCH() Then
          MVConfig.lblPriScale.Text = "    PV1 Scale (mA)"      'setup for current / voltage mode
          MVConfig.lblPVRateNumbPoints.Text = "   PV1 Points"      'setup for current / voltage mode
        Else
          MVConfig.lblPriScale.Text = "PV / Rate Scale (mA)"      'setup for current / voltage mode
          MVConfig.lblPVRateNumbPoints.Text = "PV/Rate Points"      'setup for current / voltage mode
        End If
        ' The points combo index is the point count minus 2, so item 0 means two points and 5
        ' points selects index 3. A count below 2 gives a negative index, which set_cbo_index
        ' reports as "Error".
        set_cbo_index(MVConfig.cboNumPriPoints, numbMAPoints - 2)        'update combo box
        MVConfig.dgvPrimaryScale.Visible = True
        MVConfig.dgvPrimaryScale.Enabled = True
        MVConfig.dgvPrimaryScale.BringToFront()
      Else            'setup voltage only mode
        If MeterType_STRAIN() Then
          MVConfig.lblPriScale.Text = "  PV1 mV Scale"      'setup for current / voltage mode
          MVConfig.lblPVRateNumbPoints.Text = "  PV1 Points"      'setup for current / voltage mode
        ElseIf MeterType_DUAL() Then
          MVConfig.lblPriScale.Text = "Channel A Scale (V)"      'setup for current / voltage mode
          MVConfig.lblPVRateNumbPoints.Text = "Ch-A Points"      'setup for current / voltage mode
        ElseIf MeterType_FEET_INCH() Then
          MVConfig.lblPriScale.Text = "    PV1 Scale (V)"      'setup for current / voltage mode
          MVConfig.lblPVRateNumbPoints.Text = "   PV1 Points"      'setup for current / voltage mode
        Else
          MVConfig.lblPriScale.Text = "PV / Rate Scale (V)"      'setup for current / voltage mode
          MVConfig.lblPVRateNumbPoints.Text = "PV/Rate Points"      'setup for current / voltage mode
        End If
        set_cbo_index(MVConfig.cboNumPriPoints, numbPoints - 2)        'update combo box
        MVConfig.dgvPriVScale.Visible = True
        MVConfig.dgvPriVScale.Enabled = True
        MVConfig.dgvPriVScale.BringToFront()
      End If

      sReqString = "Function"            'address of the table length
      LoadIndex = get_dataframe_index(sReqString)
      PV1FuncValue = ActiveData(LoadIndex).ByteValue(0)
      ' A non-zero function code locks the point count combo. The PV2 branches below also test the
      ' primary "Function" entry.
      If (PV1FuncValue > 0) Then          'not a linear function
        MVConfig.cboNumPriPoints.Enabled = False
      Else
        MVConfig.cboNumPriPoints.Enabled = True
      End If

    ElseIf MeterType_PULSE() Then
      'get EU scale column size
      MaxOffset = 32                 'length of start of V column
      sReqString = "PriScaleVCount"            'address of the table length
      LoadIndex = get_dataframe_index(sReqString)
      numbPoints = ActiveData(LoadIndex).ByteValue(0)

      MVConfig.dgvPriVScale.RowCount = numbPoints
      set_cbo_index(MVConfig.cboNumPriPoints, numbPoints - 2)        'update combo box
      'get variable from ActiveData array
      sReqString = "Pri P Disp1"
      LoadIndex = get_dataframe_index(sReqString)
      'load EU scale
      For LoadCount = 0 To (numbPoints - 1)
        'this is to create empty column labels
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPriVScale.Rows(LoadCount).Cells(1).Value = DateStr
        DateStr = CStr(LoadCount + 1)
        MVConfig.dgvPriVScale.Rows(LoadCount).HeaderCell.Value = DateStr
      Next

      'force conversion as signed int and add low index
      For LoadCount = MaxOffset To (MaxOffset + numbPoints - 1)
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPriVScale.Rows(LoadCount - MaxOffset).Cells(0).Value = DateStr
      Next

      If MeterType_DUAL() Then
        MVConfig.lblPriScale.Text = "Channel A Scale (Hz)"      'setup for current / voltage mode
        MVConfig.lblPVRateNumbPoints.Text = "Ch-A Points"      'setup for current / voltage mode
      Else
        MVConfig.lblPriScale.Text = "        Pulse (Hz)  "      'setup for current / voltage mode
        MVConfig.lblPVRateNumbPoints.Text = "PV/Rate Points"      'setup for current / voltage mode
      End If

      MVConfig.dgvPriVScale.Visible = True
      If MVConfig.radSelScaleMode.Checked Then MVConfig.dgvPriVScale.Enabled = True
      MVConfig.dgvPriVScale.BringToFront()
      MVConfig.cboNumPriPoints.Enabled = True
    End If

    If MeterType_PV2() Then
      MaxOffset = 8                 'length of start of PV2 column
      sReqString = "PV2ScaleMACount"            'address of the table length
      LoadIndex = get_dataframe_index(sReqString)
      numbMAPoints = ActiveData(LoadIndex).ByteValue(0)

      MVConfig.dgvPV2Scale.RowCount = numbMAPoints
      'get variable from ActiveData array
      sReqString = "PV2 MA Disp1"
      LoadIndex = get_dataframe_index(sReqString)
      'load EU scale
      For LoadCount = 0 To (numbMAPoints - 1)
        'this is to create empty column labels
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPV2Scale.Rows(LoadCount).Cells(1).Value = DateStr
        DateStr = CStr(LoadCount + 1)
        MVConfig.dgvPV2Scale.Rows(LoadCount).HeaderCell.Value = DateStr
      Next

      'force conversion as signed int and add low index
      For LoadCount = MaxOffset To (MaxOffset + numbMAPoints - 1)
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPV2Scale.Rows(LoadCount - MaxOffset).Cells(0).Value = DateStr
      Next

      sReqString = "PV2ScaleVCount"            'address of the table length
      LoadIndex = get_dataframe_index(sReqString)
      numbPoints = ActiveData(LoadIndex).ByteValue(0)

      MVConfig.dgvPV2VScale.RowCount = numbPoints
      'get variable from ActiveData array
      sReqString = "PV2 V Disp1"
      LoadIndex = get_dataframe_index(sReqString)

      'load EU scale
      For LoadCount = 0 To (numbPoints - 1)
        'this is to create empty column labels
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPV2VScale.Rows(LoadCount).Cells(1).Value = DateStr
        DateStr = CStr(LoadCount + 1)
        MVConfig.dgvPV2VScale.Rows(LoadCount).HeaderCell.Value = DateStr
      Next

      'force conversion as signed int and add low index
      For LoadCount = MaxOffset To (MaxOffset + numbPoints - 1)
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPV2VScale.Rows(LoadCount - MaxOffset).Cells(0).Value = DateStr
      Next

      If (InputMode = 17) Then          'current input mode
        'make visible dgvPV2Scale table
        sReqString = "ProcLevelMode"
        LoadIndex = get_dataframe_index(sReqString)
        If (ActiveData(LoadIndex).ByteValue(0) = 1) Then
          MVConfig.lblPV2Scale.Text = "PV2 Scale (mA)"      'setup for current / voltage mode
          MVConfig.lblPV2NumbPoints.Text = "PV2 Points"      'setup for current / voltage mode
          MVConfig.lblPV2Scale.Visible = True
          MVConfig.dgvPV2Scale.Visible = True
          MVConfig.dgvPV2Scale.Enabled = True
          MVConfig.dgvPV2Scale.BringToFront()

          sReqString = "Function"            'address of the table length
          LoadIndex = get_dataframe_index(sReqString)
          PV1FuncValue = ActiveData(LoadIndex).ByteValue(0)
          If (PV1FuncValue > 0) Then          'not a linear function
            MVConfig.cboNumPV2Points.Enabled = False
          Else
            MVConfig.cboNumPV2Points.Enabled = True
          End If

        End If
        set_cbo_index(MVConfig.cboNumPV2Points, numbMAPoints - 2)

      Else            'setup voltage only mode
        'make visible dgvPV2Scale table
        sReqString = "ProcLevelMode"
        LoadIndex = get_dataframe_index(sReqString)
        If (ActiveData(LoadIndex).ByteValue(0) = 1) Then
          If MeterType_STRAIN() Then
            MVConfig.lblPV2Scale.Text = "  PV2 mV Scale"      'setup for current / voltage mode
            MVConfig.lblPV2NumbPoints.Text = "PV2 Points"      'setup for current / voltage mode
          Else
            MVConfig.lblPV2Scale.Text = "PV2 Scale (V)"      'setup for current / voltage mode
            MVConfig.lblPV2NumbPoints.Text = "PV2 Points"      'setup for current / voltage mode
          End If
          MVConfig.lblPV2Scale.Visible = True
          MVConfig.dgvPV2VScale.Visible = True
          MVConfig.dgvPV2VScale.Enabled = True
          MVConfig.dgvPV2VScale.BringToFront()

          sReqString = "Function"            'address of the table length
          LoadIndex = get_dataframe_index(sReqString)
          PV1FuncValue = ActiveData(LoadIndex).ByteValue(0)
          If (PV1FuncValue > 0) Then          'not a linear function
            MVConfig.cboNumPV2Points.Enabled = False
          Else
            MVConfig.cboNumPV2Points.Enabled = True
          End If

        End If
        set_cbo_index(MVConfig.cboNumPV2Points, numbPoints - 2)

      End If
    ElseIf MeterType_DUAL() And MeterType_PULSE() Then
      ' This branch must stay ahead of the plain MeterType_DUAL branch, because a dual pulse meter
      ' also passes MeterType_DUAL and would otherwise load the mA and V tables. A PV2 meter takes
      ' the branch above and never shows CHB tables.
      MaxOffset = 32                 'Channel B scale offset
      sReqString = "CHB ScaleVCount"            'address of the table length
      LoadIndex = get_dataframe_index(sReqString)
      numbPoints = ActiveData(LoadIndex).ByteValue(0)

      MVConfig.dgvPV2VScale.RowCount = numbPoints
      set_cbo_index(MVConfig.cboNumCHBPoints, numbPoints - 2)
      'get variable from ActiveData array
      sReqString = "CHB P Disp1"
      LoadIndex = get_dataframe_index(sReqString)
      'load EU scale
      For LoadCount = 0 To (numbPoints - 1)
        'this is to create empty column labels
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPV2VScale.Rows(LoadCount).Cells(1).Value = DateStr
        DateStr = CStr(LoadCount + 1)
        MVConfig.dgvPV2VScale.Rows(LoadCount).HeaderCell.Value = DateStr
      Next

      'force conversion as signed int and add low index
      For LoadCount = MaxOffset To (MaxOffset + numbPoints - 1)
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPV2VScale.Rows(LoadCount - MaxOffset).Cells(0).Value = DateStr
      Next

      MVConfig.lblPV2Scale.Text = "Channel B Scale (Hz)"      'setup for current / voltage mode
      MVConfig.lblPV2Scale.Visible = True
      MVConfig.lblCHBNumbPoints.Text = "Ch-B Points"      'setup for current / voltage mode
      MVConfig.cboNumCHBPoints.Enabled = True
      MVConfig.dgvPV2VScale.Visible = True
      If MVConfig.radCHBSelScaleMode.Checked Then MVConfig.dgvPV2VScale.Enabled = True
      MVConfig.dgvPV2VScale.BringToFront()

    ElseIf MeterType_DUAL() Then
      MaxOffset = 32                 'Channel B scale offset
      sReqString = "CHB ScaleMACount"            'address of the table length
      LoadIndex = get_dataframe_index(sReqString)
      numbMAPoints = ActiveData(LoadIndex).ByteValue(0)

      MVConfig.dgvPV2Scale.RowCount = numbMAPoints
      'get variable from ActiveData array
      sReqString = "CHB MA Disp1"
      LoadIndex = get_dataframe_index(sReqString)
      'load EU scale
      For LoadCount = 0 To (numbMAPoints - 1)
        'this is to create empty column labels
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPV2Scale.Rows(LoadCount).Cells(1).Value = DateStr
        DateStr = CStr(LoadCount + 1)
        MVConfig.dgvPV2Scale.Rows(LoadCount).HeaderCell.Value = DateStr
      Next

      'force conversion as signed int and add low index
      For LoadCount = MaxOffset To (MaxOffset + numbMAPoints - 1)
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPV2Scale.Rows(LoadCount - MaxOffset).Cells(0).Value = DateStr
      Next

      'get variable from ActiveData array
      sReqString = "CHB ScaleVCount"            'address of the table length
      LoadIndex = get_dataframe_index(sReqString)
      numbPoints = ActiveData(LoadIndex).ByteValue(0)

      MVConfig.dgvPV2VScale.RowCount = numbPoints
      'get variable from ActiveData array
      sReqString = "CHB V Disp1"
      LoadIndex = get_dataframe_index(sReqString)

      'load EU scale
      For LoadCount = 0 To (numbPoints - 1)
        'this is to create empty column labels
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPV2VScale.Rows(LoadCount).Cells(1).Value = DateStr
        DateStr = CStr(LoadCount + 1)
        MVConfig.dgvPV2VScale.Rows(LoadCount).HeaderCell.Value = DateStr
      Next

      'force conversion as signed int and add low index
      For LoadCount = MaxOffset To (MaxOffset + numbPoints - 1)
        DateStr = fix_DP_from_data(LoadIndex + LoadCount)
        MVConfig.dgvPV2VScale.Rows(LoadCount - MaxOffset).Cells(0).Value = DateStr
      Next

      If (InputMode2 = 17) Then          'current input mode
        MVConfig.lblPV2Scale.Text = "Channel B Scale (mA)"      'setup for current / voltage mode
        MVConfig.lblPV2Scale.Visible = True
        MVConfig.dgvPV2Scale.Visible = True
        MVConfig.dgvPV2Scale.Enabled = True
        MVConfig.dgvPV2Scale.BringToFront()
        set_cbo_index(MVConfig.cboNumCHBPoints, numbMAPoints - 2)
      Else            'setup voltage only mode
        If MeterType_DUAL() Then
          If MeterType_DUAL_HVI() Then
            MVConfig.lblPV2Scale.Text = "Volts Scale"      'setup for current / voltage mode
            MVConfig.lblPV2Scale.Visible = True
          Else
            MVConfig.lblPV2Scale.Text = "Channel B Scale (V)"      'setup for current / voltage mode
            MVConfig.lblPV2Scale.Visible = True
          End If
        Else
          MVConfig.lblPriScale.Text = "PV / Rate Scale (mA)"      'setup for current / voltage mode
          MVConfig.lblPVRateNumbPoints.Text = "PV/Rate Points"      'setup for current / voltage mode
        End If

        MVConfig.dgvPV2VScale.Visible = True
        MVConfig.dgvPV2VScale.Enabled = True
        MVConfig.dgvPV2VScale.BringToFront()
        set_cbo_index(MVConfig.cboNumCHBPoints, numbPoints - 2)
      End If
      If MeterType_DUAL_HVI() Then
        MVConfig.lblCHBNumbPoints.Text = "Volts Points"      'setup for current / voltage mode
      Else
        MVConfig.lblCHBNumbPoints.Text = "Ch-B Points"      'setup for current / voltage mode
      End If
      sReqString = "CHB Function"            'address of the table length
      LoadIndex = get_dataframe_index(sReqString)
      PV1FuncValue = ActiveData(LoadIndex).ByteValue(0)
      If (PV1FuncValue > 0) Then          'not a linear function
        MVConfig.cboNumCHBPoints.Enabled = False
      Else
        MVConfig.cboNumCHBPoints.Enabled = True
      End If
    End If
    NoControlFix = False

  End Sub      'init_scales

  '********************************************************************
  'Name:    valid_EU_key 
  'Written: 11/24/14
  'Purpose: test for valid EU key 
  'Updates: 
  'Called:
  'Inputs : 
  'Output:  
  'Notes: 
  'Updates:
  ' (977) correct not (set of bits) and remove repeated test for [ character
  ' (1090) add ability to accept unassigned characters 
  '********************************************************************
  Public Function valid_EU_key(ByVal locChar As Char) As Boolean
    Dim tChar As Integer
    tChar = Asc(locChar)        'get the key code

    valid_EU_key = False
    'certian single characters we can handle
    If (tChar = &H20) Or (tChar = &H2D) Or (tChar = &H2F) _
             Or (tChar = &H5C) Or (tChar = &H5B) Or (tChar = &H5D) _
             Or (tChar = &H3D) Or (tChar = &H3C) Then
      valid_EU_key = True
      'number?
    ElseIf (tChar >= &H30) And (tChar <= &H39) Then
      valid_EU_key = True
    ElseIf (tChar >= &H61) And (tChar <= &H7A) Then 'lower case?
      valid_EU_key = True
    ElseIf (tChar >= &H41) And (tChar <= &H5A) Then 'Uper case?
      valid_EU_key = True
    End If

  End Function

  ''' <summary>
  ''' The final &amp;HFF is the end marker that translate_EU scans for. It must stay the last entry
  ''' and cannot be used as a real character.
  ''' </summary>
  Private EUCharTable_old() As Byte = _
      {32, 48, 49, 50, 51, 52, 53, 54, _
      55, 56, 57, 65, 98, 67, 99, 100, _
      69, 70, 71, 103, 72, 104, 73, 105, _
      74, 75, 76, 109, 110, 79, 111, 80, _
      81, 114, 83, 116, 117, 86, 119, 88, _
      89, 90, 45, 47, 91, 93, 61, 60, &HFF}

  ''' <summary>
  ''' The same end-marker rule applies. translate_EU picks this table over the older one when
  ''' IntSfwrRev is above 4500, and read_deafult_file sets IntSfwrRev.
  ''' </summary>
  Private EUCharTable_new() As Byte = _
  {32, 48, 49, 50, 51, 52, 53, 54, _
  55, 56, 57, 65, 98, 67, 99, 100, _
  69, 70, 71, 103, 72, 104, 73, 105, _
  74, 75, 76, 108, 77, 78, 110, 79, _
  111, 80, 81, 82, 114, 83, 116, 85, _
  117, 86, 118, 87, 119, 88, 89, 90, _
  45, 47, 92, 91, 93, 61, 60, &HFF}
  '********************************************************************
  'Name: translate_EU(ByVal locChar As Byte) As Byte
  'Written: 06/20/16
  'Purpose: translate unsupported character to upper or lower case
  'Calls:
  'Called:
  'Inputs: locChar - the character to check
  'Output: the same char or a modified version, space if invalid
  'Notes:
  'Updates:
  '********************************************************************
  Public Function translate_EU(ByVal locChar As Byte) As Byte
    Dim tChar As Byte
    Dim tIndex As Integer
    Dim tTable() As Byte

    tChar = locChar           'get the key code
    'determine correct translate table
    If IntSfwrRev <= 4500 Then
      tTable = EUCharTable_old
    Else
      tTable = EUCharTable_new
    End If

    ' Both passes stop at the &HFF end marker, so the 1000 bound is never reached while the marker
    ' is present. The second pass tests the byte with bit 5 flipped (Xor &H20), which swaps ASCII
    ' letter case: 97 Xor 32 = 65. A byte that is in neither form of the table comes back as a
    ' space.
    For tIndex = 0 To 1000 'assume that we wont loop forever
      If tChar = tTable(tIndex) Then Return tChar
      If tTable(tIndex) = &HFF Then Exit For
    Next

    'invert case of unsupported character
    tChar = (tChar Xor &H20)

    For tIndex = 0 To 1000 'assume that we wont loop forever
      If tChar = tTable(tIndex) Then Return tChar
      If tTable(tIndex) = &HFF Then Exit For
    Next

    'if still not found return a space
    Return &H20

  End Function        'translate_EU

  '********************************************************************
  'Name: lookup_DP
  'Written: 01/15/15
  'Purpose: multiplier for decimal point
  'Calls:
  'Called: Upload_to_meter1
  'Inputs: number of decimal places to multiply
  'Output: corresponding multiplier
  'Notes:
  'Updates:
  '********************************************************************
  Public Function lookup_DP(ByVal DPStrIndex As Byte) As UInt32
    Dim tValue As UInt32

    tValue = 1
    ' The zero check is needed because with DP 0 the Byte expression 0 − 1 would overflow.
    ' Example: 3 gives 1000. A DP above 9 overflows UInt32, since 10^10 is more than
    ' 4,294,967,295.
    If DPStrIndex <> 0 Then
      For tIndex As Byte = 0 To DPStrIndex - CByte(1)
        tValue = tValue * 10
      Next
    End If

    Return tValue
  End Function

  '********************************************************************
  'Name: set_cbo_index
  'Here is a patch for a 3.5 design bug
  'Written: 06/26/15
  'Purpose: replace setting selection index by name and setting index by code
  'Calls:
  'Called:
  'Inputs: control name, index number
  'Output:
  'Notes:
  'Updates:  (1032) add NoControlFix global to suppress selection changed routine
  ' (1297) change to all from just lbaCurrent 
  '********************************************************************
  Public Sub set_cbo_index(ByRef tstControl As ComboBox, ByVal cboIndex As Integer)
    Dim locString As String
    Dim tSaveNCF As Boolean

    ' The caller's NoControlFix value is saved and restored rather than cleared, so calls made
    ' inside init_scales leave its True setting in place.
    tSaveNCF = NoControlFix
    NoControlFix = True   'setting combo boxes won't cause multiple boxes to have same index

    Try
      tstControl.SelectedIndex = (cboIndex)
    Catch ex As Exception
      ' When the index is out of range, the combo falls back to item 0, or to no selection if the
      ' list is empty, then shows "Error".
      If tstControl.Items.Count <> 0 Then
        tstControl.SelectedIndex = (0)
      Else
        tstControl.SelectedIndex = (-1)
      End If
      tstControl.Text = "Error"
      ' Mid from position 4 drops the three-letter prefix, so cboNumPriPoints is reported as
      ' "NumPriPoints Index Error".
      locString = Mid(tstControl.Name, 4)   'get name after cbo
      MVConfig.txtConfigStatus.Text = locString & " Index Error"
    End Try

    NoControlFix = tSaveNCF

  End Sub

#Region "single floating decimal"
  '********************************************************************
  'Name:    str_to_single
  'Written: 04/16/12
  'Purpose: convert a string to a single float
  'Calls:  
  'Called:  
  'Inputs: string variable, index in ActiveTemplate for error
  'Output: single conversion of input string
  'Updates:  Remove call to trim EU strings - causing conversion errors - removed from mem write string
  '********************************************************************
  Public Function str_to_single(ByRef locstr As String, ByVal locIndex As Integer) As Single
    'this is to prevent error if string has letters
    Try
      ' CSng parses using the current culture. Text that does not parse gives 0 and a status
      ' message instead of throwing.
      str_to_single = CSng(locstr)
    Catch ex As Exception
      str_to_single = CSng(0)   'assign default value
      ' locIndex 0 means no template entry to name, and the RHT paths call this with 0.
      If locIndex Then
        MVConfig.txtConfigStatus.Text = "Error - float conversion " & ActiveTemplate(locIndex).Name
      Else    'if RHT error will not generate index
        MVConfig.txtConfigStatus.Text = "Error - float conversion "
      End If
    End Try

  End Function      'str_to_single

#End Region
#Region "RHT Support"
  '********************************************************************
  'Name:    RHT_calc
  'Written: 01/11/06
  'Purpose: Calculate capacity via random horizontal tank (RHT) formulae
  'Calls:
  'Called:  cboFunction_Click in MVConfig
  'Inputs:  selInchCm determines if user has selected Inches or cm
  '     ActiveData(*) - capacity length/diameter, function
  'Output:  True - calculate successful, display capacity
  '     False - error, do not change function
  '     sets RHT capacity, displays capacity
  'Notes:   Assumes all parameters have been checked for invalid values
  '     Assumes cirtcal parameters have been selected
  '     Assumes circular parameters have been converted to
  '     diameter if user selected radius
  'Updates: 10/13/09
  ' (272) add index to LoadIndex string
  ' (317) add code to init PV scale if RHT
  ' (408) remove assumption of disk diameter
  ' (736) add strain meter type for main display scale EU - mV
  '       fix strain meter, add dual for PV scale heading
  ' (1299) set and send capacity based on input mode
  '********************************************************************
  Public Function RHT_calc(ByVal selInchCm As Boolean) As Boolean
    Dim r As Single
    Dim rSqr As Single
    Dim workidx As Single
    Dim workx As Single
    Dim workArea As Single
    Dim workVolume As Single
    Dim LoadIndex As Integer
    Dim sReqString As String

    'check parameters selected for RHT capacity
    RHT_calc = True
    ' When the function combo is not on the RHT entry, the calculation is skipped but the scale
    ' reset below still runs, and workVolume stays 0.
    If (MVConfig.cboFunction.SelectedIndex = FuncRHTIndex) Then
      'get decimal conversion type
      sReqString = "RateDP"
      LoadIndex = get_dataframe_index(sReqString)
      Dim DPType As Byte = ActiveData(LoadIndex).ByteValue(0)

      sReqString = "Length"
      LoadIndex = get_dataframe_index(sReqString)
      Dim length As Single
      length = System.BitConverter.ToSingle(ActiveData(LoadIndex).ByteValue, 0)

      sReqString = "Diameter"
      LoadIndex = get_dataframe_index(sReqString)
      Dim diameter As Single
      diameter = System.BitConverter.ToSingle(ActiveData(LoadIndex).ByteValue, 0)

      If (diameter <> 0 And length <> 0) Then
        'perform calculation for RHT
        r = diameter / 2
        ' The segment-area formula r²·acos((r−h)/r) − (r−h)·√(2rh−h²) is applied with h =
        ' diameter. That makes acos(−1) = π and the root zero, so the area is πr². Example:
        ' diameter 10, length 100 gives area 78.54 and volume 7854 before unit scaling.
        rSqr = diameter
        workidx = (r - rSqr) / r
        workidx = Math.Acos(CDbl(workidx))
        workidx = workidx * r * r
        workx = 2 * r * rSqr - rSqr * rSqr
        workx = CSng(Math.Sqrt(workx))
        workx = workx * (r - rSqr)
        workArea = (workidx - workx)
        workVolume = workArea * length
        ' When selInchCm is False the volume is multiplied by 1/231 (cubic inches to US gallons);
        ' otherwise it is multiplied by 0.001 (cm³ to litres). Example: 7854 becomes about 34.0 or
        ' 7.854.
        If Not selInchCm Then
          workVolume = workVolume * 0.004329004
        Else
          workVolume = workVolume * 0.001
        End If

        'test for out of range RHT calcultions
        Dim DivFact As Single
        ' The limit is 10^(6 − DP) − 1, so RateDP 2 allows at most 9999 and RateDP 0 allows
        ' 999999. On overflow, or on a zero diameter or length, the function returns before any
        ' scale data is changed.
        DivFact = Math.Pow(10, (6 - CDbl(DPType))) - 1
        If workVolume > DivFact Then
          MVStatus.show_error("RHT Capacity overflow", 300)
          Return False
        End If

      Else
        Return False
      End If
    End If

    'initialize pv and rate scale to zero
    sReqString = "PriScaleMACount"            'set number scale values to two
    LoadIndex = get_dataframe_index(sReqString)
    ' Both scales are cut to two points. Point 1 is set to 0 below, and point 2 (the entry after
    ' Disp1) gets the capacity when the function code is 3.
    ActiveData(LoadIndex).ByteValue(0) = 2

    sReqString = "PriScaleVCount"            'set number scale values to two
    LoadIndex = get_dataframe_index(sReqString)
    ActiveData(LoadIndex).ByteValue(0) = 2

    If MeterType_PV2() Then               'init PV2 scale
      sReqString = "PV2ScaleMACount"            'set number scale values to two
      LoadIndex = get_dataframe_index(sReqString)
      ActiveData(LoadIndex).ByteValue(0) = 2

      sReqString = "PV2ScaleVCount"            'set number scale values to two
      LoadIndex = get_dataframe_index(sReqString)
      ActiveData(LoadIndex).ByteValue(0) = 2
    End If

    'set PV1 zero value
    If MeterType_FEET_INCH() Then 'PV2 is a PV input
      sReqString = "PV2 MA Disp1"            'init PV1 mA to zero
      LoadIndex = get_dataframe_index(sReqString)
    Else
      sReqString = "Pri MA Disp1"            'init PV1 mA to zero
      LoadIndex = get_dataframe_index(sReqString)
    End If
    ActiveData(LoadIndex).StrValue = "0"
    ActiveData(LoadIndex).ByteValue = BitConverter.GetBytes(CSng("0"))

    If MeterType_PULSE() Then
      sReqString = "Pri P Disp1"            'init PV1 Volts to zero
      LoadIndex = get_dataframe_index(sReqString)
    ElseIf MeterType_FEET_INCH() Then 'PV2 is a PV input
      sReqString = "PV2 V Disp1"            'init PV1 Volts to zero
      LoadIndex = get_dataframe_index(sReqString)
    Else
      sReqString = "Pri V Disp1"            'init PV1 Volts to zero
      LoadIndex = get_dataframe_index(sReqString)
    End If
    ActiveData(LoadIndex).StrValue = "0"
    ActiveData(LoadIndex).ByteValue = BitConverter.GetBytes(CSng("0"))

    ' If not hourly, set conversion capacities for PV1 or PV2
    sReqString = "Function"            'look at function index
    LoadIndex = get_dataframe_index(sReqString)
    If (ActiveData(LoadIndex).ByteValue(0) = 3) Then
      'store conversion capacity, 1 gal/sec
      sReqString = "InputMode"            'look at input mode
      LoadIndex = get_dataframe_index(sReqString)
      If (ActiveData(LoadIndex).ByteValue(1) = 17) Then          'current input mode
        If MeterType_FEET_INCH() Then 'PV2 is a PV input
          sReqString = "PV2 MA Disp1"      'set PV1 mA input conversion capacity
          LoadIndex = get_dataframe_index(sReqString)
        Else
          sReqString = "Pri MA Disp1"      'set PV1 mA input conversion capacity
          LoadIndex = get_dataframe_index(sReqString)
        End If
        ' The entry after Disp1 is the second scale point, so the scale runs from 0 to the
        ' computed capacity.
        ActiveData(LoadIndex + 1).StrValue = CStr(workVolume)
        ActiveData(LoadIndex + 1).ByteValue = BitConverter.GetBytes(CSng(workVolume))
      Else
        If MeterType_PULSE() Then
          sReqString = "Pri P Disp1"      'set PV1 Volt input conversion capacity
          LoadIndex = get_dataframe_index(sReqString)
        ElseIf MeterType_FEET_INCH() Then 'PV2 is a PV input
          sReqString = "PV2 V Disp1"            'init PV1 Volts to zero
          LoadIndex = get_dataframe_index(sReqString)
        Else
          sReqString = "Pri V Disp1"      'set PV1 Volt input conversion capacity
          LoadIndex = get_dataframe_index(sReqString)
        End If
        ActiveData(LoadIndex + 1).StrValue = CStr(workVolume)
        ActiveData(LoadIndex + 1).ByteValue = BitConverter.GetBytes(CSng(workVolume))
      End If
    End If

    ' The grids are rebuilt from ActiveData so they show the two-point scale just written.
    init_scales()       'init PV and Rate scales if ScaleTypeMask is set for RHT

  End Function

  ''' <summary>
  ''' FUNCTION: RHT_CHB_calc
  ''' CALLED FROM: cboFunction_Click in MVConfig
  ''' CALLS: 
  ''' PARAMETERS:  determines if user has selected Inches or cm
  '''     ActiveData(*) - capacity length/diameter, function
  ''' RETURN: True - calculate successful, display capacity
  '''     False - error, do not change function
  '''     sets RHT capacity, displays capacity
  ''' NOTES:   Assumes all parameters have been checked for invalid values
  '''     Assumes cirtcal parameters have been selected
  '''     Assumes circular parameters have been converted to
  '''     diameter if user selected radius
  ''' 
  ''' MODIFICATIONS:   
  ''' 10/15/09  - add index to LoadIndex string 
  ''' (408) remove assumption of disk diameter
  ''' </summary>
  ''' <param name="selInchCm"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function RHT_CHB_calc(ByVal selInchCm As Boolean) As Boolean
    Dim r As Single
    Dim rSqr As Single
    Dim workidx As Single
    Dim workx As Single
    Dim workArea As Single
    Dim workVolume As Single
    Dim LoadIndex As Integer
    Dim sReqString As String

    'check parameters selected for RHT capacity
    RHT_CHB_calc = True
    ' This routine is the channel B copy of RHT_calc and uses the same formula, unit factors and
    ' overflow limit. Here the RHT check compares against combo index 3 directly.
    If (MVConfig.cboCHBFunction.SelectedIndex = 3) Then
      'get decimal conversion type
      sReqString = "CHB RateDP"
      LoadIndex = get_dataframe_index(sReqString)
      Dim DPType As Byte = ActiveData(LoadIndex).ByteValue(0)

      sReqString = "CHB Length"
      LoadIndex = get_dataframe_index(sReqString)
      Dim length As Single
      length = System.BitConverter.ToSingle(ActiveData(LoadIndex).ByteValue, 0)

      sReqString = "CHB Diameter"
      LoadIndex = get_dataframe_index(sReqString)
      Dim diameter As Single
      diameter = System.BitConverter.ToSingle(ActiveData(LoadIndex).ByteValue, 0)

      If (diameter <> 0 And length <> 0) Then
        'perform calculation for RHT
        r = diameter / 2
        rSqr = diameter
        workidx = (r - rSqr) / r
        workidx = Math.Acos(CDbl(workidx))
        workidx = workidx * r * r
        workx = 2 * r * rSqr - rSqr * rSqr
        workx = CSng(Math.Sqrt(workx))
        workx = workx * (r - rSqr)
        workArea = (workidx - workx)
        workVolume = workArea * length
        If Not selInchCm Then
          workVolume = workVolume * 0.004329004
        Else
          workVolume = workVolume * 0.001
        End If

        'test for out of range RHT calcultions
        Dim DivFact As Single
        DivFact = Math.Pow(10, (6 - CDbl(DPType))) - 1
        If workVolume > DivFact Then
          MVStatus.show_error("RHT Capacity overflow", 300)
          Return False
        End If
      Else
        Return False
      End If
    End If

    'initialize Channel B scale
    sReqString = "CHB ScaleMACount"            'set number scale values to two
    LoadIndex = get_dataframe_index(sReqString)
    ' Only the CHB counts and Disp1 entries are reset. The primary scale is left as it is.
    ActiveData(LoadIndex).ByteValue(0) = 2

    sReqString = "CHB ScaleVCount"            'set number scale values to two
    LoadIndex = get_dataframe_index(sReqString)
    ActiveData(LoadIndex).ByteValue(0) = 2

    'set CHB zero value
    sReqString = "CHB MA Disp1"            'init PV1 mA to zero
    LoadIndex = get_dataframe_index(sReqString)
    ActiveData(LoadIndex).StrValue = "0"
    ActiveData(LoadIndex).ByteValue = BitConverter.GetBytes(CSng("0"))

    'set CHB zero value
    If MeterType_PULSE() Then
      sReqString = "CHB P Disp1"            'init PV1 Volts to zero
      LoadIndex = get_dataframe_index(sReqString)
    Else
      sReqString = "CHB V Disp1"            'init PV1 Volts to zero
      LoadIndex = get_dataframe_index(sReqString)
    End If
    ActiveData(LoadIndex).StrValue = "0"
    ActiveData(LoadIndex).ByteValue = BitConverter.GetBytes(CSng("0"))

    ' If not hourly, set conversion capacities for PV1 or PV2
    sReqString = "CHB Function"            'look at function index
    LoadIndex = get_dataframe_index(sReqString)
    If (ActiveData(LoadIndex).ByteValue(0) = 3) Then
      'store conversion capacity, 1 gal/sec
      sReqString = "CHB InputMode"
      LoadIndex = get_dataframe_index(sReqString)
      If (ActiveData(LoadIndex).ByteValue(1) = 17) Then          'current input mode
        sReqString = "CHB MA Disp1"      'set PV1 mA input conversion capacity
        LoadIndex = get_dataframe_index(sReqString)
        ' The capacity goes into the second scale point, the same way RHT_calc does it.
        ActiveData(LoadIndex + 1).StrValue = CStr(workVolume)
        ActiveData(LoadIndex + 1).ByteValue = BitConverter.GetBytes(CSng(workVolume))
      Else
        If MeterType_PULSE() Then
          sReqString = "CHB P Disp1"      'set PV1 Volt input conversion capacity
          LoadIndex = get_dataframe_index(sReqString)
        Else
          sReqString = "CHB V Disp1"      'set PV1 Volt input conversion capacity
          LoadIndex = get_dataframe_index(sReqString)
        End If
        ActiveData(LoadIndex + 1).StrValue = CStr(workVolume)
        ActiveData(LoadIndex + 1).ByteValue = BitConverter.GetBytes(CSng(workVolume))
      End If
    End If

    init_scales()       'init PV and Rate scales if ScaleTypeMask is set for RHT

  End Function

#End Region
#Region "meter and flash file access"
  '********************************************************************
  'Name:    set_meter_type_from_meter
  'Written: 02/21/15
  'Purpose: set the meter type selection based on meter model
  'Updates:  (1062) add demo meter type
  '       fix improper meter index number that was caused by the addition
  '       of the new part of MeterTypeArray
  '      add meter size to MeterTypeArray
  '********************************************************************
  Public Sub set_meter_type_from_meter()
    Dim i As Integer
    Dim sReqString As String
    Dim locMeterModel As UInt16
    Dim locMeterDisp As String
    'set as comm type
    sReqString = "IntMeterType"
    i = get_dataframe_index(sReqString)
    ' BitConverter uses the machine byte order, and only the first two bytes form the model. The
    ' display key is "PD" plus the number, so 6300 becomes "PD6300".
    locMeterModel = System.BitConverter.ToUInt16(ActiveData(i).ByteValue, 0)
    locMeterDisp = "PD" & locMeterModel.ToString

    If locMeterModel = 6200 Then              'at 6200 see if demo
      sReqString = "Sfwr ID"
      i = get_dataframe_index(sReqString)                   'get data index
      ' The next entry's string must not be empty, or ElementAt(0) throws.
      If (ActiveData(i).StrValue & ActiveData(i + 1).StrValue.ElementAt(0)) = "070" Then
        locMeterDisp = "DEMO"         'handle demo meter
      End If
    End If

    ' If no entry in MeterTypeArray matches, the current selection is left unchanged.
    For i = 0 To (MeterTypeArray.Length - 1)
      If MeterTypeArray(i).PDCModel = locMeterDisp Then
        MVStartup.cboMeterType.SelectedIndex = i
        Exit For
      End If
    Next
  End Sub

  '********************************************************************
  'Name:    check_meter_type_from_file
  'Written: 02/04/16
  'Purpose: check the meter type selection based on meter model
  'Updates:
  '********************************************************************
  Public Function check_meter_type_from_file() As Boolean
    Dim locMAType As Boolean
    Dim i As Integer
    Dim sReqString As String
    Dim locMeterModel As UInt16
    Dim locMeterDisp As String

    locMAType = False
    sReqString = "IntMeterType"
    i = get_dataframe_index(sReqString)                   'get data index
    locMeterModel = System.BitConverter.ToUInt16(ActiveData(i).ByteValue, 0)

    ' A model of 0 is derived from MeterModelRes instead. Codes with no Case leave it 0, giving
    ' "PD0", which matches no entry.
    If locMeterModel = 0 Then         'if not available from meter
      'get meter type from model
      sReqString = "MeterModelRes"
      i = get_dataframe_index(sReqString)                   'get data index
      Select Case ActiveData(i).ByteValue(0)
        Case 0
          'if input mode is RTD or TC then PD7000
          sReqString = "InputMode"
          i = get_dataframe_index(sReqString)                   'get data index
          If (ActiveData(i).ByteValue(1) = 34) Or (ActiveData(i).ByteValue(1) = 35) Then
            locMeterModel = 7000
          Else
            locMeterModel = 6000
          End If

        Case 1
          locMeterModel = 6200

        Case 2
          locMeterModel = 6300

        Case 5
          locMeterModel = 6210

        Case 6
          locMeterModel = 6310

        Case 4
          locMeterModel = 6100

      End Select
    End If

    locMeterDisp = "PD" & locMeterModel.ToString

    'see if meter selection is OK for selection
    If (MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PDCModel = "PD6400") And _
       (locMeterDisp = "PD6400") Then
      locMAType = True
    ElseIf (MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PDCModel = "DEMO") Then
      sReqString = "Sfwr ID"
      i = get_dataframe_index(sReqString)                   'get data index
      If (ActiveData(i).StrValue = "07") And (Mid(ActiveData(i + 1).StrValue, 1, 1) = "0") Then
        locMAType = True         'handle demo meter
      End If
    ElseIf (MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).PDCModel = locMeterDisp) Then
      locMAType = True
    Else
      ' A mismatch shows "Error" in the combo and returns False. The DEMO branch returns False
      ' without setting "Error".
      MVStartup.cboMeterType.Text = "Error"
    End If

    Return locMAType

  End Function

  '********************************************************************
  'Name:    read_deafult_file
  'Written: 10/13/15
  'Purpose: reads the default ActiveData file to get version of TELNODOR
  '     this will be the default selection if no other file provided
  '     checks the last word of file = TELNODOR version of file
  'Calls:  MeterTypeArray, ActiveData, ActiveTemplate
  '     get_dataframe_index()
  'Inputs: string directory address of default file
  'Output: True if file read ok, false if not
  'Notes:  requires MeterTypeArray to have meter value is it is load point
  '    in fileselectLoad (only one file loads without user select)
  '     closes default file if open
  'Updates: (1153) fix coping from Activedata to ActiveTemplate to copy data to any
  '     ActiveTemplate that has same register number and matches meter type
  '********************************************************************
  Public Function read_deafult_file() As Boolean
    Dim sReqString As String
    Dim GetDataIndex As Integer
    Dim i As Integer
    Dim j As Integer
    Dim FileDirectory As String
    Dim ActiveRegister As Integer
    Dim startndx As Integer

    ' This is the same path SaveDefaults writes, so both follow the current meter type selection.
    FileDirectory = Application.StartupPath & "\Meter Data\" _
       & "Meter" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).MeterSelIndex _
       & "__Default_file__.dft"

    Try
      FileOpen(1, FileDirectory, OpenMode.Binary)
      ' The first Integer is the header written by SaveDefaults, which writes startndx + 2 records.
      FileGet(1, startndx)
      sReqString = "END_ARRAY"            'get address of Init starring register
      GetDataIndex = get_dataframe_index(sReqString)
      ' Each record is read into the END_ARRAY slot and then copied out. That slot therefore ends
      ' up holding the last record read.
      For i = 0 To startndx + 1
        FileGet(1, ActiveData(GetDataIndex))
        ActiveRegister = ActiveData(GetDataIndex).Register
        For j = 0 To TotalRegisters
          ' A record goes to the first template entry with the same register number and a
          ' PrintGroup bit in MeterTypeMask. Records with no match are dropped.
          If ActiveTemplate(j).Register = ActiveRegister And (CInt(ActiveTemplate(j).PrintGroup) And MeterTypeMask) Then
            ActiveData(j).Register = ActiveData(GetDataIndex).Register       'copy register "byte order memory image" array
            ActiveData(j).ByteValue = ActiveData(GetDataIndex).ByteValue       'copy long (raw) array
            ActiveData(j).StrValue = ActiveData(GetDataIndex).StrValue      'copy string data
            Exit For
          End If
        Next
      Next
      'get sofware revision
      sReqString = "IntFmwrRev_1"
      j = get_dataframe_index(sReqString)                   'get data index
      ' The revision is read only after all records are loaded, and translate_EU uses it to choose
      ' its table.
      IntSfwrRev = System.BitConverter.ToInt16(ActiveData(j).ByteValue, 0)
      FileClose(1)
      Return True

    Catch ex As Exception

      ' Reaching end of file is recognised only by "read beyond" in the exception message. The
      ' records read so far are kept and True is returned, but IntSfwrRev is not updated.
      If (InStr(ex.Message, "read beyond", vbTextCompare) <> 0) Then
        read_deafult_file = True 'file length is full length and that is final end of file
      Else
        MVStatus.show_error("Default File Read Error", 0)
        MVConfig.txtConfigStatus.Text = "Default File Read Error"
        MVConfig.txtDataFileName.Text = ""
        read_deafult_file = False
      End If

      'event if default file not open, ignore error
      Try
        ' File 1 may or may not be open here, so any error on closing is ignored.
        FileClose(1)          'close current data file file if open
      Catch e As Exception
      End Try

    End Try

  End Function

#End Region
#Region "meter type  TELNODOR/software versions and meter options"
  '********************************************************************
  'Name:  get_reg_map_ID 
  'Written: 12/19/11
  'Purpose: returns meter id code based on meter's register mape
  'Inputs: meter register map
  'Output: meter ID code
  'Notes: TELNODOR Meters Reg Maps:
  '     0-TELNODOR6000, 1-uP6100, 2-IPS6000, 3-IPS6100, 4-IPS6200,
  '     5-GPM6100, 6-GPM6200, 7-MAS6000, 8-Gravity6100,
  '     9-Guage6200, 10-HCM6000, 11-SLM6000
  '     32 - SPC6400
  '     255 - User Adjustable (defaults to TELNODOR6000)
  '     See TELNODOR Meter Types.xlsx file for specific version info.
  'Updates: 
  ' (799) handle static temp devices 
  '********************************************************************
  Public Function get_reg_map_ID(ByVal meterRegMap As Byte) As UInt16
    Dim tModel As UInt16

    ' Register maps with no Case return 1.
    tModel = 1    'default to most recent meter
    Select Case meterRegMap
      Case 3
        tModel = 2
      Case 4
        tModel = 4
      Case 32
        tModel = 20
    End Select

    Return tModel
  End Function

  '********************************************************************
  'Name:    SaveDefaults
  'Written: 07/21/11
  'Purpose: Save current data/metadata file as default for new files
  'Calls:   get_dataframe_index(*), ActiveTemplate(*), ActiveData(*)
  'Called:  mnuFileSaveDefault_Click
  'Inputs:  ActiveTemplate(*), ActiveData(*)
  '     General globals defining scope of the Template and Data Array
  'Output:  Writes template info to Starup folder
  'Notes:
  'Updates:  remove calls to meType_filetag, channelCount, read only flag and data 
  '        110205: Add readonly registers to default file
  '       120906: Add relay info to newer meter default data files
  '       06/01/11: Put relay SP in registers (mode 6) 
  ' (1090) change block save to single variable for backward compatibility
  '********************************************************************
  Public Sub SaveDefaults()
    Dim FileDirectory As String
    Dim i As Integer
    Dim j As Integer  'temporary working storage

    FileDirectory = Application.StartupPath & "\Meter Data\" _
         & "Meter" & MeterTypeArray(MVStartup.cboMeterType.SelectedIndex).MeterSelIndex _
         & "__Default_file__.dft"

    Try
      ' File number 1 is the same one read_deafult_file uses. Binary mode writes over an existing
      ' file in place, and the count header tells the reader how many records to take.
      FileOpen(1, FileDirectory, OpenMode.Binary)

      'write starting array and count
      j = MaxRegisters + ScaleRegisters + (EndROnly - StartROnly)
      ' The count header must stay the first value in the file, because read_deafult_file reads it
      ' before any record.
      FilePut(1, j)              'write the file start

      For i = 0 To (MaxRegisters + ScaleRegisters)  'get the write end address
        'copy and save only the register values
        ActiveData(i).Register = ActiveTemplate(i).Register       'copy data base information to data ram copy
        ' Each record carries its template register number, which read_deafult_file uses to match
        ' it. The record layout must stay the same as what FileGet reads back.
        FilePut(1, ActiveData(i))
      Next

      For i = StartROnly To EndROnly     'get the read only end address
        ActiveData(i).Register = ActiveTemplate(i).Register       'copy data base information to data ram copy
        FilePut(1, ActiveData(i))
      Next
      FileClose(1)
      frmActStat.action_status("Default File Saved", 0)

    Catch ex As Exception
      MVStatus.show_error("Default File Save Error", 0)
      Try
        FileClose(1)          'close default file if open
      Catch e As Exception
      End Try
    End Try

  End Sub

  '********************************************************************
  'Name:    MeterType_xxxx
  'Written: 01/03/06
  'Purpose: These functions check the MVMeterType to see if the support
  '         for this meter type is present in the program
  'Calls: 
  'Called:  Anything
  'Inputs:  MVMeterType
  'Output:  True or False
  'Notes: (669) add total/ total 2/ totals avalible indication in meter type
  'Updates: (1062) make main meter mask 8 bits wide
  ' (1147) add meter size choice based on Pri EU P list
  ' (1169) fix buggy function coe for PV, total, batch, dual, current, voltage
  ' (1165) add support for dual HVI temperature meter
  ' fixed (1190) remove requirement for current meter to have PV2 present
  ' (1260) add support for feet_inch PV2
  '********************************************************************
  Public Function MeterType_PV() As Boolean
    'check for PV only
    MeterType_PV = False
    ' Meter-type bits are tested against the low byte and feature bits against the high byte
    ' (&HFF00). A flag constant placed in the wrong byte always tests False.
    If ((MeterTypeMask And &HFF And MF.b_PV) <> 0) Then
      MeterType_PV = True
    End If
  End Function

  Public Function MeterType_PROC() As Boolean
    'check for process meter
    MeterType_PROC = False
    If ((MeterTypeMask And &HFF And MF.b_PROC) <> 0) Then
      MeterType_PROC = True
    End If
  End Function

  Public Function MeterType_PULSE() As Boolean
    'check for pulse meters
    MeterType_PULSE = False
    If ((MeterTypeMask And &HFF And MF.b_PULSE) <> 0) Then
      MeterType_PULSE = True
    End If
  End Function

  Public Function MeterType_TEMP() As Boolean
    'check for temp meters
    MeterType_TEMP = False
    If ((MeterTypeMask And &HFF And MF.b_TEMP) <> 0) Then
      MeterType_TEMP = True
    End If
  End Function

  Public Function MeterType_STRAIN() As Boolean
    'check for strain meters
    MeterType_STRAIN = False
    If ((MeterTypeMask And &HFF And MF.b_STRAIN) <> 0) Then
      MeterType_STRAIN = True
    End If
  End Function

  Public Function MeterType_DUAL() As Boolean
    'check for dual chanel meters
    MeterType_DUAL = False
    If ((MeterTypeMask And &HFF And MF.b_DUAL) <> 0) Then
      MeterType_DUAL = True
    End If
  End Function

  Public Function MeterType_CURRENT() As Boolean
    'check for current meters
    MeterType_CURRENT = False
    If ((MeterTypeMask And &HFF00 And MF.b_CURRENT) <> 0) Then
      MeterType_CURRENT = True
    End If
  End Function

  Public Function MeterType_VOLTAGE() As Boolean
    'check for voltage meters
    MeterType_VOLTAGE = False
    If ((MeterTypeMask And &HFF00 And MF.b_VOLTAGE) <> 0) Then
      MeterType_VOLTAGE = True
    End If
  End Function

  Public Function MeterType_TOTAL() As Boolean
    'check for totalizer
    MeterType_TOTAL = False
    If ((MeterTypeMask And &HFF00 And MF.b_TOTAL) <> 0) Then
      MeterType_TOTAL = True
    End If
  End Function

  Public Function MeterType_BATCH() As Boolean
    'check for batch totalizer
    MeterType_BATCH = False
    If ((MeterTypeMask And &HFF00 And MF.b_BATCH) <> 0) Then
      MeterType_BATCH = True
    End If
  End Function

  Public Function MeterType_DUAL_HVI() As Boolean
    'check for dual HVI
    MeterType_DUAL_HVI = False
    If ((MeterTypeMask And &HFF00 And MF.b_DUAL_HVI) <> 0) Then
      MeterType_DUAL_HVI = True
    End If
  End Function

  Public Function MeterType_PV2() As Boolean
    'check for PV2
    MeterType_PV2 = False
    If ((MeterTypeMask And &HFF00 And MF.b_PV2) <> 0) Then
      MeterType_PV2 = True
    End If
  End Function

  Public Function MeterType_FEET_INCH() As Boolean
    'check for FEET_INCH only
    MeterType_FEET_INCH = False
    If ((MeterTypeMask And &HFF00 And MF.b_FEET_INCH) <> 0) Then
      MeterType_FEET_INCH = True
    End If
  End Function

  '********************************************************************
  'Name:    Meter_Options
  'Written: 05/02/06
  'Purpose: Check values in MeterOption data registers
  'Calls: MeterOpts(*)
  'Called:
  'Inputs:  Meter Option (optionMask)
  'Output:  True or False
  'Notes: Also need to update MeterOpts and optionMask values
  'Updates:  05/31/13 add Grand Total or Total Button control
  '       Remove use of MeterOpts()
  '********************************************************************
  Public Function Meter_Options(ByVal optionMask As Byte) As Boolean
    'check for strobe and echo pulse
    Meter_Options = False
    If ((MeterOption And optionMask) <> 0) Then
      Meter_Options = True
    End If
  End Function

  '********************************************************************
  'Name:    enable_disable_totals
  'Written: 12/03/09
  'Purpose: Enable or disable totals based on checkbox state
  'Updates:
  '********************************************************************
  Public Sub enable_disable_totals()

    ' The CHB controls are changed only on dual meters. The shared totalizer panel stays enabled
    ' if either channel's totalizer is enabled.
    enb_CHA_total_controls(MVConfig.radTotalEnable.Checked)    'disable CHA total controls
    If MeterType_DUAL() Then enb_CHB_total_controls(MVConfig.radCHBTotalEnable.Checked)

    'enable controls that are common to both cha and chb
    If (MVConfig.radTotalEnable.Checked) Or (MeterType_DUAL() And MVConfig.radCHBTotalEnable.Checked) Then
      MVConfig.lblTotalOpts.Enabled = True
      MVConfig.panTotalizer.Enabled = True
    Else            'totalizer disabled
      MVConfig.lblTotalOpts.Enabled = False
      MVConfig.panTotalizer.Enabled = False
    End If

  End Sub

  Public Sub enb_CHA_total_controls(ByVal enbState As Boolean)
    MVConfig.cboTotalTimeBase.Enabled = enbState
    MVConfig.cboTotalResetMode.Enabled = enbState
    MVConfig.txtTotalConvFact.Enabled = enbState
    MVConfig.txtTotalDelay.Enabled = enbState
    'grand total controls
    MVConfig.cboGTotalTimeBase.Enabled = enbState
    MVConfig.cboGTotalResetMode.Enabled = enbState
    MVConfig.txtGTotalConvFact.Enabled = enbState
    MVConfig.txtGTotalDelay.Enabled = enbState
  End Sub

  Public Sub enb_CHB_total_controls(ByVal enbState As Boolean)
    MVConfig.cboCHBTotalTimeBase.Enabled = enbState
    MVConfig.cboCHBTotalResetMode.Enabled = enbState
    MVConfig.txtCHBTotalConvFact.Enabled = enbState
    MVConfig.txtCHBTotalDelay.Enabled = enbState
    'grand total controls
    MVConfig.cboCHBGTotalResetMode.Enabled = enbState
    MVConfig.txtCHBGTotalConvFact.Enabled = enbState
    MVConfig.txtCHBGTotalDelay.Enabled = enbState
  End Sub

#End Region
#Region "translate data to display names"
  '********************************************************************
  'Name:    update_display_list
  'Written: 01/19/10
  'Purpose: set combo boxes to current values read fromthe meter
  'Calls: DisplayXlate()
  'Called:  
  'Inputs:  index of the combo box to update
  'Output:  correct selected value
  'Notes: 
  'Updates:  (283) update selection box for Gross Rate select (44)
  '      remove read of HART block, getting ActiveData gets current HART setting
  '      (ActiveData(i).ByteValue(0) - now)
  'Updates: (452) add Totalizer redo
  ' (866) selection off of LVL/Btch mode that is not available for meter
  '       works because table contains old abailable entries and 0 for no longer aviable.
  '       if asking for table SDDisplayXlate in a metering with LVL/Batch, no workie
  '********************************************************************
  Public Sub update_display_list(ByVal whichDisplay As Integer)
    Dim j As Byte
    Dim index As Byte

    Select Case whichDisplay
      ' The Case expressions call get_dataframe_index each time, so whichDisplay must be the exact
      ' index of the display entry.
      Case get_dataframe_index("MainDisplay")       'see if main display
        index = ActiveData(whichDisplay).ByteValue(0)
        For j = 0 To (DisplayXlate.Length - 1 - 2)
          If index = DisplayXlate(j) Then Exit For
        Next
        ' The main display search never matches the last two DisplayXlate entries. A For counter
        ' ends one past its limit when nothing is found, so Length − 2 means not found and selects
        ' item 0.
        If j = (DisplayXlate.Length - 2) Then j = 0
        set_cbo_index(MVConfig.cboMainDisplay, j) 'set main display index

      Case get_dataframe_index("SmallDisplay")
        index = ActiveData(whichDisplay).ByteValue(0)

        If MeterType_FEET_INCH() Then
          For j = 0 To (SDDisplayXlate.Length - 1)
            If index = SDDisplayXlate(j) Then Exit For
          Next
          ' After a loop with no match the counter equals Length, which is how "not found" is
          ' detected here; it then falls back to item 0.
          If j = SDDisplayXlate.Length Then j = 0
        Else
          For j = 0 To (DisplayXlate.Length - 1)
            If index = DisplayXlate(j) Then Exit For
          Next
          If j = DisplayXlate.Length Then j = 0
        End If
        set_cbo_index(MVConfig.cboSmallDisplay, j) ' set small display index
      Case Else       ' handle AOut setting
        ' Only the three AoutSource entries are handled, and their DispObj is the combo that gets
        ' updated. Any other index does nothing.
        If (ActiveTemplate(whichDisplay).Name = "AoutSource") Or (ActiveTemplate(whichDisplay).Name = "CH2 AoutSource") Or (ActiveTemplate(whichDisplay).Name = "CH3 AoutSource") Then
          index = ActiveData(whichDisplay).ByteValue(0)
          For j = 0 To (AOutSrcXlate.Length - 1)
            If index = AOutSrcXlate(j) Then Exit For
          Next
          If j = AOutSrcXlate.Length Then j = 0
          set_cbo_index(ActiveTemplate(whichDisplay).DispObj, j)        'set the AoutSource
        End If
    End Select

  End Sub

  '********************************************************************
  'Name: get_DP_value
  'Written: 03/13/09
  'Purpose: Assign decimal places variable to memory index
  'Calls: 
  'Called: menDP()
  '   mem_write()
  '   All Mem_write susbroutines
  'Inputs: ActiveTemplate, deviceIndex, LoadedArrays.ActiveData
  ' Globals: PulseFlag
  'Output: returns the number of decimal places for passed information
  'Notes: Any PV or rate with DPPlaces of 0x34 will call this function.
  'Updates:  (272) make same as relay_DP return code below
  '     Add support for Grand total caculation from relay numbers
  '       (279) fix cross compare of Perday, Permin, & Persec to
  '       P/Day, P/min, P/sec
  '      (280) add lookup for calculated DP for variable capacity calibrate
  '       (408) add fixed capacity LVL as another state for batch DP calculation
  '        Correct DP code to use address facheck the application 
  '        (723) add Strain meters
  ' (734) correct 1, 2, and 3 point cal problem where would
  '       return zero for some values of RateDP
  ' (753) RateDPDeviceIndex is signed and if out of indexrange get_daState taskFrame_indexta... so add omment
  '        to line "if sReqString
  '(777) check ActiveData.ByteValue is valid before use
  '(1146) do not convert batch DP to prevent pressure batch from calibrate with 0 error
  ' (1169) remove DP read essage, add strain force DP to get index of len 2
  '********************************************************************
  Public Function get_DP_value(ByVal locIndex As Integer) As Byte
    Dim tempDPIndex As Integer
    Dim tValue As Byte
    Dim locDPPlacesCode As Byte

    locDPPlacesCode = ActiveTemplate(locIndex).DPPLaces        'get decimal conversion type

    'handle static DP
    If locDPPlacesCode = 13 Then
      ' Code 13 always gives 3 decimals, on every meter type.
      Return 3
    End If

    'handle temp DP
    If ((MeterType_TEMP()) And ((locDPPlacesCode = 6) Or (locDPPlacesCode >= 9))) Then
      ' On temperature meters, code 6 and every code from 9 up are settled here. The relay, AOut,
      ' calibrate, batch and preclose branches below are never reached on those meters.
      tempDPIndex = get_dataframe_index("RateDP") 'get location of rate array
      Select Case ActiveData(tempDPIndex).ByteValue(0)
        Case 0
          tValue = 0
        Case 1
          tValue = 1
        Case 6            'rate DP
          tValue = 0
        Case 7            'total DP
          tValue = 1
        Case Else
          tValue = 0
      End Select
      Return tValue
    End If

    If locDPPlacesCode = 9 Then             'relay DP
      'use only the relay address as index, get the data from function get_relay_DP
      If InStr(ActiveTemplate(locIndex).Name, "ResetP", CompareMethod.Text) Then            'Modified to get whole word from registers being loaded
        ' Relay entries are laid out as mode, SetP, ResetP. SetP is one entry after its mode
        ' register and ResetP is two after, so subtracting 1 or 2 gives the mode register that
        ' get_relay_DP decodes. calc_preset_close_index uses the same layout when it takes mode +
        ' 1 as the set point.
        tempDPIndex = locIndex - 2              'to identify first two registers shifted in additions for Preclose
      ElseIf InStr(ActiveTemplate(locIndex).Name, "SetP", CompareMethod.Text) Then
        tempDPIndex = locIndex - 1              'to identify first register shifted in additions for Preclose
      Else
        tempDPIndex = locIndex
      End If
      tValue = get_relay_DP(tempDPIndex)
    ElseIf locDPPlacesCode = 12 Then        'analog output DP
      tValue = get_AOut_DP(locIndex)

    ElseIf locDPPlacesCode = 11 Then             'calibrate mode
      If MeterType_STRAIN() Then
        tValue = 2
      ElseIf MeterType_DUAL_HVI() And (InStr(ActiveTemplate(locIndex).Name, "Pri V I", CompareMethod.Text) <> 0 Or InStr(ActiveTemplate(locIndex).Name, "CHB V I", CompareMethod.Text) <> 0) Then
        tValue = 1           ' force to mA for Dual HVI
      Else
        tValue = 3
      End If

    ElseIf locDPPlacesCode = 14 Then        'batch DP
      tValue = 3
      If MeterType_PULSE() Then       'handle batch scale
        tValue = 1
      End If

    ElseIf locDPPlacesCode = 27 Then        'preclose DP
      'use the relay address as index to find DP
      tempDPIndex = locIndex - get_dataframe_index("Preclose R2") + 1
      ' Preclose R2 maps to relay index 1, so cboRelAssign(1) is the relay tested. An assignment
      ' other than Total, Batch Total or Grand Total returns 0.
      If cboRelAssign(tempDPIndex).Text = "Grand Total" Then
        tempDPIndex = get_dataframe_index("GTotalDP") 'get data address for Grand Total DP
        tValue = ActiveData(tempDPIndex).ByteValue(0)
      ElseIf (cboRelAssign(tempDPIndex).Text = "Total") Or (cboRelAssign(tempDPIndex).Text = "Batch Total") Then
        tempDPIndex = get_dataframe_index("TotalDP") 'get data address for Total DP
        tValue = ActiveData(tempDPIndex).ByteValue(0)
      End If
    Else
      ' Any code without its own branch goes to get_common_DP.
      tValue = get_common_DP(locDPPlacesCode)
    End If

    Return tValue
  End Function

  '********************************************************************
  'Name:    get_relay_DP
  'Written: 05/11/12
  'Purpose: Assigns decimal places variables in Mem_Write_xxxx() subroutines
  'Calls:
  'Called:  All of Mem_Write_xxxx subroutines
  'Inputs:  index into ActiveData(locIndex) which matchs the index for ActiveTemplate(index) 
  'Outputs:  DP number returned
  'Notes:
  'Updates: 03/13/13 rewrite function to use register bits only and remove use of register address
  ' (732) remove test of register address against possible gtotal decimal address of change to total =1
  ' (1170) add CHB RateDP for temp 18, 19, check err tValue for 14, 28
  '********************************************************************
  Public Function get_relay_DP(ByVal locIndex As Integer) As Byte
    Dim tValue As Byte = 29     'DP calculation error
    Dim tIndex As Integer = 0
    Dim valMode As Byte
    Dim relSelData As Byte

    valMode = ActiveData(locIndex).ByteValue(0)
    ' The low three bits of the mode select the value source. An unmapped source leaves tIndex 0,
    ' and 29 is returned.
    relSelData = valMode And 7  'gets only the relay setting bits

    If MeterType_DUAL() Then
      If relSelData = 0 Then          'if relay regs 8-16 are getting set to a rate.
        tIndex = get_dataframe_index("RateDP")
      ElseIf relSelData = 1 Then       'if relay is a total
        tIndex = get_dataframe_index("TotalDP")
      ElseIf relSelData = 2 Then  'if relay is a gTotal
        tIndex = get_dataframe_index("GTotalDP")
      ElseIf relSelData = 3 Then
        tIndex = get_dataframe_index("RateDP")
      ElseIf relSelData = 4 Then
        tIndex = get_dataframe_index("CHB RateDP")
      ElseIf relSelData = 5 Then
        tIndex = get_dataframe_index("CHB TotalDP")
      ElseIf relSelData = 6 Then
        tIndex = get_dataframe_index("CHB GTotalDP")
      ElseIf relSelData = 7 Then     'if relay regs 16-23 are getting set to CHC rate.
        tIndex = get_dataframe_index("CHC RateDP")
      End If
    Else          'single CHA device
      If relSelData = 0 Then          'if relay regs 8-16 are getting set to a rate.
        tIndex = get_dataframe_index("RateDP")
        valMode = ActiveData(tIndex).ByteValue(0)
      ElseIf relSelData = 1 Then       'if relay is a total
        tIndex = get_dataframe_index("TotalDP")
        valMode = ActiveData(tIndex).ByteValue(0)
      ElseIf relSelData = 2 Then  'if relay is a gTotal
        tIndex = get_dataframe_index("GTotalDP")
      ElseIf relSelData = 3 Then       'if relay is a batch
        tIndex = get_dataframe_index("RateDP")
      End If
    End If

    ' Index 0 counts as "no source", and 29 is kept. get_format_string has a format for 29.
    If tIndex Then      'got valid offset
      tValue = ActiveData(tIndex).ByteValue(0)
    End If

    Return tValue

  End Function

  '********************************************************************
  'Name:    get_AOut_DP
  'Written: 05/15/12
  'Purpose: Assigns decimal places variable for Aout Mem-write items
  'Calls:
  'Called:  get_DP_value()
  'Inputs:  Register array index
  'Outputs:  DP value (number)
  'Notes:   Uses deviceIndex to set tValue equal to will have index address in ActiveData
  '     Looks at combo box of AOUT source since user can't set the index 
  'Updates: 08/01/13 add alternate handling for display unit selection
  '     (928) correct short aoutdisplay handling and AoutDPList bounds checking
  '********************************************************************
  Public Function get_AOut_DP(ByVal locIndex As Integer) As Byte
    ' The CH2 and CH3 names are tested before the plain ones because "AoutSource" and
    ' "AoutDisplay_" are substrings of the CH2 and CH3 names and would match them too. The
    ' matching source combo must have a selection, since SelectedIndex -1 cannot index AoutDPList.
    ' List codes 19 to 26 map to relays 1 to 8 through the 6-entry relay stride: code 21 gives
    ' "Array R1 Mode" + 12, which is relay 3's mode register.
    Dim locValue As Byte

    'get the address of the current Aout source
    If (InStr(ActiveTemplate(locIndex).Name, "CH2 AoutSource", CompareMethod.Text) <> 0) Or
    (InStr(ActiveTemplate(locIndex).Name, "CH2 AoutDisplay_", CompareMethod.Text) <> 0) Then
      locValue = AoutDPList(MVConfig.cboCH2AoutSource.SelectedIndex)
    ElseIf (InStr(ActiveTemplate(locIndex).Name, "CH3 AoutSource", CompareMethod.Text) <> 0) Or
    (InStr(ActiveTemplate(locIndex).Name, "CH3 AoutDisplay_", CompareMethod.Text) <> 0) Then
      locValue = AoutDPList(MVConfig.cboCH3AoutSource.SelectedIndex)
    ElseIf (InStr(ActiveTemplate(locIndex).Name, "AoutSource", CompareMethod.Text) <> 0) Or
    (InStr(ActiveTemplate(locIndex).Name, "AoutDisplay_", CompareMethod.Text) <> 0) Then
      locValue = AoutDPList(MVConfig.cboAoutSource.SelectedIndex)
    Else
      Return 0
    End If

    'Next use locValue to get the decimal places from locValue
    If (locValue >= 19) And (locValue <= 26) Then
      'call relay routine to get DP address
      locValue = get_relay_DP(get_dataframe_index("Array R1 Mode") + ((locValue - 19) * 6))
    Else                    'get common DP vaule
      locValue = get_common_DP(locValue)
    End If

    Return locValue
  End Function

  '********************************************************************
  'Name:    get_common_DP
  'Written: 08/16/12
  'Purpose: Get decimal places from common source
  'Calls: get_dataframe_index
  'Inputs: byte containing selection information
  'Updates: (1095) remove take precautions for greater DP values for limit checking 
  ' (1170) add chb rate dp
  '********************************************************************
  Public Function get_common_DP(ByVal DPType As Byte) As Byte
    Dim locValue As Byte = 29     'DP calculation error
    Dim tempDPIndex As Integer = 0
    Dim sReqString As String

    'one code DP?
    If (DPType < 6) Then
      ' Codes 0 to 5 are the decimal count itself. Codes 6, 7, 8, 10, 15, 16, 17 and 18 read a DP
      ' register, and any other code returns 29.
      locValue = DPType         'give address in array of of EU
    Else
      ' look up the low level data variable DPs
      ' if array has grown will have to change to use get_dataframe_index invocations
      If DPType = 6 Then                  'if rate
        sReqString = "RateDP"                       'get corresponding decimal point data address
        tempDPIndex = get_dataframe_index(sReqString)               'get index location of selected rate
      ElseIf DPType = 7 Then             'if relay is a total
        sReqString = "TotalDP"                       'get corresponding decimal point data address
        tempDPIndex = get_dataframe_index(sReqString)
      ElseIf DPType = 8 Then           'if relay is a gTotal
        sReqString = "GTotalDP"                            'get corresponding decimal point data address
        tempDPIndex = get_dataframe_index(sReqString)
      ElseIf DPType = 10 Then                'if aout is a PV2
        sReqString = "PV2DP"                      ' get corresponding decimal point data address
        tempDPIndex = get_dataframe_index(sReqString)
      ElseIf DPType = 15 Then                'if aout is a CHB rate
        sReqString = "CHB RateDP"                       'get corresponding decimal point data address
        tempDPIndex = get_dataframe_index(sReqString)               'get index location of selected rate
      ElseIf DPType = 17 Then           'if relay is a CHB total
        sReqString = "CHB TotalDP"                       'get corresponding decimal point data address
        tempDPIndex = get_dataframe_index(sReqString)
      ElseIf DPType = 18 Then           'if relay is a CHB gTotal
        sReqString = "CHB GTotalDP"                            'get corresponding decimal point data address
        tempDPIndex = get_dataframe_index(sReqString)
      ElseIf DPType = 16 Then                'if aout is a CHC rate
        sReqString = "CHC RateDP"                       'get corresponding decimal point data address
        tempDPIndex = get_dataframe_index(sReqString)               'get index location of selected rate
      End If
      ' An index of 0 is treated as not found, so 29 is kept.
      If (tempDPIndex) Then
        locValue = ActiveData(tempDPIndex).ByteValue(0)
      End If
    End If

    Return locValue
  End Function

  '********************************************************************
  'Name:    get_format_string
  'Written: 01/04/16
  'Purpose: using DP code and float number return format string 
  'Updates: 
  'Called:
  'Inputs : 
  'Output:  returns frmat code as a string
  'Notes: 
  'Updates:
  '********************************************************************
  Public Function get_format_string(ByVal locDP As Byte, ByVal workf As Single) As String

    ' DP 0 to 5 give that many fixed decimals: 12.5 with DP 3 becomes "12.500". Code 29 gives at
    ' least one and up to five decimals. Any other DP gives an empty string.
    get_format_string = ""
    Select Case locDP
      Case 0
        get_format_string = Format(workf, "#####0")
      Case 1
        get_format_string = Format(workf, "####0.0")
      Case 2
        get_format_string = Format(workf, "###0.00")
      Case 3
        get_format_string = Format(workf, "##0.000")
      Case 4
        get_format_string = Format(workf, "#0.0000")
      Case 5
        get_format_string = Format(workf, "0.00000")
      Case 29
        get_format_string = Format(workf, "#####0.0####")
    End Select

  End Function

  '********************************************************************
  'Name:    get_HVI_AOut_units
  'Written: 08/14/13
  'Purpose: Get HVI unit name
  'Calls:
  'Called:  MVConfig.cboAoutSource_SelectedIndexChanged
  'Inputs:  RegDataType string from active template
  '     ByteValue(0) value from ActiveData of meter
  'Output: units string
  'Notes:
  'Updates:
  '********************************************************************
  Public Function get_HVI_AOut_units(ByRef locStr As String) As String
    Dim locIndex As Integer
    Dim tString As String

    ' The "or" test runs first and is case-sensitive, so any name containing "or" gets a blank
    ' unit.
    If locStr.Contains("or") Then           'if off sequance
      tString = " "
    ElseIf locStr.Contains("Set Point") Then
      ' "Set Point " is 10 characters, so character 10 is the relay digit: "Set Point 3" gives
      ' relay index 2. Only relays 1 to 9 can be parsed.
      locIndex = Integer.Parse(locStr.Substring(10, 1)) - 1       'get index of selected set point
      If cboRelAssign(locIndex).Text = "Amps" Then
        tString = " A"
      ElseIf cboRelAssign(locIndex).Text = "Volts" Then
        tString = " V"
      ElseIf cboRelAssign(locIndex).Text = "Power" Then
        tString = " VA"
      Else
        tString = " "
      End If
    ElseIf locStr.Contains("Amp") Then
      tString = " A"
    ElseIf locStr.Contains("Volt") Then
      tString = " V"
    ElseIf locStr.Contains("Power") Then
      tString = " VA"
    Else
      tString = " "
    End If

    Return tString
  End Function

  '********************************************************************
  'Name:    get_HVI_relay_units
  'Written: 03/26/13
  'Purpose: Get HVI unit name
  'Calls:
  'Called:  cboAoutSource_SelectedIndexChanged
  'Inputs:  RegDataType string from active template
  '     ByteValue(0) value from ActiveData of meter
  'Output: units string
  'Notes:
  'Updates:
  '********************************************************************
  Public Function get_HVI_relay_units(ByVal dataIndex As Integer) As String
    Dim locIndex As Integer

    ' "Array R" is 7 characters, so character 7 is the relay digit: "Array R3 SetP" gives relay
    ' index 2. The template name must follow this pattern.
    locIndex = Integer.Parse(ActiveTemplate(dataIndex).Name.Substring(7, 1)) - 1       'get index of selected set point
    'interprete the index to get units from TypeList IO lists
    If cboRelAssign(locIndex).Text = "Amps" Then
      get_HVI_relay_units = " A"
    ElseIf cboRelAssign(locIndex).Text = "Volts" Then
      get_HVI_relay_units = " V"
    ElseIf cboRelAssign(locIndex).Text = "Power" Then
      get_HVI_relay_units = " VA"
    Else
      get_HVI_relay_units = " "
    End If
  End Function

#End Region
#Region "preset and count buttons"
  '********************************************************************
  'Name: check_count_PW
  'Written: 08/10/11
  'Purpose: Check Preset and Totalizer Paswords, send if not set 
  '      called by btnPresetCount
  'Calls:  MeterType_BATCH(), get_dataframe_index
  '        send_block_memory_write(),send_data_one_block()
  '        send_count_data_if_PW()
  'Inputs: Active Data byte value
  'Output: short error message 
  'Updates:
  ' (712) add check for all 4 totals clean to allow batch init to run
  ' (783) set batch scale flag (WhichScale) to set the which batch scale
  '      is run for batch meters with select (batch and batch 2)
  ' (1002) add start of preset/ total selection flag 
  '********************************************************************
  Public Function check_count_PW() As String
    Dim sReqString As String
    Dim locgtotstart As Integer

    check_count_PW = "Ok"       'set no error likely
    ' When the port is busy nothing is done and "Ok" is still returned.
    If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
      If MeterConnected Then
        ' WFSendCount is set here and cleared on every failure path below and at the end of
        ' send_count_data. The password path leaves it set while the password form is open.
        WFSendCount = True                'indicate that we are sending a count item
        'test for interface device. If serial port is available this test will always pass
        If USBConnect OrElse SerialSupport.test_port Then
          MVConfig.txtConfigStatus.Text = "Checking Passwords"
          frmActStat.action_status("Checking Passwords", 20)

          ' The read is retried until it returns "Ok" or ErrorAction equals 1. Only the final
          ' result is checked after the loop.
          Do          'see if we can send now
            sReqString = MVStartup.get_block_data(5, "PassWord1")
            If sReqString = "Ok" Then
              Exit Do
            End If
            MVStatus.show_error(sReqString, 0)
          Loop While ErrorAction <> ERROR_ACTION.EA_CLOSE

          If sReqString <> "Ok" Then
            check_count_PW = "Comm error"
            WFSendCount = False                'indicate that we are NOT sending a count item
            Exit Function
          End If

          ' WhichMonPW = 2 selects the grand total password. Any other value selects the total
          ' password.
          If WhichMonPW = 2 Then
            sReqString = "PassWordGTot"
            locgtotstart = get_dataframe_index(sReqString)      'point to grand total PW
          Else
            sReqString = "PassWordTot"
            locgtotstart = get_dataframe_index(sReqString)      'point to total PW
          End If

          ' A non-zero first byte means the password is set. In that case the count data is not
          ' sent here; it goes through the password form, with SendDataPWFlag 11 identifying the
          ' request.
          If ActiveData(locgtotstart).ByteValue(0) Then     'if password protected
            SendDataPWFlag = 11       'set type of flag for PW lookup
            MVPassword.Visible = True
            MVPassword.PW_init()
          Else
            check_count_PW = send_count_data()        'test for permission to send new Preset/ totalizer command
          End If
        Else
          WFSendCount = False                'indicate that we are NOT sending a count item
          check_count_PW = "Port error"
        End If
      Else
        MVStatus.show_error("Error - meter is not connected", 0)
        MVConfig.txtConfigStatus.Text = "Error - meter is not connected"
        ' After a lost connection both flags are cleared, so the port must be opened again before
        ' the next send.
        MeterConnected = False
        ComPortReady = False
        SendTotUpDownCount = 0
        check_count_PW = "Comm error"             'show param entry error
      End If
    End If    'serial communication is not busy
  End Function    ' check_count_PW

  '********************************************************************
  'Name: send_count_data
  'Written: 09/24/09
  'Purpose: set Preset and Totalizer manual counters depending on state
  '         of member variables:
  '   TcountDownSt and GTcountDownSt high to start down timers
  '   SendTotUpDown has bits high for the individual Total_UpDown tags
  '     to be sent to the meter 
  'Calls: 
  'Called: 
  'Inputs: 
  'Output: takes no action if TcountDownSt or GTcountDownSt are not 
  '        being used
  'Notes: MemoryWriteFlag is set high prior to calling this routine to
  '       prevent the automatic sending of the Memory Write string
  '       from the socket_read_loop_main
  'Updates: Remove read of total status as incorrect action.
  ' (530) remove send code if busy wait
  ' (779) fix on error logic to retry on busy or retyr or continue
  ' (783) remove send complete message as total only has meaning to user and to the expert coder
  '********************************************************************
  Public Function send_count_data() As String
    Dim sReqString As String
    Dim locTotalUpDown As String
    Dim locResetTotalDown As String
    Dim locIndex As Integer
    Dim sdcheck As Integer
    Dim StartBit As Integer

    'set the PW mask for which index to look at (Tot 1 or 2 gtotal 1 or 2)
    If WhichMonPW = 1 Then             'only look at Total(G total 1) password
      sdcheck = 1        'Total
    Else
      sdcheck = 16        'grand total code
    End If
    'init fucntion return value
    send_count_data = "Ok"        'goal is no error, no changes
    If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
      'set start bit index depending on function
      StartBit = 0            ' for a short PV scroll index
      ' This runs four passes, one for each bit of the selected total or grand total group.
      Do
        locTotalUpDown = Nothing      'set flag to none
        locResetTotalDown = Nothing      'set flag to none
        Select Case (SendTotUpDownCount And sdcheck)       'see what data to send
          Case 1                    'update both total 1 up/down and total 1start/stop
            locTotalUpDown = "TotalUpDown"
          Case 16
            locTotalUpDown = "GTotalUpDown"
          Case 2                    'update both total 2 up/down and total 2start/stop
            locTotalUpDown = "CHB TotalUpDown"
          Case 32
            locTotalUpDown = "CHB GTotalUpDown"

          Case 4
            locTotalUpDown = "TCountDownStart"
            locResetTotalDown = "Reset Total"
          Case 64
            locTotalUpDown = "GTCountDownStart"
            locResetTotalDown = "Reset GTotal"
          Case 8
            locTotalUpDown = "CHB TCountDownStart"
            locResetTotalDown = "CHB Reset Total"
          Case 128
            locTotalUpDown = "CHB GTCountDownStart"
            locResetTotalDown = "CHB Reset GTotal"
        End Select

        ' In VB, comparing a string to Nothing with <> treats Nothing as "", so an empty name also
        ' counts as nothing to send.
        If locTotalUpDown <> Nothing Then         'send databases changes
          Do          'see if we can send now
            ' The receive-timeout override is set only while the block is being sent. Every exit
            ' path below restores S_REC_NO_ERR before leaving, and any new exit must do the same.
            SerialSupport.SendOvrdFlag = SerialSupport.REC_STATUS.S_REC_TIMEOUT       'disable RecTimeOut error
            sReqString = MVStartup.send_block_data(1, locTotalUpDown)
            If sReqString = "Ok" Then
              Exit Do
            End If
            frmActStat.close_retry(sReqString)
          Loop While ErrorAction <> ERROR_ACTION.EA_CLOSE

          If sReqString <> "Ok" Then
            WFSendCount = False                'indicate that we are NOT sending a count item
            SerialSupport.SendOvrdFlag = SerialSupport.REC_STATUS.S_REC_NO_ERR       'enable RecTimeOut error
            send_count_data = "Comm error"
            Exit Function
          End If
          SerialSupport.SendOvrdFlag = SerialSupport.REC_STATUS.S_REC_NO_ERR       'enable RecTimeOut error at end of send

          If locResetTotalDown <> Nothing Then
            locIndex = get_dataframe_index(locResetTotalDown)         'get data index
            ' The reset register is sent as byte 0 = 1 with byte 1 cleared, so no leftover bit
            ' goes to the meter with it.
            ActiveData(locIndex).ByteValue(0) = 1               'set locResetTotalDown register flag to true
            ActiveData(locIndex).ByteValue(1) = 0               'set left over bit to zero
            Do          'see if we can send now
              sReqString = MVStartup.send_manual_data(1, locResetTotalDown)
              If sReqString = "Ok" Then
                Exit Do
              End If
              frmActStat.close_retry(sReqString)
            Loop While ErrorAction <> ERROR_ACTION.EA_CLOSE

            If sReqString <> "Ok" Then
              SerialSupport.SendOvrdFlag = SerialSupport.REC_STATUS.S_REC_NO_ERR       'enable RecTimeOut error
              WFSendCount = False                'indicate that we are NOT sending a count item
              send_count_data = "Comm error"
              Exit Function
            End If
          End If
        End If

        'layer down and update
        SendTotUpDownCount = SendTotUpDownCount And Not sdcheck      'clear bit that was just handled
        ' sdcheck walks four bits: 1, 2, 4, 8 for totals or 16, 32, 64, 128 for grand totals. With
        ' WhichMonPW = 1 that is TotalUpDown, CHB TotalUpDown, TCountDownStart plus Reset Total,
        ' then CHB TCountDownStart.
        sdcheck *= 2              'go to next bit for next loop
        StartBit += 1           'only go through two total/ gTotal cycles
      Loop While StartBit <= 3

      frmActStat.action_status("Direction and start count sent to meter", 300)
      MVConfig.txtConfigStatus.Text = "Send Complete"       'display message
      WFSendCount = False                'indicate that we are not sending a count item
    Else 'busy sending something else
      MVConfig.txtConfigStatus.Text = "Meter communication is busy, try again"
      WFSendCount = False                'indicate that we are not sending a count item
    End If
  End Function        'send_count_data

#End Region

End Module
