<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMultiSat
    Inherits System.Windows.Forms.Form

    'Formularüberschreibungen bereinigen nach dem Löschen der letzten Komponente.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMultiSat))
        Me.lstProfiles = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.popupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UncheckMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarkAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cDiseqcFilter = New System.Windows.Forms.ToolStripComboBox()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.Tmr = New System.Windows.Forms.Timer(Me.components)
        Me.work_BSControl = New System.ComponentModel.BackgroundWorker()
        Me.btnSaveMultiSat = New System.Windows.Forms.Button()
        Me.boxMultiSat = New System.Windows.Forms.GroupBox()
        Me.btnRestartOrder = New System.Windows.Forms.Button()
        Me.chkLoop = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.popupMenu.SuspendLayout()
        Me.boxMultiSat.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstProfiles
        '
        Me.lstProfiles.AllowDrop = True
        Me.lstProfiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstProfiles.CheckBoxes = True
        Me.lstProfiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lstProfiles.ContextMenuStrip = Me.popupMenu
        Me.lstProfiles.FullRowSelect = True
        Me.lstProfiles.GridLines = True
        Me.lstProfiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstProfiles.Location = New System.Drawing.Point(-2, 0)
        Me.lstProfiles.Name = "lstProfiles"
        Me.lstProfiles.Size = New System.Drawing.Size(658, 330)
        Me.lstProfiles.TabIndex = 0
        Me.lstProfiles.UseCompatibleStateImageBehavior = False
        Me.lstProfiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "#"
        Me.ColumnHeader1.Width = 48
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Profile"
        Me.ColumnHeader2.Width = 178
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Orb"
        Me.ColumnHeader3.Width = 67
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "DiSEqC Settings"
        Me.ColumnHeader4.Width = 170
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "MultiSat Status"
        Me.ColumnHeader5.Width = 96
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Times"
        '
        'popupMenu
        '
        Me.popupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UncheckMenuItem, Me.MarkAllMenuItem, Me.cDiseqcFilter})
        Me.popupMenu.Name = "popupMenu"
        Me.popupMenu.Size = New System.Drawing.Size(182, 75)
        '
        'UncheckMenuItem
        '
        Me.UncheckMenuItem.Image = CType(resources.GetObject("UncheckMenuItem.Image"), System.Drawing.Image)
        Me.UncheckMenuItem.Name = "UncheckMenuItem"
        Me.UncheckMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.UncheckMenuItem.Text = "Uncheck all"
        '
        'MarkAllMenuItem
        '
        Me.MarkAllMenuItem.Image = CType(resources.GetObject("MarkAllMenuItem.Image"), System.Drawing.Image)
        Me.MarkAllMenuItem.Name = "MarkAllMenuItem"
        Me.MarkAllMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.MarkAllMenuItem.Text = "Mark all"
        '
        'cDiseqcFilter
        '
        Me.cDiseqcFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cDiseqcFilter.Items.AddRange(New Object() {"All", "Only DiSEqC 1.0", "Only DiSEqC 1.1", "Only DiSEqC 1.2", "Only USALS"})
        Me.cDiseqcFilter.Name = "cDiseqcFilter"
        Me.cDiseqcFilter.Size = New System.Drawing.Size(121, 23)
        Me.cDiseqcFilter.Visible = False
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStart.Location = New System.Drawing.Point(181, 18)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(81, 25)
        Me.btnStart.TabIndex = 4
        Me.btnStart.Text = "&Start"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'Tmr
        '
        Me.Tmr.Interval = 1000
        '
        'work_BSControl
        '
        Me.work_BSControl.WorkerReportsProgress = True
        Me.work_BSControl.WorkerSupportsCancellation = True
        '
        'btnSaveMultiSat
        '
        Me.btnSaveMultiSat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveMultiSat.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btnSaveMultiSat.FlatAppearance.CheckedBackColor = System.Drawing.Color.CornflowerBlue
        Me.btnSaveMultiSat.FlatAppearance.MouseDownBackColor = System.Drawing.Color.CornflowerBlue
        Me.btnSaveMultiSat.FlatAppearance.MouseOverBackColor = System.Drawing.Color.CornflowerBlue
        Me.btnSaveMultiSat.Image = CType(resources.GetObject("btnSaveMultiSat.Image"), System.Drawing.Image)
        Me.btnSaveMultiSat.Location = New System.Drawing.Point(65, 19)
        Me.btnSaveMultiSat.Name = "btnSaveMultiSat"
        Me.btnSaveMultiSat.Size = New System.Drawing.Size(23, 23)
        Me.btnSaveMultiSat.TabIndex = 12
        Me.btnSaveMultiSat.UseVisualStyleBackColor = False
        '
        'boxMultiSat
        '
        Me.boxMultiSat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.boxMultiSat.Controls.Add(Me.btnRestartOrder)
        Me.boxMultiSat.Controls.Add(Me.chkLoop)
        Me.boxMultiSat.Controls.Add(Me.btnSaveMultiSat)
        Me.boxMultiSat.Controls.Add(Me.btnStart)
        Me.boxMultiSat.Location = New System.Drawing.Point(380, 331)
        Me.boxMultiSat.Name = "boxMultiSat"
        Me.boxMultiSat.Size = New System.Drawing.Size(268, 48)
        Me.boxMultiSat.TabIndex = 13
        Me.boxMultiSat.TabStop = False
        Me.boxMultiSat.Text = "Multi-Sat Scanning"
        '
        'btnRestartOrder
        '
        Me.btnRestartOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRestartOrder.Location = New System.Drawing.Point(94, 18)
        Me.btnRestartOrder.Name = "btnRestartOrder"
        Me.btnRestartOrder.Size = New System.Drawing.Size(81, 25)
        Me.btnRestartOrder.TabIndex = 14
        Me.btnRestartOrder.Text = "Restart sort."
        Me.btnRestartOrder.UseVisualStyleBackColor = True
        '
        'chkLoop
        '
        Me.chkLoop.AutoSize = True
        Me.chkLoop.Location = New System.Drawing.Point(7, 23)
        Me.chkLoop.Name = "chkLoop"
        Me.chkLoop.Size = New System.Drawing.Size(52, 17)
        Me.chkLoop.TabIndex = 13
        Me.chkLoop.Text = "Loop"
        Me.chkLoop.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 351)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(359, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "* Drag and drop is available to change the search order for MultiSat."
        '
        'fMultiSat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(654, 386)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.boxMultiSat)
        Me.Controls.Add(Me.lstProfiles)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(670, 400)
        Me.Name = "fMultiSat"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Profiles"
        Me.popupMenu.ResumeLayout(False)
        Me.boxMultiSat.ResumeLayout(False)
        Me.boxMultiSat.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lstProfiles As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents btnStart As Button
    Friend WithEvents Tmr As Timer
    Friend WithEvents work_BSControl As System.ComponentModel.BackgroundWorker
    Friend WithEvents popupMenu As ContextMenuStrip
    Friend WithEvents cDiseqcFilter As ToolStripComboBox
    Friend WithEvents btnSaveMultiSat As Button
    Friend WithEvents boxMultiSat As GroupBox
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents Label1 As Label
    Friend WithEvents chkLoop As CheckBox
    Friend WithEvents UncheckMenuItem As ToolStripMenuItem
    Friend WithEvents MarkAllMenuItem As ToolStripMenuItem
    Friend WithEvents ColumnHeader6 As ColumnHeader
    Friend WithEvents btnRestartOrder As Button
End Class
