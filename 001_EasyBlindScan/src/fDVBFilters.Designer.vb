<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fDVBFilters
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fDVBFilters))
        Me.ImageListFilters = New System.Windows.Forms.ImageList(Me.components)
        Me.lstObjFilters = New BrightIdeasSoftware.ObjectListView()
        Me.OlvColumn1 = New BrightIdeasSoftware.OLVColumn()
        Me.OlvColumn2 = New BrightIdeasSoftware.OLVColumn()
        Me.OlvColumnBitRate = New BrightIdeasSoftware.OLVColumn()
        Me.OlvBar = New BrightIdeasSoftware.OLVColumn()
        Me.OlvColumn3 = New BrightIdeasSoftware.OLVColumn()
        Me.OlvColumn4 = New BrightIdeasSoftware.OLVColumn()
        Me.work_RefreshFilters = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cShowFilters = New System.Windows.Forms.ComboBox()
        Me.lblIsPIDFilteringWorking = New System.Windows.Forms.Label()
        Me.lbl_info = New System.Windows.Forms.Label()
        Me.lbl_title = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbl_uptime = New System.Windows.Forms.Label()
        Me.btnResetStats = New System.Windows.Forms.Button()
        Me.btnFiltersHelp = New System.Windows.Forms.Button()
        Me.tableLayoutTSInfo = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_tei = New System.Windows.Forms.Label()
        Me.lbl_sync = New System.Windows.Forms.Label()
        Me.lbl_cc = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.lstObjFilters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tableLayoutTSInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageListFilters
        '
        Me.ImageListFilters.ImageStream = CType(resources.GetObject("ImageListFilters.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListFilters.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListFilters.Images.SetKeyName(0, "filter.png")
        '
        'lstObjFilters
        '
        Me.lstObjFilters.AllColumns.Add(Me.OlvColumn1)
        Me.lstObjFilters.AllColumns.Add(Me.OlvColumn2)
        Me.lstObjFilters.AllColumns.Add(Me.OlvColumnBitRate)
        Me.lstObjFilters.AllColumns.Add(Me.OlvBar)
        Me.lstObjFilters.AllColumns.Add(Me.OlvColumn3)
        Me.lstObjFilters.AllColumns.Add(Me.OlvColumn4)
        Me.lstObjFilters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lstObjFilters.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstObjFilters.CellEditUseWholeCell = False
        Me.lstObjFilters.CheckBoxes = True
        Me.lstObjFilters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.OlvColumn1, Me.OlvColumn2, Me.OlvColumnBitRate, Me.OlvBar, Me.OlvColumn3, Me.OlvColumn4})
        Me.lstObjFilters.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstObjFilters.EmptyListMsg = "Empty"
        Me.lstObjFilters.EmptyListMsgFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstObjFilters.FullRowSelect = True
        Me.lstObjFilters.GridLines = True
        Me.lstObjFilters.HideSelection = False
        Me.lstObjFilters.HighlightBackgroundColor = System.Drawing.Color.Empty
        Me.lstObjFilters.HighlightForegroundColor = System.Drawing.Color.Empty
        Me.lstObjFilters.Location = New System.Drawing.Point(-1, 50)
        Me.lstObjFilters.MultiSelect = False
        Me.lstObjFilters.Name = "lstObjFilters"
        Me.lstObjFilters.OwnerDraw = False
        Me.lstObjFilters.ShowGroups = False
        Me.lstObjFilters.Size = New System.Drawing.Size(575, 375)
        Me.lstObjFilters.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lstObjFilters.TabIndex = 2
        Me.lstObjFilters.UseCompatibleStateImageBehavior = False
        Me.lstObjFilters.View = System.Windows.Forms.View.Details
        '
        'OlvColumn1
        '
        Me.OlvColumn1.AspectName = "PID"
        Me.OlvColumn1.HeaderCheckState = System.Windows.Forms.CheckState.Checked
        Me.OlvColumn1.IsEditable = False
        Me.OlvColumn1.Text = "#PID"
        Me.OlvColumn1.Width = 75
        '
        'OlvColumn2
        '
        Me.OlvColumn2.AspectName = "Info"
        Me.OlvColumn2.FillsFreeSpace = True
        Me.OlvColumn2.Text = "Description"
        Me.OlvColumn2.Width = 98
        '
        'OlvColumnBitRate
        '
        Me.OlvColumnBitRate.AspectName = "BitRate"
        Me.OlvColumnBitRate.Text = "Speed (-)"
        Me.OlvColumnBitRate.Width = 138
        '
        'OlvBar
        '
        Me.OlvBar.AspectName = "BitRate"
        Me.OlvBar.Text = "Used"
        Me.OlvBar.Width = 118
        '
        'OlvColumn3
        '
        Me.OlvColumn3.AspectName = "nPackets"
        Me.OlvColumn3.Text = "Packets"
        '
        'OlvColumn4
        '
        Me.OlvColumn4.AspectName = "nMissingPackets"
        Me.OlvColumn4.Text = "Missing"
        '
        'work_RefreshFilters
        '
        Me.work_RefreshFilters.WorkerSupportsCancellation = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cShowFilters)
        Me.GroupBox1.Location = New System.Drawing.Point(38, 466)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(403, 40)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Show"
        '
        'cShowFilters
        '
        Me.cShowFilters.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cShowFilters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cShowFilters.FormattingEnabled = True
        Me.cShowFilters.Items.AddRange(New Object() {"Only active PIDS of the TS", "Only filtered PIDS of the TS"})
        Me.cShowFilters.Location = New System.Drawing.Point(6, 13)
        Me.cShowFilters.Name = "cShowFilters"
        Me.cShowFilters.Size = New System.Drawing.Size(391, 21)
        Me.cShowFilters.TabIndex = 0
        '
        'lblIsPIDFilteringWorking
        '
        Me.lblIsPIDFilteringWorking.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblIsPIDFilteringWorking.BackColor = System.Drawing.Color.Red
        Me.lblIsPIDFilteringWorking.Location = New System.Drawing.Point(10, 479)
        Me.lblIsPIDFilteringWorking.Name = "lblIsPIDFilteringWorking"
        Me.lblIsPIDFilteringWorking.Size = New System.Drawing.Size(17, 17)
        Me.lblIsPIDFilteringWorking.TabIndex = 5
        '
        'lbl_info
        '
        Me.lbl_info.AutoSize = True
        Me.lbl_info.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl_info.Location = New System.Drawing.Point(33, 28)
        Me.lbl_info.Name = "lbl_info"
        Me.lbl_info.Size = New System.Drawing.Size(130, 13)
        Me.lbl_info.TabIndex = 20
        Me.lbl_info.Text = "No data input detected."
        '
        'lbl_title
        '
        Me.lbl_title.AutoSize = True
        Me.lbl_title.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_title.Location = New System.Drawing.Point(13, 9)
        Me.lbl_title.Name = "lbl_title"
        Me.lbl_title.Size = New System.Drawing.Size(135, 17)
        Me.lbl_title.TabIndex = 19
        Me.lbl_title.Text = "PIDs Stats && Filtering"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictureBox4)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lbl_info)
        Me.Panel1.Controls.Add(Me.lbl_title)
        Me.Panel1.Location = New System.Drawing.Point(-1, -1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(575, 52)
        Me.Panel1.TabIndex = 29
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(600, 7)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 21
        Me.PictureBox4.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(525, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 30)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'lbl_uptime
        '
        Me.lbl_uptime.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_uptime.AutoEllipsis = True
        Me.lbl_uptime.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_uptime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl_uptime.Location = New System.Drawing.Point(5, 2)
        Me.lbl_uptime.Name = "lbl_uptime"
        Me.lbl_uptime.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.lbl_uptime.Size = New System.Drawing.Size(132, 28)
        Me.lbl_uptime.TabIndex = 1
        Me.lbl_uptime.Text = "-"
        Me.lbl_uptime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lbl_uptime, "Uptime from last signal lock")
        '
        'btnResetStats
        '
        Me.btnResetStats.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResetStats.Location = New System.Drawing.Point(482, 474)
        Me.btnResetStats.Name = "btnResetStats"
        Me.btnResetStats.Size = New System.Drawing.Size(81, 32)
        Me.btnResetStats.TabIndex = 31
        Me.btnResetStats.Text = "Reset stats"
        Me.btnResetStats.UseVisualStyleBackColor = True
        '
        'btnFiltersHelp
        '
        Me.btnFiltersHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFiltersHelp.Location = New System.Drawing.Point(447, 474)
        Me.btnFiltersHelp.Name = "btnFiltersHelp"
        Me.btnFiltersHelp.Size = New System.Drawing.Size(29, 32)
        Me.btnFiltersHelp.TabIndex = 32
        Me.btnFiltersHelp.Text = "?"
        Me.btnFiltersHelp.UseVisualStyleBackColor = True
        '
        'tableLayoutTSInfo
        '
        Me.tableLayoutTSInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tableLayoutTSInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tableLayoutTSInfo.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.tableLayoutTSInfo.ColumnCount = 4
        Me.tableLayoutTSInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tableLayoutTSInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tableLayoutTSInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tableLayoutTSInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tableLayoutTSInfo.Controls.Add(Me.lbl_tei, 2, 0)
        Me.tableLayoutTSInfo.Controls.Add(Me.lbl_sync, 1, 0)
        Me.tableLayoutTSInfo.Controls.Add(Me.lbl_uptime, 0, 0)
        Me.tableLayoutTSInfo.Controls.Add(Me.lbl_cc, 3, 0)
        Me.tableLayoutTSInfo.Location = New System.Drawing.Point(4, 430)
        Me.tableLayoutTSInfo.Name = "tableLayoutTSInfo"
        Me.tableLayoutTSInfo.RowCount = 1
        Me.tableLayoutTSInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tableLayoutTSInfo.Size = New System.Drawing.Size(564, 32)
        Me.tableLayoutTSInfo.TabIndex = 0
        '
        'lbl_tei
        '
        Me.lbl_tei.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_tei.AutoEllipsis = True
        Me.lbl_tei.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_tei.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl_tei.Location = New System.Drawing.Point(285, 2)
        Me.lbl_tei.Name = "lbl_tei"
        Me.lbl_tei.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.lbl_tei.Size = New System.Drawing.Size(132, 28)
        Me.lbl_tei.TabIndex = 3
        Me.lbl_tei.Text = "-"
        Me.lbl_tei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lbl_tei, "Transponder Error Indicator")
        '
        'lbl_sync
        '
        Me.lbl_sync.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_sync.AutoEllipsis = True
        Me.lbl_sync.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_sync.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl_sync.Location = New System.Drawing.Point(145, 2)
        Me.lbl_sync.Name = "lbl_sync"
        Me.lbl_sync.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.lbl_sync.Size = New System.Drawing.Size(132, 28)
        Me.lbl_sync.TabIndex = 2
        Me.lbl_sync.Text = "-"
        Me.lbl_sync.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lbl_sync, "Sync losses (TS-188)")
        '
        'lbl_cc
        '
        Me.lbl_cc.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_cc.AutoEllipsis = True
        Me.lbl_cc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_cc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl_cc.Location = New System.Drawing.Point(425, 2)
        Me.lbl_cc.Name = "lbl_cc"
        Me.lbl_cc.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.lbl_cc.Size = New System.Drawing.Size(134, 28)
        Me.lbl_cc.TabIndex = 4
        Me.lbl_cc.Text = "-"
        Me.lbl_cc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lbl_cc, "Continuity Counter Errors")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 250
        '
        'fDVBFilters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(573, 517)
        Me.Controls.Add(Me.tableLayoutTSInfo)
        Me.Controls.Add(Me.btnFiltersHelp)
        Me.Controls.Add(Me.btnResetStats)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblIsPIDFilteringWorking)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lstObjFilters)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(600, 1200)
        Me.MinimumSize = New System.Drawing.Size(440, 200)
        Me.Name = "fDVBFilters"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PIDs Management"
        CType(Me.lstObjFilters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tableLayoutTSInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ImageListFilters As System.Windows.Forms.ImageList
    Friend WithEvents lstObjFilters As BrightIdeasSoftware.ObjectListView
    Friend WithEvents OlvColumn1 As BrightIdeasSoftware.OLVColumn
    Friend WithEvents OlvColumn2 As BrightIdeasSoftware.OLVColumn
    Friend WithEvents OlvColumnBitRate As BrightIdeasSoftware.OLVColumn
    Friend WithEvents OlvBar As BrightIdeasSoftware.OLVColumn
    Friend WithEvents work_RefreshFilters As System.ComponentModel.BackgroundWorker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cShowFilters As System.Windows.Forms.ComboBox
    Friend WithEvents lblIsPIDFilteringWorking As System.Windows.Forms.Label
    Friend WithEvents lbl_info As System.Windows.Forms.Label
    Friend WithEvents lbl_title As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents OlvColumn3 As BrightIdeasSoftware.OLVColumn
    Friend WithEvents OlvColumn4 As BrightIdeasSoftware.OLVColumn
    Friend WithEvents lbl_uptime As System.Windows.Forms.Label
    Friend WithEvents btnResetStats As System.Windows.Forms.Button
    Friend WithEvents btnFiltersHelp As System.Windows.Forms.Button
    Friend WithEvents tableLayoutTSInfo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_tei As System.Windows.Forms.Label
    Friend WithEvents lbl_sync As System.Windows.Forms.Label
    Friend WithEvents lbl_cc As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
