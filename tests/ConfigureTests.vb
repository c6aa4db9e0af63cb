Imports System.IO
Imports System.Reflection
Imports MeterView_Pro.My

''' <summary>
''' Configure with no meter on the line, from the start window, on the default files under
''' Meter Data. Typing goes through the controls' KeyPress and Leave events. Each test leaves by
''' Change Meter Type: closing MVConfig would end the process.
''' </summary>
Public Class ConfigureTests
    Implements IDisposable

    ''' <summary>
    ''' Folder of the running program. The state file, the "Meter Data" default files and the
    ''' no-meter port path are all built from it.
    ''' </summary>
    Private Shared ReadOnly Dir As String = System.Windows.Forms.Application.StartupPath

    ''' <summary>
    ''' The start window with a saved port (one that does not exist unless given, or a meter at the
    ''' factory address and link settings), then Configure for item k.
    ''' </summary>
    Private Shared Function configure(ByVal k As Integer, Optional ByVal port As String = Nothing) As MVConfig
        ' Without a port, SerPort names a path that is not a serial device. The start finds no
        ' meter, and Configure falls back to the chosen type's default file.
        Dim state As New MVUtilities.MVSTART_UP With {.SerPort = Path.Combine(Dir, "no-meter")}
        If port IsNot Nothing Then state = New MVUtilities.MVSTART_UP With {.SerPort = port, .MeterAddr = 247, .BaudRate = 5, .Parity = 3, .CharTO = 10, .XmitDelay = 50}
        ' A new start window, so that its Load runs AppInit on the state file; a port left open on a
        ' stand-in meter that has gone would fail that start.
        MyProject.Forms.MVStartup = Nothing
        MyProject.Forms.SerialSupport.MeterPort.Close()
        ' The old file is deleted first because Binary mode opens an existing file without
        ' truncating it. FilePut then writes the structure from the first byte, and
        ' Exit_saves_the_start_up_state reads it back with FileGet.
        File.Delete(Path.Combine(Dir, "MAStartup.bin"))
        FileOpen(4, Path.Combine(Dir, "MAStartup.bin"), OpenMode.Binary)
        FilePut(4, state)
        FileClose(4)
        ' Show raises Load on the new default instance. The type is chosen by its position in
        ' cboMeterType, and cmdConfig opens Configure, whose default instance is returned.
        MyProject.Forms.MVStartup.Show()
        MyProject.Forms.MVStartup.cboMeterType.SelectedIndex = k
        MyProject.Forms.MVStartup.cmdConfig.PerformClick()
        Return MyProject.Forms.MVConfig
    End Function

    ''' <summary>
    ''' Raises KeyPress through Control's protected OnKeyPress, once per character. No real key
    ''' reaches the control, so Text changes only as far as the KeyPress handlers change it.
    ''' </summary>
    Private Shared Sub type_in(ByVal box As Control, ByVal keys As String)
        Dim onKeyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each key As Char In keys
            onKeyPress.Invoke(box, New Object() {New KeyPressEventArgs(key)})
        Next
    End Sub

    ''' <summary>Clears the box, types the keys and leaves it.</summary>
    Private Shared Sub enter(ByVal box As Control, ByVal keys As String)
        ' Emptying Text first makes the typed keys the whole value. OnLeave then raises Leave,
        ' where the handlers check, format and store the entry; without it the register keeps its
        ' old value.
        box.Text = ""
        type_in(box, keys)
        GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {EventArgs.Empty})
    End Sub

    Private Shared Function data(ByVal name As String) As MVUtilities.MV_DATA
        Return MVUtilities.ActiveData(MVUtilities.get_dataframe_index(name))
    End Function

    ''' <summary>Answers the next file or print dialog: the file name typed in, then its button.</summary>
    Private Shared Sub answer_dialog(ByVal fileName As String, Optional ByVal button As String = Nothing)
        ' The dialog is modal, so the PerformClick that opens it does not return until the dialog
        ' closes. A Forms timer ticks on the UI thread from the dialog's own message loop, which
        ' lets this handler answer it.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' OpenForms is copied to a list because clicking a dialog button
                               ' closes the dialog and changes the collection during the loop.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Modal Then
                                       ' Disposing the timer at the first modal form means one
                                       ' call answers one dialog. That is why the save and read
                                       ' steps each make their own call.
                                       t.Dispose()
                                       For Each c As Control In f.Controls
                                           If fileName IsNot Nothing AndAlso c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = fileName
                                           If button IsNot Nothing AndAlso c.Text = button Then CType(c, Button).PerformClick()
                                       Next
                                       ' With no button text, the dialog's AcceptButton is
                                       ' clicked. The cast assumes it is a Button.
                                       If button Is Nothing Then CType(f.AcceptButton, Button).PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' xUnit builds and disposes an instance per test, so this runs after every test. It hides
    ''' Configure as the class summary describes, then closes the start window.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If MyProject.Forms.MVConfig.Visible Then MyProject.Forms.MVConfig.ChangeMeterTypeToolStripMenuItem.PerformClick()
        MyProject.Forms.MVStartup.Close()
    End Sub

    ''' <summary>PD6500 is left out: its PG value is 0, so no template entry belongs to it.</summary>
    <Theory>
    <InlineData(0)><InlineData(1)><InlineData(2)><InlineData(3)><InlineData(4)>
    <InlineData(5)><InlineData(6)><InlineData(7)><InlineData(8)><InlineData(9)>
    Public Sub Configure_opens_each_type_on_its_default_file(ByVal k As Integer)
        Dim cf As MVConfig = configure(k)
        Dim name As String = MyProject.Forms.MVStartup.cboMeterType.Text

        Assert.True(cf.Visible)
        Assert.False(MyProject.Forms.MVStartup.Visible)
        Assert.Equal("Default data", cf.txtDataFileName.Text)
        Assert.Equal(name & " Setup", cf.lblSetupTab.Text)
        ' Of the ten types, only PD7000 lacks the Programming tab and only PD6210 and PD6310 have
        ' RelayBatch.
        Assert.Equal(name <> "PD7000", cf.tabConfigure.TabPages.Contains(cf.Programming))
        Assert.Equal(name = "PD6210" Or name = "PD6310", cf.tabRelays.TabPages.Contains(cf.RelayBatch))
        Assert.True(cf.tabRelays.TabPages.Contains(cf.Relays_5_8))
        ' The MVUtilities control arrays must point at controls on this MVConfig instance, not on
        ' an earlier one.
        Assert.True(MVUtilities.panRelay(7).Parent Is cf.Relays_5_8 And MVUtilities.cboFKey(3).Parent Is cf.panFuncKey)
        Assert.Equal(MVUtilities.cboDigIn(7).Parent, cf.panDigIn)
        Assert.Equal("4", cf.txtFilterValue.Text)
        Assert.Equal(1000, Val(cf.txtAoutDisp_2.Text))
    End Sub

    <Fact>
    Public Sub Setup_tab_edits_keep_the_handler_rules()
        Dim cf As MVConfig = configure(0)

        cf.radVoltageInput.Checked = True
        Assert.Equal(0, data("InputMode").ByteValue(1))
        Assert.True(cf.dgvPriVScale.Enabled And Not cf.dgvPrimaryScale.Enabled)

        ' Two decimal places move the relay set point and the analog output display with them.
        cf.cboRateDP.SelectedIndex = 2
        ' Worked example: the stored set point and analog display are 1000, as checked in the
        ' theory. With RateDP 2 the digits stay and the point moves two places, so both show
        ' "10.00".
        Assert.Equal(2, data("RateDP").ByteValue(0))
        Assert.Equal("10.00", MVUtilities.txtSetPoint(0).Text)
        Assert.Equal("10.00", cf.txtAoutDisp_2.Text)
        ' A key typed over a selection inside the text takes the selection's place only.
        MVUtilities.txtSetPoint(0).Select(3, 1)
        type_in(MVUtilities.txtSetPoint(0), "5")
        Assert.Equal("10.50", MVUtilities.txtSetPoint(0).Text)

        ' Engineering units are stored one character per register. "GPM" puts "M" in EngUnits D3,
        ' and D4, past the typed text, gets 32, a space.
        enter(cf.txtEngUnits, "GPM")
        Assert.Equal(AscW("M"c), CInt(data("EngUnits D3").ByteValue(0)))
        Assert.Equal(32, CInt(data("EngUnits D4").ByteValue(0)))

        ' The two analog output points may not be equal.
        enter(cf.txtAoutOutput_1, "20")
        ' The error keeps the stored 4000. Typing 5 then stores 5000: the register holds the entry
        ' times 1000, read as a 32-bit integer.
        Assert.Equal("Aout Scale error", cf.txtConfigStatus.Text)
        Assert.Equal(4000, BitConverter.ToInt32(data("AoutOutput_1").ByteValue, 0))
        enter(cf.txtAoutOutput_1, "5")
        Assert.Equal(5000, BitConverter.ToInt32(data("AoutOutput_1").ByteValue, 0))

        ' The temperature meter keeps the chosen unit in bit 7 of InputMode.
        cf.ChangeMeterTypeToolStripMenuItem.PerformClick()
        cf = configure(6)
        cf.cboDegC_F.SelectedIndex = 1
        ' The &H80 mask isolates bit 7, so the check holds whatever the lower bits of InputMode
        ' hold.
        Assert.Equal(&H80, data("InputMode").ByteValue(0) And &H80)
        cf.cboDegC_F.SelectedIndex = 0
        Assert.Equal(0, data("InputMode").ByteValue(0) And &H80)

        ' The dual HVI meter's Amps label does not stay on a process meter's current button.
        cf.ChangeMeterTypeToolStripMenuItem.PerformClick()
        ' Going from type 9 straight back to type 0 checks that what type 9 changed on
        ' radCurrentInput is undone.
        cf = configure(9)
        cf.ChangeMeterTypeToolStripMenuItem.PerformClick()
        cf = configure(0)
        Assert.Equal("Current (mA)", cf.radCurrentInput.Text)
        Assert.True(cf.radCurrentInput.Enabled)
    End Sub

    <Fact>
    Public Sub Totalizer_edits_keep_the_handler_rules()
        Dim cf As MVConfig = configure(2)
        Assert.False(cf.cboTotalTimeBase.Enabled)

        ' Enabling stores TotalMode 1 and enables the time base list, whose index is stored as is.
        cf.radTotalEnable.PerformClick()
        Assert.Equal(1, data("TotalMode").ByteValue(0))
        Assert.True(cf.cboTotalTimeBase.Enabled)
        cf.cboTotalTimeBase.SelectedIndex = 2
        Assert.Equal(2, data("TotalTimeBase").ByteValue(0))
        ' Leave formats the factor to three decimals and stores it as a 4-byte Single.
        enter(cf.txtTotalConvFact, "12.5")
        Assert.Equal("12.500", cf.txtTotalConvFact.Text)
        Assert.Equal(12.5F, BitConverter.ToSingle(data("TotalConvFactor").ByteValue, 0))

        cf.radTotalDisable.PerformClick()
        Assert.Equal(0, data("TotalMode").ByteValue(0))
        Assert.False(cf.cboTotalTimeBase.Enabled)
    End Sub

    <Fact>
    Public Sub Relay_function_key_and_IO_edits_keep_the_handler_rules()
        Dim cf As MVConfig = configure(0)

        MVUtilities.cboRelAssign(1).SelectedIndex = 1
        Assert.Equal(3, data("Array R2 Mode").ByteValue(0) And 7)
        ' The set point follows the display's decimal places, none in the default file, so 12.5 is
        ' stored as 13.0. The on-delay is kept in tenths: 2.5 becomes 25.
        enter(MVUtilities.txtSetPoint(1), "12.5")
        Assert.Equal(13.0F, BitConverter.ToSingle(data("Array R2 SetP").ByteValue, 0))
        enter(MVUtilities.txtOnDelay(1), "2.5")
        Assert.Equal(25, data("Array R2 OnDelay").ByteValue(0))

        ' The lists hold names, the registers the meter's codes.
        MVUtilities.cboFKey(0).SelectedIndex = 2
        ' Worked example: list index 2 stores 10 for function key 1, 3 for input 8 and 7 for
        ' output 1. Each handler maps the list position to a code instead of storing it.
        Assert.Equal(10, data("Array F1").ByteValue(0))
        MVUtilities.cboDigIn(7).SelectedIndex = 2
        Assert.Equal(3, data("Array I8").ByteValue(0))
        MVUtilities.cboDigOut(0).SelectedIndex = 2
        Assert.Equal(7, data("Array O1").ByteValue(0))
    End Sub

    <Fact>
    Public Sub Filter_bypass_and_cutoff_edits_keep_the_handler_rules()
        Dim cf As MVConfig = configure(0)
        ' An entry of 250 is out of range for type 0, so Leave clamps the box to 199. An entry of
        ' 1 is stored as 0, while 9 is stored as 9 elsewhere, so the stored value is no plain
        ' offset.
        enter(cf.txtFilterValue, "250")
        Assert.Equal("199", cf.txtFilterValue.Text)
        enter(cf.txtFilterValue, "1")
        Assert.Equal(0, data("FilterValue").ByteValue(0))
        enter(cf.txtBypass, "5.5")
        Assert.Equal(55, data("BypassValue").ByteValue(0))
        enter(cf.txtCutoff, "3")
        Assert.Equal(3.0F, BitConverter.ToSingle(data("CutoffValue").ByteValue, 0))

        ' A pulse meter keeps its filter value plus 200 and shows at most 50.
        cf.ChangeMeterTypeToolStripMenuItem.PerformClick()
        cf = configure(4)
        ' Worked example: entering 250 shows "50", the cap, and stores 250, which is 50 plus 200.
        Assert.Equal("4", cf.txtFilterValue.Text)
        enter(cf.txtFilterValue, "250")
        Assert.Equal("50", cf.txtFilterValue.Text)
        Assert.Equal(250, data("FilterValue").ByteValue(0))

        ' The temperature meter shows a bypass value too.
        cf.ChangeMeterTypeToolStripMenuItem.PerformClick()
        cf = configure(6)
        Assert.Equal("0.2", cf.txtBypass.Text)
    End Sub

    <Fact>
    Public Sub Tank_function_sets_the_scale_from_diameter_and_length()
        Dim cf As MVConfig = configure(0)
        cf.cboFunction.SelectedIndex = 3
        Assert.Equal("RHT", cf.cboFunction.Text)
        Assert.Equal(3, data("Function").ByteValue(0))

        ' 48 by 96 inches hold 752 gallons, the display value of the second scale point.
        enter(cf.txtDiameter, "48")
        enter(cf.txtLength, "96")
        ' Precision 0 rounds both values to whole numbers, so the Single computed from diameter
        ' and length need only round to 752.
        Assert.Equal(752.0, BitConverter.ToSingle(data("Pri MA Disp2").ByteValue, 0), 0)
        Assert.Equal("752", CStr(cf.dgvPrimaryScale.Rows(1).Cells(1).Value))
    End Sub

    <Fact>
    Public Sub Calibration_table_edits_keep_the_handler_rules()
        Dim cf As MVConfig = configure(0)
        cf.tabConfigure.SelectedTab = cf.Programming

        cf.cboNumPriPoints.SelectedIndex = 1
        Assert.Equal(3, data("PriScaleMACount").ByteValue(0))
        Assert.Equal(3, cf.dgvPrimaryScale.RowCount)

        ' The current cell is put on row 3's display column before typing. Moving the cell away
        ' ends the edit so the value is stored, and 1234567 is capped at 999999.
        cf.dgvPrimaryScale.CurrentCell = cf.dgvPrimaryScale.Rows(2).Cells(1)
        type_in(cf.dgvPrimaryScale, "1234567")
        cf.dgvPrimaryScale.CurrentCell = cf.dgvPrimaryScale.Rows(0).Cells(0)
        Assert.Equal(999999.0F, BitConverter.ToSingle(data("Pri MA Disp3").ByteValue, 0))
        cf.tabConfigure.SelectedIndex = 0
    End Sub

    <Fact>
    Public Sub Leaving_the_tare_and_auto_zero_boxes_leaves_the_bypass_box_alone()
        Dim cf As MVConfig = configure(8)
        cf.cboRateDP.SelectedIndex = 2
        cf.cboTareMode.SelectedIndex = 2
        cf.radAZOn.Checked = True
        cf.txtBypass.Select(0, 0)

        enter(cf.txtProgTare, "5")
        ' The caret ends at 4 and 2, the end of each formatted text, while the bypass caret stays
        ' at 0. Each Leave handler moves only its own box's caret.
        Assert.Equal("5.00", cf.txtProgTare.Text)
        Assert.Equal(4, cf.txtProgTare.SelectionStart)
        enter(cf.txtAZThreshold, "17")
        Assert.Equal(2, cf.txtAZThreshold.SelectionStart)
        Assert.Equal(0, cf.txtBypass.SelectionStart)
    End Sub

    <Fact>
    Public Sub Saved_configuration_reads_back_and_a_cancelled_save_keeps_the_last_file()
        ' The file is deleted first so the save dialog has no existing file to ask about
        ' overwriting. answer_dialog answers only one dialog.
        Dim file As String = Path.Combine(Path.GetTempPath(), "configure-test.MVP")
        Dim cf As MVConfig = configure(0)
        enter(cf.txtFilterValue, "7")
        System.IO.File.Delete(file)
        answer_dialog(file)
        cf.SaveConfigurationToolStripMenuItem.PerformClick()
        Assert.Equal(file, MVUtilities.MVStartupState.LastFile)
        answer_dialog(Nothing, "Cancel")
        cf.SaveConfigurationToolStripMenuItem.PerformClick()
        Assert.Equal(file, MVUtilities.MVStartupState.LastFile)

        ' Load Defaults brings the filter back to 4, so the 7 seen after reading can only come
        ' from the file.
        cf.LoadDefaultsToolStripMenuItem.PerformClick()
        Assert.Equal("4", cf.txtFilterValue.Text)
        answer_dialog(file)
        cf.ReadConfigFileToolStripMenuItem.PerformClick()
        Assert.Equal("7", cf.txtFilterValue.Text)
        Assert.Equal("Meter data loaded from file", cf.txtConfigStatus.Text)
        System.IO.File.Delete(file)
    End Sub

    ''' <summary>A file with no model number: an RTD or TC input mode makes it a PD7000 file.</summary>
    <Fact>
    Public Sub Configuration_file_without_a_model_number_loads_on_the_temperature_meter()
        Dim file As String = Path.Combine(Path.GetTempPath(), "configure-test.MVP")
        Dim cf As MVConfig = configure(6)
        ' Zeroing IntMeterType and MeterModelRes byte 0 removes the model number. The read must
        ' then go by the input mode alone.
        Assert.Equal(35, data("InputMode").ByteValue(1))
        Array.Clear(data("IntMeterType").ByteValue, 0, 2)
        data("MeterModelRes").ByteValue(0) = 0
        System.IO.File.Delete(file)
        answer_dialog(file)
        cf.SaveConfigurationToolStripMenuItem.PerformClick()
        answer_dialog(file)
        cf.ReadConfigFileToolStripMenuItem.PerformClick()
        Assert.Equal("Meter data loaded from file", cf.txtConfigStatus.Text)
        System.IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub Saved_defaults_come_back_with_load_defaults()
        Dim file As String = Path.Combine(Dir, "Meter Data", "Meter0__Default_file__.dft")
        ' The shipped file is held in memory and written back in Finally. A failed assertion then
        ' cannot leave changed defaults behind for tests expecting a filter of 4.
        Dim shipped() As Byte = System.IO.File.ReadAllBytes(file)
        Try
            Dim cf As MVConfig = configure(0)
            enter(cf.txtFilterValue, "9")
            cf.SaveDefaultsToolStripMenuItem.PerformClick()
            Assert.Equal("Default File Saved", cf.txtConfigStatus.Text)
            enter(cf.txtFilterValue, "3")
            cf.LoadDefaultsToolStripMenuItem.PerformClick()
            Assert.Equal("9", cf.txtFilterValue.Text)
            Assert.Equal(9, data("FilterValue").ByteValue(0))
        Finally
            System.IO.File.WriteAllBytes(file, shipped)
        End Try
    End Sub

    ''' <summary>The serial number's last word is the last record of both files.</summary>
    <Fact>
    Public Sub Default_and_configuration_files_load_their_last_record()
        Dim dft As String = Path.Combine(Path.GetTempPath(), "configure-test.dft")
        Dim file As String = Path.Combine(Path.GetTempPath(), "configure-test.MVP")
        ' FilePut with record number LOF + 1 writes at the byte after the last, appending the
        ' record. For a 1000-byte file it writes at position 1001.
        System.IO.File.Copy(Path.Combine(Dir, "Meter Data", "Meter0__Default_file__.dft"), dft, True)
        ' The stand-in takes the last record of a register: a serial number ending in "A7".
        FileOpen(5, dft, OpenMode.Binary)
        FilePut(5, New MVUtilities.MV_DATA With {.Register = 510, .StrValue = "A7", .ByteValue = {0, 0}}, LOF(5) + 1)
        FileClose(5)
        Using meter As MeterLink = MeterLink.Start(dft)
            Dim cf As MVConfig = configure(0, meter.PortName)
            Assert.Equal("Data from Meter", cf.txtDataFileName.Text)
            Assert.EndsWith("A7", cf.txtSerNum.Text)
            System.IO.File.Delete(file)
            answer_dialog(file)
            cf.SaveConfigurationToolStripMenuItem.PerformClick()

            ' The shipped defaults lack the appended record, so the serial ends in "00". Reading
            ' the saved configuration brings "A7" back, so the record went into the saved file.
            cf.LoadDefaultsToolStripMenuItem.PerformClick()
            Assert.EndsWith("00", cf.txtSerNum.Text)
            answer_dialog(file)
            cf.ReadConfigFileToolStripMenuItem.PerformClick()
            Assert.EndsWith("A7", cf.txtSerNum.Text)
        End Using
        System.IO.File.Delete(file)
        System.IO.File.Delete(dft)
    End Sub

    <Fact>
    Public Sub Print_configuration_prints_the_configuration_text()
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim count As Func(Of Integer) = Function() If(Directory.Exists(folder), Directory.GetFiles(folder, "*.pdf").Length, 0)
        Dim before As Integer = count()
        Dim cf As MVConfig = configure(6)
        answer_dialog(Nothing)
        cf.PrintConfigurationToolStripMenuItem.PerformClick()
        Assert.Equal("Print complete", cf.txtConfigStatus.Text)
        Assert.Contains("PD7000", MVMoveData.PrintStr)
        Assert.Contains("Filter Bypass:" & vbTab & "0.2 %", MVMoveData.PrintStr)

        ' The PDF printer writes the pages to ~/PDF: every line of the text is on them, whole.
        Dim until As DateTime = DateTime.Now.AddSeconds(60)
        ' Polls every 200 ms for up to 60 seconds for a new PDF. The newest by write time is taken
        ' and given one more second before reading.
        Do Until count() > before OrElse DateTime.Now > until
            Threading.Thread.Sleep(200)
        Loop
        Assert.True(count() > before)
        Dim pdf As String = Directory.GetFiles(folder, "*.pdf").OrderBy(Function(f) System.IO.File.GetLastWriteTime(f)).Last()
        Threading.Thread.Sleep(1000)
        ' ReadToEnd comes before WaitForExit so a full output pipe cannot stall pdftotext.
        Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Collapsing whitespace runs and FormKC folding mean layout spacing and ligatures don't
        ' affect the match. Each printed line must still appear whole.
        Dim words As Func(Of String, String) = Function(s) String.Join(" ", s.Split({" "c, vbTab(0), vbCr(0), vbLf(0), vbFormFeed(0)}, StringSplitOptions.RemoveEmptyEntries))
        Dim printed As String = words(p.StandardOutput.ReadToEnd().Normalize(Text.NormalizationForm.FormKC))
        p.WaitForExit()
        For Each line As String In MVMoveData.PrintStr.Split({vbCr(0), vbLf(0)}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Contains(words(line), printed)
        Next
    End Sub

    <Fact>
    Public Sub Count_request_without_a_meter_gives_one_message_and_is_dropped()
        Dim cf As MVConfig = configure(4)
        Dim status As MVStatus = MyProject.Forms.MVStatus
        cf.radTotalCountDown.PerformClick()
        enter(cf.txtTCountDownStart, "250")
        Assert.True(pump_until(Function() status.Visible AndAlso status.txtStatus.Text.Contains("Error - meter is not connected"), 5))
        ' After Close the status form is watched for two seconds. It must stay hidden with no
        ' count queued for a later send.
        status.butClose.PerformClick()
        pump_until(Function() status.Visible, 2)
        Assert.False(status.Visible)
        Assert.Equal(0, MVUtilities.SendTotUpDownCount)
    End Sub

    <Fact>
    Public Sub Change_meter_type_goes_back_to_the_start_window()
        Dim cf As MVConfig = configure(0)
        ' Change Meter Type re-enables the start window. The next Configure reuses the same
        ' MVConfig instance, as lblSetupTab on cf shows.
        cf.ChangeMeterTypeToolStripMenuItem.PerformClick()
        Assert.False(cf.Visible)
        Assert.True(MyProject.Forms.MVStartup.Visible And MyProject.Forms.MVStartup.Enabled)

        MyProject.Forms.MVStartup.cboMeterType.SelectedIndex = 1
        MyProject.Forms.MVStartup.cmdConfig.PerformClick()
        Assert.Equal("PD6060 Setup", cf.lblSetupTab.Text)
    End Sub

    ''' <summary>Exit ends the process, so it runs in a second test runner.</summary>
    <Fact>
    Public Sub Exit_saves_the_start_up_state()
        If Environment.GetEnvironmentVariable("CONFIGURE_TESTS_EXIT") = "1" Then
            configure(4).ExitToolStripMenuItem.PerformClick()
            Return
        End If
        ' The parent reruns only this method in a separate xunit console under mono, from the
        ' program's folder, with the variable set.
        Dim info As New ProcessStartInfo("mono", "xunit.console.exe MeterViewPro.Tests.dll -method MeterViewPro.Tests.ConfigureTests.Exit_saves_the_start_up_state")
        info.WorkingDirectory = Dir
        info.UseShellExecute = False
        info.EnvironmentVariables("CONFIGURE_TESTS_EXIT") = "1"
        Using runner As Process = Process.Start(info)
            Assert.True(runner.WaitForExit(120000))
            Assert.Equal(0, runner.ExitCode)
        End Using

        ' The state file the child left must hold PG.PD6300 as the type mask and keep the no-meter
        ' port that configure wrote.
        Dim state As New MVUtilities.MVSTART_UP
        FileOpen(4, Path.Combine(Dir, "MAStartup.bin"), OpenMode.Binary)
        FileGet(4, state)
        FileClose(4)
        Assert.Equal(CInt(MVUtilities.PG.PD6300), state.MeterTypeMask)
        Assert.Equal(Path.Combine(Dir, "no-meter"), state.SerPort)
    End Sub

End Class
