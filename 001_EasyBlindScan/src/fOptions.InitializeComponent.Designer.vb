Partial Class fOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Device options")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DiSEqC and USALS")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("BlindScan")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("RF Scan")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TSA / Services")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Player 1")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Player 2")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Player 3")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Player 4")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Player 5")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Integration", New System.Windows.Forms.TreeNode() {TreeNode15, TreeNode16, TreeNode17, TreeNode18, TreeNode19})
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Copy Pattern")
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("EBSpro Mobile")
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Misc")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fOptions))
        Me.exeDialog = New System.Windows.Forms.OpenFileDialog()
        Me.tree = New System.Windows.Forms.TreeView()
        Me.imgOptions = New System.Windows.Forms.ImageList(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pSatelliteReports = New System.Windows.Forms.Panel()
        Me.box1 = New System.Windows.Forms.GroupBox()
        Me.txtPlayerName = New System.Windows.Forms.TextBox()
        Me.txtPlayerPath = New System.Windows.Forms.TextBox()
        Me.btnPath = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtPlayerArg = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkAddQuickAccess = New System.Windows.Forms.CheckBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.nNetBufferSize = New System.Windows.Forms.NumericUpDown()
        Me.cNetProtocol = New System.Windows.Forms.ComboBox()
        Me.btnArg = New System.Windows.Forms.Button()
        Me.chkCloseInstance = New System.Windows.Forms.CheckBox()
        Me.picInfo = New System.Windows.Forms.PictureBox()
        Me.chkPlayerStreamToFile = New System.Windows.Forms.CheckBox()
        Me.chkNetworkStream = New System.Windows.Forms.CheckBox()
        Me.chkStopDevice = New System.Windows.Forms.CheckBox()
        Me.nNetworkPort = New System.Windows.Forms.NumericUpDown()
        Me.btnPlayerPath = New System.Windows.Forms.Button()
        Me.pDevConfig = New System.Windows.Forms.Panel()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.chkRawDataHandlingTS = New System.Windows.Forms.CheckBox()
        Me.chkFakeTune = New System.Windows.Forms.CheckBox()
        Me.chkSmartTune = New System.Windows.Forms.CheckBox()
        Me.chkStartLastDeviceInUse = New System.Windows.Forms.CheckBox()
        Me.chkForceLNBpoweroff = New System.Windows.Forms.CheckBox()
        Me.chkWorkaround_LR_to_HV = New System.Windows.Forms.CheckBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.linkStreamReaderIni = New System.Windows.Forms.LinkLabel()
        Me.chkInitTune = New System.Windows.Forms.CheckBox()
        Me.chkTrickApsk = New System.Windows.Forms.CheckBox()
        Me.chkDirectHW = New System.Windows.Forms.CheckBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.chkVoltageBoost = New System.Windows.Forms.CheckBox()
        Me.nDiseqcRepeats = New System.Windows.Forms.NumericUpDown()
        Me.chkLnbPower = New System.Windows.Forms.CheckBox()
        Me.chkLNBPoweroff = New System.Windows.Forms.CheckBox()
        Me.chkFastTune = New System.Windows.Forms.CheckBox()
        Me.chkNoPidFilter = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cMod = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cSpectral = New System.Windows.Forms.ComboBox()
        Me.cS2Pilot = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cS2rolloff = New System.Windows.Forms.ComboBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cBDAType = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.nBSMinCW = New System.Windows.Forms.NumericUpDown()
        Me.chkOTFS = New System.Windows.Forms.CheckBox()
        Me.txtMobilePV = New System.Windows.Forms.TextBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.picInfoSatListFormat = New System.Windows.Forms.PictureBox()
        Me.nLastScan_Umbral = New System.Windows.Forms.NumericUpDown()
        Me.nBlackList_Umbral = New System.Windows.Forms.NumericUpDown()
        Me.nSF_Umbral = New System.Windows.Forms.NumericUpDown()
        Me.nDupTP_kHz = New System.Windows.Forms.NumericUpDown()
        Me.nOTF_StartValidVal = New System.Windows.Forms.NumericUpDown()
        Me.nOTF_AutoIncre = New System.Windows.Forms.NumericUpDown()
        Me.nOTF_DValue = New System.Windows.Forms.NumericUpDown()
        Me.fileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.popupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.VLCTCPStreamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VLCStreamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSReaderTCPStreamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSReaderStreamFromEBSProToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PotPlayerHTTPStreamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MPCBEHTTPStreamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.VLCHTTPOutputFromVLCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VLCHTTPOutputFromVLCMP4FormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pCopyPattern = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtCopyResults = New System.Windows.Forms.TextBox()
        Me.txtCopyPattern = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnPatternAutoCfg = New System.Windows.Forms.Button()
        Me.lblCopyPatternSample = New System.Windows.Forms.Label()
        Me.lbl_title = New System.Windows.Forms.Label()
        Me.pSatRep = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.boxOTFSettings = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cBSMode = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnColorNew = New System.Windows.Forms.Button()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.btnBlackListColor = New System.Windows.Forms.Button()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.btnSF24H = New System.Windows.Forms.Button()
        Me.btnSF1H = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.btnColorOld = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cDoubleClickBehaviorBSlist = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.cInfoFormatPreConfg = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtInfoFormat = New System.Windows.Forms.TextBox()
        Me.chkAutoScroll = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cTPFormat = New System.Windows.Forms.ComboBox()
        Me.chkSaveTransponders = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnSaveTPTo = New System.Windows.Forms.Button()
        Me.btnBackColorList = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtSaveTranspondersPath = New System.Windows.Forms.TextBox()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.pDiseqc = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cDISEQCMode = New System.Windows.Forms.ComboBox()
        Me.boxUSALS = New System.Windows.Forms.GroupBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.chkForce18V = New System.Windows.Forms.CheckBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.nRotorSpeed18V = New System.Windows.Forms.NumericUpDown()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.nRotorSpeed13V = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.nDiseqc1XRepeats = New System.Windows.Forms.NumericUpDown()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.chkGotoXCompatiblityMode = New System.Windows.Forms.CheckBox()
        Me.chkUseSTAB_USALS = New System.Windows.Forms.RadioButton()
        Me.chkSG2100_USALS = New System.Windows.Forms.RadioButton()
        Me.btnApplyUSALSChanges = New System.Windows.Forms.Button()
        Me.pLimits = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.chkMotorLimit = New System.Windows.Forms.CheckBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.nLimitEast = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.nLimitWest = New System.Windows.Forms.NumericUpDown()
        Me.chkLimitSatListToHorizont = New System.Windows.Forms.CheckBox()
        Me.cCityList = New System.Windows.Forms.ComboBox()
        Me.cCountryList = New System.Windows.Forms.ComboBox()
        Me.cLat = New System.Windows.Forms.ComboBox()
        Me.cLong = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nLong = New System.Windows.Forms.NumericUpDown()
        Me.nLat = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pRFScan = New System.Windows.Forms.Panel()
        Me.nRFGraphWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cRFColorScheme = New System.Windows.Forms.ComboBox()
        Me.chkAccurateRFScan = New System.Windows.Forms.CheckBox()
        Me.lblNeedRestart = New System.Windows.Forms.Label()
        Me.FldrBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.popupPattern = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BasicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.pMobile = New System.Windows.Forms.Panel()
        Me.LinkEBSproMobile = New System.Windows.Forms.LinkLabel()
        Me.boxEBSproMobile = New System.Windows.Forms.GroupBox()
        Me.LinkWindowsFirewall = New System.Windows.Forms.LinkLabel()
        Me.cNetInterfaces = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.rInternetConnection = New System.Windows.Forms.RadioButton()
        Me.rLocalConnection = New System.Windows.Forms.RadioButton()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtMobilePort = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.nMobilePort = New System.Windows.Forms.NumericUpDown()
        Me.txtSendText = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkMobile = New System.Windows.Forms.CheckBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pMisc = New System.Windows.Forms.Panel()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.chkProfSortBySatID = New System.Windows.Forms.CheckBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnSetDefaultFolder = New System.Windows.Forms.Button()
        Me.btnChooseDataFolder = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkShowBetaVersions = New System.Windows.Forms.CheckBox()
        Me.chkCheckForUpdates = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lbl_LOFResults = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.nLOFCorrection = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnApplyChangesSatlistFormat = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtSatListFormat = New System.Windows.Forms.TextBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.chkEnableWeather = New System.Windows.Forms.CheckBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cTabModeSA = New System.Windows.Forms.ComboBox()
        Me.chkProBER = New System.Windows.Forms.CheckBox()
        Me.chkEnableTSAnalyzer = New System.Windows.Forms.CheckBox()
        Me.chkEnableSignalMonitor = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.lblsecInfo = New System.Windows.Forms.Label()
        Me.pTSA = New System.Windows.Forms.Panel()
        Me.cDefaultTSAPlayer = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.chkFilterPID18 = New System.Windows.Forms.CheckBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.chkShowDebugNodeTSA = New System.Windows.Forms.CheckBox()
        Me.chkCombineFreeCA_CA_Descriptor = New System.Windows.Forms.CheckBox()
        Me.chkTSAonTheFly = New System.Windows.Forms.CheckBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.nTimeoutNIT = New System.Windows.Forms.NumericUpDown()
        Me.chkScanNIT = New System.Windows.Forms.CheckBox()
        Me.nTimeoutCAT = New System.Windows.Forms.NumericUpDown()
        Me.chkScanCAT = New System.Windows.Forms.CheckBox()
        Me.nTimeoutSDT = New System.Windows.Forms.NumericUpDown()
        Me.chkScanSDT = New System.Windows.Forms.CheckBox()
        Me.nTimeoutPMT = New System.Windows.Forms.NumericUpDown()
        Me.chkScanPMT = New System.Windows.Forms.CheckBox()
        Me.nTimeoutPAT = New System.Windows.Forms.NumericUpDown()
        Me.chkScanPAT = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.pSatelliteReports.SuspendLayout()
        Me.box1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.nNetBufferSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nNetworkPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pDevConfig.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.nDiseqcRepeats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nBSMinCW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picInfoSatListFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nLastScan_Umbral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nBlackList_Umbral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nSF_Umbral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nDupTP_kHz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nOTF_StartValidVal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nOTF_AutoIncre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nOTF_DValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.popupMenu.SuspendLayout()
        Me.pCopyPattern.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pSatRep.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.boxOTFSettings.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.pDiseqc.SuspendLayout()
        Me.boxUSALS.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.nRotorSpeed18V, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nRotorSpeed13V, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.nDiseqc1XRepeats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pLimits.SuspendLayout()
        CType(Me.nLimitEast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nLimitWest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nLong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nLat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pRFScan.SuspendLayout()
        CType(Me.nRFGraphWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.popupPattern.SuspendLayout()
        Me.pMobile.SuspendLayout()
        Me.boxEBSproMobile.SuspendLayout()
        CType(Me.nMobilePort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pMisc.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.nLOFCorrection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pTSA.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.nTimeoutNIT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nTimeoutCAT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nTimeoutSDT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nTimeoutPMT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nTimeoutPAT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'exeDialog
        '
        Me.exeDialog.FileName = "OpenFileDialog1"
        '
        'tree
        '
        Me.tree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tree.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tree.FullRowSelect = True
        Me.tree.HideSelection = False
        Me.tree.ImageKey = "circle_grey_16_ns.png"
        Me.tree.ImageList = Me.imgOptions
        Me.tree.Indent = 19
        Me.tree.ItemHeight = 24
        Me.tree.Location = New System.Drawing.Point(-1, 50)
        Me.tree.Margin = New System.Windows.Forms.Padding(5, 10, 5, 5)
        Me.tree.Name = "tree"
        TreeNode10.Name = "nDev"
        TreeNode10.Text = "Device options"
        TreeNode11.Name = "nDiseqc"
        TreeNode11.Text = "DiSEqC and USALS"
        TreeNode12.Name = "nBlindScan"
        TreeNode12.Text = "BlindScan"
        TreeNode13.Name = "nRFScan"
        TreeNode13.Text = "RF Scan"
        TreeNode14.Name = "nTSA"
        TreeNode14.Text = "TSA / Services"
        TreeNode15.Name = "nPlayer1"
        TreeNode15.Text = "Player 1"
        TreeNode16.Name = "nPlayer2"
        TreeNode16.Text = "Player 2"
        TreeNode17.Name = "nPlayer3"
        TreeNode17.Text = "Player 3"
        TreeNode18.Name = "mPlayer4"
        TreeNode18.Text = "Player 4"
        TreeNode19.Name = "mPlayer5"
        TreeNode19.Text = "Player 5"
        TreeNode20.Name = "nPlayers"
        TreeNode20.Text = "Integration"
        TreeNode21.Name = "nPattern"
        TreeNode21.Text = "Copy Pattern"
        TreeNode22.Name = "nMobileServer"
        TreeNode22.Text = "EBSpro Mobile"
        TreeNode23.Name = "nMisc"
        TreeNode23.Text = "Misc"
        Me.tree.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode10, TreeNode11, TreeNode12, TreeNode13, TreeNode14, TreeNode20, TreeNode21, TreeNode22, TreeNode23})
        Me.tree.SelectedImageIndex = 7
        Me.tree.ShowLines = False
        Me.tree.ShowPlusMinus = False
        Me.tree.ShowRootLines = False
        Me.tree.Size = New System.Drawing.Size(142, 377)
        Me.tree.TabIndex = 11
        '
        'imgOptions
        '
        Me.imgOptions.ImageStream = CType(resources.GetObject("imgOptions.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgOptions.TransparentColor = System.Drawing.Color.Transparent
        Me.imgOptions.Images.SetKeyName(0, "old_edit_redo.png")
        Me.imgOptions.Images.SetKeyName(1, "button_ok.png")
        Me.imgOptions.Images.SetKeyName(2, "next_blue.png")
        Me.imgOptions.Images.SetKeyName(3, "circle_blue.png")
        Me.imgOptions.Images.SetKeyName(4, "circle_green.png")
        Me.imgOptions.Images.SetKeyName(5, "next.png")
        Me.imgOptions.Images.SetKeyName(6, "circle_grey_16_ns.png")
        Me.imgOptions.Images.SetKeyName(7, "circle_yellow_16_ns.png")
        '
        'btnCancel
        '
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancel.Location = New System.Drawing.Point(466, 385)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(122, 28)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pSatelliteReports
        '
        Me.pSatelliteReports.Controls.Add(Me.box1)
        Me.pSatelliteReports.Controls.Add(Me.GroupBox1)
        Me.pSatelliteReports.Location = New System.Drawing.Point(145, 55)
        Me.pSatelliteReports.Name = "pSatelliteReports"
        Me.pSatelliteReports.Size = New System.Drawing.Size(567, 324)
        Me.pSatelliteReports.TabIndex = 15
        '
        'box1
        '
        Me.box1.Controls.Add(Me.txtPlayerName)
        Me.box1.Controls.Add(Me.txtPlayerPath)
        Me.box1.Controls.Add(Me.btnPath)
        Me.box1.Location = New System.Drawing.Point(13, 6)
        Me.box1.Name = "box1"
        Me.box1.Size = New System.Drawing.Size(543, 47)
        Me.box1.TabIndex = 5
        Me.box1.TabStop = False
        Me.box1.Text = "Player name && path"
        '
        'txtPlayerName
        '
        Me.txtPlayerName.Location = New System.Drawing.Point(9, 18)
        Me.txtPlayerName.Name = "txtPlayerName"
        Me.txtPlayerName.Size = New System.Drawing.Size(155, 22)
        Me.txtPlayerName.TabIndex = 2
        '
        'txtPlayerPath
        '
        Me.txtPlayerPath.Location = New System.Drawing.Point(168, 18)
        Me.txtPlayerPath.Name = "txtPlayerPath"
        Me.txtPlayerPath.Size = New System.Drawing.Size(343, 22)
        Me.txtPlayerPath.TabIndex = 1
        '
        'btnPath
        '
        Me.btnPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPath.Image = My.Resources.Resources.folder
        Me.btnPath.Location = New System.Drawing.Point(517, 18)
        Me.btnPath.Name = "btnPath"
        Me.btnPath.Size = New System.Drawing.Size(22, 22)
        Me.btnPath.TabIndex = 0
        Me.btnPath.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 59)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(543, 256)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Command-Line"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtPlayerArg, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 17)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 99.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(528, 231)
        Me.TableLayoutPanel1.TabIndex = 37
        '
        'txtPlayerArg
        '
        Me.txtPlayerArg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPlayerArg.Location = New System.Drawing.Point(3, 3)
        Me.txtPlayerArg.MaxLength = 500
        Me.txtPlayerArg.Multiline = True
        Me.txtPlayerArg.Name = "txtPlayerArg"
        Me.txtPlayerArg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPlayerArg.Size = New System.Drawing.Size(522, 126)
        Me.txtPlayerArg.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkAddQuickAccess)
        Me.Panel2.Controls.Add(Me.Label47)
        Me.Panel2.Controls.Add(Me.Label46)
        Me.Panel2.Controls.Add(Me.nNetBufferSize)
        Me.Panel2.Controls.Add(Me.cNetProtocol)
        Me.Panel2.Controls.Add(Me.btnArg)
        Me.Panel2.Controls.Add(Me.chkCloseInstance)
        Me.Panel2.Controls.Add(Me.picInfo)
        Me.Panel2.Controls.Add(Me.chkPlayerStreamToFile)
        Me.Panel2.Controls.Add(Me.chkNetworkStream)
        Me.Panel2.Controls.Add(Me.chkStopDevice)
        Me.Panel2.Controls.Add(Me.nNetworkPort)
        Me.Panel2.Controls.Add(Me.btnPlayerPath)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 135)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(522, 93)
        Me.Panel2.TabIndex = 4
        '
        'chkAddQuickAccess
        '
        Me.chkAddQuickAccess.AutoSize = True
        Me.chkAddQuickAccess.Location = New System.Drawing.Point(397, 1)
        Me.chkAddQuickAccess.Name = "chkAddQuickAccess"
        Me.chkAddQuickAccess.Size = New System.Drawing.Size(125, 30)
        Me.chkAddQuickAccess.TabIndex = 41
        Me.chkAddQuickAccess.Text = "Add a quick access " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to main menu"
        Me.chkAddQuickAccess.UseVisualStyleBackColor = True
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(275, 33)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(39, 13)
        Me.Label47.TabIndex = 40
        Me.Label47.Text = "buffer"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(181, 33)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(29, 13)
        Me.Label46.TabIndex = 39
        Me.Label46.Text = "port"
        '
        'nNetBufferSize
        '
        Me.nNetBufferSize.Increment = New Decimal(New Integer() {188, 0, 0, 0})
        Me.nNetBufferSize.Location = New System.Drawing.Point(319, 29)
        Me.nNetBufferSize.Maximum = New Decimal(New Integer() {192512, 0, 0, 0})
        Me.nNetBufferSize.Minimum = New Decimal(New Integer() {188, 0, 0, 0})
        Me.nNetBufferSize.Name = "nNetBufferSize"
        Me.nNetBufferSize.Size = New System.Drawing.Size(65, 22)
        Me.nNetBufferSize.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.nNetBufferSize, "Buffer_Size")
        Me.nNetBufferSize.Value = New Decimal(New Integer() {188, 0, 0, 0})
        '
        'cNetProtocol
        '
        Me.cNetProtocol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cNetProtocol.FormattingEnabled = True
        Me.cNetProtocol.Items.AddRange(New Object() {"TCP", "UDP"})
        Me.cNetProtocol.Location = New System.Drawing.Point(122, 28)
        Me.cNetProtocol.Name = "cNetProtocol"
        Me.cNetProtocol.Size = New System.Drawing.Size(51, 21)
        Me.cNetProtocol.TabIndex = 37
        '
        'btnArg
        '
        Me.btnArg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnArg.Image = CType(resources.GetObject("btnArg.Image"), System.Drawing.Image)
        Me.btnArg.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnArg.Location = New System.Drawing.Point(418, 67)
        Me.btnArg.Name = "btnArg"
        Me.btnArg.Size = New System.Drawing.Size(101, 21)
        Me.btnArg.TabIndex = 28
        Me.btnArg.Text = "Auto-Config"
        Me.btnArg.UseVisualStyleBackColor = True
        '
        'chkCloseInstance
        '
        Me.chkCloseInstance.AutoSize = True
        Me.chkCloseInstance.Location = New System.Drawing.Point(3, 76)
        Me.chkCloseInstance.Name = "chkCloseInstance"
        Me.chkCloseInstance.Size = New System.Drawing.Size(142, 17)
        Me.chkCloseInstance.TabIndex = 30
        Me.chkCloseInstance.Text = "Close all instances (*.*)"
        Me.chkCloseInstance.UseVisualStyleBackColor = True
        '
        'picInfo
        '
        Me.picInfo.Image = CType(resources.GetObject("picInfo.Image"), System.Drawing.Image)
        Me.picInfo.Location = New System.Drawing.Point(395, 64)
        Me.picInfo.Name = "picInfo"
        Me.picInfo.Size = New System.Drawing.Size(21, 27)
        Me.picInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picInfo.TabIndex = 7
        Me.picInfo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picInfo, "Click here to show all supported vars")
        '
        'chkPlayerStreamToFile
        '
        Me.chkPlayerStreamToFile.AutoSize = True
        Me.chkPlayerStreamToFile.Location = New System.Drawing.Point(3, 6)
        Me.chkPlayerStreamToFile.Name = "chkPlayerStreamToFile"
        Me.chkPlayerStreamToFile.Size = New System.Drawing.Size(81, 17)
        Me.chkPlayerStreamToFile.TabIndex = 34
        Me.chkPlayerStreamToFile.Text = "File stream"
        Me.chkPlayerStreamToFile.UseVisualStyleBackColor = True
        '
        'chkNetworkStream
        '
        Me.chkNetworkStream.AutoSize = True
        Me.chkNetworkStream.Location = New System.Drawing.Point(3, 31)
        Me.chkNetworkStream.Name = "chkNetworkStream"
        Me.chkNetworkStream.Size = New System.Drawing.Size(110, 17)
        Me.chkNetworkStream.TabIndex = 32
        Me.chkNetworkStream.Text = "Network stream:"
        Me.chkNetworkStream.UseVisualStyleBackColor = True
        '
        'chkStopDevice
        '
        Me.chkStopDevice.AutoSize = True
        Me.chkStopDevice.Location = New System.Drawing.Point(3, 53)
        Me.chkStopDevice.Name = "chkStopDevice"
        Me.chkStopDevice.Size = New System.Drawing.Size(85, 17)
        Me.chkStopDevice.TabIndex = 36
        Me.chkStopDevice.Text = "Stop device"
        Me.chkStopDevice.UseVisualStyleBackColor = True
        '
        'nNetworkPort
        '
        Me.nNetworkPort.Location = New System.Drawing.Point(217, 29)
        Me.nNetworkPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nNetworkPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nNetworkPort.Name = "nNetworkPort"
        Me.nNetworkPort.Size = New System.Drawing.Size(51, 22)
        Me.nNetworkPort.TabIndex = 33
        Me.nNetworkPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nNetworkPort, "Port")
        Me.nNetworkPort.Value = New Decimal(New Integer() {7000, 0, 0, 0})
        '
        'btnPlayerPath
        '
        Me.btnPlayerPath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPlayerPath.Image = My.Resources.Resources.folder
        Me.btnPlayerPath.Location = New System.Drawing.Point(122, 4)
        Me.btnPlayerPath.Name = "btnPlayerPath"
        Me.btnPlayerPath.Size = New System.Drawing.Size(22, 22)
        Me.btnPlayerPath.TabIndex = 35
        Me.btnPlayerPath.UseVisualStyleBackColor = True
        '
        'pDevConfig
        '
        Me.pDevConfig.Controls.Add(Me.GroupBox19)
        Me.pDevConfig.Controls.Add(Me.GroupBox11)
        Me.pDevConfig.Controls.Add(Me.GroupBox2)
        Me.pDevConfig.Controls.Add(Me.PictureBox1)
        Me.pDevConfig.Controls.Add(Me.Label6)
        Me.pDevConfig.Controls.Add(Me.cBDAType)
        Me.pDevConfig.Location = New System.Drawing.Point(145, 55)
        Me.pDevConfig.Name = "pDevConfig"
        Me.pDevConfig.Size = New System.Drawing.Size(567, 324)
        Me.pDevConfig.TabIndex = 17
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.chkRawDataHandlingTS)
        Me.GroupBox19.Controls.Add(Me.chkFakeTune)
        Me.GroupBox19.Controls.Add(Me.chkSmartTune)
        Me.GroupBox19.Controls.Add(Me.chkStartLastDeviceInUse)
        Me.GroupBox19.Controls.Add(Me.chkForceLNBpoweroff)
        Me.GroupBox19.Controls.Add(Me.chkWorkaround_LR_to_HV)
        Me.GroupBox19.Location = New System.Drawing.Point(206, 173)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(349, 140)
        Me.GroupBox19.TabIndex = 40
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Workarounds"
        '
        'chkRawDataHandlingTS
        '
        Me.chkRawDataHandlingTS.AutoSize = True
        Me.chkRawDataHandlingTS.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkRawDataHandlingTS.Location = New System.Drawing.Point(14, 119)
        Me.chkRawDataHandlingTS.Name = "chkRawDataHandlingTS"
        Me.chkRawDataHandlingTS.Size = New System.Drawing.Size(285, 17)
        Me.chkRawDataHandlingTS.TabIndex = 40
        Me.chkRawDataHandlingTS.Text = "Raw data handling (no use internal EBSpro's filter)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkRawDataHandlingTS.UseVisualStyleBackColor = True
        '
        'chkFakeTune
        '
        Me.chkFakeTune.AutoSize = True
        Me.chkFakeTune.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkFakeTune.Location = New System.Drawing.Point(14, 99)
        Me.chkFakeTune.Name = "chkFakeTune"
        Me.chkFakeTune.Size = New System.Drawing.Size(285, 17)
        Me.chkFakeTune.TabIndex = 39
        Me.chkFakeTune.Text = "Do a fake signal lock at start (useful for diseqc 1.2)"
        Me.chkFakeTune.UseVisualStyleBackColor = True
        '
        'chkSmartTune
        '
        Me.chkSmartTune.AutoSize = True
        Me.chkSmartTune.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkSmartTune.Location = New System.Drawing.Point(14, 79)
        Me.chkSmartTune.Name = "chkSmartTune"
        Me.chkSmartTune.Size = New System.Drawing.Size(85, 17)
        Me.chkSmartTune.TabIndex = 38
        Me.chkSmartTune.Text = "Smart-Tune"
        Me.chkSmartTune.UseVisualStyleBackColor = True
        '
        'chkStartLastDeviceInUse
        '
        Me.chkStartLastDeviceInUse.AutoSize = True
        Me.chkStartLastDeviceInUse.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkStartLastDeviceInUse.Location = New System.Drawing.Point(14, 18)
        Me.chkStartLastDeviceInUse.Name = "chkStartLastDeviceInUse"
        Me.chkStartLastDeviceInUse.Size = New System.Drawing.Size(199, 17)
        Me.chkStartLastDeviceInUse.TabIndex = 37
        Me.chkStartLastDeviceInUse.Text = "Initialize device at start (autostart)"
        Me.chkStartLastDeviceInUse.UseVisualStyleBackColor = True
        '
        'chkForceLNBpoweroff
        '
        Me.chkForceLNBpoweroff.AutoSize = True
        Me.chkForceLNBpoweroff.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkForceLNBpoweroff.Location = New System.Drawing.Point(14, 59)
        Me.chkForceLNBpoweroff.Name = "chkForceLNBpoweroff"
        Me.chkForceLNBpoweroff.Size = New System.Drawing.Size(130, 17)
        Me.chkForceLNBpoweroff.TabIndex = 30
        Me.chkForceLNBpoweroff.Text = "Force LNB power off"
        Me.chkForceLNBpoweroff.UseVisualStyleBackColor = True
        '
        'chkWorkaround_LR_to_HV
        '
        Me.chkWorkaround_LR_to_HV.AutoSize = True
        Me.chkWorkaround_LR_to_HV.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkWorkaround_LR_to_HV.Location = New System.Drawing.Point(14, 39)
        Me.chkWorkaround_LR_to_HV.Name = "chkWorkaround_LR_to_HV"
        Me.chkWorkaround_LR_to_HV.Size = New System.Drawing.Size(263, 17)
        Me.chkWorkaround_LR_to_HV.TabIndex = 29
        Me.chkWorkaround_LR_to_HV.Text = "Treat left/right polarization as horiz./ver. band"
        Me.chkWorkaround_LR_to_HV.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.linkStreamReaderIni)
        Me.GroupBox11.Controls.Add(Me.chkInitTune)
        Me.GroupBox11.Controls.Add(Me.chkTrickApsk)
        Me.GroupBox11.Controls.Add(Me.chkDirectHW)
        Me.GroupBox11.Controls.Add(Me.Label38)
        Me.GroupBox11.Controls.Add(Me.chkVoltageBoost)
        Me.GroupBox11.Controls.Add(Me.nDiseqcRepeats)
        Me.GroupBox11.Controls.Add(Me.chkLnbPower)
        Me.GroupBox11.Controls.Add(Me.chkLNBPoweroff)
        Me.GroupBox11.Controls.Add(Me.chkFastTune)
        Me.GroupBox11.Controls.Add(Me.chkNoPidFilter)
        Me.GroupBox11.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GroupBox11.Location = New System.Drawing.Point(7, 41)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(189, 272)
        Me.GroupBox11.TabIndex = 39
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "StreamReader.ini"
        '
        'linkStreamReaderIni
        '
        Me.linkStreamReaderIni.AutoSize = True
        Me.linkStreamReaderIni.Location = New System.Drawing.Point(14, 248)
        Me.linkStreamReaderIni.Name = "linkStreamReaderIni"
        Me.linkStreamReaderIni.Size = New System.Drawing.Size(94, 13)
        Me.linkStreamReaderIni.TabIndex = 39
        Me.linkStreamReaderIni.TabStop = True
        Me.linkStreamReaderIni.Text = "StreamReader.ini"
        '
        'chkInitTune
        '
        Me.chkInitTune.AutoSize = True
        Me.chkInitTune.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkInitTune.Location = New System.Drawing.Point(15, 27)
        Me.chkInitTune.Name = "chkInitTune"
        Me.chkInitTune.Size = New System.Drawing.Size(81, 17)
        Me.chkInitTune.TabIndex = 38
        Me.chkInitTune.Text = "InitTune (!)"
        Me.ToolTip1.SetToolTip(Me.chkInitTune, resources.GetString("chkInitTune.ToolTip"))
        Me.chkInitTune.UseVisualStyleBackColor = True
        '
        'chkTrickApsk
        '
        Me.chkTrickApsk.AutoSize = True
        Me.chkTrickApsk.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkTrickApsk.Location = New System.Drawing.Point(15, 111)
        Me.chkTrickApsk.Name = "chkTrickApsk"
        Me.chkTrickApsk.Size = New System.Drawing.Size(77, 17)
        Me.chkTrickApsk.TabIndex = 26
        Me.chkTrickApsk.Text = "Trick APSK"
        Me.chkTrickApsk.UseVisualStyleBackColor = True
        '
        'chkDirectHW
        '
        Me.chkDirectHW.AutoSize = True
        Me.chkDirectHW.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkDirectHW.Location = New System.Drawing.Point(15, 153)
        Me.chkDirectHW.Name = "chkDirectHW"
        Me.chkDirectHW.Size = New System.Drawing.Size(120, 17)
        Me.chkDirectHW.TabIndex = 27
        Me.chkDirectHW.Text = "Direct HW Control"
        Me.chkDirectHW.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label38.Location = New System.Drawing.Point(13, 202)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(114, 13)
        Me.Label38.TabIndex = 36
        Me.Label38.Text = "SendDiseqc Repeats:"
        '
        'chkVoltageBoost
        '
        Me.chkVoltageBoost.AutoSize = True
        Me.chkVoltageBoost.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkVoltageBoost.Location = New System.Drawing.Point(15, 90)
        Me.chkVoltageBoost.Name = "chkVoltageBoost"
        Me.chkVoltageBoost.Size = New System.Drawing.Size(97, 17)
        Me.chkVoltageBoost.TabIndex = 28
        Me.chkVoltageBoost.Text = "Voltage Boost"
        Me.chkVoltageBoost.UseVisualStyleBackColor = True
        '
        'nDiseqcRepeats
        '
        Me.nDiseqcRepeats.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.nDiseqcRepeats.Location = New System.Drawing.Point(133, 197)
        Me.nDiseqcRepeats.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nDiseqcRepeats.Name = "nDiseqcRepeats"
        Me.nDiseqcRepeats.Size = New System.Drawing.Size(39, 22)
        Me.nDiseqcRepeats.TabIndex = 35
        Me.nDiseqcRepeats.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'chkLnbPower
        '
        Me.chkLnbPower.AutoSize = True
        Me.chkLnbPower.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkLnbPower.Location = New System.Drawing.Point(15, 48)
        Me.chkLnbPower.Name = "chkLnbPower"
        Me.chkLnbPower.Size = New System.Drawing.Size(80, 17)
        Me.chkLnbPower.TabIndex = 29
        Me.chkLnbPower.Text = "LNB Power"
        Me.chkLnbPower.UseVisualStyleBackColor = True
        '
        'chkLNBPoweroff
        '
        Me.chkLNBPoweroff.AutoSize = True
        Me.chkLNBPoweroff.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkLNBPoweroff.Location = New System.Drawing.Point(15, 69)
        Me.chkLNBPoweroff.Name = "chkLNBPoweroff"
        Me.chkLNBPoweroff.Size = New System.Drawing.Size(142, 17)
        Me.chkLNBPoweroff.TabIndex = 30
        Me.chkLNBPoweroff.Text = "Power-off LNB on stop"
        Me.chkLNBPoweroff.UseVisualStyleBackColor = True
        '
        'chkFastTune
        '
        Me.chkFastTune.AutoSize = True
        Me.chkFastTune.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkFastTune.Location = New System.Drawing.Point(15, 132)
        Me.chkFastTune.Name = "chkFastTune"
        Me.chkFastTune.Size = New System.Drawing.Size(85, 17)
        Me.chkFastTune.TabIndex = 33
        Me.chkFastTune.Text = "FastTune (!)"
        Me.ToolTip1.SetToolTip(Me.chkFastTune, "Important!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Some cards (Like Prof7500) only works with this " & _
        "option marked.")
        Me.chkFastTune.UseVisualStyleBackColor = True
        '
        'chkNoPidFilter
        '
        Me.chkNoPidFilter.AutoSize = True
        Me.chkNoPidFilter.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.chkNoPidFilter.Location = New System.Drawing.Point(15, 174)
        Me.chkNoPidFilter.Name = "chkNoPidFilter"
        Me.chkNoPidFilter.Size = New System.Drawing.Size(72, 17)
        Me.chkNoPidFilter.TabIndex = 32
        Me.chkNoPidFilter.Text = "PID Filter"
        Me.ToolTip1.SetToolTip(Me.chkNoPidFilter, "Change this option if you have problems with the TS stream." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "* Recomended:" & _
        " Unmark this option, EBSpro will handle all data instead of small TS packets (188" & _
        ")." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.chkNoPidFilter.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cMod)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cSpectral)
        Me.GroupBox2.Controls.Add(Me.cS2Pilot)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.cS2rolloff)
        Me.GroupBox2.Location = New System.Drawing.Point(206, 41)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(350, 128)
        Me.GroupBox2.TabIndex = 34
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "SetChannel Settings:"
        '
        'cMod
        '
        Me.cMod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cMod.FormattingEnabled = True
        Me.cMod.Items.AddRange(New Object() {"Autodetect", "QPSK, DVB-S, S", "8PSK, DVB-S2, S2", "16APSK", "32APSK", "QPSK2, QPSK-S2", "QPSK-T, QPSK_T", "8PSK-T, 8PSK_T", "16PSK-T, 16PSK_T", "DirecTV, DSS"})
        Me.cMod.Location = New System.Drawing.Point(120, 19)
        Me.cMod.Name = "cMod"
        Me.cMod.Size = New System.Drawing.Size(216, 21)
        Me.cMod.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Modulation:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Spectral inversion:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "DVB-S2 Pilot:"
        '
        'cSpectral
        '
        Me.cSpectral.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cSpectral.FormattingEnabled = True
        Me.cSpectral.Items.AddRange(New Object() {"Autodetect", "NORMAL", "INVERTED"})
        Me.cSpectral.Location = New System.Drawing.Point(120, 46)
        Me.cSpectral.Name = "cSpectral"
        Me.cSpectral.Size = New System.Drawing.Size(216, 21)
        Me.cSpectral.TabIndex = 22
        '
        'cS2Pilot
        '
        Me.cS2Pilot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cS2Pilot.FormattingEnabled = True
        Me.cS2Pilot.Items.AddRange(New Object() {"Autodetect", "OFF", "ON"})
        Me.cS2Pilot.Location = New System.Drawing.Point(120, 73)
        Me.cS2Pilot.Name = "cS2Pilot"
        Me.cS2Pilot.Size = New System.Drawing.Size(216, 21)
        Me.cS2Pilot.TabIndex = 23
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "DVB-S2 Rolloff:"
        '
        'cS2rolloff
        '
        Me.cS2rolloff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cS2rolloff.FormattingEnabled = True
        Me.cS2rolloff.Items.AddRange(New Object() {"Autodetect", "0.20", "0.25", "0.35"})
        Me.cS2rolloff.Location = New System.Drawing.Point(120, 100)
        Me.cS2rolloff.Name = "cS2rolloff"
        Me.cS2rolloff.Size = New System.Drawing.Size(216, 21)
        Me.cS2rolloff.TabIndex = 25
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(531, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(26, 29)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 31
        Me.PictureBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(132, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "BDA Type (DiSEqC, RC ..):"
        '
        'cBDAType
        '
        Me.cBDAType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cBDAType.FormattingEnabled = True
        Me.cBDAType.Items.AddRange(New Object() {"Autodetect", "WIN7 - Microsoft Windows 7 BDA extension", "TT - Technotrend BDA API", "TH - Twinhan(Azurewave) BDA extension", "TV - TeVii BDA API", "TBS - Turbosight BDA extension (CX2388x based)", "QBOX - Turbosight-QBOX BDA extension (Cypress FX2 based)", "TBS_NXP - Turbosight-NXP BDA extension (SAA7160 based)", "DW - DvbWorld BDA extension", "CXT - Conexant BDA extension", "HAUP - Hauppauge BDA extension", "OMC - Omicom BDA extension", "BST - Bestunar BDA extension", "CMP - Compro BDA extension", "ANYSEE - Anysee BDA extension", "GNP - Genpix BDA extension (3dparty driver)", "GNPADV - Genpix BDA extension"})
        Me.cBDAType.Location = New System.Drawing.Point(144, 6)
        Me.cBDAType.Name = "cBDAType"
        Me.cBDAType.Size = New System.Drawing.Size(313, 21)
        Me.cBDAType.TabIndex = 16
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 20000
        Me.ToolTip1.BackColor = System.Drawing.Color.White
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 40
        '
        'nBSMinCW
        '
        Me.nBSMinCW.Location = New System.Drawing.Point(99, 47)
        Me.nBSMinCW.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nBSMinCW.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nBSMinCW.Name = "nBSMinCW"
        Me.nBSMinCW.Size = New System.Drawing.Size(52, 22)
        Me.nBSMinCW.TabIndex = 6
        Me.nBSMinCW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nBSMinCW, "Minimal carrier width  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Some cards may not work well with Min.CW <4" & _
        ")" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Greek " & _
        "scan methods sets automatically the better value, so this value here is ignored i" & _
        "n that case.")
        Me.nBSMinCW.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'chkOTFS
        '
        Me.chkOTFS.AutoSize = True
        Me.chkOTFS.Location = New System.Drawing.Point(13, 183)
        Me.chkOTFS.Name = "chkOTFS"
        Me.chkOTFS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOTFS.Size = New System.Drawing.Size(128, 17)
        Me.chkOTFS.TabIndex = 8
        Me.chkOTFS.Text = "OTFS (Experimental)"
        Me.ToolTip1.SetToolTip(Me.chkOTFS, "Caution: Experimental feature!!")
        Me.chkOTFS.UseVisualStyleBackColor = True
        '
        'txtMobilePV
        '
        Me.txtMobilePV.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobilePV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMobilePV.Location = New System.Drawing.Point(348, 48)
        Me.txtMobilePV.Name = "txtMobilePV"
        Me.txtMobilePV.ReadOnly = True
        Me.txtMobilePV.Size = New System.Drawing.Size(46, 22)
        Me.txtMobilePV.TabIndex = 35
        Me.txtMobilePV.Text = "2"
        Me.txtMobilePV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtMobilePV, resources.GetString("txtMobilePV.ToolTip"))
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(359, 250)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(21, 27)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 25
        Me.PictureBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox3, "Click here to show all supported vars")
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(251, 27)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(21, 27)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 9
        Me.PictureBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox5, resources.GetString("PictureBox5.ToolTip"))
        '
        'picInfoSatListFormat
        '
        Me.picInfoSatListFormat.Image = CType(resources.GetObject("picInfoSatListFormat.Image"), System.Drawing.Image)
        Me.picInfoSatListFormat.Location = New System.Drawing.Point(251, 37)
        Me.picInfoSatListFormat.Name = "picInfoSatListFormat"
        Me.picInfoSatListFormat.Size = New System.Drawing.Size(21, 27)
        Me.picInfoSatListFormat.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picInfoSatListFormat.TabIndex = 8
        Me.picInfoSatListFormat.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picInfoSatListFormat, "Satellite name = {0}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Satellite ID = {1}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Orbital " & _
        "Position = {2}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Example: {0} - [{2}]" & _
        "." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Result: Astra 1A, 1B, 2C - [19.2E]." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'nLastScan_Umbral
        '
        Me.nLastScan_Umbral.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nLastScan_Umbral.Location = New System.Drawing.Point(68, 45)
        Me.nLastScan_Umbral.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nLastScan_Umbral.Name = "nLastScan_Umbral"
        Me.nLastScan_Umbral.Size = New System.Drawing.Size(49, 22)
        Me.nLastScan_Umbral.TabIndex = 35
        Me.nLastScan_Umbral.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nLastScan_Umbral, "kHz")
        Me.nLastScan_Umbral.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'nBlackList_Umbral
        '
        Me.nBlackList_Umbral.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nBlackList_Umbral.Location = New System.Drawing.Point(59, 47)
        Me.nBlackList_Umbral.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nBlackList_Umbral.Name = "nBlackList_Umbral"
        Me.nBlackList_Umbral.Size = New System.Drawing.Size(49, 22)
        Me.nBlackList_Umbral.TabIndex = 37
        Me.nBlackList_Umbral.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nBlackList_Umbral, "kHz")
        Me.nBlackList_Umbral.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'nSF_Umbral
        '
        Me.nSF_Umbral.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nSF_Umbral.Location = New System.Drawing.Point(67, 16)
        Me.nSF_Umbral.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nSF_Umbral.Minimum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nSF_Umbral.Name = "nSF_Umbral"
        Me.nSF_Umbral.Size = New System.Drawing.Size(49, 22)
        Me.nSF_Umbral.TabIndex = 35
        Me.nSF_Umbral.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nSF_Umbral, "kHz")
        Me.nSF_Umbral.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'nDupTP_kHz
        '
        Me.nDupTP_kHz.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nDupTP_kHz.Location = New System.Drawing.Point(99, 70)
        Me.nDupTP_kHz.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nDupTP_kHz.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nDupTP_kHz.Name = "nDupTP_kHz"
        Me.nDupTP_kHz.Size = New System.Drawing.Size(52, 22)
        Me.nDupTP_kHz.TabIndex = 10
        Me.nDupTP_kHz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nDupTP_kHz, "Maximum margin to detect a duplicate transponder" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Greek" & _
        " scan methods sets automatically the better value, so this value here is ignored " & _
        "in that case.")
        Me.nDupTP_kHz.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'nOTF_StartValidVal
        '
        Me.nOTF_StartValidVal.DecimalPlaces = 2
        Me.nOTF_StartValidVal.Enabled = False
        Me.nOTF_StartValidVal.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.nOTF_StartValidVal.Location = New System.Drawing.Point(93, 65)
        Me.nOTF_StartValidVal.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nOTF_StartValidVal.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nOTF_StartValidVal.Name = "nOTF_StartValidVal"
        Me.nOTF_StartValidVal.Size = New System.Drawing.Size(54, 22)
        Me.nOTF_StartValidVal.TabIndex = 12
        Me.nOTF_StartValidVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nOTF_StartValidVal.Value = New Decimal(New Integer() {45, 0, 0, -2147483648})
        '
        'nOTF_AutoIncre
        '
        Me.nOTF_AutoIncre.DecimalPlaces = 3
        Me.nOTF_AutoIncre.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nOTF_AutoIncre.Location = New System.Drawing.Point(93, 40)
        Me.nOTF_AutoIncre.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nOTF_AutoIncre.Minimum = New Decimal(New Integer() {999, 0, 0, -2147287040})
        Me.nOTF_AutoIncre.Name = "nOTF_AutoIncre"
        Me.nOTF_AutoIncre.Size = New System.Drawing.Size(54, 22)
        Me.nOTF_AutoIncre.TabIndex = 9
        Me.nOTF_AutoIncre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nOTF_AutoIncre.Value = New Decimal(New Integer() {10, 0, 0, 196608})
        '
        'nOTF_DValue
        '
        Me.nOTF_DValue.DecimalPlaces = 2
        Me.nOTF_DValue.Increment = New Decimal(New Integer() {10, 0, 0, 131072})
        Me.nOTF_DValue.Location = New System.Drawing.Point(93, 15)
        Me.nOTF_DValue.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nOTF_DValue.Name = "nOTF_DValue"
        Me.nOTF_DValue.Size = New System.Drawing.Size(54, 22)
        Me.nOTF_DValue.TabIndex = 8
        Me.nOTF_DValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nOTF_DValue.Value = New Decimal(New Integer() {20, 0, 0, 65536})
        '
        'fileDialog
        '
        Me.fileDialog.FileName = "vlc.exe"
        '
        'popupMenu
        '
        Me.popupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VLCTCPStreamToolStripMenuItem, Me.VLCStreamToolStripMenuItem, Me.TSReaderTCPStreamToolStripMenuItem, Me.TSReaderStreamFromEBSProToolStripMenuItem, Me.PotPlayerHTTPStreamToolStripMenuItem, Me.MPCBEHTTPStreamToolStripMenuItem, Me.ToolStripSeparator1, Me.VLCHTTPOutputFromVLCToolStripMenuItem, Me.VLCHTTPOutputFromVLCMP4FormatToolStripMenuItem})
        Me.popupMenu.Name = "popupMenu"
        Me.popupMenu.Size = New System.Drawing.Size(303, 186)
        '
        'VLCTCPStreamToolStripMenuItem
        '
        Me.VLCTCPStreamToolStripMenuItem.Name = "VLCTCPStreamToolStripMenuItem"
        Me.VLCTCPStreamToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.VLCTCPStreamToolStripMenuItem.Text = "VLC (TCP Stream)"
        '
        'VLCStreamToolStripMenuItem
        '
        Me.VLCStreamToolStripMenuItem.Name = "VLCStreamToolStripMenuItem"
        Me.VLCStreamToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.VLCStreamToolStripMenuItem.Text = "VLC (UDP Stream)"
        '
        'TSReaderTCPStreamToolStripMenuItem
        '
        Me.TSReaderTCPStreamToolStripMenuItem.Name = "TSReaderTCPStreamToolStripMenuItem"
        Me.TSReaderTCPStreamToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.TSReaderTCPStreamToolStripMenuItem.Text = "TSReader (TCP Stream)"
        '
        'TSReaderStreamFromEBSProToolStripMenuItem
        '
        Me.TSReaderStreamFromEBSProToolStripMenuItem.Name = "TSReaderStreamFromEBSProToolStripMenuItem"
        Me.TSReaderStreamFromEBSProToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.TSReaderStreamFromEBSProToolStripMenuItem.Text = "TSReader (UDP Stream)"
        '
        'PotPlayerHTTPStreamToolStripMenuItem
        '
        Me.PotPlayerHTTPStreamToolStripMenuItem.Name = "PotPlayerHTTPStreamToolStripMenuItem"
        Me.PotPlayerHTTPStreamToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.PotPlayerHTTPStreamToolStripMenuItem.Text = "PotPlayer (HTTP Stream)"
        '
        'MPCBEHTTPStreamToolStripMenuItem
        '
        Me.MPCBEHTTPStreamToolStripMenuItem.Name = "MPCBEHTTPStreamToolStripMenuItem"
        Me.MPCBEHTTPStreamToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.MPCBEHTTPStreamToolStripMenuItem.Text = "MPC-BE (HTTP Stream)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(299, 6)
        '
        'VLCHTTPOutputFromVLCToolStripMenuItem
        '
        Me.VLCHTTPOutputFromVLCToolStripMenuItem.Name = "VLCHTTPOutputFromVLCToolStripMenuItem"
        Me.VLCHTTPOutputFromVLCToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.VLCHTTPOutputFromVLCToolStripMenuItem.Text = "VLC (HTTP Output from VLC)"
        '
        'VLCHTTPOutputFromVLCMP4FormatToolStripMenuItem
        '
        Me.VLCHTTPOutputFromVLCMP4FormatToolStripMenuItem.Name = "VLCHTTPOutputFromVLCMP4FormatToolStripMenuItem"
        Me.VLCHTTPOutputFromVLCMP4FormatToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.VLCHTTPOutputFromVLCMP4FormatToolStripMenuItem.Text = "VLC (HTTP Output from VLC - MP4 format)"
        '
        'pCopyPattern
        '
        Me.pCopyPattern.Controls.Add(Me.TableLayoutPanel2)
        Me.pCopyPattern.Location = New System.Drawing.Point(145, 55)
        Me.pCopyPattern.Name = "pCopyPattern"
        Me.pCopyPattern.Size = New System.Drawing.Size(567, 324)
        Me.pCopyPattern.TabIndex = 18
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtCopyResults, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCopyPattern, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 0, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 7)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 46.63866!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 53.36134!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(550, 311)
        Me.TableLayoutPanel2.TabIndex = 30
        '
        'txtCopyResults
        '
        Me.txtCopyResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCopyResults.BackColor = System.Drawing.SystemColors.Control
        Me.txtCopyResults.Location = New System.Drawing.Point(3, 118)
        Me.txtCopyResults.Multiline = True
        Me.txtCopyResults.Name = "txtCopyResults"
        Me.txtCopyResults.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCopyResults.Size = New System.Drawing.Size(544, 126)
        Me.txtCopyResults.TabIndex = 2
        '
        'txtCopyPattern
        '
        Me.txtCopyPattern.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCopyPattern.Location = New System.Drawing.Point(3, 3)
        Me.txtCopyPattern.Multiline = True
        Me.txtCopyPattern.Name = "txtCopyPattern"
        Me.txtCopyPattern.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCopyPattern.Size = New System.Drawing.Size(544, 109)
        Me.txtCopyPattern.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnPatternAutoCfg)
        Me.Panel3.Controls.Add(Me.lblCopyPatternSample)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 250)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(544, 58)
        Me.Panel3.TabIndex = 3
        '
        'btnPatternAutoCfg
        '
        Me.btnPatternAutoCfg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPatternAutoCfg.Image = CType(resources.GetObject("btnPatternAutoCfg.Image"), System.Drawing.Image)
        Me.btnPatternAutoCfg.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPatternAutoCfg.Location = New System.Drawing.Point(450, 32)
        Me.btnPatternAutoCfg.Name = "btnPatternAutoCfg"
        Me.btnPatternAutoCfg.Size = New System.Drawing.Size(91, 24)
        Me.btnPatternAutoCfg.TabIndex = 29
        Me.btnPatternAutoCfg.Text = "Auto-Config"
        Me.btnPatternAutoCfg.UseVisualStyleBackColor = True
        '
        'lblCopyPatternSample
        '
        Me.lblCopyPatternSample.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCopyPatternSample.ForeColor = System.Drawing.Color.Gray
        Me.lblCopyPatternSample.Location = New System.Drawing.Point(2, 6)
        Me.lblCopyPatternSample.Name = "lblCopyPatternSample"
        Me.lblCopyPatternSample.Size = New System.Drawing.Size(446, 50)
        Me.lblCopyPatternSample.TabIndex = 1
        Me.lblCopyPatternSample.Text = "Variables: {crlf} {lf} {cr} {tab} {sat} {orbpos} {posid} {dev} {freq} {pol} {sr} " & _
    "{mod} {fec} {std} {pilot} {rolloff} {inv} {codemode} {bitrate} {carrier} {snr} {" & _
    "rflevel} {info} {userinfo}"
        '
        'lbl_title
        '
        Me.lbl_title.AutoSize = True
        Me.lbl_title.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_title.Location = New System.Drawing.Point(13, 9)
        Me.lbl_title.Name = "lbl_title"
        Me.lbl_title.Size = New System.Drawing.Size(33, 17)
        Me.lbl_title.TabIndex = 19
        Me.lbl_title.Text = "Title"
        '
        'pSatRep
        '
        Me.pSatRep.Controls.Add(Me.GroupBox3)
        Me.pSatRep.Controls.Add(Me.GroupBox4)
        Me.pSatRep.Location = New System.Drawing.Point(145, 55)
        Me.pSatRep.Name = "pSatRep"
        Me.pSatRep.Size = New System.Drawing.Size(567, 324)
        Me.pSatRep.TabIndex = 20
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.nDupTP_kHz)
        Me.GroupBox3.Controls.Add(Me.boxOTFSettings)
        Me.GroupBox3.Controls.Add(Me.chkOTFS)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.nBSMinCW)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.cBSMode)
        Me.GroupBox3.Location = New System.Drawing.Point(395, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(167, 312)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Engine"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Dup. TP (kHz):"
        '
        'boxOTFSettings
        '
        Me.boxOTFSettings.Controls.Add(Me.Label21)
        Me.boxOTFSettings.Controls.Add(Me.nOTF_StartValidVal)
        Me.boxOTFSettings.Controls.Add(Me.Label22)
        Me.boxOTFSettings.Controls.Add(Me.Label23)
        Me.boxOTFSettings.Controls.Add(Me.nOTF_AutoIncre)
        Me.boxOTFSettings.Controls.Add(Me.nOTF_DValue)
        Me.boxOTFSettings.Enabled = False
        Me.boxOTFSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.boxOTFSettings.Location = New System.Drawing.Point(6, 208)
        Me.boxOTFSettings.Name = "boxOTFSettings"
        Me.boxOTFSettings.Size = New System.Drawing.Size(153, 96)
        Me.boxOTFSettings.TabIndex = 9
        Me.boxOTFSettings.TabStop = False
        Me.boxOTFSettings.Text = "OTFS Settings:"
        Me.boxOTFSettings.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 69)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(46, 13)
        Me.Label21.TabIndex = 13
        Me.Label21.Text = "Valid-V:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 45)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 13)
        Me.Label22.TabIndex = 11
        Me.Label22.Text = "Auto-Adjust:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 21)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(46, 13)
        Me.Label23.TabIndex = 10
        Me.Label23.Text = "Difer-V:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 51)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(86, 13)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "Min. CW (MHz):"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 25)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "BS Mode:"
        '
        'cBSMode
        '
        Me.cBSMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cBSMode.FormattingEnabled = True
        Me.cBSMode.Items.AddRange(New Object() {"BLScan", "BLScan2"})
        Me.cBSMode.Location = New System.Drawing.Point(77, 20)
        Me.cBSMode.Name = "cBSMode"
        Me.cBSMode.Size = New System.Drawing.Size(74, 21)
        Me.cBSMode.TabIndex = 4
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox18)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.btnColorNew)
        Me.GroupBox4.Controls.Add(Me.Label49)
        Me.GroupBox4.Controls.Add(Me.GroupBox17)
        Me.GroupBox4.Controls.Add(Me.GroupBox16)
        Me.GroupBox4.Controls.Add(Me.GroupBox15)
        Me.GroupBox4.Controls.Add(Me.cDoubleClickBehaviorBSlist)
        Me.GroupBox4.Controls.Add(Me.Label45)
        Me.GroupBox4.Controls.Add(Me.cInfoFormatPreConfg)
        Me.GroupBox4.Controls.Add(Me.PictureBox3)
        Me.GroupBox4.Controls.Add(Me.Label37)
        Me.GroupBox4.Controls.Add(Me.txtInfoFormat)
        Me.GroupBox4.Controls.Add(Me.chkAutoScroll)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.cTPFormat)
        Me.GroupBox4.Controls.Add(Me.chkSaveTransponders)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.btnSaveTPTo)
        Me.GroupBox4.Controls.Add(Me.btnBackColorList)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.txtSaveTranspondersPath)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 9)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(386, 312)
        Me.GroupBox4.TabIndex = 19
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "BlindScan Tab"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label52)
        Me.GroupBox18.Controls.Add(Me.nSF_Umbral)
        Me.GroupBox18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox18.Location = New System.Drawing.Point(10, 16)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(370, 43)
        Me.GroupBox18.TabIndex = 35
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "SatFeeds"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label52.Location = New System.Drawing.Point(7, 21)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(47, 13)
        Me.Label52.TabIndex = 36
        Me.Label52.Text = "Umbral:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(147, 138)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "ForeColor:"
        '
        'btnColorNew
        '
        Me.btnColorNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnColorNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnColorNew.Image = My.Resources.Resources.color_fill_16
        Me.btnColorNew.Location = New System.Drawing.Point(220, 133)
        Me.btnColorNew.Name = "btnColorNew"
        Me.btnColorNew.Size = New System.Drawing.Size(26, 22)
        Me.btnColorNew.TabIndex = 5
        Me.btnColorNew.UseVisualStyleBackColor = True
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Location = New System.Drawing.Point(139, 138)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(0, 13)
        Me.Label49.TabIndex = 34
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label51)
        Me.GroupBox17.Controls.Add(Me.nBlackList_Umbral)
        Me.GroupBox17.Controls.Add(Me.Label48)
        Me.GroupBox17.Controls.Add(Me.btnBlackListColor)
        Me.GroupBox17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox17.Location = New System.Drawing.Point(262, 59)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(118, 71)
        Me.GroupBox17.TabIndex = 33
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "BlackList"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label51.Location = New System.Drawing.Point(6, 50)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(47, 13)
        Me.Label51.TabIndex = 38
        Me.Label51.Text = "Umbral:"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label48.Location = New System.Drawing.Point(6, 22)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(72, 13)
        Me.Label48.TabIndex = 29
        Me.Label48.Text = "Background:"
        '
        'btnBlackListColor
        '
        Me.btnBlackListColor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBlackListColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBlackListColor.Image = My.Resources.Resources.color_fill_16
        Me.btnBlackListColor.Location = New System.Drawing.Point(82, 17)
        Me.btnBlackListColor.Name = "btnBlackListColor"
        Me.btnBlackListColor.Size = New System.Drawing.Size(26, 22)
        Me.btnBlackListColor.TabIndex = 30
        Me.btnBlackListColor.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label35)
        Me.GroupBox16.Controls.Add(Me.btnSF24H)
        Me.GroupBox16.Controls.Add(Me.btnSF1H)
        Me.GroupBox16.Controls.Add(Me.Label24)
        Me.GroupBox16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox16.Location = New System.Drawing.Point(140, 59)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(114, 71)
        Me.GroupBox16.TabIndex = 32
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "SF Hot reports"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(5, 44)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(63, 13)
        Me.Label35.TabIndex = 20
        Me.Label35.Text = "<24 hours:"
        '
        'btnSF24H
        '
        Me.btnSF24H.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSF24H.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSF24H.Image = My.Resources.Resources.color_fill_16
        Me.btnSF24H.Location = New System.Drawing.Point(80, 40)
        Me.btnSF24H.Name = "btnSF24H"
        Me.btnSF24H.Size = New System.Drawing.Size(26, 22)
        Me.btnSF24H.TabIndex = 22
        Me.btnSF24H.UseVisualStyleBackColor = True
        '
        'btnSF1H
        '
        Me.btnSF1H.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSF1H.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSF1H.Image = My.Resources.Resources.color_fill_16
        Me.btnSF1H.Location = New System.Drawing.Point(80, 19)
        Me.btnSF1H.Name = "btnSF1H"
        Me.btnSF1H.Size = New System.Drawing.Size(26, 22)
        Me.btnSF1H.TabIndex = 21
        Me.btnSF1H.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(5, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(52, 13)
        Me.Label24.TabIndex = 19
        Me.Label24.Text = "<1 hour:"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label50)
        Me.GroupBox15.Controls.Add(Me.nLastScan_Umbral)
        Me.GroupBox15.Controls.Add(Me.btnColorOld)
        Me.GroupBox15.Controls.Add(Me.Label9)
        Me.GroupBox15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox15.Location = New System.Drawing.Point(10, 59)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(123, 71)
        Me.GroupBox15.TabIndex = 31
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "LastScan Filter"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label50.Location = New System.Drawing.Point(6, 49)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(47, 13)
        Me.Label50.TabIndex = 36
        Me.Label50.Text = "Umbral:"
        '
        'btnColorOld
        '
        Me.btnColorOld.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnColorOld.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnColorOld.Image = My.Resources.Resources.color_fill_16
        Me.btnColorOld.Location = New System.Drawing.Point(89, 18)
        Me.btnColorOld.Name = "btnColorOld"
        Me.btnColorOld.Size = New System.Drawing.Size(26, 22)
        Me.btnColorOld.TabIndex = 6
        Me.btnColorOld.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(6, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Existing TPX:"
        '
        'cDoubleClickBehaviorBSlist
        '
        Me.cDoubleClickBehaviorBSlist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cDoubleClickBehaviorBSlist.FormattingEnabled = True
        Me.cDoubleClickBehaviorBSlist.Items.AddRange(New Object() {"Player 1", "Player 2", "Player 3", "Player 4", "Player 5", "Signal Analyzer", "Signal Analyzer (TSA Tab)", "Internal Player (Recommended)"})
        Me.cDoubleClickBehaviorBSlist.Location = New System.Drawing.Point(178, 282)
        Me.cDoubleClickBehaviorBSlist.Name = "cDoubleClickBehaviorBSlist"
        Me.cDoubleClickBehaviorBSlist.Size = New System.Drawing.Size(202, 21)
        Me.cDoubleClickBehaviorBSlist.TabIndex = 28
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(10, 285)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(162, 13)
        Me.Label45.TabIndex = 27
        Me.Label45.Text = "Default Double click behavior:"
        '
        'cInfoFormatPreConfg
        '
        Me.cInfoFormatPreConfg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cInfoFormatPreConfg.FormattingEnabled = True
        Me.cInfoFormatPreConfg.Items.AddRange(New Object() {"<none>", "TimeDate", "RFLevel, SNR", "RFLevel, SNR, TimeDate."})
        Me.cInfoFormatPreConfg.Location = New System.Drawing.Point(178, 227)
        Me.cInfoFormatPreConfg.Name = "cInfoFormatPreConfg"
        Me.cInfoFormatPreConfg.Size = New System.Drawing.Size(202, 21)
        Me.cInfoFormatPreConfg.TabIndex = 26
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(12, 227)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(68, 13)
        Me.Label37.TabIndex = 24
        Me.Label37.Text = "Info format:"
        '
        'txtInfoFormat
        '
        Me.txtInfoFormat.Location = New System.Drawing.Point(15, 252)
        Me.txtInfoFormat.Name = "txtInfoFormat"
        Me.txtInfoFormat.Size = New System.Drawing.Size(338, 22)
        Me.txtInfoFormat.TabIndex = 23
        '
        'chkAutoScroll
        '
        Me.chkAutoScroll.AutoSize = True
        Me.chkAutoScroll.Location = New System.Drawing.Point(166, 161)
        Me.chkAutoScroll.Name = "chkAutoScroll"
        Me.chkAutoScroll.Size = New System.Drawing.Size(15, 14)
        Me.chkAutoScroll.TabIndex = 16
        Me.chkAutoScroll.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 160)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(150, 13)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "Auto scroll transponder list:"
        '
        'cTPFormat
        '
        Me.cTPFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cTPFormat.Enabled = False
        Me.cTPFormat.FormattingEnabled = True
        Me.cTPFormat.Location = New System.Drawing.Point(12, 197)
        Me.cTPFormat.Name = "cTPFormat"
        Me.cTPFormat.Size = New System.Drawing.Size(101, 21)
        Me.cTPFormat.TabIndex = 13
        '
        'chkSaveTransponders
        '
        Me.chkSaveTransponders.AutoSize = True
        Me.chkSaveTransponders.Location = New System.Drawing.Point(320, 179)
        Me.chkSaveTransponders.Name = "chkSaveTransponders"
        Me.chkSaveTransponders.Size = New System.Drawing.Size(15, 14)
        Me.chkSaveTransponders.TabIndex = 12
        Me.chkSaveTransponders.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 136)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Background:"
        '
        'btnSaveTPTo
        '
        Me.btnSaveTPTo.Enabled = False
        Me.btnSaveTPTo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveTPTo.Image = My.Resources.Resources.folder
        Me.btnSaveTPTo.Location = New System.Drawing.Point(358, 197)
        Me.btnSaveTPTo.Name = "btnSaveTPTo"
        Me.btnSaveTPTo.Size = New System.Drawing.Size(22, 22)
        Me.btnSaveTPTo.TabIndex = 11
        Me.btnSaveTPTo.UseVisualStyleBackColor = True
        '
        'btnBackColorList
        '
        Me.btnBackColorList.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBackColorList.Image = My.Resources.Resources.color_fill_16
        Me.btnBackColorList.Location = New System.Drawing.Point(95, 134)
        Me.btnBackColorList.Name = "btnBackColorList"
        Me.btnBackColorList.Size = New System.Drawing.Size(28, 22)
        Me.btnBackColorList.TabIndex = 8
        Me.btnBackColorList.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 178)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(308, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Save tps in a file automatically each time when the BS ends"
        '
        'txtSaveTranspondersPath
        '
        Me.txtSaveTranspondersPath.Enabled = False
        Me.txtSaveTranspondersPath.Location = New System.Drawing.Point(119, 197)
        Me.txtSaveTranspondersPath.Name = "txtSaveTranspondersPath"
        Me.txtSaveTranspondersPath.Size = New System.Drawing.Size(233, 22)
        Me.txtSaveTranspondersPath.TabIndex = 9
        '
        'pDiseqc
        '
        Me.pDiseqc.Controls.Add(Me.Label16)
        Me.pDiseqc.Controls.Add(Me.cDISEQCMode)
        Me.pDiseqc.Controls.Add(Me.boxUSALS)
        Me.pDiseqc.Location = New System.Drawing.Point(145, 55)
        Me.pDiseqc.Name = "pDiseqc"
        Me.pDiseqc.Size = New System.Drawing.Size(567, 324)
        Me.pDiseqc.TabIndex = 21
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(15, 13)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 13)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "DiSEqC Mode:"
        '
        'cDISEQCMode
        '
        Me.cDISEQCMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cDISEQCMode.FormattingEnabled = True
        Me.cDISEQCMode.Items.AddRange(New Object() {"Auto (Recommended)", "Forced", "Manual (Off)"})
        Me.cDISEQCMode.Location = New System.Drawing.Point(101, 10)
        Me.cDISEQCMode.Name = "cDISEQCMode"
        Me.cDISEQCMode.Size = New System.Drawing.Size(150, 21)
        Me.cDISEQCMode.TabIndex = 29
        '
        'boxUSALS
        '
        Me.boxUSALS.Controls.Add(Me.GroupBox13)
        Me.boxUSALS.Controls.Add(Me.GroupBox8)
        Me.boxUSALS.Controls.Add(Me.btnApplyUSALSChanges)
        Me.boxUSALS.Controls.Add(Me.pLimits)
        Me.boxUSALS.Controls.Add(Me.chkLimitSatListToHorizont)
        Me.boxUSALS.Controls.Add(Me.cCityList)
        Me.boxUSALS.Controls.Add(Me.cCountryList)
        Me.boxUSALS.Controls.Add(Me.cLat)
        Me.boxUSALS.Controls.Add(Me.cLong)
        Me.boxUSALS.Controls.Add(Me.Label11)
        Me.boxUSALS.Controls.Add(Me.nLong)
        Me.boxUSALS.Controls.Add(Me.nLat)
        Me.boxUSALS.Controls.Add(Me.Label12)
        Me.boxUSALS.Location = New System.Drawing.Point(7, 37)
        Me.boxUSALS.Name = "boxUSALS"
        Me.boxUSALS.Size = New System.Drawing.Size(551, 277)
        Me.boxUSALS.TabIndex = 28
        Me.boxUSALS.TabStop = False
        Me.boxUSALS.Text = "USALS && DiSEqC 1.2"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.chkForce18V)
        Me.GroupBox13.Controls.Add(Me.Label43)
        Me.GroupBox13.Controls.Add(Me.nRotorSpeed18V)
        Me.GroupBox13.Controls.Add(Me.Label42)
        Me.GroupBox13.Controls.Add(Me.Label41)
        Me.GroupBox13.Controls.Add(Me.nRotorSpeed13V)
        Me.GroupBox13.Location = New System.Drawing.Point(252, 161)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(293, 110)
        Me.GroupBox13.TabIndex = 40
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Rotor speed"
        '
        'chkForce18V
        '
        Me.chkForce18V.Location = New System.Drawing.Point(15, 88)
        Me.chkForce18V.Name = "chkForce18V"
        Me.chkForce18V.Size = New System.Drawing.Size(261, 21)
        Me.chkForce18V.TabIndex = 44
        Me.chkForce18V.Text = "Use 18V (Turbo) to speed-up motor"
        Me.chkForce18V.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(12, 69)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(156, 13)
        Me.Label43.TabIndex = 43
        Me.Label43.Text = "* Start-up delay: 0,5 seconds."
        '
        'nRotorSpeed18V
        '
        Me.nRotorSpeed18V.DecimalPlaces = 1
        Me.nRotorSpeed18V.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nRotorSpeed18V.Location = New System.Drawing.Point(161, 44)
        Me.nRotorSpeed18V.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nRotorSpeed18V.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nRotorSpeed18V.Name = "nRotorSpeed18V"
        Me.nRotorSpeed18V.Size = New System.Drawing.Size(57, 22)
        Me.nRotorSpeed18V.TabIndex = 42
        Me.nRotorSpeed18V.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nRotorSpeed18V.Value = New Decimal(New Integer() {32, 0, 0, 65536})
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(12, 24)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(92, 13)
        Me.Label42.TabIndex = 41
        Me.Label42.Text = "Vertical (13V) º/s:"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(12, 48)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(109, 13)
        Me.Label41.TabIndex = 40
        Me.Label41.Text = "Horizontal (18V) º/s:"
        '
        'nRotorSpeed13V
        '
        Me.nRotorSpeed13V.DecimalPlaces = 1
        Me.nRotorSpeed13V.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nRotorSpeed13V.Location = New System.Drawing.Point(161, 20)
        Me.nRotorSpeed13V.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nRotorSpeed13V.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nRotorSpeed13V.Name = "nRotorSpeed13V"
        Me.nRotorSpeed13V.Size = New System.Drawing.Size(57, 22)
        Me.nRotorSpeed13V.TabIndex = 39
        Me.nRotorSpeed13V.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nRotorSpeed13V.Value = New Decimal(New Integer() {25, 0, 0, 65536})
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.nDiseqc1XRepeats)
        Me.GroupBox8.Controls.Add(Me.Label44)
        Me.GroupBox8.Controls.Add(Me.chkGotoXCompatiblityMode)
        Me.GroupBox8.Controls.Add(Me.chkUseSTAB_USALS)
        Me.GroupBox8.Controls.Add(Me.chkSG2100_USALS)
        Me.GroupBox8.Location = New System.Drawing.Point(252, 14)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(293, 141)
        Me.GroupBox8.TabIndex = 39
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Workarounds"
        '
        'nDiseqc1XRepeats
        '
        Me.nDiseqc1XRepeats.Location = New System.Drawing.Point(159, 110)
        Me.nDiseqc1XRepeats.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nDiseqc1XRepeats.Name = "nDiseqc1XRepeats"
        Me.nDiseqc1XRepeats.Size = New System.Drawing.Size(59, 22)
        Me.nDiseqc1XRepeats.TabIndex = 40
        Me.nDiseqc1XRepeats.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nDiseqc1XRepeats.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(12, 114)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(106, 13)
        Me.Label44.TabIndex = 42
        Me.Label44.Text = "DiSEqC 1.X Repeats"
        '
        'chkGotoXCompatiblityMode
        '
        Me.chkGotoXCompatiblityMode.Location = New System.Drawing.Point(15, 74)
        Me.chkGotoXCompatiblityMode.Name = "chkGotoXCompatiblityMode"
        Me.chkGotoXCompatiblityMode.Size = New System.Drawing.Size(261, 26)
        Me.chkGotoXCompatiblityMode.TabIndex = 39
        Me.chkGotoXCompatiblityMode.Text = "Use the compatibility mode for GotoX"
        Me.chkGotoXCompatiblityMode.UseVisualStyleBackColor = True
        Me.chkGotoXCompatiblityMode.Visible = False
        '
        'chkUseSTAB_USALS
        '
        Me.chkUseSTAB_USALS.AutoSize = True
        Me.chkUseSTAB_USALS.Location = New System.Drawing.Point(15, 30)
        Me.chkUseSTAB_USALS.Name = "chkUseSTAB_USALS"
        Me.chkUseSTAB_USALS.Size = New System.Drawing.Size(138, 17)
        Me.chkUseSTAB_USALS.TabIndex = 37
        Me.chkUseSTAB_USALS.Text = "Use STAB USALS mode"
        Me.chkUseSTAB_USALS.UseVisualStyleBackColor = True
        '
        'chkSG2100_USALS
        '
        Me.chkSG2100_USALS.AutoSize = True
        Me.chkSG2100_USALS.Location = New System.Drawing.Point(15, 51)
        Me.chkSG2100_USALS.Name = "chkSG2100_USALS"
        Me.chkSG2100_USALS.Size = New System.Drawing.Size(157, 17)
        Me.chkSG2100_USALS.TabIndex = 38
        Me.chkSG2100_USALS.TabStop = True
        Me.chkSG2100_USALS.Text = "Use SG2100 GOTOX mode"
        Me.chkSG2100_USALS.UseVisualStyleBackColor = True
        '
        'btnApplyUSALSChanges
        '
        Me.btnApplyUSALSChanges.Location = New System.Drawing.Point(13, 238)
        Me.btnApplyUSALSChanges.Name = "btnApplyUSALSChanges"
        Me.btnApplyUSALSChanges.Size = New System.Drawing.Size(226, 27)
        Me.btnApplyUSALSChanges.TabIndex = 36
        Me.btnApplyUSALSChanges.Text = "Apply changes"
        Me.btnApplyUSALSChanges.UseVisualStyleBackColor = True
        '
        'pLimits
        '
        Me.pLimits.Controls.Add(Me.Label30)
        Me.pLimits.Controls.Add(Me.Label29)
        Me.pLimits.Controls.Add(Me.chkMotorLimit)
        Me.pLimits.Controls.Add(Me.Label28)
        Me.pLimits.Controls.Add(Me.nLimitEast)
        Me.pLimits.Controls.Add(Me.Label27)
        Me.pLimits.Controls.Add(Me.nLimitWest)
        Me.pLimits.Enabled = False
        Me.pLimits.Location = New System.Drawing.Point(45, 140)
        Me.pLimits.Name = "pLimits"
        Me.pLimits.Size = New System.Drawing.Size(193, 76)
        Me.pLimits.TabIndex = 35
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(164, 56)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(12, 13)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "º"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(164, 31)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(12, 13)
        Me.Label29.TabIndex = 35
        Me.Label29.Text = "º"
        '
        'chkMotorLimit
        '
        Me.chkMotorLimit.AutoSize = True
        Me.chkMotorLimit.Location = New System.Drawing.Point(10, 7)
        Me.chkMotorLimit.Name = "chkMotorLimit"
        Me.chkMotorLimit.Size = New System.Drawing.Size(131, 17)
        Me.chkMotorLimit.TabIndex = 30
        Me.chkMotorLimit.Text = "Limit to motor limits:"
        Me.chkMotorLimit.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(7, 55)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(95, 13)
        Me.Label28.TabIndex = 34
        Me.Label28.Text = "West motor limit:"
        '
        'nLimitEast
        '
        Me.nLimitEast.Location = New System.Drawing.Point(114, 27)
        Me.nLimitEast.Name = "nLimitEast"
        Me.nLimitEast.Size = New System.Drawing.Size(45, 22)
        Me.nLimitEast.TabIndex = 31
        Me.nLimitEast.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(7, 32)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(90, 13)
        Me.Label27.TabIndex = 33
        Me.Label27.Text = "East motor limit:"
        '
        'nLimitWest
        '
        Me.nLimitWest.Location = New System.Drawing.Point(114, 51)
        Me.nLimitWest.Name = "nLimitWest"
        Me.nLimitWest.Size = New System.Drawing.Size(45, 22)
        Me.nLimitWest.TabIndex = 32
        Me.nLimitWest.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'chkLimitSatListToHorizont
        '
        Me.chkLimitSatListToHorizont.AutoSize = True
        Me.chkLimitSatListToHorizont.Location = New System.Drawing.Point(15, 121)
        Me.chkLimitSatListToHorizont.Name = "chkLimitSatListToHorizont"
        Me.chkLimitSatListToHorizont.Size = New System.Drawing.Size(223, 17)
        Me.chkLimitSatListToHorizont.TabIndex = 29
        Me.chkLimitSatListToHorizont.Text = "Limit satellites list to the horizon limits"
        Me.chkLimitSatListToHorizont.UseVisualStyleBackColor = True
        '
        'cCityList
        '
        Me.cCityList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cCityList.Enabled = False
        Me.cCityList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cCityList.FormattingEnabled = True
        Me.cCityList.Location = New System.Drawing.Point(119, 21)
        Me.cCityList.Name = "cCityList"
        Me.cCityList.Size = New System.Drawing.Size(100, 21)
        Me.cCityList.TabIndex = 28
        '
        'cCountryList
        '
        Me.cCountryList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cCountryList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cCountryList.FormattingEnabled = True
        Me.cCountryList.Location = New System.Drawing.Point(15, 21)
        Me.cCountryList.Name = "cCountryList"
        Me.cCountryList.Size = New System.Drawing.Size(100, 21)
        Me.cCountryList.TabIndex = 27
        '
        'cLat
        '
        Me.cLat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cLat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cLat.FormattingEnabled = True
        Me.cLat.Items.AddRange(New Object() {"North", "South"})
        Me.cLat.Location = New System.Drawing.Point(152, 47)
        Me.cLat.Name = "cLat"
        Me.cLat.Size = New System.Drawing.Size(67, 21)
        Me.cLat.TabIndex = 25
        '
        'cLong
        '
        Me.cLong.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cLong.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cLong.FormattingEnabled = True
        Me.cLong.Items.AddRange(New Object() {"East", "West"})
        Me.cLong.Location = New System.Drawing.Point(152, 71)
        Me.cLong.Name = "cLong"
        Me.cLong.Size = New System.Drawing.Size(67, 21)
        Me.cLong.TabIndex = 26
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(12, 74)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 13)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Longitude:"
        '
        'nLong
        '
        Me.nLong.DecimalPlaces = 2
        Me.nLong.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nLong.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nLong.Location = New System.Drawing.Point(81, 71)
        Me.nLong.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nLong.Minimum = New Decimal(New Integer() {9999, 0, 0, -2147483648})
        Me.nLong.Name = "nLong"
        Me.nLong.Size = New System.Drawing.Size(65, 22)
        Me.nLong.TabIndex = 17
        Me.nLong.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nLat
        '
        Me.nLat.DecimalPlaces = 2
        Me.nLat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nLat.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nLat.Location = New System.Drawing.Point(81, 48)
        Me.nLat.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nLat.Minimum = New Decimal(New Integer() {9999, 0, 0, -2147483648})
        Me.nLat.Name = "nLat"
        Me.nLat.Size = New System.Drawing.Size(65, 22)
        Me.nLat.TabIndex = 15
        Me.nLat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(12, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 13)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Latitude:"
        '
        'pRFScan
        '
        Me.pRFScan.Controls.Add(Me.nRFGraphWidth)
        Me.pRFScan.Controls.Add(Me.Label67)
        Me.pRFScan.Controls.Add(Me.Label20)
        Me.pRFScan.Controls.Add(Me.cRFColorScheme)
        Me.pRFScan.Controls.Add(Me.chkAccurateRFScan)
        Me.pRFScan.Location = New System.Drawing.Point(145, 55)
        Me.pRFScan.Name = "pRFScan"
        Me.pRFScan.Size = New System.Drawing.Size(567, 324)
        Me.pRFScan.TabIndex = 22
        '
        'nRFGraphWidth
        '
        Me.nRFGraphWidth.DecimalPlaces = 1
        Me.nRFGraphWidth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nRFGraphWidth.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nRFGraphWidth.Location = New System.Drawing.Point(109, 90)
        Me.nRFGraphWidth.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nRFGraphWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nRFGraphWidth.Name = "nRFGraphWidth"
        Me.nRFGraphWidth.Size = New System.Drawing.Size(56, 22)
        Me.nRFGraphWidth.TabIndex = 5
        Me.nRFGraphWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nRFGraphWidth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label67.Location = New System.Drawing.Point(21, 93)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(64, 13)
        Me.Label67.TabIndex = 4
        Me.Label67.Text = "Line width:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(21, 61)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(79, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Color scheme:"
        '
        'cRFColorScheme
        '
        Me.cRFColorScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cRFColorScheme.FormattingEnabled = True
        Me.cRFColorScheme.Location = New System.Drawing.Point(109, 58)
        Me.cRFColorScheme.Name = "cRFColorScheme"
        Me.cRFColorScheme.Size = New System.Drawing.Size(150, 21)
        Me.cRFColorScheme.TabIndex = 1
        '
        'chkAccurateRFScan
        '
        Me.chkAccurateRFScan.AutoSize = True
        Me.chkAccurateRFScan.Location = New System.Drawing.Point(24, 28)
        Me.chkAccurateRFScan.Name = "chkAccurateRFScan"
        Me.chkAccurateRFScan.Size = New System.Drawing.Size(172, 17)
        Me.chkAccurateRFScan.TabIndex = 0
        Me.chkAccurateRFScan.Text = "Accurate RF Scan (a bit slow)"
        Me.chkAccurateRFScan.UseVisualStyleBackColor = True
        '
        'lblNeedRestart
        '
        Me.lblNeedRestart.AutoSize = True
        Me.lblNeedRestart.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNeedRestart.ForeColor = System.Drawing.Color.Red
        Me.lblNeedRestart.Location = New System.Drawing.Point(152, 392)
        Me.lblNeedRestart.Name = "lblNeedRestart"
        Me.lblNeedRestart.Size = New System.Drawing.Size(281, 15)
        Me.lblNeedRestart.TabIndex = 23
        Me.lblNeedRestart.Text = "* Must restart application to changes take effect."
        Me.lblNeedRestart.Visible = False
        '
        'popupPattern
        '
        Me.popupPattern.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BasicToolStripMenuItem, Me.CompleteToolStripMenuItem, Me.StandardToolStripMenuItem})
        Me.popupPattern.Name = "popupPattern"
        Me.popupPattern.Size = New System.Drawing.Size(127, 70)
        '
        'BasicToolStripMenuItem
        '
        Me.BasicToolStripMenuItem.Name = "BasicToolStripMenuItem"
        Me.BasicToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.BasicToolStripMenuItem.Text = "Basic"
        '
        'CompleteToolStripMenuItem
        '
        Me.CompleteToolStripMenuItem.Name = "CompleteToolStripMenuItem"
        Me.CompleteToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.CompleteToolStripMenuItem.Text = "Complete"
        '
        'StandardToolStripMenuItem
        '
        Me.StandardToolStripMenuItem.Name = "StandardToolStripMenuItem"
        Me.StandardToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.StandardToolStripMenuItem.Text = "Standard"
        '
        'pMobile
        '
        Me.pMobile.Controls.Add(Me.LinkEBSproMobile)
        Me.pMobile.Controls.Add(Me.boxEBSproMobile)
        Me.pMobile.Controls.Add(Me.Label25)
        Me.pMobile.Controls.Add(Me.nMobilePort)
        Me.pMobile.Controls.Add(Me.txtSendText)
        Me.pMobile.Controls.Add(Me.Button1)
        Me.pMobile.Controls.Add(Me.chkMobile)
        Me.pMobile.Controls.Add(Me.PictureBox2)
        Me.pMobile.Location = New System.Drawing.Point(145, 55)
        Me.pMobile.Name = "pMobile"
        Me.pMobile.Size = New System.Drawing.Size(567, 324)
        Me.pMobile.TabIndex = 24
        '
        'LinkEBSproMobile
        '
        Me.LinkEBSproMobile.AutoSize = True
        Me.LinkEBSproMobile.Location = New System.Drawing.Point(15, 297)
        Me.LinkEBSproMobile.Name = "LinkEBSproMobile"
        Me.LinkEBSproMobile.Size = New System.Drawing.Size(141, 13)
        Me.LinkEBSproMobile.TabIndex = 31
        Me.LinkEBSproMobile.TabStop = True
        Me.LinkEBSproMobile.Text = "EBSpro Mobile Homepage"
        '
        'boxEBSproMobile
        '
        Me.boxEBSproMobile.Controls.Add(Me.LinkWindowsFirewall)
        Me.boxEBSproMobile.Controls.Add(Me.cNetInterfaces)
        Me.boxEBSproMobile.Controls.Add(Me.Label36)
        Me.boxEBSproMobile.Controls.Add(Me.txtMobilePV)
        Me.boxEBSproMobile.Controls.Add(Me.Label34)
        Me.boxEBSproMobile.Controls.Add(Me.rInternetConnection)
        Me.boxEBSproMobile.Controls.Add(Me.rLocalConnection)
        Me.boxEBSproMobile.Controls.Add(Me.Label26)
        Me.boxEBSproMobile.Controls.Add(Me.txtMobilePort)
        Me.boxEBSproMobile.Controls.Add(Me.Label7)
        Me.boxEBSproMobile.Location = New System.Drawing.Point(18, 86)
        Me.boxEBSproMobile.Name = "boxEBSproMobile"
        Me.boxEBSproMobile.Size = New System.Drawing.Size(425, 200)
        Me.boxEBSproMobile.TabIndex = 30
        Me.boxEBSproMobile.TabStop = False
        Me.boxEBSproMobile.Text = "INFO"
        Me.boxEBSproMobile.Visible = False
        '
        'LinkWindowsFirewall
        '
        Me.LinkWindowsFirewall.AutoSize = True
        Me.LinkWindowsFirewall.Location = New System.Drawing.Point(193, 173)
        Me.LinkWindowsFirewall.Name = "LinkWindowsFirewall"
        Me.LinkWindowsFirewall.Size = New System.Drawing.Size(50, 13)
        Me.LinkWindowsFirewall.TabIndex = 38
        Me.LinkWindowsFirewall.TabStop = True
        Me.LinkWindowsFirewall.Text = "Firewall."
        '
        'cNetInterfaces
        '
        Me.cNetInterfaces.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cNetInterfaces.FormattingEnabled = True
        Me.cNetInterfaces.Location = New System.Drawing.Point(159, 47)
        Me.cNetInterfaces.Name = "cNetInterfaces"
        Me.cNetInterfaces.Size = New System.Drawing.Size(114, 21)
        Me.cNetInterfaces.TabIndex = 37
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(348, 29)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(23, 13)
        Me.Label36.TabIndex = 36
        Me.Label36.Text = "PV:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(277, 29)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(31, 13)
        Me.Label34.TabIndex = 34
        Me.Label34.Text = "Port:"
        '
        'rInternetConnection
        '
        Me.rInternetConnection.AutoSize = True
        Me.rInternetConnection.Location = New System.Drawing.Point(16, 51)
        Me.rInternetConnection.Name = "rInternetConnection"
        Me.rInternetConnection.Size = New System.Drawing.Size(66, 17)
        Me.rInternetConnection.TabIndex = 33
        Me.rInternetConnection.Text = "Internet"
        Me.rInternetConnection.UseVisualStyleBackColor = True
        '
        'rLocalConnection
        '
        Me.rLocalConnection.AutoSize = True
        Me.rLocalConnection.Checked = True
        Me.rLocalConnection.Location = New System.Drawing.Point(16, 32)
        Me.rLocalConnection.Name = "rLocalConnection"
        Me.rLocalConnection.Size = New System.Drawing.Size(80, 17)
        Me.rLocalConnection.TabIndex = 32
        Me.rLocalConnection.TabStop = True
        Me.rLocalConnection.Text = "Local (LAN)"
        Me.rLocalConnection.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(156, 29)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(107, 13)
        Me.Label26.TabIndex = 31
        Me.Label26.Text = "Listening interfaces"
        '
        'txtMobilePort
        '
        Me.txtMobilePort.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobilePort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMobilePort.Location = New System.Drawing.Point(280, 48)
        Me.txtMobilePort.Name = "txtMobilePort"
        Me.txtMobilePort.ReadOnly = True
        Me.txtMobilePort.Size = New System.Drawing.Size(62, 22)
        Me.txtMobilePort.TabIndex = 30
        Me.txtMobilePort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 108)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(400, 78)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = resources.GetString("Label7.Text")
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(17, 49)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(31, 13)
        Me.Label25.TabIndex = 28
        Me.Label25.Text = "Port:"
        '
        'nMobilePort
        '
        Me.nMobilePort.Location = New System.Drawing.Point(54, 45)
        Me.nMobilePort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nMobilePort.Name = "nMobilePort"
        Me.nMobilePort.Size = New System.Drawing.Size(58, 22)
        Me.nMobilePort.TabIndex = 27
        Me.nMobilePort.Value = New Decimal(New Integer() {8080, 0, 0, 0})
        '
        'txtSendText
        '
        Me.txtSendText.Location = New System.Drawing.Point(267, 11)
        Me.txtSendText.Multiline = True
        Me.txtSendText.Name = "txtSendText"
        Me.txtSendText.Size = New System.Drawing.Size(97, 45)
        Me.txtSendText.TabIndex = 26
        Me.txtSendText.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(368, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(49, 31)
        Me.Button1.TabIndex = 25
        Me.Button1.Text = "Send"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'chkMobile
        '
        Me.chkMobile.AutoSize = True
        Me.chkMobile.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMobile.Location = New System.Drawing.Point(21, 18)
        Me.chkMobile.Name = "chkMobile"
        Me.chkMobile.Size = New System.Drawing.Size(101, 19)
        Me.chkMobile.TabIndex = 1
        Me.chkMobile.Text = "Enable server"
        Me.chkMobile.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(508, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(54, 62)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'pMisc
        '
        Me.pMisc.Controls.Add(Me.GroupBox14)
        Me.pMisc.Controls.Add(Me.GroupBox10)
        Me.pMisc.Controls.Add(Me.GroupBox7)
        Me.pMisc.Controls.Add(Me.GroupBox6)
        Me.pMisc.Controls.Add(Me.GroupBox5)
        Me.pMisc.Controls.Add(Me.GroupBox9)
        Me.pMisc.Location = New System.Drawing.Point(145, 55)
        Me.pMisc.Name = "pMisc"
        Me.pMisc.Size = New System.Drawing.Size(567, 324)
        Me.pMisc.TabIndex = 25
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.chkProfSortBySatID)
        Me.GroupBox14.Location = New System.Drawing.Point(297, 260)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(265, 58)
        Me.GroupBox14.TabIndex = 6
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Profiles"
        '
        'chkProfSortBySatID
        '
        Me.chkProfSortBySatID.AutoSize = True
        Me.chkProfSortBySatID.Location = New System.Drawing.Point(13, 25)
        Me.chkProfSortBySatID.Name = "chkProfSortBySatID"
        Me.chkProfSortBySatID.Size = New System.Drawing.Size(153, 17)
        Me.chkProfSortBySatID.TabIndex = 1
        Me.chkProfSortBySatID.Text = "Sort by Clarke's belt (Arc)"
        Me.chkProfSortBySatID.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Button2)
        Me.GroupBox10.Controls.Add(Me.btnSetDefaultFolder)
        Me.GroupBox10.Controls.Add(Me.btnChooseDataFolder)
        Me.GroupBox10.Location = New System.Drawing.Point(7, 260)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(285, 58)
        Me.GroupBox10.TabIndex = 5
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Data folder"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(99, 22)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(84, 28)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Current"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btnSetDefaultFolder
        '
        Me.btnSetDefaultFolder.Location = New System.Drawing.Point(187, 22)
        Me.btnSetDefaultFolder.Name = "btnSetDefaultFolder"
        Me.btnSetDefaultFolder.Size = New System.Drawing.Size(84, 28)
        Me.btnSetDefaultFolder.TabIndex = 1
        Me.btnSetDefaultFolder.Text = "Set Default"
        Me.btnSetDefaultFolder.UseVisualStyleBackColor = True
        '
        'btnChooseDataFolder
        '
        Me.btnChooseDataFolder.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChooseDataFolder.Location = New System.Drawing.Point(11, 22)
        Me.btnChooseDataFolder.Name = "btnChooseDataFolder"
        Me.btnChooseDataFolder.Size = New System.Drawing.Size(84, 28)
        Me.btnChooseDataFolder.TabIndex = 0
        Me.btnChooseDataFolder.Text = "Choose [...]"
        Me.btnChooseDataFolder.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkShowBetaVersions)
        Me.GroupBox7.Controls.Add(Me.PictureBox5)
        Me.GroupBox7.Controls.Add(Me.chkCheckForUpdates)
        Me.GroupBox7.Location = New System.Drawing.Point(5, 189)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(286, 68)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Updates"
        '
        'chkShowBetaVersions
        '
        Me.chkShowBetaVersions.AutoSize = True
        Me.chkShowBetaVersions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkShowBetaVersions.Location = New System.Drawing.Point(13, 40)
        Me.chkShowBetaVersions.Name = "chkShowBetaVersions"
        Me.chkShowBetaVersions.Size = New System.Drawing.Size(234, 17)
        Me.chkShowBetaVersions.TabIndex = 10
        Me.chkShowBetaVersions.Text = "Also check for pre-release (beta) releases"
        Me.chkShowBetaVersions.UseVisualStyleBackColor = True
        '
        'chkCheckForUpdates
        '
        Me.chkCheckForUpdates.AutoSize = True
        Me.chkCheckForUpdates.Location = New System.Drawing.Point(13, 21)
        Me.chkCheckForUpdates.Name = "chkCheckForUpdates"
        Me.chkCheckForUpdates.Size = New System.Drawing.Size(194, 17)
        Me.chkCheckForUpdates.TabIndex = 0
        Me.chkCheckForUpdates.Text = "Check for updates automatically."
        Me.chkCheckForUpdates.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label33)
        Me.GroupBox6.Controls.Add(Me.lbl_LOFResults)
        Me.GroupBox6.Controls.Add(Me.Label32)
        Me.GroupBox6.Controls.Add(Me.nLOFCorrection)
        Me.GroupBox6.Location = New System.Drawing.Point(5, 78)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(286, 108)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Global correction factor (LNB LOF)"
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(151, 23)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(129, 32)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "These settings are applied to all profiles!"
        '
        'lbl_LOFResults
        '
        Me.lbl_LOFResults.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_LOFResults.Location = New System.Drawing.Point(12, 55)
        Me.lbl_LOFResults.Name = "lbl_LOFResults"
        Me.lbl_LOFResults.Size = New System.Drawing.Size(268, 46)
        Me.lbl_LOFResults.TabIndex = 2
        Me.lbl_LOFResults.Text = "-"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(113, 28)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(26, 13)
        Me.Label32.TabIndex = 1
        Me.Label32.Text = "kHz"
        '
        'nLOFCorrection
        '
        Me.nLOFCorrection.Location = New System.Drawing.Point(13, 25)
        Me.nLOFCorrection.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nLOFCorrection.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.nLOFCorrection.Name = "nLOFCorrection"
        Me.nLOFCorrection.Size = New System.Drawing.Size(94, 22)
        Me.nLOFCorrection.TabIndex = 0
        Me.nLOFCorrection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnApplyChangesSatlistFormat)
        Me.GroupBox5.Controls.Add(Me.picInfoSatListFormat)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.txtSatListFormat)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(286, 72)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Satellite list"
        '
        'btnApplyChangesSatlistFormat
        '
        Me.btnApplyChangesSatlistFormat.Location = New System.Drawing.Point(146, 37)
        Me.btnApplyChangesSatlistFormat.Name = "btnApplyChangesSatlistFormat"
        Me.btnApplyChangesSatlistFormat.Size = New System.Drawing.Size(102, 27)
        Me.btnApplyChangesSatlistFormat.TabIndex = 37
        Me.btnApplyChangesSatlistFormat.Text = "Apply changes"
        Me.btnApplyChangesSatlistFormat.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(10, 25)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(46, 13)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "Format:"
        '
        'txtSatListFormat
        '
        Me.txtSatListFormat.Location = New System.Drawing.Point(13, 41)
        Me.txtSatListFormat.Name = "txtSatListFormat"
        Me.txtSatListFormat.Size = New System.Drawing.Size(128, 22)
        Me.txtSatListFormat.TabIndex = 0
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.chkEnableWeather)
        Me.GroupBox9.Controls.Add(Me.Label39)
        Me.GroupBox9.Controls.Add(Me.cTabModeSA)
        Me.GroupBox9.Controls.Add(Me.chkProBER)
        Me.GroupBox9.Controls.Add(Me.chkEnableTSAnalyzer)
        Me.GroupBox9.Controls.Add(Me.chkEnableSignalMonitor)
        Me.GroupBox9.Location = New System.Drawing.Point(297, 6)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(265, 253)
        Me.GroupBox9.TabIndex = 3
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Signal Analyzer"
        '
        'chkEnableWeather
        '
        Me.chkEnableWeather.AutoEllipsis = True
        Me.chkEnableWeather.Location = New System.Drawing.Point(13, 97)
        Me.chkEnableWeather.Name = "chkEnableWeather"
        Me.chkEnableWeather.Size = New System.Drawing.Size(247, 46)
        Me.chkEnableWeather.TabIndex = 4
        Me.chkEnableWeather.Text = "Enable weather info "
        Me.chkEnableWeather.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(10, 192)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(116, 13)
        Me.Label39.TabIndex = 3
        Me.Label39.Text = "Default SA Tab focus:"
        '
        'cTabModeSA
        '
        Me.cTabModeSA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cTabModeSA.FormattingEnabled = True
        Me.cTabModeSA.Items.AddRange(New Object() {"Classic Mode", "Always show TS Analyzer", "Do nothing "})
        Me.cTabModeSA.Location = New System.Drawing.Point(11, 212)
        Me.cTabModeSA.Name = "cTabModeSA"
        Me.cTabModeSA.Size = New System.Drawing.Size(166, 21)
        Me.cTabModeSA.TabIndex = 2
        '
        'chkProBER
        '
        Me.chkProBER.Location = New System.Drawing.Point(13, 140)
        Me.chkProBER.Name = "chkProBER"
        Me.chkProBER.Size = New System.Drawing.Size(164, 49)
        Me.chkProBER.TabIndex = 0
        Me.chkProBER.Text = "Show preBER/BER measurement like in professionals field meters."
        Me.chkProBER.UseVisualStyleBackColor = True
        '
        'chkEnableTSAnalyzer
        '
        Me.chkEnableTSAnalyzer.AutoEllipsis = True
        Me.chkEnableTSAnalyzer.Location = New System.Drawing.Point(13, 60)
        Me.chkEnableTSAnalyzer.Name = "chkEnableTSAnalyzer"
        Me.chkEnableTSAnalyzer.Size = New System.Drawing.Size(159, 36)
        Me.chkEnableTSAnalyzer.TabIndex = 1
        Me.chkEnableTSAnalyzer.Text = "Enable TS Analyzer"
        Me.chkEnableTSAnalyzer.UseVisualStyleBackColor = True
        '
        'chkEnableSignalMonitor
        '
        Me.chkEnableSignalMonitor.AutoEllipsis = True
        Me.chkEnableSignalMonitor.Location = New System.Drawing.Point(13, 21)
        Me.chkEnableSignalMonitor.Name = "chkEnableSignalMonitor"
        Me.chkEnableSignalMonitor.Size = New System.Drawing.Size(164, 36)
        Me.chkEnableSignalMonitor.TabIndex = 0
        Me.chkEnableSignalMonitor.Text = "Enable Signal Monitor"
        Me.chkEnableSignalMonitor.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictureBox4)
        Me.Panel1.Controls.Add(Me.lblsecInfo)
        Me.Panel1.Controls.Add(Me.lbl_title)
        Me.Panel1.Location = New System.Drawing.Point(-2, -1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(728, 52)
        Me.Panel1.TabIndex = 27
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(672, 9)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 21
        Me.PictureBox4.TabStop = False
        '
        'lblsecInfo
        '
        Me.lblsecInfo.AutoSize = True
        Me.lblsecInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblsecInfo.Location = New System.Drawing.Point(33, 27)
        Me.lblsecInfo.Name = "lblsecInfo"
        Me.lblsecInfo.Size = New System.Drawing.Size(230, 13)
        Me.lblsecInfo.TabIndex = 20
        Me.lblsecInfo.Text = "Device Settings - Change here some things."
        '
        'pTSA
        '
        Me.pTSA.Controls.Add(Me.cDefaultTSAPlayer)
        Me.pTSA.Controls.Add(Me.Label14)
        Me.pTSA.Controls.Add(Me.GroupBox21)
        Me.pTSA.Controls.Add(Me.GroupBox20)
        Me.pTSA.Controls.Add(Me.Label40)
        Me.pTSA.Controls.Add(Me.GroupBox12)
        Me.pTSA.Location = New System.Drawing.Point(145, 55)
        Me.pTSA.Name = "pTSA"
        Me.pTSA.Size = New System.Drawing.Size(567, 324)
        Me.pTSA.TabIndex = 28
        '
        'cDefaultTSAPlayer
        '
        Me.cDefaultTSAPlayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cDefaultTSAPlayer.FormattingEnabled = True
        Me.cDefaultTSAPlayer.Items.AddRange(New Object() {"Player 1", "Player 2", "Player 3", "Player 4", "Player 5", "Signal Analyzer", "Signal Analyzer (TSA Tab)", "Internal Player (Recommended)"})
        Me.cDefaultTSAPlayer.Location = New System.Drawing.Point(281, 281)
        Me.cDefaultTSAPlayer.Name = "cDefaultTSAPlayer"
        Me.cDefaultTSAPlayer.Size = New System.Drawing.Size(202, 21)
        Me.cDefaultTSAPlayer.TabIndex = 30
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(31, 286)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(238, 13)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "Default Player for Side Service Scanner / TSA: "
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.chkFilterPID18)
        Me.GroupBox21.Location = New System.Drawing.Point(16, 212)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(535, 57)
        Me.GroupBox21.TabIndex = 27
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Filter"
        '
        'chkFilterPID18
        '
        Me.chkFilterPID18.AutoSize = True
        Me.chkFilterPID18.Checked = True
        Me.chkFilterPID18.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFilterPID18.Location = New System.Drawing.Point(19, 28)
        Me.chkFilterPID18.Name = "chkFilterPID18"
        Me.chkFilterPID18.Size = New System.Drawing.Size(211, 17)
        Me.chkFilterPID18.TabIndex = 26
        Me.chkFilterPID18.Text = "Include PID 18 (EIT/EPG) per channel"
        Me.chkFilterPID18.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.chkShowDebugNodeTSA)
        Me.GroupBox20.Controls.Add(Me.chkCombineFreeCA_CA_Descriptor)
        Me.GroupBox20.Controls.Add(Me.chkTSAonTheFly)
        Me.GroupBox20.Location = New System.Drawing.Point(242, 55)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(309, 154)
        Me.GroupBox20.TabIndex = 26
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Misc"
        '
        'chkShowDebugNodeTSA
        '
        Me.chkShowDebugNodeTSA.AutoSize = True
        Me.chkShowDebugNodeTSA.Checked = True
        Me.chkShowDebugNodeTSA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowDebugNodeTSA.Location = New System.Drawing.Point(21, 26)
        Me.chkShowDebugNodeTSA.Name = "chkShowDebugNodeTSA"
        Me.chkShowDebugNodeTSA.Size = New System.Drawing.Size(125, 17)
        Me.chkShowDebugNodeTSA.TabIndex = 10
        Me.chkShowDebugNodeTSA.Text = "Show debug node "
        Me.chkShowDebugNodeTSA.UseVisualStyleBackColor = True
        '
        'chkCombineFreeCA_CA_Descriptor
        '
        Me.chkCombineFreeCA_CA_Descriptor.AutoSize = True
        Me.chkCombineFreeCA_CA_Descriptor.Checked = True
        Me.chkCombineFreeCA_CA_Descriptor.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCombineFreeCA_CA_Descriptor.Location = New System.Drawing.Point(21, 46)
        Me.chkCombineFreeCA_CA_Descriptor.Name = "chkCombineFreeCA_CA_Descriptor"
        Me.chkCombineFreeCA_CA_Descriptor.Size = New System.Drawing.Size(240, 30)
        Me.chkCombineFreeCA_CA_Descriptor.TabIndex = 26
        Me.chkCombineFreeCA_CA_Descriptor.Text = "Combine Free_CA_mode && CA_Descriptor " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to mark service as encrypted (red)"
        Me.chkCombineFreeCA_CA_Descriptor.UseVisualStyleBackColor = True
        '
        'chkTSAonTheFly
        '
        Me.chkTSAonTheFly.AutoSize = True
        Me.chkTSAonTheFly.Checked = True
        Me.chkTSAonTheFly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTSAonTheFly.Location = New System.Drawing.Point(21, 80)
        Me.chkTSAonTheFly.Name = "chkTSAonTheFly"
        Me.chkTSAonTheFly.Size = New System.Drawing.Size(162, 17)
        Me.chkTSAonTheFly.TabIndex = 25
        Me.chkTSAonTheFly.Text = "Load DVB Tables on the fly"
        Me.chkTSAonTheFly.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Red
        Me.Label40.Location = New System.Drawing.Point(7, 5)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(386, 30)
        Me.Label40.TabIndex = 24
        Me.Label40.Text = "Warning: Changing these settings may cause a malfunction of the TSA. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please " & _
        "take care."
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.nTimeoutNIT)
        Me.GroupBox12.Controls.Add(Me.chkScanNIT)
        Me.GroupBox12.Controls.Add(Me.nTimeoutCAT)
        Me.GroupBox12.Controls.Add(Me.chkScanCAT)
        Me.GroupBox12.Controls.Add(Me.nTimeoutSDT)
        Me.GroupBox12.Controls.Add(Me.chkScanSDT)
        Me.GroupBox12.Controls.Add(Me.nTimeoutPMT)
        Me.GroupBox12.Controls.Add(Me.chkScanPMT)
        Me.GroupBox12.Controls.Add(Me.nTimeoutPAT)
        Me.GroupBox12.Controls.Add(Me.chkScanPAT)
        Me.GroupBox12.Location = New System.Drawing.Point(18, 55)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(206, 154)
        Me.GroupBox12.TabIndex = 1
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "TS Tables"
        '
        'nTimeoutNIT
        '
        Me.nTimeoutNIT.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nTimeoutNIT.Location = New System.Drawing.Point(121, 122)
        Me.nTimeoutNIT.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.nTimeoutNIT.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nTimeoutNIT.Name = "nTimeoutNIT"
        Me.nTimeoutNIT.Size = New System.Drawing.Size(66, 22)
        Me.nTimeoutNIT.TabIndex = 9
        Me.nTimeoutNIT.Value = New Decimal(New Integer() {15000, 0, 0, 0})
        '
        'chkScanNIT
        '
        Me.chkScanNIT.AutoSize = True
        Me.chkScanNIT.Checked = True
        Me.chkScanNIT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkScanNIT.Location = New System.Drawing.Point(17, 125)
        Me.chkScanNIT.Name = "chkScanNIT"
        Me.chkScanNIT.Size = New System.Drawing.Size(98, 17)
        Me.chkScanNIT.TabIndex = 8
        Me.chkScanNIT.Text = "NIT - Timeout:"
        Me.chkScanNIT.UseVisualStyleBackColor = True
        '
        'nTimeoutCAT
        '
        Me.nTimeoutCAT.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nTimeoutCAT.Location = New System.Drawing.Point(121, 97)
        Me.nTimeoutCAT.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.nTimeoutCAT.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nTimeoutCAT.Name = "nTimeoutCAT"
        Me.nTimeoutCAT.Size = New System.Drawing.Size(66, 22)
        Me.nTimeoutCAT.TabIndex = 7
        Me.nTimeoutCAT.Value = New Decimal(New Integer() {10000, 0, 0, 0})
        '
        'chkScanCAT
        '
        Me.chkScanCAT.AutoSize = True
        Me.chkScanCAT.Checked = True
        Me.chkScanCAT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkScanCAT.Location = New System.Drawing.Point(17, 100)
        Me.chkScanCAT.Name = "chkScanCAT"
        Me.chkScanCAT.Size = New System.Drawing.Size(100, 17)
        Me.chkScanCAT.TabIndex = 6
        Me.chkScanCAT.Text = "CAT - Timeout:"
        Me.chkScanCAT.UseVisualStyleBackColor = True
        '
        'nTimeoutSDT
        '
        Me.nTimeoutSDT.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nTimeoutSDT.Location = New System.Drawing.Point(121, 72)
        Me.nTimeoutSDT.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.nTimeoutSDT.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nTimeoutSDT.Name = "nTimeoutSDT"
        Me.nTimeoutSDT.Size = New System.Drawing.Size(66, 22)
        Me.nTimeoutSDT.TabIndex = 5
        Me.nTimeoutSDT.Value = New Decimal(New Integer() {10000, 0, 0, 0})
        '
        'chkScanSDT
        '
        Me.chkScanSDT.AutoSize = True
        Me.chkScanSDT.Checked = True
        Me.chkScanSDT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkScanSDT.Location = New System.Drawing.Point(17, 75)
        Me.chkScanSDT.Name = "chkScanSDT"
        Me.chkScanSDT.Size = New System.Drawing.Size(101, 17)
        Me.chkScanSDT.TabIndex = 4
        Me.chkScanSDT.Text = "SDT - Timeout:"
        Me.chkScanSDT.UseVisualStyleBackColor = True
        '
        'nTimeoutPMT
        '
        Me.nTimeoutPMT.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nTimeoutPMT.Location = New System.Drawing.Point(121, 47)
        Me.nTimeoutPMT.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.nTimeoutPMT.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nTimeoutPMT.Name = "nTimeoutPMT"
        Me.nTimeoutPMT.Size = New System.Drawing.Size(66, 22)
        Me.nTimeoutPMT.TabIndex = 3
        Me.nTimeoutPMT.Value = New Decimal(New Integer() {20000, 0, 0, 0})
        '
        'chkScanPMT
        '
        Me.chkScanPMT.AutoSize = True
        Me.chkScanPMT.Checked = True
        Me.chkScanPMT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkScanPMT.Location = New System.Drawing.Point(17, 50)
        Me.chkScanPMT.Name = "chkScanPMT"
        Me.chkScanPMT.Size = New System.Drawing.Size(103, 17)
        Me.chkScanPMT.TabIndex = 2
        Me.chkScanPMT.Text = "PMT - Timeout:"
        Me.chkScanPMT.UseVisualStyleBackColor = True
        '
        'nTimeoutPAT
        '
        Me.nTimeoutPAT.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nTimeoutPAT.Location = New System.Drawing.Point(121, 22)
        Me.nTimeoutPAT.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.nTimeoutPAT.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nTimeoutPAT.Name = "nTimeoutPAT"
        Me.nTimeoutPAT.Size = New System.Drawing.Size(66, 22)
        Me.nTimeoutPAT.TabIndex = 1
        Me.nTimeoutPAT.Value = New Decimal(New Integer() {8000, 0, 0, 0})
        '
        'chkScanPAT
        '
        Me.chkScanPAT.AutoSize = True
        Me.chkScanPAT.Checked = True
        Me.chkScanPAT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkScanPAT.Location = New System.Drawing.Point(17, 25)
        Me.chkScanPAT.Name = "chkScanPAT"
        Me.chkScanPAT.Size = New System.Drawing.Size(98, 17)
        Me.chkScanPAT.TabIndex = 0
        Me.chkScanPAT.Text = "PAT - Timeout:"
        Me.chkScanPAT.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Segoe UI Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(590, 385)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(122, 28)
        Me.btnSave.TabIndex = 13
        Me.btnSave.Text = "&Apply && Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'fOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(719, 421)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tree)
        Me.Controls.Add(Me.lblNeedRestart)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pMisc)
        Me.Controls.Add(Me.pTSA)
        Me.Controls.Add(Me.pMobile)
        Me.Controls.Add(Me.pCopyPattern)
        Me.Controls.Add(Me.pRFScan)
        Me.Controls.Add(Me.pSatRep)
        Me.Controls.Add(Me.pSatelliteReports)
        Me.Controls.Add(Me.pDiseqc)
        Me.Controls.Add(Me.pDevConfig)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.pSatelliteReports.ResumeLayout(False)
        Me.box1.ResumeLayout(False)
        Me.box1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.nNetBufferSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nNetworkPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pDevConfig.ResumeLayout(False)
        Me.pDevConfig.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.nDiseqcRepeats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nBSMinCW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picInfoSatListFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nLastScan_Umbral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nBlackList_Umbral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nSF_Umbral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nDupTP_kHz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nOTF_StartValidVal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nOTF_AutoIncre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nOTF_DValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.popupMenu.ResumeLayout(False)
        Me.pCopyPattern.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.pSatRep.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.boxOTFSettings.ResumeLayout(False)
        Me.boxOTFSettings.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.pDiseqc.ResumeLayout(False)
        Me.pDiseqc.PerformLayout()
        Me.boxUSALS.ResumeLayout(False)
        Me.boxUSALS.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        CType(Me.nRotorSpeed18V, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nRotorSpeed13V, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.nDiseqc1XRepeats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pLimits.ResumeLayout(False)
        Me.pLimits.PerformLayout()
        CType(Me.nLimitEast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nLimitWest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nLong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nLat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pRFScan.ResumeLayout(False)
        Me.pRFScan.PerformLayout()
        CType(Me.nRFGraphWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.popupPattern.ResumeLayout(False)
        Me.pMobile.ResumeLayout(False)
        Me.pMobile.PerformLayout()
        Me.boxEBSproMobile.ResumeLayout(False)
        Me.boxEBSproMobile.PerformLayout()
        CType(Me.nMobilePort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pMisc.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.nLOFCorrection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pTSA.ResumeLayout(False)
        Me.pTSA.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.nTimeoutNIT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nTimeoutCAT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nTimeoutSDT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nTimeoutPMT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nTimeoutPAT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
