' Handlers on the options form that set up external player integration. A quick-access checkbox
' locks the two streaming options while it is on. Preset menu items fill in a player name, a
' loopback argument template and network-stream settings, then look for the player executable
' under the Program Files folders. Links open the firewall control panel applet, the data folder
' and an ini file. Info boxes appear only when the user clicks an option on.
Imports System.Security.Cryptography
Imports EasyBlindScan.mod_VARS

Partial Public Class fOptions
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' CheckedChanged fires for user clicks and for changes made in code, so the two stream options
    ''' stay locked whenever quick access is on, whatever set it.
    ''' </summary>
    Private Sub chkAddQuickAccess_CheckedChanged(sender As Object, e As EventArgs) Handles chkAddQuickAccess.CheckedChanged
        If chkAddQuickAccess.Checked Then
            chkNetworkStream.Enabled = False
            chkPlayerStreamToFile.Enabled = False
        Else
            chkNetworkStream.Enabled = True
            chkPlayerStreamToFile.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Click fires only on user action, and Checked already holds the new state, so the notice
    ''' shows when the option is turned on, not off.
    ''' </summary>
    Private Sub chkAddQuickAccess_Click(sender As Object, e As EventArgs) Handles chkAddQuickAccess.Click
        If chkAddQuickAccess.Checked Then
            MessageBox.Show("This option adds an entry to the main menu to open your favorite application inside the EBSpro's interface." & vbNewLine & vbNewLine & "Warning: Some functions don't work in this way because this is designed just to launch external applications.", "Add Quick Access to main menu", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub LinkWindowsFirewall_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkWindowsFirewall.LinkClicked
        Try
            ' The firewall applet is opened through control.exe; any failure to launch is
            ' swallowed with no feedback.
            System.Diagnostics.Process.Start("control.exe", "firewall.cpl")
        Catch : End Try
    End Sub

    Private Sub Label25_Click(sender As Object, e As EventArgs) Handles Label25.Click

    End Sub

    Private Sub nMobilePort_ValueChanged(sender As Object, e As EventArgs) Handles nMobilePort.ValueChanged

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The folder is opened only when the box returns OK and the directory exists;
        ' Process.Start on a directory opens it in the shell's file browser.
        If MessageBox.Show(Me, "Current data folder is: " & vbNewLine & vbNewLine & SD.PATH.WorkDir & vbNewLine & vbNewLine & "Click in OK to open the folder.", "Data folder", MessageBoxButtons.OK, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then If IO.Directory.Exists(SD.PATH.WorkDir) Then Process.Start(SD.PATH.WorkDir)
    End Sub


    Private Sub PotPlayerHTTPStreamToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PotPlayerHTTPStreamToolStripMenuItem.Click
        txtPlayerName.Text = "PotPlayer (HTTP)"
        ' The argument targets the loopback address; {net_port} stays as literal text in the
        ' template.
        txtPlayerArg.Text = "http://127.0.0.1:{net_port}"
        chkNetworkStream.Checked = True
        chkCloseInstance.Checked = True
        cNetProtocol.SelectedIndex = 0
        nNetBufferSize.Value = 192512

        ' The path is filled in only when the current text is not an existing file, so a path the
        ' user already chose is kept.
        If Not IO.File.Exists(txtPlayerPath.Text) Then
            Dim playerPath As String
            playerPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\DAUM\PotPlayer\PotPlayerMini.exe"
            ' ProgramFiles returns the "(x86)" folder in a 32-bit process, so stripping the suffix
            ' reaches the 64-bit folder, e.g. "C:\Program Files (x86)" becomes "C:\Program Files".
            ' If neither candidate exists, the path text is left unchanged.
            If Not IO.File.Exists(playerPath) Then playerPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).Replace(" (x86)", "") & "\DAUM\PotPlayer\PotPlayerMini64.exe"
            If IO.File.Exists(playerPath) Then txtPlayerPath.Text = playerPath
        End If
    End Sub

    ''' <summary>
    ''' Same preset steps as the HTTP preset above, with "/play" added to the argument and a
    ''' different install folder.
    ''' </summary>
    Private Sub MPCBEHTTPStreamToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MPCBEHTTPStreamToolStripMenuItem.Click
        txtPlayerName.Text = "MPC-BE (HTTP)"
        txtPlayerArg.Text = "http://127.0.0.1:{net_port} /play"
        chkNetworkStream.Checked = True
        chkCloseInstance.Checked = True
        cNetProtocol.SelectedIndex = 0
        nNetBufferSize.Value = 192512

        If Not IO.File.Exists(txtPlayerPath.Text) Then
            Dim playerPath As String
            playerPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\MPC-BE\mpc-be.exe"
            If Not IO.File.Exists(playerPath) Then playerPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).Replace(" (x86)", "") & "\MPC-BE x64\mpc-be64.exe"
            If IO.File.Exists(playerPath) Then txtPlayerPath.Text = playerPath
        End If
    End Sub



    Private Sub chkNoPidFilter_CheckedChanged(sender As Object, e As EventArgs) Handles chkNoPidFilter.CheckedChanged
    End Sub

    Private Sub linkStreamReaderIni_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkStreamReaderIni.LinkClicked
        Try
            ' SD.PATH.Software is joined with no separator, so it must already end with one; the
            ' ini opens in its associated application, and any failure only beeps.
            Process.Start(SD.PATH.Software & "StreamReader.ini")
        Catch ex As Exception
            Beep()
        End Try

    End Sub

    Private Sub chkRawDataHandlingTS_CheckedChanged(sender As Object, e As EventArgs) Handles chkRawDataHandlingTS.CheckedChanged
    End Sub

    Private Sub chkRawDataHandlingTS_Click(sender As Object, e As EventArgs) Handles chkRawDataHandlingTS.Click
        ' As with quick access, the warning appears only when the user clicks the option into the
        ' checked state.
        If chkRawDataHandlingTS.Checked Then
            MessageBox.Show("If you enable this option, all data that comes from device will be send to TCP/UDP/File/.. as it, without any handling, so it may broke some EBSpro's features. This will be useful if you want a raw copy of the data that comes from the demond or for testing.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


End Class
