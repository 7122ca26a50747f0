<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SignalAnalyzerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIDsManagementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PIDStatsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AVOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CWBISSManagementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RawDataHandlingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LastScanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlackListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeviceInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.boxBLScanOptions = New System.Windows.Forms.GroupBox()
        Me.cGlobalProfiles = New System.Windows.Forms.ComboBox()
        Me.cSatList = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nLOF1 = New System.Windows.Forms.NumericUpDown()
        Me.nLOF2 = New System.Windows.Forms.NumericUpDown()
        Me.nLOFSW = New System.Windows.Forms.NumericUpDown()
        Me.btnStartBS = New System.Windows.Forms.Button()
        Me.cOutput = New System.Windows.Forms.ComboBox()
        Me.mnuList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToBlackListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveFromBlackListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lstBLScan = New System.Windows.Forms.ListView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblstatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.work_BLScan = New System.ComponentModel.BackgroundWorker()
        Me.wskListen = New WinsockControl.Winsock()
        Me.wskServer = New WinsockControl.Winsock()
        Me.MenuStrip1.SuspendLayout()
        Me.boxBLScanOptions.SuspendLayout()
        CType(Me.nLOF1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nLOF2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nLOFSW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SignalAnalyzerToolStripMenuItem, Me.ProfilesToolStripMenuItem, Me.PIDsManagementToolStripMenuItem, Me.PIDStatsToolStripMenuItem, Me.AVOutputToolStripMenuItem, Me.CWBISSManagementToolStripMenuItem, Me.RawDataHandlingToolStripMenuItem, Me.LastScanToolStripMenuItem, Me.BlackListToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Text = "Tools"
        Me.SignalAnalyzerToolStripMenuItem.Text = "Signal Analyzer"
        Me.ProfilesToolStripMenuItem.Text = "Profiles / Multi-Sat scan"
        Me.PIDsManagementToolStripMenuItem.Text = "PIDs management"
        Me.PIDStatsToolStripMenuItem.Text = "PID stats"
        Me.AVOutputToolStripMenuItem.Text = "AV output"
        Me.CWBISSManagementToolStripMenuItem.CheckOnClick = True
        Me.CWBISSManagementToolStripMenuItem.Text = "CW/BISS management"
        Me.RawDataHandlingToolStripMenuItem.CheckOnClick = True
        Me.RawDataHandlingToolStripMenuItem.Text = "Raw data handling (TS)"
        Me.LastScanToolStripMenuItem.CheckOnClick = True
        Me.LastScanToolStripMenuItem.Text = "Last scan colours"
        Me.BlackListToolStripMenuItem.CheckOnClick = True
        Me.BlackListToolStripMenuItem.Text = "Blacklist colours"
        Me.OptionsToolStripMenuItem.Text = "Options"
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeviceInfoToolStripMenuItem, Me.RegisterToolStripMenuItem})
        Me.HelpToolStripMenuItem.Text = "Help"
        Me.DeviceInfoToolStripMenuItem.Text = "Device info"
        Me.RegisterToolStripMenuItem.Text = "Register"
        '
        'boxBLScanOptions
        '
        Me.boxBLScanOptions.Controls.AddRange(New System.Windows.Forms.Control() {Me.cGlobalProfiles, Me.cSatList, Me.Label1, Me.nLOF1, Me.nLOF2, Me.nLOFSW, Me.btnStartBS, Me.cOutput})
        Me.boxBLScanOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.boxBLScanOptions.Size = New System.Drawing.Size(900, 80)
        Me.boxBLScanOptions.Text = "BlindScan"
        Me.cGlobalProfiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cGlobalProfiles.Location = New System.Drawing.Point(8, 20)
        Me.cGlobalProfiles.Size = New System.Drawing.Size(180, 21)
        Me.cSatList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cSatList.Location = New System.Drawing.Point(196, 20)
        Me.cSatList.Size = New System.Drawing.Size(190, 21)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(394, 23)
        Me.Label1.Text = "LOF1/LOF2/LOFSW (MHz):"
        For Each n As System.Windows.Forms.NumericUpDown In {Me.nLOF1, Me.nLOF2, Me.nLOFSW}
            n.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
            n.Size = New System.Drawing.Size(64, 21)
        Next
        Me.nLOF1.Location = New System.Drawing.Point(540, 20)
        Me.nLOF2.Location = New System.Drawing.Point(608, 20)
        Me.nLOFSW.Location = New System.Drawing.Point(676, 20)
        Me.btnStartBS.Location = New System.Drawing.Point(750, 18)
        Me.btnStartBS.Size = New System.Drawing.Size(90, 25)
        Me.btnStartBS.Text = "Start"
        Me.cOutput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cOutput.Location = New System.Drawing.Point(8, 50)
        Me.cOutput.Size = New System.Drawing.Size(832, 21)
        '
        'lstBLScan
        '
        For Each c As String In {"Frequency", "SR", "Pol", "Std", "Mod", "Inv", "FEC", "RollOff", "Pilot", "Coding", "RF Level", "SNR", "Carrier", "BitRate", "Info"}
            Me.lstBLScan.Columns.Add(c, 70)
        Next
        Me.lstBLScan.ContextMenuStrip = Me.mnuList
        Me.lstBLScan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstBLScan.FullRowSelect = True
        Me.lstBLScan.GridLines = True
        Me.lstBLScan.HideSelection = False
        Me.lstBLScan.View = System.Windows.Forms.View.Details
        Me.mnuList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToBlackListToolStripMenuItem, Me.RemoveFromBlackListToolStripMenuItem, Me.RemoveToolStripMenuItem})
        Me.AddToBlackListToolStripMenuItem.Text = "Add to blacklist"
        Me.RemoveFromBlackListToolStripMenuItem.Text = "Remove from blacklist"
        Me.RemoveToolStripMenuItem.Text = "Remove (favorites / scans)"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblstatus})
        Me.lblstatus.Spring = True
        Me.lblstatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'work_BLScan
        '
        Me.work_BLScan.WorkerReportsProgress = True
        Me.work_BLScan.WorkerSupportsCancellation = True
        '
        'fMain
        '
        Me.ClientSize = New System.Drawing.Size(900, 480)
        Me.Controls.Add(Me.lstBLScan)
        Me.Controls.Add(Me.boxBLScanOptions)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "fMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EasyBlindScan"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.boxBLScanOptions.ResumeLayout(False)
        Me.boxBLScanOptions.PerformLayout()
        CType(Me.nLOF1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nLOF2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nLOFSW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ToolsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SignalAnalyzerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProfilesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PIDsManagementToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PIDStatsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AVOutputToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CWBISSManagementToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RawDataHandlingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeviceInfoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RegisterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents boxBLScanOptions As GroupBox
    Friend WithEvents cGlobalProfiles As ComboBox
    Friend WithEvents cSatList As ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nLOF1 As NumericUpDown
    Friend WithEvents nLOF2 As NumericUpDown
    Friend WithEvents nLOFSW As NumericUpDown
    Friend WithEvents btnStartBS As Button
    Friend WithEvents lstBLScan As ListView
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents lblstatus As ToolStripStatusLabel
    Friend WithEvents work_BLScan As System.ComponentModel.BackgroundWorker
    Friend WithEvents wskListen As Winsock
    Friend WithEvents wskServer As Winsock
    Friend WithEvents LastScanToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BlackListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cOutput As ComboBox
    Friend WithEvents mnuList As ContextMenuStrip
    Friend WithEvents AddToBlackListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RemoveFromBlackListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RemoveToolStripMenuItem As ToolStripMenuItem
End Class
