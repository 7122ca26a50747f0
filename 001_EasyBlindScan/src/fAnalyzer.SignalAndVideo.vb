' Handles the signal analyzer window's UI events. These cover applying PLS settings to the tuner,
' resetting SNR, BER and TS counters, IQ test output, the TS tree's context menu and service
' playback, and an embedded LibVLC player. SetFullScreenVideo moves the video panel between the
' player tab and the form itself and records the mode in VideoModeStatus. Menu toggles,
' double-clicks and middle-clicks all route through it, and the popup menu and mouse handlers read
' that mode or the floating item's check state to decide what to allow. Dragging the floating
' window needs MouseDown to store mouseOffset and set isMouseDown before MouseMove uses them.
Imports System.Threading
Imports ZedGraph
Imports TSAnalyzer
Imports LibVLCSharp.Shared
Imports LibVLCSharp.WinForms

Partial Public Class fAnalyzer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parameter block for an extended blind scan, with frequency, range, polarisation, LNB
    ''' oscillator and switch values, minimum symbol rate and standard, all as unsigned integers.
    ''' </summary>
    Public Structure BLScanExParamsStr
        Public freq As UInteger
        Public freq_range As UInteger
        Public pol As UInteger
        Public lof1 As UInteger
        Public lof2 As UInteger
        Public lofsw As UInteger
        Public minsr As UInteger
        Public std As UInteger
    End Structure
    ''' <summary>
    ''' Stored in VideoModeStatus by SetFullScreenVideo: Normal keeps the panel in the player tab,
    ''' FullScreen fills a maximized borderless form, and FloatingWindow makes a topmost tool
    ''' window.
    ''' </summary>
    Public Enum VideoOutputMode
        Normal
        FullScreen
        FloatingWindow
    End Enum
    Structure snr_chk
        ''' <summary>
        ''' Max/min snr control for a chance that signal not locked
        ''' </summary>
        Dim timestamp_max, timestamp_min As Long
        Dim device_name As String
        Dim max_snr As Single, min_snr As Single
        ''' <summary>
        ''' temp_max_snr is a list that pBarSNR_myClick clears, so it must already be created before
        ''' the SNR bar can be clicked.
        ''' </summary>
        Dim temp_max_snr As List(Of Single), temp_min_snr As Single
        Dim freq As Integer
    End Structure

    Private Delegate Sub LoadTSTreeDelegate(filename As String)
    ''' <summary>
    ''' Applies the PLS mode and code to the tuner. Only indexes 0 to 2 in a Pro build with
    ''' CAPS_PLSSEL set in GetCaps() reach PLSSel; anything else falls to the branch that may send
    ''' PLSSel(0, 1).
    ''' </summary>
    Private Sub btnDT_SetPLS_Click(sender As Object, e As EventArgs) Handles btnDT_SetPLS.Click
        ' The combined condition admits SelectedIndex -1 (nothing chosen), which the next block
        ' turns into mode 2.
        If cDT_PLSMode.SelectedIndex <= 2 And IsPro Then
            If (GetCaps() And CAPS.CAPS_PLSSEL) <> 0 Then
                ' Setting SelectedIndex from code fires SelectedIndexChanged, which hides the code
                ' box and button, but not SelectionChangeCommitted, so this does not call back
                ' into this method.
                If cDT_PLSMode.SelectedIndex = -1 Then
                    cDT_PLSMode.SelectedIndex = 2
                End If
                Dim r As Boolean = PLSSel(cDT_PLSMode.SelectedIndex, CInt(nDT_PLSCode.Value))
                D("PLSSel: Mode = " & cDT_PLSMode.SelectedIndex & ", code = " &
                  nDT_PLSCode.Value & ": " & r, DebugType.ShowDate, 0)
                lblLockTimeDT.Text = "PLSSel: Mode = " & cDT_PLSMode.SelectedIndex & ", code = " & nDT_PLSCode.Value & ": " & r
                ' Blocks the UI thread for two seconds after the PLS change before SD.SIGNAL.Lock
                ' is read.
                Thread.Sleep(2000)
                ' With a lock and no signal-info support, signal details are written out and, if
                ' the TS analyzer is shown, a TS scan starts; otherwise the transponder field is
                ' cleared to "-".
                If SD.SIGNAL.Lock And Not SD.SIGNAL.IsSignalInfo_Supported Then
                    PutSignalInfo()
                    If ShowTSAnalyzer Then
                        Call ScanTS("")
                    End If
                Else
                    SetTransponderInfo("-")
                End If
            Else
                lblLockTimeDT.Text = "No supported!"
            End If
        Else
            ' This branch tests cPLMode, a separate combo from cDT_PLSMode, and only sends
            ' PLSSel(0, 1) when that combo is at index 2.
            If cPLMode.SelectedIndex = 2 Then
                PLSSel(0, 1)
                D("PLSSel: Off?", DebugType.ShowDate, 0)
                lblLockTimeDT.Text = "PLSSel turned off"
            End If
        End If
    End Sub

    Private Sub cDT_PLSMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cDT_PLSMode.SelectedIndexChanged

        ' Index 2 needs no code entry or Set button, so both are hidden. The committed-selection
        ' handler applies that mode immediately instead.
        If cDT_PLSMode.SelectedIndex = 2 Then
            nDT_PLSCode.Visible = False
            btnDT_SetPLS.Visible = False
        Else
            nDT_PLSCode.Visible = True
            btnDT_SetPLS.Visible = True

        End If
    End Sub

    Private Sub cDT_PLSMode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cDT_PLSMode.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only on a user choice, so picking index 2 applies at
        ' once, while other modes wait for the Set button.
        If cDT_PLSMode.SelectedIndex = 2 Then
            btnDT_SetPLS_Click(sender, e)
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim iq As IQStruc = New IQStruc()

        ' Dumps one IQ scan to the console between start and end markers, one byte per line as an
        ' integer from 0 to 255, or an error marker if the scan fails.
        If IQScan(0, iq, 100) Then
            Console.WriteLine("<<<IQ-Start>>>")
            For Each b As Byte In iq.IQArray
                Console.WriteLine(CInt(b))
            Next
            Console.WriteLine("<<<IQ-End>>>")
        Else
            Console.WriteLine("<<<IQ-ERROR>>>")

        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        CreateIQGraph()
        Dim iq As IQStruc = New IQStruc()
        IQScan(0, iq, 100)

        ' Plots eight fixed points: four on the axes at ±100 and four diagonals at ±75. AxisChange
        ' then recalculates the ZedGraph axis ranges before Refresh redraws.
        AddIQPoint(IQGraph, 0, -100)
        AddIQPoint(IQGraph, 0, 100)
        AddIQPoint(IQGraph, 100, 0)
        AddIQPoint(IQGraph, -100, 0)

        AddIQPoint(IQGraph, 75, -75)
        AddIQPoint(IQGraph, -75, -75)
        AddIQPoint(IQGraph, -75, 75)
        AddIQPoint(IQGraph, 75, 75)

        IQGraph.AxisChange()
        IQGraph.Refresh()

    End Sub

    Private Sub pBarSNR_Load(sender As Object, e As EventArgs) Handles pBarSNR.Load

    End Sub

    Private Sub pBarBER_Load(sender As Object, e As EventArgs) Handles pBarBER.Load

    End Sub

    Private Sub pBarSNR_myClick(sender As Object, e As EventArgs) Handles pBarSNR.myClick
        ' Dropping max_snr to -50 and emptying the history makes the next reading above -50 the
        ' new maximum.
        my_snr_chk.max_snr = -50
        my_snr_chk.temp_max_snr.Clear()
        pBarSNR.Format = "Max SNR restarted"
        lblSignalInfo.Text = "Max SNR restared"
    End Sub

    Private Sub pBarPreBER_Load(sender As Object, e As EventArgs) Handles pBarPreBER.Load

    End Sub

    Private Sub pBarSNR_myDClick(sender As Object, e As EventArgs) Handles pBarSNR.myDClick

    End Sub

    ''' <summary>
    ''' CheckBasics fills output with the reason when it fails. The filter window is owned by the
    ''' main window, as from its Tools menu (under Mono a form whose owner changes is never seen
    ''' again); if it is already visible, nothing happens.
    ''' </summary>
    Private Sub PIDsManagementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PIDsManagementToolStripMenuItem.Click
        Dim output As String = ""
        If Not fMain.CheckBasics(output) Then
            MessageBox.Show(output, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Not fDVBFilters.Visible Then
            fDVBFilters.Show(fMain)
        End If
    End Sub

    Private Sub pBarBER_myClick(sender As Object, e As EventArgs) Handles pBarBER.myClick
        ' Both BER bars show "Wait" until the next update draws them in the toggled ProBERStyle.
        ' The pre-BER bar's click does the same.
        pBarPreBER.Format = "Wait"
        pBarBER.Format = "Wait"
        ProBERStyle = Not ProBERStyle
    End Sub

    Private Sub PIDsManagamentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PIDsManagamentToolStripMenuItem.Click
        ' Same checks and behaviour as the PIDsManagement menu item: a failed CheckBasics shows
        ' its reason, and an already visible filter window is left alone.
        Dim output As String = ""
        If Not fMain.CheckBasics(output) Then
            MessageBox.Show(output, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Not fDVBFilters.Visible Then
            fDVBFilters.Show(fMain)
        End If
    End Sub

    Private Sub popup_TSAnalyzer_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles popup_TSAnalyzer.Opening
        Try
            ' The BISS key item starts hidden each time and is shown again only for a service node
            ' while CW/BISS management is checked in the main window.
            SetBISSDCWKeyToolStripMenuItem.Visible = False
            ' When tree_ts is Nothing, the items keep whatever enabled state they last had.
            If Not IsNothing(tree_ts) Then
                If Not IsNothing(tree_ts.SelectedNode) Then
                    ' Node names beginning with "SRV" mark services. Only those enable streaming,
                    ' PID recorder, VDR copy and playback.
                    JustStreamThisServiceToolStripMenuItem.Enabled =
                        tree_ts.SelectedNode.Name.StartsWith("SRV")
                    SendToTSGrabberPIDRecorderToolStripMenuItem.Enabled =
                        tree_ts.SelectedNode.Name.StartsWith("SRV")

                    CopyWithVDRFormatToolStripMenuItem.Enabled =
                        tree_ts.SelectedNode.Name.StartsWith("SRV")

                    If tree_ts.SelectedNode.Name.StartsWith("SRV") Then
                        PlayAVToolStripMenuItem.Enabled = True
                        If fMain.CWBISSManagementToolStripMenuItem.Checked = True Then
                            SetBISSDCWKeyToolStripMenuItem.Visible = True
                        End If
                    Else
                        PlayAVToolStripMenuItem.Enabled = False
                    End If
                Else
                    JustStreamThisServiceToolStripMenuItem.Enabled = False
                    CopyWithVDRFormatToolStripMenuItem.Enabled = False
                    SendToTSGrabberPIDRecorderToolStripMenuItem.Enabled = False
                    PlayAVToolStripMenuItem.Enabled = False

                End If
            End If

        Catch ex As Exception
            ' Any exception is only logged, and the menu still opens.
            D("popup_TSAnalyzer Crash: " & ex.Message & ", " & ex.StackTrace, DebugType.ShowError, 0)
        End Try

    End Sub

    Private Sub pBarPreBER_myClick(sender As Object, e As EventArgs) Handles pBarPreBER.myClick
        pBarPreBER.Format = "Wait"
        pBarBER.Format = "Wait"
        ProBERStyle = Not ProBERStyle
    End Sub

    Private Sub fAnalyzer_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub

    Private Sub CopyToClipboardToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CopyToClipboardToolStripMenuItem1.Click
        Try
            ' The clipboard can be held by another process and SetText rejects an empty string.
            ' Any such exception ends in the message box instead of propagating.
            Clipboard.Clear()
            Clipboard.SetText(GetVars(CopyPattern_Sample, SD.TUNER, ""))
        Catch ex As Exception
            MessageBox.Show("Can't copy this to clipboard")
        End Try

    End Sub

    Private Sub cMIS_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cMIS.SelectedIndexChanged
    End Sub

    Private Sub panelHeader_Paint(sender As Object, e As PaintEventArgs) Handles panelHeader.Paint

    End Sub

    Private Sub tabVideoPlayer_Click(sender As Object, e As EventArgs) Handles tabVideoPlayer.Click

    End Sub

    Private Sub fAnalyzer_Resize(sender As Object, e As EventArgs) Handles Me.Resize

    End Sub

    Private Sub fAnalyzer_Move(sender As Object, e As EventArgs) Handles Me.Move

    End Sub

    ''' <summary>
    ''' Maps a LibVLC state to a display label. NothingSpecial is shown as "Ready", and any unlisted
    ''' value as "Unknown State".
    ''' </summary>
    Private Function GetVlcStatus(state As VLCState) As String
        Dim strStatus As String
        Select Case state
            Case VLCState.Buffering
                strStatus = "Buffering"
            Case VLCState.Ended
                strStatus = "Ended"
            Case VLCState.Error
                strStatus = "Error"
            Case VLCState.NothingSpecial
                strStatus = "Ready"
            Case VLCState.Opening
                strStatus = "Opening"
            Case VLCState.Paused
                strStatus = "Paused"
            Case VLCState.Playing
                strStatus = "Playing"
            Case VLCState.Stopped
                strStatus = "Stopped"
            Case Else
                strStatus = "Unknown State"
        End Select
        Return strStatus
    End Function

    Private Sub lblVideoInfo_Click(sender As Object, e As EventArgs) Handles lblVideoInfo.Click

    End Sub

    Private Sub pnlVideo_Paint(sender As Object, e As PaintEventArgs) Handles pnlVideo.Paint

    End Sub

    Private Sub StopVideoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StopVideoToolStripMenuItem.Click
        vlc_mp.Stop()
    End Sub

    Private Sub PlayVideoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlayVideoToolStripMenuItem.Click
        vlc_mp.Play()
    End Sub

    Private Sub PauseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PauseToolStripMenuItem.Click
        vlc_mp.Pause()
    End Sub

    ''' <summary>
    ''' The output (XWindow of the panel's overlay on Unix, as SetupInternalVLC, else Hwnd) is
    ''' rebound to the panel's current handle before vlc_media is played again.
    ''' </summary>
    Private Sub ReloadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReloadToolStripMenuItem.Click
        If Environment.OSVersion.Platform = PlatformID.Unix Then vlc_mp.XWindow = CUInt(pnlOverVideo.Handle.ToInt64) Else vlc_mp.Hwnd = pnlVideo.Handle
        D("VLC HWND: " & vlc_mp.Hwnd.ToInt64, DebugType.ShowDate, 0)

        vlc_mp.Play(vlc_media)
    End Sub

    Private Sub tabVideoPlayer_DoubleClick(sender As Object, e As EventArgs) Handles tabVideoPlayer.DoubleClick
        ' Toggles LibVLC's own fullscreen flag. This is separate from the form layout changes made
        ' by SetFullScreenVideo.
        vlc_mp.ToggleFullscreen()
        D("Toggle full screen", DebugType.ShowDate, 0)
    End Sub

    Private Sub FullScreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FullScreenToolStripMenuItem.Click
        ' Full screen and floating are exclusive. Either way the floating check is cleared, and
        ' unchecking returns to Normal.
        FullScreenToolStripMenuItem.Checked = Not FullScreenToolStripMenuItem.Checked
        If FullScreenToolStripMenuItem.Checked Then
            SetFullScreenVideo(VideoOutputMode.FullScreen)
            FloatingWindowToolStripMenuItem.Checked = False
        Else
            SetFullScreenVideo(VideoOutputMode.Normal)
            FloatingWindowToolStripMenuItem.Checked = False
        End If
    End Sub
    Public Sub SetFullScreenVideo(mode As VideoOutputMode)
        ' The mode is recorded first because popup_VideoPlayer_Opening and the middle-click
        ' handler read VideoModeStatus. DoEvents then lets pending window messages run before the
        ' layout changes.
        VideoModeStatus = mode
        Application.DoEvents()
        If mode = VideoOutputMode.FullScreen Then
            fMain.AddOwnedForm(Me)
            ' Adding pnlVideo to the form's Controls reparents it, taking it out of whichever
            ' container held it. The panel is then sized to the form and brought above the hidden
            ' controls.
            tabsAnalyzer.Controls.Remove(pnlVideo)
            Me.Controls.Add(pnlVideo)
            panelHeader.Hide()
            TableLayout_Signal.Hide()
            tabsAnalyzer.Hide()
            boxBLData.Hide()
            btnMenu.Hide()
            lblVideoInfo.Hide()
            Main_StatusStrip.Hide()
            Me.FormBorderStyle = FormBorderStyle.None
            Me.Text = "Signal Analyzer"
            Me.ShowIcon = True
            Me.ControlBox = True

            pnlVideo.Top = 0
            pnlVideo.Left = 0
            pnlVideo.Height = Me.Height
            pnlVideo.Width = Me.Width
            pnlVideo.BringToFront()
            lblVideoInfo.Hide()
            TopMost = False
            ' Maximizing comes last, after the border is removed, so the borderless form covers
            ' the screen.
            Me.WindowState = FormWindowState.Maximized
        ElseIf mode = VideoOutputMode.Normal Then
            fMain.AddOwnedForm(Me)
            ' Restoring to Normal before putting the border back returns the form from a maximized
            ' state. The panel then goes back into the player tab.
            Me.WindowState = FormWindowState.Normal
            Me.FormBorderStyle = FormBorderStyle.Sizable
            Me.ControlBox = True
            Me.Text = "Signal Analyzer"
            Me.ShowIcon = True
            Me.Controls.Remove(pnlVideo)
            tabVideoPlayer.Controls.Add(pnlVideo)
            panelHeader.Show()
            TableLayout_Signal.Show()
            tabsAnalyzer.Show()
            boxBLData.Show()
            btnMenu.Show()
            lblVideoInfo.Show()
            Main_StatusStrip.Show()

            pnlVideo.Top = 0
            pnlVideo.Left = 0
            ' Height leaves room for the info label. For example, a 480-pixel tab with a 20-pixel
            ' label gives a 460-pixel panel, and anchoring on all sides keeps that margin when the
            ' tab resizes.
            pnlVideo.Height = tabVideoPlayer.Height - lblVideoInfo.Height
            pnlVideo.Width = tabVideoPlayer.Width
            pnlVideo.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
            TopMost = False
            lblVideoInfo.Show()
        ElseIf mode = VideoOutputMode.FloatingWindow Then
            ' Releasing ownership by fMain stops the floating window from minimizing or layering
            ' with the main window. TopMost keeps it above other windows.
            fMain.RemoveOwnedForm(Me)
            TopMost = True
            Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
            tabsAnalyzer.Controls.Remove(pnlVideo)
            Me.Controls.Add(pnlVideo)

            panelHeader.Hide()
            TableLayout_Signal.Hide()
            tabsAnalyzer.Hide()
            boxBLData.Hide()
            btnMenu.Hide()
            lblVideoInfo.Hide()
            Main_StatusStrip.Hide()

            Me.ControlBox = False
            ' The caption is built from the current service name, provider and satellite name.
            Me.Text = "Floating A/V - " & SD.CHANNEL.ServName & " (" & SD.CHANNEL.ServProv & ") @ " & SD.PROFILE.SATNAME
            Me.ShowIcon = False
            pnlVideo.Height = Me.Height
            pnlVideo.Width = Me.Width
            pnlVideo.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
            ' The panel is sized to the form's outer size and shifted 20 pixels up and 8 left
            ' within it.
            pnlVideo.Top = -20
            pnlVideo.Left = -8
            pnlVideo.BringToFront()
        End If
    End Sub
    Private Sub DirectMemoryStreamToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DirectMemoryStreamToolStripMenuItem.Click

    End Sub

    Private Sub StartStreamToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StartStreamToolStripMenuItem.Click
        ' Each click flips TS.DirectStreamFLAG. The menu item itself carries no checked state.
        TS.DirectStreamFLAG = Not TS.DirectStreamFLAG
    End Sub

    Private Sub FloatingWindowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FloatingWindowToolStripMenuItem.Click
        ' This mirrors the full-screen item: floating and full screen exclude each other, and
        ' unchecking returns to Normal.
        FloatingWindowToolStripMenuItem.Checked = Not FloatingWindowToolStripMenuItem.Checked
        If FloatingWindowToolStripMenuItem.Checked Then
            SetFullScreenVideo(VideoOutputMode.FloatingWindow)
            FullScreenToolStripMenuItem.Checked = False
        Else
            SetFullScreenVideo(VideoOutputMode.Normal)
            FullScreenToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub popup_VideoPlayer_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles popup_VideoPlayer.Opening
        ' SetupInternalVLC in the main form runs every time this menu opens, before any player
        ' item can be chosen.
        fMain.SetupInternalVLC()

        ' The floating option is disabled while in full screen, so the two layouts are never
        ' switched between directly.
        If VideoModeStatus = VideoOutputMode.FullScreen Then
            FloatingWindowToolStripMenuItem.Enabled = False
        Else
            FloatingWindowToolStripMenuItem.Enabled = True
        End If
    End Sub

    Sub PlaySelectedService()
        Try
            ' With no selected node this line throws, and the exception is caught and logged
            ' below.
            D("debug: " & tree_ts.SelectedNode.Name, DebugType.ShowDate, 0)
            If tree_ts.SelectedNode.Name.StartsWith("SRV") Then

                ' The shared PID filter is reset to defaults and then given the service stored in
                ' the node's Tag, so the player receives only that service.
                TS.Filter.Reset(cls_PIDFiltering.enumReset.FILTERS_TO_DEFAULT, "SetPIDFilterCh (SA)")
                TS.Filter.Add_Service(tree_ts.SelectedNode.Tag)
                ' DblClickActionService picks the target: the five players and "internal" start
                ' playback without retuning, while SA and SA_TSA only change the analyzer's tab
                ' focus. Any other value leaves the filter set and starts nothing.
                Select Case DblClickActionService
                    Case enum_DblClickAction.Player1
                        fMain.PlayInter("Player 1", SD.TUNER, fMain.TuningEnabled.OFF_)
                    Case enum_DblClickAction.Player2
                        fMain.PlayInter("Player 2", SD.TUNER, fMain.TuningEnabled.OFF_)
                    Case enum_DblClickAction.Player3
                        fMain.PlayInter("Player 3", SD.TUNER, fMain.TuningEnabled.OFF_)
                    Case enum_DblClickAction.Player4
                        fMain.PlayInter("Player 4", SD.TUNER, fMain.TuningEnabled.OFF_)
                    Case enum_DblClickAction.Player5
                        fMain.PlayInter("Player 5", SD.TUNER, fMain.TuningEnabled.OFF_)
                    Case enum_DblClickAction.SA
                        SA_TabFocus = enum_SA_TabFocus.Classic
                    Case enum_DblClickAction.SA_TSA
                        SA_TabFocus = enum_SA_TabFocus.TSA
                    Case enum_DblClickAction.Internal
                        fMain.PlayInter("internal", SD.TUNER, fMain.TuningEnabled.OFF_)
                End Select
            End If

        Catch ex As Exception
            D("Crash = " & ex.Message, DebugType.ShowDate, 0)
        End Try

    End Sub

    Private Sub tree_ts_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tree_ts.MouseDoubleClick
        PlaySelectedService()
    End Sub
    Private Sub pnlOverVideo_MouseClick(sender As Object, e As MouseEventArgs) Handles pnlOverVideo.MouseClick
        ' Middle click toggles the floating window, except in full screen, where that option is
        ' also disabled in the menu.
        If e.Button = MouseButtons.Middle And VideoModeStatus <> VideoOutputMode.FullScreen Then
            FloatingWindowToolStripMenuItem_Click(sender, e)
        End If
    End Sub

    Private Sub pnlOverVideo_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles pnlOverVideo.MouseWheel
        ' current_vol of -1 means the volume has not been read yet, so the player's current volume
        ' is loaded first.
        If vlc IsNot Nothing Then
            D("scroll " & e.Delta, DebugType.ShowDate, 0)
            If current_vol = -1 Then
                current_vol = vlc_mp.Volume
            End If
            ' Scrolling up adds 10 and down subtracts 5, clamped to 0–100. For example, 95 plus 10
            ' gives 105, which is stored as 100.
            If e.Delta > 0 Then
                current_vol += 10
            Else
                current_vol -= 5
            End If

            If current_vol > 100 Then current_vol = 100
            If current_vol < 0 Then current_vol = 0

            vlc_mp.Volume = current_vol
            lblVideoInfo.Text = "Volume: " & vlc_mp.Volume & "%"
        End If

    End Sub

    Private Sub pnlOverVideo_MouseUp(sender As Object, e As MouseEventArgs) Handles pnlOverVideo.MouseUp
        ' Dragging only applies in floating mode, and releasing the left button ends it.
        If FloatingWindowToolStripMenuItem.Checked Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                isMouseDown = False
            End If
        End If
    End Sub
    Private Sub pnlOverVideo_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles pnlOverVideo.MouseMove
        If FloatingWindowToolStripMenuItem.Checked Then
            If isMouseDown Then
                ' The form is moved to the screen cursor position plus the negative click offset,
                ' so the grabbed point stays under the cursor. For example, grabbing at (30,10)
                ' with the cursor at (500,300) puts the form at (470,290).
                Dim mousePos = Control.MousePosition

                mousePos.Offset(mouseOffset.X, mouseOffset.Y)
                Location = mousePos
            End If
        End If

    End Sub

    Private Sub PlayAVToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlayAVToolStripMenuItem.Click
        PlaySelectedService()
    End Sub

    Private Sub pnlOverVideo_Paint(sender As Object, e As PaintEventArgs) Handles pnlOverVideo.Paint

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

    End Sub

    Private Sub OpenTSFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenTSFileToolStripMenuItem.Click
        LoadTSFile()
    End Sub

    Private Sub TakeScreenshotToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TakeScreenshotToolStripMenuItem.Click

        Try
            ' The snapshot is only attempted while playing. The file name is the work folder plus
            ' the device, orbital position and service, cleaned by LimpiarCadenaEx.
            If vlc_mp.IsPlaying Then
                Dim out_file = SD.PATH.WorkDir & LimpiarCadenaEx("EBSpro_" & SD.DEVICE.name & "_" & SD.PROFILE.SATORB & "_" & SD.CHANNEL.ServName & ".png")
                ' Saves video output 0 as a 1920×1080 PNG. Success is double-checked by the file's
                ' existence before Explorer is opened with the file selected.
                If vlc_mp.TakeSnapshot(0, out_file, 1920, 1080) Then
                    If IO.File.Exists(out_file) Then
                        Process.Start("explorer.exe", "/select,""" & out_file & """")
                    Else
                        MessageBox.Show(Me, "No file found in " & out_file, "Snapshot", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show(Me, "Error saving file into " & out_file, "Snapshot", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(Me, "Sorry, no video playing right now", "Snapshot", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            ' Failures are only logged, with no message to the user.
            D("Crash = " & ex.Message & ", " & ex.StackTrace, DebugType.ShowError, 0)
        End Try
    End Sub

    Private Sub pnlOverVideo_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlOverVideo.MouseDown
        If FloatingWindowToolStripMenuItem.Checked Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Storing the negative click position and setting isMouseDown arms the drag that
                ' MouseMove performs.
                mouseOffset = New Point(-e.X, -e.Y)
                isMouseDown = True
            End If
        End If
    End Sub

    Private Sub nPLCode_ValueChanged(sender As Object, e As EventArgs) Handles nPLCode.ValueChanged

    End Sub

    Private Sub pnlOverVideo_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles pnlOverVideo.MouseDoubleClick
        ' A double-click on the video toggles the full-screen item, going through the same path as
        ' the menu.
        FullScreenToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub lblVideoInfo_MouseWheel(sender As Object, e As MouseEventArgs) Handles lblVideoInfo.MouseWheel

    End Sub

    Private Sub nPLCode_TextChanged(sender As Object, e As EventArgs) Handles nPLCode.TextChanged
        ' This only runs once cPLMode has at least three items. A code of 0 selects index 2, a
        ' positive code selects index 0, and other values leave the mode unchanged.
        If cPLMode.Items.Count >= 3 Then
            If nPLCode.Value = 0 Then
                cPLMode.SelectedIndex = 2
            ElseIf nPLCode.Value > 0 Then
                cPLMode.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub lblSignalInfo_Click(sender As Object, e As EventArgs) Handles lblSignalInfo.Click
        pBarSNR_myClick(sender, e)
    End Sub

    Private Sub lblTSInfo_Click(sender As Object, e As EventArgs) Handles lblTSInfo.Click
        ' Clears the sync, TEI and continuity counters held by the shared filter, so the TS
        ' statistics start again from zero.
        TS.Filter.SYNC_Counter = 0
        TS.Filter.TEI_Counter = 0
        TS.Filter.CC_Counter = 0
        lblTSInfo.Text = "TS stats reset!"
    End Sub

    Private Sub SetBISSDCWKeyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetBISSDCWKeyToolStripMenuItem.Click
        SetCWBISSKeyMenuItem_Click(sender, e)
    End Sub

    Private Sub SetCWBISSKeyMenuItem_Click(sender As Object, e As EventArgs) Handles SetCWBISSKeyMenuItem.Click
        Try
            ' A key can only be set with a signal lock. Its ID is SatID|Freq|first letter of the
            ' polarisation text; for example, 192, 11778 and "Horizontal" give "192|11778|H".
            If SD.TUNER.Lock Then
                fKeys.txtIDKey.Text = SD.TUNER.SatID & "|" & SD.TUNER.Freq & "|" & Pol(SD.TUNER.Pol).Substring(0, 1)
                ' id_cache starts equal to the ID text and the key field starts empty. The
                ' add-keys panel and enable box follow the main window's CW/BISS setting.
                fKeys.id_cache = fKeys.txtIDKey.Text
                fKeys.txtKey.Text = ""

                '### STANDARD VALIDATION ######
                fKeys.pAddKeys.Enabled = fMain.CWBISSManagementToolStripMenuItem.Checked

                fKeys.chkEnableKeys.Checked = fMain.CWBISSManagementToolStripMenuItem.Checked

                ' A Yes result turns CW/BISS management on, and any other result turns it off.
                If fKeys.ShowDialog(Me) = Windows.Forms.DialogResult.Yes Then
                    fMain.CWBISSManagementToolStripMenuItem.Checked = True
                Else
                    fMain.CWBISSManagementToolStripMenuItem.Checked = False
                End If
            Else
                MessageBox.Show("Need signal lock!")
            End If
        Catch ex As Exception
            ' Any exception only beeps.
            Beep()
        End Try
    End Sub

    Private Sub fAnalyzer_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
    End Sub

    Private Sub fAnalyzer_Enter(sender As Object, e As EventArgs) Handles Me.Enter
    End Sub
End Class
