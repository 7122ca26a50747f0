<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPIDs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fPIDs))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.graphRF = New ZedGraph.ZedGraphControl()
        Me.work_timer = New System.ComponentModel.BackgroundWorker()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'graphRF
        '
        Me.graphRF.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graphRF.AutoScroll = True
        Me.graphRF.Cursor = System.Windows.Forms.Cursors.Cross
        Me.graphRF.EditButtons = System.Windows.Forms.MouseButtons.None
        Me.graphRF.IsEnableHPan = False
        Me.graphRF.IsEnableHZoom = False
        Me.graphRF.IsEnableVPan = False
        Me.graphRF.IsEnableVZoom = False
        Me.graphRF.IsShowContextMenu = False
        Me.graphRF.IsShowCopyMessage = False
        Me.graphRF.IsShowPointValues = True
        Me.graphRF.Location = New System.Drawing.Point(1, 0)
        Me.graphRF.Name = "graphRF"
        Me.graphRF.ScrollGrace = 0R
        Me.graphRF.ScrollMaxX = 0R
        Me.graphRF.ScrollMaxY = 0R
        Me.graphRF.ScrollMaxY2 = 0R
        Me.graphRF.ScrollMinX = 0R
        Me.graphRF.ScrollMinY = 0R
        Me.graphRF.ScrollMinY2 = 0R
        Me.graphRF.SelectButtons = System.Windows.Forms.MouseButtons.Middle
        Me.graphRF.SelectModifierKeys = System.Windows.Forms.Keys.None
        Me.graphRF.Size = New System.Drawing.Size(831, 377)
        Me.graphRF.TabIndex = 12
        '
        'work_timer
        '
        Me.work_timer.WorkerSupportsCancellation = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Location = New System.Drawing.Point(717, 385)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(103, 26)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "Start refreshing"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(1, 383)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(66, 38)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'fPIDs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(832, 421)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.graphRF)
        Me.Controls.Add(Me.btnRefresh)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fPIDs"
        Me.ShowInTaskbar = False
        Me.Text = "PID Stats"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As Timer
    Friend WithEvents graphRF As ZedGraph.ZedGraphControl
    Friend WithEvents work_timer As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnRefresh As Button
    Friend WithEvents PictureBox1 As PictureBox
End Class
