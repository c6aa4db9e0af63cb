Partial Class MVConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        MenuStrip1 = New MenuStrip()
        FileToolStripMenuItem = New ToolStripMenuItem()
        ReadConfigFileToolStripMenuItem = New ToolStripMenuItem()
        SaveConfigurationToolStripMenuItem = New ToolStripMenuItem()
        LoadDefaultsToolStripMenuItem = New ToolStripMenuItem()
        SaveDefaultsToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator1 = New ToolStripSeparator()
        ChangeMeterTypeToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator2 = New ToolStripSeparator()
        PrintConfigurationToolStripMenuItem = New ToolStripMenuItem()
        ExitToolStripMenuItem = New ToolStripMenuItem()
        ToolStripMenuItem2 = New ToolStripMenuItem()
        ToolStripMenuItem1 = New ToolStripMenuItem()
        AboutToolStripMenuItem = New ToolStripMenuItem()
        txtConfigStatus = New TextBox()
        Label1 = New Label()
        tabConfigure = New TabControl()
        Setup = New TabPage()
        lblSetupTab = New Label()
        panSetup = New Panel()
        panQuadMode = New Panel()
        cboQuadMode = New ComboBox()
        Label56 = New Label()
        lblTempIn = New Label()
        tabAoutScale = New TabControl()
        tabCH1Scale = New TabPage()
        Label98 = New Label()
        Label99 = New Label()
        Label100 = New Label()
        Label101 = New Label()
        lblCH1AOut2 = New Label()
        lblCH1AOut1 = New Label()
        tabCH2Scale = New TabPage()
        Label86 = New Label()
        Label87 = New Label()
        Label88 = New Label()
        Label89 = New Label()
        lblCH2AOut2 = New Label()
        lblCH2AOut1 = New Label()
        txtCH2AoutOutput_2 = New TextBox()
        txtCH2AoutOutput_1 = New TextBox()
        txtCH2AoutDisp_2 = New TextBox()
        txtCH2AoutDisp_1 = New TextBox()
        tabCH3Scale = New TabPage()
        Label92 = New Label()
        Label93 = New Label()
        Label94 = New Label()
        Label95 = New Label()
        lblCH3AOut2 = New Label()
        lblCH3AOut1 = New Label()
        txtCH3AoutOutput_2 = New TextBox()
        txtCH3AoutOutput_1 = New TextBox()
        txtCH3AoutDisp_2 = New TextBox()
        txtCH3AoutDisp_1 = New TextBox()
        tabInputType = New TabControl()
        tabCHAInput = New TabPage()
        panCHARadTot = New Panel()
        Label81 = New Label()
        Label82 = New Label()
        ShapeContainer5 = New PowerPacks.ShapeContainer()
        linCHAInputType = New PowerPacks.LineShape()
        tabCHBInput = New TabPage()
        radCHBPulseIn = New RadioButton()
        panCHBRadTot = New Panel()
        radCHBTotalDisable = New RadioButton()
        radCHBTotalEnable = New RadioButton()
        Label80 = New Label()
        Label44 = New Label()
        radCHBCurrentInput = New RadioButton()
        radCHBVoltageInput = New RadioButton()
        ShapeContainer6 = New PowerPacks.ShapeContainer()
        linCHBInputType = New PowerPacks.LineShape()
        panLevel = New Panel()
        radLevelDis = New RadioButton()
        radLevelEnb = New RadioButton()
        panStrainInputType = New Panel()
        Panel5 = New Panel()
        radRatioOff = New RadioButton()
        radRatioOn = New RadioButton()
        Panel4 = New Panel()
        radBipolar = New RadioButton()
        radUnipolar = New RadioButton()
        Label4 = New Label()
        cboStarinRange = New ComboBox()
        lblTempDP = New Label()
        panProcessInType = New Panel()
        radVoltageInput = New RadioButton()
        radCurrentInput = New RadioButton()
        panTotEnb = New Panel()
        radTotalDisable = New RadioButton()
        radTotalEnable = New RadioButton()
        panTempDP = New Panel()
        Label6 = New Label()
        cboTempDP = New ComboBox()
        panPulseInputType = New Panel()
        radPulseIn = New RadioButton()
        lblLevel = New Label()
        lblTotalizer = New Label()
        lblAoutScale = New Label()
        lblInfo = New Label()
        panManRelay = New Label()
        panManControl = New Panel()
        butForceAuto = New Button()
        butForceManual = New Button()
        Label16 = New Label()
        panManRelays = New Panel()
        Label18 = New Label()
        Label28 = New Label()
        Label29 = New Label()
        panManAout = New Panel()
        lblAoutMan = New Label()
        Label177 = New Label()
        txtManAout = New TextBox()
        Panel3 = New Panel()
        Label11 = New Label()
        cboReset = New ComboBox()
        Label8 = New Label()
        Label20 = New Label()
        panDisplay = New Panel()
        cboSelect_8_16 = New ComboBox()
        tabUnits = New TabControl()
        tabCHAUnits = New TabPage()
        txtCHAGTotalUnits = New TextBox()
        txtCHATotalUnits = New TextBox()
        txtEngUnits = New TextBox()
        Label122 = New Label()
        Label123 = New Label()
        Label124 = New Label()
        Label125 = New Label()
        tabCHBUnits = New TabPage()
        txtCHBUnits = New TextBox()
        txtCHBGTotalUnits = New TextBox()
        txtCHBTotalUnits = New TextBox()
        Label121 = New Label()
        Label120 = New Label()
        Label119 = New Label()
        Label118 = New Label()
        tabCHCUnits = New TabPage()
        txtCHCUnits = New TextBox()
        Label126 = New Label()
        lblCHCUnits = New Label()
        lblCHBUnits = New Label()
        cboUnits = New ComboBox()
        lblDisplayIntensity = New Label()
        lblEngUnits = New Label()
        Label22 = New Label()
        Label21 = New Label()
        cboDisplayIntensity = New ComboBox()
        cboSmallDisplay = New ComboBox()
        cboMainDisplay = New ComboBox()
        panTempInType = New Panel()
        radTCType = New RadioButton()
        radRTDType = New RadioButton()
        cboRTDType = New ComboBox()
        Label3 = New Label()
        cboDegC_F = New ComboBox()
        lblSensorType = New Label()
        cboTCType = New ComboBox()
        panInfo = New Panel()
        txtSfwrID = New TextBox()
        Label25 = New Label()
        txtSerNum = New TextBox()
        Label26 = New Label()
        txtSfwrRev = New TextBox()
        panAoutScale = New Panel()
        txtAoutOutput_2 = New TextBox()
        txtAoutDisp_2 = New TextBox()
        txtAoutOutput_1 = New TextBox()
        txtAoutDisp_1 = New TextBox()
        Label10 = New Label()
        Label12 = New Label()
        Label13 = New Label()
        Label14 = New Label()
        lblAOut2 = New Label()
        lblAOut1 = New Label()
        Programming = New TabPage()
        lblProgTab = New Label()
        panProg = New Panel()
        tabKFactor = New TabControl()
        tabCHAKFact = New TabPage()
        lblCHAMeterinUserCal = New Label()
        Label117 = New Label()
        Label113 = New Label()
        Label114 = New Label()
        tabCHBKFact = New TabPage()
        lblCHBMeterinUserCal = New Label()
        Label115 = New Label()
        Label83 = New Label()
        radCHBSelKFactMode = New RadioButton()
        radCHBSelScaleMode = New RadioButton()
        Label84 = New Label()
        txtCHBKFactor = New TextBox()
        lblKFactor = New Label()
        tabDualTotalizer = New TabControl()
        tabCHATotal = New TabPage()
        Label58 = New Label()
        Label59 = New Label()
        Label60 = New Label()
        Label61 = New Label()
        Label53 = New Label()
        Label54 = New Label()
        Label55 = New Label()
        lblCHATotResetMode = New Label()
        Label57 = New Label()
        ShapeContainer3 = New PowerPacks.ShapeContainer()
        LineShape3 = New PowerPacks.LineShape()
        tabCHBTotal = New TabPage()
        Label76 = New Label()
        Label77 = New Label()
        Label78 = New Label()
        Label79 = New Label()
        txtCHBGTotalDelay = New TextBox()
        txtCHBGTotalConvFact = New TextBox()
        cboCHBGTotalResetMode = New ComboBox()
        Label71 = New Label()
        Label72 = New Label()
        Label73 = New Label()
        Label74 = New Label()
        Label75 = New Label()
        txtCHBTotalDelay = New TextBox()
        txtCHBTotalConvFact = New TextBox()
        cboCHBTotalResetMode = New ComboBox()
        cboCHBTotalTimeBase = New ComboBox()
        ShapeContainer4 = New PowerPacks.ShapeContainer()
        LineShape4 = New PowerPacks.LineShape()
        lblTotalOpts = New Label()
        lblScale = New Label()
        panKFactor = New Panel()
        txtKFactor = New TextBox()
        radSelKFactMode = New RadioButton()
        radSelScaleMode = New RadioButton()
        lblMeterinUserCal = New Label()
        Label116 = New Label()
        Label112 = New Label()
        Label111 = New Label()
        panTotalizer = New Panel()
        txtGTotalDelay = New TextBox()
        txtGTotalConvFact = New TextBox()
        txtTotalDelay = New TextBox()
        txtTotalConvFact = New TextBox()
        cboGTotalResetMode = New ComboBox()
        cboGTotalTimeBase = New ComboBox()
        cboTotalResetMode = New ComboBox()
        cboTotalTimeBase = New ComboBox()
        Label63 = New Label()
        Label46 = New Label()
        Label47 = New Label()
        Label48 = New Label()
        Label50 = New Label()
        lblTotalDelay2 = New Label()
        lblTotalDelay = New Label()
        Label43 = New Label()
        lblTotResetMode = New Label()
        Label45 = New Label()
        ShapeContainer1 = New PowerPacks.ShapeContainer()
        LineShape1 = New PowerPacks.LineShape()
        panScale = New Panel()
        lblDP = New Label()
        tabDP = New TabControl()
        tabCHADP = New TabPage()
        tabCHBDP = New TabPage()
        lblCHBDP3 = New Label()
        lblCHBDP2 = New Label()
        lblCHBDP1 = New Label()
        cboCHBRateDP = New ComboBox()
        cboCHBGrandTotalDP = New ComboBox()
        cboCHBTotalDP = New ComboBox()
        tacCHCDP = New TabPage()
        lblCHCDP1 = New Label()
        cboCHCDP = New ComboBox()
        lblCHBNumbPoints = New Label()
        cboNumCHBPoints = New ComboBox()
        dgvPrimaryScale = New DataGridView()
        DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn3 = New DataGridViewTextBoxColumn()
        dgvPV2Scale = New DataGridView()
        DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn4 = New DataGridViewTextBoxColumn()
        dgvPV2VScale = New DataGridView()
        DataGridViewTextBoxColumn7 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn8 = New DataGridViewTextBoxColumn()
        panDP = New Panel()
        lblDP3 = New Label()
        lblDP2 = New Label()
        lblDP1 = New Label()
        cboGrandTotalDP = New ComboBox()
        cboTotalDP = New ComboBox()
        cboRateDP = New ComboBox()
        cboPV2DP = New ComboBox()
        dgvPriVScale = New DataGridView()
        DataGridViewTextBoxColumn5 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn6 = New DataGridViewTextBoxColumn()
        lblPV2NumbPoints = New Label()
        lblPV2Scale = New Label()
        lblPriScale = New Label()
        cboNumPV2Points = New ComboBox()
        lblPVRateNumbPoints = New Label()
        cboNumPriPoints = New ComboBox()
        panExcel = New Panel()
        butExcelImport = New Button()
        butExcelExport = New Button()
        lblRelayTab = New TabPage()
        tabRelays = New TabControl()
        RelayBatch = New TabPage()
        Label90 = New Label()
        Label49 = New Label()
        panRBatchCount = New Panel()
        panRBatchGTCount = New Panel()
        txtBRGTCountDownStart = New TextBox()
        Label37 = New Label()
        radBRGTotalCountDown = New RadioButton()
        radBRGTotalCountUp = New RadioButton()
        Label27 = New Label()
        panRBatchTCount = New Panel()
        radBRTotalCountDown = New RadioButton()
        radBRTotalCountUp = New RadioButton()
        Label15 = New Label()
        panRBatchControl = New Panel()
        Label41 = New Label()
        txtBRTotalResetDelay = New TextBox()
        Label96 = New Label()
        Label91 = New Label()
        radBRTotalResetAuto = New RadioButton()
        radBRTotalResetManual = New RadioButton()
        Relays_1_4 = New TabPage()
        Relays_5_8 = New TabPage()
        AdvFeatures = New TabPage()
        lblAdvancedTab = New Label()
        panAdvProg = New Panel()
        tabGenSettings = New TabControl()
        tabCHAGenSet = New TabPage()
        tabCHBGenSet = New TabPage()
        radCHBHighSpeed = New RadioButton()
        txtCHBFilterValue = New TextBox()
        lblCHBFilterValue = New Label()
        lblCHBCutoff = New Label()
        txtCHBBypass = New TextBox()
        txtCHBCutoff = New TextBox()
        lblCHBBypass = New Label()
        butSetFactDefs = New Button()
        Label69 = New Label()
        Label174 = New Label()
        lblSelect = New Label()
        panSelectMenu = New Panel()
        tabFtInFunction = New TabControl()
        tabPV1Function = New TabPage()
        ComboBox2 = New ComboBox()
        Label17 = New Label()
        tabPV2Function = New TabPage()
        Label52 = New Label()
        lblFtInLength = New Label()
        lblFtInDiameter = New Label()
        tabFunction = New TabControl()
        tabCHAFunction = New TabPage()
        lblCHAExponent = New Label()
        Label24 = New Label()
        lblCHALength = New Label()
        lblCHADiameter = New Label()
        tabCHBFunction = New TabPage()
        chkCHBInchCm = New CheckBox()
        lblCHBExponent = New Label()
        txtCHBExponent = New TextBox()
        cboCHBFunction = New ComboBox()
        Label38 = New Label()
        lblCHBLength = New Label()
        txtCHBLength = New TextBox()
        lblCHBDiameter = New Label()
        txtCHBDiameter = New TextBox()
        tabMath = New TabPage()
        txtFactor = New TextBox()
        txtAdder = New TextBox()
        Label36 = New Label()
        Label35 = New Label()
        cboMath = New ComboBox()
        Label23 = New Label()
        tabMultiAout = New TabControl()
        tabAOutCh1 = New TabPage()
        Label51 = New Label()
        tabAOutCh2 = New TabPage()
        chkCH2Break = New CheckBox()
        txtCH2AoutBreak = New TextBox()
        Label40 = New Label()
        cboCH2AoutSource = New ComboBox()
        tabAOutCh3 = New TabPage()
        chkCh3Break = New CheckBox()
        txtCH3AoutBreak = New TextBox()
        Label39 = New Label()
        cboCH3AoutSource = New ComboBox()
        lblAoutControl = New Label()
        Label62 = New Label()
        panAoutControl = New Panel()
        txtAoutBreak = New TextBox()
        chkBreak = New CheckBox()
        cboAoutSource = New ComboBox()
        Label64 = New Label()
        Label65 = New Label()
        Label66 = New Label()
        Label67 = New Label()
        Label68 = New Label()
        txtAoutMin = New TextBox()
        txtAoutMax = New TextBox()
        txtAoutURange = New TextBox()
        txtAoutORange = New TextBox()
        lblFunction = New Label()
        panFunction = New Panel()
        cboFunction = New ComboBox()
        txtLength = New TextBox()
        txtExponent = New TextBox()
        txtDiameter = New TextBox()
        chkInchCm = New CheckBox()
        lblExponent = New Label()
        Label184 = New Label()
        lblLength = New Label()
        lblDiameter = New Label()
        panGenSettings = New Panel()
        lblCutoff = New Label()
        lblBypass = New Label()
        lblFilterValue = New Label()
        radHighSpeed = New RadioButton()
        txtCutoff = New TextBox()
        txtBypass = New TextBox()
        txtFilterValue = New TextBox()
        lblHighGate = New Label()
        cboRounding = New ComboBox()
        txtHighGate = New TextBox()
        lblRounding = New Label()
        lblLowGate = New Label()
        lblRTDTotal = New Label()
        txtLowGate = New TextBox()
        txtRTDTotal = New TextBox()
        lblAdjust = New Label()
        txtAdjust = New TextBox()
        panUserMenu = New Panel()
        tabBatchUpDn = New TabControl()
        tabCHAUpDown = New TabPage()
        panCHAGTotalUpDn = New Panel()
        Label107 = New Label()
        Label108 = New Label()
        Label109 = New Label()
        panCHATotalUpDn = New Panel()
        lblCHATCountStart = New Label()
        Label110 = New Label()
        tabCHBUpDown = New TabPage()
        tabCHBGTotalUpDn = New Panel()
        Label85 = New Label()
        Label104 = New Label()
        txtCHBGTCountDownStart = New TextBox()
        Label105 = New Label()
        radCHBGTotalCountDown = New RadioButton()
        radCHBGTotalCountUp = New RadioButton()
        tabCHBTotalUpDn = New Panel()
        txtCHBTCountDownStart = New TextBox()
        lblCHBTCountStart = New Label()
        Label106 = New Label()
        radCHBTotalCountDown = New RadioButton()
        radCHBTotalCountUp = New RadioButton()
        panBatchUpDn = New Panel()
        panGTotalUpDn = New Panel()
        radGTotalCountDown = New RadioButton()
        radGTotalCountUp = New RadioButton()
        txtGTCountDownStart = New TextBox()
        Label2 = New Label()
        Label19 = New Label()
        Label30 = New Label()
        panTotalUpDn = New Panel()
        radTotalCountDown = New RadioButton()
        radTotalCountUp = New RadioButton()
        txtTCountDownStart = New TextBox()
        lblTCountStart = New Label()
        Label9 = New Label()
        Label196 = New Label()
        lblBatchUpDn = New Label()
        panDigOut = New Panel()
        panAZPTSelect = New Panel()
        Panel8 = New Panel()
        cboTareMode = New ComboBox()
        Label34 = New Label()
        txtProgTare = New TextBox()
        Label33 = New Label()
        Label32 = New Label()
        Panel7 = New Panel()
        Label31 = New Label()
        txtAZThreshold = New TextBox()
        radAZOff = New RadioButton()
        radAZOn = New RadioButton()
        Label5 = New Label()
        ShapeContainer2 = New PowerPacks.ShapeContainer()
        LineShape2 = New PowerPacks.LineShape()
        Label70 = New Label()
        panDigIn = New Panel()
        Label205 = New Label()
        panFuncKey = New Panel()
        AdvFeatures_2 = New TabPage()
        lblUserInput = New Label()
        panUser = New Panel()
        Label178 = New Label()
        Panel22 = New Panel()
        TextBox11 = New TextBox()
        Label191 = New Label()
        ComboBox21 = New ComboBox()
        Label192 = New Label()
        Label193 = New Label()
        Label194 = New Label()
        Label195 = New Label()
        TextBox7 = New TextBox()
        TextBox9 = New TextBox()
        TextBox10 = New TextBox()
        butGetMeterData = New Button()
        butSendMeterData = New Button()
        butExit = New Button()
        BackgroundWorker1 = New ComponentModel.BackgroundWorker()
        picLogo = New PictureBox()
        ttpConfig = New ToolTip(components)
        Label7 = New Label()
        txtDataFileName = New TextBox()
        PrintMVConfig = New Printing.PrintDocument()
        PrintDialogMVConfig = New PrintDialog()
        txtGridDummy = New TextBox()
        tmrStatusTO = New Timer(components)
        tmrGPDelay = New Timer(components)
        MenuStrip1.SuspendLayout()
        tabConfigure.SuspendLayout()
        Setup.SuspendLayout()
        panSetup.SuspendLayout()
        panQuadMode.SuspendLayout()
        tabAoutScale.SuspendLayout()
        tabCH1Scale.SuspendLayout()
        tabCH2Scale.SuspendLayout()
        tabCH3Scale.SuspendLayout()
        tabInputType.SuspendLayout()
        tabCHAInput.SuspendLayout()
        tabCHBInput.SuspendLayout()
        panCHBRadTot.SuspendLayout()
        panLevel.SuspendLayout()
        panStrainInputType.SuspendLayout()
        Panel5.SuspendLayout()
        Panel4.SuspendLayout()
        panProcessInType.SuspendLayout()
        panTotEnb.SuspendLayout()
        panTempDP.SuspendLayout()
        panPulseInputType.SuspendLayout()
        panManControl.SuspendLayout()
        panManRelays.SuspendLayout()
        panManAout.SuspendLayout()
        Panel3.SuspendLayout()
        panDisplay.SuspendLayout()
        tabUnits.SuspendLayout()
        tabCHAUnits.SuspendLayout()
        tabCHBUnits.SuspendLayout()
        tabCHCUnits.SuspendLayout()
        panTempInType.SuspendLayout()
        panInfo.SuspendLayout()
        panAoutScale.SuspendLayout()
        Programming.SuspendLayout()
        panProg.SuspendLayout()
        tabKFactor.SuspendLayout()
        tabCHAKFact.SuspendLayout()
        tabCHBKFact.SuspendLayout()
        tabDualTotalizer.SuspendLayout()
        tabCHATotal.SuspendLayout()
        tabCHBTotal.SuspendLayout()
        panKFactor.SuspendLayout()
        panTotalizer.SuspendLayout()
        panScale.SuspendLayout()
        tabDP.SuspendLayout()
        tabCHBDP.SuspendLayout()
        tacCHCDP.SuspendLayout()
        CType(dgvPrimaryScale, ComponentModel.ISupportInitialize).BeginInit()
        CType(dgvPV2Scale, ComponentModel.ISupportInitialize).BeginInit()
        CType(dgvPV2VScale, ComponentModel.ISupportInitialize).BeginInit()
        panDP.SuspendLayout()
        CType(dgvPriVScale, ComponentModel.ISupportInitialize).BeginInit()
        panExcel.SuspendLayout()
        lblRelayTab.SuspendLayout()
        tabRelays.SuspendLayout()
        RelayBatch.SuspendLayout()
        panRBatchCount.SuspendLayout()
        panRBatchGTCount.SuspendLayout()
        panRBatchTCount.SuspendLayout()
        panRBatchControl.SuspendLayout()
        AdvFeatures.SuspendLayout()
        panAdvProg.SuspendLayout()
        tabGenSettings.SuspendLayout()
        tabCHBGenSet.SuspendLayout()
        panSelectMenu.SuspendLayout()
        tabFtInFunction.SuspendLayout()
        tabPV1Function.SuspendLayout()
        tabPV2Function.SuspendLayout()
        tabFunction.SuspendLayout()
        tabCHAFunction.SuspendLayout()
        tabCHBFunction.SuspendLayout()
        tabMath.SuspendLayout()
        tabMultiAout.SuspendLayout()
        tabAOutCh1.SuspendLayout()
        tabAOutCh2.SuspendLayout()
        tabAOutCh3.SuspendLayout()
        panAoutControl.SuspendLayout()
        panFunction.SuspendLayout()
        panGenSettings.SuspendLayout()
        panUserMenu.SuspendLayout()
        tabBatchUpDn.SuspendLayout()
        tabCHAUpDown.SuspendLayout()
        panCHAGTotalUpDn.SuspendLayout()
        panCHATotalUpDn.SuspendLayout()
        tabCHBUpDown.SuspendLayout()
        tabCHBGTotalUpDn.SuspendLayout()
        tabCHBTotalUpDn.SuspendLayout()
        panBatchUpDn.SuspendLayout()
        panGTotalUpDn.SuspendLayout()
        panTotalUpDn.SuspendLayout()
        panAZPTSelect.SuspendLayout()
        Panel8.SuspendLayout()
        Panel7.SuspendLayout()
        AdvFeatures_2.SuspendLayout()
        panUser.SuspendLayout()
        Panel22.SuspendLayout()
        CType(picLogo, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' MenuStrip1
        ' 
        MenuStrip1.Items.AddRange(New ToolStripItem() {FileToolStripMenuItem, ToolStripMenuItem2, ToolStripMenuItem1, AboutToolStripMenuItem})
        MenuStrip1.Location = New Point(0, 0)
        MenuStrip1.Name = "MenuStrip1"
        MenuStrip1.Padding = New Padding(8, 2, 0, 2)
        MenuStrip1.Size = New Size(1087, 28)
        MenuStrip1.TabIndex = 0
        MenuStrip1.Text = "MenuStrip1"
        ' 
        ' FileToolStripMenuItem
        ' 
        FileToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {ReadConfigFileToolStripMenuItem, SaveConfigurationToolStripMenuItem, LoadDefaultsToolStripMenuItem, SaveDefaultsToolStripMenuItem, ToolStripSeparator1, ChangeMeterTypeToolStripMenuItem, ToolStripSeparator2, PrintConfigurationToolStripMenuItem, ExitToolStripMenuItem})
        FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        FileToolStripMenuItem.Size = New Size(44, 24)
        FileToolStripMenuItem.Text = "File"
        ' 
        ' ReadConfigFileToolStripMenuItem
        ' 
        ReadConfigFileToolStripMenuItem.Name = "ReadConfigFileToolStripMenuItem"
        ReadConfigFileToolStripMenuItem.Size = New Size(207, 24)
        ReadConfigFileToolStripMenuItem.Text = "Load Configuration"
        ' 
        ' SaveConfigurationToolStripMenuItem
        ' 
        SaveConfigurationToolStripMenuItem.Name = "SaveConfigurationToolStripMenuItem"
        SaveConfigurationToolStripMenuItem.Size = New Size(207, 24)
        SaveConfigurationToolStripMenuItem.Text = "Save Configuration"
        ' 
        ' LoadDefaultsToolStripMenuItem
        ' 
        LoadDefaultsToolStripMenuItem.Name = "LoadDefaultsToolStripMenuItem"
        LoadDefaultsToolStripMenuItem.Size = New Size(207, 24)
        LoadDefaultsToolStripMenuItem.Text = "Load Defaults"
        ' 
        ' SaveDefaultsToolStripMenuItem
        ' 
        SaveDefaultsToolStripMenuItem.Name = "SaveDefaultsToolStripMenuItem"
        SaveDefaultsToolStripMenuItem.Size = New Size(207, 24)
        SaveDefaultsToolStripMenuItem.Text = "Save Defaults"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(204, 6)
        ' 
        ' ChangeMeterTypeToolStripMenuItem
        ' 
        ChangeMeterTypeToolStripMenuItem.Name = "ChangeMeterTypeToolStripMenuItem"
        ChangeMeterTypeToolStripMenuItem.Size = New Size(207, 24)
        ChangeMeterTypeToolStripMenuItem.Text = "Change Meter Type"
        ' 
        ' ToolStripSeparator2
        ' 
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(204, 6)
        ' 
        ' PrintConfigurationToolStripMenuItem
        ' 
        PrintConfigurationToolStripMenuItem.Name = "PrintConfigurationToolStripMenuItem"
        PrintConfigurationToolStripMenuItem.Size = New Size(207, 24)
        PrintConfigurationToolStripMenuItem.Text = "Print Configuration"
        ' 
        ' ExitToolStripMenuItem
        ' 
        ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        ExitToolStripMenuItem.Size = New Size(207, 24)
        ExitToolStripMenuItem.Text = "Exit Program"
        ' 
        ' ToolStripMenuItem2
        ' 
        ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        ToolStripMenuItem2.Size = New Size(74, 24)
        ToolStripMenuItem2.Text = "Monitor"
        ' 
        ' ToolStripMenuItem1
        ' 
        ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        ToolStripMenuItem1.Size = New Size(96, 24)
        ToolStripMenuItem1.Text = "Connection"
        ' 
        ' AboutToolStripMenuItem
        ' 
        AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        AboutToolStripMenuItem.Size = New Size(62, 24)
        AboutToolStripMenuItem.Text = "About"
        ' 
        ' txtConfigStatus
        ' 
        txtConfigStatus.Location = New Point(280, 681)
        txtConfigStatus.Margin = New Padding(4)
        txtConfigStatus.Name = "txtConfigStatus"
        txtConfigStatus.ReadOnly = True
        txtConfigStatus.Size = New Size(372, 22)
        txtConfigStatus.TabIndex = 1
        txtConfigStatus.ReadOnly = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(207, 689)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(48, 17)
        Label1.TabIndex = 2
        Label1.Text = "Status"
        ' 
        ' tabConfigure
        ' 
        tabConfigure.Controls.Add(Setup)
        tabConfigure.Controls.Add(Programming)
        tabConfigure.Controls.Add(lblRelayTab)
        tabConfigure.Controls.Add(AdvFeatures)
        tabConfigure.Controls.Add(AdvFeatures_2)
        tabConfigure.ItemSize = New Size(100, 18)
        tabConfigure.Location = New Point(16, 36)
        tabConfigure.Margin = New Padding(4)
        tabConfigure.Name = "tabConfigure"
        tabConfigure.SelectedIndex = 0
        tabConfigure.ShowToolTips = True
        tabConfigure.Size = New Size(1060, 603)
        tabConfigure.TabIndex = 3
        ' 
        ' Setup
        ' 
        Setup.BackColor = SystemColors.Control
        Setup.BorderStyle = BorderStyle.Fixed3D
        Setup.Controls.Add(lblSetupTab)
        Setup.Controls.Add(panSetup)
        Setup.Location = New Point(4, 22)
        Setup.Margin = New Padding(4)
        Setup.Name = "Setup"
        Setup.Padding = New Padding(4)
        Setup.Size = New Size(1052, 577)
        Setup.TabIndex = 0
        Setup.Text = "Setup"
        ' 
        ' lblSetupTab
        ' 
        lblSetupTab.AutoSize = True
        lblSetupTab.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblSetupTab.Location = New Point(41, 7)
        lblSetupTab.Margin = New Padding(4, 0, 4, 0)
        lblSetupTab.Name = "lblSetupTab"
        lblSetupTab.Size = New Size(116, 20)
        lblSetupTab.TabIndex = 7
        lblSetupTab.Text = "PDxxx Setup"
        ' 
        ' panSetup
        ' 
        panSetup.BorderStyle = BorderStyle.FixedSingle
        panSetup.Controls.Add(panQuadMode)
        panSetup.Controls.Add(lblTempIn)
        panSetup.Controls.Add(tabAoutScale)
        panSetup.Controls.Add(tabInputType)
        panSetup.Controls.Add(panLevel)
        panSetup.Controls.Add(panStrainInputType)
        panSetup.Controls.Add(lblTempDP)
        panSetup.Controls.Add(panProcessInType)
        panSetup.Controls.Add(panTotEnb)
        panSetup.Controls.Add(panTempDP)
        panSetup.Controls.Add(panPulseInputType)
        panSetup.Controls.Add(lblLevel)
        panSetup.Controls.Add(lblTotalizer)
        panSetup.Controls.Add(lblAoutScale)
        panSetup.Controls.Add(lblInfo)
        panSetup.Controls.Add(panManRelay)
        panSetup.Controls.Add(panManControl)
        panSetup.Controls.Add(Panel3)
        panSetup.Controls.Add(Label20)
        panSetup.Controls.Add(panDisplay)
        panSetup.Controls.Add(panTempInType)
        panSetup.Controls.Add(panInfo)
        panSetup.Controls.Add(panAoutScale)
        panSetup.Location = New Point(27, 18)
        panSetup.Margin = New Padding(4)
        panSetup.Name = "panSetup"
        panSetup.Size = New Size(993, 535)
        panSetup.TabIndex = 6
        ' 
        ' panQuadMode
        ' 
        panQuadMode.BackColor = SystemColors.Control
        panQuadMode.BorderStyle = BorderStyle.FixedSingle
        panQuadMode.Controls.Add(cboQuadMode)
        panQuadMode.Controls.Add(Label56)
        panQuadMode.Enabled = False
        panQuadMode.Location = New Point(641, 283)
        panQuadMode.Margin = New Padding(4)
        panQuadMode.Name = "panQuadMode"
        panQuadMode.Size = New Size(183, 92)
        panQuadMode.TabIndex = 44
        panQuadMode.Visible = False
        ' 
        ' cboQuadMode
        ' 
        cboQuadMode.FormattingEnabled = True
        cboQuadMode.Items.AddRange(New Object() {"Dual", "UD_AB", "UD_AI", "UD_BI", "UD_ABI", "Quad 1", "Quad 2", "Quad 4"})
        cboQuadMode.Location = New Point(40, 48)
        cboQuadMode.Margin = New Padding(4)
        cboQuadMode.Name = "cboQuadMode"
        cboQuadMode.Size = New Size(93, 24)
        cboQuadMode.TabIndex = 1
        ' 
        ' Label56
        ' 
        Label56.AutoSize = True
        Label56.Location = New Point(47, 23)
        Label56.Margin = New Padding(4, 0, 4, 0)
        Label56.Name = "Label56"
        Label56.Size = New Size(82, 17)
        Label56.TabIndex = 0
        Label56.Text = "Quad Mode"
        ' 
        ' lblTempIn
        ' 
        lblTempIn.AutoSize = True
        lblTempIn.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblTempIn.Location = New Point(47, 18)
        lblTempIn.Margin = New Padding(4, 0, 4, 0)
        lblTempIn.Name = "lblTempIn"
        lblTempIn.Size = New Size(85, 17)
        lblTempIn.TabIndex = 23
        lblTempIn.Text = "Input Type"
        ' 
        ' tabAoutScale
        ' 
        tabAoutScale.Controls.Add(tabCH1Scale)
        tabAoutScale.Controls.Add(tabCH2Scale)
        tabAoutScale.Controls.Add(tabCH3Scale)
        tabAoutScale.Location = New Point(260, 352)
        tabAoutScale.Margin = New Padding(4)
        tabAoutScale.Name = "tabAoutScale"
        tabAoutScale.SelectedIndex = 0
        tabAoutScale.Size = New Size(373, 148)
        tabAoutScale.TabIndex = 43
        ' 
        ' tabCH1Scale
        ' 
        tabCH1Scale.BackColor = SystemColors.Control
        tabCH1Scale.Controls.Add(Label98)
        tabCH1Scale.Controls.Add(Label99)
        tabCH1Scale.Controls.Add(Label100)
        tabCH1Scale.Controls.Add(Label101)
        tabCH1Scale.Controls.Add(lblCH1AOut2)
        tabCH1Scale.Controls.Add(lblCH1AOut1)
        tabCH1Scale.Location = New Point(4, 25)
        tabCH1Scale.Margin = New Padding(4)
        tabCH1Scale.Name = "tabCH1Scale"
        tabCH1Scale.Padding = New Padding(4)
        tabCH1Scale.Size = New Size(365, 119)
        tabCH1Scale.TabIndex = 0
        tabCH1Scale.Text = "Ch 1"
        ' 
        ' Label98
        ' 
        Label98.AutoSize = True
        Label98.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label98.Location = New Point(176, 64)
        Label98.Margin = New Padding(4, 0, 4, 0)
        Label98.Name = "Label98"
        Label98.Size = New Size(103, 17)
        Label98.TabIndex = 19
        Label98.Text = "Output 2 Value"
        ' 
        ' Label99
        ' 
        Label99.AutoSize = True
        Label99.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label99.Location = New Point(176, 9)
        Label99.Margin = New Padding(4, 0, 4, 0)
        Label99.Name = "Label99"
        Label99.Size = New Size(103, 17)
        Label99.TabIndex = 18
        Label99.Text = "Output 1 Value"
        ' 
        ' Label100
        ' 
        Label100.AutoSize = True
        Label100.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label100.Location = New Point(36, 64)
        Label100.Margin = New Padding(4, 0, 4, 0)
        Label100.Name = "Label100"
        Label100.Size = New Size(106, 17)
        Label100.TabIndex = 17
        Label100.Text = "Display 2 Value"
        ' 
        ' Label101
        ' 
        Label101.AutoSize = True
        Label101.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label101.Location = New Point(36, 9)
        Label101.Margin = New Padding(4, 0, 4, 0)
        Label101.Name = "Label101"
        Label101.Size = New Size(106, 17)
        Label101.TabIndex = 16
        Label101.Text = "Display 1 Value"
        ' 
        ' lblCH1AOut2
        ' 
        lblCH1AOut2.AutoSize = True
        lblCH1AOut2.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblCH1AOut2.Location = New Point(296, 89)
        lblCH1AOut2.Margin = New Padding(4, 0, 4, 0)
        lblCH1AOut2.Name = "lblCH1AOut2"
        lblCH1AOut2.Size = New Size(34, 20)
        lblCH1AOut2.TabIndex = 15
        lblCH1AOut2.Text = "mA"
        ' 
        ' lblCH1AOut1
        ' 
        lblCH1AOut1.AutoSize = True
        lblCH1AOut1.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblCH1AOut1.Location = New Point(296, 33)
        lblCH1AOut1.Margin = New Padding(4, 0, 4, 0)
        lblCH1AOut1.Name = "lblCH1AOut1"
        lblCH1AOut1.Size = New Size(34, 20)
        lblCH1AOut1.TabIndex = 14
        lblCH1AOut1.Text = "mA"
        ' 
        ' tabCH2Scale
        ' 
        tabCH2Scale.BackColor = SystemColors.Control
        tabCH2Scale.Controls.Add(Label86)
        tabCH2Scale.Controls.Add(Label87)
        tabCH2Scale.Controls.Add(Label88)
        tabCH2Scale.Controls.Add(Label89)
        tabCH2Scale.Controls.Add(lblCH2AOut2)
        tabCH2Scale.Controls.Add(lblCH2AOut1)
        tabCH2Scale.Controls.Add(txtCH2AoutOutput_2)
        tabCH2Scale.Controls.Add(txtCH2AoutOutput_1)
        tabCH2Scale.Controls.Add(txtCH2AoutDisp_2)
        tabCH2Scale.Controls.Add(txtCH2AoutDisp_1)
        tabCH2Scale.Location = New Point(4, 25)
        tabCH2Scale.Margin = New Padding(4)
        tabCH2Scale.Name = "tabCH2Scale"
        tabCH2Scale.Padding = New Padding(4)
        tabCH2Scale.Size = New Size(365, 119)
        tabCH2Scale.TabIndex = 1
        tabCH2Scale.Text = "Ch 2"
        ' 
        ' Label86
        ' 
        Label86.AutoSize = True
        Label86.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label86.Location = New Point(176, 64)
        Label86.Margin = New Padding(4, 0, 4, 0)
        Label86.Name = "Label86"
        Label86.Size = New Size(103, 17)
        Label86.TabIndex = 19
        Label86.Text = "Output 2 Value"
        ' 
        ' Label87
        ' 
        Label87.AutoSize = True
        Label87.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label87.Location = New Point(176, 9)
        Label87.Margin = New Padding(4, 0, 4, 0)
        Label87.Name = "Label87"
        Label87.Size = New Size(103, 17)
        Label87.TabIndex = 18
        Label87.Text = "Output 1 Value"
        ' 
        ' Label88
        ' 
        Label88.AutoSize = True
        Label88.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label88.Location = New Point(36, 64)
        Label88.Margin = New Padding(4, 0, 4, 0)
        Label88.Name = "Label88"
        Label88.Size = New Size(106, 17)
        Label88.TabIndex = 17
        Label88.Text = "Display 2 Value"
        ' 
        ' Label89
        ' 
        Label89.AutoSize = True
        Label89.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label89.Location = New Point(36, 9)
        Label89.Margin = New Padding(4, 0, 4, 0)
        Label89.Name = "Label89"
        Label89.Size = New Size(106, 17)
        Label89.TabIndex = 16
        Label89.Text = "Display 1 Value"
        ' 
        ' lblCH2AOut2
        ' 
        lblCH2AOut2.AutoSize = True
        lblCH2AOut2.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblCH2AOut2.Location = New Point(296, 89)
        lblCH2AOut2.Margin = New Padding(4, 0, 4, 0)
        lblCH2AOut2.Name = "lblCH2AOut2"
        lblCH2AOut2.Size = New Size(34, 20)
        lblCH2AOut2.TabIndex = 15
        lblCH2AOut2.Text = "mA"
        ' 
        ' lblCH2AOut1
        ' 
        lblCH2AOut1.AutoSize = True
        lblCH2AOut1.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblCH2AOut1.Location = New Point(296, 33)
        lblCH2AOut1.Margin = New Padding(4, 0, 4, 0)
        lblCH2AOut1.Name = "lblCH2AOut1"
        lblCH2AOut1.Size = New Size(34, 20)
        lblCH2AOut1.TabIndex = 14
        lblCH2AOut1.Text = "mA"
        ' 
        ' txtCH2AoutOutput_2
        ' 
        txtCH2AoutOutput_2.Location = New Point(176, 82)
        txtCH2AoutOutput_2.Margin = New Padding(4)
        txtCH2AoutOutput_2.Name = "txtCH2AoutOutput_2"
        txtCH2AoutOutput_2.Size = New Size(105, 22)
        txtCH2AoutOutput_2.TabIndex = 13
        ' 
        ' txtCH2AoutOutput_1
        ' 
        txtCH2AoutOutput_1.Location = New Point(176, 27)
        txtCH2AoutOutput_1.Margin = New Padding(4)
        txtCH2AoutOutput_1.Name = "txtCH2AoutOutput_1"
        txtCH2AoutOutput_1.Size = New Size(105, 22)
        txtCH2AoutOutput_1.TabIndex = 12
        ' 
        ' txtCH2AoutDisp_2
        ' 
        txtCH2AoutDisp_2.Location = New Point(36, 82)
        txtCH2AoutDisp_2.Margin = New Padding(4)
        txtCH2AoutDisp_2.Name = "txtCH2AoutDisp_2"
        txtCH2AoutDisp_2.Size = New Size(105, 22)
        txtCH2AoutDisp_2.TabIndex = 11
        ' 
        ' txtCH2AoutDisp_1
        ' 
        txtCH2AoutDisp_1.AcceptsReturn = True
        txtCH2AoutDisp_1.ImeMode = ImeMode.NoControl
        txtCH2AoutDisp_1.Location = New Point(36, 27)
        txtCH2AoutDisp_1.Margin = New Padding(4)
        txtCH2AoutDisp_1.Name = "txtCH2AoutDisp_1"
        txtCH2AoutDisp_1.Size = New Size(105, 22)
        txtCH2AoutDisp_1.TabIndex = 10
        ' 
        ' tabCH3Scale
        ' 
        tabCH3Scale.BackColor = SystemColors.Control
        tabCH3Scale.Controls.Add(Label92)
        tabCH3Scale.Controls.Add(Label93)
        tabCH3Scale.Controls.Add(Label94)
        tabCH3Scale.Controls.Add(Label95)
        tabCH3Scale.Controls.Add(lblCH3AOut2)
        tabCH3Scale.Controls.Add(lblCH3AOut1)
        tabCH3Scale.Controls.Add(txtCH3AoutOutput_2)
        tabCH3Scale.Controls.Add(txtCH3AoutOutput_1)
        tabCH3Scale.Controls.Add(txtCH3AoutDisp_2)
        tabCH3Scale.Controls.Add(txtCH3AoutDisp_1)
        tabCH3Scale.Location = New Point(4, 25)
        tabCH3Scale.Margin = New Padding(4)
        tabCH3Scale.Name = "tabCH3Scale"
        tabCH3Scale.Size = New Size(365, 119)
        tabCH3Scale.TabIndex = 2
        tabCH3Scale.Text = "Ch 3"
        ' 
        ' Label92
        ' 
        Label92.AutoSize = True
        Label92.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label92.Location = New Point(176, 64)
        Label92.Margin = New Padding(4, 0, 4, 0)
        Label92.Name = "Label92"
        Label92.Size = New Size(103, 17)
        Label92.TabIndex = 19
        Label92.Text = "Output 2 Value"
        ' 
        ' Label93
        ' 
        Label93.AutoSize = True
        Label93.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label93.Location = New Point(176, 9)
        Label93.Margin = New Padding(4, 0, 4, 0)
        Label93.Name = "Label93"
        Label93.Size = New Size(103, 17)
        Label93.TabIndex = 18
        Label93.Text = "Output 1 Value"
        ' 
        ' Label94
        ' 
        Label94.AutoSize = True
        Label94.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label94.Location = New Point(36, 64)
        Label94.Margin = New Padding(4, 0, 4, 0)
        Label94.Name = "Label94"
        Label94.Size = New Size(106, 17)
        Label94.TabIndex = 17
        Label94.Text = "Display 2 Value"
        ' 
        ' Label95
        ' 
        Label95.AutoSize = True
        Label95.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label95.Location = New Point(36, 9)
        Label95.Margin = New Padding(4, 0, 4, 0)
        Label95.Name = "Label95"
        Label95.Size = New Size(106, 17)
        Label95.TabIndex = 16
        Label95.Text = "Display 1 Value"
        ' 
        ' lblCH3AOut2
        ' 
        lblCH3AOut2.AutoSize = True
        lblCH3AOut2.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblCH3AOut2.Location = New Point(296, 89)
        lblCH3AOut2.Margin = New Padding(4, 0, 4, 0)
        lblCH3AOut2.Name = "lblCH3AOut2"
        lblCH3AOut2.Size = New Size(34, 20)
        lblCH3AOut2.TabIndex = 15
        lblCH3AOut2.Text = "mA"
        ' 
        ' lblCH3AOut1
        ' 
        lblCH3AOut1.AutoSize = True
        lblCH3AOut1.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblCH3AOut1.Location = New Point(296, 33)
        lblCH3AOut1.Margin = New Padding(4, 0, 4, 0)
        lblCH3AOut1.Name = "lblCH3AOut1"
        lblCH3AOut1.Size = New Size(34, 20)
        lblCH3AOut1.TabIndex = 14
        lblCH3AOut1.Text = "mA"
        ' 
        ' txtCH3AoutOutput_2
        ' 
        txtCH3AoutOutput_2.Location = New Point(176, 82)
        txtCH3AoutOutput_2.Margin = New Padding(4)
        txtCH3AoutOutput_2.Name = "txtCH3AoutOutput_2"
        txtCH3AoutOutput_2.Size = New Size(105, 22)
        txtCH3AoutOutput_2.TabIndex = 13
        ' 
        ' txtCH3AoutOutput_1
        ' 
        txtCH3AoutOutput_1.Location = New Point(176, 27)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
End Class
