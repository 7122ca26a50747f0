' Event handlers for the options dialog. They keep dependent controls enabled, visible or mutually
' exclusive with the check boxes and combo boxes that govern them. They fill text fields with
' ready-made copy, info and player templates, and push some choices straight into the shared SD
' settings or into fMain (satellite list, profiles, socket listener). Several Click handlers clear
' a check and call ShowMSG when IsPro is False; they rely on Click following a user toggle, while
' CheckedChanged follows every change, including those made from code. Settings that only apply
' after a restart reveal lblNeedRestart instead of acting.
Imports System.IO

Partial Public Class fOptions
    Inherits Form

    ''' <summary>
    ''' Fills the copy pattern with a multi-line layout, one field per line. Labels get one to three
    ''' {tab} tokens by length so the values start in the same column, and the closing "-" line
    ''' separates consecutive entries.
    ''' </summary>
    Private Sub CompleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompleteToolStripMenuItem.Click
        txtCopyPattern.Text = "Device:{tab}{tab}{tab}{dev}{crlf}" & _
                              "Satellite:{tab}{tab}{sat} ({posid}){crlf}" & _
                              "Transponder:{tab}{freq} MHz{crlf}" & _
                              "Polarization:{tab}{pol}{crlf}" & _
                              "Symbol Rate:{tab}{sr} Ks{crlf}" & _
                              "FEC:{tab}{tab}{tab}{fec}{crlf}" & _
                              "Standard:{tab}{tab}{std}{crlf}" & _
                              "Modulation:{tab}{tab}{mod}{crlf}" & _
                              "Code Mode:{tab}{tab}{codemode}{crlf}" & _
                              "Inversion:{tab}{tab}{inv}{crlf}" & _
                              "Pilot:{tab}{tab}{tab}{pilot}{crlf}" & _
                              "RollOff:{tab}{tab}{rolloff}{crlf}" & _
                              "BitRate:{tab}{tab}{bitrate} Mbit/s{crlf}" & _
                              "Carrier Width:{tab}{carrier} MHz{crlf}" & _
                              "SNR:{tab}{tab}{tab}{snr} dB{crlf}" & _
                              "RF Level:{tab}{tab}{rflevel} dBm{crlf}" & _
                              "Info:{tab}{tab}{tab}{info}{crlf}" & _
                              "User Info:{tab}{tab}{userinfo}{crlf}" & _
                              "-{crlf}"
    End Sub

    ''' <summary>
    ''' The chosen algorithm is not applied here; the click only reveals the restart notice.
    ''' </summary>
    Private Sub nBSAlgo_Click(sender As Object, e As EventArgs)
        lblNeedRestart.Show()
    End Sub

    Private Sub nBSAlgo_ValueChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Like the algorithm selector, the pass count only flags that a restart is needed.
    ''' </summary>
    Private Sub nBSPass_Click(sender As Object, e As EventArgs)
        lblNeedRestart.Show()
    End Sub

    Private Sub nBSPass_ValueChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub tree_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles tree.BeforeSelect

    End Sub

    Private Sub btnPlayerPath_Click(sender As Object, e As EventArgs) Handles btnPlayerPath.Click
        SaveFileDialog1.Title = "Stream to file"
        ' The dialog opens on the folder and base name of the current recording file; the
        ' extension is dropped because the .ts filter supplies it.
        SaveFileDialog1.FileName = Path.GetFileNameWithoutExtension(TS.RecFile)
        SaveFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(TS.RecFile)
        SaveFileDialog1.RestoreDirectory = False
        D(TS.RecFile, DebugType.ShowDate, 0)
        SaveFileDialog1.Filter = "Transport Stream (*.ts)|*.ts"
        ' TS.RecFile is replaced only on OK, so cancelling keeps the previous recording path.
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            TS.RecFile = SaveFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Stream-to-file and network streaming exclude each other. Checking this box clears
    ''' chkNetworkStream, whose own CheckedChanged then runs its Else branch and disables the
    ''' protocol, port and buffer controls.
    ''' </summary>
    Private Sub chkPlayerStreamToFile_CheckedChanged(sender As Object, e As EventArgs) Handles chkPlayerStreamToFile.CheckedChanged
        If chkPlayerStreamToFile.Checked = True Then
            chkNetworkStream.Checked = False
            btnPlayerPath.Enabled = True
        Else
            btnPlayerPath.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This is the mirror of the stream-to-file handler. Checking it clears chkPlayerStreamToFile,
    ''' whose handler then disables the path button.
    ''' </summary>
    Private Sub chkPlayerStreamUDP_CheckedChanged(sender As Object, e As EventArgs) Handles chkNetworkStream.CheckedChanged
        If chkNetworkStream.Checked = True Then
            chkPlayerStreamToFile.Checked = False
            cNetProtocol.Enabled = True
            nNetworkPort.Enabled = True
            nNetBufferSize.Enabled = True
        Else
            cNetProtocol.Enabled = False
            nNetworkPort.Enabled = False
            nNetBufferSize.Enabled = False
        End If
    End Sub

    Private Sub cRFColorScheme_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cRFColorScheme.SelectedIndexChanged

    End Sub

    Private Sub GroupBox3_Enter(sender As Object, e As EventArgs) Handles GroupBox3.Enter

    End Sub

    Private Sub GroupBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GroupBox3.KeyPress

    End Sub

    Private Sub tree_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tree.KeyPress

    End Sub

    Private Sub tree_KeyUp(sender As Object, e As KeyEventArgs) Handles tree.KeyUp

    End Sub

    ''' <summary>
    ''' The OTF settings group is both hidden and disabled whenever chkOTFS is clear. This also runs
    ''' when code clears the box, such as the BLScan2 mode switch.
    ''' </summary>
    Private Sub chkRFBLScan_CheckedChanged(sender As Object, e As EventArgs) Handles chkOTFS.CheckedChanged
        boxOTFSettings.Enabled = chkOTFS.Checked
        boxOTFSettings.Visible = chkOTFS.Checked
    End Sub

    Private Sub chkPlayerStreamToFile_CheckStateChanged(sender As Object, e As EventArgs) Handles chkPlayerStreamToFile.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Click is raised after the check has already toggled, so for a non-pro user the check is
    ''' reverted and the notice is shown. Reverting raises CheckedChanged, which disables the path
    ''' button again.
    ''' </summary>
    Private Sub chkPlayerStreamToFile_Click(sender As Object, e As EventArgs) Handles chkPlayerStreamToFile.Click
        If IsPro = False Then
            chkPlayerStreamToFile.Checked = False
            ShowMSG()
        End If
    End Sub

    ''' <summary>
    ''' This uses the same pro-only revert as the stream-to-file box.
    ''' </summary>
    Private Sub chkSaveTransponders_Click(sender As Object, e As EventArgs) Handles chkSaveTransponders.Click
        If IsPro = False Then
            chkSaveTransponders.Checked = False
            ShowMSG()
        End If
    End Sub

    ''' <summary>
    ''' Reverting here also hides the OTF settings group through chkOTFS_CheckedChanged.
    ''' </summary>
    Private Sub chkOTFS_Click(sender As Object, e As EventArgs) Handles chkOTFS.Click
        If IsPro = False Then
            chkOTFS.Checked = False
            ShowMSG()
        End If
    End Sub

    Private Sub txtPlayerPath_GotFocus(sender As Object, e As EventArgs) Handles txtPlayerPath.GotFocus

    End Sub

    Private Sub txtPlayerPath_LostFocus(sender As Object, e As EventArgs) Handles txtPlayerPath.LostFocus

    End Sub

    ''' <summary>
    ''' The background shows at a glance whether the path points to an existing file: white when it
    ''' does, salmon when it doesn't.
    ''' </summary>
    Private Sub txtPlayerPath_TextChanged(sender As Object, e As EventArgs) Handles txtPlayerPath.TextChanged
        If IO.File.Exists(txtPlayerPath.Text) Then
            txtPlayerPath.BackColor = Color.White
            Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(txtPlayerPath.Text)
            If txtPlayerPath.Focused = True Or btnPlayerPath.Focused = True Then
                txtPlayerName.Text = Path.GetFileNameWithoutExtension(fvi.FileName) & " " & Replace(fvi.FileVersion, ",", ".")
            End If
        Else
            txtPlayerPath.BackColor = Color.Salmon
        End If
    End Sub

    ''' <summary>
    ''' Turning the option on starts listening on nMobilePort, but only if the listener is closed.
    ''' It then refreshes the interface list by calling the local-connection handler directly, which
    ''' ignores its arguments.
    ''' </summary>
    Private Sub chkMobile_CheckedChanged(sender As Object, e As EventArgs) Handles chkMobile.CheckedChanged
        If chkMobile.Checked = True Then
            If IsPro = True Then
                If fMain.wskListen.State = WinsockStates.Closed Then
                    fMain.wskListen.Listen(nMobilePort.Value)
                    boxEBSproMobile.Visible = True
                End If
                rLocalConnection_CheckedChanged(Nothing, Nothing)
            Else
                ' Unchecking from inside this handler raises CheckedChanged again. That second
                ' pass takes the Else branch, closing the sockets and hiding the mobile group
                ' before the notice appears.
                chkMobile.Checked = False
                ShowMSG()
            End If
        Else
            ' The listener is closed only while it is listening, but the server socket is always
            ' closed when the option is turned off.
            If fMain.wskListen.State = WinsockStates.Listening Then
                fMain.wskListen.Close()
                fMain.wskListen.Dispose()
            End If
            fMain.wskServer.Close()
            fMain.wskServer.Dispose()
            boxEBSproMobile.Visible = False
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Sends the text box contents as-is over the server socket that fMain holds.
        fMain.wskServer.Send(txtSendText.Text)
    End Sub

    ''' <summary>
    ''' Lists the local addresses for a LAN connection and shows the listener's port next to them.
    ''' </summary>
    Private Sub rLocalConnection_CheckedChanged(sender As Object, e As EventArgs) Handles rLocalConnection.CheckedChanged
        If rLocalConnection.Checked = True Then
            cNetInterfaces.Items.Clear()
            For Each ip In fMain.wskListen.LocalIP
                If ip.IndexOf(".") > 1 Then
                    cNetInterfaces.Items.Add(ip)
                End If
            Next
            ' The first address found is preselected. If none qualify, the list stays empty and
            ' the text is left unchanged.
            If cNetInterfaces.Items.Count >= 1 Then
                cNetInterfaces.Text = cNetInterfaces.Items.Item(0)
            End If
            txtMobilePort.Text = fMain.wskListen.LocalPort
        End If
    End Sub

    ''' <summary>
    ''' For an internet connection, the external address is fetched from the SD.URLS.link_getip
    ''' service and shown with a port-forwarding reminder.
    ''' </summary>
    Private Sub rInternetConnection_CheckedChanged(sender As Object, e As EventArgs) Handles rInternetConnection.CheckedChanged
        If rInternetConnection.Checked = True Then
            'get external ip
            Dim resp_stato As String
            resp_stato = 0
            Dim ipdata As String = httpFunc(SD.URLS.link_getip, Nothing, Nothing, "", My.Application.Info.Version.ToString, resp_stato, "")

            'generate connection info
            cNetInterfaces.Items.Clear()
            ' Only HTTP status 200 counts as success. Any other status leaves "Not available" as
            ' the single entry.
            If resp_stato = 200 Then
                cNetInterfaces.Items.Add(Trim(ipdata))
            Else
                cNetInterfaces.Items.Add("Not available")
            End If
            ' Both branches add exactly one item, so the first item is always selected here.
            If cNetInterfaces.Items.Count >= 1 Then
                cNetInterfaces.Text = cNetInterfaces.Items.Item(0)
            End If
            txtMobilePort.Text = fMain.wskListen.LocalPort
            MessageBox.Show("If you want to use EBSpro Mobile Server from outside your local network (Aka Internet) you need to open the port " & txtMobilePort.Text & " in order to make it work!" & vbNewLine & vbNewLine & "That's is commonly called 'NAT' or 'Port Forwarding' in some routers" & vbNewLine & vbNewLine & "This is your external IP: " & Trim(ipdata), "Internet", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The limit panel is usable only with the horizon limit on. Clearing the horizon limit also
    ''' clears the motor limit, so motor limits are never left active on their own.
    ''' </summary>
    Private Sub chkLimitSatListToHorizont_CheckedChanged(sender As Object, e As EventArgs) Handles chkLimitSatListToHorizont.CheckedChanged
        pLimits.Enabled = chkLimitSatListToHorizont.Checked
        If chkLimitSatListToHorizont.Checked = False Then
            chkMotorLimit.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The limit controls take effect only here. All four values are copied into SD.USALS before
    ''' fMain.GetSatList rebuilds the list, so the rebuilt list uses the new limits.
    ''' </summary>
    Private Sub btnApplyUSALSChanges_Click(sender As Object, e As EventArgs) Handles btnApplyUSALSChanges.Click
        SD.USALS.LimitToHorizont = chkLimitSatListToHorizont.Checked
        SD.USALS.LimitToMotorLimits = chkMotorLimit.Checked
        SD.USALS.EastLimit = nLimitEast.Value
        SD.USALS.WestLimit = nLimitWest.Value
        fMain.GetSatList()
    End Sub

    Private Sub btnApplyChangesSatlistFormat_Click(sender As Object, e As EventArgs) Handles btnApplyChangesSatlistFormat.Click
        ' The format is stored before the list is rebuilt; in the reverse order the list would
        ' still use the old format.
        SatListFormat = txtSatListFormat.Text
        fMain.GetSatList()
    End Sub

    Private Sub pMisc_Paint(sender As Object, e As PaintEventArgs) Handles pMisc.Paint

    End Sub

    Private Sub nLOFCorrection_KeyPress(sender As Object, e As KeyPressEventArgs) Handles nLOFCorrection.KeyPress

    End Sub

    Private Sub nLOFCorrection_KeyUp(sender As Object, e As KeyEventArgs) Handles nLOFCorrection.KeyUp
        ' Typed digits do not raise ValueChanged until the NumericUpDown commits them, so the
        ' results label is recomputed on every key release.
        nLOFCorrection_ValueChanged(Nothing, Nothing)
    End Sub

    Private Sub nLOFCorrection_ValueChanged(sender As Object, e As EventArgs) Handles nLOFCorrection.ValueChanged
        ' Each LOF field of fMain is shifted by the correction. Because + binds tighter than &,
        ' the numbers are added before being joined into text; for example, LOF1 9750 with
        ' correction 2 shows "LOF1: 9752".
        lbl_LOFResults.Text = "LOF1: " & fMain.nLOF1.Value + nLOFCorrection.Value & vbNewLine & "LOF2: " & fMain.nLOF2.Value + nLOFCorrection.Value & vbNewLine & "LOFSW: " & fMain.nLOFSW.Value + nLOFCorrection.Value
    End Sub

    Private Sub chkProBER_CheckedChanged(sender As Object, e As EventArgs) Handles chkProBER.CheckedChanged

    End Sub

    Private Sub StandardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StandardToolStripMenuItem.Click
        ' This is the single-line alternative to the Complete layout, with one field after another
        ' in brackets and dashes.
        txtCopyPattern.Text = "[{orbpos}] {freq} - {pol} - {sr} - {fec} - {mod} (SNR: {snr} dB, RFLevel: {rflevel} dBm)"
    End Sub

    Private Sub LinkEBSproMobile_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkEBSproMobile.LinkClicked
        ' Process.Start opens the address with the system's default handler.
        Process.Start(SD.URLS.link_mobile)
    End Sub

    Private Sub cBSMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cBSMode.SelectedIndexChanged
        ' nBSMinCW is locked together with OTFS in BLScan2 mode.
        If cBSMode.SelectedIndex = BLScanMode.BLScan2 Then
            ' BLScan2 turns OTFS off and locks it. Clearing from code raises CheckedChanged, which
            ' hides its settings, but not Click, so no pro message appears.
            chkOTFS.Checked = False
            chkOTFS.Enabled = False
            nBSMinCW.Enabled = False
        Else
            ' Leaving BLScan2 unlocks both controls but does not restore an OTFS check cleared on
            ' entry.
            chkOTFS.Enabled = True
            nBSMinCW.Enabled = True
        End If
    End Sub

    Private Sub btnSF1H_Click(sender As Object, e As EventArgs) Handles btnSF1H.Click
        ' The picker opens on the button's current color, and the button's BackColor itself holds
        ' the chosen value; cancelling leaves it unchanged.
        dlgColor.Color = btnSF1H.BackColor
        If dlgColor.ShowDialog = DialogResult.OK Then
            btnSF1H.BackColor = dlgColor.Color
        End If
    End Sub

    Private Sub btnSF24H_Click(sender As Object, e As EventArgs) Handles btnSF24H.Click
        ' This uses the same color-on-button scheme as btnSF1H.
        dlgColor.Color = btnSF24H.BackColor
        If dlgColor.ShowDialog = DialogResult.OK Then
            btnSF24H.BackColor = dlgColor.Color
        End If
    End Sub

    Private Sub cTPFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cTPFormat.SelectedIndexChanged

    End Sub

    Private Sub lblCopyPatternSample_Click(sender As Object, e As EventArgs) Handles lblCopyPatternSample.Click

    End Sub

    Private Sub picInfo_Click(sender As Object, e As EventArgs) Handles picInfo.Click
        ' Shows the All_Vars text in an information box; PictureBox3 shows the same text.
        MessageBox.Show(All_Vars, "@Vars", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' This is a preset for a player receiving the stream over UDP. The argument template is full
    ''' of brace tokens ({proto}, {net_port}, {sid}, {data_folder} and others) that stand for values
    ''' of the stream being played.
    ''' </summary>
    Private Sub VLCStreamToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VLCStreamToolStripMenuItem.Click
        txtPlayerName.Text = "VLC (UDP)"
        txtPlayerArg.Text = _
            "{proto}://@:{net_port}" & " :meta-author=Obvitro-Software :meta-artist=""{srvname} ({srvprov})"" :meta-title=""{freq} {pol} {sr} / RF: {rflevel} SNR: {snr} | {sat} @ {curr_dev_name}"" :meta-copyright=""EBSpro"" :input-timeshift-path=""{data_folder}"" :input-record-path=""{data_folder}"" :no-input-record-native --snapshot-path=""{data_folder}VLC_snapshot.jpg"" --snapshot-format=jpg --network-caching=500 --no-qt-video-autoresize --program={sid}"
        ' Checking network streaming here also clears stream-to-file and enables the network
        ' controls through their handlers.
        chkNetworkStream.Checked = True
        chkCloseInstance.Checked = True
        ' The protocol is set before the buffer because changing the protocol runs
        ' cNetProtocol_SelectedIndexChanged, which moves nNetBufferSize.Maximum. Index 1 caps the
        ' buffer at 65424, which equals 188 × 348, so the value fits and passes the packet-size
        ' check.
        cNetProtocol.SelectedIndex = 1
        nNetBufferSize.Value = 65424

        'Verifico se esiste il file oppure ne tento la correzione automatica
        If IO.File.Exists(txtPlayerPath.Text) = False Then
            Dim possible_vlc_path As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\VideoLAN\VLC\vlc.exe"
            'Se non esiste FORSE c'è una partizione VISTA o WIN7 64bit
            If IO.File.Exists(possible_vlc_path) = False Then
                ' In a 32-bit process, SpecialFolder.ProgramFiles returns the "(x86)" folder, so
                ' stripping that suffix aims the second try at the native Program Files folder.
                possible_vlc_path = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).Replace(" (x86)", "") & "\VideoLAN\VLC\vlc.exe"
            End If
            'Eseguo l'update
            If IO.File.Exists(possible_vlc_path) = True Then
                txtPlayerPath.Text = possible_vlc_path
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is a UDP preset for a different player. It uses protocol index 1 with the same
    ''' 65424-byte buffer and a single candidate install folder.
    ''' </summary>
    Private Sub TSReaderStreamFromEBSProToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TSReaderStreamFromEBSProToolStripMenuItem.Click
        'TSReader (UDP) - funziona!
        txtPlayerName.Text = "TSReader (UDP)"
        txtPlayerArg.Text = "-s TSReader_UDPUnicast.dll {net_port}"
        chkNetworkStream.Checked = True
        chkCloseInstance.Checked = True
        cNetProtocol.SelectedIndex = 1
        nNetBufferSize.Value = 65424

        'Verifico se esiste il file oppure ne tento la correzione automatica
        If IO.File.Exists(txtPlayerPath.Text) = False Then
            Dim possible_player_path As String
            possible_player_path = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\COOL.STF\TSReader\TSReader.exe"
            'Eseguo l'update
            If IO.File.Exists(possible_player_path) = True Then
                txtPlayerPath.Text = possible_player_path
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the TCP variant of the previous preset. It selects protocol index 0 but leaves the
    ''' buffer size as it was.
    ''' </summary>
    Private Sub TSReaderTCPStreamToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TSReaderTCPStreamToolStripMenuItem.Click
        txtPlayerName.Text = "TSReader (TCP)"
        txtPlayerArg.Text = "-s TSReader_TCP 127.0.0.1 {net_port}"
        chkNetworkStream.Checked = True
        chkCloseInstance.Checked = True
        cNetProtocol.SelectedIndex = 0

        'Verifico se esiste il file oppure ne tento la correzione automatica
        If IO.File.Exists(txtPlayerPath.Text) = False Then
            Dim possible_player_path As String
            possible_player_path = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\COOL.STF\TSReader\TSReader.exe"
            'Eseguo l'update
            If IO.File.Exists(possible_player_path) = True Then
                txtPlayerPath.Text = possible_player_path
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is a TCP preset for the first player. Index 0 is selected first, which raises the
    ''' buffer maximum to 192512 (188 × 1024), so assigning that value afterwards stays within
    ''' range.
    ''' </summary>
    Private Sub VLCTCPStreamToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VLCTCPStreamToolStripMenuItem.Click
        txtPlayerName.Text = "VLC (TCP)"
        txtPlayerArg.Text = "{proto}://127.0.0.1:{net_port}" & " :meta-author=Obvitro-Software :meta-artist=""{srvname} ({srvprov})"" :meta-title=""{freq} {pol} {sr} / RF: {rflevel} SNR: {snr} | {sat} @ {curr_dev_name}"" :meta-copyright=""EBSpro"" :input-timeshift-path=""{data_folder}"" :input-record-path=""{data_folder}"" :no-input-record-native --snapshot-path=""{data_folder}VLC_snapshot.jpg"" --snapshot-format=jpg --network-caching=500 --no-qt-video-autoresize --program={sid}"
        chkNetworkStream.Checked = True
        chkCloseInstance.Checked = True
        cNetProtocol.SelectedIndex = 0
        nNetBufferSize.Value = 192512

        'Verifico se esiste il file oppure ne tento la correzione automatica
        If IO.File.Exists(txtPlayerPath.Text) = False Then
            Dim possible_vlc_path As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\VideoLAN\VLC\vlc.exe"
            'Se non esiste FORSE c'è una partizione VISTA o WIN7 64bit
            If IO.File.Exists(possible_vlc_path) = False Then
                possible_vlc_path = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\VideoLAN\VLC\vlc.exe"
            End If
            'Eseguo l'update
            If IO.File.Exists(possible_vlc_path) = True Then
                txtPlayerPath.Text = possible_vlc_path
            End If
        End If
    End Sub

    ''' <summary>
    ''' This preset makes the player itself serve the stream over HTTP. It turns on network
    ''' streaming but keeps the current protocol and buffer settings.
    ''' </summary>
    Private Sub VLCHTTPOutputFromVLCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VLCHTTPOutputFromVLCToolStripMenuItem.Click
        txtPlayerName.Text = "VLC (HTTP output)"
        txtPlayerArg.Text = "{proto}://@:{net_port}" & " :meta-title=""{sat} @ {dev}"" :meta-author=Obvitro-Software :meta-artist=""{freq} {pol} {sr} / RF: {rflevel} SNR: {snr}"" :meta-copyright=""EBSpro"" :input-timeshift-path=""{data_folder}"" :input-record-path=""{data_folder}"" :no-input-record-native --snapshot-path=""{data_folder}VLC_snapshot.jpg"" --snapshot-format=jpg :sout=#http{dst=:8080/ebspro.ts} :ttl=10 :sout-keep"
        chkNetworkStream.Checked = True
        chkCloseInstance.Checked = True

        'Verifico se esiste il file oppure ne tento la correzione automatica
        If IO.File.Exists(txtPlayerPath.Text) = False Then
            Dim possible_vlc_path As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\VideoLAN\VLC\vlc.exe"
            'Se non esiste FORSE c'è una partizione VISTA o WIN7 64bit
            If IO.File.Exists(possible_vlc_path) = False Then
                possible_vlc_path = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).Replace(" (x86)", "") & "\VideoLAN\VLC\vlc.exe"
            End If
            'Eseguo l'update
            If IO.File.Exists(possible_vlc_path) = True Then
                txtPlayerPath.Text = possible_vlc_path
            End If
        End If

        ' The restart notice appears only if the PID filter was actually disabled; it is checked
        ' before the box is cleared so an unchanged setting raises no notice.
        If chkNoPidFilter.Checked = True Then
            lblNeedRestart.Show()
        End If

        chkNoPidFilter.Checked = False
    End Sub

    ''' <summary>
    ''' Same as the HTTP preset, but the output is transcoded before being served; the same
    ''' PID-filter handling follows.
    ''' </summary>
    Private Sub VLCHTTPOutputFromVLCMP4FormatToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VLCHTTPOutputFromVLCMP4FormatToolStripMenuItem.Click
        txtPlayerName.Text = "VLC (HTTP output MP4)"
        txtPlayerArg.Text = "{proto}://@:{net_port}" & " :meta-title=""{sat} @ {dev}"" :meta-author=Obvitro-Software :meta-artist=""{freq} {pol} {sr} / RF: {rflevel} SNR: {snr}"" :meta-copyright=""EBSpro"" :input-timeshift-path=""{data_folder}"" :input-record-path=""{data_folder}"" :no-input-record-native --snapshot-path=""{data_folder}VLC_snapshot.jpg"" --snapshot-format=jpg :sout=#transcode{vcodec=h264,vb=500,fps=25,scale=0,acodec=mpga,ab=128,channels=2,samplerate=44100}:http{dst=:8080/ebspro.ts} :ttl=10 :sout-keep"
        chkNetworkStream.Checked = True
        chkCloseInstance.Checked = True

        'Verifico se esiste il file oppure ne tento la correzione automatica
        If IO.File.Exists(txtPlayerPath.Text) = False Then
            Dim possible_vlc_path As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\VideoLAN\VLC\vlc.exe"
            'Se non esiste FORSE c'è una partizione VISTA o WIN7 64bit
            If IO.File.Exists(possible_vlc_path) = False Then
                possible_vlc_path = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).Replace(" (x86)", "") & "\VideoLAN\VLC\vlc.exe"
            End If
            'Eseguo l'update
            If IO.File.Exists(possible_vlc_path) = True Then
                txtPlayerPath.Text = possible_vlc_path
            End If
        End If

        If chkNoPidFilter.Checked = True Then
            lblNeedRestart.Show()
        End If

        chkNoPidFilter.Checked = False
    End Sub


    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        MessageBox.Show(All_Vars, "@Vars", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub cInfoFormatPreConfg_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cInfoFormatPreConfg.SelectedIndexChanged
        ' Maps each preset index to an info template. Index 0 empties the field, and any index
        ' outside 0 to 3 leaves the text untouched.
        Select Case cInfoFormatPreConfg.SelectedIndex
            Case 0
                txtInfoFormat.Text = String.Empty
            Case 1
                txtInfoFormat.Text = "{date}"
            Case 2
                txtInfoFormat.Text = "{rflevel} dBm, {snr} dB"
            Case 3
                txtInfoFormat.Text = "{rflevel} dBm, {snr} dB [{date}]"
        End Select
    End Sub

    ''' <summary>
    ''' Non-pro users get the revert and notice. For pro users only switching the analyzer on shows
    ''' the restart notice; switching it off does not.
    ''' </summary>
    Private Sub chkEnableTSAnalyzer_Click(sender As Object, e As EventArgs) Handles chkEnableTSAnalyzer.Click
        If IsPro = False Then
            chkEnableTSAnalyzer.Checked = False
            ShowMSG()
        Else
            If chkEnableTSAnalyzer.Checked = True Then
                lblNeedRestart.Show()
            End If
        End If
    End Sub

    Private Sub chkEnableSignalMonitor_Click(sender As Object, e As EventArgs) Handles chkEnableSignalMonitor.Click
        ' Either direction of the signal monitor toggle needs a restart.
        lblNeedRestart.Show()

    End Sub

    Private Sub chkEnableTSAnalyzer_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableTSAnalyzer.CheckedChanged
    End Sub

    ''' <summary>
    ''' Index 0 allows 192512 bytes (188 × 1024) and any other index 65424 (188 × 348). Lowering the
    ''' maximum clamps a larger current value down to it, so switching from 192512 to index 1 leaves
    ''' 65424.
    ''' </summary>
    Private Sub cNetProtocol_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cNetProtocol.SelectedIndexChanged
        If cNetProtocol.SelectedIndex = 0 Then
            nNetBufferSize.Maximum = 192512
        Else
            nNetBufferSize.Maximum = 65424
        End If
    End Sub

    ''' <summary>
    ''' The buffer should hold whole 188-byte transport-stream packets. DivRem gives the remainder;
    ''' for example, 65000 leaves 140, and accepting the offer sets 64860 (188 × 345).
    ''' </summary>
    Private Sub nNetBufferSize_LostFocus(sender As Object, e As EventArgs) Handles nNetBufferSize.LostFocus
        Dim reminder As Integer
        Math.DivRem(CInt(nNetBufferSize.Value), 188, reminder)
        If reminder > 0 Then 'potrebbe dare problemi
            If MessageBox.Show("The current buffer size isn't multiple of 188. Do you want that EBSpro fix it?", "Buffer size", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                'fix (se va ok sostituire il valore)
                nNetBufferSize.Value = nNetBufferSize.Value - reminder
            End If
        End If
    End Sub

    Private Sub nNetBufferSize_ValueChanged(sender As Object, e As EventArgs) Handles nNetBufferSize.ValueChanged

    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click

    End Sub

    Private Sub picInfoSatListFormat_Click(sender As Object, e As EventArgs) Handles picInfoSatListFormat.Click

    End Sub

    Private Sub btnChooseDataFolder_Click(sender As Object, e As EventArgs) Handles btnChooseDataFolder.Click
        ' Any exception from the dialog or the registry write ends in a beep only, and the stored
        ' folder keeps its previous value.
        Try
            'options - Root data folder
            FldrBrowser.SelectedPath = SD.PATH.WorkDir
            FldrBrowser.Description = "Current location: " & SD.PATH.WorkDir
            FldrBrowser.ShowNewFolderButton = True
            FldrBrowser.RootFolder = Environment.SpecialFolder.MyComputer
            If FldrBrowser.ShowDialog() = DialogResult.OK Then
                ' The chosen folder is saved with a trailing backslash under SD.PATH.Software.
                ' SD.PATH.WorkDir is not changed, so the new folder applies only after a restart.
                If regedit.save_reg(SD.PATH.Software, FldrBrowser.SelectedPath & "\") = True Then
                    MessageBox.Show("New data folder set: " & vbNewLine & FldrBrowser.SelectedPath & "\" & vbNewLine & vbNewLine & "Restart application for the change takes effect.", "Data Folder", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("ERROR", "Data folder", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    Private Sub cTabModeSA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cTabModeSA.SelectedIndexChanged
        ' The analyzer tab is refused while the analyzer check box is off.
        If cTabModeSA.SelectedIndex = enum_SA_TabFocus.TSA And chkEnableTSAnalyzer.Checked = False Then
            MessageBox.Show("TS Analyzer is turned off. Please check it before do this!", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Setting Classic re-enters this handler, which then passes without a message.
            cTabModeSA.SelectedIndex = enum_SA_TabFocus.Classic
        End If
    End Sub

    Private Sub chkCheckForUpdates_CheckedChanged(sender As Object, e As EventArgs) Handles chkCheckForUpdates.CheckedChanged

    End Sub

    Private Sub chkShowBetaVersions_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowBetaVersions.CheckedChanged
    End Sub

    Private Sub chkShowBetaVersions_Click(sender As Object, e As EventArgs) Handles chkShowBetaVersions.Click
        ' Click follows the toggle, so the warning appears only when the box has just been
        ' checked, and answering No reverts it. Unchecking needs no confirmation.
        If chkShowBetaVersions.Checked = True Then
            If MessageBox.Show("SmartUpdater will show you unstable versions like alpha or beta versions that may doesn't work well but you can test it if you want." & vbNewLine & "Usually all these versions should work well, but might have some bugs or very new unstable features." & vbNewLine & vbNewLine & "Do you really want to continue?", "SmartUpdater", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                chkShowBetaVersions.Checked = False
            End If
        End If
    End Sub

    Private Sub btnBlackListColor_Click(sender As Object, e As EventArgs) Handles btnBlackListColor.Click
        dlgColor.Color = btnBlackListColor.BackColor
        If dlgColor.ShowDialog = DialogResult.OK Then
            btnBlackListColor.BackColor = dlgColor.Color
        End If
    End Sub

    Private Sub chkEnableWeather_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableWeather.CheckedChanged
        ' The weather flag is written to SD.SETTINGS on every change, whether made by the user or
        ' from code.
        SD.SETTINGS.EnableWeatherInfo = chkEnableWeather.Checked
    End Sub

    Private Sub chkEnableWeather_Click(sender As Object, e As EventArgs) Handles chkEnableWeather.Click
        If chkEnableWeather.Checked = True Then
            ' A topmost form would cover the InputBox, so it is sent back first.
            If TopMost = True Then SendToBack()
            ' The prompt starts with the stored location. InputBox returns an empty string on
            ' cancel, which leads to the exit below, before the restart notice.
            Dim input As String = InputBox("Your city and country (eg.: England, United Kingdom):", "Weather - City", SD.MISC.Weather_Code)
            If input <> String.Empty Then
                SD.MISC.Weather_Code = input
                ' The three buttons stand for the three units: Yes is Celsius, No is Fahrenheit
                ' and Cancel is Kelvin, so no answer leaves the unit unset.
                Dim dr1 As DialogResult = MessageBox.Show("How you want to show you the temperature degrees?" & vbNewLine & vbNewLine & "Celsius (ºC): YES" & vbNewLine & "Fahrenheit (ºF): NO" & vbNewLine & "Kelvin (k): CANCEL", "Celsius or Fahrenheit or Kelvin", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If dr1 = DialogResult.Yes Then
                    SD.MISC.Weather_Unit = WeatherUnit.C
                ElseIf dr1 = DialogResult.No Then
                    SD.MISC.Weather_Unit = WeatherUnit.F
                ElseIf dr1 = DialogResult.Cancel Then
                    SD.MISC.Weather_Unit = WeatherUnit.K
                End If
                MessageBox.Show("Done. Thank you.")
            Else
                Exit Sub
            End If
        End If
        ' Both a completed setup and unchecking the box reach this line and show the restart
        ' notice.
        lblNeedRestart.Show()
    End Sub

    Private Sub btnSetDefaultFolder_Click(sender As Object, e As EventArgs) Handles btnSetDefaultFolder.Click
        ' The prompt shows the default location as the application-data folder plus the
        ' executable's name, next to the current one.
        If MessageBox.Show("Current data folder location: " & SD.PATH.WorkDir & vbNewLine & "Default location should be: " & Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & Path.GetFileNameWithoutExtension(Application.ExecutablePath) & "\" & vbNewLine & vbNewLine & "Do you want to continue?", "Data folder - Set default", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
            ' An empty value is stored in place of a folder path. As with choosing a folder, it
            ' takes effect after a restart.
            If regedit.save_reg(SD.PATH.Software, "") = True Then
                MessageBox.Show("Data folder set to default." & vbNewLine & vbNewLine & "Restart application for the change takes effect.", "Data folder", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("ERROR", "Data folder", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub

    Private Sub chkProfSortBySatID_Click(sender As Object, e As EventArgs) Handles chkProfSortBySatID.Click
        ' Click follows the toggle, so Checked already holds the new sort choice. Declining keeps
        ' the choice but leaves the profile list as it is.
        If MessageBox.Show("Apply changes now?", "Profile list", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            fMain.GetProfiles(True, chkProfSortBySatID.Checked)
        End If
    End Sub

End Class
