<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fKeys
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkEnableKeys = New System.Windows.Forms.CheckBox()
        Me.pAddKeys = New System.Windows.Forms.Panel()
        Me.lblIDKey = New System.Windows.Forms.Label()
        Me.txtIDKey = New System.Windows.Forms.TextBox()
        Me.lblKey = New System.Windows.Forms.Label()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pAddKeys.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkEnableKeys
        '
        Me.chkEnableKeys.AutoSize = True
        Me.chkEnableKeys.Location = New System.Drawing.Point(12, 12)
        Me.chkEnableKeys.Name = "chkEnableKeys"
        Me.chkEnableKeys.Size = New System.Drawing.Size(200, 17)
        Me.chkEnableKeys.TabIndex = 0
        Me.chkEnableKeys.Text = "Enable CW/BISS keys (VLC/Internal Player)"
        '
        'pAddKeys
        '
        Me.pAddKeys.Controls.Add(Me.lblIDKey)
        Me.pAddKeys.Controls.Add(Me.txtIDKey)
        Me.pAddKeys.Controls.Add(Me.lblKey)
        Me.pAddKeys.Controls.Add(Me.txtKey)
        Me.pAddKeys.Enabled = False
        Me.pAddKeys.Location = New System.Drawing.Point(12, 38)
        Me.pAddKeys.Name = "pAddKeys"
        Me.pAddKeys.Size = New System.Drawing.Size(360, 60)
        Me.pAddKeys.TabIndex = 1
        '
        'lblIDKey
        '
        Me.lblIDKey.AutoSize = True
        Me.lblIDKey.Location = New System.Drawing.Point(0, 6)
        Me.lblIDKey.Name = "lblIDKey"
        Me.lblIDKey.Text = "Transponder ID:"
        '
        'txtIDKey
        '
        Me.txtIDKey.Location = New System.Drawing.Point(100, 3)
        Me.txtIDKey.Name = "txtIDKey"
        Me.txtIDKey.Size = New System.Drawing.Size(255, 20)
        Me.txtIDKey.TabIndex = 0
        '
        'lblKey
        '
        Me.lblKey.AutoSize = True
        Me.lblKey.Location = New System.Drawing.Point(0, 35)
        Me.lblKey.Name = "lblKey"
        Me.lblKey.Text = "CW/BISS key:"
        '
        'txtKey
        '
        Me.txtKey.Font = New System.Drawing.Font("Consolas", 9.0!)
        Me.txtKey.Location = New System.Drawing.Point(100, 32)
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New System.Drawing.Size(255, 20)
        Me.txtKey.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(297, 108)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'fKeys
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(384, 143)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pAddKeys)
        Me.Controls.Add(Me.chkEnableKeys)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fKeys"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CW/BISS Key"
        Me.pAddKeys.ResumeLayout(False)
        Me.pAddKeys.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkEnableKeys As System.Windows.Forms.CheckBox
    Friend WithEvents pAddKeys As System.Windows.Forms.Panel
    Friend WithEvents lblIDKey As System.Windows.Forms.Label
    Friend WithEvents txtIDKey As System.Windows.Forms.TextBox
    Friend WithEvents lblKey As System.Windows.Forms.Label
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
