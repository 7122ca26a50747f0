Partial Class fAnalyzer
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fAnalyzer))
        Me.lblLockTime = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.cSearchMinSR = New System.Windows.Forms.ComboBox()
        Me.cSearchPol = New System.Windows.Forms.ComboBox()
        Me.nSearchRange = New System.Windows.Forms.NumericUpDown()
        Me.nSearchFreq = New System.Windows.Forms.NumericUpDown()
        Me.txtBS_StdType = New System.Windows.Forms.TextBox()
        Me.boxBLData = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtBS_carrierWidth = New System.Windows.Forms.TextBox()
        Me.txtBS_bitrate = New System.Windows.Forms.TextBox()
        Me.txtBS_npd = New System.Windows.Forms.TextBox()
        Me.txtBS_RFLevel = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBS_ISSYI = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtBS_streamtype = New System.Windows.Forms.TextBox()
        Me.txtBS_fec = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtBS_codingmode = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtBS_frametype = New System.Windows.Forms.TextBox()
        Me.lbl_MIS = New System.Windows.Forms.Label()
        Me.txtBS_inversion = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtBS_pilot = New System.Windows.Forms.TextBox()
        Me.txtBS_mod = New System.Windows.Forms.TextBox()
        Me.txtBS_rolloff = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtBS_sr = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.txtBS_pol = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtBS_freq = New System.Windows.Forms.TextBox()
        Me.cMIS = New System.Windows.Forms.ComboBox()
        Me.pBarPresent = New pBar.Components.NeroBar()
        Me.pBarLock = New pBar.Components.NeroBar()
        Me.menuSignalAnalyzer = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PlayToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlayToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlayToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlayToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlayToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSGrabberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetCWBISSKeyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddToFavoritesListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToClipboardToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.PIDsManagementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pBarQuality = New pBar.Components.NeroBar()
        Me.tabsAnalyzer = New System.Windows.Forms.TabControl()
        Me.tabBLScan = New System.Windows.Forms.TabPage()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.boxBlscan = New System.Windows.Forms.Panel()
        Me.boxAdvanced = New System.Windows.Forms.GroupBox()
        Me.chkFindAutoPL = New System.Windows.Forms.CheckBox()
        Me.cStd = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nPLCode = New System.Windows.Forms.NumericUpDown()
        Me.cPLMode = New System.Windows.Forms.ComboBox()
        Me.btnLockBLScan = New System.Windows.Forms.Button()
        Me.tabSetCh = New System.Windows.Forms.TabPage()
        Me.btnDT_SetPLS = New System.Windows.Forms.Button()
        Me.lblLockTimeDT = New System.Windows.Forms.Label()
        Me.nDT_PLSCode = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cDT_PLSMode = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cTuneInversion = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cTuneRollOff = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cTunePilot = New System.Windows.Forms.ComboBox()
        Me.cTuneFEC = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cTuneMod = New System.Windows.Forms.ComboBox()
        Me.cTunePol = New System.Windows.Forms.ComboBox()
        Me.nTuneSR = New System.Windows.Forms.NumericUpDown()
        Me.nTuneFreq = New System.Windows.Forms.NumericUpDown()
        Me.btnAddToFav = New System.Windows.Forms.Button()
        Me.btnSetCh = New System.Windows.Forms.Button()
        Me.tabSignalMon = New System.Windows.Forms.TabPage()
        Me.SignalMonGraph = New ZedGraph.ZedGraphControl()
        Me.TabIQ = New System.Windows.Forms.TabPage()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.IQGraph = New ZedGraph.ZedGraphControl()
        Me.tTSAnalyzer = New System.Windows.Forms.TabPage()
        Me.table_ts = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_pmt = New System.Windows.Forms.Label()
        Me.lbl_pat = New System.Windows.Forms.Label()
        Me.lbl_cat = New System.Windows.Forms.Label()
        Me.lbl_nit = New System.Windows.Forms.Label()
        Me.lbl_sdt = New System.Windows.Forms.Label()
        Me.tree_ts = New System.Windows.Forms.TreeView()
        Me.popup_TSAnalyzer = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PlayAVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetBISSDCWKeyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReScanTSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyRootItemsToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyWithVDRFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.JustStreamThisServiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StreamAlldefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIDsManagamentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenTSFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendToTSGrabberPIDRecorderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSASettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.img_tsanalyzer = New System.Windows.Forms.ImageList(Me.components)
        Me.tabVideoPlayer = New System.Windows.Forms.TabPage()
        Me.pnlVideo = New System.Windows.Forms.Panel()
        Me.pnlOverVideo = New System.Windows.Forms.Panel()
        Me.popup_VideoPlayer = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FullScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FloatingWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.TakeScreenshotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.StopVideoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlayVideoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PauseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReloadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartStreamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DirectMemoryStreamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblVideoInfo = New System.Windows.Forms.Label()
        Me.Main_StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.lbl_status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblTSInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSignalInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip_Weather = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.work_blscan = New System.ComponentModel.BackgroundWorker()
        Me.work_controlsRefresh = New System.ComponentModel.BackgroundWorker()
        Me.pBarLevel = New pBar.Components.NeroBar()
        Me.pBarSNR = New pBar.Components.NeroBar()
        Me.pBarBER = New pBar.Components.NeroBar()
        Me.TableLayout_Signal = New System.Windows.Forms.TableLayoutPanel()
        Me.pBarPIDFilter = New pBar.Components.NeroBar()
        Me.pBarSync = New pBar.Components.NeroBar()
        Me.TableLayoutBER = New System.Windows.Forms.TableLayoutPanel()
        Me.pBarPreBER = New pBar.Components.NeroBar()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.lblsecInfo = New System.Windows.Forms.Label()
        Me.lbl_title = New System.Windows.Forms.Label()
        Me.work_tsa = New System.ComponentModel.BackgroundWorker()
        Me.Weather_StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStrip_WeatherPlus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnMenu = New System.Windows.Forms.Button()
        CType(Me.nSearchRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nSearchFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.boxBLData.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.menuSignalAnalyzer.SuspendLayout()
        Me.tabsAnalyzer.SuspendLayout()
        Me.tabBLScan.SuspendLayout()
        Me.boxBlscan.SuspendLayout()
        Me.boxAdvanced.SuspendLayout()
        CType(Me.nPLCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSetCh.SuspendLayout()
        CType(Me.nDT_PLSCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nTuneSR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nTuneFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSignalMon.SuspendLayout()
        Me.TabIQ.SuspendLayout()
        Me.tTSAnalyzer.SuspendLayout()
        Me.table_ts.SuspendLayout()
        Me.popup_TSAnalyzer.SuspendLayout()
        Me.tabVideoPlayer.SuspendLayout()
        Me.pnlVideo.SuspendLayout()
        Me.popup_VideoPlayer.SuspendLayout()
        Me.Main_StatusStrip.SuspendLayout()
        Me.TableLayout_Signal.SuspendLayout()
        Me.TableLayoutBER.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Weather_StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLockTime
        '
        Me.lblLockTime.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLockTime.AutoEllipsis = True
        Me.lblLockTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLockTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLockTime.Location = New System.Drawing.Point(170, 340)
        Me.lblLockTime.Name = "lblLockTime"
        Me.lblLockTime.Size = New System.Drawing.Size(231, 23)
        Me.lblLockTime.TabIndex = 13
        Me.lblLockTime.Text = "-"
        Me.lblLockTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label68
        '
        Me.Label68.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label68.Location = New System.Drawing.Point(7, 39)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(109, 13)
        Me.Label68.TabIndex = 11
        Me.Label68.Text = "Search range (MHz):"
        '
        'Label69
        '
        Me.Label69.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label69.Location = New System.Drawing.Point(7, 13)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(95, 13)
        Me.Label69.TabIndex = 8
        Me.Label69.Text = "Frequency (MHz):"
        '
        'Label70
        '
        Me.Label70.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label70.Location = New System.Drawing.Point(7, 66)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(71, 13)
        Me.Label70.TabIndex = 9
        Me.Label70.Text = "Polarization:"
        '
        'Label71
        '
        Me.Label71.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label71.Location = New System.Drawing.Point(7, 91)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(97, 13)
        Me.Label71.TabIndex = 10
        Me.Label71.Text = "Minimal SR (KS/s):"
        '
        'cSearchMinSR
        '
        Me.cSearchMinSR.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cSearchMinSR.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cSearchMinSR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cSearchMinSR.FormattingEnabled = True
        Me.cSearchMinSR.Items.AddRange(New Object() {"100", "1000", "2000", "3300", "5000", "10000", "15000", "22000", "27500", "30000", "36510", "45000", "50000"})
        Me.cSearchMinSR.Location = New System.Drawing.Point(118, 88)
        Me.cSearchMinSR.Name = "cSearchMinSR"
        Me.cSearchMinSR.Size = New System.Drawing.Size(123, 21)
        Me.cSearchMinSR.TabIndex = 4
        Me.cSearchMinSR.Text = "1000"
        '
        'cSearchPol
        '
        Me.cSearchPol.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cSearchPol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cSearchPol.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cSearchPol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cSearchPol.FormattingEnabled = True
        Me.cSearchPol.Items.AddRange(New Object() {"H/L", "V/R", "CIR_L", "CIR_R"})
        Me.cSearchPol.Location = New System.Drawing.Point(118, 63)
        Me.cSearchPol.Name = "cSearchPol"
        Me.cSearchPol.Size = New System.Drawing.Size(123, 21)
        Me.cSearchPol.TabIndex = 2
        '
        'nSearchRange
        '
        Me.nSearchRange.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.nSearchRange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nSearchRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nSearchRange.Location = New System.Drawing.Point(118, 37)
        Me.nSearchRange.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nSearchRange.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nSearchRange.Name = "nSearchRange"
        Me.nSearchRange.Size = New System.Drawing.Size(123, 22)
        Me.nSearchRange.TabIndex = 1
        Me.nSearchRange.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nSearchRange.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'nSearchFreq
        '
        Me.nSearchFreq.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.nSearchFreq.DecimalPlaces = 3
        Me.nSearchFreq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nSearchFreq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nSearchFreq.Increment = New Decimal(New Integer() {100, 0, 0, 196608})
        Me.nSearchFreq.Location = New System.Drawing.Point(118, 11)
        Me.nSearchFreq.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.nSearchFreq.Name = "nSearchFreq"
        Me.nSearchFreq.Size = New System.Drawing.Size(123, 22)
        Me.nSearchFreq.TabIndex = 0
        Me.nSearchFreq.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nSearchFreq.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'txtBS_StdType
        '
        Me.txtBS_StdType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_StdType.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_StdType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_StdType.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_StdType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_StdType.Location = New System.Drawing.Point(85, 76)
        Me.txtBS_StdType.MaxLength = 20
        Me.txtBS_StdType.Name = "txtBS_StdType"
        Me.txtBS_StdType.ReadOnly = True
        Me.txtBS_StdType.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_StdType.TabIndex = 26
        Me.txtBS_StdType.Text = "-"
        '
        'boxBLData
        '
        Me.boxBLData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.boxBLData.Controls.Add(Me.TableLayoutPanel1)
        Me.boxBLData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.boxBLData.Location = New System.Drawing.Point(593, 57)
        Me.boxBLData.Name = "boxBLData"
        Me.boxBLData.Size = New System.Drawing.Size(182, 486)
        Me.boxBLData.TabIndex = 1
        Me.boxBLData.TabStop = False
        Me.boxBLData.Text = "Transponder:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = False
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label52, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_carrierWidth, 1, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_StdType, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_bitrate, 1, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_npd, 1, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_RFLevel, 1, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_ISSYI, 1, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.Label48, 0, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_streamtype, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_fec, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label66, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_codingmode, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label51, 0, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_frametype, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_MIS, 0, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_inversion, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label53, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_pilot, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_mod, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_rolloff, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label54, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label55, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label57, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label59, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label56, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label60, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label61, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_sr, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label62, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_pol, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label64, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.Label65, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Label58, 0, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.txtBS_freq, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cMIS, 1, 17)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 18)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 18
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.393509!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.39351!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.310321!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(168, 462)
        Me.TableLayoutPanel1.TabIndex = 23
        '
        'Label52
        '
        Me.Label52.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label52.Location = New System.Drawing.Point(3, 5)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(63, 13)
        Me.Label52.TabIndex = 4
        Me.Label52.Text = "Frequency:"
        '
        'txtBS_carrierWidth
        '
        Me.txtBS_carrierWidth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_carrierWidth.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_carrierWidth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_carrierWidth.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_carrierWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_carrierWidth.Location = New System.Drawing.Point(85, 388)
        Me.txtBS_carrierWidth.MaxLength = 20
        Me.txtBS_carrierWidth.Name = "txtBS_carrierWidth"
        Me.txtBS_carrierWidth.ReadOnly = True
        Me.txtBS_carrierWidth.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_carrierWidth.TabIndex = 32
        Me.txtBS_carrierWidth.Text = "-"
        '
        'txtBS_bitrate
        '
        Me.txtBS_bitrate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_bitrate.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_bitrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_bitrate.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_bitrate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_bitrate.Location = New System.Drawing.Point(85, 364)
        Me.txtBS_bitrate.MaxLength = 20
        Me.txtBS_bitrate.Name = "txtBS_bitrate"
        Me.txtBS_bitrate.ReadOnly = True
        Me.txtBS_bitrate.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_bitrate.TabIndex = 31
        Me.txtBS_bitrate.Text = "-"
        '
        'txtBS_npd
        '
        Me.txtBS_npd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_npd.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_npd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_npd.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_npd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_npd.Location = New System.Drawing.Point(85, 316)
        Me.txtBS_npd.MaxLength = 20
        Me.txtBS_npd.Name = "txtBS_npd"
        Me.txtBS_npd.ReadOnly = True
        Me.txtBS_npd.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_npd.TabIndex = 26
        Me.txtBS_npd.Text = "-"
        '
        'txtBS_RFLevel
        '
        Me.txtBS_RFLevel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_RFLevel.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_RFLevel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_RFLevel.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_RFLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_RFLevel.Location = New System.Drawing.Point(85, 340)
        Me.txtBS_RFLevel.MaxLength = 20
        Me.txtBS_RFLevel.Name = "txtBS_RFLevel"
        Me.txtBS_RFLevel.ReadOnly = True
        Me.txtBS_RFLevel.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_RFLevel.TabIndex = 28
        Me.txtBS_RFLevel.Text = "-"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(3, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Standard:"
        '
        'txtBS_ISSYI
        '
        Me.txtBS_ISSYI.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_ISSYI.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_ISSYI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_ISSYI.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_ISSYI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_ISSYI.Location = New System.Drawing.Point(85, 292)
        Me.txtBS_ISSYI.MaxLength = 20
        Me.txtBS_ISSYI.Name = "txtBS_ISSYI"
        Me.txtBS_ISSYI.ReadOnly = True
        Me.txtBS_ISSYI.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_ISSYI.TabIndex = 25
        Me.txtBS_ISSYI.Text = "-"
        '
        'Label48
        '
        Me.Label48.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label48.Location = New System.Drawing.Point(3, 341)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(51, 13)
        Me.Label48.TabIndex = 0
        Me.Label48.Text = "RF Level:"
        '
        'txtBS_streamtype
        '
        Me.txtBS_streamtype.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_streamtype.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_streamtype.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_streamtype.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_streamtype.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_streamtype.Location = New System.Drawing.Point(85, 268)
        Me.txtBS_streamtype.MaxLength = 20
        Me.txtBS_streamtype.Name = "txtBS_streamtype"
        Me.txtBS_streamtype.ReadOnly = True
        Me.txtBS_streamtype.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_streamtype.TabIndex = 23
        Me.txtBS_streamtype.Text = "-"
        '
        'txtBS_fec
        '
        Me.txtBS_fec.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_fec.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_fec.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_fec.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_fec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_fec.Location = New System.Drawing.Point(85, 124)
        Me.txtBS_fec.MaxLength = 20
        Me.txtBS_fec.Name = "txtBS_fec"
        Me.txtBS_fec.ReadOnly = True
        Me.txtBS_fec.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_fec.TabIndex = 11
        Me.txtBS_fec.Text = "-"
        '
        'Label66
        '
        Me.Label66.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label66.Location = New System.Drawing.Point(3, 29)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(71, 13)
        Me.Label66.TabIndex = 7
        Me.Label66.Text = "Polarization:"
        '
        'txtBS_codingmode
        '
        Me.txtBS_codingmode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_codingmode.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_codingmode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_codingmode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_codingmode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_codingmode.Location = New System.Drawing.Point(85, 244)
        Me.txtBS_codingmode.MaxLength = 20
        Me.txtBS_codingmode.Name = "txtBS_codingmode"
        Me.txtBS_codingmode.ReadOnly = True
        Me.txtBS_codingmode.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_codingmode.TabIndex = 22
        Me.txtBS_codingmode.Text = "-"
        '
        'Label51
        '
        Me.Label51.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label51.Location = New System.Drawing.Point(3, 365)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(46, 13)
        Me.Label51.TabIndex = 3
        Me.Label51.Text = "BitRate:"
        '
        'txtBS_frametype
        '
        Me.txtBS_frametype.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_frametype.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_frametype.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_frametype.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_frametype.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_frametype.Location = New System.Drawing.Point(85, 220)
        Me.txtBS_frametype.MaxLength = 20
        Me.txtBS_frametype.Name = "txtBS_frametype"
        Me.txtBS_frametype.ReadOnly = True
        Me.txtBS_frametype.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_frametype.TabIndex = 21
        Me.txtBS_frametype.Text = "-"
        '
        'lbl_MIS
        '
        Me.lbl_MIS.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_MIS.AutoSize = True
        Me.lbl_MIS.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MIS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl_MIS.Location = New System.Drawing.Point(3, 428)
        Me.lbl_MIS.Name = "lbl_MIS"
        Me.lbl_MIS.Size = New System.Drawing.Size(29, 13)
        Me.lbl_MIS.TabIndex = 15
        Me.lbl_MIS.Text = "MIS:"
        '
        'txtBS_inversion
        '
        Me.txtBS_inversion.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_inversion.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_inversion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_inversion.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_inversion.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_inversion.Location = New System.Drawing.Point(85, 196)
        Me.txtBS_inversion.MaxLength = 20
        Me.txtBS_inversion.Name = "txtBS_inversion"
        Me.txtBS_inversion.ReadOnly = True
        Me.txtBS_inversion.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_inversion.TabIndex = 20
        Me.txtBS_inversion.Text = "-"
        '
        'Label53
        '
        Me.Label53.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label53.Location = New System.Drawing.Point(3, 53)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(73, 13)
        Me.Label53.TabIndex = 5
        Me.Label53.Text = "Symbol Rate:"
        '
        'txtBS_pilot
        '
        Me.txtBS_pilot.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_pilot.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_pilot.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_pilot.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_pilot.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_pilot.Location = New System.Drawing.Point(85, 172)
        Me.txtBS_pilot.MaxLength = 20
        Me.txtBS_pilot.Name = "txtBS_pilot"
        Me.txtBS_pilot.ReadOnly = True
        Me.txtBS_pilot.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_pilot.TabIndex = 19
        Me.txtBS_pilot.Text = "-"
        '
        'txtBS_mod
        '
        Me.txtBS_mod.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_mod.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_mod.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_mod.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_mod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_mod.Location = New System.Drawing.Point(85, 100)
        Me.txtBS_mod.MaxLength = 20
        Me.txtBS_mod.Name = "txtBS_mod"
        Me.txtBS_mod.ReadOnly = True
        Me.txtBS_mod.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_mod.TabIndex = 10
        Me.txtBS_mod.Text = "-"
        '
        'txtBS_rolloff
        '
        Me.txtBS_rolloff.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_rolloff.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_rolloff.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_rolloff.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_rolloff.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_rolloff.Location = New System.Drawing.Point(85, 148)
        Me.txtBS_rolloff.MaxLength = 20
        Me.txtBS_rolloff.Name = "txtBS_rolloff"
        Me.txtBS_rolloff.ReadOnly = True
        Me.txtBS_rolloff.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_rolloff.TabIndex = 18
        Me.txtBS_rolloff.Text = "-"
        '
        'Label54
        '
        Me.Label54.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label54.Location = New System.Drawing.Point(3, 101)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(71, 13)
        Me.Label54.TabIndex = 6
        Me.Label54.Text = "Modulation:"
        '
        'Label55
        '
        Me.Label55.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label55.Location = New System.Drawing.Point(3, 125)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(29, 13)
        Me.Label55.TabIndex = 7
        Me.Label55.Text = "FEC:"
        '
        'Label57
        '
        Me.Label57.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label57.Location = New System.Drawing.Point(3, 149)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(47, 13)
        Me.Label57.TabIndex = 9
        Me.Label57.Text = "RollOff:"
        '
        'Label59
        '
        Me.Label59.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label59.Location = New System.Drawing.Point(3, 173)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(33, 13)
        Me.Label59.TabIndex = 11
        Me.Label59.Text = "Pilot:"
        '
        'Label56
        '
        Me.Label56.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label56.Location = New System.Drawing.Point(3, 197)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(58, 13)
        Me.Label56.TabIndex = 8
        Me.Label56.Text = "Spectrum:"
        '
        'Label60
        '
        Me.Label60.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label60.Location = New System.Drawing.Point(3, 221)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(67, 13)
        Me.Label60.TabIndex = 12
        Me.Label60.Text = "Frame Type:"
        '
        'Label61
        '
        Me.Label61.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label61.Location = New System.Drawing.Point(3, 245)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(70, 13)
        Me.Label61.TabIndex = 13
        Me.Label61.Text = "Code Mode:"
        '
        'txtBS_sr
        '
        Me.txtBS_sr.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_sr.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_sr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_sr.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_sr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_sr.Location = New System.Drawing.Point(85, 52)
        Me.txtBS_sr.MaxLength = 20
        Me.txtBS_sr.Name = "txtBS_sr"
        Me.txtBS_sr.ReadOnly = True
        Me.txtBS_sr.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_sr.TabIndex = 9
        Me.txtBS_sr.Text = "-"
        '
        'Label62
        '
        Me.Label62.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label62.Location = New System.Drawing.Point(3, 269)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(70, 13)
        Me.Label62.TabIndex = 14
        Me.Label62.Text = "Stream type:"
        '
        'txtBS_pol
        '
        Me.txtBS_pol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_pol.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_pol.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_pol.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_pol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_pol.Location = New System.Drawing.Point(85, 28)
        Me.txtBS_pol.MaxLength = 20
        Me.txtBS_pol.Name = "txtBS_pol"
        Me.txtBS_pol.ReadOnly = True
        Me.txtBS_pol.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_pol.TabIndex = 8
        Me.txtBS_pol.Text = "-"
        '
        'Label64
        '
        Me.Label64.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label64.Location = New System.Drawing.Point(3, 293)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(30, 13)
        Me.Label64.TabIndex = 16
        Me.Label64.Text = "ISSYI"
        '
        'Label65
        '
        Me.Label65.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label65.Location = New System.Drawing.Point(3, 317)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(32, 13)
        Me.Label65.TabIndex = 17
        Me.Label65.Text = "NPD:"
        '
        'Label58
        '
        Me.Label58.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label58.Location = New System.Drawing.Point(3, 389)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(76, 13)
        Me.Label58.TabIndex = 10
        Me.Label58.Text = "CarrierWidth:"
        '
        'txtBS_freq
        '
        Me.txtBS_freq.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBS_freq.BackColor = System.Drawing.SystemColors.Control
        Me.txtBS_freq.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBS_freq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBS_freq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBS_freq.Location = New System.Drawing.Point(85, 4)
        Me.txtBS_freq.MaxLength = 20
        Me.txtBS_freq.Name = "txtBS_freq"
        Me.txtBS_freq.ReadOnly = True
        Me.txtBS_freq.Size = New System.Drawing.Size(80, 15)
        Me.txtBS_freq.TabIndex = 3
        Me.txtBS_freq.Text = "-"
        '
        'cMIS
        '
        Me.cMIS.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cMIS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cMIS.Enabled = False
        Me.cMIS.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cMIS.FormattingEnabled = True
        Me.cMIS.Location = New System.Drawing.Point(85, 424)
        Me.cMIS.Name = "cMIS"
        Me.cMIS.Size = New System.Drawing.Size(75, 21)
        Me.cMIS.TabIndex = 34
        '
        'pBarPresent
        '
        Me.pBarPresent.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.pBarPresent.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.pBarPresent.BackColor = System.Drawing.Color.Transparent
        Me.pBarPresent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pBarPresent.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pBarPresent.Format = "-"
        Me.pBarPresent.Location = New System.Drawing.Point(2, 2)
        Me.pBarPresent.Margin = New System.Windows.Forms.Padding(2)
        Me.pBarPresent.MaxValue = 1.0R
        Me.pBarPresent.Name = "pBarPresent"
        Me.pBarPresent.PercentageBasedOn = pBar.Components.NeroBar.NeroBarPercentageCalculationModes.UseMaxValue
        Me.pBarPresent.PercentageShow = True
        Me.pBarPresent.Segment1Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarPresent.Segment2Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarPresent.Segment2StartThreshold = 1.0R
        Me.pBarPresent.Segment3Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarPresent.Segment3StartThreshold = 1.0R
        Me.pBarPresent.SegmentCount = pBar.Components.NeroBar.NeroBarSegments.Segments1
        Me.pBarPresent.Size = New System.Drawing.Size(126, 20)
        Me.pBarPresent.TabIndex = 18
        Me.pBarPresent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pBarLock
        '
        Me.pBarLock.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.pBarLock.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.pBarLock.BackColor = System.Drawing.Color.Transparent
        Me.pBarLock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pBarLock.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pBarLock.Format = "-"
        Me.pBarLock.Location = New System.Drawing.Point(2, 26)
        Me.pBarLock.Margin = New System.Windows.Forms.Padding(2)
        Me.pBarLock.MaxValue = 1.0R
        Me.pBarLock.Name = "pBarLock"
        Me.pBarLock.PercentageBasedOn = pBar.Components.NeroBar.NeroBarPercentageCalculationModes.UseMaxValue
        Me.pBarLock.PercentageShow = True
        Me.pBarLock.Segment1Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarLock.Segment2Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarLock.Segment2StartThreshold = 1.0R
        Me.pBarLock.Segment3Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarLock.Segment3StartThreshold = 1.0R
        Me.pBarLock.SegmentCount = pBar.Components.NeroBar.NeroBarSegments.Segments1
        Me.pBarLock.Size = New System.Drawing.Size(126, 20)
        Me.pBarLock.TabIndex = 19
        Me.pBarLock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'menuSignalAnalyzer
        '
        Me.menuSignalAnalyzer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlayToolStripMenuItem1, Me.PlayToolStripMenuItem2, Me.PlayToolStripMenuItem3, Me.PlayToolStripMenuItem4, Me.PlayToolStripMenuItem5, Me.TSGrabberToolStripMenuItem, Me.SetCWBISSKeyMenuItem, Me.ToolStripSeparator1, Me.AddToFavoritesListToolStripMenuItem, Me.CopyToClipboardToolStripMenuItem1, Me.ToolStripSeparator6, Me.PIDsManagementToolStripMenuItem})
        Me.menuSignalAnalyzer.Name = "menuSignalAnalyzer"
        Me.menuSignalAnalyzer.Size = New System.Drawing.Size(286, 236)
        '
        'PlayToolStripMenuItem1
        '
        Me.PlayToolStripMenuItem1.Image = My.Resources.Resources.player
        Me.PlayToolStripMenuItem1.Name = "PlayToolStripMenuItem1"
        Me.PlayToolStripMenuItem1.Size = New System.Drawing.Size(285, 22)
        Me.PlayToolStripMenuItem1.Text = "Player 1"
        '
        'PlayToolStripMenuItem2
        '
        Me.PlayToolStripMenuItem2.Image = My.Resources.Resources.player
        Me.PlayToolStripMenuItem2.Name = "PlayToolStripMenuItem2"
        Me.PlayToolStripMenuItem2.Size = New System.Drawing.Size(285, 22)
        Me.PlayToolStripMenuItem2.Text = "Player 2"
        '
        'PlayToolStripMenuItem3
        '
        Me.PlayToolStripMenuItem3.Image = My.Resources.Resources.player
        Me.PlayToolStripMenuItem3.Name = "PlayToolStripMenuItem3"
        Me.PlayToolStripMenuItem3.Size = New System.Drawing.Size(285, 22)
        Me.PlayToolStripMenuItem3.Text = "Player 3"
        '
        'PlayToolStripMenuItem4
        '
        Me.PlayToolStripMenuItem4.Image = My.Resources.Resources.player
        Me.PlayToolStripMenuItem4.Name = "PlayToolStripMenuItem4"
        Me.PlayToolStripMenuItem4.Size = New System.Drawing.Size(285, 22)
        Me.PlayToolStripMenuItem4.Text = "Player 4"
        '
        'PlayToolStripMenuItem5
        '
        Me.PlayToolStripMenuItem5.Image = My.Resources.Resources.player
        Me.PlayToolStripMenuItem5.Name = "PlayToolStripMenuItem5"
        Me.PlayToolStripMenuItem5.Size = New System.Drawing.Size(285, 22)
        Me.PlayToolStripMenuItem5.Text = "Player 5"
        '
        'TSGrabberToolStripMenuItem
        '
        Me.TSGrabberToolStripMenuItem.Image = CType(resources.GetObject("TSGrabberToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TSGrabberToolStripMenuItem.Name = "TSGrabberToolStripMenuItem"
        Me.TSGrabberToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.TSGrabberToolStripMenuItem.Text = "TS Grabber ..."
        '
        'SetCWBISSKeyMenuItem
        '
        Me.SetCWBISSKeyMenuItem.Image = CType(resources.GetObject("SetCWBISSKeyMenuItem.Image"), System.Drawing.Image)
        Me.SetCWBISSKeyMenuItem.Name = "SetCWBISSKeyMenuItem"
        Me.SetCWBISSKeyMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.SetCWBISSKeyMenuItem.Text = "Set CW/BISS Key (VLC/Internal Player) ..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(282, 6)
        '
        'AddToFavoritesListToolStripMenuItem
        '
        Me.AddToFavoritesListToolStripMenuItem.Image = CType(resources.GetObject("AddToFavoritesListToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddToFavoritesListToolStripMenuItem.Name = "AddToFavoritesListToolStripMenuItem"
        Me.AddToFavoritesListToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.AddToFavoritesListToolStripMenuItem.Text = "Add to favorites list"
        '
        'CopyToClipboardToolStripMenuItem1
        '
        Me.CopyToClipboardToolStripMenuItem1.Image = CType(resources.GetObject("CopyToClipboardToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.CopyToClipboardToolStripMenuItem1.Name = "CopyToClipboardToolStripMenuItem1"
        Me.CopyToClipboardToolStripMenuItem1.Size = New System.Drawing.Size(285, 22)
        Me.CopyToClipboardToolStripMenuItem1.Text = "Copy to clipboard"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(282, 6)
        '
        'PIDsManagementToolStripMenuItem
        '
        Me.PIDsManagementToolStripMenuItem.Image = CType(resources.GetObject("PIDsManagementToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PIDsManagementToolStripMenuItem.Name = "PIDsManagementToolStripMenuItem"
        Me.PIDsManagementToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.PIDsManagementToolStripMenuItem.Text = "PIDs Management"
        '
        'pBarQuality
        '
        Me.pBarQuality.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBarQuality.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.pBarQuality.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.pBarQuality.BackColor = System.Drawing.Color.Transparent
        Me.pBarQuality.DrawThresholds = False
        Me.pBarQuality.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pBarQuality.Format = "-"
        Me.pBarQuality.Location = New System.Drawing.Point(132, 26)
        Me.pBarQuality.Margin = New System.Windows.Forms.Padding(2)
        Me.pBarQuality.Name = "pBarQuality"
        Me.pBarQuality.PercentageBasedOn = pBar.Components.NeroBar.NeroBarPercentageCalculationModes.UseMaxValue
        Me.pBarQuality.PercentageShow = True
        Me.pBarQuality.Segment1Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.pBarQuality.Segment2Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarQuality.Segment2StartThreshold = 10.0R
        Me.pBarQuality.Segment3Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarQuality.Segment3StartThreshold = 50.0R
        Me.pBarQuality.Size = New System.Drawing.Size(249, 20)
        Me.pBarQuality.TabIndex = 13
        Me.pBarQuality.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabsAnalyzer
        '
        Me.tabsAnalyzer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabsAnalyzer.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tabsAnalyzer.Controls.Add(Me.tabBLScan)
        Me.tabsAnalyzer.Controls.Add(Me.tabSetCh)
        Me.tabsAnalyzer.Controls.Add(Me.tabSignalMon)
        Me.tabsAnalyzer.Controls.Add(Me.TabIQ)
        Me.tabsAnalyzer.Controls.Add(Me.tTSAnalyzer)
        Me.tabsAnalyzer.Controls.Add(Me.tabVideoPlayer)
        Me.tabsAnalyzer.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabsAnalyzer.HotTrack = True
        Me.tabsAnalyzer.ItemSize = New System.Drawing.Size(105, 22)
        Me.tabsAnalyzer.Location = New System.Drawing.Point(9, 57)
        Me.tabsAnalyzer.Name = "tabsAnalyzer"
        Me.tabsAnalyzer.Padding = New System.Drawing.Point(3, 3)
        Me.tabsAnalyzer.SelectedIndex = 0
        Me.tabsAnalyzer.Size = New System.Drawing.Size(578, 524)
        Me.tabsAnalyzer.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabsAnalyzer.TabIndex = 0
        '
        'tabBLScan
        '
        Me.tabBLScan.Controls.Add(Me.Button5)
        Me.tabBLScan.Controls.Add(Me.boxBlscan)
        Me.tabBLScan.Controls.Add(Me.boxAdvanced)
        Me.tabBLScan.Controls.Add(Me.lblLockTime)
        Me.tabBLScan.Controls.Add(Me.btnLockBLScan)
        Me.tabBLScan.Cursor = System.Windows.Forms.Cursors.Default
        Me.tabBLScan.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabBLScan.Location = New System.Drawing.Point(4, 26)
        Me.tabBLScan.Name = "tabBLScan"
        Me.tabBLScan.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBLScan.Size = New System.Drawing.Size(570, 494)
        Me.tabBLScan.TabIndex = 0
        Me.tabBLScan.Text = "BS Mode"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(29, 38)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(57, 27)
        Me.Button5.TabIndex = 23
        Me.Button5.Text = "Button5"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'boxBlscan
        '
        Me.boxBlscan.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.boxBlscan.Controls.Add(Me.Label69)
        Me.boxBlscan.Controls.Add(Me.cSearchMinSR)
        Me.boxBlscan.Controls.Add(Me.cSearchPol)
        Me.boxBlscan.Controls.Add(Me.Label68)
        Me.boxBlscan.Controls.Add(Me.Label71)
        Me.boxBlscan.Controls.Add(Me.nSearchRange)
        Me.boxBlscan.Controls.Add(Me.Label70)
        Me.boxBlscan.Controls.Add(Me.nSearchFreq)
        Me.boxBlscan.Location = New System.Drawing.Point(161, 97)
        Me.boxBlscan.Name = "boxBlscan"
        Me.boxBlscan.Size = New System.Drawing.Size(249, 120)
        Me.boxBlscan.TabIndex = 22
        '
        'boxAdvanced
        '
        Me.boxAdvanced.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.boxAdvanced.Controls.Add(Me.chkFindAutoPL)
        Me.boxAdvanced.Controls.Add(Me.cStd)
        Me.boxAdvanced.Controls.Add(Me.Label11)
        Me.boxAdvanced.Controls.Add(Me.Label10)
        Me.boxAdvanced.Controls.Add(Me.nPLCode)
        Me.boxAdvanced.Controls.Add(Me.cPLMode)
        Me.boxAdvanced.ForeColor = System.Drawing.Color.Red
        Me.boxAdvanced.Location = New System.Drawing.Point(170, 220)
        Me.boxAdvanced.Name = "boxAdvanced"
        Me.boxAdvanced.Size = New System.Drawing.Size(231, 111)
        Me.boxAdvanced.TabIndex = 21
        Me.boxAdvanced.TabStop = False
        Me.boxAdvanced.Text = "Advanced"
        '
        'chkFindAutoPL
        '
        Me.chkFindAutoPL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFindAutoPL.Location = New System.Drawing.Point(13, 77)
        Me.chkFindAutoPL.Name = "chkFindAutoPL"
        Me.chkFindAutoPL.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkFindAutoPL.Size = New System.Drawing.Size(207, 28)
        Me.chkFindAutoPL.TabIndex = 21
        Me.chkFindAutoPL.Text = "Auto-search of code"
        Me.chkFindAutoPL.UseVisualStyleBackColor = True
        '
        'cStd
        '
        Me.cStd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cStd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cStd.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cStd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cStd.FormattingEnabled = True
        Me.cStd.Items.AddRange(New Object() {"Auto", "DVB-S", "DVB-S2", "DirectTV", "Turbo", "DCII"})
        Me.cStd.Location = New System.Drawing.Point(97, 23)
        Me.cStd.Name = "cStd"
        Me.cStd.Size = New System.Drawing.Size(123, 21)
        Me.cStd.TabIndex = 19
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(10, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(57, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Standard:"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(10, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "PL Scrambling:"
        '
        'nPLCode
        '
        Me.nPLCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.nPLCode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nPLCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nPLCode.Location = New System.Drawing.Point(161, 50)
        Me.nPLCode.Maximum = New Decimal(New Integer() {262143, 0, 0, 0})
        Me.nPLCode.Name = "nPLCode"
        Me.nPLCode.Size = New System.Drawing.Size(59, 22)
        Me.nPLCode.TabIndex = 14
        Me.nPLCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nPLCode.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cPLMode
        '
        Me.cPLMode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cPLMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cPLMode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cPLMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cPLMode.FormattingEnabled = True
        Me.cPLMode.Items.AddRange(New Object() {"Root", "Gold", "Off"})
        Me.cPLMode.Location = New System.Drawing.Point(97, 50)
        Me.cPLMode.Name = "cPLMode"
        Me.cPLMode.Size = New System.Drawing.Size(58, 21)
        Me.cPLMode.TabIndex = 15
        '
        'btnLockBLScan
        '
        Me.btnLockBLScan.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnLockBLScan.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLockBLScan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLockBLScan.Image = CType(resources.GetObject("btnLockBLScan.Image"), System.Drawing.Image)
        Me.btnLockBLScan.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLockBLScan.Location = New System.Drawing.Point(170, 366)
        Me.btnLockBLScan.Name = "btnLockBLScan"
        Me.btnLockBLScan.Size = New System.Drawing.Size(231, 32)
        Me.btnLockBLScan.TabIndex = 3
        Me.btnLockBLScan.Text = "Search Carrier"
        Me.btnLockBLScan.UseVisualStyleBackColor = True
        '
        'tabSetCh
        '
        Me.tabSetCh.Controls.Add(Me.btnDT_SetPLS)
        Me.tabSetCh.Controls.Add(Me.lblLockTimeDT)
        Me.tabSetCh.Controls.Add(Me.nDT_PLSCode)
        Me.tabSetCh.Controls.Add(Me.Label13)
        Me.tabSetCh.Controls.Add(Me.cDT_PLSMode)
        Me.tabSetCh.Controls.Add(Me.Label9)
        Me.tabSetCh.Controls.Add(Me.cTuneInversion)
        Me.tabSetCh.Controls.Add(Me.Label8)
        Me.tabSetCh.Controls.Add(Me.cTuneRollOff)
        Me.tabSetCh.Controls.Add(Me.Label6)
        Me.tabSetCh.Controls.Add(Me.Label7)
        Me.tabSetCh.Controls.Add(Me.cTunePilot)
        Me.tabSetCh.Controls.Add(Me.cTuneFEC)
        Me.tabSetCh.Controls.Add(Me.Label5)
        Me.tabSetCh.Controls.Add(Me.Label4)
        Me.tabSetCh.Controls.Add(Me.Label3)
        Me.tabSetCh.Controls.Add(Me.Label2)
        Me.tabSetCh.Controls.Add(Me.cTuneMod)
        Me.tabSetCh.Controls.Add(Me.cTunePol)
        Me.tabSetCh.Controls.Add(Me.nTuneSR)
        Me.tabSetCh.Controls.Add(Me.nTuneFreq)
        Me.tabSetCh.Controls.Add(Me.btnAddToFav)
        Me.tabSetCh.Controls.Add(Me.btnSetCh)
        Me.tabSetCh.Cursor = System.Windows.Forms.Cursors.Default
        Me.tabSetCh.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabSetCh.Location = New System.Drawing.Point(4, 26)
        Me.tabSetCh.Name = "tabSetCh"
        Me.tabSetCh.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSetCh.Size = New System.Drawing.Size(512, 430)
        Me.tabSetCh.TabIndex = 1
        Me.tabSetCh.Text = "DT Mode"
        '
        'btnDT_SetPLS
        '
        Me.btnDT_SetPLS.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDT_SetPLS.Location = New System.Drawing.Point(430, 239)
        Me.btnDT_SetPLS.Name = "btnDT_SetPLS"
        Me.btnDT_SetPLS.Size = New System.Drawing.Size(46, 23)
        Me.btnDT_SetPLS.TabIndex = 24
        Me.btnDT_SetPLS.Text = "Set"
        Me.btnDT_SetPLS.UseVisualStyleBackColor = True
        '
        'lblLockTimeDT
        '
        Me.lblLockTimeDT.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLockTimeDT.AutoEllipsis = True
        Me.lblLockTimeDT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLockTimeDT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLockTimeDT.Location = New System.Drawing.Point(130, 270)
        Me.lblLockTimeDT.Name = "lblLockTimeDT"
        Me.lblLockTimeDT.Size = New System.Drawing.Size(230, 23)
        Me.lblLockTimeDT.TabIndex = 18
        Me.lblLockTimeDT.Text = "-"
        Me.lblLockTimeDT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nDT_PLSCode
        '
        Me.nDT_PLSCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.nDT_PLSCode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nDT_PLSCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nDT_PLSCode.Location = New System.Drawing.Point(365, 240)
        Me.nDT_PLSCode.Maximum = New Decimal(New Integer() {262143, 0, 0, 0})
        Me.nDT_PLSCode.Name = "nDT_PLSCode"
        Me.nDT_PLSCode.Size = New System.Drawing.Size(59, 22)
        Me.nDT_PLSCode.TabIndex = 14
        Me.nDT_PLSCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nDT_PLSCode.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(127, 243)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(81, 13)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "PL Scrambling:"
        '
        'cDT_PLSMode
        '
        Me.cDT_PLSMode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cDT_PLSMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cDT_PLSMode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cDT_PLSMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cDT_PLSMode.FormattingEnabled = True
        Me.cDT_PLSMode.Items.AddRange(New Object() {"Root", "Gold", "Off"})
        Me.cDT_PLSMode.Location = New System.Drawing.Point(241, 240)
        Me.cDT_PLSMode.Name = "cDT_PLSMode"
        Me.cDT_PLSMode.Size = New System.Drawing.Size(119, 21)
        Me.cDT_PLSMode.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(127, 220)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Inversion:"
        '
        'cTuneInversion
        '
        Me.cTuneInversion.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cTuneInversion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cTuneInversion.FormattingEnabled = True
        Me.cTuneInversion.Items.AddRange(New Object() {"Auto", "OFF", "ON"})
        Me.cTuneInversion.Location = New System.Drawing.Point(241, 219)
        Me.cTuneInversion.Name = "cTuneInversion"
        Me.cTuneInversion.Size = New System.Drawing.Size(119, 21)
        Me.cTuneInversion.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(127, 199)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "RollOff:"
        '
        'cTuneRollOff
        '
        Me.cTuneRollOff.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cTuneRollOff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cTuneRollOff.FormattingEnabled = True
        Me.cTuneRollOff.Items.AddRange(New Object() {"Auto", "0.35", "0.25", "0.20", "0.15", "0.10", "0.05"})
        Me.cTuneRollOff.Location = New System.Drawing.Point(241, 198)
        Me.cTuneRollOff.Name = "cTuneRollOff"
        Me.cTuneRollOff.Size = New System.Drawing.Size(119, 21)
        Me.cTuneRollOff.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(127, 178)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Pilot:"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(127, 157)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "FEC:"
        '
        'cTunePilot
        '
        Me.cTunePilot.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cTunePilot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cTunePilot.FormattingEnabled = True
        Me.cTunePilot.Items.AddRange(New Object() {"Auto", "OFF", "ON"})
        Me.cTunePilot.Location = New System.Drawing.Point(241, 177)
        Me.cTunePilot.Name = "cTunePilot"
        Me.cTunePilot.Size = New System.Drawing.Size(119, 21)
        Me.cTunePilot.TabIndex = 10
        '
        'cTuneFEC
        '
        Me.cTuneFEC.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cTuneFEC.AutoCompleteCustomSource.AddRange(New String() {"Auto", "1/2", "2/3", "3/4", "4/5", "5/6", "6/7", "7/8", "8/9", "9/10"})
        Me.cTuneFEC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cTuneFEC.FormattingEnabled = True
        Me.cTuneFEC.Items.AddRange(New Object() {"Auto", "1/2", "2/3", "3/4", "4/5", "5/6", "6/7", "7/8", "8/9", "9/10", "1/4", "1/3", "2/5", "3/5", "5/9", "7/9", "8/15", "11/15", "13/18", "9/20", "11/20", "23/36", "25/36", "13/45", "26/45", "28/45", "32/45", "77/90"})
        Me.cTuneFEC.Location = New System.Drawing.Point(241, 156)
        Me.cTuneFEC.Name = "cTuneFEC"
        Me.cTuneFEC.Size = New System.Drawing.Size(119, 21)
        Me.cTuneFEC.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(127, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Modulation:"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(127, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Polarization:"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(127, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Symbol Rate (KS/s):"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(127, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Frequency (kHz):"
        '
        'cTuneMod
        '
        Me.cTuneMod.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cTuneMod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cTuneMod.FormattingEnabled = True
        Me.cTuneMod.Items.AddRange(New Object() {"Auto", "QPSK", "8PSK", "16APSK", "32APSK", "QPSK-S2", "Turbo QPSK", "Turbo 8PSK", "Turbo 16QAM/16PSK_T", "DirectTV DSS", "BPSK", "Offset QPSK", "Digicipher II Combo", "Digicipher II Split(I)", "Digicipher II Split(Q)", "Digicipher II Offset QPSK", "8-Level Vestigial Sideband", "16-Level Vestigial Sideband", "16QAM", "32QAM", "64QAM", "128QAM", "256QAM", "512QAM (DVB-C2)", "1024QAM (DVB-C2)", "4096QAM (DVB-C2)", "VL-SNR (DVB-S2X)", "64APSK (DVB-S2X)", "128APSK (DVB-S2X)", "256APSK (DVB-S2X", "8PSK_L (DVB-S2X)", "16APSK_L (DVB-S2X)", "32APSK_L (DVB-S2X)", "64APSK_L (DVB-S2X)", "256APSK_L (DVB-S2X)", "1024APSK (DVB-S2X)"})
        Me.cTuneMod.Location = New System.Drawing.Point(241, 135)
        Me.cTuneMod.Name = "cTuneMod"
        Me.cTuneMod.Size = New System.Drawing.Size(119, 21)
        Me.cTuneMod.TabIndex = 3
        '
        'cTunePol
        '
        Me.cTunePol.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cTunePol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cTunePol.FormattingEnabled = True
        Me.cTunePol.Items.AddRange(New Object() {"H/L", "V/R", "CIR_L", "CIR_R"})
        Me.cTunePol.Location = New System.Drawing.Point(241, 114)
        Me.cTunePol.Name = "cTunePol"
        Me.cTunePol.Size = New System.Drawing.Size(119, 21)
        Me.cTunePol.TabIndex = 2
        '
        'nTuneSR
        '
        Me.nTuneSR.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.nTuneSR.Location = New System.Drawing.Point(241, 92)
        Me.nTuneSR.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.nTuneSR.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nTuneSR.Name = "nTuneSR"
        Me.nTuneSR.Size = New System.Drawing.Size(119, 22)
        Me.nTuneSR.TabIndex = 1
        Me.nTuneSR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nTuneSR.Value = New Decimal(New Integer() {27500, 0, 0, 0})
        '
        'nTuneFreq
        '
        Me.nTuneFreq.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.nTuneFreq.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nTuneFreq.Location = New System.Drawing.Point(241, 70)
        Me.nTuneFreq.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nTuneFreq.Name = "nTuneFreq"
        Me.nTuneFreq.Size = New System.Drawing.Size(119, 22)
        Me.nTuneFreq.TabIndex = 0
        Me.nTuneFreq.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nTuneFreq.Value = New Decimal(New Integer() {10750000, 0, 0, 0})
        '
        'btnAddToFav
        '
        Me.btnAddToFav.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAddToFav.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnAddToFav.FlatAppearance.CheckedBackColor = System.Drawing.Color.CornflowerBlue
        Me.btnAddToFav.FlatAppearance.MouseDownBackColor = System.Drawing.Color.CornflowerBlue
        Me.btnAddToFav.FlatAppearance.MouseOverBackColor = System.Drawing.Color.CornflowerBlue
        Me.btnAddToFav.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddToFav.Image = CType(resources.GetObject("btnAddToFav.Image"), System.Drawing.Image)
        Me.btnAddToFav.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddToFav.Location = New System.Drawing.Point(130, 328)
        Me.btnAddToFav.Name = "btnAddToFav"
        Me.btnAddToFav.Size = New System.Drawing.Size(230, 32)
        Me.btnAddToFav.TabIndex = 17
        Me.btnAddToFav.Text = "Add to favorites"
        Me.btnAddToFav.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnAddToFav, "Add TP to Favorite list (forzed)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "* With this option,"& _ 
                " you can add a transponder to the favorite list without need a TP lock." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnAddToFav.UseVisualStyleBackColor = True
        '
        'btnSetCh
        '
        Me.btnSetCh.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSetCh.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetCh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSetCh.Image = CType(resources.GetObject("btnSetCh.Image"), System.Drawing.Image)
        Me.btnSetCh.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSetCh.Location = New System.Drawing.Point(130, 296)
        Me.btnSetCh.Name = "btnSetCh"
        Me.btnSetCh.Size = New System.Drawing.Size(230, 32)
        Me.btnSetCh.TabIndex = 8
        Me.btnSetCh.Text = "Lock Transponder"
        Me.btnSetCh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSetCh.UseVisualStyleBackColor = True
        '
        'tabSignalMon
        '
        Me.tabSignalMon.Controls.Add(Me.SignalMonGraph)
        Me.tabSignalMon.Cursor = System.Windows.Forms.Cursors.Default
        Me.tabSignalMon.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabSignalMon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabSignalMon.Location = New System.Drawing.Point(4, 26)
        Me.tabSignalMon.Name = "tabSignalMon"
        Me.tabSignalMon.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSignalMon.Size = New System.Drawing.Size(512, 430)
        Me.tabSignalMon.TabIndex = 3
        Me.tabSignalMon.Text = "Signal Mon."
        '
        'SignalMonGraph
        '
        Me.SignalMonGraph.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SignalMonGraph.Cursor = System.Windows.Forms.Cursors.Cross
        Me.SignalMonGraph.EditButtons = System.Windows.Forms.MouseButtons.None
        Me.SignalMonGraph.IsEnableHPan = False
        Me.SignalMonGraph.IsEnableHZoom = False
        Me.SignalMonGraph.IsEnableSelection = True
        Me.SignalMonGraph.IsEnableVPan = False
        Me.SignalMonGraph.IsPrintFillPage = False
        Me.SignalMonGraph.IsShowPointValues = True
        Me.SignalMonGraph.Location = New System.Drawing.Point(-1, -1)
        Me.SignalMonGraph.Name = "SignalMonGraph"
        Me.SignalMonGraph.ScrollGrace = 0.0R
        Me.SignalMonGraph.ScrollMaxX = 0.0R
        Me.SignalMonGraph.ScrollMaxY = 0.0R
        Me.SignalMonGraph.ScrollMaxY2 = 0.0R
        Me.SignalMonGraph.ScrollMinX = 0.0R
        Me.SignalMonGraph.ScrollMinY = 0.0R
        Me.SignalMonGraph.ScrollMinY2 = 0.0R
        Me.SignalMonGraph.SelectButtons = System.Windows.Forms.MouseButtons.Middle
        Me.SignalMonGraph.SelectModifierKeys = System.Windows.Forms.Keys.None
        Me.SignalMonGraph.Size = New System.Drawing.Size(513, 426)
        Me.SignalMonGraph.TabIndex = 13
        Me.SignalMonGraph.UseExtendedPrintDialog = True
        '
        'TabIQ
        '
        Me.TabIQ.Controls.Add(Me.Button4)
        Me.TabIQ.Controls.Add(Me.Button3)
        Me.TabIQ.Controls.Add(Me.Button2)
        Me.TabIQ.Controls.Add(Me.Button1)
        Me.TabIQ.Controls.Add(Me.IQGraph)
        Me.TabIQ.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabIQ.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabIQ.Location = New System.Drawing.Point(4, 26)
        Me.TabIQ.Name = "TabIQ"
        Me.TabIQ.Padding = New System.Windows.Forms.Padding(3)
        Me.TabIQ.Size = New System.Drawing.Size(512, 430)
        Me.TabIQ.TabIndex = 4
        Me.TabIQ.Text = "IQ"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(307, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(109, 23)
        Me.Button4.TabIndex = 16
        Me.Button4.Text = "Read 8PSK!"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(192, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(109, 23)
        Me.Button3.TabIndex = 15
        Me.Button3.Text = "Dump!"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(77, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(109, 23)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Read!"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(6, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(65, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Clear"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'IQGraph
        '
        Me.IQGraph.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IQGraph.Cursor = System.Windows.Forms.Cursors.Cross
        Me.IQGraph.EditButtons = System.Windows.Forms.MouseButtons.None
        Me.IQGraph.IsEnableHPan = False
        Me.IQGraph.IsEnableHZoom = False
        Me.IQGraph.IsEnableSelection = True
        Me.IQGraph.IsEnableVPan = False
        Me.IQGraph.IsEnableVZoom = False
        Me.IQGraph.IsShowContextMenu = False
        Me.IQGraph.IsShowPointValues = True
        Me.IQGraph.Location = New System.Drawing.Point(0, 27)
        Me.IQGraph.Name = "IQGraph"
        Me.IQGraph.ScrollGrace = 0.0R
        Me.IQGraph.ScrollMaxX = 0.0R
        Me.IQGraph.ScrollMaxY = 0.0R
        Me.IQGraph.ScrollMaxY2 = 0.0R
        Me.IQGraph.ScrollMinX = 0.0R
        Me.IQGraph.ScrollMinY = 0.0R
        Me.IQGraph.ScrollMinY2 = 0.0R
        Me.IQGraph.SelectButtons = System.Windows.Forms.MouseButtons.Middle
        Me.IQGraph.SelectModifierKeys = System.Windows.Forms.Keys.None
        Me.IQGraph.Size = New System.Drawing.Size(512, 397)
        Me.IQGraph.TabIndex = 12
        Me.IQGraph.UseExtendedPrintDialog = True
        '
        'tTSAnalyzer
        '
        Me.tTSAnalyzer.Controls.Add(Me.table_ts)
        Me.tTSAnalyzer.Controls.Add(Me.tree_ts)
        Me.tTSAnalyzer.Cursor = System.Windows.Forms.Cursors.Default
        Me.tTSAnalyzer.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tTSAnalyzer.Location = New System.Drawing.Point(4, 26)
        Me.tTSAnalyzer.Name = "tTSAnalyzer"
        Me.tTSAnalyzer.Padding = New System.Windows.Forms.Padding(3)
        Me.tTSAnalyzer.Size = New System.Drawing.Size(512, 430)
        Me.tTSAnalyzer.TabIndex = 5
        Me.tTSAnalyzer.Text = "TSA ( - )"
        '
        'table_ts
        '
        Me.table_ts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.table_ts.ColumnCount = 5
        Me.table_ts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.table_ts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.table_ts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.table_ts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.table_ts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.table_ts.Controls.Add(Me.lbl_pmt, 0, 0)
        Me.table_ts.Controls.Add(Me.lbl_pat, 0, 0)
        Me.table_ts.Controls.Add(Me.lbl_cat, 3, 0)
        Me.table_ts.Controls.Add(Me.lbl_nit, 4, 0)
        Me.table_ts.Controls.Add(Me.lbl_sdt, 2, 0)
        Me.table_ts.Location = New System.Drawing.Point(0, 412)
        Me.table_ts.Name = "table_ts"
        Me.table_ts.RowCount = 1
        Me.table_ts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.table_ts.Size = New System.Drawing.Size(508, 14)
        Me.table_ts.TabIndex = 0
        '
        'lbl_pmt
        '
        Me.lbl_pmt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_pmt.AutoEllipsis = True
        Me.lbl_pmt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_pmt.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pmt.Location = New System.Drawing.Point(104, 0)
        Me.lbl_pmt.Name = "lbl_pmt"
        Me.lbl_pmt.Size = New System.Drawing.Size(95, 14)
        Me.lbl_pmt.TabIndex = 4
        Me.lbl_pmt.Text = "PMT (0)"
        Me.lbl_pmt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_pat
        '
        Me.lbl_pat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_pat.AutoEllipsis = True
        Me.lbl_pat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_pat.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pat.Location = New System.Drawing.Point(3, 0)
        Me.lbl_pat.Name = "lbl_pat"
        Me.lbl_pat.Size = New System.Drawing.Size(95, 14)
        Me.lbl_pat.TabIndex = 1
        Me.lbl_pat.Text = "PAT (0)"
        Me.lbl_pat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_cat
        '
        Me.lbl_cat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_cat.AutoEllipsis = True
        Me.lbl_cat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_cat.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_cat.Location = New System.Drawing.Point(306, 0)
        Me.lbl_cat.Name = "lbl_cat"
        Me.lbl_cat.Size = New System.Drawing.Size(95, 14)
        Me.lbl_cat.TabIndex = 2
        Me.lbl_cat.Text = "CAT (0)"
        Me.lbl_cat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_nit
        '
        Me.lbl_nit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_nit.AutoEllipsis = True
        Me.lbl_nit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_nit.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_nit.Location = New System.Drawing.Point(407, 0)
        Me.lbl_nit.Name = "lbl_nit"
        Me.lbl_nit.Size = New System.Drawing.Size(98, 14)
        Me.lbl_nit.TabIndex = 0
        Me.lbl_nit.Text = "NIT (0)"
        Me.lbl_nit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_sdt
        '
        Me.lbl_sdt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_sdt.AutoEllipsis = True
        Me.lbl_sdt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_sdt.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_sdt.Location = New System.Drawing.Point(205, 0)
        Me.lbl_sdt.Name = "lbl_sdt"
        Me.lbl_sdt.Size = New System.Drawing.Size(95, 14)
        Me.lbl_sdt.TabIndex = 3
        Me.lbl_sdt.Text = "SDT (0)"
        Me.lbl_sdt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tree_ts
        '
        Me.tree_ts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tree_ts.BackColor = System.Drawing.SystemColors.Info
        Me.tree_ts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tree_ts.ContextMenuStrip = Me.popup_TSAnalyzer
        Me.tree_ts.HideSelection = False
        Me.tree_ts.ImageIndex = 5
        Me.tree_ts.ImageList = Me.img_tsanalyzer
        Me.tree_ts.ItemHeight = 18
        Me.tree_ts.Location = New System.Drawing.Point(3, 0)
        Me.tree_ts.Name = "tree_ts"
        Me.tree_ts.SelectedImageIndex = 6
        Me.tree_ts.Size = New System.Drawing.Size(509, 409)
        Me.tree_ts.TabIndex = 0
        '
        'popup_TSAnalyzer
        '
        Me.popup_TSAnalyzer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlayAVToolStripMenuItem, Me.SetBISSDCWKeyToolStripMenuItem, Me.ToolStripSeparator8, Me.ReScanTSToolStripMenuItem, Me.ToolStripSeparator2, Me.CopyToClipboardToolStripMenuItem, Me.CopyRootItemsToClipboardToolStripMenuItem, Me.CopyWithVDRFormatToolStripMenuItem, Me.ToolStripSeparator3, Me.JustStreamThisServiceToolStripMenuItem, Me.StreamAlldefaultToolStripMenuItem, Me.PIDsManagamentToolStripMenuItem, Me.ToolStripSeparator5, Me.OpenTSFileToolStripMenuItem, Me.SendToTSGrabberPIDRecorderToolStripMenuItem, Me.ToolStripSeparator4, Me.TSASettingsToolStripMenuItem})
        Me.popup_TSAnalyzer.Name = "popup_TSAnalyzer"
        Me.popup_TSAnalyzer.Size = New System.Drawing.Size(286, 298)
        '
        'PlayAVToolStripMenuItem
        '
        Me.PlayAVToolStripMenuItem.Image = My.Resources.Resources.play_alt
        Me.PlayAVToolStripMenuItem.Name = "PlayAVToolStripMenuItem"
        Me.PlayAVToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.PlayAVToolStripMenuItem.Text = "Play A/V"
        '
        'SetBISSDCWKeyToolStripMenuItem
        '
        Me.SetBISSDCWKeyToolStripMenuItem.Image = CType(resources.GetObject("SetBISSDCWKeyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SetBISSDCWKeyToolStripMenuItem.Name = "SetBISSDCWKeyToolStripMenuItem"
        Me.SetBISSDCWKeyToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.SetBISSDCWKeyToolStripMenuItem.Text = "Set CW/BISS Key (VLC/Internal Player) ..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(282, 6)
        '
        'ReScanTSToolStripMenuItem
        '
        Me.ReScanTSToolStripMenuItem.Image = CType(resources.GetObject("ReScanTSToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReScanTSToolStripMenuItem.Name = "ReScanTSToolStripMenuItem"
        Me.ReScanTSToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.ReScanTSToolStripMenuItem.Text = "Re-Scan TS"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(282, 6)
        '
        'CopyToClipboardToolStripMenuItem
        '
        Me.CopyToClipboardToolStripMenuItem.Image = CType(resources.GetObject("CopyToClipboardToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToClipboardToolStripMenuItem.Name = "CopyToClipboardToolStripMenuItem"
        Me.CopyToClipboardToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.CopyToClipboardToolStripMenuItem.Text = "Copy item to clipboard"
        '
        'CopyRootItemsToClipboardToolStripMenuItem
        '
        Me.CopyRootItemsToClipboardToolStripMenuItem.Image = CType(resources.GetObject("CopyRootItemsToClipboardToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyRootItemsToClipboardToolStripMenuItem.Name = "CopyRootItemsToClipboardToolStripMenuItem"
        Me.CopyRootItemsToClipboardToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.CopyRootItemsToClipboardToolStripMenuItem.Text = "Copy visible sub tree to clipboard"
        '
        'CopyWithVDRFormatToolStripMenuItem
        '
        Me.CopyWithVDRFormatToolStripMenuItem.Name = "CopyWithVDRFormatToolStripMenuItem"
        Me.CopyWithVDRFormatToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.CopyWithVDRFormatToolStripMenuItem.Text = "Copy with VDR format"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(282, 6)
        '
        'JustStreamThisServiceToolStripMenuItem
        '
        Me.JustStreamThisServiceToolStripMenuItem.Image = CType(resources.GetObject("JustStreamThisServiceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.JustStreamThisServiceToolStripMenuItem.Name = "JustStreamThisServiceToolStripMenuItem"
        Me.JustStreamThisServiceToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.JustStreamThisServiceToolStripMenuItem.Text = "Add this service to PID filter"
        '
        'StreamAlldefaultToolStripMenuItem
        '
        Me.StreamAlldefaultToolStripMenuItem.Enabled = False
        Me.StreamAlldefaultToolStripMenuItem.Image = CType(resources.GetObject("StreamAlldefaultToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StreamAlldefaultToolStripMenuItem.Name = "StreamAlldefaultToolStripMenuItem"
        Me.StreamAlldefaultToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.StreamAlldefaultToolStripMenuItem.Text = "Reset filter"
        '
        'PIDsManagamentToolStripMenuItem
        '
        Me.PIDsManagamentToolStripMenuItem.Image = CType(resources.GetObject("PIDsManagamentToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PIDsManagamentToolStripMenuItem.Name = "PIDsManagamentToolStripMenuItem"
        Me.PIDsManagamentToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.PIDsManagamentToolStripMenuItem.Text = "PIDs Managament ..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(282, 6)
        '
        'OpenTSFileToolStripMenuItem
        '
        Me.OpenTSFileToolStripMenuItem.Image = My.Resources.Resources.folder
        Me.OpenTSFileToolStripMenuItem.Name = "OpenTSFileToolStripMenuItem"
        Me.OpenTSFileToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.OpenTSFileToolStripMenuItem.Text = "Open TS file ..."
        '
        'SendToTSGrabberPIDRecorderToolStripMenuItem
        '
        Me.SendToTSGrabberPIDRecorderToolStripMenuItem.Image = CType(resources.GetObject("SendToTSGrabberPIDRecorderToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SendToTSGrabberPIDRecorderToolStripMenuItem.Name = "SendToTSGrabberPIDRecorderToolStripMenuItem"
        Me.SendToTSGrabberPIDRecorderToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.SendToTSGrabberPIDRecorderToolStripMenuItem.Text = "Send to TSGrabber (PID Recorder) ..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(282, 6)
        '
        'TSASettingsToolStripMenuItem
        '
        Me.TSASettingsToolStripMenuItem.Image = My.Resources.Resources.tools_16
        Me.TSASettingsToolStripMenuItem.Name = "TSASettingsToolStripMenuItem"
        Me.TSASettingsToolStripMenuItem.Size = New System.Drawing.Size(285, 22)
        Me.TSASettingsToolStripMenuItem.Text = "TSA Settings ..."
        '
        'img_tsanalyzer
        '
        Me.img_tsanalyzer.ImageStream = CType(resources.GetObject("img_tsanalyzer.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img_tsanalyzer.TransparentColor = System.Drawing.Color.Transparent
        Me.img_tsanalyzer.Images.SetKeyName(0, "table.png")
        Me.img_tsanalyzer.Images.SetKeyName(1, "lock.png")
        Me.img_tsanalyzer.Images.SetKeyName(2, "list_star.png")
        Me.img_tsanalyzer.Images.SetKeyName(3, "satellite.png")
        Me.img_tsanalyzer.Images.SetKeyName(4, "tv.png")
        Me.img_tsanalyzer.Images.SetKeyName(5, "circle_grey_16_ns.png")
        Me.img_tsanalyzer.Images.SetKeyName(6, "circle_yellow_16_ns.png")
        Me.img_tsanalyzer.Images.SetKeyName(7, "document_binary.png")
        Me.img_tsanalyzer.Images.SetKeyName(8, "clock.png")
        Me.img_tsanalyzer.Images.SetKeyName(9, "gnome_audio_volume_low.png")
        Me.img_tsanalyzer.Images.SetKeyName(10, "video_pic.png")
        Me.img_tsanalyzer.Images.SetKeyName(11, "private.png")
        Me.img_tsanalyzer.Images.SetKeyName(12, "bug.png")
        Me.img_tsanalyzer.Images.SetKeyName(13, "tv_okok.png")
        Me.img_tsanalyzer.Images.SetKeyName(14, "play_music.png")
        Me.img_tsanalyzer.Images.SetKeyName(15, "pmt.png")
        Me.img_tsanalyzer.Images.SetKeyName(16, "folder_open_16.png")
        '
        'tabVideoPlayer
        '
        Me.tabVideoPlayer.BackColor = System.Drawing.Color.Black
        Me.tabVideoPlayer.Controls.Add(Me.pnlVideo)
        Me.tabVideoPlayer.Controls.Add(Me.lblVideoInfo)
        Me.tabVideoPlayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.tabVideoPlayer.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabVideoPlayer.Location = New System.Drawing.Point(4, 26)
        Me.tabVideoPlayer.Name = "tabVideoPlayer"
        Me.tabVideoPlayer.Padding = New System.Windows.Forms.Padding(3)
        Me.tabVideoPlayer.Size = New System.Drawing.Size(512, 430)
        Me.tabVideoPlayer.TabIndex = 6
        Me.tabVideoPlayer.Text = "AV Player"
        '
        'pnlVideo
        '
        Me.pnlVideo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVideo.BackColor = System.Drawing.Color.Black
        Me.pnlVideo.Controls.Add(Me.pnlOverVideo)
        Me.pnlVideo.Location = New System.Drawing.Point(0, 0)
        Me.pnlVideo.Name = "pnlVideo"
        Me.pnlVideo.Size = New System.Drawing.Size(512, 400)
        Me.pnlVideo.TabIndex = 1
        '
        'pnlOverVideo
        '
        Me.pnlOverVideo.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlOverVideo.ContextMenuStrip = Me.popup_VideoPlayer
        Me.pnlOverVideo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOverVideo.Location = New System.Drawing.Point(0, 0)
        Me.pnlOverVideo.Name = "pnlOverVideo"
        Me.pnlOverVideo.Size = New System.Drawing.Size(512, 400)
        Me.pnlOverVideo.TabIndex = 0
        '
        'popup_VideoPlayer
        '
        Me.popup_VideoPlayer.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.popup_VideoPlayer.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.popup_VideoPlayer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FullScreenToolStripMenuItem, Me.FloatingWindowToolStripMenuItem, Me.ToolStripSeparator7, Me.TakeScreenshotToolStripMenuItem, Me.ToolStripSeparator9, Me.StopVideoToolStripMenuItem, Me.PlayVideoToolStripMenuItem, Me.PauseToolStripMenuItem, Me.ReloadToolStripMenuItem, Me.StartStreamToolStripMenuItem, Me.DirectMemoryStreamToolStripMenuItem})
        Me.popup_VideoPlayer.Name = "popup_VideoPlayer"
        Me.popup_VideoPlayer.Size = New System.Drawing.Size(240, 250)
        '
        'FullScreenToolStripMenuItem
        '
        Me.FullScreenToolStripMenuItem.Image = My.Resources.Resources.fullscreen_32
        Me.FullScreenToolStripMenuItem.Name = "FullScreenToolStripMenuItem"
        Me.FullScreenToolStripMenuItem.Size = New System.Drawing.Size(239, 26)
        Me.FullScreenToolStripMenuItem.Text = "Full Screen"
        '
        'FloatingWindowToolStripMenuItem
        '
        Me.FloatingWindowToolStripMenuItem.Image = My.Resources.Resources.window
        Me.FloatingWindowToolStripMenuItem.Name = "FloatingWindowToolStripMenuItem"
        Me.FloatingWindowToolStripMenuItem.Size = New System.Drawing.Size(239, 26)
        Me.FloatingWindowToolStripMenuItem.Text = "Floating Window"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(236, 6)
        '
        'TakeScreenshotToolStripMenuItem
        '
        Me.TakeScreenshotToolStripMenuItem.Image = My.Resources.Resources.camera
        Me.TakeScreenshotToolStripMenuItem.Name = "TakeScreenshotToolStripMenuItem"
        Me.TakeScreenshotToolStripMenuItem.Size = New System.Drawing.Size(239, 26)
        Me.TakeScreenshotToolStripMenuItem.Text = "Take snapshot"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(236, 6)
        '
        'StopVideoToolStripMenuItem
        '
        Me.StopVideoToolStripMenuItem.Image = My.Resources.Resources.stop1normalred1
        Me.StopVideoToolStripMenuItem.Name = "StopVideoToolStripMenuItem"
        Me.StopVideoToolStripMenuItem.Size = New System.Drawing.Size(239, 26)
        Me.StopVideoToolStripMenuItem.Text = "Stop"
        '
        'PlayVideoToolStripMenuItem
        '
        Me.PlayVideoToolStripMenuItem.Image = My.Resources.Resources.play1hot1
        Me.PlayVideoToolStripMenuItem.Name = "PlayVideoToolStripMenuItem"
        Me.PlayVideoToolStripMenuItem.Size = New System.Drawing.Size(239, 26)
        Me.PlayVideoToolStripMenuItem.Text = "Play"
        '
        'PauseToolStripMenuItem
        '
        Me.PauseToolStripMenuItem.Image = My.Resources.Resources.pausehot1
        Me.PauseToolStripMenuItem.Name = "PauseToolStripMenuItem"
        Me.PauseToolStripMenuItem.Size = New System.Drawing.Size(239, 26)
        Me.PauseToolStripMenuItem.Text = "Pause"
        '
        'ReloadToolStripMenuItem
        '
        Me.ReloadToolStripMenuItem.Image = My.Resources.Resources.view_refresh
        Me.ReloadToolStripMenuItem.Name = "ReloadToolStripMenuItem"
        Me.ReloadToolStripMenuItem.Size = New System.Drawing.Size(239, 26)
        Me.ReloadToolStripMenuItem.Text = "Reload"
        '
        'StartStreamToolStripMenuItem
        '
        Me.StartStreamToolStripMenuItem.Name = "StartStreamToolStripMenuItem"
        Me.StartStreamToolStripMenuItem.Size = New System.Drawing.Size(239, 26)
        Me.StartStreamToolStripMenuItem.Text = "Start stream"
        Me.StartStreamToolStripMenuItem.Visible = False
        '
        'DirectMemoryStreamToolStripMenuItem
        '
        Me.DirectMemoryStreamToolStripMenuItem.Name = "DirectMemoryStreamToolStripMenuItem"
        Me.DirectMemoryStreamToolStripMenuItem.Size = New System.Drawing.Size(239, 26)
        Me.DirectMemoryStreamToolStripMenuItem.Text = "Play Direct Memory Stream"
        Me.DirectMemoryStreamToolStripMenuItem.Visible = False
        '
        'lblVideoInfo
        '
        Me.lblVideoInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVideoInfo.AutoEllipsis = True
        Me.lblVideoInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblVideoInfo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVideoInfo.ForeColor = System.Drawing.Color.LightGray
        Me.lblVideoInfo.Location = New System.Drawing.Point(-6, 403)
        Me.lblVideoInfo.Name = "lblVideoInfo"
        Me.lblVideoInfo.Size = New System.Drawing.Size(523, 27)
        Me.lblVideoInfo.TabIndex = 0
        Me.lblVideoInfo.Text = "NO VIDEO SIGNAL"
        Me.lblVideoInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblVideoInfo, "Use scroll here to change the volume level")
        '
        'Main_StatusStrip
        '
        Me.Main_StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbl_status, Me.lblTSInfo, Me.lblSignalInfo, Me.ToolStrip_Weather})
        Me.Main_StatusStrip.Location = New System.Drawing.Point(0, 636)
        Me.Main_StatusStrip.Name = "Main_StatusStrip"
        Me.Main_StatusStrip.Size = New System.Drawing.Size(784, 25)
        Me.Main_StatusStrip.TabIndex = 21
        Me.Main_StatusStrip.Text = "StatusStrip1"
        '
        'lbl_status
        '
        Me.lbl_status.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lbl_status.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_status.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_status.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.lbl_status.Name = "lbl_status"
        Me.lbl_status.Size = New System.Drawing.Size(231, 20)
        Me.lbl_status.Spring = True
        Me.lbl_status.Text = "-"
        '
        'lblTSInfo
        '
        Me.lblTSInfo.AutoSize = False
        Me.lblTSInfo.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblTSInfo.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTSInfo.Name = "lblTSInfo"
        Me.lblTSInfo.Size = New System.Drawing.Size(237, 20)
        Me.lblTSInfo.Spring = True
        Me.lblTSInfo.Text = "-"
        '
        'lblSignalInfo
        '
        Me.lblSignalInfo.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblSignalInfo.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSignalInfo.Name = "lblSignalInfo"
        Me.lblSignalInfo.Size = New System.Drawing.Size(237, 20)
        Me.lblSignalInfo.Spring = True
        Me.lblSignalInfo.Text = "-"
        '
        'ToolStrip_Weather
        '
        Me.ToolStrip_Weather.AutoToolTip = True
        Me.ToolStrip_Weather.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip_Weather.Image = CType(resources.GetObject("ToolStrip_Weather.Image"), System.Drawing.Image)
        Me.ToolStrip_Weather.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStrip_Weather.IsLink = True
        Me.ToolStrip_Weather.Margin = New System.Windows.Forms.Padding(5, 3, 5, 2)
        Me.ToolStrip_Weather.Name = "ToolStrip_Weather"
        Me.ToolStrip_Weather.Size = New System.Drawing.Size(48, 20)
        Me.ToolStrip_Weather.Text = "32ºC"
        Me.ToolStrip_Weather.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStrip_Weather.ToolTipText = "Click here for more info"
        Me.ToolStrip_Weather.Visible = False
        '
        'work_blscan
        '
        Me.work_blscan.WorkerReportsProgress = True
        Me.work_blscan.WorkerSupportsCancellation = True
        '
        'work_controlsRefresh
        '
        Me.work_controlsRefresh.WorkerReportsProgress = True
        Me.work_controlsRefresh.WorkerSupportsCancellation = True
        '
        'pBarLevel
        '
        Me.pBarLevel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBarLevel.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.pBarLevel.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.pBarLevel.BackColor = System.Drawing.Color.Transparent
        Me.pBarLevel.DrawThresholds = False
        Me.pBarLevel.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pBarLevel.Format = "-"
        Me.pBarLevel.Location = New System.Drawing.Point(132, 2)
        Me.pBarLevel.Margin = New System.Windows.Forms.Padding(2)
        Me.pBarLevel.Name = "pBarLevel"
        Me.pBarLevel.PercentageBasedOn = pBar.Components.NeroBar.NeroBarPercentageCalculationModes.UseMaxValue
        Me.pBarLevel.PercentageShow = True
        Me.pBarLevel.Segment1Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.pBarLevel.Segment2Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarLevel.Segment2StartThreshold = 10.0R
        Me.pBarLevel.Segment3Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarLevel.Segment3StartThreshold = 50.0R
        Me.pBarLevel.Size = New System.Drawing.Size(249, 20)
        Me.pBarLevel.TabIndex = 16
        Me.pBarLevel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pBarSNR
        '
        Me.pBarSNR.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBarSNR.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.pBarSNR.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.pBarSNR.BackColor = System.Drawing.Color.Transparent
        Me.pBarSNR.DrawThresholds = False
        Me.pBarSNR.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pBarSNR.Format = "-"
        Me.pBarSNR.Location = New System.Drawing.Point(385, 26)
        Me.pBarSNR.Margin = New System.Windows.Forms.Padding(2)
        Me.pBarSNR.MaxValue = 20.0R
        Me.pBarSNR.Name = "pBarSNR"
        Me.pBarSNR.PercentageBasedOn = pBar.Components.NeroBar.NeroBarPercentageCalculationModes.UseMaxValue
        Me.pBarSNR.PercentageShow = True
        Me.pBarSNR.Segment1Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.pBarSNR.Segment2Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarSNR.Segment2StartThreshold = 5.0R
        Me.pBarSNR.Segment3Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarSNR.Segment3StartThreshold = 10.0R
        Me.pBarSNR.Size = New System.Drawing.Size(249, 20)
        Me.pBarSNR.TabIndex = 17
        Me.pBarSNR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pBarBER
        '
        Me.pBarBER.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBarBER.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.pBarBER.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.pBarBER.BackColor = System.Drawing.Color.Transparent
        Me.pBarBER.DrawThresholds = False
        Me.pBarBER.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pBarBER.Format = "-"
        Me.pBarBER.Location = New System.Drawing.Point(128, 2)
        Me.pBarBER.Margin = New System.Windows.Forms.Padding(2)
        Me.pBarBER.MaxValue = 20.0R
        Me.pBarBER.Name = "pBarBER"
        Me.pBarBER.PercentageBasedOn = pBar.Components.NeroBar.NeroBarPercentageCalculationModes.UseMaxValue
        Me.pBarBER.PercentageShow = True
        Me.pBarBER.Segment1Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.pBarBER.Segment2Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarBER.Segment2StartThreshold = 3.0R
        Me.pBarBER.Segment3Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarBER.Segment3StartThreshold = 8.0R
        Me.pBarBER.Size = New System.Drawing.Size(123, 20)
        Me.pBarBER.TabIndex = 18
        Me.pBarBER.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayout_Signal
        '
        Me.TableLayout_Signal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayout_Signal.ColumnCount = 4
        Me.TableLayout_Signal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayout_Signal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayout_Signal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayout_Signal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayout_Signal.Controls.Add(Me.pBarPresent, 0, 0)
        Me.TableLayout_Signal.Controls.Add(Me.pBarLock, 0, 1)
        Me.TableLayout_Signal.Controls.Add(Me.pBarPIDFilter, 3, 0)
        Me.TableLayout_Signal.Controls.Add(Me.pBarSync, 3, 1)
        Me.TableLayout_Signal.Controls.Add(Me.TableLayoutBER, 2, 0)
        Me.TableLayout_Signal.Controls.Add(Me.pBarLevel, 1, 0)
        Me.TableLayout_Signal.Controls.Add(Me.pBarSNR, 2, 1)
        Me.TableLayout_Signal.Controls.Add(Me.pBarQuality, 1, 1)
        Me.TableLayout_Signal.Location = New System.Drawing.Point(9, 584)
        Me.TableLayout_Signal.Name = "TableLayout_Signal"
        Me.TableLayout_Signal.RowCount = 2
        Me.TableLayout_Signal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayout_Signal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayout_Signal.Size = New System.Drawing.Size(766, 48)
        Me.TableLayout_Signal.TabIndex = 23
        '
        'pBarPIDFilter
        '
        Me.pBarPIDFilter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBarPIDFilter.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.pBarPIDFilter.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.pBarPIDFilter.BackColor = System.Drawing.Color.Transparent
        Me.pBarPIDFilter.DrawThresholds = False
        Me.pBarPIDFilter.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pBarPIDFilter.Format = "-"
        Me.pBarPIDFilter.Location = New System.Drawing.Point(638, 2)
        Me.pBarPIDFilter.Margin = New System.Windows.Forms.Padding(2)
        Me.pBarPIDFilter.MaxValue = 1.0R
        Me.pBarPIDFilter.Name = "pBarPIDFilter"
        Me.pBarPIDFilter.PercentageBasedOn = pBar.Components.NeroBar.NeroBarPercentageCalculationModes.UseMaxValue
        Me.pBarPIDFilter.PercentageShow = True
        Me.pBarPIDFilter.Segment1Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarPIDFilter.Segment2Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarPIDFilter.Segment2StartThreshold = 1.0R
        Me.pBarPIDFilter.Segment3Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarPIDFilter.Segment3StartThreshold = 1.0R
        Me.pBarPIDFilter.SegmentCount = pBar.Components.NeroBar.NeroBarSegments.Segments1
        Me.pBarPIDFilter.Size = New System.Drawing.Size(126, 20)
        Me.pBarPIDFilter.TabIndex = 20
        Me.pBarPIDFilter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pBarSync
        '
        Me.pBarSync.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBarSync.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.pBarSync.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.pBarSync.BackColor = System.Drawing.Color.Transparent
        Me.pBarSync.DrawThresholds = False
        Me.pBarSync.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pBarSync.Format = "-"
        Me.pBarSync.Location = New System.Drawing.Point(638, 26)
        Me.pBarSync.Margin = New System.Windows.Forms.Padding(2)
        Me.pBarSync.MaxValue = 1.0R
        Me.pBarSync.Name = "pBarSync"
        Me.pBarSync.PercentageBasedOn = pBar.Components.NeroBar.NeroBarPercentageCalculationModes.UseMaxValue
        Me.pBarSync.PercentageShow = True
        Me.pBarSync.Segment1Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarSync.Segment2Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarSync.Segment2StartThreshold = 1.0R
        Me.pBarSync.Segment3Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarSync.Segment3StartThreshold = 1.0R
        Me.pBarSync.SegmentCount = pBar.Components.NeroBar.NeroBarSegments.Segments1
        Me.pBarSync.Size = New System.Drawing.Size(126, 20)
        Me.pBarSync.TabIndex = 21
        Me.pBarSync.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutBER
        '
        Me.TableLayoutBER.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutBER.AutoSize = True
        Me.TableLayoutBER.ColumnCount = 2
        Me.TableLayoutBER.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutBER.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutBER.Controls.Add(Me.pBarPreBER, 0, 0)
        Me.TableLayoutBER.Controls.Add(Me.pBarBER, 1, 0)
        Me.TableLayoutBER.Location = New System.Drawing.Point(383, 0)
        Me.TableLayoutBER.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutBER.Name = "TableLayoutBER"
        Me.TableLayoutBER.RowCount = 1
        Me.TableLayoutBER.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutBER.Size = New System.Drawing.Size(253, 24)
        Me.TableLayoutBER.TabIndex = 22
        '
        'pBarPreBER
        '
        Me.pBarPreBER.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pBarPreBER.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.pBarPreBER.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.pBarPreBER.BackColor = System.Drawing.Color.Transparent
        Me.pBarPreBER.DrawThresholds = False
        Me.pBarPreBER.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pBarPreBER.Format = "-"
        Me.pBarPreBER.Location = New System.Drawing.Point(2, 2)
        Me.pBarPreBER.Margin = New System.Windows.Forms.Padding(2)
        Me.pBarPreBER.MaxValue = 20.0R
        Me.pBarPreBER.Name = "pBarPreBER"
        Me.pBarPreBER.PercentageBasedOn = pBar.Components.NeroBar.NeroBarPercentageCalculationModes.UseMaxValue
        Me.pBarPreBER.PercentageShow = True
        Me.pBarPreBER.Segment1Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.pBarPreBER.Segment2Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarPreBER.Segment2StartThreshold = 3.0R
        Me.pBarPreBER.Segment3Color = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.pBarPreBER.Segment3StartThreshold = 8.0R
        Me.pBarPreBER.Size = New System.Drawing.Size(122, 20)
        Me.pBarPreBER.TabIndex = 19
        Me.pBarPreBER.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelHeader
        '
        Me.panelHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelHeader.BackColor = System.Drawing.Color.White
        Me.panelHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelHeader.Controls.Add(Me.PictureBox4)
        Me.panelHeader.Controls.Add(Me.lblsecInfo)
        Me.panelHeader.Controls.Add(Me.lbl_title)
        Me.panelHeader.Location = New System.Drawing.Point(-2, -1)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(789, 52)
        Me.panelHeader.TabIndex = 28
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(731, 3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(42, 42)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 21
        Me.PictureBox4.TabStop = False
        '
        'lblsecInfo
        '
        Me.lblsecInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblsecInfo.AutoEllipsis = True
        Me.lblsecInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblsecInfo.Location = New System.Drawing.Point(40, 27)
        Me.lblsecInfo.Name = "lblsecInfo"
        Me.lblsecInfo.Size = New System.Drawing.Size(685, 16)
        Me.lblsecInfo.TabIndex = 20
        Me.lblsecInfo.Text = "Device Settings - Change here some things."
        Me.lblsecInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_title
        '
        Me.lbl_title.AutoSize = True
        Me.lbl_title.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_title.Location = New System.Drawing.Point(20, 9)
        Me.lbl_title.Name = "lbl_title"
        Me.lbl_title.Size = New System.Drawing.Size(100, 17)
        Me.lbl_title.TabIndex = 19
        Me.lbl_title.Text = "Signal Analyzer"
        '
        'work_tsa
        '
        Me.work_tsa.WorkerReportsProgress = True
        Me.work_tsa.WorkerSupportsCancellation = True
        '
        'Weather_StatusStrip
        '
        Me.Weather_StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStrip_WeatherPlus})
        Me.Weather_StatusStrip.Location = New System.Drawing.Point(0, 553)
        Me.Weather_StatusStrip.Name = "Weather_StatusStrip"
        Me.Weather_StatusStrip.Size = New System.Drawing.Size(726, 22)
        Me.Weather_StatusStrip.SizingGrip = False
        Me.Weather_StatusStrip.TabIndex = 0
        Me.Weather_StatusStrip.Text = "StatusStrip1"
        Me.Weather_StatusStrip.Visible = False
        '
        'ToolStrip_WeatherPlus
        '
        Me.ToolStrip_WeatherPlus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStrip_WeatherPlus.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ToolStrip_WeatherPlus.Image = My.Resources.Resources.color_fill_16
        Me.ToolStrip_WeatherPlus.Name = "ToolStrip_WeatherPlus"
        Me.ToolStrip_WeatherPlus.Size = New System.Drawing.Size(711, 17)
        Me.ToolStrip_WeatherPlus.Spring = True
        Me.ToolStrip_WeatherPlus.Text = "22 Km/h East"
        '
        'btnMenu
        '
        Me.btnMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMenu.Enabled = False
        Me.btnMenu.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnMenu.FlatAppearance.MouseDownBackColor = System.Drawing.Color.CornflowerBlue
        Me.btnMenu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.CornflowerBlue
        Me.btnMenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMenu.Image = CType(resources.GetObject("btnMenu.Image"), System.Drawing.Image)
        Me.btnMenu.Location = New System.Drawing.Point(593, 549)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Size = New System.Drawing.Size(182, 28)
        Me.btnMenu.TabIndex = 12
        Me.btnMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMenu.UseVisualStyleBackColor = True
        '
        'fAnalyzer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 661)
        Me.Controls.Add(Me.Weather_StatusStrip)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.Main_StatusStrip)
        Me.Controls.Add(Me.TableLayout_Signal)
        Me.Controls.Add(Me.tabsAnalyzer)
        Me.Controls.Add(Me.btnMenu)
        Me.Controls.Add(Me.boxBLData)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 400)
        Me.Name = "fAnalyzer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Signal Analyzer"
        CType(Me.nSearchRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nSearchFreq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.boxBLData.ResumeLayout(False)
        Me.boxBLData.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.menuSignalAnalyzer.ResumeLayout(False)
        Me.tabsAnalyzer.ResumeLayout(False)
        Me.tabBLScan.ResumeLayout(False)
        Me.boxBlscan.ResumeLayout(False)
        Me.boxBlscan.PerformLayout()
        Me.boxAdvanced.ResumeLayout(False)
        Me.boxAdvanced.PerformLayout()
        CType(Me.nPLCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSetCh.ResumeLayout(False)
        Me.tabSetCh.PerformLayout()
        CType(Me.nDT_PLSCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nTuneSR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nTuneFreq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSignalMon.ResumeLayout(False)
        Me.TabIQ.ResumeLayout(False)
        Me.tTSAnalyzer.ResumeLayout(False)
        Me.table_ts.ResumeLayout(False)
        Me.popup_TSAnalyzer.ResumeLayout(False)
        Me.tabVideoPlayer.ResumeLayout(False)
        Me.pnlVideo.ResumeLayout(False)
        Me.popup_VideoPlayer.ResumeLayout(False)
        Me.Main_StatusStrip.ResumeLayout(False)
        Me.Main_StatusStrip.PerformLayout()
        Me.TableLayout_Signal.ResumeLayout(False)
        Me.TableLayout_Signal.PerformLayout()
        Me.TableLayoutBER.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Weather_StatusStrip.ResumeLayout(False)
        Me.Weather_StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
