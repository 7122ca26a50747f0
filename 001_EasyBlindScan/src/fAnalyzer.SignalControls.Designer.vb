Partial Class fAnalyzer
    Inherits System.Windows.Forms.Form

    Friend WithEvents cTunePilot As System.Windows.Forms.ComboBox
    Friend WithEvents cTuneFEC As System.Windows.Forms.ComboBox
    Friend WithEvents PlayToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlayToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddToFavoritesListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pBarPresent As pBar.Components.NeroBar
    Friend WithEvents pBarLock As pBar.Components.NeroBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents IQGraph As ZedGraph.ZedGraphControl
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Main_StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents lbl_status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tabSignalMon As System.Windows.Forms.TabPage

    Friend WithEvents SignalMonGraph As ZedGraph.ZedGraphControl
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabIQ As System.Windows.Forms.TabPage
    Friend WithEvents TSGrabberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nPLCode As System.Windows.Forms.NumericUpDown
    Friend WithEvents cPLMode As System.Windows.Forms.ComboBox
    Friend WithEvents boxAdvanced As System.Windows.Forms.GroupBox
    Friend WithEvents cStd As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkFindAutoPL As System.Windows.Forms.CheckBox
    Friend WithEvents work_blscan As System.ComponentModel.BackgroundWorker
    Friend WithEvents boxBlscan As System.Windows.Forms.Panel
    Friend WithEvents work_controlsRefresh As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnAddToFav As System.Windows.Forms.Button
    Friend WithEvents txtBS_RFLevel As System.Windows.Forms.TextBox
    Friend WithEvents pBarLevel As pBar.Components.NeroBar

    Friend WithEvents pBarSNR As pBar.Components.NeroBar
    Friend WithEvents pBarBER As pBar.Components.NeroBar
    Friend WithEvents TableLayout_Signal As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tTSAnalyzer As System.Windows.Forms.TabPage
    Friend WithEvents tree_ts As System.Windows.Forms.TreeView
    Friend WithEvents popup_TSAnalyzer As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ReScanTSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents table_ts As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_sdt As System.Windows.Forms.Label
    Friend WithEvents lbl_cat As System.Windows.Forms.Label
    Friend WithEvents lbl_pat As System.Windows.Forms.Label
    Friend WithEvents lbl_nit As System.Windows.Forms.Label
    Friend WithEvents lbl_pmt As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents CopyRootItemsToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlayToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelHeader As System.Windows.Forms.Panel

End Class
